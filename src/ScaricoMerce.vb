Public Class ScaricoMerce
End Class
