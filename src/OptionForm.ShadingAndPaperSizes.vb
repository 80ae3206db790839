' Handlers on the option form that switch the shading and plot-area controls between a model
' (paper) layout and a layout (style) plot, and size them by the CAD release index kept in the
' registry. The layout and release combo boxes both feed cmbLayoutSetting, which picks the layout
' mode and then calls ShadingChkSetting. cmdPaper_Click writes a script that makes the CAD program
' list each plotter's paper sizes and copy them to the clipboard. It waits on the shared bAclt
' flag, which processExited clears, then parses the clipboard, saves each size list in the
' registry and fills ComboBox3. The AutoInput routines fill the second corner of a view box from
' the first corner plus a size picked in cmbAutoInput.
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Public Class OptionForm
    Inherits System.Windows.Forms.Form

    Private Sub CheckBox10_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckStateChanged
        ' An indeterminate state disables both choices. Otherwise they follow Checked, so they can
        ' only be picked while the box is ticked.
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton17.Enabled = False
            RadioButton18.Enabled = False
        Else
            RadioButton17.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton18.Enabled = DirectCast(sender, CheckBox).Checked
        End If
    End Sub


    Private Sub CheckBox11_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckStateChanged
        ' Same rule as CheckBox10, applied to RadioButton19 and RadioButton20.
        If DirectCast(sender, CheckBox).CheckState = CheckState.Indeterminate Then
            RadioButton19.Enabled = False
            RadioButton20.Enabled = False
        Else
            RadioButton19.Enabled = DirectCast(sender, CheckBox).Checked
            RadioButton20.Enabled = DirectCast(sender, CheckBox).Checked
        End If
    End Sub

    'シェーディングチェックボックス設定関数
    Private Sub ShadingChkSetting(Optional ByVal AC_Version As Integer = -1, Optional ByVal StylePlot As Boolean = False)

        ' Starts as an empty array and is replaced by one of the two range lists below.
        Dim cmbRange(-1) As String

        If StylePlot = True Then

            'スタイルプロット

            cmbRange = New String() {"---", "表示画面", "オブジェクト範囲", "レイアウト", "ビュー", "窓"}
            ' The extra seventh entry is kept only if the combo already held more than the six
            ' fixed ones. Rebuilding the list from the fixed array alone would otherwise drop it.
            If ComboBox4.Items.Count > 6 Then
                ReDim Preserve cmbRange(6)
                cmbRange(6) = STR_COMBOX_TEXT1
            End If
            ComboBox4.Items.Clear()
            ComboBox4.Items.AddRange(cmbRange)
            ' In layout mode CheckBox11 controls hiding of paper-space objects, so it gets its own
            ' tooltip here.
            ToolTip1.SetToolTip(CheckBox11, "ペーパー空間のオブジェクトを隠線処理しますか？")
            ' GroupBox24 takes GroupBox15's position and GroupBox14's width, so the layout options
            ' fill the slot the shading group leaves empty.
            GroupBox15.Visible = False
            GroupBox24.Left = GroupBox15.Left
            GroupBox24.Top = GroupBox15.Top
            GroupBox24.Width = GroupBox14.Width
            GroupBox24.Height = 38
            GroupBox24.Visible = True
            GroupBox22.Visible = True
            GroupBox23.Visible = True
            ' The layout list has no drawing-limits entry, so a limits choice is mapped to the
            ' layout entry. The paper branch maps it back the other way.
            If ComboBox4.Text = "図面範囲" Then ComboBox4.Text = "レイアウト"

        Else

            'ペーパープロット

            cmbRange = New String() {"---", "表示画面", "オブジェクト範囲", "図面範囲", "ビュー", "窓"}
            If ComboBox4.Items.Count > 6 Then
                ReDim Preserve cmbRange(6)
                cmbRange(6) = STR_COMBOX_TEXT1
            End If
            ' Clears any tooltip on CheckBox5, whose label and meaning change with the release
            ' below.
            ToolTip1.SetToolTip(CheckBox5, "")
            GroupBox22.Visible = False
            GroupBox23.Visible = False
            GroupBox24.Visible = False
            GroupBox15.Visible = True
            ComboBox4.Items.Clear()
            ComboBox4.Items.AddRange(cmbRange)
            If ComboBox4.Text = "レイアウト" Then ComboBox4.Text = "図面範囲"

            ' The default argument of -1 falls into Case Else, and then into the AC_Version <= 20
            ' branch, so a missing release gets the three-choice layout.
            Select Case AC_Version
                Case 0 To 2        'AutoCAD(LT)2009・2010・2011

                    CheckBox5.Text = "隠線を処理(&J)"
                    CheckBox5.Width = 92

                    GroupBox15.Width = GroupBox14.Width
                    GroupBox15.Height = 38

                    With RadioButton11
                        .Text = "する(&E)"
                        .Top = 18
                        .Left = 10
                        .Width = 80
                    End With

                    With RadioButton12
                        .Text = "しない(&L)"
                        .Top = 18
                        .Left = 86
                        .Width = 70
                    End With

                    ' Only two choices stay visible here. A selection on either hidden button is
                    ' moved to RadioButton11 so one visible button stays selected.
                    If RadioButton13.Checked = True Or RadioButton14.Checked = True Then RadioButton11.Checked = True
                    RadioButton13.Visible = False
                    RadioButton14.Visible = False
                    cmbQuality.Visible = False
                    lblQuality.Visible = False
                    ' With the default "-1" this test fails. A stored value of -2 or lower selects
                    ' the second choice instead.
                    If CInt(GetSetting(Application.ProductName, "ScriptSetting", "LineShadowYes", "-1")) <= -2 Then RadioButton12.Checked = True

                    Exit Select
                Case Else        'AutoCAD(LT)2012以降

                    CheckBox5.Text = "シェーディング印刷(&J)"
                    CheckBox5.Width = 124

                    GroupBox15.Width = GroupBox2.Width

                    With RadioButton11
                        .Text = "隠線処理(&H)"
                        .Top = 18
                        .Left = 10
                        .Width = 100
                    End With

                    With RadioButton12
                        .Text = "表示どおり(&A)"
                        .Left = 10
                        .Top = 38
                        .Width = 96
                    End With

                    If AC_Version <= 20 Then        'AutoCAD(LT)2012・2013

                        GroupBox15.Height = 60
                        RadioButton14.Visible = False
                        cmbQuality.Visible = False
                        lblQuality.Visible = False

                        With RadioButton13
                            .Visible = True
                            .Top = 18
                            .Left = 178
                            .Width = 112
                        End With

                        ' RadioButton14 is hidden in this branch, so a selection on it moves to
                        ' RadioButton13. A stored LineShadowYes of -3 or lower also selects
                        ' RadioButton13.
                        If CInt(GetSetting(Application.ProductName, "ScriptSetting", "LineShadowYes", "-1")) <= -3 Or RadioButton14.Checked = True Then RadioButton13.Checked = True

                    Else        'AutoCAD(LT)2014以降

                        GroupBox15.Height = 82

                        cmbQuality.Left = 176
                        cmbQuality.Top = 54
                        cmbQuality.Visible = True
                        lblQuality.Left = 186
                        lblQuality.Top = 38
                        lblQuality.Visible = True
                        ' The quality combo is enabled only while its caret is moved to the end of
                        ' its text, then disabled again. RadioButton14_CheckedChanged enables it
                        ' when that option is picked.
                        cmbQuality.Enabled = True
                        cmbQuality.SelectionStart = cmbQuality.Text.Length
                        cmbQuality.Enabled = False

                        With RadioButton13
                            .Visible = True
                            .Top = 58
                            .Left = 10
                            .Width = 112
                        End With

                        With RadioButton14
                            .Visible = True
                            .Top = 18
                            .Left = 178
                            .Width = 112
                        End With

                    End If

                    Exit Select
            End Select
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' Index 0 is the placeholder and does nothing. Index k loads Measure2(k - 1), so index 3
        ' writes Measure2(2) into the second measure box and "1" into the first.
        If DirectCast(sender, ComboBox).SelectedIndex < 1 Then Exit Sub
        txtMeasure1.Text = "1"
        txtMeasure2.Text = Measure2(DirectCast(sender, ComboBox).SelectedIndex - 1)
    End Sub

    Private Sub cmbProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProfile.SelectedIndexChanged
        ' Runs only when the registry records an installed release and the form's Tag converts to
        ' 0. The profile change reloads the combo data with the saved release index and then
        ' redoes the layout setting.
        If CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "AutoCAD Install", "0")) > 0 And CInt(Tag) = 0 Then
            Dim intAC As Integer = CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1"))
            CmbDataSet(intAC, True)
            cmbLayoutSetting(intAC)
            Comb1Chg()
        End If
    End Sub

    Private Sub cmbAutoCAD_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAutoCAD.SelectedIndexChanged
        Dim i As Integer
        If CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "AutoCAD Install", "0")) > 0 And CInt(Tag) = 0 Then
            ' i ends as the position of the matching CADArray entry. If nothing matches, it ends
            ' equal to the number of entries.
            For Each a As String In CADArray
                If cmbAutoCAD.Text = a Then
                    Exit For
                End If
                i += 1
            Next
            ' Saving the new release index and clearing the saved profile must happen before
            ' CmbDataSet, which is passed False here instead of True as in the profile handler.
            SaveSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", CStr(i))
            SaveSetting(Application.ProductName, "ScriptSetting", "Profile", "")
            CmbDataSet(i, False)
            cmbLayoutSetting(i)
        End If
    End Sub

    Private Sub cmbAutoCAD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox4.KeyPress, cmbData.KeyPress, ComboBox5.KeyPress, cmbAutoCAD.KeyPress, cmbProfile.KeyPress, ComboBox7.KeyPress, cmbScrSetting.KeyPress
        ' Swallows every typed character, so these combo boxes can only be changed from their
        ' drop-down lists.
        e.Handled = True
    End Sub

    Private Sub cmbAutoCAD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox4.KeyDown, cmbData.KeyDown, ComboBox5.KeyDown, cmbAutoCAD.KeyDown, cmbProfile.KeyDown, ComboBox7.KeyDown, cmbScrSetting.KeyDown
        ' Only F4, Up, Down and Escape reach the combo, so the list can still be opened and
        ' stepped through. Every other key is marked handled.
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub RadioButton14_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton14.CheckedChanged
        ' The quality label and combo follow this button only while it is enabled.
        If DirectCast(sender, RadioButton).Enabled = True Then
            lblQuality.Enabled = DirectCast(sender, RadioButton).Checked
            cmbQuality.Enabled = DirectCast(sender, RadioButton).Checked
        End If
    End Sub

    Private Sub cmbLayout_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLayout.SelectedIndexChanged
        cmbLayoutSetting(CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1")))
    End Sub

    Private Sub cmbLayoutSetting(Optional ByVal ACLT As Integer = -1)
        ' The model layout keeps the release-specific shading controls. The special entry
        ' STR_COMBOX_TEXT1 and every other layout switch to the layout-plot controls, and only the
        ' special entry shows btnChange.
        Select Case ChgModelString(cmbLayout.Text)
            Case "Model"
                btnChange.Visible = False
                ShadingChkSetting(ACLT, False)
            Case STR_COMBOX_TEXT1
                btnChange.Visible = True
                ShadingChkSetting(-1, True)
            Case Else
                btnChange.Visible = False
                ShadingChkSetting(-1, True)
        End Select
    End Sub

    Private Sub btnChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChange.Click
        ' The Static flag keeps its value between clicks on this form. The first click passes
        ' False and shows the paper-plot controls, the next passes True, and so on alternately.
        Static s As Boolean = False
        ShadingChkSetting(CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1")), s)
        s = Not s
    End Sub

    Private Sub cmdPaper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPaper.Click
        Dim myProcess As New Process
        Dim Str(-1) As String
        Dim strPaperList As String
        Dim o As Form2
        Dim fi As FileInfo
        Dim fiPlotter() As FileInfo
        Dim di As DirectoryInfo
        Dim sPlotter As String = ""
        Dim sRegistry As String = Nothing
        Dim sMessage As String = Nothing
        Dim strGetText(-1) As String

        Try
            ' Any failure here, such as a missing plotter folder, is reported and ends the click
            ' before the CAD program is started.
            di = New DirectoryInfo(GetSetting(Application.ProductName, "Plotters", "PlotersFolder", ""))
            ReDim strGetText(0)
            ' ComboBox1.Text is used as a search pattern, so it can match one plotter file or
            ' several.
            fiPlotter = di.GetFiles(ComboBox1.Text)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim AC_Version As Integer = CInt(GetSetting(Application.ProductName, "AutoCAD LT Version", "Select ACLT", "-1"))

        Dim iCADVersions As Integer() = Nothing
        Dim sCADFolders As String() = Nothing
        Dim iServicePacks As Integer() = Nothing

        ' A negative release index skips the launch. AutoCADRegistry must also succeed, and it
        ' supplies the install folder in sRegistry.
        If (AC_Version >= 0) And AutoCADRegistry(AC_Version, sRegistry, iCADVersions, sCADFolders, iServicePacks) Then

            For Each fi In fiPlotter
                If ComboBox1.Text = fi.Name Then sPlotter = fi.Name
                ' For each plotter file the script answers the PLOT prompts with Y, Model and the
                ' file name, and asks with "?" for its paper list. The two escape characters then
                ' cancel the command.
                sMessage &= "PLOT" & vbCrLf & "Y" & vbCrLf & "Model" & vbCrLf & fi.Name & vbCrLf & "?" & vbCrLf & ChrW(27) & ChrW(27)
            Next
            ' COPYHIST puts the command history, including every paper listing, on the clipboard
            ' read below. QUIT and Y then close the program without a save prompt.
            sMessage &= "COPYHIST" & vbCrLf & "QUIT" & vbCrLf & "Y" & vbCrLf
            Dim sTemp As String = IO.Path.GetTempPath & "Print.scr"

            Dim FileHandle As Integer = FreeFile()

            ' Print writes the script text as it stands. The line breaks come only from the vbCrLf
            ' pieces built above.
            FileOpen(FileHandle, sTemp, OpenMode.Output, OpenAccess.Write, OpenShare.Default)
            Print(FileHandle, sMessage)
            FileClose(FileHandle)

            ' Release indexes up to 20 use the LT executable and try acadlt.exe when aclt.exe is
            ' absent. Higher indexes use acad.exe.
            If AC_Version <= 20 Then
                sRegistry &= "\aclt.exe"
                If Not File.Exists(sRegistry) Then sRegistry = sRegistry.Replace("aclt.exe", "acadlt.exe")
            Else
                sRegistry &= "\acad.exe"
            End If

            Dim strOption As String = " /b " & ControlChars.Quote & sTemp & ControlChars.Quote
            ' EnableRaisingEvents must be set for Exited to fire. processExited then clears bAclt
            ' and ends the wait below.
            myProcess.EnableRaisingEvents = True
            AddHandler myProcess.Exited, AddressOf processExited
            myProcess.StartInfo.FileName = sRegistry
            myProcess.StartInfo.Arguments = strOption
            myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            myProcess.Start()

            ' Set after Start, this flag holds the wait loop until processExited clears it.
            bAclt = True
        End If

        o = New Form2
        Try
            With o
                .Owner = Me
                ' Moving Panel2 far off the left edge leaves only Panel1, the progress message, in
                ' view.
                .Panel2.Left = -20000
                .Panel1.Left = 0
                .Label1.Text = "処理中です…"
                .Label2.Text = "AutoCADを最小化で動作させています。" & vbCrLf & _
                               "AutoCAD側でエラーが出た場合、AutoCADを必ず終了してください。"
                .Show()
            End With

            ' The options form stays hidden during the wait. The Finally block shows it again on
            ' every exit path, including Exit Sub.
            Visible = False
Chk_NOP:
            o.ProgressBar1.Value = 75
            o.lblPercent.Text = "75%"
            ' DoEvents keeps the progress window responsive while the loop polls bAclt. The loop
            ' repeats until the process has exited or Pro becomes True.
            Application.DoEvents()
            If Pro = True Then
                Exit Sub
            End If
            If bAclt = True Then GoTo Chk_NOP


            Dim idt As IDataObject = Clipboard.GetDataObject
            If idt.GetDataPresent(DataFormats.Text) Then
                ' Each piece after the first follows one occurrence of the paper-list phrase.
                ' Str(0) is the text before the first listing and is skipped by the loop.
                Str = Split(CStr(idt.GetData(DataFormats.Text)), "可能な用紙")
            Else
                MessageBox.Show("データの取得に失敗しました。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim cnt As Integer = 0
            Dim A As String()
            Dim chk As Boolean
            For y As Integer = 1 To Str.GetUpperBound(0)
                ' One slot for each listing, however many plotter files the pattern found.
                ReDim Preserve strGetText(cnt)
                chk = False
                ' Splitting on carriage return leaves a line feed at the start of each line, which
                ' Trim removes below. A(0) is the rest of the heading line and is skipped.
                A = Str(y).Split(ControlChars.Cr)
                For X As Integer = 1 To A.GetUpperBound(0)
                    If A(X).IndexOf(""""c) >= 0 Then  '"を含んでいるかどうか検索する
                        A(X) = A(X).Trim
                        ' Mid drops the first and last characters, the quotes. A line reading "A4"
                        ' adds A4 followed by a semicolon.
                        strGetText(cnt) &= Mid(A(X), 2, A(X).Length - 2)
                        strGetText(cnt) &= ";"
                        chk = True
                    ElseIf chk = True Then
                        strGetText(cnt) = VB.Left(strGetText(cnt), strGetText(cnt).Length - 1)
                        ' The key joins the release index, profile text and plotter file name, so
                        ' with index 3, profile P and file X.pc3 it is "3:P:X.pc3". The y-th
                        ' listing is paired with the (y - 1)-th file found.
                        SaveSetting(Application.ProductName, "Plotters", AC_Version & ":" & cmbProfile.Text & ":" & fiPlotter(y - 1).Name, strGetText(cnt))
                        Exit For
                    End If
                Next
                cnt += 1
            Next

            ' cnt counts the listing pieces found. Zero means the clipboard held no paper listing
            ' at all.
            If cnt = 0 Then
                MessageBox.Show("データの取得に失敗しました。", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' sPlotter is set only when a found file name equals ComboBox1.Text exactly, so a
            ' wildcard pattern saves the lists but leaves ComboBox3 unchanged.
            If sPlotter <> "" Then
                ' "?" is the default for a missing key and means no list was saved for this
                ' release, profile and plotter.
                strPaperList = GetSetting(Application.ProductName, "Plotters", AC_Version & ":" & cmbProfile.Text & ":" & ComboBox1.Text, "?")
                If strPaperList <> "?" Then
                    Str = strPaperList.Split(";"c)
                    ' The list starts again from the placeholder, as in Comb1Chg, so a second
                    ' click does not add the sizes twice.
                    ComboBox3.Items.Clear()
                    ComboBox3.Items.Add("---")
                    ComboBox3.Items.AddRange(Str)
                    ' Index 1 selects the first real paper size. Index 0 is the placeholder.
                    If ComboBox3.Items.Count >= 2 Then
                        ComboBox3.SelectedIndex = 1
                    Else
                        ComboBox3.SelectedIndex = 0
                    End If
                End If
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not IsNothing(o) Then
                o.Close()
                o.Dispose()
            End If
            Visible = True
        End Try
    End Sub

    Private Sub processExited(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing this flag is what releases the polling loop in cmdPaper_Click.
        bAclt = False
    End Sub

    Private Sub chkFit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFit.CheckedChanged
        ' The scale inputs are usable only when the fit box is enabled and unticked. A disabled
        ' fit box also disables them.
        If chkFit.Enabled = True And chkFit.Checked = False Then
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

    Private Sub chkCenter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCenter.CheckedChanged
        ' The offset inputs are usable only when the center box is enabled and unticked.
        If chkCenter.Enabled = True And chkCenter.Checked = False Then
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

    Private Sub cmbAutoInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAutoInput.KeyDown
        ' Same key filter as cmbAutoInput_KeyPress's partner handlers above. Only F4, Up, Down and
        ' Escape reach the combo.
        If e.KeyCode = Keys.F4 Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub cmbAutoInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAutoInput.KeyPress
        e.Handled = True
    End Sub

    Private Sub txtView1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtView1.TextChanged
        AutoInput_X()
    End Sub

    Private Sub txtView3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtView3.TextChanged
        AutoInput_Y()
    End Sub

    Private Sub AutoInput_X()
        ' Only runs while auto input is ticked and the target box already holds a number. Each
        ' index from 0 to 23 adds a fixed width to txtView1, so index 3 with txtView1 = 100 gives
        ' 397.
        If chkAutoInput.Checked = True And IsNumeric(txtView2.Text) = True Then
            Try
                Select Case cmbAutoInput.SelectedIndex
                    Case 0, 7
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 841)
                    Case 1, 8
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 594)
                    Case 2, 9
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 420)
                    Case 3, 10
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 297)
                    Case 4, 11
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 210)
                    Case 5
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 148)
                    Case 6
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 1189)
                    Case 12, 19
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 1000)
                    Case 13, 20
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 707)
                    Case 14, 21
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 500)
                    Case 15, 22
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 353)
                    Case 16, 23
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 250)
                    Case 17
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 176)
                    Case 18
                        txtView2.Text = CStr(CDbl(txtView1.Text) + 1414)
                End Select
            Catch ex As System.InvalidCastException
            Catch ex As System.Exception
                MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub AutoInput_Y()
        ' Same scheme as AutoInput_X but for height. Index 0 with txtView3 = 0 gives 1189, while
        ' AutoInput_X gives 841 for the same index.
        If chkAutoInput.Checked = True And IsNumeric(txtView4.Text) = True Then
            Try
                Select Case cmbAutoInput.SelectedIndex
                    Case 0
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 1189)
                    Case 1, 6
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 841)
                    Case 2, 7
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 594)
                    Case 3, 8
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 420)
                    Case 4, 9
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 297)
                    Case 5, 10
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 210)
                    Case 11
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 148)
                    Case 12
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 1414)
                    Case 13, 18
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 1000)
                    Case 14, 19
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 707)
                    Case 15, 20
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 500)
                    Case 16, 21
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 353)
                    Case 17, 22
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 250)
                    Case 23
                        txtView4.Text = CStr(CDbl(txtView3.Text) + 176)
                End Select
            Catch ex As System.InvalidCastException
            Catch ex As System.Exception
                MessageBox.Show(ex.Message & STR_ERR_MESSAGE & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub cmbAutoInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAutoInput.SelectedIndexChanged
        ' Changing the selected size recomputes both far corners from the current first corner.
        AutoInput_X()
        AutoInput_Y()
    End Sub

    Private Sub chkAutoInput_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoInput.CheckedChanged
        ' The size list can only be picked while auto input is ticked.
        cmbAutoInput.Enabled = chkAutoInput.Checked
    End Sub

End Class
