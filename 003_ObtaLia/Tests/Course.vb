Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' One run's folders: the player's AppPath and CommonAppPath (written to the registry as the
''' player leaves them), a served folder for the course server replacement, and the lesson lists.
''' </summary>
Public Class Course
    Implements IDisposable

    Public Const KeyPath As String = "SOFTWARE\BRASARO Publishing\Inventor\Course Player\2020"
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "obtalia-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly AppPath As String = Path.Combine(Root, "App")
    Public ReadOnly CommonAppPath As String = Path.Combine(Root, "Common")
    Public ReadOnly Server As CourseServerRunner
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(Optional ByVal WithServer As Boolean = True)
        Directory.CreateDirectory(Html)
        Directory.CreateDirectory(Data)
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyPath)
            Key.SetValue("AppPath", AppPath)
            Key.SetValue("CommonAppPath", CommonAppPath)
        End Using
        If WithServer Then
            Server = New CourseServerRunner(Path.Combine(Root, "Server"))
            WebRequest.DefaultWebProxy = New WebProxy(Server.ProxyUrl)
        End If
    End Sub

    Public ReadOnly Property Data As String
        Get
            Return Path.Combine(CommonAppPath, "Support", "Data")
        End Get
    End Property

    Public ReadOnly Property Html As String
        Get
            Return Path.Combine(AppPath, "Support", "Control", "HTML")
        End Get
    End Property

    Public Shared Function Bytes(ByVal Size As Integer) As Byte()
        Dim b(Size - 1) As Byte
        For i As Integer = 0 To Size - 1
            b(i) = CByte(i Mod 251)
        Next
        Return b
    End Function

    Public Shared Sub WriteLines(ByVal FilePath As String, ParamArray Lines() As String)
        File.WriteAllText(FilePath, String.Join(vbCrLf, Lines) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Lays out a course of lessons (file name, size) as TrainingInv2020 and the installer leave
    ''' it: the trial lists, or with a course name the licence file and the course lists. The
    ''' server holds the lessons, LLAC1..9.html and the lesson pages.
    ''' </summary>
    Public Sub Lay(ByVal CourseName As String, ByVal Names() As String, ByVal Sizes() As Integer)
        Dim Titles As New List(Of String)
        For i As Integer = 0 To Names.Length - 1
            Titles.Add("Lesson " & (i + 1))
        Next
        If CourseName = "" Then
            WriteLines(Path.Combine(AppPath, "Support", "Control", "MasterTrialAC.txt"), Titles.Concat({"Course Completed"}).ToArray())
            WriteLines(Path.Combine(Data, "Trial.ENCRYPTED"), Names)
            WriteLines(Path.Combine(Data, "Inv2020TS01.ENCRYPTED"), Sizes.Select(Function(s) s.ToString()).ToArray())
        Else
            WriteLines(Path.Combine(Data, "7342981.ENCRYPTED"), CourseName)
            WriteLines(Path.Combine(Data, "Inv2020MM01.ENCRYPTED"), Titles.ToArray())
            WriteLines(Path.Combine(Data, "Inv2020ME01.ENCRYPTED"), Names)
            WriteLines(Path.Combine(Data, "Inv2020MS01.ENCRYPTED"), Sizes.Select(Function(s) s.ToString()).ToArray())
        End If
        WriteLines(Path.Combine(Data, "Inv2020SM01.ENCRYPTED"), "Page1", "Page2")
        If Server Is Nothing Then Exit Sub
        For i As Integer = 0 To Names.Length - 1
            Server.AddFile("Downloads/Inv2020/Data/" & Names(i) & ".ENCRYPTED", Bytes(Sizes(i)))
        Next
        For n As Integer = 1 To 9
            Server.AddFile("Downloads/Inv2020/Data/HTML/LLAC" & n & ".html", Encoding.ASCII.GetBytes("<title>LLAC" & n & "</title>"))
        Next
        Server.AddFile("Downloads/Inv2020/Data/HTML/Page1.htm", Encoding.ASCII.GetBytes("<title>Page1</title>"))
        Server.AddFile("Downloads/Inv2020/Data/HTML/Page2.htm", Encoding.ASCII.GetBytes("<title>Page2</title>"))
    End Sub

    ''' <summary>A control or field of Form1 by name.</summary>
    Public Shared Function Member(ByVal Form As Form, ByVal Name As String) As Object
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p As PropertyInfo = Form.GetType().GetProperty(Name, Flags)
        If p IsNot Nothing Then Return p.GetValue(Form)
        Return Form.GetType().GetField(Name, Flags).GetValue(Form)
    End Function

    Public Shared Function Invoke(ByVal Form As Form, ByVal Name As String, ParamArray Args() As Object) As Object
        Return Form.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Form, Args)
    End Function

    ''' <summary>
    ''' Runs ObtaLia's Form1 in this process on its own UI thread, as the program builds it. Each
    ''' MessageBox is noted in Messages and closed. Returns the labels as the form closes; a form
    ''' still open after StayOpenSeconds is closed by the test and Closed is False.
    ''' </summary>
    Public Function Run(ByVal StayOpenSeconds As Integer) As Dictionary(Of String, String)
        Dim Seen As New Dictionary(Of String, String)
        Dim Worker As New Thread(
            Sub()
                Dim Main As New ObtaLia.Form1()
                Dim Started As DateTime = DateTime.Now
                Dim Watcher As New System.Windows.Forms.Timer() With {.Interval = 100}
                AddHandler Watcher.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                            If Not TypeOf f Is ObtaLia.Form1 Then
                                Dim Text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                Messages.Add(If(Text Is Nothing, f.Text, CStr(Text.GetValue(f))))
                                f.Close()
                            End If
                        Next
                        If DateTime.Now > Started.AddSeconds(StayOpenSeconds) AndAlso Not Seen.ContainsKey("Title") Then
                            Seen("Closed") = "False"
                            Main.Close()
                        End If
                    End Sub
                AddHandler Main.FormClosing,
                    Sub()
                        If Seen.ContainsKey("Title") Then Exit Sub
                        Seen("Title") = Main.Text
                        For Each Name As String In {"Label1", "CompleteLabel", "DownloadingLabel", "FileDownloadNameLabel"}
                            Seen(Name) = CType(Member(Main, Name), Control).Text
                        Next
                    End Sub
                Watcher.Start()
                Application.Run(Main)
                Watcher.Stop()
            End Sub)
        Worker.SetApartmentState(ApartmentState.STA)
        Worker.Start()
        Assert.True(Worker.Join(TimeSpan.FromSeconds(StayOpenSeconds + 120)), "Form1 did not finish")
        If Not Seen.ContainsKey("Closed") Then Seen("Closed") = "True"
        Return Seen
    End Function

    ''' <summary>
    ''' Starts ObtaLia.exe with http_proxy naming the course server replacement. Mono names a
    ''' process after the file of its runtime, so the runtime runs under a link named ObtaLia (see
    ''' README): the single-instance check and FormClosing look for processes of that name.
    ''' </summary>
    Public Function Start() As Process
        Dim Runtime As String = RuntimeNamed("ObtaLia", Root)
        Dim Info As New ProcessStartInfo(Runtime, """" & Path.Combine(Path.GetDirectoryName(New Uri(GetType(Course).Assembly.CodeBase).LocalPath), "ObtaLia.exe") & """")
        Info.UseShellExecute = False
        Info.EnvironmentVariables("http_proxy") = Server.ProxyUrl
        Info.EnvironmentVariables.Remove("no_proxy")
        Started.Add(Process.Start(Info))
        Return Started.Last()
    End Function

    Private ReadOnly Started As New List(Of Process)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p As Process In Started
            If Not p.HasExited Then p.Kill()
        Next
        If Server IsNot Nothing Then Server.Dispose()
        Registry.CurrentUser.DeleteSubKeyTree(KeyPath, False)
        Try
            Directory.Delete(Root, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
