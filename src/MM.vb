''' <summary>
''' Plays one sound file at a time through Windows Media Player's automation object, late-bound.
''' </summary>
Public Class MM
    Private player As Object = CreateObject("WMPlayer.OCX")
    Public FileName As String = ""

    Public Sub Play()
        player.URL = FileName
        player.controls.play()
    End Sub

    Public Sub StopPlay()
        player.controls.stop()
    End Sub

    ''' <summary>
    ''' 0 to 100, the scale of Form1's volume slider.
    ''' </summary>
    Public Sub SetVolume(ByVal volume As Integer)
        player.settings.volume = volume
    End Sub

    ''' <summary>
    ''' playState 3 is playing; before anything has played this is False.
    ''' </summary>
    Public ReadOnly Property IsPlaying() As Boolean
        Get
            Return player.playState = 3
        End Get
    End Property
End Class
