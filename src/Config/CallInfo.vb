Namespace Config
Class CallInfo
    Friend Category As String = ""
    Friend CallAction As New CallAction
    Friend KeywordSet As New KeywordSet
End Class
End Namespace
