Public Class StampaSchedaCliente
End Class
