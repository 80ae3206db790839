''' <summary>
''' Runs the other script kinds that MakeScript builds, chosen by number, and checks what each
''' leaves on disk or in the journal. Kind 2 converts, 3 opens each drawing with a delay, 6 purges
''' and 7 numbers; renaming is checked on disk and in the list. RunKind shares the setup for the
''' runs: list a.dxf and b.dwg, let the test edit rows, clear the journal, run the script with
''' sDir\out as the output folder and wait for it.
''' </summary>
Public Class ScriptKindTests

    ' Runs script kind iKind through Form1 on a.dxf and b.dwg, the rows set by fill; the output folder is sDir\out.
    Private Function RunKind(ByVal iKind As Integer, ByVal sDir As String, ByVal fill As Action(Of ListView)) As String()
        ' Created before the run so the saves into it have a target folder.
        Directory.CreateDirectory(Path.Combine(sDir, "out"))
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg")})
            fill(f.ListView1)
            ' Cleared right before the run so the returned lines come only from this script.
            ClearJournal()
            WaitFor(f.RunScript(f.MakeScript(iKind, False, Path.Combine(sDir, "out"))))
        End Using
        Return Journal()
    End Function

    <Fact>
    Public Sub ConvertSavesEachDrawingInItsRowsFormatInTheChosenFolder()
        Dim sDir As String = MakeDrawings("ScripterConvert")
        RunKind(2, sDir, Sub(lv)
                             ' Column 18 holds each row's target format, so a.dxf becomes a 2004
                             ' DWG and b.dwg a 2010 DXF, each saved under the new extension.
                             lv.Items(0).SubItems(18).Text = STR_CAD2004
                             lv.Items(1).SubItems(18).Text = STR_CADDXF2010
                         End Sub)
        Assert.StartsWith("AC1018", File.ReadAllText(Path.Combine(sDir, "out", "a.dwg")))
        Assert.Contains("AC1024", File.ReadAllText(Path.Combine(sDir, "out", "b.dxf")))
    End Sub

    <Fact>
    Public Sub SlideShowOpensEachDrawingWithItsDelay()
        ' Only b.dwg gets a delay, 5秒 in column 15; a.dxf keeps the default, which the journal
        ' shows as 3000 ms, while 5秒 becomes 5000 ms.
        Dim sLines() As String = RunKind(3, MakeDrawings("ScripterSlide"), Sub(lv) lv.Items(1).SubItems(15).Text = "5秒")
        Dim i As Integer = Array.FindIndex(sLines, Function(s) s.StartsWith("OPEN") AndAlso s.Contains("a.dxf"))
        ' The DELAY line must come directly after its drawing's OPEN line.
        Assert.Equal("DELAY" & vbTab & "3000", sLines(i + 1))
        i = Array.FindIndex(sLines, Function(s) s.StartsWith("OPEN") AndAlso s.Contains("b.dwg"))
        Assert.Equal("DELAY" & vbTab & "5000", sLines(i + 1))
    End Sub

    <Fact>
    Public Sub RenameChangesTheNamesOnDiskAndInTheList()
        Dim sDir As String = MakeDrawings("ScripterRename")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf"), Path.Combine(sDir, "b.dwg")})
            ' Column 29 holds the new name; b.dwg's is left as listed, so it keeps its name.
            f.ListView1.Items(0).SubItems(29).Text = "plan_a.dxf"
            f.RenameFiles()
            Assert.Equal("plan_a.dxf", f.ListView1.Items(0).Text)
            Assert.Equal("b.dwg", f.ListView1.Items(1).Text)
        End Using
        Assert.True(File.Exists(Path.Combine(sDir, "plan_a.dxf")))
        Assert.False(File.Exists(Path.Combine(sDir, "a.dxf")))
        Assert.True(File.Exists(Path.Combine(sDir, "b.dwg")))
    End Sub

    <Fact>
    Public Sub FileSizePurgesAndSavesCopies()
        Dim sDir As String = MakeDrawings("ScripterPurge")
        Dim sLines() As String = RunKind(6, sDir, Sub(lv)
                                                  End Sub)
        ' One PURGE line is expected per listed drawing.
        Assert.Equal(2, Array.FindAll(sLines, Function(s) s.StartsWith("PURGE")).Length)
        Assert.True(File.Exists(Path.Combine(sDir, "out", "a.dxf")))
        Assert.True(File.Exists(Path.Combine(sDir, "out", "b.dwg")))
    End Sub

    <Fact>
    Public Sub NumberingWritesRisingNumbersIntoTheCopies()
        Dim sDir As String = MakeDrawings("ScripterNumber")
        RunKind(7, sDir, Sub(lv)
                         End Sub)
        ' With no row edited, the numbers start at 001 and rise by one per row in list order,
        ' written three digits wide.
        Assert.Contains(vbCrLf & "001" & vbCrLf, File.ReadAllText(Path.Combine(sDir, "out", "a.dxf")))
        Assert.Contains(vbCrLf & "002" & vbCrLf, File.ReadAllText(Path.Combine(sDir, "out", "b.dwg")))
    End Sub

    <Fact>
    Public Sub NumberingAsMTextGivesItsRotation()
        Dim sDir As String = MakeDrawings("ScripterMText")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf")})
            ' Column 32 selects multiline text and column 38 holds four ・-separated fields; only
            ' the second and fourth, 2.5 and 30, are given, and they come out after H and R.
            f.ListView1.Items(0).SubItems(32).Text = "マルチテキスト"
            f.ListView1.Items(0).SubItems(38).Text = "---・2.5・---・30"
            Assert.Contains("H" & vbCrLf & "2.5" & vbCrLf & "R" & vbCrLf & "30" & vbCrLf, f.MakeScript(7, False, sDir))
        End Using
    End Sub

End Class
