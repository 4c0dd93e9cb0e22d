Public Class InsMagazzino
End Class
