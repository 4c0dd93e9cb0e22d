Public Class About
End Class
