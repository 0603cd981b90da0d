<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Config_CallAction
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
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DolActiveCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Sound2TestButton = New System.Windows.Forms.Button()
        Me.Sound2ComboBox = New System.Windows.Forms.ComboBox()
        Me.Sound1TestButton = New System.Windows.Forms.Button()
        Me.Sound1ComboBox = New System.Windows.Forms.ComboBox()
        Me.Sound1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Sound1SelectButton = New System.Windows.Forms.Button()
        Me.ScreenSaverCancelCheckBox = New System.Windows.Forms.CheckBox()
        Me.Sound2CheckBox = New System.Windows.Forms.CheckBox()
        Me.NoticePopupCheckBox = New System.Windows.Forms.CheckBox()
        Me.AlertDialogCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.logBoldCheckBox = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.DolActiveCheckBox)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 186)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(412, 47)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "DOL本体"
        '
        'DolActiveCheckBox
        '
        Me.DolActiveCheckBox.AutoSize = True
        Me.DolActiveCheckBox.Checked = True
        Me.DolActiveCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DolActiveCheckBox.Location = New System.Drawing.Point(6, 18)
        Me.DolActiveCheckBox.Name = "DolActiveCheckBox"
        Me.DolActiveCheckBox.Size = New System.Drawing.Size(78, 16)
        Me.DolActiveCheckBox.TabIndex = 7
        Me.DolActiveCheckBox.Text = "アクティブ化"
        Me.DolActiveCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Sound2TestButton)
        Me.GroupBox2.Controls.Add(Me.Sound2ComboBox)
        Me.GroupBox2.Controls.Add(Me.Sound1TestButton)
        Me.GroupBox2.Controls.Add(Me.Sound1ComboBox)
        Me.GroupBox2.Controls.Add(Me.Sound1CheckBox)
        Me.GroupBox2.Controls.Add(Me.Sound1SelectButton)
        Me.GroupBox2.Controls.Add(Me.ScreenSaverCancelCheckBox)
        Me.GroupBox2.Controls.Add(Me.Sound2CheckBox)
        Me.GroupBox2.Controls.Add(Me.NoticePopupCheckBox)
        Me.GroupBox2.Controls.Add(Me.AlertDialogCheckBox)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(412, 130)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "通知"
        '
        'Sound2TestButton
        '
        Me.Sound2TestButton.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Sound2TestButton.Location = New System.Drawing.Point(314, 38)
        Me.Sound2TestButton.Name = "Sound2TestButton"
        Me.Sound2TestButton.Size = New System.Drawing.Size(30, 20)
        Me.Sound2TestButton.TabIndex = 15
        Me.Sound2TestButton.Text = "♪"
        Me.ToolTip1.SetToolTip(Me.Sound2TestButton, "サウンドテスト")
        Me.Sound2TestButton.UseVisualStyleBackColor = True
        '
        'Sound2ComboBox
        '
        Me.Sound2ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Sound2ComboBox.FormattingEnabled = True
        Me.Sound2ComboBox.Location = New System.Drawing.Point(149, 38)
        Me.Sound2ComboBox.Name = "Sound2ComboBox"
        Me.Sound2ComboBox.Size = New System.Drawing.Size(159, 20)
        Me.Sound2ComboBox.TabIndex = 13
        '
        'Sound1TestButton
        '
        Me.Sound1TestButton.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Sound1TestButton.Location = New System.Drawing.Point(314, 16)
        Me.Sound1TestButton.Name = "Sound1TestButton"
        Me.Sound1TestButton.Size = New System.Drawing.Size(30, 20)
        Me.Sound1TestButton.TabIndex = 12
        Me.Sound1TestButton.Text = "♪"
        Me.ToolTip1.SetToolTip(Me.Sound1TestButton, "サウンドテスト")
        Me.Sound1TestButton.UseVisualStyleBackColor = True
        '
        'Sound1ComboBox
        '
        Me.Sound1ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Sound1ComboBox.FormattingEnabled = True
        Me.Sound1ComboBox.Location = New System.Drawing.Point(149, 16)
        Me.Sound1ComboBox.Name = "Sound1ComboBox"
        Me.Sound1ComboBox.Size = New System.Drawing.Size(159, 20)
        Me.Sound1ComboBox.TabIndex = 10
        '
        'Sound1CheckBox
        '
        Me.Sound1CheckBox.AutoSize = True
        Me.Sound1CheckBox.Checked = True
        Me.Sound1CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Sound1CheckBox.Location = New System.Drawing.Point(6, 18)
        Me.Sound1CheckBox.Name = "Sound1CheckBox"
        Me.Sound1CheckBox.Size = New System.Drawing.Size(103, 16)
        Me.Sound1CheckBox.TabIndex = 3
        Me.Sound1CheckBox.Text = "呼び出し音（主）"
        Me.ToolTip1.SetToolTip(Me.Sound1CheckBox, "サウンドファイル")
        Me.Sound1CheckBox.UseVisualStyleBackColor = True
        '
        'Sound1SelectButton
        '
        Me.Sound1SelectButton.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Sound1SelectButton.Location = New System.Drawing.Point(350, 16)
        Me.Sound1SelectButton.Name = "Sound1SelectButton"
        Me.Sound1SelectButton.Size = New System.Drawing.Size(45, 20)
        Me.Sound1SelectButton.TabIndex = 11
        Me.Sound1SelectButton.Text = "参照..."
        Me.Sound1SelectButton.UseVisualStyleBackColor = True
        '
        'ScreenSaverCancelCheckBox
        '
        Me.ScreenSaverCancelCheckBox.AutoSize = True
        Me.ScreenSaverCancelCheckBox.Checked = True
        Me.ScreenSaverCancelCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ScreenSaverCancelCheckBox.Location = New System.Drawing.Point(6, 62)
        Me.ScreenSaverCancelCheckBox.Name = "ScreenSaverCancelCheckBox"
        Me.ScreenSaverCancelCheckBox.Size = New System.Drawing.Size(131, 16)
        Me.ScreenSaverCancelCheckBox.TabIndex = 9
        Me.ScreenSaverCancelCheckBox.Text = "スクリーンセーバー解除"
        Me.ScreenSaverCancelCheckBox.UseVisualStyleBackColor = True
        '
        'Sound2CheckBox
        '
        Me.Sound2CheckBox.AutoSize = True
        Me.Sound2CheckBox.Checked = True
        Me.Sound2CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Sound2CheckBox.Location = New System.Drawing.Point(6, 40)
        Me.Sound2CheckBox.Name = "Sound2CheckBox"
        Me.Sound2CheckBox.Size = New System.Drawing.Size(103, 16)
        Me.Sound2CheckBox.TabIndex = 4
        Me.Sound2CheckBox.Text = "呼び出し音（副）"
        Me.ToolTip1.SetToolTip(Me.Sound2CheckBox, "システム音")
        Me.Sound2CheckBox.UseVisualStyleBackColor = True
        '
        'NoticePopupCheckBox
        '
        Me.NoticePopupCheckBox.AutoSize = True
        Me.NoticePopupCheckBox.Checked = True
        Me.NoticePopupCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NoticePopupCheckBox.Location = New System.Drawing.Point(6, 84)
        Me.NoticePopupCheckBox.Name = "NoticePopupCheckBox"
        Me.NoticePopupCheckBox.Size = New System.Drawing.Size(99, 16)
        Me.NoticePopupCheckBox.TabIndex = 5
        Me.NoticePopupCheckBox.Text = "通知ポップアップ"
        Me.NoticePopupCheckBox.UseVisualStyleBackColor = True
        '
        'AlertDialogCheckBox
        '
        Me.AlertDialogCheckBox.AutoSize = True
        Me.AlertDialogCheckBox.Location = New System.Drawing.Point(6, 108)
        Me.AlertDialogCheckBox.Name = "AlertDialogCheckBox"
        Me.AlertDialogCheckBox.Size = New System.Drawing.Size(93, 16)
        Me.AlertDialogCheckBox.TabIndex = 6
        Me.AlertDialogCheckBox.Text = "警告ダイアログ"
        Me.AlertDialogCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.logBoldCheckBox)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(412, 41)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ログ表示"
        '
        'logBoldCheckBox
        '
        Me.logBoldCheckBox.AutoSize = True
        Me.logBoldCheckBox.Checked = True
        Me.logBoldCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.logBoldCheckBox.Location = New System.Drawing.Point(6, 18)
        Me.logBoldCheckBox.Name = "logBoldCheckBox"
        Me.logBoldCheckBox.Size = New System.Drawing.Size(72, 16)
        Me.logBoldCheckBox.TabIndex = 2
        Me.logBoldCheckBox.Text = "強調表示"
        Me.logBoldCheckBox.UseVisualStyleBackColor = True
        '
        'UC_Config_CallAction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "UC_Config_CallAction"
        Me.Size = New System.Drawing.Size(419, 272)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DolActiveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Sound2TestButton As System.Windows.Forms.Button
    Friend WithEvents Sound2ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Sound1TestButton As System.Windows.Forms.Button
    Friend WithEvents Sound1ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Sound1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Sound1SelectButton As System.Windows.Forms.Button
    Friend WithEvents ScreenSaverCancelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Sound2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NoticePopupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AlertDialogCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents logBoldCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
