' Scans the drive letters A: through Z: for a marker file named by CDCheckFile under
' \Support\Data\, and records the first drive that has it in the shared CDDrive field. CDCheckFile
' must hold the marker name before CDInstalled is called. Code that runs after a True result can
' rely on CDDrive to build paths to the disc's content.
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports System.IO
Imports WMPLib
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True as soon as one drive has the marker file, and False after all 26 letters have
    ''' been tried without a match.
    ''' </summary>
    Private Function CDInstalled() As Boolean
        Dim Path As String
        ' Stays False unless a probe succeeds, so the final return reports failure with no extra
        ' bookkeeping.
        Dim Result As Boolean = False

        ' Each probe joins a fixed drive root and folder with CDCheckFile, so the only thing that
        ' changes from one block to the next is the drive letter.
        Path = "A:\Support\Data\" + CDCheckFile
        ' File.Exists returns False, and does not throw, for a missing drive, an empty removable
        ' drive, an invalid path or a file the process may not read, so the scan simply moves on
        ' in those cases.
        If File.Exists(Path) Then
            ' Stores only the letter and colon with no trailing backslash, so callers must add the
            ' separator themselves when building paths from CDDrive.
            CDDrive = "A:"
            Result = True
            ' Returning early means the earliest letter wins. If the marker exists on both D: and
            ' F:, D: is probed first, CDDrive becomes "D:", and F: is never checked.
            Return (Result)
        End If
        Path = "B:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "B:"
            Result = True
            Return (Result)
        End If
        Path = "C:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "C:"
            Result = True
            Return (Result)
        End If
        Path = "D:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "D:"
            Result = True
            Return (Result)
        End If
        Path = "E:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "E:"
            Result = True
            Return (Result)
        End If
        Path = "F:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "F:"
            Result = True
            Return (Result)
        End If
        Path = "G:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "G:"
            Result = True
            Return (Result)
        End If
        Path = "H:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "H:"
            Result = True
            Return (Result)
        End If
        Path = "I:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "I:"
            Result = True
            Return (Result)
        End If
        Path = "J:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "J:"
            Result = True
            Return (Result)
        End If
        Path = "K:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "K:"
            Result = True
            Return (Result)
        End If
        Path = "L:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "L:"
            Result = True
            Return (Result)
        End If
        Path = "M:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "M:"
            Result = True
            Return (Result)
        End If
        Path = "N:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "N:"
            Result = True
            Return (Result)
        End If
        Path = "O:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "O:"
            Result = True
            Return (Result)
        End If
        Path = "P:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "P:"
            Result = True
            Return (Result)
        End If
        Path = "Q:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "Q:"
            Result = True
            Return (Result)
        End If
        Path = "R:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "R:"
            Result = True
            Return (Result)
        End If
        Path = "S:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "S:"
            Result = True
            Return (Result)
        End If
        Path = "T:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "T:"
            Result = True
            Return (Result)
        End If
        Path = "U:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "U:"
            Result = True
            Return (Result)
        End If
        Path = "V:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "V:"
            Result = True
            Return (Result)
        End If
        Path = "W:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "W:"
            Result = True
            Return (Result)
        End If
        Path = "X:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "X:"
            Result = True
            Return (Result)
        End If
        Path = "Y:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "Y:"
            Result = True
            Return (Result)
        End If
        ' Z: is the last letter tried. There is no probing of network shares or folders outside
        ' the drive roots.
        Path = "Z:\Support\Data\" + CDCheckFile
        If File.Exists(Path) Then
            CDDrive = "Z:"
            Result = True
            Return (Result)
        End If
        ' When no drive matched, this returns False and leaves CDDrive holding whatever value it
        ' had before the call.
        Return (Result)
    End Function
End Class
