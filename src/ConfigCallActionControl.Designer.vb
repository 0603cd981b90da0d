<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigCallActionControl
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SpeedCustomValueNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.TimeCustomValueNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.OpacityNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.MaxRowNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.ConditionHideRadioButton = New System.Windows.Forms.RadioButton
        Me.ConditionAlwaysRadioButton = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.SpeedCustomRadioButton = New System.Windows.Forms.RadioButton
        Me.SpeedNoWaitRadioButton = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.PopupTestButton = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.TimeCustomRadioButton = New System.Windows.Forms.RadioButton
        Me.TimeKeepRadioButton = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PositionBottomRightRadioButton = New System.Windows.Forms.RadioButton
        Me.PositionBottomCenterRadioButton = New System.Windows.Forms.RadioButton
        Me.PositionBottomLeftRadioButton = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.SpeedCustomValueNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeCustomValueNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpacityNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxRowNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'SpeedCustomValueNumericUpDown
        '
        Me.SpeedCustomValueNumericUpDown.Location = New System.Drawing.Point(182, 3)
        Me.SpeedCustomValueNumericUpDown.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.SpeedCustomValueNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpeedCustomValueNumericUpDown.Name = "SpeedCustomValueNumericUpDown"
        Me.SpeedCustomValueNumericUpDown.Size = New System.Drawing.Size(49, 19)
        Me.SpeedCustomValueNumericUpDown.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.SpeedCustomValueNumericUpDown, "1～5")
        Me.SpeedCustomValueNumericUpDown.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'TimeCustomValueNumericUpDown
        '
        Me.TimeCustomValueNumericUpDown.Location = New System.Drawing.Point(182, 3)
        Me.TimeCustomValueNumericUpDown.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.TimeCustomValueNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.TimeCustomValueNumericUpDown.Name = "TimeCustomValueNumericUpDown"
        Me.TimeCustomValueNumericUpDown.Size = New System.Drawing.Size(49, 19)
        Me.TimeCustomValueNumericUpDown.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TimeCustomValueNumericUpDown, "1～600")
        Me.TimeCustomValueNumericUpDown.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'OpacityNumericUpDown
        '
        Me.OpacityNumericUpDown.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.OpacityNumericUpDown.Location = New System.Drawing.Point(82, 3)
        Me.OpacityNumericUpDown.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.OpacityNumericUpDown.Name = "OpacityNumericUpDown"
        Me.OpacityNumericUpDown.Size = New System.Drawing.Size(59, 19)
        Me.OpacityNumericUpDown.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.OpacityNumericUpDown, "50～100")
        Me.OpacityNumericUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'MaxRowNumericUpDown
        '
        Me.MaxRowNumericUpDown.Location = New System.Drawing.Point(82, 3)
        Me.MaxRowNumericUpDown.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.MaxRowNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.MaxRowNumericUpDown.Name = "MaxRowNumericUpDown"
        Me.MaxRowNumericUpDown.Size = New System.Drawing.Size(49, 19)
        Me.MaxRowNumericUpDown.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.MaxRowNumericUpDown, "1～10")
        Me.MaxRowNumericUpDown.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.PopupTestButton)
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel5)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(359, 253)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ポップアップ"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.MaxRowNumericUpDown)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(6, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(294, 22)
        Me.Panel1.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "表示行数"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.ConditionHideRadioButton)
        Me.Panel6.Controls.Add(Me.ConditionAlwaysRadioButton)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Location = New System.Drawing.Point(6, 158)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(294, 52)
        Me.Panel6.TabIndex = 12
        '
        'ConditionHideRadioButton
        '
        Me.ConditionHideRadioButton.AutoSize = True
        Me.ConditionHideRadioButton.Location = New System.Drawing.Point(82, 27)
        Me.ConditionHideRadioButton.Name = "ConditionHideRadioButton"
        Me.ConditionHideRadioButton.Size = New System.Drawing.Size(157, 16)
        Me.ConditionHideRadioButton.TabIndex = 2
        Me.ConditionHideRadioButton.Text = "ログウィンドウが非表示のとき"
        Me.ConditionHideRadioButton.UseVisualStyleBackColor = True
        '
        'ConditionAlwaysRadioButton
        '
        Me.ConditionAlwaysRadioButton.AutoSize = True
        Me.ConditionAlwaysRadioButton.Checked = True
        Me.ConditionAlwaysRadioButton.Location = New System.Drawing.Point(82, 5)
        Me.ConditionAlwaysRadioButton.Name = "ConditionAlwaysRadioButton"
        Me.ConditionAlwaysRadioButton.Size = New System.Drawing.Size(68, 16)
        Me.ConditionAlwaysRadioButton.TabIndex = 1
        Me.ConditionAlwaysRadioButton.TabStop = True
        Me.ConditionAlwaysRadioButton.Text = "常に起動"
        Me.ConditionAlwaysRadioButton.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "起動条件"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.SpeedCustomValueNumericUpDown)
        Me.Panel3.Controls.Add(Me.SpeedCustomRadioButton)
        Me.Panel3.Controls.Add(Me.SpeedNoWaitRadioButton)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Location = New System.Drawing.Point(6, 74)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(294, 22)
        Me.Panel3.TabIndex = 6
        '
        'SpeedCustomRadioButton
        '
        Me.SpeedCustomRadioButton.AutoSize = True
        Me.SpeedCustomRadioButton.Checked = True
        Me.SpeedCustomRadioButton.Location = New System.Drawing.Point(162, 5)
        Me.SpeedCustomRadioButton.Name = "SpeedCustomRadioButton"
        Me.SpeedCustomRadioButton.Size = New System.Drawing.Size(14, 13)
        Me.SpeedCustomRadioButton.TabIndex = 8
        Me.SpeedCustomRadioButton.TabStop = True
        Me.SpeedCustomRadioButton.UseVisualStyleBackColor = True
        '
        'SpeedNoWaitRadioButton
        '
        Me.SpeedNoWaitRadioButton.AutoSize = True
        Me.SpeedNoWaitRadioButton.Location = New System.Drawing.Point(82, 3)
        Me.SpeedNoWaitRadioButton.Name = "SpeedNoWaitRadioButton"
        Me.SpeedNoWaitRadioButton.Size = New System.Drawing.Size(74, 16)
        Me.SpeedNoWaitRadioButton.TabIndex = 7
        Me.SpeedNoWaitRadioButton.Text = "ノーウェイト"
        Me.SpeedNoWaitRadioButton.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(3, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "表示速度"
        '
        'PopupTestButton
        '
        Me.PopupTestButton.Location = New System.Drawing.Point(6, 216)
        Me.PopupTestButton.Name = "PopupTestButton"
        Me.PopupTestButton.Size = New System.Drawing.Size(80, 20)
        Me.PopupTestButton.TabIndex = 11
        Me.PopupTestButton.Text = "動作確認"
        Me.PopupTestButton.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.TimeCustomValueNumericUpDown)
        Me.Panel4.Controls.Add(Me.TimeCustomRadioButton)
        Me.Panel4.Controls.Add(Me.TimeKeepRadioButton)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Location = New System.Drawing.Point(6, 102)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(294, 22)
        Me.Panel4.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(237, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "秒"
        '
        'TimeCustomRadioButton
        '
        Me.TimeCustomRadioButton.AutoSize = True
        Me.TimeCustomRadioButton.Checked = True
        Me.TimeCustomRadioButton.Location = New System.Drawing.Point(162, 5)
        Me.TimeCustomRadioButton.Name = "TimeCustomRadioButton"
        Me.TimeCustomRadioButton.Size = New System.Drawing.Size(14, 13)
        Me.TimeCustomRadioButton.TabIndex = 8
        Me.TimeCustomRadioButton.TabStop = True
        Me.TimeCustomRadioButton.UseVisualStyleBackColor = True
        '
        'TimeKeepRadioButton
        '
        Me.TimeKeepRadioButton.AutoSize = True
        Me.TimeKeepRadioButton.Location = New System.Drawing.Point(82, 3)
        Me.TimeKeepRadioButton.Name = "TimeKeepRadioButton"
        Me.TimeKeepRadioButton.Size = New System.Drawing.Size(59, 16)
        Me.TimeKeepRadioButton.TabIndex = 7
        Me.TimeKeepRadioButton.Text = "無制限"
        Me.TimeKeepRadioButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "表示時間"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PositionBottomRightRadioButton)
        Me.Panel2.Controls.Add(Me.PositionBottomCenterRadioButton)
        Me.Panel2.Controls.Add(Me.PositionBottomLeftRadioButton)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(6, 46)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(294, 22)
        Me.Panel2.TabIndex = 6
        '
        'PositionBottomRightRadioButton
        '
        Me.PositionBottomRightRadioButton.AutoSize = True
        Me.PositionBottomRightRadioButton.Checked = True
        Me.PositionBottomRightRadioButton.Location = New System.Drawing.Point(200, 3)
        Me.PositionBottomRightRadioButton.Name = "PositionBottomRightRadioButton"
        Me.PositionBottomRightRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.PositionBottomRightRadioButton.TabIndex = 3
        Me.PositionBottomRightRadioButton.TabStop = True
        Me.PositionBottomRightRadioButton.Text = "右下"
        Me.PositionBottomRightRadioButton.UseVisualStyleBackColor = True
        '
        'PositionBottomCenterRadioButton
        '
        Me.PositionBottomCenterRadioButton.AutoSize = True
        Me.PositionBottomCenterRadioButton.Location = New System.Drawing.Point(135, 3)
        Me.PositionBottomCenterRadioButton.Name = "PositionBottomCenterRadioButton"
        Me.PositionBottomCenterRadioButton.Size = New System.Drawing.Size(59, 16)
        Me.PositionBottomCenterRadioButton.TabIndex = 2
        Me.PositionBottomCenterRadioButton.Text = "中央下"
        Me.PositionBottomCenterRadioButton.UseVisualStyleBackColor = True
        '
        'PositionBottomLeftRadioButton
        '
        Me.PositionBottomLeftRadioButton.AutoSize = True
        Me.PositionBottomLeftRadioButton.Location = New System.Drawing.Point(82, 3)
        Me.PositionBottomLeftRadioButton.Name = "PositionBottomLeftRadioButton"
        Me.PositionBottomLeftRadioButton.Size = New System.Drawing.Size(47, 16)
        Me.PositionBottomLeftRadioButton.TabIndex = 1
        Me.PositionBottomLeftRadioButton.Text = "左下"
        Me.PositionBottomLeftRadioButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "表示位置"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.OpacityNumericUpDown)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(6, 130)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(294, 22)
        Me.Panel5.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(147, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "%"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "不透明度"
        '
        'ConfigCallActionControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ConfigCallActionControl"
        Me.Size = New System.Drawing.Size(365, 275)
        CType(Me.SpeedCustomValueNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeCustomValueNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OpacityNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxRowNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MaxRowNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ConditionHideRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ConditionAlwaysRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents SpeedCustomValueNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents SpeedCustomRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SpeedNoWaitRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PopupTestButton As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TimeCustomValueNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents TimeCustomRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TimeKeepRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PositionBottomRightRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PositionBottomCenterRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PositionBottomLeftRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OpacityNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
