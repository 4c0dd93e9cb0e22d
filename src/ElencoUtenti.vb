Public Class ElencoUtenti
End Class
