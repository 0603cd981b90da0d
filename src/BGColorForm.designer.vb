<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BGColorForm
  Inherits JALMERIX.L3_TimerCloseForm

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
    Me.ColorR_Num = New System.Windows.Forms.NumericUpDown
    Me.ColorR_TrackBar = New System.Windows.Forms.TrackBar
    Me.Label1 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.ColorG_TrackBar = New System.Windows.Forms.TrackBar
    Me.ColorG_Num = New System.Windows.Forms.NumericUpDown
    Me.Label3 = New System.Windows.Forms.Label
    Me.ColorB_TrackBar = New System.Windows.Forms.TrackBar
    Me.ColorB_Num = New System.Windows.Forms.NumericUpDown
    Me.DOLColorButton = New System.Windows.Forms.Button
    Me.CancelColorButton = New System.Windows.Forms.Button
    CType(Me.ColorR_Num, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ColorR_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ColorG_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ColorG_Num, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ColorB_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.ColorB_Num, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'ColorR_Num
    '
    Me.ColorR_Num.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.ColorR_Num.Location = New System.Drawing.Point(23, 7)
    Me.ColorR_Num.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
    Me.ColorR_Num.Name = "ColorR_Num"
    Me.ColorR_Num.Size = New System.Drawing.Size(58, 18)
    Me.ColorR_Num.TabIndex = 0
    Me.ColorR_Num.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'ColorR_TrackBar
    '
    Me.ColorR_TrackBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ColorR_TrackBar.AutoSize = False
    Me.ColorR_TrackBar.LargeChange = 10
    Me.ColorR_TrackBar.Location = New System.Drawing.Point(85, 7)
    Me.ColorR_TrackBar.Margin = New System.Windows.Forms.Padding(1)
    Me.ColorR_TrackBar.Maximum = 255
    Me.ColorR_TrackBar.Name = "ColorR_TrackBar"
    Me.ColorR_TrackBar.Size = New System.Drawing.Size(127, 19)
    Me.ColorR_TrackBar.TabIndex = 1
    Me.ColorR_TrackBar.TickFrequency = 32
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.Red
    Me.Label1.Location = New System.Drawing.Point(3, 9)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(14, 12)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "R"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.Green
    Me.Label2.Location = New System.Drawing.Point(3, 31)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(14, 12)
    Me.Label2.TabIndex = 5
    Me.Label2.Text = "G"
    '
    'ColorG_TrackBar
    '
    Me.ColorG_TrackBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ColorG_TrackBar.AutoSize = False
    Me.ColorG_TrackBar.LargeChange = 10
    Me.ColorG_TrackBar.Location = New System.Drawing.Point(85, 29)
    Me.ColorG_TrackBar.Margin = New System.Windows.Forms.Padding(1)
    Me.ColorG_TrackBar.Maximum = 255
    Me.ColorG_TrackBar.Name = "ColorG_TrackBar"
    Me.ColorG_TrackBar.Size = New System.Drawing.Size(127, 19)
    Me.ColorG_TrackBar.TabIndex = 4
    Me.ColorG_TrackBar.TickFrequency = 32
    '
    'ColorG_Num
    '
    Me.ColorG_Num.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.ColorG_Num.Location = New System.Drawing.Point(23, 29)
    Me.ColorG_Num.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
    Me.ColorG_Num.Name = "ColorG_Num"
    Me.ColorG_Num.Size = New System.Drawing.Size(58, 18)
    Me.ColorG_Num.TabIndex = 3
    Me.ColorG_Num.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Label3.ForeColor = System.Drawing.Color.Blue
    Me.Label3.Location = New System.Drawing.Point(3, 53)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(14, 12)
    Me.Label3.TabIndex = 8
    Me.Label3.Text = "B"
    '
    'ColorB_TrackBar
    '
    Me.ColorB_TrackBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ColorB_TrackBar.AutoSize = False
    Me.ColorB_TrackBar.LargeChange = 10
    Me.ColorB_TrackBar.Location = New System.Drawing.Point(85, 51)
    Me.ColorB_TrackBar.Margin = New System.Windows.Forms.Padding(1)
    Me.ColorB_TrackBar.Maximum = 255
    Me.ColorB_TrackBar.Name = "ColorB_TrackBar"
    Me.ColorB_TrackBar.Size = New System.Drawing.Size(127, 19)
    Me.ColorB_TrackBar.TabIndex = 7
    Me.ColorB_TrackBar.TickFrequency = 32
    '
    'ColorB_Num
    '
    Me.ColorB_Num.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.ColorB_Num.Location = New System.Drawing.Point(23, 51)
    Me.ColorB_Num.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
    Me.ColorB_Num.Name = "ColorB_Num"
    Me.ColorB_Num.Size = New System.Drawing.Size(58, 18)
    Me.ColorB_Num.TabIndex = 6
    Me.ColorB_Num.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'DOLColorButton
    '
    Me.DOLColorButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.DOLColorButton.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.DOLColorButton.Location = New System.Drawing.Point(23, 79)
    Me.DOLColorButton.Name = "DOLColorButton"
    Me.DOLColorButton.Size = New System.Drawing.Size(98, 20)
    Me.DOLColorButton.TabIndex = 9
    Me.DOLColorButton.Text = "DOL本体と同色"
    Me.DOLColorButton.UseVisualStyleBackColor = True
    '
    'CancelColorButton
    '
    Me.CancelColorButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.CancelColorButton.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.CancelColorButton.Location = New System.Drawing.Point(127, 79)
    Me.CancelColorButton.Name = "CancelColorButton"
    Me.CancelColorButton.Size = New System.Drawing.Size(79, 20)
    Me.CancelColorButton.TabIndex = 10
    Me.CancelColorButton.Text = "キャンセル"
    Me.CancelColorButton.UseVisualStyleBackColor = True
    '
    'BGColorForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(214, 105)
    Me.Controls.Add(Me.CancelColorButton)
    Me.Controls.Add(Me.DOLColorButton)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.ColorB_TrackBar)
    Me.Controls.Add(Me.ColorB_Num)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.ColorG_TrackBar)
    Me.Controls.Add(Me.ColorG_Num)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.ColorR_TrackBar)
    Me.Controls.Add(Me.ColorR_Num)
    Me.Name = "BGColorForm"
    Me.Text = "BGColorForm"
    CType(Me.ColorR_Num, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ColorR_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ColorG_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ColorG_Num, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ColorB_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.ColorB_Num, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ColorR_Num As System.Windows.Forms.NumericUpDown
  Friend WithEvents ColorR_TrackBar As System.Windows.Forms.TrackBar
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents ColorG_TrackBar As System.Windows.Forms.TrackBar
  Friend WithEvents ColorG_Num As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents ColorB_TrackBar As System.Windows.Forms.TrackBar
  Friend WithEvents ColorB_Num As System.Windows.Forms.NumericUpDown
  Friend WithEvents DOLColorButton As System.Windows.Forms.Button
  Friend WithEvents CancelColorButton As System.Windows.Forms.Button

End Class
