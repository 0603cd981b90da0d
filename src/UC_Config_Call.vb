''' <summary>
''' Edits a list of call categories in which each ListView item's Tag holds a Config.CallInfo, while
''' two sub-controls show the keyword set and call action of the one selected item. When the
''' selection changes, the sub-controls' current contents are written into a new CallInfo on the
''' previously selected item before the new item is loaded. Initialize fills the list.
''' ApplyTempConfig flushes pending edits and rebuilds configInfo.CallInfoList from the items' order
''' and texts. It relies on Load having created _prevSelectedItems.
''' </summary>
Friend Class UC_Config_Call

    ''' <summary>
    ''' Kept from Initialize and passed to the keyword-set control each time that control is
    ''' re-initialized.
    ''' </summary>
    Dim _configInfo As Config.ConfigInfo

    ''' <summary>
    ''' Items selected before the latest selection change; edits are written back only when this
    ''' holds exactly one item.
    ''' </summary>
    Dim _prevSelectedItems As List(Of ListViewItem)

    Public Sub Initialize(ByVal configInfo As Config.ConfigInfo)
        _configInfo = configInfo

        Me.KeywordGroupListView.Items.Clear()

        ' The CallInfo itself is kept in Tag so edited values can later be read back per item.
        For Each callInfo As Config.CallInfo In _configInfo.CallInfoList.InfoList

            Dim item As New ListViewItem
            item.Text = callInfo.Category
            item.Tag = callInfo
            Me.KeywordGroupListView.Items.Add(item)
        Next
        If Me.KeywordGroupListView.Items.Count > 0 Then
            Me.KeywordGroupListView.Items(0).Selected = True

            ' Runs the selection handler directly so the sub-controls load through the same path
            ' as a user click.
            Me.KeywordGroupListView_SelectedIndexChanged(Me.KeywordGroupListView, Nothing)
        Else
            Dim keywordSet As New Config.KeywordSet
            Me.UC_Config_KeywordSet1.Initialize(_configInfo, keywordSet)
            Me.UC_Config_CallAction1.SetCallAction(New Config.CallAction)

            ' With no items nothing is selected, so the handler leaves both sub-controls reset and
            ' disabled.
            Me.KeywordGroupListView_SelectedIndexChanged(Me.KeywordGroupListView, Nothing)
        End If
    End Sub

    Public Sub ApplyTempConfig(ByVal configInfo As Config.ConfigInfo)
        ' Captures edits made since the last selection change; the Tag is replaced with a new
        ' CallInfo rather than the old one being changed.
        If _prevSelectedItems.Count = 1 Then
            Dim prevItem As ListViewItem = _prevSelectedItems(0)
            Dim tempCallInfo As New Config.CallInfo
            tempCallInfo.KeywordSet = Me.UC_Config_KeywordSet1.GetKeywordSetInfo()
            tempCallInfo.CallAction = Me.UC_Config_CallAction1.GetCallAction()

            prevItem.Tag = tempCallInfo
        End If

        ' Rebuilt wholesale in ListView order, with each Category taken from the item's possibly
        ' label-edited text.
        configInfo.CallInfoList = New Config.CallInfoList
        For Each item As ListViewItem In Me.KeywordGroupListView.Items
            ' 新規作成して一度も選択していない項目はTagが無いので、空のカテゴリとする
            Dim info As Config.CallInfo = If(CType(item.Tag, Config.CallInfo), New Config.CallInfo)
            info.Category = item.Text
            configInfo.CallInfoList.InfoList.Add(info)
        Next
    End Sub

    Private Sub UC_Config_WatchWord_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _prevSelectedItems = New List(Of ListViewItem)
    End Sub

    Private Sub KeywordGroupListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeywordGroupListView.SelectedIndexChanged
        ' The Nothing check covers this handler running before Load, for example from Initialize.
        If (_prevSelectedItems IsNot Nothing) AndAlso _prevSelectedItems.Count = 1 Then

            Dim prevItem As ListViewItem = _prevSelectedItems(0)
            Dim tempCallInfo As New Config.CallInfo
            tempCallInfo.KeywordSet = Me.UC_Config_KeywordSet1.GetKeywordSetInfo()
            tempCallInfo.CallAction = Me.UC_Config_CallAction1.GetCallAction()

            prevItem.Tag = tempCallInfo
        End If

        If _prevSelectedItems IsNot Nothing Then
            _prevSelectedItems.Clear()
        Else
            _prevSelectedItems = New List(Of ListViewItem)
        End If
        For Each ItemObj As ListViewItem In Me.KeywordGroupListView.SelectedItems
            _prevSelectedItems.Add(ItemObj)
        Next

        ' With zero or several items selected, the sub-controls are emptied and disabled so that
        ' no edit belongs to an ambiguous item.
        If Me.KeywordGroupListView.SelectedItems.Count <> 1 Then
            Dim keywordSet As New Config.KeywordSet
            Me.UC_Config_KeywordSet1.Initialize(_configInfo, keywordSet)
            Me.UC_Config_KeywordSet1.Enabled = False

            Me.UC_Config_CallAction1.SetCallAction(New Config.CallAction)
            Me.UC_Config_CallAction1.Enabled = False
        End If
        If Me.KeywordGroupListView.SelectedItems.Count = 1 Then
            Dim item As ListViewItem = Me.KeywordGroupListView.SelectedItems(0)
            If item.Tag Is Nothing Then
                item.Tag = New Config.CallInfo
            End If
            Dim info As Config.CallInfo = CType(item.Tag, Config.CallInfo)
            Me.UC_Config_KeywordSet1.Initialize(_configInfo, info.KeywordSet)
            Me.UC_Config_KeywordSet1.Enabled = True
            Me.UC_Config_CallAction1.SetCallAction(info.CallAction)
            Me.UC_Config_CallAction1.Enabled = True

            ' Each newly loaded item opens on the first tab.
            Me.UC_Config_KeywordSet1.TabControl1.SelectedIndex = 0
        End If
    End Sub

    Private Sub KeywordGroupListView_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles KeywordGroupListView.AfterLabelEdit
        ' Keeps the single column as wide as the list's client area after label edits, as the
        ' Resize handler does.
        Me.KeywordGroupListView.Columns.Item(0).Width = Me.KeywordGroupListView.ClientSize.Width
    End Sub

    Private Sub KeywordGroupListView_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeywordGroupListView.Resize
        Me.KeywordGroupListView.Columns.Item(0).Width = Me.KeywordGroupListView.ClientSize.Width
    End Sub
End Class
