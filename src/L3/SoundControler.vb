' Plays a notification sound that is either the name of a standard system sound or a path to an
' audio file. Files play through a Windows Media Player COM object, and the player's playing and
' stopped states are re-raised as PlayStarted and PlayStopped. SoundPlay always stops the player
' first. A name that matches no system sound and no existing file falls back to the Hand sound. An
' MCI-based play and stop pair shares a fixed device alias.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace L3
Friend Class SoundControler

    Private Const CON_CALL_SOUND_NONE As String = "（なし）"
    Private Const CON_CALL_SOUND_BLANK As String = ""
    Private Const CON_THEN_SOUND_FILE_NOTHING_SOUND As String = "Hand"

    ''' <summary>再生が開始されたときに発生します</summary>
    Friend Event PlayStarted()
    ''' <summary>再生が停止したときに発生します</summary>
    Friend Event PlayStopped()

#Region "Win Mutimedia API"

    <DllImport("winmm.dll", CharSet:=CharSet.Auto)> _
    Private Shared Function mciSendString(ByVal command As String, _
        ByVal buffer As StringBuilder, ByVal bufferSize As Integer, _
        ByVal hwndCallback As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' The open command names the device by this alias, so the alias must be closed before it can
    ''' be opened again.
    ''' </summary>
    Private Const aliasName As String = "MediaFile"

#End Region

    ''' <summary>
    ''' The player has to exist before any play or stop call, because those go straight to
    ''' WMP.controls.
    ''' </summary>
    Public Sub New()
        '初期化
        WMP_Init()
    End Sub

    Friend Sub SoundPlay(ByVal sound As String)
        SoundStop()

        ' Names are trimmed and lowercased before matching, so "  beep " plays Beep and
        ' whitespace-only input plays nothing. A Nothing argument throws here.
        Select Case sound.Trim.ToLower
            Case CON_CALL_SOUND_NONE
                Return
            Case CON_CALL_SOUND_BLANK
                Return
            Case "Asterisk".ToLower
                System.Media.SystemSounds.Asterisk.Play()
            Case "Beep".ToLower
                System.Media.SystemSounds.Beep.Play()
            Case "Exclamation".ToLower
                System.Media.SystemSounds.Exclamation.Play()
            Case CON_THEN_SOUND_FILE_NOTHING_SOUND.ToLower
                System.Media.SystemSounds.Hand.Play()
            Case "Question".ToLower
                System.Media.SystemSounds.Question.Play()
            ' The file check uses the untrimmed argument. A missing file recurses with "Hand",
            ' which matches its own case, so the recursion ends after one level.
            Case Else
                '音声ファイル
                If System.IO.File.Exists(sound) Then
                    SoundFilePlay(sound)
                Else
                    SoundPlay(CON_THEN_SOUND_FILE_NOTHING_SOUND)
                End If
        End Select

    End Sub

    Friend Sub SoundFilePlay(ByVal soundFile As String)
        WMP_Play(soundFile)
    End Sub
    Friend Sub SoundStop()
        WMP_Stop()
    End Sub


    Private WithEvents WMP As WMPLib.WindowsMediaPlayer

#Region "Windos Media Player Code"
    Private Sub WMP_Init()
        WMP = New WMPLib.WindowsMediaPlayer()
    End Sub

    Private Sub WMP_Dispose()
        If WMP IsNot Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(WMP)
        End If
    End Sub

    Private Sub WMP_Play(ByVal fileName As String)
        ' Setting URL loads the file, and play then starts it. The state changes come back through
        ' WMP_PlayStateChange.
        WMP.URL = fileName
        WMP.controls.play()
    End Sub

    Private Sub WMP_Stop()
        WMP.controls.stop()
    End Sub

    Private Sub WMP_PlayStateChange(ByVal NewState As Integer) Handles WMP.PlayStateChange

        Select Case CType(NewState, WMPLib.WMPPlayState)
            Case WMPLib.WMPPlayState.wmppsPlaying
                '再生中
                RaiseEvent PlayStarted()

            Case WMPLib.WMPPlayState.wmppsStopped
                RaiseEvent PlayStopped()
            ' States other than playing and stopped raise no event and are only written to the
            ' console.
            Case Else
                System.Console.WriteLine(CType(NewState, WMPLib.WMPPlayState))
        End Select

    End Sub

#End Region


#Region "MCI Play Code"
    Private Shared Sub MCIPlay(ByVal fileName As String)
        Dim command As String

        'デバイスを開く
        command = "open """ & fileName & """ alias " + aliasName
        ' If the device cannot be opened, playback is skipped.
        If mciSendString(command, Nothing, 0, IntPtr.Zero) <> 0 Then
            Return
        End If
        '再生する
        command = "play " + aliasName
        mciSendString(command, Nothing, 0, IntPtr.Zero)
    End Sub

    Private Shared Sub MCIStop()
        Dim command As String
        '停止する
        command = "stop " + aliasName
        mciSendString(command, Nothing, 0, IntPtr.Zero)
        '閉じる
        command = "close " + aliasName
        mciSendString(command, Nothing, 0, IntPtr.Zero)
    End Sub
#End Region
End Class
End Namespace
