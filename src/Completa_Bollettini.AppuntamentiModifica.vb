' Loads, edits and deletes rows of the Scadenzario table through the shared OleDb connection
' objConnection, opening it whenever it is closed, and logs each edit or delete as a row in
' Operazioni under the user name shown in TextBox6 of the Principale form. riempidatiappuntamento
' fills the editing controls from the row selected in DataGridView4. modifica writes those
' controls back to the row whose ID is in the grid's current first cell, with comandoScadenzario
' binding the positional parameters. assegnaABB creates an Abbonamenti row for the package chosen
' in ComboBox4 and copies that package's service and product slots into ABBControlS and
' ABBControlP.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites the Scadenzario row selected in DataGridView4 from the form controls, then logs the
    ''' change; any runtime error jumps to errore, so later steps are skipped and the error is shown
    ''' and logged.
    ''' </summary>
    Private Sub modifica()
        On Error GoTo errore
        Dim SQL As String
        ' The note text is stored across four columns, Nota1 to Nota4, of at most 250 characters
        ' each; every slot starts empty so unused ones are written as empty strings.
        Dim nota(3) As String
        nota(0) = ""
        nota(1) = ""
        nota(2) = ""
        nota(3) = ""
        ' A 600-character note gives chunks 0-250 and 250-500, then 100 is not over 250, so
        ' 500-600 goes to nota(2) and the loop exits with nota(3) empty; a note of exactly 250
        ' goes whole into nota(0), and text past 1000 characters is not stored.
        For i = 0 To 3
            If TextBox26.Text.Length - 250 * i > 250 Then
                nota(i) = TextBox26.Text.Substring(250 * i, 250)
            Else
                nota(i) = TextBox26.Text.Substring(250 * i, TextBox26.Text.Length - 250 * i)
                Exit For
            End If
        Next

        ' Every database step checks the shared connection first, because it may have been left
        ' closed.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim dataconvert As Date = DateTimePicker4.Value.Date
        ' The date goes into the SQL as a #month/day/year# literal, the order Access SQL reads
        ' such literals in, whatever the machine's regional format.
        Dim datainserimento = dataconvert.Month & "/" & dataconvert.Day & "/" & dataconvert.Year
        ' Only the hour is stored: "9:00" becomes "9", and riempidatiappuntamento appends ":00"
        ' again when loading.
        Dim orario = Replace(ComboBox2.Text, ":00", "")
        Dim dataconvert1 As Date = DateTimePicker5.Value.Date
        Dim data = dataconvert1.Month & "/" & dataconvert1.Day & "/" & dataconvert1.Year
        ' Int converts the cell text through a number, so a non-numeric or empty cell raises an
        ' error and sends control to errore.
        Dim ID As Integer = Int(DataGridView4.CurrentRow.Cells(0).Value.ToString())
        ' With CheckBox1 checked the row is marked done (Fatto='S') and DataFatto is taken from
        ' TextBox12; CDate fails on text that is not a date, which aborts the update.
        If CheckBox1.Checked = True Then
            Dim dataconvert2 As Date = CDate(TextBox12.Text)
            Dim datafatto = dataconvert2.Month & "/" & dataconvert2.Day & "/" & dataconvert2.Year
            SQL = "UPDATE Scadenzario SET "
            ' OleDb binds ? placeholders by position, not by name, so the order here must match
            ' the order comandoScadenzario adds the parameters: Orario, Campo1-3, Nota1-4,
            ' Campo4-6.
            SQL &= "Data=#" & data & "#,Orario=?,Campo1=?,Campo2=?,Campo3=?,"
            SQL &= "Nota1=?,Nota2=?,Nota3=?,Nota4=?,Datainserimento=#" & datainserimento & "#,"
            SQL &= "Fatto='S',DataFatto=#" & datafatto & "#,"
            SQL &= "Campo4=?,Campo5=?,Campo6=? WHERE ID=" & ID
            comandoScadenzario(SQL, orario, nota).ExecuteScalar()
        Else
            SQL = "UPDATE Scadenzario SET "
            SQL &= "Data=#" & data & "#,Orario=?,Campo1=?,Campo2=?,Campo3=?,"
            SQL &= "Nota1=?,Nota2=?,Nota3=?,Nota4=?,Datainserimento=#" & datainserimento & "#,"
            ' Unchecked marks the row not done and leaves DataFatto as it was.
            SQL &= "Fatto='N',"
            SQL &= "Campo4=?,Campo5=?,Campo6=? WHERE ID=" & ID
            comandoScadenzario(SQL, orario, nota).ExecuteScalar()
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Utente As String = My.Forms.Principale.TextBox6.Text
        ' Data and Ora are built from the current time as quoted text; only Testo and Utente are
        ' passed as parameters.
        SQL = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
        Dim objComando66 As New OleDbCommand(SQL, objConnection)
        objComando66.Parameters.AddWithValue("@Testo", "Modificato il contatto: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " Del " & DateTimePicker5.Value.Date & " Ore:" & ComboBox2.Text)
        objComando66.Parameters.AddWithValue("@Utente", Utente)
        objComando66.ExecuteScalar()
        MsgBox("Il Contatto è stato modificato.")
' The success path also falls through to this label; Err.Number is then zero, so nothing is shown
' or logged.
errore:
        If Err.Number Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The error is appended to Error.log in the program's startup folder, with
            ' day/month/year, time, number and description.
            File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Builds the command for either UPDATE text in modifica, adding the eleven values in the same
    ''' order as the ? placeholders; TextBox16, 15 and 14 feed Campo1-3, and TextBox11, 10 and 4
    ''' feed Campo4-6.
    ''' </summary>
    Private Function comandoScadenzario(SQL As String, orario As String, nota() As String) As OleDbCommand
        Dim objComando As New OleDbCommand(SQL, objConnection)
        objComando.Parameters.AddWithValue("@Orario", orario)
        objComando.Parameters.AddWithValue("@Campo1", TextBox16.Text)
        objComando.Parameters.AddWithValue("@Campo2", TextBox15.Text)
        objComando.Parameters.AddWithValue("@Campo3", TextBox14.Text)
        objComando.Parameters.AddWithValue("@Nota1", nota(0))
        objComando.Parameters.AddWithValue("@Nota2", nota(1))
        objComando.Parameters.AddWithValue("@Nota3", nota(2))
        objComando.Parameters.AddWithValue("@Nota4", nota(3))
        objComando.Parameters.AddWithValue("@Campo4", TextBox11.Text)
        objComando.Parameters.AddWithValue("@Campo5", TextBox10.Text)
        objComando.Parameters.AddWithValue("@Campo6", TextBox4.Text)
        Return objComando
    End Function

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
    End Sub

    ''' <summary>
    ''' Deletes the Scadenzario row whose ID is in the current grid row's first cell, then logs the
    ''' deletion in Operazioni the same way modifica does.
    ''' </summary>
    Private Sub elimina()
        On Error GoTo errore
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim SQL As String
        Dim ID As Integer = Int(DataGridView4.CurrentRow.Cells(0).Value.ToString())
        ' The ID is an Integer from Int, so only a number can reach this SQL text.
        SQL = "DELETE FROM Scadenzario WHERE ID=" & ID
        Call New OleDbCommand(SQL, objConnection).ExecuteScalar()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Utente As String = My.Forms.Principale.TextBox6.Text
        SQL = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
        Dim objComando66 As New OleDbCommand(SQL, objConnection)
        ' The log text is built from the form controls, which still hold the deleted row's values
        ' filled in by riempidatiappuntamento.
        objComando66.Parameters.AddWithValue("@Testo", "Eliminato il contatto: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " Del " & DateTimePicker5.Value.Date & " Ore:" & ComboBox2.Text)
        objComando66.Parameters.AddWithValue("@Utente", Utente)
        objComando66.ExecuteScalar()
        MsgBox("Il Contatto è stato eliminato.")
errore:
        If Err.Number Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Disables each input modifica reads from except TextBox12, leaving the loaded values visible
    ''' but not editable.
    ''' </summary>
    Private Sub disattivacampi()
        TextBox16.Enabled = False
        TextBox15.Enabled = False
        TextBox14.Enabled = False
        TextBox4.Enabled = False

        TextBox11.Enabled = False
        TextBox10.Enabled = False
        TextBox26.Enabled = False
        ComboBox2.Enabled = False
        CheckBox1.Enabled = False
        DateTimePicker4.Enabled = False
        DateTimePicker5.Enabled = False
    End Sub

    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
    End Sub

    ''' <summary>
    ''' Copies the Scadenzario row selected in DataGridView4 into the editing controls, in the same
    ''' column layout modifica writes back, and sets IDappuntamento from column 0.
    ''' </summary>
    Private Sub riempidatiappuntamento()
        On Error GoTo errore
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim SQL As String
        ' SELECT * is read by position below, so the mapping depends on the table's column order:
        ' 1 Data, 2 hour, 3-5 Campo1-3, 6-9 note chunks, 10 insertion date, 11 Fatto, 12
        ' DataFatto, 13-15 Campo4-6.
        SQL = "SELECT * FROM Scadenzario WHERE ID =" & DataGridView4.CurrentRow.Cells(0).Value
        Dim objComando As New OleDbCommand(SQL, objConnection)
        Dim objLettore As OleDbDataReader = objComando.ExecuteReader()
        objLettore.Read()
        IDappuntamento = objLettore(0)
        ' The stored hour, such as "9", is turned into the list form "9:00" to match the items in
        ' ComboBox2.
        Dim oralif = objLettore(2).ToString() & ":00"
        ComboBox2.SelectedItem = oralif.ToString()
        ' When the hour is not one of the list items, SelectedItem leaves the previous text, so the
        ' value is typed in directly.
        If ComboBox2.Text <> oralif.ToString() Then
            ComboBox2.Text = oralif.ToString()
        End If

        TextBox16.Text = objLettore(3).ToString()
        TextBox15.Text = objLettore(4).ToString()
        TextBox14.Text = objLettore(5).ToString()
        TextBox11.Text = objLettore(13).ToString()
        TextBox10.Text = objLettore(14).ToString()
        TextBox4.Text = objLettore(15).ToString()
        ' The four note chunks are joined back into one text, which modifica splits again on save.
        TextBox26.Text = objLettore(6).ToString() & objLettore(7).ToString() & objLettore(8).ToString() & objLettore(9).ToString()

        Dim datascad As Date = objLettore(10)
        DateTimePicker5.Value = objLettore(1)
        DateTimePicker4.Value = objLettore(10)
        ' A done row ("S") shows CheckBox1 and TextBox12 with its completion date and hides
        ' Button6; otherwise these are hidden, TextBox12 is cleared and Button6 is offered
        ' instead.
        If objLettore(11).ToString() = "S" Then
            CheckBox1.Visible = True
            TextBox12.Visible = True
            Button6.Visible = False
            CheckBox1.Checked = True
            Dim datafatto As Date = objLettore(12)
            TextBox12.Text = datafatto.Date
        Else
            CheckBox1.Visible = False
            TextBox12.Visible = False
            Button6.Visible = True
            Button6.Enabled = True
            CheckBox1.Checked = False
            TextBox12.Text = ""
        End If
        ComboBox2.SelectedItem = objLettore(2).ToString() & ":00"
        objLettore.Close()
errore:
        ' Closes the reader on both the success and error paths, so the shared connection can run
        ' later commands; it is Nothing if the error came before ExecuteReader.
        If objLettore IsNot Nothing AndAlso Not objLettore.IsClosed Then objLettore.Close()
        If Err.Number Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    Private Sub DataGridView4_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellContentClick
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
    End Sub

    ''' <summary>
    ''' Creates a subscription for the package selected in ComboBox4 and the client in the
    ''' form-level ID, then adds one control row per filled service or product slot; it has no error
    ''' handler, so failures reach the caller.
    ''' </summary>
    Private Sub assegnaABB()
        Dim SQL As String = ""
        Dim cnt As Integer = 0
        ' The start date from DateTimePicker6 becomes Data1 of every control row, as a
        ' month/day/year literal.
        Dim datainserimento As String = DateTimePicker6.Value.Date.Month & "/" & DateTimePicker6.Value.Date.Day & "/" & DateTimePicker6.Value.Date.Year
        Dim datarif As DateTime
        Dim dataoggi As String = Date.Today.Date
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Nothing is inserted unless a Pacchetti row with this ID exists.
        SQL = "SELECT count(*) FROM Pacchetti WHERE ID=" & ComboBox4.SelectedItem
        Dim objComando1 As New OleDbCommand(SQL, objConnection)
        Dim objLettore1 As OleDbDataReader = objComando1.ExecuteReader()
        objLettore1.Read()
        cnt = objLettore1(0)
        objLettore1.Close()
        If cnt > 0 Then
            SQL = "SELECT Prezzo FROM Pacchetti WHERE ID = " & ComboBox4.SelectedItem
            Dim objComando5 As New OleDbCommand(SQL, objConnection)
            Dim objLettore5 As OleDbDataReader = objComando5.ExecuteReader()
            objLettore5.Read()
            SQL = "INSERT INTO Abbonamenti "
            SQL &= " (IDPacchetto,IDCliente,DataInserimento,Prezzo) "
            SQL &= "VALUES"
            ' The package price is read from the still-open objLettore5 and passed as a text
            ' parameter.
            SQL &= " ('" & ComboBox4.SelectedItem & "','" & ID & "',#" & datainserimento & "#,?) "
            Dim objComando32 As New OleDbCommand(SQL, objConnection)
            objComando32.Parameters.AddWithValue("@Prezzo", objLettore5(0).ToString())
            objComando32.ExecuteScalar()
            objLettore5.Close()
            ' The highest ID in Abbonamenti is taken as the row just inserted and links the
            ' control rows below to it.
            SQL = "SELECT ID,Prezzo FROM Abbonamenti ORDER BY ID DESC"
            Dim objComando1w As New OleDbCommand(SQL, objConnection)
            Dim objLettore1w As OleDbDataReader = objComando1w.ExecuteReader()
            objLettore1w.Read()
            Dim IDABB As Integer = objLettore1w(0)
            objLettore1w.Close()
            ' The package has five service slots, IDServizio1-5 with quantities NumeroS1-5; each
            ' pass re-reads the package row for its slot.
            For i = 0 To 4
                SQL = "SELECT IDServizio" & i + 1 & ",Tipo,Durata,NumeroS" & i + 1 & ",Modo,Sconto FROM Pacchetti WHERE ID=" & ComboBox4.SelectedItem
                Dim objComando8 As New OleDbCommand(SQL, objConnection)
                Dim objLettore8 As OleDbDataReader = objComando8.ExecuteReader()
                objLettore8.Read()
                ' A non-zero Durata sets Data2 to the start plus that many months; AddMonths
                ' clamps the day, so a start on the 31st with Durata 1 lands on the last day of
                ' the next month. Null or zero Durata makes Data2 equal the start.
                If Not IsDBNull(objLettore8(2)) AndAlso objLettore8(2) <> 0 Then
                    datarif = DateTimePicker6.Value.Date.AddMonths(objLettore8(2))
                    dataoggi = datarif.Month & "/" & datarif.Day & "/" & datarif.Year
                Else
                    dataoggi = datainserimento
                End If
                ' An empty or null service slot converts to "", so no control row is written for
                ' it; Usato starts at 0.
                If objLettore8(0).ToString() <> "" Then
                    SQL = "INSERT INTO ABBControlS "
                    SQL &= " (IDAbbonamento,IDPacchetto,IDServizio,IDCliente,"
                    SQL &= "Tipo,Data1,Data2,"
                    SQL &= "QTA,Modo,Sconto,Usato) "
                    SQL &= "VALUES"
                    SQL &= " (" & IDABB & "," & ComboBox4.SelectedItem & ",?," & ID & ","
                    SQL &= "?,#" & datainserimento & "#,#" & dataoggi & "#,"
                    SQL &= "?,?,?,0) "
                    Dim objComando16 As New OleDbCommand(SQL, objConnection)
                    objComando16.Parameters.AddWithValue("@IDServizio", objLettore8(0))
                    objComando16.Parameters.AddWithValue("@Tipo", objLettore8(1).ToString())
                    objComando16.Parameters.AddWithValue("@QTA", objLettore8(3))
                    objComando16.Parameters.AddWithValue("@Modo", objLettore8(4).ToString())
                    objComando16.Parameters.AddWithValue("@Sconto", objLettore8(5).ToString())
                    objComando16.ExecuteScalar()
                End If
                objLettore8.Close()
            Next
            ' Product slots IDProdotto1-5 and NumeroP1-5 are copied the same way into ABBControlP.
            For j = 0 To 4
                SQL = "SELECT IDProdotto" & j + 1 & ",Tipo,Durata,NumeroP" & j + 1 & ",Modo,Sconto FROM Pacchetti WHERE ID=" & ComboBox4.SelectedItem
                Dim objComando8 As New OleDbCommand(SQL, objConnection)
                Dim objLettore8 As OleDbDataReader = objComando8.ExecuteReader()
                objLettore8.Read()
                ' Data2 reuses dataoggi from the service loop, which is the same for every slot
                ' because Durata is read from the same package row.
                If objLettore8(0).ToString() <> "" Then
                    SQL = "INSERT INTO ABBControlP "
                    SQL &= " (IDAbbonamento,IDPacchetto,IDProdotto,IDCliente,"
                    SQL &= "Tipo,Data1,Data2,"
                    SQL &= "QTA,Modo,Sconto,Usato) "
                    SQL &= "VALUES"
                    SQL &= " (" & IDABB & "," & ComboBox4.SelectedItem & ",?," & ID & ","
                    SQL &= "?,#" & datainserimento & "#,#" & dataoggi & "#,"
                    SQL &= "?,?,?,0) "
                    Dim objComando16 As New OleDbCommand(SQL, objConnection)
                    objComando16.Parameters.AddWithValue("@IDProdotto", objLettore8(0))
                    objComando16.Parameters.AddWithValue("@Tipo", objLettore8(1).ToString())
                    objComando16.Parameters.AddWithValue("@QTA", objLettore8(3))
                    objComando16.Parameters.AddWithValue("@Modo", objLettore8(4).ToString())
                    objComando16.Parameters.AddWithValue("@Sconto", objLettore8(5).ToString())
                    objComando16.ExecuteScalar()
                End If
                objLettore8.Close()
            Next
        End If
    End Sub
End Class
