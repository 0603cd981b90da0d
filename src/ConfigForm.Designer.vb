<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigForm
    Inherits System.Windows.Forms.Form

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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.UC_Config_LogColor1 = New JALMERIX.UC_Config_LogColor
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.UC_Config_ReplaceWord1 = New JALMERIX.UC_Config_AssignWord
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.UC_Config_Filter1 = New JALMERIX.UC_Config_Filter
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.UC_Config_WatchWord1 = New JALMERIX.UC_Config_Call
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Apply_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TopMostCheckBox = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(1, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(581, 389)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.UC_Config_LogColor1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(573, 364)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "文字色"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'UC_Config_LogColor1
        '
        Me.UC_Config_LogColor1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_LogColor1.Location = New System.Drawing.Point(3, 3)
        Me.UC_Config_LogColor1.Name = "UC_Config_LogColor1"
        Me.UC_Config_LogColor1.Size = New System.Drawing.Size(567, 358)
        Me.UC_Config_LogColor1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.UC_Config_ReplaceWord1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(573, 364)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "変数"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'UC_Config_ReplaceWord1
        '
        Me.UC_Config_ReplaceWord1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_ReplaceWord1.Location = New System.Drawing.Point(3, 3)
        Me.UC_Config_ReplaceWord1.Name = "UC_Config_ReplaceWord1"
        Me.UC_Config_ReplaceWord1.Size = New System.Drawing.Size(567, 358)
        Me.UC_Config_ReplaceWord1.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.UC_Config_Filter1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(573, 364)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "フィルタ"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'UC_Config_Filter1
        '
        Me.UC_Config_Filter1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_Filter1.Location = New System.Drawing.Point(3, 3)
        Me.UC_Config_Filter1.Name = "UC_Config_Filter1"
        Me.UC_Config_Filter1.Size = New System.Drawing.Size(567, 358)
        Me.UC_Config_Filter1.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.UC_Config_WatchWord1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(573, 364)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "呼び出し"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'UC_Config_WatchWord1
        '
        Me.UC_Config_WatchWord1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_WatchWord1.Location = New System.Drawing.Point(3, 3)
        Me.UC_Config_WatchWord1.Name = "UC_Config_WatchWord1"
        Me.UC_Config_WatchWord1.Size = New System.Drawing.Size(567, 358)
        Me.UC_Config_WatchWord1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.Location = New System.Drawing.Point(503, 401)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 20)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'Apply_Button
        '
        Me.Apply_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Apply_Button.Location = New System.Drawing.Point(422, 401)
        Me.Apply_Button.Name = "Apply_Button"
        Me.Apply_Button.Size = New System.Drawing.Size(75, 20)
        Me.Apply_Button.TabIndex = 2
        Me.Apply_Button.Text = "適用"
        Me.Apply_Button.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(341, 401)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 20)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'TopMostCheckBox
        '
        Me.TopMostCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TopMostCheckBox.AutoSize = True
        Me.TopMostCheckBox.Location = New System.Drawing.Point(8, 405)
        Me.TopMostCheckBox.Name = "TopMostCheckBox"
        Me.TopMostCheckBox.Size = New System.Drawing.Size(114, 16)
        Me.TopMostCheckBox.TabIndex = 4
        Me.TopMostCheckBox.Text = "常に最前面に表示"
        Me.TopMostCheckBox.UseVisualStyleBackColor = True
        '
        'ConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(582, 429)
        Me.Controls.Add(Me.TopMostCheckBox)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Apply_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.TabControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfigForm"
        Me.Text = "DOLLL設定"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Apply_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents UC_Config_LogColor1 As UC_Config_LogColor
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents UC_Config_ReplaceWord1 As UC_Config_AssignWord
    Friend WithEvents UC_Config_Filter1 As UC_Config_Filter
    Friend WithEvents UC_Config_WatchWord1 As UC_Config_Call
    Friend WithEvents TopMostCheckBox As System.Windows.Forms.CheckBox

End Class
