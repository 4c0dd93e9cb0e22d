''' <summary>
''' Form that lists, adds, opens and deletes rows of the Modulistica table in an Access database
''' whose path is read from Principale.TextBox5 when the form is created. All handlers share one
''' connection field, opening it only when it is closed and leaving it open afterwards.
''' riempiGriglia rebuilds the grid when the form is shown and after each insert or delete. The
''' insert, open and delete handlers report failures through the same On Error block, which shows a
''' message and appends a line to Error.log.
''' </summary>
Public Class Modulistica

    ''' <summary>
    ''' The archive of forms: each row of Modulistica holds a name (Nome) and the path of the file
    ''' (Percorso), which Apri opens with the program the system associates with it.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub Modulistica_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        riempiGriglia()
    End Sub

    Private Sub riempiGriglia()
        ' Opening only when closed avoids the exception that Open raises on a connection that is
        ' already open.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Clearing first keeps a reload from duplicating rows already in the grid.
        DataGridView1.Rows.Clear()
        Dim sql As String = "SELECT * FROM Modulistica ORDER BY Nome"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            ' The grid columns follow the table's column order. Cell 0 is later read as the ID for
            ' deletion, cell 1 as the name, and cell 2 as the path to open.
            DataGridView1.Rows.Add(reader(0).ToString, reader(1).ToString, reader(2).ToString)
        End While
        ' The reader is closed so the shared connection can run the next command. This method has
        ' no error handler of its own.
        reader.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Resetting the name keeps the dialog from preselecting the previously chosen file.
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox2.Text = OpenFileDialog1.FileName
            ' A name that is already typed is kept. Otherwise C:\docs\Richiesta.pdf fills in
            ' Richiesta.
            If TextBox1.Text = "" Then TextBox1.Text = IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' OleDb parameters are positional, so the order of the AddWithValue calls must match the
        ' order of the placeholders. Empty fields are not checked.
        Dim objCmd As New OleDb.OleDbCommand("INSERT INTO Modulistica (Nome,Percorso) VALUES (?,?)", objConnection)
        objCmd.Parameters.AddWithValue("?", TextBox1.Text)
        objCmd.Parameters.AddWithValue("?", TextBox2.Text)
        objCmd.ExecuteScalar()
        ' These fields are cleared only on success, because an error jumps straight to L0.
        TextBox1.Text = ""
        TextBox2.Text = ""
        riempiGriglia()
' Success also falls through to L0, where Err.Number is 0, so nothing is reported.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The date is written as day/month/year without zero padding.
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error GoTo L0
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Nessun elemento selezionato")
            Exit Sub
        End If
        ' A missing file or an empty path raises an error that lands in the handler below.
        Process.Start(DataGridView1.CurrentRow.Cells(2).Value.ToString)
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error GoTo L0
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Nessun elemento selezionato")
            Exit Sub
        End If
        If MsgBox("Eliminare " & DataGridView1.CurrentRow.Cells(1).Value.ToString & "?", MsgBoxStyle.YesNo) = vbYes Then
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim objCmd As New OleDb.OleDbCommand("DELETE FROM Modulistica WHERE ID=?", objConnection)
            ' The ID cell is converted with CInt, so a non-numeric value errors into L0.
            objCmd.Parameters.AddWithValue("?", CInt(DataGridView1.CurrentRow.Cells(0).Value))
            objCmd.ExecuteScalar()
            riempiGriglia()
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

End Class
