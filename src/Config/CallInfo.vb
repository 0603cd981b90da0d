Namespace Config
''' <summary>
''' 呼び出しの1カテゴリ：キーワードとアクション
''' </summary>
Class CallInfo
    Friend Category As String = ""
    Friend CallAction As New CallAction
    Friend KeywordSet As New KeywordSet

    Friend Function GenerateMachingInfo(ByVal configInfo As ConfigInfo) As Boolean
        Return KeywordSet.GenerateMachingInfo(configInfo)
    End Function
End Class
End Namespace
