''' <summary>
''' TrackBar that cannot be selected to take focus and never draws its focus cues.
''' </summary>
Public Class CC_TrackBar
    Inherits TrackBar

    Public Sub New()
        MyBase.New()
        Me.SetStyle(ControlStyles.Selectable, False)
    End Sub

    '共通コントロールのフォーカスを無効
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            Return False
        End Get
    End Property

End Class
