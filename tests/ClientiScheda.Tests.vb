' The customer card (Scheda Cliente), opened from the registry, and the forms it opens.
Public Class ClientiSchedaTests
    Inherits ClientiBase

    ''' <summary>
    ''' Id of the customer the current test works on. ApriScheda sets it, or the test sets it from
    ''' Inserisci before calling RiapriScheda. The SQL checks below build their WHERE clauses from
    ''' it.
    ''' </summary>
    Private IDCliente As Long
    ''' <summary>
    ''' Captured once when the test instance is built, so every date, year filter and LIKE pattern
    ''' in a test agrees with this year even if the test runs across midnight. xUnit builds a fresh
    ''' instance for each test.
    ''' </summary>
    Private Anno As Integer = Date.Today.Year

    ' Starts the program, adds Mario Rossi and opens his card from the registry's Scheda button.
    Private Function ApriScheda() As SchedaCliente
        Inizia()
        ' The fiscal code and phone number given here are what the first test later expects in
        ' TextBox39 and in the Tel2 column.
        IDCliente = Inserisci("Rossi", "Mario", "RSSMRA80C25H501X", "061234")
        ' Starts from the registry rather than creating the card directly, so the card is loaded
        ' the way the program loads it from a selected row.
        Return RiapriScheda()
    End Function

    Private Function RiapriScheda() As SchedaCliente
        ' Goes through the registry each time, which is also how the close test gets a fresh card
        ' after the previous one was closed.
        Dim registro = ApriRegistro()
        ' Searches by surname using the search mode chosen by RadioButton2. All tests use a single
        ' Rossi, so the result list has exactly one row.
        Cerca(registro, registro.RadioButton2, "Rossi")
        Seleziona(registro, 0)
        ' Button5 of the registry opens the card for the selected row. The card is then read from
        ' the Forms default instance.
        Premi(registro.Button5)
        Return Forms.SchedaCliente
    End Function

    Private Sub CliccaRiga(ByVal scheda As SchedaCliente, ByVal griglia As DataGridView, ByVal riga As Integer)
        ' Sets CurrentCell to the same row before raising the event, so the grid's current row
        ' agrees with the event arguments, as it would after a real click.
        griglia.CurrentCell = griglia.Item(1, riga)
        ' The handler is found by name as "<grid name>_CellClick". A grid whose click handler
        ' follows another name cannot be used with this helper.
        Chiama(scheda, griglia.Name & "_CellClick", griglia, New DataGridViewCellEventArgs(1, riga))
    End Sub

    Private Function Ultimo() As String
        ' Returns the newest recorded message. It needs at least one entry in Messaggi, since an
        ' empty list would make the index -1.
        Return Messaggi(Messaggi.Count - 1)
    End Function

    <Fact>
    Public Sub CardShowsTheCustomerAndSavesItsEdits()
        Dim scheda = ApriScheda()
        Assert.False(Forms.AnagraficaClienti.Visible)
        ' The id is shown as text, so the Long is converted with CStr before comparing.
        Assert.Equal(CStr(IDCliente), scheda.TextBox35.Text)
        Assert.Equal("Rossi", scheda.TextBox1.Text)
        Assert.Equal("RSSMRA80C25H501X", scheda.TextBox39.Text)
        scheda.TextBox47.Text = "Olivicoltore"
        scheda.TextBox3.Text = "Lecce"
        scheda.TextBox34.Text = "mario@rossi.it"
        ' CheckBox8 is stored as Mandato='SI'.
        scheda.CheckBox8.Checked = True
        ' Button2 saves the card. The SQL below checks every edited field plus the unchanged
        ' phones: the number passed to Inserisci is stored in Tel2, and Tel1 is empty.
        Premi(scheda.Button2)
        Assert.Contains("I dati del cliente sono stati modificati.", Ultimo())
        Assert.Equal(1L, Sql("SELECT count(*) FROM Anagrafica WHERE ID=" & IDCliente & " AND Tipologia='Olivicoltore' AND DomCitta='Lecce' AND Mail1='mario@rossi.it' AND Mandato='SI' AND Tel1='' AND Tel2='061234'"))
        ' The save also writes an audit line in Operazioni naming the customer as surname then
        ' first name.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Modificati, da scheda, i dati del Cliente: Rossi Mario'"))
    End Sub

    <Fact>
    Public Sub ClosingAChangedCardAsksToSaveAndReopensTheRegistry()
        Dim scheda = ApriScheda()
        scheda.TextBox2.Text = "Marco"
        ' Closing with an unsaved change raises the save question. With no prepared answer it is
        ' accepted, which is why Nome becomes Marco.
        scheda.Close()
        ' Lets queued window messages run, so the close handlers and the registry's reappearance
        ' finish before the asserts.
        Application.DoEvents()
        ' The question is second to last because another message follows it after the save.
        Assert.Contains("Salvare le modifiche prima di uscire?", Messaggi(Messaggi.Count - 2))
        Assert.Equal("Marco", Sql("SELECT Nome FROM Anagrafica WHERE ID=" & IDCliente))
        Assert.True(Forms.AnagraficaClienti.Visible)
        scheda = RiapriScheda()
        ' Queues a No answer for the next dialog whose text contains this phrase, so the change to
        ' Luca is discarded and Nome stays Marco.
        Dialoghi.RisposteNo.Add("Salvare le modifiche")
        scheda.TextBox2.Text = "Luca"
        scheda.Close()
        Application.DoEvents()
        Assert.Equal("Marco", Sql("SELECT Nome FROM Anagrafica WHERE ID=" & IDCliente))
        Dim domande = Messaggi.Where(Function(m) m.Contains("Salvare le modifiche")).Count()
        scheda = RiapriScheda()
        scheda.Close()
        Application.DoEvents()
        Assert.Equal(domande, Messaggi.Where(Function(m) m.Contains("Salvare le modifiche")).Count())
    End Sub

    <Fact>
    Public Sub AppointmentsAreAddedMarkedDoneAndDeleted()
        Dim scheda = ApriScheda()
        ' Button5 starts a new appointment. Saving with Button9 before a time is chosen is refused
        ' with the message checked next.
        Premi(scheda.Button5)
        Premi(scheda.Button9)
        Assert.Contains("Prima di salvare è necessario selezionare un orario.", Ultimo())
        scheda.DateTimePicker5.Value = New Date(Anno, 6, 20)
        ' "10:00" in the combo is stored as the whole number 10 in the Orario column.
        scheda.ComboBox2.SelectedItem = "10:00"
        scheda.TextBox16.Text = "admin"
        scheda.TextBox15.Text = "Visita in azienda"
        scheda.TextBox26.Text = "Portare le mappe"
        Premi(scheda.Button9)
        Assert.Contains("Il Contatto è stato inserito.", Ultimo())
        ' A new appointment is stored with Fatto='N'. Both notes land in Campo2 and Nota1.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Scadenzario WHERE Cliente=" & IDCliente & " AND Campo2='Visita in azienda' AND Orario=10 AND Nota1='Portare le mappe' AND Fatto='N'"))
        Assert.Equal(1, scheda.DataGridView4.RowCount)
        CliccaRiga(scheda, scheda.DataGridView4, 0)
        ' Button6 appears only once an appointment row is clicked.
        Assert.True(scheda.Button6.Visible)
        Premi(scheda.Button6)
        Assert.Contains("La scadenza è stata segnata come fatta.", Ultimo())
        ' No WHERE clause is needed, because Scadenzario holds exactly this one row at this point.
        Assert.Equal("S", Sql("SELECT Fatto FROM Scadenzario"))
        CliccaRiga(scheda, scheda.DataGridView4, 0)
        ' Reclicking the row reloads it, and the done flag now shows as CheckBox1 ticked.
        Assert.True(scheda.CheckBox1.Checked)
        ' Button3 deletes the selected appointment from the table and from DataGridView4.
        Premi(scheda.Button3)
        Assert.Equal(0L, Sql("SELECT count(*) FROM Scadenzario"))
        Assert.Equal(0, scheda.DataGridView4.RowCount)
        ' Duplicating a done appointment with the Fatto box unticked gives an appointment not done.
        Premi(scheda.Button5)
        ' Only the time is set for this second appointment. The test does not depend on the other
        ' fields.
        scheda.ComboBox2.SelectedItem = "11:00"
        Premi(scheda.Button9)
        CliccaRiga(scheda, scheda.DataGridView4, 0)
        Premi(scheda.Button6)
        CliccaRiga(scheda, scheda.DataGridView4, 0)
        ' Unticking Fatto before Button7 makes the copy not done. The original stays 'S', so
        ' exactly one row matches "not done" below.
        scheda.CheckBox1.Checked = False
        Premi(scheda.Button7)
        Assert.Contains("Il contatto è stato duplicato.", Ultimo())
        ' NULL is included in the check because a copied row could leave Fatto empty rather than
        ' 'N'.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Scadenzario WHERE Fatto<>'S' OR Fatto IS NULL"))
    End Sub

    <Fact>
    Public Sub HistoryListsWhatTheCustomerHadInThePeriod()
        Inizia()
        ' No fiscal code or phone is needed here, so the shorter Inserisci form is used.
        IDCliente = Inserisci("Rossi", "Mario")
        Sql("INSERT INTO ServiziOLD (ID, Descrizione, Prezzo) VALUES (1, 'Consulenza', 20)")
        Sql("INSERT INTO Dipendenti (ID, Cognome, Nome) VALUES (1, 'Neri', 'Ugo')")
        ' Service 1 (Consulenza, price 20) is sold in quantity 2 by operator 1, dated today, so it
        ' falls in the card's default history period.
        Sql("INSERT INTO StatisticheClienti (IDCliente, DATA, IDServizio, IDProdotto, IDOperatore, IDPacchetto, QTA, Checkx, IVA, SCONTO) VALUES ('" & IDCliente & "', '" & Date.Today.ToString("yyyy-MM-dd") & " 00:00:00', '1', '', '1', '', 2, 'NO', 0, 0)")
        Dim scheda = RiapriScheda()
        ' Button1s runs the history search. Label7 reports the row count.
        Premi(scheda.Button1s)
        Assert.Equal("Elementi trovati : 1", scheda.Label7.Text)
        Assert.Equal("Consulenza", scheda.DataGridView1.Item(1, 0).Value)
        ' The operator column shows Cognome then Nome of Dipendenti row 1.
        Assert.Equal("Neri Ugo", scheda.DataGridView1.Item(3, 0).Value)
        ' The amount column is quantity times price: 2 × 20 = 40. It is compared as Double.
        Assert.Equal(40.0, CDbl(scheda.DataGridView1.Item(5, 0).Value))
        ' A package row whose service was deleted from ServiziOLD is still listed, as removed.
        Sql("INSERT INTO Pacchetti (ID, Descrizione, Modo, Prezzo, Sconto) VALUES (1, 'Pacchetto', 'SCONTO', 0, 10)")
        ' Service id 9 does not exist in ServiziOLD, but the row belongs to package 1. It must
        ' still appear, with "Servizio rimosso" in the description column.
        Sql("INSERT INTO StatisticheClienti (IDCliente, DATA, IDServizio, IDProdotto, IDOperatore, IDPacchetto, QTA, Checkx, IVA, SCONTO) VALUES ('" & IDCliente & "', '" & Date.Today.ToString("yyyy-MM-dd") & " 00:00:00', '9', '', '1', '1', 1, 'NO', 0, 0)")
        Premi(scheda.Button1s)
        Assert.Equal("Elementi trovati : 2", scheda.Label7.Text)
        Assert.Contains("Servizio rimosso", scheda.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
    End Sub

    <Fact>
    Public Sub PaymentsSituationIsTotalledByMethodAndARowCanBeCorrected()
        Inizia()
        IDCliente = Inserisci("Rossi", "Mario")
        ' Dates are stored as "yyyy-MM-dd 00:00:00" text, matching the format the SQL LIKE checks
        ' elsewhere expect.
        Dim oggi = Date.Today.ToString("yyyy-MM-dd") & " 00:00:00"
        ' Concime: due 50, paid 30 in Contanti. Sementi on the next line: due 20, paid 20 by
        ' Carta.
        Sql("INSERT INTO StatCli (IDCliente, NomeMerce, DATA, Ora, Qta, CH, ModPagamento, QtaTOT, ImportoPagato, PrezzoDovuto) VALUES (" & IDCliente & ", 'Concime', '" & oggi & "', '10:00', 2, 'S', 'Contanti', 2, 30, 50)")
        Sql("INSERT INTO StatCli (IDCliente, NomeMerce, DATA, Ora, Qta, CH, ModPagamento, QtaTOT, ImportoPagato, PrezzoDovuto) VALUES (" & IDCliente & ", 'Sementi', '" & oggi & "', '11:00', 1, 'S', 'Carta', 1, 20, 20)")
        Dim scheda = RiapriScheda()
        ' Button13 loads the payment rows and the totals.
        Premi(scheda.Button13)
        Assert.Equal(2, scheda.DataGridView3.RowCount)
        ' Totals by method: Contanti 30 in TextBox13, Carta 20 in TextBox7.
        Assert.Equal("30", scheda.TextBox13.Text)
        Assert.Equal("20", scheda.TextBox7.Text)
        ' Total paid 30 + 20 = 50. Total due 50 + 20 = 70. TextBox27 is paid minus due: 50 − 70 =
        ' −20.
        Assert.Equal("50", scheda.TextBox17.Text)
        Assert.Equal("70", scheda.TextBox22.Text)
        Assert.Equal("-20", scheda.TextBox27.Text)
        scheda.DataGridView3.CurrentCell = scheda.DataGridView3.Item(1, 0)
        ' The row is chosen through CurrentCell. The mouse arguments only need a left click, and
        ' their coordinates are not used by the test.
        Chiama(scheda, "DataGridView3_MouseClick", scheda.DataGridView3, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.True(scheda.Button14.Enabled)
        ' TextBox31 holds the paid amount for the selected row. Raising Concime from 30 to 50
        ' makes total paid 70 and the difference 70 − 70 = 0.
        scheda.TextBox31.Text = "50"
        Premi(scheda.Button14)
        Assert.Equal(50.0, Sql("SELECT ImportoPagato FROM StatCli WHERE NomeMerce='Concime'"))
        ' After the correction TextBox33 is emptied.
        Assert.Equal("", scheda.TextBox33.Text)
        Assert.Equal("0", scheda.TextBox27.Text)
        ' Raising the quantity of a later row offers to unload that row's product.
        scheda.DataGridView3.CurrentCell = scheda.DataGridView3.Item(1, 1)
        Chiama(scheda, "DataGridView3_MouseClick", scheda.DataGridView3, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        ' TextBox29 is the quantity. Sementi goes from 1 to 3, so the question offers to unload
        ' the difference, 3 − 1 = 2.
        scheda.TextBox29.Text = "3"
        Premi(scheda.Button14)
        Assert.StartsWith("Scaricare ora la Q.tà 2 del prodotto Sementi?", Ultimo())
    End Sub

    <Fact>
    Public Sub SubscriptionsAreAssignedRenewedAndCancelled()
        Inizia()
        IDCliente = Inserisci("Rossi", "Mario")
        ' A DURATA package of 12 with service 1 five times, sold as ABBONAMENTO at 100. All unused
        ' service and product slots are given empty ids and zero counts.
        Sql("INSERT INTO Pacchetti (Codice, Descrizione, Tipo, Durata, IDServizio1, NumeroS1, IDServizio2, NumeroS2, IDServizio3, NumeroS3, IDServizio4, NumeroS4, IDServizio5, NumeroS5, IDProdotto1, NumeroP1, IDProdotto2, NumeroP2, IDProdotto3, NumeroP3, IDProdotto4, NumeroP4, IDProdotto5, NumeroP5, Modo, Prezzo, Sconto) VALUES ('P1', 'Pacchetto Base', 'DURATA', 12, '1', 5, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, 'ABBONAMENTO', 100, 0)")
        Dim scheda = RiapriScheda()
        ' The action comes from ComboBox1 and Button4 runs it. CANCELLA with no row clicked is
        ' refused.
        scheda.ComboBox1.SelectedItem = "CANCELLA"
        Premi(scheda.Button4)
        Assert.Contains("Nessun elemento selezionato", Ultimo())
        scheda.ComboBox1.SelectedItem = "ASSEGNA"
        Premi(scheda.Button4)
        Assert.Contains("Assegnazione avvenuta.", Ultimo())
        Assert.Equal(1L, Sql("SELECT count(*) FROM Abbonamenti WHERE IDCliente='" & IDCliente & "' AND Prezzo=100"))
        ' Assigning creates one Abbonamenti row priced 100 and one ABBControlS row with QTA 5,
        ' taken from NumeroS1.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ABBControlS WHERE IDCliente=" & IDCliente & " AND QTA=5"))
        Assert.Equal(1, scheda.DataGridView2.RowCount)
        Assert.Equal("Pacchetto Base", scheda.DataGridView2.Item(2, 0).Value)
        ' Marks 7 uses against a quantity of 5, so the renewal below has a carry-over to apply.
        Sql("UPDATE ABBControlS SET Usato=7")
        CliccaRiga(scheda, scheda.DataGridView2, 0)
        scheda.ComboBox1.SelectedItem = "RINNOVA"
        ' The renewal starts from DateTimePicker6, not from today.
        scheda.DateTimePicker6.Value = New Date(Anno + 1, 1, 10)
        Premi(scheda.Button4)
        Assert.Contains("Rinnovo avvenuto.", Ultimo())
        ' After renewal Usato is 7 − 5 = 2, the uses beyond the old quantity.
        Assert.Equal(2.0, Sql("SELECT Usato FROM ABBControlS"))
        ' The new period runs from January 10 of next year to January 10 of the year after, the 12
        ' of Durata. The subscription's DataInserimento moves to the renewal date too.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ABBControlS WHERE Data1 LIKE '" & Anno + 1 & "-01-10%' AND Data2 LIKE '" & Anno + 2 & "-01-10%'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Abbonamenti WHERE DataInserimento LIKE '" & Anno + 1 & "-01-10%'"))
        CliccaRiga(scheda, scheda.DataGridView2, 0)
        scheda.ComboBox1.SelectedItem = "CANCELLA"
        Premi(scheda.Button4)
        Assert.Contains("Cancellazione avvenuta.", Ultimo())
        Assert.Equal(0L, Sql("SELECT count(*) FROM Abbonamenti"))
        ' Cancelling removes both the subscription and its ABBControlS usage rows.
        Assert.Equal(0L, Sql("SELECT count(*) FROM ABBControlS"))
        ' Another customer's use of the same quantity package leaves this one untouched (green).
        Sql("INSERT INTO Pacchetti (ID, Codice, Descrizione, Tipo, Durata, IDServizio1, NumeroS1, IDServizio2, NumeroS2, IDServizio3, NumeroS3, IDServizio4, NumeroS4, IDServizio5, NumeroS5, IDProdotto1, NumeroP1, IDProdotto2, NumeroP2, IDProdotto3, NumeroP3, IDProdotto4, NumeroP4, IDProdotto5, NumeroP5, Modo, Prezzo, Sconto) VALUES (2, 'P2', 'Dieci Ore', 'QUANTITA', 12, '1', 5, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, 'ABBONAMENTO', 100, 0)")
        Dim oggi = Date.Today.ToString("yyyy-MM-dd") & " 00:00:00"
        ' Assigned directly in SQL with no ABBControlS row, so the card must compute its color
        ' from StatisticheClienti alone.
        Sql("INSERT INTO Abbonamenti (IDPacchetto, IDCliente, DataInserimento, Prezzo) VALUES (2, '" & IDCliente & "', '" & oggi & "', 100)")
        ' The usage row belongs to IDCliente + 1, a different customer, and uses all 5 of package
        ' 2. This customer's row must stay green.
        Sql("INSERT INTO StatisticheClienti (IDCliente, DATA, IDServizio, IDProdotto, IDOperatore, IDPacchetto, QTA, Checkx, IVA, SCONTO) VALUES ('" & IDCliente + 1 & "', '" & oggi & "', '1', '', '1', '2', 5, 'NO', 0, 0)")
        scheda.Close()
        ' Reopening reloads DataGridView2, and the color is applied during that load.
        scheda = RiapriScheda()
        Assert.Equal(Drawing.Color.Green, scheda.DataGridView2.Item(2, 0).Style.ForeColor)
    End Sub

    <Fact>
    Public Sub PrivacyConsentIsPrintedAndRecorded()
        Dim scheda = ApriScheda()
        Assert.False(scheda.CheckBox11.Checked)
        ' Button25 prints the consent on one page. It then asks whether consent was given, and the
        ' Yes answer records a Privacy row and ticks CheckBox11.
        Assert.Equal(1, Pagine(scheda.PrintDocument1, Sub() Premi(scheda.Button25)))
        Assert.Contains("Consenso privacy prestato?", Ultimo())
        Assert.Equal(1L, Sql("SELECT count(*) FROM Privacy WHERE Cliente=" & IDCliente))
        Assert.True(scheda.CheckBox11.Checked)
        ' A second press only reports the existing consent. Privacy still holds one row.
        Premi(scheda.Button25)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Cliente ha già avuto il consenso informativo."))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Privacy"))
    End Sub

    <Fact>
    Public Sub ServicesOfTheYearAreAddedRepricedAndRemoved()
        Dim scheda = ApriScheda()
        ' Button16 deletes the selected service and needs a row clicked first.
        Premi(scheda.Button16)
        Assert.Contains("Nessun elemento selezionato", Ultimo())
        scheda.ComboBox5.SelectedItem = "Domanda Unica"
        ' Choosing a service fills its price with a comma decimal. Typed amounts below use the
        ' same "45,00" form.
        Assert.Equal("0,00", scheda.TextBox36.Text)
        scheda.TextBox36.Text = "45,00"
        Premi(scheda.Button15)
        ' The year comes from NumericUpDown1, which starts at this year. "Domanda Unica" is stored
        ' with code D.U. and IDBollettino 0, meaning not yet on a slip.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ServiziCliente WHERE IDCliente=" & IDCliente & " AND Anno=" & Anno & " AND Codice='D.U.' AND Prezzo=45 AND IDBollettino=0"))
        Assert.Equal(1, scheda.DataGridView5.RowCount)
        CliccaRiga(scheda, scheda.DataGridView5, 0)
        scheda.TextBox36.Text = "50,00"
        ' Button17 updates the price of the clicked row.
        Premi(scheda.Button17)
        Assert.Equal(50.0, Sql("SELECT Prezzo FROM ServiziCliente"))
        ' A nonzero IDBollettino links the service to a slip, which blocks deletion. Resetting it
        ' to 0 allows deletion.
        Sql("UPDATE ServiziCliente SET IDBollettino=9")
        Premi(scheda.Button16)
        Assert.Contains("Impossibile eliminare il servizio perchè è già in un bollettino!", Ultimo())
        Sql("UPDATE ServiziCliente SET IDBollettino=0")
        Premi(scheda.Button16)
        Assert.Equal(0L, Sql("SELECT count(*) FROM ServiziCliente"))
        Assert.Equal(0, scheda.DataGridView5.RowCount)
        ' Adding while NumericUpDown1 shows last year stores the service under Anno − 1.
        scheda.NumericUpDown1.Value = Anno - 1
        scheda.ComboBox5.SelectedItem = "Biologico"
        Premi(scheda.Button15)
        Assert.Equal(1L, Sql("SELECT count(*) FROM ServiziCliente WHERE Anno=" & Anno - 1 & " AND Codice='BIO'"))
        scheda.NumericUpDown1.Value = Anno
        ' Moving back to this year reloads the grid, and it shows nothing because the only service
        ' is last year's.
        Assert.Equal(0, scheda.DataGridView5.RowCount)
    End Sub

    <Fact>
    Public Sub SlipsOfTheYearArePaidUnpaidPrintedAndDeleted()
        Inizia()
        IDCliente = Inserisci("Rossi", "Mario")
        Sql("INSERT INTO Bollettini (CODBAR, Generato, Stampato, Spedito, Pagato, Anno, IDCliente, Contenuto, Importo) VALUES ('BOL123', 'SI', 'NO', 'NO', 'NO', " & Anno & ", " & IDCliente & ", 'Domanda Unica', 45)")
        ' The slip id assigned by the database is read back so the service can point at it through
        ' IDBollettino.
        Dim bollettino = Sql("SELECT ID FROM Bollettini")
        Sql("INSERT INTO ServiziCliente (IDCliente, Anno, Codice, Descrizione, Prezzo, IDBollettino) VALUES (" & IDCliente & ", " & Anno & ", 'D.U.', 'Domanda Unica', 45, " & bollettino & ")")
        Dim scheda = RiapriScheda()
        Assert.Equal(1, scheda.DataGridView6.RowCount)
        Premi(scheda.Button20)
        Assert.Contains("Nessun elemento selezionato", Ultimo())
        ' Clicking the slip fills TextBox38 with its bar code. Button20 without a click was
        ' refused just before.
        CliccaRiga(scheda, scheda.DataGridView6, 0)
        Assert.Equal("BOL123", scheda.TextBox38.Text)
        ' RadioButton6 selects the Assegni payment method. The payment date comes from
        ' DateTimePicker10.
        scheda.RadioButton6.Checked = True
        scheda.DateTimePicker10.Value = New Date(Anno, 3, 10)
        Premi(scheda.Button20)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Bollettini WHERE Pagato='SI' AND ModPag='Assegni' AND DataPag LIKE '" & Anno & "-03-10%'"))
        ' Column 4 of DataGridView6 shows the Pagato flag after the grid reloads.
        Assert.Equal("SI", scheda.DataGridView6.Item(4, 0).Value)
        CliccaRiga(scheda, scheda.DataGridView6, 0)
        ' Button24 prints the selected slip on one page. Button21 then sets it back to unpaid.
        Assert.Equal(1, Pagine(scheda.PrintDocument2, Sub() Premi(scheda.Button24)))
        Premi(scheda.Button21)
        Assert.Equal("NO", Sql("SELECT Pagato FROM Bollettini"))
        ' A shipped slip cannot be deleted. With Spedito reset to NO, Button23 deletes it.
        Sql("UPDATE Bollettini SET Spedito='SI'")
        CliccaRiga(scheda, scheda.DataGridView6, 0)
        Premi(scheda.Button23)
        Assert.Contains("Impossibile eliminare il bollettino perchè è già stato spedito!", Ultimo())
        Sql("UPDATE Bollettini SET Spedito='NO'")
        Premi(scheda.Button23)
        Assert.Equal(0L, Sql("SELECT count(*) FROM Bollettini"))
        ' Deleting a slip unlinks its services by setting IDBollettino back to 0, not by deleting
        ' them.
        Assert.Equal(0L, Sql("SELECT IDBollettino FROM ServiziCliente"))
        Assert.Equal(0, scheda.DataGridView6.RowCount)
        ' Any unhandled error along the way would show up as a message containing this text.
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("Unexpected error"))
    End Sub

    <Fact>
    Public Sub CardSheetAndDuSheetArePrinted()
        Dim scheda = ApriScheda()
        ' Button22 opens the printable card form, which receives the customer id in TextBox2.
        Premi(scheda.Button22)
        Dim stampa = Forms.StampaSchedaCliente
        Assert.Equal(CStr(IDCliente), stampa.TextBox2.Text)
        Assert.Equal(1, Pagine(stampa.PrintDocument1, Sub() Premi(stampa.Button1)))
        ' Button30 prints the DU sheet through PrintDocument3.
        Assert.Equal(1, Pagine(scheda.PrintDocument3, Sub() Premi(scheda.Button30)))
        ' RicavaNascita is called through reflection with the fiscal code given to Inserisci. It
        ' must return the birth date as "25/3/80", with no zero padding.
        Assert.Equal("25/3/80", Chiama2(scheda, "RicavaNascita", "RSSMRA80C25H501X"))
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("Unexpected error"))
    End Sub

    ' The fidelity card is an optional module: its form is opened as the enabled card button does.
    <Fact>
    Public Sub FidelityCardIsPrintedWithItsCode()
        Dim scheda = ApriScheda()
        ' TextBox28 shows the 13-digit card code assigned to this first customer.
        Assert.Equal("1100000000006", scheda.TextBox28.Text)
        ' Calls the card's stampa method directly, the same path the enabled card button takes.
        Chiama(scheda, "stampa")
        Application.DoEvents()
        Dim tessera = Forms.StampaTessera
        Assert.Equal("1100000000006", tessera.TextBox1.Text)
        Assert.Equal("Mario Rossi", tessera.TextBox2.Text)
        Assert.Equal(1, Pagine(tessera.PrintDocument1, Sub() Premi(tessera.Button1)))
        ' A code that is not 13 digits is refused when printing.
        tessera.TextBox1.Text = "123"
        Premi(tessera.Button1)
        Assert.Contains("Il codice della tessera deve essere di 13 cifre.", Ultimo())
    End Sub

    <Fact>
    Public Sub UnpaidItemsAreListedAndSettled()
        Inizia()
        IDCliente = Inserisci("Rossi", "Mario")
        ' One served row with 30 paid and −20 unpaid, the amount still owed shown as a negative
        ' number.
        Sql("INSERT INTO Servito (IDCliente, Pagato, Insoluto, ModPagamento, Data) VALUES ('" & IDCliente & "', 30, -20, 'Contanti', '" & Date.Today.ToString("yyyy-MM-dd") & " 00:00:00')")
        Dim scheda = RiapriScheda()
        ' Button11 is visible because the customer has an unpaid amount.
        Assert.True(scheda.Button11.Visible)
        Premi(scheda.Button11)
        Dim insoluti = Forms.InsolutiCliente
        Assert.Equal(1, insoluti.DataGridView1.RowCount)
        ' The unpaid amount is shown as a positive 20,00.
        Assert.Equal("20,00", insoluti.TextBox3.Text)
        Premi(insoluti.Button1)
        Assert.Contains("Saldare l'insoluto di € 20,00?", Ultimo())
        ' Settling moves the 20 into Pagato (30 + 20 = 50) and sets Insoluto to 0, so the row
        ' leaves the list.
        Assert.Equal(0.0, Sql("SELECT Insoluto FROM Servito"))
        Assert.Equal(50.0, Sql("SELECT Pagato FROM Servito"))
        Assert.Equal(0, insoluti.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub EcoSchemesAreKeptFromTheSianMenu()
        Inizia()
        ' Opens the eco-scheme manager from its menu item. DoEvents lets the form finish showing.
        Forms.Principale.GestEcoschemiToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim gest = Forms.GestEcoschemi
        gest.TextBox1.Text = "Ecoschema 2"
        Premi(gest.Button2)
        ' A new scheme is saved under the current year.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Ecoschemi WHERE Nome='Ecoschema 2' AND Anno=" & Anno))
        ' Selecting the scheme row is what makes Button5 add categories to it.
        Chiama(gest, "DataGridView1_CellClick", gest.DataGridView1, New DataGridViewCellEventArgs(1, 0))
        gest.TextBox2.Text = "Inerbimento"
        ' "100,50" is read with a comma decimal and stored as 100.5.
        gest.TextBox3.Text = "100,50"
        Premi(gest.Button5)
        Assert.Equal(100.5, Sql("SELECT Valore FROM CategorieEcoschemi WHERE Nome='Inerbimento' AND EcoschemaID=(SELECT ID FROM Ecoschemi)"))
        ' With a category row clicked, Button5 updates that category instead of adding another.
        ' Valore then reads back as the single value 120.
        Chiama(gest, "DataGridView2_CellClick", gest.DataGridView2, New DataGridViewCellEventArgs(1, 0))
        gest.TextBox3.Text = "120"
        Premi(gest.Button5)
        Assert.Equal(120.0, Sql("SELECT Valore FROM CategorieEcoschemi"))
        gest.TextBox4.Text = "50"
        Premi(gest.Button8)
        ' Button8 stores the redistributive value 50 for the year with FMAX 14.
        Assert.Equal(1L, Sql("SELECT count(*) FROM EcoschemiRidistributivo WHERE Valore=50 AND FMAX=14 AND Anno=" & Anno))
        Chiama(gest, "DataGridView1_CellClick", gest.DataGridView1, New DataGridViewCellEventArgs(1, 0))
        ' Deleting the scheme also deletes its categories.
        Premi(gest.Button3)
        Assert.Equal(0L, Sql("SELECT count(*) FROM Ecoschemi"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM CategorieEcoschemi"))
    End Sub

    <Fact>
    Public Sub EcoSchemeIsComputedAndShownOnTheCard()
        Dim scheda = ApriScheda()
        Forms.Principale.GestEcoschemiToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim gest = Forms.GestEcoschemi
        gest.TextBox1.Text = "Ecoschema 2"
        Premi(gest.Button2)
        Chiama(gest, "DataGridView1_CellClick", gest.DataGridView1, New DataGridViewCellEventArgs(1, 0))
        gest.TextBox2.Text = "Inerbimento"
        gest.TextBox3.Text = "100"
        Premi(gest.Button5)
        gest.TextBox4.Text = "50"
        Premi(gest.Button8)
        gest.Close()
        ' Brings the card back to the front after the manager closes, before its PictureBox1 click
        ' handler is invoked.
        scheda.Activate()
        Application.DoEvents()
        Chiama(scheda, "PictureBox1_Click", scheda.PictureBox1, EventArgs.Empty)
        Application.DoEvents()
        Dim calcolo = Forms.CalcoloEcoschema
        Assert.Equal(CStr(IDCliente), calcolo.TextBox2.Text)
        Assert.Equal(1, calcolo.DataGridView1.RowCount)
        ' Enters 20 hectares in column 4 for the single Inerbimento category.
        calcolo.DataGridView1.Item(4, 0).Value = "20"
        Premi(calcolo.Button2)
        ' Total is 20 hectares × 100 = 2000. The redistributive 700 matches 50 × the FMAX of 14.
        Assert.Equal("2000,00", calcolo.TextBox4.Text)
        Assert.Equal("700,00", calcolo.TextBox5.Text)
        Assert.Equal(1L, Sql("SELECT count(*) FROM EcoschemaCliente WHERE IDCliente=" & IDCliente & " AND Anno=" & Anno & " AND Ettari=20 AND Totale=2000 AND Ridistributivo=700"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM EcoschemaClienteContenuto WHERE Ettari=20"))
        ' The card's TextBox50 shows the sum 2000 + 700 = 2700.
        Assert.Equal("2700", scheda.TextBox50.Text)
    End Sub

    <Fact>
    Public Sub SianGroupValuesFollowTheChosenYear()
        Inizia()
        IDCliente = Inserisci("Rossi", "Mario", "RSSMRA80C25H501X")
        ' SIAN data exists only for last year and is matched by the customer's fiscal code, stored
        ' as CUAA.
        Sql("INSERT INTO DatiSian1 (CUAA, Anno, ValoreGruppo, SuperficieGruppo) VALUES ('RSSMRA80C25H501X', " & Anno - 1 & ", 1500.5, 12)")
        Dim scheda = RiapriScheda()
        ' With no data for the shown year, the value is 0 and the box is orange. Once data is
        ' found the box turns white.
        Assert.Equal("0", scheda.TextBox52.Text)
        Assert.Equal(Drawing.Color.Orange.ToArgb, scheda.TextBox52.BackColor.ToArgb)
        ' Changing NumericUpDown4 reloads both values for that year.
        scheda.NumericUpDown4.Value = Anno - 1
        Assert.Equal("1500,5", scheda.TextBox52.Text)
        Assert.Equal("12", scheda.TextBox53.Text)
        Assert.Equal(Drawing.Color.White.ToArgb, scheda.TextBox52.BackColor.ToArgb)
    End Sub

    <Fact>
    Public Sub FidelityCardsAreListedSearchedWithTheirPoints()
        Inizia()
        Inserisci("Rossi", "Mario")
        Inserisci("Bianchi", "Luca")
        ' Each inserted customer gets a fidelity card. "013" in the search below matches only the
        ' second card's code.
        Sql("UPDATE TessereFidelity SET PuntiA1=5, PuntiA4=10 WHERE Codice='1100000000013'")
        ' Prodotti/Servizi > Tessere Fidelity shows only with the Fidelity module: the form is opened as it does.
        Dim tessere = Forms.TessereFidelity
        ' The form is shown as an MDI child of Principale, the way the menu opens it.
        tessere.MdiParent = Forms.Principale
        tessere.Show()
        Application.DoEvents()
        Assert.Equal(2, tessere.DataGridView1.RowCount)
        tessere.TextBox1.Text = "013"
        Premi(tessere.Button1)
        Assert.Equal(1, tessere.DataGridView1.RowCount)
        Assert.Equal("Bianchi Luca", tessere.DataGridView1.Item(2, 0).Value)
        ' Column 5 shows the points added up: 5 + 10 = 15, as an integer.
        Assert.Equal(15, tessere.DataGridView1.Item(5, 0).Value)
        Chiama(tessere, "DataGridView1_CellClick", tessere.DataGridView1, New DataGridViewCellEventArgs(1, 0))
        Assert.Equal("5", tessere.TextBox2.Text)
        Assert.Equal("10", tessere.TextBox5.Text)
    End Sub

    <Fact>
    Public Sub SmsButtonFollowsTheSmsModule()
        Dim scheda = ApriScheda()
        ' Button27 stays disabled while Principale's TextBoxSMS is not "1". The card reads the
        ' flag when it opens, so it is reopened after the change.
        Assert.False(scheda.Button27.Enabled)
        scheda.Close()
        Application.DoEvents()
        Forms.Principale.TextBoxSMS.Text = "1"
        scheda = RiapriScheda()
        Assert.True(scheda.Button27.Enabled)
        ' Puts the SMS flag back to "0" once the check is done.
        Forms.Principale.TextBoxSMS.Text = "0"
    End Sub

    Private Function Chiama2(ByVal oggetto As Object, ByVal metodo As String, ParamArray argomenti() As Object) As Object
        ' Looks up the method by name among public and non-public instance methods and returns its
        ' result. It throws if the name is missing or names more than one overload.
        Return oggetto.GetType().GetMethod(metodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(oggetto, argomenti)
    End Function

End Class
