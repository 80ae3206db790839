' Uses AutoCAD or AutoCAD LT, driven by generated script files, to turn listed DWG drawings into
' DXF text, then either reads page-setup, layout or view data out of that text (AutoDataCheck) or
' runs regex replacements on it and saves the drawings back to DWG (TextReplaceScript). Each list
' entry is one string split on STR_CMD_SEPARATOR whose first fields give a type code and a path
' without extension. Files are copied to a work folder, and each DWG copy adds an OPEN, SAVEAS,
' CLOSE block to one script. GoACLT starts the program with that script, and the caller polls
' bAclt, which only processExited clears, while watching for output files to move Form2's progress
' bar. The Pro flag is checked in every loop so a stop request ends the run, and the Finally
' blocks kill the launched process if it is still running.
Imports System.IO

Public Class TextReplace
    'プロパティ
    Private bAclt As Boolean = False
    ''' <summary>
    ''' One Process object serves every AutoCAD launch. GoACLT sets bAclt True once the process has
    ''' started, and processExited sets it back to False. Both public methods spin on bAclt while
    ''' the script runs, so the object and the flag must stay together as a pair.
    ''' </summary>
    Private newProcess As New Process()
    ''' <summary>
    ''' Exposed as ServicePack. It only matters when AutoCADVersion is LT2006 or AD2006: while it is
    ''' False, every generated script gets one extra empty line (an extra Enter) after each CLOSE.
    ''' </summary>
    Private SP As Boolean
    ''' <summary>
    ''' Encoding name passed to Encoding.GetEncoding for every DXF read and write in this class. The
    ''' constructor loads it from the saved settings, and EncodeSeting can replace it before a run.
    ''' </summary>
    Private EncodeString As String
    ''' <summary>
    ''' Shown after the exception text when reading or replacing DXF content throws
    ''' OutOfMemoryException. Whole files are held in memory as strings, so very large lists can hit
    ''' this.
    ''' </summary>
    Private Const MEMORY_ERROR_STRING As String = "ファイル合計が大きすぎます。実行するためのメモリーが足りません。" & vbNewLine & "リストのファイル数を少なくしてもう一度実行してください。"

    Public Sub New()
        SP = False
        ' GetSetting reads the per-user Visual Basic program settings stored under
        ' Application.ProductName. Shift-JIS is used until an EncodeSetting value has been saved
        ' there.
        EncodeString = GetSetting(Application.ProductName, "ScriptSetting", "EncodeSetting", "Shift-JIS")
    End Sub

#Region "プロパティ"
    '機能：SPが有効かどうか？
    Public Property ServicePack() As Boolean
        Get
            Return SP
        End Get
        Set(value As Boolean)
            SP = value
        End Set
    End Property
    '機能：読み書きに使うエンコード
    Public Property EncodeSeting() As String
        Get
            Return EncodeString
        End Get
        Set(value As String)
            EncodeString = value
        End Set
    End Property
#End Region

