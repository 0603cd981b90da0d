Imports JALMERIX
Imports System.Linq

''' <summary>
''' 設定（Config.ConfigInfo）：設定画面のタブで保存した内容の読み直しと、キーワード・フィルタ・アクションの判定。
''' 設定ファイルは Define.Path.ConfigDir（テストホストの exe の隣）に書かれるので、各テストの前後で消す。
''' </summary>
Public Class ConfigTests
    Implements IDisposable

    Public Sub New()
        DeleteConfigFiles()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DeleteConfigFiles()
    End Sub

    Private Shared Sub DeleteConfigFiles()
        For Each path As String In {Define.Path.Config_LogColorFile, Define.Path.Config_DetectColorFile, Define.Path.Config_AssignWords,
                                    Define.Path.Config_Filter, Define.Path.Config_CallKeyword, Define.Path.Config_CallAction}
            IO.File.Delete(path)
        Next
    End Sub

    Private Shared Function Kw(talker As String, message As String, Optional compare As Config.Keyword.eCompareType = Config.Keyword.eCompareType.Part,
                               Optional wildcard As Boolean = False, Optional colorAlias As String = "") As Config.Keyword
        Return New Config.Keyword With {.IsValid = True, .LogTalker = talker, .LogMessage = message, .CompareType = compare,
                                        .CompareWithWildcard = wildcard, .LogColorAlias = colorAlias}
    End Function

    ''' <summary>actions: 有効にするアクションの列名（カンマ区切り）。他は全て無効</summary>
    Private Shared Function Category(name As String, actions As String, ParamArray targets As Config.Keyword()) As Config.CallInfo
        Dim info As New Config.CallInfo With {.Category = name}
        info.CallAction.Unserialize(actions.Split({","c}, StringSplitOptions.RemoveEmptyEntries).ToDictionary(Function(s) s, Function(s) "1"))
        info.KeywordSet.TargetKeywords.AddRange(targets)
        Return info
    End Function

    ''' <summary>"rrggbb 本文" をログ行として読む</summary>
    Private Shared Function Line(text As String) As DOL.LogInfo
        Dim info As New DOL.LogInfo
        info.Initialize(String.Format("<FONT color=""#{0}"">{1}</FONT><BR>", text.Substring(0, 6), text.Substring(7)), DateTime.Now)
        Return info
    End Function

    ''' <summary>起動時と同じく設定ファイル（初回は無し）を読み込み、setup を加えてマッチング情報を作る</summary>
    Private Shared Function LoadedConfig(Optional setup As Action(Of Config.ConfigInfo) = Nothing) As Config.ConfigInfo
        Dim settings As New Config.ConfigInfo
        settings.Load()
        If setup IsNot Nothing Then setup(settings)
        settings.Refresh()
        Return settings
    End Function

    Private Shared Function Dump(settings As Config.ConfigInfo) As List(Of String)
        Dim d As New List(Of String)
        Dim addSet = Sub(label As String, ks As Config.KeywordSet)
                         For Each k In ks.TargetKeywords.Concat(ks.ExceptKeywords)
                             d.Add(String.Join("/", label, ks.ExceptKeywords.Contains(k), k.LogTalker, k.LogMessage, k.LogColorAlias, k.CompareType, k.CompareWithWildcard, k.IsValid))
                         Next
                     End Sub
        d.AddRange(settings.Colors.Colors.Select(Function(kv) kv.Key & "=" & kv.Value))
        d.AddRange(settings.AssignWords.Names.Select(Function(n) n & "=" & String.Join("|", settings.AssignWords.Values(n))))
        addSet("filter", settings.Filter)
        For Each info In settings.CallInfoList.InfoList
            d.Add(info.Category & " " & String.Join(",", info.CallAction.Serialize.Select(Function(kv) kv.Key & "=" & kv.Value)))
            addSet(info.Category, info.KeywordSet)
        Next
        Return d
    End Function

    <Fact>
    Public Sub ConfigFormTabsSaveSettingsThatLoadBackTheSame()
        Dim src As New Config.ConfigInfo
        src.Load()
        src.Colors.Colors("say") = "#123456"
        src.AssignWords.Names.Add("port")
        src.AssignWords.Values.Add("port", New List(Of String) From {"リスボン", "Seville"})
        src.Filter.TargetKeywords.Add(Kw("", "売ります" & vbTab & "a\tb\" & vbCrLf & "^[0-9]+(G|ducats)$", Config.Keyword.eCompareType.Regex))
        src.Filter.ExceptKeywords.Add(Kw("Friend", ""))
        src.CallInfoList.InfoList.Add(Category("港", "Sound1Use,AlertDialog", Kw("Bob", "*hello?", wildcard:=True, colorAlias:="say")))
        src.CallInfoList.InfoList(0).CallAction.Sound2File = "Beep"

        ' ConfigForm と同じく、作業用の設定を読み込み、各タブを初期化し、適用して保存する
        Dim work As New Config.ConfigInfo
        work.Load()
        Dim callTab As New UC_Config_Call
        Dim tabs As Object() = {New UC_Config_LogColor, New UC_Config_AssignWord, New UC_Config_Filter, callTab}
        For Each tab As Object In tabs
            tab.Initialize(src)
        Next
        ' 新規作成したまま一度も選択していないカテゴリ
        callTab.KeywordGroupListView.Items.Add("新規")
        For Each tab As Object In tabs
            tab.ApplyTempConfig(work)
        Next
        work.Save()

        Dim loaded As New Config.ConfigInfo
        loaded.Load()
        src.CallInfoList.InfoList.Add(New Config.CallInfo With {.Category = "新規"})
        Assert.Equal(Dump(src), Dump(loaded))
    End Sub

    <Fact>
    Public Sub ConfigFormApplyAndOk_SaveFailureKeepsTheFormAndStagedSounds()
        TaskTrayHandler.ConfigFormShow()
        Dim form As ConfigForm = GlobalVar.ConfigForm
        Dim staged As String = IO.Path.Combine(Define.Path.TmpSoundDir, "staged.wav")
        Try
            IO.File.WriteAllText(staged, "RIFF")
            ' 適用：読み直した設定が生き、作業用の設定は編集を続けても生きない
            form.Invoke(New Action(Sub() form.Apply_Button.PerformClick()))
            Assert.NotSame(Field(form, "_tempConfigInfo"), GlobalVar.ConfigInfo)

            ' サウンドフォルダが消えていて保存に失敗したOK：メッセージの後も閉じず、保留の音声ファイルも残す
            IO.Directory.Delete(Define.Path.SoundDir, True)
            Dim ok As IAsyncResult = form.BeginInvoke(New Action(Sub() form.OK_Button.PerformClick()))
            Dim box As Form = Nothing
            WaitFor("the error message", Function()
                                              box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                              Return box IsNot Nothing
                                          End Function)
            box.Invoke(New Action(Sub() box.Close()))
            form.EndInvoke(ok)
            Assert.True(IO.File.Exists(staged))
            Assert.False(form.IsDisposed)
        Finally
            If Not form.IsDisposed Then form.Invoke(New Action(Sub() form.Cancel_Button.PerformClick()))
            L3.Util.CreateDirectory(Define.Path.SoundDir)
        End Try
    End Sub

    <Fact>
    Public Sub EditPanels_TakeWhatTheUserTyped()
        ' 正規表現 clears and locks the wildcard box.
        Dim keywordTab As New UC_Config_Keyword
        keywordTab.WildCardCheckBox.Checked = True
        keywordTab.MessageMatchTypeComboBox.SelectedIndex = 2
        Assert.False(keywordTab.WildCardCheckBox.Checked)
        Assert.False(keywordTab.WildCardCheckBox.Enabled)

        ' A variable's values, one a line; Mono's TextBox ends lines with LF alone.
        Dim settings As New Config.ConfigInfo
        settings.Load()
        Dim wordTab As New UC_Config_AssignWord
        wordTab.Initialize(settings)
        wordTab.AppendButton.PerformClick()
        wordTab.ReplaceWordTextbox.Text = "port"
        wordTab.PatternTextbox.Text = "Lisbon" & vbLf & "Seville" & vbCrLf & "Porto"
        wordTab.RegistButton.PerformClick()
        wordTab.ApplyTempConfig(settings)
        Assert.Equal({"Lisbon", "Seville", "Porto"}, settings.AssignWords.Values("port"))
    End Sub

    <Fact>
    Public Sub KeywordRuleCallsTheLinesItShouldAndNoOthers()
        Dim settings = LoadedConfig(
            Sub(c)
                c.AssignWords.Names.Add("port")
                c.AssignWords.Values.Add("port", New List(Of String) From {"Lisbon", "Seville"})
                Dim info = Category("call", "",
                                    Kw("Bob", "he*o", wildcard:=True),
                                    Kw("", "^\d+ ducats$", Config.Keyword.eCompareType.Regex),
                                    Kw("", "to {%port%}", Config.Keyword.eCompareType.Left),
                                    Kw("", "storm", colorAlias:="shout"))
                info.KeywordSet.ExceptKeywords.Add(Kw("Bob", "hello world"))
                c.CallInfoList.InfoList.Add(info)
            End Sub)

        Dim lines = {"ffffff Bob>oh hello", "ffffff Bob>help", "ffffff Ann>hello", "ffffff Bob>hello world",
                     "ffffff Ann>100 ducats", "ffffff Ann>100 ducats!",
                     "ffffff Ann>to Seville now", "ffffff Ann>to Paris", "ffffff Ann>go to Lisbon", "ffffff Ann>to {%port%}",
                     "d480ff Ann>storm", "ffffff Ann>storm"}
        Dim called = lines.Where(Function(l) settings.CallInfoList.IsMatch(Line(l))).ToArray()

        Assert.Equal({"ffffff Bob>oh hello", "ffffff Ann>100 ducats", "ffffff Ann>to Seville now", "d480ff Ann>storm"}, called)
    End Sub

    <Fact>
    Public Sub FilterRuleMovesLineToFilter()
        ' フィルタタブから保存し、適用時と同じく読み直してマッチング情報を作る
        Dim work As New Config.ConfigInfo
        work.Load()
        work.Filter.TargetKeywords.Add(Kw("", "*bought*", wildcard:=True))
        work.Filter.ExceptKeywords.Add(Kw("Friend", ""))
        work.CallInfoList.InfoList.Add(Category("call", "NoticePopup", Kw("", "rum")))
        Dim tab As New UC_Config_Filter
        tab.Initialize(work)
        tab.ApplyTempConfig(work)
        work.Save()
        Dim settings = LoadedConfig()

        ' DOL.LogHandleThread.RecvLog_Analyze と同じ順：呼び出しに一致した行はフィルタしない
        Dim filtered = {"ffffff Trader>I bought silk", "ffffff Friend>I bought silk", "ffffff Trader>hello", "ffffff Trader>I bought rum"}.
            Where(Function(l) settings.CallInfoList.GetMatchCallAction(Line(l)) Is Nothing AndAlso settings.Filter.IsMatch(Line(l))).ToArray()

        Assert.Equal({"ffffff Trader>I bought silk"}, filtered)
    End Sub

    <Fact>
    Public Sub MergedCallActionHoldsOnlyWhatTheMatchingCategoriesAskedFor()
        Dim settings = LoadedConfig(
            Sub(c)
                c.CallInfoList.InfoList.Add(Category("a", "Sound1Use", Kw("", "storm")))
                c.CallInfoList.InfoList(0).CallAction.Sound1File = "a.wav"
                c.CallInfoList.InfoList.Add(Category("b", "NoticePopup,AlertDialog", Kw("", "storm is over")))
            End Sub)
        Dim actionOf = Function(text As String) String.Join(" ", settings.CallInfoList.GetMatchCallAction(Line(text)).Serialize().Select(Function(kv) kv.Key & "=" & kv.Value))

        Assert.Equal("LogBold=0 Sound1Use=1 Sound1File=a.wav Sound2Use=0 Sound2File= ScreenSaverCancel=0 NoticePopup=1 AlertDialog=1 DolActive=0",
                     actionOf("ffffff Ann>storm is over"))
        Assert.Equal("LogBold=0 Sound1Use=1 Sound1File=a.wav Sound2Use=0 Sound2File= ScreenSaverCancel=0 NoticePopup=0 AlertDialog=0 DolActive=0",
                     actionOf("ffffff Ann>storm"))
    End Sub
End Class
