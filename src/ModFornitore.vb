Public Class ModFornitore
End Class
