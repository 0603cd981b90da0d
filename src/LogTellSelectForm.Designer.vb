<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogTellSelectForm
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
        Me.TellTargetListBox = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'TellTargetListBox
        '
        Me.TellTargetListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TellTargetListBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TellTargetListBox.FormattingEnabled = True
        Me.TellTargetListBox.ItemHeight = 12
        Me.TellTargetListBox.Location = New System.Drawing.Point(0, 0)
        Me.TellTargetListBox.Name = "TellTargetListBox"
        Me.TellTargetListBox.Size = New System.Drawing.Size(140, 160)
        Me.TellTargetListBox.TabIndex = 0
        '
        'LogTellSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(140, 160)
        Me.Controls.Add(Me.TellTargetListBox)
        Me.Name = "LogTellSelectForm"
        Me.Text = "LogTellSelectForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TellTargetListBox As System.Windows.Forms.ListBox

End Class
