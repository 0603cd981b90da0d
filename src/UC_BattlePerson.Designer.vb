<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_BattlePerson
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
        Me.components = New System.ComponentModel.Container
        Me.Tamabou1Label = New System.Windows.Forms.Label
        Me.Tamabou2Label = New System.Windows.Forms.Label
        Me.KaihiLabel = New System.Windows.Forms.Label
        Me.ChokugekiLabel = New System.Windows.Forms.Label
        Me.PersonGroupBox = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Tamabou1CountTurnLabel = New System.Windows.Forms.Label
        Me.ChokugekiCountTurnLabel = New System.Windows.Forms.Label
        Me.Tamabou2CountTurnLabel = New System.Windows.Forms.Label
        Me.KaihiCountTurnLabel = New System.Windows.Forms.Label
        Me.Tamabou1CountSecLabel = New System.Windows.Forms.Label
        Me.ChokugekiCountSecLabel = New System.Windows.Forms.Label
        Me.Tamabou2CountSecLabel = New System.Windows.Forms.Label
        Me.KaihiCountSecLabel = New System.Windows.Forms.Label
        Me.ChokugekiBar = New System.Windows.Forms.ProgressBar
        Me.KaihiBar = New System.Windows.Forms.ProgressBar
        Me.Tamabou2Bar = New System.Windows.Forms.ProgressBar
        Me.Tamabou1Bar = New System.Windows.Forms.ProgressBar
        Me.YoDahoLabel = New System.Windows.Forms.Label
        Me.HiDahoLabel = New System.Windows.Forms.Label
        Me.YoGekichinCountLabel = New System.Windows.Forms.Label
        Me.HiGekichinCountLabel = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PersonGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tamabou1Label
        '
        Me.Tamabou1Label.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tamabou1Label.ForeColor = System.Drawing.Color.DarkGray
        Me.Tamabou1Label.Location = New System.Drawing.Point(48, 16)
        Me.Tamabou1Label.Name = "Tamabou1Label"
        Me.Tamabou1Label.Size = New System.Drawing.Size(14, 14)
        Me.Tamabou1Label.TabIndex = 1
        Me.Tamabou1Label.Text = "弾"
        Me.ToolTip1.SetToolTip(Me.Tamabou1Label, "弾防御１")
        '
        'Tamabou2Label
        '
        Me.Tamabou2Label.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tamabou2Label.ForeColor = System.Drawing.Color.DarkGray
        Me.Tamabou2Label.Location = New System.Drawing.Point(48, 30)
        Me.Tamabou2Label.Name = "Tamabou2Label"
        Me.Tamabou2Label.Size = New System.Drawing.Size(14, 14)
        Me.Tamabou2Label.TabIndex = 2
        Me.Tamabou2Label.Text = "弾"
        Me.ToolTip1.SetToolTip(Me.Tamabou2Label, "弾防御２")
        '
        'KaihiLabel
        '
        Me.KaihiLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KaihiLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.KaihiLabel.Location = New System.Drawing.Point(48, 44)
        Me.KaihiLabel.Name = "KaihiLabel"
        Me.KaihiLabel.Size = New System.Drawing.Size(14, 14)
        Me.KaihiLabel.TabIndex = 3
        Me.KaihiLabel.Text = "回"
        Me.ToolTip1.SetToolTip(Me.KaihiLabel, "回避")
        '
        'ChokugekiLabel
        '
        Me.ChokugekiLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChokugekiLabel.ForeColor = System.Drawing.Color.DarkGray
        Me.ChokugekiLabel.Location = New System.Drawing.Point(48, 58)
        Me.ChokugekiLabel.Name = "ChokugekiLabel"
        Me.ChokugekiLabel.Size = New System.Drawing.Size(14, 14)
        Me.ChokugekiLabel.TabIndex = 4
        Me.ChokugekiLabel.Text = "直"
        Me.ToolTip1.SetToolTip(Me.ChokugekiLabel, "直撃阻止")
        '
        'PersonGroupBox
        '
        Me.PersonGroupBox.BackColor = System.Drawing.Color.Gainsboro
        Me.PersonGroupBox.Controls.Add(Me.Label26)
        Me.PersonGroupBox.Controls.Add(Me.Label25)
        Me.PersonGroupBox.Controls.Add(Me.Label24)
        Me.PersonGroupBox.Controls.Add(Me.Label23)
        Me.PersonGroupBox.Controls.Add(Me.Label22)
        Me.PersonGroupBox.Controls.Add(Me.Label21)
        Me.PersonGroupBox.Controls.Add(Me.Tamabou1CountTurnLabel)
        Me.PersonGroupBox.Controls.Add(Me.ChokugekiCountTurnLabel)
        Me.PersonGroupBox.Controls.Add(Me.Tamabou2CountTurnLabel)
        Me.PersonGroupBox.Controls.Add(Me.KaihiCountTurnLabel)
        Me.PersonGroupBox.Controls.Add(Me.Tamabou1CountSecLabel)
        Me.PersonGroupBox.Controls.Add(Me.ChokugekiCountSecLabel)
        Me.PersonGroupBox.Controls.Add(Me.Tamabou2CountSecLabel)
        Me.PersonGroupBox.Controls.Add(Me.KaihiCountSecLabel)
        Me.PersonGroupBox.Controls.Add(Me.ChokugekiBar)
        Me.PersonGroupBox.Controls.Add(Me.KaihiBar)
        Me.PersonGroupBox.Controls.Add(Me.Tamabou2Bar)
        Me.PersonGroupBox.Controls.Add(Me.Tamabou1Bar)
        Me.PersonGroupBox.Controls.Add(Me.YoDahoLabel)
        Me.PersonGroupBox.Controls.Add(Me.HiDahoLabel)
        Me.PersonGroupBox.Controls.Add(Me.YoGekichinCountLabel)
        Me.PersonGroupBox.Controls.Add(Me.HiGekichinCountLabel)
        Me.PersonGroupBox.Controls.Add(Me.Label6)
        Me.PersonGroupBox.Controls.Add(Me.Label8)
        Me.PersonGroupBox.Controls.Add(Me.Label1)
        Me.PersonGroupBox.Controls.Add(Me.Label7)
        Me.PersonGroupBox.Controls.Add(Me.Tamabou1Label)
        Me.PersonGroupBox.Controls.Add(Me.ChokugekiLabel)
        Me.PersonGroupBox.Controls.Add(Me.Tamabou2Label)
        Me.PersonGroupBox.Controls.Add(Me.KaihiLabel)
        Me.PersonGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PersonGroupBox.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PersonGroupBox.ForeColor = System.Drawing.Color.Black
        Me.PersonGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.PersonGroupBox.Name = "PersonGroupBox"
        Me.PersonGroupBox.Size = New System.Drawing.Size(169, 95)
        Me.PersonGroupBox.TabIndex = 5
        Me.PersonGroupBox.TabStop = False
        Me.PersonGroupBox.Text = "キャラ名"
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DarkGray
        Me.Label26.Location = New System.Drawing.Point(79, 73)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(18, 16)
        Me.Label26.TabIndex = 30
        Me.Label26.Text = "重"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "重量砲撃")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.DarkGray
        Me.Label25.Location = New System.Drawing.Point(61, 73)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(18, 16)
        Me.Label25.TabIndex = 29
        Me.Label25.Text = "炎"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "装甲劣化弾")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.DarkGray
        Me.Label24.Location = New System.Drawing.Point(43, 73)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(18, 16)
        Me.Label24.TabIndex = 28
        Me.Label24.Text = "煙"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label24, "煙")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.DarkGray
        Me.Label23.Location = New System.Drawing.Point(25, 73)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(18, 16)
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "除"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "機雷除去")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.DarkGray
        Me.Label22.Location = New System.Drawing.Point(7, 73)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(18, 16)
        Me.Label22.TabIndex = 26
        Me.Label22.Text = "接"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "接舷")
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.DarkGray
        Me.Label21.Location = New System.Drawing.Point(97, 73)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(18, 16)
        Me.Label21.TabIndex = 25
        Me.Label21.Text = "ポ"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label21, "排水ポンプ")
        '
        'Tamabou1CountTurnLabel
        '
        Me.Tamabou1CountTurnLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tamabou1CountTurnLabel.Location = New System.Drawing.Point(138, 16)
        Me.Tamabou1CountTurnLabel.Name = "Tamabou1CountTurnLabel"
        Me.Tamabou1CountTurnLabel.Size = New System.Drawing.Size(26, 14)
        Me.Tamabou1CountTurnLabel.TabIndex = 21
        Me.Tamabou1CountTurnLabel.Text = "@12"
        Me.Tamabou1CountTurnLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Tamabou1CountTurnLabel, "弾防御１")
        '
        'ChokugekiCountTurnLabel
        '
        Me.ChokugekiCountTurnLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChokugekiCountTurnLabel.Location = New System.Drawing.Point(138, 58)
        Me.ChokugekiCountTurnLabel.Name = "ChokugekiCountTurnLabel"
        Me.ChokugekiCountTurnLabel.Size = New System.Drawing.Size(26, 14)
        Me.ChokugekiCountTurnLabel.TabIndex = 24
        Me.ChokugekiCountTurnLabel.Text = "@12"
        Me.ChokugekiCountTurnLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.ChokugekiCountTurnLabel, "直撃阻止")
        '
        'Tamabou2CountTurnLabel
        '
        Me.Tamabou2CountTurnLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tamabou2CountTurnLabel.Location = New System.Drawing.Point(138, 30)
        Me.Tamabou2CountTurnLabel.Name = "Tamabou2CountTurnLabel"
        Me.Tamabou2CountTurnLabel.Size = New System.Drawing.Size(26, 14)
        Me.Tamabou2CountTurnLabel.TabIndex = 22
        Me.Tamabou2CountTurnLabel.Text = "@12"
        Me.Tamabou2CountTurnLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Tamabou2CountTurnLabel, "弾防御２")
        '
        'KaihiCountTurnLabel
        '
        Me.KaihiCountTurnLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KaihiCountTurnLabel.Location = New System.Drawing.Point(138, 44)
        Me.KaihiCountTurnLabel.Name = "KaihiCountTurnLabel"
        Me.KaihiCountTurnLabel.Size = New System.Drawing.Size(26, 14)
        Me.KaihiCountTurnLabel.TabIndex = 23
        Me.KaihiCountTurnLabel.Text = "@12"
        Me.KaihiCountTurnLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.KaihiCountTurnLabel, "回避")
        '
        'Tamabou1CountSecLabel
        '
        Me.Tamabou1CountSecLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tamabou1CountSecLabel.Location = New System.Drawing.Point(115, 16)
        Me.Tamabou1CountSecLabel.Name = "Tamabou1CountSecLabel"
        Me.Tamabou1CountSecLabel.Size = New System.Drawing.Size(24, 14)
        Me.Tamabou1CountSecLabel.TabIndex = 17
        Me.Tamabou1CountSecLabel.Text = "120"
        Me.Tamabou1CountSecLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Tamabou1CountSecLabel, "弾防御１")
        '
        'ChokugekiCountSecLabel
        '
        Me.ChokugekiCountSecLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChokugekiCountSecLabel.Location = New System.Drawing.Point(115, 58)
        Me.ChokugekiCountSecLabel.Name = "ChokugekiCountSecLabel"
        Me.ChokugekiCountSecLabel.Size = New System.Drawing.Size(24, 14)
        Me.ChokugekiCountSecLabel.TabIndex = 20
        Me.ChokugekiCountSecLabel.Text = "120"
        Me.ChokugekiCountSecLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.ChokugekiCountSecLabel, "直撃阻止")
        '
        'Tamabou2CountSecLabel
        '
        Me.Tamabou2CountSecLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tamabou2CountSecLabel.Location = New System.Drawing.Point(115, 30)
        Me.Tamabou2CountSecLabel.Name = "Tamabou2CountSecLabel"
        Me.Tamabou2CountSecLabel.Size = New System.Drawing.Size(24, 14)
        Me.Tamabou2CountSecLabel.TabIndex = 18
        Me.Tamabou2CountSecLabel.Text = "120"
        Me.Tamabou2CountSecLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Tamabou2CountSecLabel, "弾防御２")
        '
        'KaihiCountSecLabel
        '
        Me.KaihiCountSecLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.KaihiCountSecLabel.Location = New System.Drawing.Point(115, 44)
        Me.KaihiCountSecLabel.Name = "KaihiCountSecLabel"
        Me.KaihiCountSecLabel.Size = New System.Drawing.Size(24, 14)
        Me.KaihiCountSecLabel.TabIndex = 19
        Me.KaihiCountSecLabel.Text = "120"
        Me.KaihiCountSecLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.KaihiCountSecLabel, "回避")
        '
        'ChokugekiBar
        '
        Me.ChokugekiBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChokugekiBar.Location = New System.Drawing.Point(64, 58)
        Me.ChokugekiBar.Name = "ChokugekiBar"
        Me.ChokugekiBar.Size = New System.Drawing.Size(50, 12)
        Me.ChokugekiBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ChokugekiBar.TabIndex = 16
        Me.ChokugekiBar.Value = 50
        '
        'KaihiBar
        '
        Me.KaihiBar.ForeColor = System.Drawing.Color.Goldenrod
        Me.KaihiBar.Location = New System.Drawing.Point(64, 44)
        Me.KaihiBar.Name = "KaihiBar"
        Me.KaihiBar.Size = New System.Drawing.Size(50, 12)
        Me.KaihiBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.KaihiBar.TabIndex = 15
        Me.KaihiBar.Value = 50
        '
        'Tamabou2Bar
        '
        Me.Tamabou2Bar.ForeColor = System.Drawing.Color.DarkMagenta
        Me.Tamabou2Bar.Location = New System.Drawing.Point(64, 30)
        Me.Tamabou2Bar.Name = "Tamabou2Bar"
        Me.Tamabou2Bar.Size = New System.Drawing.Size(50, 12)
        Me.Tamabou2Bar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.Tamabou2Bar.TabIndex = 14
        Me.Tamabou2Bar.Value = 50
        '
        'Tamabou1Bar
        '
        Me.Tamabou1Bar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Tamabou1Bar.Location = New System.Drawing.Point(64, 16)
        Me.Tamabou1Bar.Name = "Tamabou1Bar"
        Me.Tamabou1Bar.Size = New System.Drawing.Size(50, 12)
        Me.Tamabou1Bar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.Tamabou1Bar.TabIndex = 13
        Me.Tamabou1Bar.Value = 50
        '
        'YoDahoLabel
        '
        Me.YoDahoLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.YoDahoLabel.ForeColor = System.Drawing.Color.Black
        Me.YoDahoLabel.Location = New System.Drawing.Point(24, 44)
        Me.YoDahoLabel.Name = "YoDahoLabel"
        Me.YoDahoLabel.Size = New System.Drawing.Size(18, 12)
        Me.YoDahoLabel.TabIndex = 11
        Me.YoDahoLabel.Text = "0"
        Me.YoDahoLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.YoDahoLabel, "予拿捕")
        '
        'HiDahoLabel
        '
        Me.HiDahoLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HiDahoLabel.ForeColor = System.Drawing.Color.Black
        Me.HiDahoLabel.Location = New System.Drawing.Point(24, 58)
        Me.HiDahoLabel.Name = "HiDahoLabel"
        Me.HiDahoLabel.Size = New System.Drawing.Size(18, 12)
        Me.HiDahoLabel.TabIndex = 12
        Me.HiDahoLabel.Text = "0"
        Me.HiDahoLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.HiDahoLabel, "被拿捕")
        '
        'YoGekichinCountLabel
        '
        Me.YoGekichinCountLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.YoGekichinCountLabel.ForeColor = System.Drawing.Color.Black
        Me.YoGekichinCountLabel.Location = New System.Drawing.Point(24, 16)
        Me.YoGekichinCountLabel.Name = "YoGekichinCountLabel"
        Me.YoGekichinCountLabel.Size = New System.Drawing.Size(18, 12)
        Me.YoGekichinCountLabel.TabIndex = 9
        Me.YoGekichinCountLabel.Text = "0"
        Me.YoGekichinCountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.YoGekichinCountLabel, "予撃沈")
        '
        'HiGekichinCountLabel
        '
        Me.HiGekichinCountLabel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HiGekichinCountLabel.ForeColor = System.Drawing.Color.Black
        Me.HiGekichinCountLabel.Location = New System.Drawing.Point(24, 30)
        Me.HiGekichinCountLabel.Name = "HiGekichinCountLabel"
        Me.HiGekichinCountLabel.Size = New System.Drawing.Size(18, 12)
        Me.HiGekichinCountLabel.TabIndex = 10
        Me.HiGekichinCountLabel.Text = "0"
        Me.HiGekichinCountLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.HiGekichinCountLabel, "被撃沈")
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(4, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 14)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "予："
        Me.ToolTip1.SetToolTip(Me.Label6, "予拿捕")
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(4, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 14)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "被："
        Me.ToolTip1.SetToolTip(Me.Label8, "被拿捕")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 14)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "予："
        Me.ToolTip1.SetToolTip(Me.Label1, "予撃沈")
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(4, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 14)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "被："
        Me.ToolTip1.SetToolTip(Me.Label7, "被撃沈")
        '
        'UC_BattleHelper_PersonStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PersonGroupBox)
        Me.MinimumSize = New System.Drawing.Size(0, 16)
        Me.Name = "UC_BattleHelper_PersonStatus"
        Me.Size = New System.Drawing.Size(169, 95)
        Me.PersonGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tamabou1Label As System.Windows.Forms.Label
    Friend WithEvents Tamabou2Label As System.Windows.Forms.Label
    Friend WithEvents KaihiLabel As System.Windows.Forms.Label
    Friend WithEvents ChokugekiLabel As System.Windows.Forms.Label
    Friend WithEvents PersonGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ChokugekiBar As System.Windows.Forms.ProgressBar
    Friend WithEvents KaihiBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Tamabou2Bar As System.Windows.Forms.ProgressBar
    Friend WithEvents Tamabou1Bar As System.Windows.Forms.ProgressBar
    Friend WithEvents YoDahoLabel As System.Windows.Forms.Label
    Friend WithEvents HiDahoLabel As System.Windows.Forms.Label
    Friend WithEvents YoGekichinCountLabel As System.Windows.Forms.Label
    Friend WithEvents HiGekichinCountLabel As System.Windows.Forms.Label
    Friend WithEvents Tamabou1CountSecLabel As System.Windows.Forms.Label
    Friend WithEvents ChokugekiCountSecLabel As System.Windows.Forms.Label
    Friend WithEvents Tamabou2CountSecLabel As System.Windows.Forms.Label
    Friend WithEvents KaihiCountSecLabel As System.Windows.Forms.Label
    Friend WithEvents Tamabou1CountTurnLabel As System.Windows.Forms.Label
    Friend WithEvents ChokugekiCountTurnLabel As System.Windows.Forms.Label
    Friend WithEvents Tamabou2CountTurnLabel As System.Windows.Forms.Label
    Friend WithEvents KaihiCountTurnLabel As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

End Class
