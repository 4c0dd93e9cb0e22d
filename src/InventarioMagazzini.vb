Public Class InventarioMagazzini
End Class
