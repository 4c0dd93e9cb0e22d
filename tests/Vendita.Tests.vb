' Sale list and goods pick-up slips (Prodotti/Servizi › Vendita, Fogli di Ritiro Merce) and the
' cash book (Contabilità › Prima Nota), used as a user does.
Public Class VenditaTests

    ' The customers, unit, payment, company heading and VAT rates of the invoices, and the
    ' products A1 "Concime" and B1 "Sementi" loaded through Carico Prodotti into the warehouses.
    Private Sub DatiDiBase()
        ' After the invoice base data, each warehouse is inserted through its own form, which is
        ' closed before the next name is typed.
        FattureEmesseTests.DatiDiBase()
        For Each nome In {"Centrale", "Deposito"}
            Forms.Principale.InserisciMagazzinoToolStripMenuItem.PerformClick()
            Forms.InsMagazzino.TextBox1.Text = nome
            Premi(Forms.InsMagazzino.Button1)
            Forms.InsMagazzino.Close()
        Next
        ' The A1 barcode is loaded twice, 10 into Centrale and 4 into Deposito; B1 has 5 in
        ' Centrale; the tests' stock checks rest on these numbers.
        Carica("8001", "A1", "Concime", "Centrale", 10)
        Carica("8001", "A1", "Concime", "Deposito", 4)
        Carica("8002", "B1", "Sementi", "Centrale", 5)
    End Sub

    Private Sub Carica(ByVal codbar As String, ByVal codint As String, ByVal nome As String, ByVal magazzino As String, ByVal qta As Integer)
        Forms.Principale.CaricoToolStripMenuItem.PerformClick()
        Dim f As CaricoMerce = Forms.CaricoMerce
        f.TextBox1.Text = codbar
        ' When the barcode is already known the form fills the internal code itself, so it is
        ' typed only for a new product.
        If f.TextBox2.Text = "" Then f.TextBox2.Text = codint
        ' Name and the two prices are typed only while the name field is enabled; the second load
        ' of barcode 8001 only adds quantity to the existing product.
        If f.TextBox3.Enabled Then
            f.TextBox3.Text = nome
            f.TextBox4.Text = "2,50"
            f.TextBox9.Text = "4,00"
        End If
        f.ComboBox1.SelectedItem = magazzino
        f.TextBox13.Text = qta.ToString
        Premi(f.Button1)
        f.Close()
    End Sub

    ' The sale form as Prodotti/Servizi › Fogli di Ritiro Merce opens it, for the customer at
    ' index cliente (0 "Rossi Mario", 1 "Agri Srl").
    Private Function ApriVendita(ByVal cliente As Integer) As Vendita
        Forms.Principale.RitiroMerceToolStripMenuItem.PerformClick()
        Dim f As Vendita = Forms.Vendita
        ' Index 0 and 1 follow the customer order of the base data.
        f.ComboBox3.SelectedIndex = cliente
        Return f
    End Function

    ' Sells a quantity of the product code, of which ritirata is taken now, and issues the slip for
    ' the rest, to be collected in the warehouse.
    Private Sub EmettiFoglio(ByVal f As Vendita, ByVal codice As String, ByVal venduta As String, ByVal ritirata As String, ByVal magazzino As String)
        f.ComboBox5.SelectedItem = codice
        f.TextBox18.Text = venduta
        f.TextBox13.Text = ritirata
        f.ComboBox4.SelectedItem = magazzino
        ' Button4 issues the slip for the sold quantity less the one taken now, e.g. 5 sold and 2
        ' taken give a slip for 3.
        Premi(f.Button4)
    End Sub

    <Fact>
    Public Sub VenditaDiDueProdottiDiventaLaFatturaDelCliente()
        Avvia()
        DatiDiBase()
        Dim f As Vendita = ApriVendita(0)
        ' Choosing A1 fills its name, sale price 4,00, the first warehouse Centrale and its stock
        ' 10.
        f.ComboBox5.SelectedItem = "A1"
        Assert.Equal("Concime", f.TextBox3.Text)
        Assert.Equal("4,00", f.TextBox9.Text)
        Assert.Equal("Centrale", f.ComboBox1.Text)
        Assert.Equal("10", f.TextBox14.Text)
        f.TextBox18.Text = "2"
        Premi(f.Button1)
        f.ComboBox5.SelectedItem = "B1"
        f.TextBox18.Text = "3"
        Premi(f.Button1)
        ' A second press on the same product adds a third row, which the right-click below removes
        ' once the question is answered yes.
        Premi(f.Button1)
        RispondiSi = True
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(2).Cells(1)
        Chiama(f, "DataGridView1_MouseDown", f.DataGridView1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Equal(2, f.DataGridView1.RowCount)
        ' Button9 passes the customer and the remaining two rows, quantity and code, into the
        ' invoice form with payment Contanti.
        Premi(f.Button9)
        Dim fa As InsFattura = Forms.InsFattura
        Assert.Equal("Rossi Mario", fa.ComboBox1.Text)
        Assert.Equal(2, fa.DataGridView1.RowCount)
        Assert.Equal("B1", fa.DataGridView1.Rows(1).Cells(2).Value)
        Assert.Equal("3", fa.DataGridView1.Rows(1).Cells(1).Value)
        Assert.Equal("Contanti", fa.ComboBox4.Text)
        Premi(fa.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Fattura Emessa"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' The invoice is found by its payment; quantities and prices are compared as numbers
        ' through CAST.
        Dim id = Sql("SELECT ID FROM Fatture WHERE Pagamento='Contanti'")
        Assert.Equal("Rossi", Sql("SELECT Cognome FROM ClienteFattura WHERE Fattura=" & id))
        Assert.Equal("Concime", Sql("SELECT Descrizione FROM ContenutoFattura WHERE Fattura=" & id & " AND CODICE='A1' AND CAST(Quantità AS REAL)=2 AND CAST(PrezzoUni AS REAL)=4"))
        Assert.Equal("Sementi", Sql("SELECT Descrizione FROM ContenutoFattura WHERE Fattura=" & id & " AND CODICE='B1' AND CAST(Quantità AS REAL)=3"))
    End Sub

    <Fact>
    Public Sub FoglioDiRitiroPerLaMerceDaRitirareInMagazzino()
        Avvia()
        DatiDiBase()
        Dim f As Vendita = ApriVendita(0)
        EmettiFoglio(f, "A1", "5", "2", "Deposito")
        ' TextBox22 shows the stock 4 of the chosen warehouse.
        Assert.Equal("4", f.TextBox22.Text)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' The slip copies the customer's name, city and street, the product and the warehouse name
        ' at issue time, and starts as NON RITIRATO.
        Assert.Equal("Rossi Mario|Enna|Roma|Concime|Deposito|NON RITIRATO", Sql("SELECT NomeCliente||'|'||CittàCliente||'|'||ViaCliente||'|'||NomeProdotto||'|'||NomeMagazzino||'|'||Stato FROM FoglioRitiro"))
        Assert.Equal(3.0, Sql("SELECT Quantità FROM FoglioRitiro"))
        ' Besides the name, the slip keeps the warehouse ID from Magazzini.
        Assert.Equal(CLng(Sql("SELECT ID FROM Magazzini WHERE Nome='Deposito'")), CLng(Sql("SELECT IDMagazzino FROM FoglioRitiro")))
        Assert.Equal(Date.Today, CDate(Sql("SELECT DataEmissione FROM FoglioRitiro")))
        ' The company heading is copied into IntestazioneFoglioRitiro, linked through the slip's
        ' ID.
        Assert.Equal("Torvalio", Sql("SELECT Nome FROM IntestazioneFoglioRitiro WHERE FoglioRitiro=(SELECT ID FROM FoglioRitiro)"))
        Assert.Equal(1, f.DataGridView2.RowCount)
        Assert.Equal("NON RITIRATO", f.DataGridView2.Rows(0).Cells(6).Value)
        ' DataGridView2 lists only the chosen customer's slips, so the second customer shows none.
        f.ComboBox3.SelectedIndex = 1
        Assert.Equal(0, f.DataGridView2.RowCount)
    End Sub

    ' The slip is weighed against the stock of its warehouse: short stock asks first (a No stops
    ' it), and quantities that are no numbers stop it.
    <Fact>
    Public Sub FoglioDiRitiroRifiutatoSenzaGiacenzaOQuantitàEListaVenditaVuota()
        Avvia()
        DatiDiBase()
        Dim f As Vendita = ApriVendita(0)
        ' 6 sold less 1 taken leaves 5 for Deposito, which holds 4; RispondiSi is still unset, so
        ' the question is answered No and nothing is stored.
        EmettiFoglio(f, "A1", "6", "1", "Deposito")
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Il Magazzino selezionato non ha la quantità desiderata!!"))
        ' An empty sold quantity stops the slip before any stock question.
        EmettiFoglio(f, "A1", "", "1", "Deposito")
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Dati insufficienti per l'emissione del Foglio di ritiro!"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM FoglioRitiro"))
        RispondiSi = True
        ' Answered yes, the slip is stored for the full 5 although the warehouse holds only 4.
        EmettiFoglio(f, "A1", "6", "1", "Deposito")
        Assert.Equal(5.0, Sql("SELECT Quantità FROM FoglioRitiro"))
        ' Slips do not add to the sale list, so Button9 finds it empty.
        Premi(f.Button9)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("La lista vendita è vuota!!!"))
    End Sub

    <Fact>
    Public Sub FoglioDiRitiroSegnatoRitiratoStampatoEdEliminato()
        Avvia()
        DatiDiBase()
        Dim f As Vendita = ApriVendita(0)
        ' With nothing taken now, each slip carries the whole quantity, 3 and 2.
        EmettiFoglio(f, "A1", "3", "0", "Centrale")
        EmettiFoglio(f, "B1", "2", "0", "Centrale")
        Assert.Equal(2, f.DataGridView2.RowCount)
        f.DataGridView2.CurrentCell = f.DataGridView2.Rows(1).Cells(1)
        f.CheckBox2.Checked = True
        f.DateTimePicker2.Value = Date.Today.AddDays(2)
        ' Button8 saves the collected state and the pick-up date of the selected slip, here the
        ' second one.
        Premi(f.Button8)
        Assert.Equal("RITIRATO", Sql("SELECT Stato FROM FoglioRitiro WHERE NomeProdotto='Sementi'"))
        Assert.Equal(Date.Today.AddDays(2), CDate(Sql("SELECT DataRitiro FROM FoglioRitiro WHERE NomeProdotto='Sementi'")))
        Assert.Equal("RITIRATO", f.DataGridView2.Rows(1).Cells(6).Value)
        Assert.Equal("NON RITIRATO", f.DataGridView2.Rows(0).Cells(6).Value)
        f.DataGridView2.CurrentCell = f.DataGridView2.Rows(1).Cells(1)
        ' Clicking the row loads its state and pick-up date back into the checkbox and the picker.
        Chiama(f, "DataGridView2_CellClick", f.DataGridView2, New DataGridViewCellEventArgs(1, 1))
        Assert.True(f.CheckBox2.Checked)
        Assert.Equal(Date.Today.AddDays(2), f.DateTimePicker2.Value.Date)
        ' Set back to not collected, the slip's pick-up date is its issue date again.
        f.CheckBox2.Checked = False
        Premi(f.Button8)
        Assert.Equal("NON RITIRATO", Sql("SELECT Stato FROM FoglioRitiro WHERE NomeProdotto='Sementi'"))
        Assert.Equal(Date.Today, CDate(Sql("SELECT DataRitiro FROM FoglioRitiro WHERE NomeProdotto='Sementi'")))
        Anteprima(f.Button6)
        ' The first row is deleted after the confirmation; the second slip stays and one line is
        ' logged in Operazioni.
        f.DataGridView2.CurrentCell = f.DataGridView2.Rows(0).Cells(1)
        RispondiSi = True
        Premi(f.Button7)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        Assert.Equal("Sementi", Sql("SELECT group_concat(NomeProdotto) FROM FoglioRitiro"))
        Assert.Equal(1, f.DataGridView2.RowCount)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Eliminato il Foglio di Ritiro%'"))
    End Sub

    ' Prima Nota as its menu item opens it once the module is enabled.
    Private Function ApriPrimaNota() As PrimaNota
        ' The form is shown straight into Principale without its menu item; DoEvents lets its load
        ' set the period, starting on the first of the month.
        Dim f As PrimaNota = Forms.PrimaNota
        f.MdiParent = Forms.Principale
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Sub Riga(ByVal f As PrimaNota, ByVal data As Date, ByVal descrizione As String, ByVal tipo As String, ByVal importo As String)
        ' The date goes in as dd/MM/yyyy text, which the form parses when Button1 inserts the row.
        f.TextBox2.Text = data.ToString("dd/MM/yyyy")
        f.TextBox3.Text = descrizione
        f.ComboBox1.SelectedItem = tipo
        f.TextBox5.Text = importo
        Premi(f.Button1)
    End Sub

    <Fact>
    Public Sub PrimaNotaDelMeseRigheSaldoRicercaEStampa()
        Avvia()
        Dim f As PrimaNota = ApriPrimaNota()
        Dim inizio As New Date(Date.Today.Year, Date.Today.Month, 1)
        Assert.Equal(inizio, f.DateTimePicker1.Value.Date)
        Riga(f, inizio, "Incasso vendite", "Entrata", "150,50")
        Riga(f, Date.Today, "Affitto", "Uscita", "100")
        ' All three rows are inserted, but the one three days before the month start falls outside
        ' the shown period, so the grid lists two.
        Riga(f, inizio.AddDays(-3), "Mese scorso", "Entrata", "20")
        Assert.Equal(3, Messaggi.Where(Function(m) m.StartsWith("Riga inserita.")).Count)
        Assert.Equal(2, f.DataGridView1.RowCount)
        ' 150,50 in less 100 out gives 50,50, shown green while positive.
        Assert.Equal("50,50", f.TextBox1.Text)
        Assert.Equal(Color.Green, f.TextBox1.ForeColor)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(2)
        ' A left click loads the selected row into the fields, so Button2 updates that row instead
        ' of adding one.
        Chiama(f, "DataGridView1_MouseClick", f.DataGridView1, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal("Affitto", f.TextBox3.Text)
        f.TextBox5.Text = "200"
        Premi(f.Button2)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Riga modificata."))
        Assert.Equal(200.0, Sql("SELECT CampoV1 FROM Table07 WHERE Note1='Affitto'"))
        ' With the rent at 200 the balance is 150,50 - 200 = -49,50, shown red.
        Assert.Equal("-49,50", f.TextBox1.Text)
        Assert.Equal(Color.Red, f.TextBox1.ForeColor)
        f.DateTimePicker1.Value = inizio.AddMonths(-1)
        ' Moving the start back a month and searching again also lists last month's row, first by
        ' date: 20 + 150,50 - 200 = -29,50.
        Premi(f.Button4)
        Assert.Equal(3, f.DataGridView1.RowCount)
        Assert.Equal("-29,50", f.TextBox1.Text)
        Assert.Equal("Mese scorso", f.DataGridView1.Rows(0).Cells(2).Value)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(2)
        RispondiSi = True
        ' A right-click deletes the selected row after the confirmation, and the balance goes back
        ' to -49,50.
        Chiama(f, "DataGridView1_MouseDown", f.DataGridView1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Table07 WHERE Note1='Mese scorso'"))
        Assert.Equal("-49,50", f.TextBox1.Text)
        Anteprima(f.Button7)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' A period with no rows left shows a zero balance.
        f.DateTimePicker2.Value = inizio.AddDays(-1)
        ' Ending the period the day before the month start leaves only last month, whose one row
        ' was deleted.
        Premi(f.Button4)
        Assert.Equal(0, f.DataGridView1.RowCount)
        Assert.Equal("0,00", f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub PrimaNotaConDataErrataChiedeEInterrompe()
        Avvia()
        Dim f As PrimaNota = ApriPrimaNota()
        f.TextBox3.Text = "Senza data"
        f.TextBox5.Text = "10"
        ' With no date the form warns; the unset answer counts as No and the insert stops.
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Il valore della data non è corretto!"))
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Operazione interrotta dall'utente."))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Table07"))
        ' The typed fields stay for the user to correct.
        Assert.Equal("Senza data", f.TextBox3.Text)
        Assert.Equal("10", f.TextBox5.Text)
        RispondiSi = True
        f.TextBox3.Text = "Senza data"
        f.TextBox5.Text = "10"
        Premi(f.Button1)
        ' Answered yes, the row is stored with today's date in Data01.
        Assert.Equal(Date.Today, CDate(Sql("SELECT Data01 FROM Table07 WHERE Note1='Senza data'")))
    End Sub

End Class
