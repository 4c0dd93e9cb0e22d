Public Class CalcoloEcoschema
End Class
