' A user control that shows one battle participant: a name caption, four hit counters and four
' skill timer bars with second and turn labels. On load, it resets every counter and label to zero
' and gives all four bars one shared maximum, the largest of the three timing constants. Setting
' PersonName stores the name and copies it into the group box caption.
Partial Class UC_BattlePerson

    ''' <summary>
    ''' The load handler takes the largest of these limits as the maximum for every bar: with 180,
    ''' 180 and 120, each bar's maximum is 180.
    ''' </summary>
    Private Const CON_MAXSEC_KAIHI As Integer = 180
    Private Const CON_MAXSEC_TAMABOU As Integer = 180
    Private Const CON_MAXSEC_CHOKUGEKI As Integer = 120
    Private Const CON_BARRGB_RENDAN As String = "0,0,192"
    Private Const CON_BARRGB_TSUDAN As String = "Green"
    Private Const CON_BARRGB_KAEN As String = "192, 64, 0"
    Private Const CON_BARRGB_KEMURI As String = "0,0,0"
    Private Const CON_BARRGB_KUSARI As String = "DimGray"
    Private Const CON_BARRGB_BUDOU As String = "DarkMagenta"

#Region " defSkill "
    ''' <summary>
    ''' None is 0, so a slot field left at its default holds no skill.
    ''' </summary>
    Private Enum eSkillTamabou
        None = 0
        Tsudan
        Rendan
        Kemuri
        Kaen
        Kusari
        Burou
    End Enum
#End Region

#Region " Field "


    Private _name As String
    Friend IsFriend As Boolean = False
    Friend IsPerty As Boolean = False
    Friend IsEnemy As Boolean = False
    Friend IsAdmiral As Boolean = False

    Private _YoGekichinCount As Integer = 0
    Private _HiGekichinCount As Integer = 0
    Private _YoDahoCount As Integer = 0
    Private _HiDaho As Integer = 0

    ' Skill
    Private _Skill_Tamabou1_Type As eSkillTamabou = eSkillTamabou.None
    Private _Skill_Tamabou2_Type As eSkillTamabou = eSkillTamabou.None '鎖弾防御、煙幕弾防御、火炎弾防御、ぶどう弾防御
    Private _Skill_Tamabou1_Count As Integer = 0
    Private _Skill_Tamabou2_Count As Integer = 0
    Private _Skill_Kaihi_Count As Integer = 0
    Private _Skill_Chokugeki_Count As Integer = 0

#End Region

#Region " defProperty "
    ''' <summary>
    ''' DefaultValue only tells the designer which value counts as the default; it does not set
    ''' _name.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(String), "キャラ名")> _
    <System.ComponentModel.Category("カスタム")> _
    <System.ComponentModel.Description("キャラ名")> _
    Public Property PersonName() As String
        Get
            Return Me._name
        End Get
        Set(ByVal value As String)
            Me._name = value
            ' The caption is written only here, so a caption changed elsewhere is not read back by
            ' the getter.
            PersonGroupBox.Text = value
        End Set
    End Property
#End Region

#Region " defMehod "
    Friend Sub SetSkill(ByVal skillName As String)
        ' Matching is on the exact skill text; a name not listed matches no case and is ignored.
        Select Case skillName
            Case "回避"
            Case "直撃阻止"
            Case "二連弾防御"
                '二連弾
            Case "通常弾防御"
                '通常弾
            Case "鎖弾防御"
            Case "煙幕弾防御"
            Case "火炎弾防御"
            Case "ぶどう弾防御"
            Case "接舷"
            Case "機雷除去"
            Case "排水ポンプ"
            Case "特殊煙幕弾"
            Case "装甲劣化弾"
            Case "重量砲撃"
        End Select
    End Sub

    Friend Sub ClearSkill()


    End Sub

    Private Sub UC_BattleHelper_PersonStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' MaxSec starts at 0 so that the three checks leave the largest constant in it.
        Dim MaxSec As Integer = 0
        If MaxSec < CON_MAXSEC_KAIHI Then MaxSec = CON_MAXSEC_KAIHI
        If MaxSec < CON_MAXSEC_TAMABOU Then MaxSec = CON_MAXSEC_TAMABOU
        If MaxSec < CON_MAXSEC_CHOKUGEKI Then MaxSec = CON_MAXSEC_CHOKUGEKI

        ' The Integer 0 is assigned to Text through Visual Basic's implicit conversion, so each
        ' label shows "0".
        YoGekichinCountLabel.Text = 0
        HiGekichinCountLabel.Text = 0
        YoDahoLabel.Text = 0
        HiDahoLabel.Text = 0

        Tamabou1Label.Text = "弾"
        ' Setting Value to 0 before raising Maximum keeps Value inside the bar's current range.
        Tamabou1Bar.Value = 0
        Tamabou1CountSecLabel.Text = 0
        Tamabou1CountTurnLabel.Text = "@0"
        Tamabou1Bar.Maximum = MaxSec

        Tamabou2Label.Text = "弾"
        Tamabou2Bar.Value = 0
        Tamabou2CountSecLabel.Text = 0
        Tamabou2CountTurnLabel.Text = "@0"
        Tamabou2Bar.Maximum = MaxSec

        KaihiBar.Value = 0
        KaihiCountSecLabel.Text = 0
        KaihiCountTurnLabel.Text = "@0"
        KaihiBar.Maximum = MaxSec

        ChokugekiBar.Value = 0
        ChokugekiCountSecLabel.Text = 0
        ChokugekiCountTurnLabel.Text = "@0"
        ChokugekiBar.Maximum = MaxSec

    End Sub

#End Region
End Class
