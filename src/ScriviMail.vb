Public Class ScriviMail
End Class
