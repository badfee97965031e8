''' <summary>
''' Single-window uninstaller. Every data file name is built from CourseAbbreviation and
''' CADSoftwareRelease, so changing either one retargets every deletion.
''' </summary>
Public Class Form1

#Region " Instantiate Global Variables "

    'Declare working variables
    Dim CADSoftware As String = "Inventor"
    ''' <summary>
    ''' CourseAbbreviation and CADSoftwareRelease form the "Inv2020" stem of every data file name
    ''' and of AppDataFolder.
    ''' </summary>
    Dim CourseAbbreviation As String = "Inv"
    Dim CADSoftwareRelease As String = "2020"
    ''' <summary>
    ''' MaxNumCourses sets how many course loops run in RemoveDataZipFiles, the number range in
    ''' RemoveMasterFiles, and the per-course progress step in both removal methods. It does not
    ''' limit the lesson loops in RemoveLessons.
    ''' </summary>
    Dim MaxNumCourses As Integer = 9
    ''' <summary>
    ''' Each prefix is the stem plus one character, e.g. "Inv20201", and the lesson or zip number
    ''' follows it as three digits.
    ''' </summary>
    Dim Course1Prefix As String = CourseAbbreviation & CADSoftwareRelease & "1"
    Dim Course2Prefix As String = CourseAbbreviation & CADSoftwareRelease & "2"
    Dim Course3Prefix As String = CourseAbbreviation & CADSoftwareRelease & "3"
    Dim Course4Prefix As String = CourseAbbreviation & CADSoftwareRelease & "4"
    Dim Course5Prefix As String = CourseAbbreviation & CADSoftwareRelease & "5"
    Dim Course6Prefix As String = CourseAbbreviation & CADSoftwareRelease & "6"
    Dim Course7Prefix As String = CourseAbbreviation & CADSoftwareRelease & "7"
    Dim Course8Prefix As String = CourseAbbreviation & CADSoftwareRelease & "8"
    Dim Course9Prefix As String = CourseAbbreviation & CADSoftwareRelease & "9"
    ''' <summary>
    ''' Courses 10 to 15 use single letters A to F so that every prefix stays eight characters long,
    ''' e.g. "Inv2020A".
    ''' </summary>
    Dim Course10Prefix As String = CourseAbbreviation & CADSoftwareRelease & "A"
    Dim Course11Prefix As String = CourseAbbreviation & CADSoftwareRelease & "B"
    Dim Course12Prefix As String = CourseAbbreviation & CADSoftwareRelease & "C"
    Dim Course13Prefix As String = CourseAbbreviation & CADSoftwareRelease & "D"
    Dim Course14Prefix As String = CourseAbbreviation & CADSoftwareRelease & "E"
    Dim Course15Prefix As String = CourseAbbreviation & CADSoftwareRelease & "F"

    ''' <summary>
    ''' These three hold the same "Inv2020" stem. The master-file loops add a course number and a
    ''' suffix such as "M01".
    ''' </summary>
    Dim MasterName As String = CourseAbbreviation & CADSoftwareRelease
    Dim MasterEncryption As String = CourseAbbreviation & CADSoftwareRelease
    Dim MasterSize As String = CourseAbbreviation & CADSoftwareRelease
    ''' <summary>
    ''' These are complete base names, e.g. "Inv2020ME01". ".ENCRYPTED" is appended when they are
    ''' deleted.
    ''' </summary>
    Dim MasterEncryptionNamesFile As String = CourseAbbreviation & CADSoftwareRelease & "ME01"
    Dim MasterFileSizeFile As String = CourseAbbreviation & CADSoftwareRelease & "MS01"
    Dim MasterLessonNamesFile As String = CourseAbbreviation & CADSoftwareRelease & "MM01"

    ''' <summary>
    ''' "TrainingInv2020" by default. Form1_Load may replace it, and both path functions append it,
    ''' so it must be settled before they run.
    ''' </summary>
    Dim AppDataFolder As String = "Training" & CourseAbbreviation & CADSoftwareRelease
    ''' <summary>
    ''' Set in Form1_Load; until then both this and CommonDataPath are empty.
    ''' </summary>
    Dim SupportPath As String = ""
    Dim CommonDataPath As String = ""
    ''' <summary>
    ''' Stays 0 until the removals have run; 1 makes the next click exit.
    ''' </summary>
    Dim ButtonClicked As Integer = 0

    ''' <summary>
    ''' Base name of one data file deleted in RemoveMasterFiles, where ".ENCRYPTED" is appended.
    ''' </summary>
    Dim CourseNameFile As String = "7342981"

#End Region

