Public Class VisualDDT

    Public Sub riempiGRIGLIAfatture()
    End Sub
End Class
