' stand-in for AutoCAD / AutoCAD LT used to run Scripter's scripts here; not the real program.
' A drawing is kept as DXF group pairs (code, value).
'   stand-in .dxf: that DXF text, CRLF line ends, group codes right-aligned in 3 characters.
'   stand-in .dwg: the DWG header Scripter reads (version at 0, preview address at 0x0D, preview block
'                  with one BMP entry) followed by the same DXF text.
' DXF text for AC1021 (2007) and later is UTF-8, earlier versions Shift-JIS (as the Japanese program writes it).
Option Strict Off
Option Explicit On

Imports System.Globalization

Public Class Drawing
    Public Path As String
    Public Version As String
    Private ReadOnly Codes As New List(Of String)
    Private ReadOnly Values As New List(Of String)
    Private LastHandle As Long = -1
    Private Shared ReadOnly Sentinel() As Byte = Encoding.ASCII.GetBytes("STAND-IN PREVIEW")   ' 16 bytes
    ' 位置合わせ → DXF の 72 (水平) と 73 (垂直)
    Private Shared ReadOnly Justs() As String = {"L", "C", "R", "A", "M", "F", "TL", "TC", "TR", "ML", "MC", "MR", "BL", "BC", "BR"}
    Private Shared ReadOnly JustCodes() As String = {"00", "10", "20", "30", "40", "50", "03", "13", "23", "02", "12", "22", "01", "11", "21"}

#Region "read"
    Public Shared Function Load(ByVal p As String) As Drawing
        Dim b() As Byte = File.ReadAllBytes(p)
        Dim start As Integer = 0
        If LCase(IO.Path.GetExtension(p)) = ".dwg" Then
            ' プレビューのあとの DXF テキストを探す
            start = Find(b, Encoding.ASCII.GetBytes("  0" & vbCrLf & "SECTION"))
            If start < 0 Then Throw New InvalidDataException("not a stand-in drawing: " & p)
        End If
        Return FromText(p, DecodeText(b, start))
    End Function

    ' NEW で作る空の図面
    Public Shared Function Blank(ByVal p As String) As Drawing
        ' A blank drawing here holds only a header with $ACADVER AC1015 and an empty ENTITIES
        ' section, whereas AutoCAD's NEW starts from a template with tables, blocks and objects.
        Return FromText(p, String.Join(vbCrLf, New String() {"0", "SECTION", "2", "HEADER", "9", "$ACADVER", "1", "AC1015", _
            "0", "ENDSEC", "0", "SECTION", "2", "ENTITIES", "0", "ENDSEC", "0", "EOF"}))
    End Function

    Private Shared Function FromText(ByVal p As String, ByVal text As String) As Drawing
        Dim d As New Drawing
        d.Path = p
        Dim l() As String = SplitLines(text)
        For i As Integer = 0 To l.Length - 2 Step 2
            d.Codes.Add(l(i).Trim())
            d.Values.Add(l(i + 1))
        Next
        d.Version = d.HeaderIndex("$ACADVER")
        d.Version = If(d.Version Is Nothing, "AC1015", d.Values(CInt(d.Version)).Trim())
        Return d
    End Function

    Private Shared Function Find(ByVal b() As Byte, ByVal pat() As Byte) As Integer
        For i As Integer = 0 To b.Length - pat.Length
            Dim j As Integer = 0
            Do While j < pat.Length AndAlso b(i + j) = pat(j)
                j += 1
            Loop
            If j = pat.Length Then Return i
        Next
        Return -1
    End Function

    ' ヘッダー変数の値の位置 (文字列で返す。なければ Nothing)
    Private Function HeaderIndex(ByVal name As String) As String
        For k As Integer = 0 To Codes.Count - 2
            If Codes(k) = "9" AndAlso Values(k).Trim() = name Then Return CStr(k + 1)
        Next
        Return Nothing
    End Function
#End Region

