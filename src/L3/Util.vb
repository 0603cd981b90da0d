Namespace L3
Friend Class Util
End Class
End Namespace
