Public Class RubricaTelefonica
End Class
