Public Class SchedaRappresentante
End Class
