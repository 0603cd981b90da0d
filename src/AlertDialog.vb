' Shows a log alert window whose opacity pulses on a timer until the user clicks the form, its
' label or the text box. Log text arrives through AppendLog, which adds it to the rich text box.
' The caret of the text box is hidden whenever the box gains focus. A click stops the sound, stops
' the timer, closes the window and then raises AlertDialog_Clicked.
Imports System.Drawing
Imports System.Windows.Forms

Public Class AlertDialog

    ''' <summary>
    ''' Win32 call that hides the caret of the window whose handle is passed; it is used below to
    ''' keep the text box from showing a blinking caret.
    ''' </summary>
    Public Declare Function HideCaret Lib "user32.dll" (ByVal hwnd As IntPtr) As Boolean

#Region "event"
    Friend Event AlertDialog_Clicked()
#End Region

#Region "constant"
    Private Const CON_OpacityLimit_Upper As Double = 1
    Private Const CON_OpacityLimit_Lower As Double = 0.4
    Private Const CON_OpacityLimit_SlideValue As Double = 0.05
    Private Const CON_OpacityLimit_Interval As Integer = 200
#End Region

#Region "member field"
    ''' <summary>
    ''' Signed step added to the opacity on each tick. Initialize sets the opacity to the upper
    ''' limit, so the first tick flips this to a negative step.
    ''' </summary>
    Private _opacitySlideValue As Double = CON_OpacityLimit_SlideValue
#End Region

    Private Sub AlertDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '■ClickするまでUpdateを許可しない(バックログを下からたまっていくだけになるのはヤダ)
        CC_RichTextBox1.Text = ""

        Me.Initialize()

        '■フォーカスを無理やりはずす
        Me.ActiveControl = Nothing
    End Sub

    Private Sub RichTextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CC_RichTextBox1.Enter
        HideCaret(CC_RichTextBox1.Handle)
    End Sub

    Private Sub RichTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CC_RichTextBox1.GotFocus
        HideCaret(CC_RichTextBox1.Handle)
    End Sub

    ''' <summary>
    ''' Resets opacity to 1 and starts the pulse. With a 200 ms interval and a 0.05 step, one sweep
    ''' from 1 down to 0.4 takes 12 ticks, about 2.4 seconds.
    ''' </summary>
    Private Sub Initialize()
        Me.Opacity = CON_OpacityLimit_Upper
        Me.Timer1.Interval = CON_OpacityLimit_Interval
        Me.Timer1.Start()
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The direction is chosen before stepping: at or above 1 it fades out, and at or below 0.4
        ' it fades back in. Between the limits the previous direction is kept.
        If Me.Opacity >= CON_OpacityLimit_Upper Then
            _opacitySlideValue = -CON_OpacityLimit_SlideValue
        End If
        If Me.Opacity <= CON_OpacityLimit_Lower Then
            _opacitySlideValue = CON_OpacityLimit_SlideValue
        End If
        Dim opacityValue As Double = Me.Opacity
        opacityValue += _opacitySlideValue
        ' Clamping keeps the value inside 0.4 to 1 even if floating-point steps overshoot a limit.
        opacityValue = Math.Min(opacityValue, CON_OpacityLimit_Upper)
        opacityValue = Math.Max(opacityValue, CON_OpacityLimit_Lower)
        Me.Opacity = opacityValue
    End Sub

    Friend Sub AppendLog(ByVal log As String, ByVal logRGB As String)
        ' The append is wrapped in BeginUpdate and EndUpdate. The color string is passed first and
        ' an empty string second.
        Me.CC_RichTextBox1.BeginUpdate()
        Me.CC_RichTextBox1.AppendHangingText(logRGB, "", log, False)
        Me.CC_RichTextBox1.EndUpdate()
    End Sub

    Private Sub AlertDialog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Me.DialogClicked()
    End Sub
    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click
        Me.DialogClicked()
    End Sub
    Private Sub RichTextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CC_RichTextBox1.Click
        Me.DialogClicked()
    End Sub

    Private Sub DialogClicked()
        GlobalVar.SoundControler.SoundStop()
        ' The timer is stopped before closing, so no tick changes the opacity of a closed form.
        ' The event is raised last, after the dialog has closed.
        Me.Timer1.Stop()
        Me.Close()
        RaiseEvent AlertDialog_Clicked()
    End Sub
End Class
