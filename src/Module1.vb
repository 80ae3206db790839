Option Strict Off
Option Explicit On

Module Module1
    Public iSelThum As Integer = 0
    Public Pro As Boolean = False
    Public FileImage As Image = Nothing
    '選択されたファイル名
    Public SelectFileName As String = ""
    Public listFrm1 As ListView.SelectedListViewItemCollection
    ''' <summary>
    ''' Display names indexed by the LT2000..AD2021 constants: indices 0 to 20 hold the 21 LT
    ''' entries and 21 to 38 hold the 18 full-product entries. The order must stay in step with
    ''' those constants and with strProduct in AutoCADRegistry, because SelectAutoCAD reads this
    ''' array by the same index.
    ''' </summary>
    Public CADArray() As String = {"AutoCAD LT 2000", _
                            "AutoCAD LT 2000i", _
                            "AutoCAD LT 2002", _
                            "AutoCAD LT 2004", _
                            "AutoCAD LT 2005", _
                            "AutoCAD LT 2006", _
                            "AutoCAD LT 2007", _
                            "AutoCAD LT 2008", _
                            "AutoCAD LT 2009", _
                            "AutoCAD LT 2010", _
                            "AutoCAD LT 2011", _
                            "AutoCAD LT 2012", _
                            "AutoCAD LT 2013", _
                            "AutoCAD LT 2014", _
                            "AutoCAD LT 2015", _
                            "AutoCAD LT 2016", _
                            "AutoCAD LT 2017", _
                            "AutoCAD LT 2018", _
                            "AutoCAD LT 2019", _
                            "AutoCAD LT 2020", _
                            "AutoCAD LT 2021", _
                            "AutoCAD 2004", _
                            "AutoCAD 2005", _
                            "AutoCAD 2006", _
                            "AutoCAD 2007", _
                            "AutoCAD 2008", _
                            "AutoCAD 2009", _
                            "AutoCAD 2010", _
                            "AutoCAD 2011", _
                            "AutoCAD 2012", _
                            "AutoCAD 2013", _
                            "AutoCAD 2014", _
                            "AutoCAD 2015", _
                            "AutoCAD 2016", _
                            "AutoCAD 2017", _
                            "AutoCAD 2018", _
                            "AutoCAD 2019", _
                            "AutoCAD 2020", _
                            "AutoCAD 2021"}
    ''' <summary>
    ''' The text starts with a semicolon and ends with CRLF, so it takes up one whole line of its
    ''' own wherever it is inserted into generated text.
    ''' </summary>
    Public Const STR_FLG_COMM As String = ";このコメントは部数設定のためのフラグ" & vbCrLf
    ''' <summary>
    ''' Section names under the application's GetSetting/SaveSetting key. STR_REG_APP is the section
    ''' that holds the Mainfork marker and the ScripterVersion value read in this module.
    ''' </summary>
    Public Const STR_REG_SCR As String = "ScriptSetting"
    Public Const STR_REG_APP As String = "Application"
    Public Const STR_REG_OPT As String = "OptionForm"
    Public Const STR_REG_PLOT As String = "Plotters"
    Public Const STR_REG_ACLT As String = "AutoCAD LT Version"
    Public Const STR_REG_LIST As String = "FilelistArray"

    Public Const STR_ERR_MESSAGE1 As String = "エラーが発生しました。エラーナンバーを控えてください。"

    '*************** AutoCAD LT image **********************
    Public Const CADLT2000 As String = "R2000"
    ''' <summary>
    ''' Registry subkey names for each LT release. Together with the full-product names below, they
    ''' are listed in strProduct in the same order as LT2000..LT2021, so strProduct(index) gives the
    ''' subkey to open.
    ''' </summary>
    Public Const CADLT2000I As String = "R7"
    Public Const CADLT2002 As String = "R8"
    Public Const CADLT2004 As String = "R9"
    Public Const CADLT2005 As String = "R10"
    Public Const CADLT2006 As String = "R11"
    Public Const CADLT2007 As String = "R12"
    Public Const CADLT2008 As String = "R13"
    Public Const CADLT2009 As String = "R14"
    Public Const CADLT2010 As String = "R15"
    Public Const CADLT2011 As String = "R16"
    Public Const CADLT2012 As String = "R17"
    Public Const CADLT2013 As String = "R18"
    Public Const CADLT2014 As String = "R19"
    Public Const CADLT2015 As String = "R20"
    Public Const CADLT2016 As String = "R21"
    Public Const CADLT2017 As String = "R22"
    Public Const CADLT2018 As String = "R23"
    Public Const CADLT2019 As String = "R24"
    Public Const CADLT2020 As String = "R25"
    Public Const CADLT2021 As String = "R26"
    '*************** AutoCAD  image ************************
    Public Const CAD2004 As String = "R16.0"
    ''' <summary>
    ''' Full-product release subkeys follow the LT ones in strProduct at indices 21 to 38. They
    ''' differ in text from every LT name (e.g. "R18.0" versus "R18"), so the exact string match in
    ''' the third AutoCADRegistry overload never confuses the two.
    ''' </summary>
    Public Const CAD2005 As String = "R16.1"
    Public Const CAD2006 As String = "R16.2"
    Public Const CAD2007 As String = "R17.0"
    Public Const CAD2008 As String = "R17.1"
    Public Const CAD2009 As String = "R17.2"
    Public Const CAD2010 As String = "R18.0"
    Public Const CAD2011 As String = "R18.1"
    Public Const CAD2012 As String = "R18.2"
    Public Const CAD2013 As String = "R19.0"
    Public Const CAD2014 As String = "R19.1"
    Public Const CAD2015 As String = "R19.2"
    Public Const CAD2016 As String = "R20.0"
    Public Const CAD2017 As String = "R20.1"
    Public Const CAD2018 As String = "R20.2"
    Public Const CAD2019 As String = "R21.0"
    Public Const CAD2020 As String = "R21.1"
    Public Const CAD2021 As String = "R21.2"

    Public Const STR_CAD2000 As String = "AutoCAD 2000"
    Public Const STR_CAD2004 As String = "AutoCAD 2004"
    Public Const STR_CAD2007 As String = "AutoCAD 2007"
    Public Const STR_CAD2010 As String = "AutoCAD 2010"
    Public Const STR_CAD2013 As String = "AutoCAD 2013"
    Public Const STR_CAD2016 As String = "AutoCAD 2016"
    Public Const STR_CAD2019 As String = "AutoCAD 2019"
    Public Const STR_CADDXF As String = "DXF"

    Public Const STR_CADDXF2000 As String = "DXF 2000"
    Public Const STR_CADDXF2004 As String = "DXF 2004"
    Public Const STR_CADDXF2007 As String = "DXF 2007"
    Public Const STR_CADDXF2010 As String = "DXF 2010"
    Public Const STR_CADDXF2013 As String = "DXF 2013"
    Public Const STR_CADDXF2016 As String = "DXF 2016"
    Public Const STR_CADDXF2019 As String = "DXF 2019"

    ''' <summary>
    ''' LT indices run from 0 to 20. AutoCADRegistry treats any index up to LT2021 as an LT product
    ''' and builds its path under "AutoCAD LT".
    ''' </summary>
    Public Const LT2000 As Integer = 0
    Public Const LT200i As Integer = 1
    Public Const LT2002 As Integer = 2
    Public Const LT2004 As Integer = 3
    Public Const LT2005 As Integer = 4
    Public Const LT2006 As Integer = 5
    Public Const LT2007 As Integer = 6
    Public Const LT2008 As Integer = 7
    Public Const LT2009 As Integer = 8
    Public Const LT2010 As Integer = 9
    Public Const LT2011 As Integer = 10
    Public Const LT2012 As Integer = 11
    Public Const LT2013 As Integer = 12
    Public Const LT2014 As Integer = 13
    Public Const LT2015 As Integer = 14
    Public Const LT2016 As Integer = 15
    Public Const LT2017 As Integer = 16
    Public Const LT2018 As Integer = 17
    Public Const LT2019 As Integer = 18
    Public Const LT2020 As Integer = 19
    Public Const LT2021 As Integer = 20

    ''' <summary>
    ''' Full-product indices continue straight on from the LT ones, starting at 21. AD2004 is the
    ''' lower bound that AutoCADRegistry uses for the "AutoCAD" branch.
    ''' </summary>
    Public Const AD2004 As Integer = 21
    Public Const AD2005 As Integer = 22
    Public Const AD2006 As Integer = 23
    Public Const AD2007 As Integer = 24
    Public Const AD2008 As Integer = 25
    Public Const AD2009 As Integer = 26
    Public Const AD2010 As Integer = 27
    Public Const AD2011 As Integer = 28
    Public Const AD2012 As Integer = 29
    Public Const AD2013 As Integer = 30
    Public Const AD2014 As Integer = 31
    Public Const AD2015 As Integer = 32
    Public Const AD2016 As Integer = 33
    Public Const AD2017 As Integer = 34
    Public Const AD2018 As Integer = 35
    Public Const AD2019 As Integer = 36
    Public Const AD2020 As Integer = 37
    Public Const AD2021 As Integer = 38
    '****************************************
    Public Const DWG2000 As Integer = 0
    Public Const DWG2000L As Integer = 1
    Public Const DWG2004 As Integer = 2
    Public Const DWG2004L As Integer = 3
    Public Const DWG2007 As Integer = 4
    Public Const DWG2007L As Integer = 5
    Public Const DWG2010 As Integer = 6
    Public Const DWG2010L As Integer = 7
    Public Const DWG2013 As Integer = 8
    Public Const DWG2013L As Integer = 9
    Public Const DWG2016 As Integer = 10
    Public Const DWG2016L As Integer = 11
    Public Const DWG2019 As Integer = 12
    Public Const DWG2019L As Integer = 13

    ''' <summary>
    ''' DXF codes use the same even/odd pairing but start at 20, leaving a gap after the DWG codes,
    ''' so a code alone tells which family it belongs to.
    ''' </summary>
    Public Const DXF2000 As Integer = 20
    Public Const DXF2000L As Integer = 21
    Public Const DXF2004 As Integer = 22
    Public Const DXF2004L As Integer = 23
    Public Const DXF2007 As Integer = 24
    Public Const DXF2007L As Integer = 25
    Public Const DXF2010 As Integer = 26
    Public Const DXF2010L As Integer = 27
    Public Const DXF2013 As Integer = 28
    Public Const DXF2013L As Integer = 29
    Public Const DXF2016 As Integer = 30
    Public Const DXF2016L As Integer = 31
    Public Const DXF2019 As Integer = 32
    Public Const DXF2019L As Integer = 33

    Public Const STR_TEMP_FOLDER As String = "Scripter_Save"
    ''' <summary>
    ''' Appended after an exception message and before its stack trace in every error box in this
    ''' module. It puts a blank line and a label between the two.
    ''' </summary>
    Public Const STR_ERR_MESSAGE As String = vbCrLf & vbCrLf & _
                                                    "エラーの発生場所は" & vbCrLf
    Public Const STR_COPY_RIGHT As String = "Copyright (C) 2001-2012 "

    Public Const STR_ENB_TEXT As String = "---"
    Public Const STR_CMD_SEPARATOR As String = "^/';"
    Public Const INT_LIST_MAX_COUNT As Integer = 30

    ''' <summary>
    ''' PassWordCheck walks this constant's characters in order, and needs nine of them matched to
    ''' accept a key.
    ''' </summary>
    Private Const PASSWORD_CHER As String = "CHANGE_ME"

    ''' <summary>
    ''' Layout passed to GetVersionExA: five 32-bit fields (20 bytes) plus a 128-character fixed
    ''' ANSI string, 148 bytes in all. That total is the size getServicePack writes into
    ''' dwOSVersionInfoSize.
    ''' </summary>
    Private Structure OSVERSIONINFO
        Dim dwOSVersionInfoSize As Integer
        Dim dwMajorVersion As Integer
        Dim dwMinorVersion As Integer
        Dim dwBuildNumber As Integer
        Dim dwPlatformId As Integer
        <VBFixedString(128), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=128)> Public szCSDVersion As String
    End Structure

    ''' <summary>
    ''' With no charset given, Declare marshals strings as ANSI, matching the A entry point and the
    ''' 128-byte szCSDVersion field. The structure is passed ByRef so the call can fill it in.
    ''' </summary>
    Private Declare Function GetVersionExA Lib "kernel32" (ByRef lpVersionInformation As OSVERSIONINFO) As Short

    ''' <summary>
    ''' Shortens a full path so it fits the control's width when drawn in its font. The first three
    ''' characters (the drive prefix) and the part from the last backslash on are kept, and the
    ''' folders in between are trimmed one character at a time from their end, with "..." appended,
    ''' until the text fits or nothing is left to trim. When the text is shortened, the tooltip
    ''' carries the full path; otherwise the tooltip is cleared. Example: "C:\a\bb\file.txt" too
    ''' wide becomes "C:\a\b...\file.txt" after the first pass. Returns False only after showing an
    ''' error box.
    ''' </summary>
    Public Function Fontshort(ByVal obj As Control, ByVal OldText As String, ByRef NewText As String, Optional ByVal ftooltip As System.Windows.Forms.ToolTip = Nothing) As Boolean
        Dim e1 As Integer, e2 As String
        Dim sOldPath As String, sNewfolder As String, sNewText As String
        Try
            With obj
                ' Measuring needs a Graphics from the control itself, so the width is compared in
                ' the control's own font and device.
                Dim g As Graphics = obj.CreateGraphics()
                Dim d As SizeF = g.MeasureString(OldText, .Font)
                If d.Width > .Width Then
                    ' Mid is 1-based while LastIndexOf is 0-based, so the kept tail starts at the
                    ' last backslash itself, e.g. "\file.txt".
                    sOldPath = Mid(OldText, OldText.LastIndexOf("\") + 1)
                    sNewfolder = Left(OldText, 3)
                    ' This takes the characters between the 3-character prefix and the last
                    ' backslash. For "C:\a\bb\file.txt", LastIndexOf gives 7, so Mid(…, 4, 4)
                    ' yields "a\bb".
                    sNewText = Mid(OldText, 4, OldText.LastIndexOf("\") - 3)
                    e1 = sNewText.Length
                    Do
                        ' Each pass keeps one character fewer from the left of the previous
                        ' result. Because e1 only falls, the earlier "..." is cut away and only
                        ' original characters stay in front of the new "...".
                        e1 = e1 - 1
                        sNewText = Left(sNewText, e1) & StrDup(3, ".")
                        e2 = sNewfolder & sNewText & sOldPath
                        d = g.MeasureString(e2, .Font)
                    Loop While d.Width > .Width And e1 > 0
                    ' If e1 reaches 0 first, the result is prefix & "..." & tail even if it is
                    ' still wider than the control.
                    NewText = e2
                    If Not IsNothing(ftooltip) Then ftooltip.SetToolTip(obj, OldText)
                Else
                    NewText = OldText
                    If Not IsNothing(ftooltip) Then ftooltip.SetToolTip(obj, "")
                End If
                g.Dispose()
            End With
            Fontshort = True
        Catch err As Exception
            MessageBox.Show(err.Message & STR_ERR_MESSAGE & err.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Fontshort = False
        End Try
    End Function

    ''' <summary>
    ''' Fills an OSVERSIONINFO through GetVersionExA and returns its service-pack text, or a fixed
    ''' English phrase when that text is empty.
    ''' </summary>
    Public Function getServicePack() As String
        Dim lpVersionInfo As OSVERSIONINFO

        lpVersionInfo.dwBuildNumber = 0
        lpVersionInfo.dwMajorVersion = 0
        lpVersionInfo.dwMinorVersion = 0
        lpVersionInfo.dwOSVersionInfoSize = 0
        lpVersionInfo.dwPlatformId = 0
        lpVersionInfo.szCSDVersion = ""
        ' The API reads this size field to know which structure layout it was given, so it must
        ' equal the 148-byte marshalled size computed above.
        lpVersionInfo.dwOSVersionInfoSize = 148

        Dim retCode As Short
        retCode = GetVersionExA(lpVersionInfo)

        If Len(lpVersionInfo.szCSDVersion) = 0 Then
            getServicePack = "No Service Pack Installed"
        Else
            getServicePack = lpVersionInfo.szCSDVersion
        End If
    End Function

    ''' <summary>
    ''' Turns a path into a short list label. A leading Documents, Desktop or Favorites folder path
    ''' is replaced by its Japanese display name, and the result keeps the text up to the first
    ''' separator at or after position 3, "...", and the last two segments. On empty input or any
    ''' exception, NewText is the original text and the result is False.
    ''' </summary>
    Public Function ShortListName(ByVal OldText As String, ByRef NewText As String) As Boolean
        Dim s As Char = System.IO.Path.DirectorySeparatorChar
        Dim i1 As Integer, i2 As Integer
        Dim s1 As String = "", s2 As String = "", s3 As String

        Try
            If OldText = "" Then
                NewText = OldText
                Return False
            End If

            Select Case True
                ' Cases are tried in order and the first folder found anywhere in the text wins.
                ' Replace swaps every occurrence of that folder path, not only a leading one.
                Case OldText.IndexOf(Environment.GetFolderPath(Environment.SpecialFolder.Personal)) >= 0
                    s3 = "マイ ドキュメント"
                    Try
                        Dim os As OperatingSystem = Environment.OSVersion
                        ' On NT-family systems with a major version above 5 the newer label is
                        ' used. Any failure reading the OS version keeps the older label.
                        If (os.Platform = PlatformID.Win32NT) AndAlso (os.Version.Major > 5) Then
                            s3 = "ドキュメント"
                        End If
                    Catch ex As Exception
                    End Try
                    s3 = OldText.Replace(Environment.GetFolderPath(Environment.SpecialFolder.Personal), s3)
                Case OldText.IndexOf(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)) >= 0
                    s3 = OldText.Replace(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "デスクトップ")
                Case OldText.IndexOf(Environment.GetFolderPath(Environment.SpecialFolder.Favorites)) >= 0
                    s3 = OldText.Replace(Environment.GetFolderPath(Environment.SpecialFolder.Favorites), "お気に入り")
                Case Else
                    s3 = OldText
            End Select
            ' The search starts at character 3, so for "C:\work\…" it finds the backslash right
            ' after the drive letter, and s1 becomes "C:\".
            i1 = InStr(3, s3, s, CompareMethod.Binary)
            s1 = Left$(s3, i1)
            i2 = InStrRev(s3, s, , CompareMethod.Binary)
            If i1 < i2 Then
                ' Steps back to the second-last separator so s2 keeps the parent folder and the
                ' file. For "C:\work\proj\sub\file.dwg", i2 goes from 17 to 13 and s2 is
                ' "\sub\file.dwg", giving "C:\...\sub\file.dwg".
                i2 = InStrRev(s3, s, i2 - 1, CompareMethod.Binary)
            End If
            s2 = Mid$(s3, i2)

            ' When s1 and s2 overlap by exactly the one shared separator, shortening would hide
            ' nothing. For "C:\a\b.dwg", 3 + 8 = 10 + 1, so the text is returned as it is. An
            ' empty s1 (no separator found) also returns the text unchanged.
            If ((s1.Length = 0) OrElse (s1.Length + s2.Length = s3.Length + 1)) Then
                NewText = s3
            Else
                NewText = s1 & "..." & s2
            End If
            Return True
        Catch ex As Exception
            NewText = OldText
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a string of the given length from one character set chosen by PassType. Type 1 is
    ''' upper case and digits without I, O or 0; type 2 adds lower case; type 3 adds ASCII symbols;
    ''' any other value also adds full-width symbols and Japanese punctuation. A length of 0 or less
    ''' gives an empty string.
    ''' </summary>
    Private Function RandomPassword(ByVal length As Integer, Optional ByVal PassType As Integer = -1) As String
        Dim validChars() As Char
        ' 暗号キーに使用できる文字
        Select Case PassType
            Case 1
                validChars = "ABCDEFGHJKLMNPQRSTUVWXYZ123456789".ToCharArray()
            Case 2
                validChars = "aAbBcCdDeEfFgGhHiIjJkKLmMnNpPqQrRsStTuUvVwWxXyYzZ123456789".ToCharArray()
            Case 3
                validChars = _
                    "aAbBcCdDeEfFgGhHiIjJkKLmMnNoOpPqQrRsStTuUvVwWxXyYzZ1234567890_!^%$#@!?><+-*/{}|\:;'[]()".ToCharArray()
            Case Else
                validChars = _
                    "aAbBcCdDeEfFgGhHiIjJkKLmMnNoOpPqQrRsStTuUvVwWxXyYzZ1234567890_!^%$#@!?><+-*/{}|\:;'[]()→←↑↓○●◎△▲□■×☆★◇◆ﾞﾟ〒ⅠⅡⅢⅣⅤⅥⅦⅧⅨⅩ、。「」".ToCharArray()
        End Select
        ' Random() is seeded from the clock. Next(0, n) excludes n, so every index drawn is a
        ' valid position in validChars.
        Dim chars As New Random()
        ' 暗号キーを 1 文字ずつ取得し、StringBuilder に追加
        Dim ch As Integer
        Dim builder As New System.Text.StringBuilder()
        For i As Integer = 0 To length - 1
            ch = chars.Next(0, validChars.Length)
            builder.Append(validChars(ch))
        Next i
        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Entry point. It stops if another instance is already running, then checks whether the
    ''' Mainfork setting marks the copy as registered. If it does not, the method counts launches in
    ''' a base64-encoded registry value, shows a dialog with a random key whose length and character
    ''' set grow with the count, and accepts either that key typed back or a license key. The splash
    ''' form is shown while Form1 is built, and then Form1 runs modally until the application ends.
    ''' </summary>
    <STAThread()> Sub Main(ByVal CmdArgs() As String)
        If MyProcess.ShowPrevProcess() Then
            Exit Sub
        End If

        'Windows XP スタイルを有効にする
        Application.EnableVisualStyles()
        Application.DoEvents()
        ' VersionCheck can wipe every setting of this application, including the Mainfork marker
        ' read below, so it must run first. After such a wipe the registration dialog appears
        ' again.
        Call VersionCheck()

        Dim f1 As Form1
        Dim f2 As New Form2()

        Dim tmpNumber As String = "", strResult As String = ""
        Dim Ver As System.Version = New System.Version(Application.ProductVersion)
Check:
        If GetSetting(Application.ProductName, STR_REG_APP, "Mainfork", "") <> "7110" Then
            Dim i As Integer = 0, j As Integer = 0, k As Integer
            Dim RegTree As Microsoft.Win32.RegistryKey

            Dim bNewStart As Boolean
            Dim aVer() As String, bVer() As String
            Dim f As Form2, g As frmShare

            g = New frmShare()

            RegTree = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\Mellelor")
            ' First launch: the counter starts at encoded 1 and i is 4, which gives a 4-character
            ' type-1 key.
            If IsNothing(RegTree.GetValue("Mainknife")) Then
                RegTree.SetValue("Mainknife", CoincidenceIN(1))
                RegTree.SetValue("Version", Application.ProductVersion)
                RegTree.SetValue("Date", Today)
                RegTree.SetValue("Mainspoon", CoincidenceIN(71107110) & RandomPassword(10, 2))
                j = 1 : i = 4
            Else
                Try
                    ' The stored count comes back through CoincidenceOUT, so a non-numeric value
                    ' gives -1 and undecodable Base64 gives 80. i keeps the previous count so it
                    ' can pick the key length further down.
                    j = CoincidenceOUT(CStr(RegTree.GetValue("Mainknife", CoincidenceIN(1))))
                    i = j
                    If (j > 0) Then
                        If CStr(RegTree.GetValue("Version", "")) <> "" Then
                            bVer = Split(CStr(RegTree.GetValue("Version", "")), ".")
                            aVer = Split(Application.ProductVersion, ".")
                            ' Stored and current versions are compared component by component. If
                            ' the stored one is older, the counter is reset (j becomes 0 here,
                            ' then 1 after the increment below). If it is newer, or all parts are
                            ' equal, the count simply goes up by one.
                            For k = 0 To UBound(bVer)
                                If CInt(bVer(k)) > CInt(aVer(k)) Then
                                    Exit For
                                ElseIf CInt(bVer(k)) < CInt(aVer(k)) Then
                                    RegTree.SetValue("Mainknife", CoincidenceIN(1))
                                    RegTree.SetValue("Version", Application.ProductVersion)
                                    RegTree.SetValue("Date", Today)
                                    RegTree.SetValue("Mainspoon", CoincidenceIN(71107110) & RandomPassword(10, 2))
                                    j = 0 : i = 4
                                    Exit For
                                End If
                            Next k
                            j = j + 1
                            RegTree.SetValue("Mainknife", CoincidenceIN(j))
                        Else
                            RegTree.SetValue("Version", Application.ProductVersion)
                        End If
                    Else
                        ' Zero or -1 from CoincidenceOUT lands here, and the count restarts at 1.
                        RegTree.SetValue("Mainknife", CoincidenceIN(1))
                        RegTree.SetValue("Version", Application.ProductVersion)
                        RegTree.SetValue("Date", Today)
                        RegTree.SetValue("Mainspoon", CoincidenceIN(71107110) & RandomPassword(10, 2))
                        j = 1 : i = 4
                    End If
                Catch ex As Exception
                    ' Any exception while reading or comparing puts the launch in the last tier: j
                    ' = 1000 gives masked input, and i = 100 becomes 101 characters below.
                    j = 1000 : i = 100
                End Try
                ' Maps the previous count to a key length: 0 or less gives 80, under 20 gives 4,
                ' under 40 gives 10, under 45 gives 20, under 50 gives 40, over 100 gives 100, and
                ' 50 to 100 gives count + 1. Example: a stored count of 42 gives i = 20, and j
                ' becomes 43, so the key is RandomPassword(20, 3).
                If i <= 0 Then
                    i = 80
                ElseIf i < 20 Then
                    i = 4
                ElseIf i < 40 Then
                    i = 10
                ElseIf i < 45 Then
                    i = 20
                ElseIf i < 50 Then
                    i = 40
                ElseIf i > 100 Then
                    i = 100
                Else
                    i = i + 1
                End If
            End If

            RegTree.Close()

            ' The launch count picks the character set: 1 to 10 uses type 1, 11 to 30 type 2, 31
            ' to 50 type 3, and anything above uses the full set, with the password box masked
            ' beyond 100.
            Select Case j
                Case 1 To 10
                    tmpNumber = RandomPassword(i, 1)
                Case 11 To 30
                    tmpNumber = RandomPassword(i, 2)
                Case 31 To 50
                    tmpNumber = RandomPassword(i, 3)
                Case 51 To 100
                    tmpNumber = RandomPassword(i)
                Case Else
                    tmpNumber = RandomPassword(i)
                    g.txtPassword.PasswordChar = "*"c
            End Select

            With g
                .Text = ("シェアウェアの登録" & Space(5) & j & "回目の起動です。")
                ' Keys longer than 20 characters are broken into 20-character lines, the last line
                ' taking the rest. Each extra line adds 45 pixels to the form (5 lines here, so
                ' 180), and i is reused as the height of one label line.
                If (Len(tmpNumber) > 80) Then
                    i = .Label1.Height
                    tmpNumber = Left(tmpNumber, 20) & vbCrLf & _
                                        Mid(tmpNumber, 21, 20) & vbCrLf & _
                                        Mid(tmpNumber, 41, 20) & vbCrLf & _
                                        Mid(tmpNumber, 61, 20) & vbCrLf & _
                                        Mid(tmpNumber, 81)
                    .Label1.Text = tmpNumber
                    ' With a multi-line text box, Enter must insert a line break rather than press
                    ' the default button, so the accept button is removed.
                    .AcceptButton = Nothing
                    .Height = .Height + 180
                    .GroupBox1.Height = .GroupBox1.Height + 180
                    .Button1.Top = .Button1.Top + 180
                    .Button2.Top = .Button2.Top + 180
                    .Label7.Top = .Label7.Top + 180

                    .Label3.Top = .Label3.Top + (i * 4 - 2)
                    .Label1.Height = i * 5
                    With (.txtPassword)
                        .Multiline = True
                        ' MaxLength equals the line characters plus the CRLF pairs between them:
                        ' 5×20+4×2 = 108. The other branches follow the same rule: 86 = 4×20+3×2,
                        ' 64 = 3×20+2×2, and 42 = 2×20+2.
                        .MaxLength = 108
                        .Top = .Top + (i * 4 - 2)
                        .Height = .Height + (i * 4 + 4)
                    End With
                ElseIf (Len(tmpNumber) > 60) Then
                    i = .Label1.Height
                    tmpNumber = Left(tmpNumber, 20) & vbCrLf & _
                                       Mid(tmpNumber, 21, 20) & vbCrLf & _
                                       Mid(tmpNumber, 41, 20) & vbCrLf & _
                                       Mid(tmpNumber, 61)
                    .Label1.Text = tmpNumber
                    .AcceptButton = Nothing
                    .Height = .Height + 135
                    .GroupBox1.Height = .GroupBox1.Height + 135
                    .Button1.Top = .Button1.Top + 135
                    .Button2.Top = .Button2.Top + 135
                    .Label7.Top = .Label7.Top + 135

                    .Label3.Top = .Label3.Top + (i * 3 - 2)
                    .Label1.Height = i * 4
                    With (.txtPassword)
                        .Multiline = True
                        .MaxLength = 86
                        .Top = .Top + (i * 3 - 2)
                        .Height = .Height + (i * 3 + 6)
                    End With
                ElseIf Len(tmpNumber) > 40 Then
                    i = .Label1.Height
                    tmpNumber = Left(tmpNumber, 20) & vbCrLf & _
                                         Mid(tmpNumber, 21, 20) & vbCrLf & _
                                         Mid(tmpNumber, 41)
                    .Label1.Text = tmpNumber
                    .AcceptButton = Nothing
                    .Height = .Height + 90
                    .GroupBox1.Height = .GroupBox1.Height + 90
                    .Button1.Top = .Button1.Top + 90
                    .Button2.Top = .Button2.Top + 90
                    .Label7.Top = .Label7.Top + 90

                    .Label3.Top = .Label3.Top + (i * 2 - 2)
                    .Label1.Height = i * 3
                    With (.txtPassword)
                        .Multiline = True
                        .MaxLength = 64
                        .Top = .Top + (i * 2 - 2)
                        .Height = .Height + (i * 2 + 8)
                    End With
                ElseIf (Len(tmpNumber) > 20) Then
                    i = .Label1.Height

                    tmpNumber = Left(tmpNumber, 20) & vbCrLf & Mid(tmpNumber, 21)
                    .Label1.Text = tmpNumber
                    .AcceptButton = Nothing
                    .Height = .Height + 45
                    .GroupBox1.Height = .GroupBox1.Height + 45
                    .Button1.Top = .Button1.Top + 45
                    .Button2.Top = .Button2.Top + 45
                    .Label7.Top = .Label7.Top + 45

                    .Label3.Top = .Label3.Top + (i - 2)
                    .Label1.Height = i * 2
                    With (.txtPassword)
                        .Multiline = True
                        .MaxLength = 42
                        .Top = .Top + (i - 2)
                        .Height = .Height + (i + 8)
                    End With
                Else
                    .Label1.Text = tmpNumber
                End If
                .ShowInTaskbar = True
                ' Cancelling writes back j − 1, so a launch that was cancelled does not raise the
                ' count, and the program ends without opening the main form.
                If (Not (.ShowDialog = Windows.Forms.DialogResult.OK)) Then
                    Try
                        RegTree = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\Mellelor")
                        RegTree.SetValue("Mainknife", CoincidenceIN(j - 1))
                        RegTree.Close()
                    Catch ex As Exception
                        RegTree.Close()
                    End Try
                    GoTo Finish
                End If

                ' Typing back exactly the displayed text, line breaks included, lets this launch
                ' continue unregistered. Any other text is treated as a license key.
                strResult = .txtPassword.Text
                If strResult <> tmpNumber Then
                    If Not PassWordCheck(strResult) Then
                        MessageBox.Show("ライセンスキーが間違っています。" & Application.ProductName & "を終了します。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        GoTo Finish
                    End If
                    Try
                        ' Once the marker is stored, the whole block is skipped on later launches.
                        ' The counter subkey is then removed, and a failure there only closes the
                        ' key.
                        SaveSetting(Application.ProductName, STR_REG_APP, "Mainfork", "7110")
                        RegTree = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE")
                        RegTree.DeleteSubKey("Mellelor")
                        RegTree.Close()
                    Catch ex As Exception
                        RegTree.Close()
                    End Try
                End If
            End With
            g.Dispose()
            g = Nothing
        End If

        With f2
            .Height = 128
            .Width = 360
            .Show()
            ' Panel1 is moved far off screen and Panel2 shown in its place, so the splash layout
            ' appears on Form2. The title is centered across the form width.
            .Panel1.Left = -20000
            .Panel2.Left = 0
            .lblTitle.Left = (.Width - .lblTitle.Width) / 2
            .lblCompany.Text = STR_COPY_RIGHT & Application.CompanyName
            .lblVersion.Text = "Version:  " & Application.ProductVersion
            .Refresh()
            ' Form1 is built while the splash is visible, and the splash is closed and disposed
            ' before Form1 runs modally.
            f1 = New Form1()
            f1.Refresh()

            .Close()
            .Dispose()
        End With
        f1.ShowDialog()
Finish:
    End Sub

    ''' <summary>
    ''' Scans the entered text with a pointer into PASSWORD_CHER that moves on only when the current
    ''' character matches the next expected one; all other characters are skipped. The key passes as
    ''' soon as nine characters have been matched in order, so extra characters between them do no
    ''' harm. Empty or shorter input returns False.
    ''' </summary>
    Private Function PassWordCheck(ByVal PasswordChr As String) As Boolean
        Dim i As Integer
        Dim Chr() As Char
        Chr = PASSWORD_CHER.ToCharArray()
        Dim matchChr As Integer = 0
        For i = 0 To PasswordChr.Length - 1
            If Chr(matchChr) = PasswordChr.Substring(i, 1) Then
                matchChr = matchChr + 1
                If matchChr > 8 Then Return (True)
            End If
        Next i
        Return (False)
    End Function

    ''' <summary>
    ''' Zero-pads the number to at least five digits and returns the Base64 of its UTF-8 bytes. 1
    ''' becomes "00001" before encoding, while 71107110 keeps all eight digits, because the "00000"
    ''' format only sets a minimum width.
    ''' </summary>
    Private Function CoincidenceIN(ByVal Number As Integer) As String
        Dim bSource() As Byte
        Dim Number1 As String = Format(Number, "00000")

        bSource = System.Text.Encoding.UTF8.GetBytes(Number1.ToString())
        Return (System.Convert.ToBase64String(bSource))
    End Function

    ''' <summary>
    ''' Reverses CoincidenceIN. Text that decodes but is not a number raises InvalidCastException
    ''' and returns -1. Any other failure, such as invalid Base64, returns 80, which Main then
    ''' treats as a launch count.
    ''' </summary>
    Private Function CoincidenceOUT(ByVal Number As String) As Integer
        Try
            Dim bSource() As Byte = System.Convert.FromBase64String(Number)
            Return (CInt(System.Text.Encoding.UTF8.GetString(bSource)))
        Catch icex As InvalidCastException
            Return (-1)
        Catch ex As Exception
            Return (80)
        End Try
    End Function

    ''' <summary>
    ''' With bEnforcement set, every setting of the application is deleted, and a missing key
    ''' (ArgumentException) is ignored quietly. Otherwise, settings under an older program name are
    ''' removed, and the stored ScripterVersion is compared with the running version so that
    ''' settings written by an older release are wiped.
    ''' </summary>
    Private Sub VersionCheck(Optional ByVal bEnforcement As Boolean = False)
        If bEnforcement Then
            Try
                DeleteSetting(Application.ProductName)
            Catch ex1 As ArgumentException
            Catch ex As Exception
                MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Dim i As Integer
            Dim Ver As System.Version = New System.Version(Application.ProductVersion)
            Dim RegTree As Microsoft.Win32.RegistryKey

            RegTree = Microsoft.Win32.Registry.CurrentUser
            RegTree = RegTree.OpenSubKey("Software\VB and VBA Program Settings\LT 連続印刷")
            If Not IsNothing(RegTree) Then
                ' GetSetting/SaveSetting keep their data under "VB and VBA Program Settings", so
                ' checking for this key first avoids calling DeleteSetting on a section that does
                ' not exist.
                DeleteSetting("LT 連続印刷")
                RegTree.Close()
            End If

            RegTree = Microsoft.Win32.Registry.CurrentUser
            RegTree = RegTree.OpenSubKey("Software\VB and VBA Program Settings\" & Application.ProductName)
            If Not IsNothing(RegTree) Then
                RegTree.Close()
                Dim Reg() As String = Split(GetSetting(Application.ProductName, STR_REG_APP, "ScripterVersion", "0"), ".")
                ' Fewer than four dot-separated parts, including the default "0", cannot be
                ' compared, so all settings are deleted.
                If UBound(Reg) < 3 Then
                    DeleteSetting(Application.ProductName)
                    Exit Sub
                End If
                For i = 0 To UBound(Reg)
                    Select Case i
                        Case 0
                            If (Ver.Major > CInt(Reg(0))) Then
                                DeleteSetting(Application.ProductName)
                                Exit Sub
                            ElseIf (Ver.Major >= CInt(Reg(0))) Then
                            Else
                                Exit Sub
                            End If
                        Case 1
                            If (Ver.Minor > CInt(Reg(1))) Then
                                DeleteSetting(Application.ProductName)
                                Exit Sub
                            ElseIf (Ver.Minor >= CInt(Reg(1))) Then
                            Else
                                Exit Sub
                            End If
                        Case 2
                            If (Ver.Build > CInt(Reg(2))) Then
                                DeleteSetting(Application.ProductName)
                                Exit Sub
                            ElseIf (Ver.Build >= CInt(Reg(2))) Then
                            Else
                                Exit Sub
                            End If
                        Case 3
                            If (Ver.Revision > CInt(Reg(3))) Then
                                DeleteSetting(Application.ProductName)
                            End If
                    End Select
                Next i
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the user's profile list for one product index. It opens
    ''' HKCU\SOFTWARE\&lt;vendor&gt;\AutoCAD LT or AutoCAD\&lt;release&gt;, takes the first subkey
    ''' whose name contains "AC", and returns that key's Profiles subkey names along with its
    ''' unnamed default value as the default profile. If no "AC" subkey exists, the loop ends
    ''' without a Return, and the function gives the Boolean default of False.
    ''' </summary>
    Public Function AutoCADRegistry(ByVal CADVersion As Integer, _
                                ByRef ProfilesName() As String, ByRef defaultProfile As String) As Boolean
        Dim strProduct() As String = {CADLT2000, CADLT2000I, CADLT2002, CADLT2004, CADLT2005, CADLT2006, _
                                      CADLT2007, CADLT2008, CADLT2009, CADLT2010, CADLT2011, _
                                      CADLT2012, CADLT2013, CADLT2014, CADLT2015, CADLT2016, CADLT2017, _
                                      CADLT2018, CADLT2019, CADLT2020, CADLT2021, _
                                      CAD2004, CAD2005, CAD2006, CAD2007, CAD2008, CAD2009, _
                                      CAD2010, CAD2011, CAD2012, CAD2013, CAD2014, CAD2015, CAD2016, CAD2017, _
                                            CAD2018, CAD2019, CAD2020, CAD2021}
        Dim i As Integer = 0, j As Integer = 0
        Dim RegTreeAuto As Microsoft.Win32.RegistryKey = Nothing
        Dim RegTreeAutoDesk As Microsoft.Win32.RegistryKey = Nothing

        Dim strKeys() As String, strAutoCADVer As String

        Try
            ' Valid indices are 0 to 38, the length of strProduct. Indices 0 to 20 select the LT
            ' branch and 21 to 38 the full-product branch.
            If (CADVersion < 0) OrElse (CADVersion > UBound(strProduct)) Then
                Return (False)
            ElseIf (CADVersion <= LT2021) Then
                strAutoCADVer = "\AutoCAD LT\" & strProduct(CADVersion)
            ElseIf (CADVersion >= AD2004) Then
                strAutoCADVer = "\AutoCAD\" & strProduct(CADVersion)
            Else
                Return (False)
            End If

            RegTreeAuto = Microsoft.Win32.Registry.CurrentUser
            RegTreeAuto = RegTreeAuto.OpenSubKey("SOFTWARE\Autodesk" & strAutoCADVer)
            If (IsNothing(RegTreeAuto)) Then
                Return (False)
            End If

            strKeys = RegTreeAuto.GetSubKeyNames()

            For Each strAutoCADVer In strKeys
                If (strAutoCADVer.IndexOf("AC") >= 0) Then
                    RegTreeAutoDesk = RegTreeAuto.OpenSubKey(strAutoCADVer & "\Profiles")
                    If (IsNothing(RegTreeAutoDesk)) Then
                        Return (False)
                    End If

                    ProfilesName = RegTreeAutoDesk.GetSubKeyNames()
                    defaultProfile = CType(RegTreeAutoDesk.GetValue(""), String)

                    Return (True)
                End If
            Next
        Catch ex As Exception
MsgError:
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        Finally
            If Not IsNothing(RegTreeAuto) Then RegTreeAuto.Close()
            If Not IsNothing(RegTreeAutoDesk) Then RegTreeAutoDesk.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reads one folder setting from a profile's General key: WhatSarch 1 reads PrinterConfigDir
    ''' and 2 reads PrinterStyleSheetDir. With AllReg set, the first profile that has a General
    ''' subkey is used; otherwise the profile at position ProfilesNumber in the subkey list is used.
    ''' It returns True even when nothing was found, leaving PlottersFolder Nothing, so callers must
    ''' check that value.
    ''' </summary>
    Public Function AutoCADRegistry(ByVal CADVersion As Integer, ByVal WhatSarch As Integer, _
                                            ByRef PlottersFolder As String, _
                                            Optional ByVal AllReg As Boolean = True, Optional ByVal ProfilesNumber As Integer = 0) As Boolean
        Dim strProduct() As String = {CADLT2000, CADLT2000I, CADLT2002, CADLT2004, CADLT2005, CADLT2006, _
                                      CADLT2007, CADLT2008, CADLT2009, CADLT2010, CADLT2011, _
                                      CADLT2012, CADLT2013, CADLT2014, CADLT2015, CADLT2016, CADLT2017, _
                                      CADLT2018, CADLT2019, CADLT2020, CADLT2021, _
                                      CAD2004, CAD2005, CAD2006, CAD2007, CAD2008, CAD2009, _
                                      CAD2010, CAD2011, CAD2012, CAD2013, CAD2014, CAD2015, CAD2016, CAD2017, _
                                            CAD2018, CAD2019, CAD2020, CAD2021}
        Dim i As Integer = 0, j As Integer = 0
        Dim RegTreeAuto As Microsoft.Win32.RegistryKey = Nothing
        Dim RegTreeAutoDesk As Microsoft.Win32.RegistryKey = Nothing

        Dim RegTreeAutoDeskPro As Microsoft.Win32.RegistryKey = Nothing
        Dim RegTreeAutoDeskProfiles As Microsoft.Win32.RegistryKey = Nothing

        Dim strKeys() As String, strProfiles() As String, strAutoCADVer As String, strOneProfile As String

        Try
            If (CADVersion < 0) OrElse (CADVersion > UBound(strProduct)) Then
                Return (False)
            ElseIf (CADVersion <= LT2021) Then
                strAutoCADVer = "\AutoCAD LT\" & strProduct(CADVersion)
            ElseIf (CADVersion >= AD2004) Then
                strAutoCADVer = "\AutoCAD\" & strProduct(CADVersion)
            Else
                Return (False)
            End If

            RegTreeAuto = Microsoft.Win32.Registry.CurrentUser
            RegTreeAuto = RegTreeAuto.OpenSubKey("SOFTWARE\Autodesk" & strAutoCADVer)
            If (IsNothing(RegTreeAuto)) Then
                Return (False)
            End If

            ' The ByRef output is cleared only after the product key is known to exist, so on the
            ' early False returns it keeps the caller's value.
            PlottersFolder = Nothing
            strKeys = RegTreeAuto.GetSubKeyNames()
            For Each strAutoCADVer In strKeys
                If (strAutoCADVer.IndexOf("AC") >= 0) Then
                    RegTreeAutoDesk = RegTreeAuto.OpenSubKey(strAutoCADVer)
                    If (IsNothing(RegTreeAutoDesk)) Then Exit For

                    RegTreeAutoDeskPro = RegTreeAutoDesk.OpenSubKey("Profiles")
                    If (IsNothing(RegTreeAutoDeskPro)) Then Exit For

                    If (AllReg) Then
                        strProfiles = RegTreeAutoDeskPro.GetSubKeyNames()
                        For Each strOneProfile In strProfiles
                            RegTreeAutoDeskProfiles = RegTreeAutoDeskPro.OpenSubKey(strOneProfile & "\General")
                            ' This Exit For leaves only the profile loop, while the one just after
                            ' it leaves the product loop when no profile had a General subkey.
                            If (Not IsNothing(RegTreeAutoDeskProfiles)) Then Exit For
                        Next
                        If (IsNothing(RegTreeAutoDeskProfiles)) Then Exit For
                    Else
                        strProfiles = RegTreeAutoDeskPro.GetSubKeyNames()
                        ' The position follows GetSubKeyNames order. An index past the end raises
                        ' an exception, which is reported and gives False.
                        strOneProfile = strProfiles(ProfilesNumber)
                        If (IsNothing(strOneProfile)) Then Return (False)

                        RegTreeAutoDeskProfiles = RegTreeAutoDeskPro.OpenSubKey(strOneProfile & "\General")
                        If (IsNothing(RegTreeAutoDeskProfiles)) Then Exit For
                    End If

                    Select Case WhatSarch
                        Case 1
                            PlottersFolder = CType(RegTreeAutoDeskProfiles.GetValue("PrinterConfigDir"), String)
                        Case 2
                            PlottersFolder = CType(RegTreeAutoDeskProfiles.GetValue("PrinterStyleSheetDir"), String)
                        Case Else
                            Exit For
                    End Select
                    If (Not IsNothing(PlottersFolder)) Then Exit For

                    If (Not IsNothing(PlottersFolder)) Then Exit For
                End If
            Next

            Return (True)
        Catch ex As Exception
MsgError:
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        Finally
            If Not IsNothing(RegTreeAuto) Then RegTreeAuto.Close()
            If Not IsNothing(RegTreeAutoDesk) Then RegTreeAutoDesk.Close()
            If Not IsNothing(RegTreeAutoDeskPro) Then RegTreeAutoDeskPro.Close()
            If Not IsNothing(RegTreeAutoDeskProfiles) Then RegTreeAutoDeskProfiles.Close()
        End Try
    End Function

    ''' <summary>
    ''' Lists installed products from HKLM. For every "AutoCAD" key, release subkey containing "R",
    ''' and product subkey containing "AC", it records the install folder, the product's strProduct
    ''' index in CADVersion, and, when a "Service Packs" subkey exists, that same index in
    ''' ServicePacks. When LookVersion is 0 or more, LookExcFolder receives the folder of the last
    ''' install matching that index. A missing vendor key returns True with the arrays untouched.
    ''' </summary>
    Public Function AutoCADRegistry(Optional ByVal LookVersion As Integer = -1, Optional ByRef LookExcFolder As String = Nothing, _
                Optional ByRef CADVersion() As Integer = Nothing, _
                Optional ByRef CADExcFolder() As String = Nothing, _
                Optional ByRef ServicePacks() As Integer = Nothing) As Boolean
        Dim strProduct() As String = {CADLT2000, CADLT2000I, CADLT2002, CADLT2004, CADLT2005, CADLT2006, _
                                              CADLT2007, CADLT2008, CADLT2009, CADLT2010, CADLT2011, _
                                              CADLT2012, CADLT2013, CADLT2014, CADLT2015, CADLT2016, CADLT2017, _
                                              CADLT2018, CADLT2019, CADLT2020, CADLT2021, _
                                              CAD2004, CAD2005, CAD2006, CAD2007, CAD2008, CAD2009, _
                                              CAD2010, CAD2011, CAD2012, CAD2013, CAD2014, CAD2015, CAD2016, CAD2017, _
                                            CAD2018, CAD2019, CAD2020, CAD2021}
        Dim i As Integer = 0, j As Integer = 0, k As Integer = 0
        Dim RegTree As Microsoft.Win32.RegistryKey = Nothing
        Dim RegTreeAutoDesk As Microsoft.Win32.RegistryKey = Nothing
        Dim RegTreeAuto As Microsoft.Win32.RegistryKey = Nothing
        Dim RegTreeAutoDeskPro As Microsoft.Win32.RegistryKey = Nothing
        Dim RegTreeSP As Microsoft.Win32.RegistryKey = Nothing

        Dim strkeys() As String, strAutoDesks As String, strAuto As String, strAutoPro() As String, strProDuctNumber As String
        Dim strProNumbers() As String, strAutoCAD As String

        Try
            RegTree = Microsoft.Win32.Registry.LocalMachine
            RegTree = RegTree.OpenSubKey("SOFTWARE\Autodesk")
            If (IsNothing(RegTree)) Then Return (True)

            strkeys = RegTree.GetSubKeyNames()
            For Each strAutoDesks In strkeys

                If (strAutoDesks.IndexOf("AutoCAD") >= 0) Then
                    RegTreeAuto = RegTree.OpenSubKey(strAutoDesks)
                    If (IsNothing(RegTreeAuto)) Then Exit For

                    strAutoPro = RegTreeAuto.GetSubKeyNames()
                    For Each strAuto In strAutoPro
                        If (strAuto.IndexOf("R") >= 0) Then
                            RegTreeAutoDesk = RegTreeAuto.OpenSubKey(strAuto)
                            If (IsNothing(RegTreeAutoDesk)) Then Exit For

                            strProNumbers = RegTreeAutoDesk.GetSubKeyNames()
                            For Each strProDuctNumber In strProNumbers
                                If (strProDuctNumber.IndexOf("AC") >= 0) Then
                                    RegTreeAutoDeskPro = RegTreeAutoDesk.OpenSubKey(strProDuctNumber)
                                    If (IsNothing(RegTreeAutoDeskPro)) Then Exit For

                                    ReDim Preserve CADExcFolder(i)
                                    ' AcadLocation is preferred and Location is used as a
                                    ' fallback. If both are missing, the slot just added is
                                    ' dropped and the rest of this release's product keys are
                                    ' skipped.
                                    CADExcFolder(i) = CType(RegTreeAutoDeskPro.GetValue("AcadLocation"), String)
                                    If (IsNothing(CADExcFolder(i))) Then
                                        CADExcFolder(i) = CType(RegTreeAutoDeskPro.GetValue("Location"), String)
                                    End If
                                    If (IsNothing(CADExcFolder(i))) Then
                                        ReDim Preserve CADExcFolder(i - 1)
                                        Exit For
                                    End If

                                    RegTreeSP = RegTreeAutoDeskPro.OpenSubKey("Service Packs")
                                    ' j counts positions while scanning strProduct, so on an exact
                                    ' match it equals the LT/AD index. For example, release
                                    ' "R18.0" matches position 27 (AD2010), while LT "R18" matches
                                    ' position 12.
                                    For Each strAutoCAD In strProduct
                                        If (strAutoCAD = strAuto) Then
                                            ReDim Preserve CADVersion(i)
                                            CADVersion(i) = j
                                            If (Not IsNothing(RegTreeSP)) Then
                                                ReDim Preserve ServicePacks(k)
                                                ServicePacks(k) = j
                                                RegTreeSP.Close()
                                                k = k + 1
                                            End If
                                            ' i advances only on a match, and that keeps
                                            ' CADVersion(i) paired with the CADExcFolder(i)
                                            ' written above. k counts separately, so ServicePacks
                                            ' holds indices of installs that have service packs,
                                            ' not counts.
                                            i = i + 1
                                            Exit For
                                        Else
                                            j = j + 1
                                        End If
                                    Next
                                    j = 0
                                    If Not IsNothing(RegTreeSP) Then RegTreeSP.Close()
                                    RegTreeAutoDeskPro.Close()
                                End If
                            Next
                            RegTreeAutoDesk.Close()
                        End If
                    Next
                    RegTreeAuto.Close()
                End If
            Next

        Catch ex As Exception
MsgError:
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        Finally
            If Not IsNothing(RegTree) Then RegTree.Close()
            If Not IsNothing(RegTreeAuto) Then RegTreeAuto.Close()
            If Not IsNothing(RegTreeAutoDesk) Then RegTreeAutoDesk.Close()
            If Not IsNothing(RegTreeAutoDeskPro) Then RegTreeAutoDeskPro.Close()
            If Not IsNothing(RegTreeSP) Then RegTreeSP.Close()
        End Try

        Try
            If (LookVersion >= 0) Then
                For i = 0 To UBound(CADVersion)
                    If (LookVersion = CADVersion(i)) Then
                        ' An empty folder is replaced with the program associated with ".dwg", and
                        ' a "?" is appended, so a value from the association can be told apart
                        ' from one read from the registry.
                        If (CADExcFolder(i) = "") Then
                            exeCutable(".dwg", CADExcFolder(i))
                            CADExcFolder(i) = CADExcFolder(i) & "?"

                        End If
                        LookExcFolder = CADExcFolder(i)
                    End If
                Next
            End If

            Return (True)
        Catch ex As Exception
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Ensures a folder path ends with the directory separator, and returns Nothing unchanged. An
    ''' empty string becomes the separator alone, since its last character is empty and so differs
    ''' from the separator.
    ''' </summary>
    Public Function RootFolder(ByVal FoldeName As String) As String

        Dim strTemp As String = ""

        If (IsNothing(FoldeName)) Then
            Return (FoldeName)
        End If

        If (Right(FoldeName, 1) <> System.IO.Path.DirectorySeparatorChar) Then
            strTemp = FoldeName & System.IO.Path.DirectorySeparatorChar
        Else
            strTemp = FoldeName
        End If

        Return (strTemp)
    End Function

    ''' <summary>
    ''' Fills exeFileName with the executable associated with the extension, or "" when there is
    ''' none. errorMessage is set for the buffer-too-small result and for any other failure. The
    ''' return value is True in every case, so callers look at exeFileName.
    ''' </summary>
    Private Function exeCutable(ByVal extension As String, ByRef exeFileName As String, _
                                    Optional ByRef errorMessage As String = Nothing) As Boolean
        Dim nResult As Integer
        ' A 260-character buffer. Its capacity is passed as the available length.
        Dim retStr As New System.Text.StringBuilder(260)
        Dim nReturnLength As Integer = retStr.Capacity

        '拡張子に関連付けされている実行ファイルを取得する
        nResult = _
          Win32API.AssocQueryString( _
            33, _
            2, _
            extension, _
            Nothing, _
            retStr, _
            nReturnLength)

        Select Case nResult
            Case 0
                '正常終了
                exeFileName = retStr.ToString
                errorMessage = ""
            Case &H80004003
                'バッファが足りない
                exeFileName = ""
                errorMessage = nReturnLength & "バイト以上のバッファが必要です。"
            Case Else
                '関連付けされていない
                exeFileName = ""
                errorMessage = "関連付けがされていません。"
        End Select
        Return (True)
    End Function

    ''' <summary>
    ''' Normalises the model-space layout name to "Model". The text matches when it is "model" in
    ''' any case, the half-width katakana form, or a full-width katakana or hiragana form that
    ''' narrows to it. Any other text is returned unchanged.
    ''' </summary>
    Public Function ChgModelString(ByVal ModelString As String) As String
        Dim bRet As Boolean = True
        Select Case True
            ' In a Case expression, = compares and does not assign, so bRet stays True and each
            ' Case matches exactly when its condition holds.
            Case bRet = (LCase(ModelString) = "model")
            Case bRet = (StrConv(ModelString, VbStrConv.Narrow, 0) = "ﾓﾃﾞﾙ")
            ' Hiragana is first turned into katakana and then narrowed, so the hiragana spelling
            ' also matches.
            Case bRet = (StrConv(StrConv(ModelString, VbStrConv.Katakana, 0), VbStrConv.Narrow, 0) = "ﾓﾃﾞﾙ")
            Case Else
                Return (ModelString)
        End Select
        Return ("Model")
    End Function

    ''' <summary>
    ''' Returns the display name for a product index, or a Japanese "not found" text when the index
    ''' lies outside CADArray.
    ''' </summary>
    Public Function SelectAutoCAD(ByVal CAD_Index As Integer) As String
        If (CAD_Index < CADArray.GetLowerBound(0) OrElse CAD_Index > CADArray.GetUpperBound(0)) Then Return ("見つかりません")
        Return (CADArray(CAD_Index))
    End Function

End Module
