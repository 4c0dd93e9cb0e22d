Public Class RicercaMerce
End Class
