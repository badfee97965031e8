' Reads the course player's per-user registry settings and mirrors the all-users application data
' onto the course's install drive. Both registry methods open the same HKCU key, built from
' CADSoftware and CADSoftwareRelease, and create it when it is absent. GetBRASARORegKey fills the
' TheRegistrationKey fields and prunes the course-code list file to match them.
' GetBRASAROInstallDrive reduces InstallLocation to a single drive character. CopyCommonAppFiles
' appends ":\" to InstallDriveLetter, rebuilds part of the source folder chain there, and copies
' the encrypted course files and data lists into it without overwriting any that already exist.
Imports System.IO
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the stored "Course" value. As a side effect it loads all fifteen registration fields
    ''' and rewrites the course-code list file so that it drops codes whose registration is missing
    ''' or marked "Removed".
    ''' </summary>
    Private Function GetBRASARORegKey() As String

        Dim TheCourseRegInformation As String = ""

        ' The key is opened writable. When the open fails, the key is created, so on a first run
        ' every GetValue below returns Nothing instead of the method failing.
        Dim rkApp As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\BRASARO Publishing\\" + Me.CADSoftware + "\\Course Player\\" + Me.CADSoftwareRelease, True)

        If rkApp Is Nothing Then
            rkApp = Registry.CurrentUser.CreateSubKey("SOFTWARE\\BRASARO Publishing\\" + Me.CADSoftware + "\\Course Player\\" + Me.CADSoftwareRelease)
        End If

        If Not rkApp Is Nothing Then
            ' GetValue returns Nothing for an absent name, and the String fields keep that
            ' Nothing. VB's = treats Nothing as equal to "", so an absent value passes the ""
            ' tests below just as an empty one does.
            TheCourseRegInformation = rkApp.GetValue("Course")
            ' All fifteen fields are refreshed here, but only fields 1 to 9 affect the pruning
            ' below.
            Me.TheRegistrationKey1 = rkApp.GetValue("bJ7474b5Fg398Juy5")
            Me.TheRegistrationKey2 = rkApp.GetValue("gdG5GuyR56B29cQl68")
            Me.TheRegistrationKey3 = rkApp.GetValue("rPle8329vW84kK81Bd")
            Me.TheRegistrationKey4 = rkApp.GetValue("B29M3vrUj483kpeeE5")
            Me.TheRegistrationKey5 = rkApp.GetValue("Ll3vWW3kwxrb8fzP3")
            Me.TheRegistrationKey6 = rkApp.GetValue("X2uU3cuI3cdsNNN3")
            Me.TheRegistrationKey7 = rkApp.GetValue("Bb8kKl5j43iPnw21S")
            Me.TheRegistrationKey8 = rkApp.GetValue("mkig7Kdsa9LeP14BX")
            Me.TheRegistrationKey9 = rkApp.GetValue("Bh6tgf5ffD4n2")
            Me.TheRegistrationKey10 = rkApp.GetValue("LpLo9M7BgtrR54")
            Me.TheRegistrationKey11 = rkApp.GetValue("Qw2xDEw3Vgt6nBhg")
            Me.TheRegistrationKey12 = rkApp.GetValue("Xr4Vft6Bskjhy65")
            Me.TheRegistrationKey13 = rkApp.GetValue("cvfdeD321SDFGv9")
            Me.TheRegistrationKey14 = rkApp.GetValue("65432Lp0KLOI9876hj")
            Me.TheRegistrationKey15 = rkApp.GetValue("89NhtgR45667jh1")
            ' The key is closed before the file work, so a failure while loading or saving the
            ' list cannot leave it open.
            rkApp.Close()

            ' The list is rebuilt from the file on every call. A missing file leaves the list
            ' empty, and the save below then writes that empty list.
            CourseKeyCodeComboBox.Items.Clear()
            If My.Computer.FileSystem.FileExists(CommonAppPath & "\Support\Data\1214442.txt") Then
                LoadComboBox(CourseKeyCodeComboBox, CommonAppPath & "\Support\Data\1214442.txt")
            End If

            ' Each block pairs key N with SingleCourseCodeN. For example, if key 3 holds "Removed"
            ' and the list contains SingleCourseCode3, that code is taken out. The Contains test
            ' limits removal to codes that are actually listed.
            If (Me.TheRegistrationKey1 = "" Or Me.TheRegistrationKey1 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode1) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode1)
            End If
            If (Me.TheRegistrationKey2 = "" Or Me.TheRegistrationKey2 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode2) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode2)
            End If
            If (Me.TheRegistrationKey3 = "" Or Me.TheRegistrationKey3 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode3) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode3)
            End If
            If (Me.TheRegistrationKey4 = "" Or Me.TheRegistrationKey4 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode4) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode4)
            End If
            If (Me.TheRegistrationKey5 = "" Or Me.TheRegistrationKey5 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode5) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode5)
            End If
            If (Me.TheRegistrationKey6 = "" Or Me.TheRegistrationKey6 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode6) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode6)
            End If
            If (Me.TheRegistrationKey7 = "" Or Me.TheRegistrationKey7 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode7) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode7)
            End If
            If (Me.TheRegistrationKey8 = "" Or Me.TheRegistrationKey8 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode8) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode8)
            End If
            If (Me.TheRegistrationKey9 = "" Or Me.TheRegistrationKey9 = "Removed") And CourseKeyCodeComboBox.Items.Contains(Me.SingleCourseCode9) = True Then
                CourseKeyCodeComboBox.Items.Remove(Me.SingleCourseCode9)
            End If
            ' The pruned list goes back to the same file. This method only ever removes entries,
            ' so a code dropped here does not return on a later call, even if its key becomes
            ' non-empty again.
            SaveComboBox(CourseKeyCodeComboBox, CommonAppPath & "\Support\Data\1214442.txt")
        End If

        ' Stays "" when the key could not be opened. It is Nothing when the key exists but has no
        ' "Course" value.
        Return TheCourseRegInformation
    End Function

    ''' <summary>
    ''' Returns the first character of InstallLocation, or "" when that value is missing or empty.
    ''' In the empty case CourseInstalled is also set to False and a message box is shown.
    ''' </summary>
    Private Function GetBRASAROInstallDrive() As String

        Dim TheCourseInstallLocation As String = ""
        Dim InstallDriveLocation As String = ""

        Dim TheIndex As Integer = 0

        Dim rkApp As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\\BRASARO Publishing\\" + Me.CADSoftware + "\\Course Player\\" + Me.CADSoftwareRelease, True)
        If rkApp Is Nothing Then
            rkApp = Registry.CurrentUser.CreateSubKey("SOFTWARE\\BRASARO Publishing\\" + Me.CADSoftware + "\\Course Player\\" + Me.CADSoftwareRelease)
        End If

        If Not rkApp Is Nothing Then
            ' An absent value comes back as Nothing, which the = "" test below treats as empty.
            TheCourseInstallLocation = rkApp.GetValue("InstallLocation")
            rkApp.Close()
        End If

        If TheCourseInstallLocation = "" Then
            Me.CourseInstalled = False
            MessageBox.Show("Installation Location Not Found", "BRASARO Publishing")
        Else
            ' Removes every character after the first. For example, "D:\Courses\Player" has length
            ' 17, so Remove(1, 16) leaves "D". The colon is not kept, which is why callers append
            ' ":\" themselves.
            TheIndex = TheCourseInstallLocation.Length - 1
            InstallDriveLocation = TheCourseInstallLocation.Remove(1, TheIndex)
        End If

        Return InstallDriveLocation
    End Function

    ''' <summary>
    ''' Recreates the all-users data folder chain on the install drive and fills its Support\Data
    ''' folder. Existing target files are never replaced; only missing ones are copied.
    ''' </summary>
    Private Sub CopyCommonAppFiles()

        ' This is the source of every copy below, and the template whose parent folders are
        ' rebuilt on the target drive.
        Dim BRASAROPublishingAppData As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData

        Dim DirectoryPartIndex As Integer = 0
        Dim AppDataPartialString As String = ""
        Dim AppDataLengthNum As Integer = 0

        Dim IndexPlace As Integer = 0
        Dim ThirdFolder As String = ""
        Dim FirstFolder As String = ""

        Dim RestOfPath As String = ""
        Dim FifthFolder As String = ""
        Dim PathTail As String = ""

        Dim FinalData As String = ""
        Dim i As Integer = 0

        ' When the source already equals CommonAppPath, the method does nothing at all.
        If BRASAROPublishingAppData <> CommonAppPath Then
            ' The path must contain "BRASARO Publishing". Otherwise IndexOf returns -1 and the
            ' Remove below throws ArgumentOutOfRangeException.
            DirectoryPartIndex = BRASAROPublishingAppData.IndexOf("BRASARO Publishing")
            AppDataLengthNum = BRASAROPublishingAppData.Length
            AppDataPartialString = BRASAROPublishingAppData.Remove(DirectoryPartIndex, AppDataLengthNum - DirectoryPartIndex)

            RestOfPath = AppDataPartialString

            ' FirstFolder takes the first folder below the drive, "ProgramData" in the example. A
            ' folder is only taken when a "\" follows it.
            If AppDataPartialString.Contains("\") = True Then
                IndexPlace = AppDataPartialString.IndexOf("\")
                PathTail = AppDataPartialString.Remove(0, IndexPlace + 1)
                If PathTail.Contains("\") = True Then
                    AppDataLengthNum = PathTail.Length
                    IndexPlace = PathTail.IndexOf("\")
                    FirstFolder = PathTail.Remove(IndexPlace, AppDataLengthNum - IndexPlace)
                End If
            End If
            ' Each of these blocks strips two leading segments from RestOfPath. In the example,
            ' "C:\ProgramData\" becomes "" here, so ThirdFolder and FifthFolder stay empty.
            If RestOfPath.Contains("\") = True Then
                IndexPlace = RestOfPath.IndexOf("\")
                AppDataLengthNum = RestOfPath.Length
                AppDataPartialString = RestOfPath.Remove(0, IndexPlace + 1)
                If AppDataPartialString.Contains("\") = True Then
                    IndexPlace = AppDataPartialString.IndexOf("\")
                    RestOfPath = AppDataPartialString.Remove(0, IndexPlace + 1)
                End If
            End If

            ' Continuing the deeper example: FirstFolder is "A", and RestOfPath is now "B\C\D\E\".
            ' The next block takes "C" as ThirdFolder.
            AppDataPartialString = RestOfPath

            ' These blocks take the third and fifth folders below the drive. Second and
            ' fourth folders are not carried over.
            If AppDataPartialString.Contains("\") = True Then
                IndexPlace = AppDataPartialString.IndexOf("\")
                PathTail = AppDataPartialString.Remove(0, IndexPlace + 1)
                If PathTail.Contains("\") = True Then
                    AppDataLengthNum = PathTail.Length
                    IndexPlace = PathTail.IndexOf("\")
                    ThirdFolder = PathTail.Remove(IndexPlace, AppDataLengthNum - IndexPlace)
                End If
            End If
            ' Removes two more segments, so "B\C\D\E\" becomes "D\E\". The block after it takes
            ' "E" as FifthFolder. Any folder past the fifth is not rebuilt.
            If RestOfPath.Contains("\") = True Then
                IndexPlace = RestOfPath.IndexOf("\")
                AppDataLengthNum = RestOfPath.Length
                AppDataPartialString = RestOfPath.Remove(0, IndexPlace + 1)
                If AppDataPartialString.Contains("\") = True Then
                    IndexPlace = AppDataPartialString.IndexOf("\")
                    RestOfPath = AppDataPartialString.Remove(0, IndexPlace + 1)
                End If
            End If

            AppDataPartialString = RestOfPath

            If AppDataPartialString.Contains("\") = True Then
                IndexPlace = AppDataPartialString.IndexOf("\")
                PathTail = AppDataPartialString.Remove(0, IndexPlace + 1)
                If PathTail.Contains("\") = True Then
                    AppDataLengthNum = PathTail.Length
                    IndexPlace = PathTail.IndexOf("\")
                    FifthFolder = PathTail.Remove(IndexPlace, AppDataLengthNum - IndexPlace)
                End If
            End If
            If RestOfPath.Contains("\") = True Then
                IndexPlace = RestOfPath.IndexOf("\")
                AppDataLengthNum = RestOfPath.Length
                AppDataPartialString = RestOfPath.Remove(0, IndexPlace + 1)
                If AppDataPartialString.Contains("\") = True Then
                    IndexPlace = AppDataPartialString.IndexOf("\")
                    RestOfPath = AppDataPartialString.Remove(0, IndexPlace + 1)
                End If
            End If

            ' The target chain starts on the install drive, and each level is created only if it
            ' is missing. With the deeper example and drive "F", the chain is F:\A, then F:\A\C,
            ' then F:\A\C\E.
            FinalData = InstallDriveLetter + ":\" + FirstFolder
            If Directory.Exists(FinalData) = False Then
                My.Computer.FileSystem.CreateDirectory(FinalData)
            End If
            If ThirdFolder <> "" Then
                FinalData = FinalData + "\" + ThirdFolder
                If Directory.Exists(FinalData) = False Then
                    My.Computer.FileSystem.CreateDirectory(FinalData)
                End If
            End If
            If FifthFolder <> "" Then
                FinalData = FinalData + "\" + FifthFolder
                If Directory.Exists(FinalData) = False Then
                    My.Computer.FileSystem.CreateDirectory(FinalData)
                End If
            End If

            FinalData = FinalData + "\BRASARO Publishing"
            If Directory.Exists(FinalData) = False Then
                My.Computer.FileSystem.CreateDirectory(FinalData)
            End If

            FinalData = FinalData + "\" + Me.TheAppPathFolder
            If Directory.Exists(FinalData) = False Then
                My.Computer.FileSystem.CreateDirectory(FinalData)
            End If

            FinalData = FinalData + "\1.0.0.0"
            If Directory.Exists(FinalData) = False Then
                My.Computer.FileSystem.CreateDirectory(FinalData)
            End If

            FinalData = FinalData + "\Support"
            If Directory.Exists(FinalData) = False Then
                My.Computer.FileSystem.CreateDirectory(FinalData)
            End If

            FinalData = FinalData + "\Data"
            ' The whole source Support\Data tree is copied only when the target Data folder does
            ' not exist yet. My.Computer.FileSystem.CopyDirectory throws if the source folder is
            ' absent.
            If Directory.Exists(FinalData) = False Then
                My.Computer.FileSystem.CopyDirectory(BRASAROPublishingAppData + "\Support\Data", FinalData)
            End If

            ' Makes sure the Data folder exists before the single-file copies below write into it.
            If Directory.Exists(FinalData) = False Then
                My.Computer.FileSystem.CreateDirectory(FinalData)
            End If

            ' Each copy runs only when the target lacks the file and the source has it. This keeps
            ' File.Copy, which does not overwrite, from throwing. Setting the attributes to Normal
            ' clears flags such as read-only on the new copy.
            If Not File.Exists(FinalData + "\Trial.ENCRYPTED") Then
                If File.Exists(BRASAROPublishingAppData + "\Support\Data\Trial.ENCRYPTED") Then
                    File.Copy(BRASAROPublishingAppData + "\Support\Data\Trial.ENCRYPTED", FinalData + "\Trial.ENCRYPTED")
                    File.SetAttributes(FinalData + "\Trial.ENCRYPTED", FileAttributes.Normal)
                End If
            End If

            If Not File.Exists(FinalData + "\" + Me.CourseAbbriviation + "SM01.ENCRYPTED") Then
                If File.Exists(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + "SM01.ENCRYPTED") Then
                    File.Copy(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + "SM01.ENCRYPTED", FinalData + "\" + Me.CourseAbbriviation + "SM01.ENCRYPTED")
                    File.SetAttributes(FinalData + "\" + Me.CourseAbbriviation + "SM01.ENCRYPTED", FileAttributes.Normal)
                End If
            End If

            If Not File.Exists(FinalData + "\" + Me.CourseAbbriviation + "TS01.ENCRYPTED") Then
                If File.Exists(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + "TS01.ENCRYPTED") Then
                    File.Copy(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + "TS01.ENCRYPTED", FinalData + "\" + Me.CourseAbbriviation + "TS01.ENCRYPTED")
                    File.SetAttributes(FinalData + "\" + Me.CourseAbbriviation + "TS01.ENCRYPTED", FileAttributes.Normal)
                End If
            End If

            If Not File.Exists(FinalData + "\" + "1146261.txt") Then
                If File.Exists(BRASAROPublishingAppData + "\Support\Data\" + "\1146261.txt") Then
                    File.Copy(BRASAROPublishingAppData + "\Support\Data\" + "\1146261.txt", FinalData + "\" + "1146261.txt")
                    File.SetAttributes(FinalData + "\" + "1146261.txt", FileAttributes.Normal)
                End If
            End If


            ' The counter is decremented before use, so i takes the values 2, 1 and 0. With an
            ' abbreviation of "XY", the files are XY1002, XY1001 and XY1000, each with
            ' ".ENCRYPTED".
            i = 3
            Do Until i = 0
                i = i - 1
                If Not File.Exists(FinalData + "\" + Me.CourseAbbriviation + "100" + i.ToString + ".ENCRYPTED") Then
                    If File.Exists(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + "100" + i.ToString + ".ENCRYPTED") Then
                        File.Copy(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + "100" + i.ToString + ".ENCRYPTED", FinalData + "\" + Me.CourseAbbriviation + "100" + i.ToString + ".ENCRYPTED")
                        File.SetAttributes(FinalData + "\" + Me.CourseAbbriviation + "100" + i.ToString + ".ENCRYPTED", FileAttributes.Normal)
                    End If
                End If
            Loop

            ' MaxNumSingle must not be negative, because the loop stops only when i equals 0. With
            ' MaxNumSingle = 3 and abbreviation "XY", the files copied are XY2E01, XY1E01 and
            ' XY0E01, each with ".ENCRYPTED". A value of 0 copies nothing.
            i = MaxNumSingle
            Do Until i = 0
                i = i - 1
                If Not File.Exists(FinalData + "\" + Me.CourseAbbriviation + i.ToString + "E01.ENCRYPTED") Then
                    If File.Exists(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + i.ToString + "E01.ENCRYPTED") Then
                        File.Copy(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + i.ToString + "E01.ENCRYPTED", FinalData + "\" + Me.CourseAbbriviation + i.ToString + "E01.ENCRYPTED")
                        File.SetAttributes(FinalData + "\" + Me.CourseAbbriviation + i.ToString + "E01.ENCRYPTED", FileAttributes.Normal)
                    End If
                End If
            Loop

            ' Same countdown as the E01 loop, here for the M01 files numbered MaxNumSingle-1 down
            ' to 0.
            i = MaxNumSingle
            Do Until i = 0
                i = i - 1
                If Not File.Exists(FinalData + "\" + Me.CourseAbbriviation + i.ToString + "M01.ENCRYPTED") Then
                    If File.Exists(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + i.ToString + "M01.ENCRYPTED") Then
                        File.Copy(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + i.ToString + "M01.ENCRYPTED", FinalData + "\" + Me.CourseAbbriviation + i.ToString + "M01.ENCRYPTED")
                        File.SetAttributes(FinalData + "\" + Me.CourseAbbriviation + i.ToString + "M01.ENCRYPTED", FileAttributes.Normal)
                    End If
                End If
            Loop

            ' Same countdown again for the S01 files. These are the last files copied, and they
            ' follow the same missing-only rule.
            i = MaxNumSingle
            Do Until i = 0
                i = i - 1
                If Not File.Exists(FinalData + "\" + Me.CourseAbbriviation + i.ToString + "S01.ENCRYPTED") Then
                    If File.Exists(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + i.ToString + "S01.ENCRYPTED") Then
                        File.Copy(BRASAROPublishingAppData + "\Support\Data\" + Me.CourseAbbriviation + i.ToString + "S01.ENCRYPTED", FinalData + "\" + Me.CourseAbbriviation + i.ToString + "S01.ENCRYPTED")
                        File.SetAttributes(FinalData + "\" + Me.CourseAbbriviation + i.ToString + "S01.ENCRYPTED", FileAttributes.Normal)
                    End If
                End If
            Loop

        End If
    End Sub

End Class
