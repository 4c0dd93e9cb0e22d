Public Class SpostaMerce
End Class
