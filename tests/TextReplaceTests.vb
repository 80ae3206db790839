' Text replace (script kind 4) and reading settings from the drawings, through Form1 and the stand-in.
Public Class TextReplaceTests

    ' Columns 19-26 as the settings dialog writes them: the first replacement only, case sensitive, part of a word.
    Private Sub SetReplace(ByVal f As Form1, ByVal iRow As Integer, ByVal sFind As String, ByVal sNew As String)
        ' Packs the column values in column order and hands them to the array overload, which
        ' writes them to subitems 19 to 26.
        SetReplace(f, iRow, New String() {"有効", sFind, sNew, "無効", "", "", "区別する", "一部のみ"})
    End Sub

    Private Sub SetReplace(ByVal f As Form1, ByVal iRow As Integer, ByVal sCols() As String)
        For i As Integer = 0 To 7
            ' sCols needs at least eight items and the row must already exist: i = 0 writes
            ' subitem 19 and i = 7 writes subitem 26.
            f.ListView1.Items(iRow).SubItems(19 + i).Text = sCols(i)
        Next
    End Sub

    ' Sets Pro, as the progress window's stop button does, as soon as the CAD program it started has ended.
    Private Sub StopWhenCADEnds()
        ' Polls the command line of every process directory under /proc, so this runs only where
        ' procfs exists; directories without a readable cmdline throw and are skipped.
        Dim t As New Threading.Thread(Sub()
                                          Dim bSeen As Boolean = False, bRuns As Boolean
                                          Do
                                              bRuns = False
                                              For Each sDir As String In Directory.GetDirectories("/proc")
                                                  Try
                                                      If File.ReadAllText(sDir & "/cmdline").Contains("AutoCAD/bin") Then bRuns = True
                                                  Catch ex As Exception
                                                  End Try
                                              Next
                                              ' bSeen latches once a match appears, so the loop
                                              ' first waits for the program to start and then for
                                              ' it to end; if it never starts, the thread keeps
                                              ' polling.
                                              bSeen = bSeen Or bRuns
                                              ' A 2 ms pause between scans is short enough to
                                              ' catch a brief run of the program.
                                              Threading.Thread.Sleep(2)
                                          Loop Until bSeen And Not bRuns
                                          Pro = True
                                      End Sub)
        ' A background thread does not keep the test process alive if the loop never finishes.
        t.IsBackground = True
        t.Start()
    End Sub

    <Fact>
    Public Sub ReplaceWritesTheChangedDrawingIntoTheWorkFolder()
        Dim sDir As String = MakeDrawings("ScripterReplace")
        Dim sWork As String = Path.Combine(sDir, "work")
        Directory.CreateDirectory(sWork)
        ' An unrelated drawing in the work folder must still be there afterwards, as checked
        ' below.
        File.WriteAllText(Path.Combine(sWork, "other.dwg"), "AC1032")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "b.dwg")})
            SetReplace(f, 0, "PART-001", "PART-777")
            StopWhenCADEnds()
            ' The stop lands while the CAD program runs, so this call returns -1 without showing
            ' any message box.
            Assert.Equal(0, MessageBoxesDuring(Sub() Assert.Equal(-1, f.ReplaceTexts(sWork))))
            ' A second, uninterrupted run returns 0 and writes the copy.
            Assert.Equal(0, f.ReplaceTexts(sWork))
        End Using
        Assert.True(File.Exists(Path.Combine(sWork, "other.dwg")))
        Dim sCopy As String = File.ReadAllText(Path.Combine(sWork, "b.dwg"))
        Assert.StartsWith("AC1032", sCopy)
        Assert.Contains("PART-777", sCopy)
        Assert.DoesNotContain("PART-001", sCopy)
        Assert.Contains("PART-001", File.ReadAllText(Path.Combine(sDir, "b.dwg")))
        ' Only the drawing's own extension is left in the work folder; no intermediate DXF
        ' remains.
        Assert.False(File.Exists(Path.Combine(sWork, "b.dxf")))
    End Sub

    <Fact>
    Public Sub MixedDwgAndDxfListKeepsEachRowsReplacement()
        Dim sDir As String = MakeDrawings("ScripterMixed")
        Dim sWork As String = Path.Combine(sDir, "work")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "b.dwg"), Path.Combine(sDir, "a.dxf")})
            SetReplace(f, 0, "PART-001", "PART-B")
            SetReplace(f, 1, "REV A", "REV X")
            ' The work folder is not created beforehand, so ReplaceTexts must cope with it
            ' missing.
            Assert.Equal(0, f.ReplaceTexts(sWork))
        End Using
        Dim sB As String = File.ReadAllText(Path.Combine(sWork, "b.dwg"))
        Dim sA As String = File.ReadAllText(Path.Combine(sWork, "a.dxf"))
        Assert.Contains("PART-B", sB)
        ' Each row's pair applies only to its own file: b.dwg keeps "REV A" and a.dxf keeps
        ' "PART-001".
        Assert.Contains("REV A", sB)
        Assert.Contains("REV X", sA)
        Assert.Contains("PART-001", sA)
    End Sub

    ' Whole words only: "REV" is a word of "REV A", "RE" is no word of "REVISION"; the text keeps its line.
    <Fact>
    Public Sub WholeWordReplacesOnlyWholeWords()
        Dim sDir As String = MakeDrawings("ScripterWord")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dxf")})
            ' Two pairs are set, REV to REVISION and RE to XX, both restricted to whole words.
            SetReplace(f, 0, New String() {"有効", "REV", "REVISION", "有効", "RE", "XX", "区別する", "単語単位"})
            Assert.Equal(0, f.ReplaceTexts(Path.Combine(sDir, "work")))
        End Using
        ' REV A becomes REVISION A, and RE never turns into XX because it is not a whole word in
        ' either text.
        Assert.Contains(vbCrLf & "REVISION A" & vbCrLf, File.ReadAllText(Path.Combine(sDir, "work", "a.dxf")))
    End Sub

    <Fact>
    Public Sub ReadFillsTheRowFromTheLayout1PlotSetupAndAddsTheNamesToTheLists()
        Dim sDir As String = MakeDrawings("ScripterRead")
        ' a.dxf with its Layout1 object put before the Model one: its first plot setup is then Layout1's
        Dim sDxf As String = File.ReadAllText(Path.Combine(sDir, "a.dxf"))
        ' k1 and k2 are the starts of the first two LAYOUT objects, and k3 is the end of their
        ' section.
        Dim k1 As Integer = sDxf.IndexOf("  0" & vbCrLf & "LAYOUT")
        Dim k2 As Integer = sDxf.IndexOf("  0" & vbCrLf & "LAYOUT", k1 + 1)
        Dim k3 As Integer = sDxf.IndexOf("  0" & vbCrLf & "ENDSEC", k2)
        ' Rebuilds the file as head + second object onward + first object + tail, which swaps the
        ' two: [Model][Layout1] becomes [Layout1][Model].
        File.WriteAllText(Path.Combine(sDir, "a.dxf"), sDxf.Substring(0, k1) & sDxf.Substring(k2, k3 - k2) & sDxf.Substring(k1, k2 - k1) & sDxf.Substring(k3))
        ' The lists are seeded so the assertions at the end show exactly what reading adds.
        SaveSetting("Scripter", STR_REG_SCR, "LayoutList", "Model")
        SaveSetting("Scripter", STR_REG_SCR, "WindowNameList", "")
        Using f As Form1 = MainWindow()
            f.AddFiles(New String() {Path.Combine(sDir, "b.dwg"), Path.Combine(sDir, "a.dxf")})
            ' Both rows are selected so that ReadDrawings fills each of them.
            f.ListView1.Items(0).Selected = True
            f.ListView1.Items(1).Selected = True
            Assert.Equal(0, f.ReadDrawings())
            Dim row As ListViewItem = f.ListView1.Items(1)
            Assert.Equal("Layout1/Stand-in PDF.pc3/ISO A3 (420.00 x 297.00 mm)/ミリ/横/いいえ/レイアウト/1=1/5.00,10.00/monochrome.ctb/使用/隠線処理しない|尺度変更しない|最後に印刷する", _
                         String.Join("/", Array.ConvertAll(New Integer() {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13}, Function(c) row.SubItems(c).Text)))
            ' b.dwg's first plot setup is Model's, with its own plotter and plot style table.
            Assert.Equal("Model", f.ListView1.Items(0).SubItems(2).Text)
            Assert.Equal("Stand-in Plotter.pc3", f.ListView1.Items(0).SubItems(3).Text)
            Assert.Equal("acad.ctb", f.ListView1.Items(0).SubItems(11).Text)
            StopWhenCADEnds()
            ' Stopped while the CAD program runs, the read returns -1 without any message box.
            Assert.Equal(0, MessageBoxesDuring(Sub() Assert.Equal(-1, f.ReadDrawings())))
        End Using
        ' Layout1 is appended after the seeded Model, and View1 fills the window list that was
        ' seeded empty.
        Assert.Equal("Model^/';Layout1", GetSetting("Scripter", STR_REG_SCR, "LayoutList", ""))
        Assert.Equal("View1", GetSetting("Scripter", STR_REG_SCR, "WindowNameList", ""))
    End Sub

End Class
