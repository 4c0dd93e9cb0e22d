Public Class GestAbbonamenti
End Class