#Region "AutoDataCheck"
    '機能：一覧にするデータを内部データより取得
    '引数：フォーム
    '引数：バージョンの設定（AutoCAD[expect for LT] to AutoCAD LT)
    '　LTの場合は[　+20（2000=25,2000i=46,2002=47)]とする。
    '引数：一時フォルダ
    Public Function AutoDataCheck(ByVal fForm As Form2, ByVal sListItem() As String, _
                                  ByRef Answer() As String, ByVal Separator As String, _
                                  ByVal TempFolder As String, Optional ByVal ACLT_Pass As String = "", _
                                  Optional ByVal AutoCADVersion As Integer = Nothing, _
                                  Optional ByVal DataALL As Boolean = Nothing, _
                                  Optional ByVal WhatProgram As Integer = Nothing) As Integer
        ' Returns 0 when the chosen reader succeeds. It returns 1 as soon as a record's type code
        ' is too new for AutoCADVersion. It returns -1 on a stop request, a missing source file, a
        ' failed conversion or any exception. Answer receives one string per listed file, in list
        ' order, with its fields joined by Separator. WhatProgram 0 gives page-setup data, 1 gives
        ' layout names and 2 gives view names.
        Dim sScrFileLeadData As String = "", sFileExtension As String = "", sTempFileName As String = ""
        Dim sScrFilename As String = "", sCommandLine As String = "", sPathName As String = ""
        ' iOFLeadNum and dAStep serve the script file and the progress step. iACADFinishCheck
        ' first counts converted files in the wait loop and is later reused to hold the number of
        ' DXF entries.
        Dim sListWork As String = "", iOFLeadNum As Integer = Nothing, dAStep As Double = Nothing, iACADFinishCheck As Integer = Nothing
        Dim sSucrWork() As String = Nothing
        Dim sDFD() As String = Nothing
        Dim sDxfFilesData() As String = Nothing, sFiles() As String = Nothing, sDWGFiles() As String = Nothing
        Dim iLayoutListSTP() As Integer = Nothing
        Dim iD As Integer = Nothing, iR As Integer = Nothing, iStpWork As Integer = Nothing
        Dim sChar() As String = Nothing
        Dim sInsert As String = Nothing
        Dim sCause As String = Nothing
        Dim iFD As Integer = Nothing
        Dim iSepCounter As Integer = Nothing
        Dim SW As String = ""

        Try
            fForm.ProgressBar1.Value = 1
            ' iD counts every accepted record and iR only the DXF ones, so iD - iR is the next
            ' free slot in sDWGFiles. For the list DWG, DXF, DWG, the DWG entries go to slots 0
            ' and 1 and the DXF entry to slot 0, while all three keep their list positions 0, 1
            ' and 2 in their tags.
            iD = 0
            iR = 0

            For Each sListWork In sListItem
                ' Fields are read by position. Field 0 is the type code, field 1 the full path
                ' without extension, and field 2 a number stored in iLayoutListSTP. The Exit For
                ' after field 2 means any later fields in the record are ignored.
                sSucrWork = Split(sListWork, STR_CMD_SEPARATOR)
                iSepCounter = 0

                For Each SW In sSucrWork
                    ' DoEvents lets the form handle its stop button between fields. When Pro is
                    ' set, it is cleared before returning -1 so the next run does not start
                    ' already stopped.
                    Application.DoEvents()
                    '一時停止ボタンが押された場合は停止
                    If Pro = True Then
                        Pro = False
                        Return -1
                    End If
                    Select Case iSepCounter
                        Case 0
                            ' CInt throws on a non-numeric code. That exception lands in the outer
                            ' Catch, which shows the error and returns -1.
                            iStpWork = CInt(SW)
                            '選択されたバージョンで変換が可能ない場合
                            Select Case iStpWork
                                ' The 2000 codes, DWG or DXF, are never rejected, and neither is a
                                ' code that matches no case. For each newer code, the record is
                                ' refused with 1 when AutoCADVersion is at or below the matching
                                ' LT constant, or lies in the AD range from AD2004 up to the
                                ' matching AD constant. The first refused record ends the whole
                                ' run before any later record is copied.
                                Case DWG2000, DWG2000L
                                Case DWG2004, DWG2004L   'AC13 (R14)
                                    If AutoCADVersion <= LT2002 Then
                                        Return 1
                                    End If
                                Case DWG2007, DWG2007L   'AC14 (2000/i)
                                    If AutoCADVersion <= LT2006 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006) Then
                                        Return 1
                                    End If
                                Case DWG2010, DWG2010L   'AC1015 (2000/i/2)
                                    If AutoCADVersion <= LT2009 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009) Then
                                        Return 1
                                    End If
                                Case DWG2013, DWG2013L   'AC1018 (2004/5/6)
                                    If AutoCADVersion <= LT2012 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012) Then
                                        Return 1
                                    End If
                                Case DWG2016, DWG2016L 'AC1021 (2007/8/9)
                                    If AutoCADVersion <= LT2015 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015) Then
                                        Return 1
                                    End If
                                Case DWG2019, DWG2019L 'AC1024 (2010/11/12)
                                    If AutoCADVersion <= LT2018 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018) Then
                                        Return 1
                                    End If
                                Case DXF2000, DXF2000L
                                Case DXF2004, DXF2004L
                                    If AutoCADVersion <= LT2002 Then
                                        Return 1
                                    End If
                                Case DXF2007, DXF2007L
                                    If AutoCADVersion <= LT2006 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006) Then
                                        Return 1
                                    End If
                                Case DXF2010, DXF2010L
                                    If AutoCADVersion <= LT2009 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009) Then
                                        Return 1
                                    End If
                                Case DXF2013, DXF2013L
                                    If AutoCADVersion <= LT2012 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012) Then
                                        Return 1
                                    End If
                                Case DXF2016, DXF2016L
                                    If AutoCADVersion <= LT2015 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015) Then
                                        Return 1
                                    End If
                                Case DXF2019, DXF2019L
                                    If AutoCADVersion <= LT2018 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018) Then
                                        Return 1
                                    End If
                            End Select
                            ' The extension is chosen by one comparison with DXF2000. A code below
                            ' it is treated as DWG and anything else as DXF, so the type constants
                            ' must keep every DWG code under DXF2000.
                            If iStpWork < DXF2000 Then   'DWGファイル
                                sFileExtension = ".dwg"
                            Else                                    'DXFファイル
                                sFileExtension = ".dxf"
                            End If
                        Case 1
                            ' Mid is 1-based while LastIndexOf is 0-based, so adding 2 starts just
                            ' after the last backslash. For C:\dwg\plan the index is 6 and Mid(SW,
                            ' 8) returns plan, which becomes plan.dwg or plan.dxf.
                            sTempFileName = _
                              Mid(SW, SW.LastIndexOf("\") + 2) & sFileExtension
                            sPathName = SW

                        Case 2
                            ' A record whose source file has gone closes and disposes the progress
                            ' form before the message. The whole run then stops with -1, even
                            ' though files from earlier records may already be in TempFolder.
                            If File.Exists(sPathName & sFileExtension) = False Then
                                fForm.Close()
                                fForm.Dispose()
                                MessageBox.Show("リストのファイルが存在しないか、場所が移動されている物が含まれています。" & _
                                    vbNewLine & vbNewLine & _
                                    "それらをリストから外してもう１度実行してください。", _
                                    Application.ProductName, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                Return -1
                            End If
                            If Not Directory.Exists(TempFolder) Then
                                Directory.CreateDirectory(TempFolder)
                            End If
                            ' Copy overwrites an existing file of the same name. Entries that
                            ' share a file name but come from different folders therefore share
                            ' one temporary copy.
                            File.Copy(sPathName & sFileExtension, TempFolder & "\" & sTempFileName, True)
                            Dim FI As New FileInfo(TempFolder & "\" & sTempFileName)
                            '読み取り専用を外しておく
                            If (FI.Attributes And FileAttributes.ReadOnly) = _
                              FileAttributes.ReadOnly Then
                                ' File.Copy keeps the source's attributes, so a read-only source
                                ' gives a read-only copy. Assigning Normal replaces all the
                                ' attributes of the copy, not just the read-only bit.
                                FI.Attributes = FileAttributes.Normal
                            End If
                            ' Each DWG adds OPEN with the quoted copy path, then SAVEAS, DXF and
                            ' three empty lines, then CLOSE. In a script each empty line is sent
                            ' as an Enter, accepting the default of the prompt at that point, so
                            ' the number of empty lines fixes which prompts get answered.
                            If sFileExtension = ".dwg" Then
                                'DWGファイルがDXFに変換される
                                sScrFileLeadData = sScrFileLeadData & _
                                    "OPEN" & vbNewLine & """" & TempFolder & "\" & _
                                    sTempFileName & """" & vbNewLine & _
                                    "SAVEAS" & vbNewLine & "DXF" & vbNewLine & vbNewLine & vbNewLine & _
                                    "CLOSE" & vbNewLine

                                'AC14 (2000/i)
                                If (AutoCADVersion = LT2006 Or AutoCADVersion = AD2006) And SP = False Then
                                    sScrFileLeadData = sScrFileLeadData & vbNewLine
                                End If

                                '変換されたファイルをプログラム終了後に削除するために、ファイル名を取得する変数を用意する
                                ReDim Preserve sDWGFiles(iD - iR)
                                ' Stores the DXF path the script is expected to produce, tagged
                                ' with |iD so that ArrayPlus can later put DWG and DXF entries
                                ' back into list order. The wait loop and the file-count check
                                ' below both rely on this path.
                                sDWGFiles(iD - iR) = TempFolder & "\" & Replace(sTempFileName, ".dwg", ".dxf") & "|" & iD
                            Else
                                'DXFファイルをそのまま変換する
                                ReDim Preserve sDxfFilesData(iR)
                                ' DXF records need no conversion. Their copy is read directly and
                                ' gets the same |iD position tag as the DWG entries.
                                sDxfFilesData(iR) = TempFolder & "\" & sTempFileName & "|" & iD
                                iR += 1
                            End If

                            ReDim Preserve iLayoutListSTP(iD)
                            ' Field 2 must be numeric. Its value is kept at list position iD, and
                            ' Recognizable and Search_Layout_View write it into each result line
                            ' as ListIndex.
                            iLayoutListSTP(iD) = CInt(SW)
                            iD += 1
                            Exit For
                    End Select
                    iSepCounter += 1
                Next
            Next
            '変換対象となるDWGファイルのデータがある場合
            If IsArray(sDWGFiles) = True Then
                'DWGファイルをDXFファイルに変換するスクリプトを作成して
                'DWGファイルをDXFファイルに変換します
                sScrFileLeadData = "SDI" & vbNewLine & "0" & vbNewLine & sScrFileLeadData
                ' The last CLOSE becomes QUIT so that AutoCAD exits after the final drawing, which
                ' raises processExited and ends the wait loop. Left keeps the text before the last
                ' CLOSE, and Replace with a start position returns only the tail from there. So
                ' for OPEN a CLOSE OPEN b CLOSE, only the second CLOSE changes.
                sScrFileLeadData = Left(sScrFileLeadData, InStrRev(sScrFileLeadData, "CLOSE") - 1) & _
                    Replace(sScrFileLeadData, "CLOSE", "QUIT", InStrRev(sScrFileLeadData, "CLOSE"))
                'プロキシオブジェクトの警告ダイアログ
                SW = GetSetting(Application.ProductName, "ScriptSetting", "ProxynoticeEnb", "0")
                ' ProxynoticeEnb 1 sets PROXYNOTICE to 0 for the whole run. A value of 2 also sets
                ' it to 0 but inserts PROXYNOTICE 1 just before QUIT, restoring it before exit.
                ' Any other value leaves the variable as it is. InStrRev is 1-based and Insert is
                ' 0-based, so subtracting 1 inserts right at the Q of QUIT.
                Select Case SW
                    Case "1"    '無し
                        sScrFileLeadData = "PROXYNOTICE" & vbNewLine & "0" & vbNewLine & sScrFileLeadData
                    Case "2"    'あり
                        sInsert = "PROXYNOTICE" & vbNewLine & "1" & vbNewLine
                        sScrFileLeadData = "PROXYNOTICE" & vbNewLine & "0" & vbNewLine & sScrFileLeadData
                        sScrFileLeadData = _
                          sScrFileLeadData.Insert(InStrRev(sScrFileLeadData, "QUIT") - 1, sInsert)
                    Case Else   '現行
                End Select
                'BAK生成
                SW = GetSetting(Application.ProductName, "ScriptSetting", "IsaveBakEnb", "0")
                ' IsaveBakEnb follows the same 1, 2 or other pattern for ISAVEBAK. Because it is
                ' applied second, its line ends up first in the script, and its restore line lands
                ' between the PROXYNOTICE restore and QUIT.
                Select Case SW
                    Case "1"    '生成しない
                        sScrFileLeadData = "ISAVEBAK" & vbNewLine & "0" & vbNewLine & sScrFileLeadData
                    Case "2"    '生成する
                        sInsert = "ISAVEBAK" & vbNewLine & "1" & vbNewLine
                        sScrFileLeadData = "ISAVEBAK" & vbNewLine & "0" & vbNewLine & sScrFileLeadData
                        sScrFileLeadData = _
                          sScrFileLeadData.Insert(InStrRev(sScrFileLeadData, "QUIT") - 1, sInsert)
                    Case Else   '現行
                End Select

                'ここから"sScrFileLeadData"をインポートするスクリプトの作成
                sScrFilename = Path.GetTempPath & "FileLead.scr"
                ' The script is FileLead.scr in the user's temp folder, written in one Print call.
                ' The Finally block deletes it whether the run succeeds or not. FreeFile supplies
                ' an unused file number for FileOpen.
                iOFLeadNum = FreeFile()
                FileOpen(iOFLeadNum, sScrFilename, OpenMode.Output, OpenAccess.Write)
                Print(iOFLeadNum, sScrFileLeadData)
                FileClose(iOFLeadNum)

                '以下。AutoCADを起動して"sScrFilename"をスクリプトとしてインポート
                sCommandLine = " /b " & """" & sScrFilename & """"
                ' The /b switch makes AutoCAD run the quoted script at startup. ACLT_Pass is the
                ' executable path GoACLT starts, and bAclt is True once this returns.
                GoACLT(ACLT_Pass, sCommandLine)
                fForm.Label1.Text = "AutoCADを起動中です。"
                fForm.lblPercent.Text = "1%"
                iACADFinishCheck = 0
                ' dAStep spreads 90 percent of the bar across the DWG files: with three DWGs it is
                ' 30, giving 1, 31 and 61. The test below compares with UBound, so the counter
                ' stops one short of the DWG count. The loop itself ends only when processExited
                ' clears bAclt, whatever the counter reached.
                dAStep = 90 / (UBound(sDWGFiles) + 1)
                'DWGのデータがDXFデータに変換されているか確認して処理を行った数ずつプログレスバーをあげる
                While bAclt = True
                    Application.DoEvents()
                    ' A stop request kills a still-running AutoCAD before returning -1. Otherwise
                    ' the loop would stop waiting while the program kept converting in the
                    ' background.
                    If Pro = True Then
                        If Not IsNothing(newProcess) AndAlso Not newProcess.HasExited Then
                            newProcess.Kill()
                        End If
                        Pro = False
                        Return -1
                    End If
                    ' And, unlike AndAlso, evaluates both sides. Because iACADFinishCheck never
                    ' passes UBound, the array index stays valid anyway. The DXF path is the text
                    ' before the | tag.
                    If iACADFinishCheck < UBound(sDWGFiles) _
                      And File.Exists(Left(sDWGFiles(iACADFinishCheck), sDWGFiles(iACADFinishCheck).IndexOf("|"))) Then
                        fForm.Label1.Text = "DWGファイルを、DXFファイルに変換中です。"
                        fForm.ProgressBar1.Value = 1 + CInt(iACADFinishCheck * dAStep)
                        fForm.lblPercent.Text = CStr(1 + CInt(iACADFinishCheck * dAStep)) & "%"
                        iACADFinishCheck += 1
                    End If
                End While
            End If
            '指定したテンポラリーフォルダの全てのファイルを取得する
            sFiles = Directory.GetFiles(TempFolder)
            ' Each DWG should leave two files in TempFolder, its copy and the new DXF, and each
            ' DXF one. With 2 DWGs and 1 DXF, 5 files are expected, and finding 4 means at least
            ' one conversion did not produce its DXF. Only a shortfall is caught, so unrelated
            ' extra files in the folder can hide a failure.
            If IsNothing(sDWGFiles) = False Then
                If IsNothing(sDxfFilesData) = True Then
                    iACADFinishCheck = 0
                Else
                    iACADFinishCheck = UBound(sDxfFilesData) + 1
                End If
                If (((UBound(sDWGFiles) + 1) * 2) + iACADFinishCheck) > UBound(sFiles) + 1 Then
                    '変換されるはずのDXFファイル数が生成されたDXFファイル数より少ない場合に注意書きを
                    '表示して終了する
                    Try
                        ' A suspect record is guessed from the file count. For example, 4 files
                        ' minus 2 DWGs minus 1 DXF gives 1, so field 1 of sListItem(1) is named.
                        ' Any index or split error just leaves sCause empty and the message still
                        ' shows.
                        If IsNothing(sDxfFilesData) = True Then
                            iFD = UBound(sFiles) + 1 - sDWGFiles.Length
                        Else
                            iFD = UBound(sFiles) + 1 - sDWGFiles.Length - sDxfFilesData.Length
                        End If
                        sChar = Split(sListItem(iFD), STR_CMD_SEPARATOR)
                        sCause = "'" & sChar(1) & ".dwg' も原因の１つです。" & vbNewLine & vbNewLine
                    Catch ex As Exception
                        sCause = ""
                    End Try
                    MessageBox.Show _
                        ("AutoCADでファイルを変換中にエラーが出た可能性があります。" & vbNewLine & _
                         "考えられる原因としてAutoCADで開けないファイルが存在します。" & vbNewLine & vbNewLine & _
                         sCause & _
                         "それらを選択から外してもう１度実行してください。", _
                         Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return -1
                End If
            End If
            'DWGとDXFのファイル一覧をリストの順に並べて結合する
            sDFD = ArrayPlus(sDWGFiles, sDxfFilesData, True)

            '検索をフォーム　ごとに行う
            Select Case WhatProgram
                ' By this point sDFD holds the DXF paths merged by ArrayPlus and sorted by their
                ' |iD tags. So sDFD(k), iLayoutListSTP(k) and sListItem(k) all describe the same
                ' file. Case 0 reads page-setup fields; cases 1 and 2 pass WhatProgram on as the
                ' PrgCode that selects layouts or views.
                Case 0
                    'フォーム0：印刷設定の取得
                    If Recognizable(fForm, sDFD, Answer, Separator, iLayoutListSTP, DataALL) = True Then
                        Return 0
                    Else
                        Return -1
                    End If
                Case 1
                    'フォーム1：
                    If Search_Layout_View(fForm, sDFD, Answer, Separator, iLayoutListSTP, DataALL, WhatProgram) = True Then
                        Return 0
                    Else
                        Return -1
                    End If
                Case 2
                    'フォーム2：
                    If Search_Layout_View(fForm, sDFD, Answer, Separator, iLayoutListSTP, DataALL, WhatProgram) = True Then
                        Return 0
                    Else
                        Return -1
                    End If
            End Select
        Catch ex As Exception
            ' bAclt is tested first so that HasExited is only read on a process that was actually
            ' started; on an unstarted Process it would throw.
            If bAclt = True AndAlso Not newProcess.HasExited Then
                newProcess.Kill()   '予期せぬエラーでaclt.exeが残らないように
            End If
            Pro = False
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return -1
        Finally
            ' Finally also runs after every Return above, so on success as well it kills any
            ' leftover AutoCAD, clears Pro and removes the script file.
            If bAclt = True AndAlso Not newProcess.HasExited Then
                newProcess.Kill()   '予期せぬエラーでaclt.exeが残らないように
            End If
            Pro = False

            ' sScrFilename is only set when a DWG script was written, so runs with only DXF files
            ' have nothing to delete here.
            If System.IO.File.Exists(sScrFilename) = True Then
                System.IO.File.Delete(sScrFilename)
            End If
            GC.Collect()
        End Try
    End Function
#End Region

#Region "Serch:Layout,View"
    Private Function Search_Layout_View(ByVal fForm As Form2, _
                                        ByVal DXFFiles() As String, ByRef DataArray() As String, _
                                        ByVal stopFlg As String, _
                                        Optional ByVal ListIndex() As Integer = Nothing, _
                                        Optional ByVal AllData As Boolean = False, _
                                        Optional ByVal PrgCode As Integer = 1) As Boolean
        ' Reads each DXF in DXFFiles whole and collects the name that follows every AcDbLayout
        ' marker (PrgCode 1, skipping Model) or AcDbViewTableRecord marker (PrgCode 2). DataArray
        ' gets one entry per file: the ListIndex value, stopFlg, then the names each followed by
        ' stopFlg, with the last character trimmed. Returns False on a stop request or an
        ' exception, after closing the form.
        Dim sSearchWord As String = Nothing
        Dim sSearchNumber As String = Nothing
        Dim iSearchStartPosition As Integer = Nothing
        Dim iA As Integer = Nothing
        Dim iB As Integer = Nothing
        Dim xC As Integer = Nothing, iReCount As Integer = Nothing
        Dim sDxfData As String = Nothing
        Dim dChar As Double = Nothing
        Dim sNameList As String = Nothing
        Dim sDxfVersion As String = Nothing
        Dim sTemp As String = Nothing
        Dim sCRLF() As String = Nothing
        Dim sHeader() As String = Nothing
        Dim sDataArray As String = Nothing

        '初期宣言
        Dim sr As System.IO.StreamReader = Nothing
        Try
            fForm.Label1.Text = "ただいま検索中です。"
            ' The bar covers 90 to 100. With several files iReCount starts at -1, so the first
            ' file shows 90 and the last shows 100; three files give dChar 5 and the steps 90, 95
            ' and 100. A single file starts at 0 and moves straight to 100.
            If UBound(DXFFiles) > 0 Then
                dChar = 10 / UBound(DXFFiles)
                iReCount = -1
            Else
                dChar = 10
                iReCount = 0
            End If
            iA = 0
            ' DataArray is ByRef and re-dimensioned without Preserve, so whatever the caller
            ' passed in is replaced by one empty slot per file.
            ReDim DataArray(UBound(DXFFiles))
            For Each sDataArray In DXFFiles
                Application.DoEvents()
                If Pro = True Then
                    Pro = False
                    Return False
                End If
                sNameList = Nothing
                'メモリー開放
                GC.Collect()
                iReCount += 1
                fForm.ProgressBar1.Value = 90 + Int(dChar * iReCount)
                fForm.lblPercent.Text = CStr(90 + Int(dChar * iReCount)) & "%"
                Application.DoEvents()

                'ファイル名からストリームの作成
                Try
                    ' The whole file is read into one string with the EncodeString encoding. The
                    ' reader is closed in the inner Finally even if reading fails, and the error
                    ' then goes on to the outer Catch.
                    sr = New IO.StreamReader(sDataArray, System.Text.Encoding.GetEncoding(EncodeString))
                    sDxfData = sr.ReadToEnd()

                Finally
                    '閉じる
                    If IsNothing(sr) = False Then
                        sr.Close()
                    End If
                End Try

                sTemp = sDxfData.Substring(0, 100)
                sHeader = Split(sTemp, vbNewLine)
                sDxfVersion = sHeader(7).Trim()
                '掃除
                sTemp = Nothing
                sHeader = Nothing

                iA = 0
                iB = 0
                sSearchNumber = ""
                sSearchWord = ""
                Select Case PrgCode
                    Case 1  'AcDbLayout
                        sSearchWord = "AcDbLayout"
                        ' Each offset points at the last character of the group-code line after
                        ' the marker, with the code padded to three characters. AcDbLayout has 10
                        ' characters, plus CRLF and two spaces, which gives 14, where a 1 means a
                        ' name follows. AcDbViewTableRecord has 19 characters, so offset 23 holds
                        ' the 2 of its name code.
                        iSearchStartPosition = 14
                        sSearchNumber = "1"
                    Case 2  'AcDbViewTableRecord
                        sSearchWord = "AcDbViewTableRecord"
                        iSearchStartPosition = 23
                        sSearchNumber = "2"
                End Select
                Do
                    Application.DoEvents()
                    If Pro = True Then
                        Pro = False
                        Return False
                    End If
                    ' IndexOf searches from iA for the next marker; -1 ends the scan of this file.
                    iA = sDxfData.IndexOf(sSearchWord, iA)

                    If iA < 0 Then Exit Do

                    ' IndexOf with a count of 1 inspects only that one character, returning its
                    ' index or -1. The position is always past the marker, so > 0 behaves like >=
                    ' 0 here.
                    If sDxfData.IndexOf(sSearchNumber, iA + iSearchStartPosition, 1) > 0 Then
                        iB = sDxfData.IndexOf(sSearchNumber, iA + iSearchStartPosition, 1)
                        ' iA moves to the CR ending the code line and iB to the CR ending the name
                        ' line. Substring(iA + 2, iB - iA) starts after the CRLF and takes the
                        ' name plus two characters, so splitting on CRLF leaves the name in
                        ' sCRLF(0). For Layout1 the length is 9: Layout1 followed by CR and LF.
                        iA = sDxfData.IndexOf(vbNewLine, iB + 1)
                        iB = sDxfData.IndexOf(vbNewLine, iA + 1)
                        sTemp = sDxfData.Substring(iA + 2, iB - iA)
                        sCRLF = Split(sTemp, vbNewLine)

                        ' And binds tighter than Or, so this reads as (name is not Model and
                        ' PrgCode is 1) or PrgCode is 2. Layout scans skip Model; view scans keep
                        ' every name.
                        If sCRLF(0) <> "Model" And PrgCode = 1 Or _
                           PrgCode = 2 Then
                            sNameList = sNameList & sCRLF(0) & stopFlg
                        End If
                    End If
                    ' Moving one character forward keeps IndexOf from finding the same marker
                    ' again. After a match, iA already sits past the name's code line.
                    iA += 1
                Loop While iA > 0

                '--------------------------
                ''内部変数の掃除☆
                sDxfData = ""
                sTemp = ""
                ReDim sCRLF(0)
                ReDim sHeader(0)
                '--------------------------

                '結果を文字列配列にいれる
                DataArray(xC) = Left(ListIndex(xC) & stopFlg & sNameList, _
                    Len(ListIndex(xC) & stopFlg & sNameList) - 1)
                sNameList = ""
                xC = xC + 1
            Next

            Return True
        Catch ex As System.OutOfMemoryException
            '例外が発生した場合のeにメッセージが入る
            fForm.Close()
            ' Out-of-memory gets its own message suggesting fewer files. The form is closed before
            ' the message box so the progress window is already gone when the box appears.
            fForm.Dispose()
            MessageBox.Show _
                (ex.Message & vbNewLine & vbNewLine & MEMORY_ERROR_STRING, _
                 Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)

            '内部データの掃除☆
            sDxfData = ""
            sTemp = ""
            ReDim sCRLF(0)
            ReDim sHeader(0)
            Return False
        Catch ex As Exception
            '例外が発生した場合のeにメッセージが入る
            fForm.Close()
            fForm.Dispose()
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False
        Finally
            GC.Collect()
        End Try
    End Function
#End Region

#Region "Acdbplot"
    '指定した文字列の5文字後に指定した値があるAcDbPlotSettingsの位置を返す（無い場合は-1）
    Private Function Acdbplot(ByVal dxf_data As String, _
                              Optional ByVal Search_word As String = "AcDbPlotSettings", _
                              Optional ByVal Search_number As String = "1", _
                              Optional ByVal Start_idx As Integer = 0) As Integer
        ' Mid is 1-based, so position iFind + length + 5 is the 0-based character iFind + length +
        ' 4. For AcDbPlotSettings that is 20 characters in, the last character of the next
        ' group-code line. Each marker that does not match costs one recursive call starting from
        ' the character after it, so recursion depth grows with the number of such markers.
        Dim iFind As Integer = dxf_data.IndexOf(Search_word, Start_idx)
        If iFind < 0 Then
            Return iFind
        End If
        If Mid(dxf_data, iFind + Search_word.Length + 5, 1) = Search_number Then
            Return iFind
        Else
            Return Acdbplot(dxf_data, Search_word, Search_number, iFind + 1)
        End If
    End Function
#End Region

#Region "Recognizable"
    'DataArray() に結果が返る
    Private Function Recognizable(ByVal fForm As Form2, _
                                  ByVal DXFFiles() As String, ByRef DataArray() As String, _
                                  ByVal stopFlg As String, _
                                  Optional ByVal ListIndex() As Integer = Nothing, _
                                  Optional ByVal AllData As Boolean = False) As Boolean
        ' Builds one result line per DXF. It uses the first AcDbPlotSettings block whose next
        ' group code is 1 and the first AcDbLayout whose next code is 1. Fields are the active
        ' layout, then values read at fixed line positions in the plot-settings block, then the
        ' ListIndex value. Each value is checked against the group code on the line before it and
        ' replaced by ? when that check fails. Returns False on a stop, on a file lacking such a
        ' block, or on an exception.
        Dim sLayoutList As String = Nothing '結果の一覧は"stopFlg"区切り
        Dim bModelCheck As Boolean = False  'Modelレイアウトがあるか？
        Dim bStartCheck As Boolean = True   'アクティブなレイアウトの存在の有無
        Dim iA As Integer = Nothing, lB As Integer = Nothing 'AcDbPlotsettings,AcDbLayoutの位置を記録する
        Dim dChar As Double = Nothing, iReCount As Integer = Nothing, i As Integer = Nothing
        Dim iDataIndex As Integer = Nothing
        Dim sDxfData As String = Nothing, sDxfVersion As String = Nothing    'DXFのバージョン
        Dim sLO() As String = Nothing                       'AcDbPlotSettingsの内容
        Dim sLY() As String = Nothing                       'ヘッダー・AcDbLayoutの内容
        Dim sTemp As String = Nothing                       'DXFデータを逐一処理していくためのテンポラリー
        Dim sDataArray As String = Nothing                  'DXFファイルのリストを一つずつ取り出す
        Dim proAssiNm As String = Nothing                   '印刷スタイルのフォルダ
        Dim bFlg As Boolean = False
        Dim sr As StreamReader = Nothing
        Try
            fForm.Label1.Text = "ただいま検索中です。"
            '最終的にはDXFの数がDataArrayに入る
            If UBound(DXFFiles) > 0 Then
                dChar = 10 / UBound(DXFFiles)
                iReCount = -1
            Else
                dChar = 10
                iReCount = 0
            End If
            iA = 0
            ReDim DataArray(UBound(DXFFiles))   '配列の宣言をループの外で行う
            For Each sDataArray In DXFFiles
                Application.DoEvents()
                If Pro = True Then
                    Pro = False
                    Return False
                End If
                sLayoutList = Nothing
                'メモリー開放
                GC.Collect()
                iReCount += 1
                fForm.ProgressBar1.Value = 90 + Int(dChar * iReCount)
                fForm.lblPercent.Text = CStr(90 + Int(dChar * iReCount)) & "%"
                Application.DoEvents()
                Try
                    sr = New IO.StreamReader(sDataArray, System.Text.Encoding.GetEncoding(EncodeString))
                    sDxfData = sr.ReadToEnd()

                Finally
                    '閉じる
                    If IsNothing(sr) = False Then
                        sr.Close()
                    End If
                End Try
                sTemp = sDxfData.Substring(0, 100)
                sLY = Split(sTemp, vbNewLine)
                sDxfVersion = sLY(7).Trim()
                '掃除
                sTemp = ""
                ReDim sLY(0)

                iA = 0
                lB = 0
                '１:ModelシートAC1015,ACAD2000
                Do
                    Application.DoEvents()
                    If Pro = True Then
                        Pro = False
                        Return False
                    End If
                    '"AcDbPlotSettings" [1]でModelがある
                    iA = Acdbplot(sDxfData, "AcDbPlotSettings", "1", 0)

                    'ない場合はここで終わり
                    If iA < 0 Then
                        ' A single file without a matching block ends the whole method with False
                        ' and no message. Later DataArray slots stay empty, and AutoDataCheck then
                        ' returns -1.
                        Return False
                    End If
                    '"AcDbLayout" [2]で次のレイアウト
                    lB = sDxfData.IndexOf("AcDbLayout", iA)
                    ' The slice runs from the plot-settings marker to just before the next
                    ' AcDbLayout. When no AcDbLayout follows, it takes 1023 characters instead.
                    ' Substring throws if fewer characters than that remain after iA.
                    If lB < 0 Then  'IndexOf()で見つからない場合は-1
                        lB = 1024   '見つからない場合の初期値
                    Else
                        lB -= iA    'ある場合の初期値の設定
                    End If
                    sTemp = sDxfData.Substring(iA, lB - 1)
                    ' sLO(k) is line k of the block, with sLO(0) the marker itself. Every later
                    ' field is read at a fixed k, so the block must list its group codes in the
                    ' order this method expects, otherwise the check fails and ? is written. A
                    ' block with fewer lines than an index being read raises an exception handled
                    ' by the outer Catch.
                    sLO = Split(sTemp, vbNewLine)
                    ' Acdbplot always restarts from position 0 and has already required the code-1
                    ' line. So the loop ends after its first pass whenever that line trims to
                    ' exactly 1.
                    iA += 1
                Loop While (sLO(1).Trim <> "1")
                sTemp = ""

                '３:DXFファイルからアクティブなレイアウトを探す
                iA = 0
                ' Finds the first AcDbLayout whose next line is code 1; sLY(2) is then the layout
                ' name. 128 characters are taken, which throws if the marker sits closer than that
                ' to the end of the file. If no marker matches, bStartCheck becomes False and the
                ' active-layout field is written as ?.
                Do
                    Application.DoEvents()
                    If Pro = True Then
                        Pro = False
                        Return False
                    End If
                    iA = sDxfData.IndexOf("AcDbLayout", iA)
                    If iA < 0 Then
                        bStartCheck = False
                        Exit Do
                    End If
                    sTemp = sDxfData.Substring(iA, 128)
                    sLY = Split(sTemp, vbNewLine)
                    iA += 1
                Loop While (sLY(1).Trim <> "1")

                ' The file text is released here. Everything still needed is already in sLO, sLY
                ' and sDxfVersion.
                sDxfData = ""
                sTemp = ""

                GC.Collect()

                '３−１：DXFファイルのアクティブシートがModelかどうか
                If bStartCheck = True Then
                    ' Len > 1 means a one-character layout name is also reported as ?.
                    ' ChgModelString maps the name before the comparison with Model, and
                    ' bModelCheck later decides which format the hidden-line field uses.
                    If (Len(sLY(2).Trim) > 1) And sLY(2).Trim <> "" And sLY(1).Trim = "1" Then
                        'Modelチェック
                        If ChgModelString(sLY(2).Trim) = "Model" Then
                            bModelCheck = True      'アクティブシートがModelならtrue
                            sLayoutList = sLayoutList & "Model" & stopFlg
                        Else
                            bModelCheck = False     'アクティブシートがModel以外ならfalse
                            sLayoutList = sLayoutList & sLY(2).Trim & stopFlg
                        End If
                    Else
                        sLayoutList = sLayoutList & "?" & stopFlg
                    End If
                Else
                    sLayoutList = sLayoutList & "?" & stopFlg
                End If

                '４頂点１X
                If (Len(sLO(4).Trim) > 1) And sLO(4).Trim <> "" And sLO(3).Trim = "2" Then
                    sLayoutList = sLayoutList & sLO(4).Trim & stopFlg
                Else
                    sLayoutList = sLayoutList & "?" & stopFlg
                End If
                '５頂点１Y
                If (Len(sLO(6).Trim) > 1) And sLO(6).Trim <> "" And sLO(5).Trim = "4" Then
                    sLayoutList = sLayoutList & sLO(6).Trim & stopFlg
                Else
                    sLayoutList = sLayoutList & "?" & stopFlg
                End If
                '６縦横アイソメ
                If sLO(41).Trim = "73" Then
                    Select Case sLO(42).Trim
                        Case "0"  '縦
                            sLayoutList = sLayoutList & "縦" & stopFlg & "いいえ"
                        Case "1"  '横
                            sLayoutList = sLayoutList & "横" & stopFlg & "いいえ"
                        Case "2"  '縦アイソメ
                            sLayoutList = sLayoutList & "縦" & stopFlg & "はい"
                        Case "3"  '横アイソメ
                            sLayoutList = sLayoutList & "横" & stopFlg & "はい"
                        Case Else
                            sLayoutList = sLayoutList & "?" & stopFlg & "?"
                    End Select
                Else
                    sLayoutList = sLayoutList & "?" & stopFlg & "?"
                End If
                sLayoutList = sLayoutList & stopFlg
                '７印刷の基準
                If sLO(43).Trim = "74" Then
                    Select Case sLO(44).Trim
                        Case "0"  '表示画面
                            sLayoutList = sLayoutList & "表示画面"
                        Case "1"  'オブジェクト範囲
                            sLayoutList = sLayoutList & "オブジェクト範囲"
                        Case "2"  '図面範囲
                            sLayoutList = sLayoutList & "図面範囲"
                        Case "3"
                            If sLO(7).Trim = "6" Then   'ビュー
                                sLayoutList = sLayoutList & "ビュー/" & sLO(8).Trim
                            Else
                                sLayoutList = sLayoutList & "?"
                            End If
                        Case "4"  '窓
                            If sLO(25).Trim = "48" Then 'Window
                                sLayoutList = _
                                    sLayoutList & "窓/" & _
                                    sLO(26).Trim & "," & sLO(28).Trim & "/" & _
                                    sLO(30).Trim & "," & sLO(32).Trim
                            Else
                                sLayoutList = sLayoutList & "?"
                            End If
                        Case "5"
                            sLayoutList = sLayoutList & "レイアウト"
                        Case Else
                            sLayoutList = sLayoutList & "?"
                    End Select
                Else
                    sLayoutList = sLayoutList & "?"
                End If
                sLayoutList = sLayoutList & stopFlg                 'ファイル:レイアウト
                '７　フィットorスケールを使用
                If sLO(47).Trim = "75" And _
                   BinaryCHG(sLO(38).Trim, 5) = True Then
                    Select Case sLO(48).Trim
                        Case "0"    'Fit
                            sLayoutList = sLayoutList & "Fit"
                        Case Else
                            If sLO(33).Trim = "142" Then    'Standard Scale
                                sLayoutList = _
                                    sLayoutList & _
                                    Format(CDbl(sLO(34).Trim), ("0.###")) & _
                                    "=" & Format(CDbl(sLO(36).Trim), ("0.###"))
                            Else
                                sLayoutList = sLayoutList & "?"
                            End If
                    End Select
                Else
                    If sLO(33).Trim = "142" Then    'Custom Scale
                        sLayoutList = _
                            sLayoutList & _
                            Format(CDbl(sLO(34).Trim), ("0.###")) & _
                            "=" & Format(CDbl(sLO(36).Trim), ("0.###"))
                    Else
                        sLayoutList = sLayoutList & "?"
                    End If
                End If
                '印刷範囲、センタリング
                sLayoutList = sLayoutList & stopFlg
                If sLO(37).Trim = "70" And _
                   BinaryCHG(sLO(38).Trim, 3) = True Then
                    sLayoutList = sLayoutList & "Center"
                Else
                    If sLO(21).Trim = "46" Then 'サイズx/y(mm)
                        '３:横 AND ６:アイソメ縦
                        If sLO(40).Trim = "0" And _
                           (sLO(42).Trim = "0" OrElse _
                            sLO(42).Trim = "2") Then 'Size
                            sLayoutList = _
                            sLayoutList & _
                            Format(CDbl(sLO(22).Trim) / 25.4, "0.00") & _
                            "," & _
                            Format(CDbl(sLO(24).Trim) / 25.4, "0.00")
                        ElseIf sLO(40).Trim = "0" And _
                          (sLO(42).Trim = "1" OrElse _
                           sLO(42).Trim = "3") Then 'Size
                            sLayoutList = _
                                sLayoutList & Format(CDbl(sLO(24).Trim) / 25.4, "0.00") & _
                                "," & Format(CDbl(sLO(22).Trim) / 25.4, "0.00")
                        ElseIf sLO(40).Trim = "1" And _
                          (sLO(42).Trim = "0" OrElse _
                           sLO(42).Trim = "2") Then
                            sLayoutList = _
                                sLayoutList & _
                                Format(CDbl(sLO(22).Trim), "0.00") & "," & _
                                Format(CDbl(sLO(24).Trim), "0.00")
                        ElseIf sLO(40).Trim = "1" And _
                          (sLO(42).Trim = "1" OrElse _
                           sLO(42).Trim = "3") Then
                            sLayoutList = _
                                sLayoutList & Format(CDbl(sLO(24).Trim), "0.00") & "," & _
                                Format(CDbl(sLO(22).Trim), "0.00")
                        Else
                            sLayoutList = sLayoutList & "?"
                        End If
                    Else
                        sLayoutList = sLayoutList & "?"
                    End If
                End If
                '単位
                sLayoutList = sLayoutList & stopFlg
                If sLO(39).Trim = "72" Then
                    Select Case sLO(40).Trim
                        Case "0"  'inch
                            sLayoutList = sLayoutList & "インチ"
                        Case "1"  'mm
                            sLayoutList = sLayoutList & "ミリ"
                        Case Else
                            sLayoutList = sLayoutList & "?"
                    End Select
                Else
                    sLayoutList = sLayoutList & "?"
                End If
                sLayoutList = sLayoutList & stopFlg
                '隠線処理・印刷スタイル
                If bModelCheck = True Then
                    Select Case sDxfVersion
                        Case "AC1015"
                            If sLO(37).Trim = "70" And _
                               BinaryCHG(sLO(38).Trim, 4) = True Then
                                sLayoutList = sLayoutList & "はい"
                            ElseIf sLO(37).Trim = "70" And BinaryCHG(sLO(38).Trim, 4) = False Then
                                sLayoutList = sLayoutList & "いいえ"
                            Else
                                sLayoutList = sLayoutList & "?"
                            End If
                        Case "AC1018", "AC1021", "AC1024"
                            If sLO(51).Trim = "76" Then 'ShadePlot
                                Select Case sLO(52).Trim
                                    Case "0"    '0:表示どおり
                                        sLayoutList = sLayoutList & "表示どおり"
                                    Case "1"    '1:ワイヤフレーム
                                        sLayoutList = sLayoutList & "ワイヤフレーム"
                                    Case "2"    '2:隠線処理
                                        sLayoutList = sLayoutList & "隠線処理"
                                    Case "3"    '3:レンダリング
                                        sLayoutList = sLayoutList & "レンダリング/"
                                        Select Case sLO(54).Trim
                                            Case "0"    '0:ドラフト
                                                sLayoutList = sLayoutList & "ドラフト"
                                            Case "1"    '1:プレビュー
                                                sLayoutList = sLayoutList & "プレビュー"
                                            Case "2"    '2:標準
                                                sLayoutList = sLayoutList & "標準"
                                            Case "3"    '3:プレゼンテーション
                                                sLayoutList = sLayoutList & "プレゼンテーション"
                                            Case "4"    '4:最大
                                                sLayoutList = sLayoutList & "最高品質"
                                            Case "5"    '5:ワイヤフレーム
                                                sLayoutList = sLayoutList & ""
                                        End Select
                                    Case Else
                                        sLayoutList = sLayoutList & "?"
                                End Select
                            End If
                    End Select
                    sLayoutList = sLayoutList & stopFlg
                Else
                    'ModelシートでないDXFの場合は全てを一括で取得する
                    If BinaryCHG(sLO(38).Trim, 4) = True Then
                        sLayoutList = sLayoutList & "隠線処理する|"
                    Else
                        sLayoutList = sLayoutList & "隠線処理しない|"
                    End If
                    If BinaryCHG(sLO(38).Trim, 7) = True Then
                        sLayoutList = sLayoutList & "尺度変更する|"
                    Else
                        sLayoutList = sLayoutList & "尺度変更しない|"
                    End If
                    If BinaryCHG(sLO(38).Trim, 10) = True Then
                        sLayoutList = sLayoutList & "最後に印刷する"
                    Else
                        sLayoutList = sLayoutList & "最後に印刷しない"
                    End If
                    sLayoutList = sLayoutList & stopFlg                 'モデル:印刷スタイル
                End If
                '印刷スタイルの使用のチェック
                If sLO(37).Trim = "70" And _
                   BinaryCHG(sLO(38).Trim, 8) = True Then
                    sLayoutList = sLayoutList & "使用"
                ElseIf sLO(37).Trim = "70" And _
                       BinaryCHG(sLO(38).Trim, 8) = False Then
                    sLayoutList = sLayoutList & "不使用"
                Else
                    sLayoutList = sLayoutList & "?"
                End If
                sLayoutList = sLayoutList & stopFlg
                '印刷スタイルファイル
                If sLO(37).Trim = "70" And BinaryCHG(sLO(38).Trim, 6) = True Then
                    proAssiNm = ""
                    bFlg = False
                    i = CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1"))
                    AutoCADRegistry(i, 2, proAssiNm, True, 0)
                    If sLO(45).Trim = "7" Then
                        '存在確認
                        If Directory.Exists(proAssiNm) = True Then
                            Dim proAssiFolder() As String = Directory.GetFiles(proAssiNm)
                            ' i, which held the setting value, is reused here as the loop counter;
                            ' the value is not needed after the AutoCADRegistry call.
                            For i = 0 To UBound(proAssiFolder)
                                If Path.GetFileName(proAssiFolder(i)) = sLO(46).Trim Then
                                    bFlg = True
                                    Exit For
                                End If
                            Next
                            If bFlg = True Then
                                sLayoutList = sLayoutList & sLO(46).Trim
                            ElseIf bFlg = False And AllData = True Then
                                sLayoutList = sLayoutList & "?" & sLO(46).Trim
                            Else
                                sLayoutList = sLayoutList & "?"
                            End If
                        ElseIf AllData = True Then
                            sLayoutList = sLayoutList & "?" & sLO(46).Trim
                        Else
                            sLayoutList = sLayoutList & "?"
                        End If
                    Else
                        sLayoutList = sLayoutList & "?"
                    End If
                Else
                    sLayoutList = sLayoutList & "None"
                End If
                'Fileの番号は"ListIndex()"に含まれる
                sLayoutList = sLayoutList & stopFlg
                sLayoutList = sLayoutList & ListIndex(iDataIndex)
                DataArray(iDataIndex) = sLayoutList
                ReDim sLO(0)
                iDataIndex += 1
            Next
            Return True
        Catch ex As System.OutOfMemoryException
            fForm.Close()
            fForm.Dispose()
            MessageBox.Show _
                (ex.Message & vbNewLine & vbNewLine & MEMORY_ERROR_STRING, _
                 Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ReDim sLY(0)
            ReDim sLO(0)
            sDxfData = ""
            sTemp = ""
            Return False
        Catch ex As Exception
            fForm.Close()
            fForm.Dispose()
            MessageBox.Show( _
                ex.Message & STR_ERR_MESSAGE & ex.StackTrace, _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False
        Finally
            GC.Collect()
        End Try
    End Function
#End Region

#Region "AutoDataCheckのサブルーチン"
    '数値の指定したビット（1始まり）が立っているかを返す
    Private Function BinaryCHG(ByVal BinaryData As String, ByVal SearchBit As Integer) As Boolean
        ' Bits are numbered from 1 at the least significant end: bit 1 is value 1, bit 3 is 4 and
        ' bit 5 is 16. For 20 (16 + 4), bits 3 and 5 are True and all others False. The array
        ' holds 15 bits, covering the values 0 to 32767.
        Dim bFindDotX(14) As Boolean
        Try
            ' CLng runs before IsNumeric, so a non-numeric string throws InvalidCastException and
            ' the result is False. Negative numbers pass this test but set no bit, because lonData
            ' > 0 fails at every step.
            If SearchBit >= 1 AndAlso CLng(BinaryData) <= 32767 AndAlso _
              IsNumeric(BinaryData) = True Then
                Dim iCountNum As Integer = Nothing, iKeta As Integer = Nothing
                Dim lonData As Long = CLng(BinaryData)

                iKeta = 16384   '2の数乗
                ' Walks from 16384 down to 1, subtracting each power of two that still fits. This
                ' sets exactly the binary digits of the value.
                For iCountNum = 14 To 0 Step -1
                    If lonData >= iKeta And lonData > 0 Then
                        bFindDotX(iCountNum) = True
                        lonData -= iKeta
                    Else
                        bFindDotX(iCountNum) = False
                    End If
                    iKeta = CInt(iKeta / 2)
                Next iCountNum
                ' A SearchBit above 15 indexes past the array. That exception goes to the general
                ' Catch, which shows a message box and returns False.
                Return bFindDotX(SearchBit - 1)
            Else
                Return False
            End If
        Catch ex As System.InvalidCastException
            Return False
        Catch ex As Exception
            MessageBox.Show( _
                ex.Message & STR_ERR_MESSAGE & ex.StackTrace, _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False
        End Try
    End Function
#End Region

#Region "TextReplaceScript"
    '機能：リストのファイルのテキストを置換する
    '引数：フォーム
    '引数：バージョンの設定（AutoCAD[expect for LT] to AutoCAD LT)
    '　LTの場合は[　+20（2000=25,2000i=46,2002=47)]とする。
    'テキスト置換システムメソッド
    Public Function TextReplaceScript(ByVal fForm As Form2, ByVal sListItem() As String, _
                                      Optional ByVal ACLT_Pass As String = "", _
                                      Optional ByVal AutoCADVersion As Integer = Nothing) As Integer
        ' Returns 0 on success, 1 when a type code is too new for AutoCADVersion, 3 when the user
        ' cancels the locked-file prompt, and -1 on a stop, a missing source or any exception.
        ' Each record holds 11 fields: type code, path without extension, output folder, then the
        ' enable flag, search and replacement for each of two passes, and the case and whole-word
        ' choices. DWG copies go to DXF through AutoCAD, TextChenge edits every DXF, and the DWG
        ' entries are then saved back to DWG.
        Dim SW As String
        Dim iStpWork As Integer
        Dim sListWork As String
        Dim sSucrWork As String()
        Dim sSCFileData As String = "", sTempFileName As String = "", sInsert As String = ""
        Dim sCommandLine As String = "", sPathName As String = ""
        Dim sAcltWork As String = "", iOFNum As Integer = Nothing, i As Integer = Nothing
        Dim iOFnum2 As Integer = Nothing
        Dim dAStep As Double = Nothing, iFinish As Integer = Nothing
        Dim iD As Integer = Nothing, iR As Integer = Nothing
        Dim sDWGFiles() As String = Nothing, sDxfFilesData() As String = Nothing
        Dim iLayoutListSTP() As Integer = Nothing
        Dim bReplaceEnb1() As Boolean = Nothing
        Dim bReplaceEnb2() As Boolean = Nothing
        Dim sSearchString1() As String = Nothing
        Dim sChangeString1() As String = Nothing
        Dim sSearchString2() As String = Nothing
        Dim sChangeString2() As String = Nothing
        Dim bBigScmall() As Boolean = Nothing
        Dim bWord() As Boolean = Nothing
        Dim sChengeList() As String = Nothing
        Dim sTextPath As String = Nothing
        Dim sFileExtension As String = ""
        Dim sLockFiles() As String = Nothing
        Dim LFCounter As Integer = 0
        Try
            ' The bar is shared by four stages: DWG to DXF from 1 to about 46, text replacement
            ' from 45 to 60, DXF back to DWG from 60 up toward 100, and cleanup from 95, ending at
            ' 100.
            fForm.ProgressBar1.Value = 1
            fForm.lblPercent.Text = "1%"
            iD = 0
            iR = 0
            For Each sListWork In sListItem
                ' Unlike AutoDataCheck, all 11 fields are read. iD advances only at field 10, so
                ' every record needs all of its fields for the per-row arrays to stay on the same
                ' index.
                sSucrWork = Split(sListWork, STR_CMD_SEPARATOR)
                i = 0
                For Each SW In sSucrWork
                    Select Case i
                        Case 0
                            iStpWork = CInt(SW)
                            '選択されたバージョンで変換が可能ない場合
                            Select Case iStpWork
                                ' Same acceptance table as in AutoDataCheck: the first record
                                ' whose code is too new for AutoCADVersion returns 1 before
                                ' anything else is copied.
                                Case DWG2000, DWG2000L
                                Case DWG2004, DWG2004L   'AC13 (R14)
                                    If AutoCADVersion <= LT2002 Then
                                        Return 1
                                    End If
                                Case DWG2007, DWG2007L   'AC14 (2000/i)
                                    If AutoCADVersion <= LT2006 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006) Then
                                        Return 1
                                    End If
                                Case DWG2010, DWG2010L   'AC1015 (2000/i/2)
                                    If AutoCADVersion <= LT2009 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009) Then
                                        Return 1
                                    End If
                                Case DWG2013, DWG2013L   'AC1018 (2004/5/6)
                                    If AutoCADVersion <= LT2012 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012) Then
                                        Return 1
                                    End If
                                Case DWG2016, DWG2016L 'AC1021 (2007/8/9)
                                    If AutoCADVersion <= LT2015 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015) Then
                                        Return 1
                                    End If
                                Case DWG2019, DWG2019L 'AC1024 (2010/11/12)
                                    If AutoCADVersion <= LT2018 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018) Then
                                        Return 1
                                    End If
                                Case DXF2000, DXF2000L
                                Case DXF2004, DXF2004L
                                    If AutoCADVersion <= LT2002 Then
                                        Return 1
                                    End If
                                Case DXF2007, DXF2007L
                                    If AutoCADVersion <= LT2006 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2006) Then
                                        Return 1
                                    End If
                                Case DXF2010, DXF2010L
                                    If AutoCADVersion <= LT2009 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2009) Then
                                        Return 1
                                    End If
                                Case DXF2013, DXF2013L
                                    If AutoCADVersion <= LT2012 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2012) Then
                                        Return 1
                                    End If
                                Case DXF2016, DXF2016L
                                    If AutoCADVersion <= LT2015 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2015) Then
                                        Return 1
                                    End If
                                Case DXF2019, DXF2019L
                                    If AutoCADVersion <= LT2018 OrElse _
                                      (AutoCADVersion >= AD2004 And AutoCADVersion <= AD2018) Then
                                        Return 1
                                    End If
                            End Select
                            If iStpWork < DXF2000 Then   'DWGファイル
                                sFileExtension = ".dwg"
                            Else                                    'DXFファイル
                                sFileExtension = ".dxf"
                            End If
                        Case 1
                            sTempFileName = _
                              Mid(SW, SW.LastIndexOf("\") + 2) & sFileExtension
                            sPathName = SW

                        Case 2
                            If File.Exists(sPathName & sFileExtension) = False Then
                                fForm.Close()
                                fForm.Dispose()
                                MessageBox.Show("リストのファイルが存在しないか、場所が移動されている物が含まれています。" & _
                                    vbNewLine & vbNewLine & _
                                    "それらをリストから外してもう１度実行してください。", _
                                    Application.ProductName, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                Return -1
                            End If
                            ' Field 2 is the output folder. It is created if missing and receives
                            ' the copy, the intermediate DXF and, for DWG records, the drawing
                            ' saved back at the end.
                            If Directory.Exists(SW) = False Then
                                Directory.CreateDirectory(SW)
                            End If
                            'ファイルがOPEN可能かどうか
                            Dim CheckFI As New FileInfo(sPathName & sFileExtension)
                            Dim FIR As Boolean = False
                            Dim FIS As System.IO.FileStream = Nothing
                            Try
                                ' FileInfo.Open with only a mode asks for read/write access
                                ' without sharing. It fails while another program holds the file
                                ' or when the source is read-only, and FIR records that. The
                                ' stream is closed at once.
                                FIS = CheckFI.Open(System.IO.FileMode.Open)
                            Catch ex As Exception
                                FIR = True
                            Finally
                                If IsNothing(FIS) = False Then
                                    FIS.Close()
                                End If
                            End Try
                            ' Such files are collected for the prompt below only when the
                            ' ReadOnlyDlg setting is True (the default), and each full path is
                            ' collected only once. Otherwise they are copied without asking.
                            If CBool(GetSetting(Application.ProductName, "ScriptSetting", "ReadOnlyDlg", "True")) = True Then
                                If FIR = True Then
                                    Dim hit As Boolean = False
                                    If IsNothing(sLockFiles) = False Then
                                        Dim SWF As String
                                        For Each SWF In sLockFiles
                                            If SWF = CheckFI.FullName Then
                                                hit = True
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    If hit = False Then
                                        '開けなかったファイルのフルパスの取得
                                        ReDim Preserve sLockFiles(LFCounter)
                                        sLockFiles(LFCounter) = CheckFI.FullName
                                        LFCounter = LFCounter + 1
                                    End If
                                End If
                            End If

                            ' Copy overwrites the target, so running again into the same output
                            ' folder replaces the earlier results.
                            File.Copy(sPathName & sFileExtension, SW & "\" & sTempFileName, True)
                            '置換するDXFファイルは置換の設定と同じ行の順に並べる
                            ReDim Preserve sChengeList(iD) : sChengeList(iD) = Path.ChangeExtension(SW & "\" & sTempFileName, ".dxf")
                            Dim FI As New FileInfo(SW & "\" & sTempFileName)
                            '読み取り専用を外しておく
                            If (FI.Attributes And FileAttributes.ReadOnly) = _
                              FileAttributes.ReadOnly Then
                                ' The copy keeps the source's attributes, so it is set to Normal.
                                ' Otherwise the later rewrite and SAVEAS steps would meet a
                                ' read-only file.
                                FI.Attributes = FileAttributes.Normal
                            End If

                            If sFileExtension = ".dwg" Then
                                Select Case AutoCADVersion
                                    ' sTextPath temporarily holds the DXF format typed after the V
                                    ' option. Versions in either 2004-to-2021 range get 2004, and
                                    ' every other version gets 2000.
                                    Case LT2004 To LT2021, AD2004 To AD2021
                                        sTextPath = "2004"
                                    Case Else
                                        sTextPath = "2000"
                                End Select
                                'DWGファイルがDXFに
                                sSCFileData = sSCFileData & _
                                    "OPEN" & vbNewLine & """" & SW & "\" & sTempFileName & """" & vbNewLine
                                sSCFileData = sSCFileData & _
                                    "SAVEAS" & vbNewLine & "DXF" & vbNewLine & "V" & vbNewLine & _
                                    sTextPath & vbNewLine & vbNewLine & _
                                    vbNewLine & "CLOSE" & vbNewLine
                                'AC14 (2000/i)
                                If (AutoCADVersion = LT2006 Or AutoCADVersion = AD2006) And SP = False Then
                                    sSCFileData = sSCFileData & vbNewLine
                                End If

                                'スクリプトで処理していきます
                                ReDim Preserve sDWGFiles(iD - iR)
                                ' sDWGFiles and iLayoutListSTP are both indexed by the DWG count
                                ' iD - iR, so slot k of each describes the same DWG. The stored
                                ' type code later picks the format the file is saved back to.
                                sDWGFiles(iD - iR) = _
                                    SW & "\" & Replace(sTempFileName, ".dwg", ".dxf")
                                ReDim Preserve iLayoutListSTP(iD - iR)
                                iLayoutListSTP(iD - iR) = _
                                    iStpWork
                            Else
                                'DXFファイルはそのまま処理します
                                ReDim Preserve sDxfFilesData(iR)
                                sDxfFilesData(iR) = _
                                    SW & "\" & sTempFileName
                                iR += 1
                            End If
                        Case 3
                            ' Fields 3 to 10 are compared with the exact strings 有効, 区別する and
                            ' 単語単位. Any other text, including an empty field, means False.
                            ReDim Preserve bReplaceEnb1(iD)
                            If SW = "有効" Then
                                bReplaceEnb1(iD) = True
                            Else
                                bReplaceEnb1(iD) = False
                            End If
                        Case 4
                            ReDim Preserve sSearchString1(iD)
                            sSearchString1(iD) = SW
                        Case 5
                            ReDim Preserve sChangeString1(iD)
                            sChangeString1(iD) = SW
                        Case 6
                            ReDim Preserve bReplaceEnb2(iD)
                            If SW = "有効" Then
                                bReplaceEnb2(iD) = True
                            Else
                                bReplaceEnb2(iD) = False
                            End If
                        Case 7
                            ReDim Preserve sSearchString2(iD)
                            sSearchString2(iD) = SW
                        Case 8
                            ReDim Preserve sChangeString2(iD)
                            sChangeString2(iD) = SW
                        Case 9
                            ReDim Preserve bBigScmall(iD)
                            If SW = "区別する" Then
                                bBigScmall(iD) = True
                            Else
                                bBigScmall(iD) = False
                            End If
                        Case 10
                            ReDim Preserve bWord(iD)
                            If SW = "単語単位" Then
                                bWord(iD) = True
                            Else
                                bWord(iD) = False
                            End If

                            iD += 1
                    End Select
                    i += 1
                Next
            Next

            ' Up to ten paths are listed; an eleventh adds その他... and stops the list. OK continues
            ' with the copies already made. Cancel returns 3 and leaves those copies in the output
            ' folders.
            If IsNothing(sLockFiles) = False Then
                Dim ListM As String = Nothing
                Dim FileCounter As Integer = 1
                For Each SW In sLockFiles
                    If FileCounter > 10 Then
                        'すでに１０個以上の場合にはその場で抜ける
                        ListM = ListM & "その他..." & vbNewLine
                        Exit For
                    End If
                    ShortListName(SW, SW)
                    ListM = ListM & "'" & SW & "'" & vbNewLine
                    FileCounter = FileCounter + 1
                Next SW
                If MessageBox.Show( _
                    ListM & vbNewLine & _
                    "上記のファイルは編集中または読み取り専用ファイルです。　　　" & vbNewLine & _
                    "読み取り専用で実行しますか？", _
                    Application.ProductName, _
                    MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.Cancel Then
                    '読み取り専用（IOError)の物が存在するとされるがユーザーはキャンセルを選択
                    Return 3
                End If
            End If

            'DWGファイルがある場合はDXFに変換します
            If IsArray(sDWGFiles) = True Then
                ' The conversion script gets the same SDI prefix, the same last-CLOSE-to-QUIT
                ' rewrite and the same PROXYNOTICE and ISAVEBAK handling as in AutoDataCheck.
                sSCFileData = "SDI" & vbNewLine & "0" & vbNewLine & sSCFileData
                sSCFileData = Left(sSCFileData, InStrRev(sSCFileData, "CLOSE") - 1) & _
                    Replace(sSCFileData, "CLOSE", "QUIT", InStrRev(sSCFileData, "CLOSE"))
                'プロキシオブジェクトの警告ダイアログ
                SW = GetSetting(Application.ProductName, "ScriptSetting", "ProxynoticeEnb", "0")
                Select Case SW
                    Case "1"    '無し
                        sSCFileData = "PROXYNOTICE" & vbNewLine & "0" & vbNewLine & sSCFileData
                    Case "2"    'あり
                        sInsert = "PROXYNOTICE" & vbNewLine & "1" & vbNewLine
                        sSCFileData = "PROXYNOTICE" & vbNewLine & "0" & vbNewLine & sSCFileData
                        sSCFileData = _
                          sSCFileData.Insert(InStrRev(sSCFileData, "QUIT") - 1, sInsert)
                    Case Else   '現行
                End Select
                'BAK生成
                SW = GetSetting(Application.ProductName, "ScriptSetting", "IsaveBakEnb", "0")
                Select Case SW
                    Case "1"    '生成しない
                        sSCFileData = "ISAVEBAK" & vbNewLine & "0" & vbNewLine & sSCFileData
                    Case "2"    '生成する
                        sInsert = "ISAVEBAK" & vbNewLine & "1" & vbNewLine
                        sSCFileData = "ISAVEBAK" & vbNewLine & "0" & vbNewLine & sSCFileData
                        sSCFileData = _
                          sSCFileData.Insert(InStrRev(sSCFileData, "QUIT") - 1, sInsert)
                    Case Else   '現行
                End Select

                ' sTextPath is now reused for the script path Print.scr in the temp folder. The
                ' same file is overwritten for the second AutoCAD run and deleted only after that
                ' run.
                sTextPath = System.IO.Path.GetTempPath & "Print.scr"

                'Printスクリプトファイルの作成
                iOFNum = FreeFile()
                FileOpen(iOFNum, sTextPath, OpenMode.Output, OpenAccess.Write)
                Print(iOFNum, sSCFileData)
                FileClose(iOFNum)

                'DWGファイル群をDXFに変換するスクリプト
                sCommandLine = " /b " & """" & sTextPath & """"
                GoACLT(ACLT_Pass, sCommandLine)
                fForm.Label1.Text = "AutoCADを起動中です。"
                iFinish = 0
                ' 45 percent is spread over the DWG files, starting at 1; two files give steps of
                ' 22.5. As in AutoDataCheck, the loop ends only when processExited clears bAclt.
                dAStep = 45 / (UBound(sDWGFiles) + 1)
                While bAclt = True

                    Application.DoEvents()
                    If Pro = True Then
                        If Not IsNothing(newProcess) AndAlso Not newProcess.HasExited Then
                            newProcess.Kill()
                        End If
                        Pro = False
                        Return -1
                    End If
                    '変換が終わった数
                    If iFinish < UBound(sDWGFiles) And File.Exists(sDWGFiles(iFinish)) = True Then
                        fForm.Label1.Text = "DWGファイルを、DXFファイルに変換中です。"
                        fForm.ProgressBar1.Value = iFinish * dAStep + 1
                        fForm.lblPercent.Text = CStr(CInt(iFinish * dAStep + 1)) & "%"
                        iFinish += 1
                    End If
                End While
            End If
            'テキストの置換
            If TextChenge(fForm, sChengeList, bReplaceEnb1, bReplaceEnb2, _
                sSearchString1, sChangeString1, sSearchString2, sChangeString2, _
                bBigScmall, bWord) = False Then
                ' TextChenge edits every DXF in sChengeList, converted or copied. Its False result
                ' (a stop or out-of-memory) becomes -1 here, and the second AutoCAD run is
                ' skipped.
                Return -1
            End If
            If IsArray(sDWGFiles) = True Then
                sSCFileData = ""
                i = 0

                For Each SW In sDWGFiles
                    ' The stored type code is mapped to the release string typed at SAVEAS. A code
                    ' outside these cases keeps the string of the previous file.
                    Select Case iLayoutListSTP(i)
                        Case DWG2000, DWG2000L
                            sAcltWork = "2000"
                        Case DWG2004, DWG2004L
                            sAcltWork = "2004"
                        Case DWG2007, DWG2007L
                            sAcltWork = "2007"
                        Case DWG2010, DWG2010L
                            sAcltWork = "2010"
                        Case DWG2013, DWG2013L
                            sAcltWork = "2013"
                        Case DWG2016, DWG2016L
                            sAcltWork = "2016"
                        Case DWG2019, DWG2019L
                            sAcltWork = "2019"
                    End Select
                    ' Each edited DXF is opened, saved with SAVEAS, the release string and one
                    ' Enter, and then closed. The same rules for the last CLOSE, PROXYNOTICE and
                    ' ISAVEBAK follow.
                    sSCFileData = sSCFileData & "OPEN" & vbNewLine & """" & SW & """" & vbNewLine
                    sSCFileData = sSCFileData & "SAVEAS" & vbNewLine & sAcltWork & vbNewLine & _
                        vbNewLine & "CLOSE" & vbNewLine

                    'AC14 (2000/i)
                    If (AutoCADVersion = LT2006 Or AutoCADVersion = AD2006) And SP = False Then
                        sSCFileData = sSCFileData & vbNewLine
                    End If
                    i += 1
                Next
                sSCFileData = "SDI" & vbNewLine & "0" & vbNewLine & sSCFileData
                sSCFileData = Left(sSCFileData, InStrRev(sSCFileData, "CLOSE") - 1) & _
                    Replace(sSCFileData, "CLOSE", "QUIT", InStrRev(sSCFileData, "CLOSE"))
                'プロキシオブジェクトの警告ダイアログ
                SW = GetSetting(Application.ProductName, "ScriptSetting", "ProxynoticeEnb", "0")
                Select Case SW
                    Case "1"    '無し
                        sSCFileData = "PROXYNOTICE" & vbNewLine & "0" & vbNewLine & sSCFileData
                    Case "2"    'あり
                        sInsert = "PROXYNOTICE" & vbNewLine & "1" & vbNewLine
                        sSCFileData = "PROXYNOTICE" & vbNewLine & "0" & vbNewLine & sSCFileData
                        sSCFileData = _
                          sSCFileData.Insert(InStrRev(sSCFileData, "QUIT") - 1, sInsert)
                    Case Else   '現行
                End Select
                'BAK生成
                SW = GetSetting(Application.ProductName, "ScriptSetting", "IsaveBakEnb", "0")
                Select Case SW
                    Case "1"    '生成しない
                        sSCFileData = "ISAVEBAK" & vbNewLine & "0" & vbNewLine & sSCFileData
                    Case "2"    '生成する
                        sInsert = "ISAVEBAK" & vbNewLine & "1" & vbNewLine
                        sSCFileData = "ISAVEBAK" & vbNewLine & "0" & vbNewLine & sSCFileData
                        sSCFileData = _
                          sSCFileData.Insert(InStrRev(sSCFileData, "QUIT") - 1, sInsert)
                    Case Else   '現行
                End Select

                '"Print.scr"を上書きする
                iOFnum2 = FreeFile()
                FileOpen(iOFnum2, sTextPath, OpenMode.Output, OpenAccess.Write)
                Print(iOFnum2, sSCFileData)
                FileClose(iOFnum2)

                'DXFをDWGに変換するプロセス　開始
                ' The DWG copies beside the DXF files are deleted before the second run, so the
                ' wait loop only sees DWGs the script saves anew. Other files in the folders stay.
                For Each SW In sDWGFiles
                    File.Delete(Path.ChangeExtension(SW, ".dwg"))
                Next
                ' sCommandLine still holds " /b" and the path of Print.scr, which now
                ' contains the DXF-to-DWG script.
                GoACLT(ACLT_Pass, sCommandLine)
                iFinish = 0
                fForm.Label1.Text = "AutoCADを起動中です。"

                ' 40 percent is spread over the files starting at 60. A DWG reappearing next to
                ' its DXF marks one file as done.
                dAStep = 40 / (UBound(sDWGFiles) + 1)

                While bAclt = True
                    Application.DoEvents()
                    If Pro = True Then
                        If IsNothing(newProcess) = False AndAlso Not newProcess.HasExited Then
                            newProcess.Kill()
                        End If
                        Pro = False
                        Return -1
                    End If

                    'DXFファイルの変換
                    If iFinish < UBound(sDWGFiles) And File.Exists(sDWGFiles(iFinish).Replace(".dxf", ".dwg")) = True Then
                        fForm.Label1.Text = "DXFファイルを、DWGファイルに変換中です。"
                        fForm.ProgressBar1.Value = iFinish * dAStep + 60
                        fForm.lblPercent.Text = CStr(CInt(iFinish * dAStep + 60)) & "%"
                        iFinish += 1
                    End If
                End While

                'テンポラリーファイルの削除
                iFinish = 0
                ' Cleanup spreads 5 percent from 95. Each intermediate DXF and its .bak name are
                ' deleted, leaving only the saved DWG. File.Delete does nothing when a file does
                ' not exist.
                dAStep = 5 / (UBound(sDWGFiles) + 1)
                fForm.Label1.Text = "テンポラリーファイルを削除中です。"
                File.Delete(sTextPath)
                For Each SW In sDWGFiles

                    fForm.ProgressBar1.Value = (iFinish * dAStep) + 95
                    fForm.lblPercent.Text = CStr(CInt((iFinish * dAStep) + 95)) & "%"
                    Application.DoEvents()
                    iFinish += 1
                    File.Delete(SW)
                    File.Delete(Replace(SW, ".dxf", ".bak"))

                Next
            End If
            fForm.ProgressBar1.Value = 100
            fForm.lblPercent.Text = "100%"

            Return 0
        Catch ex As Exception
            MessageBox.Show( _
                ex.Message & STR_ERR_MESSAGE & ex.StackTrace, _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return -1
        Finally
            ' Print.scr is deleted only on the success path above. Here a still-running AutoCAD is
            ' killed and Pro is cleared, whatever the outcome.
            If bAclt = True AndAlso Not newProcess.HasExited Then
                newProcess.Kill()   '予期せぬエラーでaclt.exeが残らないように
            End If
            Pro = False
            GC.Collect()
        End Try
    End Function
#End Region

#Region "TextReplaceScriptのサブルーチン　配列の結合"
    Private Function ArrayPlus(ByVal Array1() As String, ByVal Array2() As String, ByVal SortEnb As Boolean) As String()
        ' Merges the DWG and DXF lists, whose items carry a |position tag. At least one list must
        ' exist, since UBound on Nothing throws. With one list missing, the other is returned with
        ' its tags stripped in place, changing the caller's array, and is not sorted. With both
        ' present, the smaller list is appended to the larger, and SortEnb orders the paths by
        ' their tags: a|0 and c|2 plus b|1 give a, b, c. Without SortEnb the tags stay on the
        ' items.
        Dim Counter As Integer = Nothing, ArrayItems As Integer = Nothing
        Dim Index() As Integer = Nothing
        Dim svWork() As String = Nothing
        Dim Array_setSubA() As String = Nothing
        Dim sSplit() As String = Nothing

        If Not IsArray(Array1) Then
            For Counter = 0 To UBound(Array2)
                sSplit = Array2(Counter).Split("|"c)
                Array2(Counter) = sSplit(0)
            Next
            Return Array2
        ElseIf Not IsArray(Array2) Then
            For Counter = 0 To UBound(Array1)
                sSplit = Array1(Counter).Split("|"c)
                Array1(Counter) = sSplit(0)
            Next
            Return Array1
        Else
            ' 文字列配列サイズが大きい方を先にコピーし
            If UBound(Array1) > UBound(Array2) Then
                Array_setSubA = Array1

                ' 小さい配列を付加していく
                ArrayItems = UBound(Array1) + 1
                For Counter = 0 To UBound(Array2)
                    ' ReDim Preserve copies into a new array each time, so Array1 and Array2
                    ' themselves keep their original lengths.
                    ReDim Preserve Array_setSubA(ArrayItems + Counter)
                    Array_setSubA(ArrayItems + Counter) = Array2(Counter)
                Next Counter
            Else
                Array_setSubA = Array2

                ' 小さい配列を付加していく
                ArrayItems = UBound(Array2) + 1
                For Counter = 0 To UBound(Array1)
                    ReDim Preserve Array_setSubA(ArrayItems + Counter)
                    Array_setSubA(ArrayItems + Counter) = Array1(Counter)
                Next Counter
            End If
            If SortEnb = True Then
                ReDim Index(UBound(Array_setSubA))
                ReDim svWork(UBound(Array_setSubA))
                For Counter = 0 To UBound(Array_setSubA)
                    sSplit = Array_setSubA(Counter).Split("|"c)
                    svWork(Counter) = sSplit(0)
                    ' CInt on the tag requires every item to end in | followed by a number. The
                    ' two arrays stay index-aligned so that QuickSort can carry each path with its
                    ' position.
                    Index(Counter) = CInt(sSplit(1))
                Next Counter
                Array_setSubA = Nothing
                sSplit = Nothing
                QuickSort(Index, svWork, 0, UBound(Index))
                Return svWork
            Else
                Return Array_setSubA
            End If
        End If
    End Function
    'クイックソート
    Private Sub QuickSort(ByRef lngArray() As Integer, ByRef strArray() As String, _
                          ByVal lngStart As Integer, ByVal lngEnd As Integer)
        ' Sorts lngArray in ascending order and repeats every move on strArray, so each string
        ' stays with its number. The middle element is the pivot; smaller values are swapped
        ' toward the front, and the pivot lands at pos before both sides are sorted recursively.
        ' Values equal to the pivot go to the right side.
        Dim pivot As Integer            '基準値
        Dim pos As Integer              '現在の位置
        Dim tmp As Integer              '入れ替え処理に使う
        Dim pivot_str As String         '基準値（文字）
        Dim tmp_str As String           '入れ替え処理（文字）に使う
        Dim Counter As Integer

        If lngStart >= lngEnd Then
            Return
        End If

        '基準値の初期化
        pivot = lngArray((lngStart + lngEnd) \ 2)
        pivot_str = strArray((lngStart + lngEnd) \ 2)

        '基準値をまず先頭に移す。文字の方も入れ替える。
        lngArray((lngStart + lngEnd) \ 2) = lngArray(lngStart)
        ' Once the middle slot has taken the start value, the start slot is scratch space. The
        ' scan covers lngStart + 1 onward, including the copied value, and the end of the pass
        ' moves lngArray(pos) into the start slot and the pivot into pos. For [2, 0, 1] the pivot
        ' is 0 and nothing is smaller, so pos stays 0 and the array becomes [0, 2, 1] before
        ' recursing on the right part.
        strArray((lngStart + lngEnd) \ 2) = strArray(lngStart)

        pos = lngStart

        For Counter = lngStart + 1 To lngEnd
            If lngArray(Counter) < pivot Then
                ' 配列の値
                pos += 1
                tmp = lngArray(pos)
                ' 配列の文字列
                tmp_str = strArray(pos)

                ' 値の入れ替え
                lngArray(pos) = lngArray(Counter)
                ' 文字の入れ替え
                strArray(pos) = strArray(Counter)

                lngArray(Counter) = tmp
                strArray(Counter) = tmp_str
            End If
        Next Counter

        '基準値を戻す
        lngArray(lngStart) = lngArray(pos)
        '文字も戻す
        strArray(lngStart) = strArray(pos)

        lngArray(pos) = pivot
        ' 文字も入れ替える
        strArray(pos) = pivot_str

        QuickSort(lngArray, strArray, lngStart, pos - 1)
        QuickSort(lngArray, strArray, pos + 1, lngEnd)
    End Sub
#End Region

#Region "AutoCAD LT 起動Sub"
    'ACLT起動サブ
    Private Sub GoACLT(ByVal AcltFileName As String, ByVal Commandline As String)
        ' 起動オプションの設定
        ' FileName … 起動するプロセスのファイル名（パスを含む）を設定する
        ' Arguments … スタートアップ時の引数を設定する
        ' WindowStyle … 起動時のウィンドウ スタイルを設定する

        newProcess.EnableRaisingEvents = True
        ' Each call adds processExited to the same Process object again. Additional handlers only
        ' set bAclt to False once more.
        AddHandler newProcess.Exited, AddressOf processExited
        ' StartInfo is overwritten on every call, which lets TextReplaceScript's second run start
        ' the same object with its new script.
        newProcess.StartInfo.FileName = AcltFileName
        newProcess.StartInfo.Arguments = Commandline
        newProcess.StartInfo.WindowStyle = ProcessWindowStyle.Minimized

        '　プロセスの開始
        newProcess.Start()
        ' bAclt is set after Start returns. The callers' wait loops then spin until processExited
        ' clears it.
        bAclt = True
    End Sub

    Private Sub processExited(ByVal sender As Object, ByVal e As EventArgs)
        ' Raised on process exit because EnableRaisingEvents is True. Its only effect is to end
        ' the callers' wait loops.
        bAclt = False
    End Sub
#End Region

#Region "置換"
    ''' <summary>
    ''' Applies up to two regex replacements to each file in DXFName, writing over the same file,
    ''' with settings taken by position i. Each SearchString is a regular expression, not plain
    ''' text, and each replacement follows Regex.Replace substitution rules such as $1. BigSmall
    ''' True means case sensitive. Word matches only where no letter, digit or _ stands next to the
    ''' match, and leaves the text around it as it is. Pass 2 reads the file again after pass 1 has
    ''' written it, so it sees pass 1's result. Only OutOfMemoryException is handled here; a bad
    ''' pattern raises to the Catch in TextReplaceScript.
    ''' </summary>
    Private Function TextChenge(ByVal fForm As Form2, ByVal DXFName() As String, _
                                ByVal Enb1() As Boolean, ByVal Enb2() As Boolean, _
                                ByVal SearchString1() As String, ByVal ChengeString1() As String, _
                                ByVal SearchString2() As String, ByVal ChengeString2() As String, _
                                ByVal BigSmall() As Boolean, ByVal Word() As Boolean) As Boolean

        Dim dChar As Double, iReCount As Integer
        Dim i As Integer
        Dim sItem As String
        Dim sData As String = Nothing
        Dim sDxfData As String = Nothing
        Dim regex As System.Text.RegularExpressions.Regex = Nothing
        Dim sRW As System.IO.StreamReader = Nothing
        Dim sWW As System.IO.StreamWriter = Nothing

        fForm.Label1.Text = "テキストを変換中です。"
        ' Progress covers 45 to 60. With several files the first shows 45 and the last 60; with a
        ' single file the bar moves straight to 60.
        If UBound(DXFName) > 0 Then
            dChar = 15.0 / UBound(DXFName)
            iReCount = -1
        Else
            dChar = 15.0
            iReCount = 0
        End If

        i = 0

        For Each sItem In DXFName

            If Pro = True Then
                Pro = False
                Return False
            End If

            iReCount += 1
            fForm.ProgressBar1.Value = 45 + Int(dChar * iReCount)
            fForm.lblPercent.Text = CStr(45 + Int(dChar * iReCount)) & "%"
            Application.DoEvents()
            ' DXFName(i) and every settings array share index i, because TextReplaceScript fills
            ' them together per record. A disabled pass leaves the file untouched.
            If Enb1(i) = True Then
                sWW = Nothing
                'ストリームリーダーを開始
                sRW = New IO.StreamReader(sItem, System.Text.Encoding.GetEncoding(EncodeString))
                Try
                    sData = sRW.ReadToEnd()
                    sRW.Close()
                    sRW = Nothing

                    Select Case True
                        ' The four cases combine case sensitivity with word mode. In word mode the
                        ' pattern is wrapped in a non-capturing group so that the lookarounds
                        ' bound the whole expression: ab|cd becomes (?<!\w)(?:ab|cd)(?!\w), not a
                        ' guard on ab's left and cd's right only. In .NET, \w includes Unicode
                        ' letters, so a Japanese character directly beside a match also blocks it.
                        Case BigSmall(i) And Word(i)
                            regex = New System.Text.RegularExpressions.Regex( _
                                "(?<!\w)(?:" & SearchString1(i) & ")(?!\w)", System.Text.RegularExpressions.RegexOptions.Compiled)
                        Case BigSmall(i) And Not Word(i)
                            regex = New System.Text.RegularExpressions.Regex( _
                                SearchString1(i), System.Text.RegularExpressions.RegexOptions.Compiled)
                        Case Not BigSmall(i) And Word(i)
                            regex = New System.Text.RegularExpressions.Regex( _
                                "(?<!\w)(?:" & SearchString1(i) & ")(?!\w)", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or _
                                System.Text.RegularExpressions.RegexOptions.Compiled)
                        Case Else
                            regex = New System.Text.RegularExpressions.Regex( _
                                SearchString1(i), System.Text.RegularExpressions.RegexOptions.IgnoreCase Or _
                                System.Text.RegularExpressions.RegexOptions.Compiled)
                    End Select
                    ' Replace substitutes every match in the whole file text in one call. The
                    ' result is then written back with the same encoding, overwriting the file.
                    sDxfData = regex.Replace(sData, ChengeString1(i))
                    regex = Nothing

                    '書き込み
                    sWW = New IO.StreamWriter(sItem, False, System.Text.Encoding.GetEncoding(EncodeString))
                    sWW.Write(sDxfData)
                    sWW.Close()
                    sWW = Nothing

                    '内部データの掃除☆
                    sDxfData = ""
                    sData = ""

                Catch ex As System.OutOfMemoryException
                    fForm.Close()
                    fForm.Dispose()
                    MessageBox.Show( _
                        ex.Message & vbNewLine & vbNewLine & MEMORY_ERROR_STRING, _
                         Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return False
                Finally
                    ' sRW and sWW are set to Nothing after their normal Close, so this Finally
                    ' only closes a stream that an exception left open.
                    If Not IsNothing(sRW) Then
                        sRW.Close()
                    End If
                    If Not IsNothing(sWW) Then
                        sWW.Close()
                    End If

                    GC.Collect()

                End Try
            End If
            ' Pass 2 mirrors pass 1, using SearchString2 and ChengeString2 with its own local
            ' streams, and shares the case and word settings at index i.
            If Enb2(i) = True Then
                Dim sR As System.IO.StreamReader = Nothing
                Dim sW As System.IO.StreamWriter = Nothing
                Try
                    sR = New IO.StreamReader(sItem, System.Text.Encoding.GetEncoding(EncodeString))
                    sDxfData = sR.ReadToEnd()
                    sR.Close()
                    sR = Nothing
                    Select Case True
                        Case BigSmall(i) And Word(i)
                            regex = New System.Text.RegularExpressions.Regex( _
                                "(?<!\w)(?:" & SearchString2(i) & ")(?!\w)", System.Text.RegularExpressions.RegexOptions.Compiled)
                        Case BigSmall(i) And Not Word(i)
                            regex = New System.Text.RegularExpressions.Regex( _
                                SearchString2(i), System.Text.RegularExpressions.RegexOptions.Compiled)
                        Case Not BigSmall(i) And Word(i)
                            regex = New System.Text.RegularExpressions.Regex( _
                                "(?<!\w)(?:" & SearchString2(i) & ")(?!\w)", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or _
                                System.Text.RegularExpressions.RegexOptions.Compiled)
                        Case Else
                            regex = New System.Text.RegularExpressions.Regex( _
                                SearchString2(i), System.Text.RegularExpressions.RegexOptions.IgnoreCase Or _
                                System.Text.RegularExpressions.RegexOptions.Compiled)
                    End Select
                    sData = regex.Replace(sDxfData, ChengeString2(i))
                    regex = Nothing

                    '書き込み
                    sW = New IO.StreamWriter(sItem, False, System.Text.Encoding.GetEncoding(EncodeString))
                    sW.Write(sData)
                    sW.Close()
                    sW = Nothing

                    '内部変数の掃除☆
                    sData = ""
                    sDxfData = ""
                Catch ex As System.OutOfMemoryException
                    fForm.Close()
                    fForm.Dispose()
                    MessageBox.Show( _
                        ex.Message & vbNewLine & vbNewLine & MEMORY_ERROR_STRING, _
                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return False
                Finally
                    If Not IsNothing(sR) Then
                        sR.Close()
                    End If
                    If Not IsNothing(sW) Then
                        sW.Close()
                    End If

                    GC.Collect()

                End Try
            End If
            i += 1
        Next
        Return True

    End Function
#End Region
End Class
