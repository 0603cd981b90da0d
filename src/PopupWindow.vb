''' <summary>
''' Shows a borderless, always-on-top notification window that lists up to ten recent messages, with
''' the newest at the bottom. The window grows in height until the newest row fits, and can close
''' itself after a countdown. AppendMessage shifts and lays out the rows and drives OpenTimer_Tick,
''' which sizes the window, anchors it to the bottom of the working area and, once it is fully open,
''' hands over to CloseTimer_Tick. While hidden, the form is not closed: the shadowed Visible
''' property shrinks it to zero size and makes it transparent, and it stores any geometry or opacity
''' written meanwhile until the next showing. Clicking the message area raises PopupWindow_Clicked
''' and hides the window.
''' </summary>
Public Class PopupWindow
    Inherits L3_BorderessForm2

    'WM_SETREDRAWメッセージのID
    Private WM_SETREDRAW As Integer = 11
    '再描画停止・再開メソッド用
    Private Declare Function SendMessageA Lib "user32.dll" _
        (ByVal hWnd As IntPtr, _
        ByVal wMsg As Short, _
        ByVal wParam As Short, _
        ByRef lParam As IntPtr) As Integer


    Private Const FORM_HEIHGT As Integer = 0
    Private Const FORM_WIDTH As Integer = 420

    ''' <summary>
    ''' Gap in pixels between the window and the left or right edge of the working area for the
    ''' corner positions; the centred position does not use it.
    ''' </summary>
    Private Const POSITION_MARGIN_LEFT As Integer = 20
    Private Const POSITION_MARGIN_RIGHT As Integer = 20

    ''' <summary>
    ''' Unknown matches no case in SetDisplayPosition, so Top and Left are left as they are.
    ''' </summary>
    Friend Enum DisplayPositions As Integer
        Unknown = 0
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    Friend Event PopupWindow_Clicked(ByVal e As System.EventArgs)

    ''' <summary>
    ''' Number of rows allowed to show; there are only ten labels, so values above 10 act like 10,
    ''' and 0 or less shows no rows.
    ''' </summary>
    Friend MaxRowCount As Integer = 5
    Friend DisplayPosition As DisplayPositions = DisplayPositions.BottomRight
    ''' <summary>
    ''' Pixels added to the height on each OpenTimer tick, which is every 10 ms after Initialize; 0
    ''' opens to full height in one step.
    ''' </summary>
    Friend DisplaySpeed As Integer = 0
    ''' <summary>
    ''' Seconds the fully opened window stays before hiding itself; 0 keeps it open until it is
    ''' closed or clicked.
    ''' </summary>
    Friend DisplayTime As Integer = 0

    ''' <summary>
    ''' Backs the shadowed Visible; while it is False, the Opacity, Top, Left, Height and Width
    ''' overloads read and write the _hide fields instead of the form.
    ''' </summary>
    Private _isVisible As Boolean = False
    Private _hideOpacity As Double = MyBase.Opacity
    Private _hideTop As Integer = 0
    Private _hideLeft As Integer = 0
    Private _hideHeight As Integer = 0
    Private _hideWidth As Integer = FORM_WIDTH
    Private _redraw As Boolean = True

    ''' <summary>
    ''' Remaining CloseTimer ticks, which is also the number of dots shown in CountDownLabel.
    ''' </summary>
    Private _closeCountDown As Integer = 0
    ''' <summary>
    ''' Grab point inside ControlPanel, recorded on mouse down and used as the reference for
    ''' horizontal dragging.
    ''' </summary>
    Private mousePoint As Point

    Public Sub New()
        InitializeComponent()
        AddHandler ControlPanel.MouseDown, AddressOf ControlPanel_MouseDown
    End Sub

    ''' <summary>
    ''' Hiding keeps the underlying form shown but empty: controls are hidden, the size is zero, the
    ''' back colour is transparent and the window sits at the bottom-right corner of the primary
    ''' screen. Showing restores the controls and applies the stashed opacity and geometry.
    ''' </summary>
    Friend Shadows Property Visible() As Boolean
        Get
            Return _isVisible
        End Get
        Set(ByVal value As Boolean)
            ' Assigning the current value does nothing, so a second hide does not move the parked
            ' form and a second show does not reapply the stash.
            If value = Me.Visible Then Exit Property

            If value Then
                Dim c As Control
                For Each c In Me.Controls
                    c.Visible = True
                Next
                ' The stash goes through MyBase because the overloads would still route to the
                ' stash while _isVisible is False.
                MyBase.Opacity = _hideOpacity
                Me.TransparencyKey = Color.Empty
                MyBase.Top = _hideTop
                MyBase.Left = _hideLeft
                MyBase.Height = _hideHeight
                MyBase.Width = _hideWidth
                _isVisible = True
            Else
                ' Hiding ends any opening still in progress, so OpenTimer cannot show it again.
                OpenTimer.Stop()
                Dim c As Control
                For Each c In Me.Controls
                    c.Visible = False
                Next
                ' Opacity is held at 1 while hidden; the caller's value stays in _hideOpacity and
                ' returns on the next show.
                MyBase.Opacity = 1
                Me.TransparencyKey = Me.BackColor
                MyBase.Height = 0
                MyBase.Width = 0
                ' Height and Width are already 0 here, so the zero-sized form lands exactly at the
                ' bottom-right corner of the primary screen.
                MyBase.Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - MyBase.Height
                MyBase.Left = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - MyBase.Width
                _isVisible = False
            End If

            ' The base form is set visible only here; Initialize is where it is set invisible
            ' again.
            If value Then MyBase.Visible = True

        End Set
    End Property

    ''' <summary>
    ''' Like Top, Left, Height and Width below, this uses the live form while shown and the stash
    ''' while hidden, so callers can prepare the next appearance.
    ''' </summary>
    Overloads Property Opacity() As Double
        Get
            If Visible Then
                Return MyBase.Opacity
            Else
                Return _hideOpacity
            End If
        End Get
        Set(ByVal value As Double)
            If Visible Then
                MyBase.Opacity = value
            Else
                _hideOpacity = value
            End If
        End Set
    End Property

    Overloads Property Top() As Double
        Get
            If Visible Then
                Return MyBase.Top
            Else
                Return _hideTop
            End If
        End Get
        Set(ByVal value As Double)
            If Visible Then
                MyBase.Top = value
            Else
                _hideTop = value
            End If
        End Set
    End Property

    Overloads Property Left() As Double
        Get
            If Visible Then
                Return MyBase.Left
            Else
                Return _hideLeft
            End If
        End Get
        Set(ByVal value As Double)
            If Visible Then
                MyBase.Left = value
            Else
                _hideLeft = value
            End If
        End Set
    End Property

    Overloads Property Height() As Double
        Get
            If Visible Then
                Return MyBase.Height
            Else
                Return _hideHeight
            End If
        End Get
        Set(ByVal value As Double)
            If Visible Then
                MyBase.Height = value
            Else
                _hideHeight = value
            End If
        End Set
    End Property

    Overloads Property Width() As Double
        Get
            If Visible Then
                Return MyBase.Width
            Else
                Return _hideWidth
            End If
        End Get
        Set(ByVal value As Double)
            If Visible Then
                MyBase.Width = value
            Else
                _hideWidth = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Turns painting on or off with WM_SETREDRAW; CShort(True) is -1, which is nonzero and so
    ''' enables drawing. Calls that match the current state are ignored, and turning painting back
    ''' on repaints at once.
    ''' </summary>
    Friend Sub SetRedraw(ByVal valid As Boolean)
        If _redraw = valid Then Exit Sub

        _redraw = valid
        SendMessageA(Me.Handle, Me.WM_SETREDRAW, CShort(valid), Nothing)
        If valid Then Me.Refresh()
    End Sub

    ''' <summary>
    ''' Adds a message as the newest row, moving older rows up one place and dropping the tenth. A
    ''' hidden window is reset first, and any opening or countdown in progress restarts from the new
    ''' layout.
    ''' </summary>
    Friend Sub AppendMessage(ByVal message As String, ByVal color As Color)
        If Not Me.Visible Then Me.Initialize()

        OpenTimer.Stop()
        CloseTimer.Stop()

        Label10.Text = Label9.Text
        Label9.Text = Label8.Text
        Label8.Text = Label7.Text
        Label7.Text = Label6.Text
        Label6.Text = Label5.Text
        Label5.Text = Label4.Text
        Label4.Text = Label3.Text
        Label3.Text = Label2.Text
        Label2.Text = Label1.Text
        Label1.Text = message

        Label10.ForeColor = Label9.ForeColor
        Label9.ForeColor = Label8.ForeColor
        Label8.ForeColor = Label7.ForeColor
        Label7.ForeColor = Label6.ForeColor
        Label6.ForeColor = Label5.ForeColor
        Label5.ForeColor = Label4.ForeColor
        Label4.ForeColor = Label3.ForeColor
        Label3.ForeColor = Label2.ForeColor
        Label2.ForeColor = Label1.ForeColor
        Label1.ForeColor = color

        ' A row shows only if it has text and lies within MaxRowCount; with MaxRowCount 5, the
        ' sixth and older messages stay in their labels but are hidden.
        Label10.Visible = (Label10.Text.Length > 0) And MaxRowCount >= 10
        Label9.Visible = (Label9.Text.Length > 0) And MaxRowCount >= 9
        Label8.Visible = (Label8.Text.Length > 0) And MaxRowCount >= 8
        Label7.Visible = (Label7.Text.Length > 0) And MaxRowCount >= 7
        Label6.Visible = (Label6.Text.Length > 0) And MaxRowCount >= 6
        Label5.Visible = (Label5.Text.Length > 0) And MaxRowCount >= 5
        Label4.Visible = (Label4.Text.Length > 0) And MaxRowCount >= 4
        Label3.Visible = (Label3.Text.Length > 0) And MaxRowCount >= 3
        Label2.Visible = (Label2.Text.Length > 0) And MaxRowCount >= 2
        Label1.Visible = (Label1.Text.Length > 0) And MaxRowCount >= 1

        ' Rows stack from Label10 at the top down to Label1, and a hidden label takes no space.
        ' With three messages and label height h, Label10 through Label3 sit at 5, Label2 at 5 + h
        ' + 2 and Label1 at 5 + 2(h + 2).
        Label10.Top = 5
        SetLabelPosition(Label10, Label9, 2)
        SetLabelPosition(Label9, Label8, 2)
        SetLabelPosition(Label8, Label7, 2)
        SetLabelPosition(Label7, Label6, 2)
        SetLabelPosition(Label6, Label5, 2)
        SetLabelPosition(Label5, Label4, 2)
        SetLabelPosition(Label4, Label3, 2)
        SetLabelPosition(Label3, Label2, 2)
        SetLabelPosition(Label2, Label1, 2)

        ' The first growth step runs at once and shows the window; with DisplaySpeed 0, this step
        ' opens it fully and starts the countdown.
        Call OpenTimer_Tick(Nothing, Nothing)

        If (DisplaySpeed > 0) Then OpenTimer.Start()

        Me.TopMost = True

        'アクティベイトされないように
        Me.ActiveControl = Nothing
    End Sub

    ''' <summary>
    ''' Reset used when a message arrives while hidden: the base form is really hidden, the stashed
    ''' height becomes 0 so the opening grows from nothing, and all rows are cleared. Me.Height and
    ''' Me.Top go to the stash here because _isVisible is False.
    ''' </summary>
    Private Sub Initialize()
        If Not Me.IsHandleCreated Then Me.CreateHandle()
        MyBase.Visible = False
        _isVisible = False
        Me.Height = 0
        Me.Top = SystemInformation.WorkingArea.Bottom + 1

        OpenTimer.Interval = 10
        OpenTimer.Stop()
        CloseTimer.Interval = 1000
        CloseTimer.Stop()

        Label1.Text = ""
        Label2.Text = ""
        Label3.Text = ""
        Label4.Text = ""
        Label5.Text = ""
        Label6.Text = ""
        Label7.Text = ""
        Label8.Text = ""
        Label9.Text = ""
        Label10.Text = ""
    End Sub

    ''' <summary>
    ''' Puts currentLabel margin pixels below prevLabel, or at prevLabel's Top when prevLabel is
    ''' hidden.
    ''' </summary>
    Private Sub SetLabelPosition(ByVal prevLabel As Label, ByVal currentLabel As Label, ByVal margin As Integer)
        If prevLabel.Visible Then
            currentLabel.Top = prevLabel.Top + prevLabel.Height + margin
        Else
            currentLabel.Top = prevLabel.Top
        End If
    End Sub

    ''' <summary>
    ''' Anchors the bottom edge to the bottom of the working area for the current Height. For
    ''' BottomRight with a working-area right edge of 1920 and a width of 420, Left = 1920 - 420 -
    ''' 20 = 1480.
    ''' </summary>
    Private Sub SetDisplayPosition()
        Dim workingArea As Integer = SystemInformation.WorkingArea.Bottom
        Select Case Me.DisplayPosition
            Case DisplayPositions.BottomLeft
                Me.Top = workingArea - Me.Height
                Me.Left = POSITION_MARGIN_LEFT
            Case DisplayPositions.BottomCenter
                Me.Top = workingArea - Me.Height
                Me.Left = SystemInformation.WorkingArea.Right / 2 - Me.Width / 2
            Case DisplayPositions.BottomRight
                Me.Top = workingArea - Me.Height
                Me.Left = SystemInformation.WorkingArea.Right - Me.Width - POSITION_MARGIN_RIGHT
        End Select
    End Sub

    ''' <summary>
    ''' Collects every descendant of obj depth first, each parent before its children; obj itself is
    ''' not included.
    ''' </summary>
    Private Function GetAllChildControl(ByVal obj As Control) As ArrayList
        Dim result As New ArrayList()
        Call GetAllChildControl(obj, result)
        Return result
    End Function

    Private Sub GetAllChildControl(ByVal obj As Control, ByVal result As ArrayList)
        If result Is Nothing Then result = New ArrayList()
        Dim c As Control
        For Each c In obj.Controls
            result.Add(c)
            GetAllChildControl(c, result)
        Next
    End Sub

    ''' <summary>
    ''' Each control inside MessagePanel sends its Click to PopupWindow_Click, and MessagePanel
    ''' itself is wired by Handles; controls added after Load are not wired.
    ''' </summary>
    Private Sub PopupWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim c As Control
        For Each c In Me.GetAllChildControl(Me.MessagePanel)
            AddHandler c.Click, AddressOf Me.PopupWindow_Click
        Next
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click, CloseButton2.Click
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' One step of the opening animation; the target height ends 3 pixels below Label1, the lowest
    ''' row. Height grows by DisplaySpeed up to the target, so a taller height drops straight to it;
    ''' for example, starting at 40 with speed 15 and target 100 gives 55, 70, 85 and then 100.
    ''' </summary>
    Private Sub OpenTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenTimer.Tick
        Dim maxHeigt As Integer = Label1.Parent.Top + Label1.Top + Label1.Height + 3
        Dim nextHeigt As Integer = Height
        If (DisplaySpeed = 0) Then
            Me.Height = maxHeigt
        Else
            nextHeigt += DisplaySpeed
            nextHeigt = Math.Min(nextHeigt, maxHeigt)
            Me.Height = nextHeigt
        End If

        SetDisplayPosition()

        ' The window is shown before the countdown starts, because showing it resizes the form
        ' and the Resize handler stops CloseTimer.
        If Not Me.Visible Then Me.Visible = True

        If (Me.Height = maxHeigt) Then
            OpenTimer.Stop()
            ' When the target is reached, the countdown is drawn once straight away, and
            ' CloseTimer then continues it once a second.
            If DisplayTime = 0 Then
                CountDownLabel.Text = ""
            Else
                _closeCountDown = DisplayTime
                CloseTimer_Tick(Nothing, Nothing)
                CloseTimer.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows one dot per remaining second, hides the window when the count reaches 0, then
    ''' decrements. With DisplayTime 3 the label shows 3, 2, 1 and then no dots, and the window
    ''' hides about three seconds after it opens fully.
    ''' </summary>
    Private Sub CloseTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseTimer.Tick
        CountDownLabel.Text = Space(_closeCountDown).Replace(" ", "・")
        If (_closeCountDown = 0) Then
            CloseTimer.Stop()
            Me.Visible = False
        End If
        _closeCountDown -= 1
    End Sub

    ''' <summary>
    ''' The event is raised before hiding, so handlers still see the window shown.
    ''' </summary>
    Private Sub PopupWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MessagePanel.Click
        RaiseEvent PopupWindow_Clicked(e)
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' The left-button bit is tested with a mask, so the grab point is also recorded when other
    ''' buttons are held at the same time.
    ''' </summary>
    Private Sub ControlPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (e.Button And Windows.Forms.MouseButtons.Left) = MouseButtons.Left Then
            ' つかんだ位置を覚えておく (MouseMoveで移動量を求める)
            Me.mousePoint = New Point(e.X, e.Y)
        End If
    End Sub

    Private Sub ControlPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ControlPanel.MouseMove
        If (e.Button And Windows.Forms.MouseButtons.Left) = MouseButtons.Left Then
            ' Only horizontal movement is applied; the next OpenTimer_Tick moves the window back
            ' to its configured place unless DisplayPosition is Unknown.
            MyBase.Left += (e.X - Me.mousePoint.X)
        End If

    End Sub

    ''' <summary>
    ''' Any change of size cancels a running auto-close, so a window resized during the countdown
    ''' stays open until it is closed, clicked or given a new message.
    ''' </summary>
    Private Sub PopupWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        CloseTimer.Stop()
    End Sub
End Class
