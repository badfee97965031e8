' Manages lesson media, data folders and saved player settings for the course player form.
' MasterComboBox, EncComboBox and SuperMasterComboBox are used as lookup tables: a method selects
' an index and reads Text, so most of these methods change SelectedIndex as a side effect, and
' lesson names and encrypted file names are matched by position. The data folder paths come from
' current-user registry values that are created on first use, and GetCommonAppPath may copy data
' files to another drive through MoveInstallFiles. Volume, speed, left and top are kept at slots 0
' to 3 of SettingsComboBox and are written to Settings.txt through SaveComboBox after each change.
' To load a lesson, its encrypted file is unpacked with UnZipTheFile and the resulting path is
' handed to Player1.
Imports WMPLib
Imports System.IO
Imports System.Math
Imports System.Diagnostics.Process
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Runs two passes. The first checks lesson data files from the last lesson back to index 1,
    ''' and the second checks the HTML pages for the SuperMasterComboBox entries. Either pass stops
    ''' at the first missing item, and then ObtaLia.exe is started minimized without taking focus.
    ''' </summary>
    Private Sub CheckFilesDownloaded()
        ' The index is counted from MasterComboBox but is used to select items in EncComboBox, so
        ' both lists must hold the same number of items in the same order.
        Dim index As Integer = MasterComboBox.Items.Count - 1
        If TrialMode = 1 Then
            ' When TrialMode is 1, the last master entry is skipped.
            index = MasterComboBox.Items.Count - 2
        End If
        Dim TestZip As String = ""
        Dim SuperFileName As String = ""
        Dim LastEncIndex As Integer = EncComboBox.SelectedIndex
        Dim DisplayDownloadManager As Integer = 0
        ' The loop runs while index is nonzero, so the item at index 0 is never checked. Setting
        ' index to 0 is how the loop is stopped early.
        While index
            EncComboBox.SelectedIndex = index
            TestZip = EncComboBox.Text
            ' For a lesson to pass, its .ENCRYPTED file must exist in CommonAppPath\Support\Data
            ' and FileSizeOK must also accept it.
            If File.Exists(CommonAppPath & "\Support\Data\" & TestZip & ".ENCRYPTED") Then
                'need to test file size here
                If FileSizeOK(TestZip) Then
                    index -= 1
                Else
                    If LessonsComboBox.Text <> "Tour End" Then
                        ' The program is not started while LessonsComboBox shows "Tour End".
                        Shell(ThisPath & "ObtaLia.exe", AppWinStyle.MinimizedNoFocus)
                        ' The flag keeps the super master pass below from starting the program a
                        ' second time.
                        DisplayDownloadManager = 1
                    End If
                    index = 0
                End If
            Else
                If LessonsComboBox.Text <> "Tour End" Then
                    Shell(ThisPath & "ObtaLia.exe", AppWinStyle.MinimizedNoFocus)
                    DisplayDownloadManager = 1
                End If
                index = 0
            End If
        End While
        ' Restores the user's EncComboBox selection after the scan moved it.
        EncComboBox.SelectedIndex = LastEncIndex
        'Now take care of Super Master
        index = SuperMasterComboBox.Items.Count - 1
        ' For an empty list the index becomes 0, so the loop below is skipped.
        If index >= 0 Then GoTo startsuper
        index = 0
startsuper:
        While index
            SuperMasterComboBox.SelectedIndex = index
            SuperFileName = SuperMasterComboBox.Text
            ' Introduction and Conclusion entries have no HTML page checked, so they always pass.
            If SuperFileName <> "Conclusion" And SuperFileName <> "Conclusion-1" And SuperFileName <> "Conclusion-2" And SuperFileName <> "Conclusion-3" And SuperFileName <> "Conclusion-4" And SuperFileName <> "Conclusion-5" And SuperFileName <> "Conclusion-6" And SuperFileName <> "Conclusion-7" And SuperFileName <> "Conclusion-8" And SuperFileName <> "Conclusion-9" And SuperFileName <> "Conclusion-6" And SuperFileName <> "Conclusion-10" And SuperFileName <> "Conclusion-11" And SuperFileName <> "Conclusion-12" And SuperFileName <> "Conclusion-13" And SuperFileName <> "Conclusion-14" And SuperFileName <> "Conclusion-15" And SuperFileName <> "Introduction" And SuperFileName <> "Introduction-1" And SuperFileName <> "Introduction-2" And SuperFileName <> "Introduction-3" And SuperFileName <> "Introduction-4" And SuperFileName <> "Introduction-5" And SuperFileName <> "Introduction-6" And SuperFileName <> "Introduction-7" And SuperFileName <> "Introduction-8" And SuperFileName <> "Introduction-9" And SuperFileName <> "Introduction-10" And SuperFileName <> "Introduction-11" And SuperFileName <> "Introduction-12" And SuperFileName <> "Introduction-13" And SuperFileName <> "Introduction-14" And SuperFileName <> "Introduction-15" Then
                If Not (File.Exists(AppPath & "\Support\Control\HTML\" & SuperFileName & ".htm")) Then
                    If DisplayDownloadManager <> 1 Then
                        Shell(ThisPath & "ObtaLia.exe", AppWinStyle.MinimizedNoFocus)
                    End If
                    ' Setting index to 1 lets the decrement below bring it to 0, which ends the
                    ' loop after the first missing page.
                    index = 1
                End If
            End If
            index -= 1
        End While
    End Sub
    ''' <summary>
    ''' Deletes a fixed set of ten .wmv files in AppPath\Support\Control when they are present.
    ''' </summary>
    Private Sub DeleteWMVFiles()
        Dim testWMV As String = AppPath & "\Support\Control\"
        If File.Exists(testWMV & "V2v5D5639J.wmv") Then
            ' The attributes are set to Normal first so that a read-only file can still be
            ' deleted.
            File.SetAttributes(testWMV & "V2v5D5639J.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "V2v5D5639J.wmv")
        End If
        If File.Exists(testWMV & "Ab65fc8e4556.wmv") Then
            File.SetAttributes(testWMV & "Ab65fc8e4556.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "Ab65fc8e4556.wmv")
        End If
        If File.Exists(testWMV & "mayg649ovki878.wmv") Then
            File.SetAttributes(testWMV & "mayg649ovki878.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "mayg649ovki878.wmv")
        End If
        If File.Exists(testWMV & "lpon7896gvt.wmv") Then
            File.SetAttributes(testWMV & "lpon7896gvt.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "lpon7896gvt.wmv")
        End If
        If File.Exists(testWMV & "1cxg378s45g.wmv") Then
            File.SetAttributes(testWMV & "1cxg378s45g.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "1cxg378s45g.wmv")
        End If
        If File.Exists(testWMV & "n987b6fje645.wmv") Then
            File.SetAttributes(testWMV & "n987b6fje645.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "n987b6fje645.wmv")
        End If
        If File.Exists(testWMV & "b9m7857hfds.wmv") Then
            File.SetAttributes(testWMV & "b9m7857hfds.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "b9m7857hfds.wmv")
        End If
        If File.Exists(testWMV & "xx5438jbuyt54.wmv") Then
            File.SetAttributes(testWMV & "xx5438jbuyt54.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "xx5438jbuyt54.wmv")
        End If
        If File.Exists(testWMV & "qv674gyd768g7.wmv") Then
            File.SetAttributes(testWMV & "qv674gyd768g7.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "qv674gyd768g7.wmv")
        End If
        If File.Exists(testWMV & "Z6v7483bd98.wmv") Then
            File.SetAttributes(testWMV & "Z6v7483bd98.wmv", FileAttributes.Normal)
            File.Delete(testWMV & "Z6v7483bd98.wmv")
        End If
    End Sub
    ''' <summary>
    ''' Reads each EncComboBox name by selecting its index, and deletes the matching .zip file in
    ''' CommonAppPath\Support\Data. Afterwards the selection is left on index 0.
    ''' </summary>
    Private Sub DeleteZipFiles()
        For i As Integer = EncComboBox.Items.Count - 1 To 0 Step -1
            EncComboBox.SelectedIndex = i
            If File.Exists(CommonAppPath & "\Support\Data\" & EncComboBox.Text & ".zip") Then
                File.SetAttributes(CommonAppPath & "\Support\Data\" & EncComboBox.Text & ".zip", FileAttributes.Normal)
                File.Delete(CommonAppPath & "\Support\Data\" & EncComboBox.Text & ".zip")
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Returns the base directory of the running application domain.
    ''' </summary>
    Public Function App_Path() As String
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function
    ''' <summary>
    ''' Reads the per-user data folder from the AppPath value under the current-user registry key
    ''' for CADSoftware and CADSoftwareRelease. The key is created if it does not exist.
    ''' </summary>
    Private Function GetAppPath() As String
        Dim AppPath As String = ""
        Dim RegKey As RegistryKey
        Dim DecPath As String = ""

        RegKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\BRASARO Publishing\\" & CADSoftware & "\\Course Player\\" & CADSoftwareRelease, True)

        If RegKey Is Nothing Then
            RegKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\\BRASARO Publishing\\" & CADSoftware & "\\Course Player\\" & CADSoftwareRelease)
        End If

        If Not RegKey Is Nothing Then
            DecPath = CStr(RegKey.GetValue("AppPath"))

            ' A missing value also compares equal to "", so on first run the user's application
            ' data folder is stored and returned.
            If DecPath = "" Then
                DecPath = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
                RegKey.SetValue("AppPath", DecPath)
            End If

            RegKey.Close()
        End If

        ' An empty result is reported in a message box, and "" is returned to the caller.
        If DecPath = "" Then
            MessageBox.Show("The application path could not be found.")
        Else
            AppPath = DecPath
        End If

        Return AppPath
    End Function
    ''' <summary>
    ''' Finds the shared data folder and makes sure it sits on the same drive letter as
    ''' InstallLocation, storing the result in CommonAppPath.
    ''' </summary>
    Private Function GetCommonAppPath() As String
        Dim CommonFilePath As String = ""
        Dim RegKey As RegistryKey
        Dim DecCommonAppPath As String = ""
        Dim InstallDrive As String = ""
        Dim CommonAppDrive As String = ""
        Dim GetInstallPath As String = ""
        Dim PathLength As Integer = 0


        RegKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\BRASARO Publishing\\" & CADSoftware & "\\Course Player\\" & CADSoftwareRelease, True)

        If RegKey Is Nothing Then
            RegKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\\BRASARO Publishing\\" & CADSoftware & "\\Course Player\\" & CADSoftwareRelease)
        End If

        If Not RegKey Is Nothing Then
            ' The default "0000" makes the drive test below fail on first run. Its first character
            ' "0" never matches a drive letter, so the path is built and stored then.
            DecCommonAppPath = CStr(RegKey.GetValue("CommonAppPath", "0000"))
            GetInstallPath = CStr(RegKey.GetValue("InstallLocation"))
            PathLength = GetInstallPath.Length
            ' Remove(1, Length - 1) keeps only the first character, which is the drive letter.
            InstallDrive = GetInstallPath.Remove(1, PathLength - 1) 'get only drive letter
            GetInstallPath = DecCommonAppPath
            PathLength = GetInstallPath.Length
            CommonAppDrive = GetInstallPath.Remove(1, PathLength - 1)
            'Why would anybody want to change the install location ore path to a common application place?

            If InstallDrive <> CommonAppDrive Then
                'means the both are not the same, shared files drive and same drive.  So, we need to do something
                DecCommonAppPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
                ' The all-users application data path is kept before the drive swap, so the old
                ' location is known for the copy.
                GetInstallPath = DecCommonAppPath 'this is the full path
                ' The first character is replaced with the install drive. For example, with
                ' install drive D, a path "C:\X" becomes "D:\X".
                DecCommonAppPath = InstallDrive & GetInstallPath.Remove(0, 1) 'this is the new drive with new path
                RegKey.SetValue("CommonAppPath", DecCommonAppPath) 'this should NEVER change at this point
                ' Files are copied only when the drive actually changed the path.
                If GetInstallPath <> DecCommonAppPath Then
                    'however in Win 10 the common program path was modifiled by MS to ProgramData
                    MoveInstallFiles(GetInstallPath, DecCommonAppPath)
                End If
            Else : DecCommonAppPath = "" 'Drive letters are the same SO WHAT....data is elsewhere. except this means they could potentially be moving them to 
                                         ' shared application directory
            End If

            ' When the drives already match, DecCommonAppPath was cleared above, so it is rebuilt
            ' here from InstallDriveLetter and written back.
            If DecCommonAppPath = "" Then
                DecCommonAppPath = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
                CommonFilePath = DecCommonAppPath.Remove(0, 1)
                DecCommonAppPath = InstallDriveLetter & CommonFilePath
                RegKey.SetValue("CommonAppPath", DecCommonAppPath)
            End If

            RegKey.Close()
        End If

        ' Only an empty path leads to the message. Otherwise the built path is what gets returned.
        If DecCommonAppPath = "" Then
            MessageBox.Show("The Program Application Folder could not be found.")
        Else
            CommonFilePath = DecCommonAppPath
        End If

        Return CommonFilePath
    End Function
    ''' <summary>
    ''' Converts the volume slider button's Left position into a 0 to 100 percentage over a 90-pixel
    ''' track that starts 7 pixels into VolumeBarImage. For example, with the bar at Left 100, a
    ''' button at 152 gives (152-100-7)/90*100 = 50. Positions outside the track are clamped to 0 or
    ''' 100.
    ''' </summary>
    Private Function GetTheVolume(ByVal VolButLeft As Integer) As Integer
        Dim ProjectVolume As Double = Round(((VolButLeft - VolumeBarImage.Left - 7) / 90) * 100)
        If ProjectVolume < 0 Then
            ProjectVolume = 0
        ElseIf ProjectVolume > 100 Then
            ProjectVolume = 100
        End If
        VolumeText.Text = "Vol: " & CStr(ProjectVolume) & "%"
        Return CInt(ProjectVolume)
    End Function
    ''' <summary>
    ''' This is the inverse of GetTheVolume, using the saved volume in slot 0. For example, 50 gives
    ''' 50*90/100 + 7 + 100 = 152 when the bar is at Left 100.
    ''' </summary>
    Private Sub SetVolumeButton()
        Dim SavedVolume As Integer = CInt(SettingsComboBox.Items.Item(0))
        VolumeButton.Left = CInt(Round(SavedVolume * 90 / 100 + 7 + VolumeBarImage.Left))
    End Sub
    Private Sub SaveVolumeButton()
        ' The value saved is the player's current volume, not the slider position.
        Dim SaveVolume As Integer = Player1.settings.volume
        ' Removing and then inserting at slot 0 replaces the value without shifting the other
        ' settings.
        SettingsComboBox.Items.RemoveAt(0)
        SettingsComboBox.Items.Insert(0, SaveVolume)
        SaveComboBox(SettingsComboBox, AppPath & "\Support\Control\Settings.txt")
    End Sub
    ''' <summary>
    ''' Maps a speed button Left between 256 and 345 to a playback rate between 0.8 and 2.0, rounded
    ''' to one decimal. For example, a Left of 300 gives 44/89*1.2 + 0.8 ≈ 1.39, which rounds to 1.4
    ''' and shows "Speed: 140%". The new speed is saved to slot 1 right away.
    ''' </summary>
    Private Function GetTheSpeed(ByVal SpButLeft As Integer) As Double
        Dim NewSpeed As Double = ((((SpButLeft - 256) / 89) * 1.2) + 0.8)
        NewSpeed = Round(NewSpeed, 1)
        SpeedText.Text = "Speed: " & CStr(NewSpeed * 100) & "%"

        SettingsComboBox.Items.RemoveAt(1)
        SettingsComboBox.Items.Insert(1, NewSpeed)
        SaveComboBox(SettingsComboBox, AppPath & "\Support\Control\Settings.txt")

        Return NewSpeed
    End Function
    Private Sub SetSpeedButton()
        ' Places the speed button at a fixed pixel step for the saved rate in slot 1, roughly the
        ' inverse of GetTheSpeed. For example, 1.4 maps to 300.
        Dim tempSpeedL As Double = CDbl(SettingsComboBox.Items(1))

        If tempSpeedL <= 0.8 Then
            SpeedButton.Left = 256
        ElseIf tempSpeedL <= 0.9 Then
            SpeedButton.Left = 263
        ElseIf tempSpeedL <= 1 Then
            SpeedButton.Left = 270
        ElseIf tempSpeedL <= 1.1 Then
            SpeedButton.Left = 278
        ElseIf tempSpeedL <= 1.2 Then
            SpeedButton.Left = 286
        ElseIf tempSpeedL <= 1.3 Then
            SpeedButton.Left = 293
        ElseIf tempSpeedL <= 1.4 Then
            SpeedButton.Left = 300
        ElseIf tempSpeedL <= 1.5 Then
            SpeedButton.Left = 308
        ElseIf tempSpeedL <= 1.6 Then
            SpeedButton.Left = 315
        ElseIf tempSpeedL <= 1.7 Then
            SpeedButton.Left = 323
        ElseIf tempSpeedL <= 1.8 Then
            SpeedButton.Left = 330
        ElseIf tempSpeedL <= 1.9 Then
            SpeedButton.Left = 337
        ElseIf tempSpeedL <= 2.0 Then
            SpeedButton.Left = 345
        Else : SpeedButton.Left = 270
        End If
        Label1.Text = CStr(SpeedButton.Left)
        Label1.Refresh()
    End Sub
    Private Sub GetFormLocation()
        ' Slots 2 and 3 hold the saved left and top of the window, written by SaveFormLocation.
        Dim SaveLeft As String = CStr(SettingsComboBox.Items(2))
        Dim SaveTop As String = CStr(SettingsComboBox.Items(3))
        Me.Left = CInt(SaveLeft)
        Me.Top = CInt(SaveTop)
    End Sub
    ''' <summary>
    ''' Pauses playback and sets the play button back to its Play state, then shows the review page.
    ''' </summary>
    Private Sub PostReview()
        'Pause Lesson
        Player1.Ctlcontrols.pause()
        PlayButton.Tag = "Play"
        PlayButton.Image = My.Resources.PlayUp

        Dim SW As String = ""

        ' The prefix is added to the page name only for one CADSoftware value.
        If CADSoftware = "SolidWorks" Then SW = "SW"

        ' When online, the page is opened through Process.Start. When offline, the local
        ' Offline.htm is shown in WebBrowser1 only if it exists.
        If WorkOnline = True Then
            Start("https://www.courseportal.example/" & SW & "ReviewPage" & CADSoftwareRelease & ".htm")
        Else
            If File.Exists(AppPath & "\Support\Control\Offline.htm") Then
                WebBrowser1.Navigate(AppPath & "\Support\Control\Offline.htm")
            End If
        End If
    End Sub
    Private Sub SaveFormLocation()
        ' The settings file path is built from AppPath, so nothing is saved without it.
        If AppPath = "" Then Exit Sub

        Dim SaveLeft As String = CStr(Me.Left)
        Dim SaveTop As String = CStr(Me.Top)
        ' A negative position is stored as 0.
        If SaveLeft < 0 Then SaveLeft = 0
        If SaveTop < 0 Then SaveTop = 0

        SettingsComboBox.Items.RemoveAt(2)
        SettingsComboBox.Items.Insert(2, SaveLeft)
        ' Slot 2 has already been replaced at this point, so removing at 3 still targets the old
        ' top value.
        SettingsComboBox.Items.RemoveAt(3)
        SettingsComboBox.Items.Insert(3, SaveTop)
        SaveComboBox(SettingsComboBox, AppPath & "\Support\Control\Settings.txt")
    End Sub
    ''' <summary>
    ''' Copies the known data files from the old Support\Data folder to the new one. A file is
    ''' copied only when it exists in the source and is missing in the target, so existing target
    ''' files are never overwritten and the source files stay in place.
    ''' </summary>
    Private Sub MoveInstallFiles(ByVal DefaultInstallPath As String, ByVal NewInstallPath As String)
        Dim OldDataFilePath As String = DefaultInstallPath & "\Support\Data\"
        Dim NewDirectory As String = NewInstallPath & "\Support\Data\"
        Dim i As Integer = 0
        Dim OldFileName As String = ""
        Dim NewFileName As String = ""
        Dim StrNum As String = ""

        Try

            If Not Directory.Exists(NewDirectory) Then
                My.Computer.FileSystem.CreateDirectory(NewDirectory)
            End If

            'Tarning003
            i = 3
            ' The decrement comes before use, so starting from 3 the files with suffixes 1002,
            ' 1001 and 1000 are copied.
            While i
                i -= 1
                OldFileName = OldDataFilePath & CourseAbbriviation & "100" & i.ToString & ".ENCRYPTED"
                NewFileName = NewDirectory & CourseAbbriviation & "100" & i.ToString & ".ENCRYPTED"
                If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)
            End While

            'Tarning_SM01
            OldFileName = OldDataFilePath & CourseAbbriviation & "SM01.ENCRYPTED"
            NewFileName = NewDirectory & CourseAbbriviation & "SM01.ENCRYPTED"
            If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)

            'Tarning_TS01
            OldFileName = OldDataFilePath & CourseAbbriviation & "TS01.ENCRYPTED"
            NewFileName = NewDirectory & CourseAbbriviation & "TS01.ENCRYPTED"
            If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)

            'Trial.ENCRTPTED
            OldFileName = OldDataFilePath & "Trial.ENCRYPTED"
            NewFileName = NewDirectory & "Trial.ENCRYPTED"
            If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)

            i = MaxNumSingle
            ' Counts down from MaxNumSingle to 1. For numbers 10 to 15 the name uses a single
            ' letter from A to F, and any higher number keeps its decimal text.
            While i

                StrNum = i.ToString
                If i > 9 Then
                    If i = 10 Then
                        StrNum = "A"
                    ElseIf i = 11 Then
                        StrNum = "B"
                    ElseIf i = 12 Then
                        StrNum = "C"
                    ElseIf i = 13 Then
                        StrNum = "D"
                    ElseIf i = 14 Then
                        StrNum = "E"
                    ElseIf i = 15 Then
                        StrNum = "F"
                    End If
                End If
                'Tarning_E01
                OldFileName = OldDataFilePath & CourseAbbriviation & StrNum & "E01.ENCRYPTED"
                NewFileName = NewDirectory & CourseAbbriviation & StrNum & "E01.ENCRYPTED"
                If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)

                'Tarning_S01
                OldFileName = OldDataFilePath & CourseAbbriviation & StrNum & "S01.ENCRYPTED"
                NewFileName = NewDirectory & CourseAbbriviation & StrNum & "S01.ENCRYPTED"
                If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)

                'Tarning_M01
                OldFileName = OldDataFilePath & CourseAbbriviation & StrNum & "M01.ENCRYPTED"
                NewFileName = NewDirectory & CourseAbbriviation & StrNum & "M01.ENCRYPTED"
                If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)

                i -= 1
            End While

            'Serial Number
            OldFileName = OldDataFilePath & "7342981.ENCRYPTED"
            NewFileName = NewDirectory & "7342981.ENCRYPTED"
            If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)

            'reg file
            OldFileName = OldDataFilePath & "1146261.txt"
            NewFileName = NewDirectory & "1146261.txt"
            If File.Exists(OldFileName) = True AndAlso File.Exists(NewFileName) = False Then File.Copy(OldFileName, NewFileName)

        Catch ex As Exception
            ' Any failure stops the copying at that point. Files already copied stay in the new
            ' folder.
            MessageBox.Show("Please close the Lesson Player and then reopen it.", "Lesson Installation is Incomplete.")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the lesson selected in MasterComboBox into Player1. The player is closed first.
    ''' </summary>
    Private Sub LoadMovie()
        LessonNameText1.Visible = False
        LessonNameText2.Visible = False
        Player1.close()

        ' The review picture box is shown only for Conclusion lessons.
        If MasterComboBox.Text = "Conclusion" Or MasterComboBox.Text = "Conclusion-1" Or MasterComboBox.Text = "Conclusion-2" Or MasterComboBox.Text = "Conclusion-3" Or MasterComboBox.Text = "Conclusion-4" Or MasterComboBox.Text = "Conclusion-5" Or MasterComboBox.Text = "Conclusion-6" Or MasterComboBox.Text = "Conclusion-7" Or MasterComboBox.Text = "Conclusion-8" Or MasterComboBox.Text = "Conclusion-9" Or MasterComboBox.Text = "Conclusion-10" Or MasterComboBox.Text = "Conclusion-11" Or MasterComboBox.Text = "Conclusion-12" Or MasterComboBox.Text = "Conclusion-13" Or MasterComboBox.Text = "Conclusion-14" Or MasterComboBox.Text = "Conclusion-15" Then
            PostReviewPictureBox.Visible = True
        Else
            PostReviewPictureBox.Visible = False
        End If

        If MasterComboBox.Text <> "Tour End" Then
            ' EncComboBox is indexed in parallel with the master list. An out-of-range
            ' TheMasterIndex falls back to the first encrypted entry.
            If (TheMasterIndex >= 0) And (TheMasterIndex < EncComboBox.Items.Count) Then
                EncComboBox.SelectedIndex = TheMasterIndex
            Else
                EncComboBox.SelectedIndex = 0
            End If

            Dim EncText As String = EncComboBox.Text
            ' Both checks are evaluated even when the file is missing, because And does not
            ' short-circuit.
            If File.Exists(CommonAppPath & "\Support\Data\" & EncText & ".ENCRYPTED") And FileSizeOK(EncText) Then
                Dim MovieFile As String = UnZipTheFile(EncText)
                If File.Exists(MovieFile) Then
                    Player1.URL = MovieFile
                    Player1.stretchToFit = True
                Else

                    MessageBox.Show("Lesson File not found.")
                End If
            ElseIf File.Exists(AppPath & "\Support\Control\NotFound.wmv") Then
                Player1.URL = AppPath & "\Support\Control\NotFound.wmv"
            End If
            PlayingNow()
        End If
    End Sub
    ''' <summary>
    ''' Loads the lesson named in HistoryComboBox by looking up its position in MasterComboBox.
    ''' </summary>
    Private Sub StaticLoadMovie()
        LessonNameText1.Visible = False
        LessonNameText2.Visible = False
        If HistoryComboBox.Text = "Conclusion" Or HistoryComboBox.Text = "Conclusion-1" Or HistoryComboBox.Text = "Conclusion-2" Or HistoryComboBox.Text = "Conclusion-3" Or HistoryComboBox.Text = "Conclusion-4" Or HistoryComboBox.Text = "Conclusion-5" Or HistoryComboBox.Text = "Conclusion-6" Or HistoryComboBox.Text = "Conclusion-7" Or HistoryComboBox.Text = "Conclusion-8" Or HistoryComboBox.Text = "Conclusion-9" Or HistoryComboBox.Text = "Conclusion-10" Or HistoryComboBox.Text = "Conclusion-11" Or HistoryComboBox.Text = "Conclusion-12" Or HistoryComboBox.Text = "Conclusion-13" Or HistoryComboBox.Text = "Conclusion-14" Or HistoryComboBox.Text = "Conclusion-15" Then
            PostReviewPictureBox.Visible = True
        Else
            PostReviewPictureBox.Visible = False
        End If

        ' If the history text is not in the master list, IndexOf returns -1 and both selections
        ' are cleared.
        Dim New_Index As Integer = MasterComboBox.Items.IndexOf(HistoryComboBox.Text)
        MasterComboBox.SelectedIndex = New_Index
        EncComboBox.SelectedIndex = New_Index
        Dim EncText As String = EncComboBox.Text
        Dim MovieFile As String = UnZipTheFile(EncText)

        If File.Exists(MovieFile) Then
            Player1.URL = MovieFile
            Player1.stretchToFit = True
        End If

        PlayingNow()
    End Sub
    ''' <summary>
    ''' Plays a help video from AppPath\Support\Control and shows its title, split over two labels
    ''' when it is long.
    ''' </summary>
    Private Sub LoadHelpMovie(ByVal HelpMovie As String)
        LessonNameText1.Visible = False
        LessonNameText2.Visible = False
        Dim HelpMovieFileName As String = AppPath & "\Support\Control\" & HelpMovie & ".wmv"
        If File.Exists(HelpMovieFileName) Then
            Player1.URL = HelpMovieFileName
            WebPanel.Visible = False
        Else : MessageBox.Show("Help file not found.")
        End If

        Dim Helpname As String = ""
        If HelpMovie = "BackHelp" Then
            Helpname = "Back Button Help"
        ElseIf HelpMovie = "SpeedHelp" Then
            Helpname = "Lesson Speed Help"
        ElseIf HelpMovie = "HistoryHelp" Then
            Helpname = "History Button Help"
        ElseIf HelpMovie = "SearchHelp" Then
            Helpname = "Search Button Help"
        ElseIf HelpMovie = "ResetHelp" Then
            Helpname = "Reset Button Help"
        ElseIf HelpMovie = "FullScreenHelp" Then
            Helpname = "Full Screen Help"
        ElseIf HelpMovie = "SupportHelp" Then
            Helpname = "Support Button Help"
        ElseIf HelpMovie = "LessonsHelp" Then
            Helpname = "Lessons Button Help"
        ElseIf HelpMovie = "VolumeHelp" Then
            Helpname = "Lesson Volumne Help"
        ElseIf HelpMovie = "NextHelp" Then
            Helpname = "Next Butotn Help"
        ElseIf HelpMovie = "DownloadManagerHelp" Then
            Helpname = "Download Manager Help"
        ElseIf HelpMovie = "MJTrial" Then
            Helpname = "Not available in Guided Tour"
        ElseIf HelpMovie = "Tour End" Then
            Helpname = "Time to Register"
            ' The "Tour End" key also shows the purchase and registration panels. Any key not
            ' listed leaves the title empty.
            PurchaseButtonPanel.Visible = True
            RegisterButtonPanel.Visible = True
        End If

        Dim x As Integer = 0
        Dim FullHelpName As String = Helpname
        ' Titles longer than 17 characters are cut at the last space within their first 18
        ' characters. For example, "Download Manager Help" has its last space in "Download Manager
        ' H" at 16, so it shows "Download Manager" on the first label and "Help" on the second.
        If Helpname.Length > 17 Then
            Helpname = Helpname.Remove(18, Helpname.Length - 18)
            x = Helpname.LastIndexOf(" ")
            Helpname = Helpname.Remove(x, Helpname.Length - x)
            LessonNameText1.Text = Helpname
            Helpname = FullHelpName
            ' The second label gets everything after that space in the full title, not just the
            ' rest of the 18-character cut.
            LessonNameText2.Text = Helpname.Remove(0, x + 1)
            LessonNameText1.Visible = True
            LessonNameText2.Visible = True
        Else
            LessonNameText1.Text = Helpname
            LessonNameText1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Each of the three Focus methods shows exactly one of the web, registration and screen panels
    ''' and hides the other two.
    ''' </summary>
    Private Sub FocusScreenPanel()
        WebPanel.Visible = False
        RegistrationPanel.Visible = False
        ScreenPanel.Visible = True
    End Sub
    Private Sub FocusWebPanel()
        WebPanel.Visible = True
        RegistrationPanel.Visible = False
        ScreenPanel.Visible = False
    End Sub
    Private Sub FocusRegistrationPanel()
        WebPanel.Visible = False
        RegistrationPanel.Visible = True
        ScreenPanel.Visible = False
    End Sub
End Class
