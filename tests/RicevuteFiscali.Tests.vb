' Fiscal receipts (Contabilità › Ricevute Fiscali): issued, changed, listed, printed and deleted
' through their menu, as a user does.
Public Class RicevuteFiscaliTests

    ' Two customers, a unit, a payment, a product, the company heading, an exemption article and
    ' the four VAT rates of the main form (the first is the exempt one).
    Private Shared Sub DatiDiBase()
        ' Rossi is inserted first and Agri Srl second, so index 0 is Rossi and 1 Agri Srl in the
        ' customer list Emetti picks from by index.
        Sql("INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale,ResCitta,ResVia,ResN,ResCap,ResStato,Piva,ResProvincia) VALUES ('','Rossi','Mario','RSSMRA','Enna','Roma','5','94100','Italia','','EN')")
        Sql("INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale,ResCitta,ResVia,ResN,ResCap,ResStato,Piva,ResProvincia) VALUES ('Agri Srl','','','','Catania','Etna','1','95100','Italia','0123','CT')")
        Sql("INSERT INTO Misura (Nome) VALUES ('n°')")
        Sql("INSERT INTO Pagamento (Nome) VALUES ('Contanti')")
        Sql("INSERT INTO Materiale (Descrizione,CodInterno,PrezzoV,PrezzoA) VALUES ('Concime','C1',12.5,8)")
        Sql("INSERT INTO DatiFatture (Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES ('Torvalio','Garibaldi','3','94100','Enna','EN','111','222','Reg. 9','')")
        Sql("INSERT INTO ARTIVA (ARTIVA,Contenuto) VALUES ('Art. 10','Operazione esente')")
        ' IVA1 is 0, and a line at that rate is what makes the exemption article list (ComboBox6)
        ' appear.
        Forms.Principale.IVA1.Text = "0"
        Forms.Principale.IVA2.Text = "4"
        Forms.Principale.IVA3.Text = "10"
        Forms.Principale.IVA4.Text = "22"
    End Sub

    ' Fills the line fields with "quantity|price|rate" for product C1 and presses the button. The
    ' rate is chosen by its text: ModRicevutaFiscale lists the rates stored with the receipt.
    Private Shared Sub Riga(ByVal unita As ComboBox, ByVal codice As ComboBox, ByVal quantita As TextBox, ByVal prezzo As TextBox, ByVal iva As ComboBox, ByVal pulsante As Button, ByVal valori As String)
        ' "2|10|22" becomes quantity 2, price 10 and rate 22; unit and product are always n° and
        ' C1 from DatiDiBase.
        Dim v = valori.Split("|"c)
        unita.SelectedItem = "n°"
        codice.SelectedItem = "C1"
        quantita.Text = v(0)
        prezzo.Text = v(1)
        iva.Text = v(2)
        Premi(pulsante)
    End Sub

    ' Issues a receipt from the menu for the customer at index cliente, with "N° scontrino" sc.
    Private Shared Sub Emetti(ByVal cliente As Integer, ByVal sc As String, ParamArray righe() As String)
        ' Each call reopens the form from the menu; after an issue the form moves to the next
        ' number, so consecutive calls give receipts 1 and 2 of the current month.
        Forms.Principale.ToolStripMenuItem7.PerformClick()
        Dim f As InsRicevutaFiscale = Forms.InsRicevutaFiscale
        f.ComboBox1.SelectedIndex = cliente
        For Each r In righe
            Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, r)
        Next
        f.ComboBox4.SelectedItem = "Contanti"
        f.TextBox23.Text = sc
        Premi(f.Button6)
    End Sub

    ' Picks the receipt of this year and month with number n through the year, month and number
    ' lists.
    Private Shared Sub Scegli(ByVal anno As ComboBox, ByVal mese As ComboBox, ByVal numero As ComboBox, ByVal n As Integer)
        ' Items are matched by value, so the lists are expected to hold Integers and a String "2"
        ' would select nothing; DoEvents lets the selection handlers finish loading the receipt
        ' before the caller reads it.
        anno.SelectedItem = Now.Year
        mese.SelectedItem = Now.Month
        numero.SelectedItem = n
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub EmettiRicevutaFiscaleSalvaTutteLeTabelle()
        Avvia()
        DatiDiBase()
        Forms.Principale.ToolStripMenuItem7.PerformClick()
        Dim f As InsRicevutaFiscale = Forms.InsRicevutaFiscale
        ' On an empty database the first number is 1 and the date is today.
        Assert.Equal("1", f.TextBox1.Text)
        Assert.Equal(Now.Date, CDate(f.TextBox2.Text))
        f.ComboBox1.SelectedIndex = 0
        Assert.Equal("Rossi", f.TextBox19.Text)
        Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "2|10|22")
        Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|5|0")
        Assert.True(f.ComboBox6.Visible)
        f.ComboBox6.SelectedItem = "Art. 10"
        Assert.Equal("Operazione esente", f.TextBox13.Text)
        ' Worked: 2 × 10 at 22% is 20 + 4,40 = 24,40 in the 22% row (row 3, the fourth rate); the
        ' exempt line of 5 brings the total to 29,40.
        Assert.Equal("24,40", f.DataGridView2.Rows(3).Cells(3).Value)
        Assert.Equal("29,40", f.DataGridView3.Rows(0).Cells(1).Value)
        f.ComboBox4.SelectedItem = "Contanti"
        f.TextBox23.Text = "SC-77"
        ' A preview before issuing must not change what is saved.
        Anteprima(f.Button7)
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Ricevuta Fiscale emessa"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' The receipt is found by number, by the date split into year, month and day, and by
        ' payment.
        Dim id = Sql("SELECT ID FROM RicevuteFiscali WHERE Numero=1 AND Anno=" & Now.Year & " AND Mese=" & Now.Month & " AND Giorno=" & Now.Day & " AND Pagamento='Contanti'")
        Assert.NotNull(id)
        Assert.Equal("Rossi", Sql("SELECT Cognome FROM ClienteRicevutaFiscale WHERE Fattura=" & id))
        Assert.Equal("CN", Sql("SELECT Intestazione FROM ClienteRicevutaFiscale WHERE Fattura=" & id))
        Assert.Equal("Torvalio", Sql("SELECT Nome FROM IntestazioneRicevutaFiscale WHERE Fattura=" & id))
        Assert.Equal(22.0, Sql("SELECT IVA4 FROM IvaRicFisc WHERE IDFattura=" & id))
        ' Prices and rates are stored as text: the 22% line has rate '0,22' and price '10,00', the
        ' exempt one rate '0'.
        Assert.Equal("10,00", Sql("SELECT Prez3 FROM ContenutoRicevutaFiscale WHERE Fattura=" & id & " AND AliquotaIVA='0,22'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoRicevutaFiscale WHERE Fattura=" & id & " AND AliquotaIVA='0'"))
        ' The scontrino number goes into Table01 under the receipt ID stored as text in CampoA7;
        ' the exemption text goes into Table03RF.
        Assert.Equal("SC-77", Sql("SELECT CampoA8 FROM Table01 WHERE CampoA7='" & id & "'"))
        Assert.Equal("Operazione esente", Sql("SELECT Note1 FROM Table03RF WHERE CODICE='" & id & "'"))
        ' Issuing logs exactly one entry in Operazioni.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Emessa la Ricevuta Fiscale N°1 del %'"))
        ' After issuing, the form is ready for number 2 with no lines.
        Assert.Equal("2", f.TextBox1.Text)
        Assert.Equal(0, f.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub RigheModificateECancellateAggiornanoITotaliESenzaClienteNonSiEmette()
        Avvia()
        DatiDiBase()
        Forms.Principale.ToolStripMenuItem7.PerformClick()
        Dim f As InsRicevutaFiscale = Forms.InsRicevutaFiscale
        Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "2|10|22")
        Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|8|10")
        ' Worked: 24,40 for 2 × 10 at 22% plus 8,80 for 1 × 8 at 10% gives 33,20.
        Assert.Equal("33,20", f.DataGridView3.Rows(0).Cells(1).Value)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
        ' CurrentCell is set before the private handler is invoked, as a real click would set it.
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 0))
        Assert.True(f.Button2.Visible)
        Assert.Equal("10,00", f.TextBox12.Text)
        f.TextBox10.Text = "3"
        Premi(f.Button2)
        ' With quantity 3: 30 + 6,60 = 36,60 for the line and the 22% row, and 36,60 + 8,80 =
        ' 45,40 in all.
        Assert.Equal("36,60", f.DataGridView1.Rows(0).Cells(8).Value)
        Assert.Equal("36,60", f.DataGridView2.Rows(3).Cells(3).Value)
        Assert.Equal("45,40", f.DataGridView3.Rows(0).Cells(1).Value)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
        ' This first right click comes before RispondiSi is set, and the line stays.
        Chiama(f, "DataGridView1_MouseDown", f.DataGridView1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Equal(2, f.DataGridView1.RowCount)
        RispondiSi = True
        Chiama(f, "DataGridView1_MouseDown", f.DataGridView1, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Assert.Equal(1, f.DataGridView1.RowCount)
        ' Once the 10% line is gone its row shows 0,00 and the total drops to 36,60.
        Assert.Equal("0,00", f.DataGridView2.Rows(2).Cells(3).Value)
        Assert.Equal("36,60", f.DataGridView3.Rows(0).Cells(1).Value)
        f.ComboBox4.SelectedItem = "Contanti"
        Premi(f.Button6)
        ' With no customer chosen the receipt is refused and nothing is saved.
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Dati insufficienti per emettere la Ricevuta Fiscale!!!"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM RicevuteFiscali"))
        ' A name typed in TextBox20 is enough to issue it.
        f.TextBox20.Text = "Cliente al banco"
        Premi(f.Button6)
        Assert.Equal("Cliente al banco", Sql("SELECT RagSociale FROM ClienteRicevutaFiscale"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    <Fact>
    Public Sub ModificaRicevutaFiscaleCaricaESalvaLeModifiche()
        Avvia()
        DatiDiBase()
        ' Receipt 1 goes to Agri Srl, receipt 2 to Rossi, whose total is 24,40 + 5 × 1,04 = 29,60.
        Emetti(1, "SC-1", "1|8|10")
        Emetti(0, "SC-2", "2|10|22", "1|5|4")
        Forms.Principale.ToolStripMenuItem8.PerformClick()
        Dim f As ModRicevutaFiscale = Forms.ModRicevutaFiscale
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 2)
        Assert.Equal("Rossi", f.TextBox19.Text)
        Assert.Equal("Rossi Mario", f.ComboBox8.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal("SC-2", f.TextBox23.Text)
        Assert.Equal("29,60", f.DataGridView3.Rows(0).Cells(1).Value)
        Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|3|10")
        ' A line's decimal price is taken as it is.
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(2).Cells(0)
        Chiama(f, "DataGridView1_CellClick", f.DataGridView1, New DataGridViewCellEventArgs(0, 2))
        f.TextBox12.Text = "3,5"
        f.TextBox14.Text = "0"
        Premi(f.Button2)
        ' 3,5 × 1,10 = 3,85.
        Assert.Equal("3,85", f.DataGridView1.Rows(2).Cells(8).Value)
        ' TextBox1 here is the day, saved as Giorno 3.
        f.TextBox1.Text = "3"
        f.TextBox23.Text = "SC-9"
        Anteprima(f.Button7)
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Ricevuta Fiscale modificata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        Dim id = Sql("SELECT ID FROM RicevuteFiscali WHERE Numero=2")
        Assert.Equal(3L, Sql("SELECT Giorno FROM RicevuteFiscali WHERE ID=" & id))
        Assert.Equal("SC-9", Sql("SELECT CampoA8 FROM Table01 WHERE CampoA7='" & id & "'"))
        Assert.Equal(3L, Sql("SELECT count(*) FROM ContenutoRicevutaFiscale WHERE Fattura=" & id))
        Assert.Equal("Rossi", Sql("SELECT Cognome FROM ClienteRicevutaFiscale WHERE Fattura=" & id))
        ' Receipt 1's single line is untouched.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoRicevutaFiscale WHERE Fattura<>" & id))
        ' With every line removed, a print after the preview ends after its one page.
        RispondiSi = True
        ' RispondiSi is already set, so each right click removes the current line until none
        ' remain.
        While f.DataGridView1.RowCount > 0
            Chiama(f, "DataGridView1_MouseDown", f.DataGridView1, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        End While
        Anteprima(f.Button7)
        Dim pagine As Integer
        ' The handler ends the print at its third page, so a document that kept asking for more
        ' pages stops and fails the check instead of looping.
        AddHandler f.PrintDocument2.PrintPage, Sub(s, e)
                                                   pagine += 1
                                                   If pagine = 3 Then e.HasMorePages = False
                                               End Sub
        ' PreviewPrintController renders the pages in memory, so no printer is needed.
        f.PrintDocument2.PrintController = New Drawing.Printing.PreviewPrintController()
        f.PrintDocument2.Print()
        Assert.Equal(1, pagine)
    End Sub

    <Fact>
    Public Sub ListaRicevuteFiscaliMostraQuellaSceltaELaStampa()
        Avvia()
        DatiDiBase()
        Emetti(1, "SC-1", "1|8|10")
        ' The second receipt has an exempt line, so ComboBox6 shows when it is displayed.
        Emetti(0, "SC-2", "2|10|22", "1|5|0")
        Forms.Principale.ToolStripMenuItem10.PerformClick()
        Dim f As VisualRicevutaFiscale = Forms.VisualRicevutaFiscale
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 1)
        ' Both receipts of this month are listed; number 1 is Agri Srl's, 8 × 1,10 = 8,80.
        Assert.Equal(2, f.ComboBox7.Items.Count)
        Assert.Equal("Agri Srl", f.TextBox20.Text)
        Assert.Equal("8,80", f.DataGridView3.Rows(0).Cells(1).Value)
        f.ComboBox7.SelectedItem = 2
        Assert.Equal("Rossi", f.TextBox19.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal("SC-2", f.TextBox23.Text)
        Assert.True(f.ComboBox6.Visible)
        ' 24,40 + 5 exempt = 29,40.
        Assert.Equal("29,40", f.DataGridView3.Rows(0).Cells(1).Value)
        Assert.True(PdfStampati(f.PrintDocument2) > 0)
        Anteprima(f.Button7)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    <Fact>
    Public Sub CancellaRicevutaFiscaleDopoConfermaLaTogliDaTutteLeTabelle()
        Avvia()
        DatiDiBase()
        Emetti(1, "SC-1", "1|8|10")
        Emetti(0, "SC-2", "2|10|22", "1|5|0")
        Forms.Principale.ToolStripMenuItem9.PerformClick()
        Dim f As DelRicevutaFiscale = Forms.DelRicevutaFiscale
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 2)
        Assert.Equal("Rossi", f.TextBox19.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Dim id = Sql("SELECT ID FROM RicevuteFiscali WHERE Numero=2")
        Anteprima(f.Button7)
        ' Without confirmation the delete does nothing; both receipts remain.
        Premi(f.Button6)
        Assert.Equal(2L, Sql("SELECT count(*) FROM RicevuteFiscali"))
        RispondiSi = True
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Ricevuta Fiscale eliminata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' Each table is checked by its own key column, Fattura or IDFattura, for the deleted ID.
        For Each t In {"RicevuteFiscali WHERE ID=", "ClienteRicevutaFiscale WHERE Fattura=", "ContenutoRicevutaFiscale WHERE Fattura=", "IntestazioneRicevutaFiscale WHERE Fattura=", "IvaRicFisc WHERE IDFattura="}
            Assert.Equal(0L, Sql("SELECT count(*) FROM " & t & id))
        Next
        Assert.Equal(0L, Sql("SELECT count(*) FROM Table01 WHERE CampoA7='" & id & "'"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Table03RF WHERE CODICE='" & id & "'"))
        ' Receipt 1 and its one line remain.
        Assert.Equal(1L, Sql("SELECT count(*) FROM RicevuteFiscali"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoRicevutaFiscale"))
    End Sub
End Class
