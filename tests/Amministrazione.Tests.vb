Imports System.IO

' The main window's administration jobs, each started from its menu as a user does.
Public Class AmministrazioneTests

    Private Shared Sub Clicca(ByVal voce As ToolStripItem)
        ' DoEvents lets the form opened by the item finish showing before the test reads it.
        voce.PerformClick()
        Application.DoEvents()
    End Sub

    ' A second account, saved from Accesso › Nuovo Account.
    Private Shared Sub NuovoAccount(ByVal nome As String, ByVal password As String, ByVal ruolo As String)
        Clicca(Forms.Principale.ToolStripMenuItem49)
        Dim ins As InsUtente = Forms.InsUtente
        ins.TextBox1.Text = nome
        ' Every account made here has the surname "Bianchi", which the registry and list
        ' assertions rely on.
        ins.TextBox2.Text = "Bianchi"
        ins.TextBox3.Text = password
        ins.TextBox4.Text = password
        ins.ComboBox1.SelectedItem = ruolo
        Premi(ins.Button1)
    End Sub

    <Fact>
    Public Sub NewAccountIsSavedWithItsRoleAndLogged()
        Avvia("admin", "pw")
        NuovoAccount("luca", "x1", "Socio")
        ' A new account is saved as active (SI) with its role.
        Assert.Equal("Bianchi|Socio|SI", Sql("SELECT Cognome || '|' || Ruolo || '|' || Attivo FROM Utente WHERE Nome='luca'"))
        ' The password is kept only as its salted PBKDF2 key.
        Assert.Matches("^PBKDF2:[^:]{24}:[^:]{44}$", CStr(Sql("SELECT Password FROM Utente WHERE Nome='luca'")))
        ' Each addition is logged in Operazioni under the account that made it; the doubled quote
        ' escapes the apostrophe in SQL.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='Aggiunto l''Utente: luca con il ruolo di Socio' AND Utente='admin'"))

        ' The same name is refused; two different passwords are cleared and asked again.
        NuovoAccount("luca", "x2", "Dipendente")
        ' A second account with a name already taken is refused.
        Assert.Contains(Messaggi, Function(m) m.Contains("Il nome luca è già stato usato."))
        Dim ins As InsUtente = Forms.InsUtente
        ins.TextBox1.Text = "sara"
        ins.TextBox3.Text = "a"
        ins.TextBox4.Text = "b"
        Premi(ins.Button1)
        ' Mismatched passwords are reported in TextBox8 instead of a message box.
        Assert.Equal("Controllare la Password", ins.TextBox8.Text)
        ' Only admin and luca exist: neither the duplicate nor the mismatched account was saved.
        Assert.Equal(2L, Sql("SELECT count(*) FROM Utente"))

        ' A second administrator is saved and logged once; the logged-in account stays.
        NuovoAccount("mario", "x3", "Amministratore")
        ' Adding an administrator raises no unexpected error and is logged exactly once.
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='Aggiunto l''Utente: mario con il ruolo di Amministratore'"))
        ' group_concat puts every name in Utente2 into one string, so any extra row would show.
        ' Only the logged-in admin is there.
        Assert.Equal("admin", Sql("SELECT group_concat(Nome) FROM Utente2"))
    End Sub

    <Fact>
    Public Sub SeveralAccountsLogInByRoleAndLogOff()
        Avvia("admin", "pw")
        NuovoAccount("luca", "x1", "Socio")
        ' With two accounts, a restart asks who is logging in instead of entering directly.
        Dim p = Riavvia()
        Dim sel As SelUtente = Forms.SelUtente
        Assert.True(sel.Visible)
        sel.UsernameTextBox.Text = "luca"
        ' A wrong password is refused, and the menus stay disabled.
        sel.PasswordTextBox.Text = "x2"
        Premi(sel.OK)
        Assert.Contains(Messaggi, Function(m) m.Contains("Accesso Negato."))
        Assert.False(p.ClientiToolStripMenuItem.Enabled)
        sel.UsernameTextBox.Text = "luca"
        sel.PasswordTextBox.Text = "x1"
        Premi(sel.OK)
        Assert.True(p.ClientiToolStripMenuItem.Enabled)
        Assert.True(p.ToolStripButton1.Enabled)
        ' After the login, the role is shown in TextBox1.
        Assert.Equal("Socio", p.TextBox1.Text)
        ' For the Socio role, the new-account item is hidden and ToolStripMenuItem51 is disabled.
        Assert.False(p.ToolStripMenuItem49.Available)
        Assert.False(p.ToolStripMenuItem51.Enabled)

        ' ConSi answers Yes only to the question containing "disconnettere".
        ConSi(Sub() Clicca(p.ToolStripMenuItem48), "disconnettere")
        Assert.False(p.ClientiToolStripMenuItem.Enabled)
        Assert.False(p.OrdinazioniToolStripMenuItem.Enabled)
        Assert.False(p.ToolStripButton1.Enabled)
        ' After logging off, the business menus and toolbar are off, while ToolStripMenuItem47
        ' stays enabled.
        Assert.True(p.ToolStripMenuItem47.Enabled)
        ' The logoff is logged under the account that left.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='L''Utente con username: luca si è disconnesso' AND Utente='luca'"))
    End Sub

    <Fact>
    Public Sub AccountIsModifiedAfterItsPasswordIsGiven()
        Avvia("admin", "pw")
        NuovoAccount("luca", "x1", "Socio")
        ' ToolStripMenuItem50 opens the form for changing an account.
        Clicca(Forms.Principale.ToolStripMenuItem50)
        Dim m As ModificaUtente = Forms.ModificaUtente
        m.ComboBox2.Text = "luca"
        ' A wrong password resets the combo to its prompt and leaves the fields locked.
        m.TextBox9.Text = "sbagliata"
        Premi(m.Button2)
        Assert.Equal("Seleziona l'utente", m.ComboBox2.Text)
        Assert.False(m.TextBox1.Enabled)

        m.ComboBox2.Text = "luca"
        m.TextBox9.Text = "x1"
        ' The right password loads the account's data and unlocks the fields.
        Premi(m.Button2)
        Assert.Equal("Bianchi", m.TextBox2.Text)
        ' Renaming to a name already used is refused.
        m.TextBox1.Text = "admin"
        Premi(m.Button1)
        Assert.Contains(Messaggi, Function(t) t.Contains("Il Nome Dell'utente è già presente"))
        m.TextBox1.Text = "lucia"
        m.TextBox2.Text = "Verdi"
        m.ComboBox1.SelectedItem = "Collaboratore"
        Premi(m.Button1)
        Assert.Equal("Dati Modificati", m.TextBox8.Text)
        Assert.Equal("Verdi|Collaboratore", Sql("SELECT Cognome || '|' || Ruolo FROM Utente WHERE Nome='lucia'"))
        ' The rename changes the existing row instead of adding one: no row for "luca" remains.
        Assert.Equal(0L, Sql("SELECT count(*) FROM Utente WHERE Nome='luca'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='Modificato l''Utente: luca in lucia con il ruolo di Collaboratore'"))

        ' Two different passwords change nothing, not even the logged-in account's name.
        m.ComboBox2.Text = "admin"
        m.TextBox9.Text = "pw"
        Premi(m.Button2)
        m.TextBox1.Text = "root"
        m.TextBox3.Text = "a"
        m.TextBox4.Text = "b"
        Premi(m.Button1)
        ' Nothing is saved: no "root" exists, and Utente2 still holds admin.
        Assert.Equal(0L, Sql("SELECT count(*) FROM Utente WHERE Nome='root'"))
        Assert.Equal("admin", Sql("SELECT Nome FROM Utente2 WHERE ID=1"))
        ' The renamed account logs in with the password it had.
        Dim p = Riavvia()
        ' The renamed account logs in with its old password, so the rename keeps the password key.
        Forms.SelUtente.UsernameTextBox.Text = "lucia"
        Forms.SelUtente.PasswordTextBox.Text = "x1"
        Premi(Forms.SelUtente.OK)
        ' TextBox6 shows the name of the account that logged in.
        Assert.Equal("lucia", p.TextBox6.Text)
    End Sub

    <Fact>
    Public Sub AccountIsDeactivatedListedAndReactivated()
        Avvia("admin", "pw")
        NuovoAccount("luca", "x1", "Socio")
        Dim p = Forms.Principale
        Clicca(p.ToolStripMenuItem51)
        Dim dis As DisattivaUtente = Forms.DisattivaUtente
        ' Only luca is offered for deactivation; the logged-in admin is not listed.
        Assert.Equal(1, dis.ListBox1.Items.Count)
        dis.ListBox1.SelectedIndex = 0
        Premi(dis.Button1)
        Assert.Equal("NO", Sql("SELECT Attivo FROM Utente WHERE Nome='luca'"))
        ' Once deactivated, the account leaves the deactivation list.
        Assert.Equal(0, dis.ListBox1.Items.Count)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='L''Utente con username: luca è stato disattivato'"))

        Clicca(p.ElencoUtentiToolStripMenuItem)
        Dim elenco As ElencoUtenti = Forms.ElencoUtenti
        ' The user list shows every account, inactive ones included, with admin first.
        Assert.Equal(2, elenco.DataGridView1.Rows.Count)
        Assert.Equal("admin", elenco.DataGridView1.Rows(0).Cells(0).Value)
        Assert.Equal("Amministratore", elenco.DataGridView1.Rows(0).Cells(2).Value)
        Assert.Equal("SI", elenco.DataGridView1.Rows(0).Cells(3).Value)
        ' Joining every cell of the row checks name, surname, role and state together.
        Assert.Equal("luca|Bianchi|Socio|NO", String.Join("|", elenco.DataGridView1.Rows(1).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))

        Clicca(p.ToolStripMenuItem52)
        Dim ria As RiattivaUtente = Forms.RiattivaUtente
        Assert.Equal(1, ria.ListBox1.Items.Count)
        ' The reactivation list shows inactive accounts by name and surname.
        Assert.Contains("luca Bianchi", ria.ListBox1.Items(0).ToString)
        ria.ListBox1.SelectedIndex = 0
        Premi(ria.Button1)
        Assert.Equal("SI", Sql("SELECT Attivo FROM Utente WHERE Nome='luca'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='L''Utente con username: luca è stato riattivato'"))
    End Sub

    <Fact>
    Public Sub DatabaseCopyIsExportedFromTheToolbar()
        Avvia()
        ' A new folder with a unique name keeps copies from other runs out of the count.
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "esporta" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cartella)
        Forms.Principale.ToolStripButton8.PerformClick()
        Application.DoEvents()
        Dim b As Backup = Forms.Backup
        ' Scrivi answers the folder dialog opened by Button1 with the folder path.
        Scrivi(cartella, Sub() Premi(b.Button1))
        ' Exactly one copy is written, named Database followed by anything and ending in .mdb.
        Dim copie = Directory.GetFiles(cartella, "Database*.mdb")
        Assert.Single(copie)
        ' The copy has the same size as the live database file.
        Assert.Equal(File.ReadAllBytes(Forms.Principale.TextBox5.Text).Length, File.ReadAllBytes(copie(0)).Length)
        Assert.Contains(Messaggi, Function(t) t.Contains("I Dati sono stati copiati nella directory : " & cartella))
        Directory.Delete(cartella, True)
    End Sub

    <Fact>
    Public Sub ChosenDatabaseIsImportedAndTheOldOneKept()
        Avvia("admin", "pw")
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "importa" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cartella)
        Dim attuale As String = Forms.Principale.TextBox5.Text
        Dim scelto As String = Path.Combine(cartella, "DatabaseUfficio.mdb")
        NuovoAccount("luca", "x1", "Socio")
        ' The file chosen comes from before the passwords' keys: luca's is kept in clear.
        Sql("UPDATE Utente SET Password='x1' WHERE Nome='luca'")
        ' The copy is taken before sara exists, so sara's absence after the import proves that the
        ' chosen file replaced the data.
        File.Copy(attuale, scelto)
        ' Sara is added only to the live database, after the copy was taken.
        NuovoAccount("sara", "x2", "Socio")

        ' A file whose name does not say Database is refused.
        File.Copy(scelto, Path.Combine(cartella, "Altro.mdb"))
        Clicca(Forms.Principale.ImportaToolStripMenuItem)
        Scrivi(Path.Combine(cartella, "Altro.mdb"), Sub() Premi(Forms.ImportDB.Button1))
        Assert.Contains(Messaggi, Function(t) t.Contains("I dati non sono stati importati."))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Utente WHERE Nome='sara'"))

        Clicca(Forms.Principale.ImportaToolStripMenuItem)
        ' Scrivi answers the file dialog with the chosen file, while ConSi answers Yes to the
        ' confirmation containing "PROCEDERE?".
        Scrivi(scelto, Sub() ConSi(Sub() Premi(Forms.ImportDB.Button1), "PROCEDERE?"))
        Assert.Contains(Messaggi, Function(t) t.Contains("I dati sono stati importati."))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Utente WHERE Nome='sara'"))
        ' The imported database has two users: nothing opens until one logs in.
        Dim p = Forms.Principale
        ' Or on Booleans evaluates every operand, so the assertion holds only if all these items
        ' are off.
        Assert.False(p.ClientiToolStripMenuItem.Enabled Or p.OrdinazioniToolStripMenuItem.Enabled Or p.DatiInterniToolStripMenuItem.Enabled)
        Assert.False(p.ToolStripButton1.Enabled Or p.ToolStripButton9.Enabled Or p.ToolStripButton8.Enabled)
        ' The password kept in clear in the imported file is accepted at login.
        Forms.SelUtente.UsernameTextBox.Text = "luca"
        Forms.SelUtente.PasswordTextBox.Text = "x1"
        Premi(Forms.SelUtente.OK)
        Assert.True(p.OrdinazioniToolStripMenuItem.Enabled And p.ToolStripButton1.Enabled)
        ' The old database is kept beside the live one, under a name matching Database*Import.mdb.
        ' Single requires exactly one such file, which is then removed.
        File.Delete(Directory.GetFiles(Path.GetDirectoryName(attuale), "Database*Import.mdb").Single())
        Directory.Delete(cartella, True)
    End Sub
    <Fact>
    Public Sub AlarmIsSetBlinksIsShownAtTheNextStartAndIsAcknowledged()
        Avvia()
        Dim p = Forms.Principale
        Clicca(p.AllarmToolStripMenuItem)
        Dim a As Allarm = Forms.Allarm
        ' The first alarm, saved by Button1, is for tomorrow at 8:30 and becomes row ID 0.
        a.DateTimePicker1.Value = Today.AddDays(1)
        a.NumericUpDown1.Value = 8
        a.NumericUpDown2.Value = 30
        a.TextBox2.Text = "Chiamare Rossi"
        Premi(a.Button1)
        ' A month back at midnight: the start's check takes the day and the time of day apart.
        a.DateTimePicker2.Value = Today.AddMonths(-1)
        a.NumericUpDown4.Value = 0
        a.NumericUpDown3.Value = 0
        a.TextBox3.Text = "Pagare la bolletta"
        Premi(a.Button2)
        ' After saving, Button1 shows "OK".
        Assert.Equal("OK", a.Button1.Text)
        ' Row 0 holds the description, the hour, the minute and an OK value of 1.
        Assert.Equal("Chiamare Rossi|8|30|1", Sql("SELECT Descrizione || '|' || Ora1 || '|' || Min1 || '|' || OK FROM Allarme WHERE ID=0"))
        Assert.Equal(Today.AddDays(1), Sql("SELECT Data1 FROM Allarme WHERE ID=0"))
        Premi(a.Button6)

        ' An alarm still to come makes the item blink.
        Assert.True(p.Timer2.Enabled)
        Dim icona As Image = p.AllarmToolStripMenuItem.Image
        ' Messages are pumped for 1.5 seconds so the timer can swap the image at least once.
        Dim fine As Date = Now.AddSeconds(1.5)
        While Now < fine
            Application.DoEvents()
        End While
        Assert.NotSame(icona, p.AllarmToolStripMenuItem.Image)

        ' The one that expired while the program was closed is shown at the next start.
        p = Riavvia()
        Assert.Contains(Messaggi, Function(t) t.Contains("Ci sono degli allarmi che sono scaduti mentre il software non era attivo!"))
        a = Forms.Allarm
        Assert.True(a.Visible)
        Assert.Equal("Pagare la bolletta", a.TextBox3.Text)
        ' Button2 acknowledges the expired alarm: its OK becomes 0, while row 0's OK stays at 1.
        Premi(a.Button2)
        Assert.Equal(0L, Sql("SELECT OK FROM Allarme WHERE ID=1"))
        Assert.Equal(1L, Sql("SELECT OK FROM Allarme WHERE ID=0"))

        ' One set for yesterday at a time of day still to come today has expired too.
        a.DateTimePicker3.Value = Today.AddDays(-1)
        a.NumericUpDown6.Value = 23
        a.NumericUpDown5.Value = 59
        a.TextBox5.Text = "Ritirare il pacco"
        Premi(a.Button3)
        Premi(a.Button6)
        Riavvia()
        Assert.Contains(Messaggi, Function(t) t.Contains("Ci sono degli allarmi che sono scaduti mentre il software non era attivo!"))
        Assert.Equal("Ritirare il pacco", Forms.Allarm.TextBox5.Text)
    End Sub

    <Fact>
    Public Sub DeliveryNoteNumberAndDateAreChangedUnlessTheNumberIsTaken()
        Avvia()
        Dim anno As Integer = Today.Year
        ' Two delivery notes, numbers 1 and 2, are dated in March of this year.
        Sql("INSERT INTO DDT (Numero,Giorno,Mese,Anno) VALUES (1,10,3," & anno & "),(2,11,3," & anno & ")")
        Clicca(Forms.Principale.NumerazioniDateToolStripMenuItem)
        Dim n As NumerazioniDateContabilità = Forms.NumerazioniDateContabilità
        ' RadioButton2 switches the view to delivery notes.
        n.RadioButton2.Checked = True
        Application.DoEvents()
        Assert.Equal(2, n.DataGridView4.Rows.Count)
        ' Column 6 shows "Nessun Dato" when a note has no customer data.
        Assert.Equal("Nessun Dato", n.DataGridView4.Rows(1).Cells(6).Value)
        ' Once the view has loaded, ClienteDDT holds one row per note with Intestazione 'R'.
        Assert.Equal(2L, Sql("SELECT count(*) FROM ClienteDDT WHERE Intestazione='R'"))

        ' Setting CurrentCell raises no click, so the protected OnCellClick is invoked to run the
        ' grid's CellClick handlers, as a mouse click on column 1 of that row would.
        Dim scegli = Sub(riga As Integer)
                         n.DataGridView4.CurrentCell = n.DataGridView4.Rows(riga).Cells(1)
                         GetType(DataGridView).GetMethod("OnCellClick", Campi).Invoke(n.DataGridView4, {New DataGridViewCellEventArgs(1, riga)})
                     End Sub
        scegli(1)
        Assert.Equal("1", n.TextBox4.Text)
        n.TextBox4.Text = "5"
        n.TextBox3.Text = "20"
        ' Changing a note asks for confirmation; ConSi answers Yes to the question about note
        ' number 1.
        ConSi(Sub() Premi(n.Button1), "Modificare DDT N°1")
        ' Note ID 1 now has number 5 and day 20, while the month stays 3.
        Assert.Equal("5|20|3", Sql("SELECT Numero || '|' || Giorno || '|' || Mese FROM DDT WHERE ID=1"))

        scegli(1)
        ' The list has been reloaded, so the same grid row now holds note number 2.
        Assert.Equal("2", n.TextBox4.Text)
        n.TextBox4.Text = "5"
        ' Number 5 is already taken in the same year, so no question is asked and the change is
        ' refused with two messages.
        Premi(n.Button1)
        Assert.Contains(Messaggi, Function(t) t.Contains("Esiste già un documento dell'anno " & anno & " con con il numero 5!"))
        Assert.Contains(Messaggi, Function(t) t.Contains("Le modifiche richieste non sono possibili."))
        Assert.Equal(2L, Sql("SELECT Numero FROM DDT WHERE ID=2"))

        ' A row chosen among the invoices is not carried over to the delivery notes.
        Sql("INSERT INTO Fatture (Numero,Giorno,Mese,Anno,Numerazione) VALUES (2,12,3," & anno & ",' ')")
        n.RadioButton1.Checked = True
        Application.DoEvents()
        scegli(0)
        n.RadioButton2.Checked = True
        Application.DoEvents()
        ' After switching back to delivery notes, the row chosen among the invoices no longer
        ' counts, and Button1 finds nothing selected.
        Premi(n.Button1)
        Assert.Contains(Messaggi, Function(t) t.Contains("Nessun elemento selezionato!"))
    End Sub

    <Fact>
    Public Sub WorkstationBecomesClientOfTheChosenDatabaseAndServerAgain()
        Avvia()
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "server" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cartella)
        Dim server As String = Path.Combine(cartella, "DatabaseServer.mdb")
        ' A copy of the live database serves as the server's file.
        File.Copy(Forms.Principale.TextBox5.Text, server)
        ' The switch restarts the program by the vendor's exe name: a stand-in notes that it ran.
        Dim exe As String = Path.Combine(Application.StartupPath, "TORVALIOPraticheAgricole.exe")
        ' The test writes over this file, so it must not already exist as the program itself.
        Assert.False(File.Exists(exe), "the program itself carries the vendor's exe name")
        ' The script only creates "<exe>.avviato" when it runs, which shows that a restart was
        ' attempted.
        File.WriteAllText(exe, "#!/bin/sh" & vbLf & "touch ""$0.avviato""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & exe).WaitForExit()
        ' riavviato pumps messages for up to 5 seconds waiting for the marker, then deletes it so
        ' that the next switch is detected anew.
        Dim riavviato = Function()
                            Dim fine As Date = Now.AddSeconds(5)
                            While Not File.Exists(exe & ".avviato") And Now < fine
                                Application.DoEvents()
                            End While
                            If Not File.Exists(exe & ".avviato") Then Return False
                            File.Delete(exe & ".avviato")
                            Return True
                        End Function
        Try
            ' The item is enabled only for an activated copy: its handler runs as the enabled item would.
            Dim p = Forms.Principale
            ' Scrivi answers the file dialog with the server's path, and ConSi answers Yes to both
            ' questions. The handler is invoked directly through Chiama.
            Scrivi(server, Sub() ConSi(Sub() Chiama(p, "ServerClientToolStripMenuItem_Click_1", p, EventArgs.Empty), "modalità CLIENT?", "PROCEDERE?"))
            Assert.Contains(Messaggi, Function(t) t.Contains("Postazione impostata come CLIENT."))
            Assert.True(riavviato())
            ' The switch closes and disposes the main window after starting the restart.
            Assert.True(p.IsDisposed)

            p = Riavvia()
            ' The next start uses the server's file and shows client mode in the title.
            Assert.Equal(server, p.TextBox5.Text)
            Assert.EndsWith("modalità Client", p.Text)
            Assert.Contains(Messaggi, Function(t) t.Contains("Client Collegato."))

            ' Switching back to server asks one question and opens no file dialog.
            ConSi(Sub() Chiama(p, "ServerClientToolStripMenuItem_Click_1", p, EventArgs.Empty), "modalità SERVER?")
            Assert.Contains(Messaggi, Function(t) t.Contains("Postazione impostata come SERVER."))
            Assert.True(riavviato())
            p = Riavvia()
            Assert.EndsWith("modalità Server", p.Text)
            ' The expected path joins the folder and the file name with a backslash rather than
            ' through Path.Combine.
            Assert.Equal(Application.StartupPath & "\Database.mdb", p.TextBox5.Text)
        Finally
            ' The script and the folder are removed even when an assertion fails.
            File.Delete(exe)
            Directory.Delete(cartella, True)
        End Try
    End Sub

    <Fact>
    Public Sub WrongUnlockCodeIsRefusedAndMakesNoKey()
        Avvia()
        Dim p = Forms.Principale
        ' Scrivi types the code into the input box opened by the menu item.
        Scrivi("ABC123", Sub() Clicca(p.ToolStripMenuItem57))
        Assert.Contains(Messaggi, Function(t) t.Contains("Codice Errato!"))
        Assert.Contains(Messaggi, Function(t) t.Contains("Per ottenere il codice di accesso"))
        ' A wrong code leaves Licenza at -1 and writes no row into Table19.
        Assert.Equal(-1L, Sql("SELECT Licenza FROM DatiSoftware"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Table19"))
        Assert.True(p.ToolStripMenuItem57.Enabled)
        ' Without activation, the client/server item stays disabled.
        Assert.False(p.ServerClientToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub ClockManualAndAboutAnswerFromTheMenu()
        Avvia()
        Dim p = Forms.Principale
        ' The first click starts the clock; 1.5 seconds of pumping lets it tick into "hh : mm :
        ' ss".
        Clicca(p.ClockToolStripMenuItem)
        Dim fine As Date = Now.AddSeconds(1.5)
        While Now < fine
            Application.DoEvents()
        End While
        Assert.Matches("^\d\d : \d\d : \d\d$", p.ClockToolStripMenuItem.Text)
        ' A second click stops the clock, and the item goes back to "Orario".
        Clicca(p.ClockToolStripMenuItem)
        Assert.Equal("Orario", p.ClockToolStripMenuItem.Text)

        Clicca(p.ToolStripMenuItem55)
        Assert.Contains(Messaggi, Function(t) t.Contains("Manuale non disponibile!"))

        Clicca(p.ToolStripMenuItem56)
        Dim info As About = Forms.About
        Assert.True(info.Visible)
        ' The about form shows the program's name and its version.
        Assert.Equal("TORVALIO PraticheAgricole", info.Label1.Text)
        Assert.Equal("Versione 6.1.16", info.Label2.Text)
    End Sub

    <Fact>
    Public Sub ExitKeepsThisMonthsBackupAndDropsLastYears()
        Avvia()
        Dim cartella As String = Path.Combine(Application.StartupPath, "AutoBackup")
        Directory.CreateDirectory(cartella)
        ' The backup name joins the year and the month without padding, so month 3 of year Y is
        ' "Y3.mdb"; this file is for the same month last year.
        Dim vecchio As String = Path.Combine(cartella, (Today.Year - 1) & Today.Month & ".mdb")
        File.WriteAllText(vecchio, "")
        Dim p = Forms.Principale
        ' Leaving asks for confirmation, which ConSi answers Yes.
        ConSi(Sub() Clicca(p.ExitToolStripMenuItem), "Uscire dal programma?")
        Assert.True(p.IsDisposed)
        ' On exit, last year's copy for this month is deleted and a copy for this month is
        ' written.
        Assert.False(File.Exists(vecchio))
        Assert.True(File.Exists(Path.Combine(cartella, Today.Year & Today.Month & ".mdb")))
        Directory.Delete(cartella, True)
    End Sub

    <Fact>
    Public Sub MenuItemsAndToolbarButtonsOpenTheirForms()
        Avvia()
        Dim p = Forms.Principale
        ' Each item is paired with the type name of the form it should open; several items share a
        ' form.
        Dim voci As New Dictionary(Of ToolStripItem, String) From {
            {p.ToolStripButton1, "AnagraficaClienti"}, {p.ToolStripButton2, "GestServizi"}, {p.ToolStripMenuItem25, "GestServizi"},
            {p.ToolStripButton3, "GestBollettini"}, {p.ToolStripMenuItem21, "GestBollettini"},
            {p.ToolStripButton4, "SistemaPagamentoBollettini"}, {p.GestionePagamentiToolStripMenuItem, "SistemaPagamentoBollettini"},
            {p.GestioneVersamentiToolStripMenuItem, "GestVersamenti"}, {p.ToolStripButton5, "Scadenzario"},
            {p.ToolStripButton6, "CaricoMerce"}, {p.ToolStripMenuItem2, "CaricoMerceConFattura"}, {p.ToolStripMenuItem3, "SchedaMerce"},
            {p.ToolStripButton7, "Vendita"}, {p.ToolStripMenuItem11, "Vendita"}, {p.ToolStripButton8, "Backup"},
            {p.ToolStripButton9, "InsFattura"}, {p.ToolStripMenuItem12, "InsFattura"}, {p.ToolStripMenuItem13, "ModFattura"},
            {p.ToolStripMenuItem14, "DelFattura"}, {p.ToolStripMenuItem15, "VisualFattura"},
            {p.ToolStripMenuItem16, "InsFatturaR"}, {p.ToolStripMenuItem17, "ModFatturaR"},
            {p.ToolStripMenuItem18, "DelFatturaR"}, {p.ToolStripMenuItem19, "VisualFatturaR"},
            {p.ToolStripMenuItem7, "InsRicevutaFiscale"}, {p.ToolStripMenuItem8, "ModRicevutaFiscale"},
            {p.ToolStripMenuItem9, "DelRicevutaFiscale"}, {p.ToolStripMenuItem10, "VisualRicevutaFiscale"},
            {p.NuovaOrdinazioneToolStripMenuItem, "InsOrdinazione"}, {p.ModificaOrdinazioneToolStripMenuItem, "RevOrdinazione"},
            {p.CancellaOrdinazioneToolStripMenuItem, "DelOrdinazione"}, {p.ListaOrdinazioniToolStripMenuItem, "VisualOrdinazione"},
            {p.SianWebToolStripMenuItem, "Sian"}, {p.SianPlusToolStripMenuItem, "Sian_plus"}, {p.SianDUToolStripMenuItem, "Sian_plus_DU"},
            {p.SelReteToolStripMenuItem, "SelROL"}, {p.CercaNellaReteToolStripMenuItem, "CercaROL"},
            {p.SincronizzaReteToolStripMenuItem, "SincronizzaROL"}}
        ' Forms made earlier (and never shown) on a former test database start anew.
        For Each nome In voci.Values.Distinct()
            ' Setting each default-instance property to Nothing makes My.Forms build a new form on
            ' its next access.
            Forms.GetType().GetProperty(nome).SetValue(Forms, Nothing)
        Next
        For Each voce In voci
            Try
                ' A failing click is rethrown with the item's name and its expected form, so the
                ' failure says which item broke.
                Clicca(voce.Key)
            Catch ex As Exception
                Throw New Exception(voce.Key.Name & " → " & voce.Value & ": " & ex.Message, ex)
            End Try
            ' The expected form must be a visible MDI child of the main window.
            Assert.True(p.MdiChildren.Any(Function(f) f.GetType().Name = voce.Value AndAlso f.Visible), voce.Key.Name & " → " & voce.Value)
            ' Every child is closed before the next item, so each assertion sees only the form its
            ' own item opened.
            For Each f As Form In p.MdiChildren
                f.Close()
            Next
            Application.DoEvents()
        Next

        ' Aggiorna Software and its button start the updater, which this installation lacks.
        Clicca(p.ToolStripButton11)
        Assert.Contains(Messaggi, Function(t) t.Contains("Il supporto per l'aggiornamento automatico non è stato installato."))
        ' Without the SMS module the Invio SMS item is hidden.
        Assert.False(p.SMSToolStripMenuItem.Available)
    End Sub
End Class
