' Stand-in for Windows Media Player's automation object, ProgId "WMPlayer.OCX": a sound device this
' machine lacks, so CreateObject("WMPlayer.OCX") makes this class instead. It holds only what
' webTIMER's player calls. A WAV file plays for the length its header gives, a file that can't be
' read ends at once, and any other file plays until stopped. Each play, stop and volume change
' writes one line to standard error.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WMPlayer.OCX")>
Public Class WindowsMediaPlayer
    Private started As DateTime
    Private length As TimeSpan = TimeSpan.Zero

    Public Property URL() As String = ""

    Public ReadOnly Property controls() As New PlayerControls(Me)

    Public ReadOnly Property settings() As New PlayerSettings()

    ''' <summary>
    ''' 3 while playing, 1 otherwise.
    ''' </summary>
    Public ReadOnly Property playState() As Integer
        Get
            If DateTime.UtcNow - started < length Then Return 3
            Return 1
        End Get
    End Property

    Private Sub Play()
        Console.Error.WriteLine("WMPlayer.OCX: play " & URL)
        started = DateTime.UtcNow
        length = PlayLength(URL)
    End Sub

    Private Sub StopPlay()
        Console.Error.WriteLine("WMPlayer.OCX: stop")
        length = TimeSpan.Zero
    End Sub

    ''' <summary>
    ''' A WAV file's data chunk size over the byte rate of its fmt chunk; TimeSpan.MaxValue for a
    ''' file that is not WAV, and zero for one that can't be read.
    ''' </summary>
    Private Shared Function PlayLength(ByVal path As String) As TimeSpan
        Try
            Using reader As New BinaryReader(File.OpenRead(path))
                Dim riff As String = Text.Encoding.ASCII.GetString(reader.ReadBytes(12))
                If Not riff.StartsWith("RIFF") OrElse Not riff.EndsWith("WAVE") Then Return TimeSpan.MaxValue
                Dim byteRate As Integer = 0
                While reader.BaseStream.Length - reader.BaseStream.Position >= 8
                    Dim chunk As String = Text.Encoding.ASCII.GetString(reader.ReadBytes(4))
                    Dim size As Integer = reader.ReadInt32()
                    If chunk = "data" AndAlso byteRate > 0 Then Return TimeSpan.FromSeconds(size / byteRate)
                    If chunk = "fmt " Then
                        reader.ReadBytes(8)
                        byteRate = reader.ReadInt32()
                        size -= 12
                    End If
                    reader.BaseStream.Seek(size + (size And 1), SeekOrigin.Current)
                End While
            End Using
            Return TimeSpan.MaxValue
        Catch ex As Exception
            Return TimeSpan.Zero
        End Try
    End Function

    Public Class PlayerControls
        Private ReadOnly player As WindowsMediaPlayer

        Friend Sub New(ByVal player As WindowsMediaPlayer)
            Me.player = player
        End Sub

        Public Sub play()
            player.Play()
        End Sub

        Public Sub [stop]()
            player.StopPlay()
        End Sub
    End Class

    Public Class PlayerSettings
        Private level As Integer = 100

        ''' <summary>
        ''' 0 to 100.
        ''' </summary>
        Public Property volume() As Integer
            Get
                Return level
            End Get
            Set(ByVal value As Integer)
                level = value
                Console.Error.WriteLine("WMPlayer.OCX: volume " & value)
            End Set
        End Property
    End Class
End Class
