'----------------------------------------------------------------------------------------'
' Event Timer
'----------------------------------------------------------------------------------------'
''' <summary>
''' Wraps System.Threading.Timer. Tick is raised on a thread-pool thread, so handlers that touch
''' controls must marshal to the UI thread.
''' </summary>
Public Class ThreadTimer

    ''' <summary>
    ''' Built once in the constructor and reused each time the timer is started again.
    ''' </summary>
    Private timerDelegate As System.Threading.TimerCallback

    ''' <summary>
    ''' Nothing while stopped. TimerStart and TimerStop test this field to decide whether to act.
    ''' </summary>
    Private Timer1 As System.Threading.Timer

    '----------------------------------------------------------------------------------------'
    ' TickEvent
    '----------------------------------------------------------------------------------------'
    ' Summary:
    '   Occurs when timer ticks.
    '----------------------------------------------------------------------------------------'
    Friend Event Tick()

    '----------------------------------------------------------------------------------------'
    ' Timer Event Interval
    '----------------------------------------------------------------------------------------'
    Private _interval As Integer = 1000
    ''' <summary>
    ''' Period in milliseconds, defaulting to 1000.
    ''' </summary>
    Friend Property Interval() As Integer
        Get
            Return _interval
        End Get
        Set(ByVal value As Integer)
            _interval = value
            ' While running, the timer restarts with a due time of 0, so a Tick follows right
            ' after each change. While stopped, the value is only stored and takes effect at the
            ' next TimerStart.
            If Not Timer1 Is Nothing Then
                Timer1.Change(0, value)
            End If
        End Set
    End Property

    '----------------------------------------------------------------------------------------'
    ' Time Event Status
    '----------------------------------------------------------------------------------------'
    Private _enabled As Boolean = False
    Friend ReadOnly Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
    End Property

    '----------------------------------------------------------------------------------------'
    ' Constructors
    '----------------------------------------------------------------------------------------'
    Public Sub New()

        ' Instantiate TimerCallBack delegate.
        timerDelegate = New System.Threading.TimerCallback(AddressOf Timer_Tick)

    End Sub

    '----------------------------------------------------------------------------------------'
    ' TimerStart
    '----------------------------------------------------------------------------------------'
    Public Sub TimerStart()
        ' Calling this again while running does nothing and keeps the current timer.
        If Not Timer1 Is Nothing Then
            Exit Sub
        End If
        ' 0秒後に1秒ごとにコールバックする。
        Timer1 = New System.Threading.Timer( _
            timerDelegate, Nothing, 0, Interval)
        ' A due time of 0 makes the first Tick fire immediately. Ticks are not held back by a
        ' handler that is still running, so a handler slower than Interval can overlap the next
        ' one.
        _enabled = True
    End Sub

    '----------------------------------------------------------------------------------------'
    ' TimerStop
    '----------------------------------------------------------------------------------------'
    Public Sub TimerStop()
        If Timer1 Is Nothing Then
            Exit Sub
        End If
        ' A callback already queued on the thread pool may still run after Dispose.
        Timer1.Dispose()
        ' Clearing the field lets a later TimerStart create a new timer.
        Timer1 = Nothing
        _enabled = False
    End Sub

    '----------------------------------------------------------------------------------------'
    ' Timer_Tick
    '----------------------------------------------------------------------------------------'
    Public Sub Timer_Tick(ByVal sender As Object)
        ' The sender argument is the Nothing state object passed to the Timer constructor.
        RaiseEvent Tick()
    End Sub

    '----------------------------------------------------------------------------------------'
    ' Dispose
    '----------------------------------------------------------------------------------------'
    Public Sub Dispose()
        ' This only stops the timer, so the object can still be started again afterwards.
        TimerStop()
    End Sub


End Class
