<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Config_LogColor
    Inherits System.Windows.Forms.UserControl

    'UserControl は コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso _ColoParetBMP IsNot Nothing Then
                _ColoParetBMP.Dispose()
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
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.InitializeButton = New System.Windows.Forms.Button()
        Me.ChatColorListView = New JALMERIX.CC_ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ColorPalletPictureBox = New System.Windows.Forms.PictureBox()
        Me.SelectLabel = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DetectColorListView = New JALMERIX.CC_ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ColorPalletPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ResetButton)
        Me.SplitContainer1.Panel1.Controls.Add(Me.InitializeButton)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ChatColorListView)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(577, 337)
        Me.SplitContainer1.SplitterDistance = 359
        Me.SplitContainer1.TabIndex = 4
        '
        'ResetButton
        '
        Me.ResetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ResetButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ResetButton.Location = New System.Drawing.Point(3, 308)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(75, 20)
        Me.ResetButton.TabIndex = 5
        Me.ResetButton.Text = "リセット"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'InitializeButton
        '
        Me.InitializeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InitializeButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.InitializeButton.Location = New System.Drawing.Point(84, 308)
        Me.InitializeButton.Name = "InitializeButton"
        Me.InitializeButton.Size = New System.Drawing.Size(75, 20)
        Me.InitializeButton.TabIndex = 4
        Me.InitializeButton.Text = "初期化"
        Me.InitializeButton.UseVisualStyleBackColor = True
        '
        'ChatColorListView
        '
        Me.ChatColorListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChatColorListView.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.ChatColorListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ChatColorListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChatColorListView.ForeColor = System.Drawing.Color.White
        Me.ChatColorListView.FullRowSelect = True
        Me.ChatColorListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ChatColorListView.HideSelection = False
        Me.ChatColorListView.Location = New System.Drawing.Point(3, 3)
        Me.ChatColorListView.MultiSelect = False
        Me.ChatColorListView.Name = "ChatColorListView"
        Me.ChatColorListView.Size = New System.Drawing.Size(351, 300)
        Me.ChatColorListView.TabIndex = 3
        Me.ChatColorListView.UseCompatibleStateImageBehavior = False
        Me.ChatColorListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "種類"
        Me.ColumnHeader1.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "RGB"
        Me.ColumnHeader2.Width = 80
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(206, 325)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ColorPalletPictureBox)
        Me.TabPage1.Controls.Add(Me.SelectLabel)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(198, 297)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "パレット"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ColorPalletPictureBox
        '
        Me.ColorPalletPictureBox.Image = My.Resources.Resources.DOL_ColorPallet
        Me.ColorPalletPictureBox.Location = New System.Drawing.Point(3, 29)
        Me.ColorPalletPictureBox.Name = "ColorPalletPictureBox"
        Me.ColorPalletPictureBox.Size = New System.Drawing.Size(193, 193)
        Me.ColorPalletPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ColorPalletPictureBox.TabIndex = 0
        Me.ColorPalletPictureBox.TabStop = False
        '
        'SelectLabel
        '
        Me.SelectLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.SelectLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SelectLabel.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SelectLabel.ForeColor = System.Drawing.Color.White
        Me.SelectLabel.Location = New System.Drawing.Point(3, 3)
        Me.SelectLabel.Name = "SelectLabel"
        Me.SelectLabel.Size = New System.Drawing.Size(120, 23)
        Me.SelectLabel.TabIndex = 2
        Me.SelectLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DetectColorListView)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(198, 297)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "使用色"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'DetectColorListView
        '
        Me.DetectColorListView.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.DetectColorListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.DetectColorListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetectColorListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DetectColorListView.ForeColor = System.Drawing.Color.White
        Me.DetectColorListView.FullRowSelect = True
        Me.DetectColorListView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.DetectColorListView.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem2})
        Me.DetectColorListView.Location = New System.Drawing.Point(3, 3)
        Me.DetectColorListView.MultiSelect = False
        Me.DetectColorListView.Name = "DetectColorListView"
        Me.DetectColorListView.Size = New System.Drawing.Size(192, 291)
        Me.DetectColorListView.TabIndex = 0
        Me.DetectColorListView.UseCompatibleStateImageBehavior = False
        Me.DetectColorListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 160
        '
        'UC_Config_LogColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "UC_Config_LogColor"
        Me.Size = New System.Drawing.Size(583, 343)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.ColorPalletPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorPalletPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents SelectLabel As System.Windows.Forms.Label
    Friend WithEvents ChatColorListView As CC_ListView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents InitializeButton As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents DetectColorListView As CC_ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

End Class
