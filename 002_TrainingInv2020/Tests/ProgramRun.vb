' Test helper: runs the programs in the test's bin folder as child processes with mono, the way
' the user starts them.
Public Module ProgramRun

    Private ReadOnly RuntimeFolder As String = Path.Combine(Path.GetTempPath(), "player-runtime-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Starts InstallFolder\exe with mono; downloads go through a closed proxy on this machine.
    ''' Mono names a process after the file of its runtime, so the runtime runs under a link named
    ''' after the program (see README): the single-instance check looks for processes of that name.
    ''' </summary>
    Public Function Start(ByVal exe As String) As Process
        Dim runtime As String = RuntimeNamed(Path.GetFileNameWithoutExtension(exe), RuntimeFolder)
        Dim info As New ProcessStartInfo(runtime, """" & PlayerHost.InstallFolder & exe & """") With {.UseShellExecute = False}
        info.EnvironmentVariables("http_proxy") = "http://127.0.0.1:9"
        Return Process.Start(info)
    End Function

    ''' <summary>Runs InstallFolder\exe with mono to its end.</summary>
    Public Sub Run(ByVal exe As String)
        Using program As Process = Start(exe)
            Assert.True(program.WaitForExit(60000), exe & " did not end")
        End Using
    End Sub

    ''' <summary>Ends the process and the processes it started (ObtaLia.exe), by id.</summary>
    Public Sub KillTree(ByVal program As Process)
        For Each dir As String In Directory.GetDirectories("/proc")
            Dim id As Integer
            If Not Integer.TryParse(Path.GetFileName(dir), id) Then Continue For
            Try
                Dim stat As String = File.ReadAllText(Path.Combine(dir, "stat"))
                If CInt(stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)(1)) = program.Id Then Process.GetProcessById(id).Kill()
            Catch ex As IOException
            Catch ex As ArgumentException
            End Try
        Next
        If Not program.HasExited Then program.Kill()
    End Sub

End Module
