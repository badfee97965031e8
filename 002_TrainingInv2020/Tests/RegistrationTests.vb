' Tests of registration, the product-key lock-out, the updates, the download manager start and the
' registered course. The licence checks stay in force: no key here passes ProdKeyOK, and the
' registered course is tested behind the check (the test sets the state the check would leave, then
' calls the code it guards).
Imports System.Drawing
Imports System.Text
Imports AxWMPLib
Imports Microsoft.Win32

Public Class RegistrationTests
    Implements IDisposable

    ''' <summary>24 digits that ProdKeyOK rejects (they name no course).</summary>
    Private Const BadKey As String = "111111111111111111111111"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test has its own AppPath, CommonAppPath
    ''' and served folder; Dispose deletes all three.
    ''' </summary>
    Private ReadOnly appPath As String = PlayerHost.NewFolder()
    ''' <summary>
    ''' Used only through UseFolders; tests that call Install or Start work in the host's shared
    ''' CommonAppPath instead.
    ''' </summary>
    Private ReadOnly commonPath As String = PlayerHost.NewFolder()
    ''' <summary>The folder the course-server replacement serves.</summary>
    Private ReadOnly servedPath As String = PlayerHost.NewFolder()

    Public Sub New()
        ' Set before any test creates a PlayerHost, so Form1's WebBrowser1 is built with this
        ' browser engine; Dispose clears it again.
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' SetUrl changes the settings only in memory; Reload drops those changes, so the next test
        ' starts from the saved server URLs.
        Settings.Reload()
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", Nothing)
        ' Runs even where the test never called Install: it clears the registry values that
        ' SaveBRASARORegKey and the registration steps write, deletes AppPath, and releases the
        ' machine lock only if it is held.
        PlayerHost.Uninstall(appPath)
        Directory.Delete(commonPath, True)
        Directory.Delete(servedPath, True)
    End Sub

    Private Shared ReadOnly Property Settings As Global.System.Configuration.ApplicationSettingsBase
        Get
            ' The player's settings class is looked up by name in Form1's assembly, and its shared
            ' Default property is read with a null target.
            Dim settingsType As Type = GetType(TrainingInv2020.Form1).Assembly.GetType("TrainingInv2020.My.MySettings")
            Return CType(settingsType.GetProperty("Default").GetValue(Nothing), Global.System.Configuration.ApplicationSettingsBase)
        End Get
    End Property

    ''' <summary>Points a server URL setting of the player at this machine until the test ends.</summary>
    Private Sub SetUrl(ByVal name As String, ByVal url As String)
        ' The change is never saved, so it lasts only until Dispose reloads the settings.
        Settings(name) = url
    End Sub

    Private Function ControlFile(ByVal name As String) As String
        ' The three helpers mirror the player's layout: Control files under AppPath, HTML pages
        ' inside Control, and Data files under CommonAppPath.
        Return Path.Combine(appPath, "Support", "Control", name)
    End Function

    Private Function HtmlFile(ByVal name As String) As String
        Return Path.Combine(appPath, "Support", "Control", "HTML", name)
    End Function

    Private Function DataFile(ByVal name As String) As String
        Return Path.Combine(commonPath, "Support", "Data", name)
    End Function

    ''' <summary>The folders a start leaves, without a start: AppPath and CommonAppPath of this test.</summary>
    Private Sub UseFolders(ByVal host As PlayerHost)
        ' No Start runs in the tests that use this, so Form1_Load never lays out the folders; they
        ' are made here before the form is pointed at them.
        Directory.CreateDirectory(Path.Combine(appPath, "Support", "Control", "HTML"))
        Directory.CreateDirectory(Path.Combine(commonPath, "Support", "Data"))
        ' Both fields are set before CalculateGlobalVariables runs, so it works from this test's
        ' folders.
        host.SetField("AppPath", appPath)
        host.SetField("CommonAppPath", commonPath)
        host.Call("CalculateGlobalVariables")
    End Sub

    Private Shared Function Bytes(ParamArray lines() As String) As Byte()
        ' Lines are joined and ended with CRLF in ASCII, so Bytes("a", "b") is the six bytes a CR
        ' LF b CR LF, and File.ReadAllLines gives back exactly {"a", "b"}.
        Return Encoding.ASCII.GetBytes(String.Join(vbCrLf, lines) & vbCrLf)
    End Function

    Private Shared Sub Click(ByVal host As PlayerHost, ByVal handler As String)
        ' Handlers are invoked with a null sender and empty event args, as if clicked;
        ' PlayerHost.Call rethrows whatever the handler throws.
        host.Call(handler, Nothing, EventArgs.Empty)
    End Sub

    Private Shared Function KeyBoxes(ByVal host As PlayerHost, ByVal suffix As String) As String()
        ' Reads ProdKeyComboBox1 to 4 with the given suffix: "" for the automatic panel, "E" for
        ' the e-mail one.
        Return Enumerable.Range(1, 4).Select(Function(n) host.Field(Of ComboBox)("ProdKeyComboBox" & n & suffix).Text).ToArray()
    End Function

    ''' <summary>Whether the player has started ObtaLia.exe (the command line is read again: a child caught
    ''' between fork and exec still shows the parent's).</summary>
    Private Shared Function ObtaLiaStarted(ByVal host As PlayerHost) As Boolean
        ' Pumps for up to 5 seconds, so a child started a little after the call is still found.
        Return host.Pump(Function() host.StartedProcesses().Keys.Any(
            Function(id) File.Exists("/proc/" & id & "/cmdline") AndAlso File.ReadAllText("/proc/" & id & "/cmdline").Contains("ObtaLia.exe")), 5000)
    End Function

    <Fact>
    Public Sub AutomaticRegistrationMarksEmptyFieldsAndSendsNothingForAKeyThatFailsTheCheck()
        PlayerHost.Install(appPath)
        ' A Using with two resources disposes them in reverse order: the host, and with it the
        ' form and the processes it started, goes before the server.
        Using server As New CourseServerRunner(servedPath), host As New PlayerHost()
            ' Both URLs are set before Start, so everything the start fetches already goes to the
            ' local server.
            SetUrl("DownloadsURL", server.ProxyUrl & "Downloads/")
            SetUrl("RegistrationURL", server.ProxyUrl & "Downloads/Templates/course_T1_registration.php?$kcp=")
            host.Start()
            Click(host, "RegisterButtonPictureBox_Click")
            Assert.True(host.Field(Of Panel)("RegistrationOptionsPanel").Visible)
            Click(host, "RegNextButtonPictureBox_Click")
            Assert.True(host.Field(Of Panel)("AutomaticRegistrationPanel").Visible)
            ' One dashed key typed into the first box is split over all four boxes.
            host.Field(Of ComboBox)("ProdKeyComboBox1").Text = "111111-111111-111111-111111"
            Assert.Equal({"111111", "111111", "111111", "111111"}, KeyBoxes(host, ""))

            ' With the name fields empty, Next fills each with its prompt and colours the first
            ' name aqua; nothing is saved.
            Click(host, "AutoRegNextButtonPictureBox_Click")
            Dim firstName As ComboBox = host.Field(Of ComboBox)("FirstNameComboBox")
            Assert.Equal("Please enter your First Name.", firstName.Text)
            Assert.Equal(Color.Aqua, firstName.BackColor)
            Assert.Equal("Please enter your Last Name.", host.Field(Of ComboBox)("LastNameComboBox").Text)
            Assert.Equal("Please enter your Email Address.", host.Field(Of ComboBox)("EmailAddressComboBox").Text)
            Assert.Equal("Optional", host.Field(Of ComboBox)("CompanyComboBox").Text)
            Assert.False(File.Exists(ControlFile("RegistrationInfo.txt")))

            firstName.Text = "Ann"
            host.Field(Of ComboBox)("LastNameComboBox").Text = "Lee"
            host.Field(Of ComboBox)("EmailAddressComboBox").Text = "ann@example.com"
            ' With the names filled in, Next gets as far as the key check, which this key fails;
            ' still nothing is saved.
            Click(host, "AutoRegNextButtonPictureBox_Click")
            Dim keyLabel As Label = host.Field(Of Label)("ValidKeyLabel")
            Assert.True(keyLabel.Visible)
            Assert.Equal("This is not a valid key!", keyLabel.Text)
            Assert.Equal(Color.Red, keyLabel.ForeColor)
            Assert.False(File.Exists(ControlFile("RegistrationInfo.txt")))

            ' The page Next requests once a key passes the check (no key here does, so the test loads it):
            ' the registration server is a licence server, it refuses, and the player stays in trial mode.
            Dim browser As WebBrowser = host.Field(Of WebBrowser)("WebBrowser1")
            ' The key goes at the end of the registration URL, after its query name.
            browser.Navigate(CStr(Settings("RegistrationURL")) & BadKey)
            Assert.True(host.Pump(Function() browser.Document IsNot Nothing AndAlso browser.Document.Title = "RegistrationExceed"))
            ' Extra pumping gives the form time to react to the loaded page before trial mode and
            ' the title are checked.
            host.Pump(Function() False, 300)
            Assert.Equal(1, host.Field(Of Integer)("TrialMode"))
            Assert.Equal("Trial Version", host.Form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EmailRegistrationShowsTheInstallationCodeAndRefusesAWrongKeyAndCode()
        PlayerHost.Install(appPath)
        ' Written after Install, which empties and refills the Data folder; CommonAppPath is
        ' shared, so the file is deleted at the end.
        Dim installCode As String = Path.Combine(PlayerHost.CommonAppPath, "Support", "Data", "1146261.txt")
        File.WriteAllText(installCode, "13848026116299LGKW" & vbCrLf)
        Using host As New PlayerHost()
            host.Start()
            Click(host, "RegisterButtonPictureBox_Click")
            ' RadioButton2 chooses e-mail registration; the default choice leads to the automatic
            ' panel.
            host.Field(Of RadioButton)("RadioButton2").Checked = True
            Click(host, "RegNextButtonPictureBox_Click")
            Assert.True(host.Field(Of Panel)("EmailRegistrationPanel").Visible)
            ' The installation code shown is derived from the content of 1146261.txt written
            ' above; the test pins its exact text.
            Assert.Equal("G8145-K8977-W1547", host.Field(Of ComboBox)("InstallCodeViewComboBox").Text)
            host.Field(Of ComboBox)("ProdKeyComboBox1E").Text = "111111-111111-111111-111111"
            Assert.Equal({"111111", "111111", "111111", "111111"}, KeyBoxes(host, "E"))
            host.Field(Of ComboBox)("AuthCodeComboBox").Text = "123456789012"

            ' The key is checked before the authorisation code: a key that fails shows the key's label.
            Click(host, "EmailRegNextButtonPictureBox_Click")
            Dim keyLabel As Label = host.Field(Of Label)("ValidEKeyLabel")
            Assert.True(keyLabel.Visible)
            Assert.Equal("This is not a valid key!", keyLabel.Text)
            Assert.Equal(Color.Red, keyLabel.ForeColor)
            Assert.False(host.Field(Of Label)("ValidEAuthCodeLabel").Visible)
            Assert.Equal(1, host.Field(Of Integer)("TrialMode"))
            Assert.False(File.Exists(ControlFile("RegistrationInfoE.txt")))
            ' The key exists because Install created it; no Course value means the refused key
            ' unlocked nothing.
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(PlayerHost.RegistryKeyName)
                Assert.Null(key.GetValue("Course"))
            End Using
        End Using
        File.Delete(installCode)
    End Sub

    <Fact>
    Public Sub RegistrationWizardRefillsTheSavedRegistrationInfo()
        PlayerHost.Install(appPath)
        Using host As New PlayerHost()
            host.Start()
            ' The files as the two Next buttons save them: the key parts, the name fields (automatic only)
            ' and the encoded authorisation code.
            File.WriteAllBytes(ControlFile("RegistrationInfo.txt"), Bytes("AAAAAA", "BBBBBB", "CCCCCC", "DDDDDD", "Ann", "Lee", "ann@example.com", "Optional", "434"))
            ' Written after Start, so the wizard reads these files when it opens, not at start-up.
            File.WriteAllBytes(ControlFile("RegistrationInfoE.txt"), Bytes("EEEEEE", "FFFFFF", "GGGGGG", "HHHHHH", "851"))
            Click(host, "RegisterButtonPictureBox_Click")
            ' Next on the default choice opens the automatic panel and fills it from
            ' RegistrationInfo.txt, AuthorizationCode included.
            Click(host, "RegNextButtonPictureBox_Click")
            Assert.Equal({"AAAAAA", "BBBBBB", "CCCCCC", "DDDDDD"}, KeyBoxes(host, ""))
            Assert.Equal("ann@example.com", host.Field(Of ComboBox)("EmailAddressComboBox").Text)
            Assert.Equal("1", host.Field(Of String)("AuthorizationCode"))

            ' Back to the options and on to e-mail registration: the E boxes and AuthorizationCode
            ' are now filled from RegistrationInfoE.txt, replacing the value read before.
            Click(host, "AutoRegBackButtonPictureBox_Click")
            host.Field(Of RadioButton)("RadioButton2").Checked = True
            Click(host, "RegNextButtonPictureBox_Click")
            Assert.Equal({"EEEEEE", "FFFFFF", "GGGGGG", "HHHHHH"}, KeyBoxes(host, "E"))
            Assert.Equal("2", host.Field(Of String)("AuthorizationCode"))
        End Using
    End Sub

    <Fact>
    Public Sub ProductKeyOnTheServersListIsDisabledAndThePlayerCloses()
        Using server As New CourseServerRunner(servedPath), host As New PlayerHost()
            ' No Start: the form stays unloaded and works only in this test's folders.
            UseFolders(host)
            ' The files a disabled key must leave nowhere: both saved registration forms, the
            ' installation code, the registered course name and the list of course codes (the last
            ' two as the registration-complete test below shows them written).
            Dim files() As String = {ControlFile("RegistrationInfo.txt"), ControlFile("RegistrationInfoE.txt"), DataFile("1146261.txt"),
                                     DataFile("7342981.ENCRYPTED"), DataFile("1214442.txt")}
            For Each name As String In files
                File.WriteAllText(name, "")
            Next
            ' The server lists a disabled key as a page named after it under BadProductKeys.
            server.AddFile("Downloads/BadProductKeys/" & BadKey & ".htm", Bytes("<html><head><title>" & BadKey & "</title></head><body></body></html>"))
            SetUrl("DownloadsURL", server.ProxyUrl & "Downloads/")
            Dim keyBox As ComboBox = host.Field(Of ComboBox)("ProdKeyComboBox1")
            ' A key the server does not list changes nothing.
            keyBox.Text = "222222-222222-222222-222222"
            Click(host, "AutoRegNextButtonPictureBox_Click")
            ' Pumps for a second, so any later reaction to the server's answer has happened before
            ' the test checks that nothing changed.
            host.Pump(Function() False, 1000)
            Assert.All(files, Sub(name) Assert.True(File.Exists(name), name))
            Assert.False(host.Form.IsDisposed)

            keyBox.Text = "111111-111111-111111-111111"
            Click(host, "AutoRegNextButtonPictureBox_Click")
            ' PlayerHost answers the disablement message box with OK and keeps its text; the form
            ' ends up disposed and every file deleted.
            Assert.True(host.Pump(Function() host.Form.IsDisposed))
            Assert.Contains("Product Key Disabled: Your Product Key has been Disabled.", host.Messages)
            Assert.All(files, Sub(name) Assert.False(File.Exists(name), name))
        End Using
    End Sub

    <Fact>
    Public Sub CheckForUpdatesFetchesTheListsOfTheUnlockedCourses()
        Using server As New CourseServerRunner(servedPath), host As New PlayerHost()
            UseFolders(host)
            ' Earlier copies: the TS01 list, which the server has, and course 2's E list, which it
            ' does not.
            File.WriteAllText(DataFile("Inv2020TS01.ENCRYPTED"), "old sizes")
            File.WriteAllText(DataFile("Inv20202E01.ENCRYPTED"), "old ends")
            server.AddFile("Downloads/Inv2020/Data/Inv2020TS01.ENCRYPTED", Bytes("new sizes"))
            ' Lists for courses 1 and 2 are served, but only course 2 is unlocked below, so course
            ' 1's lists are never fetched.
            For Each name As String In {"1S01", "1M01", "1E01", "2S01", "2M01"}
                server.AddFile("Downloads/Inv2020/Data/Inv2020" & name & ".ENCRYPTED", Bytes(name))
            Next
            SetUrl("DownloadsURL", server.ProxyUrl & "Downloads/")
            ' Sets the state a passing licence check would leave for course 2.
            host.SetField("Course2_OKStatus", True)

            host.Call("CheckForUpdates")
            Assert.Equal({"new sizes"}, File.ReadAllLines(DataFile("Inv2020TS01.ENCRYPTED")))
            Assert.Equal({"2S01"}, File.ReadAllLines(DataFile("Inv20202S01.ENCRYPTED")))
            Assert.Equal({"2M01"}, File.ReadAllLines(DataFile("Inv20202M01.ENCRYPTED")))
            ' The server answers "Page Not Found" for the missing list: the previous copy is put back.
            Assert.Equal("old ends", File.ReadAllText(DataFile("Inv20202E01.ENCRYPTED")))
            Assert.False(File.Exists(DataFile("Inv20201S01.ENCRYPTED")))
            ' No 9222873.ENCRYPTED is left by the update, as in the unreachable-server test below.
            Assert.False(File.Exists(DataFile("9222873.ENCRYPTED")))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadFilePutsThePreviousCopyBackWhenTheServerCannotBeReached()
        ' Binding to port 0 gets a free port, and stopping the listener leaves nothing there, so
        ' connections to it are refused.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim closedPort As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Using host As New PlayerHost()
            UseFolders(host)
            File.WriteAllText(DataFile("Inv2020TS01.ENCRYPTED"), "old sizes")
            SetUrl("DownloadsURL", "http://127.0.0.1:" & closedPort & "/Downloads/")
            ' DownloadFile takes a Data file name; the failed download leaves the earlier copy in
            ' place and turns WorkOnline off.
            host.Call("DownloadFile", "Inv2020TS01.ENCRYPTED")
            Assert.Equal("old sizes", File.ReadAllText(DataFile("Inv2020TS01.ENCRYPTED")))
            Assert.False(File.Exists(DataFile("9222873.ENCRYPTED")))
            Assert.False(host.Field(Of Boolean)("WorkOnline"))
        End Using
    End Sub

    <Fact>
    Public Sub FileRedirectedFindsThePageNotFoundAnswer()
        Using host As New PlayerHost()
            UseFolders(host)
            ' Only the first file has the title the server gives its not-found page; the second
            ' has similar words but not that title, and the third does not exist, which gives
            ' False rather than an error.
            File.WriteAllLines(DataFile("page.ENCRYPTED"), {"<html>", "<head><title>Page Not Found</title></head>", "<body></body>"})
            File.WriteAllLines(DataFile("list.ENCRYPTED"), {"Sketching Basics", "Page Found"})
            Assert.True(CBool(host.Call("FileRedirected", DataFile("page.ENCRYPTED"))))
            Assert.False(CBool(host.Call("FileRedirected", DataFile("list.ENCRYPTED"))))
            Assert.False(CBool(host.Call("FileRedirected", DataFile("missing.ENCRYPTED"))))
            ' None of the three calls leaves items in LoadingComboBox.
            Assert.Empty(host.Field(Of ComboBox)("LoadingComboBox").Items)
        End Using
    End Sub

    <Fact>
    Public Sub CopyFromCDCopiesTheListsOfTheUnlockedCoursesFromTheDrive()
        Dim drive As String = PlayerHost.NewFolder()
        Directory.CreateDirectory(Path.Combine(drive, "Support", "Data"))
        ' The drive holds course 1's three lists and one list of course 3.
        For Each name As String In {"1S01", "1M01", "1E01", "3S01"}
            File.WriteAllText(Path.Combine(drive, "Support", "Data", "Inv2020" & name & ".ENCRYPTED"), "drive " & name)
        Next
        Using host As New PlayerHost()
            UseFolders(host)
            ' An older copy of a course 1 list, which the copy replaces.
            File.WriteAllText(DataFile("Inv20201S01.ENCRYPTED"), "old")
            ' Behind the drive check: CDDrive is what CDInstalled leaves, a folder laid out like the install drive.
            host.SetField("CDDrive", drive)
            host.SetField("Course1_OKStatus", True)
            host.Call("CopyFromCD")
            For Each name As String In {"1S01", "1M01", "1E01"}
                Assert.Equal("drive " & name, File.ReadAllText(DataFile("Inv2020" & name & ".ENCRYPTED")))
            Next
            ' Course 3 is locked, so its list is not copied.
            Assert.False(File.Exists(DataFile("Inv20203S01.ENCRYPTED")))
        End Using
        Directory.Delete(drive, True)
    End Sub

    <Fact>
    Public Sub MissingLessonPageStartsTheDownloadManager()
        Using host As New PlayerHost()
            UseFolders(host)
            ' 0 is the registered state, the value the registration steps set; 1 is trial mode.
            host.SetField("TrialMode", 0)
            ' The second lesson has its archive, 5 bytes matching its listed size of 5, and its
            ' page; the first lesson has neither.
            File.WriteAllText(DataFile("Inv20201002.ENCRYPTED"), "12345")
            File.WriteAllText(HtmlFile("Extrude and Revolve.htm"), "")
            ' The first three lists are parallel by index; SuperMasterComboBox has one extra title
            ' in front.
            host.Field(Of ComboBox)("MasterComboBox").Items.AddRange({"Sketching Basics", "Extrude and Revolve"})
            host.Field(Of ComboBox)("EncComboBox").Items.AddRange({"Inv20201001", "Inv20201002"})
            host.Field(Of ComboBox)("FileSizeComboBox").Items.AddRange({"5", "5"})
            host.Field(Of ComboBox)("SuperMasterComboBox").Items.AddRange({"Introduction", "Sketching Basics", "Extrude and Revolve"})
            ' StartedProcesses finds ObtaLia.exe as a child of the test process.
            host.Call("CheckFilesDownloaded")
            Assert.True(ObtaLiaStarted(host))
        End Using
    End Sub

    <Fact>
    Public Sub DownloadManagerHelpPlaysItsClipAndStartsTheDownloadManager()
        Using host As New PlayerHost()
            UseFolders(host)
            ' Only these two shipped control files are put into the otherwise empty AppPath.
            For Each name As String In {"DownloadManagerHelp.wmv", "Settings.txt"}
                File.Copy(Path.Combine(PlayerHost.InstallFolder, "Support", "Control", name), ControlFile(name))
            Next
            host.Call("LoadComboBoxes")
            Click(host, "DownLoadManagerHelp_Click")
            Assert.Equal(appPath & "\Support\Control\DownloadManagerHelp.wmv", host.Field(Of AxWindowsMediaPlayer)("Player1").URL)
            Assert.Equal("Download Manager", host.Field(Of Label)("LessonNameText1").Text)
            Assert.True(ObtaLiaStarted(host))
        End Using
    End Sub

    <Fact>
    Public Sub GenerateMastersJoinsTheListsOfTheUnlockedCourses()
        Using host As New PlayerHost()
            UseFolders(host)
            For Each kind As String In {"S", "M", "E"}
                ' Course 1 gets five lines per list, course 2 four and course 3 one.
                File.WriteAllLines(DataFile("Inv20201" & kind & "01.ENCRYPTED"), Enumerable.Range(1, 5).Select(Function(n) kind & "1-" & n))
                File.WriteAllLines(DataFile("Inv20202" & kind & "01.ENCRYPTED"), Enumerable.Range(1, 4).Select(Function(n) kind & "2-" & n))
                File.WriteAllLines(DataFile("Inv20203" & kind & "01.ENCRYPTED"), {kind & "3-1"})
            Next
            ' Courses 1 and 2 are unlocked and course 3 is not, so each joined list has 5 + 4 = 9
            ' lines, with course 1's first.
            host.SetField("Course1_OKStatus", True)
            host.SetField("Course2_OKStatus", True)
            host.Call("GenerateMasters")
            For Each kind As String In {"S", "M", "E"}
                Dim expected As IEnumerable(Of String) = File.ReadAllLines(DataFile("Inv20201" & kind & "01.ENCRYPTED")).Concat(File.ReadAllLines(DataFile("Inv20202" & kind & "01.ENCRYPTED")))
                Assert.Equal(expected, File.ReadAllLines(DataFile("Inv2020M" & kind & "01.ENCRYPTED")))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub RegisteredListsAndLessonListPagesArePrepared()
        Using host As New PlayerHost()
            UseFolders(host)
            Dim shipped As String = Path.Combine(PlayerHost.InstallFolder, "Support", "Control", "HTML")
            ' The two shipped lesson-list pages are copied in for the calls below to rewrite.
            File.Copy(Path.Combine(shipped, "LLAC0.html"), HtmlFile("LLAC0.html"))
            File.Copy(Path.Combine(shipped, "LLAC1.html"), HtmlFile("LLAC1.html"))
            ' The joined lists are parallel: the names, archive names and sizes of the same three
            ' lessons.
            File.WriteAllLines(DataFile("Inv2020MM01.ENCRYPTED"), {"The User Interface", "Sketching Basics", "Extrude and Revolve"})
            File.WriteAllLines(DataFile("Inv2020ME01.ENCRYPTED"), {"Inv20201001", "Inv20201002", "Inv20201003"})
            File.WriteAllLines(DataFile("Inv2020MS01.ENCRYPTED"), {"10", "20", "30"})
            ' Sketching Basics is in the history, so it is left out of the remaining lessons and
            ' shown in bold in the page.
            File.WriteAllLines(ControlFile("HISTORYAC.txt"), {"Sketching Basics"})
            host.Call("LoadComboBoxes")

            host.Call("LoadLessonComboBoxes")
            ' LessonsAC.txt holds the lessons not in the history, in list order: 3 - 1 = 2 names.
            Assert.Equal({"The User Interface", "Extrude and Revolve"}, File.ReadAllLines(ControlFile("LessonsAC.txt")))
            host.Call("UpdateHTMLFiles")
            ' UpdateHTMLFiles runs first, then LLHTMLAddBold; afterwards LLAC1.html has the
            ' history lesson in bold, while LLAC1Temp.html keeps every name plain.
            host.Call("LLHTMLAddBold")
            Dim page() As String = File.ReadAllLines(HtmlFile("LLAC1.html"))
            Dim temp() As String = File.ReadAllLines(HtmlFile("LLAC1Temp.html"))
            For Each lines() As String In {page, temp}
                Assert.DoesNotContain(lines, Function(line) line.Contains("class=""RedText"""))
                Assert.Contains("    <td><a href=""The User Interface.htm"">&nbsp;&nbsp;&nbsp;&nbsp;The User Interface</a>&nbsp;</td>", lines)
            Next
            Assert.Contains("    <td><a href=""Sketching Basics.htm"">&nbsp;&nbsp;&nbsp;&nbsp;<b>Sketching Basics</b></a>&nbsp;</td>", page)
            Assert.DoesNotContain(temp, Function(line) line.Contains("<b>"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateFilesRebuildsTheMastersAfterARegistration()
        Using host As New PlayerHost()
            UseFolders(host)
            File.WriteAllLines(DataFile("Inv20201M01.ENCRYPTED"), {"Sketching Basics", "Extrude and Revolve"})
            File.WriteAllLines(DataFile("Inv20201S01.ENCRYPTED"), {"20", "30"})
            File.WriteAllLines(DataFile("Inv20201E01.ENCRYPTED"), {"Inv20201002", "Inv20201003"})
            ' Course 2 has a names list but stays locked, so it must not reach the rebuilt
            ' masters.
            File.WriteAllLines(DataFile("Inv20202M01.ENCRYPTED"), {"Assemblies"})
            host.SetField("Course1_OKStatus", True)
            ' OldCourseName is the trial, the course name before this registration.
            host.SetField("OldCourseName", "Trial Version")
            host.Field(Of ComboBox)("HistoryComboBox").Items.Add("No History")
            Dim master As ComboBox = host.Field(Of ComboBox)("MasterComboBox")
            master.Items.AddRange({"The User Interface", "Extrude and Revolve"})
            ' Index 1 is Extrude and Revolve, which is also at index 1 of the rebuilt list;
            ' MasterIndex.txt gets 1.
            master.SelectedIndex = 1

            host.Call("UpdateFiles")
            Assert.Equal({"Sketching Basics", "Extrude and Revolve"}, File.ReadAllLines(DataFile("Inv2020MM01.ENCRYPTED")))
            Assert.Equal({"20", "30"}, File.ReadAllLines(DataFile("Inv2020MS01.ENCRYPTED")))
            Assert.Equal({"Inv20201002", "Inv20201003"}, File.ReadAllLines(DataFile("Inv2020ME01.ENCRYPTED")))
            Assert.Equal({"1"}, File.ReadAllLines(ControlFile("MasterIndex.txt")))
            ' The history is reset to HistoryComboBox's single entry, so LessonsAC.txt lists every
            ' lesson of the new master.
            Assert.Equal({"No History"}, File.ReadAllLines(ControlFile("HISTORYAC.txt")))
            Assert.Equal({"Sketching Basics", "Extrude and Revolve"}, File.ReadAllLines(ControlFile("LessonsAC.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub CourseValuesOfABundleAndOfASingleCourseAreSavedAndReadBack()
        ' Read while the first host exists and reused after it is disposed; codes(n) is the code
        ' of single course n + 1.
        Dim codes() As String
        Using host As New PlayerHost()
            UseFolders(host)
            codes = Enumerable.Range(1, 9).Select(Function(n) host.Field(Of String)("SingleCourseCode" & n)).ToArray()
            ' Bundle 2 stores its own code in the registry, while 1214442.txt gets the codes of
            ' single courses 1 to 3; Course3_OKStatus is set and Course4_OKStatus is not.
            host.SetField("TheCourseName", host.Field(Of String)("BundleName2"))
            host.Call("SaveBRASARORegKey")
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(PlayerHost.RegistryKeyName)
                Assert.Equal(host.Field(Of String)("Bundle2"), key.GetValue("Course"))
            End Using
            Assert.Equal(codes.Take(3), File.ReadAllLines(DataFile("1214442.txt")))
            Assert.True(host.Field(Of Boolean)("Course3_OKStatus"))
            Assert.False(host.Field(Of Boolean)("Course4_OKStatus"))

            ' A single course added on top: its code is appended after the bundle's three.
            host.SetField("TheCourseName", host.Field(Of String)("SingleCourseName5"))
            host.Call("SaveBRASARORegKey")
            Assert.Equal(codes.Take(3).Concat({codes(4)}), File.ReadAllLines(DataFile("1214442.txt")))
        End Using
        ' A code in the list whose course has no value in the registry is dropped when it is read.
        File.AppendAllText(DataFile("1214442.txt"), codes(6) & vbCrLf)
        ' A fresh form in the same folders; the registry values stay, since only this class's
        ' Dispose clears them.
        Using host As New PlayerHost()
            UseFolders(host)
            ' GetBRASARORegKey returns the Course value saved last and fills TheRegistrationKeyN
            ' with the code of course N for the codes it keeps; course 4 was never saved, so its
            ' field stays Nothing, and the file is rewritten without the dropped code.
            Assert.Equal(codes(4), host.Call("GetBRASARORegKey"))
            Assert.Equal(codes(0), host.Field(Of String)("TheRegistrationKey1"))
            Assert.Equal(codes(4), host.Field(Of String)("TheRegistrationKey5"))
            Assert.Null(host.Field(Of String)("TheRegistrationKey4"))
            Assert.Equal(codes.Take(3).Concat({codes(4)}), File.ReadAllLines(DataFile("1214442.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationCompletePageCarriesOutTheRegistrationSteps()
        Using server As New CourseServerRunner(servedPath), host As New PlayerHost()
            UseFolders(host)
            For Each name As String In {"1S01", "1M01", "1E01"}
                ' The server has course 1's three lists, two lines each, for the registration
                ' steps to download.
                server.AddFile("Downloads/Inv2020/Data/Inv2020" & name & ".ENCRYPTED", Bytes(name & "-1", name & "-2"))
            Next
            SetUrl("DownloadsURL", server.ProxyUrl & "Downloads/")
            ' Behind the check: the wizard's fields as entered, the course the key named, and the
            ' page the registration server answers an accepted registration with.
            For n As Integer = 1 To 4
                ' Four six-digit key parts, as the wizard holds them.
                host.Field(Of ComboBox)("ProdKeyComboBox" & n).Text = "111111"
            Next
            host.Field(Of ComboBox)("FirstNameComboBox").Text = "Ann"
            host.Field(Of ComboBox)("LastNameComboBox").Text = "Lee"
            host.Field(Of ComboBox)("EmailAddressComboBox").Text = "ann@example.com"
            host.Field(Of ComboBox)("CompanyComboBox").Text = "Acme"
            ' AuthorizationCode as the wizard leaves it; it is saved encoded as the last line of
            ' RegistrationInfo.txt, as the assertion below pins.
            host.SetField("AuthorizationCode", "5")
            Dim course As String = host.Field(Of String)("SingleCourseName1")
            ' PotentialCourseName is the course a passing key named; it becomes the registered
            ' course.
            host.SetField("PotentialCourseName", course)
            host.Field(Of ComboBox)("MasterComboBox").Items.Add("The User Interface")
            File.WriteAllText(ControlFile("Registered.htm"), "<html><head><title>RegistrationComplete</title></head><body></body></html>")

            ' Loading a page with this title starts the registration steps.
            host.Field(Of WebBrowser)("WebBrowser1").Navigate(appPath & "\Support\Control\Registered.htm")
            ' The form's title changing to the course name is the sign that the steps have run.
            Assert.True(host.Pump(Function() host.Form.Text = course))
            Assert.Equal(0, host.Field(Of Integer)("TrialMode"))
            ' The saved lines are the four key parts, the names, the e-mail, the company and the
            ' encoded code, in the same order the refill test writes them.
            Assert.Equal({"111111", "111111", "111111", "111111", "Ann", "Lee", "ann@example.com", "Acme", "2102"}, File.ReadAllLines(ControlFile("RegistrationInfo.txt")))
            Assert.Equal({course}, File.ReadAllLines(DataFile("7342981.ENCRYPTED")))
            Dim code As String = host.Field(Of String)("SingleCourseCode1")
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(PlayerHost.RegistryKeyName)
                Assert.Equal(code, key.GetValue("Course"))
            End Using
            Assert.Equal({code}, File.ReadAllLines(DataFile("1214442.txt")))
            ' The master names list is rebuilt from the downloaded course 1 list, and
            ' LessonsAC.txt gets all of it.
            Assert.Equal({"1M01-1", "1M01-2"}, File.ReadAllLines(DataFile("Inv2020MM01.ENCRYPTED")))
            Assert.Equal({"1M01-1", "1M01-2"}, File.ReadAllLines(ControlFile("LessonsAC.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub PostReviewShowsAfterAConclusionLessonAndOpensTheOfflinePage()
        PlayerHost.Install(appPath)
        ' Written after Install, so it replaces the shipped file: lesson 0 is a conclusion lesson
        ' and lesson 1 is not.
        File.WriteAllLines(ControlFile("MasterTrialAC.txt"), {"Conclusion", "Sketching Basics", "Tour End"})
        Using host As New PlayerHost()
            host.Start()
            Dim postReview As PictureBox = host.Field(Of PictureBox)("PostReviewPictureBox")
            Assert.True(postReview.Visible)
            ' The selection and TheMasterIndex are both set to 1 before LoadMovie.
            host.Field(Of ComboBox)("MasterComboBox").SelectedIndex = 1
            host.SetField("TheMasterIndex", 1)
            host.Call("LoadMovie")
            Assert.False(postReview.Visible)

            ' Offline (the start could not reach the server), the review opens the offline page, and the trial keeps it.
            Assert.False(host.Field(Of Boolean)("WorkOnline"))
            Assert.Equal(1, host.Field(Of Integer)("TrialMode"))
            Click(host, "PostReviewPictureBox_Click")
            Dim browser As WebBrowser = host.Field(Of WebBrowser)("WebBrowser1")
            ' Waits for a page titled Blank, then pumps 500 ms more before checking that the
            ' browser is on Offline.htm.
            Assert.True(host.Pump(Function() browser.Document IsNot Nothing AndAlso browser.Document.Title = "Blank"))
            host.Pump(Function() False, 500)
            Assert.EndsWith("Offline.htm", browser.Url.AbsolutePath)
        End Using
    End Sub

    <Fact>
    Public Sub ProdKeyOKRejectsAMalformedKeyWithItsMessage()
        Using host As New PlayerHost()
            ' No Start: the fields ProdKeyOK reads are set directly.
            host.SetField("WorkOnline", False)
            host.SetField("TheCourseName", "Trial Version")
            Dim keyLabel As Label = host.Field(Of Label)("ValidKeyLabel")
            ' Five digits, where a key has 24.
            host.Field(Of ComboBox)("ProdKeyComboBox1").Text = "12345"
            ' In trial mode a key of the wrong length is refused without a message.
            Assert.False(CBool(host.Call("ProdKeyOK")))
            ' The label keeps its initial text: nothing was written to it.
            Assert.Equal("Product Key Validation Text", keyLabel.Text)
            host.SetField("TrialMode", 0)
            Assert.False(CBool(host.Call("ProdKeyOK")))
            Assert.Equal("This is not a valid key!", keyLabel.Text)
            Assert.Equal(Color.Red, keyLabel.ForeColor)
            ' A key of the right length whose digits name no course is refused with the message too.
            host.SetField("TrialMode", 1)
            ' Cleared, so the assertion below shows the label was written again.
            keyLabel.Text = ""
            host.Field(Of ComboBox)("ProdKeyComboBox1").Text = BadKey
            Assert.False(CBool(host.Call("ProdKeyOK")))
            Assert.Equal("This is not a valid key!", keyLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GetCourseKeyCodeNamesTheCodeOfABundleOfASingleCourseAndOfTheTrial()
        Using host As New PlayerHost()
            ' For a bundle, GetCourseKeyCode returns the bundle's code and leaves SingleCourseCode
            ' empty.
            host.SetField("TheCourseName", host.Field(Of String)("BundleName3"))
            Assert.Equal(host.Field(Of String)("Bundle3"), host.Call("GetCourseKeyCode"))
            Assert.Equal("", host.Field(Of String)("SingleCourseCode"))

            ' For a single course, it returns that course's code and also stores it in
            ' SingleCourseCode.
            host.SetField("TheCourseName", host.Field(Of String)("SingleCourseName9"))
            Assert.Equal(host.Field(Of String)("SingleCourseCode9"), host.Call("GetCourseKeyCode"))
            Assert.Equal(host.Field(Of String)("SingleCourseCode9"), host.Field(Of String)("SingleCourseCode"))

            ' An unknown name is replaced by "Trial Version", and asking again gives the same
            ' trial code.
            host.SetField("TheCourseName", "Inventor 2020: No Such Course")
            Dim trialCode As String = CStr(host.Call("GetCourseKeyCode"))
            Assert.Equal("Trial Version", host.Field(Of String)("TheCourseName"))
            Assert.Equal(trialCode, host.Call("GetCourseKeyCode"))
            ' The trial code differs from all nine single-course codes and all six bundle codes.
            For n As Integer = 1 To 9
                Assert.NotEqual(host.Field(Of String)("SingleCourseCode" & n), trialCode)
                If n <= 6 Then Assert.NotEqual(host.Field(Of String)("Bundle" & n), trialCode)
            Next
        End Using
    End Sub

End Class
