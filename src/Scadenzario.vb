Public Class Scadenzario
End Class
