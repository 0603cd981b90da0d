' Holds the alert settings for one call category: log style, two sound slots and several on/off
' switches. Serialize and Unserialize convert an instance to and from a string dictionary through
' L3.DictionaryHandler under fixed key names. Merge folds two instances into a new one, so several
' matching categories can yield one action.
Option Strict On
Option Explicit On

Namespace Config
    Class CallAction
        ' ログ
        '   デフォルトtrue（太字）
        Friend LogIsBold As Boolean = True

        ' 音１
        '   デフォルトfalse（無効）
        '   デフォルト「なし」
        Friend Sound1Use As Boolean = False
        Friend Sound1File As String = ""

        ' 音２
        '   デフォルトtrue（有効）
        '   デフォルト「Exclamation」
        Private Const CON_DefaultSound2 As String = "Exclamation"
        Friend Sound2Use As Boolean = True
        Friend Sound2File As String = CON_DefaultSound2

        ' スクリーンセーバー
        '   デフォルトtrue（有効）
        Friend ScreenSaverCancel As Boolean = True

        ' 通知ポップアップ
        '   デフォルトtrue（有効）
        Friend NoticePopup As Boolean = True

        Friend AlertDialog As Boolean = False

        ' DOL起動
        Friend DolActive As Boolean = False

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The key names must match the columns CallInfoList.Save declares for the action file and
        ''' the keys Unserialize reads.
        ''' </summary>
        Friend Function Serialize() As Dictionary(Of String, String)
            Dim dic As New L3.DictionaryHandler

            dic.SetValue("LogBold", Me.LogIsBold)
            dic.SetValue("Sound1Use", Me.Sound1Use)
            dic.SetValue("Sound1File", Me.Sound1File)
            dic.SetValue("Sound2Use", Me.Sound2Use)
            dic.SetValue("Sound2File", Me.Sound2File)
            dic.SetValue("ScreenSaverCancel", Me.ScreenSaverCancel)
            dic.SetValue("NoticePopup", Me.NoticePopup)
            dic.SetValue("AlertDialog", Me.AlertDialog)
            dic.SetValue("DolActive", Me.DolActive)

            Return dic.Dictionary
        End Function

        Friend Sub Unserialize(ByVal serializedValue As Dictionary(Of String, String))
            Dim dic As New L3.DictionaryHandler
            dic.Dictionary = serializedValue

            ' The third argument is the fallback for a missing key. A record without a key
            ' therefore turns that setting off or empties it, instead of keeping initializers such
            ' as True for LogIsBold or Exclamation for Sound2File.
            dic.GetValue("LogBold", Me.LogIsBold, False)
            dic.GetValue("Sound1Use", Me.Sound1Use, False)
            dic.GetValue("Sound1File", Me.Sound1File, "")
            dic.GetValue("Sound2Use", Me.Sound2Use, False)
            dic.GetValue("Sound2File", Me.Sound2File, "")
            dic.GetValue("ScreenSaverCancel", Me.ScreenSaverCancel, False)
            dic.GetValue("NoticePopup", Me.NoticePopup, False)
            dic.GetValue("AlertDialog", Me.AlertDialog, False)
            dic.GetValue("DolActive", Me.DolActive, False)
        End Sub

        Friend Shared Function Merge(callAction1 As CallAction, callAction2 As CallAction) As CallAction
            Dim result As New CallAction
            ' 全て無効から始める（Unserializeの既定値は全てFalse・空）
            result.Unserialize(New Dictionary(Of String, String))

            ' Booleans are ORed, so a setting is on if either input has it on. Each sound file
            ' takes the first non-empty value, with callAction1 winning over callAction2. Example:
            ' files "" and "Exclamation" give "Exclamation", and "a.wav" and "b.wav" give "a.wav".
            For Each ca As CallAction In {callAction1, callAction2}
                result.LogIsBold = result.LogIsBold Or ca.LogIsBold
                result.Sound1Use = result.Sound1Use Or ca.Sound1Use
                result.Sound1File = CStr(IIf(result.Sound1File <> "", result.Sound1File, ca.Sound1File))
                result.Sound2Use = result.Sound2Use Or ca.Sound2Use
                result.Sound2File = CStr(IIf(result.Sound2File <> "", result.Sound2File, ca.Sound2File))
                result.ScreenSaverCancel = result.ScreenSaverCancel Or ca.ScreenSaverCancel
                result.NoticePopup = result.NoticePopup Or ca.NoticePopup
                result.AlertDialog = result.AlertDialog Or ca.AlertDialog
                result.DolActive = result.DolActive Or ca.DolActive

            Next

            ' The result is a new instance, and neither input is changed.
            Return result
        End Function
    End Class

End Namespace
