' Groups the application's fixed values into nested classes. These hold product identity strings,
' exact chat log message texts used to recognize special events, timer intervals, folder and file
' paths, and default names and colors for each log line kind. Values that need building, such as
' the regular expressions and the color tables, are created on the first call inside Static
' locals, and the same object is returned afterwards. Paths are recomputed on every call from the
' executable's folder or the user's Personal folder.
Imports System.Text.RegularExpressions

''' <summary>
''' 定数
''' </summary>
Friend Class Define
    ''' <summary>
    ''' アプリケーション
    ''' </summary>
    Friend Class Product
        ''' <summary>
        ''' The same text is the color alias CreateOriginalLog looks up and the first name in
        ''' LogKind.Name.
        ''' </summary>
        Friend Const ProductNameShort As String = "JALMERIX"
        Friend Const ProductName As String = "DOLログ見張り台"
        Friend Const ProductVersion As String = "5.0.0.0"
        Friend Const ProductCopyright As String = "player@example"
        Friend Const MutexKey As String = "Mutex_JALMERIX_3"
    End Class

    ''' <summary>
    ''' ログ
    ''' </summary>
    Friend Class SpecialLog
        Friend Const Word_Arashi_Start As String = "嵐が来ました！　帆を広げていると転覆してしまいます！"
        Friend Const Word_Arashi_End As String = "嵐は去ったようです"
        Friend Const Word_Logout_Start As String = "ログアウトまで5秒"
        Friend Const Word_Logout_Cancel As String = "ログアウトがキャンセルされました"
        Friend Const Word_Houchi_Start As String = "あと10分放置状態が続くと自動的にログアウトします"
        Friend Const Word_Houchi_Cancel As String = "放置状態が解除されました"
        Friend Const Word_Tarot_End As String = "タロットの効果が切れました"

        ''' <summary>
        ''' Built on the first call and kept in the Static local, so later calls return the same
        ''' compiled Regex. It matches only a whole message with some non-empty text between 『 and 』
        ''' followed by the fixed ending.
        ''' </summary>
        Friend Shared Function Word_Tarot_StartRegex() As Regex
            Static ins As Regex = Nothing
            If ins Is Nothing Then
                ins = New Regex("^『.+』のタロットを引きました$", RegexOptions.Compiled)
            End If
            Return ins
        End Function

        Friend Shared Function Word_Tarot_EffectRegex() As Regex
            Static ins As Regex = Nothing
            If ins Is Nothing Then
                ' The entries are joined with | inside ^(...)$, so a message matches only when it
                ' equals one entry, not when it merely contains one. Entries are inserted
                ' unescaped and must be valid pattern text.
                Dim listStr As String = "^({0})$"
                Dim strList As New List(Of String)
                strList.Add("タロットにより獲得経験値が増加します")
                strList.Add("タロットによりスキルの獲得熟練度が増加することがあります")
                listStr = String.Format(listStr, String.Join("|", strList.ToArray))
                ins = New Regex(listStr, RegexOptions.Compiled)
            End If
            Return ins
        End Function

    End Class

    Friend Class LogTimer
        ''' <summary>
        ''' ログ更新チェック（ミリ秒）
        ''' </summary>
        Friend Const UpdateCheckInterval As Integer = 100
        ''' <summary>
        ''' オリジナルログ取得間隔（秒）
        ''' </summary>
        Friend Const OriginalLogInterval As Integer = 100
    End Class

    ''' <summary>
    ''' パス
    ''' 
    ''' IniFileのパスとか
    ''' </summary>
    Friend Class Path
        ''' <summary>
        ''' Built under the user's Personal folder with plain + concatenation, so the fixed part
        ''' supplies its own leading backslash.
        ''' </summary>
        Friend Shared Function DolLogDir() As String
            Return Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\KOEI\GV Online\Log\Chat"
        End Function
        Friend Shared Function AppDir() As String
            ' Every other application path derives from this executable folder. Inside this class
            ' the name Path means Define.Path, so System.IO.Path has to be written as IO.Path.
            Return IO.Path.GetDirectoryName(Application.ExecutablePath)
        End Function

        Friend Shared Function AppIniFilePath() As String
            ' Built from ConfigDir, not AppDir, so the ini file sits inside the Config folder.
            Return IO.Path.Combine(Path.ConfigDir, "JALMERIX.ini")
        End Function

        Friend Shared Function AppLogDir() As String
            Return IO.Path.Combine(AppDir, "Log")
        End Function

        Friend Shared Function ChatSaveDir() As String
            Return IO.Path.Combine(AppDir, "Chat")
        End Function

        Friend Shared Function ConfigDir() As String
            Return IO.Path.Combine(AppDir, "Config")
        End Function

        Friend Shared Function TmpDir() As String
            Return IO.Path.Combine(AppDir, "tmp")
        End Function

        Friend Shared Function SoundDir() As String
            Return IO.Path.Combine(AppDir, "Sound")
        End Function

        Friend Shared Function TmpSoundDir() As String
            ' Resolves to tmp\Sound under the application folder.
            Return IO.Path.Combine(Path.TmpDir, "Sound")
        End Function


        Friend Shared Function Config_LogColorFile() As String
            Return IO.Path.Combine(ConfigDir, "LogColor.txt")
        End Function
        Friend Shared Function Config_DetectColorFile() As String
            Return IO.Path.Combine(ConfigDir, "DetectColor.txt")
        End Function

        Friend Shared Function Config_AssignWords() As String
            Return IO.Path.Combine(ConfigDir, "AssignWords.txt")
        End Function

        Friend Shared Function Config_Filter() As String
            Return IO.Path.Combine(ConfigDir, "Filter.txt")
        End Function

        Friend Shared Function Config_CallKeyword() As String
            Return IO.Path.Combine(ConfigDir, "Call_Keyword.txt")
        End Function
        Friend Shared Function Config_CallAction() As String
            Return IO.Path.Combine(ConfigDir, "Call_Action.txt")
        End Function
    End Class

    ''' <summary>
    ''' ログ行種別
    ''' </summary>
    Friend Class LogKind
        ''' <summary>
        ''' Returns the same List instance on every call. Its 19 names, in this order, are exactly
        ''' the keys of DefaultColorRGB, so every listed kind has a default color.
        ''' </summary>
        Friend Shared ReadOnly Property Name() As List(Of String)
            Get
                Static list As List(Of String)
                If list Is Nothing Then
                    list = New List(Of String)
                    list.Add("JALMERIX")
                    list.Add("say")
                    list.Add("shout")
                    list.Add("nshout")
                    list.Add("party")
                    list.Add("company")
                    list.Add("room1")
                    list.Add("room2")
                    list.Add("room3")
                    list.Add("tell")
                    list.Add("emotion")
                    list.Add("event")
                    list.Add("system")
                    list.Add("NPC")
                    list.Add("GM say")
                    list.Add("GM shout")
                    list.Add("school")
                    list.Add("company news")
                    list.Add("world chat")
                End If
                Return list
            End Get
        End Property

        ''' <summary>
        ''' Colors are six hex digits without #. A name not in the table gives an empty string
        ''' rather than an error.
        ''' </summary>
        Friend Shared ReadOnly Property DefaultColorRGB(ByVal name As String) As String
            Get
                Static htmlColorDic As Dictionary(Of String, String)
                If htmlColorDic Is Nothing Then
                    htmlColorDic = New Dictionary(Of String, String)
                    htmlColorDic.Add("JALMERIX", "00ff00")
                    htmlColorDic.Add("say", "ffffff")
                    htmlColorDic.Add("shout", "d480ff")
                    htmlColorDic.Add("nshout", "dcb4ff")
                    htmlColorDic.Add("party", "10c870")
                    htmlColorDic.Add("company", "80ffff")
                    htmlColorDic.Add("room1", "ffc080")
                    htmlColorDic.Add("room2", "aef40a")
                    htmlColorDic.Add("room3", "ff9ad5")
                    htmlColorDic.Add("tell", "f2f279")
                    htmlColorDic.Add("emotion", "80aaff")
                    htmlColorDic.Add("event", "d4d4d4")
                    htmlColorDic.Add("system", "80aaff")
                    htmlColorDic.Add("NPC", "d4d4d4")
                    htmlColorDic.Add("GM say", "ffb6c0")
                    htmlColorDic.Add("GM shout", "ffa2a2")
                    htmlColorDic.Add("school", "afe8ee")
                    htmlColorDic.Add("company news", "00cdd0")
                    htmlColorDic.Add("world chat", "7bedb6")
                End If

                If htmlColorDic.ContainsKey(name) Then
                    Return htmlColorDic(name)
                End If

                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Built once by walking Name and parsing each DefaultColorRGB value with a # added in
        ''' front. Both an unknown name and a value that fails to parse yield Color.Empty.
        ''' </summary>
        Friend Shared ReadOnly Property DefaultColor(ByVal name As String) As Color
            Get
                Static colorDic As Dictionary(Of String, Color)
                If colorDic Is Nothing Then
                    colorDic = New Dictionary(Of String, Color)
                    For Each text As String In Define.LogKind.Name
                        Dim htmlCode As String
                        htmlCode = Define.LogKind.DefaultColorRGB(text)

                        Dim aColor As Color
                        aColor = Color.Empty

                        Try
                            ' FromHtml throws on text it cannot parse; the empty Catch then leaves
                            ' that entry as Color.Empty.
                            aColor = ColorTranslator.FromHtml("#" & htmlCode)
                        Catch ex As Exception
                        End Try

                        colorDic.Add(text, aColor)
                    Next
                End If

                Dim retColor As Color
                retColor = Color.Empty

                If colorDic.ContainsKey(name) Then
                    retColor = colorDic(name)
                End If

                Return retColor

            End Get
        End Property
    End Class


    ''' <summary>
    ''' DOL本体
    ''' </summary>
    Friend Class DOL
        Friend Shared Function LogBackColor() As Color
            ' Color is a structure, so each caller receives its own copy of the value.
            Static ins As Color = Color.FromArgb(9, 18, 60)
            Return ins
        End Function
    End Class

End Class
