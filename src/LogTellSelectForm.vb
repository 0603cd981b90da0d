Friend Class LogTellSelectForm
    Inherits Form
    Friend Event LogWindowSelected(ByVal name As String)
End Class
