<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigVersionControl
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CopyrightLabel = New System.Windows.Forms.Label
        Me.DistributeLinkLabel = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.VersionLabel = New System.Windows.Forms.Label
        Me.NameLabel = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CheckButton = New System.Windows.Forms.Button
        Me.IgnoreKnownVersionCheckBox = New System.Windows.Forms.CheckBox
        Me.AutoCheckCheckbox = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.CopyrightLabel)
        Me.GroupBox1.Controls.Add(Me.DistributeLinkLabel)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.VersionLabel)
        Me.GroupBox1.Controls.Add(Me.NameLabel)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 106)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "バージョン情報"
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyrightLabel.Location = New System.Drawing.Point(68, 51)
        Me.CopyrightLabel.Name = "CopyrightLabel"
        Me.CopyrightLabel.Size = New System.Drawing.Size(282, 18)
        Me.CopyrightLabel.TabIndex = 4
        Me.CopyrightLabel.Text = "[Copyright]"
        Me.CopyrightLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DistributeLinkLabel
        '
        Me.DistributeLinkLabel.Location = New System.Drawing.Point(6, 69)
        Me.DistributeLinkLabel.Name = "DistributeLinkLabel"
        Me.DistributeLinkLabel.Size = New System.Drawing.Size(344, 18)
        Me.DistributeLinkLabel.TabIndex = 3
        Me.DistributeLinkLabel.TabStop = True
        Me.DistributeLinkLabel.Text = "[DistributeLinkLabel]"
        Me.DistributeLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Copyright"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'VersionLabel
        '
        Me.VersionLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VersionLabel.Location = New System.Drawing.Point(6, 33)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(344, 18)
        Me.VersionLabel.TabIndex = 1
        Me.VersionLabel.Text = "[Version]"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NameLabel
        '
        Me.NameLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameLabel.Location = New System.Drawing.Point(6, 15)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(344, 18)
        Me.NameLabel.TabIndex = 0
        Me.NameLabel.Text = "[Name]"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CheckButton)
        Me.GroupBox2.Controls.Add(Me.IgnoreKnownVersionCheckBox)
        Me.GroupBox2.Controls.Add(Me.AutoCheckCheckbox)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 115)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(356, 119)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "バージョンチェック"
        '
        'CheckButton
        '
        Me.CheckButton.Location = New System.Drawing.Point(8, 74)
        Me.CheckButton.Name = "CheckButton"
        Me.CheckButton.Size = New System.Drawing.Size(81, 23)
        Me.CheckButton.TabIndex = 2
        Me.CheckButton.Text = "今すぐチェック"
        Me.CheckButton.UseVisualStyleBackColor = True
        '
        'IgnoreKnownVersionCheckBox
        '
        Me.IgnoreKnownVersionCheckBox.AutoSize = True
        Me.IgnoreKnownVersionCheckBox.Location = New System.Drawing.Point(23, 40)
        Me.IgnoreKnownVersionCheckBox.Name = "IgnoreKnownVersionCheckBox"
        Me.IgnoreKnownVersionCheckBox.Size = New System.Drawing.Size(213, 16)
        Me.IgnoreKnownVersionCheckBox.TabIndex = 1
        Me.IgnoreKnownVersionCheckBox.Text = "一度チェックしたバージョンは通知しない。"
        Me.IgnoreKnownVersionCheckBox.UseVisualStyleBackColor = True
        '
        'AutoCheckCheckbox
        '
        Me.AutoCheckCheckbox.AutoSize = True
        Me.AutoCheckCheckbox.Checked = True
        Me.AutoCheckCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoCheckCheckbox.Location = New System.Drawing.Point(8, 18)
        Me.AutoCheckCheckbox.Name = "AutoCheckCheckbox"
        Me.AutoCheckCheckbox.Size = New System.Drawing.Size(160, 16)
        Me.AutoCheckCheckbox.TabIndex = 0
        Me.AutoCheckCheckbox.Text = "自動バージョンチェックを行う。"
        Me.AutoCheckCheckbox.UseVisualStyleBackColor = True
        '
        'ConfigVersionControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ConfigVersionControl"
        Me.Size = New System.Drawing.Size(362, 312)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckButton As System.Windows.Forms.Button
    Friend WithEvents IgnoreKnownVersionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AutoCheckCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label
    Friend WithEvents DistributeLinkLabel As System.Windows.Forms.LinkLabel
End Class
