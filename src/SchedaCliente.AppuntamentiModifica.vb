' Edits, deletes and displays Scadenzario appointments on the customer form, and also shows
' package details and runs subscription actions. Clicking a row of DataGridView4 loads its record
' into the detail controls through riempidatiappuntamento. modifica writes those controls back and
' elimina removes the record, and each of them then adds a line to Operazioni. Loading, saving and
' deleting all take the ID from the first cell of DataGridView4's current row, so that row must
' still be the loaded record when saving or deleting. Every query uses the shared objConnection,
' which is opened on demand and never closed here.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

    'Dichiarazione oggetto globale
    Private IDappuntamento As Integer

#Region "Eliminazione appuntamento"
    ''' <summary>
    ''' Writes the detail controls back onto the Scadenzario row whose ID is in the first cell of
    ''' DataGridView4's current row, then logs the change in Operazioni. Any runtime error jumps to
    ''' errore, including a failed date conversion or a grid with no current row, so nothing after
    ''' the failing step runs.
    ''' </summary>
    Private Sub modifica()
        On Error GoTo errore 'manda il controllo alla riga errore: se si verifica un errore

        Dim strsql As String
        Dim Stringanote(3) As String
        Dim i As Integer

        ' Every slot starts as an empty string so the Nota columns past the end of the text
        ' receive "" as their parameter value.
        Stringanote(0) = ""
        Stringanote(1) = ""
        Stringanote(2) = ""
        Stringanote(3) = ""
        'Inserisco le note
        For i = 0 To 3
            ' The note text is cut into 250-character chunks for Nota1 to Nota4. For 600
            ' characters, i=0 and i=1 take 0-249 and 250-499 because 600 and 350 remain, then i=2
            ' takes the last 100 and exits, leaving Nota4 empty. Only the first 1000 characters
            ' are stored, and an empty text gives four empty strings.
            If TextBox26.Text.Length - 250 * i > 250 Then
                Stringanote(i) = TextBox26.Text.Substring(250 * i, 250)
            Else
                Stringanote(i) = TextBox26.Text.Substring(250 * i, TextBox26.Text.Length - 250 * i)
                Exit For
            End If
        Next

        ' The connection is opened only when closed and is left open when the method returns.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        'Modifico il campo note con Inserimento note

        Dim date2 As Date
        Dim datacorrente As Object
        Dim Orario As Object
        Dim dataappuntamento As Object

        date2 = DateTimePicker4.Value.Date
        datacorrente = date2
        ' The hour is stored without its ":00" suffix, so "9:00" becomes "9";
        ' riempidatiappuntamento appends ":00" again when reloading.
        Orario = Replace(ComboBox2.Text, ":00", "")

        date2 = DateTimePicker5.Value.Date
        dataappuntamento = date2

        Dim num As Integer
        ' This is the same first-cell ID that elimina and riempidatiappuntamento use to find the
        ' record.
        num = Int(DataGridView4.CurrentRow().Cells(0).Value.ToString)

        ' A checked CheckBox1 marks the appointment done: Fatto becomes 'S' and the date typed in
        ' TextBox12 is saved as DataFatto. Otherwise Fatto becomes 'N' and DataFatto is left as it
        ' is.
        If CheckBox1.Checked = True Then
            ' The text is converted using the current culture; text that is not a date raises an
            ' error, and the update is then skipped.
            date2 = TextBox12.Text
            Dim datafatto As Object
            datafatto = date2

            strsql = "UPDATE Scadenzario SET "
            strsql = strsql & "Data=?,Orario=?,Campo1=?,Campo2=?,Campo3=?,"
            strsql = strsql & "Nota1=?,Nota2=?,Nota3=?,Nota4=?,Datainserimento=?,"
            strsql = strsql & "Fatto='S',DataFatto=?,"
            strsql = strsql & "Campo4=?,Campo5=?,Campo6=? WHERE ID=" & num
            ' The adapter only carries its SelectCommand, which runs the UPDATE. OleDb binds the ?
            ' placeholders by position, so the Add calls must follow the column order in strsql,
            ' and the parameter names play no part in the matching.
            Dim databtt1 As New OleDbDataAdapter(strsql, objConnection)         'modifica il campo
            databtt1.SelectCommand.Parameters.Add("@Data", OleDbType.Date).Value = dataappuntamento
            databtt1.SelectCommand.Parameters.AddWithValue("@Orario", Orario)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo1", TextBox16.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo2", TextBox15.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo3", TextBox14.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Nota1", Stringanote(0))
            databtt1.SelectCommand.Parameters.AddWithValue("@Nota2", Stringanote(1))
            databtt1.SelectCommand.Parameters.AddWithValue("@Nota3", Stringanote(2))
            databtt1.SelectCommand.Parameters.AddWithValue("@Nota4", Stringanote(3))
            databtt1.SelectCommand.Parameters.Add("@Datainserimento", OleDbType.Date).Value = datacorrente
            ' DataFatto sits between Datainserimento and Campo4 in this branch's SQL, which is why
            ' this branch adds one parameter more than the other.
            databtt1.SelectCommand.Parameters.Add("@DataFatto", OleDbType.Date).Value = datafatto
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo4", TextBox11.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo5", TextBox10.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo6", TextBox4.Text)
            databtt1.SelectCommand.ExecuteScalar()
        Else
            strsql = "UPDATE Scadenzario SET "
            strsql = strsql & "Data=?,Orario=?,Campo1=?,Campo2=?,Campo3=?,"
            strsql = strsql & "Nota1=?,Nota2=?,Nota3=?,Nota4=?,Datainserimento=?,"
            strsql = strsql & "Fatto='N',"
            strsql = strsql & "Campo4=?,Campo5=?,Campo6=? WHERE ID=" & num
            Dim databtt1 As New OleDbDataAdapter(strsql, objConnection)         'modifica il campo
            databtt1.SelectCommand.Parameters.Add("@Data", OleDbType.Date).Value = dataappuntamento
            databtt1.SelectCommand.Parameters.AddWithValue("@Orario", Orario)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo1", TextBox16.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo2", TextBox15.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo3", TextBox14.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Nota1", Stringanote(0))
            databtt1.SelectCommand.Parameters.AddWithValue("@Nota2", Stringanote(1))
            databtt1.SelectCommand.Parameters.AddWithValue("@Nota3", Stringanote(2))
            databtt1.SelectCommand.Parameters.AddWithValue("@Nota4", Stringanote(3))
            databtt1.SelectCommand.Parameters.Add("@Datainserimento", OleDbType.Date).Value = datacorrente
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo4", TextBox11.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo5", TextBox10.Text)
            databtt1.SelectCommand.Parameters.AddWithValue("@Campo6", TextBox4.Text)
            databtt1.SelectCommand.ExecuteScalar()
        End If

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()    'Se la connessione non è attiva lo attiva

        ' The text in Principale.TextBox6 is stored as the Utente of the log row.
        Dim a As String = Principale.TextBox6.Text
        'Memorizzare l'operazione nel database
        strsql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim databtt2 As New OleDbDataAdapter(strsql, objConnection)         'modifica il campo
        ' Date and time are stored as text, and Ora has no zero padding, so 9:05 is logged as
        ' "9:5".
        databtt2.SelectCommand.Parameters.AddWithValue("@Data", CStr(Now.Date))
        databtt2.SelectCommand.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
        databtt2.SelectCommand.Parameters.AddWithValue("@Testo", "Modificato il contatto: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " Del " & DateTimePicker5.Value.Date & " Ore:" & ComboBox2.Text)
        databtt2.SelectCommand.Parameters.AddWithValue("@Utente", a)
        databtt2.SelectCommand.ExecuteScalar()

        MsgBox("Il Contatto è stato modificato.")

        Exit Sub
' Shows the error number, then appends the date, time, number and description to Error.log in the
' application's startup folder. There is no transaction, so if the log insert fails the update has
' already been saved.
errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Convert.ToString(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim sqlato As String = Application.StartupPath & "\Error.log"
            File.AppendAllText(sqlato, DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' After a confirmed delete, the detail controls are cleared and locked, the grid is rebuilt
    ''' from the database and the buttons return to their starting state. elimina reports its own
    ''' errors, so this reset runs even when the delete did not happen.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If MsgBox("Eliminare la scadenza selezionata?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            elimina()
            cancellacampi()
            disattivacampi()

            DataGridView4.Rows.Clear()
            riempilistaappuntamenti()

            Button5.Enabled = True
            Button9.Enabled = False
            Button7.Enabled = False
            Button8.Enabled = False
            Button3.Enabled = False
            Button6.Visible = False
            CheckBox1.Visible = False
            TextBox12.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Deletes the Scadenzario row identified by the current grid row, then writes an "Eliminato"
    ''' entry to Operazioni using the details still shown in the controls. Button3_Click clears
    ''' those controls only after this method returns.
    ''' </summary>
    Private Sub elimina()
        On Error GoTo errore 'manda il controllo alla riga errore: se si verifica un errore

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()    'Se la connessione non è attiva lo attiva

        Dim num As Integer
        Dim strsql As String

        'Inizio eliminazione riga nel datagrid e del campo col database
        num = Int(DataGridView4.CurrentRow().Cells(0).Value.ToString)

        strsql = "DELETE FROM Scadenzario WHERE ID=" & num
        Dim databtt As New OleDbDataAdapter(strsql, objConnection)         'elimina il record
        databtt.SelectCommand.ExecuteScalar()
        'Fine eliminazione riga e campo col database

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()    'Se la connessione non è attiva lo attiva

        Dim a As String = Principale.TextBox6.Text

        'Memorizzare l'operazione nel database
        strsql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim databtt2 As New OleDbDataAdapter(strsql, objConnection)         'modifica il campo
        databtt2.SelectCommand.Parameters.AddWithValue("@Data", CStr(Now.Date))
        databtt2.SelectCommand.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
        databtt2.SelectCommand.Parameters.AddWithValue("@Testo", "Eliminato il contatto: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " Del " & DateTimePicker5.Value.Date & " Ore:" & ComboBox2.Text)
        databtt2.SelectCommand.Parameters.AddWithValue("@Utente", a)
        databtt2.SelectCommand.ExecuteScalar()

        MsgBox("Il Contatto è stato eliminato.")

        Exit Sub
errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Convert.ToString(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim sqlato As String = Application.StartupPath & "\Error.log"
            File.AppendAllText(sqlato, DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Locks every editable detail control, so the appointment cannot be changed until a grid row
    ''' is clicked again.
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

#End Region

    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        ' RowIndex is -1 for the column header, which has no record to load.
        If e.RowIndex <> -1 Then
            riempidatiappuntamento()
            attivacampi()
            Button5.Enabled = True
            Button8.Enabled = True
            Button3.Enabled = True 'eliminazione
            Button7.Enabled = True 'modifica
        End If
    End Sub

    ''' <summary>
    ''' Loads the record of the current grid row into the detail controls and keeps its ID in
    ''' IDappuntamento. The ordinals pair with the fields modifica writes: 1 Data, 2 Orario, 3-5 and
    ''' 13-15 the six Campo fields, 6-9 the note chunks, 10 Datainserimento, 11 Fatto, 12 DataFatto.
    ''' </summary>
    Private Sub riempidatiappuntamento()
        On Error GoTo errore 'manda il controllo alla riga errore: se si verifica un errore
        Dim strsql As String

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()    'Se la connessione non è attiva lo attiva

        strsql = "SELECT * FROM Scadenzario WHERE ID =" & DataGridView4.CurrentRow.Cells(0).Value         'crea l'instruzione per ottenere il database
        Dim adattatore As New OleDbCommand(strsql, objConnection)        'crea le istruzioni per inserire nella connection il database

        Dim dr As OleDbDataReader = adattatore.ExecuteReader     ' fa eseguire all'adattatore le istruzioni
        ' If no record matches, Read returns False and the first field access raises an error that
        ' is handled at errore.
        dr.Read()   'legge una linea 
        IDappuntamento = dr(0)


        Dim orario As Object
        ' This rebuilds the combo item text. If no item matches, Text keeps the previous value and
        ' the value is set directly.
        orario = dr(2).ToString & ":00"
        ComboBox2.SelectedItem = orario.ToString
        If ComboBox2.Text <> orario.ToString Then ComboBox2.Text = orario.ToString

        TextBox16.Text = dr(3).ToString        'inserisce il valore del campo nella text
        TextBox15.Text = dr(4).ToString        'inserisce il valore del campo nella text
        TextBox14.Text = dr(5).ToString        'inserisce il valore del campo nella text
        TextBox11.Text = dr(13).ToString        'inserisce il valore del campo nella text
        TextBox10.Text = dr(14).ToString        'inserisce il valore del campo nella text
        TextBox4.Text = dr(15).ToString        'inserisce il valore del campo nella text
        ' Joining the four chunks restores the note text that modifica split, up to 1000
        ' characters.
        TextBox26.Text = dr(6).ToString & dr(7).ToString & dr(8).ToString & dr(9).ToString        'inserisce il valore del campo nella text

        Dim datafatto As Date
        datafatto = dr(10)
        DateTimePicker5.Value = dr(1)
        DateTimePicker4.Value = dr(10)
        ' "S" is the value modifica writes when CheckBox1 is checked. In that case the completion
        ' date is shown and Button6 is hidden; otherwise Button6 is offered and the completion
        ' fields are hidden and cleared.
        If dr(11).ToString = "S" Then
            CheckBox1.Visible = True
            TextBox12.Visible = True
            Button6.Visible = False
            CheckBox1.Checked = True
            Dim date2 As Date
            date2 = dr(12)
            TextBox12.Text = date2.Date
        Else
            CheckBox1.Visible = False
            TextBox12.Visible = False
            Button6.Visible = True
            Button6.Enabled = True
            CheckBox1.Checked = False
            TextBox12.Text = ""
        End If

        ComboBox2.SelectedItem = dr(2).ToString & ":00"

        dr.Close()      'chiude
        'dati appuntamenti

        Exit Sub
errore:
        ' Closes the reader before reporting, so the shared connection is not left with an open
        ' reader for the next command.
        If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Convert.ToString(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim sqlato As String = Application.StartupPath & "\Error.log"
            File.AppendAllText(sqlato, DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub

    Private Sub DataGridView4_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellContentClick

    End Sub

    ''' <summary>
    ''' Builds and shows a summary of the package chosen in ComboBox4. Columns 5, 7, 9, 11 and 13
    ''' hold service IDs, each with its quantity in the next column, and columns 15 to 23 hold
    ''' product IDs in the same way. For example, for i=2 the service ID comes from column 9 and its
    ''' quantity from column 10.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim strSQL As String
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()    'Se la connessione non è attiva lo attiva

        strSQL = "SELECT * FROM Pacchetti WHERE ID =" & ComboBox4.SelectedItem 'crea l'instruzione per ottenere il database
        Dim adattatore As New OleDbCommand(strSQL, objConnection)        'crea le istruzioni per inserire nella connection il database

        Dim MESSAGGIO As String
        Dim dr2 As OleDbDataReader
        Dim dr3 As OleDbDataReader
        Dim dr As OleDbDataReader = adattatore.ExecuteReader     ' fa eseguire all'adattatore le istruzioni
        Try
        dr.Read()   'legge una linea 

        MESSAGGIO = dr(25).ToString & " Codice " & dr(1).ToString & vbCr & vbCr
        MESSAGGIO = MESSAGGIO & "Descrizione : " & dr(2).ToString & vbCr & vbCr
        MESSAGGIO = MESSAGGIO & "SERVIZI :" & vbCr

        Dim i As Integer
        For i = 0 To 4
            ' A null field turns into an empty string, so the unused slots are skipped.
            If dr(5 + i * 2).ToString = "" Then
            Else
                strSQL = "SELECT * FROM ServiziOLD WHERE ID =" & dr(5 + i * 2) 'crea l'instruzione per ottenere il database
                Dim adattatore2 As New OleDbCommand(strSQL, objConnection)       'crea le istruzioni per inserire nella connection il database
                dr2 = adattatore2.ExecuteReader     ' fa eseguire all'adattatore le istruzioni
                dr2.Read()   'legge una linea 
                MESSAGGIO = MESSAGGIO & " - " & dr2(2).ToString
                ' When the package type in column 25 is "ABBONAMENTO", each line shows the
                ' duration in months from column 4 instead of a quantity. The footer then shows
                ' the price from column 26 instead of the discount in column 27.
                If dr(25).ToString = "ABBONAMENTO" Then
                    MESSAGGIO = MESSAGGIO & " Durata " & dr(4).ToString & " mesi." & vbCr
                Else
                    MESSAGGIO = MESSAGGIO & " N° " & dr(6 + i * 2).ToString & vbCr
                End If
                dr2.Close()
            End If
        Next

        MESSAGGIO = MESSAGGIO & vbCr
        MESSAGGIO = MESSAGGIO & "PRODOTTI :" & vbCr

        For i = 0 To 4
            If dr(15 + i * 2).ToString = "" Then
            Else
                strSQL = "SELECT * FROM Merce WHERE ID =" & dr(15 + i * 2) 'crea l'instruzione per ottenere il database
                Dim adattatore2 As New OleDbCommand(strSQL, objConnection)       'crea le istruzioni per inserire nella connection il database
                dr3 = adattatore2.ExecuteReader     ' fa eseguire all'adattatore le istruzioni
                dr3.Read()   'legge una linea 
                MESSAGGIO = MESSAGGIO & " - " & dr3(3).ToString
                If dr(25).ToString = "ABBONAMENTO" Then
                    MESSAGGIO = MESSAGGIO & " Durata " & dr(4).ToString & " mesi." & vbCr
                Else
                    MESSAGGIO = MESSAGGIO & " N° " & dr(16 + i * 2).ToString & vbCr
                End If
                dr3.Close()
            End If
        Next

        MESSAGGIO = MESSAGGIO & vbCr
        If dr(25).ToString = "ABBONAMENTO" Then
            MESSAGGIO = MESSAGGIO & " Prezzo €" & dr(26).ToString & vbCr
        Else
            MESSAGGIO = MESSAGGIO & " Sconto " & dr(27).ToString & "%" & vbCr
        End If

        MsgBox(MESSAGGIO, MsgBoxStyle.Information, "Info " & dr(25).ToString)
        dr.Close()      'chiude
        Finally
            ' Closes any reader still open, including after an exception part way through the
            ' loops, so the shared connection is free afterwards.
            If dr2 IsNot Nothing AndAlso Not dr2.IsClosed Then dr2.Close()
            If dr3 IsNot Nothing AndAlso Not dr3.IsClosed Then dr3.Close()
            If Not dr.IsClosed Then dr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the action chosen in ComboBox1 and refreshes the subscription list. CANCELLA and
    ''' RINNOVA run only when COMBOMODIFICA is 1. The Operazioni entry below is written in every
    ''' case, including when the guard showed a warning or no case matched.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Select Case ComboBox1.SelectedItem
            Case "ASSEGNA"
                assegnaABB()
                riempiABBONAMENTI()
                MsgBox("Assegnazione avvenuta.", MsgBoxStyle.Information)
            Case "CANCELLA"
                If COMBOMODIFICA = 1 Then
                    cancelaABB()
                    riempiABBONAMENTI()
                    MsgBox("Cancellazione avvenuta.", MsgBoxStyle.Information)
                Else
                    MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
                End If
            Case "RINNOVA"
                If COMBOMODIFICA = 1 Then
                    rinnovaABB()
                    riempiABBONAMENTI()
                    MsgBox("Rinnovo avvenuto.", MsgBoxStyle.Information)
                Else
                    MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
                End If
        End Select
        Button12.Enabled = False
        'Memorizzare l'operazione nel database
        Dim strsql As Object


        If objConnection.State = ConnectionState.Closed Then objConnection.Open()    'Se la connessione non è attiva lo attiva
        Dim a As String = Principale.TextBox6.Text

        strsql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim comando As New OleDbCommand(strsql, objConnection)
        comando.Parameters.AddWithValue("@Data", CStr(Now.Date))
        comando.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
        ' The log text joins the action, the item chosen in ComboBox3 and the customer name from
        ' TextBox1 and TextBox2.
        comando.Parameters.AddWithValue("@Testo", ComboBox1.SelectedItem.ToString & " " & ComboBox3.SelectedItem.ToString & " cliente: " & TextBox1.Text & " " & TextBox2.Text)
        comando.Parameters.AddWithValue("@Utente", a)
        comando.ExecuteScalar()         'modifica il campo
    End Sub

End Class
