' Records course license codes in the current user's registry and mirrors them in a text-file
' list. It then sets which registration, purchase and playback controls the form shows.
' SaveBRASARORegKey takes the code from GetCourseKeyCode and expands a bundle code into the
' single-course codes it covers. It writes each code to its own registry value and copies it into
' the TheRegistrationKey fields and CourseKeyCodeComboBox. It then saves that list to disk, runs
' CheckCourseStatus, and marks as "Removed" each stored key no longer in the list. The combo box
' is the shared state: it is reloaded from the data file before codes are added and saved back
' afterwards, so entries from earlier runs carry over.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Devices
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports WMPLib


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns an empty string on every path, because the function result is assigned only once, at
    ''' the start. Callers get its effect through the registry writes, the TheRegistrationKey fields
    ''' and the combo box, not the return value. If the registry key can be neither opened nor
    ''' created, nothing is written, though the combo box is still reloaded from the file.
    ''' </summary>
    Private Function SaveBRASARORegKey() As String
        'Writes the license key into the registry
        SaveBRASARORegKey = ""
        ' Folder of the combo-box list file, built under CommonAppPath; the same path is used for
        ' the load and the later save, so the two must stay in step.
        Dim DataPath As String = CommonAppPath & "\Support" & "\" & "Data" & "\"
        Dim MyRegKeySoftware As Microsoft.Win32.RegistryKey
        Dim CourseCode As String = ""
        ' Opens the per-software, per-release subkey under HKEY_CURRENT_USER with write access
        ' (the True argument); without write access the SetValue calls below would throw.
        MyRegKeySoftware = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\\BRASARO Publishing\\" & CADSoftware & "\\Course Player" & "\\" & CADSoftwareRelease, True)
        If MyRegKeySoftware Is Nothing Then
            ' OpenSubKey returns Nothing when the subkey is absent, so it is created here, and
            ' CreateSubKey returns it writable; if this also yields Nothing, the whole write block
            ' below is skipped.
            MyRegKeySoftware = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\\BRASARO Publishing\\" & CADSoftware & "\\Course Player" & "\\" & CADSoftwareRelease)
        End If
        ' The code is read once so that the "Course" registry value and TheRegistrationKey hold
        ' the same string.
        CourseCode = GetCourseKeyCode()
        TheRegistrationKey = CourseCode
        ' The list is cleared and reloaded from the saved file before any code is added, so the
        ' Contains checks below compare against the persisted list and no duplicate is added; when
        ' the file is missing, the box keeps whatever items it already holds.
        If My.Computer.FileSystem.FileExists(DataPath & "1214442.txt") Then
            Me.CourseKeyCodeComboBox.Items.Clear()
            Me.LoadComboBox(Me.CourseKeyCodeComboBox, DataPath & "1214442.txt")
        End If
        If Not MyRegKeySoftware Is Nothing Then
            ' Written for any code, including one that matches no bundle and no single course.
            MyRegKeySoftware.SetValue("Course", CourseCode)
            ' Each bundle test is a separate If, not ElseIf, so if CourseCode equals several
            ' Bundle fields every matching block runs; the expression parses as (CourseCode =
            ' Bundle1) = True. Bundle1 covers single codes 1 and 2.
            If CourseCode = Bundle1 = True Then
                ' Each single course has one fixed registry value name. The same name is used for
                ' that course in every bundle block, in the single-course chain and in the Removed
                ' pass, so a rename must be made in all of them.
                MyRegKeySoftware.SetValue("bJ7474b5Fg398Juy5", SingleCourseCode1)
                MyRegKeySoftware.SetValue("gdG5GuyR56B29cQl68", SingleCourseCode2)
                TheRegistrationKey1 = SingleCourseCode1
                TheRegistrationKey2 = SingleCourseCode2
                ' Contains skips a code already loaded from the file or added by an earlier block.
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode1) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode1)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode2) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode2)
                End If
            End If
            ' Bundle2 covers single codes 1 to 3. For example, a match here writes three values,
            ' sets TheRegistrationKey1 to 3, and adds up to three combo entries.
            If CourseCode = Bundle2 = True Then
                MyRegKeySoftware.SetValue("bJ7474b5Fg398Juy5", SingleCourseCode1)
                MyRegKeySoftware.SetValue("gdG5GuyR56B29cQl68", SingleCourseCode2)
                MyRegKeySoftware.SetValue("rPle8329vW84kK81Bd", SingleCourseCode3)
                TheRegistrationKey1 = SingleCourseCode1
                TheRegistrationKey2 = SingleCourseCode2
                TheRegistrationKey3 = SingleCourseCode3
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode1) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode1)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode2) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode2)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode3) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode3)
                End If
            End If
            ' Bundle3 covers single codes 1 to 4.
            If CourseCode = Bundle3 = True Then
                MyRegKeySoftware.SetValue("bJ7474b5Fg398Juy5", SingleCourseCode1)
                MyRegKeySoftware.SetValue("gdG5GuyR56B29cQl68", SingleCourseCode2)
                MyRegKeySoftware.SetValue("rPle8329vW84kK81Bd", SingleCourseCode3)
                MyRegKeySoftware.SetValue("B29M3vrUj483kpeeE5", SingleCourseCode4)
                TheRegistrationKey1 = SingleCourseCode1
                TheRegistrationKey2 = SingleCourseCode2
                TheRegistrationKey3 = SingleCourseCode3
                TheRegistrationKey4 = SingleCourseCode4
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode1) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode1)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode2) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode2)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode3) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode3)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode4) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode4)
                End If
            End If
            ' Bundle4 covers single codes 1 to 5.
            If CourseCode = Bundle4 = True Then
                MyRegKeySoftware.SetValue("bJ7474b5Fg398Juy5", SingleCourseCode1)
                MyRegKeySoftware.SetValue("gdG5GuyR56B29cQl68", SingleCourseCode2)
                MyRegKeySoftware.SetValue("rPle8329vW84kK81Bd", SingleCourseCode3)
                MyRegKeySoftware.SetValue("B29M3vrUj483kpeeE5", SingleCourseCode4)
                MyRegKeySoftware.SetValue("Ll3vWW3kwxrb8fzP3", SingleCourseCode5)
                TheRegistrationKey1 = SingleCourseCode1
                TheRegistrationKey2 = SingleCourseCode2
                TheRegistrationKey3 = SingleCourseCode3
                TheRegistrationKey4 = SingleCourseCode4
                TheRegistrationKey5 = SingleCourseCode5
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode1) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode1)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode2) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode2)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode3) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode3)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode4) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode4)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode5) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode5)
                End If
            End If
            ' Bundle5 covers single codes 1 to 7, adding codes 6 and 7 together on top of what
            ' Bundle4 writes.
            If CourseCode = Bundle5 = True Then
                MyRegKeySoftware.SetValue("bJ7474b5Fg398Juy5", SingleCourseCode1)
                MyRegKeySoftware.SetValue("gdG5GuyR56B29cQl68", SingleCourseCode2)
                MyRegKeySoftware.SetValue("rPle8329vW84kK81Bd", SingleCourseCode3)
                MyRegKeySoftware.SetValue("B29M3vrUj483kpeeE5", SingleCourseCode4)
                MyRegKeySoftware.SetValue("Ll3vWW3kwxrb8fzP3", SingleCourseCode5)
                MyRegKeySoftware.SetValue("X2uU3cuI3cdsNNN3", SingleCourseCode6)
                MyRegKeySoftware.SetValue("Bb8kKl5j43iPnw21S", SingleCourseCode7)
                TheRegistrationKey1 = SingleCourseCode1
                TheRegistrationKey2 = SingleCourseCode2
                TheRegistrationKey3 = SingleCourseCode3
                TheRegistrationKey4 = SingleCourseCode4
                TheRegistrationKey5 = SingleCourseCode5
                TheRegistrationKey6 = SingleCourseCode6
                TheRegistrationKey7 = SingleCourseCode7
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode1) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode1)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode2) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode2)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode3) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode3)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode4) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode4)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode5) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode5)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode6) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode6)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode7) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode7)
                End If
            End If
            ' Bundle6 covers single codes 1 to 9. No bundle block reaches codes 10 to 15, which
            ' are set only through the single-course chain below.
            If CourseCode = Bundle6 = True Then
                MyRegKeySoftware.SetValue("bJ7474b5Fg398Juy5", SingleCourseCode1)
                MyRegKeySoftware.SetValue("gdG5GuyR56B29cQl68", SingleCourseCode2)
                MyRegKeySoftware.SetValue("rPle8329vW84kK81Bd", SingleCourseCode3)
                MyRegKeySoftware.SetValue("B29M3vrUj483kpeeE5", SingleCourseCode4)
                MyRegKeySoftware.SetValue("Ll3vWW3kwxrb8fzP3", SingleCourseCode5)
                MyRegKeySoftware.SetValue("X2uU3cuI3cdsNNN3", SingleCourseCode6)
                MyRegKeySoftware.SetValue("Bb8kKl5j43iPnw21S", SingleCourseCode7)
                MyRegKeySoftware.SetValue("mkig7Kdsa9LeP14BX", SingleCourseCode8)
                MyRegKeySoftware.SetValue("Bh6tgf5ffD4n2", SingleCourseCode9)
                TheRegistrationKey1 = SingleCourseCode1
                TheRegistrationKey2 = SingleCourseCode2
                TheRegistrationKey3 = SingleCourseCode3
                TheRegistrationKey4 = SingleCourseCode4
                TheRegistrationKey5 = SingleCourseCode5
                TheRegistrationKey6 = SingleCourseCode6
                TheRegistrationKey7 = SingleCourseCode7
                TheRegistrationKey8 = SingleCourseCode8
                TheRegistrationKey9 = SingleCourseCode9
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode1) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode1)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode2) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode2)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode3) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode3)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode4) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode4)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode5) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode5)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode6) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode6)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode7) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode7)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode8) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode8)
                End If
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode9) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode9)
                End If
            End If
            ' This chain tests the SingleCourseCode field, not the CourseCode just read, and it
            ' runs whatever the bundle blocks did. Because it is ElseIf, only the first matching
            ' SingleCourseCodeN is written. If two of those fields held equal values, the later
            ' one would never be reached. Here SingleCourseCode equals the matched field, so the
            ' value written is the same either way.
            If SingleCourseCode = SingleCourseCode1 = True Then
                MyRegKeySoftware.SetValue("bJ7474b5Fg398Juy5", SingleCourseCode)
                TheRegistrationKey1 = SingleCourseCode1
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode1) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode1)
                End If
            ElseIf SingleCourseCode = SingleCourseCode2 = True Then
                MyRegKeySoftware.SetValue("gdG5GuyR56B29cQl68", SingleCourseCode)
                TheRegistrationKey2 = SingleCourseCode2
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode2) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode2)
                End If
            ElseIf SingleCourseCode = SingleCourseCode3 = True Then
                MyRegKeySoftware.SetValue("rPle8329vW84kK81Bd", SingleCourseCode)
                TheRegistrationKey3 = SingleCourseCode3
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode3) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode3)
                End If
            ElseIf SingleCourseCode = SingleCourseCode4 = True Then
                MyRegKeySoftware.SetValue("B29M3vrUj483kpeeE5", SingleCourseCode)
                TheRegistrationKey4 = SingleCourseCode4
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode4) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode4)
                End If
            ElseIf SingleCourseCode = SingleCourseCode5 = True Then
                MyRegKeySoftware.SetValue("Ll3vWW3kwxrb8fzP3", SingleCourseCode)
                TheRegistrationKey5 = SingleCourseCode5
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode5) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode5)
                End If
            ElseIf SingleCourseCode = SingleCourseCode6 = True Then
                MyRegKeySoftware.SetValue("X2uU3cuI3cdsNNN3", SingleCourseCode)
                TheRegistrationKey6 = SingleCourseCode6
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode6) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode6)
                End If
            ElseIf SingleCourseCode = SingleCourseCode7 = True Then
                MyRegKeySoftware.SetValue("Bb8kKl5j43iPnw21S", SingleCourseCode)
                TheRegistrationKey7 = SingleCourseCode7
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode7) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode7)
                End If
            ElseIf SingleCourseCode = SingleCourseCode8 = True Then
                MyRegKeySoftware.SetValue("mkig7Kdsa9LeP14BX", SingleCourseCode)
                TheRegistrationKey8 = SingleCourseCode8
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode8) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode8)
                End If
            ElseIf SingleCourseCode = SingleCourseCode9 = True Then
                MyRegKeySoftware.SetValue("Bh6tgf5ffD4n2", SingleCourseCode)
                TheRegistrationKey9 = SingleCourseCode9
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode9) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode9)
                End If
            ElseIf SingleCourseCode = SingleCourseCode10 = True Then
                ' Codes 10 to 15 are set only through this chain, since no bundle block writes
                ' them.
                MyRegKeySoftware.SetValue("LpLo9M7BgtrR54", SingleCourseCode)
                TheRegistrationKey10 = SingleCourseCode10
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode10) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode10)
                End If
            ElseIf SingleCourseCode = SingleCourseCode11 = True Then
                MyRegKeySoftware.SetValue("Qw2xDEw3Vgt6nBhg", SingleCourseCode)
                TheRegistrationKey11 = SingleCourseCode11
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode11) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode11)
                End If
            ElseIf SingleCourseCode = SingleCourseCode12 = True Then
                MyRegKeySoftware.SetValue("Xr4Vft6Bskjhy65", SingleCourseCode)
                TheRegistrationKey12 = SingleCourseCode12
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode12) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode12)
                End If
            ElseIf SingleCourseCode = SingleCourseCode13 = True Then
                MyRegKeySoftware.SetValue("cvfdeD321SDFGv9", SingleCourseCode)
                TheRegistrationKey13 = SingleCourseCode13
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode13) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode13)
                End If
            ElseIf SingleCourseCode = SingleCourseCode14 = True Then
                MyRegKeySoftware.SetValue("65432Lp0KLOI9876hj", SingleCourseCode)
                TheRegistrationKey14 = SingleCourseCode14
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode14) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode14)
                End If
            ElseIf SingleCourseCode = SingleCourseCode15 = True Then
                MyRegKeySoftware.SetValue("89NhtgR45667jh1", SingleCourseCode)
                TheRegistrationKey15 = SingleCourseCode15
                If Me.CourseKeyCodeComboBox.Items.Contains(SingleCourseCode15) = False Then
                    Me.CourseKeyCodeComboBox.Items.Add(SingleCourseCode15)
                End If
            End If
            ' Saved after every add above, so the file holds each code added in this call. The
            ' Removed pass below only reads the combo box, so it needs no second save.
            Me.SaveComboBox(CourseKeyCodeComboBox, DataPath & "1214442.txt")
            ' The pass below reads the TheRegistrationKey fields and the combo box as they stand
            ' after CheckCourseStatus returns, so any change that call makes to them decides which
            ' values get marked.
            CheckCourseStatus()
            ' A stored key whose code is no longer in the list has its registry value overwritten
            ' with "Removed" rather than deleted; fields already holding "Removed" or empty are
            ' skipped. For example, if TheRegistrationKey3 holds a code the list lacks, the third
            ' course's value becomes "Removed". If that field is empty, nothing is written. Not
            ' binds looser than =, so each test reads Not (key = "Removed").
            If Not TheRegistrationKey1 = "Removed" And Not TheRegistrationKey1 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey1) = True Then
                    MyRegKeySoftware.SetValue("bJ7474b5Fg398Juy5", "Removed")
                End If
            End If
            If Not TheRegistrationKey2 = "Removed" And Not TheRegistrationKey2 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey2) = True Then
                    MyRegKeySoftware.SetValue("gdG5GuyR56B29cQl68", "Removed")
                End If
            End If
            If Not TheRegistrationKey3 = "Removed" And Not TheRegistrationKey3 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey3) = True Then
                    MyRegKeySoftware.SetValue("rPle8329vW84kK81Bd", "Removed")
                End If
            End If
            If Not TheRegistrationKey4 = "Removed" And Not TheRegistrationKey4 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey4) = True Then
                    MyRegKeySoftware.SetValue("B29M3vrUj483kpeeE5", "Removed")
                End If
            End If
            If Not TheRegistrationKey5 = "Removed" And Not TheRegistrationKey5 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey5) = True Then
                    MyRegKeySoftware.SetValue("Ll3vWW3kwxrb8fzP3", "Removed")
                End If
            End If
            If Not TheRegistrationKey6 = "Removed" And Not TheRegistrationKey6 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey6) = True Then
                    MyRegKeySoftware.SetValue("X2uU3cuI3cdsNNN3", "Removed")
                End If
            End If
            If Not TheRegistrationKey7 = "Removed" And Not TheRegistrationKey7 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey7) = True Then
                    MyRegKeySoftware.SetValue("Bb8kKl5j43iPnw21S", "Removed")
                End If
            End If
            If Not TheRegistrationKey8 = "Removed" And Not TheRegistrationKey8 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey8) = True Then
                    MyRegKeySoftware.SetValue("mkig7Kdsa9LeP14BX", "Removed")
                End If
            End If
            If Not TheRegistrationKey9 = "Removed" And Not TheRegistrationKey9 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey9) = True Then
                    MyRegKeySoftware.SetValue("Bh6tgf5ffD4n2", "Removed")
                End If
            End If
            If Not TheRegistrationKey10 = "Removed" And Not TheRegistrationKey10 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey10) = True Then
                    MyRegKeySoftware.SetValue("LpLo9M7BgtrR54", "Removed")
                End If
            End If
            If Not TheRegistrationKey11 = "Removed" And Not TheRegistrationKey11 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey11) = True Then
                    MyRegKeySoftware.SetValue("Qw2xDEw3Vgt6nBhg", "Removed")
                End If
            End If
            If Not TheRegistrationKey12 = "Removed" And Not TheRegistrationKey12 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey12) = True Then
                    MyRegKeySoftware.SetValue("Xr4Vft6Bskjhy65", "Removed")
                End If
            End If
            If Not TheRegistrationKey13 = "Removed" And Not TheRegistrationKey13 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey13) = True Then
                    MyRegKeySoftware.SetValue("cvfdeD321SDFGv9", "Removed")
                End If
            End If
            If Not TheRegistrationKey14 = "Removed" And Not TheRegistrationKey14 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey14) = True Then
                    MyRegKeySoftware.SetValue("65432Lp0KLOI9876hj", "Removed")
                End If
            End If
            If Not TheRegistrationKey15 = "Removed" And Not TheRegistrationKey15 = "" Then
                If Not CourseKeyCodeComboBox.Items.Contains(TheRegistrationKey15) = True Then
                    MyRegKeySoftware.SetValue("89NhtgR45667jh1", "Removed")
                End If
            End If

            ' Flushes and releases the handle opened or created above; this line is reached only
            ' when that handle was obtained.
            MyRegKeySoftware.Close()

        End If
    End Function
    Private Sub StoreValidRegKeys()

    End Sub
    ''' <summary>
    ''' Hides the now-playing and time labels and disables the navigation, playback, speed, volume
    ''' and slider controls. ActivateControlPanel reverses exactly this list, so a control added to
    ''' one must be added to the other, or it will stay stuck off or on.
    ''' </summary>
    Private Sub DeactivateControlPanel()
        Me.NowPlaying.Visible = False
        Me.CurrentTimeText.Visible = False
        Me.TotalTimeText.Visible = False
        Me.BackButton.Enabled = False
        Me.HistoryButton.Enabled = False
        Me.SearchButton.Enabled = False
        Me.ResetButton.Enabled = False
        Me.SupportButton.Enabled = False
        Me.LessonsButton.Enabled = False
        Me.NextButton.Enabled = False
        Me.MovieSliderBar.Enabled = False
        Me.SpeedButton.Enabled = False
        Me.VolumeButton.Enabled = False
        Me.PlayButton.Enabled = False
        Me.StopButton.Enabled = False
        Me.SpeedBarImage.Enabled = False
        Me.VolumeBarImage.Enabled = False
        Me.MovieSliderButton.Enabled = False
    End Sub
    ''' <summary>
    ''' Mirror of DeactivateControlPanel: shows the same three labels and enables the same controls.
    ''' It checks no course or license state itself, so the caller decides when to use it.
    ''' </summary>
    Private Sub ActivateControlPanel()
        Me.NowPlaying.Visible = True
        Me.CurrentTimeText.Visible = True
        Me.TotalTimeText.Visible = True
        Me.BackButton.Enabled = True
        Me.HistoryButton.Enabled = True
        Me.SearchButton.Enabled = True
        Me.ResetButton.Enabled = True
        Me.SupportButton.Enabled = True
        Me.LessonsButton.Enabled = True
        Me.NextButton.Enabled = True
        Me.MovieSliderBar.Enabled = True
        Me.SpeedButton.Enabled = True
        Me.VolumeButton.Enabled = True
        Me.PlayButton.Enabled = True
        Me.StopButton.Enabled = True
        Me.SpeedBarImage.Enabled = True
        Me.VolumeBarImage.Enabled = True
        Me.MovieSliderButton.Enabled = True
    End Sub
    ''' <summary>
    ''' Hides the purchase and register panels when the loaded course is the bundle chosen for this
    ''' software and release. It builds the expected course title and compares it with
    ''' TheCourseName.
    ''' </summary>
    Private Sub HideUpgradeRegButtons()

        Dim BundleNumber As String = ""
        ' The tests run in order and each match jumps to label 1, so the first match wins. The
        ' software test comes before the release tests, and release "2020" is tested before
        ' "2013"; anything else falls through to "All-In-One Bundle".
        If CADSoftware = "Inventor" = True Then
            BundleNumber = "Ultimate Bundle"
            GoTo 1
        End If
        If CADSoftwareRelease = "2020" = True Then
            BundleNumber = "Productivity Bundle"
            GoTo 1
        End If
        If CADSoftwareRelease = "2013" = True Then
            BundleNumber = "Deluxe Bundle"
            GoTo 1
        End If
        BundleNumber = "All-In-One Bundle"
