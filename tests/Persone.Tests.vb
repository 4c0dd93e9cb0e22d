' Operators, sales agents and suppliers: their lists under Gestione, and the forms that add, edit,
' show and delete them.
Public Class PersoneTests

    ' Opens Gestione > Anagrafica Operatori, presses "INSERISCI UN NUOVO OPERATORE", fills the new
    ' form and saves it; the list then opens again.
    Private Sub NuovoOperatore(ByVal cognome As String, ByVal nome As String, ByVal esterno As Boolean)
        Forms.Principale.AnagraficaDipendentiToolStripMenuItem.PerformClick()
        Premi(Forms.AnagraficaDipendenti.Button1)
        Dim ins As InsDipendente = Forms.InsDipendente
        ins.TextBox2.Text = cognome
        ins.TextBox3.Text = nome
        ' TextBox20 is saved as Tel1 and TextBox21 as Tel2. The list shows Tel2 in column 5 and
        ' DomVia in column 9.
        ins.TextBox20.Text = "0541 123456"
        ins.TextBox21.Text = "0541 654321"
        ins.TextBox12.Text = "Via Roma"
        ' Passing False leaves RadioButton2 unchecked. Such an operator opens in the edit form
        ' with RadioButton1 checked.
        ins.RadioButton2.Checked = esterno
        Premi(ins.Button1)
    End Sub

    ''' <summary>
    ''' The supplier is typed into ComboBox2.Text, so no Fornitori row is needed.
    ''' AgentsAreFoundBySupplier adds agents for suppliers it never creates, and the typed name is
    ''' saved as FornitoreNome.
    ''' </summary>
    Private Sub NuovoRappresentante(ByVal cognome As String, ByVal nome As String, ByVal fornitore As String)
        Forms.Principale.AnagraficaRappresentatiToolStripMenuItem.PerformClick()
        Premi(Forms.AnagraficaRappresentanti.Button1)
        Dim ins As InsRappresentante = Forms.InsRappresentante
        ins.TextBox2.Text = cognome
        ins.TextBox3.Text = nome
        ins.ComboBox2.Text = fornitore
        ins.TextBox20.Text = "0541 111111"
        ins.TextBox21.Text = "0541 222222"
        Premi(ins.Button1)
    End Sub

    ''' <summary>
    ''' Every supplier made here gets the same city, Rimini, province RN and VAT number, so only the
    ''' company name and the person's name tell them apart.
    ''' </summary>
    Private Sub NuovoFornitore(ByVal ragione As String, ByVal cognome As String, ByVal nome As String)
        Forms.Principale.AnagraficaFornitoriToolStripMenuItem.PerformClick()
        Premi(Forms.AnagraficaFornitori.Button1)
        Dim ins As InsFornitore = Forms.InsFornitore
        ins.TextBox1.Text = ragione
        ins.TextBox2.Text = cognome
        ins.TextBox3.Text = nome
        ins.TextBox5.Text = "Rimini"
        ins.TextBox9.Text = "RN"
        ins.TextBox17.Text = "01234567890"
        Premi(ins.Button1)
    End Sub

    Private Sub Seleziona(ByVal griglia As DataGridView, ByVal riga As Integer)
        ' Column 2 is a visible cell of each list, and the surname column in the operators' list.
        ' DoEvents lets the selection change be handled before a button acts on the row.
        griglia.CurrentCell = griglia.Rows(riga).Cells(2)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub NewOperatorIsSavedAndListed()
        Avvia()
        NuovoOperatore("Rossi", "Mario", True)
        ' Choosing RadioButton2 stores Tipologia 'Esterno'. Each insert also writes a row to
        ' Operazioni naming the operator.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Dipendenti WHERE Cognome='Rossi' AND Nome='Mario' AND Tipologia='Esterno' AND Tel1='0541 123456' AND DomVia='Via Roma'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='Inserito il dipendente Rossi Mario'"))
        Dim lista As AnagraficaDipendenti = Forms.AnagraficaDipendenti
        Assert.True(lista.Visible)
        Assert.Equal("Rossi", lista.DataGridView1.Rows(0).Cells(2).Value)
        Assert.Equal("Via Roma", lista.DataGridView1.Rows(0).Cells(9).Value)
        Assert.Equal("0541 654321", lista.DataGridView1.Rows(0).Cells(5).Value)
    End Sub

    <Fact>
    Public Sub OperatorsAreFoundByNameAndType()
        Avvia()
        NuovoOperatore("Rossi", "Mario", False)
        NuovoOperatore("Bianchi", "Anna", True)
        Dim lista As AnagraficaDipendenti = Forms.AnagraficaDipendenti
        ' "ross" finds "Rossi", so the name search here matches a lower-case part of the surname.
        lista.TextBox1.Text = "ross"
        Premi(lista.Button4)
        Assert.Equal(1, lista.DataGridView1.RowCount)
        Assert.Equal("Rossi", lista.DataGridView1.Rows(0).Cells(2).Value)
        lista.TextBox1.Text = "*Mostra Tutti*"
        lista.CheckBox1.Checked = False
        ' With "*Mostra Tutti*" and CheckBox1 unchecked only Bianchi is listed, the operator saved
        ' as external.
        Premi(lista.Button4)
        Assert.Equal(1, lista.DataGridView1.RowCount)
        Assert.Equal("Bianchi", lista.DataGridView1.Rows(0).Cells(2).Value)
    End Sub

    <Fact>
    Public Sub OperatorIsEditedFromTheList()
        Avvia()
        NuovoOperatore("Rossi", "Mario", False)
        Seleziona(Forms.AnagraficaDipendenti.DataGridView1, 0)
        Premi(Forms.AnagraficaDipendenti.Button2)
        Dim modifica As ModDipendente = Forms.ModDipendente
        Assert.Equal("Mario", modifica.TextBox3.Text)
        ' Rossi was saved with RadioButton2 unchecked, and the edit form opens with RadioButton1
        ' checked.
        Assert.True(modifica.RadioButton1.Checked)
        modifica.TextBox3.Text = "Marco"
        modifica.RadioButton2.Checked = True
        Premi(modifica.Button1)
        ' The edit keeps both phone numbers while it changes the name and the type.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Dipendenti WHERE Nome='Marco' AND Tipologia='Esterno' AND Tel1='0541 123456' AND Tel2='0541 654321'"))
        Assert.Equal("Marco", Forms.AnagraficaDipendenti.DataGridView1.Rows(0).Cells(3).Value)
    End Sub

    <Fact>
    Public Sub OperatorCardShowsTheSelectedOperator()
        Avvia()
        NuovoOperatore("Rossi", "Mario", False)
        NuovoOperatore("Bianchi", "Anna", True)
        ' Rossi, added first, is in row 1, and the card opened from that row shows Rossi.
        Seleziona(Forms.AnagraficaDipendenti.DataGridView1, 1)
        Premi(Forms.AnagraficaDipendenti.Button5)
        Dim scheda As SchedaDipendente = Forms.SchedaDipendente
        Assert.Equal("Rossi", scheda.TextBox2.Text)
        Assert.Equal("0541 123456", scheda.TextBox20.Text)
        ' The card shows today's date in short format for an operator inserted in the same run.
        Assert.Equal(Date.Today.ToShortDateString, scheda.TextBox28.Text)
    End Sub

    <Fact>
    Public Sub OperatorIsDeletedFromTheList()
        Avvia()
        NuovoOperatore("Rossi", "Mario", False)
        Seleziona(Forms.AnagraficaDipendenti.DataGridView1, 0)
        ' The delete runs under ConSi with the prompt text "Eliminare ". When the list is then
        ' empty, Label3 reads "Nessun elemento trovato".
        ConSi(Sub() Premi(Forms.AnagraficaDipendenti.Button3), "Eliminare ")
        Assert.Equal(0L, Sql("SELECT count(*) FROM Dipendenti"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='Eliminato il dipendente Rossi Mario'"))
        Assert.Equal("Nessun elemento trovato", Forms.AnagraficaDipendenti.Label3.Text)
    End Sub

    <Fact>
    Public Sub NewAgentIsSavedWithASupplierFromTheList()
        Avvia()
        ' The supplier is created first, so the new agent form's supplier list holds exactly that
        ' one name.
        NuovoFornitore("Ottica Srl", "", "")
        Forms.Principale.AnagraficaRappresentatiToolStripMenuItem.PerformClick()
        Premi(Forms.AnagraficaRappresentanti.Button1)
        Dim ins As InsRappresentante = Forms.InsRappresentante
        Assert.Equal({"Ottica Srl"}, ins.ComboBox2.Items.Cast(Of String)().ToArray())
        ins.TextBox2.Text = "Neri"
        ins.TextBox3.Text = "Paolo"
        ins.TextBox21.Text = "0541 654321"
        ins.ComboBox2.SelectedIndex = 0
        Premi(ins.Button1)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Rappresentanti WHERE Cognome='Neri' AND Nome='Paolo' AND FornitoreNome='Ottica Srl'"))
        Dim lista As AnagraficaRappresentanti = Forms.AnagraficaRappresentanti
        Assert.True(lista.Visible)
        ' In the agents' list column 1 is the supplier, column 3 the surname and column 6 Tel2.
        Assert.Equal("Ottica Srl", lista.DataGridView1.Rows(0).Cells(1).Value)
        Assert.Equal("Neri", lista.DataGridView1.Rows(0).Cells(3).Value)
        Assert.Equal("0541 654321", lista.DataGridView1.Rows(0).Cells(6).Value)
    End Sub

    <Fact>
    Public Sub AgentsAreFoundBySupplier()
        Avvia()
        NuovoRappresentante("Verdi", "Luca", "Ottica Srl")
        NuovoRappresentante("Neri", "Paolo", "Lenti Spa")
        Dim lista As AnagraficaRappresentanti = Forms.AnagraficaRappresentanti
        ' "lenti" finds only the agent of "Lenti Spa", so this search matches the supplier name
        ' regardless of case.
        lista.TextBox1.Text = "lenti"
        Premi(lista.Button4)
        Assert.Equal(1, lista.DataGridView1.RowCount)
        Assert.Equal("Neri", lista.DataGridView1.Rows(0).Cells(3).Value)
    End Sub

    <Fact>
    Public Sub AgentIsEditedShownAndDeleted()
        Avvia()
        NuovoRappresentante("Verdi", "Luca", "Ottica Srl")
        Seleziona(Forms.AnagraficaRappresentanti.DataGridView1, 0)
        Premi(Forms.AnagraficaRappresentanti.Button2)
        Dim modifica As ModRappresentante = Forms.ModRappresentante
        Assert.Equal("Ottica Srl", modifica.ComboBox2.Text)
        modifica.TextBox1.Text = "Verdi Rappresentanze"
        Premi(modifica.Button1)
        ' Changing only the company name keeps the surname, the supplier and both phone numbers as
        ' they were.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Rappresentanti WHERE RagioneSociale='Verdi Rappresentanze' AND Cognome='Verdi' AND FornitoreNome='Ottica Srl' AND Tel1='0541 111111' AND Tel2='0541 222222'"))

        Seleziona(Forms.AnagraficaRappresentanti.DataGridView1, 0)
        Premi(Forms.AnagraficaRappresentanti.Button5)
        Assert.Equal("Verdi Rappresentanze", Forms.SchedaRappresentante.TextBox1.Text)
        Assert.Equal("Ottica Srl", Forms.SchedaRappresentante.TextBox27.Text)
        ' The card is closed before the next selection and delete on the list.
        Forms.SchedaRappresentante.Close()

        Seleziona(Forms.AnagraficaRappresentanti.DataGridView1, 0)
        ConSi(Sub() Premi(Forms.AnagraficaRappresentanti.Button3), "Eliminare ")
        Assert.Equal(0L, Sql("SELECT count(*) FROM Rappresentanti"))
        ' LIKE with a trailing % is used because the log text goes on after the agent's name.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Eliminato il rappresentante (Ottica Srl) Verdi Rappresentanze%'"))
    End Sub

    <Fact>
    Public Sub NewSupplierIsSavedAndListed()
        Avvia()
        NuovoFornitore("", "Gialli", "Carlo")
        Assert.Equal(1L, Sql("SELECT count(*) FROM Fornitori WHERE Cognome='Gialli' AND Nome='Carlo' AND ResCitta='Rimini' AND ResProvincia='RN' AND Piva='01234567890'"))
        Dim lista As AnagraficaFornitori = Forms.AnagraficaFornitori
        Assert.True(lista.Visible)
        ' In the suppliers' list column 2 is the surname and column 8 the city.
        Assert.Equal("Gialli", lista.DataGridView1.Rows(0).Cells(2).Value)
        Assert.Equal("Rimini", lista.DataGridView1.Rows(0).Cells(8).Value)
    End Sub

    <Fact>
    Public Sub SuppliersAreFoundByCompanyOrVat()
        Avvia()
        NuovoFornitore("Ottica Srl", "", "")
        NuovoFornitore("Lenti Spa", "", "")
        Dim lista As AnagraficaFornitori = Forms.AnagraficaFornitori
        lista.TextBox1.Text = "lenti"
        Premi(lista.Button4)
        Assert.Equal(1, lista.DataGridView1.RowCount)
        Assert.Equal("Lenti Spa", lista.DataGridView1.Rows(0).Cells(1).Value)
        ' With RadioButton4 checked the search text "999" finds nothing. The list then shows
        ' "Nessun elemento trovato" and disables Button2, the edit button.
        lista.RadioButton4.Checked = True
        lista.TextBox1.Text = "999"
        Premi(lista.Button4)
        Assert.Equal("Nessun elemento trovato", lista.Label3.Text)
        Assert.False(lista.Button2.Enabled)
    End Sub

    <Fact>
    Public Sub SupplierIsEditedAndDeletedFromTheList()
        Avvia()
        NuovoFornitore("Ottica Srl", "", "")
        ' The current cell is set in column 1 of this list, not column 2 as Seleziona does.
        Forms.AnagraficaFornitori.DataGridView1.CurrentCell = Forms.AnagraficaFornitori.DataGridView1.Rows(0).Cells(1)
        Premi(Forms.AnagraficaFornitori.Button2)
        Dim modifica As ModFornitore = Forms.ModFornitore
        Assert.Equal("Rimini", modifica.TextBox5.Text)
        modifica.TextBox6.Text = "Via Mare"
        modifica.TextBox7.Text = "3"
        Premi(modifica.Button1)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Fornitori WHERE RagioneSociale='Ottica Srl' AND ResVia='Via Mare' AND ResN='3' AND ResCitta='Rimini'"))

        Forms.AnagraficaFornitori.DataGridView1.CurrentCell = Forms.AnagraficaFornitori.DataGridView1.Rows(0).Cells(1)
        ConSi(Sub() Premi(Forms.AnagraficaFornitori.Button3), "Eliminare ")
        Assert.Equal(0L, Sql("SELECT count(*) FROM Fornitori"))
        ' The log text begins with the company name and may go on after it, hence LIKE.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Eliminato il fornitore Ottica Srl%'"))
    End Sub

    <Fact>
    Public Sub NewSupplierAppearsInTheDeliveryNoteFormAndIsEditedFromIt()
        Avvia()
        NuovoFornitore("", "Gialli", "Carlo")
        Forms.Principale.ModificaToolStripMenuItem.PerformClick()
        Dim ddt As ModDDT = Forms.ModDDT
        ' The delivery note form lists the supplier as "Cognome Nome" in ComboBox8.
        Assert.Contains("Gialli Carlo", ddt.ComboBox8.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
        ddt.ComboBox8.SelectedItem = "Gialli Carlo"
        ' DoEvents lets the selection be handled so that the supplier's surname, name and province
        ' fill the boxes.
        Application.DoEvents()
        Assert.Equal("Gialli", ddt.TextBox19.Text)
        Assert.Equal("Carlo", ddt.TextBox21.Text)
        Assert.Equal("RN", ddt.TextBox22.Text)

        ' "Modifica Dati Fornitore" opens the supplier chosen in the delivery note.
        Premi(ddt.Button3)
        Dim modifica As ModFornitore = Forms.ModFornitore
        Assert.Equal("Gialli", modifica.TextBox2.Text)
        modifica.TextBox8.Text = "47921"
        Premi(modifica.Button1)
        ' The edit made from the delivery note is saved to the same Fornitori row.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Fornitori WHERE Cognome='Gialli' AND ResCap='47921'"))
    End Sub

    <Fact>
    Public Sub InsufficientDataIsRefused()
        Avvia()
        Forms.Principale.AnagraficaDipendentiToolStripMenuItem.PerformClick()
        Premi(Forms.AnagraficaDipendenti.Button1)
        Forms.InsDipendente.TextBox2.Text = "Rossi"
        Premi(Forms.InsDipendente.Button1)
        ' A surname alone is refused, and the insert form stays open so the data can be completed.
        Assert.Contains(Messaggi, Function(m) m.Contains("Dati insufficienti per inserire l'Operatore!"))
        Assert.True(Forms.InsDipendente.Visible)
        Forms.InsDipendente.TextBox1.Text = "Rossi Servizi"
        ' Adding a company name to the same surname is enough for the operator to be saved.
        Premi(Forms.InsDipendente.Button1)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Dipendenti"))

        Forms.Principale.AnagraficaFornitoriToolStripMenuItem.PerformClick()
        Premi(Forms.AnagraficaFornitori.Button1)
        Forms.InsFornitore.TextBox3.Text = "Carlo"
        Premi(Forms.InsFornitore.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Dati insufficienti per inserire il Fornitore!"))
        ' A supplier with only a first name is refused, and nothing is written to Fornitori.
        Assert.Equal(0L, Sql("SELECT count(*) FROM Fornitori"))
    End Sub
End Class
