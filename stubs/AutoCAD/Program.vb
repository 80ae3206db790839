' stand-in for AutoCAD / AutoCAD LT used to run Scripter's scripts here; not the real program.
' It only does what Scripter's own code needs from the host CAD program:
'   acad.exe /install        registers itself like an installer (HKLM AcadLocation, HKCU profile folders)
'   acad.exe /b "script.scr" runs a script line by line and exits at QUIT or at the end
' Everything it does goes to journal.txt beside the exe:
'   START<TAB>script path / one line a command: name<TAB>answer<TAB>answer... / ERROR<TAB>message / EXIT
Option Strict Off
Option Explicit On

Module Program
    ' Mono のレジストリでも大文字小文字が変わらない名前
    Const PROFILE_NAME As String = "default"
    Private ReadOnly Products() As String = {"AutoCAD LT\R26\ACADLT-F001:411", "AutoCAD\R21.2\ACAD-F001:411"}

    ' Scripter のスクリプトが書くコマンド名 (PrintScript.vb, TextReplace.vb, OptionForm.ShadingAndPaperSizes.vb)。
    ' これ以外の行は、いま動いているコマンドへの回答として扱う。
    Private ReadOnly Commands() As String = {"OPEN", "NEW", "CLOSE", "QUIT", "SAVEAS", "PLOT", "PLOTSTAMP", _
        "ZOOM", "UNDO", "GRID", "-STYLE", "-COLOR", "TEXT", "MTEXT", "ERASE", "DELAY", "PURGE", "LAYOUT", _
        "COPYHIST", "SDI", "PROXYNOTICE", "ISAVEBAK"}

    Private ExeDir As String
    Private Journal As StreamWriter
    Private ReadOnly History As New List(Of String)   ' コマンド履歴 (COPYHIST で渡す)
    Private Cad As Drawing                             ' 現在の図面 (Nothing = なし)
    Private CmdName As String                          ' 入力中のコマンド (スクリプトに書かれたまま)
    Private ReadOnly Answers As New List(Of String)
    Private Quitting As Boolean

    Function Main(ByVal args() As String) As Integer
        ExeDir = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        ' /install is not an AutoCAD switch; it stands in for the registry values an installation
        ' leaves, and any other arguments end with code 2 instead of starting the program.
        If args.Length >= 1 AndAlso LCase(args(0)) = "/install" Then Return Install()
        If args.Length >= 2 AndAlso LCase(args(0)) = "/b" Then Return RunScript(args(1))
        Console.Error.WriteLine("AutoCAD stand-in (not the real program). usage: acad.exe /install | acad.exe /b ""script.scr""")
        Return 2
    End Function

