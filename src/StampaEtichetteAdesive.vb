Public Class StampaEtichetteAdesive
End Class
