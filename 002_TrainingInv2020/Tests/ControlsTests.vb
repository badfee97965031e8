Imports System.Drawing
Imports AxWMPLib

''' <summary>The control bar: play, stop, next, back, seek, speed, volume, reset, shortcut keys, layout and saved settings.</summary>
Public Class ControlsTests
    Implements IDisposable

    ''' <summary>
    ''' The ten file names the player gives unzipped lessons in turn. The start uses Ring(0) and
    ''' each later unzip takes the next name, wrapping after Ring(9).
    ''' </summary>
    Private Shared ReadOnly Ring() As String = {"Z6v7483bd98", "V2v5D5639J", "Ab65fc8e4556", "mayg649ovki878", "lpon7896gvt", "1cxg378s45g", "n987b6fje645", "b9m7857hfds", "xx5438jbuyt54", "qv674gyd768g7"}
    ''' <summary>
    ''' The lesson-list row of the first trial lesson. After Next the player bolds its link text,
    ''' which is the form the Next test builds with Replace.
    ''' </summary>
    Private Const FirstRow As String = "    <td><a href=""The User Interface.htm"">&nbsp;&nbsp;&nbsp;&nbsp;The User Interface</a>&nbsp;</td>"

    ''' <summary>
    ''' Each test instance gets a fresh install folder, which Dispose removes.
    ''' </summary>
    Private ReadOnly appPath As String = PlayerHost.NewFolder()
    Private ReadOnly control As String
    Private ReadOnly dataPath As String

    Public Sub New()
        PlayerHost.Install(appPath)
        control = Path.Combine(appPath, "Support", "Control")
        ' The Data folder is under the shared common-app path, not the per-test install folder.
        dataPath = Path.Combine(PlayerHost.CommonAppPath, "Support", "Data")
        ' Three trial lessons of 100.2 s each. That length is why the timer test expects a total
        ' of "01:40".
        Lessons.MakeTrialLessons(dataPath, 100.2, 100.2, 100.2)
        ' A lesson-list page and its clean copy, with the first trial lesson's row.
        Directory.CreateDirectory(Path.Combine(control, "HTML"))
        ' The page and its copy start identical. After Reset the page must hold the unbolded
        ' FirstRow again.
        For Each page As String In {"LLAC1.html", "LLAC1Temp.html"}
            File.WriteAllLines(Path.Combine(control, "HTML", page), {"<table><tr>", FirstRow, "</tr></table>"})
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        PlayerHost.Uninstall(appPath)
    End Sub

    ''' <summary>The path the player gives a file of its Support\Control folder.</summary>
    Private Function InControl(ByVal name As String) As String
        ' Builds the path with backslashes as the player writes it, so it can be compared as a
        ' string with the player's URLs.
        Return appPath & "\Support\Control\" & name
    End Function

    Private Function Lines(ParamArray names() As String) As String()
        ' Path.Combine over the name parts reaches subfolders; for example, Lines("HTML",
        ' "LLAC1.html") reads Control\HTML\LLAC1.html.
        Return File.ReadAllLines(Path.Combine(control, Path.Combine(names)))
    End Function

    Private Shared Function Player(ByVal host As PlayerHost) As AxWindowsMediaPlayer
        Return host.Field(Of AxWindowsMediaPlayer)("Player1")
    End Function

    Private Shared Function Items(ByVal host As PlayerHost, ByVal comboBox As String) As String()
        Return host.Field(Of ComboBox)(comboBox).Items.Cast(Of Object)().Select(Function(item) item.ToString()).ToArray()
    End Function

    Private Shared Sub Click(ByVal host As PlayerHost, ByVal handler As String)
        ' Calls a click handler directly with no sender and empty event data, so no real mouse
        ' input is needed.
        host.Call(handler, Nothing, EventArgs.Empty)
    End Sub

    Private Shared Sub MouseUp(ByVal host As PlayerHost, ByVal button As String)
        ' Sends a left-button release at (0, 0). The tests set the control's Left before calling
        ' this, and the expected values follow that Left, not the event's coordinates.
        host.Call(button & "_MouseUp", Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub PlayButtonTogglesPlayAndPause()
        Using host As New PlayerHost()
            host.Start()
            Dim media As AxWindowsMediaPlayer = Player(host)
            Dim button As PictureBox = host.Field(Of PictureBox)("PlayButton")
            ' Tag "Pause" right after Start means the lesson is already playing.
            Assert.Equal("Pause", CStr(button.Tag))
            host.Call("PlayButtonWasClicked")
            Assert.Equal("Play", CStr(button.Tag))
            Assert.Equal(InControl("ButtonClick.wav"), host.Field(Of AxWindowsMediaPlayer)("SoundPlayer").URL)
            Dim paused As Double = media.Ctlcontrols.currentPosition
            Threading.Thread.Sleep(200)
            ' An unchanged position after 200 ms shows that playback really stopped.
            Assert.Equal(paused, media.Ctlcontrols.currentPosition)
            host.Call("PlayButtonWasClicked")
            Assert.Equal("Pause", CStr(button.Tag))
            ' After the second click, playback must resume and move past the paused position
            ' within 2 s.
            Assert.True(host.Pump(Function() media.Ctlcontrols.currentPosition > paused, 2000))
        End Using
    End Sub

    <Fact>
    Public Sub StopGoesBackToTheStartAndPauses()
        Using host As New PlayerHost()
            host.Start()
            Dim media As AxWindowsMediaPlayer = Player(host)
            ' The test waits until playback is past 0.2 s, so a return to 0 can be seen.
            Assert.True(host.Pump(Function() media.Ctlcontrols.currentPosition > 0.2, 3000))
            Click(host, "StopButton_Click")
            Dim stopped As Double = media.Ctlcontrols.currentPosition
            ' Compared to 3 decimal places.
            Assert.Equal(0.0, stopped, 3)
            Threading.Thread.Sleep(200)
            Assert.Equal(stopped, media.Ctlcontrols.currentPosition)
            Assert.Equal("Play", CStr(host.Field(Of PictureBox)("PlayButton").Tag))
        End Using
    End Sub

    <Fact>
    Public Sub NextMovesTheLessonToTheHistoryAndPlaysTheNextUpToTheTourEnd()
        Using host As New PlayerHost()
            host.Start()
            host.Call("NextButtonWasClicked")
            ' The start used Ring(0), so the second lesson is unzipped to Ring(1).
            Assert.Equal(InControl(Ring(1) & ".wmv"), Player(host).URL)
            Assert.Equal("Sketching Basics", host.Field(Of ComboBox)("MasterComboBox").Text)
            Assert.Equal({"The User Interface"}, Items(host, "HistoryComboBox"))
            Assert.Equal({"The User Interface"}, Lines("TrialHistAC.txt"))
            ' The played lesson leaves the remaining list, which keeps the other two lessons and
            ' "Tour End", and is added to the history file and combo box.
            Assert.Equal({"Sketching Basics", "Extrude and Revolve", "Tour End"}, Lines("TrialAC.txt"))
            Assert.Contains(FirstRow.Replace(";The", ";<b>The").Replace("</a>", "</b></a>"), Lines("HTML", "LLAC1.html"))
            host.Call("NextButtonWasClicked")
            host.Call("NextButtonWasClicked")
            ' Two more Next clicks play the last lesson, then the Tour End clip, which also shows
            ' the purchase button.
            Assert.Equal(InControl("Tour End.wmv"), Player(host).URL)
            Assert.True(host.Field(Of Panel)("PurchaseButtonPanel").Visible)
            host.Call("NextButtonWasClicked")
            Assert.Equal(InControl("Sound5.wav"), host.Field(Of AxWindowsMediaPlayer)("SoundPlayer").URL)
            ' Next at Tour End only plays Sound5 and stays on the Tour End clip.
            Assert.Equal(InControl("Tour End.wmv"), Player(host).URL)
        End Using
    End Sub

    <Fact>
    Public Sub BackPlaysThePreviousLessonAndSlamsTheDoorAtTheFirst()
        Using host As New PlayerHost()
            host.Start()
            ' Back at the first lesson plays Sound5 and keeps the current clip, Ring(0).
            host.Call("BackButtonWasClicked")
            Assert.Equal(InControl("Sound5.wav"), host.Field(Of AxWindowsMediaPlayer)("SoundPlayer").URL)
            Assert.Equal(InControl(Ring(0) & ".wmv"), Player(host).URL)
            host.Call("NextButtonWasClicked")
            host.Call("BackButtonWasClicked")
            Assert.Equal("The User Interface", host.Field(Of ComboBox)("MasterComboBox").Text)
            ' Going back replays "The User Interface", but as a new unzip, so it gets the next
            ' ring name, Ring(2), rather than Ring(0).
            Assert.Equal(InControl(Ring(2) & ".wmv"), Player(host).URL)
        End Using
    End Sub

    <Fact>
    Public Sub SliderAndStepsSeekAndTheTimerShowsTheTimes()
        Using host As New PlayerHost()
            host.Start()
            Dim media As AxWindowsMediaPlayer = Player(host)
            Dim slider As PictureBox = host.Field(Of PictureBox)("MovieSliderButton")
            slider.Left = 501
            MouseUp(host, "MovieSliderButton")
            ' A slider Left of 501 seeks to 50.1 s of the 100.2 s clip.
            Assert.Equal(50.1, media.Ctlcontrols.currentPosition, 6)
            host.Call("StepLessonForward")
            Assert.Equal(51.1, media.Ctlcontrols.currentPosition, 6)
            host.Call("StepLessonBack")
            host.Call("StepLessonBack")
            ' Each step moves one second: 50.1 + 1 = 51.1, then two steps back give 49.1.
            Assert.Equal(49.1, media.Ctlcontrols.currentPosition, 6)
            Click(host, "MovieTimer_Tick")
            ' The timer tick moves the slider back in line with the position (490 for 49.1 s) and
            ' rounds the time labels to whole seconds.
            Assert.Equal(490, slider.Left)
            Assert.Equal("Current: 00:49", host.Field(Of Label)("CurrentTimeText").Text)
            Assert.Equal("Total:     01:40", host.Field(Of Label)("TotalTimeText").Text)
            ' MovieSliderTimer goes on playing from there.
            Assert.True(host.Pump(Function() media.Ctlcontrols.currentPosition > 49.2, 3000))
        End Using
    End Sub

    <Fact>
    Public Sub SpeedSliderSetsTheRateAndTheNextStartRestoresIt()
        Using host As New PlayerHost()
            host.Start()
            host.Field(Of PictureBox)("SpeedButton").Left = 300
            MouseUp(host, "SpeedButton")
            ' A speed knob Left of 300 gives rate 1.4. The rate is saved as the second line of
            ' Settings.txt; volume is the first, and the window position follows.
            Assert.Equal(1.4, Player(host).settings.rate)
            Assert.Equal("Speed: 140%", host.Field(Of Label)("SpeedText").Text)
            Assert.Equal("1.4", Lines("Settings.txt")(1))
        End Using
        Using host As New PlayerHost()
            host.Start()
            ' A new player reads Settings.txt and puts back both the knob position and the rate.
            Assert.Equal(300, host.Field(Of PictureBox)("SpeedButton").Left)
            Assert.Equal(1.4, Player(host).settings.rate)
        End Using
    End Sub

    <Fact>
    Public Sub VolumeSliderSetsTheVolumeAndTheNextStartRestoresIt()
        Dim thirty As Integer
        Using host As New PlayerHost()
            host.Start()
            ' 30% is 27 of the track's 90 pixels, which start 7 pixels into the bar.
            thirty = host.Field(Of PictureBox)("VolumeBarImage").Left + 7 + 27
            host.Field(Of PictureBox)("VolumeButton").Left = thirty
            MouseUp(host, "VolumeButton")
            ' The volume is saved as the first line of Settings.txt.
            Assert.Equal(30, Player(host).settings.volume)
            Assert.Equal("Vol: 30%", host.Field(Of Label)("VolumeText").Text)
            Assert.Equal("30", Lines("Settings.txt")(0))
        End Using
        Using host As New PlayerHost()
            host.Start()
            ' The second start puts the knob back at exactly the pixel the first run used.
            Assert.Equal(thirty, host.Field(Of PictureBox)("VolumeButton").Left)
            Assert.Equal(30, Player(host).settings.volume)
        End Using
    End Sub

    <Fact>
    Public Sub ResetReturnsToTheMasterListsAndPlaysTheFirstLesson()
        Using host As New PlayerHost()
            host.Start()
            host.Call("NextButtonWasClicked")
            ' Reset after one Next checks that the history and the bolding are undone.
            Click(host, "ResetButton_Click")
            ' The remaining-lesson list becomes a copy of the master list again.
            Assert.Equal(Lines("MasterTrialAC.txt"), Lines("TrialAC.txt"))
            Assert.Equal({"No History"}, Lines("TrialHistAC.txt"))
            Assert.Equal({"No History"}, Items(host, "HistoryComboBox"))
            Assert.Contains(FirstRow, Lines("HTML", "LLAC1.html"))
            Assert.Equal("The User Interface", host.Field(Of ComboBox)("MasterComboBox").Text)
            ' The replayed first lesson is a third unzip, so it gets Ring(2).
            Assert.Equal(InControl(Ring(2) & ".wmv"), Player(host).URL)
        End Using
    End Sub

    <Fact>
    Public Sub ShortcutKeysPanelTogglesAndEachChoiceIsSavedAndLoaded()
        ' Each entry is a ComboBox name prefix and a letter. The form uses
        ' "<prefix>ShortCutComboBox" and saves to "<prefix>Shortcut.txt".
        Dim choices() As String = {"Play:Q", "Next:W", "Back:E", "StepBack:R", "StepForward:T"}
        Using host As New PlayerHost()
            host.Start()
            ' The support view is opened before the shortcut-key button is toggled.
            Click(host, "SupportButton_Click")
            Dim panel As Panel = host.Field(Of Panel)("ShortCutKeyPanel")
            Click(host, "ShortCutKeyButton_Click")
            Assert.True(panel.Visible)
            Click(host, "ShortCutKeyButton_Click")
            Assert.False(panel.Visible)
            Dim play As ComboBox = host.Field(Of ComboBox)("PlayShortCutComboBox")
            ' Play is set to Y first, so the later move to Q can be shown to release Alt+Y.
            play.SelectedIndex = play.Items.IndexOf("Y")
            host.Call("PlayShortCutComboBox_SelectionChangeCommitted", play, EventArgs.Empty)
            For Each choice As String In choices
                Dim name As String = choice.Split(":"c)(0), letter As String = choice.Split(":"c)(1)
                Dim box As ComboBox = host.Field(Of ComboBox)(name & "ShortCutComboBox")
                box.SelectedIndex = box.Items.IndexOf(letter)
                host.Call(name & "ShortCutComboBox_SelectionChangeCommitted", box, EventArgs.Empty)
                Assert.Equal(letter, box.Text)
                ' Each choice is saved at once, as the first line of its own file.
                Assert.Equal(letter, Lines(name & "Shortcut.txt")(0))
            Next
            ' Play moved on from Y, so Alt+Y is free again.
            Assert.NotEqual(0, TrainingInv2020.Form1.RegisterHotKey(New IntPtr(1), 1, 1, Keys.Y))
            TrainingInv2020.Form1.UnregisterHotKey(New IntPtr(1), 1)
        End Using
        Using host As New PlayerHost()
            ' A fresh player must load every saved letter back into its combo box.
            host.Start()
            For Each choice As String In choices
                Assert.Equal(choice.Split(":"c)(1), host.Field(Of ComboBox)(choice.Split(":"c)(0) & "ShortCutComboBox").Text)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub HideControlsTabSlidesTheControlBarDownAndUp()
        Using host As New PlayerHost()
            host.Start()
            Dim tab As Panel = host.Field(Of Panel)("HideControlsButtonPanel")
            Dim bar As Panel = host.Field(Of Panel)("ControlPanel")
            host.Form.Size = New Size(1150, 900)
            Assert.False(tab.Visible)
            ' The hide tab appears only at the wider size: hidden at 1150 px, shown at 1300.
            host.Form.Size = New Size(1300, 900)
            Assert.True(tab.Visible)
            ' At a height of 900 the control bar sits at Top 775.
            Assert.Equal(775, bar.Top)
            Click(host, "HideControlsButtonPictureBox_Click")
            ' The bar slides over time, so the loop is pumped until it is at least at 850. The
            ' text field then names the opposite action.
            Assert.True(host.Pump(Function() bar.Top >= 850, 5000))
            Assert.Equal("Show Controls", host.Field(Of String)("ControlVisibility"))
            Click(host, "HideControlsButtonPictureBox_Click")
            ' A second click slides it back up to 775 or above.
            Assert.True(host.Pump(Function() bar.Top <= 775, 5000))
            Assert.Equal("Hide Controls", host.Field(Of String)("ControlVisibility"))
        End Using
    End Sub

    <Fact>
    Public Sub ResizeCentresThePanelsAndStretchesTheVideo()
        Using host As New PlayerHost()
            host.Start()
            host.Form.Size = New Size(1232, 700)
            ' At width 1232 both panels sit at Left 108, and the screen panel and video are 15 px
            ' narrower than the form.
            Assert.Equal(108, host.Field(Of Panel)("ControlPanel").Left)
            Assert.Equal(108, host.Field(Of Panel)("WebPanel").Left)
            Assert.Equal(1217, host.Field(Of Panel)("ScreenPanel").Width)
            Assert.Equal(1217, Player(host).Width)
            host.Form.Size = New Size(1000, 700)
            Assert.Equal(0, host.Field(Of Panel)("ControlPanel").Left)
            ' At width 1000 the panels are pinned to Left 0 and the video is 1017 wide, not 985,
            ' so the 15 px gap is not kept there.
            Assert.Equal(1017, Player(host).Width)
        End Using
    End Sub

    <Fact>
    Public Sub WindowPositionAndSizeAreSavedAndRestored()
        Using host As New PlayerHost()
            host.Start()
            ' A negative X is saved as 0. The position is the third and fourth lines of
            ' Settings.txt and is written on each move.
            host.Form.Location = New Point(-30, 40)
            Assert.Equal({"0", "40"}, Lines("Settings.txt").Skip(2))
            host.Form.Location = New Point(120, 80)
            Assert.Equal({"120", "80"}, Lines("Settings.txt").Skip(2))
            ' Only the size change is left unchecked here; the next start must restore both size
            ' and location.
            host.Form.Size = New Size(1100, 760)
        End Using
        Using host As New PlayerHost()
            host.Start()
            Assert.Equal(New Point(120, 80), host.Form.Location)
            Assert.Equal(New Size(1100, 760), host.Form.Size)
        End Using
    End Sub

    ' The rules the jobs rest on.

    <Fact>
    Public Sub MovieTimesAreFormattedAsMinutesAndSeconds()
        Using host As New PlayerHost()
            ' Each helper sets the stored time and calls the formatter, so the formatting can be
            ' tested without playing anything.
            Dim current As Func(Of Double, String) = Function(seconds)
                                                         host.SetField("CurrentMovieTime", seconds)
                                                         Return CStr(host.Call("GetCurrentMovieTime"))
                                                     End Function
            Dim total As Func(Of Double, String) = Function(seconds)
                                                       host.SetField("TotalMovieTime", seconds)
                                                       Return CStr(host.Call("GetTotalMovieTime"))
                                                   End Function
            Assert.Equal("Current: 00:00", current(0))
            Assert.Equal("Current: 00:09", current(9.4))
            ' 9.4 rounds to 09 and 10.5 to 10, which matches .NET's default round-half-to-even.
            ' 59.6 rounds up into a full minute.
            Assert.Equal("Current: 00:10", current(10.5))
            Assert.Equal("Current: 01:00", current(59.6))
            Assert.Equal("Current: 01:01", current(61))
            Assert.Equal("Current: 01:15", current(75))
            Assert.Equal("Current: 19:59", current(1199))
            ' Any time of 20 minutes (1200 s) or more formats as an empty string, for the current
            ' time and the total alike.
            Assert.Equal("", current(1200))
            Assert.Equal("Total:     00:07", total(7))
            Assert.Equal("Total:     10:05", total(605))
            Assert.Equal("Total:     19:59", total(1199.4))
            Assert.Equal("", total(1200))
        End Using
    End Sub

    <Fact>
    Public Sub SpeedIsClampedToItsEndsAndEachStepIsRestoredAtItsPosition()
        Using host As New PlayerHost()
            host.Start()
            Dim settings As ComboBox = host.Field(Of ComboBox)("SettingsComboBox")
            Dim button As PictureBox = host.Field(Of PictureBox)("SpeedButton")
            ' Knob positions are clamped: 256 gives the lowest speed, 0.8, and 345 gives the
            ' highest, 2.0.
            Assert.Equal(0.8, CDbl(host.Call("GetTheSpeed", 256)))
            Assert.Equal("Speed: 80%", host.Field(Of Label)("SpeedText").Text)
            Assert.Equal(2.0, CDbl(host.Call("GetTheSpeed", 345)))
            Assert.Equal("Speed: 200%", host.Field(Of Label)("SpeedText").Text)
            For Each saved As Double In {0.5, 2.5}
                settings.Items(1) = saved
                host.Call("SetSpeedButton")
                ' A saved speed below 0.8 puts the knob at 256. One above 2.0 puts it at 270, not
                ' at the 2.0 end.
                Assert.Equal(If(saved < 1, 256, 270), button.Left)
            Next
            ' Every step from 0.8 to 2.0 must come back unchanged through SetSpeedButton and
            ' GetTheSpeed.
            For speed As Integer = 8 To 20
                settings.Items(1) = speed / 10
                host.Call("SetSpeedButton")
                Assert.Equal(speed / 10, CDbl(host.Call("GetTheSpeed", button.Left)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub VolumeIsClampedToItsEnds()
        Using host As New PlayerHost()
            host.Start()
            Dim settings As ComboBox = host.Field(Of ComboBox)("SettingsComboBox")
            Dim bar As Integer = host.Field(Of PictureBox)("VolumeBarImage").Left
            Assert.Equal(0, CInt(host.Call("GetTheVolume", bar)))
            Assert.Equal("Vol: 0%", host.Field(Of Label)("VolumeText").Text)
            ' The bar's Left gives 0%, and 102 px into the bar (past the 97 px end of the track)
            ' gives 100%.
            Assert.Equal(100, CInt(host.Call("GetTheVolume", bar + 7 + 95)))
            Assert.Equal("Vol: 100%", host.Field(Of Label)("VolumeText").Text)
            settings.Items(0) = 0
            host.Call("SetVolumeButton")
            Assert.Equal(bar + 7, host.Field(Of PictureBox)("VolumeButton").Left)
            settings.Items(0) = 100
            host.Call("SetVolumeButton")
            ' A saved 0 puts the knob 7 px into the bar, and a saved 100 puts it 90 px further.
            Assert.Equal(bar + 7 + 90, host.Field(Of PictureBox)("VolumeButton").Left)
        End Using
    End Sub

    <Fact>
    Public Sub UnzippedLessonsGoRoundTheRingOfNamesAndFreeTheNextFour()
        Using host As New PlayerHost()
            host.Start()
            ' The start took the first name.
            For i As Integer = 1 To 12
                Assert.Equal(InControl(Ring(i Mod 10) & ".wmv"), CStr(host.Call("UnZipTheFile", "Inv2020T01")))
                Assert.True(File.Exists(Path.Combine(control, Ring(i Mod 10) & ".wmv")))
                For k As Integer = 1 To 4
                    Assert.False(File.Exists(Path.Combine(control, Ring((i + k) Mod 10) & ".wmv")))
                Next
            Next
        End Using
    End Sub

End Class
