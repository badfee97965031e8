Imports System.Threading

''' <summary>
''' Each test lays the course lists with Course.Lay, builds a folder shaped like the install drive
''' under Root, and runs the form's copy from it through CopyFrom, which also asserts the finished
''' labels.
''' </summary>
Public Class CopyTests

    <Fact>
    Public Sub CopyFromDriveInstallsLessonsAndPagesAndSkipsMissingOrWrongSizeOnes()
        Using c As New Course(False)
            ' Four lessons are listed at 200, 300, 400 and 500 bytes; Course(False) starts no
            ' server, so the drive folder is the only source.
            c.Lay("Inventor 2020 - Solid Modeling", {"1001011", "1001021", "1001031", "1001041"}, {200, 300, 400, 500})
            Dim Drive As String = Path.Combine(c.Root, "Drive")
            Directory.CreateDirectory(Path.Combine(Drive, "Support", "Data"))
            Directory.CreateDirectory(Path.Combine(Drive, "Support", "Control", "HTML"))
            ' The drive covers one case per lesson: 1001011 at its listed size, 1001021 absent,
            ' 1001031 at its listed size, and 1001041 at 450 bytes where 500 is listed.
            File.WriteAllBytes(Path.Combine(Drive, "Support", "Data", "1001011.ENCRYPTED"), Course.Bytes(200))
            File.WriteAllBytes(Path.Combine(Drive, "Support", "Data", "1001031.ENCRYPTED"), Course.Bytes(400))
            File.WriteAllBytes(Path.Combine(Drive, "Support", "Data", "1001041.ENCRYPTED"), Course.Bytes(450))
            For Each Page As String In {"LLAC1.html", "LLAC9.html", "Page2.htm"}
                File.WriteAllText(Path.Combine(Drive, "Support", "Control", "HTML", Page), "<title>" & Page & "</title>")
            Next
            ' A 9-byte local 1001031 sits against a listed 400; the 400 asserted below shows that
            ' a wrong-size installed lesson is replaced from the drive.
            File.WriteAllBytes(Path.Combine(c.Data, "1001031.ENCRYPTED"), Course.Bytes(9))

            CopyFrom(c, Drive)

            Assert.Equal(200, New FileInfo(Path.Combine(c.Data, "1001011.ENCRYPTED")).Length)
            Assert.False(File.Exists(Path.Combine(c.Data, "1001021.ENCRYPTED")))
            Assert.Equal(400, New FileInfo(Path.Combine(c.Data, "1001031.ENCRYPTED")).Length)
            Assert.False(File.Exists(Path.Combine(c.Data, "1001041.ENCRYPTED")))
            Assert.True(File.Exists(Path.Combine(c.Html, "LLAC1.html")))
            Assert.True(File.Exists(Path.Combine(c.Html, "LLAC9.html")))
            ' Page2.htm comes from the page list that Lay writes (Page1, Page2); Page1 is not on
            ' the drive and is not checked.
            Assert.True(File.Exists(Path.Combine(c.Html, "Page2.htm")))
        End Using
    End Sub

    <Fact>
    Public Sub CopyWithoutTheLessonPageListCopiesTheLessonsAndFinishes()
        Using c As New Course(False)
            c.Lay("Inventor 2020 - Solid Modeling", {"1001011"}, {200})
            ' Deletes the lesson page list that Lay wrote, so the copy runs without it; CopyFrom
            ' still asserts the 100% and finished labels.
            File.Delete(Path.Combine(c.Data, "Inv2020SM01.ENCRYPTED"))
            Dim Drive As String = Path.Combine(c.Root, "Drive")
            Directory.CreateDirectory(Path.Combine(Drive, "Support", "Data"))
            File.WriteAllBytes(Path.Combine(Drive, "Support", "Data", "1001011.ENCRYPTED"), Course.Bytes(200))
            CopyFrom(c, Drive)

            Assert.Equal(200, New FileInfo(Path.Combine(c.Data, "1001011.ENCRYPTED")).Length)
        End Using
    End Sub

    ''' <summary>
    ''' The drive check probes A: to Z:, which match nothing on this platform, so the copy begins
    ''' behind it: Form1_Load's paths and lists as the program sets them, CDDrive set to a folder
    ''' laid out like the install drive, then the copy as CopyProcess starts it (Timer3).
    ''' </summary>
    Private Shared Sub CopyFrom(ByVal c As Course, ByVal Drive As String)
        ' An assertion thrown on the worker would not reach xUnit, so the exception is kept here
        ' and rethrown after Join.
        Dim Failure As Exception = Nothing
        Dim Worker As New Thread(
            Sub()
                Try
                    Dim f As New ObtaLia.Form1()
                    ' Sets the private paths as Form1_Load leaves them: Data under CommonAppPath,
                    ' Control and HTML under AppPath, each ending in a backslash, and CDDrive at
                    ' the drive folder.
                    For Each Field As String() In {({"AppPath", c.AppPath}), ({"CommonAppPath", c.CommonAppPath}),
                                                    ({"DataPath", c.CommonAppPath & "\Support\Data\"}), ({"ControlPath", c.AppPath & "\Support\Control\"}),
                                                    ({"HTMLPath", c.AppPath & "\Support\Control\HTML\"}), ({"CDDrive", Drive})}
                        f.GetType().GetField(Field(0), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, Field(1))
                    Next
                    Course.Invoke(f, "LoadComboBoxes")
                    ' MasterCount must be set after LoadComboBoxes, since it is taken from the
                    ' item count of the MasterComboBox that call fills.
                    f.GetType().GetField("MasterCount", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, CType(Course.Member(f, "MasterComboBox"), ComboBox).Items.Count)
                    Course.Invoke(f, "CopyProcess")
                    ' CopyProcess only enables Timer3, and no message loop runs on this thread, so
                    ' the timer never fires. The tick is called directly and does the whole copy
                    ' in that one call.
                    Assert.True(CType(Course.Member(f, "Timer3"), Windows.Forms.Timer).Enabled)
                    Course.Invoke(f, "Timer3_Tick", Nothing, EventArgs.Empty)
                    Assert.Equal("100% Complete", CType(Course.Member(f, "CompleteLabel"), Label).Text)
                    Assert.Equal("The lessons have been installed.  Please close this window.", CType(Course.Member(f, "Label1"), Label).Text)
                    f.Dispose()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        Worker.SetApartmentState(ApartmentState.STA)
        ' As a background thread, the worker cannot keep the test process alive if the copy hangs
        ' past the 60-second Join.
        Worker.IsBackground = True
        Worker.Start()
        Assert.True(Worker.Join(TimeSpan.FromSeconds(60)), "the copy did not finish")
        If Failure IsNot Nothing Then Throw New Exception("copy failed", Failure)
    End Sub

End Class
