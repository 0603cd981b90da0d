Partial Friend Class FormHandleThread
End Class
