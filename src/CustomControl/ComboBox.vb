' Owner-drawn combo box whose items each carry their own text color and swatch color. Items added
' through AddItem are drawn with a small bordered color box at the left and the text in its font
' color to the right. Any other item object gets only the standard background and focus rectangle.
Imports System.Windows.Forms
Imports System.Drawing

Namespace CustomControl
Public Class ComboBox
    Inherits System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Immutable item value. All three values are fixed at construction.
    ''' </summary>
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

        ''' <summary>
        ''' Returning the text lets the combo box and any caller that relies on ToString show the
        ''' label instead of the type name.
        ''' </summary>
        Public Overrides Function toString() As String
            Return _text
        End Function

    End Class


    Public Sub New()
        ' Without owner-draw mode the DrawItem handler below is never raised, and items would show
        ' only their ToString text.
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
    End Sub

    Public Function AddItem(ByVal text As String, ByVal fontColor As Color, ByVal backColor As Color) As Integer
        Dim item As New ComboBoxItem(text, fontColor, backColor)

        ' The result is the position reported by Items.Add.
        Return Me.Items.Add(item)
    End Function

    Private Sub ComboBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        e.DrawBackground()
        ' Index is -1 when there is no item to paint, such as an empty selection in the edit area.
        ' Only the background has been drawn by then.
        If e.Index = -1 Then
            Return
        End If
        With CType(sender, ComboBox)

            ' This is an exact type match, so objects of a derived class fall through and get no
            ' custom painting.
            If (.Items(e.Index).GetType.Equals(GetType(ComboBoxItem))) Then

                Dim item As ComboBoxItem
                Dim itemBackBrush As SolidBrush
                Dim backRectangle As Rectangle
                item = CType(.Items(e.Index), ComboBoxItem)
                itemBackBrush = New SolidBrush(item.BackColor)
                ' The swatch is 16 pixels wide and inset by 1 left and 2 top and bottom. For
                ' example, bounds at Left 0, Top 0 and Height 16 give a box at (1,2) sized 16×12,
                ' and the text then starts at x = 18.
                backRectangle = New Rectangle(e.Bounds.Left + 1, e.Bounds.Top + 2, 16, e.Bounds.Height - 4)

                e.Graphics.FillRectangle(itemBackBrush, backRectangle)
                e.Graphics.DrawRectangle(Pens.Black, backRectangle)
                itemBackBrush.Dispose()
                itemBackBrush = Nothing

                itemBackBrush = New SolidBrush(item.fontColor)
                e.Graphics.DrawString(item.Text, e.Font, itemBackBrush, backRectangle.Left + backRectangle.Width + 1, e.Bounds.Top)

                itemBackBrush.Dispose()
                itemBackBrush = Nothing

            End If
        End With
        e.DrawFocusRectangle()
    End Sub

End Class
End Namespace
