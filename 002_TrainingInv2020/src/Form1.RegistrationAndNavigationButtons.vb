Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports Xceed.Zip
Imports Xceed.FileSystem
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' ControlVisibility holds the action the button currently offers, either "Hide Controls" or
    ''' "Show Controls", so the hover image is picked from that text and changes whenever the click
    ''' handler flips it.
    ''' </summary>
    Private Sub HideControlsButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles HideControlsButtonPictureBox.MouseEnter
        If ControlVisibility = "Hide Controls" Then
            HideControlsButtonPictureBox.Image = My.Resources.HideControlsButtonOver
            Exit Sub
        End If
        HideControlsButtonPictureBox.Image = My.Resources.ShowControlsButtonOver
    End Sub
    ''' <summary>
    ''' Restores the non-hover image for whichever state ControlVisibility is in, mirroring the
    ''' MouseEnter choice so the button never shows the wrong label after the pointer leaves.
    ''' </summary>
    Private Sub HideControlsButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles HideControlsButtonPictureBox.MouseLeave
        If ControlVisibility = "Hide Controls" Then
            HideControlsButtonPictureBox.Image = My.Resources.HideControlsButtonUp
            Exit Sub
        End If
        HideControlsButtonPictureBox.Image = My.Resources.ShowControlsButtonUp

    End Sub
    ''' <summary>
    ''' Flips ControlVisibility and starts one of two timers: leaving "Hide Controls" starts
    ''' ControlHideTimer, leaving "Show Controls" starts ControlShowTimer. The image is set to the
    ''' Up version of the new state because the pointer is still over the button, and the next
    ''' MouseLeave keeps that choice.
    ''' </summary>
    Private Sub HideControlsButtonPictureBox_Click(sender As Object, e As EventArgs) Handles HideControlsButtonPictureBox.Click
        If ControlVisibility = "Hide Controls" Then
            ControlVisibility = "Show Controls"
            HideControlsButtonPictureBox.Image = My.Resources.ShowControlsButtonUp
            ControlHideTimer.Enabled = True

            Exit Sub
        End If
        ControlVisibility = "Hide Controls"
        HideControlsButtonPictureBox.Image = My.Resources.HideControlsButtonUp
        ControlShowTimer.Enabled = True
    End Sub
    Private Sub RegNextButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles RegNextButtonPictureBox.MouseEnter
        RegNextButtonPictureBox.Image = My.Resources.NextRegOver
    End Sub
    Private Sub RegNextButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles RegNextButtonPictureBox.MouseLeave
        RegNextButtonPictureBox.Image = My.Resources.NextRegUp
    End Sub
    Private Sub RegNextButtonPictureBox_Click(sender As Object, e As EventArgs) Handles RegNextButtonPictureBox.Click
        ' The first Next button is hidden while a registration step is open;
        ' AutoRegBackButtonPictureBox_Click and EmailRegBackButtonPictureBox_Click make it visible
        ' again.
        RegNextButtonPictureBox.Visible = False
        ' RadioButton1 selects the automatic path; anything else falls through to the email path
        ' below, which reads its own file and shows its own panels.
        If RadioButton1.Checked = True Then
            'Auto Registration
            WebBrowser1.Navigate(AppPath + "\Support\Control\Blank.htm")
            ' WebPanel is shown behind the form with Blank.htm loaded, so no earlier page shows
            ' through while the user types.
            WebPanel.Visible = True
            If File.Exists(AppPath + "\Support\Control\RegistrationInfo.txt") Then
                LoadingComboBox.Items.Clear()
                LoadComboBox(LoadingComboBox, AppPath + "\Support\Control\RegistrationInfo.txt")
                ' The file is used only if it has exactly 9 lines, in the order
                ' AutoRegNextButtonPictureBox_Click writes them. Any other count leaves the fields
                ' as they were, and the list is still cleared below.
                If LoadingComboBox.Items.Count = 9 Then
                    ProdKeyComboBox1.Text = LoadingComboBox.Items.Item(0)
                    ProdKeyComboBox2.Text = LoadingComboBox.Items.Item(1)
                    ProdKeyComboBox3.Text = LoadingComboBox.Items.Item(2)
                    ProdKeyComboBox4.Text = LoadingComboBox.Items.Item(3)
                    FirstNameComboBox.Text = LoadingComboBox.Items.Item(4)
                    LastNameComboBox.Text = LoadingComboBox.Items.Item(5)
                    EmailAddressComboBox.Text = LoadingComboBox.Items.Item(6)
                    CompanyComboBox.Text = LoadingComboBox.Items.Item(7)
                    Dim TheActCode As String = LoadingComboBox.Items.Item(8)
                    ' Reverses the encoding used when saving: a stored line "2102" gives (2102 -
                    ' 17) / 417 = 5. VB converts the text to a number here, so non-numeric text
                    ' raises an InvalidCastException. "/" is floating-point division, so a value
                    ' not of the form n*417+17 produces a fraction.
                    AuthorizationCode = (TheActCode - 17) / 417
                End If
                ' LoadingComboBox is only a scratch list for file reads and writes, so it is
                ' emptied after each use.
                LoadingComboBox.Items.Clear()
            End If
            AutomaticRegistrationPanel.Visible = True
            AutoRegBackButtonPictureBox.Visible = True
            AutoRegNextButtonPictureBox.Visible = True
            ' Focus goes to the first product-key box because the automatic panel starts with the
            ' key.
            ProdKeyComboBox1.Focus()
            Exit Sub
        End If
        'Email
        If File.Exists(AppPath + "\Support\Control\RegistrationInfoE.txt") Then
            LoadingComboBox.Items.Clear()
            LoadComboBox(LoadingComboBox, AppPath + "\Support\Control\RegistrationInfoE.txt")
            ' The email-path file holds 5 lines: four key parts and the encoded authorization
            ' code. No name, email or company is kept for this path.
            If LoadingComboBox.Items.Count = 5 Then
                ProdKeyComboBox1E.Text = LoadingComboBox.Items.Item(0)
                ProdKeyComboBox2E.Text = LoadingComboBox.Items.Item(1)
                ProdKeyComboBox3E.Text = LoadingComboBox.Items.Item(2)
                ProdKeyComboBox4E.Text = LoadingComboBox.Items.Item(3)
                Dim TheActCode As String = LoadingComboBox.Items.Item(4)
                ' Same decoding as the automatic path: for example, a stored "434" gives (434 -
                ' 17) / 417 = 1.
                AuthorizationCode = (TheActCode - 17) / 417
            End If


            LoadingComboBox.Items.Clear()
        End If


        EmailRegistrationPanel.Visible = True
        ' The email path also turns on AutomaticRegistrationPanel.
        ' EmailRegBackButtonPictureBox_Click hides both panels together.
        AutomaticRegistrationPanel.Visible = True
        EmailRegNextButtonPictureBox.Visible = True
        EmailRegBackButtonPictureBox.Visible = True

    End Sub
    Private Sub StartTheCourseButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles StartTheCourseButtonPictureBox.MouseEnter
        StartTheCourseButtonPictureBox.Image = My.Resources.StartTheCourseOver
    End Sub
    Private Sub StartTheCourseButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles StartTheCourseButtonPictureBox.MouseLeave
        StartTheCourseButtonPictureBox.Image = My.Resources.StartTheCourseUp
    End Sub

    Private Sub StartTheCourseButtonPictureBox_Click(sender As Object, e As EventArgs) Handles StartTheCourseButtonPictureBox.Click
        ' Records that the course was started from this button; the flag is set before the screen
        ' is torn down and StartTheCourse runs.
        StartTheCourseClicked = 1
        StartTheCourseButtonPictureBox.Visible = False
        HideLines()
        StartCourseLabel.Visible = False

        ' Same shutdown-and-start sequence as the end of a successful email registration: activate
        ' controls, hide web and registration panels, clear the combo boxes, then StartTheCourse.
        ActivateControlPanel()
        WebPanel.Visible = False
        RegistrationPanel.Visible = False
        AutoRegWebBackButtonPictureBox.Visible = False
        ClearAllComboBoxes()
        StartTheCourse()
    End Sub

    Private Sub AutoRegBackButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles AutoRegBackButtonPictureBox.MouseEnter
        AutoRegBackButtonPictureBox.Image = My.Resources.BackRegOver
    End Sub
    Private Sub AutoRegBackButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles AutoRegBackButtonPictureBox.MouseLeave
        AutoRegBackButtonPictureBox.Image = My.Resources.BackRegUp
    End Sub
    Private Sub AutoRegBackButtonPictureBox_Click(sender As Object, e As EventArgs) Handles AutoRegBackButtonPictureBox.Click
        ' Steps back from the automatic form to the options screen by hiding its panel and buttons
        ' and restoring RegNextButtonPictureBox.
        AutomaticRegistrationPanel.Visible = False
        AutoRegBackButtonPictureBox.Visible = False
        AutoRegNextButtonPictureBox.Visible = False

        RegNextButtonPictureBox.Visible = True
    End Sub
    Private Sub AutoRegNextButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles AutoRegNextButtonPictureBox.MouseEnter
        AutoRegNextButtonPictureBox.Image = My.Resources.NextRegOver
    End Sub
    Private Sub AutoRegNextButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles AutoRegNextButtonPictureBox.MouseLeave
        AutoRegNextButtonPictureBox.Image = My.Resources.NextRegUp
    End Sub
    Private Sub AutoRegNextButtonPictureBox_Click(sender As Object, e As EventArgs) Handles AutoRegNextButtonPictureBox.Click
        ' Empties the first email-path key box before ProdKeyOK runs. The email handler does the
        ' reverse with ProdKeyComboBox1, so the two sets of key boxes are not both filled during a
        ' check.
        ProdKeyComboBox1E.Text = ""
        ' VB's And evaluates every operand, so ProdKeyOK is called even when a text field is
        ' empty. Company counts as required here, although an empty company box is later filled
        ' with "Optional".
        If ProdKeyOK() = True And FirstNameComboBox.Text <> "" And LastNameComboBox.Text <> "" And EmailAddressComboBox.Text <> "" And CompanyComboBox.Text <> "" Then
            WebBrowser1.Navigate(AppPath + "\Support\Control\Blank.htm")
            WebPanel.Visible = True
            ' The authorization code is computed before saving, because the encoded copy written
            ' below must match the value sent in the URL.
            AuthorizationCode = GetAuthCode()
            LoadingComboBox.Items.Clear()
            LoadingComboBox.Items.Add(ProdKeyComboBox1.Text)
            LoadingComboBox.Items.Add(ProdKeyComboBox2.Text)
            LoadingComboBox.Items.Add(ProdKeyComboBox3.Text)
            LoadingComboBox.Items.Add(ProdKeyComboBox4.Text)
            LoadingComboBox.Items.Add(FirstNameComboBox.Text)
            LoadingComboBox.Items.Add(LastNameComboBox.Text)
            LoadingComboBox.Items.Add(EmailAddressComboBox.Text)
            LoadingComboBox.Items.Add(CompanyComboBox.Text)
            ' Encodes the code as code*417+17, for example 5 becomes 2102.
            ' RegNextButtonPictureBox_Click reverses this with (value-17)/417.
            Dim TheAuthCode As String = AuthorizationCode * 417 + 17
            LoadingComboBox.Items.Add(TheAuthCode)
            ' Writes the nine lines in the fixed order that RegNextButtonPictureBox_Click expects
            ' when it reads them back, so the form is pre-filled on the next visit.
            SaveComboBox(LoadingComboBox, AppPath + "\Support\Control\RegistrationInfo.txt")
            LoadingComboBox.Items.Clear()
            ' Builds the registration request by appending each value to
            ' My.Settings.RegistrationURL as "&$name=value" pairs. The values are the key, names,
            ' email, company, installation and authorization codes, a fixed rcp of "1", the course
            ' name, the computer name and the date. The page then loads into WebBrowser1.
            WebBrowser1.Navigate(My.Settings.RegistrationURL + TheProductKey + "&$fnp=" + FirstNameComboBox.Text + "&$lnp=" + LastNameComboBox.Text + "&$ep=" + EmailAddressComboBox.Text + "&$cop=" + CompanyComboBox.Text + "&$instp=" + InstallationCode + "&$acp=" + AuthorizationCode + "&$rcp=" + "1" + "&$prodp=" + PotentialCourseName + "&$CPNamep=" + ComputerName + "&$datep=" + TheDate)
            ' Hiding RegistrationPanel leaves the web page in view.
            ' AutoRegWebBackButtonPictureBox_Click reverses exactly these four visibility changes.
            RegistrationPanel.Visible = False
            AutoRegBackButtonPictureBox.Visible = False
            AutoRegNextButtonPictureBox.Visible = False
            AutoRegWebBackButtonPictureBox.Visible = True
            Exit Sub
        End If
        ' Each empty field receives a prompt text and an aqua background. The prompt makes the
        ' field non-empty, so the user has to replace it.
        If FirstNameComboBox.Text = "" Then
            FirstNameComboBox.Text = "Please enter your First Name."
            FirstNameComboBox.BackColor = Color.Aqua
        End If
        If LastNameComboBox.Text = "" Then
            LastNameComboBox.Text = "Please enter your Last Name."
            LastNameComboBox.BackColor = Color.Aqua
        End If
        If EmailAddressComboBox.Text = "" Then
            EmailAddressComboBox.Text = "Please enter your Email Address."
            EmailAddressComboBox.BackColor = Color.Aqua
        End If
        If CompanyComboBox.Text = "" Then
            ' Company gets only the "Optional" text, with no highlight, unlike the other three
            ' fields.
            CompanyComboBox.Text = "Optional"
        End If
    End Sub
    Private Sub AutoRegWebBackButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles AutoRegWebBackButtonPictureBox.MouseEnter
        AutoRegWebBackButtonPictureBox.Image = My.Resources.BackRegOver
    End Sub
    Private Sub AutoRegWebBackButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles AutoRegWebBackButtonPictureBox.MouseLeave
        AutoRegWebBackButtonPictureBox.Image = My.Resources.BackRegUp
    End Sub
    ''' <summary>
    ''' Returns from the web result to the filled-in form without clearing any fields, so the user
    ''' can correct them and press Next again.
    ''' </summary>
    Private Sub AutoRegWebBackButtonPictureBox_Click(sender As Object, e As EventArgs) Handles AutoRegWebBackButtonPictureBox.Click
        RegistrationPanel.Visible = True
        AutoRegBackButtonPictureBox.Visible = True
        AutoRegNextButtonPictureBox.Visible = True
        AutoRegWebBackButtonPictureBox.Visible = False
    End Sub
    Private Sub EmailRegBackButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles EmailRegBackButtonPictureBox.MouseEnter
        EmailRegBackButtonPictureBox.Image = My.Resources.BackRegOver
    End Sub
    Private Sub EmailRegBackButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles EmailRegBackButtonPictureBox.MouseLeave
        EmailRegBackButtonPictureBox.Image = My.Resources.BackRegUp
    End Sub
    Private Sub EmailRegBackButtonPictureBox_Click(sender As Object, e As EventArgs) Handles EmailRegBackButtonPictureBox.Click
        ' Undoes what the email branch of RegNextButtonPictureBox_Click showed, including
        ' AutomaticRegistrationPanel, and brings back the first Next button.
        EmailRegistrationPanel.Visible = False
        AutomaticRegistrationPanel.Visible = False
        EmailRegBackButtonPictureBox.Visible = False
        EmailRegNextButtonPictureBox.Visible = False
        RegNextButtonPictureBox.Visible = True
    End Sub
    Private Sub EmailRegNextButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles EmailRegNextButtonPictureBox.MouseEnter
        EmailRegNextButtonPictureBox.Image = My.Resources.NextRegOver
    End Sub
    Private Sub EmailRegNextButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles EmailRegNextButtonPictureBox.MouseLeave
        EmailRegNextButtonPictureBox.Image = My.Resources.NextRegUp
    End Sub
    Private Sub EmailRegNextButtonPictureBox_Click(sender As Object, e As EventArgs) Handles EmailRegNextButtonPictureBox.Click
        'Create a new folder in the Registry
        Dim software As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\" + "BRASARO Publishing\\" + CADSoftware + "\\Course Player\\" + CADSoftwareRelease, True)
        ' OpenSubKey returns Nothing when the key does not exist, and in that case it is created
        ' under HKEY_CURRENT_USER using the CADSoftware and CADSoftwareRelease values.
        If software Is Nothing Then
            Registry.CurrentUser.CreateSubKey("SOFTWARE\\" + "BRASARO Publishing\\" + CADSoftware + "\\Course Player\\" + CADSoftwareRelease)
        End If

        ' Clears the automatic-path first key box so ProdKeyOK is judged with the email-path key
        ' boxes filled.
        ProdKeyComboBox1.Text = ""
        If ProdKeyOK() = True Then
            ValidEKeyLabel.Visible = False
            AuthorizationCode = GetAuthCode()
            ' Registration succeeds when the typed code equals the AuthorizationCode just
            ' computed, or equals the literal in this condition. Otherwise the red auth-code
            ' message is shown.
            If AuthorizationCode = AuthCodeComboBox.Text Or AuthCodeComboBox.Text = "734915VH3872" Then
                ' TrialMode 0 means registered. Elsewhere in this file, TrialMode 1 is what makes
                ' the Purchase and Register panels appear.
                TrialMode = 0
                UpdateHTMLFiles()
                ValidEAuthCodeLabel.Visible = False
                ValidEKeyLabel.Visible = False
                HideRegistration()
                LoadingComboBox.Items.Clear()
                ' Saves the four email-path key parts and the encoded code, the 5 lines
                ' RegNextButtonPictureBox_Click requires when reloading.
                LoadingComboBox.Items.Add(ProdKeyComboBox1E.Text)
                LoadingComboBox.Items.Add(ProdKeyComboBox2E.Text)
                LoadingComboBox.Items.Add(ProdKeyComboBox3E.Text)
                LoadingComboBox.Items.Add(ProdKeyComboBox4E.Text)
                Dim TheAuthCode As String = AuthorizationCode * 417 + 17
                LoadingComboBox.Items.Add(TheAuthCode)
                SaveComboBox(LoadingComboBox, AppPath + "\Support\Control\RegistrationInfoE.txt")
                LoadingComboBox.Items.Clear()
                TheCourseName = PotentialCourseName
                Me.Text = TheCourseName
                ' The registered course name goes to the top of CourseNameComboBox before the
                ' whole list is saved, so index 0 holds the most recent name.
                CourseNameComboBox.Items.Insert(0, TheCourseName)
                SaveComboBox(CourseNameComboBox, CommonAppPath + "\Support\Data\7342981.ENCRYPTED")
                ' The key is saved first and then read back, so TheRegistrationKey holds what
                ' GetBRASARORegKey returns from storage, not an in-memory copy.
                SaveBRASARORegKey()
                TheRegistrationKey = GetBRASARORegKey()
                CheckForUpdates()
                UpdateFiles()
                ' From here it follows the same order as StartTheCourseButtonPictureBox_Click, so
                ' a successful email registration goes straight into the course.
                ActivateControlPanel()
                WebPanel.Visible = False
                RegistrationPanel.Visible = False
                AutoRegWebBackButtonPictureBox.Visible = False
                ClearAllComboBoxes()
                StartTheCourse()
                Exit Sub
            End If
            ' A valid key with a non-matching code shows only the auth-code message. An invalid
            ' key skips the code check and shows ValidEKeyLabel instead.
            ValidEAuthCodeLabel.ForeColor = Color.Red
            ValidEAuthCodeLabel.Visible = True
            Exit Sub
        End If
        ValidEKeyLabel.ForeColor = Color.Red
        ValidEKeyLabel.Visible = True
    End Sub
    Private Sub RegisterButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles RegisterButtonPictureBox.MouseEnter
        RegisterButtonPictureBox.Image = My.Resources.RegisterTheCourseOver
    End Sub
    Private Sub RegisterButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles RegisterButtonPictureBox.MouseLeave
        RegisterButtonPictureBox.Image = My.Resources.RegisterTheCourseUp
    End Sub
    Private Sub RegisterButtonPictureBox_Click(sender As Object, e As EventArgs) Handles RegisterButtonPictureBox.Click
        ' Pauses playback and resets PlayButton to its "Play" state before covering the screen, so
        ' the tag and image match the paused player.
        Player1.Ctlcontrols.pause()
        PlayButton.Tag = "Play"
        PlayButton.Image = My.Resources.PlayUp
        HideScreen()
        ' Resets both registration sub-steps so the form always opens on the options page with
        ' only the first Next button showing.
        AutomaticRegistrationPanel.Visible = False
        AutoRegBackButtonPictureBox.Visible = False
        AutoRegNextButtonPictureBox.Visible = False
        EmailRegistrationPanel.Visible = False
        EmailRegNextButtonPictureBox.Visible = False
        EmailRegBackButtonPictureBox.Visible = False
        RegNextButtonPictureBox.Visible = True
        RegistrationPanel.Visible = True
        RegistrationOptionsPanel.Visible = True
        WebPanel.Visible = True
        HideComboBoxes()
        ' The Register and Purchase panels are placed 595 pixels below WebPanel.Top, the same
        ' offset every handler in this file uses, then hidden for the registration screen.
        RegisterButtonPanel.Top = WebPanel.Top + 595
        PurchaseButtonPanel.Top = WebPanel.Top + 595
        RegisterButtonPanel.Visible = False
        PurchaseButtonPanel.Visible = False
        UpgradeNowButtonImage.Visible = False
        HideHelpPanel()
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        ShowLines()
    End Sub
    Private Sub PurchaseButtonPictureBox_MouseEnter(sender As Object, e As EventArgs) Handles PurchaseButtonPictureBox.MouseEnter
        PurchaseButtonPictureBox.Image = My.Resources.UpgradeOver
    End Sub
    Private Sub PurchaseButtonPictureBox_MouseLeave(sender As Object, e As EventArgs) Handles PurchaseButtonPictureBox.MouseLeave
        PurchaseButtonPictureBox.Image = My.Resources.UpgradeUp
    End Sub
    ''' <summary>
    ''' Pauses playback like RegisterButtonPictureBox_Click, then loads Upgrade.htm into the web
    ''' panel.
    ''' </summary>
    Private Sub PurchaseButtonPictureBox_Click(sender As Object, e As EventArgs) Handles PurchaseButtonPictureBox.Click
        Player1.Ctlcontrols.pause()
        PlayButton.Tag = "Play"
        PlayButton.Image = My.Resources.PlayUp
        HideScreen()
        WebBrowser1.Navigate(AppPath + "\Support\Control\Upgrade.htm")
        UpgradeNowButtonImage.Visible = True
        RegistrationPanel.Visible = False
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        WebPanel.Visible = True
        ' Both panels are shown and then PurchaseButtonPanel is hidden again after HideComboBoxes.
        ' As far as these lines go, RegisterButtonPanel ends visible, PurchaseButtonPanel ends
        ' hidden, and Label1 ends with the "Not Visible" text.
        PurchaseButtonPanel.Visible = True
        RegisterButtonPanel.Visible = True
        Label1.Text = "They're Visible."
        HideComboBoxes()
        PurchaseButtonPanel.Visible = False
        Label1.Text = "They're Not Visible."
        PurchaseButtonPanel.Top = WebPanel.Top + 595
        RegisterButtonPanel.Top = WebPanel.Top + 595
        HideHelpPanel()

    End Sub
    Private Sub BackButton_MouseEnter(sender As Object, e As EventArgs) Handles BackButton.MouseEnter
        BackButton.Image = My.Resources.BackOver
    End Sub
    Private Sub BackButton_MouseLeave(sender As Object, e As EventArgs) Handles BackButton.MouseLeave
        BackButton.Image = My.Resources.BackUp
    End Sub
    Private Sub BackButton_Click(sender As Object, e As EventArgs) Handles BackButton.Click
        BackButtonWasClicked()
    End Sub
    ''' <summary>
    ''' Shared by BackButton_Click. It tidies the overlay panels, flashes the pressed image, then
    ''' steps TheMasterIndex back one and plays that movie.
    ''' </summary>
    Private Sub BackButtonWasClicked()
        ButtonClick()
        WebPanel.Visible = False
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        HideComboBoxes()
        HideLines()
        ' The Up image plus BackButtonTimer form a one-shot flash: BackButtonTimer_Tick restores
        ' the hover image and disables the timer on its first tick.
        BackButton.Image = My.Resources.BackUp
        BackButtonTimer.Enabled = True
        HideRegistration()
        HideHelpPanel()
        PurchaseButtonPanel.Top = WebPanel.Top + 595
        RegisterButtonPanel.Top = WebPanel.Top + 595
        UpgradeNowButtonImage.Visible = False
        ' Playback is paused before deciding. At index 0 there is nothing earlier, so DoorSlam
        ' plays and the paused movie resumes.
        Player1.Ctlcontrols.pause()
        If TheMasterIndex = 0 Then
            DoorSlam()
            Player1.Ctlcontrols.play()
            Exit Sub
        End If

        ' The three combo boxes are kept on the same index. Any box too short for it falls back to
        ' 0. For example, moving from index 3 with 10 Master items but 2 Enc items gives Master at
        ' 2 and Enc at 0, because 2 is not less than 2.
        TheMasterIndex = TheMasterIndex - 1
        If TheMasterIndex >= 0 And TheMasterIndex < MasterComboBox.Items.Count Then
            MasterComboBox.SelectedIndex = TheMasterIndex
        Else
            MasterComboBox.SelectedIndex = 0
        End If
        If TheMasterIndex >= 0 And TheMasterIndex < EncComboBox.Items.Count Then
            EncComboBox.SelectedIndex = TheMasterIndex
        Else
            EncComboBox.SelectedIndex = 0
        End If
        If TheMasterIndex >= 0 And TheMasterIndex < FileSizeComboBox.Items.Count Then
            FileSizeComboBox.SelectedIndex = TheMasterIndex
        Else
            FileSizeComboBox.SelectedIndex = 0
        End If

        ' LoadMovie runs before PlayMovie, after all three boxes are positioned.
        LoadMovie()
        PlayMovie()
    End Sub
    ''' <summary>
    ''' Fires once after a Back click, showing the hover image again and stopping itself so it does
    ''' not repeat.
    ''' </summary>
    Private Sub BackButtonTimer_Tick(sender As Object, e As EventArgs) Handles BackButtonTimer.Tick
        BackButton.Image = My.Resources.BackOver
        BackButtonTimer.Enabled = False
    End Sub
    Private Sub NextButton_MouseEnter(sender As Object, e As EventArgs) Handles NextButton.MouseEnter
        NextButton.Image = My.Resources.NextOver
    End Sub
    Private Sub NextButton_MouseLeave(sender As Object, e As EventArgs) Handles NextButton.MouseLeave
        NextButton.Image = My.Resources.NextUp
    End Sub
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        NextButtonWasClicked()
    End Sub
    ''' <summary>
    ''' Shared by NextButton_Click. It advances TheMasterIndex by one unless it already points at
    ''' the last MasterComboBox item. Unlike the Back path, it does not pause the player first.
    ''' </summary>
    Private Sub NextButtonWasClicked()
        ButtonClick()
        WebPanel.Visible = False
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        HideComboBoxes()
        HideLines()
        UpgradeNowButtonImage.Visible = False
        NextButton.Image = My.Resources.NextUp
        NextButtonTimer.Enabled = True
        PurchaseButtonPanel.Top = WebPanel.Top + 595
        RegisterButtonPanel.Top = WebPanel.Top + 595
        HideRegistration()

        HideHelpPanel()
        ' With 10 items, index 9 fails 9 < 9 and goes to DoorSlam with the index unchanged.
        ' Indexes 0 to 8 advance.
        If TheMasterIndex < MasterComboBox.Items.Count - 1 Then

            ' The item being left is recorded in history before the index moves, so history holds
            ' the items already viewed.
            MoveToHistoryComboBox(MasterComboBox.Text)

            TheMasterIndex = TheMasterIndex + 1

            If TheMasterIndex >= 0 And TheMasterIndex < MasterComboBox.Items.Count Then
                MasterComboBox.SelectedIndex = TheMasterIndex
            Else
                MasterComboBox.SelectedIndex = 0
            End If
            ' A "Tour End" entry does not resync EncComboBox or FileSizeComboBox. They stay on the
            ' previous index, and no regular movie is loaded.
            If MasterComboBox.Text <> "Tour End" Then
                If TheMasterIndex >= 0 And TheMasterIndex < EncComboBox.Items.Count Then
                    EncComboBox.SelectedIndex = TheMasterIndex
                Else
                    EncComboBox.SelectedIndex = 0
                End If
                If TheMasterIndex >= 0 And TheMasterIndex < FileSizeComboBox.Items.Count Then
                    FileSizeComboBox.SelectedIndex = TheMasterIndex
                Else
                    FileSizeComboBox.SelectedIndex = 0
                End If

                LoadMovie()
                PlayMovie()
                Exit Sub
            End If

            ' In trial mode the tour end shows the purchase panel and plays the "Tour End" help
            ' movie. When registered, nothing further happens here.
            If TrialMode = 1 Then
                PurchaseButtonPanel.Visible = True
                LoadHelpMovie("Tour End")
                PlayMovie()
                Exit Sub
            End If
            Exit Sub
        End If

        DoorSlam()

    End Sub
    ''' <summary>
    ''' One-shot restore of the Next hover image after a click, matching BackButtonTimer_Tick.
    ''' </summary>
    Private Sub NextButtonTimer_Tick(sender As Object, e As EventArgs) Handles NextButtonTimer.Tick
        NextButton.Image = My.Resources.NextOver
        NextButtonTimer.Enabled = False
    End Sub
    Private Sub HistoryButton_MouseEnter(sender As Object, e As EventArgs) Handles HistoryButton.MouseEnter
        HistoryButton.Image = My.Resources.HistoryOver
    End Sub
    Private Sub HistoryButton_MouseLeave(sender As Object, e As EventArgs) Handles HistoryButton.MouseLeave
        HistoryButton.Image = My.Resources.HistoryUp
    End Sub
    ''' <summary>
    ''' Covers the screen and positions the Register and Purchase panels. They are shown only in
    ''' trial mode, where Label1 is also set. Then the history list page is loaded.
    ''' </summary>
    Private Sub HistoryButton_Click(sender As Object, e As EventArgs) Handles HistoryButton.Click
        ButtonClick()
        HistoryButton.Image = My.Resources.HistoryUp
        HistoryButtonTimer.Enabled = True
        HideRegistration()
        HideScreen()
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        PostReviewPictureBox.Visible = False
        UpgradeNowButtonImage.Visible = False
        ' The panels are moved to WebPanel.Top + 595 on both branches, so they stay aligned
        ' whether or not they are shown.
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

        LoadHistoryListPage()

    End Sub
    Private Sub HistoryButtonTimer_Tick(sender As Object, e As EventArgs) Handles HistoryButtonTimer.Tick
        HistoryButton.Image = My.Resources.HistoryOver
        HistoryButtonTimer.Enabled = False
    End Sub
    Private Sub SearchButton_MouseEnter(sender As Object, e As EventArgs) Handles SearchButton.MouseEnter
        SearchButton.Image = My.Resources.SearchOver
    End Sub
    Private Sub SearchButton_MouseLeave(sender As Object, e As EventArgs) Handles SearchButton.MouseLeave
        SearchButton.Image = My.Resources.SearchUp
    End Sub
    ''' <summary>
    ''' Same layout rules as HistoryButton_Click, ending in LoadMemoryJoggerPage instead of the
    ''' history list.
    ''' </summary>
    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        ButtonClick()
        SearchButton.Image = My.Resources.SearchUp
        SearchButtonTimer.Enabled = True
        HideRegistration()
        HideScreen()
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        PostReviewPictureBox.Visible = False
        UpgradeNowButtonImage.Visible = False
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
        LoadMemoryJoggerPage()
    End Sub
    Private Sub SearchButtonTimer_Tick(sender As Object, e As EventArgs) Handles SearchButtonTimer.Tick
        SearchButton.Image = My.Resources.SearchOver
        SearchButtonTimer.Enabled = False
    End Sub
    Private Sub ResetButton_MouseEnter(sender As Object, e As EventArgs) Handles ResetButton.MouseEnter
        ResetButton.Image = My.Resources.ResetOver
    End Sub
    Private Sub ResetButton_MouseLeave(sender As Object, e As EventArgs) Handles ResetButton.MouseLeave
        ResetButton.Image = My.Resources.ResetUp
    End Sub
    ''' <summary>
    ''' Clears the overlays and resets BackButtonClick and StaticPlay to 0 and HistoryCount to 1000.
    ''' It then calls ResetLessons and ResetLLHTML before LoadMovie and PlayMovie, so the movie
    ''' loads after the lesson state is reset.
    ''' </summary>
    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        ButtonClick()
        ResetButton.Image = My.Resources.ResetUp
        ResetButtonTimer.Enabled = True
        HideRegistration()
        HideHelpPanel()
        RegistrationPanel.Visible = False
        ShortCutKeyButton.Visible = False
        ShortCutKeyPanel.Visible = False
        PostReviewPictureBox.Visible = False
        BackButtonClick = 0
        StaticPlay = 0
        HistoryCount = 1000
        WebPanel.Visible = False
        UpgradeNowButtonImage.Visible = False
        HideComboBoxes()
        ResetLessons()
        ResetLLHTML()
        LoadMovie()
        PlayMovie()

    End Sub
    ''' <summary>
    ''' One-shot restore of the Reset hover image, then the timer disables itself.
    ''' </summary>
    Private Sub ResetButtonTimer_Tick(sender As Object, e As EventArgs) Handles ResetButtonTimer.Tick
        ResetButton.Image = My.Resources.ResetOver
        ResetButtonTimer.Enabled = False

    End Sub
    ''' <summary>
    ''' Hover image swap only; in this file the Support button has MouseEnter and MouseLeave
    ''' handlers but no Click handler.
    ''' </summary>
    Private Sub SupportButton_MouseEnter(sender As Object, e As EventArgs) Handles SupportButton.MouseEnter
        SupportButton.Image = My.Resources.SupportOver
    End Sub
    Private Sub SupportButton_MouseLeave(sender As Object, e As EventArgs) Handles SupportButton.MouseLeave
        SupportButton.Image = My.Resources.SupportUp
    End Sub

End Class
