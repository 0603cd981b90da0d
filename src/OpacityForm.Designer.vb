Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpacityForm
    Inherits JALMERIX.L3_TimerCloseForm

    'Form 上書きでコンポーネントの一覧をクリーンアップするために dispose を使用します。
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
    'Windows フォーム デザイナーを使って変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ParLabel = New System.Windows.Forms.Label()
        Me.TrackBar1 = New JALMERIX.CC_TrackBar()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ParLabel
        '
        Me.ParLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ParLabel.Location = New System.Drawing.Point(0, 0)
        Me.ParLabel.Name = "ParLabel"
        Me.ParLabel.Size = New System.Drawing.Size(40, 14)
        Me.ParLabel.TabIndex = 2
        Me.ParLabel.Text = "xxx %"
        Me.ParLabel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TrackBar1
        '
        Me.TrackBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackBar1.LargeChange = 10
        Me.TrackBar1.Location = New System.Drawing.Point(0, 14)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Minimum = 40
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar1.Size = New System.Drawing.Size(40, 106)
        Me.TrackBar1.SmallChange = 5
        Me.TrackBar1.TabIndex = 3
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.TrackBar1.Value = 40
        '
        'OpacityForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(40, 120)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.ParLabel)
        Me.Name = "OpacityForm"
        Me.ShowInTaskbar = False
        Me.Text = "OpacityForm"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents ParLabel As System.Windows.Forms.Label
    Protected WithEvents TrackBar1 As JALMERIX.CC_TrackBar
End Class
