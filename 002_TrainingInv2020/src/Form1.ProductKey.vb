Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Security
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Net.WebRequestMethods
Imports System.Net.Mail


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings the playback panel forward, then sets speed and volume from where the slider buttons
    ''' sit horizontally and starts playback. The play button then shows the pause image, and its
    ''' Tag of "Pause" records that state. TotalMovieTime is read from the media that is now loaded.
    ''' MovieTimer is started only after that, so each of its ticks can use the total length.
    ''' </summary>
    Private Sub PlayMovie()

        FocusScreenPanel()
        ShowScreen()
        Player1.settings.rate = GetTheSpeed(SpeedButton.Left)
        Player1.settings.volume = GetTheVolume(VolumeButton.Left)
        Player1.Ctlcontrols.play()
        PlayButton.Image = My.Resources.PauseUp
        PlayButton.Tag = "Pause"
        TotalMovieTime = Player1.currentMedia.duration
        MovieTimer.Enabled = True
        HideLines()

    End Sub

    ''' <summary>
    ''' Shows the lesson name chosen in MasterComboBox. A name of 17 characters or fewer goes into
    ''' LessonNameText1 alone. A longer name is split at a word boundary between two labels.
    ''' </summary>
    Private Sub PlayingNow()

        Dim TheLessonName As String
        TheLessonName = MasterComboBox.Text
        Dim ALineLen As Integer
        ALineLen = 0
        If TheLessonName.Length > 17 Then
            ' The name is cut to its first 18 characters, then cut again at the last space in that
            ' piece, so line one ends on a whole word. For "Introduction to Advanced Topics", the
            ' first 18 characters are "Introduction to Ad" and the last space is at index 15. Line
            ' one becomes "Introduction to" and line two becomes "Advanced Topics". The split
            ' needs a space somewhere in the first 18 characters.
            TheLessonName = TheLessonName.Remove(18, TheLessonName.Length - 18)
            ALineLen = TheLessonName.LastIndexOf(" ")
            TheLessonName = TheLessonName.Remove(ALineLen, TheLessonName.Length - ALineLen)
            LessonNameText1.Text = TheLessonName
            TheLessonName = MasterComboBox.Text
            ' Line two is taken from the full name again, not from the cut copy, so it holds
            ' everything after the chosen space, however long that is.
            LessonNameText2.Text = TheLessonName.Remove(0, ALineLen + 1)
            LessonNameText1.Visible = True
            LessonNameText2.Visible = True
        Else
            LessonNameText1.Text = TheLessonName
            LessonNameText1.Visible = True
        End If
        HideLines()

    End Sub

    ''' <summary>
    ''' Returns True only when the size on record for a lesson's encrypted file equals that file's
    ''' length on disk. The size on record is found by position: the index of the file name in
    ''' EncComboBox is used to select the same index in FileSizeComboBox. Both lists must therefore
    ''' stay in the same order, as UpdateFiles loads them.
    ''' </summary>
    Private Function FileSizeOK(ByVal TheEncryptedFile As String) As Boolean

        Dim TheFileSizeIsOK As Boolean = False
        Dim TheFileSizeStored As Double = 0
        ' If the name is not in EncComboBox, IndexOf gives -1 and the selection is cleared. The
        ' text is then empty and the stored size stays 0.
        FileSizeComboBox.SelectedIndex = EncComboBox.Items.IndexOf(TheEncryptedFile)
        If FileSizeComboBox.Text <> "" Then TheFileSizeStored = FileSizeComboBox.Text
        Dim TheFileSizeEncrypted As String
        TheFileSizeEncrypted = GetFileSize(CommonAppPath + "\Support\Data\" + TheEncryptedFile + ".ENCRYPTED")
        If TheFileSizeEncrypted <> "" Then
            ' Compares a Double with a String by implicit numeric conversion. A missing file skips
            ' the test because GetFileSize returns an empty string, so the result stays False.
            If TheFileSizeStored = TheFileSizeEncrypted Then TheFileSizeIsOK = True
        End If

        Return TheFileSizeIsOK

    End Function

    ''' <summary>
    ''' Returns the file's length in bytes as decimal text, or an empty string when the file does
    ''' not exist. This lets callers tell a missing file ("") apart from an empty one ("0").
    ''' </summary>
    Private Function GetFileSize(ByVal TheFilePath As String) As String

        Dim TheFileSize As String
        TheFileSize = ""
        If System.IO.File.Exists(TheFilePath) Then
            Dim fInfo As New System.IO.FileInfo(TheFilePath)
            TheFileSize = fInfo.Length
        End If
        Return TheFileSize

    End Function

    ''' <summary>
    ''' Builds a code from the current time and date. Each TimeString and DateString field is turned
    ''' into a number: hour times 3 plus 12, minute plus 21, second plus 30, month times 6 plus 5,
    ''' day times 2 plus 17, and year times 2 minus 5. These numbers are joined as digits,
    ''' multiplied by 17, and four letters are added at the end.
    ''' </summary>
    Private Function GenerateCode() As String

        Dim TheCheckCode As String
        TheCheckCode = ""
        Dim CodeC As String
        CodeC = "G"
        Dim CodeD As String
        CodeD = "K"
        Dim CodeE As String
        CodeE = "W"
        Dim CodeF As String
        CodeF = "L"
        Dim Tempstring As String
        Tempstring = TimeString
        ' TimeString is "HH:mm:ss", so the first two characters are the hour.
        Tempstring = Tempstring.Remove(2)
        ' A zero hour is counted as 1 and marked by changing CodeC from G to Y. Without the
        ' letter, hours 00 and 01 would give the same digits.
        If Tempstring = "00" Then
            CodeC = "Y"
            Tempstring = "01"
        End If
        Dim TheC As Integer
        TheC = CDbl(Tempstring) * 3 + 12
        Dim Tempstring2 As String
        Tempstring2 = TimeString
        ' Dropping the first three characters and keeping two gives the minutes. A zero minute is
        ' counted as 5 and marked by H in place of K.
        Tempstring2 = Tempstring2.Remove(0, 3)
        Tempstring2 = Tempstring2.Remove(2)
        If Tempstring2 = "00" Then
            CodeD = "H"
            Tempstring2 = "05"
        End If
        Dim TheD As Integer
        TheD = CDbl(Tempstring2) + 21
        Dim Tempstring3 As String
        Tempstring3 = TimeString
        ' The last two characters are the seconds. A zero second is counted as 7 and marked by X
        ' in place of W.
        Tempstring3 = Tempstring3.Remove(0, 6)
        If Tempstring3 = "00" Then
            CodeE = "X"
            Tempstring3 = "07"
        End If
        Dim TheE As Integer
        TheE = CDbl(Tempstring3) + 30
        Dim TheF As Integer
        ' DateString is "MM-dd-yyyy". Its first two characters are the month, characters 3 and 4
        ' are the day, and everything from index 6 on is the year.
        TheF = CDbl(DateString.Remove(2)) * 6 + 5
        Dim TheG As Integer
        TheG = CDbl(DateString.Remove(0, 3).Remove(2)) * 2 + 17
        Dim TheH As Integer
        TheH = CDbl(DateString.Remove(0, 8)) * 2 - 5
        ' Every part before the year always has two digits, and the year part has at least four.
        ' For 14:30:45 on 03-15-2020 the parts are 54, 51, 75, 23, 47 and 4035. Joined, they give
        ' 54517523474035; times 17 that is 926797899058595, and with no zero fields the letters
        ' "LGKW" follow.
        TheCheckCode = TheC.ToString + TheD.ToString + TheE.ToString + TheF.ToString + TheG.ToString + TheH.ToString
        TheCheckCode = CDbl(TheCheckCode) * 17
        TheCheckCode = TheCheckCode + CodeF + CodeC + CodeD + CodeE
        GenerateCode = TheCheckCode

    End Function

    ''' <summary>
    ''' Returns 0 on every call without reading any key or state.
    ''' </summary>
    Private Function TestProductKey() As Integer

        Dim TheOKStatus As Integer = 0
        Return (TheOKStatus)

    End Function

    ''' <summary>
    ''' Makes the web, registration and registration-options panels visible. It does not hide any
    ''' other panel.
    ''' </summary>
    Private Sub ShowRegistrationPanel()

        WebPanel.Visible = True
        RegistrationPanel.Visible = True
        RegistrationOptionsPanel.Visible = True

    End Sub

    ''' <summary>
    ''' Checks the product key typed into the four ProdKeyComboBox parts. It returns True only if
    ''' the key has 24 characters, names a known course, and passes every pair-wise arithmetic test.
    ''' In every failing case except a wrong-length key in trial mode, the invalid-key label is
    ''' shown.
    ''' </summary>
    Private Function ProdKeyOK() As Boolean

        Dim TheKeyIsOK As Boolean = False
        ' If the E-suffixed boxes hold a six-character first part and the main first box is empty,
        ' all four parts are copied into the main boxes. The check below then reads them from
        ' there.
        If (ProdKeyComboBox1E.Text.Length = 6) And (ProdKeyComboBox1.Text = "") Then
            ProdKeyComboBox1.Text = ProdKeyComboBox1E.Text
            ProdKeyComboBox2.Text = ProdKeyComboBox2E.Text
            ProdKeyComboBox3.Text = ProdKeyComboBox3E.Text
            ProdKeyComboBox4.Text = ProdKeyComboBox4E.Text
        End If
        Dim PotCourseCode As String = ""
        Dim Part1 As String = ProdKeyComboBox1.Text
        Dim Part2 As String = ProdKeyComboBox2.Text
        Dim Part3 As String = ProdKeyComboBox3.Text
        Dim Part4 As String = ProdKeyComboBox4.Text
        Dim TheKey As String = Part1 + Part2 + Part3 + Part4
        ' The joined key is placed in TheProductKey before CheckProductKeyLockout may run (only
        ' when WorkOnline is True) and is read back afterwards. The value that gets checked is
        ' whatever TheProductKey holds after that call.
        TheProductKey = TheKey
        If WorkOnline = True Then CheckProductKeyLockout()
        TheKey = TheProductKey
        Dim TheProdKey1 As String = ""
        Dim TheProdKey2 As String = ""
        Dim TheProdKey3 As String = ""
        Dim TheProdKey4 As String = ""
        Dim TheProdKey5 As String = ""
        Dim TheProdKey6 As String = ""
        Dim TheProdKey7 As String = ""
        Dim TheProdKey8 As String = ""
        Dim TheProdKey9 As String = ""
        Dim TheProdKey10 As String = ""
        Dim TheProdKey11 As String = ""
        Dim TheProdKey12 As String = ""
        Dim ProdKey1 As String = ""
        Dim ProdKey2 As String = ""
        Dim ProdKey3 As String = ""
        Dim ProdKey4 As String = ""
        Dim ProdKey5 As String = ""
        Dim ProdKey6 As String = ""
        Dim TestSum3 As String = ""
        Dim TestSum4 As String = ""
        ' The 24 characters are read as twelve two-character pairs, P1 to P12 (TheProdKey1 to
        ' TheProdKey12).
        If TheKey.Length = 24 Then
            TheProdKey1 = TheKey.Remove(2)
            TheProdKey2 = TheKey.Remove(0, 2).Remove(2)
            TheProdKey3 = TheKey.Remove(0, 4).Remove(2)
            TheProdKey4 = TheKey.Remove(0, 6).Remove(2)
            TheProdKey5 = TheKey.Remove(0, 8).Remove(2)
            TheProdKey6 = TheKey.Remove(0, 10).Remove(2)
            TheProdKey7 = TheKey.Remove(0, 12).Remove(2)
            TheProdKey8 = TheKey.Remove(0, 14).Remove(2)
            TheProdKey9 = TheKey.Remove(0, 16).Remove(2)
            TheProdKey10 = TheKey.Remove(0, 18).Remove(2)
            TheProdKey11 = TheKey.Remove(0, 20).Remove(2)
            TheProdKey12 = TheKey.Remove(0, 22)
            ' Derived values are worked out as A = P4, B = P6 - 31, C = P3 - B, D = P7 - B, E = P5
            ' - B and F = 100 - E - D - P10. Every pair used here must be numeric text, or CDbl
            ' raises an exception that is not caught here.
            ProdKey1 = TheProdKey4
            ProdKey2 = CStr(CDbl(TheProdKey6) - 31)
            ProdKey3 = CStr(CDbl(TheProdKey3) - CDbl(ProdKey2))
            ProdKey4 = CStr(CDbl(TheProdKey7) - CDbl(ProdKey2))
            ProdKey5 = CStr(CDbl(TheProdKey5) - CDbl(ProdKey2))
            ProdKey6 = CStr(100 - CDbl(ProdKey5) - CDbl(ProdKey4) - CDbl(TheProdKey10))
            ' The course code comes from P9 - B and P11 - B - 11. Each single-character result
            ' gets a leading zero, giving a four-character code such as "0312". A negative
            ' one-digit result like "-5" already has two characters and is not padded.
            TestSum3 = CStr(CDbl(TheProdKey9) - CDbl(ProdKey2))
            TestSum4 = CStr(CDbl(TheProdKey11) - CDbl(ProdKey2) - 11)
            If TestSum3.Length < 2 Then
                PotCourseCode = TestSum3.Insert(0, "0")
            Else
                PotCourseCode = TestSum3
            End If
            If TestSum4.Length < 2 Then
                PotCourseCode = PotCourseCode + TestSum4.Insert(0, "0")
            Else
                PotCourseCode = PotCourseCode + TestSum4
            End If
            GetPotentialCourseName(PotCourseCode)
            ' After GetPotentialCourseName runs with that code, the key is rejected if
            ' TheCourseName or PotentialCourseName is empty.
            If (TheCourseName = "") Or (PotentialCourseName = "") Then
                ValidKeyLabel.Text = "This is not a valid key!"
                ValidKeyLabel.ForeColor = Color.Red
                ValidKeyLabel.Visible = True
                TheKeyIsOK = False
            Else
                Dim FakeC1 As Double = CDbl(TheProdKey1)
                Dim FakeC2 As Double = CDbl(TheProdKey2)
                Dim FakeC3 As Double = CDbl(TheProdKey3)
                Dim FakeC4 As Double = CDbl(TheProdKey4)
                Dim FakeC5 As Double = CDbl(TheProdKey5)
                Dim FakeC6 As Double = CDbl(TheProdKey6)
                Dim FakeC7 As Double = CDbl(TheProdKey7)
                Dim FakeC8 As Double = CDbl(TheProdKey8)
                Dim FakeC9 As Double = CDbl(TheProdKey9)
                Dim FakeC10 As Double = CDbl(TheProdKey10)
                Dim FakeC11 As Double = CDbl(TheProdKey11)
                Dim FakeC12 As Double = CDbl(TheProdKey12)
                Dim A As Double = CDbl(ProdKey1)
                Dim B As Double = CDbl(ProdKey2)
                Dim C As Double = CDbl(ProdKey3)
                Dim D As Double = CDbl(ProdKey4)
                Dim E As Double = CDbl(ProdKey5)
                Dim F As Double = CDbl(ProdKey6)
                ' The tests on P3, P4, P5, P6, P7 and P10 hold by construction, because C, A, E,
                ' B, D and F were derived from those same pairs. The tests that can actually fail
                ' are those on P1, P2, P8 and P12. P9 and P11 carry only the course code. Because
                ' P12 must be whole, E has to be even for that test to pass.
                If (CDbl(TheProdKey1) = (A + B - 11)) And (CDbl(TheProdKey2) = (100 - B - 2 * F)) And (CDbl(TheProdKey3) = (C + B)) And _
                (CDbl(TheProdKey4) = A) And (CDbl(TheProdKey5) = (E + B)) And (CDbl(TheProdKey6) = (B + 31)) And (CDbl(TheProdKey7) = (D + B)) And _
                (CDbl(TheProdKey8) = (A - 12 + C)) And (CDbl(TheProdKey10) = (100 - E - D - F)) And (CDbl(TheProdKey12) = (100 - (E / 2) - B)) Then
                    ValidKeyLabel.Visible = False
                    TheKeyIsOK = True
                Else
                    ValidKeyLabel.Text = "This is not a valid key!"
                    ValidKeyLabel.ForeColor = Color.Red
                    ValidKeyLabel.Visible = True
                    TheKeyIsOK = False
                End If
            End If
        Else
            ' A key of the wrong length fails in every case. In trial mode (TrialMode = 1) it
            ' fails without showing the invalid-key message.
            If TrialMode = 1 Then
                TheKeyIsOK = False
            Else
                ValidKeyLabel.Text = "This is not a valid key!"
                ValidKeyLabel.ForeColor = Color.Red
                ValidKeyLabel.Visible = True
                TheKeyIsOK = False
            End If
        End If
        Return TheKeyIsOK

    End Function

    ''' <summary>
    ''' Builds a 12-character code from single characters at fixed positions. It takes positions 1,
    ''' 4, 8 and 14 of the install code text, and characters from the four product key parts.
    ''' Several picked digits are swapped for their nine's complement, so 3 becomes "6". The install
    ''' code needs at least 15 characters, and the key parts need the lengths the positions assume.
    ''' Each complemented character must be a digit for the implicit subtraction to work.
    ''' </summary>
    Private Function GetAuthCode() As String

        Dim OrigAuthCode As String = InstallCodeViewComboBox.Text
        Dim Tempstring As String
        Dim AuthCode1 As String
        Tempstring = OrigAuthCode.Remove(0, 1)
        AuthCode1 = Tempstring.Remove(1)
        Dim AuthCode2 As String
        Tempstring = OrigAuthCode.Remove(0, 4)
        AuthCode2 = Tempstring.Remove(1)
        Dim AuthCode3 As String
        Tempstring = OrigAuthCode.Remove(0, 8)
        AuthCode3 = Tempstring.Remove(1)
        Dim AuthCode4 As String
        Tempstring = OrigAuthCode.Remove(0, 14)
        AuthCode4 = Tempstring.Remove(1)
        Dim OrigCode1 As String = ProdKeyComboBox1.Text
        Dim OrigCode2 As String = ProdKeyComboBox2.Text
        Dim OrigCode3 As String = ProdKeyComboBox3.Text
        Dim OrigCode4 As String = ProdKeyComboBox4.Text
        Dim CCode1 As String
        ' From the key, part 1 gives positions 1 and 3 and part 2 gives positions 2 and 4. Part 3
        ' gives position 1 plus everything from position 5 on, and part 4 gives positions 1 and 2.
        Tempstring = OrigCode1.Remove(0, 1)
        CCode1 = Tempstring.Remove(1)
        Dim CCode2 As String
        Tempstring = OrigCode1.Remove(0, 3)
        CCode2 = Tempstring.Remove(1)
        Dim CCode3 As String
        Tempstring = OrigCode2.Remove(0, 2)
        CCode3 = Tempstring.Remove(1)
        Dim CCode4 As String
        Tempstring = OrigCode2.Remove(0, 4)
        CCode4 = Tempstring.Remove(1)
        Dim CCode5 As String
        Tempstring = OrigCode3.Remove(0, 1)
        CCode5 = Tempstring.Remove(1)
        Dim CCode6 As String
        ' CCode6 is the rest of part 3 from index 5, not a single character. It is one digit only
        ' when that part has six characters.
        Tempstring = OrigCode3.Remove(0, 5)
        CCode6 = Tempstring
        Dim CCode7 As String
        Tempstring = OrigCode4.Remove(0, 1)
        CCode7 = Tempstring.Remove(1)
        Dim CCode8 As String
        Tempstring = OrigCode4.Remove(0, 2)
        CCode8 = Tempstring.Remove(1)
        ' The output order mixes the two sources: key, install, key, key, install, install, key,
        ' key, key, install, key, key.
        Dim Char1 As String = CStr(9 - CCode1)
        Dim Char2 As String = CStr(9 - AuthCode4)
        Dim Char3 As String = CCode8
        Dim Char4 As String = CStr(9 - CCode6)
        Dim Char5 As String = AuthCode2
        Dim Char6 As String = CStr(9 - AuthCode3)
        Dim Char7 As String = CCode2
        Dim Char8 As String = CStr(9 - CCode5)
        Dim Char9 As String = CStr(9 - CCode3)
        Dim Char10 As String = AuthCode1
        Dim Char11 As String = CStr(9 - CCode4)
        Dim Char12 As String = CCode7
        GetAuthCode = Char1 + Char2 + Char3 + Char4 + Char5 + Char6 + Char7 + Char8 + Char9 + Char10 + Char11 + Char12
        Return (GetAuthCode)

    End Function

    ''' <summary>
    ''' Maps TheCourseName to its key code. It checks the six bundle names first, then the fifteen
    ''' single-course names, and the first match wins. A single-course match also sets the shared
    ''' SingleCourseCode field. A bundle match leaves that field unchanged.
    ''' </summary>
    Private Function GetCourseKeyCode() As String

        Dim TheCode As String = ""
        If TheCourseName = BundleName1 Then
            TheCode = Bundle1
        ElseIf TheCourseName = BundleName2 Then
            TheCode = Bundle2
        ElseIf TheCourseName = BundleName3 Then
            TheCode = Bundle3
        ElseIf TheCourseName = BundleName4 Then
            TheCode = Bundle4
        ElseIf TheCourseName = BundleName5 Then
            TheCode = Bundle5
        ElseIf TheCourseName = BundleName6 Then
            TheCode = Bundle6
        ElseIf TheCourseName = SingleCourseName1 Then
            TheCode = SingleCourseCode1 : SingleCourseCode = SingleCourseCode1
        ElseIf TheCourseName = SingleCourseName2 Then
            TheCode = SingleCourseCode2 : SingleCourseCode = SingleCourseCode2
        ElseIf TheCourseName = SingleCourseName3 Then
            TheCode = SingleCourseCode3 : SingleCourseCode = SingleCourseCode3
        ElseIf TheCourseName = SingleCourseName4 Then
            TheCode = SingleCourseCode4 : SingleCourseCode = SingleCourseCode4
        ElseIf TheCourseName = SingleCourseName5 Then
            TheCode = SingleCourseCode5 : SingleCourseCode = SingleCourseCode5
        ElseIf TheCourseName = SingleCourseName6 Then
            TheCode = SingleCourseCode6 : SingleCourseCode = SingleCourseCode6
        ElseIf TheCourseName = SingleCourseName7 Then
            TheCode = SingleCourseCode7 : SingleCourseCode = SingleCourseCode7
        ElseIf TheCourseName = SingleCourseName8 Then
            TheCode = SingleCourseCode8 : SingleCourseCode = SingleCourseCode8
        ElseIf TheCourseName = SingleCourseName9 Then
            TheCode = SingleCourseCode9 : SingleCourseCode = SingleCourseCode9
        ElseIf TheCourseName = SingleCourseName10 Then
            TheCode = SingleCourseCode10 : SingleCourseCode = SingleCourseCode10
        ElseIf TheCourseName = SingleCourseName11 Then
            TheCode = SingleCourseCode11 : SingleCourseCode = SingleCourseCode11
        ElseIf TheCourseName = SingleCourseName12 Then
            TheCode = SingleCourseCode12 : SingleCourseCode = SingleCourseCode12
        ElseIf TheCourseName = SingleCourseName13 Then
            TheCode = SingleCourseCode13 : SingleCourseCode = SingleCourseCode13
        ElseIf TheCourseName = SingleCourseName14 Then
            TheCode = SingleCourseCode14 : SingleCourseCode = SingleCourseCode14
        ElseIf TheCourseName = SingleCourseName15 Then
            TheCode = SingleCourseCode15 : SingleCourseCode = SingleCourseCode15
        Else
            ' When nothing matches, this does more than return a fallback. It also renames the
            ' shared TheCourseName to "Trial Version" and returns the fixed trial code.
            TheCourseName = "Trial Version" : TheCode = "Mn7hBgt6Yhg56GFr4"
        End If
        Return (TheCode)

    End Function

    ''' <summary>
    ''' Rebuilds the combined lesson list from every enabled course, keeps the current lesson's
    ''' position, saves the merged lists, and reloads the lesson boxes. When the previous course was
    ''' the trial, the history list is saved to HISTORYAC.txt first.
    ''' </summary>
    Private Sub UpdateFiles()
        If OldCourseName = "Trial Version" Then SaveComboBox(HistoryComboBox, AppPath + "\Support\Control\HISTORYAC.txt")
        ' The current lesson text is saved before the lists are cleared, so its new index can be
        ' found after the rebuild.
        Dim TheCurrentLesson As String = MasterComboBox.Text
        MasterComboBox.Items.Clear()
        FileSizeComboBox.Items.Clear()
        EncComboBox.Items.Clear()
        ' For each course whose OKStatus is True and whose M01 file exists, the M, S and E files
        ' are added to MasterComboBox, FileSizeComboBox and EncComboBox together. This keeps the
        ' three lists in step for FileSizeOK. Only the M file's existence is checked. Courses 10
        ' to 15 use the letters A to F in place of a number in the file name.
        If (Course1_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "1M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "1M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "1S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "1E01.ENCRYPTED")
        If (Course2_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "2M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "2M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "2S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "2E01.ENCRYPTED")
        If (Course3_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "3M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "3M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "3S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "3E01.ENCRYPTED")
        If (Course4_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "4M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "4M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "4S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "4E01.ENCRYPTED")
        If (Course5_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "5M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "5M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "5S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "5E01.ENCRYPTED")
        If (Course6_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "6M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "6M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "6S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "6E01.ENCRYPTED")
        If (Course7_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "7M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "7M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "7S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "7E01.ENCRYPTED")
        If (Course8_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "8M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "8M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "8S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "8E01.ENCRYPTED")
        If (Course9_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "9M01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "9M01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "9S01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "9E01.ENCRYPTED")
        If (Course10_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "AM01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "AM01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "AS01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "AE01.ENCRYPTED")
        If (Course11_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "BM01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "BM01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "BS01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "BE01.ENCRYPTED")
        If (Course12_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "CM01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "CM01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "CS01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "CE01.ENCRYPTED")
        If (Course13_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "DM01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "DM01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "DS01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "DE01.ENCRYPTED")
        If (Course14_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "EM01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "EM01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "ES01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "EE01.ENCRYPTED")
        If (Course15_OKStatus = True) AndAlso (System.IO.File.Exists(CommonAppPath + "\Support\Data\" + CourseAbbriviation + "FM01.ENCRYPTED")) Then LoadComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "FM01.ENCRYPTED") : LoadComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "FS01.ENCRYPTED") : LoadComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "FE01.ENCRYPTED")
        Dim TheLessonCount As Integer
        TheLessonCount = MasterComboBox.Items.Count
        TheLessonCount = FileSizeComboBox.Items.Count
        TheLessonCount = EncComboBox.Items.Count
        ' This index is -1 if the remembered lesson is no longer in the rebuilt list. That value
        ' is saved as-is to MasterIndex.txt.
        TheMasterIndex = MasterComboBox.Items.IndexOf(TheCurrentLesson)
        MasterIndexComboBox.Items.Clear()
        MasterIndexComboBox.Items.Add(TheMasterIndex)
        SaveComboBox(MasterIndexComboBox, AppPath + "\Support\Control\MasterIndex.txt")
        ' The merged lists are written to the MM01, MS01 and ME01 files, so that
        ' LoadLessonComboBoxes can read them back after every box is cleared.
        SaveComboBox(MasterComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "MM01.ENCRYPTED")
        SaveComboBox(FileSizeComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "MS01.ENCRYPTED")
        SaveComboBox(EncComboBox, CommonAppPath + "\Support\Data\" + CourseAbbriviation + "ME01.ENCRYPTED")
        ClearAllComboBoxes()
        LoadLessonComboBoxes()
    End Sub


End Class
