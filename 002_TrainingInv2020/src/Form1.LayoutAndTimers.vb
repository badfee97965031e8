' Handles the main form's upgrade link, its layout on resize, the sliding control bar, the movie
' progress display and the preparation of the next lesson movie. Each Resize calls AdjustSizes,
' which positions everything against a fixed 1017-pixel design and may start ControlHideTimer.
' That timer, and ControlShowTimer in the other direction, slide the control bar and button panels
' 2 pixels per tick until a rest line and then switch themselves off. MovieTimer polls Player1 on
' each tick into the shared fields TotalMovieTime and CurrentMovieTime before formatting them.
' UnZipTheFile extracts a lesson archive, then moves the extracted movie into the next of ten
' fixed file names, using the form field DeleteCount as its position in that ring between calls.
Imports System.ComponentModel
Imports System.IO
Imports WMPLib
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a catalog or upgrade page address from the course name, CAD product and release, and
    ''' passes it to Process.Start. There are three shapes: the trial catalog page, a per-title
    ''' bundle upgrade page, or one shared single-course upgrade page. A course name matching none
    ''' of the bundle or single-course names opens nothing.
    ''' </summary>
    Private Sub UpgradeNowButtonImage_Click(sender As Object, e As EventArgs) Handles UpgradeNowButtonImage.Click
        'Bring up the web site for the current course for an upgrade purchase
        Dim URL1 As String = "https://www.coursevendor.example/"
        Dim CourseSubName As String = ""
        Dim CourseVer As String = ""
        Dim I As Integer
        ' TheTitle is a working copy, so the comparisons below still test the untrimmed
        ' TheCourseName.
        Dim TheTitle As String = TheCourseName

        'trim the title
        I = TheTitle.IndexOf(":")
        If I > 0 Then
            TheTitle = TheTitle.Remove(0, I + 1)
            'remove blanks if any
            Do While TheTitle.Contains(" ")
                I = TheTitle.IndexOf(" ")
                If I >= 0 Then TheTitle = TheTitle.Remove(I, 1)
            Loop
        End If

        ' Any CADSoftware value other than exactly "Inventor", including an empty one, falls
        ' through to the SolidWorks prefixes.
        If CADSoftware = "Inventor" Then
            CourseSubName = "I"
        Else
            CourseSubName = "S"
        End If
        If CADSoftware = "Inventor" Then
            CourseVer = "Autodesk_Inventor_"
        Else
            CourseVer = "SolidWorks_"
        End If
        'check if it is the trial version
        If TheCourseName = "Trial Version" Then
            ' The trial page uses the long product prefix, giving URL1 & "SolidWorks_" & release &
            ' "_Training_Course_Catalog.htm" for SolidWorks.
            Process.Start(URL1 + CourseVer + CADSoftwareRelease + "_Training_Course_Catalog.htm")
        Else
            'check if it is a bundle package
            If TheCourseName = BundleName1 _
                Or TheCourseName = BundleName2 _
                Or TheCourseName = BundleName3 _
                Or TheCourseName = BundleName4 _
                Or TheCourseName = BundleName5 _
                Or TheCourseName = BundleName6 _
                Then

                ' Bundle pages use the one-letter prefix plus the trimmed title. For the Inventor
                ' example above this gives URL1 & "I" & release & "-AdvancedParts-Upgrade.htm".
                Process.Start(URL1 + CourseSubName + CADSoftwareRelease + "-" + TheTitle + "-Upgrade.htm")
            Else
                ' Every single course shares one page, so TheTitle is not used in this branch.
                If TheCourseName = SingleCourseName1 _
                    Or TheCourseName = SingleCourseName2 _
                    Or TheCourseName = SingleCourseName3 _
                    Or TheCourseName = SingleCourseName4 _
                    Or TheCourseName = SingleCourseName5 _
                    Or TheCourseName = SingleCourseName6 _
                    Or TheCourseName = SingleCourseName7 _
                    Or TheCourseName = SingleCourseName8 _
                    Or TheCourseName = SingleCourseName9 _
                    Or TheCourseName = SingleCourseName10 _
                    Or TheCourseName = SingleCourseName11 _
                    Or TheCourseName = SingleCourseName12 _
                    Or TheCourseName = SingleCourseName13 _
                    Or TheCourseName = SingleCourseName14 _
                    Or TheCourseName = SingleCourseName15 _
                 Then

                    Process.Start(URL1 + CourseSubName + CADSoftwareRelease + "-Single-Upgrade.htm")
                End If
            End If
        End If
    End Sub

    Private Sub Form1_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim FormHeight As Integer = Me.Height
    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize fires on every step of a drag and on maximize or restore, so the layout is
        ' recomputed continuously rather than once at ResizeEnd.
        AdjustSizes()

    End Sub
    ''' <summary>
    ''' Lays the form out around a fixed design block. Past the minimum width, panels and buttons
    ''' are centered and keep their design offsets from WebPanel.Left, while only the screen panel
    ''' and player stretch. Past the minimum height, the control bar is pinned to the bottom edge
    ''' and the design block sits just above it. At or below either minimum, the absolute design
    ''' positions are restored.
    ''' </summary>
    Private Sub AdjustSizes()
        Dim FormWidth As Integer = Me.Width
        Dim FormHeight As Integer = Me.Height
        ' These are the design sizes of the layout at its minimum; every threshold and offset
        ' below is measured against them.
        Dim ControlPanelWidth As Integer = 1017
        Dim ControlPanelHeight As Integer = 125
        Dim HelpPanelWidth As Integer = 1017
        Dim ScreenPanelWidth As Integer = 1017
        Dim ScreenPanelHeight As Integer = 622
        Dim WebPanelWidth As Integer = 1017
        Dim MainWidth As Integer = 1032
        Dim MainHeight As Integer = 622


        ' For a 1232-pixel-wide form, (1232 - 1017) / 2 = 107.5, which rounds to 108 when stored
        ' in Left. The screen width becomes 1232 - 1032 + 1017 = 1217.
        If FormWidth > MainWidth Then
            ControlPanel.Left = (FormWidth - ControlPanelWidth) / 2
            HelpPanel.Left = (FormWidth - HelpPanelWidth) / 2
            RegistrationPanel.Left = (FormWidth - HelpPanelWidth) / 2
            ' ScreenPanel grows by exactly the width beyond MainWidth, and Player1 follows it so
            ' the video fills the panel.
            ScreenPanel.Width = FormWidth - MainWidth + ScreenPanelWidth
            Player1.Width = ScreenPanel.Width
            WebPanel.Left = (FormWidth - WebPanelWidth) / 2
            ' These offsets are added to WebPanel.Left, so WebPanel must be placed first. The same
            ' offsets appear as absolute values in the narrow branch and must be kept in step with
            ' them.
            LessonsComboBox.Left = WebPanel.Left + 550
            HistoryComboBox.Left = LessonsComboBox.Left
            PurchaseButtonPanel.Left = WebPanel.Left + 710
            RegisterButtonPanel.Left = WebPanel.Left + 825
            AutoRegWebBackButtonPictureBox.Left = WebPanel.Left + 457
            StartTheCourseButtonPictureBox.Left = WebPanel.Left + 407
            UpgradeNowButtonImage.Left = WebPanel.Left + 368
            PostReviewPictureBox.Left = WebPanel.Left + 797
            HideControlsButtonPanel.Left = WebPanel.Left + 1023
            VerticalLine1.Left = WebPanel.Left
            VerticalLine2.Left = WebPanel.Left + 1012
            HorizontalLine1.Left = WebPanel.Left
            HorizontalLine2.Left = WebPanel.Left
            EmailRegNextButtonPictureBox.Left = WebPanel.Left + 592
            EmailRegBackButtonPictureBox.Left = WebPanel.Left + 457
            AutoRegWebBackButtonPictureBox.Left = WebPanel.Left + 457
            AutoRegNextButtonPictureBox.Left = WebPanel.Left + 457
            AutoRegBackButtonPictureBox.Left = WebPanel.Left + 457
            RegNextButtonPictureBox.Left = WebPanel.Left + 457
        Else
            ' At or below 1032 pixels wide, everything returns to its design position against the
            ' left edge with no centering.
            ControlPanel.Left = 0
            HelpPanel.Left = 0
            ScreenPanel.Width = ScreenPanelWidth
            Player1.Width = ScreenPanel.Width
            RegistrationPanel.Left = 0
            WebPanel.Left = 0
            LessonsComboBox.Left = 550
            HistoryComboBox.Left = LessonsComboBox.Left
            PurchaseButtonPanel.Left = 710
            RegisterButtonPanel.Left = 825
            AutoRegWebBackButtonPictureBox.Left = 457
            StartTheCourseButtonPictureBox.Left = 407
            UpgradeNowButtonImage.Left = 368
            PostReviewPictureBox.Left = 797
            HideControlsButtonPanel.Left = 1023
            VerticalLine1.Left = WebPanel.Left
            VerticalLine2.Left = WebPanel.Left + 1012
            HorizontalLine1.Left = WebPanel.Left
            HorizontalLine2.Left = WebPanel.Left
            RegisterButtonPanel.Left = 825
            EmailRegNextButtonPictureBox.Left = 592
            EmailRegBackButtonPictureBox.Left = 457
            AutoRegWebBackButtonPictureBox.Left = 457
            AutoRegNextButtonPictureBox.Left = 457
            AutoRegBackButtonPictureBox.Left = 457
            RegNextButtonPictureBox.Left = 457
        End If
        ' Forms taller than 748 (622 + 126) move the control bar to 125 pixels above the bottom.
        ' For a height of 900, ControlPanel.Top is 775 and WebPanel.Top is 900 - 622 - 125 = 153.
        If FormHeight > MainHeight + 126 Then
            ControlPanel.Top = FormHeight - ControlPanelHeight
            ' Above a height of 750 and a width of 1150, the screen takes nearly the full height
            ' (FormHeight - 42, so 858 for 900) and the hide/show button appears. Otherwise the
            ' screen stops 126 pixels short so it ends above the control bar.
            If FormHeight > MainHeight + 128 And FormWidth > MainWidth + 118 Then
                ScreenPanel.Height = FormHeight - 42
                HideControlsButtonPanel.Visible = True
                ' In the "Show Controls" state the button gets its show image, and
                ' ControlHideTimer starts sliding the bar down from the Height - 125 just set. A
                ' resize while hidden therefore restarts the slide from the shown position.
                If ControlVisibility = "Show Controls" Then
                    HideControlsButtonPictureBox.Image = My.Resources.ShowControlsButtonUp
                    ControlHideTimer.Enabled = True
                End If
            Else
                ScreenPanel.Height = FormHeight - 126
                HideControlsButtonPanel.Visible = False
            End If


            ' The offsets that follow place each control relative to WebPanel.Top, so the 622-high
            ' design block moves as one unit with the bottom of the form.
            Player1.Height = ScreenPanel.Height
            WebPanel.Top = FormHeight - MainHeight - ControlPanelHeight
            RegistrationPanel.Top = FormHeight - MainHeight - ControlPanelHeight
            LessonsComboBox.Top = WebPanel.Top + 110
            HistoryComboBox.Top = LessonsComboBox.Top
            HelpPanel.Top = WebPanel.Top + 597
            PurchaseButtonPanel.Top = WebPanel.Top + 595
            RegisterButtonPanel.Top = WebPanel.Top + 595
            AutoRegWebBackButtonPictureBox.Top = WebPanel.Top + 439
            StartTheCourseButtonPictureBox.Top = WebPanel.Top + 395
            UpgradeNowButtonImage.Top = WebPanel.Top + 554
            PostReviewPictureBox.Top = WebPanel.Top + 547
            HideControlsButtonPanel.Top = WebPanel.Top + 680

            VerticalLine1.Top = WebPanel.Top
            VerticalLine2.Top = WebPanel.Top
            HorizontalLine1.Top = WebPanel.Top
            HorizontalLine2.Top = WebPanel.Top + 622
            EmailRegNextButtonPictureBox.Top = WebPanel.Top + 542
            EmailRegBackButtonPictureBox.Top = WebPanel.Top + 542
            AutoRegWebBackButtonPictureBox.Top = WebPanel.Top + 439
            AutoRegNextButtonPictureBox.Top = WebPanel.Top + 439
            AutoRegBackButtonPictureBox.Top = WebPanel.Top + 483
            RegNextButtonPictureBox.Top = WebPanel.Top + 479

        Else
            ' At or below 748 the design layout returns. ControlVisibility is forced to "Hide
            ' Controls" here, so a later enlarge does not start the hide timer.
            ControlPanel.Top = 623
            HelpPanel.Top = 597
            ScreenPanel.Height = ScreenPanelHeight
            Player1.Height = ScreenPanel.Height
            RegistrationPanel.Top = 0
            WebPanel.Top = 0
            LessonsComboBox.Top = 110
            HistoryComboBox.Top = LessonsComboBox.Top
            PurchaseButtonPanel.Top = 595
            RegisterButtonPanel.Top = 595
            AutoRegWebBackButtonPictureBox.Top = 439
            StartTheCourseButtonPictureBox.Top = 395
            UpgradeNowButtonImage.Top = 554
            PostReviewPictureBox.Top = 547
            ' HideControlsButtonPanel.Visible is not changed in this branch, so it keeps whatever
            ' the tall branch last set.
            HideControlsButtonPanel.Top = WebPanel.Top + 680
            ControlVisibility = "Hide Controls"
            VerticalLine1.Top = WebPanel.Top
            VerticalLine2.Top = WebPanel.Top
            HorizontalLine1.Top = WebPanel.Top
            HorizontalLine2.Top = WebPanel.Top + 622
            EmailRegNextButtonPictureBox.Top = 542
            EmailRegBackButtonPictureBox.Top = 542
            AutoRegWebBackButtonPictureBox.Top = 439
            AutoRegNextButtonPictureBox.Top = 439
            AutoRegBackButtonPictureBox.Top = 483
            RegNextButtonPictureBox.Top = 479
        End If
    End Sub

    ''' <summary>
    ''' Moves the bar and both buttons up 2 px per tick. It stops at the resting top that
    ''' AdjustSizes uses, Height - 125.
    ''' </summary>
    Private Sub ControlShowTimer_Tick(sender As Object, e As EventArgs) Handles ControlShowTimer.Tick
        ' Handles sliding the Control Panel up to the bottom of the screen
        Dim Form_Height As Integer
        ' Only RegisterButtonPanel's top is read. PurchaseButtonPanel is then set to that same
        ' value, so the two button panels move together even if they started apart.
        Dim ControlY As Integer
        Dim ButtonY As Integer

        Form_Height = Me.Height

        ControlY = ControlPanel.Top

        ButtonY = RegisterButtonPanel.Top

        ' Each step happens while the top is still below Height - 125. An odd gap therefore ends
        ' one pixel past that line: on a 900-high form, a start of 850 ends at 774.
        If ControlY > Form_Height - 125 Then
            ControlY = ControlY - 2
            ButtonY = ButtonY - 2
            ControlPanel.Top = ControlY
            RegisterButtonPanel.Top = ButtonY
            PurchaseButtonPanel.Top = ButtonY
        Else
            ' The timer turns itself off once the bar is up, and must be re-enabled elsewhere to
            ' slide again.
            ControlShowTimer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moves the bar and both button panels down 2 pixels per tick until the bar's top reaches
    ''' Height - 50, leaving a 50-pixel strip visible. From 775 on a 900-high form this takes 38
    ''' moving ticks and stops at 851.
    ''' </summary>
    Private Sub ControlHideTimer_Tick(sender As Object, e As EventArgs) Handles ControlHideTimer.Tick
        ' Handles sliding the Control Panel down to the bottom of the screen
        Dim Form_Height As Integer
        Dim ControlY As Integer
        Dim ButtonY As Integer

        Form_Height = Me.Height

        ControlY = ControlPanel.Top

        ButtonY = RegisterButtonPanel.Top

        If ControlY < Form_Height - 50 Then
            ControlY = ControlY + 2
            ButtonY = ButtonY + 2
            ' Only the control bar and the two button panels slide; the hide/show button and the
            ' screen panel keep their places.
            ControlPanel.Top = ControlY
            RegisterButtonPanel.Top = ButtonY
            PurchaseButtonPanel.Top = ButtonY
        Else
            ControlHideTimer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Polls the player on each tick instead of reacting to player events, so the display is only
    ''' as current as the last tick.
    ''' </summary>
    Private Sub MovieTimer_Tick(sender As Object, e As EventArgs) Handles MovieTimer.Tick
        'It handles the movie time meter and slider as well as the TimeCounterTextBox.
        Dim currentPosition As Double
        Dim Duration As Double
        Dim Percentage As Double
        ' Both values are in seconds as Windows Media Player reports them. Duration stays 0 until
        ' media is loaded, which is the case the zero check covers.
        currentPosition = Player1.Ctlcontrols.currentPosition
        Duration = Player1.currentMedia.duration
        ' TotalMovieTime and CurrentMovieTime are form fields read by GetTotalMovieTime and
        ' GetCurrentMovieTime, so they must be set before those calls below.
        TotalMovieTime = Duration
        If Duration <> 0 Then
            Percentage = currentPosition / Duration
        Else
            Percentage = 0
        End If
        ' The slider track is treated as 1000 pixels wide. At 30 s into a 120 s movie the ratio is
        ' 0.25, so Left becomes 250.
        MovieSliderButton.Left = Percentage * 1000
        ' Multiplying back by Duration gives currentPosition again when the duration is nonzero,
        ' and 0 otherwise.
        CurrentMovieTime = Percentage * Duration
        CurrentTimeText.Text = GetCurrentMovieTime()
        TotalTimeText.Text = GetTotalMovieTime()
    End Sub

    ''' <summary>
    ''' Extracts the archive named TheZipFileName into Support\Control under AppPath. It then
    ''' renames the extracted movie, found by EncComboBox.Text, to the current name in a ten-name
    ''' ring and returns that full path. It returns an empty string when the input is empty, when
    ''' DeleteCount selects no slot, or when the extracted file is not found.
    ''' </summary>
    Private Function UnZipTheFile(TheZipFileName As String) As String
        '--------------------------------------------------------------------------
        ' This function will unzip and decrypt the next movie for this lesson
        '--------------------------------------------------------------------------
        Dim TheFile As String = ""

        ' An empty name calls DoorSlam and returns before any file is touched.
        If TheZipFileName = "" Then
            DoorSlam()
            Return ""
        End If

        'Set the license key for Xceed components
        Xceed.Zip.Licenser.LicenseKey = "<XCEED_LICENSE_KEY>"

        ' Archives are read from under CommonAppPath, while extracted files go under AppPath; the
        ' two roots can differ.
        Dim SupportDataPath As String = CommonAppPath & "\Support\Data\"
        Dim SupportControlPath As String = AppPath & "\Support\Control\"

        ' Check if the zip file is there
        If My.Computer.FileSystem.FileExists(SupportDataPath & TheZipFileName & ".zip") Then
            My.Computer.FileSystem.RenameFile(SupportDataPath & TheZipFileName & ".zip", TheZipFileName & ".ENCRYPTED")
        End If
        My.Computer.FileSystem.RenameFile(SupportDataPath & TheZipFileName & ".ENCRYPTED", TheZipFileName & ".zip")

        ' Create a new ZipArchive instance.
        Dim theArchive As New Xceed.Zip.ZipArchive(New Xceed.FileSystem.DiskFile(SupportDataPath & TheZipFileName & ".zip"))

        ' Ensure that the archive exists.
        If Not theArchive.Exists Then
            MessageBox.Show("The specified zip file does not exist.")
        End If

        ' Create a new DiskFolder instance that will be the destination of the extraction.
        Dim destinationFolder As Xceed.FileSystem.DiskFolder = New Xceed.FileSystem.DiskFolder(AppPath & "\Support\Control")

        ' Set the password that will be used to decrypt the archive. Testing is to be unlocked, flagged by 0
        If TrialMode = 0 Then
            theArchive.DefaultDecryptionPassword = "<ARCHIVE_PASSWORD>"
        Else
            theArchive.DefaultDecryptionPassword = "<ARCHIVE_PASSWORD>"
        End If

        'Copy the files from the archive to the Support\Control folder and overwrite if the same file exists at the destination
        theArchive.CopyFilesTo(destinationFolder, True, True)

        ' Rename the zip file back to its encrypted name
        If My.Computer.FileSystem.FileExists(SupportDataPath & TheZipFileName & ".zip") Then
            ' After extraction the archive goes back to its .ENCRYPTED name, which is the form the
            ' next call expects to find.
            My.Computer.FileSystem.RenameFile(SupportDataPath & TheZipFileName & ".zip", TheZipFileName & ".ENCRYPTED")
        End If

        ' In this extra code is added to make sure that old encrypted and deencrypted
        '  files are destroyed. If there are no files to detect then this code is skipped.

        If File.Exists(SupportControlPath & "Z6v7483bd98.wmv") = False And DeleteCount = 1 Then
            ' DeleteCount advances before the extracted file is checked, so a missing .ENCRYPTED
            ' file still moves the ring on and the call returns "".
            DeleteCount = 2
            ' The extracted movie is expected in Support\Control as EncComboBox.Text plus
            ' ".ENCRYPTED"; the rename gives it the .wmv name that is returned.
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "Z6v7483bd98.wmv")
                TheFile = SupportControlPath & "Z6v7483bd98.wmv"
                If File.Exists(SupportControlPath & "V2v5D5639J.wmv") Then
                    ' Attributes are reset to Normal first so that a read-only copy does not make
                    ' File.Delete fail.
                    File.SetAttributes(SupportControlPath & "V2v5D5639J.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "V2v5D5639J.wmv")
                End If
                If File.Exists(SupportControlPath & "Ab65fc8e4556.wmv") Then
                    File.SetAttributes(SupportControlPath & "Ab65fc8e4556.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "Ab65fc8e4556.wmv")
                End If
                If File.Exists(SupportControlPath & "mayg649ovki878.wmv") Then
                    File.SetAttributes(SupportControlPath & "mayg649ovki878.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "mayg649ovki878.wmv")
                End If
                If File.Exists(SupportControlPath & "lpon7896gvt.wmv") Then
                    File.SetAttributes(SupportControlPath & "lpon7896gvt.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "lpon7896gvt.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "V2v5D5639J.wmv") = False And DeleteCount = 2 Then
            ' Slot 2 follows the same pattern, and its four deletions are slots 3 to 6.
            DeleteCount = 3
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "V2v5D5639J.wmv")
                TheFile = SupportControlPath & "V2v5D5639J.wmv"
                If File.Exists(SupportControlPath & "Ab65fc8e4556.wmv") Then
                    File.SetAttributes(SupportControlPath & "Ab65fc8e4556.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "Ab65fc8e4556.wmv")
                End If
                If File.Exists(SupportControlPath & "mayg649ovki878.wmv") Then
                    File.SetAttributes(SupportControlPath & "mayg649ovki878.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "mayg649ovki878.wmv")
                End If
                If File.Exists(SupportControlPath & "lpon7896gvt.wmv") Then
                    File.SetAttributes(SupportControlPath & "lpon7896gvt.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "lpon7896gvt.wmv")
                End If
                If File.Exists(SupportControlPath & "1cxg378s45g.wmv") Then
                    File.SetAttributes(SupportControlPath & "1cxg378s45g.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "1cxg378s45g.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "Ab65fc8e4556.wmv") = False And DeleteCount = 3 Then
            DeleteCount = 4
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "Ab65fc8e4556.wmv")
                TheFile = SupportControlPath & "Ab65fc8e4556.wmv"
                If File.Exists(SupportControlPath & "mayg649ovki878.wmv") Then
                    File.SetAttributes(SupportControlPath & "mayg649ovki878.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "mayg649ovki878.wmv")
                End If
                If File.Exists(SupportControlPath & "lpon7896gvt.wmv") Then
                    File.SetAttributes(SupportControlPath & "lpon7896gvt.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "lpon7896gvt.wmv")
                End If
                If File.Exists(SupportControlPath & "1cxg378s45g.wmv") Then
                    File.SetAttributes(SupportControlPath & "1cxg378s45g.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "1cxg378s45g.wmv")
                End If
                If File.Exists(SupportControlPath & "n987b6fje645.wmv") Then
                    File.SetAttributes(SupportControlPath & "n987b6fje645.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "n987b6fje645.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "mayg649ovki878.wmv") = False And DeleteCount = 4 Then
            DeleteCount = 5
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "mayg649ovki878.wmv")
                TheFile = SupportControlPath & "mayg649ovki878.wmv"
                If File.Exists(SupportControlPath & "lpon7896gvt.wmv") Then
                    File.SetAttributes(SupportControlPath & "lpon7896gvt.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "lpon7896gvt.wmv")
                End If
                If File.Exists(SupportControlPath & "1cxg378s45g.wmv") Then
                    File.SetAttributes(SupportControlPath & "1cxg378s45g.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "1cxg378s45g.wmv")
                End If
                If File.Exists(SupportControlPath & "n987b6fje645.wmv") Then
                    File.SetAttributes(SupportControlPath & "n987b6fje645.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "n987b6fje645.wmv")
                End If
                If File.Exists(SupportControlPath & "b9m7857hfds.wmv") Then
                    File.SetAttributes(SupportControlPath & "b9m7857hfds.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "b9m7857hfds.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "lpon7896gvt.wmv") = False And DeleteCount = 5 Then
            DeleteCount = 6
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "lpon7896gvt.wmv")
                TheFile = SupportControlPath & "lpon7896gvt.wmv"
                If File.Exists(SupportControlPath & "1cxg378s45g.wmv") Then
                    File.SetAttributes(SupportControlPath & "1cxg378s45g.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "1cxg378s45g.wmv")
                End If
                If File.Exists(SupportControlPath & "n987b6fje645.wmv") Then
                    File.SetAttributes(SupportControlPath & "n987b6fje645.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "n987b6fje645.wmv")
                End If
                If File.Exists(SupportControlPath & "b9m7857hfds.wmv") Then
                    File.SetAttributes(SupportControlPath & "b9m7857hfds.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "b9m7857hfds.wmv")
                End If
                If File.Exists(SupportControlPath & "xx5438jbuyt54.wmv") Then
                    File.SetAttributes(SupportControlPath & "xx5438jbuyt54.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "xx5438jbuyt54.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "1cxg378s45g.wmv") = False And DeleteCount = 6 Then
            DeleteCount = 7
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "1cxg378s45g.wmv")
                TheFile = SupportControlPath & "1cxg378s45g.wmv"
                If File.Exists(SupportControlPath & "n987b6fje645.wmv") Then
                    File.SetAttributes(SupportControlPath & "n987b6fje645.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "n987b6fje645.wmv")
                End If
                If File.Exists(SupportControlPath & "b9m7857hfds.wmv") Then
                    File.SetAttributes(SupportControlPath & "b9m7857hfds.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "b9m7857hfds.wmv")
                End If
                If File.Exists(SupportControlPath & "xx5438jbuyt54.wmv") Then
                    File.SetAttributes(SupportControlPath & "xx5438jbuyt54.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "xx5438jbuyt54.wmv")
                End If
                If File.Exists(SupportControlPath & "qv674gyd768g7.wmv") Then
                    File.SetAttributes(SupportControlPath & "qv674gyd768g7.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "qv674gyd768g7.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "n987b6fje645.wmv") = False And DeleteCount = 7 Then
            ' Slot 7 is the first whose deletions wrap around the ring, removing slots 8, 9, 10
            ' and 1.
            DeleteCount = 8
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "n987b6fje645.wmv")
                TheFile = SupportControlPath & "n987b6fje645.wmv"
                If File.Exists(SupportControlPath & "b9m7857hfds.wmv") Then
                    File.SetAttributes(SupportControlPath & "b9m7857hfds.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "b9m7857hfds.wmv")
                End If
                If File.Exists(SupportControlPath & "xx5438jbuyt54.wmv") Then
                    File.SetAttributes(SupportControlPath & "xx5438jbuyt54.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "xx5438jbuyt54.wmv")
                End If
                If File.Exists(SupportControlPath & "qv674gyd768g7.wmv") Then
                    File.SetAttributes(SupportControlPath & "qv674gyd768g7.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "qv674gyd768g7.wmv")
                End If
                If File.Exists(SupportControlPath & "Z6v7483bd98.wmv") Then
                    File.SetAttributes(SupportControlPath & "Z6v7483bd98.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "Z6v7483bd98.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "b9m7857hfds.wmv") = False And DeleteCount = 8 Then
            DeleteCount = 9
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "b9m7857hfds.wmv")
                TheFile = SupportControlPath & "b9m7857hfds.wmv"
                If File.Exists(SupportControlPath & "xx5438jbuyt54.wmv") Then
                    File.SetAttributes(SupportControlPath & "xx5438jbuyt54.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "xx5438jbuyt54.wmv")
                End If
                If File.Exists(SupportControlPath & "qv674gyd768g7.wmv") Then
                    File.SetAttributes(SupportControlPath & "qv674gyd768g7.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "qv674gyd768g7.wmv")
                End If
                If File.Exists(SupportControlPath & "Z6v7483bd98.wmv") Then
                    File.SetAttributes(SupportControlPath & "Z6v7483bd98.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "Z6v7483bd98.wmv")
                End If
                If File.Exists(SupportControlPath & "V2v5D5639J.wmv") Then
                    File.SetAttributes(SupportControlPath & "V2v5D5639J.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "V2v5D5639J.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "xx5438jbuyt54.wmv") = False And DeleteCount = 9 Then
            DeleteCount = 10
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "xx5438jbuyt54.wmv")
                TheFile = SupportControlPath & "xx5438jbuyt54.wmv"
                If File.Exists(SupportControlPath & "qv674gyd768g7.wmv") Then
                    File.SetAttributes(SupportControlPath & "qv674gyd768g7.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "qv674gyd768g7.wmv")
                End If
                If File.Exists(SupportControlPath & "Z6v7483bd98.wmv") Then
                    File.SetAttributes(SupportControlPath & "Z6v7483bd98.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "Z6v7483bd98.wmv")
                End If
                If File.Exists(SupportControlPath & "V2v5D5639J.wmv") Then
                    File.SetAttributes(SupportControlPath & "V2v5D5639J.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "V2v5D5639J.wmv")
                End If
                If File.Exists(SupportControlPath & "Ab65fc8e4556.wmv") Then
                    File.SetAttributes(SupportControlPath & "Ab65fc8e4556.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "Ab65fc8e4556.wmv")
                End If
            End If
        ElseIf File.Exists(SupportControlPath & "qv674gyd768g7.wmv") = False And DeleteCount = 10 Then
            ' Slot 10 sets DeleteCount back to 1, closing the ring; its deletions cover slots 1 to
            ' 4.
            DeleteCount = 1
            If File.Exists(SupportControlPath & EncComboBox.Text & ".ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(SupportControlPath & EncComboBox.Text & ".ENCRYPTED", "qv674gyd768g7.wmv")
                TheFile = SupportControlPath & "qv674gyd768g7.wmv"
                If File.Exists(SupportControlPath & "Z6v7483bd98.wmv") Then
                    File.SetAttributes(SupportControlPath & "Z6v7483bd98.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "Z6v7483bd98.wmv")
                End If
                If File.Exists(SupportControlPath & "V2v5D5639J.wmv") Then
                    File.SetAttributes(SupportControlPath & "V2v5D5639J.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "V2v5D5639J.wmv")
                End If
                If File.Exists(SupportControlPath & "Ab65fc8e4556.wmv") Then
                    File.SetAttributes(SupportControlPath & "Ab65fc8e4556.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "Ab65fc8e4556.wmv")
                End If
                If File.Exists(SupportControlPath & "mayg649ovki878.wmv") Then
                    File.SetAttributes(SupportControlPath & "mayg649ovki878.wmv", FileAttributes.Normal)
                    File.Delete(SupportControlPath & "mayg649ovki878.wmv")
                End If
            End If
        End If
        ' TheFile is still empty unless a branch found the extracted file and renamed it into its
        ' slot.
        Return TheFile
    End Function

End Class