#Region " Form 1 "

    ''' <summary>
    ''' Runs before any click, and SupportPath and CommonDataPath are filled only at its end.
    ''' AppDataFolder must be final before the two path functions run, because both append it to the
    ''' paths they build.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set the title of the form to match the lesson content
        Me.Text = "Lesson Uninstaller for " & CADSoftware & " " & CADSoftwareRelease & " Training"

        'Set the GrowBar to a width of 1
        GrowBar1.Width = 1
        GrowBar2.Width = 1

        'Set the text of the GrowLabel to 0% Complete
        GrowLabel1A.Text = "0% Complete"
        ' GrowLabel1A sits inside GrowBar1 with white text and GrowLabel1B sits inside GrowPanel1
        ' at the same spot, so both always get the same text. The blue bar clips 1A, so the text
        ' shows white over the bar and in the default colour beyond it.
        GrowLabel1B.Text = "0% Complete"
        'Set the text of the GrowLabel below to 0% Complete
        GrowLabel2A.Text = "0% Complete"
        GrowLabel2B.Text = "0% Complete"

        'Check to see if the software is Excel.  The reason Excel is hard coded is because
        'the preference file begins with ExcelXpress not just Excel.  So, if you were to
        'keep all of the other CADSoftware the same, then this would simply be something like
        '"Training" + CourseAbbreviation (name of the folder containing all of the application data)
        If CADSoftware = "Excel" Then
            ' Only taken when CADSoftware is "Excel". With "Inventor", AppDataFolder stays
            ' "TrainingInv2020".
            AppDataFolder = "ExcelXpress" & CADSoftwareRelease
        End If

        'Get the path for the support folder
        SupportPath = GetSupportPath() & "\Support\Control\"
        'Get the path for the common data folder
        CommonDataPath = GetDataPath() & "\Support\Data\"

    End Sub

    ''' <summary>
    ''' Handles both clicks: the first runs the chosen removals, and any click after ButtonClicked
    ''' becomes 1 exits. The grow panels are placed over the group boxes, so the boxes are hidden
    ''' before the panels are shown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Make the first group box disappear
        GroupBox1.Visible = False
        'Make the second group box disappear
        GroupBox2.Visible = False

        'Make the first grow panel visible
        GrowPanel1.Visible = True
        'Make the second grow panel visible
        GrowPanel2.Visible = True

        'If the button is clicked for the firsttime, then determine if the radio 
        'buttons are checked, and if so, begin working on the deletion of files
        If ButtonClicked = 0 Then
            'If the radio button is checked, then begin removing the registration files
            If RadioButton2.Checked = True Then
                'Remove the registration files
                RemoveRegistration()
            Else
                'Otherwise, make no changes, and simply update the text and grow bar
                'Set the GrowBar to a width of 498
                GrowLabel1A.Text = "No changes made."
                ' When the registration settings are kept, bar 1 is filled to 498 at once with a
                ' "No changes made." message instead of moving in steps.
                GrowLabel1B.Text = "No changes made."
                GrowBar1.Width = 498
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If
            'Remove the lessons
            If RadioButton4.Checked = True Then
                'Remove the lessons
                RemoveLessons()
            Else
                'If the radio button is not checked, then simply set the progess grow bar to 100% 
                'and update the text indicating that no changes were made
                GrowLabel2A.Text = "No changes made."
                GrowLabel2B.Text = "No changes made."
                'Set the GrowBar to a width of 498
                GrowBar2.Width = 498
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
                'Change the button to an Exit button
                Button1.Image = My.Resources.Finished
                ' ButtonClicked is set here as well as at the end of RemoveLessons, so the button
                ' turns into Exit whichever choice was made for the lessons.
                ButtonClicked = 1
            End If
        Else
            'Otherwise the user clicked on the button when it was an "Exit" button and is should close
            Application.Exit()
        End If

    End Sub

#End Region

