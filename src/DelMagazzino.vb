Public Class DelMagazzino
End Class
