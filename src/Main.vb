''' <summary>
''' 旧版のグローバル変数 (SettingDialog, ConfigFilterContol が参照する)
''' </summary>
Friend Module Main
    Friend ConfigInfo As ConfigInfo
    Friend ColorHash As New Hashtable

    ''' <summary>
    ''' 旧版のメイン画面へゴーストの解除位置を反映していた。この版にその画面はない。
    ''' </summary>
    Friend Sub GhostPauseSwitchSet()
    End Sub

    ''' <summary>
    ''' 旧版のメイン画面へ背景色を反映していた。この版にその画面はない。
    ''' </summary>
    Friend Sub BGColorSet()
    End Sub
End Module
