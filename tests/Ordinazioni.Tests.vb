' Orders (menu Ordinazioni): new, revised and confirmed, listed and printed, deleted, through their
' menu, as a user does. An order's party is a supplier (Fornitori).
Public Class OrdinazioniTests

    ' Two suppliers (a person and a company), a unit, a payment, a product, the order heading, an
    ' exemption article and the four VAT rates (the first is the exempt one).
    Private Shared Sub DatiDiBase()
        ' The person supplier has an empty RagioneSociale, and the company supplier has empty
        ' Cognome and Nome. In the supplier list index 0 is Verdi Luca and index 1 is Agri Srl, as
        ' the checks on TextBox19 and TextBox20 show.
        Sql("INSERT INTO Fornitori (RagioneSociale,Cognome,Nome,CodiceFiscale,ResCitta,ResVia,ResN,ResCap,ResStato,Piva,ResProvincia) VALUES ('','Verdi','Luca','VRDLCU','Catania','Etna','1','95100','Italia','','CT')")
        Sql("INSERT INTO Fornitori (RagioneSociale,Cognome,Nome,CodiceFiscale,ResCitta,ResVia,ResN,ResCap,ResStato,Piva,ResProvincia) VALUES ('Agri Srl','','','','Enna','Roma','5','94100','Italia','0123','EN')")
        Sql("INSERT INTO Misura (Nome) VALUES ('n°')")
        Sql("INSERT INTO Pagamento (Nome) VALUES ('Contanti')")
        Sql("INSERT INTO Materiale (Descrizione,CodInterno,PrezzoV,PrezzoA) VALUES ('Concime','C1',12.5,8)")
        Sql("INSERT INTO DatiOrdinazione (Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES ('Torvalio','Garibaldi','3','94100','Enna','EN','111','222','Reg. 9','')")
        Sql("INSERT INTO ARTIVA (ARTIVA,Contenuto) VALUES ('Art. 10','Operazione esente')")
        ' The rates are written straight into Principale's IVA boxes, not through the rates form.
        ' The rate part of each line string picks among 0, 4, 10 and 22, and the order forms keep
        ' their totals per rate in four rows in this order.
        Forms.Principale.IVA1.Text = "0"
        Forms.Principale.IVA2.Text = "4"
        Forms.Principale.IVA3.Text = "10"
        Forms.Principale.IVA4.Text = "22"
    End Sub

    ' Writes a new order from the menu for the supplier at index fornitore of the list, with the
    ' validity text and lines "quantity|price|rate".
    Private Shared Sub Emetti(ByVal fornitore As Integer, ByVal validita As String, ParamArray righe() As String)
        ' Emetti leaves the order form as it is after saving and issues no checks of its own. The
        ' tests that call it read the results from the database or from the other order forms.
        Forms.Principale.NuovaOrdinazioneToolStripMenuItem.PerformClick()
        Dim f As InsOrdinazione = Forms.InsOrdinazione
        f.ComboBox1.SelectedIndex = fornitore
        For Each r In righe
            ' DDTTests.Riga adds one product line to the form from a "quantity|price|rate" string.
            DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, r)
        Next
        f.ComboBox4.SelectedItem = "Contanti"
        f.TextBox23.Text = validita
        Premi(f.Button6)
    End Sub

    <Fact>
    Public Sub NuovaOrdinazioneSalvaTestataFornitoreRigheEValidita()
        Avvia()
        DatiDiBase()
        Forms.Principale.NuovaOrdinazioneToolStripMenuItem.PerformClick()
        Dim f As InsOrdinazione = Forms.InsOrdinazione
        ' On an empty Ordinazioni table the new order is numbered 1. After saving, the form offers
        ' number 2 with an empty grid (see the last checks).
        Assert.Equal("1", f.TextBox1.Text)
        f.ComboBox1.SelectedIndex = 0
        Assert.Equal("Verdi", f.TextBox19.Text)
        Assert.Equal("Luca", f.TextBox21.Text)
        DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "2|10|22")
        DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|5|0")
        Assert.Equal("Concime", f.DataGridView1.Rows(0).Cells(3).Value)
        ' Worked totals: 2×10 at 22% is 20+4,40=24,40, which shows in rate row 3. 1×5 at 0% adds
        ' 5, so the grand total is 29,40.
        Assert.Equal("29,40", f.DataGridView3.Rows(0).Cells(1).Value)
        Assert.Equal("24,40", f.DataGridView2.Rows(3).Cells(3).Value)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
        ' Chiama calls the form's handler by name with cell (0,0), as a click on the first line
        ' would. This loads that line into the edit boxes, and Button2 writes them back to it.
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        f.TextBox10.Text = "3"
        Premi(f.Button2)
        Assert.Equal("3", f.DataGridView1.Rows(0).Cells(1).Value)
        ' With quantity 3 the line becomes 3×10=30 plus 6,60 of VAT, which is 36,60. The total is
        ' 36,60+5=41,60.
        Assert.Equal("36,60", f.DataGridView2.Rows(3).Cells(3).Value)
        Assert.Equal("41,60", f.DataGridView3.Rows(0).Cells(1).Value)
        ' A decimal price is taken as it is; then the price is put back.
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        f.TextBox12.Text = "10,5"
        f.TextBox14.Text = "0"
        Premi(f.Button2)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' With price 10,5 the line becomes 3×10,5=31,50 plus 6,93 of VAT, which is 38,43, and the
        ' total is 38,43+5=43,43.
        Assert.Equal("43,43", f.DataGridView3.Rows(0).Cells(1).Value)
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        f.TextBox12.Text = "10"
        Premi(f.Button2)
        ' Putting the price back to 10 restores the total of 41,60 from before.
        Assert.Equal("41,60", f.DataGridView3.Rows(0).Cells(1).Value)
        f.ComboBox4.SelectedItem = "Contanti"
        f.TextBox23.Text = "30 giorni"
        Anteprima(f.Button7)
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Ordinazione emessa"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' The order's number, year, payment, confirmation and validity are matched in one query,
        ' so a non-null ID shows that all of them were saved together.
        Dim id = Sql("SELECT ID FROM Ordinazioni WHERE Numero=1 AND Anno=" & Now.Year & " AND Pagamento='Contanti' AND Confermato='NO' AND Validita='30 giorni'")
        Assert.NotNull(id)
        Assert.Equal("Verdi", Sql("SELECT Cognome FROM ClienteOrdinazione WHERE Fattura=" & id & " AND Nome='Luca'"))
        Assert.Equal("Torvalio", Sql("SELECT Nome FROM IntestazioneOrdinazione WHERE Fattura=" & id))
        ' IvaOrdinazioni stores the fourth rate as a number, read back as 22.0.
        Assert.Equal(22.0, Sql("SELECT IVA4 FROM IvaOrdinazioni WHERE IDFattura=" & id))
        ' The rate is stored as comma-decimal text of the fraction ('0,22'), the price as text
        ' with two decimals ('10,00'), and the quantity as the edited value '3'.
        Assert.Equal("10,00", Sql("SELECT PrezzoUni FROM ContenutoOrdinazione WHERE Fattura=" & id & " AND AliquotaIVA='0,22' AND CODICE='C1' AND Un='n°' AND Quantità='3'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoOrdinazione WHERE Fattura=" & id & " AND AliquotaIVA='0'"))
        ' The validity is also written into Table01, where CampoA3 holds the order ID as text.
        Assert.Equal("30 giorni", Sql("SELECT CampoA4 FROM Table01 WHERE CampoA3='" & id & "'"))
        Assert.Equal("2", f.TextBox1.Text)
        Assert.Equal(0, f.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub RevisioneConfermaEAggiornaDaFornitori()
        Avvia()
        DatiDiBase()
        ' Order 1 goes to Agri Srl with one line, and order 2 to Verdi Luca with two lines. Scegli
        ' below picks order 2.
        Emetti(1, "", "1|8|10")
        Emetti(0, "30 giorni", "2|10|22", "1|5|4")
        Forms.Principale.ModificaOrdinazioneToolStripMenuItem.PerformClick()
        Dim f As RevOrdinazione = Forms.RevOrdinazione
        FattureEmesseTests.Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 2)
        Assert.Equal("Verdi", f.TextBox19.Text)
        Assert.Equal("Verdi Luca", f.ComboBox8.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal("30 giorni", f.TextBox23.Text)
        ' An order is saved unconfirmed by Emetti. Checking CheckBox4 here turns Confermato into
        ' 'SI'.
        Assert.False(f.CheckBox4.Checked)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        f.TextBox10.Text = "3"
        Premi(f.Button2)
        ' Editing a line leaves the save button enabled.
        Assert.True(f.Button6.Enabled)
        f.TextBox23.Text = "60 giorni"
        f.CheckBox4.Checked = True
        ' With CheckBox5 checked, the recipient saved is Verdi Luca, the name shown in ComboBox8
        ' above.
        f.CheckBox5.Checked = True
        Anteprima(f.Button7)
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Ordinazione modificata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        Dim id = Sql("SELECT ID FROM Ordinazioni WHERE Numero=2")
        Assert.Equal("SI", Sql("SELECT Confermato FROM Ordinazioni WHERE ID=" & id))
        Assert.Equal("60 giorni", Sql("SELECT Validita FROM Ordinazioni WHERE ID=" & id))
        Assert.Equal("60 giorni", Sql("SELECT CampoA4 FROM Table01 WHERE CampoA3='" & id & "'"))
        Assert.Equal("Verdi", Sql("SELECT Cognome FROM ClienteOrdinazione WHERE Fattura=" & id))
        Assert.Equal("Luca", Sql("SELECT Nome FROM ClienteOrdinazione WHERE Fattura=" & id))
        Assert.Equal(2L, Sql("SELECT count(*) FROM ContenutoOrdinazione WHERE Fattura=" & id))
        ' The revision keeps both lines, and the first now has quantity 3 at rate 0,22.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoOrdinazione WHERE Fattura=" & id & " AND Quantità='3' AND AliquotaIVA='0,22'"))
        ' Order 1 is untouched by the revision of order 2 and stays unconfirmed.
        Assert.Equal("NO", Sql("SELECT Confermato FROM Ordinazioni WHERE Numero=1"))
    End Sub

    <Fact>
    Public Sub ListaOrdinazioniMostraQuellaSceltaELaRistampa()
        Avvia()
        DatiDiBase()
        Emetti(1, "", "1|8|10")
        Emetti(0, "30 giorni", "2|10|22", "1|5|4")
        Forms.Principale.ListaOrdinazioniToolStripMenuItem.PerformClick()
        Dim f As VisualOrdinazione = Forms.VisualOrdinazione
        FattureEmesseTests.Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 2)
        ' ComboBox7 lists the two order numbers issued.
        Assert.Equal(2, f.ComboBox7.Items.Count)
        Assert.Equal("Verdi", f.TextBox19.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        ' Order 2 totals: 2×10 at 22% is 24,40, and 1×5 at 4% is 5,20, which gives 29,60.
        Assert.Equal("29,60", f.DataGridView3.Rows(0).Cells(1).Value)
        Assert.Equal("30 giorni", f.TextBox23.Text)
        ' Choosing item 1 loads order 1: 1×8 at 10% is 8+0,80=8,80.
        f.ComboBox7.SelectedItem = 1
        Assert.Equal("Agri Srl", f.TextBox20.Text)
        Assert.Equal("8,80", f.DataGridView3.Rows(0).Cells(1).Value)
        ' Printing the order now shown through PrintDocument1 gives one from PdfStampati.
        Assert.Equal(1, PdfStampati(f.PrintDocument1))
        Anteprima(f.Button7)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    <Fact>
    Public Sub CancellaOrdinazioneDopoConfermaLaTogliDaTutteLeTabelle()
        Avvia()
        DatiDiBase()
        ' Order 1 is Verdi's with two lines, and order 2 is Agri Srl's with one. Deleting order 1
        ' must leave exactly one order and one content line.
        Emetti(0, "30 giorni", "2|10|22", "1|5|4")
        Emetti(1, "", "1|8|10")
        Forms.Principale.CancellaOrdinazioneToolStripMenuItem.PerformClick()
        Dim f As DelOrdinazione = Forms.DelOrdinazione
        FattureEmesseTests.Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 1)
        Assert.Equal("Verdi Luca", f.ComboBox8.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Dim id = Sql("SELECT ID FROM Ordinazioni WHERE Numero=1")
        Anteprima(f.Button7)
        ' The first press is made before RispondiSi is set, and both orders are still there
        ' afterwards. The second press, with RispondiSi set, deletes.
        Premi(f.Button6)
        Assert.Equal(2L, Sql("SELECT count(*) FROM Ordinazioni"))
        RispondiSi = True
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Ordinazione eliminata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' Each string ends in the column that holds the order ID, and the ID is appended to it, so
        ' all five tables are checked for the deleted order.
        For Each t In {"Ordinazioni WHERE ID=", "ClienteOrdinazione WHERE Fattura=", "ContenutoOrdinazione WHERE Fattura=", "IntestazioneOrdinazione WHERE Fattura=", "IvaOrdinazioni WHERE IDFattura="}
            Assert.Equal(0L, Sql("SELECT count(*) FROM " & t & id))
        Next
        Assert.Equal(0L, Sql("SELECT count(*) FROM Table01 WHERE CampoA3='" & id & "'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Ordinazioni"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoOrdinazione"))
    End Sub

    ' Without a supplier the order is refused; in a revision a line deleted with the right button
    ' leaves the totals of its own rate, and without "Da Fornitori" the recipient is saved as
    ' shown on the form, with a warning.
    <Fact>
    Public Sub OrdinazioneSenzaFornitoreRifiutataERevisioneConIDatiVisualizzati()
        Avvia()
        DatiDiBase()
        Forms.Principale.NuovaOrdinazioneToolStripMenuItem.PerformClick()
        Dim f As InsOrdinazione = Forms.InsOrdinazione
        DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "2|10|22")
        DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|5|4")
        f.ComboBox4.SelectedItem = "Contanti"
        ' With no supplier chosen the order is refused with a message, and nothing is written to
        ' Ordinazioni.
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Dati insufficienti per emettere l'Ordinazione!!!"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Ordinazioni"))
        f.ComboBox1.SelectedIndex = 0
        ' The same open form, once a supplier is chosen, saves on the next press.
        Premi(f.Button6)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Ordinazioni"))

        Forms.Principale.ModificaOrdinazioneToolStripMenuItem.PerformClick()
        Dim r As RevOrdinazione = Forms.RevOrdinazione
        FattureEmesseTests.Scegli(r.ComboBox1, r.ComboBox9, r.ComboBox7, 1)
        RispondiSi = True
        r.DataGridView1.CurrentCell = r.DataGridView1.Rows(0).Cells(0)
        ' A right mouse button down on the grid, with RispondiSi set, removes the current line,
        ' here 2×10 at 22%. The 22% row and the 0% row both drop to 0,00, leaving 1×5 at 4%:
        ' 5+0,20=5,20.
        Chiama(r, "DataGridView1_MouseDown", r.DataGridView1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Equal(1, r.DataGridView1.RowCount)
        Assert.Equal("0,00", r.DataGridView2.Rows(3).Cells(0).Value)
        Assert.Equal("0,00", r.DataGridView2.Rows(0).Cells(0).Value)
        Assert.Equal("5,20", r.DataGridView3.Rows(0).Cells(1).Value)
        r.TextBox19.Text = "Bianchi"
        Premi(r.Button6)
        ' Editing the surname by hand brings the warning, and the surname saved is the one typed,
        ' "Bianchi".
        Assert.Contains(Messaggi, Function(m) m.StartsWith("L'Ordinazione sarà emessa con i dati visualizzati del destinatario."))
        Assert.Equal("Bianchi", Sql("SELECT Cognome FROM ClienteOrdinazione"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoOrdinazione WHERE AliquotaIVA='0,04'"))
        ' CheckBox4 is left unchecked, so the revised order stays unconfirmed.
        Assert.Equal("NO", Sql("SELECT Confermato FROM Ordinazioni"))
    End Sub
End Class
