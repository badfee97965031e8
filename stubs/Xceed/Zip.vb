' Replacement for the Xceed.Zip classes the lesson player calls (an outside library): the licence
' key is only stored, and ZipArchive hands the extraction of password-protected zips on to
' SharpZipLib.
Imports ICSharpCode.SharpZipLib.Zip
Imports Xceed.FileSystem

Namespace Zip

    Public NotInheritable Class Licenser
        Public Shared Property LicenseKey As String = ""
    End Class

    ''' <summary>Events raised while an archive is processed; the player subscribes to none.</summary>
    Public Class ZipEvents
    End Class

    Public Class ZipArchive
        Private ReadOnly zipFile As DiskFile

        Public Property DefaultDecryptionPassword As String = ""

        Public Sub New(ByVal zipFile As DiskFile)
            Me.zipFile = zipFile
        End Sub

        Public ReadOnly Property Exists As Boolean
            Get
                Return zipFile.Exists
            End Get
        End Property

        ''' <summary>
        ''' Extracts the archive's files into destinationFolder, those in sub folders only when
        ''' recursive, and overwrites files that are there only when replaceExistingFiles.
        ''' </summary>
        Public Sub CopyFilesTo(ByVal destinationFolder As DiskFolder, ByVal recursive As Boolean, ByVal replaceExistingFiles As Boolean)
            Using archive As New ZipFile(zipFile.FullName)
                If DefaultDecryptionPassword <> "" Then archive.Password = DefaultDecryptionPassword
                For Each entry As ZipEntry In archive
                    If Not entry.IsFile Then Continue For
                    If Not recursive AndAlso entry.Name.Contains("/") Then Continue For
                    Dim target As String = Path.Combine(destinationFolder.FullName, entry.Name.Replace("/"c, Path.DirectorySeparatorChar))
                    If File.Exists(target) AndAlso Not replaceExistingFiles Then Continue For
                    Directory.CreateDirectory(Path.GetDirectoryName(target))
                    Using input As Stream = archive.GetInputStream(entry), output As Stream = File.Create(target)
                        input.CopyTo(output)
                    End Using
                Next
            End Using
        End Sub
    End Class

End Namespace
