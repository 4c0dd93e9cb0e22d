' Delivery notes (DDT): issued, changed, listed, printed and deleted through the Contabilità › DDT
' menu, as a user does.
Public Class DDTTests

    ' Data that other areas' forms write: a customer, a unit, a payment and the company heading.
    Friend Shared Sub DatiDiBase()
        ' The tests take index 0 of the customer list as Rossi and index 1 as Agri Srl, so the
        ' order of these two inserts matters: Emetti(0, …) and Emetti(1, …) later read back these
        ' names.
        Sql("INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale,ResCitta,ResVia,ResN,ResCap,ResStato,Piva,ResProvincia) VALUES ('','Rossi','Mario','RSSMRA','Enna','Roma','5','94100','Italia','','EN')")
        Sql("INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale,ResCitta,ResVia,ResN,ResCap,ResStato,Piva,ResProvincia) VALUES ('Agri Srl','','','','Catania','Etna','1','95100','Italia','0123','CT')")
        ' Riga always selects the unit "n°", the product "C1" and the payment "Contanti" by their
        ' text, so these rows must exist with exactly these values before any line is inserted.
        Sql("INSERT INTO Misura (Nome) VALUES ('n°')")
        Sql("INSERT INTO Pagamento (Nome) VALUES ('Contanti')")
        Sql("INSERT INTO Materiale (Descrizione,CodInterno,PrezzoV,PrezzoA) VALUES ('Concime',  'C1', 12.5, 8)")
        ' The company heading is copied into each issued DDT, which is why the tests later find
        ' "Torvalio" in IntestazioneDDT under the DDT's id.
        Sql("INSERT INTO DatiDDT (Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES ('Torvalio','Garibaldi','3','94100','Enna','EN','111','222','REA 9','')")
    End Sub

    ''' <summary>
    ''' Fills one goods line on an insert or modify form and presses that form's insert button.
    ''' valori is "quantity|price|rate": "3|4|10" gives quantity 3, price 4 and the rate item "10".
    ''' It is shared by the DDT and invoice tests because their forms use the same control layout. A
    ''' valori with fewer than three parts throws when v(2) is read.
    ''' </summary>
    Friend Shared Sub Riga(ByVal unita As ComboBox, ByVal codice As ComboBox, ByVal quantita As TextBox, ByVal prezzo As TextBox, ByVal iva As ComboBox, ByVal inserisci As Button, ByVal valori As String)
        Dim v = valori.Split("|"c)
        unita.SelectedItem = "n°"
        codice.SelectedItem = "C1"
        quantita.Text = v(0)
        prezzo.Text = v(1)
        ' The rate is chosen by its text, so v(2) must match a list item exactly: "Esente" on the
        ' DDT forms, "0", "4", "10" or "22" on the invoice forms.
        iva.SelectedItem = v(2)
        Premi(inserisci)
    End Sub

    ' Issues a DDT for the customer at index cliente of the list, with the given lines.
    Friend Shared Sub Emetti(ByVal cliente As Integer, ByVal motivo As String, ParamArray righe() As String)
        ' Opening the form through the menu runs its load just as it does for a user; the instance
        ' that opens is then reached through Forms.InsDDT.
        Forms.Principale.EmettiToolStripMenuItem.PerformClick()
        Dim f As InsDDT = Forms.InsDDT
        f.ComboBox1.SelectedIndex = cliente
        For Each r In righe
            Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, r)
        Next
        f.ComboBox4.SelectedItem = "Contanti"
        ' The reason for transport is read back from Table02.CampoA2, and TextBox26 from ModDDT,
        ' once the DDT is reopened.
        f.TextBox23.Text = motivo
        f.TextBox26.Text = "Mittente"
        Premi(f.Button6)
    End Sub

    <Fact>
    Public Sub EmettiDDTSalvaTestataClienteRigheETrasporto()
        Avvia()
        DatiDiBase()
        ' Line values: 2 × 10,50 = 21 exempt, and 3 × 4 = 12 at 10 %.
        Emetti(0, "Vendita", "2|10,50|Esente", "3|4|10")
        Dim f As InsDDT = Forms.InsDDT
        Assert.Contains(Messaggi, Function(m) m.StartsWith("DDT Emesso"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM DDT WHERE Numero=1 AND Anno=" & Now.Year & " AND Pagamento='Contanti'"))
        Dim id = Sql("SELECT ID FROM DDT")
        Assert.Equal("Rossi", Sql("SELECT Cognome FROM ClienteDDT WHERE Fattura=" & id))
        Assert.Equal(2L, Sql("SELECT count(*) FROM ContenutoDDT WHERE Fattura=" & id))
        ' The rate is stored as a fraction written with a decimal comma, so 10 % becomes "0,1".
        Assert.Equal("0,1", Sql("SELECT AliquotaIVA FROM ContenutoDDT WHERE Quantità='3'"))
        ' Table02 is keyed by the DDT id held as text in CampoA1, hence the quotes.
        Assert.Equal("Vendita", Sql("SELECT CampoA2 FROM Table02 WHERE CampoA1='" & id & "'"))
        Assert.Equal("Torvalio", Sql("SELECT Nome FROM IntestazioneDDT WHERE Fattura=" & id))
        ' After issuing, the form is ready for the next DDT: number 2 is proposed and the line
        ' grid is emptied.
        Assert.Equal("2", f.TextBox1.Text)
        Assert.Equal(0, f.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub DDTSenzaRigheOSenzaClienteNonVieneEmesso()
        Avvia()
        DatiDiBase()
        Forms.Principale.EmettiToolStripMenuItem.PerformClick()
        Dim f As InsDDT = Forms.InsDDT
        Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|5|20")
        f.ComboBox4.SelectedItem = "Contanti"
        ' With a line and a payment but no customer chosen, the issue button stays disabled;
        ' choosing a customer enables it.
        Assert.False(f.Button6.Enabled)
        f.ComboBox1.SelectedIndex = 1
        Assert.True(f.Button6.Enabled)
        ' Clearing this customer field while a customer is still selected must still block
        ' issuing, which gives the first "Dati insufficienti" message.
        f.TextBox20.Text = ""
        Premi(f.Button6)
        f.ComboBox1.SelectedIndex = 0
        ' Button8 runs only after a confirmation, which RispondiSi answers yes. The next press of
        ' Button6 has a customer again and must still fail, so two messages and no DDT rows are
        ' expected.
        RispondiSi = True
        Premi(f.Button8)
        Premi(f.Button6)
        Assert.Equal(2, Messaggi.Where(Function(m) m.StartsWith("Dati insufficienti per emettere il DDT!!!")).Count)
        Assert.Equal(0L, Sql("SELECT count(*) FROM DDT"))
    End Sub

    ' Opens the DDT of this year with the given number in the form (ModDDT or DelDDT) through its
    ' year, month and number lists.
    Friend Shared Sub Scegli(ByVal anno As ComboBox, ByVal mese As ComboBox, ByVal numero As ComboBox, ByVal n As String)
        ' SelectedItem matches by equality, so the year, month and number lists must hold Integer
        ' items; a String "1" would select nothing. DoEvents lets queued messages run before the
        ' test reads the loaded fields.
        anno.SelectedItem = Now.Year
        mese.SelectedItem = Now.Month
        numero.SelectedItem = CInt(n)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ModificaDDTCaricaESalvaLeModifiche()
        Avvia()
        DatiDiBase()
        Emetti(0, "Vendita", "2|10,50|Esente")
        Emetti(1, "Reso", "1|5|20")
        Forms.Principale.ModificaToolStripMenuItem.PerformClick()
        Dim f As ModDDT = Forms.ModDDT
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, "1")
        Assert.Equal("Rossi", f.TextBox19.Text)
        Assert.Equal("Mittente", f.TextBox26.Text)
        Assert.Equal(1, f.DataGridView1.RowCount)
        ' 21 = 2 × 10,50, with no VAT because the line is exempt.
        Assert.Equal("21", f.DataGridView3.Rows(0).Cells(1).Value.ToString)
        ' Adds 1 × 3 at 10 %; the saved DDT then has two lines.
        Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|3|10")
        f.TextBox1.Text = "3"
        f.TextBox25.Text = "Franco"
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("DDT modificato"))
        Dim id = Sql("SELECT ID FROM DDT WHERE Numero=1")
        Assert.Equal(3L, Sql("SELECT Giorno FROM DDT WHERE ID=" & id))
        Assert.Equal(2L, Sql("SELECT count(*) FROM ContenutoDDT WHERE Fattura=" & id))
        Assert.Equal("Franco", Sql("SELECT CampoA4 FROM Table02 WHERE CampoA1='" & id & "'"))
        Assert.Equal("Rossi", Sql("SELECT Cognome FROM ClienteDDT WHERE Fattura=" & id))
        ' The other DDT still has its single line, so saving rewrites only the chosen DDT's
        ' contents.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoDDT WHERE Fattura<>" & id))
    End Sub

    <Fact>
    Public Sub ListaDDTMostraClientiETotaliEStampaIlDDTScelto()
        Avvia()
        DatiDiBase()
        Emetti(0, "Vendita", "2|10,50|Esente")
        Emetti(1, "Reso", "1|5|20", "2|3|4")
        Forms.Principale.ListaToolStripMenuItem.PerformClick()
        Dim f As VisualDDT = Forms.VisualDDT
        Assert.Equal(2, f.DataGridView4.RowCount)
        Assert.Equal("Rossi Mario", f.DataGridView4.Rows(0).Cells(4).Value)
        ' Rows come in order of issue; Rossi's total is 2 × 10,50 = 21, exempt.
        Assert.Equal("21", f.DataGridView4.Rows(0).Cells(5).Value.ToString)
        Assert.Equal("Agri Srl", f.DataGridView4.Rows(1).Cells(4).Value)
        ' 12,24 = 1 × 5 × 1,20 + 2 × 3 × 1,04 = 6 + 6,24.
        Assert.Equal("12,24", f.DataGridView4.Rows(1).Cells(5).Value.ToString)
        ' The click handler is called directly on row 1 to load that DDT, as a click on Agri Srl
        ' would.
        Chiama(f, "DataGridView4_CellClick", f.DataGridView4, New DataGridViewCellEventArgs(0, 1))
        Assert.Equal("Agri Srl", f.TextBox20.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal(1, PdfStampati(f.PrintDocument1))
        Anteprima(f.Button7)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    <Fact>
    Public Sub CancellaDDTLoTogliDaTutteLeTabelle()
        Avvia()
        DatiDiBase()
        Emetti(0, "Vendita", "2|10,50|Esente")
        Emetti(1, "Reso", "1|5|20")
        Forms.Principale.CancellaToolStripMenuItem.PerformClick()
        Dim f As DelDDT = Forms.DelDDT
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, "2")
        Assert.Equal("Agri Srl", f.TextBox20.Text)
        ' 6 = 1 × 5 plus 20 %.
        Assert.Equal("6", f.DataGridView3.Rows(0).Cells(1).Value.ToString)
        ' Without a yes to the confirmation, nothing is deleted; the count below stays 2.
        Premi(f.Button6)
        Assert.Equal(2L, Sql("SELECT count(*) FROM DDT"))
        RispondiSi = True
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("DDT cancellato"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM DDT"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ClienteDDT"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoDDT"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM IntestazioneDDT"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Table02"))
        ' The deletion is logged in Operazioni with the DDT's number.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Cancellato il DDT N°2%'"))
    End Sub
End Class
