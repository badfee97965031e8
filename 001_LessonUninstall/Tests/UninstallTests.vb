<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the real LessonUninstall.exe (its folders come from its own assembly) under the test's X display with its own
''' HOME, and clicks its window with xdotool. The all-users data folder is the shared /usr/share one.
''' </summary>
Public Class UninstallTests
    Implements IDisposable

    Shared ReadOnly WmvFiles As String() = {"V2v5D5639J.wmv", "Ab65fc8e4556.wmv", "mayg649ovki878.wmv", "lpon7896gvt.wmv",
        "1cxg378s45g.wmv", "n987b6fje645.wmv", "b9m7857hfds.wmv", "xx5438jbuyt54.wmv", "qv674gyd768g7.wmv", "Z6v7483bd98.wmv"}
    Shared ReadOnly ControlRegFiles As String() = WmvFiles.Concat({"RegistrationInfo.txt", "RegistrationInfoE.txt", "LessonsAC.txt"}).ToArray()
    Shared ReadOnly DataRegFiles As String() = {"1146261.txt", "1146262.txt", "1214442.txt", "Inv20201000.zip", "Inv20209099.zip",
        "Inv20203M01.ENCRYPTED", "Inv20203E01.ENCRYPTED", "Inv20203S01.ENCRYPTED", "7342981.ENCRYPTED",
        "Inv2020ME01.ENCRYPTED", "Inv2020MS01.ENCRYPTED", "Inv2020MM01.ENCRYPTED"}
    Shared ReadOnly LessonFiles As String() = {"Trial.ENCRYPTED", "Inv2020SM01.ENCRYPTED", "Inv2020ST01.ENCRYPTED", "Inv2020TS01.ENCRYPTED",
        "Inv20201000.ENCRYPTED", "Inv20201149.ENCRYPTED", "Inv20202042.ENCRYPTED", "Inv20209007.ENCRYPTED", "Inv2020A007.ENCRYPTED", "Inv2020F120.ENCRYPTED"}
    Shared ReadOnly ControlKeep As String() = {"HISTORYAC.txt", "Settings.txt"}
    Shared ReadOnly DataKeep As String() = {"Acad20201000.ENCRYPTED", "Inv2020Notes.txt"}

    ''' <summary>
    ''' Each test instance gets its own HOME under the temp folder. The "N" GUID format is 32 hex
    ''' digits with no dashes, so parallel or leftover runs never share a per-user folder. Dispose
    ''' deletes the whole tree.
    ''' </summary>
    ReadOnly Home As String = Path.Combine(Path.GetTempPath(), "lu-test-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The per-user Control folder sits under Home's .config. It is only found there because
    ''' RunUninstaller sets HOME to Home and removes XDG_CONFIG_HOME.
    ''' </summary>
    ReadOnly ControlDir As String = Path.Combine(Home, ".config/BRASARO Publishing/TrainingInv2020/1.0.0.0/Support/Control")
    ''' <summary>
    ''' The all-users Data folder is outside Home and shared by every run. That is why Saved backs
    ''' up its files and why test parallelization is disabled for the assembly.
    ''' </summary>
    Shared ReadOnly DataDir As String = "/usr/share/BRASARO Publishing/TrainingInv2020/1.0.0.0/Support/Data"
    ''' <summary>
    ''' Holds the original bytes of any Data-folder file the constructor overwrites, keyed by full
    ''' path, so Dispose can put it back.
    ''' </summary>
    ReadOnly Saved As New Dictionary(Of String, Byte())

    ''' <summary>
    ''' Every seeded file contains its own name. The tests only ever check whether a file exists, so
    ''' the content does not matter. CreateDirectory does nothing if the folder already exists.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(ControlDir)
        Directory.CreateDirectory(DataDir)
        For Each f In ControlRegFiles.Concat(ControlKeep)
            File.WriteAllText(Path.Combine(ControlDir, f), f)
        Next
        For Each f In DataRegFiles.Concat(LessonFiles).Concat(DataKeep)
            Dim p = Path.Combine(DataDir, f)
            ' The file is backed up before WriteAllText replaces it.
            If File.Exists(p) Then Saved(p) = File.ReadAllBytes(p)
            File.WriteAllText(p, f)
        Next
        ' One lesson file is made read-only, so the lesson removal must also delete a read-only
        ' file.
        File.SetAttributes(Path.Combine(DataDir, "Inv20201000.ENCRYPTED"), FileAttributes.ReadOnly)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In DataRegFiles.Concat(LessonFiles).Concat(DataKeep)
            Dim p = Path.Combine(DataDir, f)
            ' The ReadOnly attribute is cleared first, or deleting a read-only file left by a test
            ' would fail. Both statements after Then are conditional. A file that did not exist
            ' before the test is deleted and not recreated.
            If File.Exists(p) Then File.SetAttributes(p, FileAttributes.Normal) : File.Delete(p)
            If Saved.ContainsKey(p) Then File.WriteAllBytes(p, Saved(p))
        Next
        Directory.Delete(Home, True)
    End Sub

    ''' <summary>Starts the exe, clicks the given points (designer coordinates), then Continue, then Exit.</summary>
    Private Sub RunUninstaller(ParamArray points As Drawing.Point())
        ' The exe runs under mono from the test assembly's own folder. The path is quoted because
        ' it can contain spaces.
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LessonUninstall.exe") & """")
        psi.UseShellExecute = False
        psi.WorkingDirectory = Home
        psi.EnvironmentVariables("HOME") = Home
        ' With XDG_CONFIG_HOME gone, the per-user config folder falls back to HOME/.config, which
        ' is ControlDir's parent.
        psi.EnvironmentVariables.Remove("XDG_CONFIG_HOME")
        ' MONO_IOMAP=all lets Mono map Windows-style paths (backslashes, case differences) onto
        ' this file system.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            Try
                ' The title is anchored at both ends so only the uninstaller's own window matches.
                ' A window id is required before any click can be sent.
                Dim win As String = WaitForWindow("^Lesson Uninstaller for Inventor 2020 Training$")
                Assert.NotEqual("", win)
                Threading.Thread.Sleep(1000)
                ' Mono scales the form from its 804 x 318 design size; scale the designer coordinates the same way.
                Dim size = Xdo("getwindowgeometry " & win).Split({"Geometry: "}, StringSplitOptions.None)(1).Split("x"c)
                ' With a 1005 x 397 window, sx = 1.25 and sy ≈ 1.248, so the button point (138,
                ' 281) becomes (173, 351).
                Dim sx = CDbl(size(0)) / 804, sy = CDbl(size(1)) / 318
                ' Button1 (76, 261, 125 x 40): first click runs the removals, the second exits.
                For Each pt In points.Concat({New Drawing.Point(138, 281), New Drawing.Point(138, 281)})
                    ' mousemove --window is relative to the window's origin, and "click 1" is the
                    ' left button. The pause gives the form time to handle each click before the
                    ' next one.
                    Xdo(String.Format("mousemove --window {0} {1} {2} click 1", win, CInt(pt.X * sx), CInt(pt.Y * sy)))
                    Threading.Thread.Sleep(1000)
                Next
                Assert.True(p.WaitForExit(120000), "LessonUninstall did not exit on the second click")
            Finally
                ' A hung uninstaller is killed so it does not outlive the test or keep its window
                ' on the display.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Returns the names that still exist, in their input order, so Assert.Equal against a list
    ''' checks both which files survive and their order.
    ''' </summary>
    Private Shared Function Remaining(folder As String, names As IEnumerable(Of String)) As String()
        Return names.Where(Function(f) File.Exists(Path.Combine(folder, f))).ToArray()
    End Function

    ' RadioButton1 "No, keep my registration settings" and RadioButton3 "No, keep the lessons", in form coordinates.
    Shared ReadOnly KeepRegistration As New Drawing.Point(128, 110)
    Shared ReadOnly KeepLessons As New Drawing.Point(128, 237)

    <Fact>
    Public Sub RemovesRegistrationSettings()
        ' Only "keep the lessons" is chosen. Registration files in both folders must go, while
        ' lessons and the keep files stay.
        RunUninstaller(KeepLessons)
        Assert.Empty(Remaining(ControlDir, ControlRegFiles))
        Assert.Empty(Remaining(DataDir, DataRegFiles))
        Assert.Equal(ControlKeep, Remaining(ControlDir, ControlKeep))
        Assert.Equal(LessonFiles.Concat(DataKeep), Remaining(DataDir, LessonFiles.Concat(DataKeep)))
    End Sub

    <Fact>
    Public Sub RemovesLessons()
        ' Only "keep my registration settings" is chosen. Every lesson file, including the
        ' read-only one, must go, and nothing else may change.
        RunUninstaller(KeepRegistration)
        Assert.Empty(Remaining(DataDir, LessonFiles))
        Assert.Equal(ControlRegFiles.Concat(ControlKeep), Remaining(ControlDir, ControlRegFiles.Concat(ControlKeep)))
        Assert.Equal(DataRegFiles.Concat(DataKeep), Remaining(DataDir, DataRegFiles.Concat(DataKeep)))
    End Sub

    <Fact>
    Public Sub NoKeepChangesNothing()
        ' With both keep options chosen, the uninstaller must leave every seeded file in place.
        RunUninstaller(KeepRegistration, KeepLessons)
        Assert.Equal(ControlRegFiles.Concat(ControlKeep), Remaining(ControlDir, ControlRegFiles.Concat(ControlKeep)))
        Assert.Equal(DataRegFiles.Concat(LessonFiles).Concat(DataKeep), Remaining(DataDir, DataRegFiles.Concat(LessonFiles).Concat(DataKeep)))
    End Sub

End Class
