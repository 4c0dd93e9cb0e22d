Public Class ModMagazzino
End Class
