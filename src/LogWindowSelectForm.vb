Friend Class LogWindowSelectForm
    Inherits Form
    Friend Event LogWindowSelected(ByVal formKey As String)
    Friend Event NewWindowOpen()
    Friend Sub SendMessage(ByVal key As String, ByVal value As Object)
    End Sub
    Friend Delegate Sub Delegate_SendMessage(ByVal key As String, ByVal value As Object)
End Class
