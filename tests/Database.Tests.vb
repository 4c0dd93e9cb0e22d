' The Access SQL of the program's own jobs, run on a fresh database through the Jet stand-in.
Public Class DatabaseTests

    <Fact>
    Public Sub SchemaStepsCreateTheirTablesOnceAndRepeatSafely()
        NuovoDatabase()
        Dim p As Object = Forms.Principale
        Chiama(p, "TabConfrontoCUAA")
        Chiama(p, "TabDatiSian1")
        ' The whole schema text is joined into one string, so the comparison below catches any
        ' table or index added or changed by the repeat calls.
        Dim schema As String = Sql("SELECT group_concat(sql, ';') FROM sqlite_master")
        Assert.Contains("ConfrontoCUAA", schema)
        Assert.Contains("DatiSian1", schema)
        ' Running both steps again must leave the schema unchanged, so each step must skip tables
        ' that already exist.
        Chiama(p, "TabConfrontoCUAA")
        Chiama(p, "TabDatiSian1")
        Assert.Equal(schema, Sql("SELECT group_concat(sql, ';') FROM sqlite_master"))
    End Sub

    <Fact>
    Public Sub NewAdministratorLogsInWithItsPasswordOnly()
        NuovoDatabase()
        Dim ins As InsUtente = Forms.InsUtente
        ins.Show()
        ins.TextBox1.Text = "mario"
        ins.TextBox3.Text = "segreta"
        ins.TextBox4.Text = "segreta"
        Premi(ins.Button1)
        ' A user created on a fresh database is stored as an active administrator.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Utente WHERE Nome='mario' AND Ruolo='Amministratore' AND Attivo='SI'"))

        Dim sel As SelUtente = Forms.SelUtente
        sel.Show()
        sel.UsernameTextBox.Text = "mario"
        sel.PasswordTextBox.Text = "sbagliata"
        ' A wrong password is refused before the right one is tried with the same name.
        Premi(sel.OK)
        Assert.Contains(Messaggi, Function(m) m.Contains("Accesso Negato"))
        sel.UsernameTextBox.Text = "mario"
        sel.PasswordTextBox.Text = "segreta"
        Premi(sel.OK)
        Assert.Contains(Messaggi, Function(m) m.Contains("Benvenuto mario"))
        ' After login, the main form shows the user's role.
        Assert.Equal("Amministratore", Forms.Principale.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub OperationsLogListsTheChosenDayOnly()
        ' Starting with a user name adds that user, which writes the one log entry read below.
        Avvia("anna", "x")
        Forms.Principale.ToolStripMenuItem53.PerformClick()
        Dim arch As ArchivioOperazioni = Forms.ArchivioOperazioni
        arch.DateTimePicker1.Value = Today
        Assert.Equal(1, arch.DataGridView1.Rows.Count)
        Assert.Contains("Aggiunto l'Utente: anna", arch.DataGridView1.Rows(0).Cells(1).Value)
        ' The list is filtered by the picked day, so yesterday shows no entries.
        arch.DateTimePicker1.Value = Today.AddDays(-1)
        Assert.Equal(0, arch.DataGridView1.Rows.Count)
    End Sub
End Class
