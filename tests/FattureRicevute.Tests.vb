' Invoices received (Contabilità › Fatture › Ricevute) and goods loaded with an invoice
' (Prodotti/Servizi › Carico con Fattura): registered, changed, listed, printed and deleted as a
' user does.
Public Class FattureRicevuteTests

    ' A supplier, a warehouse, a unit, a payment, the company heading and the four VAT rates.
    Private Sub DatiDiBase()
        ' The one supplier is the only item of the supplier list, so ComboBox4.SelectedIndex = 0
        ' chooses it.
        Sql("INSERT INTO Fornitori (RagioneSociale,Cognome,Nome,CodiceFiscale,ResCitta,ResVia,ResN,ResCap,ResStato,Piva,ResProvincia) VALUES ('Agri Srl','Verdi','Luca','VRDLCU','Catania','Etna','1','95100','Italia','0123','CT')")
        Sql("INSERT INTO Magazzini (Nome) VALUES ('Centrale')")
        Sql("INSERT INTO Misura (Nome) VALUES ('n°')")
        Sql("INSERT INTO Pagamento (Nome) VALUES ('Contanti')")
        ' Registered invoices copy this heading; the tests read "Torvalio" back from
        ' IntestazioneFatturaR.
        Sql("INSERT INTO DatiFatture (Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES ('Torvalio','Garibaldi','3','94100','Enna','EN','111','222','','')")
        Sql("INSERT INTO ARTIVA (ARTIVA,Contenuto) VALUES ('Art. 10','Operazione esente')")
        ' The received-invoice forms take their rate lists from these four boxes, in this order.
        Forms.Principale.IVA1.Text = "0"
        Forms.Principale.IVA2.Text = "4"
        Forms.Principale.IVA3.Text = "10"
        Forms.Principale.IVA4.Text = "22"
    End Sub

    Private Function Carico() As CaricoMerceConFattura
        ' Opens the load-with-invoice form through its menu item and returns the instance that
        ' opened.
        Forms.Principale.ToolStripMenuItem2.PerformClick()
        Return Forms.CaricoMerceConFattura
    End Function

    ' Loads qta pieces of a new product into Centrale; "Riporta su fattura" carries them to the
    ' invoice line, which is inserted at the given rate.
    Private Sub CaricaEInserisci(ByVal f As CaricoMerceConFattura, ByVal codbar As String, ByVal nome As String, ByVal prezzo As String, ByVal qta As String, ByVal iva As String)
        ' Filling a new code and name creates a new product when Button1 loads the stock into the
        ' chosen warehouse.
        f.TextBox1.Text = codbar
        f.TextBox3.Text = nome
        f.TextBox4.Text = prezzo
        f.TextBox9.Text = "20,00"
        f.ComboBox3.SelectedItem = "n°"
        f.ComboBox1.SelectedItem = "Centrale"
        f.TextBox13.Text = qta
        Premi(f.Button1)
        ' The rate is picked by its text ("22", "10", "0") just before Button7 carries the loaded
        ' goods onto an invoice line.
        f.ComboBox6.SelectedItem = iva
        Premi(f.Button7)
    End Sub

    ' Registers an invoice of the supplier with number numero and the given goods lines.
    Private Sub Registra(ByVal numero As String, ParamArray righe() As String)
        ' Each righe item is "code|price|quantity|rate"; "8002|4,00|2|10" loads 2 × 4,00 of
        ' product 8002 at 10 %.
        Dim f = Carico()
        For Each r In righe
            Dim v = r.Split("|"c)
            CaricaEInserisci(f, v(0), "Prodotto " & v(0), v(1), v(2), v(3))
        Next
        ' Selects the only supplier; TextBox34 holds the supplier's own number, stored as
        ' NumeroRBis.
        f.ComboBox4.SelectedIndex = 0
        f.TextBox34.Text = numero
        Premi(f.Button8)
        ' Closing the form means each invoice is registered from its own opening of it.
        f.Close()
    End Sub

    <Fact>
    Public Sub CaricoConFatturaCaricaLaMerceERegistraLaFattura()
        Avvia()
        DatiDiBase()
        Dim f = Carico()
        CaricaEInserisci(f, "8001", "Concime", "10,00", "5", "22")
        ' Stock is kept per product and warehouse in Table20: CampoN1 holds the quantity, CampoA1
        ' the code and CampoA4 the warehouse id.
        Assert.Equal(5L, Sql("SELECT CampoN1 FROM Table20 WHERE CampoA1='8001' AND CampoA4=(SELECT ID FROM Magazzini)"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Movimenti WHERE Tipologia='CARICO' AND Quantita=5"))
        Assert.Equal("Concime", Sql("SELECT Campo1 FROM Merce WHERE CODBAR='8001'"))
        Assert.Equal(1, f.DataGridView1.RowCount)
        ' 61 = 5 × 10,00 × 1,22.
        Assert.Equal("61", f.TextBox32.Text)
        f.ComboBox4.SelectedIndex = 0
        ' Choosing the supplier fills its surname into TextBox19.
        Assert.Equal("Verdi", f.TextBox19.Text)
        f.TextBox34.Text = "F-12"
        Premi(f.Button8)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Fattura Registrata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' Numero is the archive number given by the program (1), while the supplier's own number
        ' is kept in NumeroRBis.
        Dim id = Sql("SELECT ID FROM FattureR WHERE Numero=1 AND NumeroRBis='F-12' AND Anno=" & Now.Year)
        Assert.NotNull(id)
        Assert.Equal("Agri Srl", Sql("SELECT RagSociale FROM ClienteFatturaR WHERE Fattura=" & id))
        Assert.Equal("Torvalio", Sql("SELECT Nome FROM IntestazioneFatturaR WHERE Fattura=" & id))
        Assert.Equal(22.0, Sql("SELECT IVA4 FROM IvaFattureR WHERE IDFattura=" & id))
        ' One line holds code, quantity, unit price and the rate as a fraction.
        Assert.Equal("8001|5|10|0,22", Sql("SELECT CODICE||'|'||Quantità||'|'||Prez3||'|'||AliquotaIVA FROM ContenutoFatturaR WHERE Fattura=" & id))
        ' After registration, the supplier field and the line grid are emptied.
        Assert.Equal("", f.TextBox20.Text)
        Assert.Equal(0, f.DataGridView1.RowCount)
        ' Invoices dated last year are numbered in that year's own sequence. A discount below one
        ' comes off the whole line before VAT: (2 x 4 - 0,50) x 1,10.
        f.Close()
        For Each numero In {"F-10", "F-11"}
            f = Carico()
            f.DateTimePicker2.Value = Date.Today.AddYears(-1)
            f.TextBox28.Text = "0,50"
            ' Substring(2) drops "F-", so the codes are 8010 and 8011.
            CaricaEInserisci(f, "80" & numero.Substring(2), "Sementi", "4,00", "2", "10")
            ' (8 − 0,50) × 1,10 = 7,50 × 1,10 = 8,25.
            Assert.Equal(8.25, f.DataGridView1.Rows(0).Cells(8).Value)
            f.ComboBox4.SelectedIndex = 0
            f.TextBox34.Text = numero
            Premi(f.Button8)
            f.Close()
        Next
        ' Last year's sequence starts again at 1 even though this year already has invoice 1.
        Assert.Equal("1 F-10,2 F-11", Sql("SELECT group_concat(Numero || ' ' || NumeroRBis) FROM (SELECT * FROM FattureR WHERE Anno=" & Now.Year - 1 & " ORDER BY Numero)"))
        ' A three-decimal price keeps its decimals, also with a discount typed without a comma:
        ' (1,235 + 10 %) x 2.
        f = Carico()
        f.TextBox28.Text = "0"
        CaricaEInserisci(f, "8003", "Rame", "1,235", "2", "10")
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        Assert.Equal("1,235", f.DataGridView1.Rows(0).Cells(9).Value)
        ' 1,235 × 1,10 = 1,3585, and × 2 = 2,717, shown as 2,72.
        Assert.Equal(2.72, f.DataGridView1.Rows(0).Cells(8).Value)
    End Sub

    ' Picks the invoice of this year and month with the given archive number through the year,
    ' month and number lists.
    Private Sub Scegli(ByVal anno As ComboBox, ByVal mese As ComboBox, ByVal numero As ComboBox, ByVal n As Integer)
        ' The lists hold Integer items, so n is an Integer for SelectedItem to match; DoEvents
        ' lets the chosen invoice load before the asserts.
        anno.SelectedItem = Now.Year
        mese.SelectedItem = Now.Month
        numero.SelectedItem = n
        Application.DoEvents()
    End Sub

    ' Pages the document draws while stampa runs.
    Private Function Pagine(ByVal documento As Drawing.Printing.PrintDocument, ByVal stampa As Action) As Integer
        ' The lambda captures n, so each PrintPage raised while stampa runs adds one.
        Dim n As Integer
        Dim conta As Drawing.Printing.PrintPageEventHandler = Sub(s, e) n += 1
        AddHandler documento.PrintPage, conta
        stampa()
        ' The handler is removed, so later prints of the same document are not counted here.
        RemoveHandler documento.PrintPage, conta
        Return n
    End Function

    <Fact>
    Public Sub ListaFattureRegistrateMostraIlFornitoreERistampaQuellaScelta()
        Avvia()
        DatiDiBase()
        Registra("F-1", "8001|10,00|5|22")
        Registra("F-2", "8002|4,00|2|10", "8003|1,00|1|0")
        Forms.Principale.ToolStripMenuItem19.PerformClick()
        Dim f As VisualFatturaR = Forms.VisualFatturaR
        Assert.Equal(2, f.DataGridView4.RowCount)
        ' Both invoices are listed before a year is chosen; once the year is set, row 0 holds the
        ' later invoice, F-2, with archive number 2.
        f.ComboBox10.SelectedItem = Now.Year
        Assert.Equal("F-2|2|Agri Srl", f.DataGridView4.Rows(0).Cells(3).Value & "|" & f.DataGridView4.Rows(0).Cells(4).Value & "|" & f.DataGridView4.Rows(0).Cells(5).Value)
        f.DataGridView4.CurrentCell = f.DataGridView4.Rows(0).Cells(0)
        Chiama(f, "DataGridView4_CellClick", f.DataGridView4, New DataGridViewCellEventArgs(0, 0))
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal("F-2", f.TextBox24.Text)
        Assert.Equal("Verdi", f.TextBox19.Text)
        ' 9,80 = 2 × 4,00 × 1,10 + 1 × 1,00 at 0 %.
        Assert.Equal("9,80", f.DataGridView3.Rows(0).Cells(1).Value)
        ' Row 2 of the VAT summary is the 10 % rate: 8,00 × 1,10 = 8,80.
        Assert.Equal("8,80", f.DataGridView2.Rows(2).Cells(3).Value)
        Assert.True(f.ComboBox6.Visible)
        ' The print preview draws exactly one page.
        Assert.Equal(1, Pagine(f.PrintDocument2, Sub() Anteprima(f.Button7)))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    <Fact>
    Public Sub ModificaFatturaRegistrataCaricaESalvaTestataERighe()
        Avvia()
        DatiDiBase()
        Registra("F-1", "8001|10,00|5|22")
        Registra("F-2", "8002|4,00|2|10")
        Forms.Principale.ToolStripMenuItem17.PerformClick()
        Dim f As ModFatturaR = Forms.ModFatturaR
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 1)
        Assert.Equal("F-1", f.TextBox24.Text)
        Assert.Equal("Verdi", f.TextBox19.Text)
        Assert.Equal("Agri Srl (Verdi Luca)", f.ComboBox8.Text)
        Assert.Equal(1, f.DataGridView1.RowCount)
        ' 61,00 = 5 × 10,00 × 1,22.
        Assert.Equal("61,00", f.DataGridView3.Rows(0).Cells(1).Value)
        f.ComboBox2.SelectedItem = "n°"
        ' Choosing product 8002 fills its name from the product archive.
        f.ComboBox5.SelectedItem = "8002"
        Assert.Equal("Prodotto 8002", f.TextBox11.Text)
        f.TextBox10.Text = "2"
        f.TextBox12.Text = "3"
        ' Index 2 of the rate list is the 10 % rate, as the totals below show.
        f.ComboBox3.SelectedIndex = 2
        Premi(f.Button5)
        Assert.Equal("8002", f.DataGridView1.Rows(1).Cells(2).Value)
        ' 67,60 = 61,00 + 2 × 3 × 1,10.
        Assert.Equal("67,60", f.DataGridView3.Rows(0).Cells(1).Value)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 1))
        f.TextBox10.Text = "3"
        ' After the row is loaded by the click, Button2 updates it with quantity 3: 61,00 + 9 ×
        ' 1,10 = 70,90.
        Premi(f.Button2)
        Assert.Equal("70,90", f.DataGridView3.Rows(0).Cells(1).Value)
        ' A line with a decimal price and no discount is added as it is, then deleted.
        f.ComboBox5.SelectedItem = "8002"
        f.TextBox10.Text = "1"
        f.TextBox12.Text = "3,5"
        f.TextBox14.Text = "0"
        f.ComboBox3.SelectedIndex = 2
        Premi(f.Button5)
        ' 3,85 = 1 × 3,5 × 1,10; a zero discount changes nothing.
        Assert.Equal("3,85", f.DataGridView1.Rows(2).Cells(8).Value)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(2).Cells(0)
        RispondiSi = True
        ' A right-click with the row current deletes it once confirmed; RispondiSi is reset at
        ' once so later prompts are not answered yes.
        Chiama(f, "DataGridView1_MouseDown", f.DataGridView1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        RispondiSi = False
        ' The deleted line's 3,85 comes off again, so the total is back to 70,90.
        Assert.Equal("70,90", f.DataGridView3.Rows(0).Cells(1).Value)
        f.TextBox24.Text = "F-1/A"
        ' Only the day changes, to 1, which is read back from Giorno.
        f.DateTimePicker1.Value = New Date(Now.Year, Now.Month, 1)
        f.ComboBox4.SelectedItem = "Contanti"
        f.CheckBox2.Checked = True
        Anteprima(f.Button7)
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Fattura modificata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        Dim id = Sql("SELECT ID FROM FattureR WHERE Numero=1")
        Assert.Equal("F-1/A|1|Contanti", Sql("SELECT NumeroRBis||'|'||Giorno||'|'||Pagamento FROM FattureR WHERE ID=" & id))
        Assert.Equal(2L, Sql("SELECT count(*) FROM ContenutoFatturaR WHERE Fattura=" & id))
        Assert.Equal("Verdi|Luca", Sql("SELECT Cognome||'|'||Nome FROM ClienteFatturaR WHERE Fattura=" & id))
        ' The other registered invoice keeps its single line.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoFatturaR WHERE Fattura<>" & id))
    End Sub

    <Fact>
    Public Sub CancellaFatturaRegistrataLaTogliDaTutteLeTabelle()
        Avvia()
        DatiDiBase()
        Registra("F-1", "8001|10,00|5|22")
        Registra("F-2", "8002|4,00|2|10")
        Forms.Principale.ToolStripMenuItem18.PerformClick()
        Dim f As DelFatturaR = Forms.DelFatturaR
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 1)
        Assert.Equal("F-1", f.TextBox24.Text)
        Assert.Equal("Agri Srl", f.TextBox20.Text)
        Assert.Equal(1, f.DataGridView1.RowCount)
        Dim id = Sql("SELECT ID FROM FattureR WHERE Numero=1")
        ' The preview of the chosen invoice draws one page.
        Assert.Equal(1, Pagine(f.PrintDocument2, Sub() Anteprima(f.Button7)))
        ' Not confirmed yet, so both invoices remain.
        Premi(f.Button6)
        Assert.Equal(2L, Sql("SELECT count(*) FROM FattureR"))
        RispondiSi = True
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Fattura eliminata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' Every table tied to a received invoice is keyed by its id: Fattura in most of them,
        ' IDFattura in IvaFattureR.
        For Each t In {"FattureR WHERE ID=", "ClienteFatturaR WHERE Fattura=", "ContenutoFatturaR WHERE Fattura=", "IntestazioneFatturaR WHERE Fattura=", "IvaFattureR WHERE IDFattura="}
            Assert.Equal(0L, Sql("SELECT count(*) FROM " & t & id))
        Next
        Assert.Equal(1L, Sql("SELECT count(*) FROM FattureR"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoFatturaR"))
    End Sub

    <Fact>
    Public Sub CaricoConFatturaTrovaIlProdottoGeneraIlCodiceERifiutaIDatiMancanti()
        Avvia()
        DatiDiBase()
        Dim f = Carico()
        ' Pressing register on an empty form is refused with a message.
        Premi(f.Button8)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Dati insufficienti per registrare la Fattura!!!"))
        ' The second option shows Button4, which generates a product code from the internal code
        ' in TextBox2.
        f.RadioButton2.Checked = True
        Assert.True(f.Button4.Visible)
        f.TextBox2.Text = "A1"
        Premi(f.Button4)
        ' The generated code is placed in the barcode field.
        Assert.Equal("2000000000015", f.TextBox1.Text)
        f.ComboBox1.SelectedItem = "Centrale"
        f.TextBox13.Text = "4"
        Premi(f.Button1)
        ' Loading without a product name is refused.
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Dati insufficienti per il carico della merce!"))
        f.TextBox3.Text = "Sementi"
        Premi(f.Button1)
        ' Button3 prints through PrintDocument1, one page.
        Assert.Equal(1, Pagine(f.PrintDocument1, Sub() Premi(f.Button3)))
        Premi(f.Button2)
        ' Typing a known internal code after Button2 looks the product up: its name is filled in
        ' and locked, and its current stock (4) is shown.
        f.TextBox2.Text = "A1"
        Assert.Equal("Sementi", f.TextBox3.Text)
        Assert.False(f.TextBox3.Enabled)
        Assert.Equal("4", f.TextBox14.Text)
        f.TextBox13.Text = "6"
        Premi(f.Button1)
        ' 4 + 6 = 10 pieces of the same product in the same stock row.
        Assert.Equal(10L, Sql("SELECT CampoN1 FROM Table20 WHERE CampoA1='2000000000015' AND CampoA2='A1'"))
        ' The second load adds to the existing product instead of creating another.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Merce"))
        ' Loading goods alone registers no invoice.
        Assert.Equal(0L, Sql("SELECT count(*) FROM FattureR"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

End Class