#Region "write"
    Private Function Bytes() As Byte()
        Dim k As String = HeaderIndex("$ACADVER")
        If k IsNot Nothing Then Values(CInt(k)) = Version
        Dim sb As New StringBuilder
        For i As Integer = 0 To Codes.Count - 1
            sb.Append(Codes(i).PadLeft(3)).Append(vbCrLf).Append(Values(i)).Append(vbCrLf)
        Next
        Dim enc As Encoding = If(String.CompareOrdinal(Version, "AC1021") >= 0, New UTF8Encoding(False), ShiftJis())
        Return enc.GetBytes(sb.ToString())
    End Function

    Public Sub WriteDxf(ByVal p As String)
        File.WriteAllBytes(p, Bytes())
    End Sub

    Public Sub WriteDwg(ByVal p As String)
        Const PRE As Integer = &H20                              ' プレビューブロックの位置
        Dim bmp() As Byte = Preview()
        Using ms As New MemoryStream, w As New BinaryWriter(ms)
            w.Write(Encoding.ASCII.GetBytes(Version.PadRight(6).Substring(0, 6)))
            w.Write(New Byte(6) {})                              ' 0x06-0x0C
            w.Write(PRE)                                         ' 0x0D: プレビューのアドレス
            w.Write(New Byte(PRE - &H11 - 1) {})                 ' 0x11-0x1F
            w.Write(Sentinel)                                    ' 16 バイトの目印
            w.Write(1 + 9 + bmp.Length)                          ' 以降の大きさ
            w.Write(CByte(1))                                    ' エントリ数
            w.Write(CByte(2))                                    ' 2 = BMP (BITMAPINFOHEADER から)
            w.Write(PRE + 16 + 4 + 1 + 9)                        ' 開始アドレス
            w.Write(bmp.Length)
            w.Write(bmp)
            w.Write(Bytes())                                     ' 図面本体は DXF テキスト
            w.Flush()
            File.WriteAllBytes(p, ms.ToArray())
        End Using
    End Sub

    ' 32x24, 24 ビットの BMP (ファイルヘッダーなし): 白地に紺の枠と赤い対角線
    Private Shared Function Preview() As Byte()
        ' The preview is the same fixed picture whatever the drawing holds, unlike AutoCAD's
        ' thumbnail, which shows the drawing.
        Const W As Integer = 32, H As Integer = 24
        Using ms As New MemoryStream, bw As New BinaryWriter(ms)
            bw.Write(40) : bw.Write(W) : bw.Write(H) : bw.Write(CShort(1)) : bw.Write(CShort(24))
            bw.Write(0) : bw.Write(W * H * 3) : bw.Write(0) : bw.Write(0) : bw.Write(0) : bw.Write(0)
            For y As Integer = 0 To H - 1                        ' 下の行から
                For x As Integer = 0 To W - 1
                    If x = 0 OrElse y = 0 OrElse x = W - 1 OrElse y = H - 1 Then
                        bw.Write(New Byte() {128, 0, 0})         ' B, G, R
                    ElseIf Math.Abs(x * H - y * W) < W Then
                        bw.Write(New Byte() {0, 0, 200})
                    Else
                        bw.Write(New Byte() {255, 255, 255})
                    End If
                Next
            Next
            bw.Flush()
            Return ms.ToArray()
        End Using
    End Function
#End Region

