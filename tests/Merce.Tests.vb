' Goods and warehouses: the jobs of the Prodotti/Servizi and Magazzino menus and the goods settings.
Public Class MerceTests

    ''' <summary>
    ''' Each warehouse is added through its menu form, which is closed after the save so the next
    ''' call opens it afresh.
    ''' </summary>
    Private Sub NuovoMagazzino(ByVal nome As String)
        Forms.Principale.InserisciMagazzinoToolStripMenuItem.PerformClick()
        Forms.InsMagazzino.TextBox1.Text = nome
        Premi(Forms.InsMagazzino.Button1)
        Forms.InsMagazzino.Close()
    End Sub

    ''' <summary>
    ''' Loads stock through the Carico form. A new barcode needs codes, name, prices and supplier. A
    ''' known barcode leaves those boxes disabled, so only the warehouse and quantity are set.
    ''' </summary>
    Private Sub Carica(ByVal codbar As String, ByVal codint As String, ByVal nome As String, ByVal prezzoA As String, ByVal prezzoV As String, ByVal magazzino As String, ByVal qta As Integer, Optional ByVal fornitore As String = "Nessuno")
        Forms.Principale.CaricoToolStripMenuItem.PerformClick()
        Dim f As CaricoMerce = Forms.CaricoMerce
        f.TextBox1.Text = codbar
        ' Typing a known barcode fills in the internal code, so codint is typed only when the box
        ' stays empty.
        If f.TextBox2.Text = "" Then f.TextBox2.Text = codint
        If f.TextBox3.Enabled Then
            f.TextBox3.Text = nome
            f.TextBox4.Text = prezzoA
            f.TextBox9.Text = prezzoV
            f.ComboBox2.SelectedItem = fornitore
        End If
        ' An empty warehouse name matches no item, so nothing is selected and the load is refused.
        f.ComboBox1.SelectedItem = magazzino
        f.TextBox13.Text = qta.ToString
        Premi(f.Button1)
        f.Close()
    End Sub

    ''' <summary>
    ''' Gives the stock of one product in one warehouse. The product is found by barcode and the
    ''' warehouse by name, then CampoN1 is summed over the matching Table20 rows. With no matching
    ''' row the SQL sum is NULL, not 0.
    ''' </summary>
    Private Function Giacenza(ByVal codbar As String, ByVal magazzino As String) As Object
        Return Sql("SELECT sum(CampoN1) FROM Table20 WHERE CODICE=(SELECT ID FROM Merce WHERE CODBAR='" & codbar & "') AND CampoA4=(SELECT ID FROM Magazzini WHERE Nome='" & magazzino & "')")
    End Function

    <Fact>
    Public Sub InserisciMagazzinoSavesItOnceAndRefusesAnEmptyName()
        Avvia()
        NuovoMagazzino("Centrale")
        Assert.Equal(1L, Sql("SELECT count(*) FROM Magazzini WHERE Nome='Centrale'"))
        ' A second warehouse with the same name is refused, and so is a name of blanks only, so
        ' one row remains.
        NuovoMagazzino("Centrale")
        NuovoMagazzino("  ")
        Assert.Equal(1L, Sql("SELECT count(*) FROM Magazzini"))
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Magazzino è già presente."))
        Assert.Contains(Messaggi, Function(m) m.Contains("Inserire il nome del Magazzino!"))
    End Sub

    <Fact>
    Public Sub CaricoProdottiCreatesTheProductAndAddsToItsStock()
        Avvia()
        NuovoMagazzino("Centrale")
        ' Loading a new product creates it in Merce and Materiale, and adds a Table20 row with its
        ' barcode, name, a CampoN2 of 1 and the sale price.
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        Assert.Equal("Concime", Sql("SELECT Campo1 FROM Merce WHERE CODBAR='8001' AND CODINT='A1'"))
        Assert.Equal(4.0, Sql("SELECT PrezzoV FROM Materiale WHERE CodInterno='A1' AND CodEsterno='8001'"))
        Assert.Equal(10L, Giacenza("8001", "Centrale"))
        Assert.Equal("8001|Concime|1|4.0", Sql("SELECT CampoA1||'|'||CampoA3||'|'||CampoN2||'|'||CampoV2 FROM Table20"))
        ' A second load of the known barcode adds 5 to the same stock, so 10 becomes 15.
        Carica("8001", "", "", "", "", "Centrale", 5)
        ' With no warehouse, the load of a new product is refused, and the product is not created
        ' either.
        Carica("8002", "B1", "Sementi", "1,00", "2,00", "", 3)
        Assert.Contains(Messaggi, Function(m) m.Contains("Dati insufficienti per il carico della merce!"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Merce"))
        Assert.Equal(15L, Giacenza("8001", "Centrale"))
        ' The two accepted loads give two CARICO movements; the refused one adds none.
        Assert.Equal(2L, Sql("SELECT count(*) FROM Movimenti WHERE Tipologia='CARICO'"))
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("Unexpected error"))
    End Sub

    <Fact>
    Public Sub ModificaProdottiChangesTheProductInEveryTable()
        Avvia()
        NuovoMagazzino("Centrale")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        ' The edit grid lists the single product. Clicking its row fills the boxes. Saving writes
        ' the new name to Merce and Table20 and the new price to Materiale, and leaves the 10
        ' pieces alone.
        Forms.Principale.ModificaMerceToolStripMenuItem.PerformClick()
        Dim f As ModMerce = Forms.ModMerce
        Assert.Equal(1, f.DataGridView1.Rows.Count)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(1, 0))
        Assert.Equal("Concime", f.TextBox3.Text)
        f.TextBox3.Text = "Concime bio"
        f.TextBox9.Text = "4,50"
        Premi(f.Button1)
        Assert.Equal("Concime bio", Sql("SELECT Campo1 FROM Merce WHERE CODBAR='8001'"))
        Assert.Equal(4.5, Sql("SELECT PrezzoV FROM Materiale WHERE CodInterno='A1'"))
        Assert.Equal("Concime bio", Sql("SELECT CampoA3 FROM Table20 WHERE CampoA1='8001'"))
        Assert.Equal(10L, Giacenza("8001", "Centrale"))
    End Sub

    <Fact>
    Public Sub ScaricoProdottiTakesOffStockButNotMoreThanThere()
        Avvia()
        NuovoMagazzino("Centrale")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        Forms.Principale.ScaricoToolStripMenuItem.PerformClick()
        Dim f As ScaricoMerce = Forms.ScaricoMerce
        ' Typing the internal code fills in the name. Choosing the warehouse then shows its stock
        ' of 10.
        f.TextBox2.Text = "A1"
        Assert.Equal("Concime", f.TextBox3.Text)
        f.ComboBox1.SelectedItem = "Centrale"
        Assert.Equal("10", f.TextBox14.Text)
        ' 11 is more than the 10 on hand, so the unload is refused.
        f.TextBox13.Text = "11"
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Magazzino selezionato non ha la quantità desiderata!!"))
        ' Unloading 4 leaves 6 and records one SCARICO movement of 4.
        f.TextBox13.Text = "4"
        Premi(f.Button1)
        Assert.Equal(6L, Giacenza("8001", "Centrale"))
        Assert.Equal(4L, Sql("SELECT Quantita FROM Movimenti WHERE Tipologia='SCARICO'"))
        ' An unknown barcode is refused and adds no movement.
        f.TextBox1.Text = "9999"
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Dati insufficienti per lo scarico della merce!"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Movimenti WHERE Tipologia='SCARICO'"))
    End Sub

    <Fact>
    Public Sub SpostamentoProdottiMovesStockToAnotherWarehouse()
        Avvia()
        NuovoMagazzino("Centrale")
        NuovoMagazzino("Negozio")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        Forms.Principale.SpostamentiToolStripMenuItem.PerformClick()
        Dim f As SpostaMerce = Forms.SpostaMerce
        f.TextBox1.Text = "8001"
        f.ComboBox1.SelectedItem = "Centrale"
        ' A move with the same warehouse as source and destination is refused.
        f.ComboBox3.SelectedItem = "Centrale"
        f.TextBox13.Text = "3"
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Magazzino di destinazione deve essere diverso da quello di partenza!"))
        f.ComboBox3.SelectedItem = "Negozio"
        ' A move of 30 exceeds the 10 in the source, so it is refused and the stock is untouched.
        f.TextBox13.Text = "30"
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Magazzino selezionato non ha la quantità desiderata!!"))
        Assert.Equal(10L, Giacenza("8001", "Centrale"))
        ' Two moves of 3 leave 10 − 6 = 4 in the source. They add up to 6 in the destination,
        ' whose new stock row carries the product name.
        f.TextBox13.Text = "3"
        Premi(f.Button1)
        f.TextBox13.Text = "3"
        Premi(f.Button1)
        Assert.Equal(4L, Giacenza("8001", "Centrale"))
        Assert.Equal(6L, Giacenza("8001", "Negozio"))
        Assert.Equal("Concime", Sql("SELECT CampoA3 FROM Table20 WHERE CampoA4=(SELECT ID FROM Magazzini WHERE Nome='Negozio')"))
    End Sub

    <Fact>
    Public Sub RicercaProdottiFindsByCodeOrNameWithTheStock()
        Avvia()
        NuovoMagazzino("Centrale")
        NuovoMagazzino("Negozio")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        Carica("8001", "", "", "", "", "Negozio", 2)
        Carica("8002", "B7", "Sementi", "1,00", "1,50", "Negozio", 5)
        Forms.Principale.RicercaToolStripMenuItem.PerformClick()
        Dim f As RicercaMerce = Forms.RicercaMerce
        ' The default search matches both barcodes that start with 800.
        f.TextBox1.Text = "800"
        Premi(f.Button1)
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        ' Searching by name ignores case: "conc" finds the product. Its stock of 12 adds the 10 in
        ' one warehouse and the 2 in the other.
        f.RadioButton3.Checked = True
        f.TextBox1.Text = "conc"
        Premi(f.Button1)
        Assert.Equal(1, f.DataGridView1.Rows.Count)
        Assert.Equal("Concime", f.DataGridView1.Rows(0).Cells(3).Value)
        Assert.Equal(12, CInt(f.DataGridView1.Rows(0).Cells(5).Value))
        ' A search with no match empties the grid and says so.
        f.RadioButton2.Checked = True
        f.TextBox1.Text = "Z"
        Premi(f.Button1)
        Assert.Equal(0, f.DataGridView1.Rows.Count)
        Assert.Contains(Messaggi, Function(m) m.Contains("Nessun Prodotto trovato."))
    End Sub

    <Fact>
    Public Sub StoricoMerceListsTheProductsMovements()
        Avvia()
        NuovoMagazzino("Centrale")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        ' The second product's load must not appear among the first product's movements.
        Carica("8002", "B7", "Sementi", "1,00", "1,50", "Centrale", 5)
        Forms.Principale.ScaricoToolStripMenuItem.PerformClick()
        ' This time the unload is set by barcode: 4 pieces from the only warehouse.
        Forms.ScaricoMerce.TextBox1.Text = "8001"
        Forms.ScaricoMerce.ComboBox1.SelectedItem = "Centrale"
        Forms.ScaricoMerce.TextBox13.Text = "4"
        Premi(Forms.ScaricoMerce.Button1)
        Forms.Principale.StoricoMerceToolStripMenuItem.PerformClick()
        Dim f As StoricoMerce = Forms.StoricoMerce
        f.TextBox1.Text = "8001"
        ' The history lists the load and then the unload of 4, dated today in short date format.
        Premi(f.Button1)
        Assert.Equal("Concime", f.TextBox3.Text)
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        Assert.Equal("CARICO", f.DataGridView1.Rows(0).Cells(2).Value)
        Assert.Equal("SCARICO", f.DataGridView1.Rows(1).Cells(2).Value)
        Assert.Equal(4, CInt(f.DataGridView1.Rows(1).Cells(3).Value))
        Assert.Equal(Today.ToShortDateString, f.DataGridView1.Rows(1).Cells(1).Value)
    End Sub

    <Fact>
    Public Sub InventarioShowsTheStockOfEachWarehouse()
        Avvia()
        NuovoMagazzino("Centrale")
        NuovoMagazzino("Negozio")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        Carica("8002", "B7", "Sementi", "1,00", "1,50", "Negozio", 5)
        ' There are three stock rows in all, with 10 + 5 + 2 = 17 pieces.
        Carica("8001", "", "", "", "", "Negozio", 2)
        Forms.Principale.InventarioMagazzinoToolStripMenuItem.PerformClick()
        Dim f As InventarioMagazzini = Forms.InventarioMagazzini
        Assert.Equal(3, f.DataGridView1.Rows.Count)
        Assert.Equal("Totale pezzi: 17", f.Label2.Text)
        ' Filtering on the second warehouse keeps its two rows, 5 + 2 = 7 pieces.
        f.ComboBox1.SelectedItem = "Negozio"
        Premi(f.Button1)
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        Assert.Equal("Negozio", f.DataGridView1.Rows(0).Cells(0).Value)
        Assert.Equal("Totale pezzi: 7", f.Label2.Text)
    End Sub

    <Fact>
    Public Sub ModificaMagazzinoRenamesItAndItsStockFollows()
        Avvia()
        NuovoMagazzino("Centrale")
        NuovoMagazzino("Negozio")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        Forms.Principale.ModificaMagazzinoToolStripMenuItem.PerformClick()
        Dim f As ModMagazzino = Forms.ModMagazzino
        f.ComboBox1.SelectedItem = "Centrale"
        ' Renaming to a name already in use is refused.
        f.TextBox1.Text = "Negozio"
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Magazzino è già presente."))
        ' The stock follows the rename because Table20 refers to the warehouse by ID, and Giacenza
        ' looks that ID up by the new name.
        f.TextBox1.Text = "Deposito"
        Premi(f.Button1)
        Assert.Equal(0L, Sql("SELECT count(*) FROM Magazzini WHERE Nome='Centrale'"))
        Assert.Equal(10L, Giacenza("8001", "Deposito"))
    End Sub

    <Fact>
    Public Sub CancellaMagazzinoDeletesOnlyAnEmptyWarehouse()
        Avvia()
        RispondiSi = True
        NuovoMagazzino("Centrale")
        NuovoMagazzino("Negozio")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Negozio", 3)
        Forms.Principale.CancellaMagazzinoToolStripMenuItem.PerformClick()
        Dim f As DelMagazzino = Forms.DelMagazzino
        f.ComboBox1.SelectedItem = "Negozio"
        ' A warehouse that still holds 3 pieces is not deleted.
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Magazzino contiene ancora merce!"))
        Assert.Equal(2L, Sql("SELECT count(*) FROM Magazzini"))
        f.ComboBox1.SelectedItem = "Centrale"
        ' The empty warehouse is deleted and drops out of the form's list.
        Premi(f.Button1)
        Assert.Equal(0L, Sql("SELECT count(*) FROM Magazzini WHERE Nome='Centrale'"))
        Assert.Equal(New Object() {"Negozio"}, f.ComboBox1.Items.Cast(Of Object).ToArray())
    End Sub

    <Fact>
    Public Sub StatisticheMerceValuesTheSuppliersLoadsAndUnloads()
        Avvia()
        Sql("INSERT INTO Fornitori (RagioneSociale,Cognome,Nome) VALUES ('Agri Srl','','')")
        NuovoMagazzino("Centrale")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10, "Agri Srl")
        Forms.Principale.ScaricoToolStripMenuItem.PerformClick()
        Forms.ScaricoMerce.TextBox1.Text = "8001"
        Forms.ScaricoMerce.ComboBox1.SelectedItem = "Centrale"
        Forms.ScaricoMerce.TextBox13.Text = "4"
        Premi(Forms.ScaricoMerce.Button1)
        Forms.Principale.StatisticheMerceToolStripMenuItem.PerformClick()
        Dim f As StatisticheMerce = Forms.StatisticheMerce
        Premi(f.Button1)
        Dim riga As DataGridViewRow = f.DataGridView1.Rows(0)
        Assert.Equal("Agri Srl", riga.Cells(1).Value)
        ' The first supplier's row reads: 10 loaded, worth 10 × 2,50 = 25 at purchase; 4 unloaded,
        ' worth 4 × 4,00 = 16 at sale; 6 left; and 16 − 25 = −9, which is also the total in
        ' TextBox3.
        Assert.Equal(New Double() {10, 25, 4, 16, 6, -9}, Enumerable.Range(2, 6).Select(Function(i) CDbl(riga.Cells(i).Value)).ToArray())
        Assert.Equal("-9", f.TextBox3.Text)
        ' A load of a supplier later removed from the list must not end up on Agri Srl's row.
        Sql("INSERT INTO Fornitori (RagioneSociale,Cognome,Nome) VALUES ('Beta Snc','','')")
        ' A second supplier loads a different product, and that supplier is then deleted from the
        ' supplier list after confirmation.
        Carica("8002", "B1", "Seme", "1,00", "3,00", "Centrale", 5, "Beta Snc")
        Forms.Principale.AnagraficaFornitoriToolStripMenuItem.PerformClick()
        Forms.AnagraficaFornitori.DataGridView1.CurrentCell = Forms.AnagraficaFornitori.DataGridView1.Rows(1).Cells(1)
        ConSi(Sub() Premi(Forms.AnagraficaFornitori.Button3), "Eliminare Beta Snc")
        ' Recomputed, the report has only the first supplier's row with the same numbers, so the
        ' deleted supplier's load is neither shown nor added to it.
        Premi(f.Button1)
        Assert.Equal(1, f.DataGridView1.Rows.Count)
        Assert.Equal(New Double() {10, 25, 4, 16, 6, -9}, Enumerable.Range(2, 6).Select(Function(i) CDbl(f.DataGridView1.Rows(0).Cells(i).Value)).ToArray())
    End Sub

    <Fact>
    Public Sub SchedaMerceSumsEachClientsQuantitiesAndAmounts()
        Avvia()
        NuovoMagazzino("Centrale")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        ' StatCli dates are written as "yyyy-MM-dd 00:00:00" text.
        Dim oggi As String = Today.ToString("yyyy-MM-dd")
        Sql("INSERT INTO StatCli (IDCliente,NomeCli,IDMerce,DATA,Qta,QtaTOT,ImportoPagato,PrezzoDovuto) VALUES (7,'Rossi Mario',1,'" & oggi & " 00:00:00',2,5,10,20)")
        Sql("INSERT INTO StatCli (IDCliente,NomeCli,IDMerce,DATA,Qta,QtaTOT,ImportoPagato,PrezzoDovuto) VALUES (7,'Rossi Mario',1,'" & oggi & " 00:00:00',1,1,4,4)")
        ' This row belongs to another customer on a year-2000 date, and must stay out of today's
        ' result.
        Sql("INSERT INTO StatCli (IDCliente,NomeCli,IDMerce,DATA,Qta,QtaTOT,ImportoPagato,PrezzoDovuto) VALUES (8,'Bianchi',1,'2000-01-01 00:00:00',1,1,1,1)")
        ' The form is opened directly as a child of the main window, not through a menu.
        Dim f As SchedaMerce = Forms.SchedaMerce
        f.MdiParent = Forms.Principale
        f.Show()
        f.TextBox1.Text = "8001"
        f.DateTimePicker1.Value = Today
        Premi(f.Button1)
        Assert.Equal("Concime", f.TextBox3.Text)
        Assert.Equal(1, f.DataGridView1.Rows.Count)
        ' Today's two rows for the same customer become one row. The quantities sum to 2 + 1 = 3
        ' and 5 + 1 = 6, paid to 10 + 4 = 14 and due to 20 + 4 = 24, and the 10 still owed is
        ' shown in red.
        Assert.Equal(New Double() {3, 6, 3, 14, 24, 10}, Enumerable.Range(2, 6).Select(Function(i) CDbl(f.DataGridView1.Rows(0).Cells(i).Value)).ToArray())
        Assert.Equal(System.Drawing.Color.Red, f.DataGridView1.Rows(0).Cells(7).Style.ForeColor)
    End Sub

    <Fact>
    Public Sub DatiMerceKeepsTheSixLabels()
        Avvia()
        Forms.Principale.ToolStripMenuItem5.PerformClick()
        Dim f As DatiMerce = Forms.DatiMerce
        ' The first and sixth labels are set. After closing and reopening they are read back, and
        ' they are stored as a single Table04 row.
        f.TextBox1.Text = "Colore"
        f.TextBox6.Text = "Taglia"
        Premi(f.Button1)
        f.Close()
        Forms.Principale.ToolStripMenuItem5.PerformClick()
        Application.DoEvents()
        Assert.Equal("Colore", Forms.DatiMerce.TextBox1.Text)
        Assert.Equal("Taglia", Forms.DatiMerce.TextBox6.Text)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Table04"))
    End Sub

    <Fact>
    Public Sub TipoPagamentoAddsRenamesAndDeletesPaymentTypes()
        Avvia()
        RispondiSi = True
        Forms.Principale.TipoPagamentoToolStripMenuItem.PerformClick()
        Dim f As GestPagamento = Forms.GestPagamento
        f.TextBox2.Text = "Contanti"
        Premi(f.Button3)
        ' Adding the same payment type twice is refused.
        f.TextBox2.Text = "Contanti"
        Premi(f.Button3)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il tipo di pagamento è già presente."))
        f.TextBox2.Text = "Assegno"
        Premi(f.Button3)
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        ' Clicking row 1 loads it for editing, so Button2 renames it in place, from Assegno to
        ' Bonifico.
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 1))
        f.TextBox2.Text = "Bonifico"
        Premi(f.Button2)
        Assert.Equal("Contanti,Bonifico", Sql("SELECT group_concat(Nome) FROM Pagamento"))
        ' A rename to a name already in the list is refused, as a save is.
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 1))
        f.TextBox2.Text = "Contanti"
        Premi(f.Button2)
        Assert.Equal("Contanti,Bonifico", Sql("SELECT group_concat(Nome) FROM Pagamento"))
        ' Button1 deletes the row clicked last, here the first one.
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        Premi(f.Button1)
        Assert.Equal("Bonifico", Sql("SELECT group_concat(Nome) FROM Pagamento"))
    End Sub

    <Fact>
    Public Sub MisureAndArtIvaKeepTheirLists()
        Avvia()
        Forms.Principale.MisureToolStripMenuItem1.PerformClick()
        Dim m As GestMisura = Forms.GestMisura
        m.TextBox2.Text = "Kg"
        Premi(m.Button3)
        Assert.Equal("Kg", m.DataGridView1.Rows(0).Cells(0).Value)
        ' Clicking the row loads it, so Button2 renames Kg to Lt.
        Chiama(m, "DataGridView1_CellClick", m.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        m.TextBox2.Text = "Lt"
        Premi(m.Button2)
        Assert.Equal("Lt", Sql("SELECT group_concat(Nome) FROM Misura"))
        m.TextBox2.Text = "Kg"
        Premi(m.Button3)
        ' A rename onto a name already in the list is refused, and the list stays Lt,Kg.
        Chiama(m, "DataGridView1_CellClick", m.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        m.TextBox2.Text = "Kg"
        Premi(m.Button2)
        Assert.Contains(Messaggi, Function(t) t.Contains("L'unità di misura è già presente."))
        Assert.Equal("Lt,Kg", Sql("SELECT group_concat(Nome) FROM Misura"))
        Forms.Principale.ArtIvaToolStripMenuItem.PerformClick()
        Dim a As GestArtIva = Forms.GestArtIva
        a.TextBox2.Text = "Art.10"
        a.TextBox3.Text = "Esente IVA art. 10"
        ' Each IVA article is saved with its descriptive text, and the grid shows the new row.
        Premi(a.Button3)
        Assert.Equal("Esente IVA art. 10", Sql("SELECT Contenuto FROM ARTIVA WHERE ARTIVA='Art.10'"))
        Assert.Equal(1, a.DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Public Sub AbbonamentiKeepsPackagesWithTheirServicesAndProducts()
        Avvia()
        RispondiSi = True
        NuovoMagazzino("Centrale")
        Carica("8001", "A1", "Concime", "2,50", "4,00", "Centrale", 10)
        ' The service the package form offers is read from ServiziOLD.
        Sql("INSERT INTO ServiziOLD (Codice,Descrizione,Prezzo,CodBol) VALUES ('S1','Domanda Unica',50,'')")
        Dim f As GestAbbonamenti = Forms.GestAbbonamenti
        f.MdiParent = Forms.Principale
        f.Show()
        f.TextBox1.Text = "P1"
        f.TextBox2.Text = "Pacchetto base"
        f.ComboBox1.SelectedItem = "DURATA"
        f.NumericUpDown1.Value = 12
        f.ComboBox2.SelectedItem = "ABBONAMENTO"
        f.TextBox3.Text = "99,50"
        f.ComboBox3.SelectedItem = "Domanda Unica"
        f.NumericUpDown2.Value = 1
        f.ComboBox8.SelectedItem = "Concime"
        f.NumericUpDown7.Value = 3
        Premi(f.Button1)
        ' The saved package keeps the first service's and product's IDs with their counts, 1 and
        ' 3. It leaves the second service empty with count 0, and stores 99,50 as 99.5.
        Assert.Equal("Pacchetto base|DURATA|12|1|1|1|3||0|ABBONAMENTO|99.5", Sql("SELECT Descrizione||'|'||Tipo||'|'||Durata||'|'||IDServizio1||'|'||NumeroS1||'|'||IDProdotto1||'|'||NumeroP1||'|'||IDServizio2||'|'||NumeroS2||'|'||Modo||'|'||Prezzo FROM Pacchetti"))
        f.TextBox1.Text = "P1"
        f.TextBox2.Text = "Doppione"
        ' A package code already in use is refused.
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il pacchetto è già presente."))
        ' Clicking the row reloads the package, product included. Switching to SCONTO with 15 and
        ' saving updates the same package.
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        Assert.Equal("Concime", f.ComboBox8.Text)
        f.ComboBox2.SelectedItem = "SCONTO"
        f.TextBox4.Text = "15"
        Premi(f.Button2)
        Assert.Equal("SCONTO 15.0", Sql("SELECT Modo||' '||Sconto FROM Pacchetti"))
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        ' Button3 deletes the package clicked last, leaving the table empty.
        Premi(f.Button3)
        Assert.Equal(0L, Sql("SELECT count(*) FROM Pacchetti"))
    End Sub
End Class
