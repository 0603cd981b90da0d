' Shows a small pop-up form at the mouse cursor that closes or hides itself on a timer. Show and
' HandleCreated place the form's bottom-left corner at the cursor. Load starts MouseCheckTimer and
' starts CloseTimer with the on-load interval. Each MouseCheckTimer tick stops CloseTimer while
' the cursor is over the form, and starts it with the on-leave interval otherwise. A CloseTimer
' tick or a loss of activation then closes or hides the form according to CloseType.
Option Strict On
Public Class L3_TimerCloseForm

    Sub New()

        MyBase.New()

        '私の埋め込み
        Call Me.InitializeComponent()
        ShowInTaskbar = False


    End Sub

    ''' <summary>
    ''' Milliseconds before the first automatic close, applied in Load; 5000 is 5 seconds.
    ''' </summary>
    Private _autoCloseIntervalOnLoad As Integer = 5000
    Friend Property AutoCloseIntervalOnLoad() As Integer
        Get
            Return _autoCloseIntervalOnLoad
        End Get
        Set(Value As Integer)
            _autoCloseIntervalOnLoad = Value
        End Set
    End Property

    ''' <summary>
    ''' Milliseconds given to CloseTimer once the cursor is found outside the form.
    ''' </summary>
    Private _autoCloseIntervalOnLeave As Integer = 2000
    Friend Property AutoCloseIntervalOnLeave() As Integer
        Get
            Return _autoCloseIntervalOnLeave
        End Get
        Set(Value As Integer)
            _autoCloseIntervalOnLeave = Value
        End Set
    End Property

    ''' <summary>
    ''' Dispose closes the form; Invisible only hides it, so the same instance can be shown again.
    ''' </summary>
    Friend Enum eCloseType
        Dispose
        Invisible
    End Enum

    Private _closeType As eCloseType = eCloseType.Dispose
    Friend Property CloseType() As eCloseType
        Get
            Return _closeType
        End Get
        Set(Value As eCloseType)
            _closeType = Value
        End Set
    End Property

#Region "イベント（Handle）"

    Private Sub L3_TimerCloseForm_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated

        If DesignMode Then
            Exit Sub
        End If

        '################################################# アプリケーション開始時のフォーム位置
        Me.Top = (Windows.Forms.Cursor.Position.Y - Me.Height)
        ' The clamp keeps the form on screen when the cursor is nearer the top than the form is
        ' tall. For example, cursor Y 50 with Height 100 gives Top 0.
        If Me.Top < 0 Then Me.Top = 0
        Me.Left = Windows.Forms.Cursor.Position.X        'マウスカーソルの位置
    End Sub


#End Region

#Region "イベント"

    Private Sub BaseForm_TimerClose_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If DesignMode Then
            Exit Sub
        End If

        ' アプリケーション開始時にマウス監視開始
        MouseCheckTimer.Start()

        ' アプリケーション開始時の閉じるときまでのインターバル ################################
        CloseTimer.Interval = _autoCloseIntervalOnLoad
        CloseTimer.Start()
    End Sub

    Private Sub L3_TimerCloseForm_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        '################################################# 閉じるイベントが発生する
        Select Case CloseType
            Case eCloseType.Dispose
                Me.Close()  '閉じる
            Case eCloseType.Invisible
                Me.Visible = False

        End Select
    End Sub

    Private Sub MouseCheckTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MouseCheckTimer.Tick

        '################################################# マウスカーソルの位置の取得
        Dim CurM_X As Integer = Windows.Forms.Cursor.Position.X  ' X軸
        Dim CurM_Y As Integer = Windows.Forms.Cursor.Position.Y  ' Y軸

        ' The bounds are inclusive, so a cursor at the placed bottom-left corner (X = Left, Y =
        ' Top + Height) counts as inside and stops CloseTimer.
        If Me.Top <= CurM_Y And CurM_Y <= Me.Top + Me.Height And Me.Left <= CurM_X And CurM_X <= Me.Left + Me.Width Then
            ' カーソルあるなら　反応するタイマーを停止
            CloseTimer.Stop()
        Else
            '' カーソルがウィンドウ上にないとき　反応するタイマー開始
            CloseTimer.Interval = _autoCloseIntervalOnLeave
            CloseTimer.Start()
        End If
    End Sub

    Private Sub CloseTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseTimer.Tick
        '################################################# なんかタイマーが反応したよう
        Select Case CloseType
            Case eCloseType.Dispose
                Me.Close()  '閉じる
            Case eCloseType.Invisible
                Me.Visible = False

        End Select
    End Sub

#End Region

#Region "Show"

    ''' <summary>
    ''' Hides the base Show by name, so only calls through an L3_TimerCloseForm reference reposition
    ''' the form. Setting TopMost to False and then True re-applies topmost ordering after the form
    ''' is shown.
    ''' </summary>
    Overloads Sub Show()
        Me.Visible = False
        '################################################# アプリケーション開始時のフォーム位置
        Me.Top = (Windows.Forms.Cursor.Position.Y - Me.Height)   '左上が基準となる座標
        If Me.Top < 0 Then Me.Top = 0      'タスクバーが上にあった場合のガード
        Me.Left = Windows.Forms.Cursor.Position.X        'マウスカーソルの位置
        MyBase.Show()
        TopMost = False
        TopMost = True


    End Sub

    ''' <summary>
    ''' Stopping and then starting restarts the countdown with whatever Interval CloseTimer last
    ''' received.
    ''' </summary>
    Friend Sub CloseTimerReset()

        CloseTimer.Stop()
        CloseTimer.Start()

    End Sub


#End Region

End Class
