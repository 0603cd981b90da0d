Namespace Config
''' <summary>
''' 設定情報（文字色・変数・フィルタ・呼び出し）。Load/Save は Define.Path のファイルを使う。
''' </summary>
Friend Class ConfigInfo
    Friend Colors As New LogColors
    Friend AssignWords As New AssignWords
    Friend CallInfoList As New CallInfoList
    Friend Filter As New KeywordSet

    Friend Sub Load()
        Colors.Load()
        AssignWords.Load(Define.Path.Config_AssignWords)
        Filter.Load(Define.Path.Config_Filter)
        CallInfoList.Load(Define.Path.Config_CallKeyword, Define.Path.Config_CallAction)
    End Sub

    Friend Sub Save()
        Colors.Save()
        AssignWords.Save(Define.Path.Config_AssignWords)
        Filter.Save(Define.Path.Config_Filter)
        CallInfoList.Save(Define.Path.Config_CallKeyword, Define.Path.Config_CallAction)
    End Sub

    ''' <summary>
    ''' マッチング情報を作り直す。これを呼ぶまで KeywordSet.IsMatch は使えない。
    ''' </summary>
    Friend Sub Refresh()
        CallInfoList.GenerateMachingInfo(Me)
        Filter.GenerateMachingInfo(Me)
    End Sub
End Class
End Namespace
