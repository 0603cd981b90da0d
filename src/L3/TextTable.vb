Namespace L3
Friend Class TextTable
End Class
End Namespace
