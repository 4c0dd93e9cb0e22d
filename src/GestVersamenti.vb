Public Class GestVersamenti
End Class
