<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingDialog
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
        Me.components = New System.ComponentModel.Container
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Apply_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ConfigTabControl = New System.Windows.Forms.TabControl
        Me.FilterTabPage = New System.Windows.Forms.TabPage
        Me.FilterConfigFilterContol = New JALMERIX.ConfigFilterContol
        Me.CallTabPage = New System.Windows.Forms.TabPage
        Me.FilterOption_CalledExceptCheckBox = New System.Windows.Forms.CheckBox
        Me.CallConfigFilterContol = New JALMERIX.ConfigFilterContol
        Me.GhostTabPage = New System.Windows.Forms.TabPage
        Me.ConfigGhostControl1 = New JALMERIX.ConfigGhostControl
        Me.DisplayTabPage = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.NumericUpDown_BGColorG = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown_BGColorB = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown_BGColorR = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.TrackBar_BGColorB = New System.Windows.Forms.TrackBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.TrackBar_BGColorG = New System.Windows.Forms.TrackBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.TrackBar_BGColorR = New System.Windows.Forms.TrackBar
        Me.RichTextBox_BGColor = New System.Windows.Forms.RichTextBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ConfigCallActionControl1 = New JALMERIX.ConfigCallActionControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ConfigVersionControl1 = New JALMERIX.ConfigVersionControl
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ConfigTabControl.SuspendLayout()
        Me.FilterTabPage.SuspendLayout()
        Me.CallTabPage.SuspendLayout()
        Me.GhostTabPage.SuspendLayout()
        Me.DisplayTabPage.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown_BGColorG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_BGColorB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown_BGColorR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_BGColorB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_BGColorG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_BGColorR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.Apply_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(384, 422)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(216, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Apply_Button
        '
        Me.Apply_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Apply_Button.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Apply_Button.Location = New System.Drawing.Point(75, 3)
        Me.Apply_Button.Name = "Apply_Button"
        Me.Apply_Button.Size = New System.Drawing.Size(65, 21)
        Me.Apply_Button.TabIndex = 102
        Me.Apply_Button.Text = "適用"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(65, 21)
        Me.OK_Button.TabIndex = 101
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(147, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(66, 21)
        Me.Cancel_Button.TabIndex = 103
        Me.Cancel_Button.Text = "キャンセル"
        '
        'ConfigTabControl
        '
        Me.ConfigTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfigTabControl.Controls.Add(Me.FilterTabPage)
        Me.ConfigTabControl.Controls.Add(Me.CallTabPage)
        Me.ConfigTabControl.Controls.Add(Me.GhostTabPage)
        Me.ConfigTabControl.Controls.Add(Me.DisplayTabPage)
        Me.ConfigTabControl.Controls.Add(Me.TabPage1)
        Me.ConfigTabControl.Controls.Add(Me.TabPage2)
        Me.ConfigTabControl.Location = New System.Drawing.Point(4, 4)
        Me.ConfigTabControl.Name = "ConfigTabControl"
        Me.ConfigTabControl.SelectedIndex = 0
        Me.ConfigTabControl.Size = New System.Drawing.Size(596, 415)
        Me.ConfigTabControl.TabIndex = 0
        '
        'FilterTabPage
        '
        Me.FilterTabPage.Controls.Add(Me.FilterConfigFilterContol)
        Me.FilterTabPage.Location = New System.Drawing.Point(4, 21)
        Me.FilterTabPage.Name = "FilterTabPage"
        Me.FilterTabPage.Size = New System.Drawing.Size(588, 390)
        Me.FilterTabPage.TabIndex = 1
        Me.FilterTabPage.Text = "フィルタ"
        Me.FilterTabPage.UseVisualStyleBackColor = True
        '
        'FilterConfigFilterContol
        '
        Me.FilterConfigFilterContol.DisplayMode = JALMERIX.ConfigFilterContol.eDisplayMode.LogFilter
        Me.FilterConfigFilterContol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterConfigFilterContol.FilterExceptTabName = "例外"
        Me.FilterConfigFilterContol.FilterTargetTabName = "禁止"
        Me.FilterConfigFilterContol.Location = New System.Drawing.Point(0, 0)
        Me.FilterConfigFilterContol.Name = "FilterConfigFilterContol"
        Me.FilterConfigFilterContol.Size = New System.Drawing.Size(588, 390)
        Me.FilterConfigFilterContol.TabIndex = 0
        '
        'CallTabPage
        '
        Me.CallTabPage.Controls.Add(Me.FilterOption_CalledExceptCheckBox)
        Me.CallTabPage.Controls.Add(Me.CallConfigFilterContol)
        Me.CallTabPage.Location = New System.Drawing.Point(4, 21)
        Me.CallTabPage.Name = "CallTabPage"
        Me.CallTabPage.Size = New System.Drawing.Size(588, 390)
        Me.CallTabPage.TabIndex = 2
        Me.CallTabPage.Text = "呼び出し"
        Me.CallTabPage.UseVisualStyleBackColor = True
        '
        'FilterOption_CalledExceptCheckBox
        '
        Me.FilterOption_CalledExceptCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FilterOption_CalledExceptCheckBox.AutoSize = True
        Me.FilterOption_CalledExceptCheckBox.Location = New System.Drawing.Point(229, 369)
        Me.FilterOption_CalledExceptCheckBox.Name = "FilterOption_CalledExceptCheckBox"
        Me.FilterOption_CalledExceptCheckBox.Size = New System.Drawing.Size(209, 16)
        Me.FilterOption_CalledExceptCheckBox.TabIndex = 3
        Me.FilterOption_CalledExceptCheckBox.Text = "呼び出しメッセージはフィルタリングしない"
        Me.FilterOption_CalledExceptCheckBox.UseVisualStyleBackColor = True
        '
        'CallConfigFilterContol
        '
        Me.CallConfigFilterContol.DisplayMode = JALMERIX.ConfigFilterContol.eDisplayMode.LogCall
        Me.CallConfigFilterContol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CallConfigFilterContol.FilterExceptTabName = "例外"
        Me.CallConfigFilterContol.FilterTargetTabName = "キーワード"
        Me.CallConfigFilterContol.Location = New System.Drawing.Point(0, 0)
        Me.CallConfigFilterContol.Name = "CallConfigFilterContol"
        Me.CallConfigFilterContol.Size = New System.Drawing.Size(588, 390)
        Me.CallConfigFilterContol.TabIndex = 1
        '
        'GhostTabPage
        '
        Me.GhostTabPage.Controls.Add(Me.ConfigGhostControl1)
        Me.GhostTabPage.Location = New System.Drawing.Point(4, 21)
        Me.GhostTabPage.Name = "GhostTabPage"
        Me.GhostTabPage.Size = New System.Drawing.Size(588, 390)
        Me.GhostTabPage.TabIndex = 3
        Me.GhostTabPage.Text = "ゴースト"
        Me.GhostTabPage.UseVisualStyleBackColor = True
        '
        'ConfigGhostControl1
        '
        Me.ConfigGhostControl1.CancelBottom = False
        Me.ConfigGhostControl1.CancelLeft = False
        Me.ConfigGhostControl1.CancelRight = False
        Me.ConfigGhostControl1.CancelTop = False
        Me.ConfigGhostControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConfigGhostControl1.Location = New System.Drawing.Point(0, 0)
        Me.ConfigGhostControl1.Name = "ConfigGhostControl1"
        Me.ConfigGhostControl1.Size = New System.Drawing.Size(588, 390)
        Me.ConfigGhostControl1.TabIndex = 0
        '
        'DisplayTabPage
        '
        Me.DisplayTabPage.Controls.Add(Me.GroupBox1)
        Me.DisplayTabPage.Location = New System.Drawing.Point(4, 21)
        Me.DisplayTabPage.Name = "DisplayTabPage"
        Me.DisplayTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.DisplayTabPage.Size = New System.Drawing.Size(588, 390)
        Me.DisplayTabPage.TabIndex = 4
        Me.DisplayTabPage.Text = "表示"
        Me.DisplayTabPage.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown_BGColorG)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown_BGColorB)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown_BGColorR)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TrackBar_BGColorB)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TrackBar_BGColorG)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TrackBar_BGColorR)
        Me.GroupBox1.Controls.Add(Me.RichTextBox_BGColor)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 378)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "背景色"
        '
        'NumericUpDown_BGColorG
        '
        Me.NumericUpDown_BGColorG.Increment = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown_BGColorG.Location = New System.Drawing.Point(26, 41)
        Me.NumericUpDown_BGColorG.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown_BGColorG.Name = "NumericUpDown_BGColorG"
        Me.NumericUpDown_BGColorG.Size = New System.Drawing.Size(58, 19)
        Me.NumericUpDown_BGColorG.TabIndex = 12
        '
        'NumericUpDown_BGColorB
        '
        Me.NumericUpDown_BGColorB.Increment = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown_BGColorB.Location = New System.Drawing.Point(26, 66)
        Me.NumericUpDown_BGColorB.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown_BGColorB.Name = "NumericUpDown_BGColorB"
        Me.NumericUpDown_BGColorB.Size = New System.Drawing.Size(58, 19)
        Me.NumericUpDown_BGColorB.TabIndex = 11
        '
        'NumericUpDown_BGColorR
        '
        Me.NumericUpDown_BGColorR.Increment = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown_BGColorR.Location = New System.Drawing.Point(26, 16)
        Me.NumericUpDown_BGColorR.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumericUpDown_BGColorR.Name = "NumericUpDown_BGColorR"
        Me.NumericUpDown_BGColorR.Size = New System.Drawing.Size(58, 19)
        Me.NumericUpDown_BGColorR.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(6, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "B"
        '
        'TrackBar_BGColorB
        '
        Me.TrackBar_BGColorB.AutoSize = False
        Me.TrackBar_BGColorB.LargeChange = 8
        Me.TrackBar_BGColorB.Location = New System.Drawing.Point(90, 68)
        Me.TrackBar_BGColorB.Maximum = 255
        Me.TrackBar_BGColorB.Name = "TrackBar_BGColorB"
        Me.TrackBar_BGColorB.Size = New System.Drawing.Size(249, 20)
        Me.TrackBar_BGColorB.TabIndex = 7
        Me.TrackBar_BGColorB.TickFrequency = 16
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(6, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "G"
        '
        'TrackBar_BGColorG
        '
        Me.TrackBar_BGColorG.AutoSize = False
        Me.TrackBar_BGColorG.LargeChange = 8
        Me.TrackBar_BGColorG.Location = New System.Drawing.Point(90, 42)
        Me.TrackBar_BGColorG.Maximum = 255
        Me.TrackBar_BGColorG.Name = "TrackBar_BGColorG"
        Me.TrackBar_BGColorG.Size = New System.Drawing.Size(249, 20)
        Me.TrackBar_BGColorG.TabIndex = 4
        Me.TrackBar_BGColorG.TickFrequency = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "R"
        '
        'TrackBar_BGColorR
        '
        Me.TrackBar_BGColorR.AutoSize = False
        Me.TrackBar_BGColorR.LargeChange = 8
        Me.TrackBar_BGColorR.Location = New System.Drawing.Point(90, 16)
        Me.TrackBar_BGColorR.Maximum = 255
        Me.TrackBar_BGColorR.Name = "TrackBar_BGColorR"
        Me.TrackBar_BGColorR.Size = New System.Drawing.Size(249, 20)
        Me.TrackBar_BGColorR.TabIndex = 1
        Me.TrackBar_BGColorR.TickFrequency = 16
        '
        'RichTextBox_BGColor
        '
        Me.RichTextBox_BGColor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox_BGColor.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox_BGColor.Location = New System.Drawing.Point(6, 104)
        Me.RichTextBox_BGColor.Name = "RichTextBox_BGColor"
        Me.RichTextBox_BGColor.Size = New System.Drawing.Size(564, 264)
        Me.RichTextBox_BGColor.TabIndex = 0
        Me.RichTextBox_BGColor.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ConfigCallActionControl1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(588, 390)
        Me.TabPage1.TabIndex = 5
        Me.TabPage1.Text = "呼出動作"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ConfigCallActionControl1
        '
        Me.ConfigCallActionControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfigCallActionControl1.Location = New System.Drawing.Point(6, 6)
        Me.ConfigCallActionControl1.Name = "ConfigCallActionControl1"
        Me.ConfigCallActionControl1.Size = New System.Drawing.Size(579, 378)
        Me.ConfigCallActionControl1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ConfigVersionControl1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(588, 390)
        Me.TabPage2.TabIndex = 6
        Me.TabPage2.Text = "バージョン"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ConfigVersionControl1
        '
        Me.ConfigVersionControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConfigVersionControl1.Location = New System.Drawing.Point(6, 6)
        Me.ConfigVersionControl1.Name = "ConfigVersionControl1"
        Me.ConfigVersionControl1.Size = New System.Drawing.Size(579, 243)
        Me.ConfigVersionControl1.TabIndex = 0
        '
        'SettingDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 452)
        Me.Controls.Add(Me.ConfigTabControl)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ConfigTabControl.ResumeLayout(False)
        Me.FilterTabPage.ResumeLayout(False)
        Me.CallTabPage.ResumeLayout(False)
        Me.CallTabPage.PerformLayout()
        Me.GhostTabPage.ResumeLayout(False)
        Me.DisplayTabPage.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDown_BGColorG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_BGColorB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown_BGColorR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_BGColorB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_BGColorG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_BGColorR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ConfigTabControl As System.Windows.Forms.TabControl
    Friend WithEvents FilterTabPage As System.Windows.Forms.TabPage
    Friend WithEvents Apply_Button As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents FilterConfigFilterContol As JALMERIX.ConfigFilterContol
    Friend WithEvents CallTabPage As System.Windows.Forms.TabPage
    Friend WithEvents CallConfigFilterContol As JALMERIX.ConfigFilterContol
    Friend WithEvents GhostTabPage As System.Windows.Forms.TabPage
    Friend WithEvents ConfigGhostControl1 As JALMERIX.ConfigGhostControl
    Friend WithEvents DisplayTabPage As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TrackBar_BGColorR As System.Windows.Forms.TrackBar
    Friend WithEvents RichTextBox_BGColor As System.Windows.Forms.RichTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TrackBar_BGColorB As System.Windows.Forms.TrackBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TrackBar_BGColorG As System.Windows.Forms.TrackBar
    Friend WithEvents NumericUpDown_BGColorG As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_BGColorB As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown_BGColorR As System.Windows.Forms.NumericUpDown
    Friend WithEvents FilterOption_CalledExceptCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ConfigCallActionControl1 As JALMERIX.ConfigCallActionControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ConfigVersionControl1 As JALMERIX.ConfigVersionControl

End Class
