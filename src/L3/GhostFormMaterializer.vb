' Fades a form's opacity in steps, driven by where the mouse pointer goes around it. One timer
' polls the pointer and sorts it into three areas: on the form, within a margin around it, or
' beyond that margin. A second timer moves Opacity toward a target, one step per tick. The target
' is full opacity (the FormOpacity ceiling) by default, and near zero when the pointer comes back
' onto the form after leaving beyond the margin. Edges chosen in PauseSwitch block that fade when
' the pointer enters through them or rests on their border strip. Enabled starts or stops the
' polling, and VisibleChanged does the same as the form is shown or hidden.
Namespace L3
    Friend Class GhostFormMaterializer
        ''' <summary>
        ''' These are the bounds for FormOpacity and for any target. Even the most transparent state
        ''' keeps 0.001.
        ''' </summary>
        Private Const OPACITY_LIMIT_MAX As Double = 1.0#
        Private Const OPACITY_LIMIT_MIN As Double = 0.001
        ''' <summary>
        ''' Each ghost tick changes opacity by at most 0.13. Going from 0.8 down to 0.001 takes 7
        ''' ticks of 20 ms, about 140 ms.
        ''' </summary>
        Private Const DEFAULT_GHOST_STEP_OPACITY As Double = 0.13
        Private Const DEFAULT_GHOST_STEP_INTERVAL As Integer = 20
        ''' <summary>
        ''' The pointer is polled every 50 ms. Between two polls it can cross an edge, which
        ''' GetMousePassedBorder rebuilds.
        ''' </summary>
        Private Const DEFAULT_MOUSE_WATCH_INTERVAL As Integer = 50
        ''' <summary>
        ''' The margin band spreads 16 pixels beyond each side of the form's bounds.
        ''' </summary>
        Private Const DEFAULT_MOUSE_LEAVE_MARGIN As Integer = 16
        ''' <summary>
        ''' Each border strip used for pausing reaches 16 pixels in from an edge, with both ends
        ''' counted.
        ''' </summary>
        Private Const DEFAULT_MOUSE_ON_BORDER_WIDTH As Integer = 16

        ''' <summary>
        ''' These are bit flags that can be combined, for example Top Or Left = 3. All four together
        ''' make 15.
        ''' </summary>
        Friend Enum ePauseSwitch As Integer
            None = 0
            Top = 1
            Left = 2
            Bottom = 4
            Right = 8
        End Enum

        ''' <summary>
        ''' The point and area seen at the last completed poll, against which each tick compares.
        ''' </summary>
        Private _PrevMousePoint As Point
        Private _PrevMouseArea As eMouseArea
        ''' <summary>
        ''' This turns True only when the pointer goes beyond the margin. Only then can a return
        ''' onto the form start the fade to near-transparent.
        ''' </summary>
        Private _IsMouseLeaved As Boolean
        Private WithEvents TargetForm As Form
        Private WithEvents MouseWatchTimer As Timer
        Private WithEvents GhostTimer As Timer
        ''' <summary>
        ''' __formOpacity is the ceiling for every fade. __targetOpacity is the raw goal, clamped
        ''' when read through TargetOpacity.
        ''' </summary>
        Private __formOpacity As Double
        Private __targetOpacity As Double
        Private __ghostEnabled As Boolean
        Private __pauseSwitch As ePauseSwitch = ePauseSwitch.None

        ''' <summary>
        ''' Changing this has no effect right away. The next poll tick reads the new value.
        ''' </summary>
        Friend Property PauseSwitch As ePauseSwitch
            Get
                Return __pauseSwitch
            End Get
            Set(value As ePauseSwitch)
                __pauseSwitch = value
            End Set
        End Property

        Friend Property FormOpacity As Double
            Get
                Return __formOpacity
            End Get
            Set(value As Double)
                ' Clamped into 0.001 to 1.0, so 1.5 becomes 1.0 and 0 becomes 0.001.
                If value < OPACITY_LIMIT_MIN Then value = OPACITY_LIMIT_MIN
                If OPACITY_LIMIT_MAX < value Then value = OPACITY_LIMIT_MAX
                __formOpacity = value
                ' Before the handle exists, the value is only stored. When Enabled, it fades
                ' toward the new ceiling; otherwise Opacity is set at once. The constructor sets
                ' this while Enabled is still False, so the timers, not yet created, are never
                ' touched.
                If Not TargetForm Is Nothing And TargetForm.IsHandleCreated Then
                    If Me.Enabled Then
                        GhostStarter()
                    Else
                        TargetForm.Opacity = value
                    End If
                End If
            End Set
        End Property
        Private Property TargetOpacity As Double
            Get
                ' The goal is kept within 0.001 and FormOpacity. With FormOpacity 0.7, a stored
                ' 1.0 reads as 0.7 and a stored 0 as 0.001, so OPACITY_LIMIT_MAX really means
                ' "back to FormOpacity".
                If __targetOpacity > FormOpacity Then Return __formOpacity
                If __targetOpacity < OPACITY_LIMIT_MIN Then Return OPACITY_LIMIT_MIN
                Return __targetOpacity
            End Get
            Set(value As Double)
                __targetOpacity = value
            End Set
        End Property
        Friend Property Enabled As Boolean
            Get
                Return __ghostEnabled
            End Get
            Set(value As Boolean)
                ' Enabling only starts polling, and only while the form is visible. Disabling
                ' stops polling and fades back to FormOpacity.
                __ghostEnabled = value
                If value Then
                    MouseWatchStarter()
                Else
                    MouseWatchTimer.Stop()
                    TargetOpacity = FormOpacity
                    GhostStarter()
                End If
            End Set
        End Property
        Private Enum eMouseArea As Integer
            OnForm = 0
            OnMargin = 1
            OutOfMargin = 2
        End Enum

        ''' <summary>
        ''' Both timers must exist before the Enabled assignment at the end, because its False
        ''' branch calls Stop on one and may Start the other.
        ''' </summary>
        Sub New(ByVal form As Form)
            TargetForm = form
            FormOpacity = form.Opacity
            PauseSwitch = ePauseSwitch.None
            _PrevMouseArea = eMouseArea.OnForm
            MouseWatchTimer = New Timer
            GhostTimer = New Timer
            MouseWatchTimer.Interval = DEFAULT_MOUSE_WATCH_INTERVAL
            GhostTimer.Interval = DEFAULT_GHOST_STEP_INTERVAL
            Enabled = False
        End Sub

        Private Sub MouseWatchStarter()
            ' The previous area and point are seeded from the current pointer, so the first tick
            ' does not see a change that never happened. A pointer already beyond the margin
            ' counts as having left.
            If Enabled And TargetForm.Visible Then
                _PrevMouseArea = GetMouseArea(Cursor.Position)
                _PrevMousePoint = Cursor.Position
                If _PrevMouseArea = eMouseArea.OutOfMargin Then
                    _IsMouseLeaved = True
                Else
                    _IsMouseLeaved = False
                End If
                MouseWatchTimer.Start()
            End If
        End Sub

        Private Sub GhostStarter()
            ' The timer runs only while the clamped target differs from the form's Opacity.
            If TargetOpacity <> TargetForm.Opacity Then
                GhostTimer.Start()
            End If
        End Sub
        Private Sub GhostStarter(ByVal opacity As Double)
            TargetOpacity = opacity
            GhostStarter()
        End Sub

        Private Function GetMouseArea(ByVal mousePoint As Point) As eMouseArea
            ' Both ends of each range count. With Left 100 and Width 200, X 100 to 300 is on the
            ' form, X 84 to 316 is in the margin, and anything else is out of margin.
            Dim left As Integer = TargetForm.Left
            Dim right As Integer = TargetForm.Left + TargetForm.Width
            Dim top As Integer = TargetForm.Top
            Dim bottom As Integer = TargetForm.Top + TargetForm.Height

            If left <= mousePoint.X And mousePoint.X <= right And
               top <= mousePoint.Y And mousePoint.Y <= bottom Then Return eMouseArea.OnForm

            left -= DEFAULT_MOUSE_LEAVE_MARGIN
            right += DEFAULT_MOUSE_LEAVE_MARGIN
            top -= DEFAULT_MOUSE_LEAVE_MARGIN
            bottom += DEFAULT_MOUSE_LEAVE_MARGIN

            If left <= mousePoint.X And mousePoint.X <= right And
               top <= mousePoint.Y And mousePoint.Y <= bottom Then Return eMouseArea.OnMargin

            Return eMouseArea.OutOfMargin
        End Function

        ''' <summary>
        ''' Follows the straight segment between two polls to find which edge line the pointer
        ''' crossed, then checks that the crossing point lies on that edge. Example: from (150,80)
        ''' to (170,120) with Top 100 gives r = 20 / 40 = 0.5 and x = 150 + 20 * 0.5 = 160; inside
        ''' Left to Right, that is Top. Only the first hit in the order Top, Bottom, Left, Right is
        ''' returned, and each edge counts only for inward motion. An edge line the pointer moved
        ''' along is not the one it crossed.
        ''' </summary>
        Private Function GetMousePassedBorder(ByVal moveStart As Point,
                                              ByVal moveEnd As Point,
                                              ByVal form As Form) _
                                              As ePauseSwitch
            Dim ret As ePauseSwitch = ePauseSwitch.None

            Dim left As Integer = form.Left
            Dim right As Integer = form.Left + form.Width
            Dim top As Integer = form.Top
            Dim bottom As Integer = top
            'Top
            If moveStart.Y <= top And top <= moveEnd.Y And moveStart.Y <> moveEnd.Y Then
                ' h cannot be zero because the condition requires different Y values. r is the
                ' share of the move done when the pointer reaches the edge line.
                Dim h As Integer = moveEnd.Y - moveStart.Y
                Dim p As Integer = top - moveStart.Y
                Dim r As Double = CDbl(p) / h

                Dim w As Integer = moveEnd.X - moveStart.X
                Dim x As Integer = CInt(moveStart.X + w * r)

                If left <= x And x <= right Then Return ePauseSwitch.Top
            End If
            'Bottom
            left = form.Left
            right = form.Left + form.Width
            top = form.Top + form.Height
            bottom = form.Top + form.Height
            If moveEnd.Y <= top And top <= moveStart.Y And moveStart.Y <> moveEnd.Y Then
                ' When moving up, h and p are both negative, so r stays positive. From Y 320 to Y
                ' 280 across a bottom at 300, h = -40, p = -20 and r = 0.5.
                Dim h As Integer = moveEnd.Y - moveStart.Y
                Dim p As Integer = top - moveStart.Y
                Dim r As Double = CDbl(p) / h

                Dim w As Integer = moveEnd.X - moveStart.X
                Dim x As Integer = CInt(moveStart.X + w * r)

                If left <= x And x <= right Then Return ePauseSwitch.Bottom
            End If
            'Left
            top = form.Top
            bottom = form.Top + form.Height
            left = form.Left
            right = form.Left
            If moveStart.X <= left And left <= moveEnd.X And moveStart.X <> moveEnd.X Then
                ' w is nonzero by the condition above, and y is the height at which the segment
                ' meets the left edge line.
                Dim w As Integer = moveEnd.X - moveStart.X
                Dim p As Integer = left - moveStart.X
                Dim r As Double = CDbl(p) / w

                Dim h As Integer = moveEnd.Y - moveStart.Y
                Dim y As Integer = CInt(moveStart.Y + h * r)

                If top <= y And y <= bottom Then Return ePauseSwitch.Left
            End If
            'Right
            top = form.Top
            bottom = form.Top + form.Height
            left = form.Left + form.Width
            right = form.Left + form.Width
            If moveEnd.X <= left And left <= moveStart.X And moveStart.X <> moveEnd.X Then
                ' Here w and p are negative together, which mirrors the Bottom case for a pointer
                ' moving left across the right edge.
                Dim w As Integer = moveEnd.X - moveStart.X
                Dim p As Integer = left - moveStart.X
                Dim r As Double = CDbl(p) / w

                Dim h As Integer = moveEnd.Y - moveStart.Y
                Dim y As Integer = CInt(moveStart.Y + h * r)

                If top <= y And y <= bottom Then Return ePauseSwitch.Right
            End If
            Return ret
        End Function
        Private Function GetMouseOnBorder(ByVal mouse As Point,
                                          ByVal form As Form) _
                                          As ePauseSwitch
            ' A flag is set for each 16-pixel strip the point lies in. At a corner two flags are
            ' set, for example Top Or Left. On a form no taller than 32 pixels, Top and Bottom can
            ' both be set.
            Dim ret As ePauseSwitch = ePauseSwitch.None

            Dim left As Integer = form.Left
            Dim right As Integer = form.Left + form.Width
            Dim top As Integer = form.Top
            Dim bottom As Integer = form.Top + DEFAULT_MOUSE_ON_BORDER_WIDTH
            'Top
            If left <= mouse.X And mouse.X <= right And
               top <= mouse.Y And mouse.Y <= bottom Then ret = ret Or ePauseSwitch.Top

            'Bottom
            left = form.Left
            right = form.Left + form.Width
            top = form.Top + form.Height - DEFAULT_MOUSE_ON_BORDER_WIDTH
            bottom = form.Top + form.Height
            If left <= mouse.X And mouse.X <= right And
               top <= mouse.Y And mouse.Y <= bottom Then ret = ret Or ePauseSwitch.Bottom

            'Left
            left = form.Left
            right = form.Left + DEFAULT_MOUSE_ON_BORDER_WIDTH
            top = form.Top
            bottom = form.Top + form.Height
            If left <= mouse.X And mouse.X <= right And
               top <= mouse.Y And mouse.Y <= bottom Then ret = ret Or ePauseSwitch.Left

            'Right
            left = form.Left + form.Width - DEFAULT_MOUSE_ON_BORDER_WIDTH
            right = form.Left + form.Width
            top = form.Top
            bottom = form.Top + form.Height
            If left <= mouse.X And mouse.X <= right And
               top <= mouse.Y And mouse.Y <= bottom Then ret = ret Or ePauseSwitch.Right

            Return ret
        End Function

        Private Function IsOnRectangle(ByVal point As Point, _
                                       ByVal targetArea As Rectangle) As Boolean
            ' Right and Bottom count as inside, unlike Rectangle.Contains, so each strip is one
            ' pixel wider than its width.
            If targetArea.Left <= point.X And point.X <= targetArea.Right And
               targetArea.Top <= point.Y And point.Y <= targetArea.Bottom _
               Then Return True
            Return False
        End Function
        Private Function IsOnPauseSwitch(ByVal point As Point) As Boolean
            ' Only strips whose flag is set in PauseSwitch are tested, in the order Top, Left,
            ' Bottom, Right, and the first hit returns True.
            Dim inSector As Boolean = False
            Dim top As Integer = 0
            Dim left As Integer = 0
            Dim height As Integer = 0
            Dim width As Integer = 0

            If (PauseSwitch And ePauseSwitch.Top) = ePauseSwitch.Top Then
                top = TargetForm.Top
                left = TargetForm.Left
                height = DEFAULT_MOUSE_ON_BORDER_WIDTH
                width = TargetForm.Width
                inSector = IsOnRectangle(point, New Rectangle(left, top, width, height))
                If inSector Then Return True
            End If

            If (PauseSwitch And ePauseSwitch.Left) = ePauseSwitch.Left Then
                top = TargetForm.Top
                left = TargetForm.Left
                height = TargetForm.Height
                width = DEFAULT_MOUSE_ON_BORDER_WIDTH
                inSector = IsOnRectangle(point, New Rectangle(left, top, width, height))
                If inSector Then Return True
            End If

            If (PauseSwitch And ePauseSwitch.Bottom) = ePauseSwitch.Bottom Then
                top = TargetForm.Top + TargetForm.Height - DEFAULT_MOUSE_ON_BORDER_WIDTH
                left = TargetForm.Left
                height = DEFAULT_MOUSE_ON_BORDER_WIDTH
                width = TargetForm.Width
                inSector = IsOnRectangle(point, New Rectangle(left, top, width, height))
                If inSector Then Return True
            End If

            If (PauseSwitch And ePauseSwitch.Right) = ePauseSwitch.Right Then
                top = TargetForm.Top
                left = TargetForm.Left + TargetForm.Width - DEFAULT_MOUSE_ON_BORDER_WIDTH
                height = TargetForm.Height
                width = DEFAULT_MOUSE_ON_BORDER_WIDTH
                inSector = IsOnRectangle(point, New Rectangle(left, top, width, height))
                If inSector Then Return True
            End If

            Return False
        End Function

        Private Sub MouseWatchTimer_Tick(ByVal sender As Object, _
                                         ByVal e As EventArgs) _
                                         Handles MouseWatchTimer.Tick

            ' The area is worked out once per tick and kept at the end as the previous area.
            Dim mousePoint As Point = Cursor.Position
            Dim prevMouseArea As eMouseArea = _PrevMouseArea
            Dim currMouseArea As eMouseArea = GetMouseArea(mousePoint)

            Try

                ' With no edge chosen, or with all four, the pointer's path plays no part and the
                ' form stays at full opacity. The Return inside Try also skips saving the point
                ' and area at the end.
                If PauseSwitch = ePauseSwitch.None Then
                    GhostStarter(OPACITY_LIMIT_MAX)
                    Return
                End If
                If PauseSwitch = (ePauseSwitch.Top Or ePauseSwitch.Left Or ePauseSwitch.Bottom Or ePauseSwitch.Right) Then
                    GhostStarter(OPACITY_LIMIT_MAX)
                    Return
                End If

                ' A pointer resting on a chosen border strip keeps the form solid. Clearing the
                ' flag means a later move onto the form does not fade it.
                If currMouseArea = eMouseArea.OnForm AndAlso
                   IsOnPauseSwitch(mousePoint) Then
                    GhostStarter(OPACITY_LIMIT_MAX)
                    _IsMouseLeaved = False
                ElseIf (prevMouseArea <> eMouseArea.OutOfMargin) And
                   currMouseArea = eMouseArea.OutOfMargin Then
                    ' Going beyond the margin restores opacity and marks the pointer as having
                    ' left.
                    GhostStarter(OPACITY_LIMIT_MAX)
                    _IsMouseLeaved = True
                ElseIf prevMouseArea = eMouseArea.OnForm And
                   currMouseArea = eMouseArea.OnMargin Then
                    ' Going from the form into the margin restores opacity but does not mark a
                    ' leave, so coming straight back changes nothing.
                    GhostStarter(OPACITY_LIMIT_MAX)
                ElseIf (prevMouseArea <> eMouseArea.OnForm) And
                       currMouseArea = eMouseArea.OnForm Then
                    ' When the pointer comes back from the margin without having left beyond it,
                    ' the tick does nothing.
                    If Not _IsMouseLeaved Then Exit Try
                    If Not PauseSwitch = ePauseSwitch.None Then
                        ' The crossing is rebuilt from the last polled point. Entering through a
                        ' chosen edge cancels the fade and clears the leave mark.
                        Dim ret As ePauseSwitch = _
                            GetMousePassedBorder(_PrevMousePoint, mousePoint, TargetForm)
                        If Not ret = ePauseSwitch.None AndAlso
                           (PauseSwitch And ret) = ret Then
                            _IsMouseLeaved = False
                            Exit Try
                        End If
                    End If
                    ' Any other re-entry after leaving fades the form down to 0.001.
                    GhostStarter(OPACITY_LIMIT_MIN)
                End If

            Catch ex As Exception
                Console.WriteLine(ex.ToString)
                Throw ex
            End Try

            ' Only reached after Try finishes normally or by Exit Try, so this tick becomes the
            ' previous state for the next one.
            _PrevMousePoint = mousePoint
            _PrevMouseArea = currMouseArea
        End Sub

        Private Sub GhostTimer_Tick(ByVal sender As Object, _
                                    ByVal e As EventArgs) _
                                    Handles GhostTimer.Tick
            ' Min and Max stop each step at the target, so the last step lands on it and the
            ' equality test below can stop the timer.
            If TargetOpacity > TargetForm.Opacity Then
                '単調信号の作成
                Dim op As Double = TargetForm.Opacity
                op += DEFAULT_GHOST_STEP_OPACITY
                TargetForm.Opacity = Math.Min(op, TargetOpacity)
            End If
            If TargetOpacity < TargetForm.Opacity Then
                '単調減少信号の作成
                Dim op As Double = TargetForm.Opacity
                op -= DEFAULT_GHOST_STEP_OPACITY
                TargetForm.Opacity = Math.Max(op, TargetOpacity)
            End If
            If TargetOpacity = TargetForm.Opacity Then
                GhostTimer.Stop()
            End If
        End Sub

        Private Sub TargetForm_VisibleChanged(sender As Object, e As EventArgs) Handles TargetForm.VisibleChanged
            ' Showing the form starts polling only when Enabled, because MouseWatchStarter checks
            ' it. Hiding stops polling but lets a fade already running finish.
            If TargetForm.Visible Then
                MouseWatchStarter()
            Else
                MouseWatchTimer.Stop()
            End If
        End Sub

        Private Sub TargetForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles TargetForm.FormClosed
            ' Stops both timers once the form is closed. Enabled goes first: disabling starts the
            ' fade back to FormOpacity, which a closed form must not get.
            Enabled = False
            MouseWatchTimer.Stop()
            GhostTimer.Stop()
        End Sub

    End Class
End Namespace
