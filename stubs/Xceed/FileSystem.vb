' Replacement for the Xceed.FileSystem classes the lesson player calls (an outside library):
' DiskFile and DiskFolder name a file and a folder on the disk.
Namespace FileSystem

    Public Class DiskFile
        Public ReadOnly Property FullName As String

        Public Sub New(ByVal fullName As String)
            Me.FullName = fullName
        End Sub

        Public ReadOnly Property Exists As Boolean
            Get
                Return File.Exists(FullName)
            End Get
        End Property
    End Class

    Public Class DiskFolder
        Public ReadOnly Property FullName As String

        Public Sub New(ByVal fullName As String)
            Me.FullName = fullName
        End Sub
    End Class

End Namespace
