Public Class SettingsTests

    <Fact>
    Public Sub DefaultsDialogListsTheCADAndAChangedDefaultReachesANewRow()
        Dim sDir As String = MakeDrawings("ScripterDefault")
        Dim sVersions As String = "", sDevices As String = "", sTables As String = "", sProfile As String = ""
        Using f As Form1 = MainWindow()
            WhenShown(Of OptionForm)(Sub(o)
                                         sVersions = String.Join("|", o.cmbAutoCAD.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                         sProfile = o.cmbProfile.Text
                                         sDevices = String.Join("|", o.ComboBox1.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                         sTables = String.Join("|", o.ComboBox2.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                         o.ComboBox1.Text = "Stand-in PDF.pc3"
                                         o.CheckBox1.Checked = True
                                         o.RadioButton4.Checked = True
                                         o.Button1.PerformClick()
                                     End Sub)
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

    <Fact>
    Public Sub EditOfTwoSelectedRowsWritesBothRows()
        Dim sDir As String = MakeDrawings("ScripterSelect")
        SaveSetting("Scripter", STR_REG_OPT, "SelectScript", "1")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg")})
            f.ListView1.Items(0).Selected = True
            f.ListView1.Items(1).Selected = True
            WhenShown(Of OptionForm)(Sub(o)
                                         o.ComboBox1.Text = "Stand-in Plotter.pc3"
                                         o.CheckBox2.CheckState = CheckState.Checked
                                         o.RadioButton6.Checked = True
                                         o.Button1.PerformClick()
                                     End Sub)
            f.mnuSelect.PerformClick()
            For Each item As ListViewItem In f.ListView1.Items
                Assert.Equal("Stand-in Plotter.pc3", item.SubItems(3).Text)
                Assert.Equal("横", item.SubItems(6).Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PrintStampSettingsReachThePlotScript()
        Dim sDir As String = MakeDrawings("ScripterStamp")
        Using f As Form1 = MainWindow()
            WhenShown(Of OptionForm)(Sub(o)
                                         WhenShown(Of Form6)(Sub(f6)
                                                                 f6.CheckBox2.Checked = True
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
            Assert.Contains("PLOTSTAMP" & vbCrLf & "ON" & vbCrLf & "F" & vbCrLf & "Y" & vbCrLf & "Y" & vbCrLf, sScript)
            Assert.Contains("BR" & vbCrLf, sScript)
            Assert.Contains("7,9" & vbCrLf, sScript)
        End Using
        SaveSetting("Scripter", STR_REG_SCR, "PrintStampENB", "0")
    End Sub

End Class
