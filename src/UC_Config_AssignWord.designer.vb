<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Config_AssignWord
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.AppendButton = New System.Windows.Forms.Button()
        Me.EditGroupBox = New System.Windows.Forms.GroupBox()
        Me.ReplaceWordTextbox = New System.Windows.Forms.TextBox()
        Me.PatternTextbox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RegistButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SummaryListView = New JALMERIX.CC_ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.EditGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(4, 31)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SummaryListView)
        Me.SplitContainer1.Panel1.Controls.Add(Me.RemoveButton)
        Me.SplitContainer1.Panel1.Controls.Add(Me.AppendButton)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.EditGroupBox)
        Me.SplitContainer1.Size = New System.Drawing.Size(528, 225)
        Me.SplitContainer1.SplitterDistance = 323
        Me.SplitContainer1.TabIndex = 3
        '
        'RemoveButton
        '
        Me.RemoveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RemoveButton.Location = New System.Drawing.Point(69, 200)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.Size = New System.Drawing.Size(60, 20)
        Me.RemoveButton.TabIndex = 8
        Me.RemoveButton.Text = "削除"
        Me.RemoveButton.UseVisualStyleBackColor = True
        '
        'AppendButton
        '
        Me.AppendButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AppendButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.AppendButton.Location = New System.Drawing.Point(3, 200)
        Me.AppendButton.Name = "AppendButton"
        Me.AppendButton.Size = New System.Drawing.Size(60, 20)
        Me.AppendButton.TabIndex = 6
        Me.AppendButton.Text = "追加"
        Me.AppendButton.UseVisualStyleBackColor = True
        '
        'EditGroupBox
        '
        Me.EditGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditGroupBox.Controls.Add(Me.ReplaceWordTextbox)
        Me.EditGroupBox.Controls.Add(Me.PatternTextbox)
        Me.EditGroupBox.Controls.Add(Me.Label2)
        Me.EditGroupBox.Controls.Add(Me.Label1)
        Me.EditGroupBox.Controls.Add(Me.RegistButton)
        Me.EditGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.EditGroupBox.Name = "EditGroupBox"
        Me.EditGroupBox.Size = New System.Drawing.Size(195, 217)
        Me.EditGroupBox.TabIndex = 6
        Me.EditGroupBox.TabStop = False
        Me.EditGroupBox.Text = "変更"
        '
        'ReplaceWordTextbox
        '
        Me.ReplaceWordTextbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReplaceWordTextbox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ReplaceWordTextbox.Location = New System.Drawing.Point(6, 31)
        Me.ReplaceWordTextbox.Name = "ReplaceWordTextbox"
        Me.ReplaceWordTextbox.Size = New System.Drawing.Size(183, 19)
        Me.ReplaceWordTextbox.TabIndex = 0
        '
        'PatternTextbox
        '
        Me.PatternTextbox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PatternTextbox.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PatternTextbox.Location = New System.Drawing.Point(6, 73)
        Me.PatternTextbox.Multiline = True
        Me.PatternTextbox.Name = "PatternTextbox"
        Me.PatternTextbox.Size = New System.Drawing.Size(183, 112)
        Me.PatternTextbox.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "変数名"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "割り当て値（改行区切り）"
        '
        'RegistButton
        '
        Me.RegistButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RegistButton.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RegistButton.Location = New System.Drawing.Point(6, 191)
        Me.RegistButton.Name = "RegistButton"
        Me.RegistButton.Size = New System.Drawing.Size(75, 20)
        Me.RegistButton.TabIndex = 5
        Me.RegistButton.Text = "登録"
        Me.RegistButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(338, 24)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "フィルタ登録および呼び出し登録のキーワードに設定値を割り当てます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "発信者（送信先" & _
            "）とメッセージ欄に使用できます。"
        '
        'SummaryListView
        '
        Me.SummaryListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SummaryListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.SummaryListView.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SummaryListView.FullRowSelect = True
        Me.SummaryListView.HideSelection = False
        Me.SummaryListView.Location = New System.Drawing.Point(3, 3)
        Me.SummaryListView.Name = "SummaryListView"
        Me.SummaryListView.Size = New System.Drawing.Size(317, 191)
        Me.SummaryListView.TabIndex = 9
        Me.SummaryListView.UseCompatibleStateImageBehavior = False
        Me.SummaryListView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "変数名"
        Me.ColumnHeader1.Width = 85
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "パターン"
        Me.ColumnHeader2.Width = 300
        '
        'UC_Config_AssignWord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "UC_Config_AssignWord"
        Me.Size = New System.Drawing.Size(535, 259)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.EditGroupBox.ResumeLayout(False)
        Me.EditGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ReplaceWordTextbox As System.Windows.Forms.TextBox
    Friend WithEvents PatternTextbox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RegistButton As System.Windows.Forms.Button
    Friend WithEvents AppendButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents SummaryListView As JALMERIX.CC_ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents EditGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
