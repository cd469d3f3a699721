' Stand-in for the Windows Media Player COM library, a host program that can't be had here.
' It keeps what it is told and writes one line to standard output when it plays, or stops what
' it played, so a run shows that an alarm sounded. It plays no sound.

Public Class WindowsMediaPlayer
    Public URL As String
    Public ReadOnly settings As New PlayerSettings
    Public ReadOnly controls As PlayerControls

    Public Sub New()
        controls = New PlayerControls(Me)
    End Sub
End Class

Public Class WindowsMediaPlayerClass
    Inherits WindowsMediaPlayer
End Class

Public Class PlayerSettings
    Public autoStart As Boolean = True
    Public playCount As Integer = 1
End Class

Public Class PlayerControls
    Private ReadOnly player As WindowsMediaPlayer
    Private playing As Boolean

    Public Sub New(owner As WindowsMediaPlayer)
        player = owner
    End Sub

    Public Sub play()
        playing = True
        Console.WriteLine("WMPLib stand-in: play " & player.URL & " x" & player.settings.playCount)
    End Sub

    Public Sub [stop]()
        If Not playing Then Exit Sub
        playing = False
        Console.WriteLine("WMPLib stand-in: stop")
    End Sub
End Class
