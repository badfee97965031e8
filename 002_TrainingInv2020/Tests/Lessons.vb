' Test helper: makes lesson archives the way the course server ships them: a zip protected with
' the player's password, holding "<name>.ENCRYPTED", a .wmv whose ASF header gives its duration.
Imports ICSharpCode.SharpZipLib.Zip

Public Module Lessons

    Public Const ArchivePassword As String = "<ARCHIVE_PASSWORD>"

    ''' <summary>The smallest .wmv the player's stand-in reads: an ASF header with a File Properties object.</summary>
    Public Function Wmv(ByVal seconds As Double) As Byte()
        Using stream As New MemoryStream(), writer As New BinaryWriter(stream)
            writer.Write(New Guid("75B22630-668E-11CF-A6D9-00AA0062CE6C").ToByteArray())
            writer.Write(CLng(30 + 104))
            writer.Write(1)
            writer.Write(CByte(1))
            writer.Write(CByte(2))
            writer.Write(New Guid("8CABDCA1-A947-11CF-8EE4-00C00C205365").ToByteArray())
            writer.Write(CLng(104))
            writer.Write(New Byte(15) {})
            writer.Write(CLng(0))
            writer.Write(CLng(0))
            writer.Write(CLng(0))
            writer.Write(CLng(seconds * 10000000.0))
            writer.Write(CLng(seconds * 10000000.0))
            writer.Write(CLng(0))
            writer.Write(2)
            writer.Write(0)
            writer.Write(0)
            writer.Write(0)
            Return stream.ToArray()
        End Using
    End Function

    ''' <summary>Writes folder\name.ENCRYPTED, a password zip holding name.ENCRYPTED; returns its size.</summary>
    Public Function MakeArchive(ByVal folder As String, ByVal name As String, ByVal seconds As Double) As Long
        Dim archive As String = Path.Combine(folder, name & ".ENCRYPTED")
        Using zip As New ZipOutputStream(File.Create(archive))
            zip.Password = ArchivePassword
            zip.PutNextEntry(New ZipEntry(name & ".ENCRYPTED"))
            Dim content() As Byte = Wmv(seconds)
            zip.Write(content, 0, content.Length)
        End Using
        Return New FileInfo(archive).Length
    End Function

    ''' <summary>Makes the trial lessons' archives Inv2020T01, Inv2020T02, ... in folder, one a clip length,
    ''' and writes their sizes to the size list Inv2020TS01.ENCRYPTED there.</summary>
    Public Sub MakeTrialLessons(ByVal folder As String, ParamArray seconds() As Double)
        Dim sizes As New List(Of String)
        For i As Integer = 0 To seconds.Length - 1
            sizes.Add(MakeArchive(folder, "Inv2020T0" & (i + 1), seconds(i)).ToString())
        Next
        File.WriteAllLines(Path.Combine(folder, "Inv2020TS01.ENCRYPTED"), sizes)
    End Sub

End Module
