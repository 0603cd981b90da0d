' Tracks a sea battle from game log lines. On load it builds a list of regex rules from a text
' resource, and ReadLog runs every rule against each log message. Each rule that matches hands its
' captured values and status tags to SetInfo. SetInfo either updates the shared battle-size and
' in-battle state or registers the people named in the line. Each person becomes a UC_BattlePerson
' entry in _personList, one per name, and skill mentions are forwarded to that person's control.
Imports System.Text.RegularExpressions

Friend Class BattleHelperForm

    ''' <summary>
    ''' One parsing rule, built from a resource line of the form regex|param names|status tags. The
    ''' last two parts are comma-separated and optional, so a line with only a regex gets empty
    ''' lists. The line is split on every pipe, so the regex part cannot itself contain a pipe.
    ''' </summary>
    Private Class BattleLogMatchingInfo

        Friend Regex As Regex = Nothing
        Friend SourceLine As String = ""
        Friend ParamNames As New List(Of String)
        Friend Status As New List(Of String)

        Public Sub New(ByVal resourceLine As String)
            Me.SourceLine = resourceLine
            Dim info As String() = resourceLine.Split("|")
            Me.Regex = New Regex(info(0))
            If info.Length > 1 Then
                For Each param In info(1).Split(",")
                    Me.ParamNames.Add(param)
                Next
            End If
            If info.Length > 2 Then
                For Each param In info(2).Split(",")
                    Me.Status.Add(param)
                Next
            End If
        End Sub

    End Class

#Region "nested"
    Private Enum eBattleClass
        Unknown
        ClassS
        ClassM
        ClassL
    End Enum
    Private Class BattleInfo
        Friend BattleClass As eBattleClass = eBattleClass.Unknown
        Friend FriendAdmiral As String = ""
        Friend EnemyAdmiral As String = ""
    End Class
#End Region

#Region "member field"
    Private _matchingInfoList As List(Of BattleLogMatchingInfo)
    ''' <summary>
    ''' Keyed by name. SetPerson adds an entry only for a name not yet present, so each name maps to
    ''' one control.
    ''' </summary>
    Private _personList As New Dictionary(Of String, UC_BattlePerson)
    Private _isInBattle As Boolean = False
    Private _nowBattleClass As eBattleClass = eBattleClass.Unknown
#End Region

    Private Sub BattleHelperForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim battleLogInfos As String = My.Resources.海戦ログ
        _matchingInfoList = New List(Of BattleLogMatchingInfo)
        ' Splitting on CR and LF separately turns each CRLF into an extra empty entry, which the
        ' trim check drops along with blank lines.
        For Each line In battleLogInfos.Split(ControlChars.Cr, ControlChars.Lf)
            If Not line.Trim.Length = 0 Then
                _matchingInfoList.Add(New BattleLogMatchingInfo(line))
            End If
        Next
    End Sub

    Private Sub ReadLog(ByVal logInfo As DOL.LogInfo)

        ' Every rule is tried, so a message that matches several rules calls SetInfo once per
        ' rule.
        For Each info In _matchingInfoList
            Dim match As Match = info.Regex.Match(logInfo.Message)
            If match.Success Then
                Dim params As New Dictionary(Of String, String)
                ' Parameters take whole successive match texts, not groups. For example, with
                ' names Person,Skill and a regex matching twice, Person gets the first match and
                ' Skill the second. Once matches run out, later names get an empty string, and a
                ' repeated name makes Dictionary.Add throw.
                For Each parName In info.ParamNames
                    params.Add(parName, match.Value)
                    match = match.NextMatch()
                Next
                SetInfo(params, info.Status, logInfo.LogDateTimeDT)
            End If
        Next

    End Sub

    Private Sub SetInfo(ByVal params As Dictionary(Of String, String), ByVal status As List(Of String), ByVal logDT As DateTime)
        '■規模
        If status.Contains("小型開始") Then
            _nowBattleClass = eBattleClass.ClassS
            Exit Sub
        End If
        If status.Contains("中型開始") Then
            _nowBattleClass = eBattleClass.ClassM
            Exit Sub
        End If
        If status.Contains("大型開始") Then
            _nowBattleClass = eBattleClass.ClassL
            Exit Sub
        End If
        If status.Contains("大海戦終了") Then
            _nowBattleClass = eBattleClass.Unknown
            Exit Sub
        End If

        '■戦闘開始
        If status.Contains("強襲") Then
            ' Item throws if the rule did not declare this parameter, so rules carrying these
            ' status tags must name it.
            Me.SetEnemyAdmiral(params.Item("EnemyAdmiral"))
            _isInBattle = True
            Exit Sub
        End If
        If status.Contains("交戦") Then
            Me.SetEnemyAdmiral(params.Item("EnemyAdmiral"))
            _isInBattle = True
            Exit Sub
        End If
        If status.Contains("援軍") Then
            Me.SetFriend(params.Item("Friend"))
            _isInBattle = True
            Exit Sub
        End If

        '■戦闘中
        '何もしない

        '■戦闘終了
        If status.Contains("勝利") Then
            Me.SetEnemyAdmiral(params.Item("EnemyAdmiral"))
            _isInBattle = False
            Exit Sub
        End If
        If status.Contains("撤退") Then
            _isInBattle = False
            Exit Sub
        End If
        If status.Contains("被撤退") Then
            Me.SetEnemyAdmiral(params.Item("EnemyAdmiral"))
            _isInBattle = False
            Exit Sub
        End If
        If status.Contains("敗北") Then
            _isInBattle = False
            Exit Sub
        End If
        If status.Contains("離脱") Then
            _isInBattle = False
            Exit Sub
        End If

        '■すべてのCommand
        '確実にKeyが存在する物
        Dim person As String = ""
        If params.ContainsKey("Person") Then
            person = params.Item("Person")
            Me.SetPerson(person)
            If params.ContainsKey("Skill") Then
                Me.SetSkill(person, params.Item("Skill"), logDT)
            End If
        End If
        If params.ContainsKey("Friend") Then
            person = params.Item("Friend")
            Me.SetFriend(person)
        End If
        If params.ContainsKey("FriendAdmiral") Then
            person = params.Item("FriendAdmiral")
            Me.SetFriendAdmiral(person)
        End If
        If params.ContainsKey("Enemy") Then
            person = params.Item("Enemy")
            Me.SetEnemy(person)
        End If
        If params.ContainsKey("EnemyAdmiral") Then
            person = params.Item("EnemyAdmiral")
            Me.SetEnemyAdmiral(person)
        End If
        If person = "" Then
            '人を判別する要素がない
            If params.ContainsKey("Skill") Then
                Me.SetSkill(person, params.Item("Skill"), logDT)
            End If
        End If
    End Sub

#Region "inner implement"

    Private Sub SetPerson(ByVal name As String)
        ' Duplicate names are ignored, so callers may call this freely before looking up an entry.
        If _personList.ContainsKey(name) Then Exit Sub
        Dim personUC As New UC_BattlePerson
        personUC.Name = name
        _personList.Add(name, personUC)
    End Sub
    Private Sub SetFriend(ByVal name As String)
        Me.SetPerson(name)
    End Sub
    Private Sub SetPerty(ByVal name As String)
        Me.SetPerson(name)
        Me.SetFriend(name)
    End Sub
    Private Sub SetFriendAdmiral(ByVal name As String)
        Me.SetPerson(name)
    End Sub
    Private Sub SetEnemy(ByVal name As String)
        Me.SetPerson(name)
    End Sub
    Private Sub SetEnemyAdmiral(ByVal name As String)
        Me.SetPerson(name)
        Me.SetEnemy(name)
    End Sub
    Private Sub SetSkill(ByVal name As String, ByVal skill As String, ByVal logDT As DateTime)
        ' Ensures the entry exists, so the Item lookup below cannot fail on a new name.
        Me.SetPerson(name)
        _personList.Item(name).SetSkill(skill)
    End Sub

#End Region


End Class
