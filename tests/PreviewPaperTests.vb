Public Class PreviewPaperTests

    <Fact>
    Public Sub SelectingADwgShowsItsOwnPreview()
        Dim sDir As String = MakeDrawings("ScripterPreview")
        SaveSetting("Scripter", STR_REG_APP, "PreviewExpression", "True")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg")})
            f.ListView1.Items(1).Selected = True
            Assert.Equal(New Size(32, 24), FileImage.Size)
            Assert.Equal(0, iSelThum)
            Dim f4 As Form4 = Assert.Single(f.OwnedForms.OfType(Of Form4)())
            Assert.True(f4.Visible)
            f.ListView1.Items(1).Selected = False
            f.ListView1.Items(0).Selected = True
            Assert.Null(FileImage)
            Assert.Equal(1, iSelThum)
        End Using
    End Sub

    <Fact>
    Public Sub PaperButtonFillsThePaperListFromTheDevice()
        Dim sPapers As String = ""
        Dim sKey As String = LT2021 & ":default:Stand-in Plotter.pc3"
        If GetSetting("Scripter", STR_REG_PLOT, sKey, "?") <> "?" Then DeleteSetting("Scripter", STR_REG_PLOT, sKey)
        Using f As Form1 = MainWindow()
            WhenShown(Of OptionForm)(Sub(o)
                                         o.TabControl1.SelectedTab = o.tabScript1
                                         o.ComboBox1.Text = "Stand-in Plotter.pc3"
                                         o.cmdPaper.PerformClick()
                                         sPapers = String.Join("|", o.ComboBox3.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                         o.Button2.PerformClick()
                                     End Sub)
            f.mnuDefault.PerformClick()
        End Using
        Assert.Equal("---|ISO A4 (210.00 x 297.00 mm)|ISO A3 (420.00 x 297.00 mm)|ISO A2 (594.00 x 420.00 mm)", sPapers)
        Assert.Contains("ISO A3", GetSetting("Scripter", STR_REG_PLOT, sKey, ""))
    End Sub

End Class
