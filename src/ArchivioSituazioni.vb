Public Class ArchivioSituazioni
End Class
