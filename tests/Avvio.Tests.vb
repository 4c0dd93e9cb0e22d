' The program's start on a fresh database, as a new user meets it.
Public Class AvvioTests

    <Fact>
    Public Sub FirstStartAsksForTheAdministratorThenEnablesTheMenus()
        Avvia("admin", "pw")
        Assert.Contains(Messaggi, Function(m) m.Contains("Per prima cosa inserire i dati dell'Utente Amministratore"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM DatiSoftware"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM DatiHardware"))
        Assert.True(Forms.Principale.ClientiToolStripMenuItem.Enabled)
        Assert.True(Forms.Principale.FatturazioneToolStripMenuItem1.Enabled)
        Assert.Equal("Amministratore", Forms.Principale.TextBox1.Text)
    End Sub
End Class
