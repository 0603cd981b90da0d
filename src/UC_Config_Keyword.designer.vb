<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Config_Keyword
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
        Me.MessageMatchTypeComboBox = New System.Windows.Forms.ComboBox
        Me.ChatColorOnlyCheckbox = New System.Windows.Forms.CheckBox
        Me.AppendButton = New System.Windows.Forms.Button
        Me.LogTypeComboBox = New System.Windows.Forms.ComboBox
        Me.ColorLabel = New System.Windows.Forms.Label
        Me.ModifyButton = New System.Windows.Forms.Button
        Me.MessageTextbox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TalkerTextbox = New System.Windows.Forms.TextBox
        Me.WildCardCheckBox = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.EditGroupBox = New System.Windows.Forms.GroupBox
        Me.ColorComboBox = New JALMERIX.CC_ColorCombobox
        Me.SummaryListView = New JALMERIX.CC_ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.EditGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'MessageMatchTypeComboBox
        '
        Me.MessageMatchTypeComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MessageMatchTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MessageMatchTypeComboBox.FormattingEnabled = True
        Me.MessageMatchTypeComboBox.Items.AddRange(New Object() {"を含む", "で始まる", "正規表現"})
        Me.MessageMatchTypeComboBox.Location = New System.Drawing.Point(321, 63)
        Me.MessageMatchTypeComboBox.Name = "MessageMatchTypeComboBox"
        Me.MessageMatchTypeComboBox.Size = New System.Drawing.Size(89, 20)
        Me.MessageMatchTypeComboBox.TabIndex = 60
        '
        'ChatColorOnlyCheckbox
        '
        Me.ChatColorOnlyCheckbox.AutoSize = True
        Me.ChatColorOnlyCheckbox.Checked = True
        Me.ChatColorOnlyCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChatColorOnlyCheckbox.Location = New System.Drawing.Point(262, 13)
        Me.ChatColorOnlyCheckbox.Name = "ChatColorOnlyCheckbox"
        Me.ChatColorOnlyCheckbox.Size = New System.Drawing.Size(125, 16)
        Me.ChatColorOnlyCheckbox.TabIndex = 20
        Me.ChatColorOnlyCheckbox.Text = "チャット種類のみ表示"
        Me.ChatColorOnlyCheckbox.UseVisualStyleBackColor = True
        '
        'AppendButton
        '
        Me.AppendButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AppendButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AppendButton.Location = New System.Drawing.Point(341, 87)
        Me.AppendButton.Name = "AppendButton"
        Me.AppendButton.Size = New System.Drawing.Size(69, 20)
        Me.AppendButton.TabIndex = 90
        Me.AppendButton.Text = "追加"
        Me.AppendButton.UseVisualStyleBackColor = True
        '
        'LogTypeComboBox
        '
        Me.LogTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LogTypeComboBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LogTypeComboBox.FormattingEnabled = True
        Me.LogTypeComboBox.Location = New System.Drawing.Point(62, 38)
        Me.LogTypeComboBox.Name = "LogTypeComboBox"
        Me.LogTypeComboBox.Size = New System.Drawing.Size(115, 20)
        Me.LogTypeComboBox.TabIndex = 30
        '
        'ColorLabel
        '
        Me.ColorLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.ColorLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColorLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ColorLabel.ForeColor = System.Drawing.Color.White
        Me.ColorLabel.Location = New System.Drawing.Point(183, 11)
        Me.ColorLabel.Name = "ColorLabel"
        Me.ColorLabel.Size = New System.Drawing.Size(76, 20)
        Me.ColorLabel.TabIndex = 13
        Me.ColorLabel.Text = "-------"
        Me.ColorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ModifyButton
        '
        Me.ModifyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModifyButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ModifyButton.Location = New System.Drawing.Point(266, 87)
        Me.ModifyButton.Name = "ModifyButton"
        Me.ModifyButton.Size = New System.Drawing.Size(69, 20)
        Me.ModifyButton.TabIndex = 80
        Me.ModifyButton.Text = "修正"
        Me.ModifyButton.UseVisualStyleBackColor = True
        '
        'MessageTextbox
        '
        Me.MessageTextbox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MessageTextbox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MessageTextbox.Location = New System.Drawing.Point(62, 63)
        Me.MessageTextbox.MaxLength = 200
        Me.MessageTextbox.MinimumSize = New System.Drawing.Size(240, 4)
        Me.MessageTextbox.Name = "MessageTextbox"
        Me.MessageTextbox.Size = New System.Drawing.Size(257, 19)
        Me.MessageTextbox.TabIndex = 50
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "ログ種類"
        '
        'TalkerTextbox
        '
        Me.TalkerTextbox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TalkerTextbox.Location = New System.Drawing.Point(226, 38)
        Me.TalkerTextbox.MaxLength = 20
        Me.TalkerTextbox.Name = "TalkerTextbox"
        Me.TalkerTextbox.Size = New System.Drawing.Size(161, 19)
        Me.TalkerTextbox.TabIndex = 40
        '
        'WildCardCheckBox
        '
        Me.WildCardCheckBox.AutoSize = True
        Me.WildCardCheckBox.Location = New System.Drawing.Point(62, 88)
        Me.WildCardCheckBox.Name = "WildCardCheckBox"
        Me.WildCardCheckBox.Size = New System.Drawing.Size(138, 16)
        Me.WildCardCheckBox.TabIndex = 70
        Me.WildCardCheckBox.Text = "ワイルドカード使用（*,?）"
        Me.WildCardCheckBox.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "メッセージ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(183, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "発信者"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "文字色"
        '
        'EditGroupBox
        '
        Me.EditGroupBox.Controls.Add(Me.MessageMatchTypeComboBox)
        Me.EditGroupBox.Controls.Add(Me.Label5)
        Me.EditGroupBox.Controls.Add(Me.Label1)
        Me.EditGroupBox.Controls.Add(Me.MessageTextbox)
        Me.EditGroupBox.Controls.Add(Me.ChatColorOnlyCheckbox)
        Me.EditGroupBox.Controls.Add(Me.ModifyButton)
        Me.EditGroupBox.Controls.Add(Me.Label2)
        Me.EditGroupBox.Controls.Add(Me.ColorLabel)
        Me.EditGroupBox.Controls.Add(Me.AppendButton)
        Me.EditGroupBox.Controls.Add(Me.TalkerTextbox)
        Me.EditGroupBox.Controls.Add(Me.Label4)
        Me.EditGroupBox.Controls.Add(Me.LogTypeComboBox)
        Me.EditGroupBox.Controls.Add(Me.ColorComboBox)
        Me.EditGroupBox.Controls.Add(Me.WildCardCheckBox)
        Me.EditGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.EditGroupBox.Location = New System.Drawing.Point(0, 187)
        Me.EditGroupBox.Name = "EditGroupBox"
        Me.EditGroupBox.Size = New System.Drawing.Size(420, 113)
        Me.EditGroupBox.TabIndex = 20
        Me.EditGroupBox.TabStop = False
        '
        'ColorComboBox
        '
        Me.ColorComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ColorComboBox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ColorComboBox.FormattingEnabled = True
        Me.ColorComboBox.Location = New System.Drawing.Point(62, 11)
        Me.ColorComboBox.Name = "ColorComboBox"
        Me.ColorComboBox.Size = New System.Drawing.Size(115, 20)
        Me.ColorComboBox.TabIndex = 10
        '
        'SummaryListView
        '
        Me.SummaryListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SummaryListView.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.SummaryListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.SummaryListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SummaryListView.ForeColor = System.Drawing.Color.White
        Me.SummaryListView.FullRowSelect = True
        Me.SummaryListView.HideSelection = False
        Me.SummaryListView.Location = New System.Drawing.Point(0, 0)
        Me.SummaryListView.Name = "SummaryListView"
        Me.SummaryListView.Size = New System.Drawing.Size(420, 192)
        Me.SummaryListView.TabIndex = 10
        Me.SummaryListView.UseCompatibleStateImageBehavior = False
        Me.SummaryListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 16
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "文字色"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "種類"
        Me.ColumnHeader3.Width = 50
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "発信者"
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "比較"
        Me.ColumnHeader5.Width = 36
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "メッセージ"
        Me.ColumnHeader6.Width = 160
        '
        'UC_Config_Keyword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.EditGroupBox)
        Me.Controls.Add(Me.SummaryListView)
        Me.MinimumSize = New System.Drawing.Size(420, 300)
        Me.Name = "UC_Config_Keyword"
        Me.Size = New System.Drawing.Size(420, 300)
        Me.EditGroupBox.ResumeLayout(False)
        Me.EditGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WildCardCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ModifyButton As System.Windows.Forms.Button
    Friend WithEvents MessageTextbox As System.Windows.Forms.TextBox
    Friend WithEvents TalkerTextbox As System.Windows.Forms.TextBox
    Friend WithEvents LogTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ColorLabel As System.Windows.Forms.Label
    Friend WithEvents SummaryListView As JALMERIX.CC_ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColorComboBox As JALMERIX.CC_ColorCombobox
    Friend WithEvents AppendButton As System.Windows.Forms.Button
    Friend WithEvents ChatColorOnlyCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents MessageMatchTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents EditGroupBox As System.Windows.Forms.GroupBox

End Class
