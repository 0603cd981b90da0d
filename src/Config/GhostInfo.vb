' Holds four edge flags and a width for cancelling a switch, and persists the flags as "1" or "0"
' strings in the [Ghost] section of an INI file whose path is fixed at construction. Save writes
' each flag through the Declares profile wrappers. Load reads them back, and a missing key, a
' missing file or any text other than "1" loads as False.
Namespace Config
''' <summary>
''' ゴースト情報クラス
''' </summary>
Public Class GhostInfo

    ''' <summary>
    ''' ゴースト設定ファイルパス
    ''' </summary>
    Private _configFilePath As String = String.Empty


    '''<summary>切り替えキャンセル-上端</summary>
    Public CancelSwitchTop As Boolean = False
    '''<summary>切り替えキャンセル-下端</summary>
    Public CancelSwitchBottom As Boolean = False
    '''<summary>切り替えキャンセル-左端</summary>
    Public CancelSwitchLeft As Boolean = False
    '''<summary>切り替えキャンセル-右端</summary>
    Public CancelSwitchRight As Boolean = False
    '''<summary>切り替えキャンセル-範囲</summary>
    Public CancelSwitchWidth As Integer = 10


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="configFilePath">設定ファイルパス</param>
    Public Sub New(ByVal configFilePath As String)
        ' The path goes unchanged to every profile call; ConfigInfo passes its own INI path, so
        ' these keys share that file with its other sections.
        _configFilePath = configFilePath
    End Sub


    ''' <summary>
    ''' 設定情報を保存
    ''' </summary>
    Public Sub Save()

        ' Each flag goes to its own key; BooleanToString gives "1" for True and "0" for False, the
        ' only forms StringToBoolean maps back to the same values.
        Declares.WritePrivateProfileString("Ghost", "CancelSwitchTop", BooleanToString(CancelSwitchTop), _configFilePath)
        Declares.WritePrivateProfileString("Ghost", "CancelSwitchBottom", BooleanToString(CancelSwitchBottom), _configFilePath)
        Declares.WritePrivateProfileString("Ghost", "CancelSwitchLeft", BooleanToString(CancelSwitchLeft), _configFilePath)
        Declares.WritePrivateProfileString("Ghost", "CancelSwitchRight", BooleanToString(CancelSwitchRight), _configFilePath)

    End Sub

    ''' <summary>
    ''' 設定情報読込
    ''' </summary>
    Public Sub Load()

        ' 256 matches the nSize passed to each read below, so a longer stored value is cut to fit
        ' the buffer.
        Dim buffer As New Text.StringBuilder(256)

        '''' 切り替えキャンセル
        Declares.GetPrivateProfileString("Ghost", "CancelSwitchTop", "0", buffer, 256, _configFilePath)
        ' The "0" default passed above means an absent key or file loads as False.
        CancelSwitchTop = StringToBoolean(buffer.ToString)

        buffer = New Text.StringBuilder(256)
        Declares.GetPrivateProfileString("Ghost", "CancelSwitchBottom", "0", buffer, 256, _configFilePath)
        CancelSwitchBottom = StringToBoolean(buffer.ToString)

        buffer = New Text.StringBuilder(256)
        Declares.GetPrivateProfileString("Ghost", "CancelSwitchLeft", "0", buffer, 256, _configFilePath)
        CancelSwitchLeft = StringToBoolean(buffer.ToString)

        buffer = New Text.StringBuilder(256)
        Declares.GetPrivateProfileString("Ghost", "CancelSwitchRight", "0", buffer, 256, _configFilePath)
        CancelSwitchRight = StringToBoolean(buffer.ToString)

    End Sub

#Region "データ変換関数類"

    Private Function BooleanToString(ByVal value As Boolean) As String
        If value Then
            Return CType(1, String)
        Else
            Return CType(0, String)
        End If
    End Function

    Private Function StringToBoolean(ByVal value As String) As Boolean
        ' The comparison is exact: "true", " 1" or "-1" all load as False.
        If value = "1" Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

End Class
End Namespace
