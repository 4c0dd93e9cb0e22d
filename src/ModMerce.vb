Public Class ModMerce
End Class
