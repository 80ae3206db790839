''' <summary>
''' Checks two things about the main window. AddFiles lists each drawing with its folder, and takes
''' the format from the file's content: the format column and the Tag both come from the header, not
''' the extension. Starting the built program a second time ends on its own while the first copy
''' keeps running.
''' </summary>
Public Class Form1Tests

    <Fact>
    Public Sub AddedDrawingsShowTheirOwnFormat()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "ScripterAdd")
        Directory.CreateDirectory(sDir)
        ' Only the six-character header and zero padding are written, and AddFiles is expected to
        ' turn this header into the 2004 label in column 17 and DWG2004 in Tag.
        File.WriteAllBytes(Path.Combine(sDir, "a.dwg"), System.Text.Encoding.ASCII.GetBytes("AC1018" & New String(ChrW(0), 20)))
        ' A minimal DXF whose HEADER section holds only $ACADVER; its AC1024 value is what the
        ' second row should report as the 2010 DXF format.
        File.WriteAllText(Path.Combine(sDir, "b.dxf"), "  0" & vbCrLf & "SECTION" & vbCrLf & "  2" & vbCrLf & "HEADER" & vbCrLf & "  9" & vbCrLf & "$ACADVER" & vbCrLf & "  1" & vbCrLf & "AC1024" & vbCrLf & "  0" & vbCrLf & "ENDSEC" & vbCrLf)

        Using f As New Form1()
            f.AddFiles(New String() {Path.Combine(sDir, "a.dwg"), Path.Combine(sDir, "b.dxf")})
            Assert.Equal(2, f.ListView1.Items.Count)
            Assert.Equal("a.dwg", f.ListView1.Items(0).Text)
            Assert.Equal(sDir, f.ListView1.Items(0).SubItems(1).Text)
            Assert.Equal(STR_CAD2004, f.ListView1.Items(0).SubItems(17).Text)
            Assert.Equal(DWG2004, f.ListView1.Items(0).Tag)
            Assert.Equal(STR_CADDXF2010, f.ListView1.Items(1).SubItems(17).Text)
            Assert.Equal(DXF2010, f.ListView1.Items(1).Tag)
        End Using
    End Sub

    ' The README's start command run twice: the second ends by itself, the first goes on.
    ' A shell whose command line only names Scripter.exe is not a running Scripter.
    <Fact>
    Public Sub SecondStartEndsWhileTheFirstRuns()
        Dim sExe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../src/bin/Debug/net48/Scripter.exe"))
        ' Kept alive for 20 seconds, longer than the 5-second wait plus the second start, so its
        ' command line holding the exe path is present the whole time.
        Dim shell As Process = Process.Start("sh", "-c ""sleep 20; : " & sExe & """")
        Dim first As Process = Process.Start("mono", """" & sExe & """")
        Try
            ' Five seconds gives the first copy time to start before it is checked to be still
            ' running.
            Threading.Thread.Sleep(5000)
            Assert.False(first.HasExited)
            Dim second As Process = Process.Start("mono", """" & sExe & """")
            Assert.True(second.WaitForExit(20000))
            Assert.Equal(0, second.ExitCode)
            Assert.False(first.HasExited)
        Finally
            ' Killed in Finally so neither process outlives the test when an assertion fails.
            first.Kill()
            shell.Kill()
        End Try
    End Sub

End Class