1:
        ' The title is software, a space, release, colon, space, then the bundle name. For
        ' example, software S that fails the first test, with release "2013", gives "S 2013:
        ' Deluxe Bundle". Any other spacing or wording in TheCourseName fails the match and leaves
        ' both panels as they were.
        If TheCourseName = CADSoftware & " " & CADSoftwareRelease & ": " & BundleNumber = True Then
            Me.PurchaseButtonPanel.Visible = False
            Me.RegisterButtonPanel.Visible = False

        End If

    End Sub
    ''' <summary>
    ''' The purchase, register and upgrade controls are hidden only when TrialMode is 0; in any
    ''' other mode they keep their current visibility. The registration panel and its next and back
    ''' picture boxes are hidden in every mode.
    ''' </summary>
    Private Sub HideRegistration()
        If TrialMode = 0 Then
            Me.PurchaseButtonPanel.Visible = False
            Me.RegisterButtonPanel.Visible = False
            Me.UpgradeNowButtonImage.Visible = False
        End If
        Me.RegistrationPanel.Visible = False
        Me.EmailRegNextButtonPictureBox.Visible = False
        Me.EmailRegBackButtonPictureBox.Visible = False
        Me.AutoRegWebBackButtonPictureBox.Visible = False
        Me.AutoRegNextButtonPictureBox.Visible = False
        Me.AutoRegBackButtonPictureBox.Visible = False
        Me.RegNextButtonPictureBox.Visible = False
    End Sub
    ''' <summary>
    ''' HideScreen and ShowScreen only toggle ScreenPanel; the control panel's enabled state is left
    ''' to ActivateControlPanel and DeactivateControlPanel.
    ''' </summary>
    Private Sub HideScreen()
        Me.ScreenPanel.Visible = False
    End Sub
    Private Sub ShowScreen()
        Me.ScreenPanel.Visible = True
    End Sub
End Class
