<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Public Class DownloadTests

    <Fact>
    Public Sub TrialDownloadInstallsLessonsAndPagesAndCloses()
        Using c As New Course()
            c.Lay("", {"1001011", "1001021"}, {300, 420})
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
