' CourseServer: replacement for the course publisher's web server (stand-in, not the publisher's code).
' Usage: CourseServer.exe <port> <folder>
' Serves the files of <folder> on http://127.0.0.1:<port>/ ; the URL path maps to the folder
' ("/Downloads/Inv2020/Data/x.ENCRYPTED" -> "<folder>/Downloads/Inv2020/Data/x.ENCRYPTED").
' Takes both request forms, "GET /path" and the proxy form "GET http://host/path", so programs
' reach it through http_proxy with their own URLs unchanged. A file that is missing is answered,
' like the real server's redirect, with an HTML page that contains "Page Not Found". The
' registration page (a licence server) always refuses: a page titled "RegistrationExceed".
Module CourseServer

    Const RegistrationPath As String = "/Downloads/Templates/course_T1_registration.php"

    Dim Root As String = ""

    Sub Main(ByVal args() As String)
        If args.Length < 2 Then
            Console.WriteLine("Usage: CourseServer.exe <port> <folder>")
            Environment.Exit(2)
        End If
        Root = Path.GetFullPath(args(1))
        Dim Listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        Listener.Start()
        Console.WriteLine("Serving " & Root & " on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim Client As TcpClient = Listener.AcceptTcpClient()
            Dim Worker As New Thread(AddressOf Answer)
            Worker.IsBackground = True
            Worker.Start(Client)
        Loop
    End Sub

    ' Answers one request, then closes the connection.
    Private Sub Answer(ByVal state As Object)
        Dim Client As TcpClient = CType(state, TcpClient)
        Try
            Using Stream As NetworkStream = Client.GetStream()
                Dim RequestLine As String = ReadLine(Stream)
                Dim Length As Integer = 0
                Dim Header As String = ReadLine(Stream)
                Do While Header <> ""
                    If Header.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then Length = CInt(Header.Substring(15).Trim())
                    Header = ReadLine(Stream)
                Loop
                For i As Integer = 1 To Length
                    Stream.ReadByte()
                Next
                Dim Parts() As String = RequestLine.Split(" "c)
                If Parts.Length < 2 Then Exit Sub
                Dim Target As String = Parts(1)
                ' Proxy form: drop "scheme://host[:port]".
                If Target.Contains("://") Then
                    Target = Target.Substring(Target.IndexOf("://") + 3)
                    Target = If(Target.Contains("/"), Target.Substring(Target.IndexOf("/")), "/")
                End If
                If Target.Contains("?") Then Target = Target.Substring(0, Target.IndexOf("?"))
                Target = Uri.UnescapeDataString(Target)

                Dim FilePath As String = Path.Combine(Root, Target.TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar))
                Dim Body() As Byte
                Dim ContentType As String = "text/html"
                If Target = RegistrationPath Then
                    Body = Encoding.UTF8.GetBytes(Page("RegistrationExceed", "Registration refused: the number of registrations for this product key has been exceeded."))
                ElseIf File.Exists(FilePath) Then
                    Body = File.ReadAllBytes(FilePath)
                    Dim Extension As String = Path.GetExtension(FilePath).ToLowerInvariant()
                    If Extension <> ".htm" And Extension <> ".html" Then ContentType = "application/octet-stream"
                Else
                    Body = Encoding.UTF8.GetBytes(Page("Page Not Found", "Page Not Found: " & Target))
                End If
                Console.WriteLine(Parts(0) & " " & Target & " " & Body.Length)

                Dim Head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf &
                                                             "Content-Type: " & ContentType & vbCrLf &
                                                             "Content-Length: " & Body.Length & vbCrLf &
                                                             "Connection: close" & vbCrLf & vbCrLf)
                Stream.Write(Head, 0, Head.Length)
                If Parts(0) <> "HEAD" Then Stream.Write(Body, 0, Body.Length)
            End Using
        Catch ex As IOException
        Finally
            Client.Close()
        End Try
    End Sub

    Private Function Page(ByVal Title As String, ByVal Text As String) As String
        Return "<html>" & vbCrLf & "<head><title>" & Title & "</title></head>" & vbCrLf &
               "<body>" & vbCrLf & "<p>" & WebUtility.HtmlEncode(Text) & "</p>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf
    End Function

    Private Function ReadLine(ByVal Stream As NetworkStream) As String
        Dim Line As New StringBuilder()
        Dim b As Integer = Stream.ReadByte()
        Do While b <> -1 And b <> 10
            If b <> 13 Then Line.Append(ChrW(b))
            b = Stream.ReadByte()
        Loop
        Return Line.ToString()
    End Function

End Module
