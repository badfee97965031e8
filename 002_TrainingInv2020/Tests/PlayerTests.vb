Imports AxWMPLib

Public Class PlayerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new PlayerTests for each test, so every test gets its own empty AppPath
    ''' folder, installed in the constructor and removed in Dispose.
    ''' </summary>
    Private ReadOnly appPath As String = PlayerHost.NewFolder()
    Private ReadOnly dataPath As String

    Public Sub New()
        ' Install waits for the machine lock and refills CommonAppPath\Support\Data from the
        ' shipped files, so lessons made by an earlier test are gone before this test makes its
        ' own.
        PlayerHost.Install(appPath)
        dataPath = Path.Combine(PlayerHost.CommonAppPath, "Support", "Data")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Also releases the machine lock that Install took, so the next test or run can install.
        PlayerHost.Uninstall(appPath)
    End Sub

    <Fact>
    Public Sub TrialStartPlaysTheFirstLesson()
        ' The numbers come back as lesson durations: the first lesson plays 12.5 and the second
        ' 20.
        Lessons.MakeTrialLessons(dataPath, 12.5, 20, 30)
        Using host As New PlayerHost()
            host.Start()
            Dim player As AxWindowsMediaPlayer = host.Field(Of AxWindowsMediaPlayer)("Player1")
            ' The player builds its paths with backslashes, so the expected URL is joined the same
            ' way.
            Assert.Equal(appPath & "\Support\Control\Z6v7483bd98.wmv", player.URL)
            Assert.True(File.Exists(Path.Combine(appPath, "Support", "Control", "Z6v7483bd98.wmv")))
            Assert.Equal(12.5, player.currentMedia.duration)
            Assert.True(host.Pump(Function() player.Ctlcontrols.currentPosition > 0, 3000))
            Assert.Equal("The User", host.Field(Of Label)("LessonNameText1").Text)
            Assert.Equal("Interface", host.Field(Of Label)("LessonNameText2").Text)
            Assert.True(host.Field(Of Panel)("PurchaseButtonPanel").Visible)
            Assert.True(host.Field(Of Panel)("RegisterButtonPanel").Visible)
            Assert.Empty(host.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ArchiveOfTheWrongSizeOrMissingPlaysNotFoundAndStartsTheDownloadManager()
        Lessons.MakeTrialLessons(dataPath, 12.5, 20, 30)
        ' One extra byte gives the first archive the wrong size, and the third archive is missing.
        File.AppendAllText(Path.Combine(dataPath, "Inv2020T01.ENCRYPTED"), "x")
        File.Delete(Path.Combine(dataPath, "Inv2020T03.ENCRYPTED"))
        Using host As New PlayerHost()
            host.Start()
            Assert.Equal(appPath & "\Support\Control\NotFound.wmv", host.Field(Of AxWindowsMediaPlayer)("Player1").URL)
            Assert.False(File.Exists(Path.Combine(appPath, "Support", "Control", "Z6v7483bd98.wmv")))
            Assert.Contains(host.StartedProcesses().Values, Function(commandLine) commandLine.Contains("ObtaLia.exe"))
        End Using
    End Sub

    <Fact>
    Public Sub CloseKeepsTheLessonAndWindowSizeForTheNextStart()
        Lessons.MakeTrialLessons(dataPath, 12.5, 20, 30)
        Using host As New PlayerHost()
            host.Start()
            ' Leaving this Using disposes the host, which closes the form the way the user does,
            ' so the lesson index and window size are saved.
            host.Call("NextButtonWasClicked")
            host.Form.Size = New Drawing.Size(900, 650)
        End Using
        Assert.Equal({"1"}, File.ReadAllLines(Path.Combine(appPath, "Support", "Control", "MasterIndex.txt")))
        Using host As New PlayerHost()
            host.Start()
            Assert.Equal(New Drawing.Size(900, 650), host.Form.Size)
            Assert.Equal("Sketching Basics", host.Field(Of Label)("LessonNameText1").Text)
            Assert.Equal(20, host.Field(Of AxWindowsMediaPlayer)("Player1").currentMedia.duration)
        End Using
    End Sub

End Class
