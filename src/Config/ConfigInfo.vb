Namespace Config
Friend Class ConfigInfo
    Friend Colors As New LogColors
    Friend AssignWords As New AssignWords
    Friend CallInfoList As New CallInfoList
    Friend Filter As New KeywordSet
    Friend Sub Load()
    End Sub
    Friend Sub Save()
    End Sub
    Friend Sub Refresh()
    End Sub
End Class
End Namespace
