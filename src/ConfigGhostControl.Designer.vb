<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigGhostControl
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.CancelSwitchTopCheckBox = New System.Windows.Forms.CheckBox
        Me.CancelSwitchLeftCheckBox = New System.Windows.Forms.CheckBox
        Me.CancelSwitchBottomCheckBox = New System.Windows.Forms.CheckBox
        Me.CancelSwitchRightCheckBox = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Image = Global.JALMERIX.My.Resources.Resources.WindowSample
        Me.PictureBox1.Location = New System.Drawing.Point(49, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(158, 70)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'CancelSwitchTopCheckBox
        '
        Me.CancelSwitchTopCheckBox.AutoSize = True
        Me.CancelSwitchTopCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.CancelSwitchTopCheckBox.Location = New System.Drawing.Point(106, 13)
        Me.CancelSwitchTopCheckBox.Name = "CancelSwitchTopCheckBox"
        Me.CancelSwitchTopCheckBox.Size = New System.Drawing.Size(36, 16)
        Me.CancelSwitchTopCheckBox.TabIndex = 5
        Me.CancelSwitchTopCheckBox.Text = "上"
        Me.CancelSwitchTopCheckBox.UseVisualStyleBackColor = False
        '
        'CancelSwitchLeftCheckBox
        '
        Me.CancelSwitchLeftCheckBox.AutoSize = True
        Me.CancelSwitchLeftCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.CancelSwitchLeftCheckBox.Location = New System.Drawing.Point(10, 64)
        Me.CancelSwitchLeftCheckBox.Name = "CancelSwitchLeftCheckBox"
        Me.CancelSwitchLeftCheckBox.Size = New System.Drawing.Size(36, 16)
        Me.CancelSwitchLeftCheckBox.TabIndex = 6
        Me.CancelSwitchLeftCheckBox.Text = "左"
        Me.CancelSwitchLeftCheckBox.UseVisualStyleBackColor = False
        '
        'CancelSwitchBottomCheckBox
        '
        Me.CancelSwitchBottomCheckBox.AutoSize = True
        Me.CancelSwitchBottomCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.CancelSwitchBottomCheckBox.Location = New System.Drawing.Point(106, 111)
        Me.CancelSwitchBottomCheckBox.Name = "CancelSwitchBottomCheckBox"
        Me.CancelSwitchBottomCheckBox.Size = New System.Drawing.Size(36, 16)
        Me.CancelSwitchBottomCheckBox.TabIndex = 7
        Me.CancelSwitchBottomCheckBox.Text = "下"
        Me.CancelSwitchBottomCheckBox.UseVisualStyleBackColor = False
        '
        'CancelSwitchRightCheckBox
        '
        Me.CancelSwitchRightCheckBox.AutoSize = True
        Me.CancelSwitchRightCheckBox.BackColor = System.Drawing.SystemColors.Control
        Me.CancelSwitchRightCheckBox.Location = New System.Drawing.Point(213, 64)
        Me.CancelSwitchRightCheckBox.Name = "CancelSwitchRightCheckBox"
        Me.CancelSwitchRightCheckBox.Size = New System.Drawing.Size(36, 16)
        Me.CancelSwitchRightCheckBox.TabIndex = 4
        Me.CancelSwitchRightCheckBox.Text = "右"
        Me.CancelSwitchRightCheckBox.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.CancelSwitchBottomCheckBox)
        Me.GroupBox2.Controls.Add(Me.CancelSwitchLeftCheckBox)
        Me.GroupBox2.Controls.Add(Me.CancelSwitchRightCheckBox)
        Me.GroupBox2.Controls.Add(Me.CancelSwitchTopCheckBox)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(439, 162)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "解除スイッチ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(407, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "マウスポインタを指定のウィンドウ枠に乗せると、ゴースト機能が一時的に解除されます。"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(153, 16)
        Me.CheckBox1.TabIndex = 10
        Me.CheckBox1.Text = "ゴースト機能を有効にする。"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(20, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "ログウィンドウで設定します。"
        '
        'ConfigGhostControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "ConfigGhostControl"
        Me.Size = New System.Drawing.Size(448, 302)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CancelSwitchTopCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CancelSwitchLeftCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CancelSwitchBottomCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CancelSwitchRightCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
