<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogWindowForm
    Inherits JALMERIX.L3_BorderessForm

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.CC_RichTextBox_Base = New JALMERIX.CC_RichTextBox
        Me.TextBoxContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RangeCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LineCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.TellCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EmotionCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NameCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MessageCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RGBCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Search_WikiWordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Search_QuestDBDiscoveryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Search_QuestDBQuestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.Search_DaiboukenDiscovery_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Search_DaiboukenQuest_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.Search_GvoDbAll_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Search_GvoDbQuest_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.JumpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseButton = New JALMERIX.CC_LinkLabel
        Me.OpacityButton = New JALMERIX.CC_LinkLabel
        Me.TopMostToggleButton = New JALMERIX.CC_LinkLabel
        Me.GhostToggleButton = New JALMERIX.CC_GhostLinkLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SameLogIgnoreToggleButton = New JALMERIX.CC_LinkLabel
        Me.LocationAdjustToggleButton = New JALMERIX.CC_LinkLabel
        Me.ScrollToBottomButton = New JALMERIX.CC_LinkLabel
        Me.MaximizeButton = New JALMERIX.CC_LinkLabel
        Me.PageDownButton = New JALMERIX.CC_LinkLabel
        Me.WindowSelectorButton = New JALMERIX.CC_LinkLabel
        Me.LogTellLinkButton = New JALMERIX.CC_LinkLabel
        Me.OpenLogHTMLLinkButton = New JALMERIX.CC_LinkLabel
        Me.SearchWordLinkButton = New JALMERIX.CC_LinkLabel
        Me.BGColorLinkButton = New JALMERIX.CC_LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.FormConfigPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.LogSelectPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.Label3 = New System.Windows.Forms.Label
        Me.CC_AllLogButton = New JALMERIX.CC_LinkLabel
        Me.CC_CallLogButton = New JALMERIX.CC_LinkLabel
        Me.CC_FilterLogButton = New JALMERIX.CC_LinkLabel
        Me.ColorTabSeparator = New System.Windows.Forms.Label
        Me.LogColorSeparator = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel
        Me.ThreadNoLabel = New System.Windows.Forms.Label
        Me.LinkClickContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.URLOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.URLCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UC_RichTextBoxSearchPanel1 = New JALMERIX.UC_RichTextBoxSearchPanel
        Me.TextBoxContextMenuStrip.SuspendLayout()
        Me.FormConfigPanel.SuspendLayout()
        Me.LogSelectPanel.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.LinkClickContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'CC_RichTextBox_Base
        '
        Me.CC_RichTextBox_Base.BackColor = System.Drawing.Color.Black
        Me.CC_RichTextBox_Base.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CC_RichTextBox_Base.ContextMenuStrip = Me.TextBoxContextMenuStrip
        Me.CC_RichTextBox_Base.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CC_RichTextBox_Base.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CC_RichTextBox_Base.ForeColor = System.Drawing.Color.White
        Me.CC_RichTextBox_Base.HideSelection = False
        Me.CC_RichTextBox_Base.Location = New System.Drawing.Point(3, 24)
        Me.CC_RichTextBox_Base.Name = "CC_RichTextBox_Base"
        Me.CC_RichTextBox_Base.ReadOnly = True
        Me.CC_RichTextBox_Base.SelectionFontStyle = System.Drawing.FontStyle.Regular
        Me.CC_RichTextBox_Base.Size = New System.Drawing.Size(599, 167)
        Me.CC_RichTextBox_Base.TabIndex = 0
        Me.CC_RichTextBox_Base.Text = ""
        '
        'TextBoxContextMenuStrip
        '
        Me.TextBoxContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RangeCopyToolStripMenuItem, Me.LineCopyToolStripMenuItem, Me.ToolStripSeparator6, Me.TellCopyToolStripMenuItem, Me.EmotionCopyToolStripMenuItem, Me.NameCopyToolStripMenuItem, Me.MessageCopyToolStripMenuItem, Me.RGBCopyToolStripMenuItem, Me.ToolStripSeparator9, Me.SearchToolStripMenuItem, Me.ToolStripMenuItem1, Me.JumpToolStripMenuItem})
        Me.TextBoxContextMenuStrip.Name = "ContextMenuStrip1"
        Me.TextBoxContextMenuStrip.ShowImageMargin = False
        Me.TextBoxContextMenuStrip.Size = New System.Drawing.Size(153, 220)
        '
        'RangeCopyToolStripMenuItem
        '
        Me.RangeCopyToolStripMenuItem.Name = "RangeCopyToolStripMenuItem"
        Me.RangeCopyToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RangeCopyToolStripMenuItem.Text = "選択範囲をコピー"
        '
        'LineCopyToolStripMenuItem
        '
        Me.LineCopyToolStripMenuItem.Name = "LineCopyToolStripMenuItem"
        Me.LineCopyToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LineCopyToolStripMenuItem.Text = "選択行をコピー"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(149, 6)
        '
        'TellCopyToolStripMenuItem
        '
        Me.TellCopyToolStripMenuItem.Name = "TellCopyToolStripMenuItem"
        Me.TellCopyToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TellCopyToolStripMenuItem.Text = "/tell コピー"
        '
        'EmotionCopyToolStripMenuItem
        '
        Me.EmotionCopyToolStripMenuItem.Name = "EmotionCopyToolStripMenuItem"
        Me.EmotionCopyToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EmotionCopyToolStripMenuItem.Text = "エモーションコピー"
        '
        'NameCopyToolStripMenuItem
        '
        Me.NameCopyToolStripMenuItem.Name = "NameCopyToolStripMenuItem"
        Me.NameCopyToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NameCopyToolStripMenuItem.Text = "名前をコピー"
        '
        'MessageCopyToolStripMenuItem
        '
        Me.MessageCopyToolStripMenuItem.Name = "MessageCopyToolStripMenuItem"
        Me.MessageCopyToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MessageCopyToolStripMenuItem.Text = "メッセージをコピー"
        '
        'RGBCopyToolStripMenuItem
        '
        Me.RGBCopyToolStripMenuItem.Name = "RGBCopyToolStripMenuItem"
        Me.RGBCopyToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RGBCopyToolStripMenuItem.Text = "文字色をコピー"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(149, 6)
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Search_WikiWordToolStripMenuItem, Me.Search_QuestDBDiscoveryToolStripMenuItem, Me.Search_QuestDBQuestToolStripMenuItem, Me.ToolStripMenuItem2, Me.Search_DaiboukenDiscovery_ToolStripMenuItem, Me.Search_DaiboukenQuest_ToolStripMenuItem, Me.ToolStripMenuItem3, Me.Search_GvoDbAll_ToolStripMenuItem, Me.Search_GvoDbQuest_ToolStripMenuItem})
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SearchToolStripMenuItem.Text = "検索"
        '
        'Search_WikiWordToolStripMenuItem
        '
        Me.Search_WikiWordToolStripMenuItem.Name = "Search_WikiWordToolStripMenuItem"
        Me.Search_WikiWordToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.Search_WikiWordToolStripMenuItem.Text = "まとめwiki - 単語検索"
        '
        'Search_QuestDBDiscoveryToolStripMenuItem
        '
        Me.Search_QuestDBDiscoveryToolStripMenuItem.Name = "Search_QuestDBDiscoveryToolStripMenuItem"
        Me.Search_QuestDBDiscoveryToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.Search_QuestDBDiscoveryToolStripMenuItem.Text = "まとめwiki別館クエストDB - 発見物・獲得物"
        '
        'Search_QuestDBQuestToolStripMenuItem
        '
        Me.Search_QuestDBQuestToolStripMenuItem.Name = "Search_QuestDBQuestToolStripMenuItem"
        Me.Search_QuestDBQuestToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.Search_QuestDBQuestToolStripMenuItem.Text = "まとめwiki別館クエストDB - クエスト名"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(280, 6)
        '
        'Search_DaiboukenDiscovery_ToolStripMenuItem
        '
        Me.Search_DaiboukenDiscovery_ToolStripMenuItem.Name = "Search_DaiboukenDiscovery_ToolStripMenuItem"
        Me.Search_DaiboukenDiscovery_ToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.Search_DaiboukenDiscovery_ToolStripMenuItem.Text = "大冒険 - 発見物名"
        '
        'Search_DaiboukenQuest_ToolStripMenuItem
        '
        Me.Search_DaiboukenQuest_ToolStripMenuItem.Name = "Search_DaiboukenQuest_ToolStripMenuItem"
        Me.Search_DaiboukenQuest_ToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.Search_DaiboukenQuest_ToolStripMenuItem.Text = "大冒険 - クエスト名・地図名"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(280, 6)
        '
        'Search_GvoDbAll_ToolStripMenuItem
        '
        Me.Search_GvoDbAll_ToolStripMenuItem.Name = "Search_GvoDbAll_ToolStripMenuItem"
        Me.Search_GvoDbAll_ToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.Search_GvoDbAll_ToolStripMenuItem.Text = "大航海時代DB - 全て検索"
        '
        'Search_GvoDbQuest_ToolStripMenuItem
        '
        Me.Search_GvoDbQuest_ToolStripMenuItem.Name = "Search_GvoDbQuest_ToolStripMenuItem"
        Me.Search_GvoDbQuest_ToolStripMenuItem.Size = New System.Drawing.Size(283, 22)
        Me.Search_GvoDbQuest_ToolStripMenuItem.Text = "大航海時代DB - クエスト検索"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        'JumpToolStripMenuItem
        '
        Me.JumpToolStripMenuItem.Name = "JumpToolStripMenuItem"
        Me.JumpToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.JumpToolStripMenuItem.Text = "カーソル位置にジャンプ"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.BackColor = System.Drawing.Color.Gray
        Me.CloseButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CloseButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CloseButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.CloseButton.Checked = False
        Me.CloseButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.White
        Me.CloseButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.CloseButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(583, 7)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(14, 13)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.TabStop = True
        Me.CloseButton.Text = "×"
        Me.ToolTip1.SetToolTip(Me.CloseButton, "閉じる")
        '
        'OpacityButton
        '
        Me.OpacityButton.BackColor = System.Drawing.Color.Transparent
        Me.OpacityButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.OpacityButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OpacityButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.OpacityButton.Checked = False
        Me.OpacityButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OpacityButton.ForeColor = System.Drawing.Color.White
        Me.OpacityButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.OpacityButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.OpacityButton.Location = New System.Drawing.Point(63, 1)
        Me.OpacityButton.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.OpacityButton.Name = "OpacityButton"
        Me.OpacityButton.Size = New System.Drawing.Size(14, 13)
        Me.OpacityButton.TabIndex = 5
        Me.OpacityButton.TabStop = True
        Me.OpacityButton.Text = "透"
        Me.ToolTip1.SetToolTip(Me.OpacityButton, "透明度を変更")
        '
        'TopMostToggleButton
        '
        Me.TopMostToggleButton.BackColor = System.Drawing.Color.Transparent
        Me.TopMostToggleButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TopMostToggleButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TopMostToggleButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Toggle
        Me.TopMostToggleButton.Checked = False
        Me.TopMostToggleButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TopMostToggleButton.ForeColor = System.Drawing.Color.White
        Me.TopMostToggleButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.TopMostToggleButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.TopMostToggleButton.Location = New System.Drawing.Point(3, 1)
        Me.TopMostToggleButton.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.TopMostToggleButton.Name = "TopMostToggleButton"
        Me.TopMostToggleButton.Size = New System.Drawing.Size(14, 13)
        Me.TopMostToggleButton.TabIndex = 6
        Me.TopMostToggleButton.TabStop = True
        Me.TopMostToggleButton.Text = "前"
        Me.ToolTip1.SetToolTip(Me.TopMostToggleButton, "最前面に固定")
        '
        'GhostToggleButton
        '
        Me.GhostToggleButton.BackColor = System.Drawing.Color.Transparent
        Me.GhostToggleButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.GhostToggleButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GhostToggleButton.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GhostToggleButton.BorderSet = JALMERIX.CC_GhostLinkLabel.eBorderSet.Left
        Me.GhostToggleButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Toggle
        Me.GhostToggleButton.Checked = False
        Me.GhostToggleButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GhostToggleButton.ForeColor = System.Drawing.Color.White
        Me.GhostToggleButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.GhostToggleButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.GhostToggleButton.Location = New System.Drawing.Point(43, 1)
        Me.GhostToggleButton.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.GhostToggleButton.Name = "GhostToggleButton"
        Me.GhostToggleButton.Size = New System.Drawing.Size(14, 13)
        Me.GhostToggleButton.TabIndex = 7
        Me.GhostToggleButton.TabStop = True
        Me.GhostToggleButton.Text = "幽"
        Me.ToolTip1.SetToolTip(Me.GhostToggleButton, "ゴースト")
        '
        'SameLogIgnoreToggleButton
        '
        Me.SameLogIgnoreToggleButton.BackColor = System.Drawing.Color.Transparent
        Me.SameLogIgnoreToggleButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SameLogIgnoreToggleButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SameLogIgnoreToggleButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Toggle
        Me.SameLogIgnoreToggleButton.Checked = False
        Me.SameLogIgnoreToggleButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SameLogIgnoreToggleButton.ForeColor = System.Drawing.Color.White
        Me.SameLogIgnoreToggleButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.SameLogIgnoreToggleButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.SameLogIgnoreToggleButton.Location = New System.Drawing.Point(110, 1)
        Me.SameLogIgnoreToggleButton.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.SameLogIgnoreToggleButton.Name = "SameLogIgnoreToggleButton"
        Me.SameLogIgnoreToggleButton.Size = New System.Drawing.Size(14, 13)
        Me.SameLogIgnoreToggleButton.TabIndex = 9
        Me.SameLogIgnoreToggleButton.TabStop = True
        Me.SameLogIgnoreToggleButton.Text = "連"
        Me.ToolTip1.SetToolTip(Me.SameLogIgnoreToggleButton, "連続する同一ログを表示抑止")
        '
        'LocationAdjustToggleButton
        '
        Me.LocationAdjustToggleButton.BackColor = System.Drawing.Color.Transparent
        Me.LocationAdjustToggleButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LocationAdjustToggleButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LocationAdjustToggleButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Toggle
        Me.LocationAdjustToggleButton.Checked = False
        Me.LocationAdjustToggleButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LocationAdjustToggleButton.ForeColor = System.Drawing.Color.White
        Me.LocationAdjustToggleButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.LocationAdjustToggleButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.LocationAdjustToggleButton.Location = New System.Drawing.Point(23, 1)
        Me.LocationAdjustToggleButton.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.LocationAdjustToggleButton.Name = "LocationAdjustToggleButton"
        Me.LocationAdjustToggleButton.Size = New System.Drawing.Size(14, 13)
        Me.LocationAdjustToggleButton.TabIndex = 10
        Me.LocationAdjustToggleButton.TabStop = True
        Me.LocationAdjustToggleButton.Text = "調"
        Me.ToolTip1.SetToolTip(Me.LocationAdjustToggleButton, "位置調整")
        '
        'ScrollToBottomButton
        '
        Me.ScrollToBottomButton.BackColor = System.Drawing.Color.Transparent
        Me.ScrollToBottomButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ScrollToBottomButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ScrollToBottomButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.ScrollToBottomButton.Checked = False
        Me.ScrollToBottomButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ScrollToBottomButton.ForeColor = System.Drawing.Color.White
        Me.ScrollToBottomButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.ScrollToBottomButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.ScrollToBottomButton.Location = New System.Drawing.Point(152, 1)
        Me.ScrollToBottomButton.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.ScrollToBottomButton.Name = "ScrollToBottomButton"
        Me.ScrollToBottomButton.Size = New System.Drawing.Size(14, 13)
        Me.ScrollToBottomButton.TabIndex = 16
        Me.ScrollToBottomButton.TabStop = True
        Me.ScrollToBottomButton.Text = "↓"
        Me.ToolTip1.SetToolTip(Me.ScrollToBottomButton, "ログ末尾にスクロール")
        '
        'MaximizeButton
        '
        Me.MaximizeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaximizeButton.BackColor = System.Drawing.Color.Gray
        Me.MaximizeButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MaximizeButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MaximizeButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.MaximizeButton.Checked = False
        Me.MaximizeButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeButton.ForeColor = System.Drawing.Color.White
        Me.MaximizeButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.MaximizeButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.MaximizeButton.Location = New System.Drawing.Point(566, 7)
        Me.MaximizeButton.Name = "MaximizeButton"
        Me.MaximizeButton.Size = New System.Drawing.Size(14, 13)
        Me.MaximizeButton.TabIndex = 17
        Me.MaximizeButton.TabStop = True
        Me.MaximizeButton.Text = "□"
        Me.ToolTip1.SetToolTip(Me.MaximizeButton, "最大化")
        '
        'PageDownButton
        '
        Me.PageDownButton.BackColor = System.Drawing.Color.Transparent
        Me.PageDownButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PageDownButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PageDownButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.PageDownButton.Checked = False
        Me.PageDownButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PageDownButton.ForeColor = System.Drawing.Color.White
        Me.PageDownButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.PageDownButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.PageDownButton.Location = New System.Drawing.Point(37, 1)
        Me.PageDownButton.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.PageDownButton.Name = "PageDownButton"
        Me.PageDownButton.Size = New System.Drawing.Size(14, 13)
        Me.PageDownButton.TabIndex = 14
        Me.PageDownButton.TabStop = True
        Me.PageDownButton.Text = "∇"
        Me.PageDownButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.PageDownButton, "メニュー切替")
        '
        'WindowSelectorButton
        '
        Me.WindowSelectorButton.BackColor = System.Drawing.Color.Transparent
        Me.WindowSelectorButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.WindowSelectorButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WindowSelectorButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.WindowSelectorButton.Checked = False
        Me.WindowSelectorButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WindowSelectorButton.ForeColor = System.Drawing.Color.White
        Me.WindowSelectorButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.WindowSelectorButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.WindowSelectorButton.Location = New System.Drawing.Point(1, 1)
        Me.WindowSelectorButton.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.WindowSelectorButton.Name = "WindowSelectorButton"
        Me.WindowSelectorButton.Size = New System.Drawing.Size(17, 12)
        Me.WindowSelectorButton.TabIndex = 24
        Me.WindowSelectorButton.TabStop = True
        Me.WindowSelectorButton.Tag = "New"
        Me.WindowSelectorButton.Text = "窓"
        Me.ToolTip1.SetToolTip(Me.WindowSelectorButton, "ログウィンドウを開く")
        '
        'LogTellLinkButton
        '
        Me.LogTellLinkButton.AutoSize = True
        Me.LogTellLinkButton.BackColor = System.Drawing.Color.Transparent
        Me.LogTellLinkButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LogTellLinkButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LogTellLinkButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.LogTellLinkButton.Checked = False
        Me.LogTellLinkButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LogTellLinkButton.ForeColor = System.Drawing.Color.White
        Me.LogTellLinkButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.LogTellLinkButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.LogTellLinkButton.Location = New System.Drawing.Point(111, 1)
        Me.LogTellLinkButton.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.LogTellLinkButton.Name = "LogTellLinkButton"
        Me.LogTellLinkButton.Size = New System.Drawing.Size(24, 12)
        Me.LogTellLinkButton.TabIndex = 25
        Me.LogTellLinkButton.TabStop = True
        Me.LogTellLinkButton.Tag = "Tell"
        Me.LogTellLinkButton.Text = "Tell"
        Me.ToolTip1.SetToolTip(Me.LogTellLinkButton, "Tell相手別")
        '
        'OpenLogHTMLLinkButton
        '
        Me.OpenLogHTMLLinkButton.BackColor = System.Drawing.Color.Transparent
        Me.OpenLogHTMLLinkButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.OpenLogHTMLLinkButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OpenLogHTMLLinkButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.OpenLogHTMLLinkButton.Checked = False
        Me.OpenLogHTMLLinkButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.OpenLogHTMLLinkButton.ForeColor = System.Drawing.Color.White
        Me.OpenLogHTMLLinkButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.OpenLogHTMLLinkButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.OpenLogHTMLLinkButton.Location = New System.Drawing.Point(137, 1)
        Me.OpenLogHTMLLinkButton.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.OpenLogHTMLLinkButton.Name = "OpenLogHTMLLinkButton"
        Me.OpenLogHTMLLinkButton.Size = New System.Drawing.Size(14, 13)
        Me.OpenLogHTMLLinkButton.TabIndex = 15
        Me.OpenLogHTMLLinkButton.TabStop = True
        Me.OpenLogHTMLLinkButton.Text = "閲"
        Me.ToolTip1.SetToolTip(Me.OpenLogHTMLLinkButton, "HTMLログを開く")
        '
        'SearchWordLinkButton
        '
        Me.SearchWordLinkButton.BackColor = System.Drawing.Color.Transparent
        Me.SearchWordLinkButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SearchWordLinkButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SearchWordLinkButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.SearchWordLinkButton.Checked = False
        Me.SearchWordLinkButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SearchWordLinkButton.ForeColor = System.Drawing.Color.White
        Me.SearchWordLinkButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.SearchWordLinkButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.SearchWordLinkButton.Location = New System.Drawing.Point(157, 1)
        Me.SearchWordLinkButton.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.SearchWordLinkButton.Name = "SearchWordLinkButton"
        Me.SearchWordLinkButton.Size = New System.Drawing.Size(14, 13)
        Me.SearchWordLinkButton.TabIndex = 16
        Me.SearchWordLinkButton.TabStop = True
        Me.SearchWordLinkButton.Text = "探"
        Me.ToolTip1.SetToolTip(Me.SearchWordLinkButton, "検索 [CTRL+F]")
        '
        'BGColorLinkButton
        '
        Me.BGColorLinkButton.BackColor = System.Drawing.Color.Transparent
        Me.BGColorLinkButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BGColorLinkButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BGColorLinkButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.BGColorLinkButton.Checked = False
        Me.BGColorLinkButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BGColorLinkButton.ForeColor = System.Drawing.Color.White
        Me.BGColorLinkButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.BGColorLinkButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.BGColorLinkButton.Location = New System.Drawing.Point(83, 1)
        Me.BGColorLinkButton.Margin = New System.Windows.Forms.Padding(3, 1, 3, 0)
        Me.BGColorLinkButton.Name = "BGColorLinkButton"
        Me.BGColorLinkButton.Size = New System.Drawing.Size(14, 13)
        Me.BGColorLinkButton.TabIndex = 17
        Me.BGColorLinkButton.TabStop = True
        Me.BGColorLinkButton.Text = "色"
        Me.ToolTip1.SetToolTip(Me.BGColorLinkButton, "背景色を変更")
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(102, 1)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(3, 14)
        Me.Label2.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(31, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(3, 14)
        Me.Label4.TabIndex = 15
        '
        'FormConfigPanel
        '
        Me.FormConfigPanel.AutoSize = True
        Me.FormConfigPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FormConfigPanel.BackColor = System.Drawing.Color.Transparent
        Me.FormConfigPanel.Controls.Add(Me.TopMostToggleButton)
        Me.FormConfigPanel.Controls.Add(Me.LocationAdjustToggleButton)
        Me.FormConfigPanel.Controls.Add(Me.GhostToggleButton)
        Me.FormConfigPanel.Controls.Add(Me.OpacityButton)
        Me.FormConfigPanel.Controls.Add(Me.BGColorLinkButton)
        Me.FormConfigPanel.Controls.Add(Me.Label2)
        Me.FormConfigPanel.Controls.Add(Me.SameLogIgnoreToggleButton)
        Me.FormConfigPanel.Controls.Add(Me.Label1)
        Me.FormConfigPanel.Controls.Add(Me.OpenLogHTMLLinkButton)
        Me.FormConfigPanel.Controls.Add(Me.SearchWordLinkButton)
        Me.FormConfigPanel.Location = New System.Drawing.Point(229, 0)
        Me.FormConfigPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FormConfigPanel.Name = "FormConfigPanel"
        Me.FormConfigPanel.Size = New System.Drawing.Size(174, 15)
        Me.FormConfigPanel.TabIndex = 18
        Me.FormConfigPanel.WrapContents = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(129, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(3, 14)
        Me.Label1.TabIndex = 14
        '
        'LogSelectPanel
        '
        Me.LogSelectPanel.AutoSize = True
        Me.LogSelectPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.LogSelectPanel.BackColor = System.Drawing.Color.Transparent
        Me.LogSelectPanel.Controls.Add(Me.WindowSelectorButton)
        Me.LogSelectPanel.Controls.Add(Me.Label3)
        Me.LogSelectPanel.Controls.Add(Me.CC_AllLogButton)
        Me.LogSelectPanel.Controls.Add(Me.CC_CallLogButton)
        Me.LogSelectPanel.Controls.Add(Me.CC_FilterLogButton)
        Me.LogSelectPanel.Controls.Add(Me.LogTellLinkButton)
        Me.LogSelectPanel.Controls.Add(Me.ColorTabSeparator)
        Me.LogSelectPanel.Controls.Add(Me.LogColorSeparator)
        Me.LogSelectPanel.Controls.Add(Me.ScrollToBottomButton)
        Me.LogSelectPanel.Location = New System.Drawing.Point(60, 0)
        Me.LogSelectPanel.Margin = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.LogSelectPanel.Name = "LogSelectPanel"
        Me.LogSelectPanel.Size = New System.Drawing.Size(168, 15)
        Me.LogSelectPanel.TabIndex = 19
        Me.LogSelectPanel.WrapContents = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(20, 1)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(3, 14)
        Me.Label3.TabIndex = 18
        '
        'CC_AllLogButton
        '
        Me.CC_AllLogButton.AutoSize = True
        Me.CC_AllLogButton.BackColor = System.Drawing.Color.Transparent
        Me.CC_AllLogButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CC_AllLogButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CC_AllLogButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.CC_AllLogButton.Checked = False
        Me.CC_AllLogButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CC_AllLogButton.ForeColor = System.Drawing.Color.White
        Me.CC_AllLogButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.CC_AllLogButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.CC_AllLogButton.Location = New System.Drawing.Point(26, 1)
        Me.CC_AllLogButton.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.CC_AllLogButton.Name = "CC_AllLogButton"
        Me.CC_AllLogButton.Size = New System.Drawing.Size(19, 12)
        Me.CC_AllLogButton.TabIndex = 19
        Me.CC_AllLogButton.TabStop = True
        Me.CC_AllLogButton.Tag = "All"
        Me.CC_AllLogButton.Text = "All"
        '
        'CC_CallLogButton
        '
        Me.CC_CallLogButton.AutoSize = True
        Me.CC_CallLogButton.BackColor = System.Drawing.Color.Transparent
        Me.CC_CallLogButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CC_CallLogButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CC_CallLogButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.CC_CallLogButton.Checked = False
        Me.CC_CallLogButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CC_CallLogButton.ForeColor = System.Drawing.Color.White
        Me.CC_CallLogButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.CC_CallLogButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.CC_CallLogButton.Location = New System.Drawing.Point(47, 1)
        Me.CC_CallLogButton.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.CC_CallLogButton.Name = "CC_CallLogButton"
        Me.CC_CallLogButton.Size = New System.Drawing.Size(29, 12)
        Me.CC_CallLogButton.TabIndex = 20
        Me.CC_CallLogButton.TabStop = True
        Me.CC_CallLogButton.Tag = "Call"
        Me.CC_CallLogButton.Text = "呼出"
        '
        'CC_FilterLogButton
        '
        Me.CC_FilterLogButton.AutoSize = True
        Me.CC_FilterLogButton.BackColor = System.Drawing.Color.Transparent
        Me.CC_FilterLogButton.BackColor_Checked = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CC_FilterLogButton.BackColor_Hover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CC_FilterLogButton.ButtonType = JALMERIX.CC_LinkLabel.eButtonType.Button
        Me.CC_FilterLogButton.Checked = False
        Me.CC_FilterLogButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CC_FilterLogButton.ForeColor = System.Drawing.Color.White
        Me.CC_FilterLogButton.ForeColor_Checked = System.Drawing.SystemColors.ControlText
        Me.CC_FilterLogButton.ForeColor_Hover = System.Drawing.SystemColors.ControlText
        Me.CC_FilterLogButton.Location = New System.Drawing.Point(78, 1)
        Me.CC_FilterLogButton.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.CC_FilterLogButton.Name = "CC_FilterLogButton"
        Me.CC_FilterLogButton.Size = New System.Drawing.Size(31, 12)
        Me.CC_FilterLogButton.TabIndex = 21
        Me.CC_FilterLogButton.TabStop = True
        Me.CC_FilterLogButton.Tag = "Filter"
        Me.CC_FilterLogButton.Text = "ﾌｨﾙﾀ"
        '
        'ColorTabSeparator
        '
        Me.ColorTabSeparator.BackColor = System.Drawing.Color.White
        Me.ColorTabSeparator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColorTabSeparator.Location = New System.Drawing.Point(138, 1)
        Me.ColorTabSeparator.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.ColorTabSeparator.Name = "ColorTabSeparator"
        Me.ColorTabSeparator.Size = New System.Drawing.Size(3, 14)
        Me.ColorTabSeparator.TabIndex = 22
        '
        'LogColorSeparator
        '
        Me.LogColorSeparator.BackColor = System.Drawing.Color.White
        Me.LogColorSeparator.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LogColorSeparator.Location = New System.Drawing.Point(145, 1)
        Me.LogColorSeparator.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.LogColorSeparator.Name = "LogColorSeparator"
        Me.LogColorSeparator.Size = New System.Drawing.Size(3, 14)
        Me.LogColorSeparator.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(54, 1)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 1, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(3, 14)
        Me.Label6.TabIndex = 17
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = True
        Me.FlowLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel3.BackColor = System.Drawing.Color.Gray
        Me.FlowLayoutPanel3.Controls.Add(Me.ThreadNoLabel)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel3.Controls.Add(Me.PageDownButton)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel3.Controls.Add(Me.LogSelectPanel)
        Me.FlowLayoutPanel3.Controls.Add(Me.FormConfigPanel)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(12, 5)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(403, 15)
        Me.FlowLayoutPanel3.TabIndex = 20
        Me.FlowLayoutPanel3.WrapContents = False
        '
        'ThreadNoLabel
        '
        Me.ThreadNoLabel.AutoSize = True
        Me.ThreadNoLabel.BackColor = System.Drawing.Color.Transparent
        Me.ThreadNoLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ThreadNoLabel.ForeColor = System.Drawing.Color.White
        Me.ThreadNoLabel.Location = New System.Drawing.Point(0, 1)
        Me.ThreadNoLabel.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.ThreadNoLabel.Name = "ThreadNoLabel"
        Me.ThreadNoLabel.Size = New System.Drawing.Size(29, 12)
        Me.ThreadNoLabel.TabIndex = 9
        Me.ThreadNoLabel.Text = "[#1]"
        '
        'LinkClickContextMenuStrip
        '
        Me.LinkClickContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.URLOpenToolStripMenuItem, Me.URLCopyToolStripMenuItem})
        Me.LinkClickContextMenuStrip.Name = "LinkClickContextMenuStrip"
        Me.LinkClickContextMenuStrip.Size = New System.Drawing.Size(129, 48)
        '
        'URLOpenToolStripMenuItem
        '
        Me.URLOpenToolStripMenuItem.Name = "URLOpenToolStripMenuItem"
        Me.URLOpenToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.URLOpenToolStripMenuItem.Text = "URLを開く"
        '
        'URLCopyToolStripMenuItem
        '
        Me.URLCopyToolStripMenuItem.Name = "URLCopyToolStripMenuItem"
        Me.URLCopyToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.URLCopyToolStripMenuItem.Text = "URLをコピー"
        '
        'UC_RichTextBoxSearchPanel1
        '
        Me.UC_RichTextBoxSearchPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UC_RichTextBoxSearchPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.UC_RichTextBoxSearchPanel1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UC_RichTextBoxSearchPanel1.Location = New System.Drawing.Point(315, 29)
        Me.UC_RichTextBoxSearchPanel1.Name = "UC_RichTextBoxSearchPanel1"
        Me.UC_RichTextBoxSearchPanel1.Size = New System.Drawing.Size(264, 24)
        Me.UC_RichTextBoxSearchPanel1.TabIndex = 21
        Me.UC_RichTextBoxSearchPanel1.Visible = False
        '
        'LogWindowForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BorderShadeWidth = 1
        Me.ClientSize = New System.Drawing.Size(605, 194)
        Me.ControlBox = False
        Me.Controls.Add(Me.UC_RichTextBoxSearchPanel1)
        Me.Controls.Add(Me.MaximizeButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.CC_RichTextBox_Base)
        Me.Controls.Add(Me.FlowLayoutPanel3)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "LogWindowForm"
        Me.Padding = New System.Windows.Forms.Padding(3, 24, 3, 3)
        Me.ShowInTaskbar = False
        Me.Text = "LogWindowForm"
        Me.TitleBarColor = System.Drawing.Color.Gray
        Me.TitleBarWidth = 20
        Me.TextBoxContextMenuStrip.ResumeLayout(False)
        Me.FormConfigPanel.ResumeLayout(False)
        Me.LogSelectPanel.ResumeLayout(False)
        Me.LogSelectPanel.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.LinkClickContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CC_RichTextBox_Base As JALMERIX.CC_RichTextBox
    Friend WithEvents CloseButton As JALMERIX.CC_LinkLabel
    Friend WithEvents OpacityButton As JALMERIX.CC_LinkLabel
    Friend WithEvents TopMostToggleButton As JALMERIX.CC_LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GhostToggleButton As JALMERIX.CC_GhostLinkLabel
    Friend WithEvents SameLogIgnoreToggleButton As JALMERIX.CC_LinkLabel
    Friend WithEvents LocationAdjustToggleButton As JALMERIX.CC_LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ScrollToBottomButton As JALMERIX.CC_LinkLabel
    Friend WithEvents MaximizeButton As JALMERIX.CC_LinkLabel
    Friend WithEvents TextBoxContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RangeCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TellCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmotionCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NameCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MessageCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RGBCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Search_WikiWordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Search_QuestDBDiscoveryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Search_QuestDBQuestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Search_DaiboukenDiscovery_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Search_DaiboukenQuest_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents JumpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormConfigPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PageDownButton As JALMERIX.CC_LinkLabel
    Friend WithEvents LogSelectPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LogColorSeparator As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ThreadNoLabel As System.Windows.Forms.Label
    Friend WithEvents CC_AllLogButton As JALMERIX.CC_LinkLabel
    Friend WithEvents CC_CallLogButton As JALMERIX.CC_LinkLabel
    Friend WithEvents CC_FilterLogButton As JALMERIX.CC_LinkLabel
    Friend WithEvents ColorTabSeparator As System.Windows.Forms.Label
    Friend WithEvents WindowSelectorButton As JALMERIX.CC_LinkLabel
    Friend WithEvents LogTellLinkButton As JALMERIX.CC_LinkLabel
    Friend WithEvents LinkClickContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents URLOpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents URLCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UC_RichTextBoxSearchPanel1 As JALMERIX.UC_RichTextBoxSearchPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenLogHTMLLinkButton As JALMERIX.CC_LinkLabel
    Friend WithEvents SearchWordLinkButton As JALMERIX.CC_LinkLabel
    Friend WithEvents BGColorLinkButton As JALMERIX.CC_LinkLabel
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Search_GvoDbAll_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Search_GvoDbQuest_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator

End Class
