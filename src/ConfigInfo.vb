''' <summary>
''' 設定情報クラス
''' </summary>
Public Class ConfigInfo

    ''' <summary>
    ''' iniファイルのパス
    ''' </summary>
    Private _iniFilePath As String

    ''' <summary>
    ''' 設定ファイル保管場所
    ''' </summary>
    Private _configDir As String

    ''' <summary>
    ''' ログフィルタリスト
    ''' </summary>
    Public LogFilterList As New ArrayList

    ''' <summary>
    ''' ログフィルタ解除リスト
    ''' </summary>
    Public LogFilterExceptList As New ArrayList

    ''' <summary>
    ''' ログコールリスト
    ''' </summary>
    Public LogCallList As New ArrayList

    ''' <summary>
    ''' ログコール解除リスト
    ''' </summary>
    Public LogCallExceptList As New ArrayList

    ''' <summary>
    ''' ゴーストに関する設定情報
    ''' </summary>
    Public GhostInfo As Config.GhostInfo

    '''<summary>背景色</summary>
    Public BGColorR As Integer = 0
    Public BGColorG As Integer = 0
    Public BGColorB As Integer = 0

    ''' <summary>ログフィルタでコール解除を優先</summary>
    Public LogFilterOption_CalledExcept As Boolean = False

    ''' <summary>
    ''' iniファイルのパス
    ''' </summary>
    Friend ReadOnly Property IniFilePath() As String
        Get
            Return _iniFilePath
        End Get
    End Property


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="configDir">設定ファイル保管場所</param>
    ''' <param name="iniFilePath">iniファイルのフルパス</param>
    Public Sub New(ByVal configDir As String, ByVal iniFilePath As String)
        ' configDir is joined directly to file names, so it must already end with a path
        ' separator; "C:\app\Config" would give "C:\app\ConfigLog_Filter.txt".
        _configDir = configDir
        _iniFilePath = iniFilePath

        ' The ghost settings use the same INI file, so its [Ghost] section sits beside
        ' [LogFilterOption] and [BGColor].
        GhostInfo = New Config.GhostInfo(iniFilePath)
    End Sub


    ''' <summary>
    ''' 設定情報を保存する
    ''' </summary>
    Public Sub Save()
        Dim configFilePath As String

        Dim writer As IO.StreamWriter
        configFilePath = _configDir & "Log_Filter.txt"

        ' The StreamWriter replaces any existing file. Target and Except filters go into the same
        ' file, and Load sorts them back into the two lists by each entry's FilterType, so list
        ' membership is not stored separately.
        writer = New IO.StreamWriter(configFilePath)
        For Each target As DOL.LogFilter In LogFilterList
            writer.WriteLine(target.GetSerializedValue)
        Next
        For Each target As DOL.LogFilter In LogFilterExceptList
            writer.WriteLine(target.GetSerializedValue)
        Next
        writer.Close()

        ' Same layout as the filter file, for the two call lists.
        configFilePath = _configDir & "Log_Call.txt"
        writer = New IO.StreamWriter(configFilePath)
        For Each target As DOL.LogFilter In LogCallList
            writer.WriteLine(target.GetSerializedValue)
        Next
        For Each target As DOL.LogFilter In LogCallExceptList
            writer.WriteLine(target.GetSerializedValue)
        Next
        writer.Close()


        ' Written as "1" or "0" so StringToBoolean in Load can read it back.
        Declares.WritePrivateProfileString("LogFilterOption", "CalledExcept", BooleanToString(LogFilterOption_CalledExcept), _iniFilePath)

        'ゴースト
        GhostInfo.Save()

        ' The Integer components are converted to text for the profile call, and Load parses them
        ' back with CType, so each key holds a plain decimal number.
        Declares.WritePrivateProfileString("BGColor", "R", BGColorR, _iniFilePath)
        Declares.WritePrivateProfileString("BGColor", "G", BGColorG, _iniFilePath)
        Declares.WritePrivateProfileString("BGColor", "B", BGColorB, _iniFilePath)

    End Sub

    ''' <summary>
    ''' 設定情報を読み込む
    ''' </summary>
    Public Sub Load()

        '' ログフィルタ
        LogFilterList = New ArrayList
        ' The lists are replaced rather than cleared, so a missing file leaves them empty, and
        ' code still holding the old ArrayList objects keeps seeing the old entries.
        LogFilterExceptList = New ArrayList
        Dim configFilePath As String = _configDir & "Log_Filter.txt"
        If IO.File.Exists(configFilePath) Then
            Dim fi As New System.IO.FileInfo(configFilePath)
            If fi.Length > 0 Then
                ' A non-empty file is copied to a .bak file beside it before parsing, overwriting
                ' the previous backup; an empty file never replaces an existing backup.
                IO.File.Copy(configFilePath, configFilePath & ".bak", True)
            End If

            For Each line As String In IO.File.ReadAllLines(configFilePath)
                ' Blank lines and lines that LogFilter marks with IsError are skipped without
                ' notice; every other line becomes a filter.
                line = line.Trim
                If line.Length = 0 Then
                    Continue For
                End If

                Dim log As New DOL.LogFilter(line)
                If log.IsError Then
                    Continue For
                End If

                ' Routing by FilterType restores the split that Save flattened into one file.
                If log.FilterType = DOL.LogFilter.EnumFilterType.Target Then
                    LogFilterList.Add(log)

                Else
                    LogFilterExceptList.Add(log)
                End If
            Next
        End If

        '' ログコール
        LogCallList = New ArrayList
        LogCallExceptList = New ArrayList
        configFilePath = _configDir & "Log_Call.txt"
        If IO.File.Exists(configFilePath) Then
            Dim fi As New System.IO.FileInfo(configFilePath)
            If fi.Length > 0 Then
                IO.File.Copy(configFilePath, configFilePath & ".bak", True)
            End If

            For Each line As String In IO.File.ReadAllLines(configFilePath)
                line = line.Trim
                If line.Length = 0 Then
                    Continue For
                End If

                Dim log As New DOL.LogFilter(line)
                If log.IsError Then
                    Continue For
                End If

                If log.FilterType = DOL.LogFilter.EnumFilterType.Target Then

                    ' VersionBefore is the version text as read, compared as a string: "2.0" and
                    ' "" sort before "2.1" and get Beep, while "2.2" keeps the sound stored in the
                    ' line. Only Target entries are adjusted.
                    If log.VersionBefore < "2.1" Then   '2.1未満の場合は、デフォルトをBEEPにする
                        log.CallSound = "Beep"
                    End If

                    LogCallList.Add(log)

                Else
                    LogCallExceptList.Add(log)
                End If
            Next
        End If


        Dim buffer As New Text.StringBuilder(256)

        '' ログフィルタオプション
        Declares.GetPrivateProfileString("LogFilterOption", "CalledExcept", "0", buffer, 256, _iniFilePath)
        ' Any value other than "1" loads as False.
        LogFilterOption_CalledExcept = StringToBoolean(buffer.ToString)

        '' ゴースト
        GhostInfo.Load()

        '''' 背景
        buffer = New Text.StringBuilder(256)
        Declares.GetPrivateProfileString("BGColor", "R", "0", buffer, 256, _iniFilePath)
        ' A missing key yields the "0" default; text that is not a number makes CType throw, and
        ' Load ends here with the remaining colour fields unread.
        BGColorR = CType(buffer.ToString, Integer)
        buffer = New Text.StringBuilder(256)
        Declares.GetPrivateProfileString("BGColor", "G", "0", buffer, 256, _iniFilePath)
        BGColorG = CType(buffer.ToString, Integer)
        buffer = New Text.StringBuilder(256)
        Declares.GetPrivateProfileString("BGColor", "B", "0", buffer, 256, _iniFilePath)
        BGColorB = CType(buffer.ToString, Integer)

    End Sub

    ''' <summary>
    ''' あるデータに該当するログフィルタで無視するか否かを調べる
    ''' </summary>
    ''' <param name="rgb">データ</param>
    ''' <param name="message">メッセージ</param>
    ''' <returns>True:無視 False:ログには記録する</returns>
    Public Function IsIgnoreMessage(ByVal rgb As String, ByVal message As String) As Boolean

        ' Except filters are checked first, so a message that matches any of them is kept even
        ' when a target filter also matches; with both lists empty the result is False.
        For Each exceptLog As DOL.LogFilter In LogFilterExceptList
            If exceptLog.IsMatch(rgb, message) Then
                Return False
            End If
        Next

        ' The first matching target filter ends the loop; for this yes-or-no result the order
        ' within the list does not change the answer.
        For Each log As DOL.LogFilter In LogFilterList
            If log.IsMatch(rgb, message) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' あるデータに該当するログコールであるか否かを調べる
    ''' </summary>
    ''' <param name="matchedFilter">一致したフィルタ</param>
    Public Function IsCalledMessage(ByVal rgb As String, ByVal message As String, ByRef matchedFilter As DOL.LogFilter) As Boolean

        ' As in IsIgnoreMessage, an except match wins and leaves matchedFilter untouched.
        For Each exceptLog As DOL.LogFilter In LogCallExceptList
            If exceptLog.IsMatch(rgb, message) Then
                Return False
            End If
        Next

        ' Here list order matters: the first matching call filter is the one handed back through
        ' matchedFilter.
        For Each log As DOL.LogFilter In LogCallList
            If log.IsMatch(rgb, message) Then
                matchedFilter = log
                Return True
            End If
        Next

        Return False
    End Function


    '''<summary>背景色</summary>
    Public ReadOnly Property BGColor() As Color
        Get
            ' Alpha is fixed at 255; FromArgb throws if any stored component lies outside 0 to
            ' 255.
            Return Color.FromArgb(BGColorR, BGColorG, BGColorB)
        End Get
    End Property

#Region "データ変換関数類"

    Private Function BooleanToString(ByVal value As Boolean) As String
        If value Then
            ' CType(1, String) gives "1", the only text StringToBoolean accepts as True.
            Return CType(1, String)
        Else
            Return CType(0, String)
        End If
    End Function


    Private Function StringToBoolean(ByVal value As String) As Boolean
        If value = "1" Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region


End Class
