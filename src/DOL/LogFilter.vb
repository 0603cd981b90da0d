' Represents one filter rule that decides whether a log line matches by colour, line kind, speaker
' and message text, and converts that rule to and from a tab-separated line. ConfigInfo saves
' filters with GetSerializedValue and rebuilds them through the string constructor, which calls
' ImportSerializedValue and records the line's original version in VersionBefore. IsMatch first
' sorts the incoming line into Recv, Send, Chat or plain Log by its prefix, then applies the
' rule's fields in turn. ConvertToRegex turns the message pattern into a regular expression for
' the final test, and ToString renders a fixed-shape one-line summary.
Namespace DOL
''' <summary>
''' ログフィルタ
''' </summary>
Public Class LogFilter
    Implements ICloneable


    '''<summary>エラー判定</summary>
    Public IsError As Boolean = False

    '''<summary>バージョン</summary>
    Public VersionBefore As String = String.Empty

    '''<summary>バージョン</summary>
    Public Version As String = String.Empty

    '''<summary>ログフィルタタイプ</summary>
    Public FilterType As EnumFilterType = EnumFilterType.Target

    '''<summary>有効フラグ</summary>
    Public IsValid As Boolean = False

    '''<summary>ログ色</summary>
    Public LogRGB As String = String.Empty
    ''' <summary>
    ''' Empty LogRGB gives Color.Empty; any other text is converted by Common.Colors.RGBToColor.
    ''' </summary>
    Public ReadOnly Property LogColor() As Color
        Get
            If LogRGB.Length = 0 Then
                Return Color.Empty
            End If
            Return Common.Colors.RGBToColor(LogRGB)
        End Get
    End Property

    '''<summary>ログタイプ</summary>
    Public LogType As EnumLogType = EnumLogType.All

    '''<summary>話し手</summary>
    Public LogTalker As String = String.Empty

    '''<summary>ログメッセージ</summary>
    Public LogMessage As String = String.Empty

    '''<summary>マッチタイプ</summary>
    Public MatchType As EnumMatchType = EnumMatchType.Part

    '''<summary>ワイルドカードの使用</summary>
    Public MatchWithWildcard As Boolean = False

    '''<summary>(ログコールで使用) コール時に鳴らす音</summary>
    Public CallSound As String = String.Empty

    ''' <summary>
    ''' 正規表現の文字列
    ''' </summary>
    ''' <remarks>1.x互換維持用プロパティ</remarks>
    Private Property LogMessage_Regex() As String
        Get
            ' Derived on every read from LogMessage, MatchType and MatchWithWildcard; the setter
            ' discards its value, so assigning to it changes nothing.
            Return ConvertToRegex(LogMessage, MatchType, MatchWithWildcard)
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

