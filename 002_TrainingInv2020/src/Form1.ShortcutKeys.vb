' Registers global Alt+letter hotkeys for five playback actions, lets the user change and save
' each letter, and runs the form's startup. StartTheCourse sets AppPath and loads the combo boxes
' before SetShortCutKeys reads their Text, so the first registration uses the loaded letters. Each
' combo box handler makes the picked letter item 0 and saves the list to its own file under
' AppPath. It then selects item 0 again and calls SetShortCutKeys, which releases all five ids and
' registers them again. CheckCourseStatus fills fifteen status fields, one call per field.
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Releases and registers again one global hotkey per action from the letter shown in each combo
    ''' box, with ids Play 100, Next 200, Back 300, StepBack 400 and StepForward 500. Modifier 1 is MOD_ALT, so
    ''' choosing "P" for Play registers Alt+P. Keys.A to Keys.Z equal the virtual-key codes 65 to
    ''' 90, which is why the enum value passes straight through as vk. The system refuses a
    ''' combination that is already registered, so if two actions share a letter, the later
    ''' registration of that Alt+letter fails. Only the combo boxes' Text is read, so they must hold
    ''' their loaded values before this runs.
    ''' </summary>
    Private Sub SetShortCutKeys()
        ' All five values are read before anything is unregistered, and each block below uses only
        ' its own value and its own id, so changing one action's letter never moves another action
        ' to a different id.
        Dim PlayKey As String = PlayShortCutComboBox.Text
        Dim NextKey As String = NextShortCutComboBox.Text
        Dim BackKey As String = BackShortCutComboBox.Text
        Dim StepBackKey As String = StepBackShortCutComboBox.Text
        Dim StepForwardKey As String = StepForwardShortCutComboBox.Text

        ' The letters registered before are released, so a letter that was changed is free again.
        For id As Integer = 100 To 500 Step 100
            UnregisterHotKey(Handle, id)
        Next

        ' At most one branch of each block runs, because the 26 letters are distinct. For "P", the
        ' first 15 tests fail and the 16th calls RegisterHotKey with Keys.P, which is 65 + 15 =
        ' 80. A Text matching no branch, such as "P " with a trailing space, leaves id 100
        ' unregistered after the loop above.
        If PlayKey = "A" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.A)
        ElseIf PlayKey = "B" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.B)
        ElseIf PlayKey = "C" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.C)
        ElseIf PlayKey = "D" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.D)
        ElseIf PlayKey = "E" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.E)
        ElseIf PlayKey = "F" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.F)
        ElseIf PlayKey = "G" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.G)
        ElseIf PlayKey = "H" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.H)
        ElseIf PlayKey = "I" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.I)
        ElseIf PlayKey = "J" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.J)
        ElseIf PlayKey = "K" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.K)
        ElseIf PlayKey = "L" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.L)
        ElseIf PlayKey = "M" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.M)
        ElseIf PlayKey = "N" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.N)
        ElseIf PlayKey = "O" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.O)
        ElseIf PlayKey = "P" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.P)
        ElseIf PlayKey = "Q" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.Q)
        ElseIf PlayKey = "R" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.R)
        ElseIf PlayKey = "S" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.S)
        ElseIf PlayKey = "T" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.T)
        ElseIf PlayKey = "U" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.U)
        ElseIf PlayKey = "V" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.V)
        ElseIf PlayKey = "W" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.W)
        ElseIf PlayKey = "X" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.X)
        ElseIf PlayKey = "Y" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.Y)
        ElseIf PlayKey = "Z" Then
            RegisterHotKey(Handle, 100, MOD_ALT, Keys.Z)
        End If


        ' Next uses the same 26-way match on id 200. Play registers first, so if Next holds Play's
        ' letter, this block's call is the one refused: Play keeps Alt+letter and Next gets no
        ' hotkey.
        If NextKey = "A" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.A)
        ElseIf NextKey = "B" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.B)
        ElseIf NextKey = "C" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.C)
        ElseIf NextKey = "D" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.D)
        ElseIf NextKey = "E" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.E)
        ElseIf NextKey = "F" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.F)
        ElseIf NextKey = "G" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.G)
        ElseIf NextKey = "H" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.H)
        ElseIf NextKey = "I" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.I)
        ElseIf NextKey = "J" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.J)
        ElseIf NextKey = "K" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.K)
        ElseIf NextKey = "L" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.L)
        ElseIf NextKey = "M" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.M)
        ElseIf NextKey = "N" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.N)
        ElseIf NextKey = "O" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.O)
        ElseIf NextKey = "P" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.P)
        ElseIf NextKey = "Q" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.Q)
        ElseIf NextKey = "R" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.R)
        ElseIf NextKey = "S" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.S)
        ElseIf NextKey = "T" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.T)
        ElseIf NextKey = "U" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.U)
        ElseIf NextKey = "V" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.V)
        ElseIf NextKey = "W" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.W)
        ElseIf NextKey = "X" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.X)
        ElseIf NextKey = "Y" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.Y)
        ElseIf NextKey = "Z" Then
            RegisterHotKey(Handle, 200, MOD_ALT, Keys.Z)
        End If

        ' Back uses id 300; for example "B" gives Keys.B = 66 and registers Alt+B. The Boolean
        ' that RegisterHotKey returns is discarded here and in every block, so a refused
        ' combination is not reported anywhere.
        If BackKey = "A" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.A)
        ElseIf BackKey = "B" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.B)
        ElseIf BackKey = "C" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.C)
        ElseIf BackKey = "D" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.D)
        ElseIf BackKey = "E" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.E)
        ElseIf BackKey = "F" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.F)
        ElseIf BackKey = "G" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.G)
        ElseIf BackKey = "H" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.H)
        ElseIf BackKey = "I" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.I)
        ElseIf BackKey = "J" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.J)
        ElseIf BackKey = "K" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.K)
        ElseIf BackKey = "L" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.L)
        ElseIf BackKey = "M" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.M)
        ElseIf BackKey = "N" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.N)
        ElseIf BackKey = "O" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.O)
        ElseIf BackKey = "P" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.P)
        ElseIf BackKey = "Q" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.Q)
        ElseIf BackKey = "R" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.R)
        ElseIf BackKey = "S" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.S)
        ElseIf BackKey = "T" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.T)
        ElseIf BackKey = "U" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.U)
        ElseIf BackKey = "V" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.V)
        ElseIf BackKey = "W" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.W)
        ElseIf BackKey = "X" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.X)
        ElseIf BackKey = "Y" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.Y)
        ElseIf BackKey = "Z" Then
            RegisterHotKey(Handle, 300, MOD_ALT, Keys.Z)
        End If

        ' StepBack, id 400, registers fourth, so it loses a letter clash with any of Play, Next or
        ' Back.
        If StepBackKey = "A" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.A)
        ElseIf StepBackKey = "B" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.B)
        ElseIf StepBackKey = "C" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.C)
        ElseIf StepBackKey = "D" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.D)
        ElseIf StepBackKey = "E" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.E)
        ElseIf StepBackKey = "F" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.F)
        ElseIf StepBackKey = "G" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.G)
        ElseIf StepBackKey = "H" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.H)
        ElseIf StepBackKey = "I" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.I)
        ElseIf StepBackKey = "J" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.J)
        ElseIf StepBackKey = "K" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.K)
        ElseIf StepBackKey = "L" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.L)
        ElseIf StepBackKey = "M" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.M)
        ElseIf StepBackKey = "N" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.N)
        ElseIf StepBackKey = "O" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.O)
        ElseIf StepBackKey = "P" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.P)
        ElseIf StepBackKey = "Q" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.Q)
        ElseIf StepBackKey = "R" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.R)
        ElseIf StepBackKey = "S" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.S)
        ElseIf StepBackKey = "T" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.T)
        ElseIf StepBackKey = "U" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.U)
        ElseIf StepBackKey = "V" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.V)
        ElseIf StepBackKey = "W" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.W)
        ElseIf StepBackKey = "X" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.X)
        ElseIf StepBackKey = "Y" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.Y)
        ElseIf StepBackKey = "Z" Then
            RegisterHotKey(Handle, 400, MOD_ALT, Keys.Z)
        End If

        ' StepForward, id 500, registers last and loses any clash with the four before it; "Z"
        ' gives Keys.Z = 90. Afterwards each id from 100 to 500 is bound to one Alt+letter or left
        ' unbound.
        If StepForwardKey = "A" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.A)
        ElseIf StepForwardKey = "B" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.B)
        ElseIf StepForwardKey = "C" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.C)
        ElseIf StepForwardKey = "D" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.D)
        ElseIf StepForwardKey = "E" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.E)
        ElseIf StepForwardKey = "F" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.F)
        ElseIf StepForwardKey = "G" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.G)
        ElseIf StepForwardKey = "H" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.H)
        ElseIf StepForwardKey = "I" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.I)
        ElseIf StepForwardKey = "J" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.J)
        ElseIf StepForwardKey = "K" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.K)
        ElseIf StepForwardKey = "L" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.L)
        ElseIf StepForwardKey = "M" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.M)
        ElseIf StepForwardKey = "N" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.N)
        ElseIf StepForwardKey = "O" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.O)
        ElseIf StepForwardKey = "P" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.P)
        ElseIf StepForwardKey = "Q" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.Q)
        ElseIf StepForwardKey = "R" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.R)
        ElseIf StepForwardKey = "S" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.S)
        ElseIf StepForwardKey = "T" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.T)
        ElseIf StepForwardKey = "U" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.U)
        ElseIf StepForwardKey = "V" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.V)
        ElseIf StepForwardKey = "W" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.W)
        ElseIf StepForwardKey = "X" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.X)
        ElseIf StepForwardKey = "Y" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.Y)
        ElseIf StepForwardKey = "Z" Then
            RegisterHotKey(Handle, 500, MOD_ALT, Keys.Z)
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted is raised for a choice the user makes, not when code assigns
    ''' SelectedIndex. The reselect below therefore does not run this handler again.
    ''' </summary>
    Private Sub PlayShortCutComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) _
    Handles PlayShortCutComboBox.SelectionChangeCommitted
        ' The letter is taken before Items is changed. If the user picked item 0 itself,
        ' RemoveAt(0) would remove the selected item, and SelectedItem would no longer give the
        ' letter.
        Dim NewKey As String = CStr(PlayShortCutComboBox.SelectedItem)
        ' RemoveAt then Insert at 0 replaces only item 0 and leaves every other item at its index.
        ' For example, the list P, A, B, … Z with N picked becomes N, A, B, … Z. Item 0 thus holds
        ' the current choice, and the picked letter also stays at its own place further down.
        PlayShortCutComboBox.Items.RemoveAt(0)
        PlayShortCutComboBox.Items.Insert(0, NewKey)
        ' The list is saved after item 0 is replaced, so the stored list already starts with the
        ' new letter. The path is built from AppPath, which StartTheCourse assigns.
        SaveComboBox(PlayShortCutComboBox, AppPath & "\Support\Control\PlayShortcut.txt")
        ' Removing and inserting items can shift or clear the selection, so index 0 is selected
        ' again. This makes Text equal NewKey before SetShortCutKeys reads it.
        PlayShortCutComboBox.SelectedIndex = 0
        ' All five hotkeys are released and registered again, not only Play's, so a letter freed
        ' or taken by this change is settled for every action in one pass.
        SetShortCutKeys()
    End Sub
    ''' <summary>
    ''' Same steps as the Play handler, for the Next list and its own file; the new letter ends up
    ''' on id 200.
    ''' </summary>
    Private Sub NextShortCutComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) _
    Handles NextShortCutComboBox.SelectionChangeCommitted
        Dim NewKey As String = CStr(NextShortCutComboBox.SelectedItem)
        NextShortCutComboBox.Items.RemoveAt(0)
        NextShortCutComboBox.Items.Insert(0, NewKey)
        SaveComboBox(NextShortCutComboBox, AppPath & "\Support\Control\NextShortcut.txt")
        NextShortCutComboBox.SelectedIndex = 0
        SetShortCutKeys()
    End Sub
    ''' <summary>
    ''' Same steps for Back; its list is saved to its own file, and the letter is registered on id
    ''' 300 when SetShortCutKeys runs.
    ''' </summary>
    Private Sub BackShortCutComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) _
    Handles BackShortCutComboBox.SelectionChangeCommitted
        Dim NewKey As String = CStr(BackShortCutComboBox.SelectedItem)
        BackShortCutComboBox.Items.RemoveAt(0)
        BackShortCutComboBox.Items.Insert(0, NewKey)
        SaveComboBox(BackShortCutComboBox, AppPath & "\Support\Control\BackShortcut.txt")
        BackShortCutComboBox.SelectedIndex = 0
        SetShortCutKeys()
    End Sub
    ''' <summary>
    ''' Same steps for StepBack, with id 400. Because StepBack registers after Play, Next and Back,
    ''' a letter already used by one of them is refused for StepBack.
    ''' </summary>
    Private Sub StepBackShortCutComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) _
    Handles StepBackShortCutComboBox.SelectionChangeCommitted
        Dim NewKey As String = CStr(StepBackShortCutComboBox.SelectedItem)
        StepBackShortCutComboBox.Items.RemoveAt(0)
        StepBackShortCutComboBox.Items.Insert(0, NewKey)
        SaveComboBox(StepBackShortCutComboBox, AppPath & "\Support\Control\StepBackShortcut.txt")
        StepBackShortCutComboBox.SelectedIndex = 0
        SetShortCutKeys()
    End Sub
    ''' <summary>
    ''' Same steps for StepForward, with id 500. It registers last, so its new letter takes effect
    ''' only if none of the other four actions already uses it.
    ''' </summary>
    Private Sub StepForwardShortCutComboBox_SelectionChangeCommitted(sender As Object, e As EventArgs) _
    Handles StepForwardShortCutComboBox.SelectionChangeCommitted
        Dim NewKey As String = CStr(StepForwardShortCutComboBox.SelectedItem)
        StepForwardShortCutComboBox.Items.RemoveAt(0)
        StepForwardShortCutComboBox.Items.Insert(0, NewKey)
        SaveComboBox(StepForwardShortCutComboBox, AppPath & "\Support\Control\StepForwardShortcut.txt")
        StepForwardShortCutComboBox.SelectedIndex = 0
        SetShortCutKeys()
    End Sub

    ''' <summary>
    ''' Runs startup in a fixed order. It either leaves the form open with StartupTimer enabled, or
    ''' closes the form when CourseInstalled is False.
    ''' </summary>
    Private Sub StartTheCourse()
        ' The caption is set before the install check, so it is in place on both the running path
        ' and the closing path.
        Me.Text = "Guided Tour by BRASARO Publishing"
        ScaleTheText()
        DeactivateControlPanel()
        InstallDriveLetter = GetBRASAROInstallDrive()
        If CourseInstalled Then
            ' AppPath is assigned only on this branch, and the shortcut handlers build their save
            ' paths from it.
            AppPath = GetAppPath()
            CommonAppPath = GetCommonAppPath()
            CopyCommonAppFiles()
            CalculateGlobalVariables()
            DeleteWMVFiles()
            CheckForUpdatesView()
            ' LoadComboBoxes must come before SetShortCutKeys, because registration reads each
            ' combo box's Text. If the two calls were swapped, the hotkeys would come from
            ' whatever the boxes held before loading.
            LoadComboBoxes()
            SetShortCutKeys()
            GetFormLocation()
            ' The timer is enabled only after the hotkeys and the form location are set. Exit Sub
            ' keeps this path from reaching Close.
            StartupTimer.Enabled = True
            Exit Sub
        End If
        ' Reached only when CourseInstalled is False. On this path AppPath is not assigned and no
        ' hotkey is registered before the form closes.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Calls each of the fifteen CourseNOK functions once, in order 1 to 15, and stores each result
    ''' in its matching CourseN_OKStatus field. The fields keep the results of the latest run until
    ''' this method runs again.
    ''' </summary>
    Private Sub CheckCourseStatus()
        Course1_OKStatus = Course1OK()
        Course2_OKStatus = Course2OK()
        Course3_OKStatus = Course3OK()
        Course4_OKStatus = Course4OK()
        Course5_OKStatus = Course5OK()
        Course6_OKStatus = Course6OK()
        Course7_OKStatus = Course7OK()
        Course8_OKStatus = Course8OK()
        Course9_OKStatus = Course9OK()

        Course10_OKStatus = Course10OK()
        Course11_OKStatus = Course11OK()
        Course12_OKStatus = Course12OK()
        Course13_OKStatus = Course13OK()
        Course14_OKStatus = Course14OK()
        Course15_OKStatus = Course15OK()
    End Sub

End Class
