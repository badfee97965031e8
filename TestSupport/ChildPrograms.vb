' Test support: runs the programs as child processes the way the user starts them, and drives their
' windows with xdotool on the test's X display. A test project links this file.
Imports System.IO

Public Module ChildPrograms

    ''' <summary>Runs xdotool with the arguments and returns what it prints.</summary>
    Public Function Xdo(ByVal Args As String) As String
        Dim Info As New ProcessStartInfo("xdotool", Args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using Tool As Process = Process.Start(Info)
            Dim Output As String = Tool.StandardOutput.ReadToEnd()
            Tool.WaitForExit()
            Return Output.Trim()
        End Using
    End Function

    ''' <summary>The id of the first visible window whose title matches Pattern (a regular expression, as
    ''' xdotool takes it), "" when none comes within Seconds.</summary>
    Public Function WaitForWindow(ByVal Pattern As String, Optional ByVal Seconds As Integer = 60) As String
        Dim Until As DateTime = DateTime.Now.AddSeconds(Seconds)
        Do
            Dim Found As String = Xdo("search --onlyvisible --name """ & Pattern & """").Split(ControlChars.Lf)(0)
            If Found <> "" Then Return Found
            Threading.Thread.Sleep(250)
        Loop While DateTime.Now < Until
        Return ""
    End Function

    ''' <summary>
    ''' The mono runtime under a link named after the program, in Folder. Mono names other processes
    ''' after the file of their runtime, so a program's single-instance check only sees a second copy
    ''' that runs under such a link (see README).
    ''' </summary>
    Public Function RuntimeNamed(ByVal Program As String, ByVal Folder As String) As String
        Dim Runtime As String = Path.Combine(Folder, Program)
        If Not File.Exists(Runtime) Then
            Directory.CreateDirectory(Folder)
            Dim Mono As String = Process.GetCurrentProcess().MainModule.FileName
            Process.Start("sh", "-c 'ln -f """ & Mono & """ """ & Runtime & """ || cp """ & Mono & """ """ & Runtime & """'").WaitForExit()
        End If
        Return Runtime
    End Function

End Module
