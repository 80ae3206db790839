''' <summary>
''' Detects another running copy of this program and brings its main window forward. Candidates
''' share the current process name, or under Mono the executable's file name, and IsSameProgram
''' confirms each one. The first confirmed candidate returns True.
''' </summary>
Public Class MyProcess

    Private Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean

    '-----------------------------------------------------------------------
    ' 同じプログラムが起動中なら、そのウィンドウを前面に出して True を返す
    '-----------------------------------------------------------------------
    Public Shared Function ShowPrevProcess() As Boolean
        Dim hThisProcess As Process = Process.GetCurrentProcess()
        Dim hProcesses() As Process = Process.GetProcessesByName(hThisProcess.ProcessName)
        ' Mono では、ほかの Scripter は実行環境の名前 (mono-sgen) で並ぶので、その名前で探す
        If Type.GetType("Mono.Runtime") IsNot Nothing Then hProcesses = Process.GetProcessesByName(System.IO.Path.GetFileNameWithoutExtension(hThisProcess.MainModule.FileName))

        For Each hProcess As Process In hProcesses
            If hProcess.Id <> hThisProcess.Id AndAlso IsSameProgram(hProcess) Then
                Try
                    ' Any exception here is ignored, so True is still returned when the window
                    ' could not be raised.
                    SetForegroundWindow(hProcess.MainWindowHandle)
                Catch ex As Exception
                End Try
                Return True
            End If
        Next
        Return False
    End Function

    ' Mono では全てのプログラムが "mono" の名前で動くので、起動したファイル名でも確かめる
    Private Shared Function IsSameProgram(ByVal hProcess As Process) As Boolean
        Try
            ' This is a substring match: for Tool.exe, a command line holding MyTool.exe also
            ' counts. When /proc cannot be read, the result is True, so the name match alone
            ' decides.
            Return System.IO.File.ReadAllText("/proc/" & hProcess.Id & "/cmdline").Contains(System.IO.Path.GetFileName(Application.ExecutablePath))
        Catch ex As Exception
            Return True
        End Try
    End Function

End Class
