''' <summary>
''' Shows each entry with a small swatch in the entry's own back color and its text in the entry's
''' own font color. AddItem wraps the three values in a ComboBoxItem and appends it to Items. The
''' constructor turns on fixed-height owner drawing, so every row goes through the DrawItem handler.
''' Entries of any other type get only the default background and focus rectangle, with no text.
''' </summary>
Friend Class CC_ColorCombobox : Inherits ComboBox
#Region "コンボボックスの候補クラス"
    Public Class ComboBoxItem
        Private _text As String
        Private _fontColor As Color
        Private _backColor As Color
        Public ReadOnly Property Text() As String
            Get
                Return _text
            End Get
        End Property
        Public ReadOnly Property fontColor() As Color
            Get
                Return _fontColor
            End Get
        End Property
        Public ReadOnly Property BackColor() As Color
            Get
                Return _backColor
            End Get
        End Property

        Public Sub New(ByVal text As String, ByVal fontColor As Color, ByVal backColor As Color)
            _text = text
            _fontColor = fontColor
            _backColor = backColor
        End Sub
        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class
#End Region

    Public Function AddItem(ByVal text As String, ByVal fontColor As Color, ByVal backColor As Color) As Integer
        Dim item As New ComboBoxItem(text, fontColor, backColor)
        Return MyBase.Items.Add(item)
    End Function

    Public Sub New()
        MyBase.New()
        DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub
    Private Sub ComboBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        e.DrawBackground()

        ' Index is -1 when there is no item to paint. Only the background is drawn then, because
        ' the handler returns before the focus rectangle.
        If e.Index = -1 Then
            Exit Sub
        End If

        Dim myComboBox As CC_ColorCombobox = CType(sender, CC_ColorCombobox)

        ' Loop While False runs the body once. Exit Do jumps straight to the focus rectangle for
        ' entries whose type is not exactly ComboBoxItem, and that includes subclasses.
        Do
            If myComboBox.Items(e.Index).GetType.Equals(GetType(ComboBoxItem)) = False Then
                Exit Do
            End If
            Dim item As ComboBoxItem = CType(myComboBox.Items(e.Index), ComboBoxItem)

            '背景色の部分
            Dim Brush As New SolidBrush(item.BackColor)
            ' The swatch is inset 1 px on the left and 2 px at top and bottom. For bounds at
            ' (0,20) with height 16 it is (1,22,16,12), and the text starts at x = 1+16+1 = 18.
            Dim MyRect As New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 2, 16, e.Bounds.Height - 4)
            e.Graphics.FillRectangle(Brush, MyRect) '塗りつぶし実行
            e.Graphics.DrawRectangle(Pens.Black, MyRect) '枠を描画
            Brush.Dispose()
            Brush = Nothing

            Brush = New SolidBrush(item.fontColor)
            e.Graphics.DrawString(item.Text, e.Font, Brush, MyRect.Left + MyRect.Width + 1, e.Bounds.Top)
            Brush.Dispose()
            Brush = Nothing
        Loop While False

        e.DrawFocusRectangle()
    End Sub
End Class
