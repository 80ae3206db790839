' Owner-drawn menu items that paint a 16×16 image or check glyph in a column left of the caption,
' in either a plain or an Office97 look, plus a comparer that sorts ListView rows by one column's
' text. Windows Forms calls OnMeasureItem to size each item and OnDrawItem to paint it. OnDrawItem
' fills the background and picks a text colour from the item state, then draws the check glyph or
' image, the caption and the right-aligned shortcut. A greyed copy of the image is built on first
' disabled draw, cached, dropped when Image is replaced, and released in Dispose.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System
Imports Microsoft.VisualBasic.Interaction

Public Class ImageMenuItem
    Inherits System.Windows.Forms.MenuItem

    Enum MenuStyle
        Normal
        Office97
    End Enum

    Private Const imageHeight As Integer = 16
    Private Const imageWidth As Integer = 16
    Private Const topMargin As Integer = 2
    Private Const leftMargin As Integer = 2
    Private Const intervalImageAndText As Integer = 4
    Private Const rightMargin As Integer = 20
    ''' <summary>
    ''' With the values above, text starts 2 + 16 + 4 = 22 pixels into the item, and the width added
    ''' to the measured text is 22 + 20 = 42.
    ''' </summary>
    Private Const textLeft As Integer = leftMargin + imageWidth + intervalImageAndText
    Private Const widthExceptText As Integer = textLeft + rightMargin
    ''' <summary>
    ''' The image's right edge is at 2 + 16 = 18 pixels and its frame line sits there, so a
    ''' highlight starting at 20 leaves the image and its frame on the menu background.
    ''' </summary>
    Private Const selectedColorLeft As Integer = 20

    ''' <summary>
    ''' OwnerDraw must be set or Windows Forms never raises the measure and draw events that this
    ''' class overrides; new items default to the Office97 look.
    ''' </summary>
    Public Sub New(ByVal text As String)
        MyBase.New(text)
        OwnerDraw = True
        _menuStyle = MenuStyle.Office97
    End Sub

    Private _image As Image
    Public Property Image() As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            ' Dropping the cached disabled copy makes DisabledImage rebuild it from the new image
            ' on its next use.
            If Not _disabledImage Is Nothing Then
                _disabledImage.Dispose()
                _disabledImage = Nothing
            End If
            _image = value
        End Set
    End Property

    Private _disabledImage As Image
    ''' <summary>
    ''' Built on demand from _image; while _image is Nothing this stays Nothing and is retried on
    ''' each call.
    ''' </summary>
    Private ReadOnly Property DisabledImage() As Image
        Get
            If _disabledImage Is Nothing Then
                _disabledImage = CreateDisabledImage(_image)
            End If
            Return _disabledImage
        End Get
    End Property

    Private _menuStyle As MenuStyle
    Public Property Style() As MenuStyle
        Get
            Return _menuStyle
        End Get
        Set(ByVal Value As MenuStyle)
            _menuStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the generated disabled copy is disposed here; the image assigned through Image is left
    ''' to whoever supplied it.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not _disabledImage Is Nothing Then
            _disabledImage.Dispose()
            _disabledImage = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub
    Protected Overrides Sub OnMeasureItem(ByVal e As MeasureItemEventArgs)
        MyBase.OnMeasureItem(e)

        Dim s As String = Text
        ' The shortcut text is appended straight onto the caption, so the measured width covers
        ' both; e.g. 60 px of caption plus 40 px of shortcut gives an ItemWidth of 100 + 42 = 142.
        If ShowShortcut = True And Shortcut <> Shortcut.None Then
            s = s & TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(CType(Shortcut, Keys))
        End If

        Dim sf As New StringFormat()
        ' Show makes the measurement match the drawing, where an ampersand becomes an underline
        ' instead of a visible character.
        sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
        e.ItemWidth = CInt(e.Graphics.MeasureString(s, _
            SystemInformation.MenuFont, Int32.MaxValue, sf).Width) + widthExceptText
        sf.Dispose()

        ' The row fits the taller of the font and the image plus a 2-pixel margin above and below;
        ' a 12-pixel font gives max(12, 16) + 4 = 20.
        e.ItemHeight = Math.Max(SystemInformation.MenuFont.Height, _
            imageHeight) + topMargin * 2
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        MyBase.OnDrawItem(e)

        Dim foreColor As Color
        ' Disabled is tested before Selected, so a disabled item under the mouse keeps the plain
        ' menu background.
        If (e.State And DrawItemState.Disabled) <> 0 Then
            e.Graphics.FillRectangle(SystemBrushes.Menu, e.Bounds)
            foreColor = SystemColors.ControlDark
        ElseIf (e.State And DrawItemState.Selected) = 0 Then
            e.Graphics.FillRectangle(SystemBrushes.Menu, e.Bounds)
            foreColor = SystemColors.MenuText
        Else
            ' In the Office97 style with an icon or check, the highlight starts 20 pixels into
            ' the item and leaves the icon column unhighlighted.
            If _menuStyle = MenuStyle.Normal OrElse (_image Is Nothing And Not Checked) Then
                e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            Else
                e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds.Left + selectedColorLeft, _
                    e.Bounds.Top, e.Bounds.Width - selectedColorLeft, e.Bounds.Height)
            End If
            foreColor = SystemColors.HighlightText
        End If

        ' 描画するImageの位置
        Dim imgPoint As New Point
        imgPoint.X = e.Bounds.Left + leftMargin
        ' Centres the 16-pixel image vertically; in a 20-pixel row it lands at Top + 2.
        imgPoint.Y = CInt((e.Bounds.Top + (e.Bounds.Height - imageHeight) / 2))
        ' A checked item shows the check glyph instead of its image, except that the Office97
        ' branch of DrawMenuCheckmark draws the image inside the sunken check frame when one is
        ' set.
        If (e.State And DrawItemState.Checked) <> 0 Then
            DrawMenuCheckmark(e, RadioCheck, foreColor, imgPoint.X, imgPoint.Y)
        ElseIf Not _image Is Nothing Then
            DrawMenuImage(e, _image, imgPoint.X, imgPoint.Y)
        End If

        Dim sf As New StringFormat()
        sf.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
        Dim textPoint As New PointF
        textPoint.X = e.Bounds.Left + textLeft
        textPoint.Y = e.Bounds.Top + (e.Bounds.Height - SystemInformation.MenuFont.Height) / 2
        Dim brush As New SolidBrush(foreColor)
        DrawMenuText(e, Text, brush, textPoint, sf)

        ' The shortcut is right-aligned, ending 20 pixels before the item's right edge and sharing
        ' the caption's baseline.
        If ShowShortcut = True And Shortcut <> Shortcut.None Then
            Dim s As String = TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(CType(Shortcut, Keys))
            Dim shortcutWidth As Integer = CInt(e.Graphics.MeasureString(s, _
                SystemInformation.MenuFont, Int32.MaxValue, sf).Width)
            Dim p As New PointF
            p.X = e.Bounds.Right - shortcutWidth - rightMargin
            p.Y = textPoint.Y
            DrawMenuText(e, s, brush, p, sf)
        End If

        brush.Dispose()
        sf.Dispose()
    End Sub

    Private Shared Sub DrawMenuText(ByVal e As DrawItemEventArgs, ByVal text As String, _
        ByVal textBrush As Brush, ByVal point As PointF, ByVal sf As StringFormat)

        ' For disabled items a light copy is drawn one pixel down and right first, so the
        ' ControlDark text on top looks engraved.
        If (e.State And DrawItemState.Disabled) <> 0 Then
            e.Graphics.DrawString(text, SystemInformation.MenuFont, _
                SystemBrushes.ControlLightLight, point.X + 1, point.Y + 1, sf)
        End If

        e.Graphics.DrawString(text, SystemInformation.MenuFont, _
            textBrush, point, sf)
    End Sub

    Private Sub DrawMenuImage(ByVal e As DrawItemEventArgs, ByVal img As Image, _
        ByVal x As Integer, ByVal y As Integer)

        If (e.State And DrawItemState.Disabled) = 0 Then
            ' Only an enabled, selected item in the Office97 style gets a raised frame around its
            ' image.
            If (_menuStyle = MenuStyle.Office97 And (e.State And DrawItemState.Selected) <> 0) Then
                DrawImageFrame(e, x, y, False)
            End If
            e.Graphics.DrawImage(img, x, y, imageWidth, imageHeight)
        Else
            ' The disabled copy is one pixel larger than the source because of its shadow offset,
            ' so it is drawn at 17×17.
            e.Graphics.DrawImage(DisabledImage, x, y, imageWidth + 1, imageHeight + 1)
        End If
    End Sub

    ''' <summary>
    ''' Every fully opaque pixel that is not pure white (brightness below 1) becomes ControlDark,
    ''' with a ControlLightLight pixel one step down and right; all other pixels stay transparent.
    ''' Rows are scanned top to bottom, so a later dark pixel overwrites an earlier light shadow
    ''' where the shape overlaps itself.
    ''' </summary>
    Private Shared Function CreateDisabledImage(ByVal img As Image) As Image
        If img Is Nothing Then Return Nothing
        Dim disabledImage As Bitmap = New Bitmap(img.Width + 1, img.Height + 1)
        Dim outer, inner As Integer
        ' Copying into a Bitmap gives GetPixel access whatever kind of Image was supplied; the
        ' copy is disposed once the scan finishes.
        With New Bitmap(img)
            For outer = 0 To .Height - 1
                For inner = 0 To .Width - 1
                    Dim pixelColor As Color = .GetPixel(inner, outer)
                    If (pixelColor.A = 255 And _
                        .GetPixel(inner, outer).GetBrightness() < 1) Then

                        disabledImage.SetPixel(inner, outer, SystemColors.ControlDark)
                        disabledImage.SetPixel(inner + 1, outer + 1, SystemColors.ControlLightLight)
                    End If
                Next inner
            Next outer
            .Dispose()
        End With
        Return disabledImage
    End Function

    Private Sub DrawMenuCheckmark(ByVal e As DrawItemEventArgs, ByVal radio As Boolean, _
        ByVal foreColor As Color, ByVal x As Integer, ByVal y As Integer)

        ' The system glyph is rendered black on white into a scratch bitmap and then recoloured
        ' through the remap table, black to foreColor and white to transparent; a disabled item
        ' first gets a light copy offset by one pixel.
        If _menuStyle = MenuStyle.Normal Then
            Dim tmpBitmap As Bitmap = New Bitmap(imageWidth, imageHeight)
            Dim g As Graphics = Graphics.FromImage(tmpBitmap)
            ControlPaint.DrawMenuGlyph(g, 0, 0, imageWidth, imageHeight, _
                CType(IIf(radio, MenuGlyph.Bullet, MenuGlyph.Checkmark), MenuGlyph))

            If (e.State And DrawItemState.Disabled) <> 0 Then
                Dim lightAttributes As ImageAttributes = CreateImageAttributes(SystemColors.ControlLightLight)
                e.Graphics.DrawImage(tmpBitmap, New Rectangle(x + 1, y + 1, tmpBitmap.Width, tmpBitmap.Height), _
                    0, 0, tmpBitmap.Width, tmpBitmap.Height, GraphicsUnit.Pixel, lightAttributes)
                lightAttributes.Dispose()
            End If

            Dim attributes As ImageAttributes = CreateImageAttributes(foreColor)
            e.Graphics.DrawImage(tmpBitmap, New Rectangle(x, y, tmpBitmap.Width, tmpBitmap.Height), _
                0, 0, tmpBitmap.Width, tmpBitmap.Height, GraphicsUnit.Pixel, attributes)
            attributes.Dispose()

            g.Dispose()
            tmpBitmap.Dispose()
        Else
            ' The Office97 check sits in a sunken frame over a solid menu-coloured square when
            ' selected and enabled, and over a 50% hatch of Menu and ControlLightLight otherwise;
            ' the item's image, when present, replaces the drawn mark.
            DrawImageFrame(e, x, y, True)
            Dim brush As Brush
            If (e.State And DrawItemState.Selected) <> 0 AndAlso Enabled Then
                brush = New SolidBrush(SystemColors.Menu)
            Else
                brush = New HatchBrush(HatchStyle.Percent50, SystemColors.Menu, _
                    SystemColors.ControlLightLight)
            End If

            e.Graphics.FillRectangle(brush, x, y, imageWidth, imageHeight)
            brush.Dispose()

            If _image Is Nothing Then
                DrawOffice97Checkmark(e.Graphics, radio, x, y, Not Enabled)
            Else
                e.Graphics.DrawImage(_image, x, y, imageWidth, imageHeight)
            End If
        End If
    End Sub

    Private Shared Function CreateImageAttributes(ByVal foreColor As Color) As ImageAttributes
        ' The upper bound of 1 gives two entries, one for each colour being remapped.
        Dim colorMap(1) As ColorMap
        colorMap(0) = New ColorMap()
        colorMap(1) = New ColorMap()
        With colorMap(0)
            .OldColor = Drawing.Color.Black
            .NewColor = foreColor
        End With

        With colorMap(1)
            .OldColor = Drawing.Color.White
            .NewColor = Drawing.Color.Transparent
        End With

        Dim attributes As New ImageAttributes()
        attributes.SetRemapTable(colorMap)
        Return attributes
    End Function

    ''' <summary>
    ''' The frame lies one pixel outside the 16×16 image: top and left lines at x − 1 and y − 1,
    ''' bottom and right lines at y + 16 and x + 16. Raised uses a light top-left and a dark
    ''' bottom-right; down swaps the two pens for a sunken look.
    ''' </summary>
    Private Shared Sub DrawImageFrame(ByVal e As DrawItemEventArgs, ByVal x As Integer, _
        ByVal y As Integer, ByVal down As Boolean)

        Dim rightLineColor, leftLineColor As Pen
        If Not down Then
            leftLineColor = SystemPens.ControlLightLight
            rightLineColor = SystemPens.ControlDark
        Else
            leftLineColor = SystemPens.ControlDark
            rightLineColor = SystemPens.ControlLightLight
        End If

        e.Graphics.DrawLines(leftLineColor, New Point() {New Point(x - 1, y + imageHeight - 1), _
            New Point(x - 1, y - 1), New Point(x + imageWidth - 1, y - 1)})
        e.Graphics.DrawLines(rightLineColor, New Point() {New Point(x - 1, y + imageHeight), _
            New Point(x + imageWidth, y + imageHeight), New Point(x + imageWidth, y - 1)})
    End Sub

    Private Shared Sub DrawOffice97Checkmark(ByVal g As Graphics, ByVal radio As Boolean, _
        ByVal x As Integer, ByVal y As Integer, ByVal disabled As Boolean)

        ' Clipping and translating let the glyph use coordinates relative to the 16×16 cell; both
        ' are reset at the end because g is the shared item Graphics used for later drawing.
        g.SetClip(New Rectangle(x, y, imageWidth, imageHeight))
        g.TranslateTransform(x + 0, y + 0)

        Dim checkMarkColor As Color
        If Not radio Then
            ' The mark is three copies of the same three-point polyline, each one pixel lower than
            ' the last, making it three pixels thick; darkLines is drawn with the
            ' ControlLightLight pen and traces an edge below and right of the mark.
            Dim lines() As Point = New Point() {New Point(4, 6), New Point(6, 8), _
                New Point(10, 4)}
            Dim darkLines() As Point = New Point() {New Point(3, 7), New Point(3, 8), _
                New Point(6, 11), New Point(11, 6), New Point(11, 5)}
            Dim lines2() As Point = New Point() {New Point(4, 7), New Point(6, 9), _
                New Point(10, 5)}
            Dim lines3() As Point = New Point() {New Point(4, 8), New Point(6, 10), _
                New Point(10, 6)}

            ' The border colour is the channel-wise mean of the two system colours; e.g. 255 and
            ' 128 give 191.5, which CInt rounds to 192.
            Dim borderColor As Color = Color.FromArgb( _
                CInt((SystemColors.ControlLightLight.R + SystemColors.ControlDark.R) / 2), _
                CInt((SystemColors.ControlLightLight.G + SystemColors.ControlDark.G) / 2), _
                CInt((SystemColors.ControlLightLight.B + SystemColors.ControlDark.B) / 2))
            Dim borderPen As New Pen(borderColor)

            If Not disabled Then
                g.DrawLines(borderPen, lines)
                g.DrawLines(SystemPens.MenuText, lines2)
                g.DrawLines(SystemPens.MenuText, lines3)
                g.DrawLines(SystemPens.ControlLightLight, darkLines)
            Else
                ' The disabled mark drops the top border line and draws its two body lines in
                ' ControlDark.
                g.DrawLines(SystemPens.ControlDark, lines2)
                g.DrawLines(SystemPens.ControlDark, lines3)
                g.DrawLines(SystemPens.ControlLightLight, darkLines)
            End If

            borderPen.Dispose()
        Else
            If Not disabled Then
                checkMarkColor = SystemColors.MenuText
            Else
                checkMarkColor = SystemColors.ControlDark
            End If

            Dim pen As New Pen(checkMarkColor)
            Dim brush As New SolidBrush(checkMarkColor)
            ' The radio bullet is a 6×4 block at rows 6 to 9 with 4-pixel lines capping rows 5 and
            ' 10, giving a rounded dot roughly six pixels across.
            g.DrawLine(pen, New Point(6, 5), New Point(9, 5))
            g.FillRectangle(brush, 5, 6, 6, 4)
            g.DrawLine(pen, New Point(6, 10), New Point(9, 10))
            pen.Dispose()
            brush.Dispose()
        End If

        g.ResetTransform()
        g.ResetClip()
    End Sub
End Class

''' <summary>
''' Orders ListViewItems by the text of one subitem column; the parameterless constructor selects
''' column 0 in ascending order.
''' </summary>
Class ListViewItemComparer
    Implements IComparer

    Private col As Integer
    Private AtoZ As Boolean
    Public Sub New()
        col = 0
        AtoZ = True
    End Sub
    Public Sub New(ByVal Column As Integer, ByVal Order As Boolean)
        col = Column
        AtoZ = Order
    End Sub
    ''' <summary>
    ''' Both arguments must be ListViewItems that have a subitem at col, otherwise the cast or the
    ''' SubItems index throws. Descending order swaps the two arguments passed to the
    ''' culture-sensitive String.Compare.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If AtoZ Then
            Return String.Compare(DirectCast(x, ListViewItem).SubItems(col).Text, _
                CType(y, ListViewItem).SubItems(col).Text)
        Else
            Return String.Compare(CType(y, ListViewItem).SubItems(col).Text, _
                CType(x, ListViewItem).SubItems(col).Text)
        End If
    End Function
End Class
