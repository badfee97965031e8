' Handles Form1's events for product-key entry, the help buttons, and remote disabling of the
' product key. When a page in WebBrowser2 finishes loading and its title equals the stored key,
' the key is overwritten, the registration and data files are deleted and the form closes. The two
' sets of four key boxes move the cursor along as each six-character group fills, and a full
' 27-character key pasted into the first box is split across all four. Each help button swaps its
' image on hover, shows a tooltip and, on click, calls LoadHelpMovie and then PlayMovie.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Environment
Imports Xceed.Zip
Imports Xceed.FileSystem

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after every document load in WebBrowser2, so the check below is repeated on each
    ''' navigation, not just once.
    ''' </summary>
    Private Sub WebBrowser2_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser2.DocumentCompleted

        ' The title must equal TheProductKey exactly, and the key must be longer than 20
        ' characters. Because the operator is And rather than AndAlso, both sides are evaluated
        ' even when the titles differ.
        If WebBrowser2.Document.Title.ToString = TheProductKey And TheProductKey.Length > 20 Then 'Disable Product Key

            ' The in-memory key is replaced with a fixed string before the files are removed, so
            ' this instance no longer holds the old key.
            TheProductKey = "000000000000000000000000"

            ' File.Exists guards each pair of calls because File.SetAttributes throws on a missing
            ' file. Clearing attributes to Normal first lets File.Delete remove files marked
            ' read-only.
            If File.Exists(AppPath & "\Support\Control\RegistrationInfoE.txt") Then
                File.SetAttributes(AppPath & "\Support\Control\RegistrationInfoE.txt", FileAttributes.Normal)
                File.Delete(AppPath & "\Support\Control\RegistrationInfoE.txt")
            End If

            If File.Exists(AppPath & "\Support\Control\RegistrationInfo.txt") Then
                File.SetAttributes(AppPath & "\Support\Control\RegistrationInfo.txt", FileAttributes.Normal)
                File.Delete(AppPath & "\Support\Control\RegistrationInfo.txt")
            End If

            ' The registration files above live under AppPath, while these data files live under
            ' CommonAppPath. Both roots must be set before this handler runs.
            If File.Exists(CommonAppPath & "\Support\Data\1146261.txt") Then 'Encrypted answers file
                File.SetAttributes(CommonAppPath & "\Support\Data\1146261.txt", FileAttributes.Normal)
                File.Delete(CommonAppPath & "\Support\Data\1146261.txt")
            End If
            If File.Exists(CommonAppPath & "\Support\Data\7342981.ENCRYPTED") Then
                File.SetAttributes(CommonAppPath & "\Support\Data\7342981.ENCRYPTED", FileAttributes.Normal)
                File.Delete(CommonAppPath & "\Support\Data\7342981.ENCRYPTED")
            End If
            If File.Exists(CommonAppPath & "\Support\Data\1214442.txt") Then 'Zip Download Manager file
                File.SetAttributes(CommonAppPath & "\Support\Data\1214442.txt", FileAttributes.Normal)
                File.Delete(CommonAppPath & "\Support\Data\1214442.txt")
            End If

            ' MessageBox.Show is modal, so the form closes only after the user dismisses the
            ' notice.
            MessageBox.Show("Your Product Key has been Disabled.", "Product Key Disabled")
            Me.Close()

        End If
    End Sub

    Private Sub ProdKeyComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ProdKeyComboBox1.TextChanged
        ' An equality test rather than >= moves focus only at the moment the sixth character
        ' arrives. Further typing in a full box does not keep jumping.
        If ProdKeyComboBox1.Text.Length = 6 Then
            ProdKeyComboBox2.Focus() 'Move cursor to 2nd ProdKeyComboBox if fully entered.
        End If
        ' A 27-character entry is read as four six-character groups at fixed offsets 0, 7, 14 and
        ' 21. The characters at indices 6, 13 and 20 are dropped whatever they are. For
        ' "ABCDEF-GHIJKL-MNOPQR-STUVWX" the result is ABCDEF, GHIJKL, MNOPQR and STUVWX.
        If ProdKeyComboBox1.Text.Length = 27 Then 'Eliminate Hypens, if any
            Dim Original As String
            Dim firstSec As String
            Dim secondSec As String
            Dim thirdSec As String
            Dim fourthSec As String
            Original = ProdKeyComboBox1.Text
            ' Remove(6) keeps indices 0–5. The later pairs first strip the leading part with
            ' Remove(0, n), then keep six characters with Remove(6). The fourth group needs no
            ' trimming because it ends the string.
            firstSec = Original.Remove(6)
            secondSec = Original.Remove(0, 7)
            secondSec = secondSec.Remove(6)
            thirdSec = Original.Remove(0, 14)
            thirdSec = thirdSec.Remove(6)
            fourthSec = Original.Remove(0, 21)
            ' Each assignment raises that box's own TextChanged with a length of 6, so focus steps
            ' through the boxes as they are filled. Writing the first box back to six characters
            ' also keeps this branch from running again.
            ProdKeyComboBox1.Text = firstSec
            ProdKeyComboBox2.Text = secondSec
            ProdKeyComboBox3.Text = thirdSec
            ProdKeyComboBox4.Text = fourthSec
            ' The explicit focus call sets the final cursor position regardless of where the
            ' cascade of TextChanged handlers left it.
            FirstNameComboBox.Focus() 'Move cursor to First Name field.
        End If
    End Sub

    Private Sub ProdKeyComboBox2_TextChanged(sender As Object, e As EventArgs) Handles ProdKeyComboBox2.TextChanged
        If ProdKeyComboBox2.Text.Length = 6 Then
            ProdKeyComboBox3.Focus() 'Move cursor to 3rd ProdKeyComboBox if fully entered.
        End If
    End Sub
    Private Sub ProdKeyComboBox3_TextChanged(sender As Object, e As EventArgs) Handles ProdKeyComboBox3.TextChanged
        If ProdKeyComboBox3.Text.Length = 6 Then
            ProdKeyComboBox4.Focus() 'Move cursor to 4th ProdKeyComboBox if fully entered.
        End If
    End Sub
    Private Sub ProdKeyComboBox4_TextChanged(sender As Object, e As EventArgs) Handles ProdKeyComboBox4.TextChanged
        If ProdKeyComboBox4.Text.Length = 6 Then
            FirstNameComboBox.Focus() 'Move cursor to First Name field.
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Process.Start hands the mailto URI to the system's default mail handler, with the
        ' subject prefilled.
        Process.Start("mailto:support@coursesupport.example?subject=Email Registration")
    End Sub

    ''' <summary>
    ''' Same logic as ProdKeyComboBox1_TextChanged, applied to the E set of boxes. After splitting,
    ''' focus ends on AuthCodeComboBox instead of the name field.
    ''' </summary>
    Private Sub ProdKeyComboBox1E_TextChanged(sender As Object, e As EventArgs) Handles ProdKeyComboBox1E.TextChanged
        If ProdKeyComboBox1E.Text.Length = 6 Then
            ProdKeyComboBox2E.Focus()
        End If
        If ProdKeyComboBox1E.Text.Length = 27 Then 'Eliminate Hypens, if any
            Dim Original As String
            Dim firstSec As String
            Dim secondSec As String
            Dim thirdSec As String
            Dim fourthSec As String
            Original = ProdKeyComboBox1E.Text
            firstSec = Original.Remove(6)
            secondSec = Original.Remove(0, 7)
            secondSec = secondSec.Remove(6)
            thirdSec = Original.Remove(0, 14)
            thirdSec = thirdSec.Remove(6)
            fourthSec = Original.Remove(0, 21)
            ProdKeyComboBox1E.Text = firstSec
            ProdKeyComboBox2E.Text = secondSec
            ProdKeyComboBox3E.Text = thirdSec
            ProdKeyComboBox4E.Text = fourthSec
            AuthCodeComboBox.Focus() 'Move cursor to Authentication Code field.
        End If
    End Sub

    ''' <summary>
    ''' The E set repeats the six-character auto-advance from box 2E to 3E and from 3E to 4E.
    ''' </summary>
    Private Sub ProdKeyComboBox2E_TextChanged(sender As Object, e As EventArgs) Handles ProdKeyComboBox2E.TextChanged
        If ProdKeyComboBox2E.Text.Length = 6 Then
            ProdKeyComboBox3E.Focus()
        End If
    End Sub
    Private Sub ProdKeyComboBox3E_TextChanged(sender As Object, e As EventArgs) Handles ProdKeyComboBox3E.TextChanged
        If ProdKeyComboBox3E.Text.Length = 6 Then
            ProdKeyComboBox4E.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Each help button has a MouseEnter/MouseLeave pair that swaps between the _Over image and the
    ''' normal image. The two must stay matched or the highlight sticks after the pointer leaves.
    ''' </summary>
    Private Sub BackHelp_MouseEnter(sender As Object, e As EventArgs) Handles BackHelp.MouseEnter
        BackHelp.BackgroundImage = My.Resources.Resources.Back_Over

    End Sub

    Private Sub BackHelp_MouseLeave(sender As Object, e As EventArgs) Handles BackHelp.MouseLeave
        BackHelp.BackgroundImage = My.Resources.Resources.Back
    End Sub

    Private Sub BackHelp_Click(sender As Object, e As EventArgs) Handles BackHelp.Click
        ' LoadHelpMovie must run before PlayMovie. The string passed selects which help movie is
        ' loaded, so it has to match what LoadHelpMovie expects, not the control's name.
        LoadHelpMovie("BackHelp")
        PlayMovie()
    End Sub

    Private Sub BackHelp_MouseHover(sender As Object, e As EventArgs) Handles BackHelp.MouseHover
        ' The tooltip is placed relative to the form, 10 pixels right of and 10 pixels above the
        ' button's top-left corner, and hides after 3000 ms.
        ToolTip.Show("Learn about the Back Button", Me, BackHelp.Left + 10, BackHelp.Top - 10, 3000)
    End Sub

    Private Sub SpeedHelp_MouseEnter(sender As Object, e As EventArgs) Handles SpeedHelp.MouseEnter
        SpeedHelp.BackgroundImage = My.Resources.Resources.Speed_Over

    End Sub

    Private Sub SpeedHelp_MouseLeave(sender As Object, e As EventArgs) Handles SpeedHelp.MouseLeave
        SpeedHelp.BackgroundImage = My.Resources.Resources.Speed
    End Sub

    Private Sub SpeedHelp_Click(sender As Object, e As EventArgs) Handles SpeedHelp.Click
        LoadHelpMovie("SpeedHelp")
        PlayMovie()
    End Sub

    Private Sub SpeedHelp_MouseHover(sender As Object, e As EventArgs) Handles SpeedHelp.MouseHover
        ToolTip.Show("Learn about Speed Control", Me, SpeedHelp.Left + 10, SpeedHelp.Top - 10, 3000)
    End Sub

    Private Sub HistoryHelp_MouseEnter(sender As Object, e As EventArgs) Handles HistoryHelp.MouseEnter
        HistoryHelp.BackgroundImage = My.Resources.Resources.History_Over

    End Sub

    Private Sub HistoryHelp_MouseLeave(sender As Object, e As EventArgs) Handles HistoryHelp.MouseLeave
        HistoryHelp.BackgroundImage = My.Resources.Resources.History
    End Sub

    Private Sub HistoryHelp_Click(sender As Object, e As EventArgs) Handles HistoryHelp.Click
        LoadHelpMovie("HistoryHelp")
        PlayMovie()
    End Sub

    Private Sub HistoryHelp_MouseHover(sender As Object, e As EventArgs) Handles HistoryHelp.MouseHover
        ToolTip.Show("Learn about the History List", Me, HistoryHelp.Left + 10, HistoryHelp.Top - 10, 3000)
    End Sub

    Private Sub SearchHelp_MouseEnter(sender As Object, e As EventArgs) Handles SearchHelp.MouseEnter
        SearchHelp.BackgroundImage = My.Resources.Resources.Search_Over

    End Sub

    Private Sub SearchHelp_MouseLeave(sender As Object, e As EventArgs) Handles SearchHelp.MouseLeave
        SearchHelp.BackgroundImage = My.Resources.Resources.Search
    End Sub

    Private Sub SearchHelp_Click(sender As Object, e As EventArgs) Handles SearchHelp.Click
        LoadHelpMovie("SearchHelp")
        PlayMovie()
    End Sub

    Private Sub SearchHelp_MouseHover(sender As Object, e As EventArgs) Handles SearchHelp.MouseHover
        ToolTip.Show("Learn about the Memory Jogger", Me, SearchHelp.Left + 10, SearchHelp.Top - 10, 3000)
    End Sub

    Private Sub ResetHelp_MouseEnter(sender As Object, e As EventArgs) Handles ResetHelp.MouseEnter
        ResetHelp.BackgroundImage = My.Resources.Resources.Reset_Over

    End Sub

    Private Sub ResetHelp_MouseLeave(sender As Object, e As EventArgs) Handles ResetHelp.MouseLeave
        ResetHelp.BackgroundImage = My.Resources.Resources.Reset
    End Sub

    Private Sub ResetHelp_Click(sender As Object, e As EventArgs) Handles ResetHelp.Click
        LoadHelpMovie("ResetHelp")
        PlayMovie()
    End Sub

    Private Sub ResetHelp_MouseHover(sender As Object, e As EventArgs) Handles ResetHelp.MouseHover
        ToolTip.Show("Learn about Resetting the course.", Me, ResetHelp.Left + 10, ResetHelp.Top - 10, 3000)
    End Sub

    Private Sub FullScreenHelp_MouseEnter(sender As Object, e As EventArgs) Handles FullScreenHelp.MouseEnter
        FullScreenHelp.BackgroundImage = My.Resources.Resources.FullScreen_Over

    End Sub

    Private Sub FullScreenHelp_MouseLeave(sender As Object, e As EventArgs) Handles FullScreenHelp.MouseLeave
        FullScreenHelp.BackgroundImage = My.Resources.Resources.FullScreen
    End Sub

    Private Sub FullScreenHelp_Click(sender As Object, e As EventArgs) Handles FullScreenHelp.Click
        LoadHelpMovie("FullScreenHelp")
        PlayMovie()
    End Sub

    Private Sub FullScreenHelp_MouseHover(sender As Object, e As EventArgs) Handles FullScreenHelp.MouseHover
        ToolTip.Show("Learn about using Full Screen View.", Me, FullScreenHelp.Left + 10, FullScreenHelp.Top - 10, 3000)
    End Sub

    Private Sub SupportHelp_MouseEnter(sender As Object, e As EventArgs) Handles SupportHelp.MouseEnter
        SupportHelp.BackgroundImage = My.Resources.Resources.Support_Over

    End Sub

    Private Sub SupportHelp_MouseLeave(sender As Object, e As EventArgs) Handles SupportHelp.MouseLeave
        SupportHelp.BackgroundImage = My.Resources.Resources.Support
    End Sub

    Private Sub SupportHelp_Click(sender As Object, e As EventArgs) Handles SupportHelp.Click
        LoadHelpMovie("SupportHelp")
        PlayMovie()
    End Sub

    Private Sub SupportHelp_MouseHover(sender As Object, e As EventArgs) Handles SupportHelp.MouseHover
        ToolTip.Show("Learn about our Support.", Me, SupportHelp.Left + 10, SupportHelp.Top - 10, 3000)
    End Sub

    Private Sub LessonsHelp_MouseEnter(sender As Object, e As EventArgs) Handles LessonsHelp.MouseEnter
        LessonsHelp.BackgroundImage = My.Resources.Resources.Lessons_Over

    End Sub

    Private Sub LessonsHelp_MouseLeave(sender As Object, e As EventArgs) Handles LessonsHelp.MouseLeave
        LessonsHelp.BackgroundImage = My.Resources.Resources.Lessons
    End Sub

    Private Sub LessonsHelp_Click(sender As Object, e As EventArgs) Handles LessonsHelp.Click
        LoadHelpMovie("LessonsHelp")
        PlayMovie()
    End Sub

    Private Sub LessonsHelp_MouseHover(sender As Object, e As EventArgs) Handles LessonsHelp.MouseHover
        ToolTip.Show("Learn about the Lesson List.", Me, LessonsHelp.Left + 10, LessonsHelp.Top - 10, 3000)
    End Sub

    Private Sub VolumeHelp_MouseEnter(sender As Object, e As EventArgs) Handles VolumeHelp.MouseEnter
        VolumeHelp.BackgroundImage = My.Resources.Resources.Volume_Over

    End Sub

    Private Sub VolumeHelp_MouseLeave(sender As Object, e As EventArgs) Handles VolumeHelp.MouseLeave
        VolumeHelp.BackgroundImage = My.Resources.Resources.Volume
    End Sub

    Private Sub VolumeHelp_Click(sender As Object, e As EventArgs) Handles VolumeHelp.Click
        LoadHelpMovie("VolumeHelp")
        PlayMovie()
    End Sub

    Private Sub VolumeHelp_MouseHover(sender As Object, e As EventArgs) Handles VolumeHelp.MouseHover
        ' No horizontal offset here, unlike the other buttons, which shift by +10.
        ToolTip.Show("Learn about setting the Volume.", Me, VolumeHelp.Left, VolumeHelp.Top - 10, 3000)
    End Sub

    Private Sub NextHelp_MouseEnter(sender As Object, e As EventArgs) Handles NextHelp.MouseEnter
        NextHelp.BackgroundImage = My.Resources.Resources.Next_Over

    End Sub

    Private Sub NextHelp_MouseLeave(sender As Object, e As EventArgs) Handles NextHelp.MouseLeave
        NextHelp.BackgroundImage = My.Resources.Resources._Next
    End Sub

    Private Sub NextHelp_Click(sender As Object, e As EventArgs) Handles NextHelp.Click
        LoadHelpMovie("NextHelp")
        PlayMovie()
    End Sub

    Private Sub NextHelp_MouseHover(sender As Object, e As EventArgs) Handles NextHelp.MouseHover
        ' Shifted 10 pixels left rather than right.
        ToolTip.Show("Learn about the Next button.", Me, NextHelp.Left - 10, NextHelp.Top - 10, 3000)
    End Sub

    Private Sub DownLoadManagerHelp_MouseEnter(sender As Object, e As EventArgs) Handles DownLoadManagerHelp.MouseEnter
        DownLoadManagerHelp.BackgroundImage = My.Resources.Resources.DownloadManager_Over

    End Sub

    Private Sub DownLoadManagerHelp_MouseLeave(sender As Object, e As EventArgs) Handles DownLoadManagerHelp.MouseLeave
        DownLoadManagerHelp.BackgroundImage = My.Resources.Resources.DownloadManager
    End Sub

    Private Sub DownLoadManagerHelp_Click(sender As Object, e As EventArgs) Handles DownLoadManagerHelp.Click
        ' The key is spelled "DownloadManagerHelp", which differs in case from the control name
        ' DownLoadManagerHelp. Whatever LoadHelpMovie matches against determines whether this
        ' casing matters.
        LoadHelpMovie("DownloadManagerHelp")
        PlayMovie()
        ' Shell starts the executable minimized and without focus, and returns without waiting for
        ' it, so the help movie keeps playing. ThisPath is joined by plain concatenation, so it
        ' must already end with a path separator.
        Shell(ThisPath + "ObtaLia.exe", AppWinStyle.MinimizedNoFocus)
    End Sub

    Private Sub DownLoadManagerHelp_MouseHover(sender As Object, e As EventArgs) Handles DownLoadManagerHelp.MouseHover
        ' Offset 30 pixels left, more than the other tooltips.
        ToolTip.Show("Learn about the Download Manager.", Me, DownLoadManagerHelp.Left - 30, DownLoadManagerHelp.Top - 10, 3000)
    End Sub

    Private Sub PostReviewPictureBox_Click(sender As Object, e As EventArgs) Handles PostReviewPictureBox.Click
        ' All the work is delegated to PostReview.
        PostReview()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base class disposes the form even if disposing the
        ' component list throws. Components are released only when disposing is True, not during
        ' finalization.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
