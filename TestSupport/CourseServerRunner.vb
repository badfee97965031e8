' Test support: starts stubs/CourseServer (the course-server replacement) on a free port of
' 127.0.0.1, serving a folder, and stops it on Dispose. A test project links this file and
' references stubs/CourseServer/CourseServer.vbproj, which puts CourseServer.exe beside the tests.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Class CourseServerRunner
    Implements IDisposable

    Public ReadOnly Folder As String
    Public ReadOnly Port As Integer
    Private ReadOnly Server As Process

    ''' <summary>Starts the server on a folder; the URL path maps to files under it.</summary>
    Public Sub New(ByVal ServedFolder As String)
        Folder = ServedFolder
        Directory.CreateDirectory(Folder)
        Dim Probe As New TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        Port = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()

        Dim Info As New ProcessStartInfo(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CourseServerRunner).Assembly.CodeBase).LocalPath), "CourseServer.exe"),
                                         Port & " """ & Folder & """")
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Server = Process.Start(Info)
        AddHandler Server.OutputDataReceived, AddressOf Logged
        Server.BeginOutputReadLine()

        Dim Until As DateTime = DateTime.Now.AddSeconds(20)
        Do
            Try
                Using Client As New TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As SocketException
                If DateTime.Now > Until Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    ''' <summary>The server as a proxy, as http_proxy would name it: http://127.0.0.1:port/</summary>
    Public ReadOnly Property ProxyUrl As String
        Get
            Return "http://127.0.0.1:" & Port & "/"
        End Get
    End Property

    ''' <summary>Writes a file under the served folder, for example "Downloads/Inv2020/Data/x.ENCRYPTED".</summary>
    Public Sub AddFile(ByVal UrlPath As String, ByVal Content() As Byte)
        Dim Target As String = Path.Combine(Folder, UrlPath.TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar))
        Directory.CreateDirectory(Path.GetDirectoryName(Target))
        File.WriteAllBytes(Target, Content)
    End Sub

    ''' <summary>The server logs one line a request; the lines are read and dropped.</summary>
    Private Sub Logged(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not Server.HasExited Then Server.Kill()
            Server.WaitForExit(5000)
        Catch ex As InvalidOperationException
        End Try
    End Sub

End Class
