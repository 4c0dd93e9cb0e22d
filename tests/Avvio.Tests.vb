' The program's start on a fresh database, as a new user meets it.
Public Class AvvioTests

    ''' <summary>
    ''' On a fresh database, Avvia with a user name and password brings up the administrator prompt,
    ''' and the main form then has its working menus enabled.
    ''' </summary>
    <Fact>
    Public Sub FirstStartAsksForTheAdministratorThenEnablesTheMenus()
        Avvia("admin", "pw")
        Assert.Contains(Messaggi, Function(m) m.Contains("Per prima cosa inserire i dati dell'Utente Amministratore"))
        ' The expected counts are written as 1L because the boxed scalar from Sql equals a boxed
        ' Long only; a boxed Integer 1 would fail the comparison.
        Assert.Equal(1L, Sql("SELECT count(*) FROM DatiSoftware"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM DatiHardware"))
        Assert.True(Forms.Principale.ClientiToolStripMenuItem.Enabled)
        Assert.True(Forms.Principale.FatturazioneToolStripMenuItem1.Enabled)
        ' TextBox1 shows the role of the user who was entered, while the later test finds the user
        ' name in TextBox6.
        Assert.Equal("Amministratore", Forms.Principale.TextBox1.Text)
    End Sub
    <Fact>
    Public Sub LaterStartGoesToTheMenusWithOneUserAndAsksForTheLoginWithSeveral()
        Avvia("admin", "pw")
        ' Riavvia returns the new main form, so each later check has to read p and not an older
        ' reference.
        Dim p = Riavvia()
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("Per prima cosa inserire"))
        Assert.True(p.ClientiToolStripMenuItem.Enabled)
        Assert.Equal("admin", p.TextBox6.Text)
        ' The doubled quote escapes the apostrophe of L'Utente inside the SQL literal. Across the
        ' first start and the restart, exactly one such log row is expected.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='L''Utente Amministratore ha avviato il Software'"))

        ' The row is written by plain SQL, so the password x1 sits in the table as clear text
        ' until the next start processes it.
        Sql("INSERT INTO Utente (Nome,Cognome,Password,Ruolo,Indirizzo,Telefono,Cellulare,Attivo) VALUES ('luca','-','x1','Socio','-','-','-','SI')")
        p = Riavvia()
        ' With two active users, the working menus and ToolStripButton1 stay off until someone
        ' logs in, and ToolStripMenuItem47 stays on.
        Assert.False(p.ClientiToolStripMenuItem.Enabled)
        Assert.False(p.OrdinazioniToolStripMenuItem.Enabled)
        Assert.False(p.ToolStripButton1.Enabled)
        Assert.True(p.ToolStripMenuItem47.Enabled)
        Assert.True(Forms.SelUtente.Visible)
        ' A password kept in clear, as in files from before, is replaced by its key and still logs in.
        Assert.StartsWith("PBKDF2:", CStr(Sql("SELECT Password FROM Utente WHERE Nome='luca'")))
        ' The clear password x1 is typed here and still has to be accepted after it was replaced
        ' by its PBKDF2 key.
        Forms.SelUtente.UsernameTextBox.Text = "luca"
        Forms.SelUtente.PasswordTextBox.Text = "x1"
        Premi(Forms.SelUtente.OK)
        Assert.True(p.ClientiToolStripMenuItem.Enabled)

        ' With the first account disabled, the only active one is the one shown.
        Sql("UPDATE Utente SET Attivo='NO' WHERE Nome='admin'")
        ' Admin is now inactive, so only luca counts, and the single-user path skips the login.
        p = Riavvia()
        Assert.Equal("luca", p.TextBox6.Text)
    End Sub

    <Fact>
    Public Sub TrialWarnsInItsLastDaysThenLocksTheMenusAndOffersTheUnlockCode()
        Avvia()
        ' The Operazioni dates are moved back by the same amount as the install date, so the log
        ' never predates the installation, which the last test treats as damage.
        Sql("UPDATE DatiSoftware SET DataInstall=date('now','localtime','-57 days')")
        Sql("UPDATE Operazioni SET Data=date('now','localtime','-57 days')")
        Dim p = Riavvia()
        ' After 57 of the trial's days, 60 − 57 leaves 3. The two spaces before the 3 belong to
        ' the message as it is matched.
        Assert.Contains(Messaggi, Function(m) m.Contains("La versione Demo si bloccherà tra giorni  3"))
        Assert.True(p.ClientiToolStripMenuItem.Enabled)

        Sql("UPDATE DatiSoftware SET DataInstall=date('now','localtime','-60 days')")
        Sql("UPDATE Operazioni SET Data=date('now','localtime','-60 days')")
        ' The restart runs with the activation question answered Sì and ABC123 given as the code,
        ' which the program rejects.
        Scrivi("ABC123", Sub() ConSi(Sub() p = Riavvia(), "Si dispone del codice d'attivazione?"))
        Assert.Contains(Messaggi, Function(m) m.Contains("Richiesto codice di attivazione valido."))
        Assert.Contains(Messaggi, Function(m) m.Contains("Codice Errato"))
        ' TextBoxDEMO shows no days left. The toolbar is off, while ToolStripMenuItem57 stays
        ' available.
        Assert.Equal("0", p.TextBoxDEMO.Text)
        Assert.False(p.ToolStrip1.Enabled)
        Assert.True(p.ToolStripMenuItem57.Enabled)
        ' Without a valid code the program closes.
        Assert.True(p.IsDisposed)
    End Sub

    <Fact>
    Public Sub HardwareMismatchOrOlderOperationsLeaveOnlyTheOptionsMenu()
        Avvia()
        ' The stored hardware code no longer equals the one in DatiHardware, so the start reports
        ' the mismatch.
        Sql("UPDATE DatiSoftware SET CodiceHD='12345'")
        Dim p = Riavvia()
        Assert.Contains(Messaggi, Function(m) m.Contains("Rilevata incompatibilità Hardware."))
        Assert.True(p.DatiInterniToolStripMenuItem.Enabled)
        Assert.False(p.DatiInterniToolStripMenuItem1.Enabled)
        Assert.False(p.EsportaToolStripMenuItem.Enabled)
        ' The second argument makes a failing assertion name the menu's text.
        For Each menu In {p.ClientiToolStripMenuItem, p.MerceToolStripMenuItem, p.MagazzinoToolStripMenuItem, p.OrdinazioniToolStripMenuItem, p.FatturazioneToolStripMenuItem1, p.ToolStripMenuItem46, p.ToolStripMenuItem54}
            Assert.False(menu.Enabled, menu.Text)
        Next

        ' The stored hardware code is copied back from DatiHardware so that the mismatch no longer
        ' applies. The operations are then dated one day before the install, which the start
        ' reports as database damage.
        Sql("UPDATE DatiSoftware SET CodiceHD=(SELECT CodiceHD FROM DatiHardware)")
        Sql("UPDATE Operazioni SET Data=date('now','localtime','-1 days')")
        p = Riavvia()
        Assert.Contains(Messaggi, Function(m) m.Contains("Rilevato un grave danneggiamento del DataBase."))
        Assert.True(p.DatiInterniToolStripMenuItem.Enabled)
        Assert.False(p.ClientiToolStripMenuItem.Enabled)
    End Sub
End Class
