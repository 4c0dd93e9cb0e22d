Public Class InsDipendente
End Class
