''' <summary>
''' Covers the preview shown when a listed DWG is selected, and saving that preview as a bitmap. It
''' also fills the paper list in OptionForm from one device or from a wildcard device name, with the
''' papers kept per device in the PLOT settings section under a key of version, profile and device
''' name.
''' </summary>
Public Class PreviewPaperTests

    <Fact>
    Public Sub SelectingADwgShowsItsOwnPreview()
        Dim sDir As String = MakeDrawings("ScripterPreview")
        ' Saved before MainWindow so the setting is in place when Form1 starts.
        SaveSetting("Scripter", STR_REG_APP, "PreviewExpression", "True")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg")})
            f.ListView1.Items(1).Selected = True
            ' Selecting the DWG row is expected to fill the shared FileImage with a 32 by 24
            ' thumbnail and set iSelThum to 0; selecting the DXF row later gives Nothing and 1.
            Assert.Equal(New Size(32, 24), FileImage.Size)
            Assert.Equal(0, iSelThum)
            ' The preview must appear as exactly one owned Form4, and visible.
            Dim f4 As Form4 = Assert.Single(f.OwnedForms.OfType(Of Form4)())
            Assert.True(f4.Visible)
            ' saved under a name typed without extension, in Mono's save dialog
            WhenShown(Function(fm) fm.GetType().Name = "DialogForm", Sub(fm)
                                                                          ' The combo whose text has no "*." pattern is the
                                                                          ' file name box rather than the type filter; the
                                                                          ' name is given without an extension.
                                                                          fm.Controls.OfType(Of ComboBox)().First(Function(c) Not c.Text.Contains("*.")).Text = sDir & "/p2"
                                                                          fm.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                                                      End Sub)
            f4.MenuItem1.PerformClick()
            ' Only p2.bmp may exist, so the bmp extension was added exactly once by the save.
            Assert.Equal({"p2.bmp"}, Directory.GetFiles(sDir, "p2*").Select(Function(s) Path.GetFileName(s)))
            f.ListView1.Items(1).Selected = False
            f.ListView1.Items(0).Selected = True
            Assert.Null(FileImage)
            Assert.Equal(1, iSelThum)
        End Using
    End Sub

    <Fact>
    Public Sub PaperButtonFillsThePaperListFromTheDevice()
        Dim sPapers As String = "", iBoxes As Integer
        Dim sKey As String = LT2021 & ":default:Stand-in Plotter.pc3"
        Dim sKeyPdf As String = LT2021 & ":default:Stand-in PDF.pc3"
        ' Cached papers for both devices are removed first, so what is read after the dialog can
        ' only come from this run.
        For Each k As String In {sKey, sKeyPdf}
            If GetSetting("Scripter", STR_REG_PLOT, k, "?") <> "?" Then DeleteSetting("Scripter", STR_REG_PLOT, k)
        Next
        Using f As Form1 = MainWindow()
            WhenShown(Of OptionForm)(Sub(o)
                                         o.TabControl1.SelectedTab = o.tabScript1
                                         o.ComboBox1.Text = "Stand-in Plotter.pc3"
                                         o.cmdPaper.PerformClick()
                                         ' The list is expected to start with --- followed by the
                                         ' papers of the one named device.
                                         sPapers = String.Join("|", o.ComboBox3.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                         ' a pattern that names both devices
                                         o.ComboBox1.Text = "Stand-in P*.pc3"
                                         o.cmdPaper.PerformClick()
                                         o.Button2.PerformClick()
                                     End Sub)
            ' No message box may appear while the dialog runs, for either the plain or the
            ' wildcard device name.
            iBoxes = MessageBoxesDuring(Sub() f.mnuDefault.PerformClick())
        End Using
        Assert.Equal("---|ISO A4 (210.00 x 297.00 mm)|ISO A3 (420.00 x 297.00 mm)|ISO A2 (594.00 x 420.00 mm)", sPapers)
        Assert.Contains("ISO A3", GetSetting("Scripter", STR_REG_PLOT, sKey, ""))
        Assert.Equal(0, iBoxes)
        Assert.Contains("ANSI A", GetSetting("Scripter", STR_REG_PLOT, sKeyPdf, ""))
    End Sub

End Class
