<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Config_Filter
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
        Me.UC_Config_KeywordSet1 = New JALMERIX.UC_Config_KeywordSet
        Me.SuspendLayout()
        '
        'UC_Config_KeywordSet1
        '
        Me.UC_Config_KeywordSet1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_KeywordSet1.Location = New System.Drawing.Point(3, 3)
        Me.UC_Config_KeywordSet1.Name = "UC_Config_KeywordSet1"
        Me.UC_Config_KeywordSet1.Size = New System.Drawing.Size(548, 386)
        Me.UC_Config_KeywordSet1.TabIndex = 0
        '
        'UC_Config_Filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UC_Config_KeywordSet1)
        Me.Name = "UC_Config_Filter"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(554, 392)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UC_Config_KeywordSet1 As JALMERIX.UC_Config_KeywordSet

End Class
