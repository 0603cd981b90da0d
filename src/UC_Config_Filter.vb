''' <summary>
''' フィルタ設定画面：対象キーワードに一致した行はフィルタへ移り、例外キーワードに一致した行は残る
''' </summary>
Partial Friend Class UC_Config_Filter

    '設定の初期化
    Public Sub Initialize(ByVal configInfo As Config.ConfigInfo)
        Me.UC_Config_KeywordSet1.Initialize(configInfo, configInfo.Filter)
    End Sub

    '設定の取り出し
    Public Sub ApplyTempConfig(ByVal configInfo As Config.ConfigInfo)
        Me.UC_Config_KeywordSet1.ApplyTempConfig(configInfo, configInfo.Filter)
    End Sub

End Class
