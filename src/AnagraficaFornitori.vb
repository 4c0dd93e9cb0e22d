Public Class AnagraficaFornitori
End Class
