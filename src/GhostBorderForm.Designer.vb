<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GhostBorderForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TitlePanel = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.BorderTopLabel = New System.Windows.Forms.Label
        Me.BorderBottomLabel = New System.Windows.Forms.Label
        Me.BorderLeftLabel = New System.Windows.Forms.Label
        Me.BorderRightLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'TitlePanel
        '
        Me.TitlePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitlePanel.BackColor = System.Drawing.Color.Gray
        Me.TitlePanel.Location = New System.Drawing.Point(17, 17)
        Me.TitlePanel.Margin = New System.Windows.Forms.Padding(1)
        Me.TitlePanel.Name = "TitlePanel"
        Me.TitlePanel.Size = New System.Drawing.Size(142, 14)
        Me.TitlePanel.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(17, 33)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(6)
        Me.Label1.Size = New System.Drawing.Size(142, 102)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "ゴースト機能を一時解除する枠線を選択してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１つも選択されていない場合ならびに全て選択されている場合は、ゴースト機能は無効" & _
            "になります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'BorderTopLabel
        '
        Me.BorderTopLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorderTopLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BorderTopLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BorderTopLabel.Location = New System.Drawing.Point(16, 0)
        Me.BorderTopLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BorderTopLabel.Name = "BorderTopLabel"
        Me.BorderTopLabel.Size = New System.Drawing.Size(144, 16)
        Me.BorderTopLabel.TabIndex = 5
        Me.BorderTopLabel.Text = "上枠"
        Me.BorderTopLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BorderBottomLabel
        '
        Me.BorderBottomLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorderBottomLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BorderBottomLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BorderBottomLabel.Location = New System.Drawing.Point(16, 136)
        Me.BorderBottomLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BorderBottomLabel.Name = "BorderBottomLabel"
        Me.BorderBottomLabel.Size = New System.Drawing.Size(144, 15)
        Me.BorderBottomLabel.TabIndex = 6
        Me.BorderBottomLabel.Text = "下枠"
        Me.BorderBottomLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BorderLeftLabel
        '
        Me.BorderLeftLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BorderLeftLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BorderLeftLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BorderLeftLabel.Location = New System.Drawing.Point(0, 16)
        Me.BorderLeftLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BorderLeftLabel.Name = "BorderLeftLabel"
        Me.BorderLeftLabel.Size = New System.Drawing.Size(16, 120)
        Me.BorderLeftLabel.TabIndex = 7
        Me.BorderLeftLabel.Text = "左枠"
        Me.BorderLeftLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BorderRightLabel
        '
        Me.BorderRightLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BorderRightLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BorderRightLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BorderRightLabel.Location = New System.Drawing.Point(160, 16)
        Me.BorderRightLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.BorderRightLabel.Name = "BorderRightLabel"
        Me.BorderRightLabel.Size = New System.Drawing.Size(16, 120)
        Me.BorderRightLabel.TabIndex = 8
        Me.BorderRightLabel.Text = "右枠"
        Me.BorderRightLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GhostBorderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(177, 152)
        Me.Controls.Add(Me.BorderRightLabel)
        Me.Controls.Add(Me.BorderLeftLabel)
        Me.Controls.Add(Me.BorderBottomLabel)
        Me.Controls.Add(Me.BorderTopLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TitlePanel)
        Me.Name = "GhostBorderForm"
        Me.ShowInTaskbar = False
        Me.Text = "GhostBorderForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TitlePanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BorderTopLabel As System.Windows.Forms.Label
    Friend WithEvents BorderBottomLabel As System.Windows.Forms.Label
    Friend WithEvents BorderLeftLabel As System.Windows.Forms.Label
    Friend WithEvents BorderRightLabel As System.Windows.Forms.Label
End Class
