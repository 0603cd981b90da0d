' Turns stored keyword and action tables into log-matching rules, and decides whether a DOL log
' line triggers an alert and with which combined action. CallInfoList loads and saves two
' L3.TextTable files, joining action rows and keyword rows by their Category column. Each Keyword
' holds one talker and message pattern, which its GenerateMachingInfo turns into an anchored
' Regex. KeywordSet splits keywords into target and exception lists and builds KeywordMatchingInfo
' lists keyed by RGB. KeywordSet.IsMatch needs KeywordSet.GenerateMachingInfo to have run first,
' since its dictionaries are Nothing until then.
Option Strict On
Option Explicit On

Imports System.Text.RegularExpressions

Namespace Config

    Class CallInfoList
        Friend InfoList As New List(Of CallInfo)
        ''' <summary>
        ''' Indexes the same CallInfo objects as InfoList by category. It stays Nothing until Load
        ''' runs, and Load uses it to attach keyword rows to their categories.
        ''' </summary>
        Friend InfoHash As Dictionary(Of String, CallInfo)

        ''' <summary>
        ''' Writes every category's keywords to one table, with targets before exceptions inside
        ''' each category, and writes the actions to another table with one row per category. Each
        ''' serialized record gets the Category column so that Load can regroup the rows.
        ''' </summary>
        Friend Sub Save(ByVal keywordFilePath As String, ByVal actionFilePath As String)
            ' キーワードの保存
            With New L3.TextTable(keywordFilePath)
                .Columns.Add("Category")
                .Columns.Add("KeywordType")
                .Columns.Add("IsValid")
                .Columns.Add("LogColorAlias")
                .Columns.Add("LogType")
                .Columns.Add("CompareType")
                .Columns.Add("CompareWithWildcard")
                .Columns.Add("LogTalker")
                .Columns.Add("LogMessage")

                Dim colset As Dictionary(Of String, String) = Nothing
                For Each Info As CallInfo In InfoList

                    colset = Nothing
                    For Each kw As Keyword In Info.KeywordSet.TargetKeywords
                        colset = kw.Serialize
                        colset("Category") = Info.Category
                        ' The saved type follows the list the keyword sits in and overrides the
                        ' keyword's own KeywordType field.
                        colset("KeywordType") = CStr(CInt(Keyword.eKeywordType.Target))
                        .Values.Add(colset)
                    Next

                    For Each kw As Keyword In Info.KeywordSet.ExceptKeywords
                        colset = kw.Serialize
                        colset("Category") = Info.Category
                        colset("KeywordType") = CStr(CInt(Keyword.eKeywordType.Exception))
                        .Values.Add(colset)
                    Next
                Next
                .Save()
            End With

            ' 音・ログの保存
            With New L3.TextTable(actionFilePath)
                .Columns.Add("Category")
                .Columns.Add("LogBold")
                .Columns.Add("Sound1Use")
                .Columns.Add("Sound1File")
                .Columns.Add("Sound2Use")
                .Columns.Add("Sound2File")
                .Columns.Add("ScreenSaverCancel")
                .Columns.Add("NoticePopup")
                .Columns.Add("AlertDialog")
                .Columns.Add("DolActive")
                .Columns.Add("DolSS")

                Dim colset As Dictionary(Of String, String)
                For Each Info As CallInfo In InfoList
                    colset = Nothing
                    colset = Info.CallAction.Serialize
                    colset("Category") = Info.Category
                    .Values.Add(colset)
                Next
                .Save()
            End With
        End Sub

        ''' <summary>
        ''' Rebuilds both collections from scratch. Action rows are read first and fix the category
        ''' order, then keyword rows are attached by category. A repeated category in the action
        ''' file makes InfoHash.Add throw, and the Category indexer throws if a row lacks that key.
        ''' </summary>
        Friend Sub Load(ByVal keywordFilePath As String, ByVal actionFilePath As String)
            ' テーブルをクリア
            InfoList = New List(Of CallInfo)
            InfoHash = New Dictionary(Of String, CallInfo)

            With New L3.TextTable(actionFilePath)
                .Load()

                For Each colset As Dictionary(Of String, String) In .Values
                    Dim info As New CallInfo
                    info.Category = colset("Category")
                    info.CallAction.Unserialize(colset)
                    InfoList.Add(info)
                    InfoHash.Add(info.Category, info)
                Next
            End With

            With New L3.TextTable(keywordFilePath)
                .Load()

                For Each colset As Dictionary(Of String, String) In .Values
                    Dim cat As String = colset("Category")
                    ' A keyword row whose category has no action row still gets a CallInfo with a
                    ' default CallAction, so its keywords are kept.
                    If Not InfoHash.ContainsKey(cat) Then
                        Dim info As New CallInfo
                        info.Category = colset("Category")
                        info.CallAction = New CallAction
                        InfoList.Add(info)
                        InfoHash.Add(info.Category, info)
                    End If

                    InfoHash(cat).KeywordSet.AddSerializedRecord(colset)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Every CallInfo is processed even after a failure, and the result is False if any of them
        ''' returned False.
        ''' </summary>
        Friend Function GenerateMachingInfo(configInfo As ConfigInfo) As Boolean
            Dim result As Boolean = True
            For Each callInfo As CallInfo In Me.InfoList
                If Not callInfo.GenerateMachingInfo(configInfo) Then result = False
            Next
            Return result
        End Function

        ''' <summary>
        ''' Returns True as soon as any category matches, so list order does not change the answer.
        ''' </summary>
        Friend Function IsMatch(logInfo As JALMERIX.DOL.LogInfo) As Boolean
            For Each callInfo As CallInfo In Me.InfoList
                If callInfo.KeywordSet.IsMatch(logInfo) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' The first matching category's own CallAction object is returned as is. Each further
        ''' match is folded in with CallAction.Merge, which yields a new object. Example: if
        ''' category A (Sound1 on) and category B (popup on) both match, a new action has both on.
        ''' If only A matches, A's instance itself comes back. Nothing is returned when no category
        ''' matches.
        ''' </summary>
        Friend Function GetMatchCallAction(logInfo As JALMERIX.DOL.LogInfo) As CallAction
            Dim result As Boolean = False
            Dim action As CallAction = Nothing
            For Each callInfo As CallInfo In Me.InfoList
                If callInfo.KeywordSet.IsMatch(logInfo) Then
                    result = True
                    If (action Is Nothing) Then
                        action = callInfo.CallAction
                    Else
                        action = CallAction.Merge(action, callInfo.CallAction)
                    End If
                End If
            Next

            If result Then
                Return action
            End If

            Return Nothing
        End Function
    End Class

    Class Keyword
        ''' <summary>
        ''' Set by Unserialize when reading fails. Both GenerateMachingInfo methods skip an errored
        ''' keyword.
        ''' </summary>
        Friend IsError As Boolean = False

        Friend KeywordType As eKeywordType
        Friend IsValid As Boolean
        Friend LogColorAlias As String
        Friend LogType As eLogType
        Friend LogTalker As String
        Friend LogMessage As String
        Friend CompareType As eCompareType
        Friend CompareWithWildcard As Boolean

        ' Matchしたいパターンを文字列に展開用のテンプレート
        Private Const CON_TEMPLATE_SEND As String = "{0} >>>"
        ''' <summary>
        ''' In each template {0} receives the talker. The log template is empty, so that type has no
        ''' talker part.
        ''' </summary>
        Private Const CON_TEMPLATE_RECV As String = ">> {0}>"
        Private Const CON_TEMPLATE_CHAT As String = "{0}>"
        Private Const CON_TEMPLATE_LOG As String = ""

        ''' <summary>
        ''' Builds the pattern as ^, then a talker prefix chosen by LogType, then the message
        ''' pattern. Returns Nothing for an invalid or errored keyword, or when a {%…%} sequence
        ''' remains in the talker or message after word assignment.
        ''' </summary>
        Friend Function GenerateMachingInfo(ByVal configInfo As ConfigInfo) As System.Text.RegularExpressions.Regex
            Dim message As String
            Dim talker As String
            Dim templete As String
            Dim result As Regex = Nothing

            ' チェック：このキーワードが正常かどうか
            If Not Me.IsValid Then Return Nothing       ' 無効なキーワードのマッチング情報生成は行わない

            ' ★エラーを検出していれば処理しない
            If Me.IsError Then Return Nothing

            ' Regex用のタークを作成
            templete = ""
            ' A LogType outside the four cases, None included, accepts any of the four prefixes or
            ' none. Example for Chat: the template becomes ^{0}>{1}. With talker Bob and message
            ' hi under Left, and both left unchanged by word assignment, the result is ^Bob>hi.
            Select Case Me.LogType
                Case eLogType.TellRecv
                    templete = CON_TEMPLATE_SEND
                Case eLogType.TellSend
                    templete = CON_TEMPLATE_RECV
                Case eLogType.Chat
                    templete = CON_TEMPLATE_CHAT
                Case eLogType.Log
                    templete = CON_TEMPLATE_LOG
                Case Else
                    templete = String.Format("({0}|{1}|{2}|{3})", CON_TEMPLATE_SEND, CON_TEMPLATE_RECV, CON_TEMPLATE_CHAT, CON_TEMPLATE_LOG)
            End Select
            ' {1} receives the message. String.Format fills only this template, so braces inside
            ' talker or message are not read as placeholders.
            templete = "^" & templete & "{1}"

            ' TALKER：誰が、Escape処理を行う
            talker = Me.LogTalker
            With "TALKER：誰が"
                ' Escape処理
                talker = Regex.Escape(talker)
                ' 単語を展開
                talker = configInfo.AssignWords.AssignValue(talker)

                ' チェック：不正な文字列が含まれていないか
                Dim checkRegex As Regex = New Regex("{%.+%}")
                ' A {%…%} sequence left after AssignValue makes the whole keyword produce no
                ' regex, rather than being matched literally.
                If checkRegex.IsMatch(talker) Then
                    Return Nothing
                End If
            End With

            ' MESSAGE：なんと言う、Escape処理を行う
            message = Me.LogMessage
            With "MESSAGE：なんと言う"
                ' For a Regex compare type the message is used as written. Otherwise it is either
                ' wildcard-converted or fully escaped, and in both cases this happens before
                ' AssignValue runs.
                If Me.CompareType = eCompareType.Regex Then
                    ' Regex指定の場合、Escape処理を行わない
                Else
                    ' Escape処理
                    If Me.CompareWithWildcard Then
                        ' *ワイルドカード文字、?：1文字を正規表現文字に変換する
                        message = Regex.Replace(message, ".", AddressOf WildCardMatchEvaluator)
                    Else
                        ' Escape処理
                        message = Regex.Escape(message)
                    End If
                End If
                ' 単語を展開
                message = configInfo.AssignWords.AssignValue(message)

                ' 古い仕様への対応のため挿入
                Select Case Me.CompareType
                    ' Left and None add nothing, so the message must start right after the talker
                    ' prefix. Part and Regex prepend (.*), so the message may appear anywhere
                    ' after the prefix. Example: Part with hi gives (.*)hi.
                    Case eCompareType.Left
                        ' 前方一致は特に対応を行わない
                    Case eCompareType.Part
                        ' 部分一致の場合「(.*)」を事前処理として挿入する
                        message = "(.*)" & message
                    Case eCompareType.Regex
                        ' 正規表現の場合も「(.*)」を事前処理として挿入する
                        message = "(.*)" & message
                End Select

                ' チェック：不正な文字列が含まれていないか
                Dim checkRegex As Regex = New Regex("{%.+%}")
                If checkRegex.IsMatch(message) Then
                    Return Nothing
                End If
            End With

            ' 結合
            templete = String.Format(templete, talker, message)

            ' 生成
            result = New Regex(templete)

            Return result
        End Function

        ''' <summary>
        ''' Called once per character that the . pattern matches, so line breaks pass through
        ''' unchanged. ? becomes ., * becomes .*, and every other character is escaped. Example:
        ''' a*b? becomes a.*b. with a trailing any-character dot.
        ''' </summary>
        Private Shared Function WildCardMatchEvaluator(ByVal m As Match) As String

            Dim str As String = m.Value
            If (str.Equals("?")) Then
                ' 「?」1文字にマッチする、「.」に変換する
                Return "."

            ElseIf (str.Equals("*")) Then
                ' 「*」0文字以上にマッチする、「.*」に変換する
                Return ".*"

            End If

            Return Regex.Escape(str)
        End Function

        ''' <summary>
        ''' Enums are stored as their integer values, so saved files depend on the enum members
        ''' keeping their numbers.
        ''' </summary>
        Friend Function Serialize() As Dictionary(Of String, String)
            Dim dic As New L3.DictionaryHandler

            dic.SetValue("KeywordType", CInt(Me.KeywordType))
            dic.SetValue("IsValid", Me.IsValid)
            dic.SetValue("LogColorAlias", Me.LogColorAlias)
            dic.SetValue("LogType", CInt(Me.LogType))

            dic.SetValue("CompareType", CInt(Me.CompareType))
            dic.SetValue("CompareWithWildcard", Me.CompareWithWildcard)

            dic.SetValue("LogTalker", Me.LogTalker)
            dic.SetValue("LogMessage", Me.LogMessage)

            Return dic.Dictionary
        End Function

        ''' <summary>
        ''' Missing keys fall back to Target, None, False and empty strings. Any exception sets
        ''' IsError, and the function then returns False, the default for its return type. Integers
        ''' are cast to the enums without a range check, so a stored LogType of 7 later takes the
        ''' any-prefix branch.
        ''' </summary>
        Friend Function Unserialize(ByVal serializedValue As Dictionary(Of String, String)) As Boolean
            Try
                Dim dic As New L3.DictionaryHandler
                dic.Dictionary = serializedValue
                ' tInt only receives the integers as they are read. Each enum is set from
                ' GetValue's return value.
                Dim tInt As Integer = 0

                Me.KeywordType = CType(dic.GetValue("KeywordType", tInt, CInt(eKeywordType.Target)), eKeywordType)

                dic.GetValue("IsValid", Me.IsValid, False)

                dic.GetValue("LogColorAlias", Me.LogColorAlias, "")

                Me.LogType = CType(dic.GetValue("LogType", tInt, CInt(eLogType.None)), eLogType)

                Me.CompareType = CType(dic.GetValue("CompareType", tInt, CInt(eCompareType.None)), eCompareType)
                dic.GetValue("CompareWithWildcard", Me.CompareWithWildcard, False)

                dic.GetValue("LogTalker", Me.LogTalker, "")
                dic.GetValue("LogMessage", Me.LogMessage, "")

                Return True

            Catch ex As Exception
                Me.IsError = True
            End Try
        End Function

