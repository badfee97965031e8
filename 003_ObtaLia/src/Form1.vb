' Installs a course's encrypted lesson files and HTML pages into the folders named in the course
' player's per-user registry entry. It either copies them from a drive that holds a marker file or
' fetches them over HTTP. Form1_Load reads the paths and fills hidden combo boxes with parallel
' lists of lesson names, file names and expected sizes, then starts the copy path through Timer3
' or the download chain through DownloadProcess. In the chain, DownloadProcess picks the next step
' from shared counters and each step calls it again, while timers 1, 2, 4 and 5 resume the work
' once lesson progress reaches 100 percent. A lesson file is kept only when its byte length
' matches its listed size, and small downloads are searched for a "Page Not Found" page. A trial
' install closes the window when it finishes, and closing ends every copy of the process started
' at or after this one.
Imports System.IO
Imports Microsoft.Win32
Imports System.Net
Imports System.Timers
Imports System.Threading

Public Class Form1


    ''' <summary>
    ''' CADSoftware and Release build the registry key path and, joined with the bundle and course
    ''' names, the full course names that LoadComboBoxes compares with the name read from disk.
    ''' </summary>
    Dim CADSoftware As String = "Inventor"
    ''' <summary>
    ''' CADAbbreviated prefixes every lesson data file name below and forms part of the server
    ''' folder used by DownloadFile, DownloadCourseHTMLFile and DownloadMasterFile.
    ''' </summary>
    Dim CADAbbreviated As String = "Inv2020"
    Dim Release As String = "2020"

    ''' <summary>
    ''' Sets how many introduction files and LLAC pages are fetched, and divides the progress
    ''' widths; Timer4 lowers it by one per tick, so any later progress math sees the reduced value.
    ''' </summary>
    Dim NumberCourses As Integer = 9
    ''' <summary>
    ''' When MasterLesson equals this value in Timer1 and NumberCourses is not 1, Timer1 hands the
    ''' work to Timer4, which fetches instruction files.
    ''' </summary>
    Dim NumberTrialLessons As Integer = 17
    Dim Course1Name As String = "Solid Modeling"
    Dim Course2Name As String = "Assemblies and Advanced Concepts"
    Dim Course3Name As String = "2D Drafting and Customization"
    Dim Course4Name As String = "Sheet Metal Design"
    Dim Course5Name As String = "Tube and Pipe Routed Systems"
    Dim Course6Name As String = "Inventor Studio Made Simple"
    Dim Course7Name As String = "iLogic Made Simple"
    Dim Course8Name As String = "FEA Made Simple"
    Dim Course9Name As String = "Dynamic Simulation Made Simple"
    Dim Course10Name As String = ""
    Dim Course11Name As String = ""
    Dim Course12Name As String = ""
    Dim Course13Name As String = ""
    Dim Course14Name As String = ""
    Dim Course15Name As String = ""

    ''' <summary>
    ''' Bundle full names are compared in LoadComboBoxes: Bundle1 loads the lists for courses 1 and
    ''' 2, Bundle2 for 1 to 3, Bundle3 for 1 to 4, Bundle4 for 1 to 5, Bundle5 for 1 to 7 and
    ''' Bundle6 for 1 to 9.
    ''' </summary>
    Dim Bundle1 As String = "Advanced Bundle"
    Dim Bundle2 As String = "Expert Bundle"
    Dim Bundle3 As String = "Deluxe Bundle"
    Dim Bundle4 As String = "Premium Bundle"
    Dim Bundle5 As String = "Productivity Bundle"
    Dim Bundle6 As String = "Ultimate Bundle"

    ''' <summary>
    ''' CDInstalled looks for this marker under Support\Data on each drive letter; finding it
    ''' chooses copying over downloading.
    ''' </summary>
    Dim CDCheckFile As String = CADAbbreviated & "1001" & ".ENCRYPTED"

    ''' <summary>
    ''' Per-course lesson list names: courses 1 to 9 use the digit and courses 10 to 15 use A to F,
    ''' the same mapping Timer4 uses for instruction file names.
    ''' </summary>
    Dim MasterTextFile1 As String = CADAbbreviated & "1M01" & ".ENCRYPTED"
    Dim MasterTextFile2 As String = CADAbbreviated & "2M01" & ".ENCRYPTED"
    Dim MasterTextFile3 As String = CADAbbreviated & "3M01" & ".ENCRYPTED"
    Dim MasterTextFile4 As String = CADAbbreviated & "4M01" & ".ENCRYPTED"
    Dim MasterTextFile5 As String = CADAbbreviated & "5M01" & ".ENCRYPTED"
    Dim MasterTextFile6 As String = CADAbbreviated & "6M01" & ".ENCRYPTED"
    Dim MasterTextFile7 As String = CADAbbreviated & "7M01" & ".ENCRYPTED"
    Dim MasterTextFile8 As String = CADAbbreviated & "8M01" & ".ENCRYPTED"
    Dim MasterTextFile9 As String = CADAbbreviated & "9M01" & ".ENCRYPTED"
    Dim MasterTextFile10 As String = CADAbbreviated & "AM01" & ".ENCRYPTED"
    Dim MasterTextFile11 As String = CADAbbreviated & "BM01" & ".ENCRYPTED"
    Dim MasterTextFile12 As String = CADAbbreviated & "CM01" & ".ENCRYPTED"
    Dim MasterTextFile13 As String = CADAbbreviated & "DM01" & ".ENCRYPTED"
    Dim MasterTextFile14 As String = CADAbbreviated & "EM01" & ".ENCRYPTED"
    Dim MasterTextFile15 As String = CADAbbreviated & "FM01" & ".ENCRYPTED"
    ''' <summary>
    ''' This list holds HTML page names, one per line. SuperMasterCount takes its line count once
    ''' LoadComboBoxes loads it and stays 0 if the file is absent.
    ''' </summary>
    Dim SuperMasterTextFile As String = CADAbbreviated & "SM01" & ".ENCRYPTED"
    Dim SuperMasterCount As Integer = 0

    ''' <summary>
    ''' Filled in Form1_Load. DataPath lies under the common application data folder, and
    ''' ControlPath and HTMLPath lie under the application folder.
    ''' </summary>
    Dim AppPath As String = ""
    Dim CommonAppPath As String = ""
    Dim ControlPath As String = ""
    Dim HTMLPath As String = ""
    Dim DataPath As String = ""

    ''' <summary>
    ''' Progress counters shared by the download chain: CourseCounter for introduction files,
    ''' HTMLCourseCounter for LLAC pages and HTMLMasterLessons for HTML lesson pages. Each step
    ''' raises its counter before calling DownloadProcess again, which compares the counters with
    ''' NumberCourses or SuperMasterCount to choose the next step.
    ''' </summary>
    Dim CourseCounter As Integer = 0
    Dim HTMLCourseCounter As Integer = 0
    Dim LessonCounter As Integer = 1
    ''' <summary>
    ''' MasterCount is the lesson count taken in Form1_Load. MasterLesson is the current index into
    ''' the parallel MasterComboBox, NewComboBox and FileSizeComboBox lists.
    ''' </summary>
    Dim MasterCount As Integer = 0
    Dim MasterLesson As Integer = 0
    Dim HTMLMasterLessons As Integer = 0
    ''' <summary>
    ''' Stays 1 unless LoadComboBoxes finds the full-version marker file. While it is 1, the
    ''' finishing paths close the window instead of waiting for the user.
    ''' </summary>
    Dim TrialVersion As Integer = 1

    Dim CourseName As String = "Trial Course"

    ''' <summary>
    ''' One WebClient serves all downloads. Each download sets the protocol and proxy, then makes a
    ''' blocking DownloadFile call on the UI thread.
    ''' </summary>
    Dim WithEvents wc As New WebClient()
    ''' <summary>
    ''' Holds a drive root such as "E:" chosen by CDInstalled; the copy methods join it with the
    ''' \Support\... folder paths.
    ''' </summary>
    Dim CDDrive As String = ""

    ' Bundle Names
    Dim TheBundle1 As String = CADSoftware & " " & Release & ": " & Bundle1
    Dim TheBundle2 As String = CADSoftware & " " & Release & ": " & Bundle2
    Dim TheBundle3 As String = CADSoftware & " " & Release & ": " & Bundle3
    Dim TheBundle4 As String = CADSoftware & " " & Release & ": " & Bundle4
    Dim TheBundle5 As String = CADSoftware & " " & Release & ": " & Bundle5
    Dim TheBundle6 As String = CADSoftware & " " & Release & ": " & Bundle6

    ' Course Names
    Dim Course1Name1 As String = CADSoftware & " " & Release & " - " & Course1Name
    ''' <summary>
    ''' Course1Name1, above, joins its parts with " - " while the others use ": ", so the course
    ''' name file must use that exact form for course 1 to match.
    ''' </summary>
    Dim Course2Name2 As String = CADSoftware & " " & Release & ": " & Course2Name
    Dim Course3Name3 As String = CADSoftware & " " & Release & ": " & Course3Name
    Dim Course4Name4 As String = CADSoftware & " " & Release & ": " & Course4Name
    Dim Course5Name5 As String = CADSoftware & " " & Release & ": " & Course5Name
    Dim Course6Name6 As String = CADSoftware & " " & Release & ": " & Course6Name
    Dim Course7Name7 As String = CADSoftware & " " & Release & ": " & Course7Name
    Dim Course8Name8 As String = CADSoftware & " " & Release & ": " & Course8Name
    Dim Course9Name9 As String = CADSoftware & " " & Release & ": " & Course9Name
    Dim Course10Name10 As String = CADSoftware & " " & Release & ": " & Course10Name
    Dim Course11Name11 As String = CADSoftware & " " & Release & ": " & Course11Name
    Dim Course12Name12 As String = CADSoftware & " " & Release & ": " & Course12Name
    Dim Course13Name13 As String = CADSoftware & " " & Release & ": " & Course13Name
    Dim Course14Name14 As String = CADSoftware & " " & Release & ": " & Course14Name
    Dim Course15Name15 As String = CADSoftware & " " & Release & ": " & Course15Name

    Dim TheFileName As String = ""


    ''' <summary>
    ''' Runs once at start: it refuses a second copy, resolves the folders, loads the lists, then
    ''' starts either the copy path or the download path. The order matters because LoadComboBoxes
    ''' reads from DataPath and ControlPath, and MasterCount must be set before LessonsAreDownloaded
    ''' runs inside DownloadProcess.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Dim DuplicateProgramRunning As String = "Only one instance of the Download Manager" & vbCrLf &
                                        "can be open." & vbCrLf &
                                        " " & vbCrLf &
                                        "Close the Download Manager in the task bar" & vbCrLf &
                                        "on the bottom of your monitor" & vbCrLf &
                                        "and then re-open the course."

        ' Program closes if program is already running
        If Process.GetProcessesByName("ObtaLia").Length > 1 Then
            ' The process list includes this process, so a length above 1 means another copy is
            ' already running.
            MessageBox.Show(DuplicateProgramRunning, "The Downlaod Manager is already open.")
            Application.Exit()
            Exit Sub
        End If

        FileDownloadNameLabel.Text = "Bold lessons have been downloaded."
        Me.Height = 185

        ' If the registry key or value is missing, the returned path is empty and the folders
        ' below start with \Support\, which is relative to the root of the current drive.
        AppPath = GetAppPath()
        CommonAppPath = GetCommonAppPath()
        DataPath = CommonAppPath & "\Support\Data\"
        ControlPath = AppPath & "\Support\Control\"
        HTMLPath = ControlPath & "HTML\"

        LoadComboBoxes()
        ' Read after LoadComboBoxes has filled the list; LessonsAreDownloaded and Timer1 compare
        ' MasterLesson with this value.
        MasterCount = MasterComboBox.Items.Count
        MasterLesson = 0
        ' CDInstalled also records CDDrive, which CopyFromCD and CopyHTMLFromCD need.
        If CDInstalled() Then
            CopyProcess()  'copies lessons from CD
        Else
            DownloadProcess() 'downloads lessons from the internet
        End If
    End Sub


    ''' <summary>
    ''' Timer3's tick runs only after Form1_Load returns, so the label set here is on screen before
    ''' the copy loop blocks the UI thread.
    ''' </summary>
    Private Sub CopyProcess()

        Label1.Text = "Installing lessons from the USB."
        Timer3.Enabled = True
    End Sub

    ''' <summary>
    ''' Chooses the next download step from shared counters, in this order: missing or wrong-size
    ''' lessons, LLAC course pages, HTML lesson pages, then completion. Each step ends by calling
    ''' DownloadProcess again, so the chain nests until a pass makes no further call. After the
    ''' chosen branch returns, one more introduction file is fetched while CourseCounter is below
    ''' NumberCourses.
    ''' </summary>
    Private Sub DownloadProcess()

        ' LessonsAreDownloaded also moves MasterLesson past lessons that are already valid, so
        ' DownloadFiles starts at the first missing or wrong-size one.
        If LessonsAreDownloaded() = False Then  ' if lessons are not installed, then start downloading the original lessons.
            DownloadFiles()

        ElseIf HTMLCourseCounter < NumberCourses Then
            DownloadCourseHTML()  'downloads final HTML files for the course

        ElseIf HTMLMasterLessons < SuperMasterCount Then  'downloads final HTML files for the lessons
            DownloadLessonHTML()

        Else  ' when the lessons are installed
            DownloadComplete()
        End If

        If CourseCounter < NumberCourses Then
            DownloadIntroductions()
        End If

    End Sub

    ''' <summary>
    ''' Fills the bar to the panel width minus 2 pixels, the same inner width the other progress
    ''' code uses.
    ''' </summary>
    Private Sub DownloadComplete()
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2

        CompleteLabel.Text = "100% Complete"
        GrowBarPanel.Width = WidthOfProgressArea
        DownloadingLabel.Text = "Finished"
        Label1.Text = "The lessons have been installed.  Please close this window."
        Label1.Refresh()
        ' Trial installs close here; full installs leave the window open for the user.
        If TrialVersion = 1 Then Me.Close()

    End Sub

    ''' <summary>
    ''' Fetches every HTML lesson page from HTMLMasterLessons to the end of SuperMasterComboBox in
    ''' one loop, skipping pages already in HTMLPath, then hands control back to DownloadProcess.
    ''' </summary>
    Private Sub DownloadLessonHTML()

        Dim HTMLFile As String = ""
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2
        Dim i As Integer = 0

        DownloadingLabel.Text = "Downloading Final Files."
        CompleteLabel.Text = "Downloading"
        Me.Refresh()

        i = HTMLMasterLessons
        ' Each missing page is requested once, and the index advances whether or not it arrived.
        Do While i < SuperMasterCount

            ' Selecting the index makes SuperMasterComboBox.Text the page name, which is also the
            ' label text that DownloadCourseHTMLFile shows.
            If HTMLMasterLessons < SuperMasterCount Then SuperMasterComboBox.SelectedIndex = HTMLMasterLessons
            HTMLFile = SuperMasterComboBox.Text & ".htm"

            If File.Exists(HTMLPath & HTMLFile) Then
                HTMLMasterLessons = HTMLMasterLessons + 1
                i = HTMLMasterLessons
            Else
                ' DownloadCourseHTMLFile deletes a "Page Not Found" reply, so a page that fails
                ' leaves no file behind and is requested again on the next run.
                DownloadCourseHTMLFile(HTMLFile)
                HTMLMasterLessons = HTMLMasterLessons + 1
                i = HTMLMasterLessons
            End If
        Loop

        ' The bounds check is needed because HTMLMasterLessons can equal or exceed MasterCount
        ' here, and an out-of-range SelectedIndex throws.
        If HTMLMasterLessons < MasterCount Then MasterComboBox.SelectedIndex = HTMLMasterLessons

        ' Progress here is scaled by CourseCounter, not by the page index.
        GrowBarPanel.Width = (WidthOfProgressArea / NumberCourses) * CourseCounter
        DownloadingLabel.Refresh()
        CompleteLabel.Refresh()
        ProgressPanel.Refresh()
        GrowBarPanel.Refresh()
        FileDownloadNameLabel.Refresh()
        Label1.Refresh()
        ' After the loop HTMLMasterLessons equals SuperMasterCount, and this step puts it one
        ' above: 40 pages end at 41. DownloadProcess then no longer picks this branch.
        HTMLMasterLessons = HTMLMasterLessons + 1
        DownloadProcess()

    End Sub


    ''' <summary>
    ''' Refreshes one LLAC page per call, numbered by HTMLCourseCounter after the increment, so a
    ''' counter of 2 becomes 3 and handles LLAC3.html. An existing page is first renamed to
    ''' temp.html, so DownloadCourseHTMLFile can put it back if the new copy fails or is a "Page Not
    ''' Found" page.
    ''' </summary>
    Private Sub DownloadCourseHTML()
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2

        DownloadingLabel.Text = "Updating Supporting files."
        CompleteLabel.Text = "Downloading"
        Me.Refresh()

        HTMLCourseCounter = HTMLCourseCounter + 1

        If File.Exists(HTMLPath & "LLAC" & HTMLCourseCounter.ToString & ".html") Then
            Try
                ' Errors in the backup step are ignored. If the rename fails, the page still
                ' exists and the download below is skipped.
                If File.Exists(HTMLPath & "temp.html") Then File.Delete(HTMLPath & "temp.html")
                File.SetAttributes(HTMLPath & "LLAC" & HTMLCourseCounter.ToString & ".html", FileAttributes.Normal)
                My.Computer.FileSystem.RenameFile(HTMLPath & "LLAC" & HTMLCourseCounter.ToString & ".html", "temp.html")

            Catch ex As Exception
            End Try

        End If

        ' Reached with no page present, either because none existed or because the backup rename
        ' succeeded.
        If Not File.Exists(HTMLPath & "LLAC" & HTMLCourseCounter.ToString & ".html") Then
            DownloadCourseHTMLFile("LLAC" & HTMLCourseCounter.ToString & ".html")
        End If

        If FileRedirected(HTMLPath & "LLAC" & HTMLCourseCounter.ToString & ".html") Then

            If File.Exists(HTMLPath & "temp.html") = True And File.Exists(HTMLPath & "LLAC" & HTMLCourseCounter.ToString & ".html") = True Then
                My.Computer.FileSystem.RenameFile(HTMLPath & "temp.html", "LLAC" & HTMLCourseCounter.ToString & ".html")
            End If

        Else

            ' The fresh page is kept, so the backup is discarded.
            If File.Exists(HTMLPath & "temp.html") = True Then File.Delete(HTMLPath & "temp.html")
        End If

        ' With a 300-pixel panel the inner width is 298; for 9 courses and counter 3 the bar is
        ' 298 / 9 * 3 = 99.3, stored as 99.
        GrowBarPanel.Width = (WidthOfProgressArea / NumberCourses) * HTMLCourseCounter
        DownloadingLabel.Refresh()
        CompleteLabel.Refresh()
        ProgressPanel.Refresh()
        GrowBarPanel.Refresh()
        FileDownloadNameLabel.Refresh()
        Label1.Refresh()

        DownloadProcess()

    End Sub

    ''' <summary>
    ''' Decides whether a downloaded file is a server error page rather than the requested content.
    ''' Only files under 20,000 bytes are read: their non-empty lines go into the hidden
    ''' LoadingComboBox and are searched from the last line upward for "Page Not Found". A missing
    ''' file counts as size 0 and returns False, as does any file of 20,000 bytes or more.
    ''' </summary>
    Private Function FileRedirected(ByVal TheDownloadFile As String) As Boolean

        Dim Redirected As Boolean = False 'assumes the right file was downloaded.
        Dim LineCounter As Integer = 0
        Dim TheFileSize As String = ""

        If File.Exists(TheDownloadFile) = True Then
            TheFileSize = GetFileSize(TheDownloadFile)
        Else
            TheFileSize = 0
        End If

        ' Example: a 15,000-byte reply with the phrase on any line returns True, and a 25,000-byte
        ' reply is never read.
        If CDbl(TheFileSize) < 20000 Then ' if the file is smaller than 20,000 bytes, it checks to see if the right file was downloaded.
            LoadingComboBox.Items.Clear()
            If File.Exists(TheDownloadFile) = True Then
                LoadComboBox(LoadingComboBox, TheDownloadFile)
                LineCounter = LoadingComboBox.Items.Count
                ' Setting the counter to zero ends the scan at the first match found from the end.
                Do While LineCounter <> 0 ' loading the combomboxes
                    LineCounter = LineCounter - 1
                    LoadingComboBox.SelectedIndex = LineCounter
                    If LoadingComboBox.Text.Contains("Page Not Found") Then
                        Redirected = True ' if the page is not found, the file redirects to a page and file redirection will download a html page instead of the file.
                        LineCounter = 0
                    End If
                Loop
            End If

            ' Cleared again so the next call, and other code sharing this combo box, starts from
            ' an empty list.
            LoadingComboBox.Items.Clear()

        End If

        Return Redirected

    End Function


    ''' <summary>
    ''' Fetches one course introduction data file per call. The name is CADAbbreviated, the course
    ''' number after the increment, then "000", so CourseCounter 3 gives CADAbbreviated followed by
    ''' 3000.
    ''' </summary>
    Private Sub DownloadIntroductions()

        Dim CoursePassword As String = ""
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2

        DownloadingLabel.Text = "Downloading: Instructions"
        CompleteLabel.Text = "Downloading"
        Me.Refresh()

        CourseCounter = CourseCounter + 1
        CoursePassword = CADAbbreviated & CourseCounter.ToString & "000"

        ' An existing introduction file is kept. DownloadMasterFile replaces a file only when a
        ' real download arrives.
        If Not File.Exists(DataPath & CoursePassword & ".ENCRYPTED") Then
            DownloadMasterFile(CoursePassword)
        End If

        GrowBarPanel.Width = (WidthOfProgressArea / NumberCourses) * CourseCounter
        DownloadingLabel.Refresh()
        CompleteLabel.Refresh()
        ProgressPanel.Refresh()
        GrowBarPanel.Refresh()
        FileDownloadNameLabel.Refresh()
        Label1.Refresh()

        DownloadProcess()

    End Sub

    ''' <summary>
    ''' Runs the follow-up check that is armed when lesson progress reaches 100 percent, or by
    ''' Timer4 and Timer5. Each tick stops the timer and passes work on: Timer2 for lessons, Timer4
    ''' for instruction files, Timer5 for HTML pages. When nothing is left, it shows completion.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        Timer1.Enabled = False 'stops timer from running and starting the entire process again

        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2

        ' This arms Timer2 without returning, so the checks below can arm another timer in the
        ' same tick.
        If LessonsAreDownloaded() = False Then
            Timer2.Enabled = True
        End If

        ' A MasterLesson equal to NumberTrialLessons sends the tick to Timer4, which fetches one
        ' instruction file per tick and lowers NumberCourses until it reaches 1.
        If NumberCourses <> 1 And MasterLesson = NumberTrialLessons Then
            Timer4.Enabled = True
            Exit Sub
        End If

        If MasterLesson < MasterCount Then
            If LessonsAreDownloaded() = False Then
                Timer2.Enabled = True
                Exit Sub
            End If
        Else
            ' HTMLFilesAreDownloaded leaves the first missing page selected in
            ' SuperMasterComboBox, and Timer5 then fetches that page.
            If HTMLFilesAreDownloaded() = False Then
                Timer5.Enabled = True
                Exit Sub
            End If

            CompleteLabel.Text = "100% Complete"
            GrowBarPanel.Width = WidthOfProgressArea
            DownloadingLabel.Text = "Finished"
            Label1.Text = "The lessons have been installed.  Please close this window."
            Label1.Refresh()
            If TrialVersion = 1 Then Me.Close()
        End If

        Exit Sub

    End Sub

    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick

        ' Restarting DownloadFiles from a timer tick begins a fresh call chain from the message
        ' loop instead of nesting inside Timer1.
        Timer2.Enabled = False

        DownloadFiles()

    End Sub

    ''' <summary>
    ''' Handles the one lesson at index MasterLesson. MasterComboBox, NewComboBox and
    ''' FileSizeComboBox are parallel lists, where the same index means the same lesson. NewComboBox
    ''' holds the file name without extension, and FileSizeComboBox holds the expected size in bytes
    ''' as text. A file already there advances MasterLesson when its size matches; one of the wrong
    ''' size is deleted without advancing, so the next pass fetches it again. A fetched file
    ''' advances MasterLesson whatever its size, and one of the wrong size is deleted.
    ''' </summary>
    Private Sub DownloadFiles()

        ' Disabled again in case DownloadFiles was called directly while Timer2 was armed.
        Timer2.Enabled = False

        Dim FileSize As String = ""
        ' Captured before the selections below, so it holds the file name that was selected before
        ' this call.
        Dim NewComboBoxText As String = NewComboBox.Text
        Dim PercentComplete As Double = 1.0
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2
        ' This local count shadows the MasterCount field; both are read from MasterComboBox.
        Dim MasterCount As Integer = MasterComboBox.Items.Count

        ' The three lists must stay aligned, and MasterLesson must be below every list's count, or
        ' setting SelectedIndex throws.
        MasterComboBox.SelectedIndex = MasterLesson
        NewComboBox.SelectedIndex = MasterLesson
        FileSizeComboBox.SelectedIndex = MasterLesson

        If File.Exists(DataPath & NewComboBox.Text & ".ENCRYPTED") Then
            FileSize = GetFileSize(DataPath & NewComboBox.Text & ".ENCRYPTED")

            ' Sizes are compared as text, because GetFileSize returns the length as a string:
            ' "1024" matches only "1024".
            If FileSize = FileSizeComboBox.Text Then
                MasterLesson = MasterLesson + 1 ' check to see if the file is the right size
            Else
                Try  ' deletes it if it is not the right size
                    File.SetAttributes(DataPath & NewComboBox.Text & ".ENCRYPTED", FileAttributes.Normal)
                    File.Delete(DataPath & NewComboBox.Text & ".ENCRYPTED")
                Catch ex As Exception
                    ' A file that cannot be deleted closes the form instead of being retried.
                    Me.Close()
                End Try
            End If

        Else

            ' DownloadFile closes the form on any error or on a "Page Not Found" reply.
            DownloadFile(NewComboBox.Text)
            If File.Exists(DataPath & NewComboBox.Text & ".ENCRYPTED") Then
                FileSize = GetFileSize(DataPath & NewComboBox.Text & ".ENCRYPTED")
            Else
                ' The 0 is stored as the text "0", which matches a listed size only if the list
                ' holds 0.
                FileSize = 0
            End If

            If FileSize <> FileSizeComboBox.Text And File.Exists(DataPath & NewComboBox.Text & ".ENCRYPTED") Then ' if the file downloaded is not the right size, the file is deleted
                File.SetAttributes(DataPath & NewComboBox.Text & ".ENCRYPTED", FileAttributes.Normal)
                File.Delete(DataPath & NewComboBox.Text & ".ENCRYPTED")
            End If
            MasterLesson = MasterLesson + 1 ' the next lesson follows whether or not this one arrived at its size.

            ' Example: "1106401" becomes "11064".
            If NewComboBoxText.Length = 7 Then
                NewComboBoxText = NewComboBoxText.Remove(5, 2) ' removes the 01 from the 6 digit lessons to match the "Course Completed" lessons
            End If

        End If

        If MasterLesson <> 0 Then ' if the MasterLesson is not zero, it updates the progress bars and the "Course Completed" label
            ' With 5 of 17 lessons the value is 29.41, rounded to 29; with a 298-pixel inner width
            ' the bar is 298 * 29 / 100 = 86.42, stored as 86.
            PercentComplete = Math.Round(MasterLesson / MasterCount * 100)
            CompleteLabel.Text = PercentComplete.ToString & "% Complete"
            CompleteLabel.Refresh()
            GrowBarPanel.Width = (WidthOfProgressArea * PercentComplete) / 100 ' calulates the percentage by multiplying the with of the progress bar by the percent complete and deviding the answer by 100%
            GrowBarPanel.Refresh()
            ' Math.Round can reach 100 before the last lesson: 399 of 400 is 99.75, which shows
            ' "100% Complete" and arms Timer1.
            If CompleteLabel.Text = "100% Complete" Then Timer1.Enabled = True ' if the percent comples is 100%, then it allows timer1 to turn from false and then run every 10 seconds. This is where the final progress bars are displayed.
        Else
            GrowBarPanel.Width = 1
            CompleteLabel.Text = "0% Complete"
        End If

        DownloadProcess()


    End Sub


    ' Begin Copy from CD process

    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick

        ' The timer is stopped so the copy runs once. LessonsAreDownloaded moves MasterLesson to
        ' the first missing lesson, so CopyFromCD starts there. The HTML check likewise calls
        ' CopyHTMLFromCD only when a page is absent.
        Timer3.Enabled = False
        CompleteLabel.Text = "0% Complete"
        GrowBarPanel.Width = 1
        GrowBarPanel.Refresh()
        DownloadingLabel.Text = "Copying files."
        Label1.Text = "This shouldn't take long."
        Label1.Refresh()

        If LessonsAreDownloaded() = False Then CopyFromCD() ' copies master lessons
        If HTMLFilesAreDownloaded() = False Then CopyHTMLFromCD() ' copies HTML lessons
        ' DownloadComplete closes trial installs, which CopyFromCD may already have done.
        DownloadComplete()

    End Sub


    ''' <summary>
    ''' Fetches one instruction data file and its LLAC page for the course numbered NumberCourses,
    ''' then lowers NumberCourses. Starting from 9, successive ticks fetch courses 9, 8 and so on
    ''' down to 2. After course 2 the count is 1 and the tick shows completion instead of re-arming
    ''' Timer1.
    ''' </summary>
    Private Sub Timer4_Tick(sender As System.Object, e As System.EventArgs) Handles Timer4.Tick

        Timer4.Enabled = False

        Dim CoursePassword As String = ""
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2
        Dim InstructionFile As String = ""

        DownloadingLabel.Text = "Downloading: Instructions"
        CompleteLabel.Text = "Downloading"
        Me.Refresh()

        ' Course numbers 10 to 15 become A to F, matching the MasterTextFile naming; 12 gives C.
        InstructionFile = NumberCourses.ToString
        If NumberCourses > 9 Then
            If NumberCourses = 10 Then InstructionFile = "A"
            If NumberCourses = 11 Then InstructionFile = "B"
            If NumberCourses = 12 Then InstructionFile = "C"
            If NumberCourses = 13 Then InstructionFile = "D"
            If NumberCourses = 14 Then InstructionFile = "E"
            If NumberCourses = 15 Then InstructionFile = "F"
        End If


        CoursePassword = CADAbbreviated & InstructionFile & "000"

        If Not File.Exists(DataPath & CoursePassword & ".ENCRYPTED") Then
            DownloadMasterFile(CoursePassword)
        End If
        If Not File.Exists(HTMLPath & "LLAC" & InstructionFile & ".html") Then
            DownloadHTMLFile("LLAC" & InstructionFile & ".html")
        End If

        ' The bar shows a single course's share: 298 / 9 = 33.1, stored as 33, for a 298-pixel
        ' inner width and 9 courses.
        GrowBarPanel.Width = (WidthOfProgressArea / NumberCourses)
        DownloadingLabel.Refresh()
        CompleteLabel.Refresh()
        ProgressPanel.Refresh()
        GrowBarPanel.Refresh()
        FileDownloadNameLabel.Refresh()
        Label1.Refresh()

        NumberCourses = NumberCourses - 1
        If NumberCourses = 1 Then
            CompleteLabel.Text = "100% Complete"
            GrowBarPanel.Width = WidthOfProgressArea
            DownloadingLabel.Text = "Finished"
            Label1.Text = "The lessons have been installed.  Please close this window."
            Label1.Refresh()
            If TrialVersion = 1 Then Me.Close()
            Exit Sub
        End If

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Fetches the one HTML page that HTMLFilesAreDownloaded left selected, then re-arms Timer1 to
    ''' check again, so pages are fetched one per Timer1 and Timer5 round.
    ''' </summary>
    Private Sub Timer5_Tick(sender As Object, e As EventArgs) Handles Timer5.Tick

        Timer5.Enabled = False 'stops timer from running and starting the entire process again

        Dim HTMLFile As String = ""
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2
        Dim SuperMasterCount As Integer = SuperMasterComboBox.Items.Count
        ' Progress is the selected index over the page count, taken before the download: 40 pages
        ' with index 10 give 0.25.
        Dim PercentComplete As Double = SuperMasterComboBox.SelectedIndex / SuperMasterCount

        DownloadingLabel.Text = "Downloading: HTML files"
        CompleteLabel.Text = "Downloading"
        Me.Refresh()

        HTMLFile = SuperMasterComboBox.Text & ".htm"
        If Not File.Exists(HTMLPath & HTMLFile) Then DownloadHTMLFile(HTMLFile)

        GrowBarPanel.Width = WidthOfProgressArea * PercentComplete
        DownloadingLabel.Refresh()
        CompleteLabel.Refresh()
        ProgressPanel.Refresh()
        GrowBarPanel.Refresh()
        FileDownloadNameLabel.Refresh()
        Label1.Refresh()

        ' A ratio of 1 or more finishes here; otherwise Timer1 runs the check again.
        If PercentComplete >= 1 Then
            CompleteLabel.Text = "100% Complete"
            GrowBarPanel.Width = WidthOfProgressArea
            DownloadingLabel.Text = "Finished"
            Label1.Text = "The lessons have been installed.  Please close this window."
            Label1.Refresh()
            If TrialVersion = 1 Then Me.Close()
            Exit Sub
        End If

        Timer1.Enabled = True

    End Sub


    ''' <summary>
    ''' Checks drive letters A to Z in order and stops at the first whose Support\Data folder holds
    ''' CDCheckFile, storing that letter with a colon in CDDrive. If D: and E: both hold it, D: is
    ''' chosen. If none does, CDDrive keeps its previous value and False is returned.
    ''' </summary>
    Private Function CDInstalled() As Boolean

        Dim IsInstalled As Boolean = False
        If File.Exists("A:\Support\Data\" & CDCheckFile) Then
            CDDrive = "A:"
            IsInstalled = True
        ElseIf File.Exists("B:\Support\Data\" & CDCheckFile) Then
            CDDrive = "B:"
            IsInstalled = True
        ElseIf File.Exists("C:\Support\Data\" & CDCheckFile) Then
            CDDrive = "C:"
            IsInstalled = True
        ElseIf File.Exists("D:\Support\Data\" & CDCheckFile) Then
            CDDrive = "D:"
            IsInstalled = True
        ElseIf File.Exists("E:\Support\Data\" & CDCheckFile) Then
            CDDrive = "E:"
            IsInstalled = True
        ElseIf File.Exists("F:\Support\Data\" & CDCheckFile) Then
            CDDrive = "F:"
            IsInstalled = True
        ElseIf File.Exists("G:\Support\Data\" & CDCheckFile) Then
            CDDrive = "G:"
            IsInstalled = True
        ElseIf File.Exists("H:\Support\Data\" & CDCheckFile) Then
            CDDrive = "H:"
            IsInstalled = True
        ElseIf File.Exists("I:\Support\Data\" & CDCheckFile) Then
            CDDrive = "I:"
            IsInstalled = True
        ElseIf File.Exists("J:\Support\Data\" & CDCheckFile) Then
            CDDrive = "J:"
            IsInstalled = True
        ElseIf File.Exists("K:\Support\Data\" & CDCheckFile) Then
            CDDrive = "K:"
            IsInstalled = True
        ElseIf File.Exists("L:\Support\Data\" & CDCheckFile) Then
            CDDrive = "L:"
            IsInstalled = True
        ElseIf File.Exists("M:\Support\Data\" & CDCheckFile) Then
            CDDrive = "M:"
            IsInstalled = True
        ElseIf File.Exists("N:\Support\Data\" & CDCheckFile) Then
            CDDrive = "N:"
            IsInstalled = True
        ElseIf File.Exists("O:\Support\Data\" & CDCheckFile) Then
            CDDrive = "O:"
            IsInstalled = True
        ElseIf File.Exists("P:\Support\Data\" & CDCheckFile) Then
            CDDrive = "P:"
            IsInstalled = True
        ElseIf File.Exists("Q:\Support\Data\" & CDCheckFile) Then
            CDDrive = "Q:"
            IsInstalled = True
        ElseIf File.Exists("R:\Support\Data\" & CDCheckFile) Then
            CDDrive = "R:"
            IsInstalled = True
        ElseIf File.Exists("S:\Support\Data\" & CDCheckFile) Then
            CDDrive = "S:"
            IsInstalled = True
        ElseIf File.Exists("T:\Support\Data\" & CDCheckFile) Then
            CDDrive = "T:"
            IsInstalled = True
        ElseIf File.Exists("U:\Support\Data\" & CDCheckFile) Then
            CDDrive = "U:"
            IsInstalled = True
        ElseIf File.Exists("V:\Support\Data\" & CDCheckFile) Then
            CDDrive = "V:"
            IsInstalled = True
        ElseIf File.Exists("W:\Support\Data\" & CDCheckFile) Then
            CDDrive = "W:"
            IsInstalled = True
        ElseIf File.Exists("X:\Support\Data\" & CDCheckFile) Then
            CDDrive = "X:"
            IsInstalled = True
        ElseIf File.Exists("Y:\Support\Data\" & CDCheckFile) Then
            CDDrive = "Y:"
            IsInstalled = True
        ElseIf File.Exists("Z:\Support\Data\" & CDCheckFile) Then
            CDDrive = "Z:"
            IsInstalled = True
        End If

        Return IsInstalled
    End Function

    ''' <summary>
    ''' Appends each non-empty line of the text file to the combo box without clearing it first.
    ''' Blank lines are skipped, so parallel lists stay aligned only when their files hold the same
    ''' lessons in the same order. OpenText throws for a missing file, so callers check for the file
    ''' first.
    ''' </summary>
    Private Sub LoadComboBox(ByVal TheComboBox As ComboBox, ByVal file As String)
        Dim line As String = ""
        Dim LineCounter As Integer = 0
        Dim fileReader As System.IO.StreamReader
        fileReader = System.IO.File.OpenText(file)
        While fileReader.Peek() <> -1
            line = fileReader.ReadLine()
            If line <> "" Then TheComboBox.Items.Add(line)
            LineCounter = LineCounter + 1
        End While
        fileReader.Close()
    End Sub


    ''' <summary>
    ''' Reads the AppPath value from the course player's per-user registry key, built from
    ''' CADSoftware and Release. A missing key or an empty value shows a message and returns an
    ''' empty string, which Form1_Load still uses to build folder paths.
    ''' </summary>
    Private Function GetAppPath() As String

        Dim BRASAROPath As RegistryKey
        Dim AppPath As String = ""

        BRASAROPath = Registry.CurrentUser.OpenSubKey("SOFTWARE\\BRASARO Publishing\\" & CADSoftware & "\\Course Player\\" & Release, True)

        If BRASAROPath Is Nothing Then
            MessageBox.Show("Please open the course before running this program.")
        Else
            AppPath = CStr(BRASAROPath.GetValue("AppPath"))
            BRASAROPath.Close()

            If AppPath = "" Then MessageBox.Show("The Application Path was not set.")

        End If

        Return AppPath

    End Function

    ''' <summary>
    ''' Does the same lookup as GetAppPath for the CommonAppPath value, which roots DataPath.
    ''' </summary>
    Private Function GetCommonAppPath() As String


        Dim BRASAROPath As RegistryKey
        Dim CommonAppPath As String = ""

        BRASAROPath = Registry.CurrentUser.OpenSubKey("SOFTWARE\\BRASARO Publishing\\" & CADSoftware & "\\Course Player\\" & Release, True)

        If BRASAROPath Is Nothing Then
            MessageBox.Show("Please open the course before running this program.")
        Else
            CommonAppPath = CStr(BRASAROPath.GetValue("CommonAppPath"))
            BRASAROPath.Close()

            If CommonAppPath = "" Then MessageBox.Show("The Program Application Data folder is not available.")

        End If

        Return CommonAppPath

    End Function

    ''' <summary>
    ''' Fills the hidden lists the rest of the form reads. The full-version marker file decides
    ''' trial or full and, for full installs, supplies the course name from its first line. That
    ''' name then picks which name, file name and size lists load, and which of ComboBox1 to
    ''' ComboBox15 are filled. A missing file is reported in FileDownloadNameLabel and leaves its
    ''' list empty.
    ''' </summary>
    Private Sub LoadComboBoxes()
        Dim LastItemIndex As Integer = 0

        If File.Exists(DataPath & "7342981.ENCRYPTED") Then  ' if this file is found in the common App Data folder, then it is not the trial version.
            LoadComboBox(CourseNameComboBox, DataPath & "7342981.ENCRYPTED")
            TrialVersion = 0
            ' Items.Item(0) throws if the marker file has no non-empty line.
            CourseName = CourseNameComboBox.Items.Item(0)
        Else
            TrialVersion = 1
            CourseName = "Trial Course"
        End If

        Me.Text = "Download Manager for " & CourseName

        ' If the file is absent, SuperMasterCount stays 0 and the HTML lesson step in
        ' DownloadProcess never runs.
        If File.Exists(DataPath & SuperMasterTextFile) Then
            LoadComboBox(SuperMasterComboBox, DataPath & SuperMasterTextFile)
            SuperMasterCount = SuperMasterComboBox.Items.Count
        End If


        If CourseName = "Trial Course" Then ' load the master Course A AutoCAD lesson file for Trial Course
            If File.Exists(ControlPath & "MasterTrialAC.txt") Then
                LoadComboBox(MasterComboBox, ControlPath & "MasterTrialAC.txt")
                MasterComboBox.SelectedIndex = 0
                LastItemIndex = MasterComboBox.Items.Count - 1
                ' The trial list drops its last non-empty line, so a file with 18 such lines keeps
                ' 17. LastItemIndex is kept for the same removal from ComboBox1 below.
                MasterComboBox.Items.RemoveAt(LastItemIndex)
            Else
                FileDownloadNameLabel.Visible = True
                FileDownloadNameLabel.Text = "MasterTrialAC file was not found!"
            End If
        Else ' load the master file for the course
            If File.Exists(DataPath & CADAbbreviated & "MM01.ENCRYPTED") Then
                LoadComboBox(MasterComboBox, DataPath & CADAbbreviated & "MM01.ENCRYPTED")
                ' Selecting index 0 makes Text usable at once; it throws if the file had no
                ' non-empty lines.
                MasterComboBox.SelectedIndex = 0
            Else
                FileDownloadNameLabel.Visible = True
                FileDownloadNameLabel.Text = "Master file was not found!"
            End If
        End If

        If CourseName = "Trial Course" Then ' load the Master Encryption file for the trial course
            If File.Exists(DataPath & "Trial.ENCRYPTED") Then
                LoadComboBox(NewComboBox, DataPath & "Trial.ENCRYPTED")
                NewComboBox.SelectedIndex = 0
            Else
                FileDownloadNameLabel.Visible = True
                FileDownloadNameLabel.Text = "Trial file was not found!"
            End If
        Else  ' load the Master Encryption file
            If File.Exists(DataPath & CADAbbreviated & "ME01.ENCRYPTED") Then
                LoadComboBox(NewComboBox, DataPath & CADAbbreviated & "ME01.ENCRYPTED")
                NewComboBox.SelectedIndex = 0
            Else
                FileDownloadNameLabel.Visible = True
                FileDownloadNameLabel.Text = "Master Encryption file was not found!"
            End If
        End If

        If CourseName = "Trial Course" Then  ' load Master File Size for Trial Course
            If File.Exists(DataPath & CADAbbreviated & "TS01.ENCRYPTED") Then
                LoadComboBox(FileSizeComboBox, DataPath & CADAbbreviated & "TS01.ENCRYPTED")
                FileSizeComboBox.SelectedIndex = 0
            Else
                FileDownloadNameLabel.Visible = True
                FileDownloadNameLabel.Text = "File Size file not found."
            End If
        Else  ' Load the file size combobox for the Course
            If File.Exists(DataPath & CADAbbreviated & "MS01.ENCRYPTED") Then
                LoadComboBox(FileSizeComboBox, DataPath & CADAbbreviated & "MS01.ENCRYPTED")
                FileSizeComboBox.SelectedIndex = 0
            Else
                FileDownloadNameLabel.Visible = True
                FileDownloadNameLabel.Text = "File Size file not found."
            End If
        End If


        ' Each block below loads one course's lesson list when the course name is that course or a
        ' bundle that includes it; the spread of courses per bundle is noted at Bundle1.
        If CourseName = "Trial Course" Or _
            CourseName = Course1Name1 Or _
            CourseName = TheBundle1 Or _
            CourseName = TheBundle2 Or _
            CourseName = TheBundle3 Or _
            CourseName = TheBundle4 Or _
            CourseName = TheBundle5 Or _
            CourseName = TheBundle6 Then
            If TrialVersion = 1 Then
                If File.Exists(ControlPath & "MasterTrialAC.txt") Then
                    LoadComboBox(ComboBox1, ControlPath & "MasterTrialAC.txt")
                    TabLabel1.Text = "Trial Course"
                    TabLabel1.Visible = True
                    TabLabel1.BackColor = Color.LawnGreen
                    ' ComboBox1 was loaded from the same file as the trial master list, so
                    ' LastItemIndex removes its last line here as well.
                    ComboBox1.Items.RemoveAt(LastItemIndex)
                Else
                    FileDownloadNameLabel.Visible = True
                    FileDownloadNameLabel.Text = "MasterTrialAC file was not found!"
                End If
            Else
                ' Full installs load the course 1 list from DataPath instead of the trial list in
                ' ControlPath.
                If File.Exists(DataPath & MasterTextFile1) Then
                    LoadComboBox(ComboBox1, DataPath & MasterTextFile1)
                End If
            End If
        End If

        If CourseName = Course2Name2 Or _
            CourseName = TheBundle1 Or _
            CourseName = TheBundle2 Or _
            CourseName = TheBundle3 Or _
            CourseName = TheBundle4 Or _
            CourseName = TheBundle5 Or _
            CourseName = TheBundle6 Then
            If File.Exists(DataPath & MasterTextFile2) Then
                LoadComboBox(ComboBox2, DataPath & MasterTextFile2)
            End If
        End If

        If CourseName = Course3Name3 Or _
            CourseName = TheBundle2 Or _
            CourseName = TheBundle3 Or _
            CourseName = TheBundle4 Or _
            CourseName = TheBundle5 Or _
            CourseName = TheBundle6 Then
            If File.Exists(DataPath & MasterTextFile3) Then
                LoadComboBox(ComboBox3, DataPath & MasterTextFile3)
            End If
        End If

        If CourseName = Course4Name4 Or _
            CourseName = TheBundle3 Or _
            CourseName = TheBundle4 Or _
            CourseName = TheBundle5 Or _
            CourseName = TheBundle6 Then
            If File.Exists(DataPath & MasterTextFile4) Then
                LoadComboBox(ComboBox4, DataPath & MasterTextFile4)
            End If
        End If

        If CourseName = Course5Name5 Or _
          CourseName = TheBundle4 Or _
          CourseName = TheBundle5 Or _
          CourseName = TheBundle6 Then
            If File.Exists(DataPath & MasterTextFile5) Then
                LoadComboBox(ComboBox5, DataPath & MasterTextFile5)
            End If
        End If

        If CourseName = Course6Name6 Or _
            CourseName = TheBundle5 Or _
            CourseName = TheBundle6 Then
            If File.Exists(DataPath & MasterTextFile6) Then
                LoadComboBox(ComboBox6, DataPath & MasterTextFile6)
            End If
        End If
        If CourseName = Course7Name7 Or _
            CourseName = TheBundle5 Or _
            CourseName = TheBundle6 Then
            If File.Exists(DataPath & MasterTextFile7) Then
                LoadComboBox(ComboBox7, DataPath & MasterTextFile7)
            End If
        End If
        If CourseName = Course8Name8 Or _
            CourseName = TheBundle6 Then
            If File.Exists(DataPath & MasterTextFile8) Then
                LoadComboBox(ComboBox8, DataPath & MasterTextFile8)
            End If
        End If
        If CourseName = Course9Name9 Or _
            CourseName = TheBundle6 Then
            If File.Exists(DataPath & MasterTextFile9) Then
                LoadComboBox(ComboBox9, DataPath & MasterTextFile9)
            End If
        End If
        If CourseName = Course10Name10 Then
            If File.Exists(DataPath & MasterTextFile10) Then
                LoadComboBox(ComboBox10, DataPath & MasterTextFile10)
            End If
        End If
        If CourseName = Course11Name11 Then
            If File.Exists(DataPath & MasterTextFile11) Then
                LoadComboBox(ComboBox11, DataPath & MasterTextFile11)
            End If
        End If
        If CourseName = Course12Name12 Then
            If File.Exists(DataPath & MasterTextFile12) Then
                LoadComboBox(ComboBox12, DataPath & MasterTextFile12)
            End If
        End If
        If CourseName = Course13Name13 Then
            If File.Exists(DataPath & MasterTextFile13) Then
                LoadComboBox(ComboBox13, DataPath & MasterTextFile13)
            End If
        End If
        If CourseName = Course14Name14 Then
            If File.Exists(DataPath & MasterTextFile14) Then
                LoadComboBox(ComboBox14, DataPath & MasterTextFile14)
            End If
        End If
        If CourseName = Course15Name15 Then
            If File.Exists(DataPath & MasterTextFile15) Then
                LoadComboBox(ComboBox15, DataPath & MasterTextFile15)
            End If
        End If
        ' MasterComboBox.Items.Count Equals the number of encrypted lessons that need to be downloaded.
        ' NewComboBox.Items.Count Equals the total number of Encrypted lessons that need to be downloaded.
        ' FileSizeComboBox.Items.Count Equals the total number of encrypted lessons that need to be downloaded.

        Dim MasterCount As Integer = MasterComboBox.Items.Count
        Dim FileSizeCount As Integer = FileSizeComboBox.Items.Count
        Dim NewCount As Integer = NewComboBox.Items.Count
        Dim ComboBoxCount1 As Integer = ComboBox1.Items.Count
        Dim ComboBoxCount2 As Integer = ComboBox2.Items.Count
        Dim ComboBoxCount3 As Integer = ComboBox3.Items.Count
        Dim ComboBoxCount4 As Integer = ComboBox4.Items.Count
        Dim ComboBoxCount5 As Integer = ComboBox5.Items.Count
        Dim ComboBoxCount6 As Integer = ComboBox6.Items.Count
        Dim ComboBoxCount7 As Integer = ComboBox7.Items.Count
        Dim ComboBoxCount8 As Integer = ComboBox8.Items.Count
        Dim ComboBoxCount9 As Integer = ComboBox9.Items.Count
        Dim ComboBoxCount10 As Integer = ComboBox10.Items.Count
        Dim ComboBoxCount11 As Integer = ComboBox11.Items.Count
        Dim ComboBoxCount12 As Integer = ComboBox12.Items.Count
        Dim ComboBoxCount13 As Integer = ComboBox13.Items.Count
        Dim ComboBoxCount14 As Integer = ComboBox14.Items.Count
        Dim ComboBoxCount15 As Integer = ComboBox15.Items.Count

    End Sub


    ' Begin Copy from CD section
    Private Sub CopyFromCD()

        ' Copies each missing lesson from CDDrive into DataPath, starting at MasterLesson. A local
        ' file of the right size is kept. One of the wrong size is deleted without advancing, so
        ' the next pass copies it. A lesson absent from the drive is skipped, and a copied file
        ' that fails the size check is deleted and skipped.
        Dim FileSize As String = ""
        Dim NewComboBoxText As String = NewComboBox.Text
        Dim PercentComplete As Double = 1.0
        Dim FileCopiedIsMissing As Boolean = False
        Dim RoundedPercent As Integer = 0
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2
        Dim MasterCount As Integer = MasterComboBox.Items.Count

        GrowBarPanel.Width = 1

        While MasterLesson < MasterComboBox.Items.Count  ' places files in the right location for the lesson.

            If MasterLesson <> 0 Then ' determines the percentage of completion
                ' With 6 of 24 lessons the value is 25 percent; with a 298-pixel inner width the
                ' bar is 25 * 298 / 100 = 74.5, stored as 74.
                PercentComplete = (MasterLesson / MasterCount) * 100
                RoundedPercent = Math.Round(PercentComplete)
                CompleteLabel.Text = RoundedPercent.ToString & "% Complete"
                GrowBarPanel.Width = (PercentComplete * WidthOfProgressArea) / 100
                DownloadingLabel.Text = "Installing: " & MasterComboBox.Text
            Else
                GrowBarPanel.Width = 1
                CompleteLabel.Text = "0% Complete"
            End If

            Me.Refresh()
            DownloadingLabel.Refresh()
            CompleteLabel.Refresh()
            ProgressPanel.Refresh()
            GrowBarPanel.Refresh()
            FileDownloadNameLabel.Refresh()
            Label1.Refresh()

            ' The lists are kept aligned by index, just as in DownloadFiles.
            MasterComboBox.SelectedIndex = MasterLesson
            NewComboBox.SelectedIndex = MasterLesson
            FileSizeComboBox.SelectedIndex = MasterLesson
            FileCopiedIsMissing = False

            If File.Exists(DataPath & NewComboBox.Text & ".ENCRYPTED") Then  'Checks to see if the file is in the right location.

                FileSize = GetFileSize(DataPath & NewComboBox.Text & ".ENCRYPTED")

                If FileSize = FileSizeComboBox.Text Then
                    MasterLesson = MasterLesson + 1 '  Checks to see if the file is in the correct size.
                Else
                    Try  ' deletes it from downloads
                        File.SetAttributes(DataPath & NewComboBox.Text & ".ENCRYPTED", FileAttributes.Normal)
                        File.Delete(DataPath & NewComboBox.Text & ".ENCRYPTED")
                    Catch ex As Exception
                        Me.Close()
                    End Try
                End If

            Else
                If File.Exists(CDDrive & "\Support\Data\" & NewComboBox.Text & ".ENCRYPTED") Then ' checks if the file is on the CD
                    ' File.Copy here never meets an existing target, because this branch runs only
                    ' when the file is absent from DataPath.
                    File.Copy(CDDrive & "\Support\Data\" & NewComboBox.Text & ".ENCRYPTED", _
                                                              DataPath & NewComboBox.Text & ".ENCRYPTED")

                Else
                    ' MasterLesson moves on here while NewComboBox still shows this lesson;
                    ' FileCopiedIsMissing stops the checks below from acting on it again.
                    MasterLesson = MasterLesson + 1 ' if the file is not found on the CD, then move to the next file
                    FileCopiedIsMissing = True
                End If

                If File.Exists(DataPath & NewComboBox.Text & ".ENCRYPTED") And Not FileCopiedIsMissing Then
                    FileSize = GetFileSize(DataPath & NewComboBox.Text & ".ENCRYPTED")
                Else
                    FileSize = 0
                End If

                If FileSize = FileSizeComboBox.Text And Not FileCopiedIsMissing Then ' Checks to see if the file is the correct size.
                    MasterLesson = MasterLesson + 1
                ElseIf File.Exists(DataPath & NewComboBox.Text & ".ENCRYPTED") And Not FileCopiedIsMissing Then ' deletes the file if it is not the right size and moves to the next file.
                    File.SetAttributes(DataPath & NewComboBox.Text & ".ENCRYPTED", FileAttributes.Normal)
                    File.Delete(DataPath & NewComboBox.Text & ".ENCRYPTED")
                    MasterLesson = MasterLesson + 1
                End If

            End If

            If CompleteLabel.Text = "100% Complete" Then ' shows that the lessons are all in the right location.

                GrowBarPanel.Width = WidthOfProgressArea
                DownloadingLabel.Text = "Finished"
                Label1.Text = "The lessons have been installed.  Please close this window."
                Label1.Refresh()

            End If

        End While

        CompleteLabel.Text = "100% Complete"  ' shows that the lessons are all in the right location.
        GrowBarPanel.Width = WidthOfProgressArea
        DownloadingLabel.Text = "Finished"
        ' A trial install closes before the labels below are set.
        If TrialVersion = 1 Then Me.Close()
        Label1.Text = "The lessons have been installed.  Please close this window."
        Label1.Refresh()

        Exit Sub

    End Sub

    Private Sub CopyHTMLFromCD()

        ' Walks SuperMasterComboBox from the last page down to index 1, copying pages that are
        ' absent from HTMLPath. It then copies LLAC pages from NumberCourses down to 1. Existing
        ' files are never overwritten, and pages absent from the drive are skipped.
        Dim PageIndex As Integer = SuperMasterComboBox.Items.Count - 1

        Dim PageName As String = ""
        Dim PercentComplete As Double = 1.0
        Dim RoundedPercent As Integer = 0
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2
        Dim CourseCount As Integer = NumberCourses

        GrowBarPanel.Width = 1
        CompleteLabel.Text = "0% Complete"
        ' places HTML course lessons into the rigth location if needed
        Do While PageIndex > 0
            SuperMasterComboBox.SelectedIndex = PageIndex
            PageName = SuperMasterComboBox.Text
            If Not File.Exists(HTMLPath & PageName & ".htm") Then
                If File.Exists(CDDrive & "\Support\Control\HTML\" & PageName & ".htm") Then
                    File.Copy(CDDrive & "\Support\Control\HTML\" & PageName & ".htm", _
                                                    HTMLPath & PageName & ".htm")
                End If
            End If

            PageIndex = PageIndex - 1

        Loop

        Do While CourseCount <> 0

            If Not File.Exists(HTMLPath & "LLAC" & CourseCount.ToString & ".html") Then
                If File.Exists(CDDrive & "\Support\Control\HTML\" & "LLAC" & CourseCount.ToString & ".html") Then
                    File.Copy(CDDrive & "\Support\Control\HTML\" & "LLAC" & CourseCount.ToString & ".html", _
                              HTMLPath & "LLAC" & CourseCount.ToString & ".html")
                End If
            End If

            ' With 9 courses, count 9 gives 0 percent and count 1 gives 88.9, shown as 89. The
            ' loop ends before 100, which DownloadComplete sets afterwards in Timer3.
            PercentComplete = (1 - (CourseCount / NumberCourses)) * 100
            RoundedPercent = Math.Round(PercentComplete)
            CompleteLabel.Text = RoundedPercent.ToString & "% Complete"
            GrowBarPanel.Width = ((PercentComplete * WidthOfProgressArea) / 100) + 1
            CourseCount = CourseCount - 1

        Loop

    End Sub

    ' End copy from CD
    ' Begin Download Files

    Private Sub DownloadFile(ByVal TheFileName As String)

        ' Downloads one lesson data file into DataPath under the same name, blocking the UI
        ' thread. Any exception closes the form, as does a reply that FileRedirected recognises,
        ' which is first deleted and reported. Closing ends the process through Form1_FormClosing,
        ' so the chain stops there.
        Dim sourceURL As String = "http://www.courseware.example/Downloads/" & _
                                           CADAbbreviated & "/Data/" & _
                                           TheFileName & ".ENCRYPTED"
        Dim destinationPath As String = DataPath & TheFileName & ".ENCRYPTED"

        DownloadingLabel.Text = "Downloading: " & MasterComboBox.Text
        DownloadingLabel.Visible = True
        DownloadingLabel.Refresh()

        Try

            ' Set before every request; the setting applies to the whole process for later
            ' connections.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            wc.Proxy = System.Net.WebRequest.DefaultWebProxy
            wc.DownloadFile(sourceURL, destinationPath)
            CompleteLabel.Text = "Download Complete"
            Thread.Sleep(1000)
            Label1.Refresh()
            GetFileSize(destinationPath)
            ' The check runs after the file is saved, so a "Page Not Found" reply is first written
            ' to the lesson's path and then deleted.
            If FileRedirected(destinationPath) Then
                If File.Exists(destinationPath) = True Then
                    File.Delete(destinationPath)
                End If
                MessageBox.Show("File " & TheFileName & " was not found on the server", "Internet Connection Error")
                Me.Close()

            End If

        Catch wbex As System.Net.HttpListenerException
            Me.Close()
        Catch ex As Exception
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Fetches a page from a fixed HTML folder on the server into HTMLPath. Unlike
    ''' DownloadCourseHTMLFile, it keeps whatever arrives without a "Page Not Found" check. Any
    ''' exception closes the form.
    ''' </summary>
    Private Sub DownloadHTMLFile(ByVal TheFileName As String)

        Dim sourceURL As String = "http://www.courseware.example/Downloads/Inv2010MJHTML/" & _
                                           TheFileName
        Dim destinationPath As String = HTMLPath & TheFileName

        DownloadingLabel.Text = "Downloading: " & SuperMasterComboBox.Text
        DownloadingLabel.Visible = True
        DownloadingLabel.Refresh()

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            wc.Proxy = System.Net.WebRequest.DefaultWebProxy
            wc.DownloadFile(sourceURL, destinationPath)
            CompleteLabel.Text = "Download Complete"

        Catch wbex As System.Net.HttpListenerException
            Me.Close()
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub


    Private Sub DownloadCourseHTMLFile(ByVal TheFileName As String)

        ' Fetches a page from CADAbbreviated's HTML folder into HTMLPath. An exception closes the
        ' form, yet the check below still runs before the method returns.
        Dim sourceURL As String = "http://www.courseware.example/Downloads/" & _
                                            CADAbbreviated & "/Data/HTML/" & TheFileName
        Dim destinationPath As String = HTMLPath & TheFileName

        DownloadingLabel.Text = "Downloading: " & SuperMasterComboBox.Text
        DownloadingLabel.Visible = True
        DownloadingLabel.Refresh()

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            wc.Proxy = System.Net.WebRequest.DefaultWebProxy
            wc.DownloadFile(sourceURL, destinationPath)
            CompleteLabel.Text = "Download Complete"

        Catch wbex As System.Net.HttpListenerException
            Me.Close()
        Catch ex As Exception
            Me.Close()
        End Try

        ' Runs even after a failed download. A redirected page is removed, and when no page is
        ' left, any copy saved as temp.html is put back.
        If FileRedirected(destinationPath) Or Not File.Exists(destinationPath) Then
            If File.Exists(destinationPath) Then
                File.SetAttributes(destinationPath, FileAttributes.Normal)
                File.Delete(destinationPath)
            End If
            If File.Exists(HTMLPath & "temp.html") Then
                If Not File.Exists(destinationPath) Then
                    Try
                        File.SetAttributes(HTMLPath & "temp.html", FileAttributes.Normal)
                        My.Computer.FileSystem.RenameFile(HTMLPath & "temp.html", TheFileName)
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fetches an instruction data file into Temp.ENCRYPTED and moves it over the target only when
    ''' FileRedirected finds no "Page Not Found" page. Download errors are swallowed, so a failure
    ''' leaves any existing target untouched and the form open.
    ''' </summary>
    Private Sub DownloadMasterFile(ByVal TheFileName As String)

        Dim sourceURL As String = "http://www.courseware.example/Downloads/" & _
                                           CADAbbreviated & "/Data/" & _
                                           TheFileName & ".ENCRYPTED"
        Dim destinationPath As String = DataPath & TheFileName & ".ENCRYPTED"
        Dim tempPath As String = DataPath & "Temp" & ".ENCRYPTED"

        DownloadingLabel.Visible = True
        DownloadingLabel.Refresh()

        ' Removes a temp file left by an earlier call so it is not taken as this download's
        ' result.
        If File.Exists(tempPath) Then File.Delete(tempPath)

        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            wc.Proxy = System.Net.WebRequest.DefaultWebProxy
            wc.DownloadFile(sourceURL, tempPath)
            CompleteLabel.Text = "Download Complete"

        Catch wbex As System.Net.HttpListenerException
        Catch ex As Exception
        End Try
        ' No temp file means the download failed, and nothing changes on disk.
        If File.Exists(tempPath) Then
            If FileRedirected(tempPath) Then
                File.Delete(tempPath)
                Exit Sub
            Else
                If File.Exists(destinationPath) Then File.Delete(destinationPath)
                ' RenameFile takes only the new name, so the file stays in DataPath.
                My.Computer.FileSystem.RenameFile(tempPath, TheFileName & ".ENCRYPTED")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the byte length as text, for comparison with the size strings in FileSizeComboBox.
    ''' FileInfo.Length throws for a missing file, so callers check for the file first.
    ''' </summary>
    Private Function GetFileSize(ByVal TheFilePath As String) As String

        Return New System.IO.FileInfo(TheFilePath).Length

    End Function

    ''' <summary>
    ''' Deletes and downloads again one lesson named by its MasterComboBox text. The lists are
    ''' aligned, so the index found in MasterComboBox selects the matching file name in NewComboBox.
    ''' The text must be in the list, and the file must already be on disk, since File.SetAttributes
    ''' throws for a missing file.
    ''' </summary>
    Private Sub DownloadLabelFile(ByVal TheLabelText As String)
        ' Note: there are two files. LabelText and FileNameText
        ' LabelText is similar to the course number and does not have the "01" on the end of the lessons that have six digits.
        ' FileNameText is the file number and has six digits if it has 6 (i.e. "1106401")

        NewComboBox.SelectedIndex = MasterComboBox.Items.IndexOf(TheLabelText)
        MasterComboBox.SelectedIndex = NewComboBox.SelectedIndex
        File.SetAttributes(DataPath & NewComboBox.Text & ".ENCRYPTED", FileAttributes.Normal)
        File.Delete(DataPath & NewComboBox.Text & ".ENCRYPTED")
        DownloadFile(NewComboBox.Text)


    End Sub

    ' Check to see if LessonsAreDownloaded

    Private Function LessonsAreDownloaded() As Boolean

        ' Scans lessons from MasterLesson forward and returns False at the first one missing from
        ' DataPath or of the wrong size, leaving MasterLesson on it. Valid lessons advance
        ' MasterLesson and the bar. When the last lesson is valid, MasterLesson is stepped back to
        ' MasterCount - 1 and True is returned, so with 3 lessons it ends at 2. An empty list, or
        ' a MasterLesson already at the count, returns True without any check.
        Dim AreLessonsDownloaded As Boolean = True
        Dim PercentComplete As Double = 1.0
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2
        Dim MasCount As Integer = MasterComboBox.Items.Count
        Dim MaxMasterCount As Integer = MasterComboBox.Items.Count
        Dim RoundedPercent As Integer = 0

        Do While MasCount <> 0 And MasterLesson < MasCount

            MasterComboBox.SelectedIndex = MasterLesson
            NewComboBox.SelectedIndex = MasterLesson
            FileSizeComboBox.SelectedIndex = MasterLesson

            If Not File.Exists(DataPath & NewComboBox.Text & ".ENCRYPTED") Then
                AreLessonsDownloaded = False
                ' Zeroing MasCount ends the loop; it serves as the exit flag throughout.
                MasCount = 0
            Else
                If GetFileSize(DataPath & NewComboBox.Text & ".ENCRYPTED") <> FileSizeComboBox.Text Then
                    AreLessonsDownloaded = False
                    MasCount = 0
                Else

                    If MasterLesson <> 0 Then
                        PercentComplete = MasterLesson / MaxMasterCount * 100
                        RoundedPercent = Math.Round(PercentComplete)
                        CompleteLabel.Text = RoundedPercent.ToString & "% Complete"
                        CompleteLabel.Refresh()
                        GrowBarPanel.Width = (WidthOfProgressArea * PercentComplete) / 100
                        GrowBarPanel.Refresh()
                    Else
                        GrowBarPanel.Width = 1
                        CompleteLabel.Text = "0% Complete"
                    End If

                    MasterLesson = MasterLesson + 1

                    ' Compares with the MasterCount field taken in Form1_Load, not with the local
                    ' MasCount.
                    If MasterLesson = MasterCount Then
                        MasterLesson = MasterLesson - 1
                        MasCount = 0
                    End If

                End If
            End If

            If MasterLesson > MasCount And MasCount <> 0 Then
                CompleteLabel.Text = "100% Complete"
                GrowBarPanel.Width = WidthOfProgressArea
                DownloadingLabel.Text = "Finished"
                Label1.Text = "The lessons have been installed.  Please close this window."
                Label1.Refresh()
                MasCount = 0
            End If

        Loop

        Return AreLessonsDownloaded

    End Function

    ' Check to see if the html files are downloaded

    Private Function HTMLFilesAreDownloaded() As Boolean

        ' Checks pages from the last one down to index 1 and returns False at the first missing
        ' one. With 11 pages the checks start at index 10, and once it passes the label shows (10
        ' - 9) * 100 / 10 = 10 percent. An empty or one-item list returns True without checking.
        Dim AreFilesDownloaded As Boolean = True
        Dim PageIndex As Integer = SuperMasterComboBox.Items.Count - 1
        Dim MaxMasterCount As Integer = SuperMasterComboBox.Items.Count - 1
        Dim PageName As String = ""

        Dim PercentComplete As Double = 1.0
        Dim WidthOfProgressArea As Integer = ProgressPanel.Width - 2
        Dim RoundedPercent As Integer = 0

        Do While PageIndex > 0
            SuperMasterComboBox.SelectedIndex = PageIndex
            PageName = SuperMasterComboBox.Text
            If Not File.Exists(HTMLPath & PageName & ".htm") Then
                AreFilesDownloaded = False
                ' The missing page stays selected for Timer5 to fetch.
                Exit Do
            End If
            PageIndex = PageIndex - 1
            PercentComplete = ((MaxMasterCount - PageIndex) * 100) / MaxMasterCount
            RoundedPercent = Math.Round(PercentComplete)
            CompleteLabel.Text = RoundedPercent.ToString & "% Complete"
            GrowBarPanel.Width = ((PercentComplete * WidthOfProgressArea) / 100)
            GrowBarPanel.Refresh()
            CompleteLabel.Refresh()
        Loop

        Return AreFilesDownloaded

    End Function

    ''' <summary>
    ''' The name list includes this process, so closing also ends this one and any copy started
    ''' after it; a copy started before it, such as the one a second instance found running, is left.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' eliminates duplicate process from running simultaneously

        For Each p As Process In Process.GetProcessesByName("ObtaLia")
            If p.StartTime >= Process.GetCurrentProcess().StartTime Then p.Kill()
        Next

    End Sub

End Class
