Imports Microsoft.Win32

Public Class StartTests

    ''' <summary>
    ''' These two paths are what the first test expects the program to write to the registry as
    ''' AppPath and CommonAppPath.
    ''' </summary>
    Private Shared ReadOnly UserFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "BRASARO Publishing", "TrainingInv2020", "1.0.0.0")
    Private Shared ReadOnly AllUsersFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "BRASARO Publishing", "TrainingInv2020", "1.0.0.0")

    <Fact>
    Public Sub SetupThenStartOpensTheTrialAndRefusesASecondCopy()
        ' The machine lock is taken before any registry or folder change and released only at the
        ' end of the Finally block, after cleanup.
        PlayerHost.TakeMachineLock()
        PlayerHost.ClearRegistry()
        ' Removing the user folder and Support\Data means Setup and the first start run from a
        ' fresh state, so the install code file read below must come from this run.
        If Directory.Exists(UserFolder) Then Directory.Delete(UserFolder, True)
        If Directory.Exists(Path.Combine(AllUsersFolder, "Support", "Data")) Then Directory.Delete(Path.Combine(AllUsersFolder, "Support", "Data"), True)
        ProgramRun.Run("Setup.exe")
        Dim first As Process = ProgramRun.Start("TrainingInv2020.exe")
        Dim second As Process = Nothing
        Try
            Assert.NotEqual("", WaitForWindow("^Trial Version$"))
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(PlayerHost.RegistryKeyName)
                Assert.Equal(PlayerHost.InstallFolder, key.GetValue("InstallLocation"))
                Assert.Equal(UserFolder, key.GetValue("AppPath"))
                Assert.Equal(AllUsersFolder, key.GetValue("CommonAppPath"))
            End Using
            ' Assert.Single fails on an empty or multi-line file; the one line must be digits, an
            ' L, then three capital letters.
            Dim installCode() As String = File.ReadAllLines(Path.Combine(AllUsersFolder, "Support", "Data", "1146261.txt"))
            Assert.Matches("^[0-9]+L[A-Z]{3}$", Assert.Single(installCode))

            ' A second start must show the refusal, exit within 20 seconds once Return is sent to
            ' that window, and leave the first copy running.
            second = ProgramRun.Start("TrainingInv2020.exe")
            Dim message As String = WaitForWindow("^The course is already open.$")
            Assert.NotEqual("", message)
            Xdo("key --window " & message & " Return")
            Assert.True(second.WaitForExit(20000))
            Assert.False(first.HasExited)
        Finally
            ' Both process trees are killed even when an assert fails. Only the user folder is
            ' deleted here; Support\Data is left in place.
            ProgramRun.KillTree(first)
            If second IsNot Nothing Then ProgramRun.KillTree(second)
            PlayerHost.ClearRegistry()
            If Directory.Exists(UserFolder) Then Directory.Delete(UserFolder, True)
            PlayerHost.ReleaseMachineLock()
        End Try
    End Sub

    <Fact>
    Public Sub StartWithoutInstallLocationSaysSoAndCloses()
        ' With the registry cleared, the host must report exactly one message, then the form must
        ' close or hide within 3000 ms, leaving AppPath empty.
        PlayerHost.ClearRegistry()
        Using host As New PlayerHost()
            host.Start()
            Assert.Equal({"BRASARO Publishing: Installation Location Not Found"}, host.Messages)
            Assert.True(host.Pump(Function() host.Form.IsDisposed OrElse Not host.Form.Visible, 3000))
            Assert.Equal("", host.Field(Of String)("AppPath"))
        End Using
    End Sub

End Class
