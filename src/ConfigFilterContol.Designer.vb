<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigFilterContol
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
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.AppendButton = New System.Windows.Forms.Button
        Me.ColorLabel = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.MessageTextBox = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.WildCardCheckBox = New System.Windows.Forms.CheckBox
        Me.SoundTestButton = New System.Windows.Forms.Button
        Me.SoundFileSelectButton = New System.Windows.Forms.Button
        Me.MatchPartRadioButton = New System.Windows.Forms.RadioButton
        Me.MatchRegexRadioButton = New System.Windows.Forms.RadioButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.FilterTargetTabPage = New System.Windows.Forms.TabPage
        Me.FilterTargetListView = New JALMERIX.CustomControl.FilterListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.FilterExceptTabPage = New System.Windows.Forms.TabPage
        Me.FilterExceptListView = New JALMERIX.CustomControl.FilterListView
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ValidButton = New System.Windows.Forms.Button
        Me.InvalidButton = New System.Windows.Forms.Button
        Me.LogTypeComboBox = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TalkerLabel = New System.Windows.Forms.Label
        Me.TalkerTextBox = New System.Windows.Forms.TextBox
        Me.MatchLeftRadioButton = New System.Windows.Forms.RadioButton
        Me.ModifyButton = New System.Windows.Forms.Button
        Me.EditPanel = New System.Windows.Forms.Panel
        Me.ColorComboBox = New JALMERIX.CustomControl.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.SoundComboBox = New System.Windows.Forms.ComboBox
        Me.SoundSelectPanel = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.FilterTargetTabPage.SuspendLayout()
        Me.FilterExceptTabPage.SuspendLayout()
        Me.EditPanel.SuspendLayout()
        Me.SoundSelectPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.Enabled = False
        Me.DeleteButton.Location = New System.Drawing.Point(157, 363)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(64, 20)
        Me.DeleteButton.TabIndex = 36
        Me.DeleteButton.Text = "削除"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'AppendButton
        '
        Me.AppendButton.Location = New System.Drawing.Point(458, 105)
        Me.AppendButton.Name = "AppendButton"
        Me.AppendButton.Size = New System.Drawing.Size(64, 20)
        Me.AppendButton.TabIndex = 32
        Me.AppendButton.Text = "追加"
        Me.AppendButton.UseVisualStyleBackColor = True
        '
        'ColorLabel
        '
        Me.ColorLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(16, Byte), Integer))
        Me.ColorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColorLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ColorLabel.ForeColor = System.Drawing.Color.White
        Me.ColorLabel.Location = New System.Drawing.Point(172, 7)
        Me.ColorLabel.Name = "ColorLabel"
        Me.ColorLabel.Size = New System.Drawing.Size(75, 19)
        Me.ColorLabel.TabIndex = 23
        Me.ColorLabel.Text = "------"
        Me.ColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 12)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "メッセージ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "色（RGB）"
        '
        'MessageTextBox
        '
        Me.MessageTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MessageTextBox.Location = New System.Drawing.Point(62, 59)
        Me.MessageTextBox.MaxLength = 1024
        Me.MessageTextBox.Name = "MessageTextBox"
        Me.MessageTextBox.Size = New System.Drawing.Size(463, 19)
        Me.MessageTextBox.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.MessageTextBox, "ワイルドカード（*）使用可能")
        '
        'WildCardCheckBox
        '
        Me.WildCardCheckBox.AutoSize = True
        Me.WildCardCheckBox.Location = New System.Drawing.Point(293, 84)
        Me.WildCardCheckBox.Name = "WildCardCheckBox"
        Me.WildCardCheckBox.Size = New System.Drawing.Size(89, 16)
        Me.WildCardCheckBox.TabIndex = 18
        Me.WildCardCheckBox.Text = "ワイルドカード"
        Me.ToolTip1.SetToolTip(Me.WildCardCheckBox, "[*, ?]が使用できます")
        Me.WildCardCheckBox.UseVisualStyleBackColor = True
        '
        'SoundTestButton
        '
        Me.SoundTestButton.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SoundTestButton.Location = New System.Drawing.Point(281, 3)
        Me.SoundTestButton.Name = "SoundTestButton"
        Me.SoundTestButton.Size = New System.Drawing.Size(30, 20)
        Me.SoundTestButton.TabIndex = 23
        Me.SoundTestButton.Text = "♪"
        Me.SoundTestButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.SoundTestButton, "音を確認")
        Me.SoundTestButton.UseVisualStyleBackColor = True
        '
        'SoundFileSelectButton
        '
        Me.SoundFileSelectButton.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SoundFileSelectButton.Location = New System.Drawing.Point(233, 3)
        Me.SoundFileSelectButton.Name = "SoundFileSelectButton"
        Me.SoundFileSelectButton.Size = New System.Drawing.Size(42, 20)
        Me.SoundFileSelectButton.TabIndex = 22
        Me.SoundFileSelectButton.Text = "参照..."
        Me.ToolTip1.SetToolTip(Me.SoundFileSelectButton, "ファイル選択")
        Me.SoundFileSelectButton.UseVisualStyleBackColor = True
        '
        'MatchPartRadioButton
        '
        Me.MatchPartRadioButton.AutoSize = True
        Me.MatchPartRadioButton.Checked = True
        Me.MatchPartRadioButton.Location = New System.Drawing.Point(62, 84)
        Me.MatchPartRadioButton.Name = "MatchPartRadioButton"
        Me.MatchPartRadioButton.Size = New System.Drawing.Size(71, 16)
        Me.MatchPartRadioButton.TabIndex = 15
        Me.MatchPartRadioButton.TabStop = True
        Me.MatchPartRadioButton.Text = "部分一致"
        Me.MatchPartRadioButton.UseVisualStyleBackColor = True
        '
        'MatchRegexRadioButton
        '
        Me.MatchRegexRadioButton.AutoSize = True
        Me.MatchRegexRadioButton.Location = New System.Drawing.Point(216, 84)
        Me.MatchRegexRadioButton.Name = "MatchRegexRadioButton"
        Me.MatchRegexRadioButton.Size = New System.Drawing.Size(71, 16)
        Me.MatchRegexRadioButton.TabIndex = 17
        Me.MatchRegexRadioButton.Text = "正規表現"
        Me.MatchRegexRadioButton.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.FilterTargetTabPage)
        Me.TabControl1.Controls.Add(Me.FilterExceptTabPage)
        Me.TabControl1.Location = New System.Drawing.Point(5, 135)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(524, 222)
        Me.TabControl1.TabIndex = 33
        '
        'FilterTargetTabPage
        '
        Me.FilterTargetTabPage.Controls.Add(Me.FilterTargetListView)
        Me.FilterTargetTabPage.Location = New System.Drawing.Point(4, 21)
        Me.FilterTargetTabPage.Name = "FilterTargetTabPage"
        Me.FilterTargetTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.FilterTargetTabPage.Size = New System.Drawing.Size(516, 197)
        Me.FilterTargetTabPage.TabIndex = 0
        Me.FilterTargetTabPage.Text = "対象"
        Me.FilterTargetTabPage.UseVisualStyleBackColor = True
        '
        'FilterTargetListView
        '
        Me.FilterTargetListView.BackColor = System.Drawing.Color.Black
        Me.FilterTargetListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader4})
        Me.FilterTargetListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterTargetListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FilterTargetListView.ForeColor = System.Drawing.Color.White
        Me.FilterTargetListView.FullRowSelect = True
        Me.FilterTargetListView.HideSelection = False
        Me.FilterTargetListView.Location = New System.Drawing.Point(3, 3)
        Me.FilterTargetListView.Name = "FilterTargetListView"
        Me.FilterTargetListView.Size = New System.Drawing.Size(510, 191)
        Me.FilterTargetListView.TabIndex = 20
        Me.FilterTargetListView.UseCompatibleStateImageBehavior = False
        Me.FilterTargetListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 24
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "文字色"
        Me.ColumnHeader2.Width = 56
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "種類"
        Me.ColumnHeader3.Width = 38
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "発信者"
        Me.ColumnHeader5.Width = 80
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "メッセージ"
        Me.ColumnHeader6.Width = 240
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "比較"
        Me.ColumnHeader4.Width = 38
        '
        'FilterExceptTabPage
        '
        Me.FilterExceptTabPage.Controls.Add(Me.FilterExceptListView)
        Me.FilterExceptTabPage.Location = New System.Drawing.Point(4, 21)
        Me.FilterExceptTabPage.Name = "FilterExceptTabPage"
        Me.FilterExceptTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.FilterExceptTabPage.Size = New System.Drawing.Size(516, 197)
        Me.FilterExceptTabPage.TabIndex = 1
        Me.FilterExceptTabPage.Text = "例外"
        Me.FilterExceptTabPage.UseVisualStyleBackColor = True
        '
        'FilterExceptListView
        '
        Me.FilterExceptListView.BackColor = System.Drawing.Color.Black
        Me.FilterExceptListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader10, Me.ColumnHeader13})
        Me.FilterExceptListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterExceptListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FilterExceptListView.ForeColor = System.Drawing.Color.White
        Me.FilterExceptListView.FullRowSelect = True
        Me.FilterExceptListView.HideSelection = False
        Me.FilterExceptListView.Location = New System.Drawing.Point(3, 3)
        Me.FilterExceptListView.Name = "FilterExceptListView"
        Me.FilterExceptListView.Size = New System.Drawing.Size(510, 191)
        Me.FilterExceptListView.TabIndex = 21
        Me.FilterExceptListView.UseCompatibleStateImageBehavior = False
        Me.FilterExceptListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = ""
        Me.ColumnHeader7.Width = 24
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "文字色"
        Me.ColumnHeader8.Width = 56
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "種類"
        Me.ColumnHeader9.Width = 38
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "発信者"
        Me.ColumnHeader11.Width = 80
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "メッセージ"
        Me.ColumnHeader12.Width = 240
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "比較"
        Me.ColumnHeader10.Width = 38
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "呼出音"
        Me.ColumnHeader13.Width = 100
        '
        'ValidButton
        '
        Me.ValidButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ValidButton.Enabled = False
        Me.ValidButton.Location = New System.Drawing.Point(79, 363)
        Me.ValidButton.Name = "ValidButton"
        Me.ValidButton.Size = New System.Drawing.Size(64, 20)
        Me.ValidButton.TabIndex = 35
        Me.ValidButton.Text = "有効化"
        Me.ValidButton.UseVisualStyleBackColor = True
        '
        'InvalidButton
        '
        Me.InvalidButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InvalidButton.Enabled = False
        Me.InvalidButton.Location = New System.Drawing.Point(9, 363)
        Me.InvalidButton.Name = "InvalidButton"
        Me.InvalidButton.Size = New System.Drawing.Size(64, 20)
        Me.InvalidButton.TabIndex = 34
        Me.InvalidButton.Text = "無効化"
        Me.InvalidButton.UseVisualStyleBackColor = True
        '
        'LogTypeComboBox
        '
        Me.LogTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LogTypeComboBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LogTypeComboBox.FormattingEnabled = True
        Me.LogTypeComboBox.Items.AddRange(New Object() {"", "Chat", "Tell（受信）", "Tell（送信）", "Log"})
        Me.LogTypeComboBox.Location = New System.Drawing.Point(323, 7)
        Me.LogTypeComboBox.Name = "LogTypeComboBox"
        Me.LogTypeComboBox.Size = New System.Drawing.Size(104, 20)
        Me.LogTypeComboBox.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(264, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 12)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "ログ種類"
        '
        'TalkerLabel
        '
        Me.TalkerLabel.AutoSize = True
        Me.TalkerLabel.Location = New System.Drawing.Point(3, 36)
        Me.TalkerLabel.Name = "TalkerLabel"
        Me.TalkerLabel.Size = New System.Drawing.Size(41, 12)
        Me.TalkerLabel.TabIndex = 71
        Me.TalkerLabel.Text = "発信者"
        '
        'TalkerTextBox
        '
        Me.TalkerTextBox.Location = New System.Drawing.Point(62, 33)
        Me.TalkerTextBox.Name = "TalkerTextBox"
        Me.TalkerTextBox.Size = New System.Drawing.Size(185, 19)
        Me.TalkerTextBox.TabIndex = 13
        '
        'MatchLeftRadioButton
        '
        Me.MatchLeftRadioButton.AutoSize = True
        Me.MatchLeftRadioButton.Location = New System.Drawing.Point(139, 84)
        Me.MatchLeftRadioButton.Name = "MatchLeftRadioButton"
        Me.MatchLeftRadioButton.Size = New System.Drawing.Size(71, 16)
        Me.MatchLeftRadioButton.TabIndex = 16
        Me.MatchLeftRadioButton.Text = "前方一致"
        Me.MatchLeftRadioButton.UseVisualStyleBackColor = True
        '
        'ModifyButton
        '
        Me.ModifyButton.Enabled = False
        Me.ModifyButton.Location = New System.Drawing.Point(388, 106)
        Me.ModifyButton.Name = "ModifyButton"
        Me.ModifyButton.Size = New System.Drawing.Size(64, 20)
        Me.ModifyButton.TabIndex = 31
        Me.ModifyButton.Text = "修正"
        Me.ModifyButton.UseVisualStyleBackColor = True
        '
        'EditPanel
        '
        Me.EditPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditPanel.Controls.Add(Me.Label1)
        Me.EditPanel.Controls.Add(Me.MessageTextBox)
        Me.EditPanel.Controls.Add(Me.MatchPartRadioButton)
        Me.EditPanel.Controls.Add(Me.Label3)
        Me.EditPanel.Controls.Add(Me.WildCardCheckBox)
        Me.EditPanel.Controls.Add(Me.ColorLabel)
        Me.EditPanel.Controls.Add(Me.MatchRegexRadioButton)
        Me.EditPanel.Controls.Add(Me.ColorComboBox)
        Me.EditPanel.Controls.Add(Me.TalkerTextBox)
        Me.EditPanel.Controls.Add(Me.MatchLeftRadioButton)
        Me.EditPanel.Controls.Add(Me.LogTypeComboBox)
        Me.EditPanel.Controls.Add(Me.TalkerLabel)
        Me.EditPanel.Controls.Add(Me.Label2)
        Me.EditPanel.Location = New System.Drawing.Point(0, 0)
        Me.EditPanel.Name = "EditPanel"
        Me.EditPanel.Size = New System.Drawing.Size(532, 103)
        Me.EditPanel.TabIndex = 10
        '
        'ColorComboBox
        '
        Me.ColorComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ColorComboBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ColorComboBox.FormattingEnabled = True
        Me.ColorComboBox.Location = New System.Drawing.Point(62, 7)
        Me.ColorComboBox.MaxLength = 6
        Me.ColorComboBox.Name = "ColorComboBox"
        Me.ColorComboBox.Size = New System.Drawing.Size(104, 20)
        Me.ColorComboBox.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = "呼出音"
        '
        'SoundComboBox
        '
        Me.SoundComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SoundComboBox.FormattingEnabled = True
        Me.SoundComboBox.Location = New System.Drawing.Point(62, 3)
        Me.SoundComboBox.Name = "SoundComboBox"
        Me.SoundComboBox.Size = New System.Drawing.Size(165, 20)
        Me.SoundComboBox.TabIndex = 21
        '
        'SoundSelectPanel
        '
        Me.SoundSelectPanel.Controls.Add(Me.SoundFileSelectButton)
        Me.SoundSelectPanel.Controls.Add(Me.Label4)
        Me.SoundSelectPanel.Controls.Add(Me.SoundTestButton)
        Me.SoundSelectPanel.Controls.Add(Me.SoundComboBox)
        Me.SoundSelectPanel.Location = New System.Drawing.Point(0, 106)
        Me.SoundSelectPanel.Name = "SoundSelectPanel"
        Me.SoundSelectPanel.Size = New System.Drawing.Size(322, 23)
        Me.SoundSelectPanel.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(149, 363)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(2, 22)
        Me.Label5.TabIndex = 37
        '
        'ConfigFilterContol
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.SoundSelectPanel)
        Me.Controls.Add(Me.EditPanel)
        Me.Controls.Add(Me.ModifyButton)
        Me.Controls.Add(Me.ValidButton)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.InvalidButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.AppendButton)
        Me.Name = "ConfigFilterContol"
        Me.Size = New System.Drawing.Size(532, 386)
        Me.TabControl1.ResumeLayout(False)
        Me.FilterTargetTabPage.ResumeLayout(False)
        Me.FilterExceptTabPage.ResumeLayout(False)
        Me.EditPanel.ResumeLayout(False)
        Me.EditPanel.PerformLayout()
        Me.SoundSelectPanel.ResumeLayout(False)
        Me.SoundSelectPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents AppendButton As System.Windows.Forms.Button
    Friend WithEvents ColorComboBox As JALMERIX.CustomControl.ComboBox
    Friend WithEvents ColorLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MessageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MatchPartRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MatchRegexRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents FilterTargetTabPage As System.Windows.Forms.TabPage
    Friend WithEvents FilterExceptTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ValidButton As System.Windows.Forms.Button
    Friend WithEvents InvalidButton As System.Windows.Forms.Button
    Friend WithEvents LogTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TalkerLabel As System.Windows.Forms.Label
    Friend WithEvents TalkerTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MatchLeftRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents WildCardCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ModifyButton As System.Windows.Forms.Button
    Friend WithEvents FilterTargetListView As JALMERIX.CustomControl.FilterListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FilterExceptListView As JALMERIX.CustomControl.FilterListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents EditPanel As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SoundComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SoundTestButton As System.Windows.Forms.Button
    Friend WithEvents SoundSelectPanel As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents SoundFileSelectButton As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
