Public Class ScriviMailM
End Class
