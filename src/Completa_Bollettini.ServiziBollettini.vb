Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    ' The year reloads what depends on it: the services, the slips and the eco-scheme total.
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ' Leaves while the form is not visible, so a year set before the form is shown causes no
        ' database reads. Once the form is visible, every change reloads services, then slips,
        ' then the total, in that order.
        If Not Me.Visible Then Exit Sub
        riempiserviziCliente()
        riempibollettini()
        CaricaSituazioneSian()
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        ' Runs the same BottoneGenera routine that Button33_Click calls once for each customer.
        BottoneGenera()
    End Sub

    ' As the registry's SMS button, for this customer only.
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        ' When Principale.ControllaFileSMS returns True, the SMS program starts without this form
        ' waiting for it, and receives this customer as "Singolo=<ID>|". Otherwise
        ' Principale.TextBoxSMS is set to "0" and ControlloModuloSMS runs.
        If Principale.ControllaFileSMS() = True Then
            Shell(Application.StartupPath & "/Sms_Pub.exe" & " Singolo=" & ID & "|", AppWinStyle.NormalFocus, False)
        Else
            Principale.TextBoxSMS.Text = "0"
            ControlloModuloSMS()
        End If
    End Sub

    ' The price proposed for a new service is the one of the service list.
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' A negative index means no service is chosen, so nothing is read. IDservizi maps each
        ' combo position to a Servizi ID, so its order must match the combo items.
        If ComboBox5.SelectedIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT Prezzo FROM Servizi WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", IDservizi(ComboBox5.SelectedIndex))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        If objReader.Read() Then
            ' A null price shows as "0,00". Otherwise the "0.00" format uses the current culture's
            ' decimal separator, so 12.5 becomes "12,50" under a comma culture.
            If IsDBNull(objReader(0)) Then TextBox36.Text = "0,00" Else TextBox36.Text = Format(objReader(0), "0.00")
        End If
        objReader.Close()
        ' Clearing TextBox37 drops the selected customer-service ID. Button16 and Button17 then
        ' refuse to act until a row of DataGridView5 is clicked again.
        TextBox37.Text = ""
    End Sub

    Private Sub DataGridView5_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        If e.RowIndex >= 0 And DataGridView5.RowCount > 0 Then
            ' Column 0 holds the ServiziCliente ID that the delete and price-update buttons use,
            ' and column 3 holds the price. Appending "" turns a null ID cell into an empty
            ' string.
            TextBox37.Text = DataGridView5.Item(0, e.RowIndex).Value & ""
            TextBox36.Text = Format(CDbl(DataGridView5.Item(3, e.RowIndex).Value), "0.00")
        End If
    End Sub

    Private Sub TextBox36_Leave(sender As Object, e As EventArgs) Handles TextBox36.Leave
        ' Non-numeric text falls back to "0,00" so that the CDbl calls in the add and update
        ' buttons get a number. IsNumeric follows the current culture, so "12,5" passes under a
        ' comma culture.
        If Not IsNumeric(TextBox36.Text) Then TextBox36.Text = "0,00"
    End Sub

    ''' <summary>
    ''' Adds the service chosen in ComboBox5 to this customer for the year in NumericUpDown1, at the
    ''' price in TextBox36, not yet on a slip.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        If ComboBox5.SelectedIndex < 0 Then
            MsgBox("Dati non selezionati", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Repeats the Leave check so that CDbl below always receives numeric text.
        If Not IsNumeric(TextBox36.Text) Then TextBox36.Text = "0,00"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Code, description and CodBol are read from Servizi and written into the new customer row
        ' as values. Later edits to Servizi do not touch rows already added.
        Dim objCmd As New OleDb.OleDbCommand("SELECT Codice,Descrizione,CodBol FROM Servizi WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", IDservizi(ComboBox5.SelectedIndex))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim Codice As String = objReader(0).ToString
        Dim Descrizione As String = objReader(1).ToString
        Dim CodBol As String = objReader(2).ToString
        objReader.Close()
        ' An IDBollettino of 0 marks the service as not yet on a slip. Button16 refuses to delete
        ' a service with a non-zero link, and Button23 resets a deleted slip's services back to 0.
        Dim objCmd2 As New OleDb.OleDbCommand("INSERT INTO ServiziCliente (IDCliente,Anno,Codice,Descrizione,Prezzo,CodBol,IDBollettino) VALUES (?,?,?,?,?,?,0)", objConnection)
        objCmd2.Parameters.AddWithValue("?", ID)
        ' The year comes from NumericUpDown1 as an integer, e.g. 2024. riempiserviziCliente below
        ' then shows the list for that same year.
        objCmd2.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        objCmd2.Parameters.AddWithValue("?", Codice)
        objCmd2.Parameters.AddWithValue("?", Descrizione)
        objCmd2.Parameters.AddWithValue("?", CDbl(TextBox36.Text))
        objCmd2.Parameters.AddWithValue("?", CodBol)
        objCmd2.ExecuteScalar()
        RegistraOperazione("Aggiunto il servizio " & Descrizione & " (" & NumericUpDown1.Value & ") al cliente: " & TextBox1.Text & " " & TextBox2.Text)
        riempiserviziCliente()
    End Sub

    ''' <summary>
    ''' Removes the service selected in DataGridView5; a service already on a slip stays.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        ' TextBox37 is filled only by DataGridView5_CellClick. It is emptied after a service is
        ' chosen in ComboBox5 and after a delete, so an empty box means no row is selected.
        If TextBox37.Text = "" Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT IDBollettino,Descrizione FROM ServiziCliente WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(TextBox37.Text))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim IDBollettino As Integer = 0
        ' A null IDBollettino counts as 0, meaning the service is not on a slip.
        If Not IsDBNull(objReader(0)) Then IDBollettino = objReader(0)
        Dim Descrizione As String = objReader(1).ToString
        objReader.Close()
        ' Any non-zero link blocks the delete, so a slip keeps every service row it refers to.
        If IDBollettino <> 0 Then
            MsgBox("Impossibile eliminare il servizio perchè è già in un bollettino!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox("Eliminare il servizio " & Descrizione & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim objCmd2 As New OleDb.OleDbCommand("DELETE FROM ServiziCliente WHERE ID=?", objConnection)
            objCmd2.Parameters.AddWithValue("?", CInt(TextBox37.Text))
            objCmd2.ExecuteScalar()
            RegistraOperazione("Eliminato il servizio " & Descrizione & " (" & NumericUpDown1.Value & ") del cliente: " & TextBox1.Text & " " & TextBox2.Text)
            ' Clearing the ID stops a second click from trying to delete the same, already removed
            ' row.
            TextBox37.Text = ""
            riempiserviziCliente()
        End If
    End Sub

    ''' <summary>
    ''' Writes the price in TextBox36 on the service selected in DataGridView5.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        If TextBox37.Text = "" Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Not IsNumeric(TextBox36.Text) Then TextBox36.Text = "0,00"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Only the price changes. The slip link is left as it is, and the row is found by the ID
        ' held in TextBox37.
        Dim objCmd As New OleDb.OleDbCommand("UPDATE ServiziCliente SET Prezzo=? WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CDbl(TextBox36.Text))
        objCmd.Parameters.AddWithValue("?", CInt(TextBox37.Text))
        objCmd.ExecuteScalar()
        RegistraOperazione("Modificato l'importo di un servizio (" & TextBox36.Text & ") del cliente: " & TextBox1.Text & " " & TextBox2.Text)
        riempiserviziCliente()
    End Sub

    ''' <summary>
    ''' Adds one row to Operazioni. The date and "hour:minute" are put into the SQL text from Now,
    ''' without zero padding, so 9:05 is stored as "9:5". The message and the user in
    ''' Principale.TextBox6 bind to the two ? in that order.
    ''' </summary>
    Private Sub RegistraOperazione(Testo As String)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As New OleDb.OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);", objConnection)
        comando.Parameters.AddWithValue("?", Testo)
        comando.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        comando.ExecuteScalar()
    End Sub

    ''' <summary>
    ''' Loads the clicked slip: code, paid state and, when paid, payment date and method.
    ''' </summary>
    Private Sub DataGridView6_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellClick
        ' Header clicks (row -1) and an empty grid are ignored.
        If e.RowIndex < 0 Or DataGridView6.RowCount = 0 Then Exit Sub
        ' Column 1 holds the slip code shown in both boxes. BollettinoSelezionato needs TextBox38
        ' to be non-empty.
        TextBox38.Text = DataGridView6.Item(1, e.RowIndex).Value.ToString()
        TextBox40.Text = DataGridView6.Item(1, e.RowIndex).Value.ToString()
        If DataGridView6.Item(4, e.RowIndex).Value.ToString() = "SI" Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Column 0 of the slip grid holds the Bollettini ID.
        Dim objCommand3 As New OleDb.OleDbCommand("SELECT ModPag,DataPag FROM Bollettini WHERE ID=?", objConnection)
        objCommand3.Parameters.AddWithValue("?", DataGridView6.Item(0, e.RowIndex).Value)
        Dim objReader3 As OleDb.OleDbDataReader = objCommand3.ExecuteReader()
        objReader3.Read()
        Dim ModPag As String = objReader3(0).ToString()
        ' The date is loaded only for a paid slip with a stored DataPag. Otherwise the picker
        ' keeps its previous value.
        If DataGridView6.Item(4, e.RowIndex).Value = "SI" And Not IsDBNull(objReader3(1)) Then
            DateTimePicker10.Value = objReader3(1)
        End If
        objReader3.Close()
        ' Any other ModPag, such as the empty value Button21 writes, leaves the radio buttons as
        ' they were.
        If ModPag = "Posta" Then RadioButton7.Checked = True
        If ModPag = "Contanti" Then RadioButton5.Checked = True
        If ModPag = "Assegni" Then RadioButton6.Checked = True
    End Sub

    Private Sub TextBox46_Leave(sender As Object, e As EventArgs) Handles TextBox46.Leave
        If Not IsNumeric(TextBox46.Text) Then TextBox46.Text = "0,00"
    End Sub

    ''' <summary>
    ''' A selection needs both a slip code in TextBox38 and a current grid row. The callers take the
    ''' slip ID from column 0 of the current row, not from TextBox38.
    ''' </summary>
    Private Function BollettinoSelezionato() As Boolean
        If TextBox38.Text = "" Or DataGridView6.CurrentRow Is Nothing Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Records the selected slip as paid on DateTimePicker10 with the method of RadioButton5/6/7.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        If Not BollettinoSelezionato() Then Exit Sub
        ' "Contanti" is the default when neither RadioButton6 nor RadioButton7 is checked.
        Dim ModPag As String = "Contanti"
        If RadioButton6.Checked Then ModPag = "Assegni"
        If RadioButton7.Checked Then ModPag = "Posta"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("UPDATE Bollettini SET Pagato='SI',ModPag=?,DataPag=? WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", ModPag)
        ' The parameter is typed as Date and takes only the date part of the picker, so no time of
        ' day is stored.
        objCmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker10.Value.Date
        ' The parameters bind by position: ModPag, then DataPag, then the slip ID from column 0 of
        ' the current row.
        objCmd.Parameters.AddWithValue("?", DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value)
        objCmd.ExecuteScalar()
        RegistraOperazione("Pagato il bollettino " & TextBox38.Text & " (" & ModPag & ") del cliente: " & TextBox1.Text & " " & TextBox2.Text)
        CheckBox5.Checked = True
        riempibollettini()
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        If Not BollettinoSelezionato() Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Reverses Button20: Pagato becomes 'NO', the method is emptied and the date is set to
        ' null.
        Dim objCmd As New OleDb.OleDbCommand("UPDATE Bollettini SET Pagato='NO',ModPag='',DataPag=Null WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value)
        objCmd.ExecuteScalar()
        RegistraOperazione("Non pagato il bollettino " & TextBox38.Text & " del cliente: " & TextBox1.Text & " " & TextBox2.Text)
        CheckBox5.Checked = False
        riempibollettini()
    End Sub

    ''' <summary>
    ''' Deletes the selected slip unless it has been sent, and frees its services.
    ''' </summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        If Not BollettinoSelezionato() Then Exit Sub
        ' The ID is read once and used for the Spedito check, the delete and the unlinking of
        ' services.
        Dim IDBollettino As Object = DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCommand4 As New OleDb.OleDbCommand("SELECT Spedito FROM Bollettini WHERE ID=?", objConnection)
        objCommand4.Parameters.AddWithValue("?", IDBollettino)
        Dim objReader4 As OleDb.OleDbDataReader = objCommand4.ExecuteReader()
        objReader4.Read()
        Dim Spedito As String = objReader4(0).ToString()
        objReader4.Close()
        ' A slip marked "SI" in Spedito cannot be deleted.
        If Spedito = "SI" Then
            MsgBox("Impossibile eliminare il bollettino perchè è già stato spedito!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox("Eliminare il bollettino " & TextBox38.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim objCMD As New OleDb.OleDbCommand("DELETE FROM Bollettini WHERE ID=?", objConnection)
            objCMD.Parameters.AddWithValue("?", IDBollettino)
            objCMD.ExecuteScalar()
            ' After the slip row is removed, its services get IDBollettino 0, so they can be
            ' deleted or billed again. Both grids are then reloaded.
            Dim objCMD4 As New OleDb.OleDbCommand("UPDATE ServiziCliente SET IDBollettino=0 WHERE IDBollettino=?", objConnection)
            objCMD4.Parameters.AddWithValue("?", IDBollettino)
            objCMD4.ExecuteScalar()
            RegistraOperazione("Eliminato il bollettino " & TextBox38.Text & " del cliente: " & TextBox1.Text & " " & TextBox2.Text)
            ' Clearing the codes makes BollettinoSelezionato refuse until another slip is clicked.
            TextBox38.Text = ""
            TextBox40.Text = ""
            riempiserviziCliente()
            riempibollettini()
        End If
    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        If Not BollettinoSelezionato() Then Exit Sub
        ' The previous preview dialog is disposed and a new one is built for each click. When
        ' Principale.TextBox8 is empty, PrintDocument2 keeps its current printer settings.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument2
        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

End Class
