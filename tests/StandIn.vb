' Test helpers: the AutoCAD stand-in (stubs/AutoCAD) as the tests use it, and the drawings they list.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module StandIn
    Public ReadOnly Folder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/AutoCAD/bin"))
    Private bInstalled As Boolean = False

    ' Registers the stand-in once, as a user does before the first start.
    Public Sub Install()
        If bInstalled Then Exit Sub
        Dim p As Process = Process.Start(Path.Combine(Folder, "acad.exe"), "/install")
        Assert.True(p.WaitForExit(60000))
        bInstalled = True
    End Sub

    Public Sub ClearJournal()
        File.WriteAllText(Path.Combine(Folder, "journal.txt"), "")
    End Sub

    Public Function Journal() As String()
        Return File.ReadAllLines(Path.Combine(Folder, "journal.txt"))
    End Function

    ' Waits for a CAD run that the program started.
    Public Sub WaitFor(ByVal p As Process)
        Assert.NotNull(p)
        Assert.True(p.WaitForExit(120000))
    End Sub

    ' A fresh folder with the sample drawing as a.dxf and, saved by the stand-in, as b.dwg (2018 format).
    Public Function MakeDrawings(ByVal sName As String) As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), sName)
        If Directory.Exists(sDir) Then Directory.Delete(sDir, True)
        Directory.CreateDirectory(sDir)
        File.Copy(Path.GetFullPath(Path.Combine(Folder, "../Samples/sample.dxf")), Path.Combine(sDir, "a.dxf"))
        Dim sScript As String = Path.Combine(sDir, "make.scr")
        File.WriteAllText(sScript, "OPEN" & vbCrLf & """" & sDir & "/a.dxf""" & vbCrLf & "SAVEAS" & vbCrLf & "2018" & vbCrLf & """" & sDir & "/b.dwg""" & vbCrLf & "QUIT" & vbCrLf)
        WaitFor(Process.Start(Path.Combine(Folder, "acad.exe"), "/b """ & sScript & """"))
        File.Delete(sScript)
        Return sDir
    End Function

    ' Form1 as the program starts it: shown, so that its Load runs.
    Public Function MainWindow() As Form1
        Install()
        SaveSetting("Scripter", STR_REG_ACLT, "Select ACLT", CStr(LT2021))
        Dim f As New Form1()
        f.Show()
        Return f
    End Function
End Module

Module Dialogs
    ' Acts on the dialog of type T once a modal call has shown it (as a user would, then clicks on).
    Public Sub WhenShown(Of T As Form)(ByVal act As Action(Of T))
        WhenShown(Function(fm) TypeOf fm Is T, Sub(fm) act(CType(fm, T)))
    End Sub

    ' The same for the first shown form that isIt picks (a dialog of the runtime's own, by its type name).
    Public Sub WhenShown(ByVal isIt As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        Dim tm As New Timer()
        tm.Interval = 300
        AddHandler tm.Tick, Sub()
                                For Each fm As Form In Application.OpenForms
                                    If isIt(fm) AndAlso fm.Visible Then
                                        tm.Stop()
                                        act(fm)
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' Runs act and gives how many message boxes the program showed meanwhile; each is closed as a user clicks OK.
    Public Function MessageBoxesDuring(ByVal act As Action) As Integer
        Dim n As Integer = 0
        Using tm As New Timer()
            tm.Interval = 300
            AddHandler tm.Tick, Sub()
                                    For Each fm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If fm.GetType().Name = "MessageBoxForm" AndAlso fm.Visible Then
                                            n += 1
                                            fm.Close()
                                        End If
                                    Next
                                End Sub
            tm.Start()
            act()
        End Using
        Return n
    End Function
End Module
