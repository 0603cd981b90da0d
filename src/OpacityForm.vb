' A percentage slider popup where setting Value clamps it into the track bar's range and refreshes
' the label without raising ValueChanged, while a user scroll calls CloseTimerReset, refreshes the
' label and raises ValueChanged.
Imports System.Drawing

Partial Public Class OpacityForm
    Inherits L3_TimerCloseForm

    Private Sub OpacityForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Size = New Size(40, 120)
        Me.TrackBar1.Size = New Size(40, 120)
    End Sub

    Friend Event ValueChanged(ByVal value As Integer)
    Friend Property Value() As Integer
        Get
            Return Me.TrackBar1.Value
        End Get
        Set(ByVal value As Integer)
            ' Clamping stops an out-of-range value from making the TrackBar throw; for example, if
            ' Maximum is 100, a value of 150 is stored as 100.
            Me.TrackBar1.Value = Math.Max(Math.Min(value, Me.TrackBar1.Maximum), Me.TrackBar1.Minimum)
            Me.ParLabel.Text = String.Format("{0} %", Me.TrackBar1.Value)
        End Set
    End Property

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        CloseTimerReset()
        Dim val As Integer = TrackBar1.Value
        Me.ParLabel.Text = String.Format("{0} %", val)
        RaiseEvent ValueChanged(val)
    End Sub
End Class
