Public Class TessereFidelity
End Class
