' Test helper: runs the lesson player's Form1 in the test process on the test's thread, the way
' the program builds it, answers the message boxes it shows and records their texts.
Imports System.Reflection
Imports Microsoft.Win32

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Public NotInheritable Class PlayerHost
    Implements IDisposable

    Public Const RegistryKeyName As String = "SOFTWARE\\BRASARO Publishing\\Inventor\\Course Player\\2020"

    ''' <summary>Folder of TrainingInv2020.exe and the shipped Support files (the test's bin folder).</summary>
    Public Shared ReadOnly InstallFolder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"

    ''' <summary>The player's CommonAppPath in this process: the all-users folder of the test host.</summary>
    Public Shared ReadOnly Property CommonAppPath As String
        Get
            Return My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
        End Get
    End Property

    Public ReadOnly Form As Form
    ''' <summary>"caption: text" of each message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The button a message box is answered with, from its caption and text.</summary>
    Public Answer As Func(Of String, String, DialogResult) = Function(caption, text) DialogResult.OK

    Private ReadOnly boxWatcher As New Timer With {.Interval = 50}
    Private ReadOnly childrenBefore As HashSet(Of Integer) = ChildIds()
    Private ReadOnly started As New Dictionary(Of Integer, String)
    Private ReadOnly processWatcher As Threading.Thread
    Private disposed As Boolean

    ''' <summary>
    ''' Creates Form1. Downloads, its own and those of the programs it starts, go through a proxy on
    ''' this machine that is closed, unless the test has set http_proxy first.
    ''' </summary>
    Public Sub New()
        If Environment.GetEnvironmentVariable("http_proxy") = "" Then
            Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:9")
        End If
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy(Environment.GetEnvironmentVariable("http_proxy"))
        Form = New TrainingInv2020.Form1()
        ' The program's own BaseDirectory ends with "/", the test host's does not.
        SetField("ThisPath", InstallFolder)
        AddHandler boxWatcher.Tick, AddressOf CloseMessageBoxes
        boxWatcher.Start()
        processWatcher = New Threading.Thread(Sub()
                                                  While Not disposed
                                                      StartedProcesses()
                                                      Threading.Thread.Sleep(10)
                                                  End While
                                              End Sub) With {.IsBackground = True}
        processWatcher.Start()
    End Sub

    ''' <summary>
    ''' Installs the player for this process: InstallLocation is the test's bin folder, AppPath the
    ''' given folder, into which the shipped Support\Control files go; CommonAppPath\Support\Data is
    ''' emptied and gets the shipped Support\Data files.
    ''' </summary>
    Public Shared Sub Install(ByVal appPath As String)
        TakeMachineLock()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryKeyName)
            key.SetValue("InstallLocation", InstallFolder)
            key.SetValue("AppPath", appPath)
        End Using
        My.Computer.FileSystem.CopyDirectory(Path.Combine(InstallFolder, "Support", "Control"), Path.Combine(appPath, "Support", "Control"), True)
        Dim data As String = Path.Combine(CommonAppPath, "Support", "Data")
        If Directory.Exists(data) Then Directory.Delete(data, True)
        My.Computer.FileSystem.CopyDirectory(Path.Combine(InstallFolder, "Support", "Data"), data, True)
    End Sub

    ''' <summary>Removes the player's registry values and the given AppPath folder.</summary>
    Public Shared Sub Uninstall(ByVal appPath As String)
        ClearRegistry()
        If Directory.Exists(appPath) Then Directory.Delete(appPath, True)
        ReleaseMachineLock()
    End Sub

    ''' <summary>Removes the player's registry values (the key itself stays).</summary>
    Public Shared Sub ClearRegistry()
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryKeyName, True)
            If key Is Nothing Then Return
            For Each name As String In key.GetValueNames()
                key.DeleteValue(name)
            Next
        End Using
    End Sub

    Public Shared Sub ReleaseMachineLock()
        If machineLock IsNot Nothing Then machineLock.Dispose()
        machineLock = Nothing
    End Sub

    Private Shared machineLock As FileStream

    ''' <summary>
    ''' CommonAppPath is one folder for every test run on this machine (so is the program's own): Install waits until no other
    ''' run holds it (a lock file older than two minutes is left from a run that died).
    ''' </summary>
    Public Shared Sub TakeMachineLock()
        If machineLock IsNot Nothing Then Return
        Dim lockPath As String = Path.Combine(Path.GetTempPath(), "player-tests.lock")
        Do
            Try
                machineLock = New FileStream(lockPath, FileMode.CreateNew, FileAccess.Write, FileShare.None, 1, FileOptions.DeleteOnClose)
                Return
            Catch ex As IOException
                If File.Exists(lockPath) AndAlso File.GetLastWriteTime(lockPath) < DateTime.Now.AddMinutes(-2) Then File.Delete(lockPath)
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    ''' <summary>A new empty folder under the temp folder.</summary>
    Public Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "player-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Shows the form (Form1_Load runs) and pumps until StartupTimer_Tick has run.</summary>
    Public Sub Start(Optional ByVal timeoutMs As Integer = 20000)
        Form.Show()
        Dim startup As Timer = Field(Of Timer)("StartupTimer")
        Pump(Function() Form.IsDisposed OrElse Not startup.Enabled, timeoutMs)
        Pump(Function() False, 200)
    End Sub

    ''' <summary>Processes window messages (timers, events) until the condition holds or time runs out.</summary>
    Public Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 10000) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(10)
        Loop While watch.ElapsedMilliseconds < timeoutMs
        Return False
    End Function

    ''' <summary>A field of Form1 (a control or a private variable).</summary>
    Public Function Field(Of T)(ByVal name As String) As T
        Return CType(FieldInfo(name).GetValue(Form), T)
    End Function

    Public Sub SetField(ByVal name As String, ByVal value As Object)
        FieldInfo(name).SetValue(Form, value)
    End Sub

    ''' <summary>Calls a method of Form1 (private ones too) and returns its result.</summary>
    Public Function [Call](ByVal name As String, ParamArray args() As Object) As Object
        Try
            Return Form.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(Form, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Closes the form the way the user does (FormClosing runs) and pumps the close.</summary>
    Public Sub Close()
        If Not Form.IsDisposed Then Form.Close()
        Pump(Function() Form.IsDisposed OrElse Not Form.Visible, 2000)
    End Sub

    ''' <summary>Command lines of the processes the player started (ObtaLia.exe through Shell), by id.</summary>
    Public Function StartedProcesses() As Dictionary(Of Integer, String)
        SyncLock started
            For Each id As Integer In ChildIds()
                If childrenBefore.Contains(id) OrElse started.ContainsKey(id) Then Continue For
                Try
                    Dim commandLine As String = File.ReadAllText("/proc/" & id & "/cmdline").Replace(ChrW(0), " ")
                    If commandLine <> "" Then started(id) = commandLine
                Catch ex As IOException
                End Try
            Next
            Return New Dictionary(Of Integer, String)(started)
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
        disposed = True
        processWatcher.Join()
        boxWatcher.Stop()
        boxWatcher.Dispose()
        Form.Dispose()
        For Each id As Integer In StartedProcesses().Keys
            Try
                Process.GetProcessById(id).Kill()
            Catch ex As ArgumentException
            Catch ex As InvalidOperationException
            End Try
        Next
    End Sub

    Private Function FieldInfo(ByVal name As String) As FieldInfo
        Dim info As FieldInfo = Form.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If info Is Nothing Then info = Form.GetType().GetField("_" & name, BindingFlags.Instance Or BindingFlags.NonPublic)
        If info Is Nothing Then Throw New MissingFieldException("Form1", name)
        Return info
    End Function

    ''' <summary>Mono shows a message box as a Form of its own; it is answered and its text kept.</summary>
    Private Sub CloseMessageBoxes(sender As Object, e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If open.GetType().Name <> "MessageBoxForm" OrElse open.Tag IsNot Nothing Then Continue For
            Dim textField As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim text As String = If(textField Is Nothing, "", CStr(textField.GetValue(open)))
            Messages.Add(open.Text & ": " & text)
            open.Tag = "answered"
            open.DialogResult = Answer(open.Text, text)
        Next
    End Sub

    ''' <summary>Ids of the processes whose parent is this process.</summary>
    Private Shared Function ChildIds() As HashSet(Of Integer)
        Dim ids As New HashSet(Of Integer)
        Dim self As Integer = Process.GetCurrentProcess().Id
        For Each dir As String In Directory.GetDirectories("/proc")
            Dim id As Integer
            If Not Integer.TryParse(Path.GetFileName(dir), id) Then Continue For
            Try
                Dim stat As String = File.ReadAllText(Path.Combine(dir, "stat"))
                Dim fields() As String = stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)
                If CInt(fields(1)) = self Then ids.Add(id)
            Catch ex As IOException
            End Try
        Next
        Return ids
    End Function

End Class
