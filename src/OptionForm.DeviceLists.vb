' Fills the device and output lists of the plot options dialog and keeps dependent controls
' enabled, visible or placed according to the checkboxes and combo boxes that govern them.
' CmbDataSet builds the output-format, profile, printer, plot-style and folder fields from the
' AutoCAD version number and AutoCADRegistry lookups, reading and writing values under
' Application.ProductName with GetSetting and SaveSetting. The printer list it fills feeds
' Comb1Chg through ComboBox1_SelectedIndexChanged, and Comb1Chg fills the paper list from the
' driver or, failing that, from a saved list. cmbSave, cmbLayoutSave and cmbGet turn combo lists
' into joined strings and back. Button1 saves the whole form before closing; Button2 closes after
' storing only the chosen AutoCAD version.
Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The version is stored only when it is a non-empty number. It goes under the same
        ' "AutoCAD LT Version"/"Select ACLT" key that Comb1Chg reads back (default "-1") to build
        ' its plotter lookup key.
        If Not IsNothing(sDefaultAutoCAD) AndAlso IsNumeric(sDefaultAutoCAD) AndAlso sDefaultAutoCAD <> "" Then
            SaveSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", sDefaultAutoCAD)
        End If
        ' Close is followed by Dispose, so the form instance cannot be shown again after this
        ' button.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Layout mode forces chkCenter off and disabled and shows the Label8 note. Any other mode
        ' re-enables chkCenter only when CheckBox8 is checked, matching the rule in
        ' CheckBox8_CheckStateChanged.
        If ComboBox4.Text = "レイアウト" Then
            Label8.Text = "※ レイアウトを選択した場合 ＜印刷オフセット" & vbCrLf & _
            "を使用＞ の ＜印刷の中心＞のチェックは強制" & vbCrLf & _
            "的に外されます。＜印刷オフセットを使用＞ の" & vbCrLf & _
            "チェックを外すか、オフセットの値をを入力して下" & vbCrLf & _
            "さい。　　（これは、AutoCAD の仕様です。）"
            Label8.Visible = True
            chkCenter.Checked = False
            chkCenter.Enabled = False
        Else
            Label8.Visible = False
            If CheckBox8.Checked Then
                chkCenter.Enabled = True
            End If
        End If
        ' Each mode sets visibility for the full set of view and window controls, so whichever
        ' mode was shown before leaves nothing visible behind.
        Select Case ComboBox4.Text
            Case "ビュー"
                ' In view mode the label goes 27 px and cmbView 43 px below ComboBox4, so they
                ' move with it if the designer moves ComboBox4.
                With lblView1
                    .Visible = True
                    .Text = "ビュー名"
                    .Top = ComboBox4.Top + 27
                    .Left = 8
                End With
                lblView2.Visible = False
                With cmbView
                    .Width = ComboBox4.Width
                    .Visible = True
                    .Left = ComboBox4.Left
                    .Top = ComboBox4.Top + 43
                End With
                txtView1.Visible = False
                txtView2.Visible = False
                txtView3.Visible = False
                txtView4.Visible = False
                PictureBox1.Visible = False
                Label25.Visible = False
                Label26.Visible = False
                Label27.Visible = False
                Label28.Visible = False
                Label29.Visible = False
                Label30.Visible = False
                Label31.Visible = False
                Label32.Visible = False

                cmbAutoInput.Visible = False
                chkAutoInput.Visible = False
            ' Window mode shows the corner picture, its eight labels and the four coordinate
            ' boxes. It places lblView1 at fixed coordinates; lblView2 keeps its designer position
            ' in every mode.
            Case "窓"
                PictureBox1.Visible = True
                PictureBox1.Enabled = True
                cmbAutoInput.Visible = True
                chkAutoInput.Visible = True

                Label25.Visible = True
                Label26.Visible = True
                Label27.Visible = True
                Label28.Visible = True
                Label29.Visible = True
                Label30.Visible = True
                Label31.Visible = True
                Label32.Visible = True

                ' cmbView is hidden in this mode, so any error mark left on it is cleared here;
                ' otherwise the icon would stay on screen with no visible field.
                ErrorProvider1.SetError(cmbView, "")
                With lblView1
                    .Text = "左下コーナー"
                    .Top = 83
                    .Left = 22
                    .Visible = True
                End With
                With lblView2
                    .Text = "右上コーナー"
                    .Visible = True
                End With

                cmbView.Visible = False

                With txtView1
                    .Visible = True
                    ' GetSetting falls back to the box's current text when nothing is stored. Val
                    ' gives 0 for text that is not numeric, such as an empty box. "0.######" trims
                    ' trailing zeros: "12.50" gives "12.5", "25" gives "25".
                    .Text = Format(Val(GetSetting(Application.ProductName, "ScriptSetting", "WindowLeftX", txtView1.Text)), "0.######")
                End With
                ' The boxes pair as left-lower X/Y in txtView1/txtView3 and right-upper X/Y in
                ' txtView2/txtView4. The stored keys follow that pairing, not the control number
                ' order.
                With txtView3
                    .Visible = True
                    .Text = Format(Val(GetSetting(Application.ProductName, "ScriptSetting", "WindowLeftY", txtView3.Text)), "0.######")
                End With
                With txtView2
                    .Visible = True
                    .Text = Format(Val(GetSetting(Application.ProductName, "ScriptSetting", "WindowRightX", txtView2.Text)), "0.######")
                End With
                With txtView4
                    .Visible = True
                    .Text = Format(Val(GetSetting(Application.ProductName, "ScriptSetting", "WindowRightY", txtView4.Text)), "0.######")
                End With
            ' Any text other than the two named modes hides every view and window control and
            ' clears the cmbView error.
            Case Else
                Label25.Visible = False
                Label26.Visible = False
                Label27.Visible = False
                Label28.Visible = False
                Label29.Visible = False
                Label30.Visible = False
                Label31.Visible = False
                Label32.Visible = False
                cmbAutoInput.Visible = False
                chkAutoInput.Visible = False
                PictureBox1.Visible = False
                ErrorProvider1.SetError(cmbView, "")
                With lblView1
                    .Visible = False
                End With
                With lblView2
                    .Visible = False
                End With
                With cmbView
                    .Visible = False
                End With
                With txtView1
                    .Visible = False
                End With
                With txtView2
                    .Visible = False
                End With
                With txtView3
                    .Visible = False
                End With
                With txtView4
                    .Visible = False
                End With
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim IniSave As String
        ' WindowLoad defaults to "0" when nothing is stored. The value is handed unchanged to
        ' SaveSettingForm, which writes the form's settings.
        IniSave = GetSetting(Application.ProductName, "OptionForm", "WindowLoad", "0")
        Button2.Enabled = True
        SaveSettingForm(IniSave)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub txtMeasure1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtMeasure1.KeyPress, txtMeasure2.KeyPress, txtOffsetX.KeyPress, txtOffsetY.KeyPress, txtView2.KeyPress, txtView4.KeyPress, txtView3.KeyPress, txtView1.KeyPress, ComboBox8.KeyPress, ComboBox14.KeyPress, ComboBox15.KeyPress, ComboBox22.KeyPress, ComboBox21.KeyPress, ComboBox24.KeyPress, ComboBox23.KeyPress, ComboBox12.KeyPress, ComboBox13.KeyPress, ComboBox16.KeyPress  'ミリ単位

        ' Only digits, ".", "-" and backspace (Chr(8)) pass; any other key is swallowed by setting
        ' Handled. This filters typing only, so text such as "1.2.-3" can still be entered. Val
        ' later reads just the leading number: Val("1.2.3") gives 1.2.
        If IsNumeric(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = Chr(8) Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        ' The handler runs on both check and uncheck, so all three unit labels follow whichever
        ' state RadioButton3 is in.
        If RadioButton3.Checked Then
            Label2.Text = "ﾐﾘﾒｰﾄﾙ"
            Label4.Text = "ﾐﾘﾒｰﾄﾙ"
            Label5.Text = "ﾐﾘﾒｰﾄﾙ"
        Else
            Label2.Text = "インチ"
            Label4.Text = "インチ"
            Label5.Text = "インチ"
        End If
    End Sub


    Private Sub Comb1Chg()
        '現在の用紙サイズを削除
        Dim sACVersion As String
        Dim findstr As String
        ' Index 0 is always the "---" placeholder, so a count of 1 means no real paper names were
        ' found.
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add("---")
        ComboBox3.SelectedIndex = 0
        Try
            ' Pointing PrintDocument1 at the chosen name changes the printer that PrinterSettings
            ' describes. CmbDataSet later reads IsDefaultPrinter and PrinterName from this same
            ' object.
            PrintDocument1.PrinterSettings.PrinterName = ComboBox1.Text

            Dim appSize As System.Drawing.Printing.PaperSize
            For Each appSize In PrintDocument1.PrinterSettings.PaperSizes
                ComboBox3.Items.Add(appSize.PaperName)
            Next
        Catch ex As Exception
            ' Mono では、プリンターに無い名前（.pc3）が例外になる。Windows と同じく用紙なしとする
        End Try

        ' With no driver paper sizes, the list comes from the "Plotters" setting keyed
        ' "version:profile:printer", for example "5:Prof:plot.pc3". A stored value of "A4;A3" adds
        ' two entries, and "?" means nothing is stored.
        If ComboBox3.Items.Count <= 1 Then
            sACVersion = GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1")

            findstr = GetSetting(Application.ProductName, "Plotters", sACVersion & ":" & cmbProfile.Text & ":" & ComboBox1.Text, "?")
            If findstr <> "?" Then
                ComboBox3.Items.AddRange(findstr.Split(";"c))
            End If
            ' cmdPaper is enabled only when there are no driver sizes and the name ends in ".pc3";
            ' real printers with sizes always get it disabled.
            If Strings.Right(ComboBox1.Text, 4) = ".pc3" Then
                cmdPaper.Enabled = True
            Else
                cmdPaper.Enabled = False
            End If
        Else
            cmdPaper.Enabled = False
        End If
        ' The first real entry is preselected when one exists; otherwise the placeholder stays
        ' selected.
        If ComboBox3.Items.Count >= 2 Then
            ComboBox3.SelectedIndex = 1
        Else
            ComboBox3.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Call Comb1Chg()
    End Sub

    ''' <summary>
    ''' Always begins the result with "Model" and drops any item that is a model entry. A model
    ''' entry is "model" in any case, or "ﾓﾃﾞﾙ" after width narrowing, or after a katakana
    ''' conversion followed by narrowing, so hiragana and full-width forms match too. The second
    ''' Case has an empty body, so items matching it are also skipped. Example with separator S and
    ''' items {"Model","Layout1","Layout2"}: "Model" &amp; S &amp; "Layout1" &amp; S &amp;
    ''' "Layout2". An empty list returns "" rather than "Model".
    ''' </summary>
    Private Function cmbLayoutSave(ByVal cmbbox As ComboBox, Optional ByVal Splitstring As String = STR_CMD_SEPARATOR) As String
        ' 機能  : レイアウト名のコンボボックスからitemIDの逆引き文字列の差iを作る関数
        ' 返り  : ComboBoxのリストの値を連結した文字列」
        '                  Model^/';Layout1^/';Layout2
        '         大文字小文字？
        ' 機能説明 : ComboBoxなどのリストの値から要素分割して
        ' 備考  : なし

        Dim I As Integer
        Dim CMBWRITE1 As String = ""
        If cmbbox.Items.Count = 0 Then
            Return ""
        End If
        For I = 0 To cmbbox.Items.Count - 1
            Select Case True
                Case LCase(CStr(cmbbox.Items(I))) = "model", StrConv(CStr(cmbbox.Items(I)), VbStrConv.Narrow) = "ﾓﾃﾞﾙ"
                    '何もしない
                Case StrConv(StrConv(CStr(cmbbox.Items(I)), VbStrConv.Katakana), VbStrConv.Narrow) = "ﾓﾃﾞﾙ"
                Case Else
                    CMBWRITE1 = CMBWRITE1 & Splitstring & CStr(cmbbox.Items(I))
            End Select
        Next I

        CMBWRITE1 = "Model" & CMBWRITE1
        Return CMBWRITE1
    End Function


    ''' <summary>
    ''' Joins every item with the separator and returns the result. cmbGet, given the same
    ''' separator, splits such a string back into the items, unless an item is empty or contains the
    ''' separator.
    ''' </summary>
    Private Function cmbSave(ByVal cmbbox As ComboBox, Optional ByVal Splitstring As String = STR_CMD_SEPARATOR) As String
        ' 機能  : レイアウト名のコンボボックスからitemIDの逆引き文字列の差iを作る関数
        ' 返り  : ComboBoxのリストの値を連結した文字列」
        '                  Model^/';Layout1^/';Layout2
        '          大文字小文字？
        ' 機能説明 : ComboBoxなどのリストの値から要素分割して
        ' 備考  : なし

        Dim I As Integer
        Dim CMBWRITE1 As String = ""
        ' The early return is needed because Substring below would throw on "" whenever the
        ' separator has any length.
        If cmbbox.Items.Count = 0 Then
            Return ""
        End If

        '最初の区切りは無視
        For I = 0 To cmbbox.Items.Count - 1
            ' Each item is prefixed with the separator, and the leading one is cut off afterwards.
            ' Items {"A","B"} build S & "A" & S & "B" and return "A" & S & "B".
            CMBWRITE1 = CMBWRITE1 & Splitstring & CStr(cmbbox.Items(I))
        Next I
        Return CMBWRITE1.Substring(Splitstring.Length)
    End Function

    ''' <summary>
    ''' Appends to whatever items the combo already holds rather than replacing them.
    ''' </summary>
    Private Function cmbGet(ByRef cmbbox As ComboBox, ByVal cmbList As String, Optional ByVal Splitstring As String = STR_CMD_SEPARATOR) As Boolean
        ' 機能  : レイアウト名の逆引き文字列を分割して配列に格納する関数
        ' 機能説明 : ComboBoxなどのリストの値から要素分割して
        ' 備考  : なし
        Dim I As Integer
        Dim sLayout() As String
        sLayout = Split(cmbList, Splitstring)
        For I = 0 To UBound(sLayout)
            ' Empty pieces are dropped, so doubled, leading or trailing separators add no blank
            ' entries.
            If sLayout(I) <> "" Then
                cmbbox.Items.Add(sLayout(I))
            End If
        Next
    End Function

    ''' <summary>
    ''' When ProFile is False, rebuilds the output-format list, restores the saved choice and loads
    ''' the profile list and registry folders. When it is True, only the plotter and style folders
    ''' are looked up again, for the profile selected in cmbProfile. In both cases the printer,
    ''' plot-style and folder fields are then refilled. Any exception is shown in a message box, and
    ''' the remaining steps are skipped.
    ''' </summary>
    Private Sub CmbDataSet(ByVal AutoCADVer As Integer, Optional ByVal ProFile As Boolean = False)

        Dim sNam As String = Nothing
        Dim sCurrentPlotters As String = Nothing
        Dim sCurrentStyleTable As String = Nothing
        Dim sCurrentProFile As String = Nothing

        Dim AutoCADACLT As String = Nothing
        Dim sAutoCADProject() As String = Nothing
        Dim fiPlotterFile() As System.IO.FileInfo = Nothing
        Dim bIsPlotterProfile As Boolean = False
        Dim bIsFontTablesProfile As Boolean = False
        Dim bAcadLtRootProfile As Boolean = False
        Try
            If ProFile = False Then
                With cmbData
                    cmbData.Items.Clear()
                    ' STR_CAD2000 is always the first entry. Each higher version group adds the
                    ' entries of the one before plus newer ones; unlisted values, including any
                    ' above 35, get the full list.
                    cmbData.Items.Add(STR_CAD2000)
                    Select Case AutoCADVer
                        Case -1, 0, 1, 2
                            '識別名は「2000」以下
                            cmbData.Items.Add(STR_CADDXF2000)
                        Case 3, 4, 5, 21, 22, 23
                            '識別名は「LT 2000」以下
                            cmbData.Items.Add(STR_CAD2004)
                            cmbData.Items.Add(STR_CADDXF2000)
                            cmbData.Items.Add(STR_CADDXF2004)
                        Case 6, 7, 8, 24, 25, 26
                            '識別名は「LT 2002」以下
                            cmbData.Items.Add(STR_CAD2004)
                            cmbData.Items.Add(STR_CAD2007)
                            cmbData.Items.Add(STR_CADDXF2000)
                            cmbData.Items.Add(STR_CADDXF2004)
                            cmbData.Items.Add(STR_CADDXF2007)

                        Case 9, 10, 11, 27, 28, 29
                            '識別名は「LT 2004」以下
                            cmbData.Items.Add(STR_CAD2004)
                            cmbData.Items.Add(STR_CAD2007)
                            cmbData.Items.Add(STR_CAD2010)
                            cmbData.Items.Add(STR_CADDXF2000)
                            cmbData.Items.Add(STR_CADDXF2004)
                            cmbData.Items.Add(STR_CADDXF2007)
                            cmbData.Items.Add(STR_CADDXF2010)
                        Case 12, 13, 14, 30, 31, 32
                            '識別名は「LT 2005」以下
                            cmbData.Items.Add(STR_CAD2004)
                            cmbData.Items.Add(STR_CAD2007)
                            cmbData.Items.Add(STR_CAD2010)
                            cmbData.Items.Add(STR_CAD2013)
                            cmbData.Items.Add(STR_CADDXF2000)
                            cmbData.Items.Add(STR_CADDXF2004)
                            cmbData.Items.Add(STR_CADDXF2007)
                            cmbData.Items.Add(STR_CADDXF2010)
                            cmbData.Items.Add(STR_CADDXF2013)
                        Case 15, 16, 17, 33, 34, 35  'LT2017対応 LT2016に対応
                            '識別名は「LT 2006」以下
                            cmbData.Items.Add(STR_CAD2004)
                            cmbData.Items.Add(STR_CAD2007)
                            cmbData.Items.Add(STR_CAD2010)
                            cmbData.Items.Add(STR_CAD2013)
                            cmbData.Items.Add(STR_CAD2016)
                            cmbData.Items.Add(STR_CADDXF2000)
                            cmbData.Items.Add(STR_CADDXF2004)
                            cmbData.Items.Add(STR_CADDXF2007)
                            cmbData.Items.Add(STR_CADDXF2010)
                            cmbData.Items.Add(STR_CADDXF2013)
                            cmbData.Items.Add(STR_CADDXF2016)
                        Case Else
                            cmbData.Items.Add(STR_CAD2004)
                            cmbData.Items.Add(STR_CAD2007)
                            cmbData.Items.Add(STR_CAD2010)
                            cmbData.Items.Add(STR_CAD2013)
                            cmbData.Items.Add(STR_CAD2016)
                            cmbData.Items.Add(STR_CAD2019)  'LT2019対応
                            cmbData.Items.Add(STR_CADDXF2000)
                            cmbData.Items.Add(STR_CADDXF2004)
                            cmbData.Items.Add(STR_CADDXF2007)
                            cmbData.Items.Add(STR_CADDXF2010)
                            cmbData.Items.Add(STR_CADDXF2013)
                            cmbData.Items.Add(STR_CADDXF2016)
                            cmbData.Items.Add(STR_CADDXF2019)  'LT2019対応
                    End Select
                    ' For values of 1 or less both controls are disabled. Above that they are
                    ' enabled only when cmbScrSetting is at index 0; otherwise their state is left
                    ' as it was.
                    If AutoCADVer <= 1 Then
                        chkPrintStamp.Enabled = False
                        Button3.Enabled = False
                    ElseIf cmbScrSetting.SelectedIndex = 0 Then '寸法既定
                        chkPrintStamp.Enabled = True
                        Button3.Enabled = True
                    End If
                    If AutoCADVer >= 20 Then
                        '識別名が19以下でない
                        Label24.Enabled = True
                        cmbProfile.Enabled = True
                    Else
                        '識別名が19以下
                        Label24.Enabled = False
                        cmbProfile.Enabled = False
                    End If

                    ' The saved format is restored only if it is in the list just built for this
                    ' version; otherwise STR_CAD2000 is used. The stored value is not overwritten
                    ' here.
                    sNam = GetSetting(Application.ProductName, "ScriptSetting", "cmbData", STR_CAD2000)

                    Dim a As Boolean = False
                    For z = cmbData.Items.Count - 1 To 0 Step -1
                        If CStr(cmbData.Items(z)) = sNam Then
                            a = True
                            Exit For
                        End If
                    Next

                    If a Then
                        cmbData.Text = sNam
                    Else
                        cmbData.Text = STR_CAD2000
                    End If

                End With

                ' Version -1 skips every registry lookup. The folder flags then stay False, so the
                ' folder boxes below are not refilled.
                If AutoCADVer > -1 Then
                    ' The loops below read sAutoCADProject as the filled profile list whenever
                    ' this call returns True.
                    bIsPlotterProfile = AutoCADRegistry(AutoCADVer, sAutoCADProject, sDefaultPro)
                    If bIsPlotterProfile Then
                        sCurrentProFile = GetSetting(Application.ProductName, "ScriptSetting", "Profile", "")

                        Dim i As Integer
                        ' Finds the index of the default profile, or of the stored one, in the
                        ' list. A name that is not found leaves i at 0. For the list
                        ' {"A","B","C"}, "B" gives 1 and "Z" gives 0. A match on the last element
                        ' exits on the equality test before the fallback resets i.
                        If sCurrentProFile = "" Then
                            For i = 0 To sAutoCADProject.GetUpperBound(0)
                                If sAutoCADProject(i) = sDefaultPro Then
                                    Exit For
                                End If
                                If i = sAutoCADProject.GetUpperBound(0) Then
                                    i = 0
                                    Exit For
                                End If
                            Next

                        Else
                            For i = 0 To sAutoCADProject.GetUpperBound(0)
                                If sAutoCADProject(i) = sCurrentProFile Then
                                    Exit For
                                End If
                                If i = sAutoCADProject.GetUpperBound(0) Then
                                    i = 0
                                    Exit For
                                End If
                            Next
                        End If
                        cmbProfile.Items.Clear()

                        cmbProfile.Items.AddRange(sAutoCADProject)


                        ' A stored profile name is shown even if it is not in the list; in that
                        ' case the folder lookups below still use index 0.
                        If sCurrentProFile = "" Then
                            cmbProfile.Text = sAutoCADProject(i)
                        Else
                            cmbProfile.Text = sCurrentProFile
                        End If
                        If Not IsNothing(sDefaultPro) Then
                            ProFileValidat(sDefaultPro)
                        End If


                        ' The folder lookups take the resolved profile index. bIsPlotterProfile is
                        ' reused here, so from now on it holds the plotter-folder result, not
                        ' whether a profile list was found.
                        bIsPlotterProfile = AutoCADRegistry(AutoCADVer, 1, sCurrentPlotters, False, i)

                        bIsFontTablesProfile = AutoCADRegistry(AutoCADVer, 2, sCurrentStyleTable, False, i)

                    Else
                        ' With no profile list, the lookups are made with True and index 0
                        ' instead.
                        bIsPlotterProfile = AutoCADRegistry(AutoCADVer, 1, sCurrentPlotters, True, 0)

                        bIsFontTablesProfile = AutoCADRegistry(AutoCADVer, 2, sCurrentStyleTable, True, 0)

                    End If

                    bAcadLtRootProfile = AutoCADRegistry(AutoCADVer, AutoCADACLT, _
                                                 Nothing, Nothing, Nothing)
                End If
            Else '対応してない・・・かも？
                ' The profile-only path leaves AutoCADACLT at Nothing and bAcadLtRootProfile
                ' False, so the LT folder box is not updated on this path.
                bIsPlotterProfile = AutoCADRegistry(AutoCADVer, 1, sCurrentPlotters, False, cmbProfile.SelectedIndex)
                bIsFontTablesProfile = AutoCADRegistry(AutoCADVer, 2, sCurrentStyleTable, False, cmbProfile.SelectedIndex)
            End If

            ComboBox1.Items.Clear()
            ' The "---" placeholder sits at index 0, ahead of the installed printers, and the .pc3
            ' files are appended after them.
            ComboBox1.Items.Add("---")
            For Each sName As String In System.Drawing.Printing _
                .PrinterSettings.InstalledPrinters
                ' sNam is reused here and, after the loop, holds the last installed printer name.
                ' It is passed into Fontshort below.
                sNam = sName
                ComboBox1.Items.Add(sNam)
                If PrintDocument1.PrinterSettings.IsDefaultPrinter And PrintDocument1.PrinterSettings.PrinterName = sName Then
                    ComboBox1.Text = sName
                End If
            Next

            ' CInt throws if the stored "AutoCAD Install" value is not numeric, which ends in the
            ' outer Catch. And (not AndAlso) evaluates both sides.
            If CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "AutoCAD Install", "0")) > 0 And bIsPlotterProfile Then
                ' When Fontshort returns True the box shows sNam; otherwise it shows the full
                ' folder path.
                If Fontshort(txtPrinterFolder, sCurrentPlotters, sNam, ToolTip1) Then
                    txtPrinterFolder.Text = sNam
                Else
                    txtPrinterFolder.Text = sCurrentPlotters
                End If


                ' In VB a string compared with Nothing equals "" as well, so an empty folder path
                ' also skips the file scan and the save.
                If Not sCurrentPlotters = Nothing Then
                    Dim dPlotterDirectory As New System.IO.DirectoryInfo(sCurrentPlotters)
                    ' GetFiles throws on a missing folder, and the outer Catch then skips the
                    ' style and LT folder steps. The folder is saved under
                    ' "Plotters"/"PlotersFolder" only after a successful scan.
                    fiPlotterFile = dPlotterDirectory.GetFiles("*.pc3")
                    SaveSetting(Application.ProductName, "Plotters", "PlotersFolder", sCurrentPlotters)
                End If
            End If

            If Not fiPlotterFile Is Nothing Then
                Dim fifPlotterFile As System.IO.FileInfo
                ' These entries are file names, not installed printers. Selecting one makes
                ' Comb1Chg fall back to the saved paper list and enable cmdPaper.
                For Each fifPlotterFile In fiPlotterFile
                    ComboBox1.Items.Add(fifPlotterFile.Name)
                Next


            End If


            ' ComboBox2 is rebuilt only when the install flag is set and the style lookup
            ' succeeded; otherwise its earlier items stay and cmdPaper is disabled.
            If CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "AutoCAD Install", "0")) > 0 And bIsFontTablesProfile Then
                If Fontshort(txtStyleFolder, sCurrentStyleTable, sNam, ToolTip1) Then
                    txtStyleFolder.Text = sNam
                Else
                    txtStyleFolder.Text = sCurrentStyleTable
                End If
                ComboBox2.Items.Clear()
                ComboBox2.Items.Add("---")
                ComboBox2.Items.Add("None")
                If Not sCurrentStyleTable = Nothing Then
                    Dim dFontDirectory As New System.IO.DirectoryInfo(sCurrentStyleTable)
                    Dim fiFontFile() As System.IO.FileInfo
                    ' The pattern "*.*tb" matches names such as "mono.ctb" or "std.stb", whose
                    ' extension ends in "tb".
                    fiFontFile = dFontDirectory.GetFiles("*.*tb")
                    Dim fifFontFile As System.IO.FileInfo
                    For Each fifFontFile In fiFontFile
                        ComboBox2.Items.Add(fifFontFile.Name)
                    Next
                End If
            Else
                cmdPaper.Enabled = False
            End If

            If CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "AutoCAD Install", "0")) > 0 And bAcadLtRootProfile Then
                If Fontshort(txtACADLTFolder, AutoCADACLT, sNam, ToolTip1) Then
                    txtACADLTFolder.Text = sNam
                Else
                    txtACADLTFolder.Text = AutoCADACLT
                End If
            End If

        Catch ex As Exception
            ' The message joins the exception text, STR_ERR_MESSAGE and the stack trace.
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CheckBox0_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox0.CheckStateChanged

        ' CheckBox.Checked is also True in the Indeterminate state, so that state needs its own
        ' branch to disable both options.
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton2.Enabled = False
            RadioButton1.Enabled = False
        Else
            ' Outside Indeterminate, RadioButton1 is always enabled and RadioButton2 only when the
            ' box is checked.
            RadioButton1.Enabled = True
            RadioButton2.Enabled = DirectCast(sender, CheckBox).Checked
        End If
        ' This runs only for Unchecked, because Checked is True for Indeterminate. It makes
        ' RadioButton1 the selection whenever RadioButton2 becomes unavailable.
        If DirectCast(sender, CheckBox).Checked = False Then
            RadioButton2.Checked = False
            RadioButton1.Checked = True
        End If
    End Sub

    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged
        ' Indeterminate disables the pair; otherwise both follow Checked. CheckBox2, 4, 3 and 9
        ' below apply the same rule to their own pairs.
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton3.Enabled = False
            RadioButton4.Enabled = False
        Else
            RadioButton3.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton4.Enabled = DirectCast(sender, CheckBox).Checked
        End If
    End Sub

    Private Sub CheckBox2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckStateChanged
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton5.Enabled = False
            RadioButton6.Enabled = False
        Else
            RadioButton5.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton6.Enabled = DirectCast(sender, CheckBox).Checked
        End If
    End Sub

    Private Sub CheckBox4_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckStateChanged
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton7.Enabled = False
            RadioButton8.Enabled = False
        Else
            RadioButton7.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton8.Enabled = DirectCast(sender, CheckBox).Checked
        End If

    End Sub

    Private Sub CheckBox3_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckStateChanged
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton9.Enabled = False
            RadioButton10.Enabled = False
        Else
            RadioButton9.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton10.Enabled = DirectCast(sender, CheckBox).Checked
        End If
    End Sub

    ''' <summary>
    ''' Besides the four options, the quality label and combo follow the box only while
    ''' RadioButton14 is selected. With another option selected they keep their previous enabled
    ''' state.
    ''' </summary>
    Private Sub CheckBox5_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckStateChanged
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton11.Enabled = False
            RadioButton12.Enabled = False
            RadioButton13.Enabled = False
            RadioButton14.Enabled = False
            lblQuality.Enabled = False
            cmbQuality.Enabled = False
        Else
            RadioButton11.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton12.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton13.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton14.Enabled = DirectCast(sender, CheckBox).Checked
            If RadioButton14.Checked Then
                lblQuality.Enabled = DirectCast(sender, CheckBox).Checked
                cmbQuality.Enabled = DirectCast(sender, CheckBox).Checked
            End If

        End If
    End Sub

    ''' <summary>
    ''' The measure fields are editable only when chkFit is enabled and unchecked. Example:
    ''' CheckBox7 checked with chkFit clear enables them; checking chkFit, or clearing or greying
    ''' CheckBox7, disables them.
    ''' </summary>
    Private Sub CheckBox7_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckStateChanged
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            chkFit.Enabled = False
        Else
            chkFit.Enabled = DirectCast(sender, CheckBox).Checked
        End If

        If chkFit.Enabled And chkFit.Checked = False Then
            txtMeasure1.Enabled = True
            txtMeasure2.Enabled = True
            Label3.Enabled = True
            Label4.Enabled = True
            Label10.Enabled = True
            ComboBox5.Enabled = True
        Else
            txtMeasure1.Enabled = False
            txtMeasure2.Enabled = False
            Label3.Enabled = False
            Label4.Enabled = False
            Label10.Enabled = False
            ComboBox5.Enabled = False
        End If
    End Sub

    Private Sub CheckBox8_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckStateChanged
        ' Layout mode keeps chkCenter disabled here, as ComboBox4_SelectedIndexChanged also does.
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Or ComboBox4.Text = "レイアウト" Then
            chkCenter.Enabled = False
        Else
            chkCenter.Enabled = DirectCast(sender, CheckBox).Checked
        End If

        ' And binds tighter than Or, so the offsets open when chkCenter is enabled and clear, or
        ' in layout mode when CheckBox8 is checked. In layout mode with CheckBox8 checked,
        ' chkCenter is disabled, but the second part still enables the offset fields.
        ' Indeterminate also counts as checked for that second part.
        If chkCenter.Enabled And chkCenter.Checked = False Or ComboBox4.Text = "レイアウト" And DirectCast(sender, CheckBox).Checked Then
            Label1.Enabled = True
            Label2.Enabled = True
            Label11.Enabled = True
            Label5.Enabled = True
            txtOffsetX.Enabled = True
            txtOffsetY.Enabled = True
        Else
            Label1.Enabled = False
            Label2.Enabled = False
            Label11.Enabled = False
            Label5.Enabled = False
            txtOffsetX.Enabled = False
            txtOffsetY.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Indeterminate disables RadioButton15 and RadioButton16; otherwise both follow Checked.
    ''' </summary>
    Private Sub CheckBox9_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckStateChanged
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton15.Enabled = False
            RadioButton16.Enabled = False
        Else
            RadioButton15.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton16.Enabled = DirectCast(sender, CheckBox).Checked
        End If
    End Sub


#End Region

End Class
