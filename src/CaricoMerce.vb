Public Class CaricoMerce
End Class
