<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlBarForm
    Inherits L3_BorderessForm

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlBarForm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.TarotTimerLabel = New System.Windows.Forms.ToolStripLabel
        Me.ArashiTimerLabel = New System.Windows.Forms.ToolStripLabel
        Me.CompactShowSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.DolToActiveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.WindowSelectorButton = New System.Windows.Forms.ToolStripButton
        Me.ToFrontButton = New System.Windows.Forms.ToolStripButton
        Me.MoveToScreenButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.OpenConfigToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.DeterAlertToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DeterPopupToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DeterActiveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DeterSound1ToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DeterSound2ToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DeterScreenSaverToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.MenuBarContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuBarTopMostToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuBarCompactToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuBarMinimizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuBarLocationAdjustToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuBarCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GenericTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.MenuBarContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TarotTimerLabel, Me.ArashiTimerLabel, Me.CompactShowSeparator, Me.DolToActiveToolStripButton, Me.ToolStripSeparator3, Me.WindowSelectorButton, Me.ToFrontButton, Me.MoveToScreenButton, Me.ToolStripSeparator4, Me.OpenConfigToolStripButton, Me.ToolStripSeparator1, Me.DeterAlertToolStripButton, Me.DeterPopupToolStripButton, Me.DeterActiveToolStripButton, Me.DeterSound1ToolStripButton, Me.DeterSound2ToolStripButton, Me.DeterScreenSaverToolStripButton})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(11, 2)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(333, 24)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TarotTimerLabel
        '
        Me.TarotTimerLabel.AutoSize = False
        Me.TarotTimerLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TarotTimerLabel.ForeColor = System.Drawing.Color.Red
        Me.TarotTimerLabel.Image = My.Resources.Resources.タロット_16
        Me.TarotTimerLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TarotTimerLabel.Name = "TarotTimerLabel"
        Me.TarotTimerLabel.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.TarotTimerLabel.Size = New System.Drawing.Size(26, 22)
        Me.TarotTimerLabel.Text = "2:59"
        Me.TarotTimerLabel.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.TarotTimerLabel.ToolTipText = "タロットタイマー"
        '
        'ArashiTimerLabel
        '
        Me.ArashiTimerLabel.AutoSize = False
        Me.ArashiTimerLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ArashiTimerLabel.ForeColor = System.Drawing.Color.Red
        Me.ArashiTimerLabel.Image = My.Resources.Resources.嵐3
        Me.ArashiTimerLabel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ArashiTimerLabel.Name = "ArashiTimerLabel"
        Me.ArashiTimerLabel.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ArashiTimerLabel.Size = New System.Drawing.Size(26, 22)
        Me.ArashiTimerLabel.Text = "120"
        Me.ArashiTimerLabel.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.ArashiTimerLabel.ToolTipText = "嵐タイマー"
        '
        'CompactShowSeparator
        '
        Me.CompactShowSeparator.Name = "CompactShowSeparator"
        Me.CompactShowSeparator.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.CompactShowSeparator.Size = New System.Drawing.Size(6, 23)
        '
        'DolToActiveToolStripButton
        '
        Me.DolToActiveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DolToActiveToolStripButton.Enabled = False
        Me.DolToActiveToolStripButton.Image = CType(resources.GetObject("DolToActiveToolStripButton.Image"), System.Drawing.Image)
        Me.DolToActiveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DolToActiveToolStripButton.Name = "DolToActiveToolStripButton"
        Me.DolToActiveToolStripButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.DolToActiveToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.DolToActiveToolStripButton.Text = "本"
        Me.DolToActiveToolStripButton.ToolTipText = "DOLをアクティブにする"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'WindowSelectorButton
        '
        Me.WindowSelectorButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.WindowSelectorButton.Image = My.Resources.Resources.win_bl_b
        Me.WindowSelectorButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WindowSelectorButton.Name = "WindowSelectorButton"
        Me.WindowSelectorButton.Size = New System.Drawing.Size(23, 20)
        Me.WindowSelectorButton.Text = "ログウィンドウを開く"
        Me.WindowSelectorButton.ToolTipText = "ログウィンドウを開く"
        '
        'ToFrontButton
        '
        Me.ToFrontButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToFrontButton.Image = My.Resources.Resources.win_fixed_pin
        Me.ToFrontButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToFrontButton.Name = "ToFrontButton"
        Me.ToFrontButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToFrontButton.Size = New System.Drawing.Size(23, 20)
        Me.ToFrontButton.Text = "ログウィンドウを最全面に表示"
        '
        'MoveToScreenButton
        '
        Me.MoveToScreenButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MoveToScreenButton.Image = My.Resources.Resources.win_fixed
        Me.MoveToScreenButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.MoveToScreenButton.Name = "MoveToScreenButton"
        Me.MoveToScreenButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.MoveToScreenButton.Size = New System.Drawing.Size(23, 20)
        Me.MoveToScreenButton.Text = "ログウィンドウを画面内に集める"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'OpenConfigToolStripButton
        '
        Me.OpenConfigToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenConfigToolStripButton.Image = My.Resources.Resources._16x16_設定_青
        Me.OpenConfigToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenConfigToolStripButton.Name = "OpenConfigToolStripButton"
        Me.OpenConfigToolStripButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.OpenConfigToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.OpenConfigToolStripButton.Text = "設"
        Me.OpenConfigToolStripButton.ToolTipText = "設定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'DeterAlertToolStripButton
        '
        Me.DeterAlertToolStripButton.AutoSize = False
        Me.DeterAlertToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeterAlertToolStripButton.ForeColor = System.Drawing.Color.Red
        Me.DeterAlertToolStripButton.Image = My.Resources.Resources.deter_Alert
        Me.DeterAlertToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeterAlertToolStripButton.Name = "DeterAlertToolStripButton"
        Me.DeterAlertToolStripButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.DeterAlertToolStripButton.Size = New System.Drawing.Size(23, 21)
        Me.DeterAlertToolStripButton.Tag = "1"
        Me.DeterAlertToolStripButton.Text = "×"
        Me.DeterAlertToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.DeterAlertToolStripButton.ToolTipText = "警告ダイアログを抑止"
        '
        'DeterPopupToolStripButton
        '
        Me.DeterPopupToolStripButton.AutoSize = False
        Me.DeterPopupToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeterPopupToolStripButton.ForeColor = System.Drawing.Color.Red
        Me.DeterPopupToolStripButton.Image = My.Resources.Resources.deter_Popup
        Me.DeterPopupToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeterPopupToolStripButton.Name = "DeterPopupToolStripButton"
        Me.DeterPopupToolStripButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.DeterPopupToolStripButton.Size = New System.Drawing.Size(23, 21)
        Me.DeterPopupToolStripButton.Tag = "0"
        Me.DeterPopupToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.DeterPopupToolStripButton.ToolTipText = "通知ポップアップを抑止"
        '
        'DeterActiveToolStripButton
        '
        Me.DeterActiveToolStripButton.AutoSize = False
        Me.DeterActiveToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeterActiveToolStripButton.ForeColor = System.Drawing.Color.Red
        Me.DeterActiveToolStripButton.Image = My.Resources.Resources.deter_OnActive
        Me.DeterActiveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeterActiveToolStripButton.Name = "DeterActiveToolStripButton"
        Me.DeterActiveToolStripButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.DeterActiveToolStripButton.Size = New System.Drawing.Size(23, 21)
        Me.DeterActiveToolStripButton.Tag = "0"
        Me.DeterActiveToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.DeterActiveToolStripButton.ToolTipText = "DOLアクティブ化を抑止"
        '
        'DeterSound1ToolStripButton
        '
        Me.DeterSound1ToolStripButton.AutoSize = False
        Me.DeterSound1ToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeterSound1ToolStripButton.ForeColor = System.Drawing.Color.Red
        Me.DeterSound1ToolStripButton.Image = My.Resources.Resources.deter_Sound1
        Me.DeterSound1ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeterSound1ToolStripButton.Name = "DeterSound1ToolStripButton"
        Me.DeterSound1ToolStripButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.DeterSound1ToolStripButton.Size = New System.Drawing.Size(23, 21)
        Me.DeterSound1ToolStripButton.Tag = "0"
        Me.DeterSound1ToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.DeterSound1ToolStripButton.ToolTipText = "サウンド１を抑止"
        '
        'DeterSound2ToolStripButton
        '
        Me.DeterSound2ToolStripButton.AutoSize = False
        Me.DeterSound2ToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeterSound2ToolStripButton.ForeColor = System.Drawing.Color.Red
        Me.DeterSound2ToolStripButton.Image = My.Resources.Resources.deter_Sound2
        Me.DeterSound2ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeterSound2ToolStripButton.Name = "DeterSound2ToolStripButton"
        Me.DeterSound2ToolStripButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.DeterSound2ToolStripButton.Size = New System.Drawing.Size(23, 21)
        Me.DeterSound2ToolStripButton.Tag = "0"
        Me.DeterSound2ToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.DeterSound2ToolStripButton.ToolTipText = "サウンド２を抑止"
        '
        'DeterScreenSaverToolStripButton
        '
        Me.DeterScreenSaverToolStripButton.AutoSize = False
        Me.DeterScreenSaverToolStripButton.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DeterScreenSaverToolStripButton.ForeColor = System.Drawing.Color.Red
        Me.DeterScreenSaverToolStripButton.Image = My.Resources.Resources.deter_ScreenSaver
        Me.DeterScreenSaverToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeterScreenSaverToolStripButton.Name = "DeterScreenSaverToolStripButton"
        Me.DeterScreenSaverToolStripButton.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.DeterScreenSaverToolStripButton.Size = New System.Drawing.Size(23, 21)
        Me.DeterScreenSaverToolStripButton.Tag = "0"
        Me.DeterScreenSaverToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.DeterScreenSaverToolStripButton.ToolTipText = "スクリーンセーバー解除を抑止"
        '
        'MenuBarContextMenuStrip
        '
        Me.MenuBarContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuBarTopMostToolStripMenuItem, Me.MenuBarCompactToolStripMenuItem, Me.MenuBarMinimizeToolStripMenuItem, Me.MenuBarLocationAdjustToolStripMenuItem, Me.ToolStripMenuItem1, Me.MenuBarCloseToolStripMenuItem})
        Me.MenuBarContextMenuStrip.Name = "MenuBarContextMenuStrip"
        Me.MenuBarContextMenuStrip.Size = New System.Drawing.Size(119, 120)
        '
        'MenuBarTopMostToolStripMenuItem
        '
        Me.MenuBarTopMostToolStripMenuItem.Checked = True
        Me.MenuBarTopMostToolStripMenuItem.CheckOnClick = True
        Me.MenuBarTopMostToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuBarTopMostToolStripMenuItem.Name = "MenuBarTopMostToolStripMenuItem"
        Me.MenuBarTopMostToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.MenuBarTopMostToolStripMenuItem.Text = "最前面"
        '
        'MenuBarCompactToolStripMenuItem
        '
        Me.MenuBarCompactToolStripMenuItem.CheckOnClick = True
        Me.MenuBarCompactToolStripMenuItem.Name = "MenuBarCompactToolStripMenuItem"
        Me.MenuBarCompactToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.MenuBarCompactToolStripMenuItem.Text = "小型化"
        '
        'MenuBarMinimizeToolStripMenuItem
        '
        Me.MenuBarMinimizeToolStripMenuItem.CheckOnClick = True
        Me.MenuBarMinimizeToolStripMenuItem.Name = "MenuBarMinimizeToolStripMenuItem"
        Me.MenuBarMinimizeToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.MenuBarMinimizeToolStripMenuItem.Text = "超小型化"
        '
        'MenuBarLocationAdjustToolStripMenuItem
        '
        Me.MenuBarLocationAdjustToolStripMenuItem.Checked = True
        Me.MenuBarLocationAdjustToolStripMenuItem.CheckOnClick = True
        Me.MenuBarLocationAdjustToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuBarLocationAdjustToolStripMenuItem.Name = "MenuBarLocationAdjustToolStripMenuItem"
        Me.MenuBarLocationAdjustToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.MenuBarLocationAdjustToolStripMenuItem.Text = "位置調整"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(115, 6)
        '
        'MenuBarCloseToolStripMenuItem
        '
        Me.MenuBarCloseToolStripMenuItem.Name = "MenuBarCloseToolStripMenuItem"
        Me.MenuBarCloseToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.MenuBarCloseToolStripMenuItem.Text = "閉じる"
        '
        'GenericTimer
        '
        '
        'ControlBarForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderShadeWidth = 1
        Me.BorderWidth = 2
        Me.ClientSize = New System.Drawing.Size(346, 28)
        Me.ContextMenuStrip = Me.MenuBarContextMenuStrip
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ControlBarForm"
        Me.Padding = New System.Windows.Forms.Padding(11, 2, 2, 2)
        Me.Sizable = False
        Me.Text = "ControlBarForm"
        Me.TitleBarDoc = L3_BorderessForm.eTitleBarDock.Left
        Me.TitleBarWidth = 8
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuBarContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents DolToActiveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenConfigToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CompactShowSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBarContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuBarCompactToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBarTopMostToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuBarLocationAdjustToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBarCloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenericTimer As System.Windows.Forms.Timer
    Friend WithEvents TarotTimerLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ArashiTimerLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToFrontButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MoveToScreenButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBarMinimizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeterScreenSaverToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeterAlertToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeterPopupToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeterActiveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeterSound1ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeterSound2ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents WindowSelectorButton As System.Windows.Forms.ToolStripButton
End Class
