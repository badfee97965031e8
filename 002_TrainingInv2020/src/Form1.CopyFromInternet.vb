' Downloads encrypted course files, merges per-course lists into combined master files, checks
' per-course registration keys and records finished lessons. CopyFromInternet and GenerateMasters
' build file names the same way: CourseAbbriviation, then one course character (1–9, then A–F for
' courses 10–15), then S, M or E, then "01.ENCRYPTED". GenerateMasters reads those files from
' CommonAppPath\Support\Data into LoadingComboBox and writes each S, M and E group back out as an
' MS01, MM01 or ME01 file. Course1OK to Course15OK set TrialMode to 00 on a match, and
' MoveToHistoryComboBox reads TrialMode to choose between full and trial control files. All of
' this works through form-level state: the CourseN_OKStatus flags, WorkOnline, TrialMode, the path
' fields and the combo boxes.
Imports System.IO
Imports System.IO.Directory
Imports System.IO.File
Imports System.Type
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports WMPLib
Imports System.IO.FileStream

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requests up to 46 files: one general TS01 file, plus three files (S, M and E) for each of
    ''' the 15 courses whose status flag is set. For example, if CourseAbbriviation is "AB" and only
    ''' Course11_OKStatus is True while online, it requests ABTS01, ABBS01, ABBM01 and ABBE01, each
    ''' with the ".ENCRYPTED" extension. The blocks run in course order and do not depend on each
    ''' other, so one course being disabled does not stop later courses.
    ''' </summary>
    Private Sub CopyFromInternet()
        ' WorkOnline is not checked here, so this TS01 request is made even when every course
        ' block below is skipped.
        DownloadFile(CourseAbbriviation & "TS01.ENCRYPTED")
        ' Every block checks WorkOnline as well as its course flag, so with WorkOnline False only
        ' the TS01 request above is made. VB's And evaluates both operands, but both are plain
        ' Boolean fields, so that has no side effect.
        If Course1_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "1S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "1M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "1E01.ENCRYPTED")
        End If
        If Course2_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "2S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "2M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "2E01.ENCRYPTED")
        End If
        If Course3_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "3S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "3M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "3E01.ENCRYPTED")
        End If
        If Course4_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "4S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "4M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "4E01.ENCRYPTED")
        End If
        If Course5_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "5S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "5M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "5E01.ENCRYPTED")
        End If
        If Course6_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "6S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "6M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "6E01.ENCRYPTED")
        End If
        If Course7_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "7S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "7M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "7E01.ENCRYPTED")
        End If
        If Course8_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "8S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "8M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "8E01.ENCRYPTED")
        End If
        If Course9_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "9S01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "9M01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "9E01.ENCRYPTED")
        End If
        If Course10_OKStatus = True And WorkOnline = True Then
            ' From course 10 on, the course character is a letter (A for 10 up to F for 15). This
            ' keeps the name the same length as for courses 1–9, so every course file name has
            ' exactly one character between the abbreviation and the S/M/E letter.
            DownloadFile(CourseAbbriviation & "AS01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "AM01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "AE01.ENCRYPTED")
        End If
        If Course11_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "BS01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "BM01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "BE01.ENCRYPTED")
        End If
        If Course12_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "CS01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "CM01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "CE01.ENCRYPTED")
        End If
        If Course13_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "DS01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "DM01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "DE01.ENCRYPTED")
        End If
        If Course14_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "ES01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "EM01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "EE01.ENCRYPTED")
        End If
        If Course15_OKStatus = True And WorkOnline = True Then
            DownloadFile(CourseAbbriviation & "FS01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "FM01.ENCRYPTED")
            DownloadFile(CourseAbbriviation & "FE01.ENCRYPTED")
        End If
    End Sub

    ''' <summary>
    ''' Moves a file from CommonAppPath\Support\Data into CommonAppPath\Support\Control, keeping the
    ''' same file name. If the source file does not exist, the method does nothing and raises no
    ''' error. Any I/O failure during the copy or delete, such as a locked file or a missing Control
    ''' folder, is not caught and passes to the caller.
    ''' </summary>
    Private Sub MoveToControl(TheMoveFile As String)
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & TheMoveFile) = True Then
            ' Resetting the attributes to Normal clears a read-only flag on the source. Without
            ' this, File.Delete below would throw on a read-only file after the copy had already
            ' been made.
            System.IO.File.SetAttributes(CommonAppPath & "\Support\Data\" & TheMoveFile, System.IO.FileAttributes.Normal)
            ' The overwrite argument True replaces any file of the same name already in Control.
            ' The delete comes only after a successful copy, so a failed copy leaves the original
            ' in Data.
            System.IO.File.Copy(CommonAppPath & "\Support\Data\" & TheMoveFile, CommonAppPath & "\Support\Control\" & TheMoveFile, True)
            System.IO.File.Delete(CommonAppPath & "\Support\Data\" & TheMoveFile)
        End If
    End Sub

    ''' <summary>
    ''' Builds three master files, one for each of the S, M and E groups. Each pass runs the same
    ''' way: clear LoadingComboBox, then for courses 1 to 15 in order, load the course's file when
    ''' it exists in Data and that course's status flag is True. Whatever LoadComboBox leaves in the
    ''' box after all fifteen checks is saved to the group's master file, but only when the box
    ''' holds more than seven items. LoadingComboBox works as a scratch buffer here, so its contents
    ''' before the call are lost.
    ''' </summary>
    Private Sub GenerateMasters()
        ' Clearing first keeps items from an earlier use of the box out of the S master.
        LoadingComboBox.Items.Clear()
        ' Both conditions must hold. A missing file or a disabled course is skipped silently, with
        ' no message, so the master is built only from what is present and enabled.
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "1S01.ENCRYPTED") = True And Course1_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "1S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "2S01.ENCRYPTED") = True And Course2_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "2S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "3S01.ENCRYPTED") = True And Course3_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "3S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "4S01.ENCRYPTED") = True And Course4_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "4S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "5S01.ENCRYPTED") = True And Course5_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "5S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "6S01.ENCRYPTED") = True And Course6_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "6S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "7S01.ENCRYPTED") = True And Course7_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "7S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "8S01.ENCRYPTED") = True And Course8_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "8S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "9S01.ENCRYPTED") = True And Course9_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "9S01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "AS01.ENCRYPTED") = True And Course10_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "AS01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "BS01.ENCRYPTED") = True And Course11_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "BS01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "CS01.ENCRYPTED") = True And Course12_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "CS01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "DS01.ENCRYPTED") = True And Course13_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "DS01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "ES01.ENCRYPTED") = True And Course14_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "ES01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "FS01.ENCRYPTED") = True And Course15_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "FS01.ENCRYPTED")
        End If
        ' The count is checked after all fifteen courses, so the threshold applies to the combined
        ' total. For example, 8 items from any mix of courses causes a save, while 7 or fewer skip
        ' it. When the save is skipped, any MS01 file already in Data is left unchanged rather
        ' than emptied.
        If LoadingComboBox.Items.Count > 7 Then
            Call SaveComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "MS01.ENCRYPTED")
        End If
        ' The box must be empty before the M pass, or the S items would be carried into the MM01
        ' master.
        LoadingComboBox.Items.Clear()
        LoadingComboBox.Items.Clear()


        ' Second pass: same course order and same checks as the S pass, but reading the M files.
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "1M01.ENCRYPTED") = True And Course1_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "1M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "2M01.ENCRYPTED") = True And Course2_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "2M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "3M01.ENCRYPTED") = True And Course3_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "3M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "4M01.ENCRYPTED") = True And Course4_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "4M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "5M01.ENCRYPTED") = True And Course5_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "5M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "6M01.ENCRYPTED") = True And Course6_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "6M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "7M01.ENCRYPTED") = True And Course7_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "7M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "8M01.ENCRYPTED") = True And Course8_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "8M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "9M01.ENCRYPTED") = True And Course9_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "9M01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "AM01.ENCRYPTED") = True And Course10_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "AM01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "BM01.ENCRYPTED") = True And Course11_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "BM01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "CM01.ENCRYPTED") = True And Course12_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "CM01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "DM01.ENCRYPTED") = True And Course13_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "DM01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "EM01.ENCRYPTED") = True And Course14_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "EM01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "FM01.ENCRYPTED") = True And Course15_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "FM01.ENCRYPTED")
        End If
        ' Same more-than-seven rule as the S master. With seven or fewer M items, any existing
        ' MM01 file is left untouched.
        If LoadingComboBox.Items.Count > 7 Then
            Call SaveComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "MM01.ENCRYPTED")
        End If

        LoadingComboBox.Items.Clear()
        LoadingComboBox.Items.Clear()

        ' Third pass, over the E files, feeding the ME01 master.
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "1E01.ENCRYPTED") = True And Course1_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "1E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "2E01.ENCRYPTED") = True And Course2_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "2E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "3E01.ENCRYPTED") = True And Course3_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "3E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "4E01.ENCRYPTED") = True And Course4_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "4E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "5E01.ENCRYPTED") = True And Course5_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "5E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "6E01.ENCRYPTED") = True And Course6_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "6E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "7E01.ENCRYPTED") = True And Course7_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "7E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "8E01.ENCRYPTED") = True And Course8_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "8E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "9E01.ENCRYPTED") = True And Course9_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "9E01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "AE01.ENCRYPTED") = True And Course10_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "AE01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "BE01.ENCRYPTED") = True And Course11_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "BE01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "CE01.ENCRYPTED") = True And Course12_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "CE01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "DE01.ENCRYPTED") = True And Course13_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "DE01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "EE01.ENCRYPTED") = True And Course14_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "EE01.ENCRYPTED")
        End If
        If System.IO.File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "FE01.ENCRYPTED") = True And Course15_OKStatus = True Then
            LoadComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "FE01.ENCRYPTED")
        End If
        ' The E group uses the same threshold, so a small set of E files leaves ME01 as it was.
        If LoadingComboBox.Items.Count > 7 Then
            Call SaveComboBox(LoadingComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "ME01.ENCRYPTED")
        End If
        ' Leaves the scratch box empty, so the loaded E items are not shown or reused afterwards.
        LoadingComboBox.Items.Clear()

    End Sub

    ''' <summary>
    ''' Returns True only when TheRegistrationKey1 equals SingleCourseCode1 and that code is also an
    ''' item in CourseKeyCodeComboBox. Otherwise it returns False, because the result starts at
    ''' False and only the matching branch changes it. Calling the function has a side effect beyond
    ''' its return value.
    ''' </summary>
    Private Function Course1OK() As Boolean
        Course1OK = False
        If TheRegistrationKey1 = SingleCourseCode1 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode1) = True Then
            Course1OK = True
            ' On a match, TrialMode is set to 0, and nothing here sets it back on a failed check.
            ' So once any course check passes, TrialMode stays 0 for later calls, whatever their
            ' own results.
            TrialMode = 00
        End If
    End Function
    ''' <summary>
    ''' Same rule as Course1OK, applied to key 2, course code 2 and the same combo box.
    ''' </summary>
    Private Function Course2OK() As Boolean
        Course2OK = False
        If TheRegistrationKey2 = SingleCourseCode2 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode2) = True Then
            Course2OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course3OK() As Boolean
        Course3OK = False
        If TheRegistrationKey3 = SingleCourseCode3 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode3) = True Then
            Course3OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course4OK() As Boolean
        Course4OK = False
        If TheRegistrationKey4 = SingleCourseCode4 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode4) = True Then
            Course4OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course5OK() As Boolean
        Course5OK = False
        If TheRegistrationKey5 = SingleCourseCode5 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode5) = True Then
            Course5OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course6OK() As Boolean
        Course6OK = False
        If TheRegistrationKey6 = SingleCourseCode6 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode6) = True Then
            Course6OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course7OK() As Boolean
        Course7OK = False
        If TheRegistrationKey7 = SingleCourseCode7 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode7) = True Then
            Course7OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course8OK() As Boolean
        Course8OK = False
        If TheRegistrationKey8 = SingleCourseCode8 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode8) = True Then
            Course8OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course9OK() As Boolean
        Course9OK = False
        If TheRegistrationKey9 = SingleCourseCode9 And CourseKeyCodeComboBox.Items.Contains(SingleCourseCode9) = True Then
            Course9OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course10OK() As Boolean
        Course10OK = False
        ' From course 10 on, the only test is that the key equals the course code.
        ' CourseKeyCodeComboBox is not consulted, so a match alone returns True and sets TrialMode
        ' to 0.
        If TheRegistrationKey10 = SingleCourseCode10 Then
            Course10OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course11OK() As Boolean
        Course11OK = False
        If TheRegistrationKey11 = SingleCourseCode11 Then
            Course11OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course12OK() As Boolean
        Course12OK = False
        If TheRegistrationKey12 = SingleCourseCode12 Then
            Course12OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course13OK() As Boolean
        Course13OK = False
        If TheRegistrationKey13 = SingleCourseCode13 Then
            Course13OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course14OK() As Boolean
        Course14OK = False
        If TheRegistrationKey14 = SingleCourseCode14 Then
            Course14OK = True
            TrialMode = 00
        End If
    End Function
    Private Function Course15OK() As Boolean
        Course15OK = False
        If TheRegistrationKey15 = SingleCourseCode15 Then
            Course15OK = True
            TrialMode = 00
        End If
    End Function
    ''' <summary>
    ''' Records TheLesson as finished: it adds the lesson to HistoryComboBox and removes it from
    ''' LessonsComboBox, then saves both lists. LLHTMLHistUpdate runs only when the lesson is newly
    ''' added to the history, so calling this method twice with the same lesson updates that history
    ''' only once. The lesson is still removed from LessonsComboBox and both lists are saved on
    ''' every call.
    ''' </summary>
    Private Sub MoveToHistoryComboBox(TheLesson As String)

        ' Setting index 0 makes Text show the first item, so the "No History" check can use Text.
        ' This requires HistoryComboBox to hold at least one item, because SelectedIndex = 0
        ' throws on an empty list. Only the first item is checked for the placeholder.
        HistoryComboBox.SelectedIndex = 0
        If HistoryComboBox.Text = "No History" Then
            HistoryComboBox.Items.Remove("No History")
        End If

        ' Contains compares items by equality, so a lesson already in the history is neither added
        ' a second time nor passed again to LLHTMLHistUpdate.
        If HistoryComboBox.Items.Contains(TheLesson) = False Then
            HistoryComboBox.Items.Add(TheLesson)
            LLHTMLHistUpdate(TheLesson)
        End If
        ' The lesson is removed from the lessons list whether or not it was already in the
        ' history.
        If LessonsComboBox.Items.Contains(TheLesson) = True Then
            LessonsComboBox.Items.Remove(TheLesson)
        End If
        ' 00 is simply the integer 0, the value Course1OK to Course15OK set on a key match. Any
        ' other value selects the trial file pair, so trial and full progress are saved
        ' separately.
        If TrialMode = 00 Then
            ' These files are under AppPath, while lesson data and MoveToControl use
            ' CommonAppPath.
            Call SaveComboBox(LessonsComboBox, AppPath & "\Support\Control\LessonsAC.txt")
            Call SaveComboBox(HistoryComboBox, AppPath & "\Support\Control\HISTORYAC.txt")
        Else
            Call SaveComboBox(LessonsComboBox, AppPath & "\Support\Control\TrialAC.txt")
            Call SaveComboBox(HistoryComboBox, AppPath & "\Support\Control\TrialHistAC.txt")
        End If
    End Sub

End Class
