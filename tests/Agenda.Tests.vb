Imports System.IO

' Gestione's agenda and messages: calendar, deadlines, phone book, e-mail and SMS.
Public Class AgendaTests

    <Fact>
    Public Sub CalendarioOpensFromTheMenuOnToday()
        Avvia()
        Forms.Principale.CalendarioToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.True(Forms.Calendario.Visible)
        ' The calendar opens with today's date already selected.
        Assert.Equal(Today, Forms.Calendario.MonthCalendar1.SelectionStart)
    End Sub

    <Fact>
    Public Sub ScadenzarioSavesADeadlineAndListsItOnItsDay()
        Avvia()
        Dim id As Integer = NuovoCliente("Rossi", "Mario")
        Dim s As Scadenzario = ApriScadenzario()
        s.DateTimePicker2.Value = Today.AddDays(3)
        s.ComboBox1.SelectedItem = "10:00"
        ' Customers are listed in this combo as surname followed by first name, so the index of
        ' "Rossi Mario" picks the customer just created.
        s.ComboBox2.SelectedIndex = s.ComboBox2.Items.IndexOf("Rossi Mario")
        s.TextBox2.Text = "Firma mandato"
        ' The 260-character note is checked at the next assertion as split across two columns, 250
        ' characters in Nota1 and the remaining 10 in Nota2 (250 + 10 = 260).
        s.TextBox7.Text = New String("x"c, 260)
        Premi(s.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Contatto è stato inserito."))
        ' The saved row stores the hour "10:00" as Orario=10, Campo1 as the account logged in by
        ' Avvia, and Fatto='N' for a new deadline. The day is compared through SQLite's date() in
        ' yyyy-MM-dd form.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Scadenzario WHERE Orario=10 AND Campo1='admin' AND Campo2='Firma mandato' AND Campo4='Rossi Mario' AND Cliente=" & id & " AND Fatto='N' AND length(Nota1)=250 AND length(Nota2)=10 AND date(Data)='" & Today.AddDays(3).ToString("yyyy-MM-dd") & "'"))
        ' Right after saving, the grid lists the new deadline with its hour in column 1 and its
        ' text in column 2.
        Assert.Equal(1, s.DataGridView1.Rows.Count)
        Assert.Equal("10:00", s.DataGridView1.Item(1, 0).Value)
        Assert.Equal("Firma mandato", s.DataGridView1.Item(2, 0).Value)
        ' Setting DateTimePicker1 to today empties the grid, because the deadline is three days
        ' ahead; the list shows only the deadlines of the day chosen in that picker.
        s.DateTimePicker1.Value = Today
        Assert.Equal(0, s.DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Public Sub ScadenzarioMarksDoneThenDeletesTheChosenDeadline()
        Avvia()
        Dim s As Scadenzario = ApriScadenzario()
        ' The hour items carry no leading zero: "9:00", not "09:00".
        s.ComboBox1.SelectedItem = "9:00"
        s.TextBox2.Text = "Chiamare"
        Premi(s.Button1)
        ' A row must be current before Button2 or Button3 acts; with none, both answer
        ' "Selezionare una scadenza.", as the refusal test shows.
        s.DataGridView1.CurrentCell = s.DataGridView1.Item(1, 0)
        Premi(s.Button2)
        Assert.Contains(Messaggi, Function(m) m.Contains("La scadenza è stata segnata come fatta."))
        ' Marking the deadline done turns Fatto from 'N' into 'S'.
        Assert.Equal("S", Sql("SELECT Fatto FROM Scadenzario"))
        ' Column 7 then shows the day it was marked done, as a short date.
        Assert.Equal(Today.ToShortDateString, s.DataGridView1.Item(7, 0).Value)
        ' The row is chosen again before Button3, so the delete acts on this deadline.
        s.DataGridView1.CurrentCell = s.DataGridView1.Item(1, 0)
        Premi(s.Button3)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il Contatto è stato eliminato."))
        ' The delete removes the row from the table as well as from the grid.
        Assert.Equal(0L, Sql("SELECT count(*) FROM Scadenzario"))
        Assert.Equal(0, s.DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Public Sub ScadenzarioOpensTheCardOfTheDeadlinesCustomer()
        Avvia()
        ApriScheda()
        Assert.Equal("2", Forms.Principale.TextSchedaCli.Text)
        Assert.True(Forms.SchedaCliente.Visible)
        ' The card shows the customer's ID in TextBox35, matching the only Anagrafica row.
        Assert.Equal(Sql("SELECT ID FROM Anagrafica").ToString, Forms.SchedaCliente.TextBox35.Text)
        Assert.Equal("Rossi", Forms.SchedaCliente.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub ScadenzarioRefusesWithoutHourDeadlineOrCustomer()
        Avvia()
        Dim s As Scadenzario = ApriScadenzario()
        s.TextBox2.Text = "Senza orario"
        ' A deadline with text but no hour is refused before anything is written.
        Premi(s.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Prima di salvare è necessario selezionare un orario."))
        ' With no row chosen, both the mark-done and the delete buttons give the same refusal,
        ' which is why the message is counted twice below.
        Premi(s.Button2)
        Premi(s.Button3)
        Assert.Equal(2, Messaggi.FindAll(Function(m) m.Contains("Selezionare una scadenza.")).Count)
        ' Button4 opens a customer's card only when the deadline has a customer linked to it.
        Premi(s.Button4)
        Assert.Contains(Messaggi, Function(m) m.Contains("Nessun cliente associato alla scadenza."))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Scadenzario"))
        ' No customer card was opened by the refused Button4.
        Assert.False(Forms.Principale.MdiChildren.Any(Function(f) TypeOf f Is SchedaCliente))
    End Sub

    <Fact>
    Public Sub RubricaTelefonicaFindsTheCustomersNumbersByName()
        Avvia()
        NuovoCliente("Rossi", "Mario", tel:="0961 111", cell:="333 111")
        ' This customer has only a company name, with empty surname and first name.
        NuovoCliente("", "", ragione:="Oleificio Bianchi", tel:="0961 222")
        Forms.Principale.RubricaTelefonicaToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim r As RubricaTelefonica = Forms.RubricaTelefonica
        ' Before any filter, both customers are listed.
        Assert.Equal(2, r.DataGridView1.Rows.Count)
        ' The filter is a case-insensitive part of the name: "bianc" finds "Oleificio Bianchi".
        ' The landline is in column 2.
        r.TextBox1.Text = "bianc"
        Assert.Equal(1, r.DataGridView1.Rows.Count)
        Assert.Equal("Oleificio Bianchi", r.DataGridView1.Item(1, 0).Value)
        Assert.Equal("0961 222", r.DataGridView1.Item(2, 0).Value)
        ' "mario" matches the first name; column 4 holds the mobile number.
        r.TextBox1.Text = "mario"
        Assert.Equal("333 111", r.DataGridView1.Item(4, 0).Value)
    End Sub

    <Fact>
    Public Sub InviaEmailSendsOneMessageToTheChosenCustomers()
        Avvia()
        NuovoCliente("Rossi", "Mario", mail:="mario@esempio.it", pec:="mario@pec.esempio.it")
        NuovoCliente("Verdi", "Anna", mail:="anna@esempio.it")
        ' A customer with no e-mail address is left out of the list, so the grid has two rows.
        NuovoCliente("Neri", "Luca")
        ' The local server listens on a free port until Using disposes it, and takes the single
        ' message sent.
        Using smtp As New ServerSmtp()
            ImpostaMail(smtp.Porta)
            Forms.Principale.InviaEmailToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Dim f As ScriviMailM = Forms.ScriviMailM
            Assert.Equal(2, f.DataGridView1.Rows.Count)
            ' Only the first row is ticked; Verdi, left unticked, must not appear among the
            ' recipients.
            f.DataGridView1.Item(0, 0).Value = True
            f.TextBox1.Text = "Scadenza domande"
            f.TextBox2.Text = "Entro venerdi."
            Premi(f.Button1)
            ' "2 indirizzi" counts the ticked customer's ordinary address and PEC address.
            Assert.Contains(Messaggi, Function(m) m.Contains("E-mail inviata a 2 indirizzi."))
            ' The recipients arrive in this order: the office address set by ImpostaMail, then the
            ' customer's two addresses.
            Assert.Equal({"studio@esempio.it", "mario@esempio.it", "mario@pec.esempio.it"}, smtp.Destinatari)
            Assert.Contains("Subject: Scadenza domande", smtp.Testo)
            Assert.Contains("Entro venerdi.", smtp.Testo)
        End Using
    End Sub

    <Fact>
    Public Sub SmsButtonOfTheRegistrySendsTheListedCustomersToTheGateway()
        Avvia()
        Dim rossi As Integer = NuovoCliente("Rossi", "Mario", cell:="333 111")
        Dim russo As Integer = NuovoCliente("Russo", "Anna", cell:="333 222")
        ' LeggiSms deletes any old gateway log, runs the steps, then waits for the gateway to
        ' write a new log.
        Dim registro As String = LeggiSms(Sub()
                                              ' "1" in TextBoxSMS turns the SMS module on; the
                                              ' gateway-less test shows it going back to "0".
                                              Forms.Principale.TextBoxSMS.Text = "1"
                                              Forms.Principale.ClientiToolStripMenuItem1.PerformClick()
                                              Application.DoEvents()
                                              Dim a As AnagraficaClienti = Forms.AnagraficaClienti
                                              ' With RadioButton2 checked, a search for "R"
                                              ' through Button4 lists both customers.
                                              a.RadioButton2.Checked = True
                                              a.TextBox1.Text = "R"
                                              Premi(a.Button4)
                                              Assert.Equal(2, a.DataGridView1.RowCount)
                                              Premi(a.Button9)
                                          End Sub)
        ' The gateway log lists each recipient's customer ID followed by "|", and the list ends
        ' with a tab.
        Assert.Contains("Destinatari=" & rossi & "|" & russo & "|" & vbTab, registro)
    End Sub

    <Fact>
    Public Sub SmsMenuWithoutTheGatewayFilesTurnsTheModuleOff()
        Avvia()
        Dim config As String = Path.Combine(Application.StartupPath, "Sms_Pub.exe.config")
        Dim registro As String = Path.Combine(Application.StartupPath, "Sms_Pub.txt")
        ' The old log is removed first, so its absence at the end proves that no gateway client
        ' ran.
        If File.Exists(registro) Then File.Delete(registro)
        ' The gateway's config file is moved aside, and the Finally block puts it back for the
        ' other tests.
        File.Move(config, config & ".bak")
        Try
            Forms.Principale.TextBoxSMS.Text = "1"
            ' Online the file is fetched from the vendor's server, which cannot be reached here;
            ' offline a message says it is missing. Either way the module goes off.
            Forms.Principale.SMSToolStripMenuItem.PerformClick()
            ' The module is switched off by setting the flag back to "0".
            Assert.Equal("0", Forms.Principale.TextBoxSMS.Text)
            ' The pause gives any client that might have started time to write its log before the
            ' absence is asserted.
            Threading.Thread.Sleep(1000)
            Assert.False(File.Exists(registro))
        Finally
            File.Move(config & ".bak", config)
        End Try
    End Sub

    <Fact>
    Public Sub ScriviMailSendsAMessageToTheCardsCustomer()
        Avvia()
        ApriScheda()
        Using smtp As New ServerSmtp()
            ImpostaMail(smtp.Porta)
            ' Button19 on the customer's card opens the compose form with the customer's address
            ' already filled in.
            Premi(Forms.SchedaCliente.Button19)
            Dim f As ScriviMail = Forms.ScriviMail
            Assert.Equal("mario@esempio.it", f.TextBox1.Text)
            f.TextBox2.Text = "Documenti"
            f.TextBox3.Text = "Portare il documento."
            Premi(f.Button1)
            Assert.Contains(Messaggi, Function(m) m.Contains("E-mail inviata."))
            ' A single-customer message goes to that address only, without the office copy that
            ' the multi-recipient form adds.
            Assert.Equal({"mario@esempio.it"}, smtp.Destinatari)
            Assert.Contains("Subject: Documenti", smtp.Testo)
        End Using
    End Sub

    <Fact>
    Public Sub InviaEmailRefusesWithoutRecipientsOrSettingsAndTellsAFailedSend()
        Avvia()
        NuovoCliente("Verdi", "Anna", mail:="anna@esempio.it")
        Forms.Principale.InviaEmailToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim f As ScriviMailM = Forms.ScriviMailM
        ' Sending with no row ticked is refused.
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Selezionare almeno un destinatario."))
        f.DataGridView1.Item(0, 0).Value = True
        Premi(f.Button1)
        ' A ticked recipient is still refused while the e-mail settings have not been saved.
        Assert.Contains(Messaggi, Function(m) m.Contains("Inserire prima i dati e-mail"))
        ' Port 0 makes the system pick a free port. Stopping the listener right away leaves that
        ' port closed, so the send below meets a refused connection.
        Dim chiuso As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        chiuso.Start()
        Dim porta As Integer = CType(chiuso.LocalEndpoint, Net.IPEndPoint).Port
        chiuso.Stop()
        ImpostaMail(porta)
        Premi(f.Button1)
        ' The failed send is reported, and no success message is shown in its place.
        Assert.Contains(Messaggi, Function(m) m.Contains("Impossibile inviare l'e-mail."))
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("E-mail inviata"))
    End Sub

    <Fact>
    Public Sub SmsMenuStartsTheGatewayClient()
        Avvia()
        Dim registro As String = LeggiSms(Sub()
                                              Forms.Principale.TextBoxSMS.Text = "1"
                                              Forms.Principale.SMSToolStripMenuItem.PerformClick()
                                          End Sub)
        ' With nobody chosen, "Destinatari=" is followed straight by the tab that ends the list.
        Assert.Contains("Destinatari=" & vbTab, registro)
    End Sub

    ' What the SMS gateway stand-in records beside the program while the action runs.
    Private Function LeggiSms(ByVal azione As Action) As String
        ' The gateway writes its log beside the program, in the startup folder.
        Dim registro As String = Path.Combine(Application.StartupPath, "Sms_Pub.txt")
        If File.Exists(registro) Then File.Delete(registro)
        azione()
        ' The log is polled every 200 ms for up to 20 seconds. If it never appears, ReadAllText
        ' throws FileNotFoundException and the test fails.
        Dim fine As Date = Now.AddSeconds(20)
        While Not File.Exists(registro) AndAlso Now < fine
            Threading.Thread.Sleep(200)
        End While
        Return File.ReadAllText(registro)
    End Function

    ' A customer entered as a user does (Anagrafica Clienti > Nuovo Cliente); gives its ID.
    Private Function NuovoCliente(ByVal cognome As String, ByVal nome As String, Optional ByVal ragione As String = "", Optional ByVal tel As String = "", Optional ByVal cell As String = "", Optional ByVal mail As String = "", Optional ByVal pec As String = "") As Integer
        ' The customer is entered through the registry's new-customer form, as a user would do it.
        Forms.Principale.ClientiToolStripMenuItem1.PerformClick()
        Application.DoEvents()
        Premi(Forms.AnagraficaClienti.Button1)
        Dim ins As InsCliente = Forms.InsCliente
        ins.TextBox1.Text = ragione
        ins.TextBox2.Text = cognome
        ins.TextBox3.Text = nome
        ins.TextBox19.Text = tel
        ins.TextBox21.Text = cell
        ins.TextBox25.Text = mail
        ins.TextBox26.Text = pec
        Premi(ins.Button1)
        ' The registry is closed so that the next call opens it afresh.
        Forms.AnagraficaClienti.Close()
        ' The newest row's ID is taken as the new customer's ID, since MAX(ID) is the last one
        ' inserted.
        Return CInt(Sql("SELECT MAX(ID) FROM Anagrafica"))
    End Function

    Private Function ApriScadenzario() As Scadenzario
        Forms.Principale.ScadenzarioToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Return Forms.Scadenzario
    End Function

    ' A customer with a deadline today, and their card opened from the Scadenzario.
    Private Sub ApriScheda()
        Dim id As Integer = NuovoCliente("Rossi", "Mario", mail:="mario@esempio.it")
        Dim s As Scadenzario = ApriScadenzario()
        s.ComboBox1.SelectedItem = "9:00"
        s.ComboBox2.SelectedIndex = s.ComboBox2.Items.IndexOf("Rossi Mario")
        s.TextBox2.Text = "Chiamare"
        Premi(s.Button1)
        ' TextBox10 is emptied first, so the assertion below proves that the cell click filled it
        ' with the deadline's customer ID.
        s.TextBox10.Text = ""
        s.DataGridView1.CurrentCell = s.DataGridView1.Item(1, 0)
        ' Setting CurrentCell raises no CellClick, so the form's handler is invoked through
        ' reflection with the event arguments for row 0, column 1.
        Chiama(s, "DataGridView1_CellClick", s.DataGridView1, New DataGridViewCellEventArgs(1, 0))
        Assert.Equal(CStr(id), s.TextBox10.Text)
        ' Button4 opens the card of the customer linked to the chosen deadline.
        Premi(s.Button4)
    End Sub

    ' Dati e-mail as the user fills it: the office's address and the local SMTP server.
    Private Sub ImpostaMail(ByVal porta As Integer)
        Forms.Principale.DatiEmailToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim d As DatiMail = Forms.DatiMail
        d.TextBox1.Text = "studio@esempio.it"
        ' The mail host is the loopback address, where ServerSmtp or the closed port waits.
        d.TextBox3.Text = "127.0.0.1"
        d.NumericUpDown1.Value = porta
        d.CheckBox1.Checked = False
        Premi(d.Button1)
        d.Close()
    End Sub
End Class

' A local SMTP server for the e-mail tests: it takes one message and keeps its recipients and text.
Friend Class ServerSmtp
    Implements IDisposable

    ''' <summary>
    ''' Port 0 lets the system choose a free port; the constructor reads it back into Porta.
    ''' </summary>
    Private ReadOnly ascoltatore As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
    ''' <summary>
    ''' The recipient addresses are kept in the order their RCPT TO commands arrived.
    ''' </summary>
    Public ReadOnly Destinatari As New List(Of String)
    Public Testo As String = ""
    Public ReadOnly Porta As Integer

    Public Sub New()
        ascoltatore.Start()
        Porta = CType(ascoltatore.LocalEndpoint, Net.IPEndPoint).Port
        ' A background thread serves the single connection without blocking the test, and it does
        ' not keep the process alive after the tests end.
        Dim t As New Threading.Thread(AddressOf Servi) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Servi()
        ' Dispose stops the listener, which makes a pending AcceptTcpClient throw. The empty Catch
        ' ends the thread quietly in that case and on any broken conversation.
        Try
            ' Only one client is accepted, so each instance records exactly one message.
            Using client As Net.Sockets.TcpClient = ascoltatore.AcceptTcpClient()
                Dim r As New StreamReader(client.GetStream())
                Dim w As New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                ' The 220 greeting has to be sent before the client will send its first command.
                w.WriteLine("220 localhost")
                Do
                    Dim riga As String = r.ReadLine()
                    If riga Is Nothing Then Exit Do
                    ' The address is taken after "<" with the trailing ">" removed: "RCPT
                    ' TO:<a@b>" gives "a@b". Without "<", IndexOf returns -1, so the whole line is
                    ' kept.
                    If riga.ToUpperInvariant().StartsWith("RCPT TO:") Then Destinatari.Add(riga.Substring(riga.IndexOf("<") + 1).TrimEnd(">"c))
                    ' After 354, the lines are collected up to the lone "." that ends the data.
                    ' That "." is then answered by the 250 below.
                    If riga.ToUpperInvariant() = "DATA" Then
                        w.WriteLine("354 Fine con <CRLF>.<CRLF>")
                        Dim dati As New Text.StringBuilder()
                        riga = r.ReadLine()
                        While riga IsNot Nothing AndAlso riga <> "."
                            dati.AppendLine(riga)
                            riga = r.ReadLine()
                        End While
                        Testo = dati.ToString()
                    End If
                    If riga.ToUpperInvariant() = "QUIT" Then
                        w.WriteLine("221 Arrivederci")
                        Exit Do
                    End If
                    ' Every other command, including EHLO, MAIL FROM and RCPT TO, is answered 250
                    ' OK.
                    w.WriteLine("250 OK")
                Loop
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener ends any wait in Servi and frees the port.
        ascoltatore.Stop()
    End Sub
End Class
