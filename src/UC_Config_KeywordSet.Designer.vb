<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Config_KeywordSet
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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.UC_Config_Keyword_Filter = New JALMERIX.UC_Config_Keyword
        Me.UC_Config_Keyword_Exception = New JALMERIX.UC_Config_Keyword
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(432, 389)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.UC_Config_Keyword_Filter)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(424, 361)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "対象"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.UC_Config_Keyword_Exception)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(424, 361)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "例外"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'UC_Config_Keyword_Filter
        '
        Me.UC_Config_Keyword_Filter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_Keyword_Filter.Location = New System.Drawing.Point(0, 0)
        Me.UC_Config_Keyword_Filter.MinimumSize = New System.Drawing.Size(420, 0)
        Me.UC_Config_Keyword_Filter.Name = "UC_Config_Keyword_Filter"
        Me.UC_Config_Keyword_Filter.Size = New System.Drawing.Size(424, 361)
        Me.UC_Config_Keyword_Filter.TabIndex = 0
        '
        'UC_Config_Keyword_Exception
        '
        Me.UC_Config_Keyword_Exception.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Config_Keyword_Exception.Location = New System.Drawing.Point(0, 0)
        Me.UC_Config_Keyword_Exception.MinimumSize = New System.Drawing.Size(420, 0)
        Me.UC_Config_Keyword_Exception.Name = "UC_Config_Keyword_Exception"
        Me.UC_Config_Keyword_Exception.Size = New System.Drawing.Size(424, 361)
        Me.UC_Config_Keyword_Exception.TabIndex = 1
        '
        'UC_Config_KeywordSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "UC_Config_KeywordSet"
        Me.Size = New System.Drawing.Size(432, 389)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents UC_Config_Keyword_Exception As JALMERIX.UC_Config_Keyword
    Friend WithEvents UC_Config_Keyword_Filter As JALMERIX.UC_Config_Keyword

End Class
