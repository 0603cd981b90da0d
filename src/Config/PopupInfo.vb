' Holds popup display settings as fields with defaults: five rows, bottom-right position, Custom
' speed with a value of 3, the Keep time type with a time value of 5, 100 percent opacity and the
' "always" condition set. The constructor only records the configuration file path.
Namespace Config
''' <summary>
''' ポップアップ情報クラス
''' </summary>
Public Class PopupInfo

    ''' <summary>
    ''' ゴースト設定ファイルパス
    ''' </summary>
    Private _configFilePath As String = String.Empty

    '''<summary>有効行数</summary>
    Friend MaxRowCount As Integer = 5

    '''<summary>表示位置</summary>
    Friend Position As Positions = PopupInfo.Positions.BottomRight
    ''' <summary>
    ''' Values start at 1, so 0 is not a member of this enum.
    ''' </summary>
    Friend Enum Positions
        BottomLeft = 1
        BottomCenter = 2
        BottomRight = 3
    End Enum

    '''<summary>速度タイプ</summary>
    Friend SpeedType As SpeedTypes = PopupInfo.SpeedTypes.Custom
    ''' <summary>
    ''' Unlike Positions, this enum and TimeTypes start at 0.
    ''' </summary>
    Friend Enum SpeedTypes
        NoWait
        Custom
    End Enum

    '''<summary>速度値</summary>
    Friend SpeedValue As Integer = 3

    '''<summary>表示時間タイプ</summary>
    Friend TimeType As TimeTypes = PopupInfo.TimeTypes.Keep
    Friend Enum TimeTypes
        Keep
        Custom
    End Enum

    '''<summary>表示時間</summary>
    Friend TimeValue As Integer = 5

    '''<summary>不透明度(%)</summary>
    Friend Opacity As Integer = 100

    '''<summary>条件：常に</summary>
    Friend ConditionAlways As Boolean = True

    '''<summary>条件：非表示のときのみ</summary>
    Friend ConditionHide As Boolean = False

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="configFilePath">設定ファイルパス</param>
    Public Sub New(ByVal configFilePath As String)
        _configFilePath = configFilePath
    End Sub

End Class
End Namespace
