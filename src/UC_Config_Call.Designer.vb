<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Config_Call
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.KeywordGroupListView = New JALMERIX.CC_ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.UC_Config_KeywordSet1 = New JALMERIX.UC_Config_KeywordSet
        Me.UC_Config_CallAction1 = New JALMERIX.UC_Config_CallAction
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.KeywordGroupListView)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(3)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer1.Size = New System.Drawing.Size(554, 392)
        Me.SplitContainer1.SplitterDistance = 107
        Me.SplitContainer1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(437, 386)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.UC_Config_KeywordSet1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(429, 358)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "キーワード"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.UC_Config_CallAction1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(429, 358)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "アクション"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'KeywordGroupListView
        '
        Me.KeywordGroupListView.CanItemAppend = True
        Me.KeywordGroupListView.CanItemMove = True
        Me.KeywordGroupListView.CanItemRemove = True
        Me.KeywordGroupListView.CanItemRename = True
        Me.KeywordGroupListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.KeywordGroupListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KeywordGroupListView.FullRowSelect = True
        Me.KeywordGroupListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.KeywordGroupListView.HideSelection = False
        Me.KeywordGroupListView.ItemLabelMessageCaption = "キーワードグループ名"
        Me.KeywordGroupListView.ItemLabelNGChars = Nothing
        Me.KeywordGroupListView.ItemLabelNGRegex = Nothing
        Me.KeywordGroupListView.ItemLabelOKChars = Nothing
        Me.KeywordGroupListView.ItemLabelOKRegex = Nothing
        Me.KeywordGroupListView.LabelEdit = True
        Me.KeywordGroupListView.Location = New System.Drawing.Point(3, 3)
        Me.KeywordGroupListView.Name = "KeywordGroupListView"
        Me.KeywordGroupListView.Size = New System.Drawing.Size(101, 386)
        Me.KeywordGroupListView.TabIndex = 0
        Me.KeywordGroupListView.UseCompatibleStateImageBehavior = False
        Me.KeywordGroupListView.UseDefaultContextMenu = True
        Me.KeywordGroupListView.View = System.Windows.Forms.View.Details
        '
        'UC_Config_KeywordSet1
        '
        Me.UC_Config_KeywordSet1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_KeywordSet1.Location = New System.Drawing.Point(3, 3)
        Me.UC_Config_KeywordSet1.Name = "UC_Config_KeywordSet1"
        Me.UC_Config_KeywordSet1.Size = New System.Drawing.Size(421, 350)
        Me.UC_Config_KeywordSet1.TabIndex = 0
        '
        'UC_Config_CallAction1
        '
        Me.UC_Config_CallAction1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_CallAction1.Location = New System.Drawing.Point(3, 3)
        Me.UC_Config_CallAction1.Name = "UC_Config_CallAction1"
        Me.UC_Config_CallAction1.Size = New System.Drawing.Size(421, 350)
        Me.UC_Config_CallAction1.TabIndex = 0
        '
        'UC_Config_Call
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "UC_Config_Call"
        Me.Size = New System.Drawing.Size(554, 392)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UC_Config_KeywordSet1 As JALMERIX.UC_Config_KeywordSet
    Friend WithEvents KeywordGroupListView As CC_ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UC_Config_CallAction1 As JALMERIX.UC_Config_CallAction

End Class
