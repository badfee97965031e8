Imports Microsoft.Win32

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly setting above runs tests one at a time, which these tests need: each Course writes
''' the same registry key, and those with a server set the process-wide WebRequest.DefaultWebProxy.
''' </summary>
Public Class DownloadTests

    <Fact>
    Public Sub TrialDownloadInstallsLessonsAndPagesAndCloses()
        Using c As New Course()
            ' An empty course name lays the trial lists; the server holds the two lessons at 300
            ' and 420 bytes, LLAC1..9.html and both pages.
            c.Lay("", {"1001011", "1001021"}, {300, 420})
            ' The trial form closes itself within 20 seconds; Closed stays "True" only if the
            ' watcher in Run did not have to close it.
            Dim Seen = c.Run(20)

            Assert.Equal("True", Seen("Closed"))
            Assert.Equal("Download Manager for Trial Course", Seen("Title"))
            Assert.Equal("100% Complete", Seen("CompleteLabel"))
            Assert.Equal("Finished", Seen("DownloadingLabel"))
            Assert.Equal(300, New FileInfo(Path.Combine(c.Data, "1001011.ENCRYPTED")).Length)
            Assert.Equal(420, New FileInfo(Path.Combine(c.Data, "1001021.ENCRYPTED")).Length)
            For n As Integer = 1 To 9
                Assert.True(File.Exists(Path.Combine(c.Html, "LLAC" & n & ".html")), "LLAC" & n)
            Next
            Assert.True(File.Exists(Path.Combine(c.Html, "Page1.htm")))
            Assert.True(File.Exists(Path.Combine(c.Html, "Page2.htm")))
            Assert.Empty(c.Messages)
        End Using
    End Sub

End Class

