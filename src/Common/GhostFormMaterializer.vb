' Fades a form toward near transparency when the pointer comes back onto it after straying beyond
' a 16-pixel margin, and fades it back up when the pointer leaves or rests on a chosen edge.
' MouseWatchTimer polls Cursor.Position every 50 ms and classifies it with GetMouseArea. It
' compares the result with the previous sample and calls GhostStarter with a target. GhostTimer
' then steps Opacity by 0.13 every 20 ms until it matches TargetOpacity, which FormOpacity caps
' from above. PauseSwitch names edges whose bands, or whose crossing on entry, stop the fade-out.
' Enabled starts watching, or stops it and fades back.
Imports System.Runtime.InteropServices
Imports System.Drawing

Namespace Common
Friend Class GhostFormMaterializer

    Private Const OPACITY_LIMIT_MAX As Double = 1.0
    Private Const OPACITY_LIMIT_MIN As Double = 0.001
    Private Const DEFAULT_GHOST_STEP_OPACITY As Double = 0.13
    Private Const DEFAULT_GHOST_STEP_INTERVAL As Integer = 20
    Private Const DEFAULT_MOUSE_WATCH_INTERVAL As Integer = 50
    Private Const DEFAULT_MOUSE_LEAVE_MARGIN As Integer = 16
    Private Const DEFAULT_MOUSE_ON_BORDER_WIDTH As Integer = 16

    ''' <summary>
    ''' Pointer position and area from the previous watch tick. MouseWatchStarter seeds them, so the
    ''' first tick compares against where the pointer was when watching began.
    ''' </summary>
    Private _PrevMousePoint As Point
    Private _PrevMouseArea As eMouseArea
    ''' <summary>
    ''' True once the pointer has gone beyond the margin. Re-entering the form fades it out only
    ''' while this is True, and an entry across a paused edge clears it instead.
    ''' </summary>
    Private _IsMouseLeaved As Boolean

    Private WithEvents TargetForm As Form
    Private WithEvents MouseWatchTimer As Timer
    Private WithEvents GhostTimer As Timer

    ''' <summary>
    ''' Clamped opacity the form shows when not ghosted; TargetOpacity never reports more than this.
    ''' </summary>
    Private __formOpacity As Double
    ''' <summary>
    ''' Raw fade target; read it through TargetOpacity, which applies the clamps.
    ''' </summary>
    Private __targetOpacity As Double

    Private __ghostEnabled As Boolean

    ''' <summary>
    ''' Bit set of ePauseSwitch edges; any combination may be Or'd together.
    ''' </summary>
    Private _PauseSwitch As ePauseSwitch
    Friend Property PauseSwitch() As ePauseSwitch
        Get
            Return Me._PauseSwitch
        End Get
        Set(ByVal value As ePauseSwitch)
            Me._PauseSwitch = value
        End Set
    End Property

    ''' <summary>
    ''' The setter clamps to 0.001..1.0, so 0 becomes 0.001 and 1.5 becomes 1.0. Once the handle
    ''' exists, an enabled ghost re-runs GhostStarter so a fade honours the new ceiling; otherwise
    ''' the form takes the value at once.
    ''' </summary>
    Friend Property FormOpacity() As Double
        Get
            Return Me.__formOpacity
        End Get
        Set(ByVal value As Double)
            If value < OPACITY_LIMIT_MIN Then value = OPACITY_LIMIT_MIN
            If OPACITY_LIMIT_MAX < value Then value = OPACITY_LIMIT_MAX

            Me.__formOpacity = value

            If (Me.TargetForm IsNot Nothing) And Me.TargetForm.IsHandleCreated Then
                If Me.Enabled Then
                    Me.GhostStarter()
                Else
                    Me.TargetForm.Opacity = value
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' The getter clamps the stored target: above FormOpacity it yields FormOpacity, below 0.001 it
    ''' yields 0.001. With FormOpacity 0.8, a target of 1.0 reads as 0.8, so asking for
    ''' OPACITY_LIMIT_MAX means returning to FormOpacity.
    ''' </summary>
    Private Property TargetOpacity() As Double
        Get
            If FormOpacity < Me.__targetOpacity Then
                Return Me.__formOpacity
            End If

            If Me.__targetOpacity < OPACITY_LIMIT_MIN Then
                Return OPACITY_LIMIT_MIN
            End If

            Return Me.__targetOpacity
        End Get
        Set(ByVal value As Double)

            Me.__targetOpacity = value

        End Set
    End Property

    ''' <summary>
    ''' Enabling starts pointer watching, which happens only if the form is visible. Disabling stops
    ''' it and fades back to FormOpacity, so a ghosted form does not stay faded after being switched
    ''' off.
    ''' </summary>
    Friend Property Enabled() As Boolean
        Get
            Return Me.__ghostEnabled
        End Get
        Set(ByVal value As Boolean)
            Me.__ghostEnabled = value
            If value Then
                Me.MouseWatchStarter()
            Else
                Me.MouseWatchTimer.Stop()

                Me.TargetOpacity = Me.FormOpacity
                Me.GhostStarter()
            End If
        End Set
    End Property

    ''' <summary>
    ''' FormOpacity is set before the timers exist, and Enabled is still False then, so its setter
    ''' can only write Opacity directly. The final Enabled = False stops the watch timer and starts
    ''' a fade only if the form's opacity differs from FormOpacity.
    ''' </summary>
    Public Sub New(ByVal targetForm As Form)
        Me.TargetForm = targetForm
        Me.FormOpacity = targetForm.Opacity
        Me.PauseSwitch = ePauseSwitch.None
        Me._PrevMouseArea = eMouseArea.OnForm

        Me.MouseWatchTimer = New Timer
        Me.GhostTimer = New Timer
        Me.MouseWatchTimer.Interval = DEFAULT_MOUSE_WATCH_INTERVAL
        Me.GhostTimer.Interval = DEFAULT_GHOST_STEP_INTERVAL

        Me.Enabled = False
    End Sub
    ''' <summary>
    ''' Does nothing unless enabled and visible, so both VisibleChanged and Enabled can call it. It
    ''' seeds the previous sample, and a pointer already beyond the margin counts as having left, so
    ''' its first entry will ghost the form.
    ''' </summary>
    Private Sub MouseWatchStarter()
        If Me.Enabled And Me.TargetForm.Visible Then
            Me._PrevMouseArea = Me.GetMouseArea(Cursor.Position)
            Me._PrevMousePoint = Cursor.Position

            If Me._PrevMouseArea = eMouseArea.OutOfMargin Then
                Me._IsMouseLeaved = True
            Else
                Me._IsMouseLeaved = False
            End If

            Me.MouseWatchTimer.Start()
        End If
    End Sub
    ''' <summary>
    ''' Compares against the clamped TargetOpacity. A request for 1.0 while FormOpacity is 0.8 and
    ''' the form already shows 0.8 therefore starts nothing.
    ''' </summary>
    Private Sub GhostStarter()
        'if timer's running, simply discard any operation by substituting TargerOpacity.
        If Me.TargetOpacity = Me.TargetForm.Opacity Then Return
        Me.GhostTimer.Start()
    End Sub
    ''' <summary>
    ''' Stores the raw target first, then leaves the start check to the parameterless overload.
    ''' </summary>
    Private Sub GhostStarter(ByVal targetOpacity As Double)
        Me.TargetOpacity = targetOpacity
        Me.GhostStarter()
    End Sub

    ''' <summary>
    ''' Bounds are inclusive. With Left 100 and Width 300, x 100..400 is OnForm, x 84..99 or
    ''' 401..416 is OnMargin (when y fits the same way), and anything further is OutOfMargin.
    ''' </summary>
    Private Function GetMouseArea(ByVal mousePoint As Point) As eMouseArea

        Dim leftX As Integer = Me.TargetForm.Left
        Dim rightX As Integer = Me.TargetForm.Left + Me.TargetForm.Width
        Dim upY As Integer = Me.TargetForm.Top
        Dim downY As Integer = Me.TargetForm.Top + Me.TargetForm.Height

        If (leftX <= mousePoint.X) AndAlso _
            (mousePoint.X <= rightX) AndAlso _
            (upY <= mousePoint.Y) AndAlso _
            (mousePoint.Y <= downY) Then Return eMouseArea.OnForm

        leftX = leftX - DEFAULT_MOUSE_LEAVE_MARGIN
        rightX = rightX + DEFAULT_MOUSE_LEAVE_MARGIN
        upY = upY - DEFAULT_MOUSE_LEAVE_MARGIN
        downY = downY + DEFAULT_MOUSE_LEAVE_MARGIN

        If (leftX <= mousePoint.X) AndAlso _
            (mousePoint.X <= rightX) AndAlso _
            (upY <= mousePoint.Y) AndAlso _
            (mousePoint.Y <= downY) Then Return eMouseArea.OnMargin

        Return eMouseArea.OutOfMargin
    End Function
    ''' <summary>
    ''' Finds which edge the straight segment from moveStart to moveEnd crossed while heading into
    ''' the form, interpolating where it crossed. With form Left 50, Top 100, Width 200 and a move
    ''' from (100,80) to (130,120): mY 40, fixedY 20, ratio 0.5, fixedX 115, which lies in 50..250,
    ''' so Top. Edges are tried Top, Bottom, Left, Right and the first hit returns. With no hit the
    ''' function ends without Return and yields 0, None.
    ''' </summary>
    Private Function GetMousePassedBorder(ByVal moveStart As Point, ByVal moveEnd As Point, ByVal form As Form) As ePauseSwitch
        Dim fixedX As Integer
        Dim fixedY As Integer
        Dim mX As Integer
        Dim mY As Integer
        Dim rightX As Integer
        Dim downY As Integer
        Dim leftX As Integer
        Dim upY As Integer
        Dim ratio As Double
        Dim ret As ePauseSwitch = ePauseSwitch.None

        'Top
        leftX = form.Left
        rightX = form.Left + form.Width
        upY = form.Top
        downY = form.Top
        If (moveStart.Y <= upY) And (upY <= moveEnd.Y) Then

            mY = moveEnd.Y - moveStart.Y
            fixedY = upY - moveStart.Y
            ' mY is zero only when both points lie on the edge line; ratio 0 then takes
            ' moveStart.X as the crossing.
            ratio = If(mY = 0, 0.0, fixedY / mY)
            mX = moveEnd.X - moveStart.X
            fixedX = CInt(moveStart.X + mX * ratio)

            If (leftX <= fixedX) And (fixedX <= rightX) Then
                Return ePauseSwitch.Top
            End If
        End If

        'Bottom
        leftX = form.Left
        rightX = form.Left + form.Width
        upY = form.Top + form.Height
        downY = form.Top + form.Height
        ' Bottom and Right test the reverse order (end before start), catching upward and leftward
        ' moves that cross into the form.
        If (moveEnd.Y <= upY) And (upY <= moveStart.Y) Then

            mY = moveEnd.Y - moveStart.Y
            fixedY = upY - moveStart.Y
            ratio = If(mY = 0, 0.0, fixedY / mY)
            mX = moveEnd.X - moveStart.X
            fixedX = CInt(moveStart.X + mX * ratio)

            If (leftX <= fixedX) And (fixedX <= rightX) Then
                Return ePauseSwitch.Bottom
            End If
        End If

        'Left
        upY = form.Top
        downY = form.Top + form.Height
        leftX = form.Left
        rightX = form.Left
        If (moveStart.X <= leftX) And (leftX <= moveEnd.X) Then

            mX = moveEnd.X - moveStart.X
            fixedX = leftX - moveStart.X
            ratio = If(mX = 0, 0.0, fixedX / mX)
            mY = moveEnd.Y - moveStart.Y
            fixedY = CInt(moveStart.Y + mY * ratio)

            If (upY <= fixedY) And (fixedY <= downY) Then
                Return ePauseSwitch.Left
            End If
        End If

        'Right
        upY = form.Top
        downY = form.Top + form.Height
        leftX = form.Left + form.Width
        rightX = form.Left + form.Width
        If (moveEnd.X <= leftX) And (leftX <= moveStart.X) Then

            mX = moveEnd.X - moveStart.X
            fixedX = leftX - moveStart.X
            ratio = If(mX = 0, 0.0, fixedX / mX)
            mY = moveEnd.Y - moveStart.Y
            fixedY = CInt(moveStart.Y + mY * ratio)

            If (upY <= fixedY) And (fixedY <= downY) Then
                Return ePauseSwitch.Right
            End If
        End If

    End Function
    ''' <summary>
    ''' Powers of two, so edges combine with Or and are tested with And; Top Or Left is 3.
    ''' </summary>
    Friend Enum ePauseSwitch
        None = 0
        Top = 1
        Left = 2
        Bottom = 4
        Right = 8
    End Enum
    ''' <summary>
    ''' Returns every edge band that holds the point, each 16 pixels deep and inclusive at both
    ''' ends. A point in a corner yields two flags, e.g. Top Or Left.
    ''' </summary>
    Private Function GetMouseOnBorder(ByVal mouse As Point, ByVal form As Form) As ePauseSwitch
        Dim rightX As Integer
        Dim downY As Integer
        Dim ret As ePauseSwitch = ePauseSwitch.None

        'Top
        Dim leftX As Integer = form.Left
        rightX = form.Left + form.Width
        Dim upY As Integer = form.Top
        downY = form.Top + DEFAULT_MOUSE_ON_BORDER_WIDTH
        If (leftX <= mouse.X) AndAlso (mouse.X <= rightX) AndAlso (upY <= mouse.Y) AndAlso (mouse.Y <= downY) Then
            ret = ret Or ePauseSwitch.Top
        End If

        'Bottom
        leftX = form.Left
        rightX = form.Left + form.Width
        upY = form.Top + form.Height - DEFAULT_MOUSE_ON_BORDER_WIDTH
        downY = form.Top + form.Height
        If (leftX <= mouse.X) AndAlso (mouse.X <= rightX) AndAlso (upY <= mouse.Y) AndAlso (mouse.Y <= downY) Then
            ret = ret Or ePauseSwitch.Bottom
        End If

        'Left
        leftX = form.Left
        rightX = leftX + DEFAULT_MOUSE_ON_BORDER_WIDTH
        upY = form.Top
        downY = form.Top + form.Height
        If (leftX <= mouse.X) AndAlso (mouse.X <= rightX) AndAlso (upY <= mouse.Y) AndAlso (mouse.Y <= downY) Then
            ret = ret Or ePauseSwitch.Left
        End If

        'Right
        leftX = form.Left + form.Width - DEFAULT_MOUSE_ON_BORDER_WIDTH
        rightX = form.Left + form.Width
        upY = form.Top
        downY = form.Top + form.Height
        If (leftX <= mouse.X) AndAlso (mouse.X <= rightX) AndAlso (upY <= mouse.Y) AndAlso (mouse.Y <= downY) Then
            ret = ret Or ePauseSwitch.Right
        End If

        Return ret
    End Function
    ''' <summary>
    ''' Unlike Rectangle.Contains, Right and Bottom are inclusive here, so a 16-pixel band from
    ''' IsOnPauseSwitch covers 17 pixels.
    ''' </summary>
    Private Function IsOnRectangle(ByVal point As Point, ByVal targetArea As Rectangle) As Boolean
        If (targetArea.Left <= point.X) AndAlso _
            (point.X <= targetArea.Right) AndAlso _
            (targetArea.Top <= point.Y) AndAlso _
            (point.Y <= targetArea.Bottom) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Tests only the bands whose flag is set in PauseSwitch, using the same 16-pixel depth as
    ''' GetMouseOnBorder; with PauseSwitch None it returns False.
    ''' </summary>
    Private Function IsOnPauseSwitch(ByVal point As Point) As Boolean
        Dim inSector As Boolean = False
        Dim top As Integer = 0
        Dim left As Integer = 0
        Dim height As Integer = 0
        Dim width As Integer = 0

        If ((Me.PauseSwitch And ePauseSwitch.Top) = ePauseSwitch.Top) Then
            top = Me.TargetForm.Top
            left = Me.TargetForm.Left
            height = DEFAULT_MOUSE_ON_BORDER_WIDTH
            width = Me.TargetForm.Width
            inSector = Me.IsOnRectangle(point, New Rectangle(left, top, width, height))
            If inSector Then Return True
        End If

        If ((Me.PauseSwitch And ePauseSwitch.Left) = ePauseSwitch.Left) Then
            top = Me.TargetForm.Top
            left = Me.TargetForm.Left
            height = Me.TargetForm.Height
            width = DEFAULT_MOUSE_ON_BORDER_WIDTH
            inSector = Me.IsOnRectangle(point, New Rectangle(left, top, width, height))
            If inSector Then Return True
        End If

        If ((Me.PauseSwitch And ePauseSwitch.Bottom) = ePauseSwitch.Bottom) Then
            top = Me.TargetForm.Top + Me.TargetForm.Height - DEFAULT_MOUSE_ON_BORDER_WIDTH
            left = Me.TargetForm.Left
            height = DEFAULT_MOUSE_ON_BORDER_WIDTH
            width = Me.TargetForm.Width
            inSector = Me.IsOnRectangle(point, New Rectangle(left, top, width, height))
            If inSector Then Return True
        End If

        If ((Me.PauseSwitch And ePauseSwitch.Right) = ePauseSwitch.Right) Then
            top = Me.TargetForm.Top
            left = Me.TargetForm.Left + Me.TargetForm.Width - DEFAULT_MOUSE_ON_BORDER_WIDTH
            height = Me.TargetForm.Height
            width = DEFAULT_MOUSE_ON_BORDER_WIDTH
            inSector = Me.IsOnRectangle(point, New Rectangle(left, top, width, height))
            If inSector Then Return True
        End If

        Return False
    End Function
    Private Enum eMouseArea
        OnForm = 0
        OnMargin = 1
        OutOfMargin = 2
    End Enum

    ''' <summary>
    ''' Acts on the change between the previous and current area, checking branches in order so a
    ''' paused band wins first. Leaving beyond the margin, or stepping from form to margin, fades
    ''' in. Entering the form from outside fades out only if the pointer had left beyond the margin,
    ''' unless the move since the last sample crossed a paused edge.
    ''' </summary>
    Private Sub MouseWatchTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MouseWatchTimer.Tick
        Dim currentPoint As Point = Cursor.Position
        Dim currentMouseArea As eMouseArea
        Dim prevMouseArea As eMouseArea = Me._PrevMouseArea

        currentMouseArea = Me.GetMouseArea(currentPoint)

        Try
            ' While the pointer rests on a paused band the form stays at FormOpacity and the left
            ' state is cleared, so coming back from the margin later does not ghost it.
            If (currentMouseArea = eMouseArea.OnForm) AndAlso (Me.IsOnPauseSwitch(currentPoint)) Then
                Me.GhostStarter(OPACITY_LIMIT_MAX)
                Me._IsMouseLeaved = False

            ElseIf (prevMouseArea <> eMouseArea.OutOfMargin) And _
                (currentMouseArea = eMouseArea.OutOfMargin) Then
                Me.GhostStarter(OPACITY_LIMIT_MAX)
                Me._IsMouseLeaved = True

            ElseIf (prevMouseArea = eMouseArea.OnForm) And _
                (currentMouseArea = eMouseArea.OnMargin) Then
                Me.GhostStarter(OPACITY_LIMIT_MAX)

            ElseIf (prevMouseArea <> eMouseArea.OnForm) And _
                (currentMouseArea = eMouseArea.OnForm) Then

                If Me._IsMouseLeaved Then
                    If Me.PauseSwitch <> ePauseSwitch.None Then
                        Dim getPas As ePauseSwitch = Me.GetMousePassedBorder(Me._PrevMousePoint, currentPoint, Me.TargetForm)
                        If getPas <> ePauseSwitch.None Then
                            ' A crossing counts only if its edge is among the paused ones; Exit
                            ' Try skips the fade but still records this sample below.
                            If (Me.PauseSwitch And getPas) = getPas Then
                                Me._IsMouseLeaved = False
                                Exit Try
                            End If
                        End If
                    End If

                    Me.GhostStarter(OPACITY_LIMIT_MIN)

                End If
            End If
        Catch ex As Exception
            ' The error is written to the console and rethrown, so the previous sample is not
            ' updated on that tick.
            Console.WriteLine(ex.ToString)
            Throw ex
        End Try

        ' Storing the sample after the branches makes the next tick treat it as previous, so each
        ' transition acts once rather than on every tick.
        Me._PrevMousePoint = currentPoint
        Me._PrevMouseArea = currentMouseArea
    End Sub
    ''' <summary>
    ''' Moves at most 0.13 per 20 ms tick, clamped so it lands exactly on the target. Going from 1.0
    ''' to 0.001 takes eight ticks: about 0.87, 0.74, 0.61, 0.48, 0.35, 0.22, 0.09, then 0.001. Only
    ''' one branch can change Opacity in a tick, and the timer stops once opacity and target match.
    ''' </summary>
    Private Sub GhostTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GhostTimer.Tick
        If Me.TargetOpacity > Me.TargetForm.Opacity Then
            Dim w As Double = Me.TargetForm.Opacity
            w += DEFAULT_GHOST_STEP_OPACITY
            Me.TargetForm.Opacity = System.Math.Min(w, Me.TargetOpacity)
        End If
        If Me.TargetOpacity < Me.TargetForm.Opacity Then
            Dim w As Double = Me.TargetForm.Opacity
            w -= DEFAULT_GHOST_STEP_OPACITY
            Me.TargetForm.Opacity = System.Math.Max(w, Me.TargetOpacity)
        End If
        If Me.TargetOpacity = Me.TargetForm.Opacity Then Me.GhostTimer.Stop()
    End Sub

    ''' <summary>
    ''' Watching follows visibility. Hiding stops polling; showing re-seeds and restarts it through
    ''' MouseWatchStarter, which still checks Enabled.
    ''' </summary>
    Private Sub TargetForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TargetForm.VisibleChanged
        If Me.TargetForm.Visible Then
            Me.MouseWatchStarter()
        Else
            Me.MouseWatchTimer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Stops pointer watching and fading when the form closes. Enabled goes first, since disabling
    ''' starts the fade back to FormOpacity.
    ''' </summary>
    Private Sub TargetForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles TargetForm.FormClosed
        Me.Enabled = False
        Me.MouseWatchTimer.Stop()
        Me.GhostTimer.Stop()
    End Sub

End Class
End Namespace
