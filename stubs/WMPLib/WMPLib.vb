' Stand-in for the Windows Media Player COM interop (WMPLib): a plain player that plays nothing.
' It keeps the URL and raises PlayStateChange with playing / stopped as play and stop are called,
' which is all that L3.SoundControler uses.
Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
    End Enum

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal NewState As Integer)

    Public Class WindowsMediaPlayer
        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

        Public Property URL As String = ""
        Public ReadOnly Property controls As IWMPControls

        Public Sub New()
            controls = New IWMPControls(Me)
        End Sub

        Friend Sub OnPlayStateChange(ByVal state As WMPPlayState)
            RaiseEvent PlayStateChange(state)
        End Sub
    End Class

    Public Class IWMPControls
        Private ReadOnly _player As WindowsMediaPlayer

        Friend Sub New(ByVal player As WindowsMediaPlayer)
            _player = player
        End Sub

        Public Sub play()
            _player.OnPlayStateChange(WMPPlayState.wmppsPlaying)
        End Sub

        Public Sub [stop]()
            _player.OnPlayStateChange(WMPPlayState.wmppsStopped)
        End Sub
    End Class

End Namespace
