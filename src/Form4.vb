' Shows FileImage in a small preview window that the user can zoom, rotate in quarter turns and
' switch between normal and black/white-swapped display, drag by its body, and save to disk. Three
' fields hold the view state: MouseValue (zoom offset), iRotation and bColor. The buttons and
' wheel change a field and then call Invalidate, and PictureBox1_Paint applies all three at once,
' resizing the form to fit the drawn image. Form4_Load restores the state and window position with
' GetSetting, and Form4_Closed writes them back with SaveSetting.
Imports System.Drawing.Imaging
Imports System.Windows.Forms.Control

Public Class Form4

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理は InitializeComponent() 呼び出しの後に記述します。
    End Sub

    ''' <summary>
    ''' ReleaseCapture and SendMessage are used as a pair in the two MouseMove handlers to hand a
    ''' drag over to Windows.
    ''' </summary>
    Public Declare Sub ReleaseCapture Lib "user32.dll" ()
    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    ''' <summary>
    ''' Sending WM_NCLBUTTONDOWN with HTCAPTION makes Windows treat the press as a press on the
    ''' title bar, so the window itself follows the mouse.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2

    ''' <summary>
    ''' Zoom_Change keeps MouseValue within these bounds. Paint adds MouseValue/10 pixels to the
    ''' longer side, so the displayed longer side ranges from 100 pixels smaller to 300 pixels
    ''' larger than the image.
    ''' </summary>
    Private Const MAX_ZOOM As Integer = 3000
    Private Const MIM_ZOOM As Integer = -1000

    'マウスホイール量
    Private MouseValue As Integer
    ''' <summary>
    ''' This is the raw accumulated zoom offset (wheel deltas plus ±500 button steps), not a scale
    ''' factor.
    ''' </summary>
    Public ReadOnly Property MouseData() As Integer
        Get
            Return MouseValue
        End Get
    End Property

    '回転
    Private iRotation As Integer = 0
    ''' <summary>
    ''' The value is 0 to 3 quarter turns clockwise, matching the RotateFlip cases in Paint.
    ''' </summary>
    Public ReadOnly Property Rotation() As Integer
        Get
            Return iRotation
        End Get
    End Property

    'バックカラー反転
    Private bColor As Boolean = False
    ''' <summary>
    ''' True means the image is drawn with pure black and white swapped on a black background.
    ''' </summary>
    Public ReadOnly Property PictureBackColor() As Boolean
        Get
            Return bColor
        End Get
    End Property

    '-----------------------------------------------------------------------
    ' フォームアクティブ時に PictureBox1 を選択状態にしてホイールを有効にする
    '-----------------------------------------------------------------------
    Private Sub Form4_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        PictureBox1.Select()
    End Sub

    '-----------------------------------------------------------------------
    ' ホイールで ImageSize を増減して拡大・縮小する
    '-----------------------------------------------------------------------
    Private Sub PictureBox1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseWheel
        ' A typical wheel notch has a Delta of 120, so each notch grows or shrinks the longer side
        ' by 12 pixels.
        MouseValue += e.Delta
        Call Zoom_Change()
        PictureBox1.Invalidate()
    End Sub

    '-----------------------------------------------------------------------
    ' ビットマップファイルの取得とフォームサイズの変更（変更は思いっきり遅い）
    '-----------------------------------------------------------------------
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Try
            ' The captions are refreshed on every paint so that they always reflect the current
            ' state, whichever handler changed it.
            Select Case iRotation
                Case 0
                    Button4.Text = "↑"
                Case 1
                    Button4.Text = "→"
                Case 2
                    Button4.Text = "↓"
                Case 3
                    Button4.Text = "←"
            End Select

            If bColor = True Then
                PictureBox1.BackColor = Color.Black
                Button5.Text = "●"
                Label1.ForeColor = Color.White
                Label1.BackColor = Color.Black
            Else
                PictureBox1.BackColor = Color.White
                Button5.Text = "○"
                Label1.ForeColor = Color.Black
                Label1.BackColor = Color.White
            End If

            Label1.Width = PictureBox1.Width
            ' This places the label's top edge at the vertical midpoint of PictureBox1, where it
            ' acts as the placeholder text when there is no image.
            Label1.Top = CInt(PictureBox1.Height / 2)

            Select Case iSelThum
                Case 1
                    Label1.Text = "DXFファイル"
                Case Else
                    Label1.Text = ""
            End Select
            '------------------------------------------------------------------------------------------
            ' バックカラーの着色
            '------------------------------------------------------------------------------------------
            If FileImage IsNot Nothing Then
                ' Rotation and drawing work on a copy, so FileImage keeps its original orientation
                ' between paints.
                Dim Img As New Bitmap(FileImage)
                Dim attributes As New ImageAttributes
                Dim cm() As ColorMap
                Dim W, H As Integer
                Dim BW, BH As Integer
                Dim dRate As Double

                Label1.Visible = False

                ' BW and BH start as the form's non-client size (outer size minus client size),
                ' and the image size is added to them later.
                BW = Me.Width - ClientSize.Width
                BH = Me.Height - ClientSize.Height

                Select Case iRotation
                    Case 0
                        Img.RotateFlip(RotateFlipType.RotateNoneFlipNone)
                    Case 1
                        Img.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Case 2
                        Img.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Case 3
                        Img.RotateFlip(RotateFlipType.Rotate270FlipNone)
                End Select

                ' The longer side receives the full offset and the shorter side a proportional
                ' share, which keeps the aspect ratio. For example, with a 400×200 image and
                ' MouseValue 500, dRate is 0.5, so W = 400+50 = 450 and H = 200+25 = 225.
                If Img.Height <= Img.Width Then
                    dRate = Img.Height / Img.Width
                    W = Img.Width + CInt(MouseValue / 10)
                    H = Img.Height + CInt((MouseValue * dRate) / 10)
                Else
                    dRate = Img.Width / Img.Height
                    H = Img.Height + CInt(MouseValue / 10)
                    W = Img.Width + CInt((MouseValue * dRate) / 10)

                End If

                BW += W
                BH += H

                ' This keeps the form at least 110×20 before the margins are added, however far
                ' the image is shrunk.
                If BW < 110 Then
                    BW = 110
                End If
                If BH < 20 Then
                    BH = 20
                End If

                If bColor = True Then
                    ' Only exact Color.Black and Color.White pixels are swapped. All other colours
                    ' are drawn unchanged.
                    ReDim cm(1)
                    cm(0) = New ColorMap
                    cm(0).OldColor = Color.Black
                    cm(0).NewColor = Color.White

                    cm(1) = New ColorMap
                    cm(1).OldColor = Color.White
                    cm(1).NewColor = Color.Black

                    attributes.SetRemapTable(cm)

                    ' The image is drawn 28 pixels below the top of PictureBox1, and that offset
                    ' is also why 35 rather than 6 is added to the height below.
                    e.Graphics.DrawImage(Img, New Rectangle(0, 28, W, H), 0, 0, Img.Width, Img.Height, GraphicsUnit.Pixel, attributes)
                Else
                    e.Graphics.DrawImage(Img, 0, 28, W, H)   'イメージ表示
                End If

                ' The form is sized to fit the drawn image, and PictureBox1 then fills it with a
                ' 3-pixel inset on each side.
                Me.Width = BW + 6
                Me.Height = BH + 35

                PictureBox1.Left = 3
                PictureBox1.Top = 3
                PictureBox1.Width = Me.Width - 6
                PictureBox1.Height = Me.Height - 6

                ' The copy and the attributes are created on every paint, so they are disposed
                ' here every time.
                Img.Dispose()
                attributes.Dispose()
            Else
                Label1.Visible = True
            End If
        Catch ex As Exception
            ' If anything in the paint fails, the placeholder label is hidden and the form keeps
            ' its current layout.
            Label1.Visible = False
        End Try

    End Sub

    '-----------------------------------------------------------------------
    '位置とサイズを復元
    '-----------------------------------------------------------------------
    Private Sub Form4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A saved position is applied only when it is greater than zero. A missing value
            ' (default "0") or a negative one leaves the form where the designer placed it.
            If CInt(GetSetting(Application.ProductName, "Application", "Form4Left", "0")) > 0 Then
                Me.Left = GetSetting(Application.ProductName, "Application", "Form4Left", "0")
            End If
        Catch ex As Exception
        End Try
        Try
            If CInt(GetSetting(Application.ProductName, "Application", "Form4Top", "0")) > 0 Then
                Me.Top = GetSetting(Application.ProductName, "Application", "Form4Top", "0")
            End If
        Catch ex As Exception
        End Try
        Try
            ' The stored string is converted implicitly to Boolean. Text that cannot be converted
            ' falls into the Catch and resets to False.
            bColor = GetSetting(Application.ProductName, "Application", "ColorMap", "False")
        Catch ex As Exception
            bColor = False
        End Try
        Try
            iRotation = GetSetting(Application.ProductName, "Application", "Rotation", "0")
        Catch ex As Exception
            iRotation = 0
        End Try
        Try
            ' The stored value is not clamped here. It stays in range only if it was written by
            ' this form, because every change made in the form passes through Zoom_Change.
            MouseValue = GetSetting(Application.ProductName, "Application", "PreviewSize", "0")
        Catch ex As Exception
            MouseValue = 0
        End Try


    End Sub

    '-----------------------------------------------------------------------
    '位置を保存
    '-----------------------------------------------------------------------
    Private Sub Form4_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        SaveSetting(Application.ProductName, "Application", "Form4Left", Me.Left)
        SaveSetting(Application.ProductName, "Application", "Form4Top", Me.Top)
        ' "False" is also written by Button3_Click before it closes the form, so closing with that
        ' button writes it twice.
        SaveSetting(Application.ProductName, "Application", "PreviewExpression", "False")
        SaveSetting(Application.ProductName, "Application", "ColorMap", bColor)
        SaveSetting(Application.ProductName, "Application", "Rotation", iRotation)
        SaveSetting(Application.ProductName, "Application", "PreviewSize", MouseValue)

    End Sub

    '-----------------------------------------------------------------------
    ' MouseButtonDown Windowをドラッグ移動できるようにする
    '-----------------------------------------------------------------------
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' A move with the left button held starts the native window drag, so pressing anywhere on
        ' the picture or the form moves the window.
        If (e.Button And MouseButtons.Left) <> 0 Then
            Call ReleaseCapture()
            Call SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub

    Private Sub Form4_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If (e.Button And MouseButtons.Left) <> 0 Then
            Call ReleaseCapture()
            Call SendMessage(Me.Handle, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
    End Sub


    '-----------------------------------------------------------------------
    '拡大ボタン
    '-----------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' One click adds 500, which makes the longer side 50 pixels larger, as long as the result
        ' stays within MAX_ZOOM.
        MouseValue += 500
        Call Zoom_Change()
        PictureBox1.Invalidate()
        ' Focus is returned to PictureBox1 so that the wheel keeps zooming after a button has
        ' taken focus.
        PictureBox1.Select()
    End Sub

    '-----------------------------------------------------------------------
    '縮小ボタン
    '-----------------------------------------------------------------------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MouseValue -= 500
        Call Zoom_Change()
        PictureBox1.Invalidate()
        PictureBox1.Select()
    End Sub

    '-----------------------------------------------------------------------
    '閉ボタン
    '-----------------------------------------------------------------------
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        SaveSetting(Application.ProductName, "Application", "PreviewExpression", "False")
        Me.Close()
        Me.Dispose()
    End Sub

    '-----------------------------------------------------------------------
    '回転ボタン
    '-----------------------------------------------------------------------
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' This cycles through 0→1→2→3→0, one clockwise quarter turn per click.
        iRotation += 1
        If iRotation > 3 Then
            iRotation = 0
        End If
        PictureBox1.Invalidate()
        PictureBox1.Select()
    End Sub

    '-----------------------------------------------------------------------
    '反転ボタン
    '-----------------------------------------------------------------------
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        bColor = Not bColor
        PictureBox1.Invalidate()
        PictureBox1.Select()
    End Sub

    '-----------------------------------------------------------------------
    '右クリックでコンテキストメニューを表示
    '-----------------------------------------------------------------------
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        ' Saving is offered only while there is an image to save.
        If FileImage IsNot Nothing Then
            MenuItem1.Enabled = True
        Else
            MenuItem1.Enabled = False
        End If
    End Sub

    '-----------------------------------------------------------------------
    '画像の保存
    '-----------------------------------------------------------------------
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim dlg As New SaveFileDialog
        ' The last four characters are dropped to remove a three-letter extension, so "part.dxf"
        ' is suggested as "part".
        dlg.FileName = Strings.Left(SelectFileName, SelectFileName.Length - 4)
        dlg.Filter = "ビットマップ(*.bmp;*.dib)|*.bmp;*.dib" _
            & "|JPEG(*.jpg;*.jpeg)|*.jpg;*.jpeg" _
            & "|TIFF(*.tif;*.tiff)|*.tif;*.tiff"
        dlg.FilterIndex = 1
        dlg.RestoreDirectory = True
        dlg.OverwritePrompt = True
        dlg.CheckPathExists = True

        If dlg.ShowDialog(Owner) = DialogResult.OK Then
            ' The saved file is a copy of FileImage at its native size and orientation. Zoom,
            ' rotation and the colour swap apply only to the display.
            Dim img As New Bitmap(FileImage)

            ' The format follows the chosen filter, not any extension typed in the name. The
            ' dialog has already added the filter's extension to a name typed without one.
            Select Case dlg.FilterIndex
                Case 1
                    '(.bmp;*.dib)
                    img.Save(dlg.FileName, ImageFormat.Bmp)
                Case 2
                    '(.jpg;*.jpeg)
                    img.Save(dlg.FileName, ImageFormat.Jpeg)
                Case 3
                    '(.thi;*.tiff)
                    img.Save(dlg.FileName, ImageFormat.Tiff)
                Case Else
                    img.Save(dlg.FileName, ImageFormat.Bmp)
            End Select

            img.Dispose()
        End If

        dlg.Dispose()
    End Sub

    '-----------------------------------------------------------------------
    ' 左クリックで PictureBox を選択状態にする
    '-----------------------------------------------------------------------
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        PictureBox1.Select()
    End Sub

    '-----------------------------------------------------------------------
    '拡大縮小の範囲をコントロール
    '-----------------------------------------------------------------------
    Private Sub Zoom_Change()
        ' Every change to MouseValue goes through here, so any value outside the range is pinned
        ' to MAX_ZOOM or MIM_ZOOM.
        If MouseValue > MAX_ZOOM Then
            MouseValue = MAX_ZOOM
        ElseIf MouseValue < MIM_ZOOM Then
            MouseValue = MIM_ZOOM
        End If
    End Sub

End Class