#Region " Remove Registration Files "

    ''' <summary>
    ''' Order matters for the progress bar. DeleteWMVFiles leaves GrowBar1 at 50 pixels,
    ''' RemoveDataZipFiles starts from 50 and ends at 450, and RemoveMasterFiles steps from 453 to
    ''' 498. RemoveControlRegFiles leaves the bar unchanged, so it can sit between them.
    ''' </summary>
    Private Sub RemoveRegistration()
        'Delete the WMV files
        DeleteWMVFiles()

        'Delete the registration info text files in the support folder in the Application Data folder
        RemoveControlRegFiles()

        'Delete the dataX.zip files
        RemoveDataZipFiles()

        'Delete the Master files
        RemoveMasterFiles()

    End Sub

#End Region

#Region " Remove Lessons "

    ''' <summary>
    ''' Deletes the downloaded lesson files from CommonDataPath and moves GrowBar2 from width 1 to
    ''' 498. It runs one loop per course prefix, each trying lesson numbers 149 down to 0 and
    ''' deleting only the files that exist.
    ''' </summary>
    Private Sub RemoveLessons()

        'Declare working variables
        Dim i As Integer = 150
        ' DeleteNum is 150, greater than every threshold from 1 to 14 tested below, so all fifteen
        ' course loops run whatever MaxNumCourses is.
        Dim DeleteNum As Integer = i
        Dim CommonDataLocation As String = CommonDataPath
        ' BarWidth starts at 1 to match the width set in Form1_Load.
        Dim BarWidth As Integer = 1
        Dim PercentComplete As Integer = 0
        ' 498 is the inner width of the 500-pixel GrowPanel2 after its one-pixel FixedSingle
        ' border on each side.
        Dim FullWidth As Integer = 498
        ' 498 / 9 is 55.33 as a Double. Assigning it to an Integer rounds it to 55, the number of
        ' pixels each course may add to the bar.
        Dim Repeats As Integer = FullWidth / MaxNumCourses
        ' CountHolder keeps the per-course step of 55 while Repeats grows into a running ceiling.
        Dim CountHolder As Integer = Repeats

        'Delete any other files in the CommonData folder first

        If System.IO.File.Exists(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "SM01.ENCRYPTED") Then
            System.IO.File.SetAttributes(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "SM01.ENCRYPTED", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "SM01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonDataLocation & "Trial.ENCRYPTED") Then
            System.IO.File.SetAttributes(CommonDataLocation & "Trial.ENCRYPTED", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & "Trial.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "ST01.ENCRYPTED") Then
            System.IO.File.SetAttributes(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "ST01.ENCRYPTED", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "ST01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "TS01.ENCRYPTED") Then
            System.IO.File.SetAttributes(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "TS01.ENCRYPTED", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & CourseAbbreviation & CADSoftwareRelease & "TS01.ENCRYPTED")
        End If

        ' Course 1: names are Course1Prefix plus a three-digit lesson number, e.g.
        ' "Inv20201007.ENCRYPTED" for lesson 7.
        While i <> 0
            'Decrease the number of courses by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course1Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    ' Clearing the attributes first lets File.Delete remove read-only files, which
                    ' it otherwise refuses with UnauthorizedAccessException. The Exists check is
                    ' needed because SetAttributes throws on a missing file.
                    System.IO.File.SetAttributes(CommonDataLocation & Course1Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course1Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course1Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course1Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course1Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course1Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course1Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course1Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            ' The bar advances one pixel per lesson number tried, but only up to the current
            ' ceiling. Each course's 150 iterations therefore add at most 55 pixels, and course 1
            ' stops at width 55.
            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                ' The percentage is taken of 498 and rounded on conversion to Integer. At BarWidth = 55
                ' it is 55 / 498 * 100 = 11.04, shown as 11.
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                ' The deletions run on the UI thread, so the form does not repaint until the click
                ' handler returns. Refresh forces the labels to redraw after each step.
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        ' The ceiling rises by 55 per course: 110 for course 2, 165 for course 3, up to 495 for
        ' course 9.
        Repeats = Repeats + CountHolder
        ' Each later loop runs only when DeleteNum exceeds that course's position minus one; with
        ' 150, every loop runs.
        If DeleteNum > 1 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 2 uses Course2Prefix, with names "Inv20202000.ENCRYPTED" to
        ' "Inv20202149.ENCRYPTED". The bar may grow to 110.
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course2Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course2Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course2Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course2Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course2Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course2Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course2Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course2Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course2Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 2 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 3 uses Course3Prefix; the bar may grow to 165.
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course3Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course3Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course3Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course3Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course3Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course3Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course3Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course3Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course3Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 3 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 4 uses Course4Prefix; the bar may grow to 220.
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course4Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course4Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course4Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course4Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course4Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course4Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course4Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course4Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course4Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 4 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 5 uses Course5Prefix; the bar may grow to 275.
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course5Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course5Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course5Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course5Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course5Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course5Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course5Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course5Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course5Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 5 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 6 uses Course6Prefix; the bar may grow to 330.
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course6Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course6Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course6Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course6Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course6Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course6Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course6Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course6Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course6Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 6 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 7 uses Course7Prefix; the bar may grow to 385.
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course7Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course7Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course7Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course7Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course7Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course7Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course7Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course7Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course7Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 7 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 8 uses Course8Prefix; the bar may grow to 440.
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course8Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course8Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course8Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course8Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course8Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course8Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course8Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course8Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course8Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 8 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 9 uses Course9Prefix; the bar may grow to 495.
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course9Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course9Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course9Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course9Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course9Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course9Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course9Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course9Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course9Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 9 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 10: Course10Prefix ends in "A", so names run from "Inv2020A000.ENCRYPTED" to
        ' "Inv2020A149.ENCRYPTED".
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course10Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course10Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course10Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course10Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course10Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course10Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course10Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course10Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course10Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 10 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 11: the prefix ends in "B", e.g. "Inv2020B000.ENCRYPTED".
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course11Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course11Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course11Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course11Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course11Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course11Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course11Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course11Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course11Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 11 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 12: the prefix ends in "C", e.g. "Inv2020C000.ENCRYPTED".
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course12Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course12Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course12Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course12Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course12Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course12Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course12Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course12Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course12Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 12 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 13: the prefix ends in "D", e.g. "Inv2020D000.ENCRYPTED".
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course13Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course13Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course13Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course13Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course13Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course13Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course13Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course13Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course13Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 13 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 14: the prefix ends in "E", e.g. "Inv2020E000.ENCRYPTED".
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course14Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course14Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course14Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course14Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course14Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course14Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course14Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course14Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course14Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        Repeats = Repeats + CountHolder
        If DeleteNum > 14 Then
            i = DeleteNum
        Else
            i = 0
        End If

        ' Course 15: the prefix ends in "F", e.g. "Inv2020F000.ENCRYPTED".
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Since there are only courses that need to be counted (Courses 1 - 9), then we
            'will write code such that every encrypted file will be counted

            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course15Prefix & "00" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course15Prefix & "00" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course15Prefix & "00" & i.ToString & ".ENCRYPTED")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course15Prefix & "0" & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course15Prefix & "0" & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course15Prefix & "0" & i.ToString & ".ENCRYPTED")
                End If
            Else
                If System.IO.File.Exists(CommonDataLocation & Course15Prefix & i.ToString & ".ENCRYPTED") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course15Prefix & i.ToString & ".ENCRYPTED", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course15Prefix & i.ToString & ".ENCRYPTED")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                GrowBar2.Width = BarWidth
                PercentComplete = (BarWidth / FullWidth * 100)
                GrowLabel2A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel2A.Refresh()
                GrowLabel2B.Refresh()
            End If
        End While

        'Set the GrowBar to a width of 498
        GrowBar2.Width = FullWidth
        GrowLabel2A.Text = "100% Complete"
        GrowLabel2B.Text = "100% Complete"
        GrowLabel2A.Refresh()
        GrowLabel2B.Refresh()

        'Change the button to an Exit button
        Button1.Image = My.Resources.Finished
        ' Only after this does the next click on Button1 exit; the image swap shows the button's
        ' new role.
        ButtonClicked = 1

    End Sub

#End Region

#Region " Get Support Path "

    Private Function GetSupportPath() As String

        'Declare working variables
        Dim UserSpecific As String
        Dim CorrectedPath As String = ""
        Dim pos As Integer = 0
        Dim length As Integer

        'Set the initial value of the GetSupportPath function to nothing
        GetSupportPath = ""

        'Set the UserSpecific variable to the current user application data folder
        UserSpecific = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData

        'We want to remove the "LessonUninstall"portion of the string.
        'So, the first thing we must do is to determine where the "LessonUninstall" 
        'part of the string resides.  Then, we would want to remove the "\LessonUninstall"
        'part of the string.  Then, the last thing we would want to do is add on the
        '"BRASARO Publishing" portion of the string.  Doing this will enable the string to
        'end up correctly.

        'Determine the length of the string using the "UserSpecific"Variable
        CorrectedPath = ""

        ' The per-user application data path must contain "LessonUninstall". If it does not, InStr
        ' below returns 0, Remove is passed a start index of -1 and throws
        ' ArgumentOutOfRangeException.
        pos = 0

        ' InStr is 1-based and Remove is 0-based, which is why pos - 1 is used. The count length -
        ' pos + 1 removes everything from the match to the end. For "C:\A\LessonUninstall\1.0" the
        ' length is 24 and pos is 6, so Remove(5, 19) leaves "C:\A\", and the appended folders
        ' rely on that trailing backslash.
        length = UserSpecific.Length

        'Find the word "LessonUninstall" in the string
        pos = InStr(UserSpecific, "LessonUninstall")

        'Extract the portions of the UserSpecific string we want to use in the
        'string called CorrectedPath
        CorrectedPath = UserSpecific.Remove((pos - 1), ((length - pos) + 1))

        'Add the "BRASARO Publishing" portion to the end of the CorrectedPath string.
        'Also add the "1.0.0.0" folder.
        CorrectedPath = CorrectedPath & "BRASARO Publishing\" & AppDataFolder & "\1.0.0.0"

        Dim OutputPath As String = ""

        If CorrectedPath = "" Then
            MessageBox.Show("The application path could not be found.")
        Else
            OutputPath = CorrectedPath
        End If

        'Set the return value of the GetSupportPath function
        GetSupportPath = OutputPath

    End Function

#End Region

#Region " Get Data Path "

    ''' <summary>
    ''' Builds the shared data root the same way from the all-users application data path, then
    ''' picks the drive. The first of D to Z on which the probe file exists wins; otherwise the
    ''' drive of the all-users folder is used. Form1_Load adds "\Support\Data\" to the result.
    ''' </summary>
    Private Function GetDataPath() As String

        Dim OutputPath As String = ""
        Dim WorkingDrive As String = "C"
        Dim AllUsersPath As String
        Dim CorrectedPath As String = ""
        Dim pos As Integer = 0
        Dim length As Integer
        'Create a new string variable that will be used to remove the drive letter from the front
        'of the string
        Dim FixedString As String

        'Set the initial value of the GetDataPath function to nothing
        GetDataPath = ""

        'Set the AllUsersPath variable to the all users application data folder
        AllUsersPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData

        'We want to remove the "LessonUninstall"portion of the string.
        'So, the first thing we must do is to determine where the "LessonUninstall" 
        'part of the string resides.  Then, we would want to remove the "\LessonUninstall"
        'part of the string.  Then, the last thing we would want to do is add on the
        '"BRASARO Publishing" portion of the string.  Doing this will enable the string to
        'end up correctly.

        'Determine the length of the string using the "AllUsersPath"Variable
        CorrectedPath = ""

        ' Same rule as in GetSupportPath: the all-users path must contain "LessonUninstall", or
        ' Remove below receives -1 and throws.
        pos = 0

        ' After the cut and append, Remove(0, 1) drops only the drive letter, so
        ' "C:\ProgramData\..." becomes ":\ProgramData\...". Each probe below then puts its own
        ' letter in front.
        length = AllUsersPath.Length

        'Set the string variable "FixedString" equal to "" so that it can be altered
        FixedString = ""

        'Find the word "LessonUninstall" in the string
        pos = InStr(AllUsersPath, "LessonUninstall")

        'Extract the portions of the AllUsersPath string we want to use in the
        'string called CorrectedPath
        CorrectedPath = AllUsersPath.Remove((pos - 1), ((length - pos) + 1))

        'Add the "BRASARO Publishing" portion to the end of the CorrectedPath string.
        'Also add the "1.0.0.0" folder.
        CorrectedPath = CorrectedPath & "BRASARO Publishing\" & AppDataFolder & "\1.0.0.0"

        'Remove the first letter from the "CorrectedPath" string and transfer to the "Fixed String"
        'This leaves a bit of a gap in the actual value, but not really since we want this string.
        FixedString = CorrectedPath.Remove(0, 1)

        'Update the CorrectedPath string so that the original value stored therein has a "bit of 
        'an empty space" where the first letter would normally be located
        CorrectedPath = FixedString

        'Look for the data file in each of the disks sequentially until it is found.


        If System.IO.File.Exists("D" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            ' The probe name CourseAbbreviation & CADSoftwareRelease & "1000" equals Course1Prefix
            ' & "000", the first lesson of course 1. Drives are tried in alphabetical order and
            ' the first one holding that file wins, even if a later drive holds it too.
            CorrectedPath = "D" & FixedString
        ElseIf System.IO.File.Exists("E" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "E" & FixedString
        ElseIf System.IO.File.Exists("F" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "F" & FixedString
        ElseIf System.IO.File.Exists("G" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "G" & FixedString
        ElseIf System.IO.File.Exists("H" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "H" & FixedString
        ElseIf System.IO.File.Exists("I" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "I" & FixedString
        ElseIf System.IO.File.Exists("J" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "J" & FixedString
        ElseIf System.IO.File.Exists("K" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "K" & FixedString
        ElseIf System.IO.File.Exists("L" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "L" & FixedString
        ElseIf System.IO.File.Exists("M" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "M" & FixedString
        ElseIf System.IO.File.Exists("N" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "N" & FixedString
        ElseIf System.IO.File.Exists("O" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "O" & FixedString
        ElseIf System.IO.File.Exists("P" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "P" & FixedString
        ElseIf System.IO.File.Exists("Q" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "Q" & FixedString
        ElseIf System.IO.File.Exists("R" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "R" & FixedString
        ElseIf System.IO.File.Exists("S" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "S" & FixedString
        ElseIf System.IO.File.Exists("T" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "T" & FixedString
        ElseIf System.IO.File.Exists("U" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "U" & FixedString
        ElseIf System.IO.File.Exists("V" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "V" & FixedString
        ElseIf System.IO.File.Exists("W" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "W" & FixedString
        ElseIf System.IO.File.Exists("X" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "X" & FixedString
        ElseIf System.IO.File.Exists("Y" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "Y" & FixedString
        ElseIf System.IO.File.Exists("Z" & FixedString & "\Support\Data\" & CourseAbbreviation & CADSoftwareRelease & "1000.ENCRYPTED") Then
            CorrectedPath = "Z" & FixedString
        Else
            ' The path's own first character is put back without a check, so the result stays on
            ' the drive (or root) of the all-users folder when no drive holds the probe file.
            CorrectedPath = AllUsersPath.Substring(0, 1) & FixedString
        End If


        'Check that a path was found
        If CorrectedPath = "" Then
            MessageBox.Show("The application data path could not be found.")
        Else
            OutputPath = CorrectedPath

        End If

        'Set the return value of the GetDataPath function
        GetDataPath = OutputPath

    End Function

#End Region

#Region " Delete WMV Files "

    ''' <summary>
    ''' Deletes a fixed list of .wmv files from SupportPath and moves GrowBar1 from 1 to 50 pixels
    ''' in 5-pixel steps. It runs first in RemoveRegistration, and RemoveDataZipFiles assumes the
    ''' bar stands at 50 when it starts.
    ''' </summary>
    Private Sub DeleteWMVFiles()
        'Declare working variables
        Dim SPath As String = GetSupportPath()
        ' SupportLocation reads the field set in Form1_Load, which already ends in
        ' "\Support\Control\", so file names are appended directly.
        Dim SupportLocation As String = SupportPath

        'Delete the WMV files in the support folder
        'These two files are replaced immediately
        If System.IO.File.Exists(SupportLocation & "V2v5D5639J.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "V2v5D5639J.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "V2v5D5639J.wmv")
        End If
        If System.IO.File.Exists(SupportLocation & "Ab65fc8e4556.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "Ab65fc8e4556.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "Ab65fc8e4556.wmv")
        End If

        'Set the GrowBar to a width of 10
        GrowBar1.Width = 10
        GrowLabel1A.Text = "2% Complete"
        GrowLabel1B.Text = "2% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        'Delete the rest of the files
        If System.IO.File.Exists(SupportLocation & "mayg649ovki878.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "mayg649ovki878.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "mayg649ovki878.wmv")
        End If

        'Set the GrowBar to a width of 15
        GrowBar1.Width = 15
        GrowLabel1A.Text = "3% Complete"
        GrowLabel1B.Text = "3% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        If System.IO.File.Exists(SupportLocation & "lpon7896gvt.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "lpon7896gvt.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "lpon7896gvt.wmv")
        End If

        'Set the GrowBar to a width of 20
        GrowBar1.Width = 20
        GrowLabel1A.Text = "4% Complete"
        GrowLabel1B.Text = "4% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        If System.IO.File.Exists(SupportLocation & "1cxg378s45g.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "1cxg378s45g.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "1cxg378s45g.wmv")
        End If

        'Set the GrowBar to a width of 25
        GrowBar1.Width = 25
        GrowLabel1A.Text = "5% Complete"
        GrowLabel1B.Text = "5% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        If System.IO.File.Exists(SupportLocation & "n987b6fje645.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "n987b6fje645.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "n987b6fje645.wmv")
        End If

        'Set the GrowBar to a width of 30
        GrowBar1.Width = 30
        GrowLabel1A.Text = "6% Complete"
        GrowLabel1B.Text = "6% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        If System.IO.File.Exists(SupportLocation & "b9m7857hfds.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "b9m7857hfds.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "b9m7857hfds.wmv")
        End If

        'Set the GrowBar to a width of 35
        GrowBar1.Width = 35
        GrowLabel1A.Text = "7% Complete"
        GrowLabel1B.Text = "7% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        If System.IO.File.Exists(SupportLocation & "xx5438jbuyt54.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "xx5438jbuyt54.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "xx5438jbuyt54.wmv")
        End If

        'Set the GrowBar to a width of 40
        GrowBar1.Width = 40
        GrowLabel1A.Text = "8% Complete"
        GrowLabel1B.Text = "8% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        If System.IO.File.Exists(SupportLocation & "qv674gyd768g7.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "qv674gyd768g7.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "qv674gyd768g7.wmv")
        End If

        'Set the GrowBar to a width of 45
        GrowBar1.Width = 45
        GrowLabel1A.Text = "9% Complete"
        GrowLabel1B.Text = "9% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        If System.IO.File.Exists(SupportLocation & "Z6v7483bd98.wmv") Then
            System.IO.File.SetAttributes(SupportLocation & "Z6v7483bd98.wmv", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "Z6v7483bd98.wmv")
        End If

        'Set the GrowBar to a width of 50
        GrowBar1.Width = 50
        ' Ends at 50 pixels and 10%, the starting point that RemoveDataZipFiles hard-codes.
        GrowLabel1A.Text = "10% Complete"
        GrowLabel1B.Text = "10% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

    End Sub

#End Region

#Region " Remove Data Zip Files "

    ''' <summary>
    ''' Deletes the numbered .zip files from CommonDataPath, one loop per course, and moves GrowBar1
    ''' on from the 50 pixels left by DeleteWMVFiles. Loops for courses beyond MaxNumCourses do not
    ''' run.
    ''' </summary>
    Private Sub RemoveDataZipFiles()
        'Declare the working variables necessary to update the progress bar
        Dim i As Integer = 100
        Dim CommonDataLocation As String = CommonDataPath
        'The start of the progress bar is at 50 since all of the WMV files are gone now
        Dim BarWidth As Integer = 50
        Dim PercentComplete As Integer = 0
        'It will take an x amount of cycles to delete all of the files, so the remaining width
        'of the progress bar is divided into one set for each course
        Dim RemainingWidth As Integer = 448
        ' 448 / 9 is 49.78, which rounds to 50 on conversion to Integer. That equals the starting
        ' width, so the course 1 loop leaves the bar at 50, and each later course adds up to 50
        ' pixels.
        Dim Repeats As Integer = RemainingWidth / MaxNumCourses
        Dim CountHolder As Integer = Repeats

        ' Course 1: i is decremented before use, so names run from "Inv20201000.zip" to
        ' "Inv20201099.zip". The bar does not move during this loop.
        While i <> 0
            i -= 1
            If i < 10 Then
                If System.IO.File.Exists(CommonDataLocation & Course1Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course1Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course1Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course1Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course1Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course1Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course1Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course1Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course1Prefix & i.ToString & ".zip")
                End If
            End If

            ' The bar moves one pixel per file number tried, up to the ceiling. The 100 iterations
            ' per course are enough to add the full 50.
            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                ' The percentage is taken of 448, not of the bar width. At BarWidth = 100 it
                ' is 100 / 448 * 100 = 22.32, shown as 22.
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        ' The ceiling rises by 50 per course: 100 for course 2, up to 450 for course 9.
        Repeats = Repeats + CountHolder
        ' With MaxNumCourses at 9, the loops for courses 2 to 9 run, and those for courses 10 to
        ' 15 are skipped by setting i to 0.
        If MaxNumCourses > 1 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 2: "Inv20202000.zip" to "Inv20202099.zip"; the bar may grow to 100.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course2Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course2Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course2Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course2Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course2Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course2Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course2Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course2Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course2Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 2 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 3; the bar may grow to 150.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course3Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course3Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course3Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course3Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course3Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course3Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course3Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course3Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course3Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 3 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 4; the bar may grow to 200.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course4Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course4Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course4Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course4Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course4Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course4Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course4Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course4Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course4Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 4 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 5; the bar may grow to 250.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course5Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course5Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course5Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course5Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course5Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course5Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course5Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course5Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course5Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 5 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 6; the bar may grow to 300.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course6Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course6Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course6Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course6Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course6Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course6Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course6Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course6Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course6Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 6 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 7; the bar may grow to 350.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course7Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course7Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course7Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course7Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course7Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course7Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course7Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course7Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course7Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 7 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 8; the bar may grow to 400.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course8Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course8Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course8Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course8Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course8Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course8Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course8Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course8Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course8Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 8 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 9; the bar may grow to 450. This is the last loop that runs while MaxNumCourses
        ' is 9.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course9Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course9Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course9Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course9Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course9Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course9Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course9Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course9Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course9Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 9 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 10, prefix "Inv2020A"; runs only when MaxNumCourses is above 9.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course10Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course10Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course10Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course10Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course10Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course10Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course10Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course10Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course10Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 10 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 11, prefix "Inv2020B"; runs only when MaxNumCourses is above 10.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course11Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course11Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course11Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course11Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course11Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course11Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course11Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course11Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course11Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 11 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 12, prefix "Inv2020C"; runs only when MaxNumCourses is above 11.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course12Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course12Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course12Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course12Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course12Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course12Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course12Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course12Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course12Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 12 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 13, prefix "Inv2020D"; runs only when MaxNumCourses is above 12.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course13Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course13Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course13Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course13Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course13Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course13Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course13Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course13Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course13Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 13 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 14, prefix "Inv2020E"; runs only when MaxNumCourses is above 13.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course14Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course14Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course14Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course14Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course14Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course14Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course14Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course14Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course14Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

        Repeats = Repeats + CountHolder
        If MaxNumCourses > 14 Then
            i = 100
        Else
            i = 0
        End If

        ' Course 15, prefix "Inv2020F"; runs only when MaxNumCourses is above 14.
        While i <> 0
            i -= 1
            If i < 10 Then

                If System.IO.File.Exists(CommonDataLocation & Course15Prefix & "00" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course15Prefix & "00" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course15Prefix & "00" & i.ToString & ".zip")
                End If
            ElseIf i < 100 Then
                If System.IO.File.Exists(CommonDataLocation & Course15Prefix & "0" & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course15Prefix & "0" & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course15Prefix & "0" & i.ToString & ".zip")
                End If
            Else

                If System.IO.File.Exists(CommonDataLocation & Course15Prefix & i.ToString & ".zip") Then
                    System.IO.File.SetAttributes(CommonDataLocation & Course15Prefix & i.ToString & ".zip", IO.FileAttributes.Normal)
                    System.IO.File.Delete(CommonDataLocation & Course15Prefix & i.ToString & ".zip")
                End If
            End If

            If BarWidth < Repeats Then
                'Increase the size of the bar measuring the progress
                BarWidth += 1
                PercentComplete = (BarWidth / RemainingWidth * 100)
                GrowBar1.Width = BarWidth
                GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
                GrowLabel1A.Refresh()
                GrowLabel1B.Refresh()
            End If

        End While

    End Sub

#End Region

#Region " Remove Master Files "

    ''' <summary>
    ''' Deletes the per-course M01, E01 and S01 master files, then four single files, finishing
    ''' GrowBar1 at 498. It runs last in RemoveRegistration, so its fixed widths start just above
    ''' the 450 left by RemoveDataZipFiles.
    ''' </summary>
    Private Sub RemoveMasterFiles()
        'Declare working variables
        Dim i As Integer = MaxNumCourses + 1
        Dim CommonDataLocation As String = CommonDataPath
        Dim Counter As Integer = 446
        Dim PercentComplete As Integer = 0
        Dim FullWidth As Integer = 498
        Dim ConvertedNum As String = ""
        Dim FilePath As String = ""

        'Remove the M01 file names
        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1

            ' Names are MasterName, the number and "M01", e.g. "Inv20203M01.ENCRYPTED".
            If System.IO.File.Exists(CommonDataLocation & MasterName & i.ToString & "M01.ENCRYPTED") Then
                System.IO.File.SetAttributes(CommonDataLocation & MasterName & i.ToString & "M01.ENCRYPTED", IO.FileAttributes.Normal)
                System.IO.File.Delete(CommonDataLocation & MasterName & i.ToString & "M01.ENCRYPTED")
            End If
        End While

        Counter = 453
        ' Fixed step: 453 / 498 * 100 = 90.96, shown as 91.
        PercentComplete = (Counter / FullWidth * 100)
        GrowBar1.Width = Counter
        GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        ' Reset to the same range for the E01 files.
        i = MaxNumCourses + 1

        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Set the conversion to a string so all the numbers higher than 9 can 
            'be converted to letters
            ConvertedNum = i.ToString

            If i > 10 Then
                If i = 10 Then
                    ConvertedNum = "A"
                ElseIf i = 11 Then
                    ConvertedNum = "B"
                ElseIf i = 12 Then
                    ConvertedNum = "C"
                ElseIf i = 13 Then
                    ConvertedNum = "D"
                ElseIf i = 14 Then
                    ConvertedNum = "E"
                ElseIf i = 15 Then
                    ConvertedNum = "F"
                End If
            End If

            ' With MaxNumCourses at 9, i stays between 0 and 9 and ConvertedNum is the plain
            ' digit, e.g. "Inv20203E01.ENCRYPTED".
            FilePath = CommonDataLocation & MasterEncryption & ConvertedNum & "E01.ENCRYPTED"

            ' SetAttributes and Delete build the same name again instead of using FilePath, so a
            ' change to the name must be made in all three places.
            If System.IO.File.Exists(FilePath) Then
                System.IO.File.SetAttributes(CommonDataLocation & MasterEncryption & ConvertedNum & "E01.ENCRYPTED", IO.FileAttributes.Normal)
                System.IO.File.Delete(CommonDataLocation & MasterEncryption & ConvertedNum & "E01.ENCRYPTED")
            End If

        End While

        ' Fixed step: 460 / 498 * 100 = 92.37, shown as 92.
        Counter = 460
        PercentComplete = (Counter / FullWidth * 100)
        GrowBar1.Width = Counter
        GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        ' Reset to the same range for the S01 files.
        i = MaxNumCourses + 1

        While i <> 0
            'Decrease the number of lessons by one so we can get the lesson names
            i -= 1
            'Set the conversion to a string so all the numbers higher than 9 can 
            'be converted to letters
            ConvertedNum = i.ToString

            If i > 10 Then
                If i = 10 Then
                    ConvertedNum = "A"
                ElseIf i = 11 Then
                    ConvertedNum = "B"
                ElseIf i = 12 Then
                    ConvertedNum = "C"
                ElseIf i = 13 Then
                    ConvertedNum = "D"
                ElseIf i = 14 Then
                    ConvertedNum = "E"
                ElseIf i = 15 Then
                    ConvertedNum = "F"
                End If
            End If

            ' Names such as "Inv20203S01.ENCRYPTED". The string is built three times here, so the
            ' copies must be kept in step.
            If System.IO.File.Exists(CommonDataLocation & MasterSize & ConvertedNum & "S01.ENCRYPTED") Then
                System.IO.File.SetAttributes(CommonDataLocation & MasterSize & ConvertedNum & "S01.ENCRYPTED", IO.FileAttributes.Normal)
                System.IO.File.Delete(CommonDataLocation & MasterSize & ConvertedNum & "S01.ENCRYPTED")
            End If

        End While

        'These files are the last files found in the data file
        Counter = 467
        ' Fixed step: 467 / 498 * 100 = 93.78, shown as 94.
        PercentComplete = (Counter / FullWidth * 100)
        GrowBar1.Width = Counter
        GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        ' CourseNameFile is used as the file's base name, with ".ENCRYPTED" appended.
        If System.IO.File.Exists(CommonDataLocation & CourseNameFile & ".ENCRYPTED") Then
            System.IO.File.SetAttributes(CommonDataLocation & CourseNameFile & ".ENCRYPTED", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & CourseNameFile & ".ENCRYPTED")
        End If

        Counter = 475
        ' Fixed step: 475 / 498 * 100 = 95.38, shown as 95.
        PercentComplete = (Counter / FullWidth * 100)
        GrowBar1.Width = Counter
        GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        ' Deletes "Inv2020ME01.ENCRYPTED".
        If System.IO.File.Exists(CommonDataLocation & MasterEncryptionNamesFile & ".ENCRYPTED") Then
            System.IO.File.SetAttributes(CommonDataLocation & MasterEncryptionNamesFile & ".ENCRYPTED", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & MasterEncryptionNamesFile & ".ENCRYPTED")
        End If

        Counter = 481
        ' Fixed step: 481 / 498 * 100 = 96.59, shown as 97.
        PercentComplete = (Counter / FullWidth * 100)
        GrowBar1.Width = Counter
        GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        ' Deletes "Inv2020MS01.ENCRYPTED".
        If System.IO.File.Exists(CommonDataLocation & MasterFileSizeFile & ".ENCRYPTED") Then
            System.IO.File.SetAttributes(CommonDataLocation & MasterFileSizeFile & ".ENCRYPTED", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & MasterFileSizeFile & ".ENCRYPTED")
        End If

        Counter = 488
        ' Fixed step: 488 / 498 * 100 = 97.99, shown as 98.
        PercentComplete = (Counter / FullWidth * 100)
        GrowBar1.Width = Counter
        GrowLabel1A.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1B.Text = PercentComplete.ToString & "% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

        ' Deletes "Inv2020MM01.ENCRYPTED".
        If System.IO.File.Exists(CommonDataLocation & MasterLessonNamesFile & ".ENCRYPTED") Then
            System.IO.File.SetAttributes(CommonDataLocation & MasterLessonNamesFile & ".ENCRYPTED", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & MasterLessonNamesFile & ".ENCRYPTED")
        End If

        ' 498 fills the bar. The labels get the literal "100% Complete" rather than PercentComplete,
        ' though here both equal 100.
        Counter = 498
        PercentComplete = (Counter / FullWidth * 100)
        GrowBar1.Width = Counter
        GrowLabel1A.Text = "100% Complete"
        GrowLabel1B.Text = "100% Complete"
        GrowLabel1A.Refresh()
        GrowLabel1B.Refresh()

    End Sub

#End Region

#Region " Remove Control Reg Files "

    ''' <summary>
    ''' Deletes the registration text files from SupportPath and three numbered text files from
    ''' CommonDataPath. It does not touch the progress bar, so GrowBar1 stays at 50 pixels from
    ''' DeleteWMVFiles until RemoveDataZipFiles moves it.
    ''' </summary>
    Private Sub RemoveControlRegFiles()
        'Declare working variables
        Dim SupportLocation As String = SupportPath
        Dim CommonDataLocation As String = CommonDataPath

        'Delete the registration files
        If System.IO.File.Exists(SupportLocation & "RegistrationInfo.txt") Then
            ' Same pattern as elsewhere: attributes are cleared so read-only files can be deleted,
            ' and only after Exists confirms the file is there, since SetAttributes throws on a
            ' missing file.
            System.IO.File.SetAttributes(SupportLocation & "RegistrationInfo.txt", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "RegistrationInfo.txt")
        End If
        If System.IO.File.Exists(SupportLocation & "RegistrationInfoE.txt") Then
            System.IO.File.SetAttributes(SupportLocation & "RegistrationInfoE.txt", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "RegistrationInfoE.txt")
        End If
        If System.IO.File.Exists(SupportLocation & "LessonsAC.txt") Then
            System.IO.File.SetAttributes(SupportLocation & "LessonsAC.txt", IO.FileAttributes.Normal)
            System.IO.File.Delete(SupportLocation & "LessonsAC.txt")
        End If

        'Delete the files in the common data folder.
        If System.IO.File.Exists(CommonDataLocation & "1146261.txt") Then
            System.IO.File.SetAttributes(CommonDataLocation & "1146261.txt", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & "1146261.txt")
        End If
        If System.IO.File.Exists(CommonDataLocation & "1146262.txt") Then
            System.IO.File.SetAttributes(CommonDataLocation & "1146262.txt", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & "1146262.txt")
        End If
        If System.IO.File.Exists(CommonDataLocation & "1214442.txt") Then
            System.IO.File.SetAttributes(CommonDataLocation & "1214442.txt", IO.FileAttributes.Normal)
            System.IO.File.Delete(CommonDataLocation & "1214442.txt")
        End If

    End Sub

#End Region

End Class
