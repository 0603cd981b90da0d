' Compiles one configured keyword into a line-type check plus optional talker and message regular
' expressions, then tests log lines against them. The constructor builds both patterns and passes
' them through the configuration's AssignWords.AssignValue. If a {%...%} token is still present
' after that step, it marks the keyword invalid and leaves reporting the error to the caller.
' IsMatch needs every configured part to match and returns False for an invalid keyword. In debug
' mode the constructor also records the built patterns in GlobalVar.DebugMatchingStrings.
Imports System.Text.RegularExpressions

Namespace DOL
Friend Class KeywordMatchingInfo

    Private _isValid As Boolean
    ''' <summary>
    ''' A value of None makes IsMatch accept any line type.
    ''' </summary>
    Private _type As LogInfo.eLogType
    ''' <summary>
    ''' Nothing means the talker is not filtered; the same holds for _message.
    ''' </summary>
    Private _talker As Regex
    Private _message As Regex

    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return _isValid
        End Get
    End Property

    ''' <summary>
    ''' The keyword starts valid and can only become invalid. An early Return leaves later fields
    ''' unset: an invalid talker leaves _message Nothing and skips the debug record.
    ''' </summary>
    Public Sub New(ByVal configInfo As JALMERIX.Config.ConfigInfo, ByVal keywordInfo As JALMERIX.Config.Keyword)

        _isValid = True

        _type = CType(keywordInfo.LogType, LogInfo.eLogType)

        '■キーワード発言者
        Dim regexLogTalkerTmp As String
        regexLogTalkerTmp = keywordInfo.LogTalker

        ' 指定されていない場合はフィルタしない
        If regexLogTalkerTmp.Length = 0 Then
            _talker = Nothing
        Else
            ' Talker text is always escaped, whatever CompareType says, and the escaping happens
            ' before AssignValue runs.
            regexLogTalkerTmp = Regex.Escape(regexLogTalkerTmp)

            '----------
            ' 単語変換
            '----------
            regexLogTalkerTmp = configInfo.AssignWords.AssignValue(regexLogTalkerTmp)

            ' 単語変換時のエラー確認
            Dim erorrRegex As New Regex("{%.+%}")
            If erorrRegex.IsMatch(regexLogTalkerTmp) Then
                ' エラーメッセージは呼び出し元でダイアログ表示する
                _isValid = False
                Return
            End If

            ' The pattern is anchored at both ends with an optional room prefix. Talker Bob
            ' becomes ^(|room[1-3]:)Bob$, which matches Bob or room2:Bob but not Bobby.
            regexLogTalkerTmp = String.Format("^{0}{1}$", "(|room[1-3]:)", regexLogTalkerTmp)

            _talker = New Regex(regexLogTalkerTmp)

        End If


        '■キーワードメッセージ
        Dim regexLogMessageTmp As String
        regexLogMessageTmp = keywordInfo.LogMessage

        ' 指定されていない場合はフィルタしない
        If regexLogMessageTmp.Length = 0 Then
            _message = Nothing
        Else
            ' 正規表現で比較している場合、キーワードに含まれるエスケープパターン、ワイルドカードは
            ' 一切処理せず正規表現として動作させる
            If keywordInfo.CompareType <> Config.Keyword.eCompareType.Regex Then

                ' Each character goes through WildCardMatchEvaluator on its own, so a?b* becomes
                ' a.b.* while other characters stay literal.
                If keywordInfo.CompareWithWildcard Then
                    ' 比較にワイルドカード使用の場合は、エスケープ文字を処理する
                    ' ただし、1文字目は既にエスケープされているものとする
                    regexLogMessageTmp = Regex.Replace(regexLogMessageTmp, ".", New MatchEvaluator(AddressOf WildCardMatchEvaluator))
                Else
                    ' 比較にワイルドカードを使用していない場合は、全てエスケープする
                    regexLogMessageTmp = Regex.Escape(regexLogMessageTmp)
                End If

            End If


            '----------
            ' 単語変換
            '----------
            regexLogMessageTmp = configInfo.AssignWords.AssignValue(regexLogMessageTmp)

            ' Only Left adds an anchor, and only at the start: Left with abc becomes ^abc and
            ' matches abcdef. Part and Regex stay unanchored, so they match anywhere in the
            ' message.
            Select Case keywordInfo.CompareType
                Case Config.Keyword.eCompareType.Left
                    regexLogMessageTmp = "^" & regexLogMessageTmp
                Case Config.Keyword.eCompareType.Part
                Case Config.Keyword.eCompareType.Regex
            End Select

            ' 単語変換時のエラー確認
            Dim erorrRegex As New Regex("{%.+%}")
            ' This check runs after the ^ is added. A failure leaves _message Nothing and the
            ' keyword invalid.
            If erorrRegex.IsMatch(regexLogMessageTmp) Then
                ' エラーメッセージは呼び出し元でダイアログ表示する
                _isValid = False
                Return
            End If

            _message = New Regex(regexLogMessageTmp)
        End If


        '----------
        ' フィルタリンググループ確認
        '----------
        If GlobalVar.IsDebugMode Then
            ' The record is the type number, the talker pattern and the message pattern joined by
            ' /. An unset part stays empty, giving for example <type>//^abc.
            Dim debugMatchingStr As String
            debugMatchingStr = ""
            debugMatchingStr &= CInt(_type)
            debugMatchingStr &= "/" & regexLogTalkerTmp
            debugMatchingStr &= "/" & regexLogMessageTmp

            GlobalVar.DebugMatchingStrings.Add(debugMatchingStr)
        End If

    End Sub


    ''' <summary>
    ''' wildcard文字をregex文字に変換する
    ''' </summary>
    Private Shared Function WildCardMatchEvaluator(ByVal m As Match) As String

        ' Each call receives one character. ? becomes . and * becomes .*, and every other
        ' character is escaped so it matches literally.
        Dim ret As String
        ret = m.Value


        If ret.Equals("?") Then
            ' 1文字マッチ
            ret = "."

        ElseIf ret.Equals("*") Then
            ' 0文字以上マッチ
            ret = ".*"

        Else
            ' エスケープ
            ret = Regex.Escape(ret)
        End If


        Return ret

    End Function


    ''' <summary>
    ''' あらかじめ決められたログ検索をまとめて行う
    ''' </summary>
    Friend Function IsMatch(logInfo As LogInfo) As Boolean

        ' An invalid keyword never matches, even if some of its fields were built before
        ' validation failed.
        If _isValid = False Then
            Return False
        End If

        '----------
        ' 行種チェック
        '----------
        Select Case _type
            ' The Case logInfo.Type branch compares with the line's own type at run time, so a
            ' keyword matches only its configured type unless that type is None.
            Case LogInfo.eLogType.None
                ' 行種無指定OK
            Case logInfo.Type
                ' 一致OK
            Case Else
                ' 行種が一致しなければキーワード一致しないことになる
                Return False
        End Select

        '----------
        ' 発言者をチェック
        '----------
        If _talker IsNot Nothing AndAlso _talker.IsMatch(logInfo.Talker) = False Then
            ' 正規表現とマッチさせて、マッチしない場合は次へ
            Return False
        End If

        '----------
        ' 発言をチェック
        '----------
        If _message IsNot Nothing AndAlso _message.IsMatch(logInfo.Message) = False Then
            ' 正規表現とマッチさせて、マッチしない場合は次へ
            Return False
        End If


        ' This is reached only when every filter that was set has passed. A keyword with type None
        ' and no talker or message matches every line.
        Return True
    End Function

End Class
End Namespace
