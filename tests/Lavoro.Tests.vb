' Lavoro: the day's work sheet (Gestione › Attività: opening float, waiting list, work in progress,
' checkout, closing) and the archive of the saved days (Archivio Situazioni / Situazioni Vendite).
Public Class LavoroTests
    Implements IDisposable

    ' The answering timer stops with each test, so that it answers no other class's input boxes.
    Public Sub Dispose() Implements IDisposable.Dispose
        If Risponditore IsNot Nothing Then Risponditore.Stop()
    End Sub

    ' The opening float asked by InputBox is answered with Fondo; InputBoxChiesti counts the asks.
    Private Shared WithEvents Risponditore As Timer
    Private Shared Fondo As String
    Private Shared InputBoxChiesti As Integer

    ''' <summary>
    ''' Runs on the UI thread every 30 ms while an input box blocks the test. A modal form whose
    ''' type is exactly Form, not a class derived from it, is taken for the input box. Each of its
    ''' text boxes gets Fondo, the ask is counted, and the box closes with OK.
    ''' </summary>
    Private Shared Sub Risponditore_Tick(sender As Object, e As EventArgs) Handles Risponditore.Tick
        ' The open forms are copied into a list first, because closing a form through its
        ' DialogResult can change Application.OpenForms while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.GetType() Is GetType(Form) Then
                For Each c As Control In f.Controls
                    If TypeOf c Is TextBox Then c.Text = Fondo
                Next
                InputBoxChiesti += 1
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every work-sheet test starts here, so the float answered is 100 unless the test changes
    ''' Fondo before ApriScheda, and the count of asks starts at zero.
    ''' </summary>
    Private Sub Inizia()
        Avvia()
        Fondo = "100"
        InputBoxChiesti = 0
    End Sub

    ' Gestione › Attività as its (hidden) menu item opens it.
    Private Function ApriScheda() As SchedaLavoro
        ' The timer is created once and shared across the class. It must be running before the
        ' menu click, because when the float is asked the click does not return until the input
        ' box closes, and only the Tick can close it.
        If Risponditore Is Nothing Then Risponditore = New Timer() With {.Interval = 30}
        Risponditore.Start()
        Chiama(Forms.Principale, "SchedaAttivitàToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        ' A few passes of the message loop let whatever the click queued run before the form is
        ' read back.
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
        Return Forms.SchedaLavoro
    End Function

    Private Function Cliente(ByVal cognome As String, ByVal nome As String) As Integer
        ' The fixed registration date is what the sheet later shows as 15/1/2020.
        Sql("INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,Data) VALUES ('','" & cognome & "','" & nome & "','2020-01-15 00:00:00')")
        ' The new customer's ID is read back as the highest ID in the table.
        Return CInt(Sql("SELECT max(ID) FROM Anagrafica"))
    End Function

    ' A service at 20, a product at 10 with the given stock (its code is not its place in the list),
    ' an operator.
    Private Sub Listino(Optional ByVal pezzi As Integer = 3)
        Sql("INSERT INTO Servizi (Codice,Descrizione,Prezzo) VALUES ('TAG','Taglio',20)")
        Sql("INSERT INTO Merce (CODBAR,CODINT,Campo1,FornitoreID) VALUES ('8000','B1','Balsamo',0)")
        Sql("INSERT INTO Merce (CODBAR,CODINT,Campo1,FornitoreID) VALUES ('8001','S1','Shampoo',0)")
        ' max(ID) is Shampoo, inserted after Balsamo, so the stock row points at the second
        ' product and not the first.
        Dim merce As Long = CLng(Sql("SELECT max(ID) FROM Merce"))
        ' This is Shampoo's stock row. CampoA1 and CampoA2 repeat its codes, CampoA3 holds its
        ' name, CampoA4 the warehouse '1', CampoN1 the pieces on hand and CampoV2 the sale price
        ' 10.
        Sql("INSERT INTO Table20 (CODICE,CampoA1,CampoA2,CampoA3,CampoA4,CampoN1,CampoN2,CampoV1,CampoV2) VALUES ('" & merce & "','8001','S1','Shampoo','1'," & pezzi & ",1,4,10)")
        Sql("INSERT INTO Dipendenti (Cognome,Nome) VALUES ('Bianchi','Anna')")
    End Sub

    Private Sub Clicca(ByVal griglia As DataGridView, ByVal testo As String, ByVal form As Object, ByVal gestore As String)
        ' Rows are matched on column 1 by exact text, the customer's name as the grid shows it.
        For i As Integer = 0 To griglia.RowCount - 1
            If CStr(griglia(1, i).Value) = testo Then
                ' The cell is made current before the handler runs, as a real click would leave
                ' it. The handler then gets column 1 and that row in its event arguments. An empty
                ' handler name only selects the row.
                griglia.CurrentCell = griglia(1, i)
                If gestore <> "" Then Chiama(form, gestore, griglia, New DataGridViewCellEventArgs(1, i))
                Return
            End If
        Next
        ' If no row has that text, the test fails at once instead of acting on whichever row was
        ' current.
        Throw New ArgumentException(testo)
    End Sub

    Private Sub MettiInAttesa(ByVal s As SchedaLavoro, ByVal cognome As String, ByVal nome As String)
        ' Button8 looks up the surname typed in TextBox14. The found customer is picked in
        ' DataGridView2, and Button1 adds them to the waiting list in DataGridView3.
        s.TextBox14.Text = cognome
        Premi(s.Button8)
        Clicca(s.DataGridView2, cognome & " " & nome, s, "DataGridView2_CellClick")
        Premi(s.Button1)
    End Sub

    ''' <summary>
    ''' Picks a waiting customer, then the service, the product and the only operator. Button2 moves
    ''' the customer to work in progress. "Nessuno" as service or product means none.
    ''' </summary>
    Private Sub InLavorazione(ByVal s As SchedaLavoro, ByVal cliente As String, ByVal servizio As String, ByVal prodotto As String)
        Clicca(s.DataGridView3, cliente, s, "DataGridView3_CellClick")
        s.ComboBox1.SelectedItem = servizio
        s.ComboBox2.SelectedItem = prodotto
        s.ComboBox3.SelectedItem = "Bianchi Anna"
        Premi(s.Button2)
    End Sub

    Private Sub Servi(ByVal s As SchedaLavoro, ByVal cliente As String)
        ' The customer is only selected in DataGridView4, with no handler called; Button6 then
        ' takes the selected row to checkout.
        Clicca(s.DataGridView4, cliente, s, "")
        Premi(s.Button6)
    End Sub

    <Fact>
    Public Sub DayOpensWithItsCashFloatAndIsResumed()
        Inizia()
        Cliente("Rossi", "Mario")
        ' The answer uses a decimal comma, as the sheet reads amounts.
        Fondo = "150,50"
        Dim s As SchedaLavoro = ApriScheda()
        Assert.Equal(1, InputBoxChiesti)
        ' On the first opening the float shows as the parsed number, so 150,50 reads 150,5. The
        ' logged text uses the same form.
        Assert.Equal("150,5", s.TextBox17.Text)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='Inserito primo fondo cassa di €150,5'"))
        MettiInAttesa(s, "Rossi", "Mario")
        Premi(s.Button9)
        ' Button9 closes the day. Its SchedeLavoro row is found by a Data key written
        ' month/day/year without leading zeros.
        Assert.Equal(150.5, Sql("SELECT FondoCassa FROM SchedeLavoro WHERE Data='" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "'"))
        s = ApriScheda()
        ' There is still only one ask, because reopening the same day finds the saved sheet. The
        ' float now shows with two decimals, and the waiting customer is back in DataGridView3.
        Assert.Equal(1, InputBoxChiesti)
        Assert.Equal("150,50", s.TextBox17.Text)
        Assert.Equal("Rossi Mario", s.DataGridView3(1, 0).Value)
    End Sub

    <Fact>
    Public Sub QueuedCustomerIsPutToWorkAndTheProductUnloaded()
        Inizia()
        Dim id As Integer = Cliente("Rossi", "Mario")
        Listino()
        Dim s As SchedaLavoro = ApriScheda()
        MettiInAttesa(s, "Rossi", "Mario")
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo='Messo in attesa il cliente Rossi Mario'"))
        ' The product the customer bought most (Balsamo) has since been deleted.
        Sql("INSERT INTO StatisticheClienti (IDCliente,IDServizio,IDProdotto,IDOperatore,QTA) SELECT '" & id & "','',ID,'',2 FROM Merce WHERE Campo1='Balsamo'")
        ' The statistics row keeps the deleted ID, so the customer's most bought product can only
        ' be shown as removed.
        Sql("DELETE FROM Merce WHERE Campo1='Balsamo'")
        Clicca(s.DataGridView3, "Rossi Mario", s, "DataGridView3_CellClick")
        ' Picking the waiting customer fills the history boxes: a first visit, the registration
        ' date, the removed product, no operator yet and nothing unpaid.
        Assert.Equal("Prima Volta", s.TextBox3.Text)
        Assert.Equal({"15/1/2020", "Prodotto rimosso.", "Nessuno", "Nessun Insoluto"}, {s.TextBox2.Text, s.TextBox5.Text, s.TextBox6.Text, s.TextBox7.Text})
        s.ComboBox1.SelectedItem = "Taglio"
        s.ComboBox2.SelectedItem = "Shampoo"
        ' Choosing Shampoo shows its stock, the 3 pieces Listino stored.
        Assert.Equal("3", s.TextBox13.Text)
        ' The stock is changed outside the form. Ticking CheckBox2 reloads it and keeps the chosen
        ' product, so 4 is shown.
        Sql("UPDATE Table20 SET CampoN1=4")
        s.CheckBox2.Checked = True
        Assert.Equal({"Shampoo", "4"}, {s.ComboBox2.Text, s.TextBox13.Text})
        ' The stock is put back to 3 before the customer goes to work, so the unload starts from
        ' 3.
        Sql("UPDATE Table20 SET CampoN1=3")
        s.CheckBox2.Checked = False
        s.ComboBox3.SelectedItem = "Bianchi Anna"
        ' Putting the customer to work unloads one piece at once. The stock goes from 3 to 2, both
        ' in TextBox13 and in Table20, and one SCARICO movement of 1 is recorded.
        Premi(s.Button2)
        Assert.Equal(0, s.DataGridView3.RowCount)
        ' The work row holds the customer ID in column 0, and the name, service, product and
        ' operator in columns 1, 3, 5 and 7.
        Assert.Equal({CObj(id), "Rossi Mario", "Taglio", "Shampoo", "Bianchi Anna"}, {s.DataGridView1(0, 0).Value, s.DataGridView1(1, 0).Value, s.DataGridView1(3, 0).Value, s.DataGridView1(5, 0).Value, s.DataGridView1(7, 0).Value})
        Assert.Equal("Rossi Mario", s.DataGridView4(1, 0).Value)
        Assert.Equal("2", s.TextBox13.Text)
        Assert.Equal(2L, Sql("SELECT CampoN1 FROM Table20"))
        Assert.Equal(1.0, Sql("SELECT Quantita FROM Movimenti WHERE Tipologia='SCARICO'"))
    End Sub

    <Fact>
    Public Sub ServedCustomerIsCheckedOut()
        Inizia()
        Dim id As Integer = Cliente("Rossi", "Mario")
        Listino()
        ' The customer already owns a fidelity card, so no card is offered at checkout.
        Sql("INSERT INTO TessereFidelity (Codice,IDCliente) VALUES ('1100000000006','" & id & "')")
        Dim s As SchedaLavoro = ApriScheda()
        MettiInAttesa(s, "Rossi", "Mario")
        InLavorazione(s, "Rossi Mario", "Taglio", "Shampoo")
        Servi(s, "Rossi Mario")
        Assert.Equal("Rossi Mario", s.TextBox9.Text)
        Assert.Equal("Taglio", s.DataGridView5(2, 0).Value)
        Assert.Equal("Shampoo", s.DataGridView6(2, 0).Value)
        ' NumericUpDown1 is the discount in percent. Taglio 20 plus Shampoo 10 make 30, and 10%
        ' off gives 27,00.
        s.NumericUpDown1.Value = 10
        Assert.Equal("27,00", s.TextBox10.Text)
        ' Paying 30,00 against 27,00 leaves 3,00 of change in TextBox16.
        s.TextBox15.Text = "30,00"
        Assert.Equal("3,00", s.TextBox16.Text)
        ' Saving records a cash payment of 27 with nothing unpaid and adds 27 to the day's
        ' takings. It stores one statistics row for the service, with its 10% discount, and one
        ' for the product, then clears the checkout.
        Premi(s.Button4)
        Assert.Contains(Messaggi, Function(m) m.Contains("Dati salvati."))
        Assert.Equal(27.0, Sql("SELECT Pagato FROM Servito WHERE IDCliente='" & id & "' AND Insoluto=0 AND ModPagamento='Contanti'"))
        Assert.Equal(27.0, Sql("SELECT Incasso FROM SchedeLavoro WHERE Contanti=27"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM StatisticheClienti WHERE IDCliente='" & id & "' AND IDServizio<>'' AND IDOperatore<>'' AND SCONTO=10"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM StatisticheClienti WHERE IDCliente='" & id & "' AND IDProdotto<>''"))
        ' The card's two point columns add up to 30 after this sale.
        Assert.Equal(30L, Sql("SELECT PuntiA3+PuntiA6 FROM TessereFidelity"))
        Assert.Equal({"", "27,00", "0"}, {s.TextBox9.Text, s.TextBox18.Text, CStr(s.DataGridView1.RowCount)})
        Assert.False(s.Button4.Enabled)
    End Sub

    <Fact>
    Public Sub ClosingTheDayKeepsWorkInProgressAndSummary()
        Inizia()
        Cliente("Rossi", "Mario")
        Cliente("Verdi", "Luca")
        Listino()
        Dim s As SchedaLavoro = ApriScheda()
        MettiInAttesa(s, "Rossi", "Mario")
        MettiInAttesa(s, "Verdi", "Luca")
        InLavorazione(s, "Rossi Mario", "Taglio", "Nessuno")
        InLavorazione(s, "Verdi Luca", "Taglio", "Shampoo")
        Servi(s, "Rossi Mario")
        ' The day is closed with one customer still at work and one at checkout. Both are kept in
        ' ContenutoLavoroLavorazione, and the checkout's service is kept in
        ' ContenutoLavoroResocontoServizi.
        Premi(s.Button9)
        Assert.Equal(2L, Sql("SELECT count(*) FROM ContenutoLavoroLavorazione"))
        Assert.Equal(20.0, Sql("SELECT Prezzo FROM ContenutoLavoroResocontoServizi"))
        s = ApriScheda()
        ' Reopening asks for no new float. It restores both customers to the work list and puts
        ' the first back at checkout with its 20,00 total.
        Assert.Equal(1, InputBoxChiesti)
        Assert.Equal({"Rossi Mario", "Verdi Luca"}, {s.DataGridView4(1, 0).Value, s.DataGridView4(1, 1).Value})
        Assert.Equal("Shampoo", s.DataGridView1(5, 1).Value)
        Assert.Equal("Rossi Mario", s.TextBox9.Text)
        Assert.Equal("Taglio", s.DataGridView5(2, 0).Value)
        Assert.Equal("20,00", s.TextBox10.Text)
    End Sub

    ' A whole day with two customers, one paying cash and one by card with IVA, then Prodotti/Servizi ›
    ' Situazioni Vendite and Gestione › Archivio Situazioni show it.
    <Fact>
    Public Sub DayWithTwoCustomersIsFoundInTheArchive()
        Inizia()
        Cliente("Rossi", "Mario")
        Cliente("Verdi", "Luca")
        Listino()
        Dim s As SchedaLavoro = ApriScheda()
        MettiInAttesa(s, "Rossi", "Mario")
        MettiInAttesa(s, "Verdi", "Luca")
        InLavorazione(s, "Rossi Mario", "Taglio", "Nessuno")
        InLavorazione(s, "Verdi Luca", "Nessuno", "Shampoo")
        Servi(s, "Verdi Luca")
        ' Index 3 of ComboBox4 adds IVA to Shampoo's 10, so the amount due for the card payment
        ' becomes 12,10.
        s.ComboBox4.SelectedIndex = 3
        s.ComboBox5.SelectedItem = "Carta"
        Assert.Equal("12,10", s.TextBox15.Text)
        Premi(s.Button4)
        Servi(s, "Rossi Mario")
        ' The second customer pays Taglio's 20,00 in cash.
        s.TextBox15.Text = "20,00"
        Premi(s.Button4)
        ' The day's totals: 32,10 in all, 20,00 in cash and 12,10 by card.
        Assert.Equal({"32,10", "20,00", "12,10"}, {s.TextBox18.Text, s.TextBox19.Text, s.TextBox20.Text})
        Premi(s.Button9)
        ' With nobody left at work, closing stores no work in progress.
        Assert.Equal(0L, Sql("SELECT count(*) FROM ContenutoLavoroLavorazione"))
        Forms.Principale.ToolStripMenuItem23.PerformClick()
        Application.DoEvents()
        ' The archive shows one saved day: its date, the 100,00 float and the three totals. The
        ' second grid lists each payment with its mode, and the third grid each service or product
        ' with its operator.
        Dim a As ArchivioSituazioni = Forms.ArchivioSituazioni
        Assert.Equal(1, a.DataGridView1.RowCount)
        Assert.Equal({Date.Today.ToString("d/M/yyyy"), "100,00", "32,10", "20,00", "12,10"}, {a.DataGridView1(1, 0).Value, a.DataGridView1(2, 0).Value, a.DataGridView1(3, 0).Value, a.DataGridView1(4, 0).Value, a.DataGridView1(5, 0).Value})
        Assert.Equal({"Verdi Luca", "12,10", "Carta"}, {a.DataGridView2(0, 0).Value, a.DataGridView2(1, 0).Value, a.DataGridView2(3, 0).Value})
        Assert.Equal({"Rossi Mario", "20,00", "Contanti"}, {a.DataGridView2(0, 1).Value, a.DataGridView2(1, 1).Value, a.DataGridView2(3, 1).Value})
        Assert.Equal({"Verdi Luca", "Shampoo", "Bianchi Anna"}, {a.DataGridView3(0, 0).Value, a.DataGridView3(2, 0).Value, a.DataGridView3(3, 0).Value})
        Assert.Equal({"Rossi Mario", "Taglio"}, {a.DataGridView3(0, 1).Value, a.DataGridView3(1, 1).Value})
        ' A date with nothing saved shows the message instead of rows.
        a.DateTimePicker1.Value = Date.Today.AddDays(-1)
        Assert.Equal("Nessuna situazione salvata per questa data.", a.Label3.Text)
        a.Close()
        ' Opening the archive again from its menu item finds today's saved day again.
        Chiama(Forms.Principale, "ArchivioSituazioniToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Assert.Equal(1, Forms.ArchivioSituazioni.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub ReceiptOfTheServedCustomerIsPrintedTwice()
        Inizia()
        Cliente("Rossi", "Mario")
        Listino()
        Dim s As SchedaLavoro = ApriScheda()
        MettiInAttesa(s, "Rossi", "Mario")
        InLavorazione(s, "Rossi Mario", "Taglio", "Shampoo")
        Servi(s, "Rossi Mario")
        Dim pagine As Integer = 0
        ' Each printed page raises PrintPage, so counting the calls counts the copies. The handler
        ' is removed afterwards so that later prints are not counted.
        Dim conta As Drawing.Printing.PrintPageEventHandler = Sub(o, e) pagine += 1
        AddHandler s.PrintDocument1.PrintPage, conta
        ConSi(Sub() Premi(s.Button7), "Si desidera stampare")
        RemoveHandler s.PrintDocument1.PrintPage, conta
        Assert.Contains(Messaggi, Function(m) m.Contains("Si desidera stampare 2 copie"))
        Assert.Equal(2, pagine)
    End Sub

    ' The opening float must be a number, a customer must be chosen, a sold-out product is refused
    ' and one customer at a time goes to the summary.
    <Fact>
    Public Sub WorkSheetRefusesWhatItCannotDo()
        Inizia()
        Cliente("Rossi", "Mario")
        Cliente("Verdi", "Luca")
        ' Only one piece of Shampoo is in stock.
        Listino(1)
        Fondo = "cento"
        Dim s As SchedaLavoro = ApriScheda()
        Assert.Contains(Messaggi, Function(m) m.Contains("Valore NON corretto."))
        ' A float that is not a number is refused with a message, and the sheet starts from 0.
        Assert.Equal("0", s.TextBox17.Text)
        ' Pressing Button1 with no customer picked adds nobody to the waiting list.
        Premi(s.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Selezionare un cliente."))
        Assert.Equal(0, s.DataGridView3.RowCount)
        MettiInAttesa(s, "Rossi", "Mario")
        MettiInAttesa(s, "Verdi", "Luca")
        InLavorazione(s, "Rossi Mario", "Taglio", "Shampoo")
        ' The first customer takes the only piece, so the stock shown falls to 0 and the sold-out
        ' warning appears.
        Assert.Equal("0", s.TextBox13.Text)
        Assert.Contains(Messaggi, Function(m) m.Contains("Prodotto esaurito!"))
        Messaggi.Clear()
        ' The second customer asks for the sold-out Shampoo and is refused. Only one row stays at
        ' work, and the stock stays at 0, not negative.
        InLavorazione(s, "Verdi Luca", "Nessuno", "Shampoo")
        Assert.Contains(Messaggi, Function(m) m.Contains("Prodotto esaurito!"))
        Assert.Equal(1, s.DataGridView1.RowCount)
        Assert.Equal(0L, Sql("SELECT CampoN1 FROM Table20"))
        ' The same customer can still go to work with a service and no product.
        InLavorazione(s, "Verdi Luca", "Taglio", "Nessuno")
        Servi(s, "Rossi Mario")
        ' Only one customer at a time goes to checkout. The second is refused until the first is
        ' saved, and the first stays there.
        Servi(s, "Verdi Luca")
        Assert.Contains(Messaggi, Function(m) m.Contains("Salvare prima il cliente servito."))
        Assert.Equal("Rossi Mario", s.TextBox9.Text)
    End Sub

    ' What is not paid stays as unpaid (Insoluto) and shows at the next visit; a customer with no
    ' card is offered one, which takes the points.
    <Fact>
    Public Sub UnpaidRemainderAndNewFidelityCardAtCheckout()
        Inizia()
        Dim id As Integer = Cliente("Rossi", "Mario")
        Listino()
        Dim s As SchedaLavoro = ApriScheda()
        MettiInAttesa(s, "Rossi", "Mario")
        InLavorazione(s, "Rossi Mario", "Taglio", "Nessuno")
        Servi(s, "Rossi Mario")
        ' Text that is not an amount is refused when the box is left, and the box is reset to
        ' 0,00.
        s.TextBox15.Text = "1,2,3"
        ' Leave is raised by hand, because setting Text does not move the focus.
        Chiama(s, "TextBox15_Leave", s.TextBox15, EventArgs.Empty)
        Assert.Contains(Messaggi, Function(m) m.Contains("Cifra NON corretta"))
        Assert.Equal("0,00", s.TextBox15.Text)
        s.TextBox15.Text = "15,00"
        ' Paying 15,00 of 20,00 leaves 5 owed, so the sale is stored with Insoluto -5. The card
        ' offered is accepted and gets 20 points.
        ConSi(Sub() Premi(s.Button4), "Assegnare una tessera", "Si desidera stampare")
        Assert.Contains(Messaggi, Function(m) m.Contains("non ha una Fidelity Card"))
        Assert.Equal(20L, Sql("SELECT PuntiA6 FROM TessereFidelity WHERE IDCliente='" & id & "'"))
        Assert.Equal(-5.0, Sql("SELECT Insoluto FROM Servito WHERE IDCliente='" & id & "' AND Pagato=15"))
        MettiInAttesa(s, "Rossi", "Mario")
        Clicca(s.DataGridView3, "Rossi Mario", s, "DataGridView3_CellClick")
        ' On the next visit the debt shows as € -5,00, and the last service and operator each show
        ' a count of one.
        Assert.Equal("€ -5,00", s.TextBox7.Text)
        Assert.Equal("Taglio N°1", s.TextBox4.Text)
        Assert.Equal("Bianchi Anna N°1", s.TextBox6.Text)
    End Sub

End Class
