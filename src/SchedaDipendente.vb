Public Class SchedaDipendente
End Class
