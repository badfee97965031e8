' Stand-in for the course installer: it writes InstallLocation (the folder of TrainingInv2020.exe,
' beside which this program sits) and copies the shipped Support\Control files to the player's
' per-user folder and the Support\Data files to its all-users folder, keeping files already there.
Module Setup

    Const ProductFolder As String = "BRASARO Publishing/TrainingInv2020/1.0.0.0"

    Sub Main()
        Dim installFolder As String = AppDomain.CurrentDomain.BaseDirectory
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\BRASARO Publishing\Inventor\Course Player\2020")
            key.SetValue("InstallLocation", installFolder)
        End Using
        Dim userFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ProductFolder)
        Dim allUsersFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), ProductFolder)
        CopyMissing(Path.Combine(installFolder, "Support", "Control"), Path.Combine(userFolder, "Support", "Control"))
        CopyMissing(Path.Combine(installFolder, "Support", "Data"), Path.Combine(allUsersFolder, "Support", "Data"))
        Console.WriteLine("Installed from " & installFolder)
    End Sub

    Private Sub CopyMissing(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        For Each file As String In Directory.GetFiles(source)
            Dim targetFile As String = Path.Combine(target, Path.GetFileName(file))
            If Not IO.File.Exists(targetFile) Then IO.File.Copy(file, targetFile)
        Next
        For Each folder As String In Directory.GetDirectories(source)
            CopyMissing(folder, Path.Combine(target, Path.GetFileName(folder)))
        Next
    End Sub

End Module
