''' <summary>
''' Keeps the list of slip holders in DatiBollettiniM with a grid and four text boxes, where IDSel
''' decides which row the boxes edit. Saving inserts when IDSel is 0 and updates that row otherwise,
''' and deleting does nothing while IDSel is 0. After each save or delete, riempiGriglia reloads the
''' grid and shows its first row, then AggiornaPrimo copies that first row, so the reload must come
''' first. Errors in save and delete jump to L0, which shows a message and appends a line to
''' Error.log in the startup folder.
''' </summary>
Public Class DatiBoll

    ''' <summary>
    ''' The holders the slips are made out to: one row of DatiBollettiniM each (Intestato, CC,
    ''' PrefissoCausale, IBAN). Principale.CaricaDatiBollettini loads the first row at start and
    ''' CaricaPrefisso then takes the prefix from the row with ID 0 of DatiBollettini, so that row
    ''' is kept equal to the first holder.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ' ID of the holder shown in the boxes; 0 while a new one is being written.
    Dim IDSel As Integer = 0

    Private Sub DatiBoll_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        riempiGriglia()
    End Sub

    Private Sub riempiGriglia()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        DataGridView1.Rows.Clear()
        Dim sql As String = "SELECT * FROM DatiBollettiniM ORDER BY ID"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            ' The grid cells follow the order of the table's fields. Mostra and AggiornaPrimo read
            ' the ID from cell 0 and Intestato, CC, PrefissoCausale and IBAN from cells 1 to 4.
            DataGridView1.Rows.Add(reader(0).ToString, reader(1).ToString, reader(2).ToString, reader(3).ToString, reader(4).ToString)
        End While
        reader.Close()
        ' After every reload the first holder is shown, so the boxes leave the row just saved when
        ' that row is not the first.
        If DataGridView1.Rows.Count > 0 Then
            Mostra(0)
        Else
            Pulisci()
        End If
    End Sub

    Private Sub Mostra(riga As Integer)
        ' Taking IDSel from cell 0 makes the next save an update of this row.
        IDSel = CInt(DataGridView1.Rows(riga).Cells(0).Value)
        TextBox1.Text = DataGridView1.Rows(riga).Cells(1).Value
        TextBox2.Text = DataGridView1.Rows(riga).Cells(2).Value
        TextBox3.Text = DataGridView1.Rows(riga).Cells(3).Value
        TextBox4.Text = DataGridView1.Rows(riga).Cells(4).Value
    End Sub

    Private Sub Pulisci()
        ' Setting IDSel to 0 makes the next save an insert.
        IDSel = 0
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A header click has row index -1 and is ignored.
        If e.RowIndex >= 0 Then Mostra(e.RowIndex)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DataGridView1.ClearSelection()
        Pulisci()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' On success the code falls through to L0 with Err.Number 0, so nothing is reported. On
        ' any error the remaining statements are skipped.
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String
        If IDSel = 0 Then
            sql = "INSERT INTO DatiBollettiniM (Intestato,CC,PrefissoCausale,IBAN) VALUES (?,?,?,?)"
        Else
            sql = "UPDATE DatiBollettiniM SET Intestato=?,CC=?,PrefissoCausale=?,IBAN=? WHERE ID=?"
        End If
        Dim objCmd As New OleDb.OleDbCommand(sql, objConnection)
        objCmd.Parameters.AddWithValue("?", TextBox1.Text)
        objCmd.Parameters.AddWithValue("?", TextBox2.Text)
        objCmd.Parameters.AddWithValue("?", TextBox3.Text)
        objCmd.Parameters.AddWithValue("?", TextBox4.Text)
        ' The ID is added only for the update, and last, so it binds to the final ? in WHERE ID=?.
        If IDSel <> 0 Then objCmd.Parameters.AddWithValue("?", IDSel)
        objCmd.ExecuteScalar()
        ' The reload must come before AggiornaPrimo, because AggiornaPrimo reads row 0 of the
        ' grid.
        riempiGriglia()
        AggiornaPrimo()
        MsgBox("Dati salvati.", MsgBoxStyle.Information)
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error GoTo L0
        ' With no holder selected, the button does nothing.
        If IDSel = 0 Then Exit Sub
        If MsgBox("Eliminare " & TextBox1.Text & "?", MsgBoxStyle.YesNo) = vbYes Then
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim objCmd As New OleDb.OleDbCommand("DELETE FROM DatiBollettiniM WHERE ID=?", objConnection)
            objCmd.Parameters.AddWithValue("?", IDSel)
            objCmd.ExecuteScalar()
            riempiGriglia()
            AggiornaPrimo()
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Copies the first holder (the first grid row) into the row with ID 0 of DatiBollettini and
    ''' into the boxes of Principale that the slips read.
    ''' </summary>
    Private Sub AggiornaPrimo()
        ' When the grid is empty, four empty strings are written, which blanks the ID 0 row and
        ' Principale's boxes.
        Dim Dati() As String = {"", "", "", ""}
        If DataGridView1.Rows.Count > 0 Then
            For k As Integer = 0 To 3
                Dati(k) = DataGridView1.Rows(0).Cells(k + 1).Value
            Next
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT count(*) FROM DatiBollettini WHERE ID=0"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        reader.Read()
        Dim ris As Integer = reader(0)
        reader.Close()
        ' Counting rows with ID 0 chooses between update and insert. Either way a single ID 0 row
        ' is kept, and the insert supplies ID 0 explicitly.
        If ris > 0 Then
            sql = "UPDATE DatiBollettini SET Intestato=?,CC=?,PrefissoCausale=?,IBAN=? WHERE ID=0"
        Else
            sql = "INSERT INTO DatiBollettini (Intestato,CC,PrefissoCausale,IBAN,ID) VALUES (?,?,?,?,0)"
        End If
        Dim objCmd As New OleDb.OleDbCommand(sql, objConnection)
        For k As Integer = 0 To 3
            objCmd.Parameters.AddWithValue("?", Dati(k))
        Next
        objCmd.ExecuteScalar()
        ' Dati holds Intestato, CC, PrefissoCausale and IBAN in that order, taken from grid cells
        ' 1 to 4.
        Principale.TextBoxBolInt.Text = Dati(0)
        Principale.TextBoxBollCC.Text = Dati(1)
        Principale.PrefBoll.Text = Dati(2)
        Principale.TextBoxBollIBAN.Text = Dati(3)
    End Sub

End Class
