Partial Public Class About
End Class