#Region " enum "

        Friend Enum eKeywordType
            Target = 0
            Exception
        End Enum

        Friend Enum eLogType
            None = 0
            Chat
            TellSend
            TellRecv
            Log
        End Enum

        Friend Enum eCompareType
            None = 0
            Part
            Left
            Regex
        End Enum
#End Region

        <DebuggerStepThrough()>
        Private Function Inc(ByRef value As Long) As Long
            value += 1
            Return value
        End Function
    End Class

    ' Keywordリスト：どのキーワードがマッチするか
    Class KeywordSet
        ''' <summary>
        ''' Holds the compiled target matchers, grouped by the RGB string resolved from each
        ''' keyword's color alias.
        ''' </summary>
        Friend TargetMachingInfoByRGB As Dictionary(Of String, List(Of JALMERIX.DOL.KeywordMatchingInfo))
        Friend ExceptMachingInfoByRGB As Dictionary(Of String, List(Of JALMERIX.DOL.KeywordMatchingInfo))

        Friend TargetKeywords As New List(Of Keyword)
        Friend ExceptKeywords As New List(Of Keyword)

        '****************************************************************************
        ' ロード・セーブ関連
        '****************************************************************************
        Friend Sub New()
        End Sub

        ''' <summary>
        ''' Replaces both lists with the records of a single table. Each row is routed by its
        ''' KeywordType column.
        ''' </summary>
        Public Sub Load(ByVal path As String)
            ' 結果を格納するオブジェクトを初期化
            ' Sub New()でも初期化しているが、読み込み前後で
            ' 一応明示的に初期化しておくとする
            TargetKeywords = New List(Of Keyword)
            ExceptKeywords = New List(Of Keyword)

            Dim tt As New L3.TextTable(path)
            tt.Load()

            For Each serializedInfo As Dictionary(Of String, String) In tt.Values
                AddSerializedRecord(serializedInfo)
            Next
        End Sub

        ''' <summary>
        ''' Unlike CallInfoList.Save, this writes no Category column. Targets come first, then
        ''' exceptions, each typed by the list it comes from.
        ''' </summary>
        Public Sub Save(ByVal path As String)

            ' テーブルを生成
            Dim tt As New L3.TextTable(path)

            ' 列を追加
            tt.Columns.Add("KeywordType")
            tt.Columns.Add("IsValid")
            tt.Columns.Add("LogColorAlias")
            tt.Columns.Add("LogType")
            tt.Columns.Add("CompareType")
            tt.Columns.Add("CompareWithWildcard")
            tt.Columns.Add("LogTalker")
            tt.Columns.Add("LogMessage")

            Dim serializedInfo As Dictionary(Of String, String) = Nothing

            For Each kw As Keyword In Me.TargetKeywords
                serializedInfo = kw.Serialize
                serializedInfo("KeywordType") = CStr(CInt(Keyword.eKeywordType.Target))
                tt.Values.Add(serializedInfo)
            Next

            For Each kw As Keyword In Me.ExceptKeywords
                serializedInfo = kw.Serialize
                serializedInfo("KeywordType") = CStr(CInt(Keyword.eKeywordType.Exception))
                tt.Values.Add(serializedInfo)
            Next

            tt.Save()
        End Sub

        ''' <summary>
        ''' Unserialize's result is ignored, so a record that failed to read is kept, flagged by
        ''' IsError, in whichever list its KeywordType selects. A type that is neither Target nor
        ''' Exception, such as 2 after the cast, drops the record.
        ''' </summary>
        Friend Sub AddSerializedRecord(ByVal dic As Dictionary(Of String, String))
            Dim kw As New Keyword
            kw.Unserialize(dic)

            Select Case kw.KeywordType
                Case Keyword.eKeywordType.Target
                    Me.TargetKeywords.Add(kw)
                Case Keyword.eKeywordType.Exception
                    Me.ExceptKeywords.Add(kw)
            End Select
        End Sub
        '****************************************************************************

        Friend Function GenerateMachingInfo(configInfo As ConfigInfo) As Boolean
            ' Both dictionaries are rebuilt on every call. Errored and disabled keywords are
            ' skipped silently. A KeywordMatchingInfo that reports itself invalid makes the result
            ' False but does not stop the loop.
            Dim result As Boolean = True

            ' マッチする基本情報初期化
            Me.TargetMachingInfoByRGB = New Dictionary(Of String, List(Of JALMERIX.DOL.KeywordMatchingInfo))
            Me.ExceptMachingInfoByRGB = New Dictionary(Of String, List(Of JALMERIX.DOL.KeywordMatchingInfo))

            For Each kw As Keyword In Me.TargetKeywords
                If kw.IsError Then Continue For
                If Not kw.IsValid Then Continue For
                Dim mInfo As JALMERIX.DOL.KeywordMatchingInfo = New JALMERIX.DOL.KeywordMatchingInfo(configInfo, kw)
                If Not mInfo.IsValid Then
                    result = False
                Else
                    ' Keywords whose aliases resolve to the same RGB string share one list.
                    Dim rgb As String = configInfo.Colors.GetRGBByColorAlias(kw.LogColorAlias)

                    If Not TargetMachingInfoByRGB.ContainsKey(rgb) Then TargetMachingInfoByRGB.Add(rgb, New List(Of DOL.KeywordMatchingInfo))
                    TargetMachingInfoByRGB(rgb).Add(mInfo)
                End If
            Next

            For Each kw As Keyword In Me.ExceptKeywords
                If kw.IsError Then Continue For
                If Not kw.IsValid Then Continue For
                Dim mInfo As JALMERIX.DOL.KeywordMatchingInfo = New JALMERIX.DOL.KeywordMatchingInfo(configInfo, kw)
                If Not mInfo.IsValid Then
                    result = False
                Else
                    Dim rgb As String = configInfo.Colors.GetRGBByColorAlias(kw.LogColorAlias)

                    If Not ExceptMachingInfoByRGB.ContainsKey(rgb) Then ExceptMachingInfoByRGB.Add(rgb, New List(Of DOL.KeywordMatchingInfo))
                    ExceptMachingInfoByRGB(rgb).Add(mInfo)
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Exceptions are checked first and veto the line, even when a target would also match.
        ''' Both passes look at entries stored under the log's RGB and then under the empty key.
        ''' Example: if an exception and a target both match, the answer is False, and if only a
        ''' target matches, True.
        ''' </summary>
        Friend Function IsMatch(logInfo As JALMERIX.DOL.LogInfo) As Boolean
            Dim result As Boolean = False

            For Each rgb As String In New String() {logInfo.RGB, ""}
                ' Absent keys are skipped instead of read, because the dictionary indexer would
                ' throw.
                If Not Me.ExceptMachingInfoByRGB.ContainsKey(rgb) Then Continue For

                Dim infoList As List(Of DOL.KeywordMatchingInfo) = Me.ExceptMachingInfoByRGB(rgb)

                For Each kwMInfo As DOL.KeywordMatchingInfo In infoList
                    If (kwMInfo.IsMatch(logInfo)) Then
                        Return False
                    End If
                Next
            Next

            ' This pass is reached only when no exception matched. The first matching target ends
            ' the search.
            For Each rgb As String In New String() {logInfo.RGB, ""}
                If Not Me.TargetMachingInfoByRGB.ContainsKey(rgb) Then Continue For

                Dim infoList As List(Of DOL.KeywordMatchingInfo) = Me.TargetMachingInfoByRGB(rgb)

                For Each kwMInfo As DOL.KeywordMatchingInfo In infoList
                    If (kwMInfo.IsMatch(logInfo)) Then
                        Return True
                    End If
                Next
            Next

            Return False
        End Function
    End Class
End Namespace