#Region "edit"
    Public Sub AddText(ByVal p1 As String, ByVal p2 As String, ByVal h As String, ByVal r As String, _
                       ByVal style As String, ByVal just As String, ByVal text As String)
        ' Every entity goes on layer 0 instead of the current layer, and an empty height becomes
        ' 2.5, whereas AutoCAD's TEXT takes Enter as the default height shown in its prompt.
        Dim e As New List(Of String)(New String() {"0", "TEXT", "5", NextHandle(), "100", "AcDbEntity", "8", "0", "100", "AcDbText"})
        AddPoint(e, 10, p1)
        e.AddRange(New String() {"40", If(h.Trim() = "", "2.5", h.Trim()), "1", text})
        If r.Trim() <> "" Then e.AddRange(New String() {"50", r.Trim()})
        If style.Trim() <> "" Then e.AddRange(New String() {"7", Unq(style)})
        Dim j As Integer = Array.IndexOf(Justs, just)
        If j > 0 Then
            e.AddRange(New String() {"72", JustCodes(j).Substring(0, 1)})
            AddPoint(e, 11, If(p2 <> "", p2, p1))
        End If
        e.AddRange(New String() {"100", "AcDbText"})
        If j > 0 Then e.AddRange(New String() {"73", JustCodes(j).Substring(1, 1)})
        AddEntity(e)
    End Sub

    Public Sub AddMText(ByVal p1 As String, ByVal corner As String, ByVal h As String, ByVal w As String, _
                        ByVal style As String, ByVal just As String, ByVal text As String)
        Dim e As New List(Of String)(New String() {"0", "MTEXT", "5", NextHandle(), "100", "AcDbEntity", "8", "0", "100", "AcDbMText"})
        AddPoint(e, 10, p1)
        If w.Trim() = "" AndAlso corner.Contains(",") Then w = Math.Abs(Num(corner.Split(","c)(0)) - Num(p1.Split(","c)(0))).ToString(CultureInfo.InvariantCulture)
        e.AddRange(New String() {"40", If(h.Trim() = "", "2.5", h.Trim()), "41", If(w.Trim() = "", "0", w.Trim()), _
                                 "71", CStr(Math.Max(1, Array.IndexOf(Justs, just) - 5)), "1", text})
        If style.Trim() <> "" Then e.AddRange(New String() {"7", Unq(style)})
        AddEntity(e)
    End Sub

    ' 挿入点が p の TEXT/MTEXT などを消す (ERASE で点を指示したとき)
    Public Sub EraseAt(ByVal p As String)
        ' Every entity in ENTITIES whose group 10 and 20 match the point within 0.000001 is
        ' removed, whereas AutoCAD's ERASE picks an object whose geometry lies under the picked
        ' point.
        Dim xy() As String = p.Split(","c)
        Dim s As Integer = SectionStart("ENTITIES"), en As Integer = SectionEnd("ENTITIES")
        If s < 0 OrElse en < 0 OrElse xy.Length < 2 Then Exit Sub
        Dim i As Integer = s + 2
        Do While i < en
            Dim k As Integer = i + 1
            Do While k < en AndAlso Codes(k) <> "0"
                k += 1
            Loop
            Dim ix As Integer = Codes.IndexOf("10", i), iy As Integer = Codes.IndexOf("20", i)
            If ix > 0 AndAlso ix < k AndAlso iy > 0 AndAlso iy < k AndAlso _
               Math.Abs(Num(Values(ix)) - Num(xy(0))) < 0.000001 AndAlso Math.Abs(Num(Values(iy)) - Num(xy(1))) < 0.000001 Then
                Codes.RemoveRange(i, k - i) : Values.RemoveRange(i, k - i)
                en -= k - i
            Else
                i = k
            End If
        Loop
    End Sub

    Private Sub AddEntity(ByVal e As List(Of String))
        Dim k As Integer = SectionEnd("ENTITIES")
        If k < 0 Then                                            ' ENTITIES がなければ EOF の前に作る
            k = Codes.Count
            If k > 0 AndAlso Values(k - 1).Trim() = "EOF" Then k -= 1
            Insert(k, New List(Of String)(New String() {"0", "SECTION", "2", "ENTITIES", "0", "ENDSEC"}))
            k += 2
        End If
        Insert(k, e)
    End Sub

    Private Sub Insert(ByVal k As Integer, ByVal e As List(Of String))
        For i As Integer = e.Count - 2 To 0 Step -2
            Codes.Insert(k, e(i)) : Values.Insert(k, e(i + 1))
        Next
    End Sub

    Private Function SectionStart(ByVal name As String) As Integer
        For i As Integer = 0 To Codes.Count - 2
            If Codes(i) = "0" AndAlso Values(i).Trim() = "SECTION" AndAlso Codes(i + 1) = "2" AndAlso Values(i + 1).Trim() = name Then Return i
        Next
        Return -1
    End Function

    Private Function SectionEnd(ByVal name As String) As Integer
        Dim s As Integer = SectionStart(name)
        If s < 0 Then Return -1
        For i As Integer = s To Codes.Count - 1
            If Codes(i) = "0" AndAlso Values(i).Trim() = "ENDSEC" Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Handles start above 100 hex or above the largest group 5 or 105 handle found, whereas
    ''' AutoCAD takes the next handle from the $HANDSEED header variable.
    ''' </summary>
    Private Function NextHandle() As String
        If LastHandle < 0 Then
            LastHandle = &H100
            For i As Integer = 0 To Codes.Count - 1
                Dim v As Long
                If (Codes(i) = "5" OrElse Codes(i) = "105") AndAlso _
                   Long.TryParse(Values(i).Trim(), NumberStyles.HexNumber, CultureInfo.InvariantCulture, v) Then LastHandle = Math.Max(LastHandle, v)
            Next
        End If
        LastHandle += 1
        Return LastHandle.ToString("X")
    End Function

    Private Shared Sub AddPoint(ByVal e As List(Of String), ByVal code As Integer, ByVal p As String)
        Dim c() As String = (p & ",0,0").Split(","c)
        e.AddRange(New String() {CStr(code), c(0).Trim(), CStr(code + 10), c(1).Trim(), CStr(code + 20), If(c(2).Trim() = "", "0.0", c(2).Trim())})
    End Sub

    Private Shared Function Num(ByVal s As String) As Double
        Dim v As Double
        Double.TryParse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, v)
        Return v
    End Function
#End Region

End Class