#Region "エニュメレーション"
    ''' <summary>
    ''' ログフィルタタイプ
    ''' </summary>
    Public Enum EnumFilterType
        '''<summary>対象</summary>
        Target
        '''<summary>外部条件</summary>
        Except
    End Enum

    ''' <summary>
    ''' ログタイプ
    ''' </summary>
    Public Enum EnumLogType
        '''<summary>すべて</summary>
        All
        '''<summary>話しかけ</summary>
        Chat
        '''<summary>送信</summary>
        Send
        '''<summary>受信</summary>
        Recv
        '''<summary>ログ</summary>
        Log
    End Enum

    ''' <summary>
    ''' ログ一致タイプ
    ''' </summary>
    Public Enum EnumMatchType
        '''<summary>部分一致</summary>
        Part
        '''<summary>正規表現一致</summary>
        Regex
        '''<summary>前方一致</summary>
        Left
    End Enum

#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="callSound">コール時に鳴らす音</param>
    Public Sub New(ByVal filterType As EnumFilterType, _
                   ByVal isValid As Boolean, _
                   ByVal logRGB As String, _
                   ByVal logType As EnumLogType, _
                   ByVal logTalker As String, _
                   ByVal logMessage As String, _
                   ByVal matchType As EnumMatchType, _
                   ByVal matchWithWildcard As Boolean, _
                   ByVal callSound As String)

        Me.FilterType = filterType
        Me.IsValid = isValid
        Me.LogRGB = logRGB
        Me.LogType = logType
        Me.LogTalker = logTalker
        Me.LogMessage = logMessage
        Me.MatchType = matchType
        Me.MatchWithWildcard = matchWithWildcard
        Me.CallSound = callSound
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="serializedValue">シリアライズされた値</param>
    Public Sub New(ByVal serializedValue As String)
        ' ImportSerializedValue sets IsError to True at its start and clears it only on reaching
        ' its end; ConfigInfo.Load checks IsError to skip entries.
        ImportSerializedValue(serializedValue)
    End Sub


    ''' <summary>
    ''' シリアライズされた値を取得する
    ''' </summary>
    ''' <returns>シリアライズされた値</returns>
    Public Function GetSerializedValue() As String
        Dim serializedValue As String = String.Empty

        Dim valueList As New ArrayList
        ' The first field is the format version, and ImportSerializedValue chooses its parsing by
        ' it, so changing this text needs a matching branch there.
        valueList.Add("2.2")
        valueList.Add(CInt(FilterType))
        ' CInt of a Boolean gives -1 for True and 0 for False; CBool on import turns "-1" back
        ' into True.
        valueList.Add(CInt(IsValid))
        valueList.Add(LogRGB)
        valueList.Add(CInt(LogType))
        valueList.Add(CInt(MatchType))
        valueList.Add(CInt(MatchWithWildcard))
        ' The free-text fields come last; a tab inside LogTalker, LogMessage or CallSound would
        ' add a column and shift every field after it.
        valueList.Add(LogTalker)
        valueList.Add(LogMessage)
        valueList.Add(CallSound)

        ' Joins the ten values with tabs, e.g.
        ' "2.2<tab>0<tab>-1<tab>ff0000<tab>1<tab>0<tab>0<tab>abc<tab>hi<tab>Beep" for an enabled
        ' Target Chat filter with a partial match and no wildcards.
        For i As Integer = 0 To valueList.Count - 1
            If i = 0 Then
                serializedValue = CType(valueList(i), String)
            Else
                serializedValue &= vbTab & valueList(i)
            End If
        Next

        Return serializedValue
    End Function

    ''' <summary>
    ''' シリアライズされた値からオブジェクトを生成する
    ''' </summary>
    ''' <param name="serializedValue">シリアライズされた値</param>
    ''' <returns>処理結果</returns>
    Public Function ImportSerializedValue(ByVal serializedValue As String) As Boolean
        Dim line As String = serializedValue
        Dim valueList() As String
        Dim i As Integer

        ' Fields are separated by tab characters, in the order GetSerializedValue writes them.
        valueList = line.Split(vbTab)
        IsError = True
        If valueList.Length <= 0 Then
            Return False
        End If


        ' ReDim Preserve fixes the array at ten entries (indices 0 to 9): extra columns are
        ' dropped, and missing ones become Nothing, which the loop below turns into empty strings.
        ReDim Preserve valueList(9)

        For i = 0 To valueList.Length - 1
            If valueList(i) Is Nothing Then
                valueList(i) = String.Empty
            End If
        Next

        VersionBefore = valueList(0)        '今回読込時点でのバージョン
        ' VersionBefore keeps the text as read, while Version holds the upgraded value.
        ' ConfigInfo.Load uses VersionBefore to fill in defaults for older lines, and a "2.0" line
        ' is read with the "2.2" layout.
        Version = valueList(0)              'この関数を呼出後、アップグレードされたバージョンになる
        If Version = "2.0" Then Version = "2.2"

        ' ver2.2
        If Version = "2.2" Then
            ' Inc increments before returning, so the first read is index 1, past the version at
            ' index 0, and the reads then follow GetSerializedValue's order up to index 9. With
            ' any other version the fields keep their current values, and the import still ends
            ' with IsError False.
            i = 0
            FilterType = CType(valueList(Inc(i)), EnumFilterType)
            IsValid = CBool(valueList(Inc(i)))
            LogRGB = valueList(Inc(i))
            LogType = CType(valueList(Inc(i)), EnumLogType)
            MatchType = CType(valueList(Inc(i)), EnumMatchType)
            MatchWithWildcard = CBool(valueList(Inc(i)))
            LogTalker = valueList(Inc(i))
            LogMessage = valueList(Inc(i))
            CallSound = valueList(Inc(i))
        End If

        IsError = False
        Return True

    End Function


    ''' <summary>
    ''' 正規表現のチェック
    ''' </summary>
    ''' <param name="expression">正規表現として有効か否かを確認する文字列</param>
    ''' <returns>チェック結果</returns>
    Public Shared Function IsValidRegex(ByVal expression As String) As Boolean
        Dim b As Boolean = True

        Try
            ' Building the Regex is the step that rejects a malformed pattern; any exception,
            ' including one for Nothing, makes the result False.
            Dim r As New System.Text.RegularExpressions.Regex(expression)
            r.IsMatch("")

        Catch ex As Exception
            b = False
        End Try

        Return b
    End Function

    ''' <summary>
    ''' Produces "[valid] rgb | type | match | message". For example, a disabled Chat filter with no
    ''' colour, a partial match without wildcards, talker abc and message hi gives "[x] ------ |
    ''' Chat | -  | abc&gt;hi".
    ''' </summary>
    Public Overloads Function ToString() As String
        Dim s As String = String.Empty


        Dim logFormat As String = "[{0}] {1} | {2} | {3} | {4}"
        Dim valid As String = String.Empty
        Dim logTypeString As String = String.Empty
        Dim logRGBString As String = String.Empty
        Dim matchTypeString As String = String.Empty
        Dim logTalkerString As String = String.Empty
        Dim logMessageString As String = String.Empty

        If IsValid = True Then
            valid = " "
        Else
            valid = "x"
        End If

        ' PadRight only lengthens: an empty colour shows as "------", and longer text is left as
        ' it is.
        logRGBString = LogRGB.PadRight(6, "-"c)
        Select Case LogType
            Case EnumLogType.Chat
                logTypeString = "Chat"
            Case EnumLogType.Log
                logTypeString = "Log "
            Case EnumLogType.Recv
                logTypeString = "Recv"
            Case EnumLogType.Send
                logTypeString = "Send"
            ' All, and any value not listed, shows as "----".
            Case Else
                logTypeString = "----"
        End Select

        Select Case MatchType
            Case EnumMatchType.Part
                If MatchWithWildcard = True Then
                    matchTypeString = "-*"
                Else
                    matchTypeString = "- "
                End If
            Case EnumMatchType.Left
                If MatchWithWildcard = True Then
                    matchTypeString = "L*"
                Else
                    matchTypeString = "L "
                End If
            Case EnumMatchType.Regex
                matchTypeString = "R "
        End Select

        If LogTalker.Trim.Length = 0 Then
            logTalkerString = "*"
        Else
            logTalkerString = LogTalker
        End If

        logMessageString = LogMessage
        ' The talker and message are shown in the same prefix shapes that IsMatch recognises in
        ' incoming lines; Log and other values show the message alone.
        Select Case LogType
            Case EnumLogType.Chat
                logMessageString = logTalkerString & ">" & logMessageString
            Case EnumLogType.Recv
                logMessageString = logTalkerString & " >>>" & logMessageString
            Case EnumLogType.Send
                logMessageString = ">>" & logTalkerString & " >" & logMessageString
            Case EnumLogType.All      'すべて
                ' For All, a blank talker is left out rather than shown as "*".
                If LogTalker.Trim.Length > 0 Then
                    logMessageString = logTalkerString & ">" & logMessageString
                Else
                    logMessageString = logMessageString
                End If
        End Select

        s = String.Format(logFormat, valid, logRGBString, logTypeString, matchTypeString, logMessageString)

        Return s
    End Function

    Public Function IsMatch(ByVal rgb As String, ByVal source As String) As Boolean
        Dim targetString As String = String.Empty

        ' Each check below returns False as soon as it fails, so a disabled filter never matches.
        If IsValid = False Then
            Return False
        End If

        'RGB
        If Common.Colors.IsRGB(LogRGB) = True Then
            If LogRGB.ToLower <> rgb.ToLower Then
                Return False
            End If
        End If

        Dim dataLogType As EnumLogType = EnumLogType.All
        Dim talker As String = String.Empty

        ' The prefix patterns are tried in this order because the Chat pattern would also fit the
        ' other shapes: "abc >>>hi" fits it with talker "abc ". Each match sets the line kind,
        ' takes the talker from group 1 and sets targetString to the text after the matched
        ' prefix.
        If dataLogType = EnumLogType.All Then
            ' Example: "abc >>>hello" matches "abc >>>", so talker is "abc" and targetString is
            ' "hello".
            Dim reg As New System.Text.RegularExpressions.Regex("^(.+?) >>>")
            Dim m As System.Text.RegularExpressions.Match = reg.Match(source)
            If m.Success Then
                Dim s As String = m.Value
                dataLogType = EnumLogType.Recv
                targetString = source.Substring(s.Length)
                talker = m.Groups(1).ToString
            End If
        End If
        If dataLogType = EnumLogType.All Then
            ' Example: ">> abc >hi" matches ">> abc >", giving talker "abc" and targetString "hi".
            ' Group 1 is optional, so ">> >hi" matches with an empty talker.
            Dim reg As New System.Text.RegularExpressions.Regex("^>> (.+?)? ?>")
            Dim m As System.Text.RegularExpressions.Match = reg.Match(source)
            If m.Success Then
                Dim s As String = m.Value
                dataLogType = EnumLogType.Send
                targetString = source.Substring(s.Length)
                talker = m.Groups(1).ToString
            End If
        End If
        If dataLogType = EnumLogType.All Then
            ' Example: "abc>hi" gives talker "abc" and targetString "hi"; the lazy group stops at
            ' the first ">".
            Dim reg As New System.Text.RegularExpressions.Regex("^(.+?)>")
            Dim m As System.Text.RegularExpressions.Match = reg.Match(source)
            If m.Success Then
                Dim s As String = m.Value
                dataLogType = EnumLogType.Chat
                targetString = source.Substring(s.Length)
                talker = m.Groups(1).ToString
            End If
        End If
        If dataLogType = EnumLogType.All Then 'いずれにも該当しない
            ' A line with none of the prefixes is a plain Log line and is matched against its full
            ' text.
            dataLogType = EnumLogType.Log
            targetString = source
        End If

        'データログタイプ
        If LogType <> EnumLogType.All Then
            If LogType <> dataLogType Then
                Return False
            End If
        End If

        'Talker
        If LogTalker.Trim.Length > 0 Then
            ' A talker condition never matches a Log line, since such a line has no speaker.
            If dataLogType = EnumLogType.Log Then
                Return False
            End If
            ' Only the filter's talker is trimmed; the extracted talker must equal it exactly,
            ' case included.
            If LogTalker.Trim <> talker Then
                Return False
            End If
        End If

        'メッセージ
        If LogMessage.Length = 0 Then
            ' An empty message pattern matches every line that passed the checks above.
            Return True
        End If

        Try
            ' The pattern may match anywhere in targetString unless ConvertToRegex anchored it for
            ' Left.
            Return System.Text.RegularExpressions.Regex.IsMatch(targetString, LogMessage_Regex)
        Catch ex As Exception  '正規表現エラーは不一致として扱う
            Return False
        End Try
    End Function

    Public Function Clone() As LogFilter
        ' MemberwiseClone copies every field; all of them are strings or value types, so the copy
        ' can be changed without affecting the original.
        Return DirectCast(DirectCast(Me, ICloneable).Clone, LogFilter)
    End Function
    Private Function Clone2() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function

    ''' <summary>
    ''' 値をIncして返す
    ''' </summary>
    Private Function Inc(ByRef value As Long) As Long
        ' Returns the incremented value, so a counter starting at 0 yields 1 on first use.
        value += 1
        Return value
    End Function


    ''' <summary>
    ''' 正規表現に変換する
    ''' </summary>
    ''' <param name="expression">変換前文字列</param>
    ''' <param name="matchType">マッチタイプ</param>
    ''' <param name="withWildCard">ワイルドカードを使用しているか否か</param>
    ''' <returns>変換後文字列</returns>
    Public Function ConvertToRegex(ByVal expression As String, _
                                   ByVal matchType As EnumMatchType, _
                                   ByVal withWildCard As Boolean) _
                                   As String

        Dim ret As String = String.Empty

        ret = expression

        ' Regex patterns pass through unchanged.
        If matchType = EnumMatchType.Regex Then Return ret

        If withWildCard Then
            ' Each character goes through WildCardMatchEvaluator, so "a*b?" becomes "a.*b.", while
            ' every other regex metacharacter is escaped.
            ret = System.Text.RegularExpressions.Regex.Replace(ret, ".", AddressOf WildCardMatchEvaluator)
        Else
            ' Without wildcards the whole text is literal: "a.b" becomes "a\.b".
            ret = System.Text.RegularExpressions.Regex.Escape(ret)
        End If

        If matchType = EnumMatchType.Left Then
            ' Left matching anchors at the start, so "a*b?" with wildcards becomes "^a.*b.".
            ret = "^" & ret
        End If

        Return ret
    End Function

    Private Shared Function WildCardMatchEvaluator(ByVal m As System.Text.RegularExpressions.Match) As String
        Dim val As String = m.Value
        If val.Equals("?") Then Return "."
        If val.Equals("*") Then Return ".*"
        Return System.Text.RegularExpressions.Regex.Escape(val)
    End Function

End Class
End Namespace
