' Removes trial-lesson red markup from lists of HTML lines, and passes each history entry to
' LLHTMLHistUpdate. Each LLHTML combo box holds one HTML line per item, and every edit replaces or
' removes items in place, so the order of the remaining lines is kept. LLHTMLRemoveRed works
' through sixteen boxes in a fixed order. In each box it first deletes the seven-line block around
' the trial notice, then rewrites the line for the given lesson without its red span.
' LLHTMLAddBold uses HistoryComboBox's selection to read each entry in turn.
Imports Microsoft.Win32
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports System.Data.OleDb
Imports WMPLib

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The boxes are processed in order: LLHTMLComboBox, then LLHTMLComboBox1 through
    ''' LLHTMLComboBox15. The first box only loses the notice block, while each numbered box can
    ''' also have the lesson line rewritten. A box that lacks an exact matching line is left as it
    ''' is, so a second call for the same lesson finds nothing to change. There is no rollback, so
    ''' an exception in one box leaves the earlier boxes edited and the later ones untouched.
    ''' </summary>
    Private Sub LLHTMLRemoveRed(ByVal TheLesson As String)

        'remove the Trial Lessons Text
        Dim ii As Integer = 0
        ' kk holds character offsets within a single line string: first the offset of the opening
        ' span, then the offset of the closing tag in the shortened string.
        Dim kk As Integer = 0
        ' LLHTML carries the line being rewritten, from the box's Text to the item that is put
        ' back. It is overwritten in every box that matches.
        Dim LLHTML As String = ""
        ' Seven is the size of the block around the trial notice: the two entries above the
        ' notice, the notice itself and the four entries after it. One counter serves all sixteen
        ' boxes.
        Dim LinesToRemove As Integer = 7

        'check if the text is in the ComboBox
        If LLHTMLComboBox.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' The -2 moves the start two entries above the notice. Example: with the notice at
            ' index 10, ii is 8 and the loop takes the original entries 8 through 14. This needs
            ' the notice at index 2 or later and at least four entries after it; otherwise
            ' RemoveAt raises ArgumentOutOfRangeException.
            ii = LLHTMLComboBox.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                ' Removing at a fixed index shifts every later item up by one, so each pass at the
                ' same ii takes the next original line.
                LLHTMLComboBox.Items.RemoveAt(ii)
                ' The loop counts down from 7 to 0, so exactly seven RemoveAt calls run for each
                ' box that holds the notice.
                LinesToRemove -= 1
            End While
            ' The loop leaves LinesToRemove at 0, and every later box tests it with While
            ' LinesToRemove <> 0. Without this reset no later box would lose its notice block.
            LinesToRemove = 7
        End If
        ' Contains and IndexOf compare whole items against this literal, including the four
        ' leading spaces. A notice line with other spacing or quoting is not found, and its block
        ' stays in the box.
        If LLHTMLComboBox1.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' Contains has already succeeded, so IndexOf returns the first match and not -1. If
            ' the notice appears twice, only the block around the first one is removed.
            ii = LLHTMLComboBox1.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox1.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            ' The reset here keeps the count at seven for the checks that follow in
            ' LLHTMLComboBox2 onward.
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox1.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' This lookup runs after the notice block has gone from the same box, and ii is found
            ' fresh, so the index shift caused by the removal does not matter. The pattern is four
            ' spaces, a cell linking TheLesson followed by .htm, four &nbsp; entities, and
            ' TheLesson wrapped in the RedText span.
            ii = LLHTMLComboBox1.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            ' The line is read by selecting it, which makes the box's Text show that item. Setting
            ' SelectedIndex can raise this box's SelectedIndexChanged event before the text is
            ' read.
            LLHTMLComboBox1.SelectedIndex = ii
            LLHTML = LLHTMLComboBox1.Text
            ' The offset is 47 plus the length of TheLesson: 4 spaces, 4 for <td>, 9 for <a href="
            ' , then the name, 5 for .htm", 1 for >, and 24 for the four &nbsp;. For lesson L3
            ' this gives 49.
            kk = LLHTML.IndexOf("<span")
            ' 22 is exactly the length of the opening span with the RedText class: 5 for <span, 1
            ' space, 6 for class=, 9 for the quoted class name, and 1 for >. A different class
            ' name or extra attributes would need a different count.
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            ' With the 22 characters gone, the closing tag sits right after the lesson name. For
            ' L3 that is 49 + 2 = 51.
            kk = WithoutOpenSpan.IndexOf("</span>")
            ' Removes the 7-character closing </span>. Example for lesson L3: &nbsp;<span
            ' class="RedText">L3</span></a> becomes &nbsp;L3</a>, and the rest of the line is
            ' kept.
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            ' RemoveAt followed by Insert at the same index swaps the old line for the rewritten
            ' one. Every other entry keeps its position.
            LLHTMLComboBox1.Items.RemoveAt(ii)
            LLHTMLComboBox1.Items.Insert(ii, LLHTML)
        End If
        ' When this check runs, LinesToRemove is 7 whether or not LLHTMLComboBox or
        ' LLHTMLComboBox1 held the notice, because every removing branch ends with the reset.
        If LLHTMLComboBox2.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ii = LLHTMLComboBox2.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox2.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox2.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' The boxes are not linked. If TheLesson's red line occurs in several boxes, each box
            ' gets its own copy rewritten.
            ii = LLHTMLComboBox2.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox2.SelectedIndex = ii
            LLHTML = LLHTMLComboBox2.Text
            kk = LLHTML.IndexOf("<span")
            ' A line that already shows the lesson without the span fails the Contains test above,
            ' so lines that were already rewritten are skipped rather than cut.
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            ' Only the item at ii is replaced. The rest of LLHTMLComboBox2's list, including any
            ' other red lesson lines, stays the same.
            LLHTMLComboBox2.Items.RemoveAt(ii)
            LLHTMLComboBox2.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox3.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' Example: with 20 entries and the notice at index 5, ii is 3 and entries 3 through 9
            ' go. That leaves 13 entries, and the former entry 10 now sits at index 3.
            ii = LLHTMLComboBox3.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox3.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox3.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ii = LLHTMLComboBox3.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox3.SelectedIndex = ii
            LLHTML = LLHTMLComboBox3.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            ' Remove(kk, 7) takes exactly the seven characters of the closing span tag. The link
            ' close, the trailing &nbsp; and the cell end after it stay as they were matched.
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox3.Items.RemoveAt(ii)
            LLHTMLComboBox3.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox4.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' The notice block is found through the notice line alone. The six neighbouring
            ' entries are removed by position, whatever text they hold.
            ii = LLHTMLComboBox4.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox4.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox4.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' TheLesson appears twice in the pattern, in the href before .htm and as the span
            ' text. A line matches only when both equal it exactly.
            ii = LLHTMLComboBox4.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox4.SelectedIndex = ii
            LLHTML = LLHTMLComboBox4.Text
            kk = LLHTML.IndexOf("<span")
            ' Each If block declares its own WithoutOpenSpan, so no shortened string from an
            ' earlier box reaches this one.
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox4.Items.RemoveAt(ii)
            LLHTMLComboBox4.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox5.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' For LLHTMLComboBox5, as for every box, the two entries above the notice must exist,
            ' or the computed start index is negative.
            ii = LLHTMLComboBox5.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox5.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox5.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' IndexOf returns the first exact match. If the same red line occurs twice in this
            ' box, only the upper copy is rewritten in this call.
            ii = LLHTMLComboBox5.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox5.SelectedIndex = ii
            LLHTML = LLHTMLComboBox5.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            ' After both cuts the line is 29 characters shorter. For L3 the 100-character red line
            ' becomes the 71-character plain line.
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox5.Items.RemoveAt(ii)
            LLHTMLComboBox5.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox6.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' By this point LLHTMLComboBox through LLHTMLComboBox5 have been fully handled. A
            ' notice block in this box is removed whatever happened in those boxes.
            ii = LLHTMLComboBox6.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox6.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox6.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ii = LLHTMLComboBox6.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            ' Selecting the item is the only way the line text is read here. The item object
            ' itself is never cast or read directly.
            LLHTMLComboBox6.SelectedIndex = ii
            LLHTML = LLHTMLComboBox6.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox6.Items.RemoveAt(ii)
            LLHTMLComboBox6.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox7.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' The same seven-entry deletion applies in LLHTMLComboBox7, starting two entries above
            ' the notice.
            ii = LLHTMLComboBox7.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox7.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox7.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ii = LLHTMLComboBox7.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            ' Once the item is replaced, this box's selection is not set back to the rewritten
            ' entry.
            LLHTMLComboBox7.SelectedIndex = ii
            LLHTML = LLHTMLComboBox7.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox7.Items.RemoveAt(ii)
            LLHTMLComboBox7.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox8.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' Because removal starts two entries above the notice, it also deletes lines that are
            ' not the notice. The lesson line must not fall inside that range, or the later search
            ' for it fails.
            ii = LLHTMLComboBox8.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox8.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox8.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' The lookup uses the current item list after any notice removal in LLHTMLComboBox8,
            ' so ii points at the lesson line as it now stands.
            ii = LLHTMLComboBox8.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox8.SelectedIndex = ii
            LLHTML = LLHTMLComboBox8.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox8.Items.RemoveAt(ii)
            LLHTMLComboBox8.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox9.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' A box with the notice at index 0 or 1 gives a start of -2 or -1, and the first
            ' RemoveAt raises before anything in that box changes.
            ii = LLHTMLComboBox9.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox9.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox9.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' In LLHTMLComboBox9 the lesson line is handled with the same two fixed cuts, 22 and
            ' then 7 characters.
            ii = LLHTMLComboBox9.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox9.SelectedIndex = ii
            LLHTML = LLHTMLComboBox9.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox9.Items.RemoveAt(ii)
            LLHTMLComboBox9.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox10.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' If an exception stops the method while working on LLHTMLComboBox10, LinesToRemove
            ' keeps its partial count. Because it is a local, the next call starts again at seven.
            ii = LLHTMLComboBox10.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox10.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox10.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' When TheLesson is empty, the pattern still forms, with an href of .htm alone and an
            ' empty span. It matches only a line built that way.
            ii = LLHTMLComboBox10.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox10.SelectedIndex = ii
            LLHTML = LLHTMLComboBox10.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox10.Items.RemoveAt(ii)
            LLHTMLComboBox10.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox11.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' In LLHTMLComboBox11 the notice block is removed before the lesson line search, as in
            ' every numbered box.
            ii = LLHTMLComboBox11.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox11.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox11.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' The search repeats the full literal for LLHTMLComboBox11. An edit to the pattern has
            ' to be made in both the Contains and the IndexOf of every box to keep them in step.
            ii = LLHTMLComboBox11.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox11.SelectedIndex = ii
            LLHTML = LLHTMLComboBox11.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox11.Items.RemoveAt(ii)
            LLHTMLComboBox11.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox12.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' The -2 offset and the count of seven together fix the block's shape: two lines
            ' before the notice and four after it.
            ii = LLHTMLComboBox12.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox12.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox12.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' In LLHTMLComboBox12, as elsewhere, the rewrite relies on the span being the first
            ' "<span" in the line, which holds while TheLesson contains no such text.
            ii = LLHTMLComboBox12.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox12.SelectedIndex = ii
            LLHTML = LLHTMLComboBox12.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox12.Items.RemoveAt(ii)
            LLHTMLComboBox12.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox13.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' LLHTMLComboBox13 follows the same removal rule. A list too short to hold four
            ' entries after the notice raises ArgumentOutOfRangeException partway through the
            ' loop, leaving some of its lines already removed.
            ii = LLHTMLComboBox13.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox13.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox13.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' The rewritten line keeps the link and the &nbsp; padding, so only the red styling
            ' disappears from the entry.
            ii = LLHTMLComboBox13.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox13.SelectedIndex = ii
            LLHTML = LLHTMLComboBox13.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox13.Items.RemoveAt(ii)
            LLHTMLComboBox13.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox14.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' The check for LLHTMLComboBox14 again depends on the reset in the branch before it,
            ' which keeps LinesToRemove at seven.
            ii = LLHTMLComboBox14.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox14.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox14.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' In LLHTMLComboBox14 the rewrite only runs when the whole red line is present, so the
            ' fixed offsets below always fall inside the string.
            ii = LLHTMLComboBox14.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox14.SelectedIndex = ii
            LLHTML = LLHTMLComboBox14.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox14.Items.RemoveAt(ii)
            LLHTMLComboBox14.Items.Insert(ii, LLHTML)
        End If
        If LLHTMLComboBox15.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") Then
            ' LLHTMLComboBox15 is the last box, and after this block LinesToRemove is no longer
            ' read.
            ii = LLHTMLComboBox15.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td class=" & Chr(34) & "RedText" & Chr(34) & ">Trial Lessons are in Red text.</td>") - 2
            'if it is remove the next 7 lines
            While LinesToRemove <> 0
                LLHTMLComboBox15.Items.RemoveAt(ii)
                LinesToRemove -= 1
            End While
            LinesToRemove = 7
        End If
        'remove the Red Lesson Text
        If LLHTMLComboBox15.Items.Contains(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>") Then
            ' This is the final lesson-line rewrite. When it finishes, every box has been checked
            ' for both the notice block and TheLesson's red line.
            ii = LLHTMLComboBox15.Items.IndexOf(Chr(32) & Chr(32) & Chr(32) & Chr(32) & "<td><a href=" & Chr(34) & TheLesson & ".htm" & Chr(34) & ">&nbsp;&nbsp;&nbsp;&nbsp;" & "<span class=" & Chr(34) & "RedText" & Chr(34) & ">" & TheLesson & "</span></a>&nbsp;</td>")
            LLHTMLComboBox15.SelectedIndex = ii
            LLHTML = LLHTMLComboBox15.Text
            kk = LLHTML.IndexOf("<span")
            Dim WithoutOpenSpan As String = LLHTML.Remove(kk, 22)
            kk = WithoutOpenSpan.IndexOf("</span>")
            LLHTML = WithoutOpenSpan.Remove(kk, 7)
            LLHTMLComboBox15.Items.RemoveAt(ii)
            ' After this insert the method returns with no value. Callers see its effect only
            ' through the changed item lists.
            LLHTMLComboBox15.Items.Insert(ii, LLHTML)
        End If
    End Sub
    'adds the bold to every lesson in the history list.
    Private Sub LLHTMLAddBold()
        ' TheLesson is overwritten on every pass with the text of the entry just selected.
        Dim TheLesson As String = ""
        ' The count is read once before the loop, and the indices walk from Count - 1 down to 0.
        ' For example, 3 entries give the indices 2, 1 and 0.
        Dim intI As Integer = HistoryComboBox.Items.Count

        ' An empty history list gives 0 here, so the loop body never runs and LLHTMLHistUpdate is
        ' not called.
        While intI <> 0
            ' The decrement comes before the index is used, so Count itself is never selected and
            ' 0 is the last index set.
            intI -= 1
            ' Selecting each entry is how its text is read. Each change of index can raise
            ' HistoryComboBox's SelectedIndexChanged event.
            HistoryComboBox.SelectedIndex = intI
            TheLesson = HistoryComboBox.Text
            ' Each entry's text goes to LLHTMLHistUpdate one at a time, last entry first and first
            ' entry last.
            LLHTMLHistUpdate(TheLesson)
        End While
    End Sub

End Class
