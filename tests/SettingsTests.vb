''' <summary>
''' Drives OptionForm through Form1's mnuDefault and mnuSelect menus. It checks that the lists it
''' offers come from the registered CAD, and that entered values reach new rows, selected rows and
''' the plot script. Each test queues its dialog actions with WhenShown before the menu click,
''' because the dialog is modal and the click returns only after it closes. Values saved with
''' SaveSetting outlive a test, so some tests put them back at their end.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub DefaultsDialogListsTheCADAndAChangedDefaultReachesANewRow()
        Dim sDir As String = MakeDrawings("ScripterDefault")
        ' Filled inside the dialog callback and asserted only after Form1 is disposed.
        Dim sVersions As String = "", sDevices As String = "", sTables As String = "", sProfile As String = ""
        Using f As Form1 = MainWindow()
            WhenShown(Of OptionForm)(Sub(o)
                                         ' The version, profile, device and plot-style lists are
                                         ' captured as the dialog opens, before anything is
                                         ' changed.
                                         sVersions = String.Join("|", o.cmbAutoCAD.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                         sProfile = o.cmbProfile.Text
                                         sDevices = String.Join("|", o.ComboBox1.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                         sTables = String.Join("|", o.ComboBox2.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                         ' A device, CheckBox1 and RadioButton4 are set and
                                         ' Button1 confirms; a row added afterwards is expected to
                                         ' show that device in column 3 and インチ in column 5.
                                         o.ComboBox1.Text = "Stand-in PDF.pc3"
                                         o.CheckBox1.Checked = True
                                         o.RadioButton4.Checked = True
                                         o.Button1.PerformClick()
                                     End Sub)
            ' The click blocks in the modal dialog until Button1 closes it, so AddFiles below runs
            ' with the saved defaults.
            f.mnuDefault.PerformClick()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf")})
            Assert.Equal("Stand-in PDF.pc3", f.ListView1.Items(0).SubItems(3).Text)
            Assert.Equal("インチ", f.ListView1.Items(0).SubItems(5).Text)
        End Using
        Assert.Contains("AutoCAD LT 2021", sVersions)
        Assert.Contains("AutoCAD 2021", sVersions)
        Assert.Equal("default", sProfile)
        Assert.Contains("Stand-in Plotter.pc3", sDevices)
        Assert.Contains("monochrome.ctb", sTables)
    End Sub

    ' A convert format that the chosen CAD cannot write keeps the focus and its message;
    ' window mode with no saved corner and an empty corner box shows a corner of 0;
    ' a folder whose file name alone is wider than its box is shortened before that name.
    <Fact>
    Public Sub DefaultsDialogChecksTheFormatAndTheWindowCorners()
        Dim sError As String = "", sCorner As String = "", bFocused As Boolean = False
        Dim err As Exception = Nothing, sShort As String = "", iBoxes As Integer
        ' A 204-character file name, wider than the folder box, so Fontshort has to drop the
        ' folders in between and still keep the whole name.
        Dim sName As String = New String("x"c, 200) & ".pc3"
        Using f As Form1 = MainWindow()
            ' With LT2004 chosen, the 2018 format entry is not allowed while the 2004 one is.
            SaveSetting("Scripter", STR_REG_ACLT, "Select ACLT", CStr(LT2004))
            ' Removing any saved WindowLeftX sets up the no-saved-corner case; the check first
            ' avoids deleting a value that is not there.
            If GetSetting("Scripter", STR_REG_SCR, "WindowLeftX", "?") <> "?" Then DeleteSetting("Scripter", STR_REG_SCR, "WindowLeftX")
            WhenShown(Of OptionForm)(Sub(o)
                                         ' The Try keeps an exception from leaving the dialog
                                         ' open: it is stored, Button2 still closes the dialog,
                                         ' and the exception is asserted afterwards.
                                         Try
                                             o.TabControl1.SelectedTab = o.tabScript2
                                             o.cmbData.Focus()
                                             o.cmbData.Text = "AutoCAD 2018"
                                             ' Leaving the tab after an invalid entry must keep
                                             ' focus on cmbData, with the ErrorProvider holding
                                             ' the message checked below.
                                             o.TabControl1.SelectedTab = o.tabScript1
                                             bFocused = o.cmbData.Focused
                                             sError = o.ErrorProvider1.GetError(o.cmbData)
                                             o.cmbData.Text = "AutoCAD 2004"
                                             ' The corner box is cleared first, so choosing 窓 must
                                             ' itself put 0 into it.
                                             o.txtView1.Text = ""
                                             o.ComboBox4.Text = "窓"
                                             sCorner = o.txtView1.Text
                                             Fontshort(o.txtPrinterFolder, "C:\Plotters\" & sName, sShort)
                                         Catch ex As Exception
                                             err = ex
                                         End Try
                                         o.Button2.PerformClick()
                                     End Sub)
            ' Counted over the whole dialog; validation is expected to show only through the
            ' ErrorProvider, never a message box.
            iBoxes = MessageBoxesDuring(Sub() f.mnuDefault.PerformClick())
        End Using
        Assert.Equal(0, iBoxes)
        ' The drive root and the file name survive, and everything between them becomes the three
        ' dots.
        Assert.Equal("C:\...\" & sName, sShort)
        Assert.True(bFocused)
        Assert.Contains("以外は、選択できません。", sError)
        Assert.Null(err)
        Assert.Equal("0", sCorner)
    End Sub

    <Fact>
    Public Sub EditOfTwoSelectedRowsWritesBothRows()
        Dim sDir As String = MakeDrawings("ScripterSelect")
        ' With SelectScript at 1, mnuSelect edits the selected rows' device and orientation
        ' columns checked below.
        SaveSetting("Scripter", STR_REG_OPT, "SelectScript", "1")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg")})
            f.ListView1.Items(0).Selected = True
            f.ListView1.Items(1).Selected = True
            WhenShown(Of OptionForm)(Sub(o)
                                         o.ComboBox1.Text = "Stand-in Plotter.pc3"
                                         ' The checked box and RadioButton6 are expected to write
                                         ' 横 into column 6 of every selected row.
                                         o.CheckBox2.CheckState = CheckState.Checked
                                         o.RadioButton6.Checked = True
                                         o.Button1.PerformClick()
                                     End Sub)
            f.mnuSelect.PerformClick()
            ' Both selected rows must hold the same device and orientation afterwards.
            For Each item As ListViewItem In f.ListView1.Items
                Assert.Equal("Stand-in Plotter.pc3", item.SubItems(3).Text)
                Assert.Equal("横", item.SubItems(6).Text)
            Next
        End Using
    End Sub

    ' Three selected rows: what differs shows as mixed and stays in each row, what is entered is written to each.
    <Fact>
    Public Sub EditOfRowsThatDifferKeepsEachRowsOwnPart()
        Dim sDir As String = MakeDrawings("ScripterMixedRows")
        Dim sRows(2) As String, iBoxes As Integer
        Dim replaceState As CheckState
        File.Copy(Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "c.dxf"))
        SaveSetting("Scripter", STR_REG_OPT, "SelectScript", "1")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg"), Path.Combine(sDir, "c.dxf")})
            ' Rows 1 and 2 agree and row 0 differs in each of the four columns, so all four differ
            ' across the selection.
            Dim sCols(,) As String = {{"Layout1", "Fit", "12.50,3.00", "有効"}, {"Model", "1=100", "1.00,3.00", "無効"}, {"Model", "1=100", "1.00,3.00", "無効"}}
            For i As Integer = 0 To 2
                f.ListView1.Items(i).SubItems(2).Text = sCols(i, 0)
                f.ListView1.Items(i).SubItems(9).Text = sCols(i, 1)
                f.ListView1.Items(i).SubItems(10).Text = sCols(i, 2)
                f.ListView1.Items(i).SubItems(19).Text = sCols(i, 3)
                f.ListView1.Items(i).Selected = True
            Next
            WhenShown(Of OptionForm)(Sub(o)
                                         ' CheckBox11 with RadioButton19 is expected to put 隠線処理する
                                         ' at the front of column 13, while CheckBox4 is left
                                         ' indeterminate.
                                         o.CheckBox4.CheckState = CheckState.Indeterminate
                                         o.CheckBox11.CheckState = CheckState.Checked
                                         o.RadioButton19.Checked = True
                                         o.CheckBox7.CheckState = CheckState.Checked
                                         o.txtMeasure2.Text = "50"
                                         o.CheckBox8.CheckState = CheckState.Checked
                                         o.txtOffsetY.Text = "7"
                                         o.Button1.PerformClick()
                                     End Sub)
            ' No message box may appear when applying values to rows that differ.
            iBoxes = MessageBoxesDuring(Sub() f.mnuSelect.PerformClick())
            For Each item As ListViewItem In f.ListView1.Items
                ' Columns 9, 10 and 13 of each row joined with / for the checks below.
                sRows(item.Index) = String.Join("/", Array.ConvertAll(New Integer() {9, 10, 13}, Function(c) item.SubItems(c).Text))
            Next
            ' SelectScript 4 opens another page; only its replace checkbox state is read, and
            ' Button2 closes it unchanged.
            SaveSetting("Scripter", STR_REG_OPT, "SelectScript", "4")
            WhenShown(Of OptionForm)(Sub(o)
                                         replaceState = o.chkTextREP1.CheckState
                                         o.Button2.PerformClick()
                                     End Sub)
            f.mnuSelect.PerformClick()
        End Using
        ' Put back to 1, the value the other selection tests set.
        SaveSetting("Scripter", STR_REG_OPT, "SelectScript", "1")
        Assert.Equal(0, iBoxes)
        ' The scale keeps its own left part and takes 50: Fit becomes Fit=50 and 1=100 becomes
        ' 1=50. The offset keeps its X and takes Y 7, written as 7.00, so 12.50,3.00 becomes
        ' 12.50,7.00 and 1.00,3.00 becomes 1.00,7.00.
        Assert.StartsWith("Fit=50/12.50,7.00/隠線処理する|", sRows(0))
        Assert.StartsWith("1=50/1.00,7.00/", sRows(1))
        Assert.Equal(CheckState.Indeterminate, replaceState)
    End Sub

    <Fact>
    Public Sub PrintStampSettingsReachThePlotScript()
        Dim sDir As String = MakeDrawings("ScripterStamp")
        Using f As Form1 = MainWindow()
            WhenShown(Of OptionForm)(Sub(o)
                                         ' Form6 is queued inside the OptionForm callback because
                                         ' it opens from Button3 of that dialog; its timer starts
                                         ' before the click, so it fires while Form6 is modal.
                                         WhenShown(Of Form6)(Sub(f6)
                                                                 f6.CheckBox2.Checked = True
                                                                 ' 右下 with offsets 7 and 9 is expected in the script
                                                                 ' as BR and 7,9.
                                                                 f6.ComboBox1.SelectedItem = "右下"
                                                                 f6.TextBox1.Text = "7"
                                                                 f6.TextBox2.Text = "9"
                                                                 f6.Button1.PerformClick()
                                                             End Sub)
                                         o.Button3.PerformClick()
                                         o.chkPrintStamp.Checked = True
                                         o.Button1.PerformClick()
                                     End Sub)
            f.mnuDefault.PerformClick()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf")})
            Dim sScript As String = f.MakeScript(1, False)
            ' The PLOTSTAMP block is expected to answer ON, then F, Y and Y, each on its own line.
            Assert.Contains("PLOTSTAMP" & vbCrLf & "ON" & vbCrLf & "F" & vbCrLf & "Y" & vbCrLf & "Y" & vbCrLf, sScript)
            Assert.Contains("BR" & vbCrLf, sScript)
            Assert.Contains("7,9" & vbCrLf, sScript)
        End Using
        ' The stamp is switched off again so later plot scripts made in other tests leave it out.
        SaveSetting("Scripter", STR_REG_SCR, "PrintStampENB", "0")
    End Sub

End Class
