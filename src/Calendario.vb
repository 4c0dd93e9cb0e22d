Public Class Calendario
End Class
