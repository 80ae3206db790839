''' <summary>
''' Exercises plotting through Form1 against the CAD that StandIn registers. It checks the settings
''' Form1 writes on start, the journal lines a plot run leaves, the error strings MakeScript returns
''' instead of a script, and the order of the layout answers in a saved script.
''' </summary>
Public Class PlotTests

    <Fact>
    Public Sub StartFindsTheInstalledCAD()
        Install()
        ' A value is saved first so that DeleteSetting has a section to remove, and the start
        ' below finds no earlier detection.
        SaveSetting("Scripter", STR_REG_ACLT, "Select ACLT", "")
        DeleteSetting("Scripter", STR_REG_ACLT)
        ' Showing the form runs its Load, which is expected to write the install count and the
        ' per-version enabled flags read back below.
        Using f As New Form1()
            f.Show()
        End Using
        Assert.Equal("2", GetSetting("Scripter", STR_REG_ACLT, "AutoCAD Install", ""))
        Assert.Equal("True", GetSetting("Scripter", STR_REG_ACLT, "rdoLT2021_ENB", ""))
        Assert.Equal("True", GetSetting("Scripter", STR_REG_ACLT, "rdoAD2021_ENB", ""))
        Assert.Equal("False", GetSetting("Scripter", STR_REG_ACLT, "rdoLT2000_ENB", ""))
        ' With both 2021 versions enabled either may become the chosen one, so only membership is
        ' checked.
        Assert.Contains(GetSetting("Scripter", STR_REG_ACLT, "Select ACLT", ""), {CStr(LT2021), CStr(AD2021)})
    End Sub

    <Fact>
    Public Sub RunPlotsEachListedDrawingWithItsDeviceAndPaper()
        Dim sDir As String = MakeDrawings("ScripterPlot")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg")})
            ' Columns 3 and 4 hold each row's device and paper; the two rows get different pairs
            ' so a mix-up between rows would show in the PLOT lines.
            f.ListView1.Items(0).SubItems(3).Text = "Stand-in Plotter.pc3"
            f.ListView1.Items(0).SubItems(4).Text = "ISO A4 (210.00 x 297.00 mm)"
            f.ListView1.Items(1).SubItems(3).Text = "Stand-in PDF.pc3"
            f.ListView1.Items(1).SubItems(4).Text = "ANSI A (8.50 x 11.00 Inches)"
            ClearJournal()
            ' MakeScript(1, False) builds the plot script, RunScript starts the CAD on it and
            ' returns its process, and WaitFor blocks until that process exits.
            WaitFor(f.RunScript(f.MakeScript(1, False)))
        End Using
        Dim sLines() As String = Journal()
        ' OPEN and PLOT lines are picked out separately so their order can be matched against the
        ' row order: a.dxf first, then b.dwg.
        Dim sOpen() As String = Array.FindAll(sLines, Function(s) s.StartsWith("OPEN" & vbTab))
        Dim sPlot() As String = Array.FindAll(sLines, Function(s) s.StartsWith("PLOT" & vbTab))
        Assert.Equal(2, sOpen.Length)
        Assert.Contains("a.dxf", sOpen(0))
        Assert.Contains("b.dwg", sOpen(1))
        Assert.Equal(2, sPlot.Length)
        Assert.Contains(vbTab & "Stand-in Plotter.pc3" & vbTab & "ISO A4 (210.00 x 297.00 mm)" & vbTab, sPlot(0))
        Assert.Contains(vbTab & "Stand-in PDF.pc3" & vbTab & "ANSI A (8.50 x 11.00 Inches)" & vbTab, sPlot(1))
        Assert.DoesNotContain(sLines, Function(s) s.StartsWith("ERROR"))
    End Sub

    <Fact>
    Public Sub DrawingTooNewForTheCADIsError1AndDeletedAfterListingIsError2()
        Dim sDir As String = MakeDrawings("ScripterMissing")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg")})
            ' The LT2004 selection is older than b.dwg's 2018 format, giving Error 1; the 2021
            ' selection is then restored so only the deleted a.dxf can cause the next error.
            SaveSetting("Scripter", STR_REG_ACLT, "Select ACLT", CStr(LT2004))
            Assert.Equal("Error 1", f.MakeScript(1, False))
            SaveSetting("Scripter", STR_REG_ACLT, "Select ACLT", CStr(LT2021))
            File.Delete(Path.Combine(sDir, "a.dxf"))
            Assert.Equal("Error 2", f.MakeScript(1, False))
        End Using
    End Sub

    <Fact>
    Public Sub SavedScriptHoldsPromptCommentsAndLayoutAnswersInPromptOrder()
        Dim sDir As String = MakeDrawings("ScripterSave")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf")})
            f.ListView1.Items(0).SubItems(2).Text = "Layout1"
            f.ListView1.Items(0).SubItems(8).Text = "レイアウト"
            f.ListView1.Items(0).SubItems(13).Text = "隠線処理する|尺度変更しない|最後に印刷する"
            ' True as the second argument puts each prompt as a comment line before its answer.
            ' Column 13 lists hide, scale, print-last in that order, but the answers come back in
            ' the CAD's prompt order: N for scaling lineweights, N for paper space first, then Y
            ' for hiding.
            Dim sScript As String = f.MakeScript(1, True)
            Assert.Contains(";出力デバイス名を入力", sScript)
            Assert.Contains(";印刷尺度を使用して線の太さを尺度変更しますか? [はい(Y)/いいえ(N)]" & vbCrLf & "N" & vbCrLf & _
                            ";ペーパー空間を最初に印刷しますか? [はい(Y)/いいえ(N)]" & vbCrLf & "N" & vbCrLf & _
                            ";ペーパー空間のオブジェクトを隠線処理しますか? [はい(Y)/いいえ(N)]" & vbCrLf & "Y" & vbCrLf, sScript)
            ' Without the comment flag no prompt text reaches the script.
            Assert.DoesNotContain(";ペーパー空間", f.MakeScript(1, False))
        End Using
    End Sub

End Class
