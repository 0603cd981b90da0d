Friend Class LogWindowSelectForm
    Inherits Form
    Friend Event LogWindowSelected(ByVal formKey As String)
    Friend Event NewWindowOpen()
End Class
