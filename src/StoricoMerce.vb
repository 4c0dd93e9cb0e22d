Public Class StoricoMerce
End Class
