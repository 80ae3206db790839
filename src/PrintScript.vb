''' <summary>
''' Builds plain-text command scripts for a CAD program, one block of commands per drawing, for five
''' batch jobs: saving in another format, timed display, plotting, purging, and placing numbered
''' text. Each public builder splits every row on STR_CMD_SEPARATOR and reads its fields by
''' position. It refuses formats the given version cannot write, probes each file for read-only
''' access, and appends commands together with their prompt answers. Read-only files are gathered
''' and confirmed in one dialog after the loop, and StartUPText then adds header settings and
''' closing changes. Failures return "Error 1", "Error 2" or "Error 3" instead of a script, and
''' ServicePack and ScriptFileSave must be set beforehand.
''' </summary>
Public Class PrintScript


#Region "変数定義"

    ''' <summary>
    ''' Opens a new drawing and answers its prompt with ".". StartUPText puts this first in the
    ''' notice block, so the message is drawn on a fresh drawing rather than on one of the batch
    ''' files.
    ''' </summary>
    Private Const STR_FILEDIA_0 As String = "NEW" & vbNewLine & "." & vbNewLine

    ' CLOSEコマンドで保存を聞いてきた時の対応
    Private Const STR_FILEDIA_1 As String = "CLOSE" & vbNewLine & "Y" & vbNewLine

    '1枚目の図面の設定に、のっとっての初期表示
    Private Const STR_FIRST_PRESENTATION As String = "GRID" & vbNewLine & _
                                                     "OF" & vbNewLine & _
                                                     "ZOOM" & vbNewLine & _
                                                     "W" & vbNewLine & _
                                                     "400,300" & vbNewLine & _
                                                     "-60,150" & vbNewLine & _
                                                     "-STYLE" & vbNewLine & _
                                                     "Standard" & vbNewLine & _
                                                     """ＭＳ Ｐ明朝""" & vbNewLine & _
                                                     "0" & vbNewLine & _
                                                     "0.7" & vbNewLine & _
                                                     "10" & vbNewLine & _
                                                     "N" & vbNewLine & _
                                                     "N" & vbNewLine & _
                                                     "-COLOR" & vbNewLine & _
                                                     "BLUE" & vbNewLine & _
                                                     "TEXT" & vbNewLine & _
                                                     "J" & vbNewLine & _
                                                     "C" & vbNewLine & _
                                                     "160,230" & vbNewLine & _
                                                     "24" & vbNewLine & _
                                                     "0" & vbNewLine

    ''' <summary>
    ''' Starts with a line break that ends the TEXT entry left open by STR_FIRST_PRESENTATION;
    ''' StartUPText places the notice message between the two, so the message becomes that entry's
    ''' text. It then writes three more TEXT entries on one row at y=180, x=50, 160 and 285, with
    ''' height 20 and angle 0. The colour switches to red for the middle entry and back to blue
    ''' after it.
    ''' </summary>
    Private Const STR_MIDDLE2_PRESENTATION As String = vbNewLine & _
                                                       "TEXT" & vbNewLine & _
                                                       "J" & vbNewLine & _
                                                       "C" & vbNewLine & _
                                                       "50,180" & vbNewLine & _
                                                       "20" & vbNewLine & _
                                                       "0" & vbNewLine & _
                                                       "終了する場合 " & vbNewLine & _
                                                       "-COLOR" & vbNewLine & _
                                                       "RED" & vbNewLine & _
                                                       "TEXT" & vbNewLine & _
                                                       "J" & vbNewLine & _
                                                       "C" & vbNewLine & _
                                                       "160,180" & vbNewLine & _
                                                       "20" & vbNewLine & _
                                                       "0" & vbNewLine & _
                                                       "＜ＥＳＣ＞" & vbNewLine & _
                                                       "-COLOR" & vbNewLine & _
                                                       "BLUE" & vbNewLine & _
                                                       "TEXT" & vbNewLine & _
                                                       "J" & vbNewLine & _
                                                       "C" & vbNewLine & _
                                                       "285,180" & vbNewLine & _
                                                       "20" & vbNewLine & _
                                                       "0" & vbNewLine & _
                                                       "を、押して下さい。" & vbNewLine

    ''' <summary>
    ''' Zoom with option E fits everything just drawn into view, before the DELAY that StartUPText
    ''' places right after it.
    ''' </summary>
    Private Const STR_ZOOM_OBJECT As String = "Zoom" & vbNewLine & _
                                              "E" & vbNewLine

    ' DELAY文字列
    Private Const STR_DELAY As String = "DELAY" & vbNewLine

    ' プロトタイプ作成関連
    Private Const STR_OPEN As String = "OPEN"
    Private Const STR_PLOT As String = "PLOT"
    Private Const STR_MODEL As String = "Model"
    ''' <summary>
    ''' Labels as stored in the setting rows. PrintScript compares a field's text to these and turns
    ''' a match into the one-letter answer the prompt takes, so a label that differs by even one
    ''' character sends the fallback answer instead.
    ''' </summary>
    Private Const STR_YES As String = "はい"
    Private Const STR_NO As String = "いいえ"
    ''' <summary>
    ''' STR_INCH also serves PlotStampAction's unit setting, so the same label gives "I" both for
    ''' paper units and for stamp units.
    ''' </summary>
    Private Const STR_INCH As String = "インチ"
    Private Const STR_MILLIMETER As String = "ミリ"
    Private Const STR_VERTICAL As String = "縦"
    Private Const STR_HORIZON As String = "横"
    Private Const STR_USE As String = "使用"
    Private Const STR_NOUSE As String = "不使用"
    ''' <summary>
    ''' The print-area labels map to D, E, L (STR_DESIGN and STR_LAYOUT both give L), V and W in
    ''' PrintScript. STR_OBJECT is also the label SlideScript matches for a zoom with E.
    ''' </summary>
    Private Const STR_SCREEN As String = "表示画面"
    Private Const STR_OBJECT As String = "オブジェクト範囲"
    Private Const STR_DESIGN As String = "図面範囲"
    Private Const STR_LAYOUT As String = "レイアウト"
    Private Const STR_VIEW As String = "ビュー"
    Private Const STR_WINDOW As String = "窓"
    ''' <summary>
    ''' Shading labels for PrintScript field 13: 表示どおり gives A, ワイヤフレーム gives W, 隠線処理 gives H and
    ''' レンダリング gives R. From AD2004, R also opens the quality prompt.
    ''' </summary>
    Private Const STR_DOHRI As String = "表示どおり"
    Private Const STR_WIRE As String = "ワイヤフレーム"
    Private Const STR_SHADOW As String = "隠線処理"
    Private Const STR_RENDERING As String = "レンダリング"
    ''' <summary>
    ''' Either "None" or "---" as the style-table field makes PrintScript answer N to the plot-style
    ''' question and "." to the table-name prompt.
    ''' </summary>
    Private Const STR_NONE As String = "None"
    Private Const STR_NO_PRINT As String = "(印刷しない)"


    ''' <summary>
    ''' Read through the ServicePack property. While False, builders add one extra blank line after
    ''' each drawing's commands for the versions they single out. Those are LT2006 and AD2006 in
    ''' most builders, and the literal values 5 and 13 in StartUPText and IncrTextScript. Setting it
    ''' True drops that line.
    ''' </summary>
    Private SP As Boolean = False

    ''' <summary>
    ''' Callers set this before building. It is read only while a script is being built, so changing
    ''' it later does not alter a script already returned.
    ''' </summary>
    Public Property ServicePack() As Boolean
        Get
            Return SP
        End Get
        Set(ByVal Value As Boolean)
            SP = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, builders skip opening each drawing to probe it. Only the file's ReadOnly
    ''' attribute can then add the Y answer, and nothing is gathered for the read-only dialog.
    ''' </summary>
    Private ScriptFileSaveflg As Boolean = False

    Public Property ScriptFileSave() As Boolean
        Get
            Return ScriptFileSaveflg
        End Get
        Set(ByVal Value As Boolean)
            ScriptFileSaveflg = Value
        End Set
    End Property

#End Region


#Region "スクリプト生成用各処理"


    ''' <summary>
    ''' スクリプト実行共通命令発行用
    ''' </summary>
    ''' <param name="AddText">スクリプトに追加する命令</param>
    ''' <param name="bCompulsionOff">強制終了の有無</param>
    ''' <param name="What_Scr">どの機能ボタン用のスクリプトか </param>
    ''' <param name="AutoCADVersion"></param>
    ''' <returns>スクリプト</returns>
    Private Function StartUPText(ByVal AddText As String, _
                                Optional ByVal bCompulsionOff As Boolean = False, _
                                Optional ByVal What_Scr As Integer = -1, _
                                Optional ByVal AutoCADVersion As Integer = -1, _
                                Optional ByVal PlotStamp As Boolean = False) As String
        ' Wraps a finished command body into a runnable script. It first either swaps the last
        ' CLOSE for QUIT or, for What_Scr 2, prepends the notice block. It then prepends SDI and
        ' may insert commands before the final CLOSE or QUIT. Next come the PROXYNOTICE and
        ' ISAVEBAK blocks, and finally the version banner. Each prepend goes on top, so the
        ' finished script reads: banner, ISAVEBAK, PROXYNOTICE, SDI, notice, body.
        Dim sAdditionText As String = ""
        Dim sLeftText As String
        Dim sFName As String = ""
        Dim sNotice As String = ""
        Dim sVersion As String = ""
        Dim PrintSS As String

        sAdditionText = AddText

        '無条件強制終了とは、何かの間違いで何もしていないのに開いてしまったときに
        'STARTUPSCRを削除したいが、削除する前に読み込まれてしまった場合等に
        '開いてしまったファイルをCLOSEする命令
        If bCompulsionOff = True Then        '無条件強制終了
            '最後のCLOSEをQUITに置き換える
            sLeftText = Left(sAdditionText, InStrRev(sAdditionText, "CLOSE") - 1)
            ' With a Start argument, Replace returns only the string from that position on (here
            ' from the last CLOSE), with CLOSE turned into QUIT. sLeftText, cut just before that
            ' CLOSE, is glued back in front to rebuild the whole text. The body must hold at least
            ' one CLOSE; with none, InStrRev gives 0, and the Left call above receives -1 and
            ' raises an error. Example: "OPEN…CLOSE\r\nOPEN…CLOSE\r\n" becomes
            ' "OPEN…CLOSE\r\nOPEN…QUIT\r\n".
            sAdditionText = Replace(sAdditionText, "CLOSE", "QUIT", InStrRev(sAdditionText, "CLOSE"))
            ' At this point sAdditionText holds only the tail beginning with QUIT, so only a DXF
            ' after the last drawing's close adds the extra trailing line break.
            If sAdditionText.IndexOf("DXF") > 0 Then
                sAdditionText = sLeftText & sAdditionText & vbNewLine
            Else
                sAdditionText = sLeftText & sAdditionText
            End If

        Else

            ' Only What_Scr 2 (used by DataChengeScript, FileSizeScript and IncrTextScript) adds
            ' the on-screen notice. SlideScript passes 1 and PrintScript passes 0. When CADQuit is
            ' set, no notice is added for any caller, because this Select sits in the Else branch.
            Select Case What_Scr
                Case 2
                    sNotice = "保存先フォルダがなかったり、同名のファイルがあると停止します"
                    ' Len(sNotice) is taken before the assignment, so it measures the message alone.
                    ' The message's 30 characters give 30 × 200 = 6000 milliseconds of DELAY, and
                    ' editing the message changes the wait.
                    sNotice = sNotice & STR_MIDDLE2_PRESENTATION & STR_ZOOM_OBJECT & STR_DELAY & CStr(Val(Len(sNotice)) * 200) & vbNewLine
                    ' Final notice order: NEW, the first TEXT setup, the message closing that
                    ' TEXT, the ESC line, zoom, DELAY, then CLOSE with Y. The notice drawing is
                    ' shown for the delay and closed before the batch body starts.
                    sNotice = STR_FILEDIA_0 & STR_FIRST_PRESENTATION & sNotice & STR_FILEDIA_1
                    ' Values 5 and 13 are compared here as literals, not through the named version
                    ' constants the builders use. While SP is False, these versions get one more
                    ' blank line after the notice block.
                    Select Case AutoCADVersion
                        Case 5, 13
                            If SP = False Then sNotice &= vbNewLine
                    End Select
                    sAdditionText = sNotice & sAdditionText
            End Select

        End If

        '複数図面インタフェース設定、かならず０
        sAdditionText = ";複数図面インタフェース設定" & vbNewLine & _
                        "SDI" & vbNewLine & _
                        ";0 = オンにします  1 = オフにします" & vbNewLine & _
                        "0" & vbNewLine & _
                        STR_FLG_COMM & sAdditionText

        ' PlotStamp is True only when PrintScript has switched a stamp on. The PLOTSTAMP OF lines
        ' are inserted so that the stamp is turned off just before the last drawing's CLOSE or
        ' QUIT.
        If PlotStamp = True Then
            PrintSS = "PLOTSTAMP" & vbNewLine & _
                      "OF" & vbNewLine & vbNewLine

            If bCompulsionOff = True Then        '無条件強制終了
                ' InStrRev is one-based, so subtracting 1 gives the zero-based index that Insert
                ' needs, placing the text right before the Q of the last QUIT. Example: QUIT found
                ' at position 120 inserts at index 119.
                sAdditionText = sAdditionText.Insert(InStrRev(sAdditionText, "QUIT") - 1, PrintSS)
            Else
                ' Same placement before the last CLOSE. This is the body's own CLOSE, because the
                ' notice's CLOSE comes earlier in the text.
                sAdditionText = sAdditionText.Insert(InStrRev(sAdditionText, "CLOSE") - 1, PrintSS)
            End If
        End If

        ' Registry value ProxynoticeEnb. "0" or a missing value leaves PROXYNOTICE alone, "1" sets
        ' it to 0 for the whole run, and "2" sets it to 0 at the start and back to 1 just before
        ' the final CLOSE or QUIT.
        Select Case GetSetting(Application.ProductName, "ScriptSetting", "ProxynoticeEnb", "0")
            Case "1"
                sAdditionText = ";プロキシ情報ダイアログ表示設定" & vbNewLine & _
                                "PROXYNOTICE" & vbNewLine & _
                                ";0 = 非表示します  1 = 表示します" & vbNewLine & _
                                "0" & vbNewLine & sAdditionText
            Case "2"
                ' PrintSS is reused for the restoring block. It lands after any PLOTSTAMP lines
                ' already placed, because both are inserted right before the same final keyword
                ' and this insert comes later.
                PrintSS = ";プロキシ情報ダイアログ表示設定" & vbNewLine & _
                          "PROXYNOTICE" & vbNewLine & _
                          ";0 = 非表示します  1 = 表示します" & vbNewLine & _
                          "1" & vbNewLine
                sAdditionText = ";プロキシ情報ダイアログ表示設定" & vbNewLine & _
                                "PROXYNOTICE" & vbNewLine & _
                                ";0 = 非表示します  1 = 表示します" & vbNewLine & _
                                "0" & vbNewLine & sAdditionText
                If bCompulsionOff = True Then        '無条件強制終了
                    sAdditionText = sAdditionText.Insert(InStrRev(sAdditionText, "QUIT") - 1, PrintSS)
                Else
                    sAdditionText = sAdditionText.Insert(InStrRev(sAdditionText, "CLOSE") - 1, PrintSS)
                End If
        End Select

        ' IsaveBakEnb works the same way for ISAVEBAK: "1" turns it off for the run, and "2" turns
        ' it off and restores it to 1 before the final CLOSE or QUIT. That restore sits after any
        ' PROXYNOTICE restore.
        Select Case GetSetting(Application.ProductName, "ScriptSetting", "IsaveBakEnb", "0")
            Case "1"
                sAdditionText = ";バックアップファイルの作成" & vbNewLine & _
                                "ISAVEBAK" & vbNewLine & _
                                ";0 = 作成しない  1 = 作成します" & vbNewLine & _
                                "0" & vbNewLine & sAdditionText
            Case "2"
                PrintSS = ";バックアップファイルの作成" & vbNewLine & _
                         "ISAVEBAK" & vbNewLine & _
                         ";0 = 作成しない  1 = 作成します" & vbNewLine & _
                         "1" & vbNewLine
                sAdditionText = ";バックアップファイルの作成" & vbNewLine & _
                                "ISAVEBAK" & vbNewLine & _
                                ";0 = 作成しない  1 = 作成します" & vbNewLine & _
                                "0" & vbNewLine & sAdditionText
                If bCompulsionOff = True Then        '無条件強制終了
                    sAdditionText = sAdditionText.Insert(InStrRev(sAdditionText, "QUIT") - 1, PrintSS)
                Else
                    sAdditionText = sAdditionText.Insert(InStrRev(sAdditionText, "CLOSE") - 1, PrintSS)
                End If
        End Select

        ' Banner line built from the running application's product name and version.
        sFName = "; " & Application.ProductName & "   Version " & Application.ProductVersion & vbNewLine
        sVersion = ";" & StrDup(sFName.Length + 5, "*") & vbNewLine
        sVersion = sVersion & sFName & sVersion
        sAdditionText = sVersion & sAdditionText

        StartUPText = sAdditionText
    End Function

    ''' <summary>
    ''' Builds a script that opens each listed drawing and saves it under the destination folder in
    ''' the chosen DWG or DXF format. A row holds mode, path without extension, destination folder
    ''' and save format; the Exit For means fields past the fourth are never read. Returns "Error 1"
    ''' for a mode the given AutoCADVersion cannot write, "Error 2" for a missing file, and "Error
    ''' 3" when the user cancels the read-only dialog. FileSave True turns off the first two checks.
    ''' </summary>
    Public Function DataChengeScript(ByVal SCRSetting() As String, _
                               Optional ByVal AutoCADVersion As Integer = 0, _
                               Optional ByVal CADQuit As Boolean = False, _
                               Optional ByVal FileSave As Boolean = False) As String

        Dim ScrCode As Integer
        Dim iCnt As Integer
        Dim SepFExt As String = ""
        Dim PathSplit() As String = Nothing
        Dim FolderPath As String = ""
        Dim Additinal As String = ""
        Dim Reses As String = ""
        Dim Res() As String
        Dim Sepone As String = ""
        Dim SepBlkF As String = ""
        Dim CADText As String = ""
        Dim ReadO As String
        ' Full paths found read-only by the open probe, without duplicates. RadOnlyFilesCunt is
        ' both the array's length and its next free index, since ReDim Preserve grows the array by
        ' one for each new path.
        Dim RadOnlyFiles() As String = Nothing
        Dim RadOnlyFilesCunt As Integer = 0

        ' Each element of SCRSetting describes one drawing. SepFExt and PathSplit are set by
        ' earlier fields and used by later ones in the same row, so the fields must arrive in
        ' their fixed order.
        For Each Sepone In SCRSetting
            Res = Split(Sepone, STR_CMD_SEPARATOR)

            iCnt = 0
            For Each SepBlkF In Res  '実行モード、フォルダパス、保存先、保存形式の順
                CADText = SepBlkF
                Select Case iCnt
                    Case 0
                        ' CInt throws on a non-numeric value, so field 0 of every row must be a
                        ' numeric mode code.
                        ScrCode = CInt(CADText)          '実行モード
                        Select Case ScrCode
                            Case DWG2000, DWG2000L
                                '何もしない
                            Case DWG2004, DWG2004L
                                ' Codes come in pairs, a plain one and an L variant, which are
                                ' treated alike. For the 2004 formats, only versions at or below
                                ' LT2002 are refused, and only when FileSave is False.
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                            ' From 2007 on, a format is refused when AutoCADVersion is at or below
                            ' an LT constant, or lies between AD2004 and an AD constant, both
                            ' named for years before the format's year. The constants' numbering
                            ' decides which versions fall in each range. FileSave True skips the
                            ' refusal, so the script can still be written to a file.
                            Case DWG2007, DWG2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2010, DWG2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2013, DWG2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2016, DWG2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2019, DWG2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If

                            ' The DXF modes repeat the DWG rules exactly, year by year.
                            Case DXF2000, DXF2000L
                                '何もしない
                            Case DXF2004, DXF2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                            Case DXF2007, DXF2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2010, DXF2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2013, DXF2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2016, DXF2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2019, DXF2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If

                        End Select
                        ' The extension depends only on whether the code is below DXF2000, so
                        ' every DWG code must be numbered lower than every DXF code. The path
                        ' field that follows has this extension appended.
                        If ScrCode < DXF2000 Then        'DWGのScript
                            SepFExt = ".dwg"            '拡張子分ける
                        Else
                            SepFExt = ".dxf"            'DXFのScript
                        End If

                    Case 1  'フォルダパス

                        ' A missing file aborts the whole build with "Error 2", discarding rows
                        ' already processed, unless FileSave is True.
                        If System.IO.File.Exists(CADText & SepFExt) = False And FileSave = False Then
                            Return "Error 2"
                        End If
                        ' PathSplit keeps the path's last segment, the file name without
                        ' extension. That name becomes the output name in the destination folder
                        ' when field 3 is handled.
                        PathSplit = Split(CADText, "\")
                        ' The path is quoted so that spaces survive. Here OPEN and the path go on
                        ' separate lines, while SlideScript and PrintScript put them on one line
                        ' separated by a space.
                        Additinal = Additinal & STR_OPEN & vbNewLine & """" & CADText & SepFExt & """" & vbNewLine
                        '読み取り専用で保存されたファイルの対応用追加
                        Dim ofn As New System.IO.FileInfo(CADText & SepFExt)
                        Dim ReadOnlychk As Boolean = False
                        If ScriptFileSaveflg = False Then
                            Dim st_f As System.IO.FileStream = Nothing
                            Try  '読み取り専用チェックも兼ねる
                                ' FileMode.Open with no access argument asks for read and write
                                ' access. A read-only file, or one held open by another program,
                                ' therefore throws, which marks it read-only. The stream is only a
                                ' probe and is closed in Finally.
                                st_f = ofn.Open(System.IO.FileMode.Open)
                            Catch ex As Exception '読み取り専用( 例外 )
                                ReadOnlychk = True
                            Finally
                                If Not IsNothing(st_f) Then st_f.Close()
                            End Try
                        End If
                        ' Probed files are listed for the dialog only while the ReadOnlyDlg
                        ' setting is on (default "True"). The Y answer below is added whatever
                        ' this setting says.
                        If GetSetting(Application.ProductName, "ScriptSetting", "ReadOnlyDlg", "True") = True Then
                            If ReadOnlychk = True Then
                                Dim bListed As Boolean = False
                                If IsNothing(RadOnlyFiles) = False Then
                                    For Each ReadO In RadOnlyFiles
                                        ' Paths are compared by full name, so a file listed in two
                                        ' rows is shown once.
                                        If ReadO = ofn.FullName Then
                                            bListed = True                           '既に読み取り専用とわかっているとき
                                            Exit For
                                        End If
                                    Next
                                End If
                                If bListed = False Then
                                    ReDim Preserve RadOnlyFiles(RadOnlyFilesCunt)
                                    RadOnlyFiles(RadOnlyFilesCunt) = ofn.FullName
                                    RadOnlyFilesCunt = RadOnlyFilesCunt + 1
                                End If
                            End If
                        End If
                        ' Y is added when the probe failed or when the file carries the ReadOnly
                        ' attribute. A file with only the attribute therefore still gets Y, even
                        ' when ScriptFileSave skipped the probe.
                        If ReadOnlychk = True OrElse (ofn.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                            Additinal = Additinal & "Y" & vbNewLine  '大文字でないとダメ
                        End If

                        ' SAVEAS is written now, and its answers (format, then path) are added
                        ' when field 3 is read, so each row needs that field for the command to be
                        ' complete.
                        Additinal = Additinal & "SAVEAS" & vbNewLine
                    Case 2   '保存先
                        FolderPath = CADText
                    Case 3   '保存形式
                        ' Each DXF choice answers the SAVEAS format prompt with DXF, then V for
                        ' version, the year, and 16 for the precision. DWG choices answer with the
                        ' year alone, and any unknown value falls back to "2000".
                        Select Case CADText
                            Case STR_CADDXF2000
                                Reses = "DXF" & vbNewLine & _
                                        "V" & vbNewLine & _
                                        "2000" & vbNewLine & _
                                        "16"
                            Case STR_CADDXF2004
                                Reses = "DXF" & vbNewLine & _
                                        "V" & vbNewLine & _
                                        "2004" & vbNewLine & _
                                        "16"
                            Case STR_CADDXF2007
                                Reses = "DXF" & vbNewLine & _
                                         "V" & vbNewLine & _
                                         "2007" & vbNewLine & _
                                         "16"
                            Case STR_CADDXF2010
                                Reses = "DXF" & vbNewLine & _
                                         "V" & vbNewLine & _
                                         "2010" & vbNewLine & _
                                         "16"
                            Case STR_CADDXF2013
                                Reses = "DXF" & vbNewLine & _
                                         "V" & vbNewLine & _
                                         "2013" & vbNewLine & _
                                         "16"
                            Case STR_CADDXF2016
                                Reses = "DXF" & vbNewLine & _
                                         "V" & vbNewLine & _
                                         "2016" & vbNewLine & _
                                         "16"
                            Case STR_CADDXF2019
                                Reses = "DXF" & vbNewLine & _
                                         "V" & vbNewLine & _
                                         "2019" & vbNewLine & _
                                         "16"
                            Case STR_CAD2000
                                Reses = "2000"
                            Case STR_CAD2004
                                Reses = "2004"
                            Case STR_CAD2007
                                Reses = "2007"
                            Case STR_CAD2010
                                Reses = "2010"
                            Case STR_CAD2013
                                Reses = "2013"
                            Case STR_CAD2016
                                Reses = "2016"
                            Case STR_CAD2019
                                Reses = "2019"
                            Case Else
                                Reses = "2000"
                        End Select

                        ' The output path is the destination folder plus the source's last
                        ' segment, with no extension given. Example: path C:\in\a with folder
                        ' D:\out writes "D:\out\a". The CLOSE that follows is the one StartUPText
                        ' may later turn into QUIT.
                        Additinal = Additinal & Reses & vbNewLine & _
                                    """" & FolderPath & "\" & PathSplit(UBound(PathSplit)) & """" & vbNewLine & _
                                    "CLOSE" & vbNewLine
                        ' For LT2006 and AD2006 without the service pack, one blank line follows
                        ' each drawing's CLOSE.
                        Select Case AutoCADVersion
                            Case LT2006, AD2006
                                If SP = False Then
                                    Additinal &= vbNewLine
                                End If
                        End Select
                        Exit For

                End Select
                iCnt = iCnt + 1
            Next
        Next

        ' After all rows, the read-only files are listed in one OK/Cancel dialog. OK keeps the
        ' script and Cancel returns "Error 3" instead of it.
        If IsNothing(RadOnlyFiles) = False Then
            ReadO = Nothing
            Dim C As Integer = 1
            For Each CADText In RadOnlyFiles
                ' C starts at 1, so the check stops on the eleventh entry. Example: twelve files
                ' show ten names followed by "その他...".
                If C > 10 Then
                    ReadO &= "その他..." & vbNewLine
                    Exit For
                End If
                ' The text shown for each entry is CADText as it stands after ShortListName is
                ' called with it.
                ShortListName(CADText, CADText)
                ReadO = ReadO & "'" & CADText & "'" & vbNewLine
                C = C + 1
            Next
            If MessageBox.Show(ReadO & vbNewLine & "上記のファイルは編集中または読み取り専用ファイルです。　　　" & vbNewLine & "読み取り専用で実行しますか？", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Return "Error 3"
            End If
        End If
        ' CADQuit decides whether the last CLOSE becomes QUIT. What_Scr 2 adds the notice block
        ' only when CADQuit is False.
        Additinal = StartUPText(Additinal, CADQuit, 2, AutoCADVersion)
        DataChengeScript = Additinal
    End Function
    ''' <summary>
    ''' Builds a script that opens each drawing, optionally zooms, waits the given time and closes
    ''' it, so the drawings are shown one after another. A row holds mode, path, time in seconds and
    ''' view range. The checks and error returns match DataChengeScript.
    ''' </summary>
    Public Function SlideScript(ByVal SCRSetting() As String, _
                               Optional ByVal AutoCADVersion As Integer = 0, _
                               Optional ByVal CADQuit As Boolean = False, _
                               Optional ByVal FileSave As Boolean = False) As String

        Dim ScrCode As Integer
        Dim iCnt As Integer
        Dim sCut() As String = Nothing
        Dim CADText As String = ""
        Dim slide As String = ""
        Dim SepFExt As String = ""
        Dim Sepone As String = ""
        Dim SepBlkF As String = ""
        Dim ReadO As String
        Dim RadOnlyFiles() As String = Nothing
        Dim RadOnlyFilesCunt As Integer = 0

        ' sbScript collects the commands of all rows, and an error return discards whatever was
        ' appended so far.
        Dim sbScript As New Text.StringBuilder
        For Each Sepone In SCRSetting
            sCut = Split(Sepone, STR_CMD_SEPARATOR)

            iCnt = 0
            For Each SepBlkF In sCut  '実行モード、フォルダパス、時間、表示範囲の順
                CADText = SepBlkF
                Select Case iCnt
                    Case 0
                        ScrCode = CInt(CADText)
                        Select Case ScrCode
                            Case DWG2000, DWG2000L
                                '何もしない
                            Case DWG2004, DWG2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                            Case DWG2007, DWG2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2010, DWG2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2013, DWG2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2016, DWG2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2019, DWG2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If

                            Case DXF2000, DXF2000L
                                '何もしない
                            Case DXF2004, DXF2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                            Case DXF2007, DXF2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2010, DXF2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2013, DXF2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2016, DXF2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2019, DXF2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If

                        End Select
                        If ScrCode < DXF2000 Then        'DWGのScript
                            SepFExt = ".dwg"            '拡張子分ける
                        Else
                            SepFExt = ".dxf"            'DXFのScript
                        End If

                    Case 1  'フォルダパス

                        If System.IO.File.Exists(CADText & SepFExt) = False And FileSave = False Then
                            Return "Error 2"
                        End If

                        '[OPEN]を一時変数に記録
                        sbScript.Append(STR_OPEN & Space(1) & """" & CADText & SepFExt & """" & vbNewLine)
                        ' Same probe, read-only listing and Y answer as in DataChengeScript, here
                        ' appended to sbScript.
                        Dim ofn As New System.IO.FileInfo(CADText & SepFExt)
                        Dim ReadOnlychk As Boolean = False
                        If ScriptFileSaveflg = False Then
                            Dim st_f As System.IO.FileStream = Nothing
                            Try  '読み取り専用チェックも兼ねる
                                st_f = ofn.Open(System.IO.FileMode.Open)
                            Catch ex As Exception '読み取り専用( 例外 )
                                ReadOnlychk = True
                            Finally
                                If Not IsNothing(st_f) Then st_f.Close()
                            End Try
                        End If
                        If GetSetting(Application.ProductName, "ScriptSetting", "ReadOnlyDlg", "True") = True Then
                            If ReadOnlychk = True Then
                                Dim bListed As Boolean = False
                                If IsNothing(RadOnlyFiles) = False Then
                                    For Each ReadO In RadOnlyFiles
                                        If ReadO = ofn.FullName Then
                                            bListed = True                           '既に読み取り専用とわかっているとき
                                            Exit For
                                        End If
                                    Next
                                End If
                                If bListed = False Then
                                    ReDim Preserve RadOnlyFiles(RadOnlyFilesCunt)
                                    RadOnlyFiles(RadOnlyFilesCunt) = ofn.FullName
                                    RadOnlyFilesCunt = RadOnlyFilesCunt + 1
                                End If
                            End If
                        End If
                        If ReadOnlychk = True OrElse (ofn.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                            sbScript.Append("Y" & vbNewLine)  '大文字でないとダメ
                        End If

                    ' A time field such as "5秒" becomes "5000": the 秒 is removed, Val reads 5, and
                    ' multiplying by 1000 gives milliseconds for DELAY. Val reads leading digits
                    ' and gives 0 when there are none, so an empty field makes DELAY 0.
                    Case 2  '時間
                        '秒から単位を取って、数値に変換して、ミリ秒にする
                        slide = Format(Val(CADText.Replace("秒", "")) * 1000, "0")

                    Case 3  '表示範囲

                        ' The view range decides the commands before closing: 保存された状態 keeps the
                        ' saved view, 図面全体 zooms with A, and the STR_OBJECT label zooms with E.
                        ' After a zoom, Y is added for the save prompt that CLOSE raises. Any
                        ' other value adds no commands for this field. slide must already be set
                        ' by field 2, which precedes this one.
                        Select Case CADText
                            Case "保存された状態"
                                sbScript.Append(STR_DELAY & slide & vbNewLine & "CLOSE" & vbNewLine)
                            Case "図面全体"
                                sbScript.Append("ZOOM" & vbNewLine & "A" & vbNewLine & STR_DELAY & slide & vbNewLine & "CLOSE" & vbNewLine)
                                '上記コマンドでファイル保存を聞いてこないための対応
                                sbScript.Append("Y" & vbNewLine)

                            Case STR_OBJECT
                                sbScript.Append("ZOOM" & vbNewLine & "E" & vbNewLine & STR_DELAY & slide & vbNewLine & "CLOSE" & vbNewLine)
                                '上記コマンドでファイル保存を聞いてこないための対応
                                sbScript.Append("Y" & vbNewLine)

                        End Select

                        Select Case AutoCADVersion     '文末に空白ラインが必要なバージョンなら
                            Case LT2006, AD2006
                                If SP = False Then
                                    sbScript.Append(vbNewLine)
                                End If
                        End Select
                        Exit For

                End Select
                iCnt = iCnt + 1
            Next
        Next

        If IsNothing(RadOnlyFiles) = False Then
            ReadO = Nothing
            Dim C As Integer = 1
            For Each CADText In RadOnlyFiles
                If C > 10 Then
                    ReadO &= "その他..." & vbNewLine
                    Exit For
                End If
                ShortListName(CADText, CADText)
                ReadO = ReadO & "'" & CADText & "'" & vbNewLine
                C = C + 1
            Next
            If MessageBox.Show(ReadO & vbNewLine & "上記のファイルは編集中または読み取り専用ファイルです。　　　" & vbNewLine & "読み取り専用で実行しますか？", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Return "Error 3"
            End If
        End If

        ' Passing 1 as What_Scr means StartUPText adds no notice block.
        Return StartUPText(sbScript.ToString, CADQuit, 1, AutoCADVersion)

    End Function


    ''' <summary>
    ''' Builds a plot script. For each drawing it opens the file, plots it with prompt answers taken
    ''' from row fields 2 to 13, then saves or discards and closes according to field 14. The fields
    ''' are mode, path, layout, device, paper size, units, orientation, upside-down, area, scale,
    ''' offset, style table, lineweights, shading and the save choice. PrintStampGo 1 or 2 adds
    ''' plot-stamp setup in front.
    ''' </summary>
    Public Function PrintScript(ByVal SCRSetting() As String, Optional ByVal AutoCADVersion As Integer = 0, Optional ByVal CADQuit As Boolean = False, Optional ByVal FileSave As Boolean = False, Optional ByVal PrintStampGo As Integer = 0) As String

        Dim ScrCode As Integer
        Dim iCnt As Integer
        Dim sbScript As New Text.StringBuilder
        Dim sCut() As String
        Dim CADText As String = ""
        Dim jj As Integer
        Dim SepFExt As String = ""
        Dim Reses As String = ""
        Dim reg As String
        Dim sSepw() As String
        Dim sSepw2() As String
        Dim slashCut() As String
        Dim Args As String
        Dim Sepone As String = ""
        Dim SepBlkF As String = ""
        Dim ReadOnlyFlg As Boolean = False
        Dim ReadO As String
        Dim RadOnlyFiles() As String = Nothing
        Dim RadOnlyFilesCunt As Integer = 0

        'スクリプトに書き込む質問のコメント
        Dim paperflg() As String = {";ファイルを開くコマンド" & vbNewLine, _
                                    ";詳細な印刷環境設定をしますか?" & vbNewLine, _
                                    ";レイアウト名を入力" & vbNewLine, _
                                    ";出力デバイス名を入力" & vbNewLine, _
                                    ";用紙サイズを入力" & vbNewLine, _
                                    ";用紙単位を入力 [インチ(I)/ﾐﾘﾒｰﾄﾙ(M)]" & vbNewLine, _
                                    ";図面の方向を入力 [縦(P)/横(L)]" & vbNewLine, _
                                    ";上下を逆にして印刷しますか? [はい(Y)/いいえ(N)]" & vbNewLine, _
                                    ";印刷領域を入力 [表示画面(D)/オブジェクト範囲(E)/図面範囲(L)/ビュー(V)/窓(W)]" & vbNewLine, _
                                    ";印刷尺度を入力 (印刷 インチ=作図単位) または [フィット(F)]" & vbNewLine, _
                                    ";印刷オフセット(x,y)を入力 または [中心(C)]" & vbNewLine, _
                                    ";印刷スタイル テーブル名を入力 ( . = なし)" & vbNewLine, _
                                    ";線の太さを使用して印刷しますか? [はい(Y)/いいえ(N)]" & vbNewLine, _
                                    ";シェーディング印刷の設定を入力 [表示どおり(A)/ワイヤフレーム(W)/隠線処理(H)/レンダリング(R)]" & vbNewLine, _
                                    ";印刷をファイルへ書き出しますか? [はい(Y)/いいえ(N)]" & vbNewLine, _
                                    ";ページ設定の変更を保存しますか? [はい(Y)/いいえ(N)]" & vbNewLine, _
                                    ";印刷を続けますか? [はい(Y)/いいえ(N)]" & vbNewLine, _
                                    ";＜CLOSE＞コマンドで「保存しますか？」と聞いてこないための対策" & vbNewLine, _
                                    ";コマンド操作を取り消します" & vbNewLine, _
                                    ";取り消す操作の数を入力" & vbNewLine, _
                                    ";印刷を開始します" & vbNewLine, _
                                    ";印刷スタイルを使用して印刷しますか? [はい(Y)/いいえ(N)]" & vbNewLine, _
                                    ";変更をページ設定に保存しますか? またはシェーディング印刷の品質を設定? [はい(Y)/いいえ(N)/品質(Q)]" & vbNewLine, _
                                    ";シェーディング印刷の品質を入力[ドラフト(D)/プレビュー(P)/標準(N)/プレゼンテーション(R)/最高品質(M)/カスタム(C)" & vbNewLine, _
                                    ";現在のビューポートのオブジェクトの表示サイズを拡大または縮小します" & vbNewLine, _
                                    ";[図面全体(A)/中心点(C)/ダイナミック(D)/オブジェクト範囲(E)/前画面(P)/倍率(S)/窓(W)/選択オブジェクト(O)]" & vbNewLine, _
                                    ";図面に名前を付けて保存" & vbNewLine, _
                                    ";図面を閉じます" & vbNewLine, _
                                    ";ファイル形式を入力 [2000(LT2000)/2004/標準仕様(S)/DXF/テンプレート(T)]" & vbNewLine, _
                                    ";この名前の図面は既に存在します 置き換えますか?" & vbNewLine, _
                                    ";図面に対する変更をすべて破棄しますか?" & vbNewLine, _
                                    ";現在の DXF の設定: 精度= 16 形式= ASCII プレビュー= いいえ バージョン" & vbNewLine, _
                                    ";精度として小数点以下の桁数 (0 から 16) を入力 または" & vbNewLine & ";[バイナリ(B)/オブジェクトを選択(O)/プレビュー(P)/バージョン(V)](16)" & vbNewLine, _
                                    ";図面の名前がこの行の下に表示されるのでそのまま＜ENTER＞を押す" & vbNewLine, _
                                    ";ページ設定名を入力 <>:" & vbNewLine, _
                                    ";バージョンを入力" & vbNewLine, _
                                    ";窓の左下コーナーを入力" & vbNewLine, _
                                    ";窓の右上コーナーを入力" & vbNewLine, _
                                    ";ビュー名を入力 <>" & vbNewLine}

        ' paperflg holds one ; comment line per prompt, indexed by the prompt it describes.
        ' Without FileSave, ReDim without Preserve resets every entry to Nothing, which
        ' concatenates as an empty string. The comments therefore appear only in a script saved to
        ' a file, while the indexes stay valid.
        If FileSave = False Then
            ReDim paperflg(paperflg.GetUpperBound(0))
        End If

        For Each Sepone In SCRSetting
            sCut = Split(Sepone, STR_CMD_SEPARATOR)

            iCnt = 0
            For Each SepBlkF In sCut
                CADText = SepBlkF
                Select Case iCnt
                    Case 0  '実行モード
                        ScrCode = CInt(CADText)
                        Select Case ScrCode
                            Case DWG2000, DWG2000L
                                ' Reses records the target year for the SAVEAS step in field 14.
                                ' The DXF modes set the same years.
                                Reses = "2000"
                            Case DWG2004, DWG2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                                Reses = "2004"
                            Case DWG2007, DWG2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2007"
                            Case DWG2010, DWG2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2010"
                            Case DWG2013, DWG2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2013"
                            Case DWG2016, DWG2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2016"
                            Case DWG2019, DWG2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2019"
                            Case DXF2000, DXF2000L
                                Reses = "2000"
                            Case DXF2004, DXF2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                                Reses = "2004"
                            Case DXF2007, DXF2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2007"
                            Case DXF2010, DXF2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2010"
                            Case DXF2013, DXF2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2013"
                            Case DXF2016, DXF2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2016"
                            Case DXF2019, DXF2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                                Reses = "2019"
                        End Select

                        If ScrCode < DXF2000 Then        'DWGのScript
                            SepFExt = ".dwg"            '拡張子分ける
                        Else
                            SepFExt = ".dxf"            'DXFのScript
                        End If
                        ' After the extension is chosen, ScrCode keeps only its parity. A value of
                        ' 1 sends N to the detailed-settings question and skips fields 4 to 13,
                        ' while 0 answers Y and writes every field. Which member of each code pair
                        ' is odd depends on the code values.
                        ScrCode = ScrCode Mod 2
                    Case 1  'フォルダパス
                        If System.IO.File.Exists(CADText & SepFExt) = False AndAlso FileSave = False Then
                            Return "Error 2"
                        End If
                        ' OPEN and the quoted path share one line, preceded by its comment line
                        ' when FileSave is True.
                        sbScript.Append(paperflg(0) & STR_OPEN & Space(1) & """" & CADText & SepFExt & """" & vbNewLine)
                        ' Same probe and read-only listing as in the other builders. Here the
                        ' result is also kept in ReadOnlyFlg for the save step.
                        Dim ofn As New System.IO.FileInfo(CADText & SepFExt)
                        Dim ReadOnlychk As Boolean = False
                        If ScriptFileSaveflg = False Then
                            Dim st_f As System.IO.FileStream = Nothing
                            Try  '読み取り専用チェックも兼ねる
                                st_f = ofn.Open(System.IO.FileMode.Open)
                            Catch ex As Exception '読み取り専用( 例外 )
                                ReadOnlychk = True
                            Finally
                                If Not IsNothing(st_f) Then st_f.Close()
                            End Try
                        End If
                        If GetSetting(Application.ProductName, "ScriptSetting", "ReadOnlyDlg", "True") = True Then
                            If ReadOnlychk = True Then
                                Dim bListed As Boolean = False
                                If IsNothing(RadOnlyFiles) = False Then
                                    For Each ReadO In RadOnlyFiles
                                        If ReadO = ofn.FullName Then
                                            bListed = True                           '既に読み取り専用とわかっているとき
                                            Exit For
                                        End If
                                    Next
                                End If
                                If bListed = False Then
                                    ReDim Preserve RadOnlyFiles(RadOnlyFilesCunt)
                                    RadOnlyFiles(RadOnlyFilesCunt) = ofn.FullName
                                    RadOnlyFilesCunt = RadOnlyFilesCunt + 1
                                End If
                            End If
                        End If
                        If ReadOnlychk = True OrElse (ofn.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                            sbScript.Append("Y" & vbNewLine)  '大文字でないとダメ
                            ' ReadOnlyFlg is used in field 14, where a read-only drawing is closed
                            ' with its changes discarded instead of saved.
                            ReadOnlyFlg = True
                        Else
                            ReadOnlyFlg = False
                        End If

                        sbScript.Append(paperflg(17)) '＜CLOSE＞コマンドで「保存しますか？」と聞いてこないための対策
                        sbScript.Append(paperflg(24) & "ZOOM" & vbNewLine & paperflg(25) & "E" & vbNewLine) 'オブジェクト範囲でズーム
                        sbScript.Append(paperflg(18) & "UNDO" & vbNewLine & paperflg(19) & "1" & vbNewLine & paperflg(20) & STR_PLOT & vbNewLine & paperflg(1))  'ズームを取り消して印刷開始
                        ' The answer to paperflg(1), the detailed-settings question, comes from
                        ' the parity kept above.
                        If ScrCode = 1 Then
                            sbScript.Append("N" & vbNewLine)
                        Else
                            sbScript.Append("Y" & vbNewLine)
                        End If
                    Case 2  'レイアウト名
                        ' "---" means use the default: only a line break is sent, which takes the
                        ' prompt's default. Any other layout name is quoted.
                        If CADText = "---" Then
                            sbScript.Append(paperflg(iCnt) & vbNewLine)
                        Else
                            sbScript.Append(paperflg(iCnt) & """" & CADText & """" & vbNewLine)
                        End If

                    Case 3  '出力デバイス名
                        If CADText = "---" Then
                            CADText = vbNewLine
                        Else
                            CADText = CADText & vbNewLine
                        End If
                        ' With parity 1, the page-setup name prompt gets a line break, followed by
                        ' the device, N for plot to file and N for saving page setup changes. The
                        ' later fields are skipped, so this is the whole short dialogue.
                        If ScrCode = 1 Then
                            sbScript.Append(paperflg(34) & vbNewLine & paperflg(3) & CADText & paperflg(14) & "N" & vbNewLine & paperflg(15) & "N" & vbNewLine)
                        Else
                            sbScript.Append(paperflg(iCnt) & CADText)
                        End If

                    ' Paper size, scale and offset pass through as written, and "---" gives an
                    ' empty answer that takes the default.
                    Case 4, 9, 10 '用紙サイズ、印刷尺度、印刷オフセット
                        If ScrCode <> 1 Then
                            If CADText = "---" Then
                                sbScript.Append(paperflg(iCnt) & vbNewLine)
                            Else
                                sbScript.Append(paperflg(iCnt) & CADText & vbNewLine)
                            End If
                        End If

                    ' Labels matching neither インチ nor ミリ send a bare line break, accepting the
                    ' prompt's default.
                    Case 5  '用紙単位
                        If ScrCode <> 1 Then
                            If CADText = STR_INCH Then
                                CADText = "I" & vbNewLine
                            ElseIf CADText = STR_MILLIMETER Then
                                CADText = "M" & vbNewLine
                            Else
                                CADText = vbNewLine
                            End If
                            sbScript.Append(paperflg(5) & CADText)
                        End If

                    Case 6  '図面の方向
                        If ScrCode <> 1 Then
                            If CADText = STR_VERTICAL Then
                                CADText = "P" & vbNewLine
                            ElseIf CADText = STR_HORIZON Then
                                CADText = "L" & vbNewLine
                            Else
                                CADText = vbNewLine
                            End If
                            sbScript.Append(paperflg(6) & CADText)
                        End If

                    ' Upside-down and lineweights share one mapping: はい or 使用 gives Y, いいえ or 不使用
                    ' gives N, and anything else gives a bare line break.
                    Case 7, 12 '上下反転、線の太さを使用して印刷しますか?
                        If ScrCode <> 1 Then
                            If CADText = STR_YES OrElse CADText = STR_USE Then
                                CADText = "Y" & vbNewLine
                            ElseIf CADText = STR_NO OrElse CADText = STR_NOUSE Then
                                CADText = "N" & vbNewLine
                            Else
                                CADText = vbNewLine
                            End If

                            sbScript.Append(paperflg(iCnt) & CADText)
                        End If

                    ' Field 8 is split on "/": the first part chooses the area letter and the
                    ' later parts carry its data. Example: "窓/0,0/420,297" gives W, then 0,0 and
                    ' 420,297 as the corners, while "ビュー/A" gives V and the view name, quoted from
                    ' LT2002 upward. Unknown labels send an empty answer.
                    Case 8 '印刷領域
                        If ScrCode <> 1 Then
                            sSepw = Split(CADText, "/")
                            Select Case sSepw(0)
                                Case STR_SCREEN
                                    CADText = "D"
                                Case STR_OBJECT
                                    CADText = "E"
                                Case STR_DESIGN, STR_LAYOUT
                                    CADText = "L"
                                Case STR_VIEW
                                    If AutoCADVersion >= LT2002 Then
                                        CADText = "V" & vbNewLine & paperflg(38) & """" & sSepw(1) & """"
                                    Else
                                        CADText = "V" & vbNewLine & paperflg(38) & sSepw(1)
                                    End If
                                Case STR_WINDOW
                                    CADText = "W" & vbNewLine & paperflg(36) & sSepw(1) & vbNewLine & paperflg(37) & sSepw(2)
                                Case Else
                                    CADText = ""
                            End Select
                            sbScript.Append(paperflg(8) & CADText & vbNewLine)
                        End If

                    ' paperflg(21) asks whether to plot with plot styles. "None" or "---" answers
                    ' N and "." for the table name; any other value answers Y followed by that
                    ' table name.
                    Case 11  'スタイルテーブル
                        If ScrCode <> 1 Then
                            sbScript.Append(paperflg(21))
                            If CADText = STR_NONE OrElse CADText = "---" Then
                                CADText = "N" & vbNewLine & paperflg(11) & "."
                            Else
                                CADText = "Y" & vbNewLine & paperflg(11) & CADText
                            End If

                            sbScript.Append(CADText & vbNewLine)
                        End If

                    Case 13 'ペーパー空間の設定、シェーディング印刷の設定
                        If ScrCode <> 1 Then
                            ' A value containing "|" carries three paper-space answers instead of
                            ' a shading choice. Otherwise the value is a shading setting split on
                            ' "/".
                            If CADText.IndexOf("|") >= 0 Then

                                ReDim slashCut(2)

                                jj = 0
                                ' These question comments are written only when FileSave is True,
                                ' the same rule the emptied paperflg follows.
                                If FileSave = True Then
                                    slashCut(0) = ";印刷尺度を使用して線の太さを尺度変更しますか? [はい(Y)/いいえ(N)]" & vbNewLine
                                    slashCut(1) = ";ペーパー空間を最初に印刷しますか? [はい(Y)/いいえ(N)]" & vbNewLine
                                    slashCut(2) = ";ペーパー空間のオブジェクトを隠線処理しますか? [はい(Y)/いいえ(N)]" & vbNewLine
                                Else
                                    slashCut(0) = ""
                                    slashCut(1) = ""
                                    slashCut(2) = ""
                                End If

                                '設定を(|)で分けて3つの配列にしている
                                sSepw2 = Split(CADText, "|")

                                CADText = ""

                                '各設定の質問を追加し、回答を付ける
                                For Each Args In New String() {sSepw2(1), sSepw2(2), sSepw2(0)}
                                    CADText &= slashCut(jj)
                                    ' The parts are asked in the order 1, 2, 0. A part ending in る
                                    ' answers Y, except for the second question (jj = 1), where る
                                    ' answers N. Example: parts {"xする", "yしない", "zする"} give N
                                    ' (from part 1), N (from part 2, inverted) and Y (from part
                                    ' 0).
                                    If jj = 1 Then
                                        If Right(Args, 1) = "る" Then
                                            CADText = CADText & "N" & vbNewLine
                                        Else
                                            CADText = CADText & "Y" & vbNewLine
                                        End If
                                    Else
                                        If Right(Args, 1) = "る" Then
                                            CADText = CADText & "Y" & vbNewLine
                                        Else
                                            CADText = CADText & "N" & vbNewLine
                                        End If
                                    End If
                                    jj += 1
                                Next
                                ' The paper-space answers are followed by N for plot to file.
                                sbScript.Append(CADText & paperflg(14) & "N" & vbNewLine)
                            Else
                                sbScript.Append(paperflg(13))
                                sSepw2 = Split(CADText, "/")

                                ' From LT2004 the shading prompt takes one letter per label: はい
                                ' and 隠線処理 both give H, and いいえ and 表示どおり both give A. Below
                                ' LT2004 the whole field is compared to はい or いいえ and gives Y or
                                ' N.
                                If AutoCADVersion >= LT2004 Then
                                    Select Case sSepw2(0)
                                        Case STR_YES, STR_SHADOW
                                            CADText = "H"
                                        Case STR_NO, STR_DOHRI
                                            CADText = "A"
                                        Case STR_WIRE
                                            CADText = "W"
                                        Case STR_RENDERING
                                            'レンダリングならシェーディング印刷の品質を選択できるようにする
                                            If AutoCADVersion >= AD2004 Then
                                                ' Rendering answers R, then N for plot to file, then
                                                ' Q at the combined save-or-quality prompt so that
                                                ' the quality prompt follows. Example: "レンダリング/標準"
                                                ' adds N as the quality. Without a second part,
                                                ' neither the quality question nor an answer is
                                                ' added after Q.
                                                CADText = "R" & vbNewLine & paperflg(14) & "N" & vbNewLine & paperflg(22) & "Q" & vbNewLine

                                                If sSepw2.GetUpperBound(0) > 0 Then

                                                    CADText &= paperflg(23)
                                                    Select Case sSepw2(1)
                                                        Case "ドラフト"
                                                            CADText &= "D"
                                                        Case "プレビュー"
                                                            CADText &= "P"
                                                        Case "標準"
                                                            CADText &= "N"
                                                        Case "プレゼンテーション"
                                                            CADText &= "R"
                                                        Case "最高品質"
                                                            CADText &= "M"
                                                        Case Else
                                                            CADText &= ""

                                                    End Select
                                                Else

                                                    CADText &= ""

                                                End If
                                            Else
                                                CADText = ""
                                                ' Below AD2004, rendering sends an empty answer.
                                                ' Clearing sSepw2(0) makes the step below add the
                                                ' plot-to-file N that the rendering branch would
                                                ' otherwise have supplied.
                                                sSepw2(0) = ""
                                            End If
                                        Case Else
                                            CADText = ""
                                    End Select
                                Else
                                    If CADText = STR_YES Then
                                        CADText = "Y"
                                    ElseIf CADText = STR_NO Then
                                        CADText = "N"
                                    Else
                                        CADText = ""
                                    End If

                                End If
                                ' The rendering path has already answered plot to file, so only
                                ' its line break is added. Every other choice gets the break plus
                                ' N for plot to file.
                                If sSepw2(0) = STR_RENDERING Then
                                    sbScript.Append(CADText & vbNewLine)
                                Else
                                    sbScript.Append(CADText & vbNewLine & paperflg(14) & "N" & vbNewLine)
                                End If

                            End If
                        End If

                    Case 14 'ページ設定の変更保存、印刷後の保存
                        If ScrCode <> 1 Then
                            ' Field 14 here: はい or はい(印刷しない) answers Y to saving page setup
                            ' changes, いいえ answers N, and other values leave the question
                            ' unanswered. Short-mode rows skip this question entirely.
                            sbScript.Append(paperflg(15))
                            Select Case CADText
                                Case STR_YES, "はい(印刷しない)"
                                    sbScript.Append("Y" & vbNewLine)
                                Case STR_NO
                                    sbScript.Append("N" & vbNewLine)
                            End Select
                        End If

                        ' paperflg(16) asks whether to go on with the plot. Each branch below
                        ' begins its answer with Y, or with N for はい(印刷しない), so that choice saves
                        ' without plotting.
                        sbScript.Append(paperflg(16))

                        ' はい saves the drawing and いいえ discards its changes. A writable DWG is
                        ' saved with SAVEAS in year Reses only when AutoCADVersion falls in the
                        ' range listed for that year; otherwise it is closed with N to the discard
                        ' question. A read-only file always has its changes discarded.
                        Select Case CADText
                            Case STR_YES
                                If ReadOnlyFlg = False Then
                                    If SepFExt = ".dwg" Then
                                        Select Case Reses
                                            Case "2000"
                                                Select Case AutoCADVersion
                                                    ' Case A To B matches every value numerically
                                                    ' between the two constants, so these ranges depend
                                                    ' on how the version constants are numbered. The
                                                    ' SAVEAS sequence answers the format with Reses,
                                                    ' takes the default name with a bare line break,
                                                    ' answers Y to replace the existing file, and then
                                                    ' closes.
                                                    Case LT2004 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2004"
                                                Select Case AutoCADVersion
                                                    Case LT2007 To LT2021, AD2007 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2007"
                                                Select Case AutoCADVersion
                                                    Case LT2010 To LT2021, AD2010 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2010"
                                                Select Case AutoCADVersion
                                                    Case LT2013 To LT2021, AD2013 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2013"
                                                Select Case AutoCADVersion
                                                    Case LT2016 To LT2021, AD2016 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2016"
                                                Select Case AutoCADVersion
                                                    Case LT2019 To LT2021, AD2019 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select

                                            ' Reses values without a case here, "2019" among them,
                                            ' take the close-without-SAVEAS path.
                                            Case Else
                                                '保存せずにCloseを実行
                                                CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                        End Select
                                    Else  'DXFだったら
                                        ' DXF rows send CLOSE and N, then DXF as the format, V,
                                        ' the year and a bare line break for precision, then Y to
                                        ' replace. The same sequence is used for every
                                        ' AutoCADVersion.
                                        CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & "N" & vbNewLine & paperflg(28) & "DXF" & vbNewLine & paperflg(31) & paperflg(32) & "V" & vbNewLine & paperflg(35) & Reses & vbNewLine & paperflg(32) & vbNewLine & vbNewLine & paperflg(29) & "Y" & vbNewLine
                                    End If
                                Else  '読み取り専用なら変更を破棄して閉じる
                                    CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "Y" & vbNewLine
                                End If

                            Case STR_NO

                                ' いいえ closes with Y to discard changes, whether or not the file is
                                ' read-only.
                                CADText = "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "Y" & vbNewLine

                            ' はい(印刷しない) repeats the はい branch with N as the first answer, so the
                            ' drawing is saved or closed without being plotted.
                            Case "はい(印刷しない)"
                                If ReadOnlyFlg = False Then
                                    If SepFExt = ".dwg" Then

                                        Select Case Reses
                                            Case "2000"
                                                Select Case AutoCADVersion
                                                    Case LT2004 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2004"
                                                Select Case AutoCADVersion
                                                    Case LT2007 To LT2021, AD2007 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2007"
                                                Select Case AutoCADVersion
                                                    Case LT2010 To LT2021, AD2010 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2010"
                                                Select Case AutoCADVersion
                                                    Case LT2013 To LT2021, AD2013 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2013"
                                                Select Case AutoCADVersion
                                                    Case LT2016 To LT2021, AD2016 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select
                                            Case "2016"
                                                Select Case AutoCADVersion
                                                    Case LT2019 To LT2021, AD2019 To AD2021
                                                        '図面名を入力し、保存してからCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(26) & "SAVEAS" & vbNewLine & paperflg(28) & Reses & vbNewLine & paperflg(33) & vbNewLine & paperflg(29) & "Y" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine
                                                    Case Else
                                                        '保存せずにCloseを実行
                                                        CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                                End Select

                                            Case Else
                                                '保存せずにCloseを実行
                                                CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "N" & vbNewLine
                                        End Select
                                    Else  'DXFだったら
                                        CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & "N" & vbNewLine & paperflg(28) & "DXF" & vbNewLine & paperflg(31) & paperflg(32) & "V" & vbNewLine & paperflg(35) & Reses & vbNewLine & paperflg(32) & vbNewLine & vbNewLine & paperflg(29) & "Y" & vbNewLine
                                    End If

                                Else  '読み取り専用なら変更を破棄して閉じる
                                    CADText = "N" & vbNewLine & paperflg(27) & "CLOSE" & vbNewLine & paperflg(30) & "Y" & vbNewLine
                                End If
                        End Select

                        sbScript.Append(CADText)

                        Select Case AutoCADVersion
                            Case LT2006, AD2006
                                If SP = False Then
                                    sbScript.Append(vbNewLine)
                                End If
                        End Select
                        Exit For

                End Select
                iCnt = iCnt + 1
            Next
        Next

        If IsNothing(RadOnlyFiles) = False Then
            ReadO = Nothing
            Dim C As Integer = 1
            For Each CADText In RadOnlyFiles
                If C > 10 Then
                    ReadO &= "その他..." & vbNewLine
                    Exit For
                End If
                ShortListName(CADText, CADText)
                ReadO = ReadO & "'" & CADText & "'" & vbNewLine
                C = C + 1
            Next
            If MessageBox.Show(ReadO & vbNewLine & "上記のファイルは編集中または読み取り専用ファイルです。　　　" & vbNewLine & "読み取り専用で実行しますか？", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Return "Error 3"
            End If
        End If

        ' Drops the final line break of the last drawing. With no rows sbScript is empty and the
        ' removal index is negative, so at least one row is required.
        sbScript.Remove(sbScript.Length - Len(vbNewLine), Len(vbNewLine))

        ' A plot stamp is set up only for PrintStampGo 1 or 2 and for versions from LT2002 up. Its
        ' commands go before the first drawing, and the PlotStamp flag makes StartUPText switch
        ' the stamp off again before the final CLOSE or QUIT.
        If (PrintStampGo = 1 Or PrintStampGo = 2) And AutoCADVersion >= LT2002 Then
            sbScript.Insert(0, PlotStampAction(True))
            reg = StartUPText(sbScript.ToString, CADQuit, 0, AutoCADVersion, True)
        Else
            ' What_Scr 0 means StartUPText adds no notice block here either.
            reg = StartUPText(sbScript.ToString, CADQuit, 0, AutoCADVersion, False)
        End If

        PrintScript = reg
    End Function
    ''' <summary>
    ''' Returns the PLOTSTAMP command with its answers read from the ScriptSetting registry values.
    ''' With False, it returns only the lines that switch the stamp off. Every answer ends with a
    ''' line break so that it fills exactly one prompt. After F come seven Y/N answers, one for each
    ''' of PrintStampField0 to PrintStampField6 in order.
    ''' </summary>
    Private Function PlotStampAction(ByVal StampAction As Boolean) As String
        Dim PrintSS As New Text.StringBuilder
        If StampAction = True Then
            PrintSS.Append("PLOTSTAMP" & vbNewLine & "ON" & vbNewLine & "F" & vbNewLine)
            ' Each flag compares the stored string to True, so "True" gives Y and "False" gives N.
            ' A missing value takes the default written in the call, which differs per field:
            ' fields 0, 2, 4 and 9 default to True, the rest to False.
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField0", "True") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField1", "False") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField2", "True") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField3", "False") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField4", "True") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField5", "False") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField6", "False") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            ' LOC chooses the corner: 左上 gives TL, 右上 TR, 左下 BL and 右下 BR, and anything else gives
            ' an empty answer that takes the default. The orientation follows: 水平 gives H and 垂直
            ' gives V.
            PrintSS.Append("LOC" & vbNewLine)
            Select Case GetSetting(Application.ProductName, "ScriptSetting", "PrintStampPosition", "")
                Case "左上"
                    PrintSS.Append("TL" & vbNewLine)
                Case "右上"
                    PrintSS.Append("TR" & vbNewLine)
                Case "左下"
                    PrintSS.Append("BL" & vbNewLine)
                Case "右下"
                    PrintSS.Append("BR" & vbNewLine)
                Case Else
                    PrintSS.Append(vbNewLine)
            End Select
            Select Case GetSetting(Application.ProductName, "ScriptSetting", "PrintStampCourse", "")
                Case "水平"
                    PrintSS.Append("H" & vbNewLine)
                Case "垂直"
                    PrintSS.Append("V" & vbNewLine)
                Case Else
                    PrintSS.Append(vbNewLine)
            End Select
            ' PrintStampField7 answers the question after the orientation. The offset follows as
            ' "X,Y", which is "2,2" when neither value is stored.
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField7", "False") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            PrintSS.Append(GetSetting(Application.ProductName, "ScriptSetting", "PrintStampOffsetX", "2") & ",")
            PrintSS.Append(GetSetting(Application.ProductName, "ScriptSetting", "PrintStampOffsetY", "2") & vbNewLine)
            ' PrintStampTerritory1 stored as "True" answers A; any other or missing value answers
            ' B.
            Select Case GetSetting(Application.ProductName, "ScriptSetting", "PrintStampTerritory1", "")
                Case "True"
                    PrintSS.Append("A" & vbNewLine)
                Case Else
                    PrintSS.Append("B" & vbNewLine)
            End Select
            ' T is followed by the font name and height taken straight from the settings. When
            ' these are missing, the empty answers take the defaults.
            PrintSS.Append("T" & vbNewLine)
            PrintSS.Append(GetSetting(Application.ProductName, "ScriptSetting", "PrintStampFontName", "") & vbNewLine)
            PrintSS.Append(GetSetting(Application.ProductName, "ScriptSetting", "PrintStampFontHeight", "") & vbNewLine)
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField8", "False") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If
            ' UN sets the units: the STR_INCH label gives I, ミリメートル gives M and ピクセル gives P. The
            ' millimetre label here is ミリメートル, not the STR_MILLIMETER label used for paper units.
            PrintSS.Append("UN" & vbNewLine)
            Select Case GetSetting(Application.ProductName, "ScriptSetting", "PrintStampUnit", "")
                Case STR_INCH
                    PrintSS.Append("I" & vbNewLine)
                Case "ミリメートル"
                    PrintSS.Append("M" & vbNewLine)
                Case "ピクセル"
                    PrintSS.Append("P" & vbNewLine)
                Case Else
                    PrintSS.Append(vbNewLine)
            End Select
            PrintSS.Append("L" & vbNewLine)
            If GetSetting(Application.ProductName, "ScriptSetting", "PrintStampField9", "True") = True Then
                PrintSS.Append("Y" & vbNewLine)
            Else
                PrintSS.Append("N" & vbNewLine)
            End If

            ' This blank line plus the one appended after the If close the ON branch with two
            ' empty answers. The OF branch gets one.
            PrintSS.Append(vbNewLine)
        Else
            PrintSS.Append("PLOTSTAMP" & vbNewLine & "OF" & vbNewLine)
        End If
        PrintSS.Append(vbNewLine)
        PlotStampAction = PrintSS.ToString
    End Function
    ''' <summary>
    ''' サイズ計測
    ''' </summary>
    ''' <param name="SCRSetting">選択されたファイルパスの配列</param>
    ''' <param name="AutoCADVersion">AutoCADのバージョンによる分岐用</param>
    ''' <param name="CADQuit">スクリプト実行後CADを閉じるかどうか</param>
    ''' <param name="FileSave">ファイルに保存するのかどうか</param>
    ''' <returns>実行用スクリプト(テキスト)</returns>
    ''' <remarks></remarks>
    Public Function FileSizeScript(ByVal SCRSetting() As String, Optional ByVal AutoCADVersion As Integer = 0, Optional ByVal CADQuit As Boolean = False, Optional ByVal FileSave As Boolean = False) As String

        ' Builds a script that opens each drawing, purges the chosen kinds of unused items,
        ' optionally deletes layouts, and saves the drawing into the destination folder in the
        ' mode's format. A row holds mode, path, destination folder, purge items and layout
        ' deletion. The checks and error returns follow DataChengeScript.
        Dim ScrCode As Integer
        Dim iCnt As Integer
        Dim PathSplit() As String = Nothing
        Dim sCut() As String
        Dim CADText As String = ""
        Dim SepFExt As String = ""
        Dim FolderPath As String = ""
        ' Additinal starts as Nothing, which string concatenation treats as empty text.
        Dim Additinal As String = Nothing
        Dim Resb As String = ""
        Dim spl() As String
        Dim Sepone As String = ""
        Dim SepBlkF As String = ""
        Dim ReadO As String
        Dim RadOnlyFiles() As String = Nothing
        Dim RadOnlyFilesCunt As Integer = 0
        For Each Sepone In SCRSetting
            sCut = Split(Sepone, STR_CMD_SEPARATOR)

            iCnt = 0

            For Each SepBlkF In sCut  '実行モード、フォルダパス、保存先、清掃項目、レイアウト削除の順
                CADText = SepBlkF
                Select Case iCnt
                    Case 0  '実行モード
                        ScrCode = CInt(CADText)
                        Select Case ScrCode
                            Case DWG2000, DWG2000L
                                '何もしない
                            Case DWG2004, DWG2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                            Case DWG2007, DWG2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2010, DWG2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2013, DWG2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2016, DWG2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2019, DWG2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If

                            Case DXF2000, DXF2000L
                                '何もしない
                            Case DXF2004, DXF2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                            Case DXF2007, DXF2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2010, DXF2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2013, DXF2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2016, DXF2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2019, DXF2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If

                        End Select
                        If ScrCode < DXF2000 Then        'DWGのScript
                            SepFExt = ".dwg"            '拡張子分ける
                        Else
                            SepFExt = ".dxf"            'DXFのScript
                        End If

                    Case 1  'フォルダパス
                        If System.IO.File.Exists(CADText & SepFExt) = False And FileSave = False Then
                            Return "Error 2"
                        End If
                        PathSplit = Split(CADText, "\")

                        '[OPEN]を記録
                        Additinal = Additinal & STR_OPEN & vbNewLine & """" & CADText & SepFExt & """" & vbNewLine

                        ' Same probe, read-only listing and Y answer as in DataChengeScript.
                        Dim ofn As New System.IO.FileInfo(CADText & SepFExt)
                        Dim ReadOnlychk As Boolean = False
                        If ScriptFileSaveflg = False Then
                            Dim st_f As System.IO.FileStream = Nothing
                            Try  '読み取り専用チェックも兼ねる
                                st_f = ofn.Open(System.IO.FileMode.Open)
                            Catch ex As Exception '読み取り専用( 例外 )
                                ReadOnlychk = True
                            Finally
                                If Not IsNothing(st_f) Then st_f.Close()
                            End Try
                        End If
                        If GetSetting(Application.ProductName, "ScriptSetting", "ReadOnlyDlg", "True") = True Then
                            If ReadOnlychk = True Then
                                Dim bListed As Boolean = False
                                If IsNothing(RadOnlyFiles) = False Then
                                    For Each ReadO In RadOnlyFiles
                                        If ReadO = ofn.FullName Then
                                            bListed = True                           '既に読み取り専用とわかっているとき
                                            Exit For
                                        End If
                                    Next
                                End If
                                If bListed = False Then
                                    ReDim Preserve RadOnlyFiles(RadOnlyFilesCunt)
                                    RadOnlyFiles(RadOnlyFilesCunt) = ofn.FullName
                                    RadOnlyFilesCunt = RadOnlyFilesCunt + 1
                                End If
                            End If
                        End If
                        If ReadOnlychk = True OrElse (ofn.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                            Additinal = Additinal & "Y" & vbNewLine  '大文字でないとダメ
                        End If
                    Case 2   '保存先
                        FolderPath = CADText
                    Case 3   '清掃項目
                        Resb = ""

                        ' The full list of item names in the field means everything, answered with
                        ' a single PURGE A. Otherwise each item found adds its own PURGE with the
                        ' item letter, * for all names, and N. Example: "ブロック・画層" gives PURGE B
                        ' followed by PURGE LA.
                        If InStr(CADText, "ブロック・寸法・画層・線種・印刷・シェイプ・文字・マルチライン") > 0 Then
                            Resb = "PURGE" & vbNewLine & "A" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                        Else
                            If InStr(CADText, "ブロック") > 0 Then
                                Resb = "PURGE" & vbNewLine & "B" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                            End If
                            If InStr(CADText, "寸法") > 0 Then
                                Resb = Resb & "PURGE" & vbNewLine & "D" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                            End If
                            If InStr(CADText, "画層") > 0 Then
                                Resb = Resb & "PURGE" & vbNewLine & "LA" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                            End If
                            If InStr(CADText, "線種") > 0 Then
                                Resb = Resb & "PURGE" & vbNewLine & "LT" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                            End If
                            ' InStr tests for substrings, so 印刷 or 文字 anywhere in the field adds
                            ' that purge, even when it appears inside another item's name.
                            If InStr(CADText, "印刷") > 0 Then
                                Resb = Resb & "PURGE" & vbNewLine & "P" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                            End If
                            If InStr(CADText, "シェイプ") > 0 Then
                                Resb = Resb & "PURGE" & vbNewLine & "SH" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                            End If
                            If InStr(CADText, "文字") > 0 Then
                                Resb = Resb & "PURGE" & vbNewLine & "ST" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                            End If
                            If InStr(CADText, "マルチライン") > 0 Then
                                Resb = Resb & "PURGE" & vbNewLine & "M" & vbNewLine & "*" & vbNewLine & "N" & vbNewLine
                            End If
                        End If

                        Additinal = Additinal & Resb
                    Case 4    'レイアウトを削除するかどうか
                        ' "しない" deletes nothing. Any other value is split on "・", and its second
                        ' part counts how many LAYOUT D commands are written, each followed by an
                        ' empty answer. Example: "x・2" writes two. CInt raises an error on a
                        ' non-numeric count, and a count of 0 or less adds none.
                        Select Case CADText
                            Case "しない"      '削除しない場合
                                Resb = ""
                            Case Else
                                Resb = ""
                                spl = Split(CADText, "・")
                                For i As Integer = 1 To CInt(spl(1))
                                    Resb = Resb & "LAYOUT" & vbNewLine & "D" & vbNewLine & vbNewLine
                                Next
                        End Select

                        Resb = Resb & "SAVEAS" & vbNewLine
                        ' Format answers: DWG modes give the year, and DXF modes give DXF, V, the
                        ' year and an empty answer for precision. The output name is the source's
                        ' last path segment placed in the destination folder.
                        Select Case ScrCode
                            Case DWG2000, DWG2000L
                                Resb = Resb & "2000" & vbNewLine
                            Case DWG2004, DWG2004L
                                Resb = Resb & "2004" & vbNewLine
                            Case DWG2007, DWG2007L
                                Resb = Resb & "2007" & vbNewLine
                            Case DWG2010, DWG2010L
                                Resb = Resb & "2010" & vbNewLine
                            Case DWG2013, DWG2013L
                                Resb = Resb & "2013" & vbNewLine
                            Case DWG2016, DWG2016L
                                Resb = Resb & "2016" & vbNewLine
                            Case DWG2019, DWG2019L
                                Resb = Resb & "2019" & vbNewLine
                            Case DXF2000, DXF2000L
                                Resb = Resb & "DXF" & vbNewLine & "V" & vbNewLine & "2000" & vbNewLine & vbNewLine
                            Case DXF2004, DXF2004L
                                Resb = Resb & "DXF" & vbNewLine & "V" & vbNewLine & "2004" & vbNewLine & vbNewLine
                            Case DXF2007, DXF2007L
                                Resb = Resb & "DXF" & vbNewLine & "V" & vbNewLine & "2007" & vbNewLine & vbNewLine
                            Case DXF2010, DXF2010L
                                Resb = Resb & "DXF" & vbNewLine & "V" & vbNewLine & "2010" & vbNewLine & vbNewLine
                            Case DXF2013, DXF2013L
                                Resb = Resb & "DXF" & vbNewLine & "V" & vbNewLine & "2013" & vbNewLine & vbNewLine
                            Case DXF2016, DXF2016L
                                Resb = Resb & "DXF" & vbNewLine & "V" & vbNewLine & "2016" & vbNewLine & vbNewLine
                            Case DXF2019, DXF2019L
                                Resb = Resb & "DXF" & vbNewLine & "V" & vbNewLine & "2019" & vbNewLine & vbNewLine
                        End Select

                        Additinal = Additinal & Resb & """" & FolderPath & "\" & PathSplit(UBound(PathSplit)) & """" & vbNewLine & "CLOSE" & vbNewLine

                        Select Case AutoCADVersion    '文末に空白ラインが必要なバージョンなら
                            Case LT2006, AD2006
                                If SP = False Then
                                    Additinal = Additinal & vbNewLine
                                End If
                        End Select

                        Exit For
                End Select
                iCnt = iCnt + 1
            Next

        Next

        If IsNothing(RadOnlyFiles) = False Then
            ReadO = Nothing
            Dim C As Integer = 1
            For Each CADText In RadOnlyFiles
                If C > 10 Then
                    ReadO &= "その他..." & vbNewLine
                    Exit For
                End If
                ShortListName(CADText, CADText)
                ReadO = ReadO & "'" & CADText & "'" & vbNewLine
                C = C + 1
            Next
            If MessageBox.Show(ReadO & vbNewLine & "上記のファイルは編集中または読み取り専用ファイルです。　　　" & vbNewLine & "読み取り専用で実行しますか？", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Return "Error 3"
            End If
        End If

        ' What_Scr 2 adds the notice block when CADQuit is False.
        Additinal = StartUPText(Additinal, CADQuit, 2, AutoCADVersion)


        FileSizeScript = Additinal
    End Function
    ''' <summary>
    ''' 連番つけ
    ''' </summary>
    ''' <param name="SCRSetting">選択されたファイルパスの配列</param>
    ''' <param name="AutoCADVersion">AutoCADのバージョンによる分岐用</param>
    ''' <param name="CADQuit">スクリプト実行後CADを閉じるかどうか</param>
    ''' <param name="FileSave">ファイルに保存するのかどうか</param>
    ''' <returns>実行用スクリプト(テキスト)</returns>
    ''' <remarks></remarks>
    Public Function IncrTextScript(ByVal SCRSetting() As String, Optional ByVal AutoCADVersion As Integer = 0, Optional ByVal CADQuit As Boolean = False, Optional ByVal FileSave As Boolean = False) As String

        ' Builds a script that opens each drawing, optionally erases at a point, writes a TEXT or
        ' MTEXT entry whose number grows by one per drawing, and saves into the destination
        ' folder. A row holds mode, path, destination, text type, erase flag, position, numbered
        ' text, style, justification and size settings, read in that order because later fields
        ' use earlier ones. The checks and error returns follow DataChengeScript.
        Dim ScrCode As Integer
        Dim iCnt As Integer
        Dim sCut() As String
        Dim ini As String = Nothing
        Dim CADText As String = ""
        Dim SepFExt As String = ""
        Dim Additinal As String = Nothing
        Dim spl() As String = Nothing
        Dim sepw() As String
        Dim sepw2() As String
        Dim PosSep() As String = Nothing
        Dim Sepone As String = ""
        Dim SepBlkF As String = ""
        Dim SepFolderPath As String = ""
        Dim Reses2 As String = Nothing
        Dim Reses3 As String = Nothing
        Dim Reses4 As String = ""
        ' OnOff, EndNum, zeronum and start_Num live outside the row loop, so numbering runs across
        ' all drawings of one call. The first numeric value starts the count, and its digit count
        ' fixes the zero padding.
        Dim OnOff As Boolean = False
        Dim EndNum As Boolean = False
        Dim TextOn As Boolean = False
        Dim zeronum As Integer = 1
        Dim start_Num As Long
        Dim ReadOnlychk As Boolean
        Dim ReadO As String = ""
        Dim RadOnlyFiles() As String = Nothing
        Dim RadOnlyFilesCunt As Integer = 0
        Dim LineOm As Boolean
        Dim Line2Om As Boolean

        For Each Sepone In SCRSetting
            sCut = Split(Sepone, STR_CMD_SEPARATOR)

            iCnt = 0
            ' LineOm and Line2Om are reset for each row. LineOm, set by field 4, decides whether
            ' field 5 writes ERASE.
            LineOm = False
            Line2Om = False

            For Each SepBlkF In sCut
                CADText = SepBlkF
                Select Case iCnt
                    Case 0  '実行モード
                        ScrCode = CInt(CADText)
                        Select Case ScrCode
                            Case DWG2000, DWG2000L
                                '何もしない
                            Case DWG2004, DWG2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                            Case DWG2007, DWG2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2010, DWG2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2013, DWG2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2016, DWG2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DWG2019, DWG2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If

                            Case DXF2000, DXF2000L
                                '何もしない
                            Case DXF2004, DXF2004L
                                If AutoCADVersion <= LT2002 Then         'ObjectARXは2000から
                                    If FileSave = False Then
                                        Return "Error 1"
                                    End If
                                End If
                            Case DXF2007, DXF2007L
                                '2001～2004(2003~2004はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2006 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2010, DXF2010L
                                '2005～2008(26~2008はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2009 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2013, DXF2013L
                                '2009～2012(29~2012はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2012 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2016, DXF2016L
                                '2013～2015(32~2015はハジキ)はFishのままならScript不可
                                If (AutoCADVersion <= LT2015 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015)) And FileSave = False Then
                                    Return "Error 1"
                                End If
                            Case DXF2019, DXF2019L
                                '2016～（35~2019以降はハジキ)はFishのままならScript不可 以降いつハジキが必要になるかこの時点ではわからない。その時は35を書き換える
                                If (AutoCADVersion <= LT2018 OrElse (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018)) And FileSave = False Then
                                    Return "Error 1"
                                End If

                        End Select
                        If ScrCode < DXF2000 Then        'DWGのScript
                            SepFExt = ".dwg"            '拡張子分ける
                        Else
                            SepFExt = ".dxf"            'DXFのScript
                        End If

                    Case 1  'フォルダパス
                        If System.IO.File.Exists(CADText & SepFExt) = False And FileSave = False Then
                            Return "Error 2"
                        End If
                        spl = Split(CADText, "\")
                        '[OPEN]を記録
                        Additinal = Additinal & STR_OPEN & vbNewLine & """" & CADText & SepFExt & """" & vbNewLine
                        '読み取り専用で保存されたファイルの対応用追加
                        Dim ofn As New System.IO.FileInfo(CADText & SepFExt)
                        ' Same probe, read-only listing and Y answer as in DataChengeScript.
                        ' ReadOnlychk is declared outside the loop, so it is cleared here for each
                        ' row.
                        ReadOnlychk = False
                        If ScriptFileSaveflg = False Then
                            Dim st_f As System.IO.FileStream = Nothing
                            Try  '読み取り専用チェックも兼ねる
                                st_f = ofn.Open(System.IO.FileMode.Open)
                            Catch ex As Exception '読み取り専用( 例外 )
                                ReadOnlychk = True
                            Finally
                                If Not IsNothing(st_f) Then st_f.Close()
                            End Try
                        End If
                        If GetSetting(Application.ProductName, "ScriptSetting", "ReadOnlyDlg", "True") = True Then
                            If ReadOnlychk = True Then
                                Dim bListed As Boolean = False
                                If IsNothing(RadOnlyFiles) = False Then
                                    For Each ReadO In RadOnlyFiles
                                        If ReadO = ofn.FullName Then
                                            bListed = True                           '既に読み取り専用とわかっているとき
                                            Exit For
                                        End If
                                    Next
                                End If
                                If bListed = False Then
                                    ReDim Preserve RadOnlyFiles(RadOnlyFilesCunt)
                                    RadOnlyFiles(RadOnlyFilesCunt) = ofn.FullName
                                    RadOnlyFilesCunt = RadOnlyFilesCunt + 1
                                End If
                            End If
                        End If
                        If ReadOnlychk = True OrElse (ofn.Attributes And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                            Additinal = Additinal & "Y" & vbNewLine  '大文字でないとダメ
                        End If
                    Case 2 '保存先
                        SepFolderPath = CADText
                    ' TEXT or MTEXT is chosen here. Field 9 later checks the first letter of
                    ' Reses4 to pick the answer sequence, and MTEXT starts with M.
                    Case 3       'テキストタイプ
                        Reses4 = ""
                        If CADText = "テキスト" Then
                            Reses4 = "TEXT" & vbNewLine
                            TextOn = True
                        Else
                            Reses4 = "MTEXT" & vbNewLine
                            TextOn = False
                        End If
                    Case 4    '消去の有無
                        If CADText = "する" Then
                            LineOm = True
                        End If
                    Case 5         '位置(消去範囲)
                        PosSep = Split(CADText, "・")
                        If LineOm = True Then
                            ' ERASE takes the point x1,y1 from field 5 twice, followed by a blank
                            ' line to end the selection. Field 5 needs two parts split on "・"
                            ' here, and four for the text step in field 9.
                            Additinal = Additinal & "ERASE" & vbNewLine & PosSep(0) & "," & PosSep(1) & vbNewLine & PosSep(0) & "," & PosSep(1) & vbNewLine & vbNewLine
                        End If
                    Case 6      '連番値
                        ' Field 6 is "prefix・number・suffix" and must have all three parts, since
                        ' num(2) is read.
                        Dim num() As String = Split(CADText, "・")
                        ' Once an empty number has been met, every later drawing gets no number.
                        If EndNum = True Then
                            num(1) = ""
                        Else
                            ' Later rows ignore their own number and take the previous number plus
                            ' 1, keeping the width. Example: a first row "No.・007・" gives
                            ' "No.007", and the next rows give "No.008" and "No.009". After 999
                            ' the width grows to "1000".
                            If OnOff = True Then
                                start_Num += 1L
                                num(1) = Format(start_Num, StrDup(zeronum, "0"))
                            ElseIf IsNumeric(num(1)) = True Then
                                zeronum = num(1).Length
                                start_Num = CLng(num(1))

                                num(1) = Format(start_Num, StrDup(zeronum, "0"))

                                OnOff = True
                            Else
                                ' A non-numeric, non-empty number is used as written, and the next
                                ' row is checked again.
                                If num(1) = "" Then
                                    EndNum = True
                                End If
                            End If
                        End If
                        ' ini is the final text: prefix, number and suffix joined.
                        ini = num(0) & num(1) & num(2)
                    Case 7       '文字スタイル
                        If CADText <> "---" Then
                            ' S and the style name answer the style option; "---" keeps the
                            ' current style.
                            Reses3 = "S" & vbNewLine & CADText & vbNewLine
                        Else
                            Reses3 = ""
                        End If
                    Case 8    '位置合わせ
                        If CADText <> "---" Then
                            ' J and the justification code answer the justify option. 両端揃え gives A
                            ' and フィット gives F, the two that take a second point in field 9. A
                            ' label not listed leaves just J with an empty answer.
                            Reses2 = "J" & vbNewLine
                            Select Case CADText
                                Case "左上"
                                    Reses2 = Reses2 & "TL"
                                Case "上中心"
                                    Reses2 = Reses2 & "TC"
                                Case "右上"
                                    Reses2 = Reses2 & "TR"
                                Case "左中央"
                                    Reses2 = Reses2 & "ML"
                                Case "中央"
                                    Reses2 = Reses2 & "MC"
                                Case "右中央"
                                    Reses2 = Reses2 & "MR"
                                Case "左下"
                                    Reses2 = Reses2 & "BL"
                                Case "下中心"
                                    Reses2 = Reses2 & "BC"
                                Case "右下"
                                    Reses2 = Reses2 & "BR"
                                Case "両端揃え"
                                    Reses2 = Reses2 & "A"
                                    Line2Om = True
                                Case "フィット"
                                    Reses2 = Reses2 & "F"
                                    Line2Om = True
                                Case "中心"
                                    Reses2 = Reses2 & "C"
                                Case "右寄せ"
                                    Reses2 = Reses2 & "R"

                                Case Else
                                    Reses2 = Reses2 & ""
                            End Select
                            Reses2 = Reses2 & vbNewLine
                        Else
                            Reses2 = ""
                        End If
                    Case 9       '文字の高さ等
                        ' Field 9 is split on "・" into its parts. The MTEXT branch reads four of
                        ' them.
                        sepw = Split(CADText, "・")
                        If Left(Reses4, 1) = "T" Then
                            ' Reses2 is J, a line break, then the code, so character 4 is the
                            ' code's first letter. A gives two points and the text; F gives two
                            ' points, the first part and the text; the other codes give the start
                            ' point, the first two parts and the text. With no justification,
                            ' Reses2 is empty and Mid gives "", which falls to the last case.
                            Select Case Mid(Reses2, 4, 1)
                                Case "A"
                                    Reses4 = Reses4 & Reses3 &
                                    Reses2 & PosSep(0) & "," & PosSep(1) & vbNewLine &
                                    PosSep(2) & "," & PosSep(3) & vbNewLine &
                                    ini & vbNewLine

                                Case "F"
                                    Reses4 = Reses4 & Reses3 &
                                    Reses2 & PosSep(0) & "," & PosSep(1) & vbNewLine &
                                    PosSep(2) & "," & PosSep(3) & vbNewLine &
                                    sepw(0) & vbNewLine &
                                    ini & vbNewLine
                                Case Else
                                    Reses4 = Reses4 & Reses3 &
                                    Reses2 & PosSep(0) & "," & PosSep(1) & vbNewLine &
                                    sepw(0) & vbNewLine &
                                    sepw(1) & vbNewLine &
                                    ini & vbNewLine
                            End Select
                        Else
                            ' For MTEXT each part becomes an option. Part 0, such as "最小-1.5",
                            ' gives L, A and 1.5x, while any other prefix gives L, E and the
                            ' number followed by x. Part 1 gives H, part 2 gives W and part 3
                            ' gives R, each with its value. "---" skips that option.
                            If sepw(0) <> "---" Then
                                sepw2 = Split(sepw(0), "-")
                                If sepw2(0) = "最小" Then
                                    sepw(0) = "L" & vbNewLine & "A" & vbNewLine
                                Else
                                    sepw(0) = "L" & vbNewLine & "E" & vbNewLine
                                End If
                                sepw(0) = sepw(0) & sepw2(1) & "x" & vbNewLine
                            Else
                                sepw(0) = ""
                            End If
                            If sepw(1) <> "---" Then
                                sepw(1) = "H" & vbNewLine & sepw(1) & vbNewLine
                            Else
                                sepw(1) = ""
                            End If
                            If sepw(2) <> "---" Then
                                sepw(2) = "W" & vbNewLine & sepw(2) & vbNewLine
                            Else
                                sepw(2) = ""
                            End If
                            If sepw(3) <> "---" Then
                                sepw(3) = "R" & vbNewLine & sepw(3) & vbNewLine
                            Else
                                sepw(3) = ""
                            End If

                            ' Without a W option, the second corner x2,y2 closes the box before
                            ' the text. With W, the width answer is given instead and the corner
                            ' is left out. Both end with the text and two line breaks.
                            If sepw(2) = "" Then
                                Reses4 = Reses4 & PosSep(0) & "," & PosSep(1) & vbNewLine &
                                         Reses2 & Reses3 &
                                         sepw(0) & sepw(1) & sepw(3) & PosSep(2) & "," & PosSep(3) &
                                         vbNewLine &
                                         ini & vbNewLine & vbNewLine
                            Else
                                Reses4 = Reses4 & PosSep(0) & "," & PosSep(1) & vbNewLine &
                                         Reses2 & Reses3 &
                                         sepw(0) & sepw(1) & sepw(3) & sepw(2) &
                                         ini & vbNewLine & vbNewLine
                            End If

                        End If

                        ' The SAVEAS answers follow FileSizeScript: the year for DWG; DXF, V, the
                        ' year and an empty precision answer for DXF.
                        Reses4 = Reses4 & "SAVEAS" & vbNewLine
                        Select Case ScrCode
                            Case DWG2000, DWG2000L
                                Reses4 = Reses4 & "2000" & vbNewLine
                            Case DWG2004, DWG2004L
                                Reses4 = Reses4 & "2004" & vbNewLine
                            Case DWG2007, DWG2007L
                                Reses4 = Reses4 & "2007" & vbNewLine
                            Case DWG2010, DWG2010L
                                Reses4 = Reses4 & "2010" & vbNewLine
                            Case DWG2013, DWG2013L
                                Reses4 = Reses4 & "2013" & vbNewLine
                            Case DWG2016, DWG2016L
                                Reses4 = Reses4 & "2016" & vbNewLine
                            Case DWG2019, DWG2019L
                                Reses4 = Reses4 & "2019" & vbNewLine
                            Case DXF2000, DXF2000L
                                Reses4 = Reses4 & "DXF" & vbNewLine & "V" & vbNewLine & "2000" & vbNewLine & vbNewLine
                            Case DXF2004, DXF2004L
                                Reses4 = Reses4 & "DXF" & vbNewLine & "V" & vbNewLine & "2004" & vbNewLine & vbNewLine
                            Case DXF2007, DXF2007L
                                Reses4 = Reses4 & "DXF" & vbNewLine & "V" & vbNewLine & "2007" & vbNewLine & vbNewLine
                            Case DXF2010, DXF2010L
                                Reses4 = Reses4 & "DXF" & vbNewLine & "V" & vbNewLine & "2010" & vbNewLine & vbNewLine
                            Case DXF2013, DXF2013L
                                Reses4 = Reses4 & "DXF" & vbNewLine & "V" & vbNewLine & "2013" & vbNewLine & vbNewLine
                            Case DXF2016, DXF2016L
                                Reses4 = Reses4 & "DXF" & vbNewLine & "V" & vbNewLine & "2016" & vbNewLine & vbNewLine
                            Case DXF2019, DXF2019L
                                Reses4 = Reses4 & "DXF" & vbNewLine & "V" & vbNewLine & "2019" & vbNewLine & vbNewLine
                        End Select

                        ' spl holds the source path split on "\", so the output is the destination
                        ' folder plus the source's file name without extension.
                        Additinal = Additinal & Reses4 & """" & SepFolderPath & "\" & spl(UBound(spl)) & """" & vbNewLine & "CLOSE" & vbNewLine
                        Select Case AutoCADVersion    '文末に空白ラインが必要なバージョンなら
                            ' This builder tests the literal values 5 and 13 for the extra blank
                            ' line, as StartUPText does, where the other builders use LT2006 and
                            ' AD2006.
                            Case 5, 13
                                If SP = False Then
                                    Additinal = Additinal & vbNewLine
                                End If
                        End Select
                        Exit For
                End Select
                iCnt = iCnt + 1
            Next
        Next

        If IsNothing(RadOnlyFiles) = False Then
            ReadO = Nothing
            Dim C As Integer = 1
            For Each CADText In RadOnlyFiles
                If C > 10 Then
                    ReadO &= "その他..." & vbNewLine
                    Exit For
                End If
                ShortListName(CADText, CADText)
                ReadO = ReadO & "'" & CADText & "'" & vbNewLine
                C = C + 1
            Next
            If MessageBox.Show(ReadO & vbNewLine & "上記のファイルは編集中または読み取り専用ファイルです。　　　" & vbNewLine & "読み取り専用で実行しますか？", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                Return "Error 3"
            End If
        End If

        ' What_Scr 2 adds the notice block when CADQuit is False, and CADQuit True turns the last
        ' CLOSE into QUIT instead.
        Additinal = StartUPText(Additinal, CADQuit, 2, AutoCADVersion)
        IncrTextScript = Additinal
    End Function

#End Region

End Class
