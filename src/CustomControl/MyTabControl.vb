Partial Public Class MyTabControl

    ''' <summary>
    ''' Keeps the press point and a drag-size box centred on it. OnMouseMove starts dragging the tab
    ''' at that point once the pointer leaves the box.
    ''' </summary>
    Private Sub SetupDragTarget(ByVal x As Integer, ByVal y As Integer)
        mouseDownPointX = x
        mouseDownPointY = y

        Dim dragSize As Size = SystemInformation.DragSize
        dragBoxFromMouseDown = New Rectangle(New Point(x - (dragSize.Width \ 2), y - (dragSize.Height \ 2)), dragSize)
    End Sub

End Class
