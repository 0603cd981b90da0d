<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BattleHelperForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BattleHelperForm))
        Me.PersonStatusPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.SuspendLayout()
        '
        'PersonStatusPanel
        '
        Me.PersonStatusPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PersonStatusPanel.Location = New System.Drawing.Point(0, 0)
        Me.PersonStatusPanel.Name = "PersonStatusPanel"
        Me.PersonStatusPanel.Size = New System.Drawing.Size(373, 373)
        Me.PersonStatusPanel.TabIndex = 2
        '
        'BattleHelperForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(373, 373)
        Me.Controls.Add(Me.PersonStatusPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BattleHelperForm"
        Me.Text = "大海戦ヘルパー"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PersonStatusPanel As System.Windows.Forms.FlowLayoutPanel
End Class
