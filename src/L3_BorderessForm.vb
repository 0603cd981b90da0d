' Draws a shaded bevel and a solid title bar strip inside the form's client area, and answers the
' Windows hit-test message so that dragging the strip moves the form and pressing near the client
' edges resizes it. CalcLayout works out the strip rectangle from the client size, BorderWidth,
' TitleBarWidth and TitleBarDoc. PaintBase stores that rectangle and draws it, and WndProc tests
' mouse points against whatever PaintBase last stored. The layout setters, construction and every
' paint all lead to PaintBase. Focus changes also swap the strip's colour between active and
' inactive.
Option Strict On
Public Class L3_BorderessForm

#Region "マウスでリサイズを不能にする"

    ''' <summary>
    ''' Message id of the non-client hit test, which Windows sends to ask what part of the window
    ''' lies under a screen point; WndProc answers it with one of the HT codes below.
    ''' </summary>
    Private Const WM_NCHITTEST As Integer = &H84

    '"ヒット（当たり）はしなかった"
    Private Const HTERROR As Integer = -2
    Private Const HTTRANSPARENT As Integer = -1
    Private Const HTNOWHERE As Integer = 0
    '"クライアント領域にヒット（マウスがある）"
    Private Const HTCLIENT As Integer = 1
    '"キャプション（タイトルバー）上にあり移動可能"
    Private Const HTCAPTION As Integer = 2
    Private Const HTSYSMENU As Integer = 3
    Private Const HTGROWBOX As Integer = 4
    Private Const HTSIZE As Integer = 4
    Private Const HTMENU As Integer = 5
    Private Const HTHSCROLL As Integer = 6
    Private Const HTVSCROLL As Integer = 7
    Private Const HTMINBUTTON As Integer = 8
    Private Const HTMAXBUTTON As Integer = 9
    '"画面左端"
    Private Const HTLEFT As Integer = 10
    '"画面右端"
    Private Const HTRIGHT As Integer = 11
    '"画面上端"
    Private Const HTTOP As Integer = 12
    '"画面左上隅"
    Private Const HTTOPLEFT As Integer = 13
    '"画面右上隅"
    Private Const HTTOPRIGHT As Integer = 14
    '"画面下端"
    Private Const HTBOTTOM As Integer = 15
    '"画面左下隅"
    Private Const HTBOTTOMLEFT As Integer = 16
    '"画面右下隅"
    Private Const HTBOTTOMRIGHT As Integer = 17
    Private Const HTBORDER As Integer = 18
    Private Const HTREDUCE As Integer = HTMINBUTTON
    Private Const HTZOOM As Integer = HTMAXBUTTON
    ''' <summary>
    ''' HTSIZEFIRST to HTSIZELAST spans 10 to 17, the eight edge and corner sizing codes that
    ''' WndProc can return.
    ''' </summary>
    Private Const HTSIZEFIRST As Integer = HTLEFT
    Private Const HTSIZELAST As Integer = HTBOTTOMRIGHT

    ''' <summary>
    ''' Runs for every window message, so the debugger steps over it. It intercepts only the hit
    ''' test. A point is checked first against the client area, then against the title bar
    ''' rectangle, then against 4-pixel bands along the client edges. The first match sets m.Result
    ''' and returns without calling the base handler.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case WM_NCHITTEST
                ' LParam carries the cursor's screen position, with X in the low 16 bits and Y in
                ' the next 16.
                Dim lp As Long = m.LParam.ToInt64()
                ' Shifting each word left and then right by 16 spreads its sign bit. A low word of
                ' &HFFF6 becomes 65526 and then -10, so screens left of or above the primary one
                ' still work. PointToClient maps the screen point into the client coordinates used
                ' by ClientRectangle and _titleBarRect.
                Dim pos As Point = Me.PointToClient(New Point( _
                        (CInt(lp And &HFFFFL) << 16) >> 16, (CInt((lp >> 16) And &HFFFFL) << 16) >> 16))
                ' Points outside the client area get default handling; Right and Bottom are
                ' compared inclusively here.
                If Me.ClientRectangle.Right >= pos.X _
                AndAlso Me.ClientRectangle.Left <= pos.X _
                AndAlso Me.ClientRectangle.Top <= pos.Y _
                AndAlso Me.ClientRectangle.Bottom >= pos.Y _
                Then
                    ' The title bar test runs before the sizing tests. Where the strip overlaps
                    ' the resize band, for example Y = 4 with BorderWidth 3 and the top dock, the
                    ' point drags the form instead of sizing it. The strip's top edge is
                    ' exclusive; the other edges are inclusive.
                    If _titleBarRect.Left <= pos.X And pos.X <= (_titleBarRect.Left + _titleBarRect.Width) _
                        AndAlso _titleBarRect.Top < pos.Y And pos.Y <= (_titleBarRect.Top + _titleBarRect.Height) _
                        Then
                        ' Reporting the caption makes Windows run its own move loop while the
                        ' button is held on the strip.
                        m.Result = New IntPtr(HTCAPTION)
                        Exit Sub
                    Else


                        ' Sizing codes are returned only in the normal window state; when the form
                        ' is maximised or minimised, these points fall through to default
                        ' handling. Sizable is read on every message, so changing it takes effect
                        ' at once.
                        If Sizable AndAlso WindowState = FormWindowState.Normal Then
                            'リサイズ枠の範囲内か調べ、適切な値を返す
                            If pos.X < Me.ClientRectangle.Left + _ResizeBorderWidth Then
                                If pos.Y < Me.ClientRectangle.Top + _ResizeBorderWidth Then
                                    m.Result = New IntPtr(HTTOPLEFT)
                                    Exit Sub
                                ElseIf pos.Y > Me.ClientRectangle.Bottom - _ResizeBorderWidth Then
                                    m.Result = New IntPtr(HTBOTTOMLEFT)
                                    Exit Sub
                                Else
                                    m.Result = New IntPtr(HTLEFT)
                                    Exit Sub
                                End If
                            ElseIf pos.X > Me.ClientRectangle.Right - _ResizeBorderWidth Then
                                If pos.Y < Me.ClientRectangle.Top + _ResizeBorderWidth Then
                                    m.Result = New IntPtr(HTTOPRIGHT)
                                    Exit Sub
                                ElseIf pos.Y > Me.ClientRectangle.Bottom - _ResizeBorderWidth Then
                                    m.Result = New IntPtr(HTBOTTOMRIGHT)
                                    Exit Sub
                                Else
                                    m.Result = New IntPtr(HTRIGHT)
                                    Exit Sub
                                End If
                            Else
                                ' In the middle column, a point that lies in neither the top nor
                                ' the bottom band sets no result and reaches the base handler
                                ' below.
                                If pos.Y < Me.ClientRectangle.Top + _ResizeBorderWidth Then
                                    m.Result = New IntPtr(HTTOP)
                                    Exit Sub
                                ElseIf pos.Y > Me.ClientRectangle.Bottom - _ResizeBorderWidth Then
                                    m.Result = New IntPtr(HTBOTTOM)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
        End Select
        ' Every message not answered above, including hit tests away from the bands, gets the
        ' default window procedure.
        MyBase.WndProc(m)
    End Sub
#End Region

#Region "フォームの色んな部分"

    ''' <summary>
    ''' Draws on a Graphics from CreateGraphics rather than a paint event's Graphics, so setters and
    ''' focus handlers can call it outside painting. Whatever it draws lasts only until the next
    ''' repaint, and OnPaint calls it again to cover that. CalcLayout runs first, which also moves
    ''' the area WndProc treats as the caption.
    ''' </summary>
    Private Sub PaintBase()
        '色んな関数を呼んでフォームを描く

        Dim TopMaxWidth As Integer

        Dim g As System.Drawing.Graphics = Me.CreateGraphics()

        Call CalcLayout()

        ' The light pen draws the top and left lines and the two greys draw the bottom and right,
        ' giving a raised look.
        Dim p1 = New Pen(_borderColor_Light, 1)
        Dim p2 = New Pen(_borderColor_Dark1, 1)
        Dim p3 = New Pen(_borderColor_Dark2, 1)
        ' Only 0 to 2 can reach here; 0 matches no case and draws no bevel. With 1, one light line
        ' runs along row 0 and column 0 and a mid-grey line along Height - 1 and Width - 1. With
        ' 2, those lines move one pixel inward and the darkest grey takes the outermost bottom and
        ' right lines.
        Select Case BorderShadeWidth
            Case 1
                g.DrawLine(p1, 0, 0, Width, 0)
                g.DrawLine(p1, 0, 0, 0, Height)
                g.DrawLine(p2, 0, Height - 1, Width, Height - 1)
                g.DrawLine(p2, Width - 1, 0, Width - 1, Height)
            Case 2
                g.DrawLine(p1, 1, 1, Width - 1, 1)
                g.DrawLine(p1, 1, 1, 1, Height - 1)
                g.DrawLine(p2, 1, Height - 2, Width, Height - 2)
                g.DrawLine(p2, Width - 2, 1, Width - 2, Height)
                g.DrawLine(p3, 0, Height - 1, Width, Height - 1)
                g.DrawLine(p3, Width - 1, 0, Width - 1, Height)
        End Select

        With _titleBarRect
            TopMaxWidth = BorderWidth
        End With


        ' The fill uses _titleBarColor_Current rather than TitleBarColor, so the strip follows
        ' focus.
        Dim s2 As New SolidBrush(_titleBarColor_Current)


        g.FillRectangle(s2, _titleBarRect.Left, _titleBarRect.Top, _titleBarRect.Width, _titleBarRect.Height)

        ' The Graphics, pens and brush hold GDI resources, so each call releases them instead of
        ' leaving them to the garbage collector.
        g.Flush()
        g.Dispose()
        p1.Dispose()
        p2.Dispose()
        p3.Dispose()
        s2.Dispose()
    End Sub

    ''' <summary>
    ''' タイトルバーの矩形を求める。ボーダーの内側で、TitleBarDocの辺に沿ってTitleBarWidthの太さを取る。
    ''' </summary>
    Private Sub CalcLayout()
        ' The strip spans the client area inside the border on every side. With a 300 by 200
        ' client, BorderWidth 3 and TitleBarWidth 16, w = 294 and h = 194. Top gives (3, 3, 294,
        ' 16), Bottom gives Y = 3 + 194 - 16 = 181, and Right gives X = 3 + 294 - 16 = 281.
        Dim w As Integer = Me.ClientSize.Width - BorderWidth * 2
        Dim h As Integer = Me.ClientSize.Height - BorderWidth * 2
        Select Case TitleBarDoc
            Case eTitleBarDock.Top
                _titleBarRect = New Rectangle(BorderWidth, BorderWidth, w, TitleBarWidth)
            Case eTitleBarDock.Left
                _titleBarRect = New Rectangle(BorderWidth, BorderWidth, TitleBarWidth, h)
            Case eTitleBarDock.Bottom
                _titleBarRect = New Rectangle(BorderWidth, BorderWidth + h - TitleBarWidth, w, TitleBarWidth)
            Case eTitleBarDock.Right
                _titleBarRect = New Rectangle(BorderWidth + w - TitleBarWidth, BorderWidth, TitleBarWidth, h)
        End Select
    End Sub

    ''' <summary>
    ''' The client-area side along which CalcLayout places the strip.
    ''' </summary>
    Enum eTitleBarDock
        Top
        Left
        Bottom
        Right
    End Enum

#End Region

#Region "プロパティ"

    '標準プロパティ
    'Property BackColor
    'Top,Left,Width,Heightは本クラスのプロパティを使わないが標準プロパティを使う

    Private _titleBarRect As Rectangle
    ''' <summary>
    ''' The colour actually used for the strip. Load and Activated set it to TitleBarColor, and
    ''' Deactivate sets it to _titleBarColor_Inactive.
    ''' </summary>
    Private _titleBarColor_Current As Color = TitleBarColor
    ''' <summary>
    ''' White for the lit edges of the bevel and two greys for the shaded ones.
    ''' </summary>
    Private _borderColor_Light As Color = Color.FromArgb(255, 255, 255)
    Private _borderColor_Dark1 As Color = Color.FromArgb(128, 128, 128)
    Private _borderColor_Dark2 As Color = Color.FromArgb(64, 64, 64)

    ''' <summary>
    ''' Read by WndProc on each hit test; it needs no repaint.
    ''' </summary>
    Private _sizable As Boolean = True
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム"), _
     System.ComponentModel.Description("サイズ変更")>
    Public Property Sizable() As Boolean
        Get
            Return _sizable
        End Get
        Set(ByVal Value As Boolean)
            _sizable = Value
        End Set
    End Property

    ''' <summary>
    ''' The gap in pixels between each client edge and the strip. CalcLayout subtracts it twice from
    ''' each dimension. It does not change the resize band.
    ''' </summary>
    Private _borderWidth As Integer = 3
    <System.ComponentModel.Category("カスタム"), _
     System.ComponentModel.Description("ボーダー太さ"), _
     System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Property BorderWidth() As Integer
        Get
            Return _borderWidth
        End Get
        Set(ByVal Value As Integer)
            _borderWidth = Value
            PaintBase()
        End Set
    End Property

    ''' <summary>
    ''' The width of the band inside each client edge where WndProc returns sizing codes. It is
    ''' fixed and independent of BorderWidth.
    ''' </summary>
    Private _ResizeBorderWidth As Integer = 4

    ''' <summary>
    ''' The strip's thickness: its height when docked top or bottom, and its width when docked left
    ''' or right.
    ''' </summary>
    Private _titleBarWidth As Integer = 16
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム"), _
     System.ComponentModel.Description("タイトルバー太さ")>
    Public Property TitleBarWidth() As Integer
        Get
            Return _titleBarWidth
        End Get
        Set(ByVal Value As Integer)
            _titleBarWidth = Value
            PaintBase()
        End Set
    End Property

    Private _titleBarColor As Color = SystemColors.ActiveCaption
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム"), _
     System.ComponentModel.Description("タイトルバー色")>
    Public Property TitleBarColor() As Color
        Get
            Return _titleBarColor
        End Get
        Set(ByVal Value As Color)
            ' Repaints at once, but PaintBase fills with _titleBarColor_Current, which picks up
            ' this value only on the next Activated or Load.
            _titleBarColor = Value
            PaintBase()
        End Set
    End Property

    ''' <summary>
    ''' The strip colour that Deactivate swaps in.
    ''' </summary>
    Private _titleBarColor_Inactive As Color = SystemColors.InactiveCaption
    Private _titleBarDock As eTitleBarDock = eTitleBarDock.Top
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム"), _
     System.ComponentModel.Description("タイトルバー位置")>
    Public Property TitleBarDoc() As eTitleBarDock
        Get
            Return _titleBarDock
        End Get
        Set(ByVal Value As eTitleBarDock)
            _titleBarDock = Value
            PaintBase()
        End Set
    End Property


    Private _borderShadeWidth As Integer = 2
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), _
    System.ComponentModel.Category("カスタム"), _
     System.ComponentModel.Description("ボーダーの影の太さ")>
    Public Property BorderShadeWidth() As Integer
        Get
            Return _borderShadeWidth
        End Get
        Set(ByVal Value As Integer)
            ' Clamps the value into 0 to 2, the range PaintBase draws, so 5 becomes 2 and -1
            ' becomes 0. The setter does not repaint; the new bevel shows on the next paint.
            _borderShadeWidth = System.Math.Max(System.Math.Min(Value, 2), 0)
        End Set
    End Property
