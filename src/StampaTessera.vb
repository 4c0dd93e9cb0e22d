Public Class StampaTessera
End Class
