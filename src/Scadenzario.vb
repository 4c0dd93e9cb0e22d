''' <summary>
''' Shows the deadlines of one chosen day in DataGridView1, adds new ones, marks them done or
''' deletes them, and writes each change to Operazioni. On load it fills the hour list from 0:00 to
''' 23:00 and the customer list, with IDClienti kept parallel to ComboBox2, and then shows today. A
''' change of DateTimePicker1 reloads the grid through Mostra. The buttons call salvanuovo, fatto or
''' elimina and then reload; each of those three calls operazione only after its own statement has
''' run. TextBox10 holds the customer ID that Button4 opens in SchedaCliente.
''' </summary>
Public Class Scadenzario

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ' IDs of the customers listed in ComboBox2, in the same order.
    Dim IDClienti As New List(Of Integer)

    Private Sub Scadenzario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        ' The items read 0:00 to 23:00; salvanuovo strips the :00 and stores the hour as a number.
        For i = 0 To 23
            ComboBox1.Items.Add(i & ":00")
        Next
        ' The first field of a new deadline starts with the same user text that operazione writes
        ' as Utente.
        TextBox1.Text = Principale.TextBox6.Text
        DateTimePicker2.Value = Date.Today
        riempiclienti()
        ' Setting the picker raises ValueChanged, and so Mostra, only when the value changes;
        ' Mostra is therefore also called directly, and the grid may load twice.
        DateTimePicker1.Value = Date.Today
        Mostra()
    End Sub

    ''' <summary>
    ''' Reloads ComboBox2 and IDClienti together in the same order, so item n of the combo has its
    ''' ID at IDClienti(n); both readers of IDClienti index it with SelectedIndex.
    ''' </summary>
    Private Sub riempiclienti()
        On Error GoTo Errore
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox2.Items.Clear()
        IDClienti.Clear()
        Dim sql As String = "SELECT ID, RagioneSociale, Cognome, Nome FROM Anagrafica ORDER BY Cognome, Nome, RagioneSociale"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            IDClienti.Add(reader(0))
            ComboBox2.Items.Add((reader(1).ToString & " " & reader(2).ToString & " " & reader(3).ToString).Trim(" "))
        End While
        reader.Close()
' A normal run also reaches this label; Err.Number is 0 then, so nothing happens.
Errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ' The deadlines of the day in DateTimePicker1, by hour; done ones in blue, the others in red.
    Private Sub Mostra()
        On Error GoTo Errore
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        DataGridView1.Rows.Clear()
        Dim giorno As Date = DateTimePicker1.Value.Date
        ' The half-open range runs from midnight of day D to midnight of D plus one day, so it
        ' catches every time of day D.
        Dim sql As String = "SELECT * FROM Scadenzario WHERE Data>=? AND Data<? ORDER BY Orario, ID"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        command.Parameters.AddWithValue("?", giorno)
        command.Parameters.AddWithValue("?", giorno.AddDays(1))
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            Dim i As Integer = DataGridView1.Rows.Add()
            ' Fields are read by position from SELECT *, so the grid depends on the column order
            ' of the Scadenzario table.
            DataGridView1.Item(0, i).Value = reader(0)
            ' An hour stored as 9 shows as 9:00, the same form as the ComboBox1 items.
            DataGridView1.Item(1, i).Value = reader(2).ToString & ":00"
            DataGridView1.Item(2, i).Value = reader(4).ToString
            DataGridView1.Item(3, i).Value = reader(13).ToString
            DataGridView1.Item(4, i).Value = reader(3).ToString
            DataGridView1.Item(5, i).Value = reader(14).ToString
            ' The four note fields are joined with no separator, which rebuilds the note that
            ' salvanuovo split into 250-character parts.
            DataGridView1.Item(6, i).Value = reader(6).ToString & reader(7).ToString & reader(8).ToString & reader(9).ToString
            ' Column 8 receives the value that DataGridView1_CellClick copies into TextBox10 for
            ' Button4.
            DataGridView1.Item(8, i).Value = reader(16).ToString
            ' A Fatto value of 'S' marks a done deadline: a valid completion date goes in column 7
            ' and the row turns blue. Any other value, including the 'N' written by salvanuovo,
            ' makes the row red.
            If reader(11).ToString = "S" Then
                If IsDate(reader(12)) Then DataGridView1.Item(7, i).Value = CDate(reader(12)).ToShortDateString
                DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Blue
            Else
                DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Red
            End If
        End While
        reader.Close()
Errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Mostra()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' An index of -1 means nothing is selected, and TextBox10 keeps its value.
        If ComboBox2.SelectedIndex > -1 Then TextBox10.Text = IDClienti(ComboBox2.SelectedIndex)
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Header clicks have RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then TextBox10.Text = DataGridView1.Item(8, e.RowIndex).Value
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An hour must be chosen because salvanuovo converts it with CInt. After saving, the view
        ' moves to the day of the new deadline and reloads it.
        If ComboBox1.Text <> "" Then
            salvanuovo()
            DateTimePicker1.Value = DateTimePicker2.Value.Date
            Mostra()
        Else
            MsgBox("Prima di salvare è necessario selezionare un orario.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub salvanuovo()
        On Error GoTo Errore
        ' The note goes into Nota1..Nota4, 250 characters each.
        Dim nota(3) As String
        ' A 600-character note splits into 250, 250 and 100 characters plus an empty fourth part;
        ' text past 1000 characters is dropped.
        For i = 0 To 3
            If TextBox7.Text.Length > 250 * i Then
                nota(i) = TextBox7.Text.Substring(250 * i, Math.Min(250, TextBox7.Text.Length - 250 * i))
            Else
                nota(i) = ""
            End If
        Next
        ' If no customer is selected, the ID 0 is stored.
        Dim cliente As Integer = 0
        If ComboBox2.SelectedIndex > -1 Then cliente = IDClienti(ComboBox2.SelectedIndex)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The ? marks are bound by position, so the AddWithValue calls below must follow the
        ' column list. Fatto is fixed at 'N' in the SQL, which is why 14 values fill 15 columns.
        Dim sql As String = "INSERT INTO Scadenzario (Data,Orario,Campo1,Campo2,Campo3,Nota1,Nota2,Nota3,Nota4,Datainserimento,Fatto,Campo4,Campo5,Campo6,Cliente) VALUES (?,?,?,?,?,?,?,?,?,?,'N',?,?,?,?)"
        Dim objCmd As New OleDb.OleDbCommand(sql, objConnection)
        objCmd.Parameters.AddWithValue("?", DateTimePicker2.Value.Date)
        ' An hour text of 9:00 becomes the number 9.
        objCmd.Parameters.AddWithValue("?", CInt(Replace(ComboBox1.Text, ":00", "")))
        objCmd.Parameters.AddWithValue("?", TextBox1.Text)
        objCmd.Parameters.AddWithValue("?", TextBox2.Text)
        objCmd.Parameters.AddWithValue("?", TextBox3.Text)
        objCmd.Parameters.AddWithValue("?", nota(0))
        objCmd.Parameters.AddWithValue("?", nota(1))
        objCmd.Parameters.AddWithValue("?", nota(2))
        objCmd.Parameters.AddWithValue("?", nota(3))
        objCmd.Parameters.AddWithValue("?", Date.Today)
        objCmd.Parameters.AddWithValue("?", ComboBox2.Text)
        objCmd.Parameters.AddWithValue("?", TextBox5.Text)
        objCmd.Parameters.AddWithValue("?", TextBox6.Text)
        objCmd.Parameters.AddWithValue("?", cliente)
        objCmd.ExecuteScalar()
        ' operazione has no handler of its own, so a failure there lands in this method's Errore
        ' block after the row is already inserted and before the confirmation.
        operazione("Inserito il contatto: " & ComboBox2.Text & " " & TextBox2.Text & " Del " & DateTimePicker2.Value.Date & " Ore:" & ComboBox1.Text)
        MsgBox("Il Contatto è stato inserito.")
Errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' CurrentRow is Nothing when the grid has no rows; fatto and elimina read the deadline ID
        ' from cell 0 of that row.
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Selezionare una scadenza.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        fatto()
        Mostra()
    End Sub

    Private Sub fatto()
        On Error GoTo Errore
        Dim riga As DataGridViewRow = DataGridView1.CurrentRow
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Setting Fatto to 'S' makes Mostra draw the row in blue from now on.
        Dim sql As String = "UPDATE Scadenzario SET Fatto='S',DataFatto=? WHERE ID=?"
        Dim objCmd As New OleDb.OleDbCommand(sql, objConnection)
        objCmd.Parameters.AddWithValue("?", Date.Today)
        objCmd.Parameters.AddWithValue("?", CInt(riga.Cells(0).Value))
        objCmd.ExecuteScalar()
        ' The log text is built from the grid cells as displayed, not from fresh data: cells 3 and
        ' 2, the shown day and the hour text of cell 1.
        operazione("Fatta la scadenza: " & riga.Cells(3).Value & " " & riga.Cells(2).Value & " Del " & DateTimePicker1.Value.Date & " Ore:" & riga.Cells(1).Value)
        MsgBox("La scadenza è stata segnata come fatta.")
Errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Selezionare una scadenza.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        elimina()
        Mostra()
    End Sub

    Private Sub elimina()
        On Error GoTo Errore
        Dim riga As DataGridViewRow = DataGridView1.CurrentRow
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The ID held in cell 0 of the current row picks the deadline to delete.
        Dim objCmd As New OleDb.OleDbCommand("DELETE FROM Scadenzario WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(riga.Cells(0).Value))
        objCmd.ExecuteScalar()
        operazione("Eliminato il contatto: " & riga.Cells(3).Value & " " & riga.Cells(2).Value & " Del " & DateTimePicker1.Value.Date & " Ore:" & riga.Cells(1).Value)
        MsgBox("Il Contatto è stato eliminato.")
Errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Appends an audit row with the date as text, the time as hour:minute without padding (9:05
    ''' becomes 9:5), the given text and the user from Principale.TextBox6. Errors surface in the
    ''' caller's handler.
    ''' </summary>
    Private Sub operazione(ByVal testo As String)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        objCmd.Parameters.AddWithValue("?", CStr(Now.Date))
        objCmd.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        objCmd.Parameters.AddWithValue("?", testo)
        objCmd.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        objCmd.ExecuteScalar()
    End Sub

    ' The card of the customer in TextBox10; SchedaCliente reads it here when TextSchedaCli is "2".
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Val gives 0 for empty or non-numeric text, so only a positive ID opens the card.
        If Val(TextBox10.Text) > 0 Then
            Principale.TextSchedaCli.Text = "2"
            ' Closing before showing gives a freshly opened card that reads the flag set just
            ' above; it opens as a child of Principale.
            SchedaCliente.Close()
            SchedaCliente.MdiParent = Principale
            SchedaCliente.Show()
        Else
            MsgBox("Nessun cliente associato alla scadenza.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub Scadenzario_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closes the connection that the other methods open on demand and leave open.
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub
End Class
