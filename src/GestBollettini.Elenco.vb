Partial Public Class GestBollettini
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------Genera bollettini-------------------------------------------
    ''' <summary>
    ''' Starts the generation of the year (BackgroundWorker1, progress shown by Timer1) holding the
    ''' generation lock; pressed again while it runs, it asks the generation to stop.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' While the worker is running, the button becomes Stop. The click only sets GeneraStop.
        ' GeneraBollettini reads that flag between clients and ends the run itself, so a slip
        ' already being built is still completed.
        If BackgroundWorker1.IsBusy Then
            GeneraStop = 1
            Exit Sub
        End If
        ' The lock is taken before any state is reset. If it is refused, the progress bar and
        ' label keep what the previous run left.
        If bloccaB() = False Then
            MsgBox("Generazione bollettini in corso su un'altra postazione!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' IntestatoT is copied on the UI thread before the worker starts. DoWork and
        ' AssegnaIntestazione use it to find the DatiBollettiniM row of the chosen payee.
        IntestatoT = ComboBox4.Text
        GeneraProgresso = 0
        GeneraStop = 0
        ProgressBar1.Value = 0
        ' Maximum is the number of services plus one, and the label shows Maximum - 1. So 5
        ' unbilled services give Maximum 6 and a label such as "(3/5)".
        ProgressBar1.Maximum = ServiziDaGenerare() + 1
        Label19.Text = ""
        Button1.Text = "Stop"
        ' Timer1 polls GeneraProgresso, which the worker increments. Only the timer touches the
        ' bar, so the bar is updated on the UI thread.
        Timer1.Start()
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Services not yet on a slip for the year of the chosen mode: the length of the progress bar.
    ''' </summary>
    Private Function ServiziDaGenerare() As Integer
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT count(*) FROM ServiziCliente WHERE IDBollettino=0 AND Anno=?", objConnection)
        ' The year follows the active mode: NumericUpDown5 for the single-service mode
        ' (RadioButton6), NumericUpDown4 otherwise. DoWork chooses the year the same way. The
        ' count has no service filter, so in single-service mode it includes every unbilled
        ' service of that year.
        If RadioButton6.Checked = True Then
            cmd.Parameters.AddWithValue("?", CInt(NumericUpDown5.Value))
        Else
            cmd.Parameters.AddWithValue("?", CInt(NumericUpDown4.Value))
        End If
        Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        ' count(*) always returns exactly one row, so the result of Read is not checked.
        Dim numero As Integer = Rdr.Item(0)
        Rdr.Close()
        Return numero
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The worker also adds one for each client without services, so GeneraProgresso can pass
        ' the Maximum. Clamping keeps Value in range, because a Value above Maximum makes the
        ' ProgressBar throw.
        If GeneraProgresso < ProgressBar1.Maximum Then
            ProgressBar1.Value = GeneraProgresso
        Else
            ProgressBar1.Value = ProgressBar1.Maximum
        End If
        Label19.Text = "(" & GeneraProgresso & "/" & (ProgressBar1.Maximum - 1) & ")"
    End Sub

    ''' <summary>
    ''' The end of a generation, finished, stopped or refused: the lock is released and the list
    ''' shows the new slips.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' This runs on the UI thread whenever DoWork returns, whether it finished, was stopped,
        ' was declined or threw. The lock is released here in every case, even when DoWork already
        ' released it.
        Timer1.Stop()
        Button1.Text = "Genera"
        sbloccaB()
        ' e.Error holds an exception thrown inside DoWork. It is appended to Error.log in the
        ' startup folder, with the day, month, year, hour and minute written without zero padding.
        If e.Error IsNot Nothing Then
            MsgBox("Unexpected error in Form " & Me.Name.ToString() & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim oggi As Date = Date.Now
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", oggi.Day.ToString & "/" & oggi.Month.ToString & "/" & oggi.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & e.Error.Message & vbCrLf)
        End If
        ' The list is reloaded in every outcome, including after an error, so any slips written
        ' before the stop or failure appear.
        riempilistabollettini()
    End Sub

    ''' <summary>
    ''' Takes the slip generation lock (TORVALIOPermessi row 'GeneraBollettini'); False when it is
    ''' already taken.
    ''' </summary>
    Private Function bloccaB() As Boolean
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Any Stato1 other than 'Free' on a row with this description counts as taken, so a single
        ' such row is enough to refuse the start.
        Dim cmd As New OleDb.OleDbCommand("SELECT count(*) FROM TORVALIOPermessi WHERE Descrizione=? AND Stato1<>'Free'", objConnection)
        cmd.Parameters.AddWithValue("?", "GeneraBollettini")
        Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        Dim occupato As Integer = Rdr.Item(0)
        Rdr.Close()
        If occupato > 0 Then Return False
        ' The row stays 'Occupato' until sbloccaB runs at the end of the run. Other workstations
        ' reading the same table are refused in the meantime.
        Dim cmd1 As New OleDb.OleDbCommand("UPDATE TORVALIOPermessi SET Stato1=? WHERE Descrizione=?", objConnection)
        cmd1.Parameters.AddWithValue("?", "Occupato")
        cmd1.Parameters.AddWithValue("?", "GeneraBollettini")
        cmd1.ExecuteScalar()
        Return True
    End Function

    ''' <summary>
    ''' The single-service mode enables the service list, its year and CheckBox22. The whole-year
    ''' mode enables only its own year field, so exactly one year field is editable at a time.
    ''' </summary>
    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged
        ComboBox1.Enabled = RadioButton6.Checked
        NumericUpDown5.Enabled = RadioButton6.Checked
        CheckBox22.Enabled = RadioButton6.Checked
        NumericUpDown4.Enabled = Not RadioButton6.Checked
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is chosen. SERVIZI is indexed in step with the combo
        ' items, and ServizioSelezionato is later used by DoWork to read the service code.
        If ComboBox1.SelectedIndex >= 0 Then
            ServizioSelezionato = SERVIZI(ComboBox1.SelectedIndex)
            IDServizio.Text = ServizioSelezionato
        End If
    End Sub

    ''' <summary>
    ''' Marking every key as handled drops typed characters, so the payee can change only by picking
    ''' a listed item.
    ''' </summary>
    Private Sub ComboBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox4.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        CaricaIBAN()
    End Sub

    Private Sub CheckBox11_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox11.CheckedChanged
        ' The surcharge field is editable only while CheckBox11 is checked. Each change is saved
        ' at once, so the Rincaro row always follows the form.
        TextBox18.Enabled = CheckBox11.Checked
        salvaRincaro()
    End Sub

    Private Sub TextBox18_Leave(sender As Object, e As EventArgs) Handles TextBox18.Leave
        ' Text that is not numeric is replaced with 0 when the user leaves the box. CalcolaImporto
        ' converts TextBox18 directly and would throw on text.
        If Not IsNumeric(TextBox18.Text) Then TextBox18.Text = "0"
        salvaRincaro()
    End Sub

    Private Sub TextBox18_TextChanged(sender As Object, e As EventArgs) Handles TextBox18.TextChanged

    End Sub

    ''' <summary>
    ''' Keeps the surcharge in the Rincaro row 0 that caricaRincaro reads.
    ''' </summary>
    Private Sub salvaRincaro()
        ' This is also called from the CheckBox11 handler, where TextBox18 may still hold text
        ' that is not a number. In that case nothing is saved.
        If Not IsNumeric(TextBox18.Text) Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Only the row with ID 0 is updated. If it does not exist, nothing is written and no error
        ' is raised.
        Dim cmd As New OleDb.OleDbCommand("UPDATE Rincaro SET Percentuale=?,DomandaUnica=? WHERE ID=0", objConnection)
        ' OleDb binds parameters by position, not by name. The order of AddWithValue must match
        ' the order of the ? marks: percentage first, then the SI/NO flag.
        cmd.Parameters.AddWithValue("?", CDbl(TextBox18.Text))
        If CheckBox11.Checked = True Then
            cmd.Parameters.AddWithValue("?", "SI")
        Else
            cmd.Parameters.AddWithValue("?", "NO")
        End If
        cmd.ExecuteScalar()
    End Sub

    '----------------------------------------------------------------------Elenco bollettini-------------------------------------------
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The list is reloaded with the current filters as they stand.
        riempilistabollettini()
    End Sub

    ''' <summary>
    ''' Typed keys are dropped, so the customer filter changes only by picking an item, and each
    ''' pick reloads the list.
    ''' </summary>
    Private Sub ComboBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox2.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' The list reloads only when the customer filter is the active one. The text filters below
        ' reload on every keystroke while their radio button is checked.
        If ComboBox2.SelectedIndex >= 0 And RadioButton1.Checked = True Then riempilistabollettini()
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If RadioButton2.Checked = True Then riempilistabollettini()
    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        If RadioButton3.Checked = True Then riempilistabollettini()
    End Sub

    ''' <summary>
    ''' Lists in DataGridView6 the slips of the chosen customer, code (start of CODBAR), service
    ''' (part of the content) or agent, of the year in NumericUpDown1 when CheckBox1 is checked.
    ''' </summary>
    Friend Sub riempilistabollettini()
        ' The grids and detail fields are emptied first. A search that finds nothing therefore
        ' leaves the whole form blank instead of showing old data.
        clearlistabollettini()
        clearlistaservizi()
        svuotaBollettino()
        ' Condizione and Valori grow together, so each ? gets the value at the same position. Only
        ' the first active filter with a value applies, and the year is added on top. Example:
        ' RadioButton2 with "1001" and year 2023 gives " AND CODBAR LIKE ? AND Anno=?" with the
        ' values "1001%" and 2023.
        Dim Condizione As String = ""
        Dim Valori As New List(Of Object)
        If RadioButton1.Checked = True And ComboBox2.SelectedIndex >= 0 Then
            Condizione &= " AND IDCliente=?" : Valori.Add(CLIENTE(ComboBox2.SelectedIndex))
        ElseIf RadioButton2.Checked = True And TextBox2.Text <> "" Then
            Condizione &= " AND CODBAR LIKE ?" : Valori.Add(TextBox2.Text & "%")
        ElseIf RadioButton3.Checked = True And TextBox3.Text <> "" Then
            Condizione &= " AND Contenuto LIKE ?" : Valori.Add("%" & TextBox3.Text & "%")
        ElseIf RadioButton4.Checked = True And ComboBox3.SelectedIndex >= 0 Then
            Condizione &= " AND IDAgente=?" : Valori.Add(AGENTI(ComboBox3.SelectedIndex))
        End If
        If CheckBox1.Checked = True Then
            Condizione &= " AND Anno=?" : Valori.Add(CInt(NumericUpDown1.Value))
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' "WHERE 1" is always true. This lets every condition begin with AND, and with no filter
        ' every slip is counted.
        Dim cmd As New OleDb.OleDbCommand("SELECT count(*) FROM Bollettini WHERE 1" & Condizione, objConnection)
        For Each v As Object In Valori
            cmd.Parameters.AddWithValue("?", v)
        Next
        Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        Dim numero As Integer = Rdr.Item(0)
        Rdr.Close()
        TextBox4.Text = numero
        If numero > 0 Then
            ' The same condition and values are used as in the count, so the rows read here match
            ' the number used to size the grid.
            Dim cmd1 As New OleDb.OleDbCommand("SELECT ID,CODBAR,Anno,Contenuto,Importo,DataScad,Stampato,DataGen,Spedito,Pagato,DataPag,ModPag,Versato,NomeAgente,IDCliente FROM Bollettini WHERE 1" & Condizione & " ORDER BY ID", objConnection)
            For Each v As Object In Valori
                cmd1.Parameters.AddWithValue("?", v)
            Next
            Dim Rdr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader
            ' Rows.Add(numero) adds that many empty rows in one call. Indexes 0 to numero - 1 then
            ' address those rows when the grid starts out empty.
            DataGridView6.Rows.Add(numero)
            For i As Integer = 0 To numero - 1
                Rdr1.Read()
                DataGridView6.Item(0, i).Value = Rdr1.Item(0)
                DataGridView6.Item(1, i).Value = Rdr1.Item(1).ToString
                ' LeggiRiga runs a separate query for each row while Rdr1 stays open on the same
                ' connection. A slip without a ClienteBollettini row gets an empty payer.
                DataGridView6.Item(2, i).Value = LeggiRiga("SELECT Eseguito FROM ClienteBollettini WHERE idbollettino=?", Rdr1.Item(0))
                DataGridView6.Item(3, i).Value = Rdr1.Item(2).ToString
                DataGridView6.Item(4, i).Value = Rdr1.Item(3).ToString
                ' The amount is shown with two decimals only when it is numeric. Otherwise the
                ' cell stays empty, and PrintDocument2 skips empty cells in its total.
                If IsNumeric(Rdr1.Item(4)) Then DataGridView6.Item(5, i).Value = Format(CDbl(Rdr1.Item(4)), "0.00")
                DataGridView6.Item(6, i).Value = SoloData(Rdr1.Item(5))
                ' The state columns are stored as the text "SI" or "NO". A check column is True
                ' only for exactly "SI"; any other value, including null, shows unchecked.
                DataGridView6.Item(7, i).Value = (Rdr1.Item(6).ToString = "SI")
                DataGridView6.Item(8, i).Value = SoloData(Rdr1.Item(7))
                DataGridView6.Item(9, i).Value = (Rdr1.Item(8).ToString = "SI")
                DataGridView6.Item(10, i).Value = Rdr1.Item(9).ToString
                DataGridView6.Item(11, i).Value = SoloData(Rdr1.Item(10))
                DataGridView6.Item(12, i).Value = Rdr1.Item(11).ToString
                DataGridView6.Item(13, i).Value = Rdr1.Item(12).ToString
                DataGridView6.Item(14, i).Value = Rdr1.Item(13).ToString
                DataGridView6.Item(15, i).Value = LeggiRiga("SELECT Intestato FROM IntestazioneBollettini WHERE IDBollettino=?", Rdr1.Item(0))
                ' Column 16 keeps IDCliente. Button13_Click reads it to build the customer list
                ' for the SMS program.
                DataGridView6.Item(16, i).Value = Rdr1.Item(14)
            Next
            Rdr1.Close()
            ' Column 1 is used because column 0 holds the ID. The detail panel is then filled for
            ' row 0. Later selection events skip this slip because IDBollettino.Text already holds
            ' its ID.
            DataGridView6.CurrentCell = DataGridView6.Item(1, 0)
            mostraBollettino(DataGridView6.Item(0, 0).Value)
        End If
    End Sub

    ''' <summary>
    ''' The first value of the query for this slip, or "" when it has no such row.
    ''' </summary>
    Private Function LeggiRiga(ByVal sql As String, ByVal IDBoll As Object) As String
        ' objConnection is not opened here, so every caller opens it first.
        Dim cmd As New OleDb.OleDbCommand(sql, objConnection)
        cmd.Parameters.AddWithValue("?", IDBoll)
        Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Dim valore As String = ""
        ' Only the first row is read. A null field gives "" because DBNull.ToString returns an
        ' empty string.
        If Rdr.Read() Then valore = Rdr.Item(0).ToString
        Rdr.Close()
        Return valore
    End Function

    Private Function SoloData(ByVal valore As Object) As String
        ' Dates come out as dd/MM/yyyy with zero padding. A value that is not a date is returned
        ' as its text, so null gives "".
        If IsDate(valore) Then Return Format(CDate(valore), "dd/MM/yyyy")
        Return valore.ToString
    End Function

    Private Sub svuotaBollettino()
        ' IDBollettino.Text is cleared too. DataGridView6_SelectionChanged compares against it, so
        ' after a clear the next selection always loads its slip.
        IDBollettino.Text = "" : TextBox5.Text = "" : TextBox6.Text = "" : TextBox9.Text = "" : TextBox10.Text = ""
        TextBox7.Text = "" : TextBox8.Text = "" : TextBox16.Text = "" : TextBox13.Text = "" : TextBox14.Text = ""
        TextBox15.Text = "" : Pagam.Text = "" : CheckBox4.Checked = False : CheckBox5.Checked = False
    End Sub

    Private Sub DataGridView6_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView6.SelectionChanged
        ' SelectionChanged also fires while the grid is being filled, when the current row may not
        ' exist or its ID cell is still empty. These checks skip those moments.
        If DataGridView6.CurrentRow Is Nothing Then Exit Sub
        If DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value Is Nothing Then Exit Sub
        ' The comparison avoids reloading the slip that is already shown.
        If DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value.ToString <> IDBollettino.Text Then
            mostraBollettino(DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value)
        End If
    End Sub

    Private Sub DataGridView6_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellClick
        ' Unlike SelectionChanged, a click reloads even the slip already shown. Header clicks give
        ' a row index of -1 and are ignored.
        If e.RowIndex >= 0 And DataGridView6.RowCount > 0 Then mostraBollettino(DataGridView6.Item(0, e.RowIndex).Value)
    End Sub

    Private Sub DataGridView6_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellContentClick

    End Sub

    ''' <summary>
    ''' Shows the slip: code, payer, amount, payee and state, and its content rows in DataGridView1.
    ''' </summary>
    Private Sub mostraBollettino(ByVal IDBoll As Object)
        ' If no Bollettini row has this ID, IDBollettino.Text stays empty. The payer, payee and
        ' content queries still run and fill whatever they find.
        clearlistaservizi()
        svuotaBollettino()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT CODBAR,Importo,CifraLettere,Contenuto,Stampato,Spedito,Pagato,DataPag,ModPag,Versato,IBAN FROM Bollettini WHERE ID=?", objConnection)
        cmd.Parameters.AddWithValue("?", IDBoll)
        Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        If Rdr.Read() Then
            IDBollettino.Text = IDBoll.ToString
            TextBox5.Text = Rdr.Item(0).ToString
            If IsNumeric(Rdr.Item(1)) Then TextBox7.Text = Format(CDbl(Rdr.Item(1)), "0.00")
            TextBox8.Text = Rdr.Item(2).ToString
            TextBox16.Text = Rdr.Item(3).ToString
            CheckBox4.Checked = (Rdr.Item(4).ToString = "SI")
            CheckBox5.Checked = (Rdr.Item(5).ToString = "SI")
            ' A paid slip reads like "SI, il dd/MM/yyyy (method)". " - Versato" is added only when
            ' it is also deposited. Any value other than "SI" shows "NO".
            If Rdr.Item(6).ToString = "SI" Then
                Pagam.Text = "SI, il " & SoloData(Rdr.Item(7)) & " (" & Rdr.Item(8).ToString & ")"
                If Rdr.Item(9).ToString = "SI" Then Pagam.Text &= " - Versato"
            Else
                Pagam.Text = "NO"
            End If
            TextBox15.Text = Rdr.Item(10).ToString
        End If
        Rdr.Close()
        Dim cmd1 As New OleDb.OleDbCommand("SELECT Eseguito,Indirizzo,Cap,Località FROM ClienteBollettini WHERE idbollettino=?", objConnection)
        cmd1.Parameters.AddWithValue("?", IDBoll)
        Dim Rdr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader
        If Rdr1.Read() Then
            TextBox6.Text = Rdr1.Item(0).ToString
            TextBox9.Text = Rdr1.Item(1).ToString
            ' AssegnaCliente stores the town with the province in parentheses, so this reads as
            ' postal code, town, then province.
            TextBox10.Text = Rdr1.Item(2).ToString & " " & Rdr1.Item(3).ToString
        End If
        Rdr1.Close()
        Dim cmd2 As New OleDb.OleDbCommand("SELECT Intestato,CC FROM IntestazioneBollettini WHERE IDBollettino=?", objConnection)
        cmd2.Parameters.AddWithValue("?", IDBoll)
        Dim Rdr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader
        If Rdr2.Read() Then
            TextBox13.Text = Rdr2.Item(0).ToString
            TextBox14.Text = Rdr2.Item(1).ToString
        End If
        Rdr2.Close()
        ' The content rows are counted first so that DataGridView1 can be sized in one Rows.Add
        ' before the reader is walked.
        Dim cmd3 As New OleDb.OleDbCommand("SELECT count(*) FROM ContenutoBollettini WHERE IDBollettino=?", objConnection)
        cmd3.Parameters.AddWithValue("?", IDBoll)
        Dim Rdr3 As OleDb.OleDbDataReader = cmd3.ExecuteReader
        Rdr3.Read()
        Dim righe As Integer = Rdr3.Item(0)
        Rdr3.Close()
        If righe > 0 Then
            Dim cmd4 As New OleDb.OleDbCommand("SELECT ID,Codice,Descrizione,Prezzo,IDServizio FROM ContenutoBollettini WHERE IDBollettino=? ORDER BY ID", objConnection)
            cmd4.Parameters.AddWithValue("?", IDBoll)
            Dim Rdr4 As OleDb.OleDbDataReader = cmd4.ExecuteReader
            DataGridView1.Rows.Add(righe)
            For i As Integer = 0 To righe - 1
                Rdr4.Read()
                DataGridView1.Item(0, i).Value = Rdr4.Item(0)
                DataGridView1.Item(1, i).Value = Rdr4.Item(1).ToString
                DataGridView1.Item(2, i).Value = Rdr4.Item(2).ToString
                If IsNumeric(Rdr4.Item(3)) Then DataGridView1.Item(3, i).Value = Format(CDbl(Rdr4.Item(3)), "0.00")
                DataGridView1.Item(4, i).Value = Rdr4.Item(4).ToString
            Next
            Rdr4.Close()
        End If
    End Sub

    '----------------------------------------------------------------------Stato dei bollettini-------------------------------------------
    ''' <summary>
    ''' IDs of the slips selected in the list; a message and none when nothing is selected.
    ''' </summary>
    Private Function BollettiniSelezionati() As List(Of Object)
        ' The IDs come from column 0 in SelectedRows order. When only cells are selected, the
        ' current row is used instead.
        Dim elenco As New List(Of Object)
        For Each riga As DataGridViewRow In DataGridView6.SelectedRows
            elenco.Add(riga.Cells(0).Value)
        Next
        If elenco.Count = 0 And DataGridView6.CurrentRow IsNot Nothing Then elenco.Add(DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value)
        If elenco.Count = 0 Then MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
        Return elenco
    End Function

    ''' <summary>
    ''' The SQL must end with "ID=?" as its last placeholder. The extra values are bound in order
    ''' and the slip ID last; for Button7 that is ModPag, DataPag, ID.
    ''' </summary>
    Private Sub ImpostaStato(ByVal sql As String, ByVal ParamArray valori() As Object)
        Dim elenco As List(Of Object) = BollettiniSelezionati()
        If elenco.Count = 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        For Each IDBoll As Object In elenco
            ' A new command is built for each slip. Each update runs on its own, so slips before a
            ' failing one stay changed.
            Dim cmd As New OleDb.OleDbCommand(sql, objConnection)
            For Each v As Object In valori
                ' Date values get an explicit OleDbType.Date instead of the type AddWithValue
                ' would infer.
                If TypeOf v Is Date Then
                    cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = v
                Else
                    cmd.Parameters.AddWithValue("?", v)
                End If
            Next
            cmd.Parameters.AddWithValue("?", IDBoll)
            cmd.ExecuteScalar()
        Next
        ' The list is reloaded once after all updates. The selection is lost and the first slip is
        ' shown.
        riempilistabollettini()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ImpostaStato("UPDATE Bollettini SET Stampato='SI' WHERE ID=?")
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ImpostaStato("UPDATE Bollettini SET Spedito='SI' WHERE ID=?")
    End Sub

    ''' <summary>
    ''' Paid on DateTimePicker10 with the method of ComboBox5.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' When no method is chosen, the first one is selected, so ModPag gets its text.
        If ComboBox5.SelectedIndex < 0 Then ComboBox5.SelectedIndex = 0
        ' .Date drops the time, so DataPag holds midnight of the chosen day.
        ImpostaStato("UPDATE Bollettini SET Pagato='SI',ModPag=?,DataPag=? WHERE ID=?", ComboBox5.Text, DateTimePicker10.Value.Date)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Clearing the payment also sets Versato to 'NO', because Button9 marks as deposited only
        ' slips that are paid.
        ImpostaStato("UPDATE Bollettini SET Pagato='NO',ModPag='',DataPag=Null,Versato='NO' WHERE ID=?")
    End Sub

    ''' <summary>
    ''' Deposited: only the paid slips among the selected ones.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' The Pagato condition makes unpaid slips match no row, so they stay unchanged without any
        ' message.
        ImpostaStato("UPDATE Bollettini SET Versato='SI' WHERE Pagato='SI' AND ID=?")
    End Sub

    ''' <summary>
    ''' Deletes the current slip unless it has been sent, and frees its services.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Only the current row is deleted, even when several rows are selected.
        If DataGridView6.CurrentRow Is Nothing Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim IDBoll As Object = DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value
        Dim Codice As String = DataGridView6.Item(1, DataGridView6.CurrentRow.Index).Value.ToString
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Spedito is read again from the database instead of from the grid, so the check uses the
        ' stored state.
        If LeggiRiga("SELECT Spedito FROM Bollettini WHERE ID=?", IDBoll) = "SI" Then
            MsgBox("Impossibile eliminare il bollettino perchè è già stato spedito!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox("Eliminare il bollettino " & Codice & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim cmd As New OleDb.OleDbCommand("DELETE FROM Bollettini WHERE ID=?", objConnection)
            cmd.Parameters.AddWithValue("?", IDBoll)
            cmd.ExecuteScalar()
            ' Setting the services back to IDBollettino 0 returns them to the set that
            ' ServiziDaGenerare counts and GeneraBollettini bills again.
            Dim cmd1 As New OleDb.OleDbCommand("UPDATE ServiziCliente SET IDBollettino=0 WHERE IDBollettino=?", objConnection)
            cmd1.Parameters.AddWithValue("?", IDBoll)
            cmd1.ExecuteScalar()
            riempilistabollettini()
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The default form instance is attached to Principale and shown. BringToFront raises it
        ' when it is already open.
        SistemaPagamentoBollettini.MdiParent = Principale
        SistemaPagamentoBollettini.Show()
        SistemaPagamentoBollettini.BringToFront()
    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        GestVersamenti.MdiParent = Principale
        GestVersamenti.Show()
        GestVersamenti.BringToFront()
    End Sub

    ''' <summary>
    ''' SMS to the customers of the listed slips, as the registry's SMS button does.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' Every listed row is used, not only the selected ones.
        If DataGridView6.RowCount > 0 Then
            If Principale.ControllaFileSMS() = True Then
                Dim elencoIDCliente As String = ""
                For i = 0 To DataGridView6.RowCount - 1
                    ' The customer IDs are joined with a trailing "|". IDs 12 and 40 give the
                    ' argument "Singolo=12|40|". Shell with Wait False returns without waiting for
                    ' the program.
                    elencoIDCliente &= DataGridView6.Item(16, i).Value & "|"
                Next
                Shell(Application.StartupPath & "/Sms_Pub.exe" & " Singolo=" & elencoIDCliente, AppWinStyle.NormalFocus, False)
            Else
                Principale.TextBoxSMS.Text = "0"
                ControlloModuloSMS()
            End If
        Else
            MsgBox("L'elenco è vuoto!!!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    '----------------------------------------------------------------------Stampe-------------------------------------------
    Private Sub Anteprima(ByVal Documento As Printing.PrintDocument)
        If DataGridView6.RowCount = 0 Then
            MsgBox("L'elenco è vuoto!!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' A new dialog is built for each preview and the previous one is disposed first.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = Documento
        ' A printer name in Principale.TextBox8 overrides the default printer for this document.
        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Anteprima(PrintDocument1)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Anteprima(PrintDocument2)
    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' BeginPrint runs at the start of every print job, both for the preview and for printing
        ' from it. Resetting STARTC here makes each job start from the first row.
        STARTC = 0
        ENDC = DataGridView6.RowCount
    End Sub

    ''' <summary>
    ''' The listed slips, two a page, on the ArcImg "Bollettino Intero" form: payee and account,
    ''' amount in figures and words, reason, payer, stamped when paid.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Font1 As New Font("Arial", 10)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' There are two slots per page: slot 0 at y 0 and slot 1 at y 500, each with a form image
        ' 370 high. Five rows print as 2, 2 and 1, so three pages.
        For posto As Integer = 0 To 1
            If STARTC >= ENDC Then Exit For
            Dim y As Integer = posto * 500
            ' The IDs are read from the grid, so the list must not be reloaded while a print job
            ' runs.
            Dim IDBoll As Object = DataGridView6.Item(0, STARTC).Value
            Dim cmd As New OleDb.OleDbCommand("SELECT CODBAR,Importo,CifraLettere,Contenuto,Pagato,IBAN FROM Bollettini WHERE ID=?", objConnection)
            cmd.Parameters.AddWithValue("?", IDBoll)
            Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
            Rdr.Read()
            e.Graphics.DrawImage(ArcImg.PictureBox12.Image, 0, y, 800, 370)
            e.Graphics.DrawString(LeggiRiga("SELECT Intestato FROM IntestazioneBollettini WHERE IDBollettino=?", IDBoll), Font1, Brushes.Black, 60, y + 60)
            e.Graphics.DrawString(LeggiRiga("SELECT CC FROM IntestazioneBollettini WHERE IDBollettino=?", IDBoll), Font1, Brushes.Black, 60, y + 80)
            e.Graphics.DrawString(Rdr.Item(5).ToString, Font1, Brushes.Black, 60, y + 100)
            e.Graphics.DrawString(Rdr.Item(0).ToString, Font1, Brushes.Black, 500, y + 60)
            If IsNumeric(Rdr.Item(1)) Then e.Graphics.DrawString(Format(CDbl(Rdr.Item(1)), "0.00"), Font1, Brushes.Black, 600, y + 100)
            e.Graphics.DrawString(Rdr.Item(2).ToString, Font1, Brushes.Black, 60, y + 120)
            e.Graphics.DrawString(Rdr.Item(3).ToString, Font1, Brushes.Black, 60, y + 140)
            ' The paid flag is kept before Rdr.Close, because columns cannot be read after the
            ' reader closes. The stamp is drawn last, over the text.
            Dim Pagato As Boolean = (Rdr.Item(4).ToString = "SI")
            Rdr.Close()
            Dim cmd1 As New OleDb.OleDbCommand("SELECT Eseguito,CoFisc,Indirizzo,Cap,Località FROM ClienteBollettini WHERE idbollettino=?", objConnection)
            cmd1.Parameters.AddWithValue("?", IDBoll)
            Dim Rdr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader
            If Rdr1.Read() Then
                e.Graphics.DrawString(Rdr1.Item(0).ToString & " " & Rdr1.Item(1).ToString, Font1, Brushes.Black, 60, y + 220)
                e.Graphics.DrawString(Rdr1.Item(2).ToString & " - " & Rdr1.Item(3).ToString & " " & Rdr1.Item(4).ToString, Font1, Brushes.Black, 60, y + 245)
            End If
            Rdr1.Close()
            If Pagato Then e.Graphics.DrawImage(ArcImg.TimbroPagato.Image, 500, y + 150, 200, 100)
            STARTC += 1
        Next
        ' While rows remain, the next PrintPage call continues from STARTC.
        e.HasMorePages = (STARTC < ENDC)
    End Sub

    Private Sub PrintDocument2_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint
        NumPagParziale = 0
        RigheParziali = 0
        ' The / operator returns a Double in VB, so Ceiling rounds up. 45 rows at 20 per page give
        ' 3 pages.
        NumPagineINT = Math.Ceiling(DataGridView6.RowCount / RigheAssegnatePerPagina)
    End Sub

    ''' <summary>
    ''' The list of the slips shown, RigheAssegnatePerPagina rows a page, with the total on the
    ''' last page.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Dim Font1 As New Font("Arial", 9)
        Dim Font2 As New Font("Arial", 12, FontStyle.Bold)
        NumPagParziale += 1
        e.Graphics.DrawString("Elenco Bollettini", Font2, Brushes.Black, 40, 40)
        ' Colonne selects the grid columns code, payer, year, content, amount, due date, paid and
        ' deposited. X gives each column's left edge, so the two arrays must have the same length.
        Dim Colonne() As Integer = {1, 2, 3, 4, 5, 6, 10, 13}
        Dim X() As Integer = {40, 140, 330, 375, 520, 590, 665, 715}
        For c As Integer = 0 To Colonne.Length - 1
            e.Graphics.DrawString(DataGridView6.Columns(Colonne(c)).HeaderText, Font1, Brushes.Black, X(c), 80)
        Next
        Dim y As Integer = 100
        Dim riga As Integer = 0
        ' RigheParziali carries the row position from page to page, while riga counts only the
        ' rows on this page.
        While riga < RigheAssegnatePerPagina And RigheParziali < DataGridView6.RowCount
            For c As Integer = 0 To Colonne.Length - 1
                ' Appending "" turns an empty cell (Nothing) into "". Text longer than 30
                ' characters is cut to fit the column.
                Dim testo As String = DataGridView6.Item(Colonne(c), RigheParziali).Value & ""
                If testo.Length > 30 Then testo = testo.Substring(0, 30)
                e.Graphics.DrawString(testo, Font1, Brushes.Black, X(c), y)
            Next
            y += 30
            riga += 1
            RigheParziali += 1
        End While
        ' The total is printed once, after the last row. It sums column 5, which holds the amounts
        ' as text with two decimals; empty cells are skipped.
        If RigheParziali >= DataGridView6.RowCount Then
            Dim Totale As Double = 0
            For i As Integer = 0 To DataGridView6.RowCount - 1
                If IsNumeric(DataGridView6.Item(5, i).Value) Then Totale += CDbl(DataGridView6.Item(5, i).Value)
            Next
            e.Graphics.DrawString("Totale: " & Format(Totale, "0.00") & " (" & DataGridView6.RowCount & " bollettini)", Font1, Brushes.Black, 40, y + 10)
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If
        ' The footer uses NumPagineINT from BeginPrint, as in "Pagina 2 di 3".
        e.Graphics.DrawString("Pagina " & NumPagParziale & " di " & NumPagineINT, Font1, Brushes.Black, 650, 1080)
    End Sub

End Class
