' Moves list data between ComboBox items and text files, so each combo box acts as an in-memory
' list that is persisted line by line. LoadComboBox appends every nonblank line of a file as an
' item, and SaveComboBox writes the items back in order, one per line, overwriting the file. The
' load routines fill the lesson, history, master and file-size lists for either the full course or
' the trial, using CourseAbbriviation, AppPath, CommonAppPath and TheMasterIndex. LLHTMLHistUpdate
' bolds a lesson's row in up to fifteen HTML row lists and rewrites their files. Because loading
' appends rather than replaces, ClearAllComboBoxes must run before a reload or the lists fill with
' duplicates.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "List Files"

    ''' <summary>
    ''' Checks each of the fifteen LLHTML combo boxes on its own, in turn, for the plain table row
    ''' of TheLesson. In every box that holds it, the lesson text inside the link is wrapped in bold
    ''' and that box is saved to its matching LLACn.html file. A lesson present in several boxes is
    ''' bolded in each, and boxes without it are not saved.
    ''' </summary>
    Private Sub LLHTMLHistUpdate(ByVal TheLesson As String)
        Dim index As Integer = 0
        Dim IndexB As Integer = 0
        Dim LessonHTMLToSave As String = ""

        ' The match is exact on the whole row string, so a row that is already bolded no longer
        ' matches. Calling this twice for the same lesson changes nothing the second time. If the
        ' row appears more than once, IndexOf finds only the first copy, so only that one is
        ' changed.
        If LLHTMLComboBox1.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox1.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            ' The item is selected and then read back through Text. The string that is edited is
            ' therefore the list entry itself.
            LLHTMLComboBox1.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox1.Text
            ' The offset lands on the first character of the lesson name. The first ";" closes the
            ' first "&nbsp;", and the three remaining "&nbsp;" take 18 characters, so 1 + 18 = 19.
            ' This holds only while the lesson name has no ";", because the name also appears
            ' earlier in the href.
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            ' Example: for lesson "L1" the first ";" is at index 30, so "<b>" goes in at 49, which
            ' is exactly where "L1" starts.
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            ' "</a>" is searched in the string that already has "<b>", so "</b>" lands right after
            ' the lesson name, giving "&nbsp;<b>Name</b></a>&nbsp;</td>".
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            ' Removing the old item and inserting the new one at the same index keeps the row
            ' order. That order is the order in which SaveComboBox writes the rows.
            LLHTMLComboBox1.Items.RemoveAt(index)
            LLHTMLComboBox1.Items.Insert(index, LessonHTMLToSave)
            ' The whole list is rewritten, not just the changed row. SaveComboBox also leaves this
            ' box's selection on its last item.
            SaveComboBox(LLHTMLComboBox1, AppPath & "\Support\Control\HTML\LLAC1.html")
        End If
        ' Same steps as the first box. Each box uses its own index and writes its own numbered
        ' file, LLAC2 through LLAC15 in the blocks that follow.
        If LLHTMLComboBox2.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox2.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox2.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox2.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox2.Items.RemoveAt(index)
            LLHTMLComboBox2.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox2, AppPath & "\Support\Control\HTML\LLAC2.html")
        End If
        If LLHTMLComboBox3.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox3.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox3.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox3.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox3.Items.RemoveAt(index)
            LLHTMLComboBox3.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox3, AppPath & "\Support\Control\HTML\LLAC3.html")
        End If
        If LLHTMLComboBox4.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox4.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox4.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox4.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox4.Items.RemoveAt(index)
            LLHTMLComboBox4.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox4, AppPath & "\Support\Control\HTML\LLAC4.html")
        End If
        If LLHTMLComboBox5.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox5.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox5.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox5.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox5.Items.RemoveAt(index)
            LLHTMLComboBox5.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox5, AppPath & "\Support\Control\HTML\LLAC5.html")
        End If
        If LLHTMLComboBox6.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox6.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox6.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox6.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox6.Items.RemoveAt(index)
            LLHTMLComboBox6.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox6, AppPath & "\Support\Control\HTML\LLAC6.html")
        End If
        If LLHTMLComboBox7.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox7.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox7.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox7.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox7.Items.RemoveAt(index)
            LLHTMLComboBox7.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox7, AppPath & "\Support\Control\HTML\LLAC7.html")
        End If
        If LLHTMLComboBox8.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox8.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox8.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox8.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox8.Items.RemoveAt(index)
            LLHTMLComboBox8.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox8, AppPath & "\Support\Control\HTML\LLAC8.html")
        End If
        If LLHTMLComboBox9.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox9.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox9.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox9.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox9.Items.RemoveAt(index)
            LLHTMLComboBox9.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox9, AppPath & "\Support\Control\HTML\LLAC9.html")
        End If
        If LLHTMLComboBox10.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox10.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox10.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox10.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox10.Items.RemoveAt(index)
            LLHTMLComboBox10.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox10, AppPath & "\Support\Control\HTML\LLAC10.html")
        End If
        If LLHTMLComboBox11.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox11.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox11.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox11.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox11.Items.RemoveAt(index)
            LLHTMLComboBox11.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox11, AppPath & "\Support\Control\HTML\LLAC11.html")
        End If
        If LLHTMLComboBox12.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox12.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox12.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox12.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox12.Items.RemoveAt(index)
            LLHTMLComboBox12.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox12, AppPath & "\Support\Control\HTML\LLAC12.html")
        End If
        If LLHTMLComboBox13.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox13.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox13.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox13.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox13.Items.RemoveAt(index)
            LLHTMLComboBox13.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox13, AppPath & "\Support\Control\HTML\LLAC13.html")
        End If
        If LLHTMLComboBox14.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox14.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox14.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox14.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox14.Items.RemoveAt(index)
            LLHTMLComboBox14.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox14, AppPath & "\Support\Control\HTML\LLAC14.html")
        End If
        If LLHTMLComboBox15.Items.Contains("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>") Then
            index = LLHTMLComboBox15.Items.IndexOf("    <td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & TheLesson & "</a>&nbsp;</td>")
            LLHTMLComboBox15.SelectedIndex = index
            LessonHTMLToSave = LLHTMLComboBox15.Text
            IndexB = LessonHTMLToSave.IndexOf(";") + 19
            Dim LessonHTMLToSaveA As String = LessonHTMLToSave.Insert(IndexB, "<b>")
            IndexB = LessonHTMLToSaveA.IndexOf("</a>")
            LessonHTMLToSave = LessonHTMLToSaveA.Insert(IndexB, "</b>")
            LLHTMLComboBox15.Items.RemoveAt(index)
            LLHTMLComboBox15.Items.Insert(index, LessonHTMLToSave)
            SaveComboBox(LLHTMLComboBox15, AppPath & "\Support\Control\HTML\LLAC15.html")
        End If
    End Sub

    ''' <summary>
    ''' Writes every item of TheComboBox to file, in list order, one item per line. It reads each
    ''' item by selecting it and taking Text, so the box's selection moves through every item. When
    ''' the loop ends, the selection is left on the last item.
    ''' </summary>
    Private Sub SaveComboBox(ByVal TheComboBox As ComboBox, ByVal file As String)
        Dim TheIndex As Integer = 0
        Dim TheCount As Integer = TheComboBox.Items.Count
        Try
            ' False means the file is overwritten, not appended to. An empty list therefore leaves
            ' an empty file.
            Dim writer As New StreamWriter(file, False)
            Dim TheString As String = ""
            ' With zero items the loop body never runs. Otherwise TheIndex counts up until it
            ' equals the original count, which then ends the loop. Example: three items write
            ' indexes 0, 1 and 2, and the loop stops after the third.
            Do While TheCount <> 0
                TheComboBox.SelectedIndex = TheIndex
                TheString = TheComboBox.Text
                writer.WriteLine(TheString)
                TheIndex = TheIndex + 1
                If TheCount = TheIndex Then
                    TheCount = 0
                End If
            Loop
            writer.Close()
        Catch ex As Exception
            ' Any exception from opening or writing is reported with the file path and then
            ' HideRegistration is called. Nothing is rethrown, so callers go on as though the save
            ' worked.
            MessageBox.Show("The following file could not be saved to the hard drive. " & file, "File Not Saved")
            HideRegistration()
        End Try
    End Sub

    ''' <summary>
    ''' Appends the nonblank lines of file to TheComboBox, in file order, without clearing the
    ''' existing items first. A save followed by a load therefore drops any empty items, and loading
    ''' twice doubles the list.
    ''' </summary>
    Private Sub LoadComboBox(ByVal TheComboBox As ComboBox, ByVal file As String)
        Dim TheString As String = ""
        Dim reader As StreamReader
        ' File.OpenText throws when the file is missing. Callers that do not test File.Exists
        ' first depend on the file being present.
        reader = System.IO.File.OpenText(file)
        Do While reader.Peek <> -1
            TheString = (reader.ReadLine())
            ' Blank lines are skipped, so item indexes count only the nonblank lines.
            If TheString = "" Then
            Else
                TheComboBox.Items.Add(TheString)
            End If
        Loop
        reader.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the settings list as four fixed values, in this order, and writes them straight to
    ''' Settings.txt. Any settings saved earlier are overwritten.
    ''' </summary>
    Private Sub ResetSetting()
        SettingsComboBox.Items.Clear()
        SettingsComboBox.Items.Insert(0, "50")
        SettingsComboBox.Items.Insert(1, "1")
        SettingsComboBox.Items.Insert(2, "0")
        SettingsComboBox.Items.Insert(3, "0")
        SaveComboBox(SettingsComboBox, AppPath & "\Support\Control\Settings.txt")
    End Sub

    ''' <summary>
    ''' Empties the six list boxes that the load routines refill, then rewrites the settings file
    ''' with the default values. SuperMasterComboBox and the LLHTML boxes are not cleared here.
    ''' </summary>
    Private Sub ClearAllComboBoxes()
        LessonsComboBox.Items.Clear()
        EncComboBox.Items.Clear()
        HistoryComboBox.Items.Clear()
        MasterComboBox.Items.Clear()
        MasterHistoryComboBox.Items.Clear()
        FileSizeComboBox.Items.Clear()
        ResetSetting()
    End Sub

    ''' <summary>
    ''' Loads the SM01 list for the current course into SuperMasterComboBox. The box is not cleared
    ''' first, so a repeated call appends a second copy.
    ''' </summary>
    Private Sub LoadSuperMasterComboBox()
        If WorkOnline = True Then
            ' The download is attempted only when online. The local copy is loaded whenever it
            ' exists, whether or not the download ran.
            DownloadFile(CourseAbbriviation & "SM01.ENCRYPTED")
        End If
        If File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "SM01.ENCRYPTED") Then
            LoadComboBox(SuperMasterComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "SM01.ENCRYPTED")
        End If
    End Sub

    Private Sub LoadLessonComboBoxes()
        'Load the 5 lesson comboboxes for viewing (LessonsComboBox, EncComboBox, HistoryComboBox, MasterComboBox, MasterHistoryComboBox)
        If File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "ME01.ENCRYPTED") Then
            ' The box must end up with at least one nonblank line, because setting SelectedIndex
            ' to 0 on an empty list throws ArgumentOutOfRangeException. The same applies to the
            ' other loads below that select index 0.
            LoadComboBox(EncComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "ME01.ENCRYPTED")
            EncComboBox.SelectedIndex = 0 '(Master Encryption - "ME" - stores the list for protected (not decrypted) lesson filenames)
        End If
        If File.Exists(AppPath & "\Support\Control\HISTORYAC.txt") Then
            LoadComboBox(HistoryComboBox, AppPath & "\Support\Control\HISTORYAC.txt")
            HistoryComboBox.SelectedIndex = 0
        End If
        If File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "MM01.ENCRYPTED") Then
            LoadComboBox(MasterComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "MM01.ENCRYPTED")
            ' Keeps an earlier master selection when TheMasterIndex is still in range for the
            ' newly loaded list; otherwise it falls back to the first entry.
            If TheMasterIndex >= 0 And TheMasterIndex < MasterComboBox.Items.Count Then
                MasterComboBox.SelectedIndex = TheMasterIndex '(Master Encryption - "MM" - stores the list of lesson categories)
            Else
                MasterComboBox.SelectedIndex = 0 '(Master Encryption - "MM" - stores the list of lesson categories)
            End If
        End If
        If File.Exists(AppPath & "\Support\Control\MASTERHLAC.txt") Then
            LoadComboBox(MasterHistoryComboBox, AppPath & "\Support\Control\MASTERHLAC.txt")
            MasterHistoryComboBox.SelectedIndex = 0 '(Master Encryption - "MM" - stores the history list of lesson categories)
        End If

        'Load the lesson file sizes for displaying as the student is logged in (FileSizeComboBox - MS01.ENCRYPTED)
        If File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "MS01.ENCRYPTED") Then
            LoadComboBox(FileSizeComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "MS01.ENCRYPTED")
            FileSizeComboBox.SelectedIndex = 0
        End If

        'Load the Master Lessons (LessonsComboBox - MM01.ENCRYPTED) as well
        If File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "MM01.ENCRYPTED") Then
            ' The same MM01 file that fills MasterComboBox is loaded a second time into
            ' LessonsComboBox. The copy in LessonsComboBox is then reduced by the history list
            ' below.
            LoadComboBox(LessonsComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "MM01.ENCRYPTED")
        End If
        ' Walks the history from the last entry to the first and removes each history entry from
        ' LessonsComboBox. Only the first matching copy of each entry is removed. Example: MM01
        ' holds A, B and C and the history holds B, so LessonsComboBox ends as A and C. The loop
        ' leaves HistoryComboBox selected at index 0, and an empty history skips the loop
        ' entirely.
        Dim TheRowCount As Integer = HistoryComboBox.Items.Count
        Dim TheSpot As Integer = 0
        Do While TheRowCount <> 0
            TheRowCount = TheRowCount - 1
            HistoryComboBox.SelectedIndex = TheRowCount
            If LessonsComboBox.Items.Contains(HistoryComboBox.Text) Then
                TheSpot = LessonsComboBox.Items.IndexOf(HistoryComboBox.Text)
                LessonsComboBox.Items.RemoveAt(TheSpot)
            End If
        Loop
        ' The filtered list is written to LessonsAC.txt, replacing that file's earlier contents.
        SaveComboBox(LessonsComboBox, AppPath & "\Support\Control\LessonsAC.txt")
        ' At least one lesson must remain after filtering; otherwise this assignment throws.
        LessonsComboBox.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Trial counterpart of LoadLessonComboBoxes. Most of its lists come from fixed trial files
    ''' under AppPath rather than from course-specific data files. History entries are not filtered
    ''' out of LessonsComboBox here, and nothing is saved back.
    ''' </summary>
    Private Sub LoadTrialComboBoxes()
        'Load the 5 lesson comboboxes for viewing (LessonsComboBox, EncComboBox, HistoryComboBox, MasterComboBox, MasterHistoryComboBox)
        LoadComboBox(LessonsComboBox, AppPath & "\Support\Control\TrialAC.txt")
        ' TrialAC.txt is loaded with no File.Exists check, so this file, TrialHistAC.txt,
        ' MasterTrialAC.txt and MasterTrialHistAC.txt must all exist and hold at least one
        ' nonblank line.
        LessonsComboBox.SelectedIndex = 0

        If File.Exists(CommonAppPath & "\Support\Data\Trial.ENCRYPTED") Then
            LoadComboBox(EncComboBox, CommonAppPath & "\Support\Data\Trial.ENCRYPTED")
            EncComboBox.SelectedIndex = 0 '(Master Encryption - "ME" - stores the list for protected (not decrypted) lesson filenames)
        Else
            ' When Trial.ENCRYPTED is absent, EncComboBox stays unloaded and unselected, and
            ' DeactivateControlPanel is called instead. The remaining lists are still loaded.
            DeactivateControlPanel()
        End If
        LoadComboBox(HistoryComboBox, AppPath & "\Support\Control\TrialHistAC.txt")
        HistoryComboBox.SelectedIndex = 0
        LoadComboBox(MasterComboBox, AppPath & "\Support\Control\MasterTrialAC.txt")
        ' Uses the same bounds check as the full load, so an earlier master selection survives if
        ' it fits the trial list.
        If TheMasterIndex >= 0 And TheMasterIndex < MasterComboBox.Items.Count Then
            MasterComboBox.SelectedIndex = TheMasterIndex '(Master Encryption - "MM" - stores the list of lesson categories)
        Else
            MasterComboBox.SelectedIndex = 0 '(Master Encryption - "MM" - stores the list of lesson categories)
        End If

        LoadComboBox(MasterHistoryComboBox, AppPath & "\Support\Control\MasterTrialHistAC.txt")
        MasterHistoryComboBox.SelectedIndex = 0 '(Master Encryption - "MM" - stores the history list of lesson categories)

        'Load the lesson file sizes for displaying as the student is logged in (FileSizeComboBox - TS01.ENCRYPTED)
        If File.Exists(CommonAppPath & "\Support\Data\" & CourseAbbriviation & "TS01.ENCRYPTED") Then
            ' Trial file sizes come from TS01 rather than MS01. If that file is missing,
            ' FileSizeComboBox keeps whatever it held before.
            LoadComboBox(FileSizeComboBox, CommonAppPath & "\Support\Data\" & CourseAbbriviation & "TS01.ENCRYPTED")
            FileSizeComboBox.SelectedIndex = 0
        End If
    End Sub
#End Region

End Class
