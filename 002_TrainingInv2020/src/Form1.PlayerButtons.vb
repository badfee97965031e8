Imports System.IO
Imports Microsoft.Win32
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking Support switches the window to the help view and loads the support page. The
    ''' purchase and register panels are shown unless every one of the nine course status flags is
    ''' set.
    ''' </summary>
    Private Sub SupportButton_Click(sender As Object, e As EventArgs) Handles SupportButton.Click
        ButtonClick()
        ' The Up image gives a pressed look. SupportButtonTimer's single tick then restores the
        ' hover image, so each click produces one brief flash.
        SupportButton.Image = My.Resources.SupportUp
        SupportButtonTimer.Enabled = True
        HideRegistration()
        HideScreen()
        ShowHelpButtons()
        PostReviewPictureBox.Visible = False
        ShortCutKeyButton.Visible = True
        ShortCutKeyPanel.Visible = False
        ' VB's And does not short-circuit, so all nine flags are evaluated. If any one of them is
        ' False, the Else branch runs and places both panels 565 pixels below the web panel's top
        ' before showing them.
        If Course1_OKStatus And Course2_OKStatus And Course3_OKStatus And Course4_OKStatus And Course5_OKStatus And Course6_OKStatus And Course7_OKStatus And Course8_OKStatus And Course9_OKStatus Then
            PurchaseButtonPanel.Visible = False
            RegisterButtonPanel.Visible = False
            UpgradeNowButtonImage.Visible = False
        Else
            PurchaseButtonPanel.Top = WebPanel.Top + 565
            RegisterButtonPanel.Top = WebPanel.Top + 565
            PurchaseButtonPanel.Visible = True
            RegisterButtonPanel.Visible = True
            Label1.Text = "They're Visible."
        End If
        LoadSupportPage()
    End Sub

    ''' <summary>
    ''' This timer is one-shot: it disables itself on its first tick, so the next click must enable
    ''' it again.
    ''' </summary>
    Private Sub SupportButtonTimer_Tick(sender As Object, e As EventArgs) Handles SupportButtonTimer.Tick
        SupportButton.Image = My.Resources.SupportOver
        SupportButtonTimer.Enabled = False
    End Sub

    Private Sub LessonsButton_MouseEnter(sender As Object, e As EventArgs) Handles LessonsButton.MouseEnter
        LessonsButton.Image = My.Resources.LessonsOver
    End Sub

    Private Sub LessonsButton_MouseLeave(sender As Object, e As EventArgs) Handles LessonsButton.MouseLeave
        LessonsButton.Image = My.Resources.LessonsUp
    End Sub

    ''' <summary>
    ''' Lessons follows the same press-flash pattern as Support. Here the panels depend only on
    ''' TrialMode, and both branches use the same 595 offset, so their position does not depend on
    ''' the mode.
    ''' </summary>
    Private Sub LessonsButton_Click(sender As Object, e As EventArgs) Handles LessonsButton.Click
        ButtonClick()
        LessonsButton.Image = My.Resources.LessonsUp
        LessonsButtonTimer.Enabled = True
        UpgradeNowButtonImage.Visible = False
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        HideRegistration()
        HideScreen()
        PostReviewPictureBox.Visible = False
        ' Only TrialMode = 1 shows the purchase and register panels; any other value hides them.
        If TrialMode = 1 Then
            PurchaseButtonPanel.Top = WebPanel.Top + 595
            RegisterButtonPanel.Top = WebPanel.Top + 595
            PurchaseButtonPanel.Visible = True
            RegisterButtonPanel.Visible = True
            Label1.Text = "They're Visible."
        Else
            PurchaseButtonPanel.Top = WebPanel.Top + 595
            RegisterButtonPanel.Top = WebPanel.Top + 595
            PurchaseButtonPanel.Visible = False
            RegisterButtonPanel.Visible = False
        End If
        LoadLessonsListPage()
    End Sub

    Private Sub LessonsButtonTimer_Tick(sender As Object, e As EventArgs) Handles LessonsButtonTimer.Tick
        LessonsButton.Image = My.Resources.LessonsOver
        LessonsButtonTimer.Enabled = False
    End Sub

    Private Sub PlayButton_MouseEnter(sender As Object, e As EventArgs) Handles PlayButton.MouseEnter
        ' The Tag holds the button's state as the string "Play" or "Pause", and the hover image is
        ' chosen from it. A Tag holding anything else leaves the image unchanged.
        If PlayButton.Tag = "Play" Then
            PlayButton.Image = My.Resources.PlayOver
        ElseIf PlayButton.Tag = "Pause" Then
            PlayButton.Image = My.Resources.PauseOver
        End If
    End Sub

    Private Sub PlayButton_MouseLeave(sender As Object, e As EventArgs) Handles PlayButton.MouseLeave
        If PlayButton.Tag = "Play" Then
            PlayButton.Image = My.Resources.PlayUp
        ElseIf PlayButton.Tag = "Pause" Then
            PlayButton.Image = My.Resources.PauseUp
        End If
    End Sub

    Private Sub PlayButton_Click(sender As Object, e As EventArgs) Handles PlayButton.Click
        ' The click only forwards to PlayButtonWasClicked, which holds the whole toggle.
        PlayButtonWasClicked()
    End Sub

    ''' <summary>
    ''' This switches to the video screen, closes the web page, help panel, lines and combo boxes,
    ''' and then toggles playback. A Tag of "Play" means the player is idle, so the click starts it
    ''' and flips the Tag to "Pause"; a Tag of "Pause" does the reverse.
    ''' </summary>
    Private Sub PlayButtonWasClicked()
        ButtonClick()
        ShowScreen()
        WebPanel.Visible = False
        UpgradeNowButtonImage.Visible = False
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        HideLines()
        HideRegistration()
        HideHelpPanel()
        HideComboBoxes()
        ' The panels are repositioned to the 595 offset, but their visibility is left as it was.
        PurchaseButtonPanel.Top = WebPanel.Top + 595
        RegisterButtonPanel.Top = WebPanel.Top + 595
        If PlayButton.Tag = "Play" Then
            ' The Up image of the new state is shown at once. PlayButtonTimer later swaps in the
            ' matching hover image.
            PlayButton.Image = My.Resources.PauseUp
            PlayButton.Tag = "Pause"
            PlayButtonTimer.Enabled = True
            Player1.Ctlcontrols.play()
        ElseIf PlayButton.Tag = "Pause" Then
            PlayButton.Image = My.Resources.PlayUp
            PlayButton.Tag = "Play"
            PlayButtonTimer.Enabled = True
            Player1.Ctlcontrols.pause()
        End If
    End Sub

    ''' <summary>
    ''' This picks the hover image from the Tag that the click just set. For example, after a Play
    ''' click the Tag is "Pause", so PauseOver is shown. The timer then switches itself off.
    ''' </summary>
    Private Sub PlayButtonTimer_Tick(sender As Object, e As EventArgs) Handles PlayButtonTimer.Tick
        If PlayButton.Tag = "Pause" Then
            PlayButton.Image = My.Resources.PauseOver
        ElseIf PlayButton.Tag = "Play" Then
            PlayButton.Image = My.Resources.PlayOver
        End If
        PlayButtonTimer.Enabled = False
    End Sub

    Private Sub StopButton_MouseEnter(sender As Object, e As EventArgs) Handles StopButton.MouseEnter
        StopButton.Image = My.Resources.StopOver
    End Sub

    Private Sub StopButton_MouseLeave(sender As Object, e As EventArgs) Handles StopButton.MouseLeave
        StopButton.Image = My.Resources.StopUp
    End Sub

    ''' <summary>
    ''' Stop clears the same overlays as Play but does not call ShowScreen or HideScreen. It then
    ''' rewinds the movie and resets the play button.
    ''' </summary>
    Private Sub StopButton_Click(sender As Object, e As EventArgs) Handles StopButton.Click
        ButtonClick()
        WebPanel.Visible = False
        UpgradeNowButtonImage.Visible = False
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        HideComboBoxes()
        HideLines()
        StopButton.Image = My.Resources.StopUp
        StopButtonTimer.Enabled = True
        HideRegistration()
        HideHelpPanel()
        PurchaseButtonPanel.Top = WebPanel.Top + 595
        RegisterButtonPanel.Top = WebPanel.Top + 595
        ' The play, seek-to-0, pause sequence leaves the player paused at the start rather than
        ' stopped. Resetting the Tag to "Play" keeps the button consistent with that, so the next
        ' Play click resumes from position 0.
        Player1.Ctlcontrols.play()
        Player1.Ctlcontrols.currentPosition = 0
        Player1.Ctlcontrols.pause()
        PlayButton.Image = My.Resources.PlayUp
        PlayButton.Tag = "Play"
    End Sub

    Private Sub StopButtonTimer_Tick(sender As Object, e As EventArgs) Handles StopButtonTimer.Tick
        StopButton.Image = My.Resources.StopOver
        StopButtonTimer.Enabled = False
    End Sub

    Private Sub SpeedButton_MouseEnter(sender As Object, e As EventArgs) Handles SpeedButton.MouseEnter
        SpeedButton.Image = My.Resources.SpeedSliderButtonOver
    End Sub

    Private Sub SpeedButton_MouseLeave(sender As Object, e As EventArgs) Handles SpeedButton.MouseLeave
        SpeedButton.Image = My.Resources.SpeedSliderButtonUp
    End Sub

    Private Sub SpeedButton_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SpeedButton.MouseDown
        ' The flag marks a drag in progress. MouseMove acts only while it is True, and MouseUp
        ' clears it.
        SpeedButtonMouseDown = True
    End Sub

    ''' <summary>
    ''' e.Location is relative to the button, so adding e.X minus half the width centres the button
    ''' on the cursor. For example, Left 300, e.X 20 and Width 16 give 300 + 20 - 8 = 312. The track
    ''' spans Left 256 to 345. The three tests are not exclusive: after one moves the button, the
    ''' next sees the new Left and may move it again in the same event.
    ''' </summary>
    Private Sub SpeedButton_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SpeedButton.MouseMove
        If SpeedButtonMouseDown = True And (SpeedButton.Left > 255 And SpeedButton.Left < 346) Then
            SpeedButton.Left = SpeedButton.Left + e.Location.X - SpeedButton.Width / 2
            SpeedButtonMouseOffset = SpeedButton.Left
        End If
        ' At or left of 256, the button moves only when the cursor is more than 9 pixels inside
        ' it. At or right of 345, it moves only when the cursor is less than 6 pixels inside.
        If SpeedButtonMouseDown = True And e.Location.X > 9 And SpeedButton.Left <= 256 Then
            SpeedButton.Left = SpeedButton.Left + e.Location.X - SpeedButton.Width / 2
        End If
        If SpeedButtonMouseDown = True And e.Location.X < 6 And SpeedButton.Left >= 345 Then
            SpeedButton.Left = SpeedButton.Left + e.Location.X - SpeedButton.Width / 2
        End If
    End Sub

    Private Sub SpeedButton_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles SpeedButton.MouseUp
        ' The playback rate is set only on release, from the final Left through GetTheSpeed, so
        ' dragging alone does not change the speed.
        SpeedButtonMouseDown = False
        Player1.settings.rate = GetTheSpeed(SpeedButton.Left)
    End Sub

    Private Sub SpeedBarImage_MouseEnter(sender As Object, e As EventArgs) Handles SpeedBarImage.MouseEnter
        SpeedBarImage.Image = My.Resources.SpeedSliderOver
    End Sub

    Private Sub SpeedBarImage_MouseLeave(sender As Object, e As EventArgs) Handles SpeedBarImage.MouseLeave
        SpeedBarImage.Image = My.Resources.SpeedSliderUp
    End Sub

    Private Sub SpeedBarImage_Click(sender As Object, e As EventArgs) Handles SpeedBarImage.Click
        ButtonClick()
        ' The screen cursor X is turned into an offset along the track. The form's Left and the
        ' half-width difference between the form and WebPanel are removed, then the bar's Left
        ' plus 20 and 12 more.
        SpeedBarCursorX = Cursor.Position.X - Me.Left - (Me.Width / 2) + (WebPanel.Width / 2) - SpeedBarImage.Left - 20 - 12
        ' Offsets of 0 or less and 89 or more are clamped to 256 and 345, an 89-pixel span equal
        ' to 345 - 256. An in-range offset of 40 gives SpeedBarImage.Left + 60.
        If SpeedBarCursorX <= 0 Then
            SpeedButton.Left = 256
        ElseIf SpeedBarCursorX >= 89 Then
            SpeedButton.Left = 345
        Else
            SpeedButton.Left = SpeedBarImage.Left + 20 + SpeedBarCursorX
        End If
        Player1.settings.rate = GetTheSpeed(SpeedButton.Left)
    End Sub

    Private Sub VolumeButton_MouseEnter(sender As Object, e As EventArgs) Handles VolumeButton.MouseEnter
        VolumeButton.Image = My.Resources.VolumeSliderButtonOver
    End Sub

    Private Sub VolumeButton_MouseLeave(sender As Object, e As EventArgs) Handles VolumeButton.MouseLeave
        VolumeButton.Image = My.Resources.VolumeSliderButtonUp
    End Sub

    Private Sub VolumeButton_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles VolumeButton.MouseDown
        VolumeButtonMouseDown = True
    End Sub

    ''' <summary>
    ''' The volume drag works like the speed drag, over Left 656 to 747, with the same 9 and 6 pixel
    ''' rules at the two ends.
    ''' </summary>
    Private Sub VolumeButton_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles VolumeButton.MouseMove
        If VolumeButtonMouseDown = True And (VolumeButton.Left > 655 And VolumeButton.Left < 748) Then
            VolumeButton.Left = VolumeButton.Left + e.Location.X - VolumeButton.Width / 2
            VolumeButtonMouseOffset = VolumeButton.Left
        End If
        If VolumeButtonMouseDown = True And e.Location.X > 9 And VolumeButton.Left <= 656 Then
            VolumeButton.Left = VolumeButton.Left + e.Location.X - VolumeButton.Width / 2
        End If
        If VolumeButtonMouseDown = True And e.Location.X < 6 And VolumeButton.Left >= 747 Then
            VolumeButton.Left = VolumeButton.Left + e.Location.X - VolumeButton.Width / 2
        End If
    End Sub

    Private Sub VolumeButton_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles VolumeButton.MouseUp
        ' Unlike speed, the volume is also persisted through SaveVolumeButton each time the drag
        ' ends.
        VolumeButtonMouseDown = False
        Player1.settings.volume = GetTheVolume(VolumeButton.Left)
        SaveVolumeButton()
    End Sub

    Private Sub VolumeBarImage_MouseEnter(sender As Object, e As EventArgs) Handles VolumeBarImage.MouseEnter
        VolumeBarImage.Image = My.Resources.VolumeSliderOver
    End Sub

    Private Sub VolumeBarImage_MouseLeave(sender As Object, e As EventArgs) Handles VolumeBarImage.MouseLeave
        VolumeBarImage.Image = My.Resources.VolumeSliderUp
    End Sub

    Private Sub VolumeBarImage_Click(sender As Object, e As EventArgs) Handles VolumeBarImage.Click
        ButtonClick()
        ' This uses the same screen-to-track conversion as the speed bar, but with the bar's Left
        ' plus 7. Offsets are clamped at 0 and 91, matching 747 - 656 = 91, and the result is
        ' applied and saved just as MouseUp does.
        VolumeBarCursorX = Cursor.Position.X - Me.Left - (Me.Width / 2) + (WebPanel.Width / 2) - VolumeBarImage.Left - 7 - 12
        If VolumeBarCursorX <= 0 Then
            VolumeButton.Left = 656
        ElseIf VolumeBarCursorX >= 91 Then
            VolumeButton.Left = 747
        Else
            VolumeButton.Left = VolumeBarImage.Left + 7 + VolumeBarCursorX
        End If
        Player1.settings.volume = GetTheVolume(VolumeButton.Left)
        SaveVolumeButton()
    End Sub

    ''' <summary>
    ''' Both entering and leaving the slider button re-enable MovieTimer. Only MouseDown turns it
    ''' off, for the length of a drag.
    ''' </summary>
    Private Sub MovieSliderButton_MouseEnter(sender As Object, e As EventArgs) Handles MovieSliderButton.MouseEnter
        MovieSliderButton.Image = My.Resources.MovieSliderButtonOver
        MovieTimer.Enabled = True
    End Sub

    Private Sub MovieSliderButton_MouseLeave(sender As Object, e As EventArgs) Handles MovieSliderButton.MouseLeave
        MovieSliderButton.Image = My.Resources.MovieSliderButtonUp
        MovieTimer.Enabled = True
    End Sub

    Private Sub MovieSliderButton_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MovieSliderButton.MouseDown
        ' MovieTimer stays off from here until MovieSliderTimer_Tick runs after the seek, or until
        ' the pointer enters or leaves the button.
        MovieSliderButtonMouseDown = True
        MovieTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' The movie slider drag follows the same rules as the speed slider, over Left 0 to 1002.
    ''' </summary>
    Private Sub MovieSliderButton_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MovieSliderButton.MouseMove
        If MovieSliderButtonMouseDown = True And (MovieSliderButton.Left > 0 And MovieSliderButton.Left < 1002) Then
            MovieSliderButton.Left = MovieSliderButton.Left + e.Location.X - MovieSliderButton.Width / 2
            MovieSliderMouseOffset = MovieSliderButton.Left
        End If
        If MovieSliderButtonMouseDown = True And e.Location.X > 9 And MovieSliderButton.Left <= 0 Then
            MovieSliderButton.Left = MovieSliderButton.Left + e.Location.X - MovieSliderButton.Width / 2
        End If
        If MovieSliderButtonMouseDown = True And e.Location.X < 6 And MovieSliderButton.Left >= 1002 Then
            MovieSliderButton.Left = MovieSliderButton.Left + e.Location.X - MovieSliderButton.Width / 2
        End If
    End Sub

    Private Sub MovieSliderButton_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MovieSliderButton.MouseUp
        WebPanel.Visible = False
        HideComboBoxes()
        ' The released position is stored in InstantMovieTimeSliderButton before SetSliderMovie is
        ' called. MovieSliderTimer then finishes the seek on its tick.
        InstantMovieTimeSliderButton = MovieSliderButton.Left
        SetSliderMovie()
        MovieSliderTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' This runs once after a seek. If the player was paused (Tag "Play"), a play, refresh and
    ''' pause sequence shows the new frame while staying paused. Otherwise, a refresh and play
    ''' resumes playback. MovieTimer is re-enabled at the end in both cases.
    ''' </summary>
    Private Sub MovieSliderTimer_Tick(sender As Object, e As EventArgs) Handles MovieSliderTimer.Tick
        Me.MovieSliderTimer.Enabled = False
        If PlayButton.Tag = "Play" Then
            Player1.Ctlcontrols.play()
            Player1.Refresh()
            Player1.Ctlcontrols.pause()
        Else
            Player1.Refresh()
            Player1.Ctlcontrols.play()
        End If
        Me.MovieTimer.Enabled = True
    End Sub

    Private Sub MovieSliderBar_MouseEnter(sender As Object, e As EventArgs) Handles MovieSliderBar.MouseEnter
        MovieSliderBar.Image = My.Resources.MovieSliderOver
    End Sub

    Private Sub MovieSliderBar_MouseLeave(sender As Object, e As EventArgs) Handles MovieSliderBar.MouseLeave
        MovieSliderBar.Image = My.Resources.MovieSliderUp
    End Sub

    Private Sub MovieSliderBar_Click(sender As Object, e As EventArgs) Handles MovieSliderBar.Click
        ButtonClick()
        WebPanel.Visible = False
        HideComboBoxes()
        ' This uses the same conversion as the speed and volume bars minus 12, but the result is
        ' used directly as the button's Left, without clamping, and then follows the drag-release
        ' path.
        MovieSliderButton.Left = Cursor.Position.X - Me.Left - (Me.Width / 2) + (WebPanel.Width / 2) - MovieSliderBar.Left - 12
        InstantMovieTimeSliderButton = MovieSliderButton.Left
        SetSliderMovie()
        MovieSliderTimer.Enabled = True
    End Sub

    Private Sub LessonsComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles LessonsComboBox.SelectionChangeCommitted
        WebPanel.Visible = False
        HideComboBoxes()
        ' The committed item is copied into Text. The "Tour End" entry plays the tour-end help
        ' movie and shows the purchase panel instead of loading a lesson.
        LessonsComboBox.Text = LessonsComboBox.SelectedItem
        If LessonsComboBox.Text = "Tour End" Then
            PurchaseButtonPanel.Visible = True
            LoadHelpMovie("Tour End")
            PlayMovie()
        Else
            LoadMovie()
            PlayMovie()
        End If
    End Sub

    Private Sub HistoryComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles HistoryComboBox.SelectionChangeCommitted
        ShowScreen()
        WebPanel.Visible = False
        HideComboBoxes()
        HistoryComboBox.Text = HistoryComboBox.SelectedItem
        If HistoryComboBox.Text = "Tour End" Then
            PurchaseButtonPanel.Visible = True
            LoadHelpMovie("Tour End")
            PlayMovie()
        Else
            ' The history entry is looked up by text in MasterComboBox. IndexOf returns -1 when
            ' the text is absent, and then all three lists select index 0.
            TheMasterIndex = MasterComboBox.Items.IndexOf(HistoryComboBox.Text)
            If (TheMasterIndex >= 0) And (TheMasterIndex < MasterComboBox.Items.Count) Then
                MasterComboBox.SelectedIndex = TheMasterIndex
            Else
                MasterComboBox.SelectedIndex = 0
            End If
            ' Master, Enc and FileSize are treated as parallel lists sharing one index, but each
            ' is checked against its own Count. For example, index 5 with only 4 Enc items selects
            ' Enc index 0 while Master selects 5. All three selections are set before LoadMovie
            ' runs.
            If (TheMasterIndex >= 0) And (TheMasterIndex < EncComboBox.Items.Count) Then
                EncComboBox.SelectedIndex = TheMasterIndex
            Else
                EncComboBox.SelectedIndex = 0
            End If
            If (TheMasterIndex >= 0) And (TheMasterIndex < FileSizeComboBox.Items.Count) Then
                FileSizeComboBox.SelectedIndex = TheMasterIndex
            Else
                FileSizeComboBox.SelectedIndex = 0
            End If
            LoadMovie()
            PlayMovie()
        End If
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' Every page load is dispatched on its document title. By default the browser has no
        ' scroll bars and a width of 1017; only the lesson-list title gets scroll bars and a width
        ' of 1000.
        Dim TheTitle As String = WebBrowser1.Document.Title
        WebBrowser1.ScrollBarsEnabled = False
        WebBrowser1.Width = 1017
        If TheTitle = "BRASARO Publishing Lesson List" Then
            WebBrowser1.ScrollBarsEnabled = True
            WebBrowser1.Width = 1000
        End If
        If TheTitle <> "Upgrade" Then
            UpgradeNowButtonImage.Visible = False
        End If
        ' In trial mode, any page whose title is not in this list is replaced by the trial page,
        ' and the MJTrial help movie plays. CADSoftware is part of one listed title, so that
        ' comparison follows its current value.
        If TrialMode = 1 And TheTitle <> "Blank" And TheTitle <> "Checking for Updates" And TheTitle <> "Memory Jogger Lessons" And TheTitle <> "RegistrationComplete" And TheTitle <> "RegistrationExceed" And TheTitle <> "Purchase" And TheTitle <> "Upgrade" And TheTitle <> CADSoftware + " Training Course Review" And TheTitle <> "BRASARO Publishing Lesson List" And TheTitle <> "BRASARO Publishing About" And TheTitle <> "MemoryJoggerNotListed" And TheTitle <> "Course Registration" Then
            LoadHelpMovie("MJTrial")
            PurchaseButtonPanel.Visible = True
            RegisterButtonPanel.Visible = True
            LoadMJTrialPage()
            PlayMovie()
        End If
        ' During trial, the registration page hides the purchase, register and upgrade images so
        ' they do not cover the form.
        If TrialMode = 1 And TheTitle = "Course Registration" Then
            PurchaseButtonPanel.Visible = False
            RegisterButtonPanel.Visible = False
            UpgradeNowButtonImage.Visible = False
        End If
        ' A title found in MasterComboBox names a lesson, so its video is loaded and played. The
        ' history list is synced only if it also holds the title, and the three parallel lists use
        ' the same index fallback as HistoryComboBox.
        If MasterComboBox.Items.Contains(TheTitle) Then
            WebPanel.Visible = False
            HideComboBoxes()
            If HistoryComboBox.Items.Contains(TheTitle) Then
                HistoryComboBox.SelectedIndex = HistoryComboBox.Items.IndexOf(TheTitle)
            End If
            TheMasterIndex = MasterComboBox.Items.IndexOf(TheTitle)
            If (TheMasterIndex >= 0) And (TheMasterIndex < MasterComboBox.Items.Count) Then
                MasterComboBox.SelectedIndex = TheMasterIndex
            Else
                MasterComboBox.SelectedIndex = 0
            End If
            If (TheMasterIndex >= 0) And (TheMasterIndex < EncComboBox.Items.Count) Then
                EncComboBox.SelectedIndex = TheMasterIndex
            Else
                EncComboBox.SelectedIndex = 0
            End If
            If (TheMasterIndex >= 0) And (TheMasterIndex < FileSizeComboBox.Items.Count) Then
                FileSizeComboBox.SelectedIndex = TheMasterIndex
            Else
                FileSizeComboBox.SelectedIndex = 0
            End If
            LoadMovie()
            PlayMovie()
        Else
            ' A title found only in SuperMasterComboBox gets the in-production page when the
            ' current course is the full bundle, and the trial page otherwise. The bundle name is
            ' built as CADSoftware, a space, CADSoftwareRelease, ": " and a suffix chosen by
            ' CADSoftware.
            If SuperMasterComboBox.Items.Contains(TheTitle) Then
                Dim TheSuffix As String = ""
                If CADSoftware = "Inventor" Then
                    TheSuffix = "Ultimate Bundle"
                Else
                    TheSuffix = "All-In-One Bundle"
                End If
                If TheCourseName = CADSoftware + " " + CADSoftwareRelease + ": " + TheSuffix Then
                    LoadHelpMovie("InProduction")
                    PurchaseButtonPanel.Visible = False
                    RegisterButtonPanel.Visible = False
                    LoadInProductionPage()
                    PlayMovie()
                Else
                    LoadHelpMovie("MJTrial")
                    PurchaseButtonPanel.Visible = True
                    RegisterButtonPanel.Visible = True
                    LoadMJTrialPage()
                    PlayMovie()
                End If
            End If
        End If
        '##############################################################
        'RegistrationComplete  TrialMode = 0  Course Reg Page
        '##############################################################
        If TheTitle = "RegistrationComplete" Then
            ' Completing registration ends trial mode, rewrites the lesson HTML and saves the
            ' registration details. It then adopts the pending course name, updates the registry
            ' and files, and reveals the start-course controls.
            TrialMode = 0
            PleaseWaitLabel.Visible = True
            'Update all of the Html files to the point right before the first red line Splash to End.
            UpdateHTMLFiles()
            'Save the Registration info into the AppPath File
            LoadingComboBox.Items.Clear()
            ' LoadingComboBox serves only as a scratch list for SaveComboBox. It is cleared before
            ' and after use, and the nine lines are written in this fixed order: four key parts,
            ' first name, last name, email, company and the derived authorization value.
            Dim TheCode As String = ProdKeyComboBox1.Text
            LoadingComboBox.Items.Add(TheCode)
            TheCode = ProdKeyComboBox2.Text
            LoadingComboBox.Items.Add(TheCode)
            TheCode = ProdKeyComboBox3.Text
            LoadingComboBox.Items.Add(TheCode)
            TheCode = ProdKeyComboBox4.Text
            LoadingComboBox.Items.Add(TheCode)
            TheCode = FirstNameComboBox.Text
            LoadingComboBox.Items.Add(TheCode)
            TheCode = LastNameComboBox.Text
            LoadingComboBox.Items.Add(TheCode)
            TheCode = EmailAddressComboBox.Text
            LoadingComboBox.Items.Add(TheCode)
            TheCode = CompanyComboBox.Text
            LoadingComboBox.Items.Add(TheCode)
            ' TheCode is a String, so the arithmetic result is stored as text. For example, an
            ' AuthorizationCode of 3 is written as "1268".
            TheCode = AuthorizationCode * 417 + 17
            LoadingComboBox.Items.Add(TheCode)
            SaveComboBox(LoadingComboBox, AppPath + "\Support\Control\RegistrationInfo.txt")
            LoadingComboBox.Items.Clear()
            ' PotentialCourseName becomes the active course name and also the window caption.
            TheCourseName = PotentialCourseName
            Me.Text = TheCourseName
            'Save the Course Name to the ComDir.
            CourseNameComboBox.Items.Clear()
            CourseNameComboBox.Items.Insert(0, TheCourseName)
            ' The attributes are reset to Normal before deleting, because File.Delete throws on a
            ' read-only file. SaveComboBox then writes a fresh file holding only the course name.
            If File.Exists(CommonAppPath + "\Support\Data\7342981.ENCRYPTED") Then
                File.SetAttributes(CommonAppPath + "\Support\Data\7342981.ENCRYPTED", FileAttributes.Normal)
                File.Delete(CommonAppPath + "\Support\Data\7342981.ENCRYPTED")
            End If
            SaveComboBox(CourseNameComboBox, CommonAppPath + "\Support\Data\7342981.ENCRYPTED")

            ' The registry key is written first and then read back into TheRegistrationKey, so the
            ' later update steps see the stored value.
            SaveBRASARORegKey()
            TheRegistrationKey = GetBRASARORegKey()
            CheckForUpdates()
            UpdateFiles()
            PleaseWaitLabel.Visible = False
            StartTheCourseButtonPictureBox.Visible = True
            StartCourseLabel.Visible = True
            AutoRegWebBackButtonPictureBox.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The browser navigates only if the in-production file exists; otherwise it keeps its current
    ''' page. The web panel and help panel are hidden, and the lines are shown.
    ''' </summary>
    Private Sub LoadInProductionPage()
        HideComboBoxes()
        If File.Exists(AppPath + "\Support\Control\InProduction.htm") Then
            WebBrowser1.Navigate(AppPath + "\Support\Control\InProduction.htm")
        End If
        WebPanel.Visible = False
        HideHelpPanel()
        ShowLines()
    End Sub

    Private Sub UpdateHTMLFiles()
        ' Each Master item is selected in turn, from the last index down to 0, so that
        ' MasterComboBox.Text holds that item's name when LLHTMLRemoveRed is called. An empty list
        ' skips the loop.
        Dim TheCount As Integer = MasterComboBox.Items.Count()
        While TheCount <> 0
            TheCount -= 1
            MasterComboBox.SelectedIndex = TheCount
            LLHTMLRemoveRed(MasterComboBox.Text)
        End While

        ' The loop leaves index 0 selected, so the selection is restored to TheMasterIndex when
        ' that index is in range, and to 0 otherwise.
        If (TheMasterIndex >= 0) And (TheMasterIndex < MasterComboBox.Items.Count) Then
            MasterComboBox.SelectedIndex = TheMasterIndex
        Else
            MasterComboBox.SelectedIndex = 0
        End If
        ' The ten LLHTML combo boxes, as they stand after the loop, are written to LLAC0 through
        ' LLAC9.
        SaveComboBox(LLHTMLComboBox, AppPath + "\Support\Control\HTML\LLAC0.html")
        SaveComboBox(LLHTMLComboBox1, AppPath + "\Support\Control\HTML\LLAC1.html")
        SaveComboBox(LLHTMLComboBox2, AppPath + "\Support\Control\HTML\LLAC2.html")
        SaveComboBox(LLHTMLComboBox3, AppPath + "\Support\Control\HTML\LLAC3.html")
        SaveComboBox(LLHTMLComboBox4, AppPath + "\Support\Control\HTML\LLAC4.html")
        SaveComboBox(LLHTMLComboBox5, AppPath + "\Support\Control\HTML\LLAC5.html")
        SaveComboBox(LLHTMLComboBox6, AppPath + "\Support\Control\HTML\LLAC6.html")
        SaveComboBox(LLHTMLComboBox7, AppPath + "\Support\Control\HTML\LLAC7.html")
        SaveComboBox(LLHTMLComboBox8, AppPath + "\Support\Control\HTML\LLAC8.html")
        SaveComboBox(LLHTMLComboBox9, AppPath + "\Support\Control\HTML\LLAC9.html")

        ' The same ten lists are written a second time to the Temp files, so each LLACn.html and
        ' LLACnTemp.html pair ends with identical content.
        SaveComboBox(LLHTMLComboBox, AppPath + "\Support\Control\HTML\LLAC0Temp.html")
        SaveComboBox(LLHTMLComboBox1, AppPath + "\Support\Control\HTML\LLAC1Temp.html")
        SaveComboBox(LLHTMLComboBox2, AppPath + "\Support\Control\HTML\LLAC2Temp.html")
        SaveComboBox(LLHTMLComboBox3, AppPath + "\Support\Control\HTML\LLAC3Temp.html")
        SaveComboBox(LLHTMLComboBox4, AppPath + "\Support\Control\HTML\LLAC4Temp.html")
        SaveComboBox(LLHTMLComboBox5, AppPath + "\Support\Control\HTML\LLAC5Temp.html")
        SaveComboBox(LLHTMLComboBox6, AppPath + "\Support\Control\HTML\LLAC6Temp.html")
        SaveComboBox(LLHTMLComboBox7, AppPath + "\Support\Control\HTML\LLAC7Temp.html")
        SaveComboBox(LLHTMLComboBox8, AppPath + "\Support\Control\HTML\LLAC8Temp.html")
        SaveComboBox(LLHTMLComboBox9, AppPath + "\Support\Control\HTML\LLAC9Temp.html")

    End Sub

End Class
