' Runs the main form's startup sequence and its support routines. A one-shot startup timer reads
' the registration and course key codes and fetches data from a CD or the download site. It then
' sets volume and playback rate from the slider button positions and loads either the full course
' or the trial content before playing a movie. DownloadFile keeps the previous copy of a data file
' under a backup name until FileRedirected confirms the new file is not a "Page Not Found" page.
' Other routines rebuild the fifteen LLAC HTML pages from their Temp copies, shrink fonts on
' screens that are not at 96 DPI, nudge the lesson slider, and request a product-key lockout page.
Imports Microsoft.Win32
Imports System.IO
Imports System.Management
Imports System.Management.Instrumentation
Imports System.Net
Imports Xceed.Zip
Imports Xceed.FileSystem
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores each of the fifteen LLAC pages from its matching LLACnTemp.html and reloads the
    ''' paired LLHTMLComboBox from the restored page. The combos are emptied first, so any page that
    ''' does not exist leaves its combo empty instead of showing stale items.
    ''' </summary>
    Private Sub ResetLLHTML()
        LLHTMLComboBox1.Items.Clear()
        LLHTMLComboBox2.Items.Clear()
        LLHTMLComboBox3.Items.Clear()
        LLHTMLComboBox4.Items.Clear()
        LLHTMLComboBox5.Items.Clear()
        LLHTMLComboBox6.Items.Clear()
        LLHTMLComboBox7.Items.Clear()
        LLHTMLComboBox8.Items.Clear()
        LLHTMLComboBox9.Items.Clear()
        LLHTMLComboBox10.Items.Clear()
        LLHTMLComboBox11.Items.Clear()
        LLHTMLComboBox12.Items.Clear()
        LLHTMLComboBox13.Items.Clear()
        LLHTMLComboBox14.Items.Clear()
        LLHTMLComboBox15.Items.Clear()

        ' A live page is replaced only if it already exists, so a missing LLACn.html is never
        ' created here. Clearing the attributes first lets File.Delete remove a read-only copy. If
        ' the Temp file is missing, File.Copy throws after the live file has already been deleted.
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC1.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC1.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC1.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC1Temp.html", AppPath & "\Support\Control\HTML\LLAC1.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC2.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC2.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC2.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC2Temp.html", AppPath & "\Support\Control\HTML\LLAC2.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC3.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC3.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC3.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC3Temp.html", AppPath & "\Support\Control\HTML\LLAC3.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC4.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC4.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC4.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC4Temp.html", AppPath & "\Support\Control\HTML\LLAC4.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC5.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC5.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC5.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC5Temp.html", AppPath & "\Support\Control\HTML\LLAC5.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC6.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC6.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC6.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC6Temp.html", AppPath & "\Support\Control\HTML\LLAC6.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC7.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC7.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC7.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC7Temp.html", AppPath & "\Support\Control\HTML\LLAC7.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC8.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC8.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC8.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC8Temp.html", AppPath & "\Support\Control\HTML\LLAC8.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC9.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC9.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC9.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC9Temp.html", AppPath & "\Support\Control\HTML\LLAC9.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC10.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC10.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC10.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC10Temp.html", AppPath & "\Support\Control\HTML\LLAC10.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC11.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC11.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC11.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC11Temp.html", AppPath & "\Support\Control\HTML\LLAC11.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC12.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC12.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC12.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC12Temp.html", AppPath & "\Support\Control\HTML\LLAC12.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC13.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC13.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC13.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC13Temp.html", AppPath & "\Support\Control\HTML\LLAC13.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC14.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC14.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC14.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC14Temp.html", AppPath & "\Support\Control\HTML\LLAC14.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC15.html") Then
            System.IO.File.SetAttributes(AppPath & "\Support\Control\HTML\LLAC15.html", IO.FileAttributes.Normal)
            System.IO.File.Delete(AppPath & "\Support\Control\HTML\LLAC15.html")
            System.IO.File.Copy(AppPath & "\Support\Control\HTML\LLAC15Temp.html", AppPath & "\Support\Control\HTML\LLAC15.html")
        End If

        ' Loading runs only after all fifteen pages are restored, so every combo reflects the Temp
        ' contents. Page n always feeds LLHTMLComboBox n.
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC1.html") Then
            LoadComboBox(LLHTMLComboBox1, AppPath & "\Support\Control\HTML\LLAC1.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC2.html") Then
            LoadComboBox(LLHTMLComboBox2, AppPath & "\Support\Control\HTML\LLAC2.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC3.html") Then
            LoadComboBox(LLHTMLComboBox3, AppPath & "\Support\Control\HTML\LLAC3.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC4.html") Then
            LoadComboBox(LLHTMLComboBox4, AppPath & "\Support\Control\HTML\LLAC4.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC5.html") Then
            LoadComboBox(LLHTMLComboBox5, AppPath & "\Support\Control\HTML\LLAC5.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC6.html") Then
            LoadComboBox(LLHTMLComboBox6, AppPath & "\Support\Control\HTML\LLAC6.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC7.html") Then
            LoadComboBox(LLHTMLComboBox7, AppPath & "\Support\Control\HTML\LLAC7.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC8.html") Then
            LoadComboBox(LLHTMLComboBox8, AppPath & "\Support\Control\HTML\LLAC8.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC9.html") Then
            LoadComboBox(LLHTMLComboBox9, AppPath & "\Support\Control\HTML\LLAC9.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC10.html") Then
            LoadComboBox(LLHTMLComboBox10, AppPath & "\Support\Control\HTML\LLAC10.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC11.html") Then
            LoadComboBox(LLHTMLComboBox11, AppPath & "\Support\Control\HTML\LLAC11.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC12.html") Then
            LoadComboBox(LLHTMLComboBox12, AppPath & "\Support\Control\HTML\LLAC12.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC13.html") Then
            LoadComboBox(LLHTMLComboBox13, AppPath & "\Support\Control\HTML\LLAC13.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC14.html") Then
            LoadComboBox(LLHTMLComboBox14, AppPath & "\Support\Control\HTML\LLAC14.html")
        End If
        If System.IO.File.Exists(AppPath & "\Support\Control\HTML\LLAC15.html") Then
            LoadComboBox(LLHTMLComboBox15, AppPath & "\Support\Control\HTML\LLAC15.html")
        End If
    End Sub

    ''' <summary>
    ''' Builds a URL from My.Settings.DownloadsURL, the folder BadProductKeys/ and the current
    ''' product key plus ".htm", then points WebBrowser2 at it. Navigate only starts the load, so
    ''' nothing here inspects the page that comes back.
    ''' </summary>
    Private Sub CheckProductKeyLockout()
        Dim ProdKeyURL As String
        ProdKeyURL = My.Settings.DownloadsURL & "BadProductKeys/" & TheProductKey & ".htm"

        Try
            ' Any exception raised while starting navigation switches the program to offline
            ' working, for HttpListenerException and every other exception alike.
            WebBrowser2.Navigate(ProdKeyURL)
        Catch ex As System.Net.HttpListenerException
            WorkOnline = False
        Catch ex As Exception
            WorkOnline = False
        End Try
    End Sub

    ''' <summary>
    ''' Moves the movie slider 10 pixels earlier and lets SetSliderMovie seek to the matching
    ''' position. The web panel and combo boxes are hidden first so the movie view is uncovered.
    ''' </summary>
    Private Sub StepLessonBack()
        ButtonClick()
        WebPanel.Visible = False
        HideComboBoxes()
        ' A button left of 13 or less snaps to 0 instead of going negative. For example, Left 15
        ' becomes 5 and Left 12 becomes 0.
        If MovieSliderButton.Left > 12 Then
            MovieSliderButton.Left = MovieSliderButton.Left - 10
        Else
            MovieSliderButton.Left = 0
        End If
        ' The new position is recorded before SetSliderMovie runs and the slider timer restarts,
        ' so the seek uses the stepped value.
        InstantMovieTimeSliderButton = MovieSliderButton.Left
        SetSliderMovie()
        MovieSliderTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirror of StepLessonBack, moving the slider 10 pixels later.
    ''' </summary>
    Private Sub StepLessonForward()
        Dim MaxRight As Integer
        ButtonClick()
        WebPanel.Visible = False
        HideComboBoxes()
        ' The step is allowed only while the button is left of the bar width minus 15. With a
        ' 300-pixel bar, MaxRight is 285, so Left 280 moves to 290 and no further steps happen.
        MaxRight = MovieSliderBar.Width - 15
        If MovieSliderButton.Left < MaxRight Then
            MovieSliderButton.Left = MovieSliderButton.Left + 10
        End If
        InstantMovieTimeSliderButton = MovieSliderButton.Left
        SetSliderMovie()
        MovieSliderTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Shrinks the fonts of the form's text controls in proportion to 96 divided by the screen DPI.
    ''' It skips all scaling when the DPI reads as 96 or StartTheCourseClicked is 1.
    ''' </summary>
    Private Sub ScaleTheText()
        Dim ScreenGraphics As Graphics
        Dim ScreenDpi As String
        Dim factor As Double
        Dim ScaleFont As Font
        Dim NewSize As Integer
        Dim NowPlayingFont As Font
        Dim NowPlayingSize As Integer
        Dim ProdKeyFont As Font
        Dim ProdKeySize As Integer
        Dim VolumeFont As Font
        Dim VolumeSize As Integer
        Dim FirstNameFont As Font
        Dim FirstNameSize As Integer
        Dim LabelFont As Font
        Dim LabelSize As Integer
        ' Measures the DPI from a Graphics object on the form's own window handle. That object is
        ' disposed at the end whether or not scaling happened.
        ScreenGraphics = Graphics.FromHwnd(Me.Handle)
        ScreenDpi = ScreenGraphics.DpiX.ToString()
        ' DpiX is compared as text, and "96" / ScreenDpi relies on VB converting both strings to Double.
        If ScreenDpi <> "96" And StartTheCourseClicked <> 1 Then 'Does the screen use a scaling other than 96 DPI?
            ' At 120 DPI the factor is 96 / 120 = 0.8. At 144 DPI it is about 0.667.
            factor = "96" / ScreenDpi
            ScaleFont = LessonNameText1.Font
            ' The size goes into an Integer, so fractions are rounded to whole points. A 9 pt font
            ' at factor 0.8 gives 7.2, which becomes 7. The same rounded size is then reused for
            ' every control sharing this group's font.
            NewSize = ScaleFont.Size * factor
            LessonNameText1.Font = New Font(ScaleFont.Name, NewSize, ScaleFont.Style)
            LessonNameText2.Font = New Font(ScaleFont.Name, NewSize, ScaleFont.Style)
            SpeedText.Font = New Font(ScaleFont.Name, NewSize, ScaleFont.Style)
            VolumeText.Font = New Font(ScaleFont.Name, NewSize, ScaleFont.Style)
            ' Each group takes its base font from one control and applies it to its siblings. The
            ' siblings therefore end up with that control's name and style, not their own.
            NowPlayingFont = NowPlaying.Font
            NowPlayingSize = NowPlayingFont.Size * factor
            NowPlaying.Font = New Font(NowPlayingFont.Name, NowPlayingSize, NowPlayingFont.Style)
            CurrentTimeText.Font = New Font(NowPlayingFont.Name, NowPlayingSize, NowPlayingFont.Style)
            TotalTimeText.Font = New Font(NowPlayingFont.Name, NowPlayingSize, NowPlayingFont.Style)
            ProdKeyFont = ProdKeyComboBox1.Font
            ProdKeySize = ProdKeyFont.Size * factor
            ProdKeyComboBox1.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            ProdKeyComboBox2.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            ProdKeyComboBox3.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            ProdKeyComboBox4.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            ProdKeyComboBox1E.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            ProdKeyComboBox2E.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            ProdKeyComboBox3E.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            ProdKeyComboBox4E.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            AuthCodeComboBox.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            CompanyComboBox.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            EmailAddressComboBox.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            HistoryComboBox.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            InstallCodeViewComboBox.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            LastNameComboBox.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            LessonsComboBox.Font = New Font(ProdKeyFont.Name, ProdKeySize, ProdKeyFont.Style)
            VolumeFont = RadioButton1.Font
            VolumeSize = VolumeFont.Size * factor
            RadioButton1.Font = New Font(VolumeFont.Name, VolumeSize, VolumeFont.Style)
            RadioButton2.Font = New Font(VolumeFont.Name, VolumeSize, VolumeFont.Style)
            FirstNameFont = FirstNameComboBox.Font
            FirstNameSize = FirstNameFont.Size * factor
            FirstNameComboBox.Font = New Font(FirstNameFont.Name, FirstNameSize, FirstNameFont.Style)
            ' The label groups are re-seeded three times, from Label2, Label3 and Label5. Labels
            ' from Label5 onward, plus the key, auth-code, link and start labels, all take
            ' Label5's scaled font.
            LabelFont = Label2.Font
            LabelSize = LabelFont.Size * factor
            Label2.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label19.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            LabelFont = Label3.Font
            LabelSize = LabelFont.Size * factor
            Label3.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label4.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            LabelFont = Label5.Font
            LabelSize = LabelFont.Size * factor
            Label5.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label6.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label8.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label9.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label10.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label11.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label12.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label13.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label14.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label15.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label16.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label17.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label18.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label20.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label21.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label22.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label23.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label24.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label25.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label26.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label27.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label28.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label29.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label30.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label31.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label32.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label33.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label34.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            Label35.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            ValidEKeyLabel.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            ValidEAuthCodeLabel.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            ValidKeyLabel.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            LinkLabel1.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
            StartCourseLabel.Font = New Font(LabelFont.Name, LabelSize, LabelFont.Style)
        End If
        ScreenGraphics.Dispose()
    End Sub

    ''' <summary>
    ''' Any value of CADSoftware other than exactly "Inventor", including an empty one, gives "SW".
    ''' DownloadFile builds its URL from this abbreviation, so this must run before any download.
    ''' </summary>
    Private Sub CalculateGlobalVariables()
        If CADSoftware = "Inventor" Then
            CADSoftwareAbbreviation = "Inv"
        Else
            CADSoftwareAbbreviation = "SW"
        End If
    End Sub

    ''' <summary>
    ''' Turning the timer off first makes this startup body run a single time. The steps that follow
    ''' depend on their order.
    ''' </summary>
    Private Sub StartupTimer_Tick(sender As System.Object, e As System.EventArgs) Handles StartupTimer.Tick
        StartupTimer.Enabled = False
        ' Both key codes are read before CheckCourseStatus and before the full-or-trial decision
        ' below, which compares them.
        TheRegistrationKey = GetBRASARORegKey()
        TheRegKeyTestCode = GetCourseKeyCode()
        CheckCourseStatus()
        ' Updates are fetched before any index or combo box loads, so the lists read files that
        ' are already up to date.
        CheckForUpdates()
        SetDefaultSettings()
        SetVolumeButton()
        ' GetTheVolume takes the volume button's Left, so it must follow SetVolumeButton. Likewise
        ' the playback rate is read from SpeedButton.Left only after SetSpeedButton has run.
        Player1.settings.volume = GetTheVolume(VolumeButton.Left)
        SetSpeedButton()
        LoadMasterIndex()
        LoadSuperMasterComboBox()
        Player1.settings.rate = GetTheSpeed(SpeedButton.Left)
        SetShortCutKeys()
        ' Full mode needs both the registration key to equal the course key code and ProdKeyOK to
        ' pass. If either check fails, the trial branch runs with TrialMode 1.
        If (TheRegistrationKey = TheRegKeyTestCode) And ProdKeyOK() = True Then
            TrialMode = 0
            GenerateMasters()
            LoadLessonComboBoxes()
            UpdateHTMLFiles()
            LLHTMLAddBold()
            ' Zip files are deleted in both branches, after the lesson lists and HTML pages have
            ' been built in the full branch.
            DeleteZipFiles()
            HideUpgradeRegButtons()
            ActivateControlPanel()
            LoadMovie()
            PlayMovie()
        Else
            TrialMode = 1
            LoadTrialComboBoxes()
            DeleteZipFiles()
            ' In trial mode the control panel is enabled only when Trial.ENCRYPTED is present in
            ' the common application data folder.
            If System.IO.File.Exists(CommonAppPath & "\Support\Data\Trial.ENCRYPTED") Then
                ActivateControlPanel()
            End If
            ' When the trial has reached "Tour End", the help movie of that name plays instead of
            ' the current lesson. Either way, both the purchase and register panels end up
            ' visible.
            If MasterComboBox.Text = "Tour End" Then
                PurchaseButtonPanel.Visible = True
                LoadHelpMovie("Tour End")
                PlayMovie()
            Else
                LoadMovie()
                PlayMovie()
            End If
            PurchaseButtonPanel.Visible = True
            RegisterButtonPanel.Visible = True
        End If
        ' The course name is recorded after either branch has finished, and the downloaded-file
        ' check runs as the very last step.
        OldCourseName = TheCourseName
        CheckFilesDownloaded()
    End Sub

    ''' <summary>
    ''' Loads MasterIndex.txt into MasterIndexComboBox and takes its first entry as TheMasterIndex,
    ''' clamping a negative value to 0. When the file is absent, TheMasterIndex keeps whatever value
    ''' it already had.
    ''' </summary>
    Private Sub LoadMasterIndex()
        If System.IO.File.Exists(AppPath & "\Support\Control\MasterIndex.txt") Then
            LoadComboBox(MasterIndexComboBox, AppPath & "\Support\Control\MasterIndex.txt")
            MasterIndexComboBox.SelectedIndex = 0
            TheMasterIndex = MasterIndexComboBox.Text
            If TheMasterIndex < 0 Then
                TheMasterIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Brings the web panel to the front before loading the local CheckForUpdates page into
    ''' WebBrowser1.
    ''' </summary>
    Private Sub CheckForUpdatesView()
        FocusWebPanel()
        WebBrowser1.Navigate(AppPath & "\Support\Control\CheckForUpdates.htm")
    End Sub


    ''' <summary>
    ''' A detected CD takes priority, so the internet copy is used only when CDInstalled returns
    ''' false.
    ''' </summary>
    Private Sub CheckForUpdates()
        If CDInstalled() Then
            CopyFromCD()
        Else
            CopyFromInternet()
        End If
    End Sub

    ''' <summary>
    ''' Downloads one data file into the common Support\Data folder while keeping the old copy
    ''' recoverable. The URL is DownloadsURL followed by the abbreviation and release, then "/Data/"
    ''' and the file name, for example DownloadsURL &amp; "Inv" &amp; CADSoftwareRelease &amp;
    ''' "/Data/" &amp; TheFileName.
    ''' </summary>
    Private Sub DownloadFile(TheFileName As String)
        Dim DownloadURL As String
        Dim SaveTo As String
        DownloadURL = My.Settings.DownloadsURL & CADSoftwareAbbreviation & CADSoftwareRelease & "/Data/" & TheFileName
        SaveTo = CommonAppPath & "\Support\Data\" & TheFileName
        ' The existing file is renamed to the fixed backup name before downloading. Any older
        ' backup is deleted first, because RenameFile throws when the target name already exists.
        ' Only one backup slot exists, so calls must not overlap.
        If My.Computer.FileSystem.FileExists(SaveTo) Then
            If System.IO.File.Exists(CommonAppPath & "\Support\Data\9222873.ENCRYPTED") Then
                System.IO.File.SetAttributes(CommonAppPath & "\Support\Data\9222873.ENCRYPTED", IO.FileAttributes.Normal)
                System.IO.File.Delete(CommonAppPath & "\Support\Data\9222873.ENCRYPTED")
            End If
            My.Computer.FileSystem.RenameFile(SaveTo, "9222873.ENCRYPTED")
        End If
        Try
            ' TLS 1.2 is set process-wide just before the request, so later HTTPS calls inherit it
            ' too.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            wc.DownloadFile(DownloadURL, SaveTo)
        Catch ex As System.Net.HttpListenerException
            ' On any download failure, the backup is renamed back to the original name and the
            ' program switches to offline working. RenameFile takes only a new name, so the file
            ' stays in the Data folder.
            If System.IO.File.Exists(CommonAppPath & "\Support\Data\9222873.ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(CommonAppPath & "\Support\Data\9222873.ENCRYPTED", TheFileName)
            End If
            WorkOnline = False
        Catch ex As Exception
            If System.IO.File.Exists(CommonAppPath & "\Support\Data\9222873.ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(CommonAppPath & "\Support\Data\9222873.ENCRYPTED", TheFileName)
            End If
            WorkOnline = False
        End Try
        ' After a failed download, SaveTo is the restored old file, and no backup remains for
        ' either branch to touch. After a success, a "Page Not Found" body is deleted and the old
        ' copy is restored; otherwise the backup is discarded and the new file is kept.
        If FileRedirected(SaveTo) Then
            If System.IO.File.Exists(SaveTo) Then
                System.IO.File.SetAttributes(SaveTo, IO.FileAttributes.Normal)
                System.IO.File.Delete(SaveTo)
            End If
            If System.IO.File.Exists(CommonAppPath & "\Support\Data\9222873.ENCRYPTED") Then
                My.Computer.FileSystem.RenameFile(CommonAppPath & "\Support\Data\9222873.ENCRYPTED", TheFileName)
            End If
        Else
            If System.IO.File.Exists(CommonAppPath & "\Support\Data\9222873.ENCRYPTED") Then
                System.IO.File.SetAttributes(CommonAppPath & "\Support\Data\9222873.ENCRYPTED", IO.FileAttributes.Normal)
                System.IO.File.Delete(CommonAppPath & "\Support\Data\9222873.ENCRYPTED")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True when any item loaded from the file contains "Page Not Found". A missing file or
    ''' a file that loads no items returns False.
    ''' </summary>
    Private Function FileRedirected(TheDownloadFile As String) As Boolean
        Dim NotFound As Boolean
        Dim FileCounter As Integer
        NotFound = False
        FileCounter = 0
        ' LoadingComboBox serves as scratch space. It is cleared before loading and again before
        ' returning, so no items from the checked file remain afterward.
        LoadingComboBox.Items.Clear()
        If System.IO.File.Exists(TheDownloadFile) Then
            LoadComboBox(LoadingComboBox, TheDownloadFile)
            FileCounter = LoadingComboBox.Items.Count
            ' Items are scanned from last to first. With 3 items, indexes 2, 1 and 0 are checked
            ' in turn. A match sets the counter to 0, which ends the loop at once.
            Do While FileCounter <> 0
                FileCounter = FileCounter - 1
                LoadingComboBox.SelectedIndex = FileCounter
                If LoadingComboBox.Text.Contains("Page Not Found") Then
                    NotFound = True
                    FileCounter = 0
                End If
            Loop
        End If
        LoadingComboBox.Items.Clear()
        Return NotFound
    End Function
End Class