Public Class RegisteredTests

    <Fact>
    Public Sub RegisteredDownloadFetchesIntroductionsAndStaysOpen()
        Using c As New Course()
            c.Lay("Inventor 2020 - Solid Modeling", {"1001011", "1002011"}, {256, 512})
            ' Two of three introduction files are served. The missing Inv20202000 is answered with
            ' a Page Not Found page, and the assertions below show that page is not kept.
            c.Server.AddFile("Downloads/Inv2020/Data/Inv20201000.ENCRYPTED", Course.Bytes(64))
            c.Server.AddFile("Downloads/Inv2020/Data/Inv20203000.ENCRYPTED", Course.Bytes(96))
            ' A registered form stays open after installing, so Run closes it after 4 seconds and
            ' Closed is "False".
            Dim Seen = c.Run(4)

            Assert.Equal("False", Seen("Closed"))
            Assert.Equal("Download Manager for Inventor 2020 - Solid Modeling", Seen("Title"))
            Assert.Equal("The lessons have been installed.  Please close this window.", Seen("Label1"))
            Assert.Equal(256, New FileInfo(Path.Combine(c.Data, "1001011.ENCRYPTED")).Length)
            Assert.Equal(512, New FileInfo(Path.Combine(c.Data, "1002011.ENCRYPTED")).Length)
            Assert.True(File.Exists(Path.Combine(c.Html, "LLAC9.html")))
            Assert.True(File.Exists(Path.Combine(c.Html, "Page2.htm")))
            Assert.Equal(64, New FileInfo(Path.Combine(c.Data, "Inv20201000.ENCRYPTED")).Length)
            Assert.Equal(96, New FileInfo(Path.Combine(c.Data, "Inv20203000.ENCRYPTED")).Length)
            Assert.False(File.Exists(Path.Combine(c.Data, "Inv20202000.ENCRYPTED")))
            Assert.False(File.Exists(Path.Combine(c.Data, "Temp.ENCRYPTED")))
            Assert.Empty(c.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub LessonPageMissingFromTheCourseFolderIsSkippedThereAndFetchedFromTheHtmlFolder()
        Using c As New Course()
            c.Lay("Inventor 2020 - Solid Modeling", {"1001011"}, {100})
            ' Adds Page3, which Lay serves nowhere; it exists only under Downloads/Inv2010MJHTML,
            ' so the program has to find it there.
            Course.WriteLines(Path.Combine(c.Data, "Inv2020SM01.ENCRYPTED"), "Page1", "Page2", "Page3")
            c.Server.AddFile("Downloads/Inv2010MJHTML/Page3.htm", Text.Encoding.ASCII.GetBytes("<title>Page3</title>"))
            ' Runs ObtaLia.exe as a child process and watches its window through xdotool.
            c.Start()
            Assert.True(WaitForWindow("Please close this window", 30) <> "", "the install did not finish")
            ' Page3.htm can land after the finish message appears, so the file is polled for up to
            ' 15 seconds.
            Dim Until As DateTime = DateTime.Now.AddSeconds(15)
            Do Until File.Exists(Path.Combine(c.Html, "Page3.htm")) OrElse DateTime.Now > Until
                Threading.Thread.Sleep(250)
            Loop
            Assert.True(File.Exists(Path.Combine(c.Html, "Page3.htm")), "Page3.htm was not fetched")
        End Using
    End Sub

End Class

Public Class ErrorPathTests

    <Fact>
    Public Sub MissingRegistryKeyAsksToOpenTheCourse()
        Using c As New Course(False)
            ' Removes the key that the Course constructor wrote; Run's return value is ignored,
            ' and only the captured message box text is checked.
            Registry.CurrentUser.DeleteSubKeyTree(Course.KeyPath, False)
            c.Run(3)
            Assert.Contains("Please open the course before running this program.", c.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub MissingListsShowTheirMessages()
        Using c As New Course()
            c.Lay("", {"1001011"}, {100})
            ' With MasterTrialAC.txt gone, the label shows the message, yet the install goes on to
            ' LLAC9.html and the form still closes itself.
            File.Delete(Path.Combine(c.AppPath, "Support", "Control", "MasterTrialAC.txt"))
            Dim Seen = c.Run(3)
            Assert.Equal("MasterTrialAC file was not found!", Seen("FileDownloadNameLabel"))
            Assert.Equal("True", Seen("Closed"))
            Assert.True(File.Exists(Path.Combine(c.Html, "LLAC9.html")), "the install stopped at the message")
        End Using
        Using c As New Course()
            c.Lay("Inventor 2020 - Solid Modeling", {"1001011"}, {100})
            ' For a registered course, a missing master list leaves no lesson installed.
            File.Delete(Path.Combine(c.Data, "Inv2020MM01.ENCRYPTED"))
            Assert.Equal("Master file was not found!", c.Run(3)("FileDownloadNameLabel"))
            Assert.False(File.Exists(Path.Combine(c.Data, "1001011.ENCRYPTED")))
        End Using
    End Sub

    <Fact>
    Public Sub LessonOfWrongSizeIsDeletedAndFetchedAgain()
        Using c As New Course()
            c.Lay("", {"1001011", "1001021"}, {300, 420})
            ' A 7-byte local copy sits against a listed 420; after the run, the served 420 bytes
            ' are in its place.
            File.WriteAllBytes(Path.Combine(c.Data, "1001021.ENCRYPTED"), Course.Bytes(7))
            Assert.Equal("True", c.Run(20)("Closed"))
            Assert.Equal(420, New FileInfo(Path.Combine(c.Data, "1001021.ENCRYPTED")).Length)
        End Using
    End Sub

    <Fact>
    Public Sub LessonArrivingAtAnotherSizeIsDroppedAndTheInstallGoesOn()
        Using c As New Course()
            c.Lay("", {"1001011", "1001021"}, {300, 420})
            ' Overwrites the served lesson with 301 bytes against a listed 300; that lesson is
            ' dropped, and the second one still installs.
            c.Server.AddFile("Downloads/Inv2020/Data/1001011.ENCRYPTED", Course.Bytes(301))
            Assert.True(c.Start().WaitForExit(30000), "ObtaLia did not finish")
            Assert.False(File.Exists(Path.Combine(c.Data, "1001011.ENCRYPTED")))
            Assert.Equal(420, New FileInfo(Path.Combine(c.Data, "1001021.ENCRYPTED")).Length)
            Assert.True(File.Exists(Path.Combine(c.Html, "LLAC9.html")))
        End Using
    End Sub

    <Fact>
    Public Sub LessonMissingOnServerIsReportedAndTheProgramCloses()
        Using c As New Course()
            c.Lay("", {"1001011", "1001021"}, {300, 420})
            ' Deletes the served file after Lay, so the server answers with its Page Not Found
            ' page and the program shows Internet Connection Error.
            File.Delete(Path.Combine(c.Server.Folder, "Downloads", "Inv2020", "Data", "1001021.ENCRYPTED"))
            Dim p As Process = c.Start()
            Assert.True(WaitForWindow("Internet Connection Error") <> "", "no message")
            ' Return dismisses the message box, after which the program exits; the lesson fetched
            ' before the failure stays.
            Xdo("key Return")
            Assert.True(p.WaitForExit(20000), "ObtaLia did not close")
            Assert.Equal(300, New FileInfo(Path.Combine(c.Data, "1001011.ENCRYPTED")).Length)
            Assert.False(File.Exists(Path.Combine(c.Data, "1001021.ENCRYPTED")))
        End Using
    End Sub

End Class

''' <summary>
''' Both instances run under the ObtaLia runtime link that Course.Start makes, so the second
''' instance sees the first by process name.
''' </summary>
Public Class SingleInstanceTests

    <Fact>
    Public Sub SecondInstanceSaysOnlyOneAndExits()
        Using c As New Course()
            c.Lay("Inventor 2020 - Solid Modeling", {"1001011"}, {100})
            Dim First As Process = c.Start()
            Assert.True(WaitForWindow("Please close this window") <> "", "first instance did not finish")
            Dim Second As Process = c.Start()
            Assert.True(WaitForWindow("The Downlaod Manager is already open.", 30) <> "", "no message")
            Xdo("key Return")
            Assert.True(Second.WaitForExit(20000), "second instance did not exit")
            ' WaitForExit returning False after 2 seconds shows that the first instance is still
            ' running.
            Assert.False(First.WaitForExit(2000), "the second instance ended the first")
        End Using
    End Sub

End Class
