''' <summary>
''' Adds a warehouse by name. The button calls salva, which rejects an empty name and counts the
''' Magazzini rows with the same trimmed name, stopping with a message if there is one. Otherwise it
''' inserts the row and logs the operation in Operazioni with the user from the main form. The form
''' stays open and the field is emptied, so several warehouses can be added in a row.
''' </summary>
Public Class InsMagazzino

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salva()
    End Sub

    ''' <summary>
    ''' Adds a row to Magazzini. The name must be given and not already used.
    ''' </summary>
    Private Sub salva()
        On Error GoTo et1
        If TextBox1.Text.Trim = "" Then
            MsgBox("Inserire il nome del Magazzino!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Magazzini WHERE Nome=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        ' The trimmed name is both compared and inserted, so "  A " and "A" count as the same
        ' warehouse.
        cmd.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        ' The reader is closed before the next command runs on the same connection.
        dr.Close()
        If ibb > 0 Then
            MsgBox("Il Magazzino è già presente.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        comando = "INSERT INTO Magazzini (Nome) VALUES (?)"
        Dim cmdInserisci As New OleDb.OleDbCommand(comando, objConnection)
        cmdInserisci.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        cmdInserisci.ExecuteScalar()
        comando = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim cmdLog As New OleDb.OleDbCommand(comando, objConnection)
        cmdLog.Parameters.AddWithValue("?", CStr(Now.Date))
        cmdLog.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        cmdLog.Parameters.AddWithValue("?", "Inserito il Magazzino " & TextBox1.Text.Trim)
        cmdLog.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        cmdLog.ExecuteScalar()
        MsgBox("Magazzino salvato.", vbInformation)
        TextBox1.Text = ""
        ' Exit Sub keeps a successful run from falling into the handler below.
        Exit Sub
et1:
        ' A non-zero Err.Number converts to True.
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
