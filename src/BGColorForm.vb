''' <summary>
''' Lets the user pick a background color through red, green and blue channels, each shown as a
''' numeric box and a trackbar kept in step. Each user change, the DOL button and cancel raise
''' ColorChanged with the color read from the numeric boxes. DefaultColor stores the fallback color
''' and also loads it into the controls. Cancel restores that color, reports it and hides the form.
''' </summary>
Public Class BGColorForm

  Friend Event ColorChanged(ByVal color As Color)


  Friend Property DefaultColor() As Color
    Get
      Return _defaultColor
    End Get
    Set(ByVal Value As Color)
      _defaultColor = Value
      ' NumericUpDown raises ValueChanged when Value is set in code, so this can fire ColorChanged
      ' once for each channel that differs.
      SetColor(Value)
    End Set
  End Property
  Private _defaultColor As Color


  Private Sub BGColorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.CloseType = eCloseType.Invisible
  End Sub

  Private Sub ColorR_Num_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorR_Num.ValueChanged
    ' TrackBar.Scroll is not raised when Value is set in code, so this sync does not bounce back
    ' into the trackbar handler.
    ColorR_TrackBar.Value = sender.value
    RaiseEvent ColorChanged(GetColor())
  End Sub

  Private Sub ColorG_Num_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorG_Num.ValueChanged
    ColorG_TrackBar.Value = sender.value
    RaiseEvent ColorChanged(GetColor())
  End Sub

  Private Sub ColorB_Num_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorB_Num.ValueChanged
    ColorB_TrackBar.Value = sender.value
    RaiseEvent ColorChanged(GetColor())
  End Sub

  Private Sub ColorR_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorR_TrackBar.Scroll
    ColorR_Num.Value = sender.value
    RaiseEvent ColorChanged(GetColor())
  End Sub

  Private Sub ColorG_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorG_TrackBar.Scroll
    ColorG_Num.Value = sender.value
    RaiseEvent ColorChanged(GetColor())
  End Sub

  Private Sub ColorB_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorB_TrackBar.Scroll
    ColorB_Num.Value = sender.value
    RaiseEvent ColorChanged(GetColor())
  End Sub

  Private Sub DOLColorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DOLColorButton.Click
    'DOLの背景色取得
    SetColor(Define.DOL.LogBackColor())
    RaiseEvent ColorChanged(GetColor())
  End Sub

  Private Sub CancelColorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelColorButton.Click
    SetColor(DefaultColor)
    RaiseEvent ColorChanged(GetColor())
    Me.Visible = False
  End Sub

  Private Sub SetColor(ByVal color As Color)
    ColorR_Num.Value = color.R
    ColorG_Num.Value = color.G
    ColorB_Num.Value = color.B

    ColorR_TrackBar.Value = color.R
    ColorG_TrackBar.Value = color.G
    ColorB_TrackBar.Value = color.B
  End Sub

  Private Function GetColor()
    ' The numeric boxes are the source read here, so for values 10, 20 and 30 the result is an
    ' opaque color with alpha 255.
    Return Color.FromArgb(Convert.ToInt32(ColorR_Num.Value), Convert.ToInt32(ColorG_Num.Value), Convert.ToInt32(ColorB_Num.Value))
  End Function
End Class
