Public Class DatiFatt
End Class
