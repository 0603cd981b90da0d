<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogWindowSelectForm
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
        Me.WindowListBox = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'WindowListBox
        '
        Me.WindowListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WindowListBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WindowListBox.FormatString = "\#0"
        Me.WindowListBox.FormattingEnabled = True
        Me.WindowListBox.ItemHeight = 12
        Me.WindowListBox.Items.AddRange(New Object() {"新しいウィンドウ"})
        Me.WindowListBox.Location = New System.Drawing.Point(0, 0)
        Me.WindowListBox.Name = "WindowListBox"
        Me.WindowListBox.Size = New System.Drawing.Size(110, 100)
        Me.WindowListBox.TabIndex = 0
        '
        'LogWindowSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(110, 100)
        Me.Controls.Add(Me.WindowListBox)
        Me.Name = "LogWindowSelectForm"
        Me.Text = "LogWindowSelectForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WindowListBox As System.Windows.Forms.ListBox

End Class
