' Stand-in for the Windows Media Player control (AxWMPLib, a Windows renderer). It draws nothing:
' it keeps the player's state, advances currentPosition while playing (elapsed time x rate, up to
' the duration) and reads the duration from the ASF (.wmv) file header, 0 where there is none.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports WMPLib

Namespace Global.AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize, IWMPControls, IWMPSettings, IWMPMedia

        Private mediaUrl As String = ""
        Private mediaDuration As Double = 0
        Private playing As Boolean = False
        Private startPosition As Double = 0
        Private startTime As DateTime
        Private playRate As Double = 1
        Private playVolume As Integer = 50

        Public Property OcxState As AxHost.State
        Public Property stretchToFit As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Opens the media file: the position goes back to 0 and playing stops.</summary>
        Public Property URL As String
            Get
                Return mediaUrl
            End Get
            Set(value As String)
                ' Setting URL leaves this stub stopped until play is called, unlike the Windows
                ' Media Player control, which by default (autoStart true) starts playing the new
                ' media as soon as its URL is set.
                playing = False
                startPosition = 0
                mediaUrl = If(value, "")
                mediaDuration = ReadAsfDuration(mediaUrl)
            End Set
        End Property

        Public Sub close()
            URL = ""
        End Sub

        Public ReadOnly Property Ctlcontrols As IWMPControls
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property settings As IWMPSettings
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property currentMedia As IWMPMedia
            Get
                Return Me
            End Get
        End Property

        Private Sub play() Implements IWMPControls.play
            If mediaUrl = "" OrElse playing Then Return
            If startPosition >= mediaDuration Then startPosition = 0
            startTime = DateTime.Now
            playing = True
        End Sub

        Private Sub pause() Implements IWMPControls.pause
            startPosition = Position
            playing = False
        End Sub

        Private Property Position As Double Implements IWMPControls.currentPosition
            Get
                If Not playing Then Return startPosition
                Return Math.Min(mediaDuration, startPosition + (DateTime.Now - startTime).TotalSeconds * playRate)
            End Get
            Set(value As Double)
                startPosition = Math.Max(0, Math.Min(mediaDuration, value))
                startTime = DateTime.Now
            End Set
        End Property

        Private Property Volume As Integer Implements IWMPSettings.volume
            Get
                Return playVolume
            End Get
            Set(value As Integer)
                playVolume = Math.Max(0, Math.Min(100, value))
            End Set
        End Property

        Private Property Rate As Double Implements IWMPSettings.rate
            Get
                Return playRate
            End Get
            Set(value As Double)
                Position = Position
                playRate = value
            End Set
        End Property

        Private ReadOnly Property Duration As Double Implements IWMPMedia.duration
            Get
                Return mediaDuration
            End Get
        End Property

        Private Shared ReadOnly AsfHeaderId As New Guid("75B22630-668E-11CF-A6D9-00AA0062CE6C")
        Private Shared ReadOnly AsfFilePropertiesId As New Guid("8CABDCA1-A947-11CF-8EE4-00C00C205365")

        ''' <summary>
        ''' The play duration of the File Properties object in the ASF header (100-ns units) less the
        ''' preroll (ms), in seconds; 0 when the file is missing or has no such header.
        ''' </summary>
        Private Shared Function ReadAsfDuration(ByVal fileName As String) As Double
            If fileName = "" OrElse Not File.Exists(fileName) Then Return 0
            Using reader As New BinaryReader(File.OpenRead(fileName))
                If reader.BaseStream.Length < 30 OrElse New Guid(reader.ReadBytes(16)) <> AsfHeaderId Then Return 0
                reader.ReadInt64()
                Dim count As Integer = reader.ReadInt32()
                reader.ReadInt16()
                For i As Integer = 1 To count
                    Dim start As Long = reader.BaseStream.Position
                    If start + 24 > reader.BaseStream.Length Then Return 0
                    Dim id As New Guid(reader.ReadBytes(16))
                    Dim size As Long = reader.ReadInt64()
                    If id = AsfFilePropertiesId Then
                        If start + 88 > reader.BaseStream.Length Then Return 0
                        reader.BaseStream.Position = start + 64
                        Dim playDuration As Long = reader.ReadInt64()
                        reader.ReadInt64()
                        Dim preroll As Long = reader.ReadInt64()
                        Return Math.Max(0, playDuration / 10000000.0 - preroll / 1000.0)
                    End If
                    If size < 24 Then Return 0
                    reader.BaseStream.Position = start + size
                Next
            End Using
            Return 0
        End Function
    End Class

End Namespace