#Region "install"
    ''' <summary>
    ''' Only AcadLocation and the profile's two printer folder values are written, a small part of
    ''' what an AutoCAD installation registers.
    ''' </summary>
    Private Function Install() As Integer
        Dim plotters As String = ExeDir & "/Plotters"
        Dim styles As String = ExeDir & "/Plot Styles"
        For Each prod As String In Products
            Using k As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Autodesk\" & prod)
                k.SetValue("AcadLocation", ExeDir)
            End Using
            Console.WriteLine("HKLM\SOFTWARE\Autodesk\" & prod & "  AcadLocation = " & ExeDir)
            Using k As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Autodesk\" & prod & "\Profiles")
                k.SetValue("", PROFILE_NAME)
                Using g As RegistryKey = k.CreateSubKey(PROFILE_NAME & "\General")
                    g.SetValue("PrinterConfigDir", plotters)
                    g.SetValue("PrinterStyleSheetDir", styles)
                End Using
            End Using
            Console.WriteLine("HKCU\SOFTWARE\Autodesk\" & prod & "\Profiles  (default) = " & PROFILE_NAME)
            Console.WriteLine("HKCU\SOFTWARE\Autodesk\" & prod & "\Profiles\" & PROFILE_NAME & "\General  PrinterConfigDir = " & plotters)
            Console.WriteLine("HKCU\SOFTWARE\Autodesk\" & prod & "\Profiles\" & PROFILE_NAME & "\General  PrinterStyleSheetDir = " & styles)
            If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso System.IO.Path.DirectorySeparatorChar = "/"c Then
                KeepCase("/etc/mono/registry/LocalMachine/software/autodesk", prod)
                KeepCase(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "/.mono/registry/CurrentUser/software/autodesk", prod)
            End If
        Next
        Return 0
    End Function

    ' Mono のファイルレジストリはキーを小文字のフォルダに置き、GetSubKeyNames も小文字を返す。
    ' Scripter (Module1.AutoCADRegistry) は "AutoCAD"・"R"・"AC" を大文字小文字を区別して探し、
    ' "R26" などと比べるので、製品のキーのフォルダを正しい大文字の名前に変え、
    ' 小文字の名前 (Mono が開くときに使う) はそこへのシンボリックリンクにする。
    Private Sub KeepCase(ByVal root As String, ByVal keyPath As String)
        Dim d As String = root
        If Not Directory.Exists(d) Then
            Console.WriteLine("warning: Mono registry folder not found: " & d)
            Exit Sub
        End If
        For Each part As String In keyPath.Split("\"c)
            Dim low As String = d & "/" & part.ToLowerInvariant(), real As String = d & "/" & part
            If part <> part.ToLowerInvariant() AndAlso Directory.Exists(low) AndAlso Not Directory.Exists(real) Then
                Directory.Move(low, real)
                If symlink(part, low) <> 0 Then Console.WriteLine("warning: cannot link " & low)
            End If
            d = If(Directory.Exists(real), real, low)
        Next
    End Sub

    Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal linkpath As String) As Integer

    ' このプログラム名 (acadlt.exe / acad.exe) の製品のプロファイルから PrinterConfigDir を読む
    Private Function PlotterDir() As String
        Dim exe As String = LCase(Path.GetFileName(Reflection.Assembly.GetExecutingAssembly().Location))
        Dim prod As String = If(exe.StartsWith("acadlt") OrElse exe.StartsWith("aclt"), Products(0), Products(1))
        Try
            Using k As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Autodesk\" & prod & "\Profiles")
                Using g As RegistryKey = k.OpenSubKey(CStr(k.GetValue("")) & "\General")
                    Dim d As String = CStr(g.GetValue("PrinterConfigDir"))
                    If d <> "" Then Return d
                End Using
            End Using
        Catch ex As Exception
        End Try
        Return ExeDir & "/Plotters"
    End Function
#End Region

#Region "script"
    Private Function RunScript(ByVal scr As String) As Integer
        Journal = New StreamWriter(ExeDir & "/journal.txt", True, New UTF8Encoding(False))
        Journal.AutoFlush = True
        Log("START", scr)
        Dim lines() As String = Nothing
        Try
            lines = SplitLines(DecodeText(File.ReadAllBytes(FixPath(scr)), 0))
        Catch ex As Exception
            Log("ERROR", "cannot read script: " & ex.Message)
        End Try
        Try
            If lines IsNot Nothing Then
                For Each line As String In lines
                    Feed(line)
                    If Quitting Then Exit For
                Next
                ' A command still waiting for answers at the end of the script is carried out
                ' here, whereas AutoCAD would leave it at its prompt; the program then exits even
                ' without QUIT, unlike AutoCAD after a /b script.
                Finish()
            End If
        Catch ex As Exception
            Log("ERROR", ex.Message)
        End Try
        Log("EXIT")
        Journal.Close()
        Return 0
    End Function

    ' スクリプトの 1 行を処理する
    Private Sub Feed(ByVal line As String)
        Dim esc As Integer = line.LastIndexOf(ChrW(27))
        If esc >= 0 Then                        ' ESC は入力中のコマンドを取り消す
            ' ESC carries out the pending command with the answers given so far, whereas in
            ' AutoCAD ESC cancels it without effect.
            Finish()
            line = line.Substring(esc + 1)
            If line = "" OrElse Quitting Then Exit Sub
        End If
        If line.StartsWith(";") Then Exit Sub ' コメント
        If TextState() = 1 Then                 ' TEXT / MTEXT の文字列はどんな行でも文字列
            AddAnswer(line)
            Exit Sub
        End If

        Dim t As String = line.TrimStart()
        Dim sp As Integer = t.IndexOf(" "c)
        Dim first As String = If(sp > 0, t.Substring(0, sp), t.TrimEnd())
        If IsCommand(first) Then
            Finish()
            If Quitting Then Exit Sub           ' QUIT のあとは読まない
            StartCommand(first)
            If sp > 0 Then                      ' "OPEN "a.dwg"" のようにスペースは <Enter> と同じ
                For Each a As String In SplitSpaces(t.Substring(sp + 1))
                    AddAnswer(a)
                Next
            End If
        ElseIf CmdName IsNot Nothing Then
            ' A line that is not a listed command goes in whole as one answer, spaces included,
            ' while AutoCAD treats each space in such a line as Enter outside text string prompts.
            AddAnswer(line)
        ElseIf t.Trim() <> "" Then
            ' AutoCAD runs any of its commands; here a word outside Commands with no command
            ' pending is only logged as unknown.
            Log("ERROR", "unknown command: " & line)
        End If
    End Sub

    Private Function IsCommand(ByVal word As String) As Boolean
        Return Array.IndexOf(Commands, Norm(word)) >= 0
    End Function

    ' "_.PLOT" → "PLOT"
    Private Function Norm(ByVal word As String) As String
        Return word.Trim().TrimStart("_"c, "."c).ToUpperInvariant()
    End Function

    Private Sub StartCommand(ByVal name As String)
        CmdName = name
        Answers.Clear()
        History.Add("コマンド: " & name)
    End Sub

    Private Sub AddAnswer(ByVal a As String)
        Answers.Add(a)
        History.Add(a)
        If Norm(CmdName) = "PLOT" AndAlso a.Trim() = "?" AndAlso Answers.Count >= 2 Then
            ListPapers(Answers(Answers.Count - 2))
        End If
        If TextState() = 2 Then Finish()
    End Sub

    ' 入力中のコマンドを終えて実行する
    Private Sub Finish()
        If CmdName Is Nothing Then Exit Sub
        Dim name As String = CmdName
        Dim a As New List(Of String)(Answers)
        CmdName = Nothing
        Answers.Clear()
        Log(name, a.ToArray())
        Try
            Execute(Norm(name), a)
        Catch ex As Exception
            Log("ERROR", name & ": " & ex.Message)
        End Try
    End Sub

    Private Sub Execute(ByVal name As String, ByVal a As List(Of String))
        ' Only OPEN, NEW, CLOSE, QUIT, SAVEAS, TEXT, MTEXT, ERASE and COPYHIST do anything; PLOT,
        ' ZOOM, PURGE and the other listed commands are only written to the journal, where AutoCAD
        ' would carry them out.
        Select Case name
            Case "OPEN"
                Dim p As String = FixPath(Unq(Arg(a, 0)))
                Cad = Nothing
                If Not File.Exists(p) Then
                    Log("ERROR", "file not found: " & p)
                Else
                    Cad = Drawing.Load(p)
                End If
            Case "NEW"
                ' Any answers to NEW, such as a template name, are ignored, and the drawing is
                ' named Drawing1.dwg in the current folder even if one was already made.
                Cad = Drawing.Blank(Directory.GetCurrentDirectory() & "/Drawing1.dwg")
            Case "CLOSE", "QUIT"
                ' PrintScript の DXF 保存は CLOSE N のあとに保存形式の回答が続く
                If Cad IsNot Nothing AndAlso a.Count >= 2 AndAlso IsFormat(a(1)) Then SaveAs(a, 1)
                Cad = Nothing
                If name = "QUIT" Then Quitting = True
            Case "SAVEAS", "TEXT", "MTEXT", "ERASE"
                If Cad Is Nothing Then
                    Log("ERROR", "no drawing open: " & name)
                ElseIf name = "SAVEAS" Then
                    SaveAs(a, 0)
                ElseIf name = "TEXT" Then
                    AddText(a)
                ElseIf name = "MTEXT" Then
                    AddMText(a)
                Else
                    For Each p As String In a
                        If p.Contains(",") Then Cad.EraseAt(p)
                    Next
                End If
            Case "COPYHIST"
                CopyHist()
        End Select
    End Sub
#End Region

#Region "SAVEAS"
    Private Function IsFormat(ByVal s As String) As Boolean
        Return U(s) = "DXF" OrElse VersionCode(s) IsNot Nothing
    End Function

    ' 保存形式の回答 → DWG/DXF のバージョン文字列
    Private Function VersionCode(ByVal s As String) As String
        Select Case U(s).Replace("LT", "")
            Case "2000" : Return "AC1015"
            Case "2004" : Return "AC1018"
            Case "2007" : Return "AC1021"
            Case "2010" : Return "AC1024"
            Case "2013", "2016" : Return "AC1027"
            Case "2018", "2019" : Return "AC1032"
        End Select
        Return Nothing
    End Function

    ' a(i) から: 形式 (年 / LT2000 / DXF [V 年]... 精度)、ファイル名 (空 = 今の図面名)、置き換え確認の Y
    Private Sub SaveAs(ByVal a As List(Of String), ByVal i As Integer)
        Dim fmt As String = U(Arg(a, i))
        Dim dxf As Boolean = (fmt = "DXF")
        Dim ver As String = Cad.Version
        i += 1
        If dxf Then
            Do While U(Arg(a, i)) = "V"
                ver = If(VersionCode(Arg(a, i + 1)), ver)
                i += 2
            Loop
            i += 1                              ' 精度 (16 または空)
        ElseIf fmt <> "" Then
            ver = VersionCode(fmt)
            If ver Is Nothing Then
                Log("ERROR", "unknown file format: " & Arg(a, i - 1))
                Exit Sub
            End If
        End If

        Dim ext As String = If(dxf, ".dxf", ".dwg")
        Dim name As String = FixPath(Unq(Arg(a, i)))
        Dim target As String
        If name.Trim() = "" Then
            target = Cad.Path.Substring(0, Cad.Path.Length - System.IO.Path.GetExtension(Cad.Path).Length) & ext
        Else
            target = If(System.IO.Path.IsPathRooted(name), name, DirOf(Cad.Path) & "/" & name)
            If LCase(System.IO.Path.GetExtension(target)) <> ext Then target &= ext
        End If
        If File.Exists(target) AndAlso U(Arg(a, i + 1)) <> "Y" Then
            Log("ERROR", "file exists, not replaced: " & target)
        ElseIf Not Directory.Exists(DirOf(target)) Then
            Log("ERROR", "folder not found: " & DirOf(target))
        Else
            Cad.Version = ver
            Cad.Path = target
            If dxf Then Cad.WriteDxf(target) Else Cad.WriteDwg(target)
        End If
    End Sub
#End Region

#Region "TEXT / MTEXT"
    ' 0 = オプション・点の入力中, 1 = 次の行が文字列, 2 = 入力完了 (TEXT / MTEXT 以外は 0)
    Private Function TextState() As Integer
        If CmdName Is Nothing Then Return 0
        Dim a As List(Of String) = Answers, n As Integer = Answers.Count, i As Integer
        Select Case Norm(CmdName)
            Case "TEXT"
                ' [S 文字スタイル] [J 位置合わせ] 始点 (A: 終点 / F: 終点 高さ / 他: 高さ 角度) 文字列
                Dim just As String = ""
                Do While i + 1 < n AndAlso (U(a(i)) = "S" OrElse U(a(i)) = "J")
                    If U(a(i)) = "J" Then just = U(a(i + 1))
                    i += 2
                Loop
                If i >= n OrElse U(a(i)) = "S" OrElse U(a(i)) = "J" Then Return 0
                Dim s As Integer = If(just = "A", i + 2, i + 3)
                Return If(n < s, 0, If(n = s, 1, 2))
            Case "MTEXT"
                ' 始点 [J/S/H/R 値, L A|E 値] (対角点 | W 幅) 文字列... 空行
                If n = 0 Then Return 0
                Dim start As Integer = -1
                i = 1
                Do While i < n
                    Select Case U(a(i))
                        Case "J", "S", "H", "R" : i += 2
                        Case "L" : i += 3
                        Case "W" : start = i + 2 : Exit Do
                        Case Else : start = i + 1 : Exit Do
                    End Select
                Loop
                If start < 0 OrElse n < start Then Return 0
                For i = start To n - 1
                    If a(i) = "" Then Return 2
                Next
                Return 1
        End Select
        Return 0
    End Function

    Private Sub AddText(ByVal a As List(Of String))
        Dim style As String = "", just As String = "", i As Integer = 0
        Do While U(Arg(a, i)) = "S" OrElse U(Arg(a, i)) = "J"
            If U(a(i)) = "S" Then style = Arg(a, i + 1) Else just = U(Arg(a, i + 1))
            i += 2
        Loop
        Dim p1 As String = a(i), p2 As String = "", h As String = "", r As String = ""
        Select Case just
            Case "A" : p2 = Arg(a, i + 1) : i += 2
            Case "F" : p2 = Arg(a, i + 1) : h = Arg(a, i + 2) : i += 3
            Case Else : h = Arg(a, i + 1) : r = Arg(a, i + 2) : i += 3
        End Select
        Cad.AddText(p1, p2, h, r, style, just, Arg(a, i))
    End Sub

    Private Sub AddMText(ByVal a As List(Of String))
        Dim just As String = "", style As String = "", h As String = "", w As String = "", corner As String = ""
        Dim i As Integer = 1
        Do While i < a.Count
            Select Case U(a(i))
                Case "J" : just = U(Arg(a, i + 1)) : i += 2
                Case "S" : style = Arg(a, i + 1) : i += 2
                Case "H" : h = Arg(a, i + 1) : i += 2
                Case "R" : i += 2
                Case "L" : i += 3
                Case "W" : w = Arg(a, i + 1) : i += 2 : Exit Do
                Case Else : corner = a(i) : i += 1 : Exit Do
            End Select
        Loop
        Dim text As New List(Of String)
        Do While i < a.Count AndAlso a(i) <> ""
            text.Add(a(i))
            i += 1
        Loop
        Cad.AddMText(a(0), corner, h, w, style, just, String.Join("\P", text.ToArray()))
    End Sub
#End Region

#Region "PLOT ? / COPYHIST"
    ' PLOT の "?" : 直前の回答の .pc3 の用紙名を履歴に出す
    Private Sub ListPapers(ByVal device As String)
        ' Each non-blank line of the .pc3 file that does not start with ; is taken as a paper
        ' name, whereas AutoCAD lists the media the plotter configuration itself defines.
        Dim f As String = PlotterDir() & "/" & Unq(device)
        If Not File.Exists(FixPath(f)) AndAlso File.Exists(FixPath(f & ".pc3")) Then f &= ".pc3"
        If Not File.Exists(FixPath(f)) Then
            Log("ERROR", "plotter not found: " & f)
            History.Add("プロッタ環境設定ファイルが見つかりません: " & device)
            Exit Sub
        End If
        Dim first As String = Nothing
        History.Add("可能な用紙サイズ:")
        For Each p As String In SplitLines(DecodeText(File.ReadAllBytes(FixPath(f)), 0))
            If p.Trim() <> "" AndAlso Not p.StartsWith(";") Then
                History.Add("  """ & p.Trim() & """")
                If first Is Nothing Then first = p.Trim()
            End If
        Next
        History.Add("用紙サイズを入力 または [?] <" & first & ">:")
    End Sub

    ' 履歴をクリップボードへ。xclip はこのプログラムの終了後もクリップボードを保持する
    Private Sub CopyHist()
        ' The history holds only the command names and answers this program recorded plus the
        ' paper lists from PLOT ?, not AutoCAD's prompts, and goes to the clipboard through xclip
        ' rather than the Windows clipboard.
        Try
            Dim psi As New ProcessStartInfo("xclip", "-selection clipboard -i")
            psi.UseShellExecute = False
            psi.RedirectStandardInput = True
            Using p As Process = Process.Start(psi)
                Dim b() As Byte = Encoding.UTF8.GetBytes(String.Join(vbCrLf, History.ToArray()) & vbCrLf)
                p.StandardInput.BaseStream.Write(b, 0, b.Length)
                p.StandardInput.Close()
                If Not p.WaitForExit(10000) Then Log("ERROR", "COPYHIST: xclip did not finish")
            End Using
        Catch ex As Exception
            Log("ERROR", "COPYHIST: " & ex.Message)
        End Try
    End Sub
#End Region

#Region "helpers"
    Private Sub Log(ByVal name As String, ByVal ParamArray fields() As String)
        Journal.WriteLine(name & If(fields.Length > 0, vbTab & String.Join(vbTab, fields), ""))
    End Sub

    Private Function Arg(ByVal a As List(Of String), ByVal i As Integer) As String
        Return If(i < a.Count, a(i), "")
    End Function

    Private Function U(ByVal s As String) As String
        Return Unq(s).Trim().ToUpperInvariant()
    End Function

    ' 前後の " を外す
    Friend Function Unq(ByVal s As String) As String
        s = s.Trim()
        If s.StartsWith("""") Then s = s.Substring(1)
        If s.EndsWith("""") Then s = s.Substring(0, s.Length - 1)
        Return s
    End Function

    ' Scripter は "\" でパスをつなぐ。ここ (Unix) では "/" に直して開く
    Friend Function FixPath(ByVal p As String) As String
        If System.IO.Path.DirectorySeparatorChar = "/"c Then Return p.Replace("\"c, "/"c)
        Return p
    End Function

    Private Function DirOf(ByVal p As String) As String
        Dim k As Integer = Math.Max(p.LastIndexOf("/"c), p.LastIndexOf("\"c))
        Return If(k > 0, p.Substring(0, k), If(k = 0, "/", "."))
    End Function

    ' 空白で区切る (" の中は区切らない)
    Private Function SplitSpaces(ByVal s As String) As List(Of String)
        Dim r As New List(Of String), cur As New StringBuilder, q As Boolean = False
        For Each c As Char In s
            If c = """"c Then q = Not q
            If c = " "c AndAlso Not q Then
                r.Add(cur.ToString()) : cur.Length = 0
            Else
                cur.Append(c)
            End If
        Next
        r.Add(cur.ToString())
        Return r
    End Function

    ' CRLF / LF どちらでも。最後の改行のあとの空要素は行ではない
    Friend Function SplitLines(ByVal text As String) As String()
        Dim l() As String = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ControlChars.Lf)
        If l.Length > 0 AndAlso l(l.Length - 1) = "" Then ReDim Preserve l(l.Length - 2)
        Return l
    End Function

    ' UTF-8 (BOM あり/なし) として読めなければ Shift-JIS
    Friend Function DecodeText(ByVal b() As Byte, ByVal start As Integer) As String
        If b.Length - start >= 3 AndAlso b(start) = &HEF AndAlso b(start + 1) = &HBB AndAlso b(start + 2) = &HBF Then start += 3
        Try
            Return New UTF8Encoding(False, True).GetString(b, start, b.Length - start)
        Catch ex As ArgumentException
            Return ShiftJis().GetString(b, start, b.Length - start)
        End Try
    End Function

    Friend Function ShiftJis() As Encoding
        Try
            Return Encoding.GetEncoding(932)
        Catch ex As Exception
            Return Encoding.Default
        End Try
    End Function
#End Region

End Module
