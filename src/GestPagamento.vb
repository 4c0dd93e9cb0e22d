Public Class GestPagamento
End Class
