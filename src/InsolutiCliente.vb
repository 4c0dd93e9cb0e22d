Public Class InsolutiCliente
End Class
