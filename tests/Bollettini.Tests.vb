' Bollettini: generating the payment slips of a year, managing them (list, state, delete, print),
' recording payments and deposits, and the batch completion of the D.U. slips.
Public Class BollettiniTests

    ''' <summary>
    ''' This is the current year. It is the default year of the services and of the generated slips,
    ''' so expected dates and labels follow the day the tests run.
    ''' </summary>
    Private ReadOnly Anno As Integer = Date.Today.Year

    ' A user first opens the tab that holds the button, then presses it.
    Private Sub MostraScheda(ByVal pulsante As Button)
        ' The walk climbs from the button to the form and selects every TabPage it meets within
        ' its TabControl, so nested tabs are opened from the inside outwards.
        Dim c As Control = pulsante
        While c IsNot Nothing
            If TypeOf c Is TabPage AndAlso TypeOf c.Parent Is TabControl Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
    End Sub

    Private Sub PremiNellaScheda(ByVal pulsante As Button)
        MostraScheda(pulsante)
        Premi(pulsante)
    End Sub

    ' A customer added through the registry's Nuovo Cliente, as a user does.
    Private Function Cliente(ByVal cognome As String, ByVal nome As String, ByVal cf As String) As Long
        ' The menu opens the registry. DoEvents lets the form appear before its button is pressed.
        Forms.Principale.ClientiToolStripMenuItem1.PerformClick()
        Application.DoEvents()
        PremiNellaScheda(Forms.AnagraficaClienti.Button1)
        Dim ins = Forms.InsCliente
        ins.TextBox2.Text = cognome
        ins.TextBox3.Text = nome
        ins.TextBox4.Text = cf
        Premi(ins.Button1)
        ' The registry is closed so that the next customer goes through the same menu path.
        Forms.AnagraficaClienti.Close()
        ' The new customer's ID is read as the highest ID in Anagrafica, which relies on it being
        ' the latest row inserted.
        Return CLng(Sql("SELECT MAX(ID) FROM Anagrafica"))
    End Function

    ''' <summary>
    ''' Services are inserted by SQL. The price arrives as text such as "120.5" so its decimal point
    ''' reaches SQL unchanged. CodBol repeats the code, and IDBollettino 0 marks a service that is
    ''' not yet on a slip. The values are pasted into the statement as they are, so they must hold
    ''' no apostrophe.
    ''' </summary>
    Private Sub ServizioCliente(ByVal idCliente As Long, ByVal codice As String, ByVal descrizione As String, ByVal prezzo As String, Optional ByVal anno As Integer = 0)
        ' Passing 0, or leaving the argument out, means the current year.
        If anno = 0 Then anno = Me.Anno
        Sql("INSERT INTO ServiziCliente (IDCliente,Anno,Codice,Descrizione,Prezzo,CodBol,IDBollettino) VALUES (" & idCliente & "," & anno & ",'" & codice & "','" & descrizione & "'," & prezzo & ",'" & codice & "',0)")
    End Sub

    ' The payee of the slips, entered as a new row of Opzioni › Dati Bollettini.
    Private Sub Intestatario()
        Forms.Principale.ToolStripMenuItem20.PerformClick()
        Application.DoEvents()
        Dim f As DatiBoll = Forms.DatiBoll
        ' Button1 opens a new row and Button2 saves it, once the payee's name, account number,
        ' payment reason and IBAN are filled in. Later tests find these values copied onto every
        ' slip.
        Premi(f.Button1)
        f.TextBox1.Text = "Coop Agricola"
        f.TextBox2.Text = "12345678"
        f.TextBox3.Text = "QUOTA"
        f.TextBox4.Text = "IT60X0542811101000000123456"
        Premi(f.Button2)
        f.Close()
    End Sub

    ' Closing the main window of the previous test made a Gestione Bollettini (its sbloccaB) on the
    ' database file that Avvia then replaces: that one is let go.
    Private Sub Inizia()
        Avvia()
        ' With the reference cleared, the menu item used by ApriGestione has to build a form on
        ' the new database.
        Forms.GestBollettini = Nothing
    End Sub

    ' Two customers: Rossi with D.U. (120,50) and CAA (30) of the year, Bianchi with D.U. (80).
    Private Sub DatiDiBase()
        Inizia()
        Intestatario()
        Dim rossi = Cliente("Rossi", "Mario", "RSSMRA80C25H501X")
        Dim bianchi = Cliente("Bianchi", "Anna", "BNCNNA75D41F205Y")
        ServizioCliente(rossi, "D.U.", "Domanda Unica", "120.5")
        ServizioCliente(rossi, "CAA", "Tessera CAA", "30")
        ServizioCliente(bianchi, "D.U.", "Domanda Unica", "80")
        ' The catalogue gives the D.U. a price of 100, yet the slips are built from each
        ' customer's own price: Rossi's 120.5 + 30 gives 150.5.
        Sql("INSERT INTO Servizi (Codice,Descrizione,Prezzo,CodBol) VALUES ('CAA','Tessera CAA',30,'CAA')")
        Sql("INSERT INTO Servizi (Codice,Descrizione,Prezzo,CodBol) VALUES ('D.U.','Domanda Unica',100,'D.U.')")
    End Sub

    Private Function ApriGestione() As GestBollettini
        Forms.Principale.ToolStripMenuItem21.PerformClick()
        Application.DoEvents()
        Return Forms.GestBollettini
    End Function

    ' Presses Genera, on its tab, says Sì to its confirmation and waits for the end of the generation.
    Private Sub Genera(ByVal g As GestBollettini)
        MostraScheda(g.Button1)
        Application.DoEvents()
        ' Generation runs on BackgroundWorker1. Attendi presses Genera, answers the confirmation
        ' whose text is given, and returns once the worker has finished.
        Attendi(g.BackgroundWorker1, AddressOf g.Button1.PerformClick, "Generare tutti i bollettini")
    End Sub

    Private Function Generati() As GestBollettini
        DatiDiBase()
        Dim g = ApriGestione()
        Genera(g)
        Return g
    End Function

    ''' <summary>
    ''' Setting CurrentCell moves the grid's current row, and Selected marks it. DoEvents lets the
    ''' selection handlers fill the detail fields before the next press.
    ''' </summary>
    Private Sub SelezionaRiga(ByVal griglia As DataGridView, ByVal riga As Integer)
        griglia.ClearSelection()
        griglia.CurrentCell = griglia.Item(1, riga)
        griglia.Rows(riga).Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Generation for the year makes one slip per customer, with all of a customer's services on
    ''' that one slip.
    ''' </summary>
    <Fact>
    Public Sub GeneraIBollettiniDellAnnoPerTuttiIClienti()
        Dim g = Generati()
        Assert.Contains(Messaggi, Function(m) m.Contains("I bollettini sono stati generati."))
        Assert.Equal(2L, Sql("SELECT count(*) FROM Bollettini WHERE Anno=" & Anno & " AND Generato='SI' AND Pagato='NO' AND Spedito='NO' AND Versato='NO'"))
        ' Every service of the year now points to a slip.
        Assert.Equal(0L, Sql("SELECT count(*) FROM ServiziCliente WHERE IDBollettino=0"))
        Dim rossi = Sql("SELECT ID FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Rossi')")
        Assert.Equal(150.5, Sql("SELECT Importo FROM Bollettini WHERE ID=" & rossi))
        ' The amount in words carries the cents after the slash, as in 150.5 → CENTOCINQUANTA/50.
        Assert.Equal("CENTOCINQUANTA/50", Sql("SELECT CifraLettere FROM Bollettini WHERE ID=" & rossi))
        Assert.Equal("IT60X0542811101000000123456", Sql("SELECT IBAN FROM Bollettini WHERE ID=" & rossi))
        ' Each slip gets a 13-character barcode, the same length as the code typed in the payment
        ' test.
        Assert.Equal(13L, Sql("SELECT length(CODBAR) FROM Bollettini WHERE ID=" & rossi))
        Assert.Equal(2L, Sql("SELECT count(*) FROM ContenutoBollettini WHERE IDBollettino=" & rossi))
        Assert.Equal("Rossi Mario", Sql("SELECT Eseguito FROM ClienteBollettini WHERE idbollettino=" & rossi))
        Assert.Equal("Coop Agricola", Sql("SELECT Intestato FROM IntestazioneBollettini WHERE IDBollettino=" & rossi))
        ' After the run, the GeneraBollettini row is left Free, which lets another generation
        ' start.
        Assert.Equal("Free", Sql("SELECT Stato1 FROM TORVALIOPermessi WHERE Descrizione='GeneraBollettini'"))
        Assert.Equal(2, g.DataGridView6.RowCount)
        ' Two grid rows and the button label back to Genera show that the form was refreshed once
        ' the worker had finished.
        Assert.Equal("Genera", g.Button1.Text)
    End Sub

    ''' <summary>
    ''' RadioButton6 limits generation to the service chosen in ComboBox1. CheckBox11 with TextBox18
    ''' applies a 10% surcharge, and CheckBox6 rounds the result: 120.5 × 1.10 = 132.55 → 133 and 80
    ''' × 1.10 = 88.
    ''' </summary>
    <Fact>
    Public Sub GeneraSoloIlServizioSceltoConRincaroEArrotondamento()
        DatiDiBase()
        Dim g = ApriGestione()
        g.TabControl1.SelectedTab = g.TabPage2
        g.RadioButton6.Checked = True
        g.ComboBox1.SelectedIndex = g.ComboBox1.Items.IndexOf("Domanda Unica (D.U.)")
        g.CheckBox11.Checked = True
        g.TextBox18.Text = "10"
        g.CheckBox6.Checked = True
        Genera(g)
        Assert.Equal(2L, Sql("SELECT count(*) FROM Bollettini"))
        ' Rossi's CAA is left without a slip because only the D.U. was chosen.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ServiziCliente WHERE IDBollettino=0 AND Codice='CAA'"))
        Assert.Equal(133.0, Sql("SELECT Importo FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Rossi')"))
        Assert.Equal(88.0, Sql("SELECT Importo FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Bianchi')"))
        ' The surcharge is kept for the next time.
        Assert.Equal("SI", Sql("SELECT DomandaUnica FROM Rincaro WHERE ID=0"))
    End Sub

    <Fact>
    Public Sub GenerazioneRifiutataSenzaDatiBollettiniOBloccataONulla()
        Inizia()
        Intestatario()
        Dim g = ApriGestione()
        ' Renaming the payee in DatiBollettiniM is enough for generation to refuse as if no Dati
        ' Bollettini had been entered.
        Sql("UPDATE DatiBollettiniM SET Intestato='Coop Agricola srl'")
        Genera(g)
        Assert.Contains(Messaggi, Function(m) m.Contains("Prima di poter generare bollettini si devono inserire i 'Dati Bollettini'."))
        Sql("UPDATE DatiBollettiniM SET Intestato='Coop Agricola'")
        ' With the payee restored but no services present, there is nothing to generate.
        Genera(g)
        Assert.Contains(Messaggi, Function(m) m.Contains("Nessun Bollettino da generare!"))
        ' Setting the lock row to Occupato makes the next generation report another workstation.
        Sql("UPDATE TORVALIOPermessi SET Stato1='Occupato' WHERE Descrizione='GeneraBollettini'")
        Genera(g)
        Assert.Contains(Messaggi, Function(m) m.Contains("Generazione bollettini in corso su un'altra postazione!"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Bollettini"))
    End Sub

    ''' <summary>
    ''' One slip is found by its code and given each state, a sent slip is refused deletion, an
    ''' unsent one is deleted, and the printing is counted.
    ''' </summary>
    <Fact>
    Public Sub CercaSegnaEliminaEStampaIBollettini()
        Dim g = Generati()
        g.TabControl1.SelectedTab = g.TabPage1
        Dim codice As String = Sql("SELECT CODBAR FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Bianchi')")
        ' RadioButton2 searches by barcode. Typing the code filters the grid at once, without
        ' pressing a button.
        g.RadioButton2.Checked = True
        g.TextBox2.Text = codice
        Assert.Equal(1, g.DataGridView6.RowCount)
        Assert.Equal("Bianchi Anna", g.TextBox6.Text)
        ' Amounts are shown with a decimal comma, as in 80,00, and dates as day/month/year.
        Assert.Equal("80,00", g.TextBox7.Text)
        Assert.Equal("D.U. " & Anno, g.DataGridView1.Item(1, 0).Value)
        SelezionaRiga(g.DataGridView6, 0)
        ' Together, these four presses set Stampato, Spedito, Versato and Pagato, the last with
        ' DateTimePicker10's date and ComboBox5's mode. The query below checks all of them at
        ' once.
        Premi(g.Button5)
        g.DateTimePicker10.Value = New Date(Anno, 1, 15)
        g.ComboBox5.SelectedItem = "Assegni"
        Premi(g.Button7)
        Premi(g.Button9)
        Premi(g.Button6)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Bollettini WHERE CODBAR='" & codice & "' AND Stampato='SI' AND Spedito='SI' AND Pagato='SI' AND ModPag='Assegni' AND DataPag LIKE '" & Anno & "-01-15%' AND Versato='SI'"))
        Assert.StartsWith("SI, il 15/01/" & Anno & " (Assegni) - Versato", g.Pagam.Text)
        ' A sent slip stays; an unsent one goes and its services are free again.
        Premi(g.Button10)
        Assert.Contains(Messaggi, Function(m) m.Contains("Impossibile eliminare il bollettino perchè è già stato spedito!"))
        Assert.Equal(2L, Sql("SELECT count(*) FROM Bollettini"))
        ' RadioButton1 filters by customer, and the ComboBox2 entry is found by its leading
        ' surname.
        g.RadioButton1.Checked = True
        g.ComboBox2.SelectedIndex = g.ComboBox2.Items.Cast(Of String).ToList().FindIndex(Function(x) x.StartsWith("Rossi"))
        Assert.Equal(1, g.DataGridView6.RowCount)
        ConSi(Sub() Premi(g.Button10), "Eliminare il bollettino")
        Assert.Equal(1L, Sql("SELECT count(*) FROM Bollettini"))
        ' Deleting Rossi's slip frees both of his services, so two rows are back at IDBollettino
        ' 0.
        Assert.Equal(2L, Sql("SELECT count(*) FROM ServiziCliente WHERE IDBollettino=0"))
        ' The slips of the list, two a page, and the list itself.
        g.ComboBox2.SelectedIndex = -1
        g.RadioButton1.Checked = False
        Premi(g.Button4)
        Assert.Equal(1, g.DataGridView6.RowCount)
        ' A single slip fits on one page, since slips are printed two to a page, and the list also
        ' takes one page.
        Assert.Equal(1, Pagine(g.PrintDocument1))
        Assert.Equal(1, Pagine(g.PrintDocument2))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    ' The pages a document makes, counted without a printer dialog.
    Private Function Pagine(ByVal documento As Drawing.Printing.PrintDocument) As Integer
        ' PreviewPrintController renders the pages in memory without a printer or a dialog. After
        ' Print returns, GetPreviewPageInfo holds one entry per page.
        Dim controllo As New Drawing.Printing.PreviewPrintController()
        documento.PrintController = controllo
        documento.Print()
        Return controllo.GetPreviewPageInfo().Length
    End Function

    <Fact>
    Public Sub SistemaPagamentiRegistraIlPagamentoDelCodiceLetto()
        Generati()
        Dim codice As String = Sql("SELECT CODBAR FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Rossi')")
        Forms.Principale.GestionePagamentiToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim p = Forms.SistemaPagamentoBollettini
        ' A 13-digit code that matches no slip gives the not-found message.
        p.TextBox1.Text = "1234567890123"
        Premi(p.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Bollettino non trovato!"))
        p.TextBox1.Text = codice
        Premi(p.Button1)
        Assert.Equal(1, p.DataGridView1.RowCount)
        ' Column 2 of the result grid holds the payer's name.
        Assert.Equal("Rossi Mario", p.DataGridView1.Item(2, 0).Value)
        p.DateTimePicker1.Value = New Date(Anno, 1, 10)
        p.ComboBox2.SelectedItem = "Posta"
        Premi(p.Button2)
        ' DataPag is stored as text that starts with year-month-day, so LIKE on that prefix
        ' ignores the time.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Bollettini WHERE CODBAR='" & codice & "' AND Pagato='SI' AND ModPag='Posta' AND DataPag LIKE '" & Anno & "-01-10%'"))
        Assert.Equal("Pagato il bollettino " & codice & " (Posta).", p.Label5.Text)
        ' The code field is emptied, ready for the next reading.
        Assert.Equal("", p.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub GestioneVersamentiSegnaVersatiIPagatiDelPeriodo()
        Generati()
        ' Rossi's slip is marked paid on 5 January, within the period that starts on 1 January
        ' below.
        Sql("UPDATE Bollettini SET Pagato='SI',ModPag='Contanti',DataPag='" & Anno & "-01-05 00:00:00' WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Rossi')")
        Forms.Principale.GestioneVersamentiToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim v = Forms.GestVersamenti
        v.DateTimePicker1.Value = New Date(Anno, 1, 1)
        Premi(v.Button1)
        Assert.Equal(1, v.DataGridView1.RowCount)
        ' The total is the paid amount, 150,50, while Bianchi's unpaid slip is left out.
        Assert.Equal("150,50", v.TextBox1.Text)
        ConSi(Sub() Premi(v.Button2), "Segnare come versati")
        Assert.Equal(1L, Sql("SELECT count(*) FROM Bollettini WHERE Versato='SI'"))
        ' Once marked, the slip leaves the list of those not yet deposited. RadioButton2 shows it
        ' again, with its payment date in column 5.
        Assert.Equal(0, v.DataGridView1.RowCount)
        v.RadioButton2.Checked = True
        Assert.Equal(1, v.DataGridView1.RowCount)
        Assert.Equal("05/01/" & Anno, v.DataGridView1.Item(5, 0).Value)
    End Sub

    ' Last year's slips: Rossi's (D.U. 120,50 + CAA 30) and Bianchi's, made when his D.U. had no
    ' price yet (0); since then Bianchi paid it and the D.U. got its price, and Neri has a D.U. with
    ' no slip.
    Private Function SituazioneDaCompletare() As Integer
        ' The situation belongs to the year before, as the completion form opens on it.
        Dim anno = Me.Anno - 1
        Inizia()
        Intestatario()
        Dim rossi = Cliente("Rossi", "Mario", "RSSMRA80C25H501X")
        Dim bianchi = Cliente("Bianchi", "Anna", "BNCNNA75D41F205Y")
        ServizioCliente(rossi, "D.U.", "Domanda Unica", "120.5", anno)
        ServizioCliente(rossi, "CAA", "Tessera CAA", "30", anno)
        ServizioCliente(bianchi, "D.U.", "Domanda Unica", "0", anno)
        Dim g = ApriGestione()
        ' NumericUpDown4 sets the year of the generation, so these slips belong to last year.
        g.NumericUpDown4.Value = anno
        Genera(g)
        ' The management form is closed before the data change, and the completion runs from its
        ' own form.
        g.Close()
        Sql("UPDATE ServiziCliente SET Prezzo=80 WHERE IDCliente=" & bianchi)
        Sql("UPDATE Bollettini SET Pagato='SI',ModPag='Assegni',DataPag='" & anno & "-03-10 00:00:00' WHERE IDCliente=" & bianchi)
        Dim neri = Cliente("Neri", "Luca", "NRELCU70A01H501Z")
        ServizioCliente(neri, "D.U.", "Domanda Unica", "95", anno)
        Forms.Principale.CompletaBollettiniToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Return anno
    End Function

    <Fact>
    Public Sub CompletaBollettiniRigeneraIDUSenzaImportoEQuelliMancanti()
        Dim anno = SituazioneDaCompletare()
        Dim rossi = Sql("SELECT ID FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Rossi')")
        Dim codice = Sql("SELECT CODBAR FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Bianchi')")
        Dim c = Forms.Completa_Bollettini
        ' The completion form opens on the previous year.
        Assert.Equal(anno, CInt(c.NumericUpDown13.Value))
        ' Button33 starts the completion: Bianchi's zero-amount D.U. slip is remade and Neri's
        ' missing one is made, which gives the 2.
        Premi(c.Button33)
        Assert.Contains(Messaggi, Function(m) m.Contains("2 bollettini generati."))
        ' Bianchi's slip is made again with its amount, keeping its code and its payment.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Bianchi')"))
        ' The remade slip keeps Bianchi's barcode, payment date and mode, and takes the new amount
        ' 80 → OTTANTA/00.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Bollettini WHERE CODBAR='" & codice & "' AND Importo=80 AND CifraLettere='OTTANTA/00' AND Pagato='SI' AND ModPag='Assegni' AND DataPag LIKE '" & anno & "-03-10%' AND Anno=" & anno))
        Assert.EndsWith("D.U. " & anno, CStr(Sql("SELECT Contenuto FROM Bollettini WHERE CODBAR='" & codice & "'")))
        ' Neri gets his first slip, Rossi's keeps as it was.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Neri') AND Importo=95 AND Pagato='NO' AND CODBAR<>'" & codice & "' AND length(CODBAR)=13"))
        Assert.Equal("Neri Luca", Sql("SELECT Eseguito FROM ClienteBollettini WHERE idbollettino=(SELECT ID FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Neri'))"))
        Dim neri = Sql("SELECT ID FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Neri')")
        ' Neri's new slip copies the payee's name and account number, the IBAN and the payment
        ' reason QUOTA from Dati Bollettini.
        Assert.Equal("Coop Agricola|12345678", Sql("SELECT Intestato || '|' || CC FROM IntestazioneBollettini WHERE IDBollettino=" & neri))
        Assert.Equal("IT60X0542811101000000123456", Sql("SELECT IBAN FROM Bollettini WHERE ID=" & neri))
        Assert.StartsWith("QUOTA ", CStr(Sql("SELECT Contenuto FROM Bollettini WHERE ID=" & neri)))
        ' Rossi's slip keeps its ID, so slips with an amount are not remade.
        Assert.Equal(rossi, Sql("SELECT ID FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Rossi')"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM ServiziCliente WHERE IDBollettino=0"))
        Assert.Equal("Free", Sql("SELECT Stato1 FROM TORVALIOPermessi WHERE Descrizione='GeneraBollettini'"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    <Fact>
    Public Sub CompletaBollettiniSiFermaSulBollettinoGiaSpedito()
        SituazioneDaCompletare()
        ' Bianchi's zero-amount slip is marked sent, so remaking it would need a deletion that is
        ' refused.
        Sql("UPDATE Bollettini SET Spedito='SI' WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Bianchi')")
        Premi(Forms.Completa_Bollettini.Button33)
        Assert.Contains(Messaggi, Function(m) m.Contains("Impossibile eliminare il bollettino perchè è già stato spedito!"))
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("bollettini generati."))
        ' The completion stops at that slip: Neri gets no slip, and Bianchi's amount stays 0.
        Assert.Equal(2L, Sql("SELECT count(*) FROM Bollettini"))
        Assert.Equal(0.0, Sql("SELECT Importo FROM Bollettini WHERE IDCliente=(SELECT ID FROM Anagrafica WHERE Cognome='Bianchi')"))
    End Sub

End Class
