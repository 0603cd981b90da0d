Public Class UC_Config_Filter
    Inherits UserControl
End Class
