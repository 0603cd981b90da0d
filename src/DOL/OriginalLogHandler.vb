' Watches log entries for a set of special messages and turns them into timed signals and
' generated log lines. Read queues one SignalInfo per matching entry, with an end time already
' shifted from the entry's time. Queued signals have no effect until ReadCommit drains the queue,
' keeps the last meaningful signal of each kind, stores the resulting deadlines and raises
' SendSignal. Each Tick of _ThreadTimer checks those deadlines against the span since the previous
' tick and raises SendOriginalLog for each one crossed.
Imports JALMERIX.L3

Namespace DOL
''' <summary>
''' ログ監視クラス(タロットのタイマー、嵐のタイマー等)
''' </summary>
Class OriginalLogHandler
#Region "定数"
    ''' <summary>
    ''' LogReader passes this text to LogHandleThread.CreateOriginalLog to build its read-start
    ''' marker line.
    ''' </summary>
    Friend Const CON_ORIGINAL_LOG_READSTART As String = "*** ログ監視開始"
#End Region

#Region "メンバー変数"
    Private WithEvents _ThreadTimer As New ThreadTimer
    ''' <summary>
    ''' These are deadlines, where Date.MinValue means unset. Assigning Nothing to a DateTime in VB
    ''' gives this same default, and several places clear the deadlines that way.
    ''' </summary>
    Private _DateTime_ArashiEnd As DateTime = Date.MinValue
    Private _DateTime_TarotLast10 As DateTime = Date.MinValue
    Private _DateTime_TarotLast2 As DateTime = Date.MinValue
    Private _DateTime_TarotEnd As DateTime = Date.MinValue
    Private _DateTime_Logout As DateTime = Date.MinValue '放置状態含まず
    Private _EventQueue As New Queue(Of SignalInfo)
#End Region

#Region "コンストラクタ"
    Friend Sub New()
        _ThreadTimer.Interval = Define.LogTimer.OriginalLogInterval
    End Sub
#End Region

#Region "プロパティ"
#End Region

#Region "イベント"
    Friend Event SendSignal(ByVal signalInfo As SignalInfo)
    Friend Event SendOriginalLog(ByVal message As String)
#End Region

#Region "メソッド"
    Friend Sub Read(ByVal logLinesList As List(Of LogLines))
        For Each logLines As LogLines In logLinesList
            Read(logLines.Lines)
        Next
    End Sub
    Friend Sub Read(ByVal logLines As List(Of LogInfo))
        For Each x As LogInfo In logLines
            Read(x)
        Next
    End Sub
    Friend Sub ReadCommit()
        Dim signalInfoArashi As SignalInfo = Nothing
        Dim signalInfoTarot As SignalInfo = Nothing
        Dim signalInfoEnd As SignalInfo = Nothing
        Dim signalInfoLogout As SignalInfo = Nothing
        Dim signalInfoHouchi As SignalInfo = Nothing
        Dim signaInfo As SignalInfo

        ' A later signal overrides an earlier one of the same kind, so a batch replayed from old
        ' log lines ends in its last state only.
        While _EventQueue.Count > 0
            signaInfo = _EventQueue.Dequeue
            Select Case signaInfo.Signal
                Case SignalInfo.eSignal.ArashiStart
                    signalInfoArashi = signaInfo
                Case SignalInfo.eSignal.TarotStart
                    ' A new start drops any tarot signals queued before it. A start whose end has
                    ' already passed (SetTime gave MinValue) leaves none.
                    signalInfoTarot = Nothing
                    signalInfoEnd = Nothing
                    If signaInfo.EndTime > Date.Now Then
                        signalInfoTarot = signaInfo
                    End If
                Case SignalInfo.eSignal.TarotEffect
                    signalInfoEnd = signaInfo
                ' The end is handed on at once, as the "*** ログアウト" line does, so the control
                ' bar's countdown and the 10/2-minute reminders stop. A later start in the same
                ' batch is still sent after this loop.
                Case SignalInfo.eSignal.TarotEnd
                    signalInfoTarot = Nothing
                    signalInfoEnd = Nothing
                    _DateTime_TarotEnd = Nothing
                    _DateTime_TarotLast10 = Nothing
                    _DateTime_TarotLast2 = Nothing
                    RaiseEvent SendSignal(signaInfo)
                Case SignalInfo.eSignal.LogoutStart, SignalInfo.eSignal.HouchiStart
                    ' A second logout or Houchi start in the same batch also drops the pending
                    ' tarot signals.
                    If signalInfoLogout IsNot Nothing Then
                        signalInfoTarot = Nothing
                        signalInfoEnd = Nothing
                    End If
                    signalInfoLogout = signaInfo
                    signalInfoHouchi = Nothing
                Case SignalInfo.eSignal.LogoutCancel, SignalInfo.eSignal.HouchiCancel
                    signalInfoLogout = Nothing
                    signalInfoHouchi = signaInfo
                Case SignalInfo.eSignal.Logout
                    signalInfoLogout = Nothing
                    signalInfoHouchi = Nothing
                    signalInfoTarot = Nothing
                    signalInfoEnd = Nothing
            End Select
        End While


        ' The tarot countdown starts only if its end is still ahead and no pending logout deadline
        ' has already passed.
        Dim startAny As Boolean = False
        If signalInfoTarot IsNot Nothing Then
            If signalInfoTarot.EndTime <= Date.Now Then
                GoTo ClearSignalingZone
            End If
            If signalInfoLogout IsNot Nothing Then
                If signalInfoLogout.EndTime <= Date.Now Then
                    GoTo ClearSignalingZone
                End If
            End If
            startAny = True
        End If
ClearSignalingZone:

        If startAny Then
            Dim tmpEndTime As DateTime = signalInfoTarot.EndTime
            ' SetTime clears a reminder whose moment has already passed. For example, an end 5
            ' minutes away keeps the 2-minute reminder and sets the 10-minute one to MinValue.
            SetTime(_DateTime_TarotEnd, tmpEndTime, 0, 0, 0)
            SetTime(_DateTime_TarotLast2, _DateTime_TarotEnd, 0, -2, 0)
            SetTime(_DateTime_TarotLast10, _DateTime_TarotEnd, 0, -10, 0)
            RaiseEvent SendSignal(signalInfoTarot)
            _ThreadTimer.TimerStart()
        End If

        If _DateTime_TarotEnd > Date.MinValue AndAlso signalInfoEnd IsNot Nothing AndAlso signalInfoEnd.EndTime > Date.MinValue Then
            Dim tmpEndTime As DateTime
            If signalInfoEnd.EndTime.Second < tmpEndTime.Second Then
                Dim i As Integer = 0
                i = tmpEndTime.Second - signalInfoEnd.EndTime.Second
                tmpEndTime = tmpEndTime.AddSeconds(i)
            ElseIf signalInfoEnd.EndTime.Second > (tmpEndTime.Second - 1) Then
                Dim i As Integer = 0
                i = tmpEndTime.Second + 60 - signalInfoEnd.EndTime.Second
                tmpEndTime = tmpEndTime.AddSeconds(i)
            End If

            SetTime(_DateTime_TarotEnd, tmpEndTime, 0, 0, 0)
            SetTime(_DateTime_TarotLast2, _DateTime_TarotEnd, 0, -2, 0)
            SetTime(_DateTime_TarotLast10, _DateTime_TarotEnd, 0, -10, 0)
            signalInfoEnd.EndTime = _DateTime_TarotEnd
            RaiseEvent SendSignal(signalInfoEnd)
        End If
        If signalInfoArashi IsNot Nothing AndAlso signalInfoArashi.EndTime > Date.Now Then
            _DateTime_ArashiEnd = signalInfoArashi.EndTime
            RaiseEvent SendSignal(signalInfoArashi)
            _ThreadTimer.TimerStart()
        End If
        ' The logout deadline only arms the timer; no signal is raised for it.
        If signalInfoLogout IsNot Nothing AndAlso signalInfoLogout.EndTime > Date.Now Then
            _DateTime_Logout = signalInfoLogout.EndTime
            _ThreadTimer.TimerStart()
        End If

        ' When a cancel is the batch's last logout or Houchi signal, it also clears any logout
        ' deadline left by an earlier batch.
        If signalInfoHouchi IsNot Nothing Then
            _DateTime_Logout = Nothing

        End If

    End Sub
    ''' <summary>
    ''' Time of the previous tick. Starting at Date.MaxValue makes the first tick only record the
    ''' time, because no deadline lies after MaxValue. The value is not reset when the timer stops,
    ''' so after a restart the first tick covers the whole gap since the last tick.
    ''' </summary>
    Dim _prevDT As DateTime = Date.MaxValue
    Private Sub _ThreadTimer_Tick() Handles _ThreadTimer.Tick
        Dim prevDateTime As DateTime = _prevDT
        Dim nowDateTime As DateTime = Date.Now
        _prevDT = nowDateTime
        Dim last As Integer '秒数
        Dim time As DateTime

        ' Each deadline fires once, on the tick whose span (previous tick, this tick] contains it.
        If IsTimeBetween(prevDateTime, _DateTime_Logout, nowDateTime) Then
            RaiseEvent SendOriginalLog("*** ログアウト")
            If _DateTime_TarotEnd > nowDateTime Then
                ' The remaining seconds are added to Date.MinValue so the format prints them as
                ' hours and two-digit minutes. For example, 5400 seconds give 1 and 30.
                last = DateDiff(DateInterval.Second, nowDateTime, _DateTime_TarotEnd)
                Dim dt As DateTime = Date.MinValue
                time = dt.AddSeconds(last)
                RaiseEvent SendOriginalLog(String.Format("*** タロット残り　約{0:H時間mm分}", time))
            End If
            '前回のTickイベント〜今回のTickイベントの間に終了時刻があったらログアウト表示
        End If

        If IsTimeBetween(prevDateTime, _DateTime_TarotLast10, nowDateTime) Then
            RaiseEvent SendOriginalLog("*** タロット残り　約10分")
            '前回のTickイベント〜今回のTickイベントの間に終了時刻があったらタロット残り10分表示
        End If

        If IsTimeBetween(prevDateTime, _DateTime_TarotLast2, nowDateTime) Then
            RaiseEvent SendOriginalLog("*** タロット残り　約2分")
            '前回のTickイベント〜今回のTickイベントの間に終了時刻があったらタロット残り2分表示
        End If

        ' The timer keeps running while a tarot end or a logout deadline is set, and stops once
        ' both are MinValue.
        If _DateTime_TarotEnd > Date.MinValue Then
        ElseIf _DateTime_Logout > Date.MinValue Then
        Else
            _ThreadTimer.TimerStop()
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order. A TarotEnd or logout-start entry falls through to the later checks,
    ''' while the others return after queuing.
    ''' </summary>
    Private Sub Read(ByVal logInfo As LogInfo)
        If logInfo.Type <> LogInfo.eLogType.Log Then
            Return
        End If
        If logInfo.Message.StartsWith(Define.SpecialLog.Word_Arashi_Start) Then
            Dim arashiDT As DateTime = logInfo.LogDateTimeDT
            ' The end time is the entry's time plus 2 minutes. SetTime gives MinValue if that
            ' moment has already passed, as it has for entries replayed from an old log.
            SetTime(arashiDT, arashiDT, 0, 2, 0)
            LogQueueAppend(SignalInfo.eSignal.ArashiStart, arashiDT)
            Return
        End If
        If Define.SpecialLog.Word_Tarot_StartRegex().IsMatch(logInfo.Message) = True Then
            Dim tarotEndDT As DateTime = logInfo.LogDateTimeDT
            ' Adds 2 h 59 min 30 s, so an entry at 10:00:00 gives 12:59:30.
            SetTime(tarotEndDT, tarotEndDT, 2, 59, 30)
            LogQueueAppend(SignalInfo.eSignal.TarotStart, tarotEndDT)
            Return
        End If
        If logInfo.Message.StartsWith(Define.SpecialLog.Word_Tarot_End) Then
            LogQueueAppend(SignalInfo.eSignal.TarotEnd, Date.MinValue)
        End If

        If logInfo.Message.StartsWith(Define.SpecialLog.Word_Logout_Start) Then
            Dim logoutDT As DateTime = logInfo.LogDateTimeDT
            ' Adds 5 s and 400 ms; the Houchi start below adds 10 min and 400 ms.
            SetTime(logoutDT, logoutDT, 0, 0, 5, 400)
            LogQueueAppend(SignalInfo.eSignal.LogoutStart, logoutDT)
        End If
        If logInfo.Message.StartsWith(Define.SpecialLog.Word_Logout_Cancel) = True Then
            LogQueueAppend(SignalInfo.eSignal.LogoutCancel, Date.MinValue)
            Return
        End If

        If logInfo.Message.StartsWith(Define.SpecialLog.Word_Houchi_Start) = True Then
            Dim houchiDT As DateTime = logInfo.LogDateTimeDT
            SetTime(houchiDT, houchiDT, 0, 10, 0, 400)
            LogQueueAppend(SignalInfo.eSignal.HouchiStart, houchiDT)
            Return
        End If

        If logInfo.Message.StartsWith(Define.SpecialLog.Word_Houchi_Cancel) = True Then
            LogQueueAppend(SignalInfo.eSignal.HouchiCancel, Date.MinValue)
            Return
        End If
        ' This line clears the tarot deadlines and raises TarotEnd at once, before ReadCommit
        ' runs. It then queues Logout, so the commit discards the logout and tarot signals queued
        ' earlier in the same batch.
        If logInfo.Message.StartsWith("*** ログアウト") = True Then
            _DateTime_TarotEnd = Nothing
            _DateTime_TarotLast10 = Nothing
            _DateTime_TarotLast2 = Nothing
            Dim signal As New SignalInfo
            signal.Signal = SignalInfo.eSignal.TarotEnd
            signal.EndTime = Date.MinValue
            RaiseEvent SendSignal(signal)
            LogQueueAppend(SignalInfo.eSignal.Logout, Date.MinValue)
            Return
        End If
    End Sub
    ''' <summary>
    ''' Stores baseDT plus the given offsets in targetDTVar. It stores Date.MinValue instead when
    ''' baseDT is MinValue or when the result is already before now.
    ''' </summary>
    Private Function SetTime(ByRef targetDTVar As DateTime, ByVal baseDT As DateTime, ByVal AddHour As Integer, ByVal AddMinute As Integer, ByVal AddSecond As Integer, Optional ByVal AddMilliSec As Integer = 0)
        If baseDT = Date.MinValue Then
            targetDTVar = Date.MinValue
            Return False
        End If
        baseDT = baseDT.AddHours(AddHour)
        baseDT = baseDT.AddMinutes(AddMinute)
        baseDT = baseDT.AddSeconds(AddSecond)
        baseDT = baseDT.AddMilliseconds(AddMilliSec)
        If baseDT < Date.Now Then
            targetDTVar = Date.MinValue
            Return False
        End If
        targetDTVar = baseDT
        Return True

    End Function
    Private Sub LogQueueAppend(ByVal signal As SignalInfo.eSignal, ByVal time As DateTime)
        Dim signalInfo As New SignalInfo
        signalInfo.Signal = signal
        signalInfo.EndTime = time
        _EventQueue.Enqueue(signalInfo)
    End Sub
    ''' <summary>
    ''' True when targetTime lies in (fromTime, toTime], and an unset target never matches. For
    ''' example, ticks at 10:00:00 and 10:00:01 catch a target of 10:00:01 but not one of 10:00:00.
    ''' </summary>
    Private Function IsTimeBetween(ByVal fromTime As DateTime, ByVal targetTime As DateTime, ByVal toTime As DateTime) As Boolean
        If targetTime = Date.MinValue Then
            Return False
        End If
        If fromTime < targetTime And targetTime <= toTime Then Return True
        Return False
    End Function
#End Region

End Class
End Namespace
