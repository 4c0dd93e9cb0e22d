Public Class DatiMail
End Class