#End Region

#Region "コンストラクタ"

    Public Sub New()

        InitializeComponent()
        ' Draws once after InitializeComponent; later drawing comes from OnPaint, focus events and
        ' the layout setters.
        PaintBase()
    End Sub

#End Region

#Region "イベント（非垂れ流し）"


    ''' <summary>
    ''' Gaining focus restores the active colour and repaints the strip immediately.
    ''' </summary>
    Private Sub L3_BorderessForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Activated
        _titleBarColor_Current = TitleBarColor
        PaintBase()
    End Sub

    ''' <summary>
    ''' Losing focus switches the strip to the inactive colour and repaints it.
    ''' </summary>
    Private Sub L3_BorderessForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Deactivate
        _titleBarColor_Current = _titleBarColor_Inactive
        PaintBase()
    End Sub

    Private Sub L3_BorderessForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.Load
        ' Makes any resize invalidate the whole form. OnPaint then reruns PaintBase, so the strip
        ' and bevel are redrawn for the new size rather than only along the newly exposed edge.
        SetStyle(ControlStyles.ResizeRedraw, True)
        ' Sets the active colour before the first visible paint.
        _titleBarColor_Current = TitleBarColor
    End Sub

    ''' <summary>
    ''' Base painting runs first and raises Paint for any handlers; the bevel and strip are then
    ''' drawn over it.
    ''' </summary>
    Protected Overloads Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        PaintBase()
    End Sub
#End Region

End Class
