Public Class UC_RichTextBoxSearchPanel
    Inherits UserControl
End Class
