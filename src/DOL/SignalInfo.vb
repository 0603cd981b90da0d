Namespace DOL
''' <summary>
''' OriginalLogHandler からコントロールバーへ送るタイマーの合図
''' </summary>
Class SignalInfo
    Friend Enum eSignal
        ArashiStart
        TarotStart
        TarotEffect
        TarotEnd
        LogoutStart
        LogoutCancel
        HouchiStart
        HouchiCancel
        Logout
    End Enum

    Friend Signal As eSignal
    ''' <summary>Date.MinValue は時刻なし</summary>
    Friend EndTime As DateTime = Date.MinValue
End Class
End Namespace
