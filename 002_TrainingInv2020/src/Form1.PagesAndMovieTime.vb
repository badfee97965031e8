Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every list-backed combo box from the files under the Support folders. It also loads or
    ''' creates the install code, reads the registration data and sets the window title from the
    ''' course name.
    ''' </summary>
    Private Sub LoadComboBoxes()
        ' All sixteen lesson list boxes are emptied before any file is checked. Because of this, a
        ' box whose file has since been removed does not keep the items it got from an earlier
        ' call.
        LLHTMLComboBox.Items.Clear()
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
        ' Each lesson list file is optional. A missing file leaves its combo box empty because all
        ' of them were cleared above.
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC0.html") = True) Then
            ' LLAC0.html feeds LLHTMLComboBox, which has no number suffix. From LLAC1 onward, file
            ' N feeds LLHTMLComboBoxN, so adding a list needs both a new file name and a box with
            ' the matching number.
            LoadComboBox(LLHTMLComboBox, AppPath + "\Support\Control\HTML\LLAC0.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC1.html") = True) Then
            ' Each existence check is independent of the others. A gap in the numbering, such as a
            ' missing LLAC1.html, does not stop LLAC2.html and the later files from loading.
            LoadComboBox(LLHTMLComboBox1, AppPath + "\Support\Control\HTML\LLAC1.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC2.html") = True) Then
            LoadComboBox(LLHTMLComboBox2, AppPath + "\Support\Control\HTML\LLAC2.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC3.html") = True) Then
            LoadComboBox(LLHTMLComboBox3, AppPath + "\Support\Control\HTML\LLAC3.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC4.html") = True) Then
            LoadComboBox(LLHTMLComboBox4, AppPath + "\Support\Control\HTML\LLAC4.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC5.html") = True) Then
            LoadComboBox(LLHTMLComboBox5, AppPath + "\Support\Control\HTML\LLAC5.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC6.html") = True) Then
            LoadComboBox(LLHTMLComboBox6, AppPath + "\Support\Control\HTML\LLAC6.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC7.html") = True) Then
            LoadComboBox(LLHTMLComboBox7, AppPath + "\Support\Control\HTML\LLAC7.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC8.html") = True) Then
            LoadComboBox(LLHTMLComboBox8, AppPath + "\Support\Control\HTML\LLAC8.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC9.html") = True) Then
            LoadComboBox(LLHTMLComboBox9, AppPath + "\Support\Control\HTML\LLAC9.html")
        End If
        ' The numbering goes on to two digits, LLAC10 to LLAC15, and these are paired with boxes
        ' 10 to 15 in the same way.
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC10.html") = True) Then
            LoadComboBox(LLHTMLComboBox10, AppPath + "\Support\Control\HTML\LLAC10.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC11.html") = True) Then
            LoadComboBox(LLHTMLComboBox11, AppPath + "\Support\Control\HTML\LLAC11.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC12.html") = True) Then
            LoadComboBox(LLHTMLComboBox12, AppPath + "\Support\Control\HTML\LLAC12.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC13.html") = True) Then
            LoadComboBox(LLHTMLComboBox13, AppPath + "\Support\Control\HTML\LLAC13.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC14.html") = True) Then
            LoadComboBox(LLHTMLComboBox14, AppPath + "\Support\Control\HTML\LLAC14.html")
        End If
        If (System.IO.File.Exists(AppPath + "\Support\Control\HTML\LLAC15.html") = True) Then
            LoadComboBox(LLHTMLComboBox15, AppPath + "\Support\Control\HTML\LLAC15.html")
        End If

        ' Unlike the lesson boxes, this box and the five shortcut boxes below are not cleared in
        ' this method before their files are loaded. Index 0 is selected in each of them
        ' afterwards.
        If (System.IO.File.Exists(AppPath + "\Support\Control\Settings.txt") = True) Then
            LoadComboBox(SettingsComboBox, AppPath + "\Support\Control\Settings.txt")
            ' Setting SelectedIndex to 0 throws ArgumentOutOfRangeException if the file loaded no
            ' lines. The same applies to each shortcut file below.
            SettingsComboBox.SelectedIndex = 0
        End If

        ' The five shortcut files follow the same load-then-select pattern and do not depend on
        ' one another. A missing file skips only its own box, and the remaining shortcut boxes
        ' still load.
        If (System.IO.File.Exists(AppPath + "\Support\Control\StepForwardShortcut.txt") = True) Then
            LoadComboBox(StepForwardShortCutComboBox, AppPath + "\Support\Control\StepForwardShortcut.txt")
            ' Selecting index 0 gives the box a selected item, so its Text becomes the first line
            ' loaded from the file.
            StepForwardShortCutComboBox.SelectedIndex = 0
        End If

        If (System.IO.File.Exists(AppPath + "\Support\Control\StepBackShortcut.txt") = True) Then
            LoadComboBox(StepBackShortCutComboBox, AppPath + "\Support\Control\StepBackShortcut.txt")
            StepBackShortCutComboBox.SelectedIndex = 0
        End If

        If (System.IO.File.Exists(AppPath + "\Support\Control\BackShortcut.txt") = True) Then
            LoadComboBox(BackShortCutComboBox, AppPath + "\Support\Control\BackShortcut.txt")
            BackShortCutComboBox.SelectedIndex = 0
        End If

        If (System.IO.File.Exists(AppPath + "\Support\Control\NextShortcut.txt") = True) Then
            LoadComboBox(NextShortCutComboBox, AppPath + "\Support\Control\NextShortcut.txt")
            NextShortCutComboBox.SelectedIndex = 0
        End If

        If (System.IO.File.Exists(AppPath + "\Support\Control\PlayShortcut.txt") = True) Then
            LoadComboBox(PlayShortCutComboBox, AppPath + "\Support\Control\PlayShortcut.txt")
            PlayShortCutComboBox.SelectedIndex = 0
        End If

        ' The install and course data are read from CommonAppPath, while the control files are
        ' read from AppPath.
        If (System.IO.File.Exists(CommonAppPath + "\Support\Data\1146261.txt") = True) Then
            LoadComboBox(InstallCodeComboBox, CommonAppPath + "\Support\Data\1146261.txt")
            ' After this selection, InstallCodeComboBox.Text is the first stored line.
            ' SetDefaultSettings parses only that Text, so any later lines in the file play no
            ' part in the displayed code.
            InstallCodeComboBox.SelectedIndex = 0
        Else
            ' The install code file is missing, so a fresh code from GenerateCode is added and
            ' selected here. SaveComboBox then receives the same path that the check above tests.
            ' Once that file has been written, later calls take the load branch and keep this code
            ' instead of generating another one.
            InstallCodeComboBox.Items.Add(GenerateCode())
            InstallCodeComboBox.SelectedIndex = 0
            SaveComboBox(InstallCodeComboBox, CommonAppPath + "\Support\Data\1146261.txt")
        End If

        ' FileSystem.FileExists answers the same question as the File.Exists calls around it. No
        ' item is selected after this load, so the method does not set CourseKeyCodeComboBox.Text
        ' from the file. A missing file leaves the box as it was.
        If (My.Computer.FileSystem.FileExists(CommonAppPath + "\Support\Data\1214442.txt")) Then
            LoadComboBox(CourseKeyCodeComboBox, CommonAppPath + "\Support\Data\1214442.txt")
        End If

        If (System.IO.File.Exists(AppPath + "\Support\Control\RegistrationInfo.txt") = True) Then
            ' LoadingComboBox is only a scratch list for parsing. It is cleared before use so old
            ' lines cannot change the count check, and cleared again afterwards.
            LoadingComboBox.Items.Clear()
            LoadComboBox(LoadingComboBox, AppPath + "\Support\Control\RegistrationInfo.txt")
            ' The registration fields are applied only when the file has exactly 9 lines. Any
            ' other count leaves the fields and AuthorizationCode unchanged, with no error.
            If (LoadingComboBox.Items.Count = 9) Then
                ' Line positions are fixed. Items 0 to 3 go to the four product key boxes, 4 and 5
                ' to the name boxes, 6 to the email box, 7 to the company box, and 8 holds the
                ' code line. Inserting or removing a line in the file therefore shifts every later
                ' field, or makes the count check fail.
                ProdKeyComboBox1.Text = LoadingComboBox.Items.Item(0)
                ProdKeyComboBox2.Text = LoadingComboBox.Items.Item(1)
                ProdKeyComboBox3.Text = LoadingComboBox.Items.Item(2)
                ProdKeyComboBox4.Text = LoadingComboBox.Items.Item(3)
                FirstNameComboBox.Text = LoadingComboBox.Items.Item(4)
                LastNameComboBox.Text = LoadingComboBox.Items.Item(5)
                EmailAddressComboBox.Text = LoadingComboBox.Items.Item(6)
                CompanyComboBox.Text = LoadingComboBox.Items.Item(7)
                Dim temp As String
                ' Items.Item returns Object, and assigning it to the String temp relies on the
                ' same late-bound conversion that the arithmetic below uses.
                temp = LoadingComboBox.Items.Item(8)
                ' temp is text from the file and is converted to Double by late binding. A line
                ' that is not numeric throws InvalidCastException at this point.
                AuthorizationCode = (temp - 17) / 417
            End If
            LoadingComboBox.Items.Clear()
        Else
            ' The shorter E file is read only when RegistrationInfo.txt is missing. If both exist,
            ' only the 9-line file is used.
            If (System.IO.File.Exists(AppPath + "\Support\Control\RegistrationInfoE.txt") = True) Then
                ' This load is also preceded by a clear, so the 5-line check below counts only
                ' lines from the E file.
                LoadingComboBox.Items.Clear()
                LoadComboBox(LoadingComboBox, AppPath + "\Support\Control\RegistrationInfoE.txt")
                ' The E file must have exactly 5 lines: four key parts and the code line.
                If (LoadingComboBox.Items.Count = 5) Then
                    ' This branch fills the E set of product key boxes, which is separate from the
                    ' four boxes used by the 9-line file. It never sets the name, email or company
                    ' boxes.
                    ProdKeyComboBox1E.Text = LoadingComboBox.Items.Item(0)
                    ProdKeyComboBox2E.Text = LoadingComboBox.Items.Item(1)
                    ProdKeyComboBox3E.Text = LoadingComboBox.Items.Item(2)
                    ProdKeyComboBox4E.Text = LoadingComboBox.Items.Item(3)
                    Dim temp As String
                    temp = LoadingComboBox.Items.Item(4)
                    ' The formula matches the 9-line branch. Both files set AuthorizationCode the
                    ' same way, and a non-numeric code line fails here in the same way.
                    AuthorizationCode = (temp - 17) / 417
                End If
                LoadingComboBox.Items.Clear()
            End If
        End If

        If (System.IO.File.Exists(CommonAppPath + "\Support\Data\7342981.ENCRYPTED") = True) Then
            ' SelectedIndex 0 makes Text the first line of the file, and that line becomes the
            ' window title.
            LoadComboBox(CourseNameComboBox, CommonAppPath + "\Support\Data\7342981.ENCRYPTED")
            CourseNameComboBox.SelectedIndex = 0
            ' TheCourseName copies the selected item's Text. If the file loaded no lines, the
            ' SelectedIndex assignment above throws first and this line is never reached.
            TheCourseName = CourseNameComboBox.Text
        Else
            ' Without the course file, the title falls back to this fixed text.
            TheCourseName = "Trial Version"
        End If
        ' Both branches above assign TheCourseName, so the window title is always replaced here.
        ' It becomes either the first line of the course file or the fallback text.
        Me.Text = TheCourseName

    End Sub

    ''' <summary>
    ''' Sets up the browser and formats the stored install code for display.
    ''' </summary>
    Private Sub SetDefaultSettings()

        ' ScrollBarsEnabled belongs to the WebBrowser control itself, not to one page. It
        ' therefore stays off for the pages that the loaders below navigate to later, not only for
        ' Blank.htm.
        WebBrowser1.ScrollBarsEnabled = False
        ' The browser starts on Blank.htm with its scroll bars off.
        WebBrowser1.Navigate(AppPath + "\Support\Control\Blank.htm")

        'Installation Code
        Dim TheCode As String
        ' This reads the Text that LoadComboBoxes selected, so SetDefaultSettings must run after
        ' it.
        TheCode = InstallCodeComboBox.Text
        ' Position is the zero-based index of the first "L" in the stored code. Every Remove and
        ' Insert below counts from that index or from the start of a substring cut at it.
        Dim Position As Integer
        Dim RawTime As String
        Dim RawTime2 As String
        Dim DayValue As String
        Dim MonthValue As String
        ' Despite its name, CharCounter is a String holding text cut from the code, not a count.
        Dim CharCounter As String
        ' The code must hold an "L" with at least three characters after it. If IndexOf returns
        ' -1, Remove(0, -1) throws ArgumentOutOfRangeException.
        Position = TheCode.IndexOf("L")
        ' RawTime keeps the "L" and everything after it. In the worked example below,
        ' "209876526L345" has its "L" at index 9, so RawTime is "L345".
        RawTime = TheCode.Remove(0, Position)
        ' RawTime2 drops the leading "L", which gives "345" in the same example.
        RawTime2 = RawTime.Remove(0, 1)
        ' DayValue is the first character after the "L", and MonthValue below is the second.
        DayValue = RawTime2.Remove(1)
        ' MonthValue is cut from RawTime, which still starts with "L". Removing two characters
        ' therefore skips both the "L" and the day character, turning "L345" into "45". The next
        ' line then keeps only "4".
        MonthValue = RawTime.Remove(0, 2)
        MonthValue = MonthValue.Remove(1)
        ' CharCounter is everything from the third character after the "L" to the end. It is one
        ' character only when the "L" block ends the code.
        CharCounter = RawTime.Remove(0, 3)
        ' This removes the "L" and the three characters after it, so only the remaining digits are
        ' divided.
        TheCode = TheCode.Remove(Position, 4)
        ' TheCode is a String here, so dividing by 17 relies on late-bound conversion to Double.
        ' The quotient is then stored back as text, and the Insert calls below need that text to
        ' be at least 8 characters long.
        TheCode = TheCode / 17
        'The Install Code
        InstallationCode = TheCode
        ' The inserts must stay in this order because each index counts characters already
        ' inserted. Worked example: "209876526L345" gives Day "3", Month "4", CharCounter "5" and
        ' the quotient 12345678. The steps then give "12345678-", "1234-5678-", "1234-5678-5",
        ' "1234-45678-5" and finally "31234-45678-5".
        InstallationCode = InstallationCode.Insert(8, "-")
        InstallationCode = InstallationCode.Insert(4, "-")
        ' Position 10 is the end of the text only when the quotient had exactly 8 characters. A
        ' longer quotient puts CharCounter in the middle of the digits.
        InstallationCode = InstallationCode.Insert(10, CharCounter)
        ' Index 5 is just after the first dash, so MonthValue becomes the first character of the
        ' second group.
        InstallationCode = InstallationCode.Insert(5, MonthValue)
        ' DayValue goes to the very front, which makes the first group one character longer than
        ' the four digits it started with.
        InstallationCode = InstallationCode.Insert(0, DayValue)
        ' Only the view box shows the dashed form. InstallCodeComboBox still holds the raw stored
        ' code, and the InstallationCode field keeps the same formatted text that is displayed
        ' here.
        InstallCodeViewComboBox.Text = InstallationCode

    End Sub

    ''' <summary>
    ''' This shows only the panel. The individual help buttons keep whatever visibility
    ''' HideHelpButtons left them with.
    ''' </summary>
    Private Sub ShowHelpButtons()

        HelpPanel.Visible = True

    End Sub

    ''' <summary>
    ''' The lessons, history, memory jogger and trial page loaders in this file call this method.
    ''' LoadSupportPage is the only loader here that shows the panel instead.
    ''' </summary>
    Private Sub HideHelpPanel()

        HelpPanel.Visible = False

    End Sub

    ''' <summary>
    ''' Each of the eleven help buttons is set to hidden, while HelpPanel itself is left alone. A
    ''' new help button must be added to this list if it is to be hidden along with the others.
    ''' </summary>
    Private Sub HideHelpButtons()

        BackHelp.Visible = False
        SpeedHelp.Visible = False
        HistoryHelp.Visible = False
        SearchHelp.Visible = False
        ResetHelp.Visible = False
        FullScreenHelp.Visible = False
        SupportHelp.Visible = False
        LessonsHelp.Visible = False
        VolumeHelp.Visible = False
        NextHelp.Visible = False
        DownLoadManagerHelp.Visible = False

    End Sub

    ''' <summary>
    ''' Shows the about page along with the help panel. The other page loaders hide the help panel.
    ''' </summary>
    Private Sub LoadSupportPage()

        ' HideComboBoxes runs first, so a lessons or history list left showing by an earlier page
        ' does not stay on top of the about page.
        HideComboBoxes()
        ' Pausing and resetting Tag and Image together keeps the play button showing "Play" while
        ' a page covers the video. The same three steps appear in the other page loaders.
        Player1.Ctlcontrols.pause()
        PlayButton.Tag = "Play"
        PlayButton.Image = My.Resources.PlayUp
        ' ABOUT.htm is navigated to without an existence check, unlike the optional pages that
        ' LoadMemoryJoggerPage and LoadMJTrialPage test for.
        WebBrowser1.Navigate(AppPath + "\Support\Control\ABOUT.htm")
        ' WebBrowser.Navigate returns before the page has loaded, so the panel becomes visible
        ' while loading may still be going on.
        WebPanel.Visible = True
        ' This is the only page loader in this file that calls ShowHelpButtons. That is what keeps
        ' the help panel up on the about page.
        ShowHelpButtons()
        ' Every page loader in this file ends by calling ShowLines, so the four divider lines
        ' surround whichever page is shown.
        ShowLines()

    End Sub

    ''' <summary>
    ''' Opens the first lesson list page, LLAC0.html.
    ''' </summary>
    Private Sub LoadLessonsListPage()

        HideComboBoxes()
        Player1.Ctlcontrols.pause()
        PlayButton.Tag = "Play"
        PlayButton.Image = My.Resources.PlayUp
        ' This loader always opens LLAC0.html. It does not choose among the sixteen lesson list
        ' files that LoadComboBoxes reads.
        WebBrowser1.Navigate(AppPath + "\Support\Control\HTML\LLAC0.html")
        WebPanel.Visible = True
        ' LessonsComboBox is shown only after HideComboBoxes has hidden both lists above, so it
        ' ends up as the only list visible over this page.
        LessonsComboBox.Visible = True
        HideHelpPanel()
        ShowLines()

    End Sub

    Private Sub LoadHistoryListPage()

        HideComboBoxes()
        Player1.Ctlcontrols.pause()
        PlayButton.Tag = "Play"
        PlayButton.Image = My.Resources.PlayUp
        ' HLAC.html is navigated to without an existence check, the same as ABOUT.htm and
        ' LLAC0.html.
        WebBrowser1.Navigate(AppPath + "\Support\Control\HLAC.html")
        WebPanel.Visible = True
        ' The history list stays visible over the page, as the lessons list does over its own.
        HistoryComboBox.Visible = True
        HideHelpPanel()
        ShowLines()

    End Sub

    Private Sub LoadMemoryJoggerPage()

        HideComboBoxes()
        Player1.Ctlcontrols.pause()
        PlayButton.Tag = "Play"
        PlayButton.Image = My.Resources.PlayUp
        ' Online, the page URL is built from the software abbreviation and release. Offline,
        ' navigation happens only if Offline.htm exists, so otherwise the browser keeps its
        ' previous page.
        If WorkOnline = True Then
            ' The URL is built by plain concatenation with no separators added. Any separator must
            ' therefore already be part of TemplatesURL, and the abbreviation and release sit
            ' directly around "MJ". For example, abbreviation "X" with release "1" gives
            ' TemplatesURL + "XMJ1_Lessons.php".
            WebBrowser1.Navigate(My.Settings.TemplatesURL + CADSoftwareAbbreviation + "MJ" + CADSoftwareRelease + "_Lessons.php")
        Else
            If (System.IO.File.Exists(AppPath + "\Support\Control\Offline.htm") = True) Then
                WebBrowser1.Navigate(AppPath + "\Support\Control\Offline.htm")
            End If
        End If
        WebPanel.Visible = True
        HideHelpPanel()
        ShowLines()

    End Sub

    ''' <summary>
    ''' These are the two vertical and two horizontal lines. HideLines sets the same four back to
    ''' hidden, so a new line control must be added to both methods to stay in step.
    ''' </summary>
    Private Sub ShowLines()

        VerticalLine1.Visible = True
        VerticalLine2.Visible = True
        HorizontalLine1.Visible = True
        HorizontalLine2.Visible = True

    End Sub

    Private Sub HideLines()

        VerticalLine1.Visible = False
        VerticalLine2.Visible = False
        HorizontalLine1.Visible = False
        HorizontalLine2.Visible = False

    End Sub

    ''' <summary>
    ''' Only the lessons and history lists are hidden. The sixteen lesson list boxes, the shortcut
    ''' boxes and the registration boxes keep whatever visibility they already had.
    ''' </summary>
    Private Sub HideComboBoxes()

        LessonsComboBox.Visible = False
        HistoryComboBox.Visible = False

    End Sub

    ''' <summary>
    ''' Unlike the other page loaders, this one does not pause the player or reset the play button.
    ''' </summary>
    Private Sub LoadMJTrialPage()

        ' HideComboBoxes still runs, so the lessons and history lists are removed even though
        ' playback is left as it was.
        HideComboBoxes()
        ' If the file is missing, the panel is still shown with whatever page was already loaded.
        If (System.IO.File.Exists(AppPath + "\Support\Control\MemoryJoggerNotListed.htm") = True) Then
            WebBrowser1.Navigate(AppPath + "\Support\Control\MemoryJoggerNotListed.htm")
        End If
        ' The panel is shown whether or not the file check above led to a navigation.
        WebPanel.Visible = True
        HideHelpPanel()
        ShowLines()

    End Sub

    ''' <summary>
    ''' Writes the master lists over the lesson and history files, then reloads the visible lists
    ''' from those files. TrialMode 0 selects the full files, and any other value selects the trial
    ''' files.
    ''' </summary>
    Private Sub ResetLessons()

        If (TrialMode = 0) Then
            ' The master lists are saved before the visible lists are reloaded, so the reload
            ' reads the master contents back from the files. Loading first would pick up whatever
            ' the files held before the reset.
            SaveComboBox(MasterComboBox, AppPath + "\Support\Control\LessonsAC.txt")
            SaveComboBox(MasterHistoryComboBox, AppPath + "\Support\Control\HISTORYAC.txt")
            ' Only the visible lists are cleared, after the saves. The master lists stay intact as
            ' the source for the files written above.
            LessonsComboBox.Items.Clear()
            HistoryComboBox.Items.Clear()
            LoadComboBox(LessonsComboBox, AppPath + "\Support\Control\LessonsAC.txt")
            LoadComboBox(HistoryComboBox, AppPath + "\Support\Control\HISTORYAC.txt")
        Else
            ' Trial mode uses its own pair of files. A reset in trial mode leaves LessonsAC.txt
            ' and HISTORYAC.txt as they were, and a full-mode reset leaves the trial files as they
            ' were.
            SaveComboBox(MasterComboBox, AppPath + "\Support\Control\TrialAC.txt")
            SaveComboBox(MasterHistoryComboBox, AppPath + "\Support\Control\TrialHistAC.txt")
            LessonsComboBox.Items.Clear()
            HistoryComboBox.Items.Clear()
            LoadComboBox(LessonsComboBox, AppPath + "\Support\Control\TrialAC.txt")
            LoadComboBox(HistoryComboBox, AppPath + "\Support\Control\TrialHistAC.txt")
        End If
        ' Every list is set to its first entry, so an empty master list makes these SelectedIndex
        ' assignments throw.
        TheMasterIndex = 0
        ' TheMasterIndex is set before it is used, so the field and MasterComboBox's selection
        ' both read 0 after a reset.
        MasterComboBox.SelectedIndex = TheMasterIndex
        MasterHistoryComboBox.SelectedIndex = 0
        LessonsComboBox.SelectedIndex = 0
        HistoryComboBox.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' DoorSlam and ButtonClick share SoundPlayer, so starting one sound replaces any sound still
    ''' playing.
    ''' </summary>
    Private Sub DoorSlam()
        ' Assigning a new URL and then calling play starts Sound5.wav from its beginning on the
        ' shared SoundPlayer.
        SoundPlayer.URL = AppPath + "\Support\Control\Sound5.wav"
        SoundPlayer.Ctlcontrols.play()
    End Sub

    Private Sub ButtonClick()
        ' This follows the same URL-then-play pattern as DoorSlam, with only the sound file
        ' changed.
        SoundPlayer.URL = AppPath + "\Support\Control\ButtonClick.wav"
        SoundPlayer.Ctlcontrols.play()
    End Sub

    ''' <summary>
    ''' Gets the current minutes and seconds for the current slider location using the current movie time
    ''' </summary>
    ''' <returns>The current time location in VER 3 format</returns>
    Private Function GetCurrentMovieTime() As String

        'Convert current Movie Time into Current: mm:ss
        Dim CurrentTime As String = ""
        ' TheTime is a Double. Because Math.Round leaves a whole value, Convert.ToString below
        ' produces text such as "5" with no decimal part.
        Dim TheTime As Double = 0
        ' Math.Round rounds halves to even by default, so 10.5 becomes 10 and 11.5 becomes 12.
        ' Every branch below therefore sees a whole number of seconds.
        TheTime = Math.Round(CurrentMovieTime)
        '10 Seconds
        If (TheTime <= 9) Then
            ' The range checks are separate Ifs rather than ElseIf, so every test runs on each
            ' call. The ranges do not overlap, so at most one branch assigns. Values from 0 to 9
            ' get "00:0" in front, so 7 gives "Current: 00:07".
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Current: 00:0" + CurrentTime
        End If
        '20 Seconds
        If ((TheTime >= 10) And (TheTime <= 19)) Then
            ' From 10 to 59 the seconds already have two digits and nothing is subtracted. For
            ' example, 14 gives "Current: 00:14".
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Current: 00:" + CurrentTime
        End If
        '30 Seconds
        If ((TheTime >= 20) And (TheTime <= 29)) Then
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Current: 00:" + CurrentTime
        End If
        '40 Seconds
        If ((TheTime >= 30) And (TheTime <= 39)) Then
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Current: 00:" + CurrentTime
        End If
        '50 Seconds
        If ((TheTime >= 40) And (TheTime <= 49)) Then
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Current: 00:" + CurrentTime
        End If
        '60 Seconds
        If ((TheTime >= 50) And (TheTime <= 59)) Then
            ' Minute 00 ends here. A value of 59 is shown unchanged as "Current: 00:59".
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Current: 00:" + CurrentTime
        End If
        '70 Seconds
        If ((TheTime >= 60) And (TheTime <= 69)) Then
            ' Minutes are fixed by each branch and seconds are TheTime minus the branch base.
            ' Example: 75 gives 75 - 60 = 15, shown as "Current: 01:15". A leading "0" is added
            ' only in the first ten seconds of each minute, so 61 shows as "Current: 01:01".
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Current: 01:0" + CurrentTime
        End If
        '80 Seconds
        If ((TheTime >= 70) And (TheTime <= 79)) Then
            ' From 70 to 119 the base stays at 60 and no pad is added. For example, 73 gives 73 -
            ' 60 = 13, shown as "Current: 01:13".
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Current: 01:" + CurrentTime
        End If
        '90 Seconds
        If ((TheTime >= 80) And (TheTime <= 89)) Then
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Current: 01:" + CurrentTime
        End If
        '100 Seconds
        If ((TheTime >= 90) And (TheTime <= 99)) Then
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Current: 01:" + CurrentTime
        End If
        '110 Seconds
        If ((TheTime >= 100) And (TheTime <= 109)) Then
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Current: 01:" + CurrentTime
        End If
        '119 Seconds
        If ((TheTime >= 110) And (TheTime <= 119)) Then
            ' A value of 119 gives 59, shown as "Current: 01:59". A raw time of 119.5 rounds to
            ' the even 120, so it lands in the next branch instead.
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Current: 01:" + CurrentTime
        End If
        '120 Seconds
        If ((TheTime >= 120) And (TheTime <= 129)) Then
            ' At 120 the base moves to 120 and the "0" pad comes back. For example, 127 gives 7,
            ' shown as "Current: 02:07".
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Current: 02:0" + CurrentTime
        End If
        '130 Seconds
        If ((TheTime >= 130) And (TheTime <= 139)) Then
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Current: 02:" + CurrentTime
        End If
        '140 Seconds
        If ((TheTime >= 140) And (TheTime <= 149)) Then
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Current: 02:" + CurrentTime
        End If
        '150 Seconds
        If ((TheTime >= 150) And (TheTime <= 159)) Then
            ' For example, 154 gives 154 - 120 = 34, shown as "Current: 02:34".
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Current: 02:" + CurrentTime
        End If
        '160 Seconds
        If ((TheTime >= 160) And (TheTime <= 169)) Then
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Current: 02:" + CurrentTime
        End If
        '170 Seconds
        If ((TheTime >= 170) And (TheTime <= 179)) Then
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Current: 02:" + CurrentTime
        End If
        '180 Seconds
        If ((TheTime >= 180) And (TheTime <= 189)) Then
            ' The base is 180 for minute 03. For example, 181 gives 1, shown as "Current: 03:01".
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Current: 03:0" + CurrentTime
        End If
        '190 Seconds
        If ((TheTime >= 190) And (TheTime <= 199)) Then
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Current: 03:" + CurrentTime
        End If
        '200 Seconds
        If ((TheTime >= 200) And (TheTime <= 209)) Then
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Current: 03:" + CurrentTime
        End If
        '210 Seconds
        If ((TheTime >= 210) And (TheTime <= 219)) Then
            ' For example, 215 gives 215 - 180 = 35, shown as "Current: 03:35".
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Current: 03:" + CurrentTime
        End If
        '220 Seconds
        If ((TheTime >= 220) And (TheTime <= 229)) Then
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Current: 03:" + CurrentTime
        End If
        '230 Seconds
        If ((TheTime >= 230) And (TheTime <= 239)) Then
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Current: 03:" + CurrentTime
        End If
        '240 Seconds
        If ((TheTime >= 240) And (TheTime <= 249)) Then
            ' The base is 240 for minute 04. For example, 248 gives 8, shown as "Current: 04:08".
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Current: 04:0" + CurrentTime
        End If
        '250 Seconds
        If ((TheTime >= 250) And (TheTime <= 259)) Then
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Current: 04:" + CurrentTime
        End If
        '260 Seconds
        If ((TheTime >= 260) And (TheTime <= 269)) Then
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Current: 04:" + CurrentTime
        End If
        '270 Seconds
        If ((TheTime >= 270) And (TheTime <= 279)) Then
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Current: 04:" + CurrentTime
        End If
        '280 Seconds
        If ((TheTime >= 280) And (TheTime <= 289)) Then
            ' For example, 283 gives 283 - 240 = 43, shown as "Current: 04:43".
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Current: 04:" + CurrentTime
        End If
        '290 Seconds
        If ((TheTime >= 290) And (TheTime <= 299)) Then
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Current: 04:" + CurrentTime
        End If
        '300 Seconds
        If ((TheTime >= 300) And (TheTime <= 309)) Then
            ' The base is 300 for minute 05. Exactly 300 gives 0, shown as "Current: 05:00".
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Current: 05:0" + CurrentTime
        End If
        '310 Seconds
        If ((TheTime >= 310) And (TheTime <= 319)) Then
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Current: 05:" + CurrentTime
        End If
        '320 Seconds
        If ((TheTime >= 320) And (TheTime <= 329)) Then
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Current: 05:" + CurrentTime
        End If
        '330 Seconds
        If ((TheTime >= 330) And (TheTime <= 339)) Then
            ' For example, 336 gives 336 - 300 = 36, shown as "Current: 05:36".
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Current: 05:" + CurrentTime
        End If
        '340 Seconds
        If ((TheTime >= 340) And (TheTime <= 349)) Then
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Current: 05:" + CurrentTime
        End If
        '350 Seconds
        If ((TheTime >= 350) And (TheTime <= 359)) Then
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Current: 05:" + CurrentTime
        End If
        '360 Seconds
        If ((TheTime >= 360) And (TheTime <= 369)) Then
            ' The base is 360 for minute 06. For example, 369 gives 9, shown as "Current: 06:09".
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Current: 06:0" + CurrentTime
        End If
        '370 Seconds
        If ((TheTime >= 370) And (TheTime <= 379)) Then
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Current: 06:" + CurrentTime
        End If
        '380 Seconds
        If ((TheTime >= 380) And (TheTime <= 389)) Then
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Current: 06:" + CurrentTime
        End If
        '390 Seconds
        If ((TheTime >= 390) And (TheTime <= 399)) Then
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Current: 06:" + CurrentTime
        End If
        '400 Seconds
        If ((TheTime >= 400) And (TheTime <= 409)) Then
            ' For example, 404 gives 404 - 360 = 44, shown as "Current: 06:44".
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Current: 06:" + CurrentTime
        End If
        '410 Seconds
        If ((TheTime >= 410) And (TheTime <= 419)) Then
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Current: 06:" + CurrentTime
        End If
        '420 Seconds
        If ((TheTime >= 420) And (TheTime <= 429)) Then
            ' The base is 420 for minute 07. For example, 422 gives 2, shown as "Current: 07:02".
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Current: 07:0" + CurrentTime
        End If
        '430 Seconds
        If ((TheTime >= 430) And (TheTime <= 439)) Then
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Current: 07:" + CurrentTime
        End If
        '440 Seconds
        If ((TheTime >= 440) And (TheTime <= 449)) Then
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Current: 07:" + CurrentTime
        End If
        '450 Seconds
        If ((TheTime >= 450) And (TheTime <= 459)) Then
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Current: 07:" + CurrentTime
        End If
        '460 Seconds
        If ((TheTime >= 460) And (TheTime <= 469)) Then
            ' For example, 467 gives 467 - 420 = 47, shown as "Current: 07:47".
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Current: 07:" + CurrentTime
        End If
        '470 Seconds
        If ((TheTime >= 470) And (TheTime <= 479)) Then
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Current: 07:" + CurrentTime
        End If
        '480 Seconds
        If ((TheTime >= 480) And (TheTime <= 489)) Then
            ' The base is 480 for minute 08. For example, 485 gives 5, shown as "Current: 08:05".
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Current: 08:0" + CurrentTime
        End If
        '490 Seconds
        If ((TheTime >= 490) And (TheTime <= 499)) Then
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Current: 08:" + CurrentTime
        End If
        '500 Seconds
        If ((TheTime >= 500) And (TheTime <= 509)) Then
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Current: 08:" + CurrentTime
        End If
        '510 Seconds
        If ((TheTime >= 510) And (TheTime <= 519)) Then
            ' For example, 512 gives 512 - 480 = 32, shown as "Current: 08:32".
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Current: 08:" + CurrentTime
        End If
        '520 Seconds
        If ((TheTime >= 520) And (TheTime <= 529)) Then
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Current: 08:" + CurrentTime
        End If
        '530 Seconds
        If ((TheTime >= 530) And (TheTime <= 539)) Then
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Current: 08:" + CurrentTime
        End If
        '540 Seconds
        If ((TheTime >= 540) And (TheTime <= 549)) Then
            ' The base is 540 for minute 09. Exactly 540 gives 0, shown as "Current: 09:00".
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Current: 09:0" + CurrentTime
        End If
        '550 Seconds
        If ((TheTime >= 550) And (TheTime <= 559)) Then
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Current: 09:" + CurrentTime
        End If
        '560 Seconds
        If ((TheTime >= 560) And (TheTime <= 569)) Then
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Current: 09:" + CurrentTime
        End If
        '570 Seconds
        If ((TheTime >= 570) And (TheTime <= 579)) Then
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Current: 09:" + CurrentTime
        End If
        '580 Seconds
        If ((TheTime >= 580) And (TheTime <= 589)) Then
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Current: 09:" + CurrentTime
        End If
        '590 Seconds
        If ((TheTime >= 590) And (TheTime <= 599)) Then
            ' A value of 599 gives 59, shown as "Current: 09:59". This is the last value in a
            ' single-digit minute.
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Current: 09:" + CurrentTime
        End If
        '600 Seconds
        If ((TheTime >= 600) And (TheTime <= 609)) Then
            ' From minute 10 on, the minutes already have two digits, so the prefix needs no
            ' leading zero. For example, 606 gives 6, shown as "Current: 10:06".
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Current: 10:0" + CurrentTime
        End If
        '610 Seconds
        If ((TheTime >= 610) And (TheTime <= 619)) Then
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Current: 10:" + CurrentTime
        End If
        '620 Seconds
        If ((TheTime >= 620) And (TheTime <= 629)) Then
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Current: 10:" + CurrentTime
        End If
        '630 Seconds
        If ((TheTime >= 630) And (TheTime <= 639)) Then
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Current: 10:" + CurrentTime
        End If
        '640 Seconds
        If ((TheTime >= 640) And (TheTime <= 649)) Then
            ' For example, 648 gives 648 - 600 = 48, shown as "Current: 10:48".
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Current: 10:" + CurrentTime
        End If
        '650 Seconds
        If ((TheTime >= 650) And (TheTime <= 659)) Then
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Current: 10:" + CurrentTime
        End If
        '660 Seconds
        If ((TheTime >= 660) And (TheTime <= 669)) Then
            ' The base is 660 for minute 11. For example, 663 gives 3, shown as "Current: 11:03".
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Current: 11:0" + CurrentTime
        End If
        '670 Seconds
        If ((TheTime >= 670) And (TheTime <= 679)) Then
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Current: 11:" + CurrentTime
        End If
        '680 Seconds
        If ((TheTime >= 680) And (TheTime <= 689)) Then
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Current: 11:" + CurrentTime
        End If
        '690 Seconds
        If ((TheTime >= 690) And (TheTime <= 699)) Then
            ' For example, 695 gives 695 - 660 = 35, shown as "Current: 11:35".
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Current: 11:" + CurrentTime
        End If
        '700 Seconds
        If ((TheTime >= 700) And (TheTime <= 709)) Then
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Current: 11:" + CurrentTime
        End If
        '710 Seconds
        If ((TheTime >= 710) And (TheTime <= 719)) Then
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Current: 11:" + CurrentTime
        End If
        '720 Seconds
        If ((TheTime >= 720) And (TheTime <= 729)) Then
            ' The base is 720 for minute 12. For example, 726 gives 6, shown as "Current: 12:06".
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Current: 12:0" + CurrentTime
        End If
        '730 Seconds
        If ((TheTime >= 730) And (TheTime <= 739)) Then
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Current: 12:" + CurrentTime
        End If
        '740 Seconds
        If ((TheTime >= 740) And (TheTime <= 749)) Then
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Current: 12:" + CurrentTime
        End If
        '750 Seconds
        If ((TheTime >= 750) And (TheTime <= 759)) Then
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Current: 12:" + CurrentTime
        End If
        '760 Seconds
        If ((TheTime >= 760) And (TheTime <= 769)) Then
            ' For example, 761 gives 761 - 720 = 41, shown as "Current: 12:41".
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Current: 12:" + CurrentTime
        End If
        '770 Seconds
        If ((TheTime >= 770) And (TheTime <= 779)) Then
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Current: 12:" + CurrentTime
        End If
        '780 Seconds
        If ((TheTime >= 780) And (TheTime <= 789)) Then
            ' The base is 780 for minute 13. For example, 788 gives 8, shown as "Current: 13:08".
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Current: 13:0" + CurrentTime
        End If
        '790 Seconds
        If ((TheTime >= 790) And (TheTime <= 799)) Then
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Current: 13:" + CurrentTime
        End If
        '800 Seconds
        If ((TheTime >= 800) And (TheTime <= 809)) Then
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Current: 13:" + CurrentTime
        End If
        '810 Seconds
        If ((TheTime >= 810) And (TheTime <= 819)) Then
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Current: 13:" + CurrentTime
        End If
        '820 Seconds
        If ((TheTime >= 820) And (TheTime <= 829)) Then
            ' For example, 822 gives 822 - 780 = 42, shown as "Current: 13:42".
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Current: 13:" + CurrentTime
        End If
        '830 Seconds
        If ((TheTime >= 830) And (TheTime <= 839)) Then
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Current: 13:" + CurrentTime
        End If
        '840 Seconds
        If ((TheTime >= 840) And (TheTime <= 849)) Then
            ' The base is 840 for minute 14. For example, 841 gives 1, shown as "Current: 14:01".
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Current: 14:0" + CurrentTime
        End If
        '850 Seconds
        If ((TheTime >= 850) And (TheTime <= 859)) Then
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Current: 14:" + CurrentTime
        End If
        '860 Seconds
        If ((TheTime >= 860) And (TheTime <= 869)) Then
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Current: 14:" + CurrentTime
        End If
        '870 Seconds
        If ((TheTime >= 870) And (TheTime <= 879)) Then
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Current: 14:" + CurrentTime
        End If
        '880 Seconds
        If ((TheTime >= 880) And (TheTime <= 889)) Then
            ' For example, 887 gives 887 - 840 = 47, shown as "Current: 14:47".
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Current: 14:" + CurrentTime
        End If
        '890 Seconds
        If ((TheTime >= 890) And (TheTime <= 899)) Then
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Current: 14:" + CurrentTime
        End If
        '900 Seconds
        If ((TheTime >= 900) And (TheTime <= 909)) Then
            ' The base is 900 for minute 15. For example, 909 gives 9, shown as "Current: 15:09".
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Current: 15:0" + CurrentTime
        End If
        '910 Seconds
        If ((TheTime >= 910) And (TheTime <= 919)) Then
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Current: 15:" + CurrentTime
        End If
        '920 Seconds
        If ((TheTime >= 920) And (TheTime <= 929)) Then
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Current: 15:" + CurrentTime
        End If
        '930 Seconds
        If ((TheTime >= 930) And (TheTime <= 939)) Then
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Current: 15:" + CurrentTime
        End If
        '940 Seconds
        If ((TheTime >= 940) And (TheTime <= 949)) Then
            ' For example, 944 gives 944 - 900 = 44, shown as "Current: 15:44".
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Current: 15:" + CurrentTime
        End If
        '950 Seconds
        If ((TheTime >= 950) And (TheTime <= 959)) Then
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Current: 15:" + CurrentTime
        End If
        '960 Seconds
        If ((TheTime >= 960) And (TheTime <= 969)) Then
            ' The base is 960 for minute 16. Exactly 960 gives 0, shown as "Current: 16:00".
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Current: 16:0" + CurrentTime
        End If
        '970 Seconds
        If ((TheTime >= 970) And (TheTime <= 979)) Then
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Current: 16:" + CurrentTime
        End If
        '980 Seconds
        If ((TheTime >= 980) And (TheTime <= 989)) Then
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Current: 16:" + CurrentTime
        End If
        '990 Seconds
        If ((TheTime >= 990) And (TheTime <= 999)) Then
            ' For example, 997 gives 997 - 960 = 37, shown as "Current: 16:37".
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Current: 16:" + CurrentTime
        End If
        '1000 Seconds
        If ((TheTime >= 1000) And (TheTime <= 1009)) Then
            ' 1000 to 1019 still belongs to minute 16, so 1005 shows "Current: 16:45".
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Current: 16:" + CurrentTime
        End If
        '1010 Seconds
        If ((TheTime >= 1010) And (TheTime <= 1019)) Then
            ' A value of 1019 gives 59, shown as "Current: 16:59". This is the last value with
            ' base 960.
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Current: 16:" + CurrentTime
        End If
        '1020 Seconds
        If ((TheTime >= 1020) And (TheTime <= 1029)) Then
            ' The base is 1020 for minute 17. For example, 1024 gives 4, shown as "Current:
            ' 17:04".
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Current: 17:0" + CurrentTime
        End If
        '1030 Seconds
        If ((TheTime >= 1030) And (TheTime <= 1039)) Then
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Current: 17:" + CurrentTime
        End If
        '1040 Seconds
        If ((TheTime >= 1040) And (TheTime <= 1049)) Then
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Current: 17:" + CurrentTime
        End If
        '1050 Seconds
        If ((TheTime >= 1050) And (TheTime <= 1059)) Then
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Current: 17:" + CurrentTime
        End If
        '1060 Seconds
        If ((TheTime >= 1060) And (TheTime <= 1069)) Then
            ' For example, 1066 gives 1066 - 1020 = 46, shown as "Current: 17:46".
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Current: 17:" + CurrentTime
        End If
        '1070 Seconds
        If ((TheTime >= 1070) And (TheTime <= 1079)) Then
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Current: 17:" + CurrentTime
        End If
        '1080 Seconds
        If ((TheTime >= 1080) And (TheTime <= 1089)) Then
            ' The base is 1080 for minute 18. For example, 1083 gives 3, shown as "Current:
            ' 18:03".
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Current: 18:0" + CurrentTime
        End If
        '1090 Seconds
        If ((TheTime >= 1090) And (TheTime <= 1099)) Then
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Current: 18:" + CurrentTime
        End If
        '1100 Seconds
        If ((TheTime >= 1100) And (TheTime <= 1109)) Then
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Current: 18:" + CurrentTime
        End If
        '1110 Seconds
        If ((TheTime >= 1110) And (TheTime <= 1119)) Then
            ' For example, 1111 gives 1111 - 1080 = 31, shown as "Current: 18:31".
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Current: 18:" + CurrentTime
        End If
        '1120 Seconds
        If ((TheTime >= 1120) And (TheTime <= 1129)) Then
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Current: 18:" + CurrentTime
        End If
        '1130 Seconds
        If ((TheTime >= 1130) And (TheTime <= 1139)) Then
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Current: 18:" + CurrentTime
        End If
        '1140 Seconds
        If ((TheTime >= 1140) And (TheTime <= 1149)) Then
            ' The base is 1140 for minute 19, the last minute handled. For example, 1145 gives 5,
            ' shown as "Current: 19:05".
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Current: 19:0" + CurrentTime
        End If
        '1150 Seconds
        If ((TheTime >= 1150) And (TheTime <= 1159)) Then
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Current: 19:" + CurrentTime
        End If
        '1160 Seconds
        If ((TheTime >= 1160) And (TheTime <= 1169)) Then
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Current: 19:" + CurrentTime
        End If
        '1170 Seconds
        If ((TheTime >= 1170) And (TheTime <= 1179)) Then
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Current: 19:" + CurrentTime
        End If
        '1180 Seconds
        If ((TheTime >= 1180) And (TheTime <= 1189)) Then
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Current: 19:" + CurrentTime
        End If
        '1190 Seconds
        If ((TheTime >= 1190) And (TheTime <= 1199)) Then
            ' A value of 1199 gives 59, shown as "Current: 19:59". A raw time of 1199.5 rounds to
            ' the even 1200, which matches no range.
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Current: 19:" + CurrentTime
        End If

        ' When no range matched, CurrentTime still holds its initial value, which is what
        ' GetTotalMovieTime returns in the same case.
        Return CurrentTime

    End Function

    ''' <summary>
    ''' Gets the total minutes and seconds of the movie and returns them as a string
    ''' </summary>
    ''' <returns>The total time of the movie in VER 3 format</returns>
    Private Function GetTotalMovieTime() As String

        'Convert total Movie Time into Total: mm:ss
        Dim CurrentTime As String = ""
        ' TotalMovieTime is read once, here. This function does not query the player, so the
        ' result reflects whatever the field held when it was called.
        Dim TheTime As Double = 0
        ' This uses the same rounding and 0 to 1199 second range as GetCurrentMovieTime. A total
        ' of 1200 seconds or more returns "".
        TheTime = Math.Round(TotalMovieTime)
        '10 Seconds
        If (TheTime <= 9) Then
            ' A value of 6 gives "Total:     00:06", with the same zero pad that
            ' GetCurrentMovieTime uses for its first ten seconds.
            CurrentTime = Convert.ToString(TheTime)
            ' The label keeps five spaces after "Total:". Any change to the spacing changes the
            ' width of the returned text.
            CurrentTime = "Total:     00:0" + CurrentTime
        End If
        '20 Seconds
        If ((TheTime >= 10) And (TheTime <= 19)) Then
            ' Halves round to even here as well, so a total of 9.5 seconds becomes 10 and lands in
            ' this branch as "Total:     00:10", while 8.5 becomes 8.
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Total:     00:" + CurrentTime
        End If
        '30 Seconds
        If ((TheTime >= 20) And (TheTime <= 29)) Then
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Total:     00:" + CurrentTime
        End If
        '40 Seconds
        If ((TheTime >= 30) And (TheTime <= 39)) Then
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Total:     00:" + CurrentTime
        End If
        '50 Seconds
        If ((TheTime >= 40) And (TheTime <= 49)) Then
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Total:     00:" + CurrentTime
        End If
        '60 Seconds
        If ((TheTime >= 50) And (TheTime <= 59)) Then
            ' A value of 57 is shown unchanged as "Total:     00:57".
            CurrentTime = Convert.ToString(TheTime)
            CurrentTime = "Total:     00:" + CurrentTime
        End If
        '70 Seconds
        If ((TheTime >= 60) And (TheTime <= 69)) Then
            ' Example: a total of 605 seconds gives 605 - 600 = 5, shown as "Total:     10:05".
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Total:     01:0" + CurrentTime
        End If
        '80 Seconds
        If ((TheTime >= 70) And (TheTime <= 79)) Then
            ' For example, 78 gives 78 - 60 = 18, shown as "Total:     01:18".
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Total:     01:" + CurrentTime
        End If
        '90 Seconds
        If ((TheTime >= 80) And (TheTime <= 89)) Then
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Total:     01:" + CurrentTime
        End If
        '100 Seconds
        If ((TheTime >= 90) And (TheTime <= 99)) Then
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Total:     01:" + CurrentTime
        End If
        '110 Seconds
        If ((TheTime >= 100) And (TheTime <= 109)) Then
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Total:     01:" + CurrentTime
        End If
        '119 Seconds
        If ((TheTime >= 110) And (TheTime <= 119)) Then
            ' For example, 112 gives 112 - 60 = 52, shown as "Total:     01:52".
            CurrentTime = Convert.ToString(TheTime - 60)
            CurrentTime = "Total:     01:" + CurrentTime
        End If
        '120 Seconds
        If ((TheTime >= 120) And (TheTime <= 129)) Then
            ' The base is 120 for minute 02, and the pad returns. For example, 121 gives "Total:
            ' 02:01".
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Total:     02:0" + CurrentTime
        End If
        '130 Seconds
        If ((TheTime >= 130) And (TheTime <= 139)) Then
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Total:     02:" + CurrentTime
        End If
        '140 Seconds
        If ((TheTime >= 140) And (TheTime <= 149)) Then
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Total:     02:" + CurrentTime
        End If
        '150 Seconds
        If ((TheTime >= 150) And (TheTime <= 159)) Then
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Total:     02:" + CurrentTime
        End If
        '160 Seconds
        If ((TheTime >= 160) And (TheTime <= 169)) Then
            ' For example, 163 gives 163 - 120 = 43, shown as "Total:     02:43".
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Total:     02:" + CurrentTime
        End If
        '170 Seconds
        If ((TheTime >= 170) And (TheTime <= 179)) Then
            CurrentTime = Convert.ToString(TheTime - 120)
            CurrentTime = "Total:     02:" + CurrentTime
        End If
        '180 Seconds
        If ((TheTime >= 180) And (TheTime <= 189)) Then
            ' The base is 180. For example, 186 gives 6, shown as "Total:     03:06".
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Total:     03:0" + CurrentTime
        End If
        '190 Seconds
        If ((TheTime >= 190) And (TheTime <= 199)) Then
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Total:     03:" + CurrentTime
        End If
        '200 Seconds
        If ((TheTime >= 200) And (TheTime <= 209)) Then
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Total:     03:" + CurrentTime
        End If
        '210 Seconds
        If ((TheTime >= 210) And (TheTime <= 219)) Then
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Total:     03:" + CurrentTime
        End If
        '220 Seconds
        If ((TheTime >= 220) And (TheTime <= 229)) Then
            ' For example, 226 gives 226 - 180 = 46, shown as "Total:     03:46".
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Total:     03:" + CurrentTime
        End If
        '230 Seconds
        If ((TheTime >= 230) And (TheTime <= 239)) Then
            CurrentTime = Convert.ToString(TheTime - 180)
            CurrentTime = "Total:     03:" + CurrentTime
        End If
        '240 Seconds
        If ((TheTime >= 240) And (TheTime <= 249)) Then
            ' The base is 240. For example, 244 gives 4, shown as "Total:     04:04".
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Total:     04:0" + CurrentTime
        End If
        '250 Seconds
        If ((TheTime >= 250) And (TheTime <= 259)) Then
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Total:     04:" + CurrentTime
        End If
        '260 Seconds
        If ((TheTime >= 260) And (TheTime <= 269)) Then
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Total:     04:" + CurrentTime
        End If
        '270 Seconds
        If ((TheTime >= 270) And (TheTime <= 279)) Then
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Total:     04:" + CurrentTime
        End If
        '280 Seconds
        If ((TheTime >= 280) And (TheTime <= 289)) Then
            ' For example, 281 gives 281 - 240 = 41, shown as "Total:     04:41".
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Total:     04:" + CurrentTime
        End If
        '290 Seconds
        If ((TheTime >= 290) And (TheTime <= 299)) Then
            CurrentTime = Convert.ToString(TheTime - 240)
            CurrentTime = "Total:     04:" + CurrentTime
        End If
        '300 Seconds
        If ((TheTime >= 300) And (TheTime <= 309)) Then
            ' The base is 300. For example, 302 gives 2, shown as "Total:     05:02".
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Total:     05:0" + CurrentTime
        End If
        '310 Seconds
        If ((TheTime >= 310) And (TheTime <= 319)) Then
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Total:     05:" + CurrentTime
        End If
        '320 Seconds
        If ((TheTime >= 320) And (TheTime <= 329)) Then
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Total:     05:" + CurrentTime
        End If
        '330 Seconds
        If ((TheTime >= 330) And (TheTime <= 339)) Then
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Total:     05:" + CurrentTime
        End If
        '340 Seconds
        If ((TheTime >= 340) And (TheTime <= 349)) Then
            ' For example, 347 gives 347 - 300 = 47, shown as "Total:     05:47".
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Total:     05:" + CurrentTime
        End If
        '350 Seconds
        If ((TheTime >= 350) And (TheTime <= 359)) Then
            CurrentTime = Convert.ToString(TheTime - 300)
            CurrentTime = "Total:     05:" + CurrentTime
        End If
        '360 Seconds
        If ((TheTime >= 360) And (TheTime <= 369)) Then
            ' The base is 360. For example, 365 gives 5, shown as "Total:     06:05".
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Total:     06:0" + CurrentTime
        End If
        '370 Seconds
        If ((TheTime >= 370) And (TheTime <= 379)) Then
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Total:     06:" + CurrentTime
        End If
        '380 Seconds
        If ((TheTime >= 380) And (TheTime <= 389)) Then
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Total:     06:" + CurrentTime
        End If
        '390 Seconds
        If ((TheTime >= 390) And (TheTime <= 399)) Then
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Total:     06:" + CurrentTime
        End If
        '400 Seconds
        If ((TheTime >= 400) And (TheTime <= 409)) Then
            ' For example, 408 gives 408 - 360 = 48, shown as "Total:     06:48".
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Total:     06:" + CurrentTime
        End If
        '410 Seconds
        If ((TheTime >= 410) And (TheTime <= 419)) Then
            CurrentTime = Convert.ToString(TheTime - 360)
            CurrentTime = "Total:     06:" + CurrentTime
        End If
        '420 Seconds
        If ((TheTime >= 420) And (TheTime <= 429)) Then
            ' The base is 420. For example, 427 gives 7, shown as "Total:     07:07".
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Total:     07:0" + CurrentTime
        End If
        '430 Seconds
        If ((TheTime >= 430) And (TheTime <= 439)) Then
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Total:     07:" + CurrentTime
        End If
        '440 Seconds
        If ((TheTime >= 440) And (TheTime <= 449)) Then
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Total:     07:" + CurrentTime
        End If
        '450 Seconds
        If ((TheTime >= 450) And (TheTime <= 459)) Then
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Total:     07:" + CurrentTime
        End If
        '460 Seconds
        If ((TheTime >= 460) And (TheTime <= 469)) Then
            ' For example, 461 gives 461 - 420 = 41, shown as "Total:     07:41".
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Total:     07:" + CurrentTime
        End If
        '470 Seconds
        If ((TheTime >= 470) And (TheTime <= 479)) Then
            CurrentTime = Convert.ToString(TheTime - 420)
            CurrentTime = "Total:     07:" + CurrentTime
        End If
        '480 Seconds
        If ((TheTime >= 480) And (TheTime <= 489)) Then
            ' The base is 480. For example, 489 gives 9, shown as "Total:     08:09".
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Total:     08:0" + CurrentTime
        End If
        '490 Seconds
        If ((TheTime >= 490) And (TheTime <= 499)) Then
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Total:     08:" + CurrentTime
        End If
        '500 Seconds
        If ((TheTime >= 500) And (TheTime <= 509)) Then
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Total:     08:" + CurrentTime
        End If
        '510 Seconds
        If ((TheTime >= 510) And (TheTime <= 519)) Then
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Total:     08:" + CurrentTime
        End If
        '520 Seconds
        If ((TheTime >= 520) And (TheTime <= 529)) Then
            ' For example, 524 gives 524 - 480 = 44, shown as "Total:     08:44".
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Total:     08:" + CurrentTime
        End If
        '530 Seconds
        If ((TheTime >= 530) And (TheTime <= 539)) Then
            CurrentTime = Convert.ToString(TheTime - 480)
            CurrentTime = "Total:     08:" + CurrentTime
        End If
        '540 Seconds
        If ((TheTime >= 540) And (TheTime <= 549)) Then
            ' The base is 540. For example, 546 gives 6, shown as "Total:     09:06".
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Total:     09:0" + CurrentTime
        End If
        '550 Seconds
        If ((TheTime >= 550) And (TheTime <= 559)) Then
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Total:     09:" + CurrentTime
        End If
        '560 Seconds
        If ((TheTime >= 560) And (TheTime <= 569)) Then
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Total:     09:" + CurrentTime
        End If
        '570 Seconds
        If ((TheTime >= 570) And (TheTime <= 579)) Then
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Total:     09:" + CurrentTime
        End If
        '580 Seconds
        If ((TheTime >= 580) And (TheTime <= 589)) Then
            ' For example, 583 gives 583 - 540 = 43, shown as "Total:     09:43".
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Total:     09:" + CurrentTime
        End If
        '590 Seconds
        If ((TheTime >= 590) And (TheTime <= 599)) Then
            CurrentTime = Convert.ToString(TheTime - 540)
            CurrentTime = "Total:     09:" + CurrentTime
        End If
        '600 Seconds
        If ((TheTime >= 600) And (TheTime <= 609)) Then
            ' The two-digit minutes start here. A total of exactly 600 gives "Total:     10:00".
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Total:     10:0" + CurrentTime
        End If
        '610 Seconds
        If ((TheTime >= 610) And (TheTime <= 619)) Then
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Total:     10:" + CurrentTime
        End If
        '620 Seconds
        If ((TheTime >= 620) And (TheTime <= 629)) Then
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Total:     10:" + CurrentTime
        End If
        '630 Seconds
        If ((TheTime >= 630) And (TheTime <= 639)) Then
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Total:     10:" + CurrentTime
        End If
        '640 Seconds
        If ((TheTime >= 640) And (TheTime <= 649)) Then
            ' For example, 641 gives 641 - 600 = 41, shown as "Total:     10:41".
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Total:     10:" + CurrentTime
        End If
        '650 Seconds
        If ((TheTime >= 650) And (TheTime <= 659)) Then
            CurrentTime = Convert.ToString(TheTime - 600)
            CurrentTime = "Total:     10:" + CurrentTime
        End If
        '660 Seconds
        If ((TheTime >= 660) And (TheTime <= 669)) Then
            ' The base is 660. For example, 667 gives 7, shown as "Total:     11:07".
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Total:     11:0" + CurrentTime
        End If
        '670 Seconds
        If ((TheTime >= 670) And (TheTime <= 679)) Then
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Total:     11:" + CurrentTime
        End If
        '680 Seconds
        If ((TheTime >= 680) And (TheTime <= 689)) Then
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Total:     11:" + CurrentTime
        End If
        '690 Seconds
        If ((TheTime >= 690) And (TheTime <= 699)) Then
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Total:     11:" + CurrentTime
        End If
        '700 Seconds
        If ((TheTime >= 700) And (TheTime <= 709)) Then
            ' For example, 702 gives 702 - 660 = 42, shown as "Total:     11:42".
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Total:     11:" + CurrentTime
        End If
        '710 Seconds
        If ((TheTime >= 710) And (TheTime <= 719)) Then
            CurrentTime = Convert.ToString(TheTime - 660)
            CurrentTime = "Total:     11:" + CurrentTime
        End If
        '720 Seconds
        If ((TheTime >= 720) And (TheTime <= 729)) Then
            ' The base is 720. For example, 729 gives 9, shown as "Total:     12:09".
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Total:     12:0" + CurrentTime
        End If
        '730 Seconds
        If ((TheTime >= 730) And (TheTime <= 739)) Then
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Total:     12:" + CurrentTime
        End If
        '740 Seconds
        If ((TheTime >= 740) And (TheTime <= 749)) Then
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Total:     12:" + CurrentTime
        End If
        '750 Seconds
        If ((TheTime >= 750) And (TheTime <= 759)) Then
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Total:     12:" + CurrentTime
        End If
        '760 Seconds
        If ((TheTime >= 760) And (TheTime <= 769)) Then
            ' For example, 768 gives 768 - 720 = 48, shown as "Total:     12:48".
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Total:     12:" + CurrentTime
        End If
        '770 Seconds
        If ((TheTime >= 770) And (TheTime <= 779)) Then
            CurrentTime = Convert.ToString(TheTime - 720)
            CurrentTime = "Total:     12:" + CurrentTime
        End If
        '780 Seconds
        If ((TheTime >= 780) And (TheTime <= 789)) Then
            ' The base is 780. For example, 784 gives 4, shown as "Total:     13:04".
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Total:     13:0" + CurrentTime
        End If
        '790 Seconds
        If ((TheTime >= 790) And (TheTime <= 799)) Then
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Total:     13:" + CurrentTime
        End If
        '800 Seconds
        If ((TheTime >= 800) And (TheTime <= 809)) Then
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Total:     13:" + CurrentTime
        End If
        '810 Seconds
        If ((TheTime >= 810) And (TheTime <= 819)) Then
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Total:     13:" + CurrentTime
        End If
        '820 Seconds
        If ((TheTime >= 820) And (TheTime <= 829)) Then
            ' For example, 826 gives 826 - 780 = 46, shown as "Total:     13:46".
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Total:     13:" + CurrentTime
        End If
        '830 Seconds
        If ((TheTime >= 830) And (TheTime <= 839)) Then
            CurrentTime = Convert.ToString(TheTime - 780)
            CurrentTime = "Total:     13:" + CurrentTime
        End If
        '840 Seconds
        If ((TheTime >= 840) And (TheTime <= 849)) Then
            ' The base is 840. For example, 848 gives 8, shown as "Total:     14:08".
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Total:     14:0" + CurrentTime
        End If
        '850 Seconds
        If ((TheTime >= 850) And (TheTime <= 859)) Then
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Total:     14:" + CurrentTime
        End If
        '860 Seconds
        If ((TheTime >= 860) And (TheTime <= 869)) Then
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Total:     14:" + CurrentTime
        End If
        '870 Seconds
        If ((TheTime >= 870) And (TheTime <= 879)) Then
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Total:     14:" + CurrentTime
        End If
        '880 Seconds
        If ((TheTime >= 880) And (TheTime <= 889)) Then
            ' For example, 883 gives 883 - 840 = 43, shown as "Total:     14:43".
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Total:     14:" + CurrentTime
        End If
        '890 Seconds
        If ((TheTime >= 890) And (TheTime <= 899)) Then
            CurrentTime = Convert.ToString(TheTime - 840)
            CurrentTime = "Total:     14:" + CurrentTime
        End If
        '900 Seconds
        If ((TheTime >= 900) And (TheTime <= 909)) Then
            ' The base is 900. For example, 904 gives 4, shown as "Total:     15:04".
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Total:     15:0" + CurrentTime
        End If
        '910 Seconds
        If ((TheTime >= 910) And (TheTime <= 919)) Then
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Total:     15:" + CurrentTime
        End If
        '920 Seconds
        If ((TheTime >= 920) And (TheTime <= 929)) Then
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Total:     15:" + CurrentTime
        End If
        '930 Seconds
        If ((TheTime >= 930) And (TheTime <= 939)) Then
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Total:     15:" + CurrentTime
        End If
        '940 Seconds
        If ((TheTime >= 940) And (TheTime <= 949)) Then
            ' For example, 943 gives 943 - 900 = 43, shown as "Total:     15:43".
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Total:     15:" + CurrentTime
        End If
        '950 Seconds
        If ((TheTime >= 950) And (TheTime <= 959)) Then
            CurrentTime = Convert.ToString(TheTime - 900)
            CurrentTime = "Total:     15:" + CurrentTime
        End If
        '960 Seconds
        If ((TheTime >= 960) And (TheTime <= 969)) Then
            ' The base is 960. For example, 962 gives 2, shown as "Total:     16:02".
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Total:     16:0" + CurrentTime
        End If
        '970 Seconds
        If ((TheTime >= 970) And (TheTime <= 979)) Then
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Total:     16:" + CurrentTime
        End If
        '980 Seconds
        If ((TheTime >= 980) And (TheTime <= 989)) Then
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Total:     16:" + CurrentTime
        End If
        '990 Seconds
        If ((TheTime >= 990) And (TheTime <= 999)) Then
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Total:     16:" + CurrentTime
        End If
        '1000 Seconds
        If ((TheTime >= 1000) And (TheTime <= 1009)) Then
            ' Values from 1000 to 1019 still belong to minute 16. For example, 1003 gives 43,
            ' shown as "Total:     16:43".
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Total:     16:" + CurrentTime
        End If
        '1010 Seconds
        If ((TheTime >= 1010) And (TheTime <= 1019)) Then
            CurrentTime = Convert.ToString(TheTime - 960)
            CurrentTime = "Total:     16:" + CurrentTime
        End If
        '1020 Seconds
        If ((TheTime >= 1020) And (TheTime <= 1029)) Then
            ' The base is 1020. For example, 1027 gives 7, shown as "Total:     17:07".
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Total:     17:0" + CurrentTime
        End If
        '1030 Seconds
        If ((TheTime >= 1030) And (TheTime <= 1039)) Then
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Total:     17:" + CurrentTime
        End If
        '1040 Seconds
        If ((TheTime >= 1040) And (TheTime <= 1049)) Then
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Total:     17:" + CurrentTime
        End If
        '1050 Seconds
        If ((TheTime >= 1050) And (TheTime <= 1059)) Then
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Total:     17:" + CurrentTime
        End If
        '1060 Seconds
        If ((TheTime >= 1060) And (TheTime <= 1069)) Then
            ' For example, 1064 gives 1064 - 1020 = 44, shown as "Total:     17:44".
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Total:     17:" + CurrentTime
        End If
        '1070 Seconds
        If ((TheTime >= 1070) And (TheTime <= 1079)) Then
            CurrentTime = Convert.ToString(TheTime - 1020)
            CurrentTime = "Total:     17:" + CurrentTime
        End If
        '1080 Seconds
        If ((TheTime >= 1080) And (TheTime <= 1089)) Then
            ' The base is 1080. For example, 1086 gives 6, shown as "Total:     18:06".
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Total:     18:0" + CurrentTime
        End If
        '1090 Seconds
        If ((TheTime >= 1090) And (TheTime <= 1099)) Then
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Total:     18:" + CurrentTime
        End If
        '1100 Seconds
        If ((TheTime >= 1100) And (TheTime <= 1109)) Then
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Total:     18:" + CurrentTime
        End If
        '1110 Seconds
        If ((TheTime >= 1110) And (TheTime <= 1119)) Then
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Total:     18:" + CurrentTime
        End If
        '1120 Seconds
        If ((TheTime >= 1120) And (TheTime <= 1129)) Then
            ' For example, 1125 gives 1125 - 1080 = 45, shown as "Total:     18:45".
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Total:     18:" + CurrentTime
        End If
        '1130 Seconds
        If ((TheTime >= 1130) And (TheTime <= 1139)) Then
            CurrentTime = Convert.ToString(TheTime - 1080)
            CurrentTime = "Total:     18:" + CurrentTime
        End If
        '1140 Seconds
        If ((TheTime >= 1140) And (TheTime <= 1149)) Then
            ' The base is 1140 for the last minute handled. For example, 1142 gives 2, shown as
            ' "Total:     19:02".
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Total:     19:0" + CurrentTime
        End If
        '1150 Seconds
        If ((TheTime >= 1150) And (TheTime <= 1159)) Then
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Total:     19:" + CurrentTime
        End If
        '1160 Seconds
        If ((TheTime >= 1160) And (TheTime <= 1169)) Then
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Total:     19:" + CurrentTime
        End If
        '1170 Seconds
        If ((TheTime >= 1170) And (TheTime <= 1179)) Then
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Total:     19:" + CurrentTime
        End If
        '1180 Seconds
        If ((TheTime >= 1180) And (TheTime <= 1189)) Then
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Total:     19:" + CurrentTime
        End If
        '1190 Seconds
        If ((TheTime >= 1190) And (TheTime <= 1199)) Then
            ' A value of 1198 gives 58, shown as "Total:     19:58". A total of 1199.5 rounds to
            ' the even 1200 and matches no range.
            CurrentTime = Convert.ToString(TheTime - 1140)
            CurrentTime = "Total:     19:" + CurrentTime
        End If

        ' The returned text already includes the "Total:" label and its spacing, so no prefix
        ' needs to be added to the result.
        Return CurrentTime

    End Function

    ''' <summary>
    ''' Sets the movie based on the location of the slider
    ''' </summary>
    Private Sub SetSliderMovie()

        ' Playback is paused before seeking and stays paused afterwards.
        Player1.Ctlcontrols.pause()
        ' The slider value is read on a 0 to 1002 scale. VB's "/" always gives a Double, so there
        ' is no integer truncation. Example: 501 with a total of 600 seconds seeks to 300 seconds.
        Player1.Ctlcontrols.currentPosition = (InstantMovieTimeSliderButton / 1002) * TotalMovieTime
        ' Refresh only repaints the player control after the seek above and does not resume
        ' playback. At the top of the scale, a slider value of 1002 seeks to exactly
        ' TotalMovieTime, and a value of 0 seeks to the start.
        Player1.Refresh()

    End Sub

End Class
