' The player's pages, shown in WebBrowser1 with the stand-in HTML engine (stubs/HtmlEngine); remote pages
' come from the course-server replacement (stubs/CourseServer) that the URL settings point at.
Imports System.Net
Imports AxWMPLib

''' <summary>
''' Each test gets a fresh install, three trial lessons of 10, 20 and 30 s, and a local course
''' server. The player's URL settings are pointed at that server, and Dispose undoes all of this.
''' </summary>
Public Class PageTests
    Implements IDisposable

    Private ReadOnly appPath As String = PlayerHost.NewFolder()
    Private ReadOnly dataPath As String = Path.Combine(PlayerHost.CommonAppPath, "Support", "Data")
    ''' <summary>
    ''' The server serves files from its own new folder, which Dispose deletes after stopping the
    ''' server.
    ''' </summary>
    Private ReadOnly server As New CourseServerRunner(PlayerHost.NewFolder())
    ''' <summary>
    ''' The player's settings object is reached by reflection and indexed by setting name. Dispose
    ''' calls Reload to drop the changes made here.
    ''' </summary>
    Private ReadOnly settings As Object = GetType(TrainingInv2020.Form1).Assembly.GetType("TrainingInv2020.My.MySettings").GetProperty("Default").GetValue(Nothing)
    ''' <summary>
    ''' The process-wide proxy is saved so Dispose can restore it.
    ''' </summary>
    Private ReadOnly oldProxy As IWebProxy = WebRequest.DefaultWebProxy
    ''' <summary>File names of the pages WebBrowser1 has completed, in order.</summary>
    Private ReadOnly loaded As New List(Of String)

    Public Sub New()
        ' Selects the WebKit engine for WebBrowser under Mono. Dispose clears the variable again.
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        ' Only this machine is reached: other hosts go to a closed proxy.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9", True)
        settings("DownloadsURL") = server.ProxyUrl & "Downloads/"
        settings("TemplatesURL") = server.ProxyUrl & "Downloads/Templates/"
        settings("RegistrationURL") = server.ProxyUrl & "Downloads/Templates/course_T1_registration.php?$kcp="
        PlayerHost.Install(appPath)
        ' The lengths 10, 20 and 30 s let each test tell by duration which trial lesson is
        ' playing.
        Lessons.MakeTrialLessons(dataPath, 10, 20, 30)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server is stopped before its folder is deleted.
        server.Dispose()
        PlayerHost.Uninstall(appPath)
        Directory.Delete(server.Folder, True)
        settings.Reload()
        WebRequest.DefaultWebProxy = oldProxy
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", Nothing)
    End Sub

    Private Function StartPlayer() As PlayerHost
        Dim host As New PlayerHost()
        ' The handler is attached before Start so startup loads are recorded too. The path is
        ' unescaped, so "Extrude%20and%20Revolve.htm" is recorded as "Extrude and Revolve.htm".
        AddHandler host.Field(Of WebBrowser)("WebBrowser1").DocumentCompleted,
            Sub(sender, e) loaded.Add(Path.GetFileName(Uri.UnescapeDataString(e.Url.AbsolutePath)))
        host.Start()
        Return host
    End Function

    Private Function WaitFor(ByVal host As PlayerHost, ByVal page As String) As Boolean
        Return host.Pump(Function() loaded.Contains(page), 5000)
    End Function

    ''' <summary>Opens a page the way a click on its link does, and waits until it has loaded.</summary>
    Private Sub Open(ByVal host As PlayerHost, ByVal url As String)
        ' Cleared so an earlier load of the same page cannot satisfy the wait.
        loaded.Clear()
        host.Field(Of WebBrowser)("WebBrowser1").Navigate(url)
        ' A local path uses backslashes, which are turned into slashes so GetFileName finds the
        ' page name.
        Assert.True(WaitFor(host, Path.GetFileName(url.Replace("\"c, "/"c))), url)
        ' Keeps the message loop running 300 ms so the player's reaction to the completed page is
        ' done before the test asserts.
        host.Pump(Function() False, 300)
    End Sub

    Private Sub Click(ByVal host As PlayerHost, ByVal handler As String, ByVal page As String)
        loaded.Clear()
        host.Call(handler, Nothing, EventArgs.Empty)
        Assert.True(WaitFor(host, page), page)
        host.Pump(Function() False, 300)
    End Sub

    Private Function Player(ByVal host As PlayerHost) As AxWindowsMediaPlayer
        Return host.Field(Of AxWindowsMediaPlayer)("Player1")
    End Function

    ''' <summary>
    ''' A bare page with only a title. The tests show that the title is what the player matches
    ''' against lesson names.
    ''' </summary>
    Private Function Page(ByVal title As String) As Byte()
        Return Text.Encoding.UTF8.GetBytes("<html><head><title>" & title & "</title></head><body></body></html>")
    End Function

    <Fact>
    Public Sub LessonListShowsAndALessonPageSelectsAndPlaysItsLesson()
        Using host As PlayerHost = StartPlayer()
            Click(host, "LessonsButton_Click", "LLAC0.html")
            Assert.True(host.Field(Of Panel)("WebPanel").Visible)
            Assert.True(host.Field(Of ComboBox)("LessonsComboBox").Visible)

            Open(host, Path.Combine(appPath, "Support", "Control", "HTML", "Extrude and Revolve.htm"))
            Assert.Equal("Extrude and Revolve", host.Field(Of ComboBox)("MasterComboBox").Text)
            ' The page selects the third trial lesson: archive T03, index 2 in the size list, and
            ' the 30 s clip. The web panel then closes.
            Assert.Equal("Inv2020T03", host.Field(Of ComboBox)("EncComboBox").Text)
            Assert.Equal(2, host.Field(Of ComboBox)("FileSizeComboBox").SelectedIndex)
            Assert.Equal(30, Player(host).currentMedia.duration)
            Assert.False(host.Field(Of Panel)("WebPanel").Visible)
            Assert.Empty(host.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub HistoryShowsAndAnEntryPlaysItsLessonOrTheTourEnd()
        ' The seeded history has "No History" first, so index 1 is the first real entry.
        File.WriteAllLines(Path.Combine(appPath, "Support", "Control", "TrialHistAC.txt"), {"No History", "Sketching Basics", "Tour End"})
        Using host As PlayerHost = StartPlayer()
            Click(host, "HistoryButton_Click", "HLAC.html")
            Dim history As ComboBox = host.Field(Of ComboBox)("HistoryComboBox")
            Assert.True(history.Visible)
            Assert.True(host.Field(Of Panel)("WebPanel").Visible)

            history.SelectedIndex = 1
            host.Call("HistoryComboBox_SelectionChangeCommitted", history, EventArgs.Empty)
            Assert.Equal("Sketching Basics", host.Field(Of ComboBox)("MasterComboBox").Text)
            Assert.Equal(20, Player(host).currentMedia.duration)

            history.SelectedIndex = 2
            host.Call("HistoryComboBox_SelectionChangeCommitted", history, EventArgs.Empty)
            ' The "Tour End" entry plays the Tour End clip rather than a lesson, and the purchase
            ' button appears.
            Assert.Equal(appPath & "\Support\Control\Tour End.wmv", Player(host).URL)
            Assert.True(host.Field(Of Panel)("PurchaseButtonPanel").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SearchLoadsTheServerPageAndPlaysALessonOfThisCourseOrTheTrialClip()
        server.AddFile("Downloads/Templates/InvMJ2020_Lessons.php", Page("Memory Jogger Lessons"))
        server.AddFile("MJ/Extrude and Revolve.htm", Page("Extrude and Revolve"))
        server.AddFile("MJ/Sheet Metal Flanges.htm", Page("Sheet Metal Flanges"))
        ' The server's list for this course contains only "Sheet Metal Flanges".
        server.AddFile("Downloads/Inv2020/Data/Inv2020SM01.ENCRYPTED", Text.Encoding.UTF8.GetBytes("Sheet Metal Flanges" & vbCrLf))
        Using host As PlayerHost = StartPlayer()
            Click(host, "SearchButton_Click", "InvMJ2020_Lessons.php")
            Assert.Equal(server.ProxyUrl & "Downloads/Templates/InvMJ2020_Lessons.php", host.Field(Of WebBrowser)("WebBrowser1").Url.AbsoluteUri)
            Assert.True(host.Field(Of Panel)("WebPanel").Visible)

            Open(host, server.ProxyUrl & "MJ/Extrude and Revolve.htm")
            Assert.Equal("Extrude and Revolve", host.Field(Of ComboBox)("MasterComboBox").Text)
            ' A page named after a trial lesson plays that lesson, here the 30 s T03.
            Assert.Equal(30, Player(host).currentMedia.duration)

            Open(host, server.ProxyUrl & "MJ/Sheet Metal Flanges.htm")
            Assert.True(WaitFor(host, "MemoryJoggerNotListed.htm"))
            ' A page whose lesson is not among the trial lessons shows MemoryJoggerNotListed.htm
            ' and plays MJTrial.wmv.
            Assert.Equal(appPath & "\Support\Control\MJTrial.wmv", Player(host).URL)

            ' The Ultimate Bundle holds every course: a lesson not yet listed is in production.
            host.SetField("TrialMode", 0)
            ' With trial mode off and this course name, the same page leads to InProduction.htm
            ' and its clip, and the purchase button stays hidden.
            host.SetField("TheCourseName", "Inventor 2020: Ultimate Bundle")
            Open(host, server.ProxyUrl & "MJ/Sheet Metal Flanges.htm")
            Assert.True(WaitFor(host, "InProduction.htm"))
            Assert.Equal(appPath & "\Support\Control\InProduction.wmv", Player(host).URL)
            Assert.False(host.Field(Of Panel)("PurchaseButtonPanel").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SearchAfterAFailedDownloadShowsTheOfflinePage()
        ' Nothing answers on port 9, so the startup download fails. WorkOnline is false and
        ' TrialMode is 1.
        settings("DownloadsURL") = "http://127.0.0.1:9/Downloads/"
        Using host As PlayerHost = StartPlayer()
            Assert.False(host.Field(Of Boolean)("WorkOnline"))
            Assert.Equal(1, host.Field(Of Integer)("TrialMode"))
            Click(host, "SearchButton_Click", "Offline.htm")
            Assert.True(host.Field(Of Panel)("WebPanel").Visible)
            ' Offline.htm must be the only page loaded, with no attempt at the server page.
            Assert.Equal({"Offline.htm"}, loaded)
        End Using
    End Sub

    <Fact>
    Public Sub SupportShowsAboutAndEachHelpButtonPlaysAndNamesItsClip()
        Using host As PlayerHost = StartPlayer()
            Click(host, "SupportButton_Click", "ABOUT.htm")
            Assert.True(host.Field(Of Panel)("HelpPanel").Visible)
            Assert.True(host.Field(Of Panel)("WebPanel").Visible)

            ' Each entry holds the handler prefix, the clip name and the expected lesson name. The
            ' clip name differs from the prefix only in "DownloadManagerHelp", and the names are
            ' compared exactly as the player shows them.
            For Each help As String() In {
                    ({"BackHelp", "BackHelp", "Back Button Help"}), ({"SpeedHelp", "SpeedHelp", "Lesson Speed Help"}),
                    ({"HistoryHelp", "HistoryHelp", "History Button Help"}), ({"SearchHelp", "SearchHelp", "Search Button Help"}),
                    ({"ResetHelp", "ResetHelp", "Reset Button Help"}), ({"FullScreenHelp", "FullScreenHelp", "Full Screen Help"}),
                    ({"SupportHelp", "SupportHelp", "Support Button Help"}), ({"LessonsHelp", "LessonsHelp", "Lessons Button Help"}),
                    ({"VolumeHelp", "VolumeHelp", "Lesson Volumne Help"}), ({"NextHelp", "NextHelp", "Next Butotn Help"}),
                    ({"DownLoadManagerHelp", "DownloadManagerHelp", "Download Manager Help"})}
                host.Call(help(0) & "_Click", Nothing, EventArgs.Empty)
                Assert.Equal(appPath & "\Support\Control\" & help(1) & ".wmv", Player(host).URL)
                Dim line1 As Label = host.Field(Of Label)("LessonNameText1")
                Dim line2 As Label = host.Field(Of Label)("LessonNameText2")
                ' A long name can be split across two labels. The second counts only when visible
                ' and is joined with a space.
                Assert.Equal(help(2), line1.Text & If(line2.Visible, " " & line2.Text, ""))
                Assert.False(host.Field(Of Panel)("WebPanel").Visible)
            Next
            Assert.Empty(host.Messages)

            host.Call("BackHelp_MouseHover", Nothing, EventArgs.Empty)
            ' The ToolTip's popup window is read by reflection from its non-public
            ' "tooltip_window" field to check that it is visible and what it says.
            Dim tip As Control = CType(GetType(ToolTip).GetField("tooltip_window", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(host.Field(Of ToolTip)("ToolTip")), Control)
            Assert.True(tip.Visible)
            Assert.Equal("Learn about the Back Button", tip.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TrialPageNotInTheListPlaysTheTrialClipAndCourseRegistrationHidesTheButtons()
        ' The pages sit in a folder outside the install, so only their titles link them to the
        ' player.
        Dim pages As String = PlayerHost.NewFolder()
        File.WriteAllBytes(Path.Combine(pages, "Catalog.htm"), Page("Course Catalog"))
        File.WriteAllBytes(Path.Combine(pages, "Registration.htm"), Page("Course Registration"))
        Using host As PlayerHost = StartPlayer()
            Open(host, Path.Combine(pages, "Catalog.htm"))
            Assert.True(WaitFor(host, "MemoryJoggerNotListed.htm"))
            Assert.Equal(appPath & "\Support\Control\MJTrial.wmv", Player(host).URL)
            ' A title that matches no trial lesson plays the trial clip and shows both the
            ' purchase and register buttons.
            Assert.True(host.Field(Of Panel)("PurchaseButtonPanel").Visible)
            Assert.True(host.Field(Of Panel)("RegisterButtonPanel").Visible)

            Open(host, Path.Combine(pages, "Registration.htm"))
            Assert.False(host.Field(Of Panel)("PurchaseButtonPanel").Visible)
            Assert.False(host.Field(Of Panel)("RegisterButtonPanel").Visible)
            ' A "Course Registration" title hides both buttons without loading any other page.
            Assert.Equal({"Registration.htm"}, loaded)
        End Using
        ' The folder is deleted only after the player is disposed.
        Directory.Delete(pages, True)
    End Sub

    <Fact>
    Public Sub PurchaseShowsTheUpgradePageWithUpgradeNow()
        Using host As PlayerHost = StartPlayer()
            ' Purchase opens Upgrade.htm and shows the Upgrade Now button with the web panel.
            Click(host, "PurchaseButtonPictureBox_Click", "Upgrade.htm")
            Assert.True(host.Field(Of PictureBox)("UpgradeNowButtonImage").Visible)
            Assert.True(host.Field(Of Panel)("WebPanel").Visible)
        End Using
    End Sub

End Class
