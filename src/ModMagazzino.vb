''' <summary>
''' Renames warehouses in the Magazzini table. Load fills ComboBox1 with the names sorted
''' alphabetically and MAGAZZINO with their IDs at the same indexes. Picking a name copies it into
''' TextBox1 for editing. Button1 runs modifica, which checks the new name against the other
''' warehouses, updates the row, logs the change in Operazioni and reloads the list. The connection
''' field is opened on first use and kept open across calls.
''' </summary>
Public Class ModMagazzino

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Holds the Magazzini IDs in the order of the items of ComboBox1.
    ''' </summary>
    Dim MAGAZZINO() As Integer

    Private Sub ModMagazzino_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempiMagazzini()
    End Sub

    Private Sub riempiMagazzini()
        On Error GoTo et1
        ComboBox1.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Magazzini"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        ' ReDim to the count gives count + 1 slots, and the loop fills indexes 0 to count - 1;
        ' with no warehouses the loop does not run and the combo stays empty.
        ReDim MAGAZZINO(ibb)
        comando = "SELECT ID,Nome FROM Magazzini ORDER BY Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        ' Reads exactly as many rows as counted, so item i of ComboBox1 and MAGAZZINO(i) are
        ' always the same warehouse.
        For i As Integer = 0 To ibb - 1
            dr1.Read()
            ComboBox1.Items.Add(dr1(1).ToString)
            MAGAZZINO(i) = dr1(0)
        Next
        dr1.Close()
        ' Leaves before the label so the handler runs only after a jump from an error; "If
        ' Err.Number" treats any nonzero number as True.
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Only prefills the edit box; nothing is written until Button1 is clicked.
        TextBox1.Text = ComboBox1.Text
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        modifica()
    End Sub

    ''' <summary>
    ''' Renames the chosen warehouse; the stock rows keep its ID, so they follow it.
    ''' </summary>
    Private Sub modifica()
        On Error GoTo et1
        ' Without a selection there is no MAGAZZINO index to use, and a blank name is refused.
        If ComboBox1.SelectedIndex < 0 Or TextBox1.Text.Trim = "" Then
            MsgBox("Selezionare il Magazzino e inserire il nuovo nome!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Excludes the chosen warehouse itself: with warehouses 3 "Centrale" and 5 "Nord",
        ' renaming 5 to "Centrale" counts 1 and is refused, while renaming 5 to "Nord" counts 0
        ' and goes through.
        Dim comando As String = "SELECT count(*) FROM Magazzini WHERE Nome=? AND ID<>?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        cmd.Parameters.AddWithValue("?", MAGAZZINO(ComboBox1.SelectedIndex))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        If ibb > 0 Then
            MsgBox("Il Magazzino è già presente.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Kept for the log entry; ComboBox1 still shows the old name because the new one is typed
        ' in TextBox1, and the reload below clears the combo.
        Dim vecchio As String = ComboBox1.Text
        comando = "UPDATE Magazzini SET Nome=? WHERE ID=?"
        Dim cmdModifica As New OleDb.OleDbCommand(comando, objConnection)
        cmdModifica.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        cmdModifica.Parameters.AddWithValue("?", MAGAZZINO(ComboBox1.SelectedIndex))
        cmdModifica.ExecuteScalar()
        comando = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim cmdLog As New OleDb.OleDbCommand(comando, objConnection)
        cmdLog.Parameters.AddWithValue("?", CStr(Now.Date))
        ' Unpadded hour:minute, so 9:05 is written as 9:5.
        cmdLog.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        cmdLog.Parameters.AddWithValue("?", "Modificato il Magazzino " & vecchio & " in " & TextBox1.Text.Trim)
        cmdLog.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        cmdLog.ExecuteScalar()
        MsgBox("Il Magazzino è stato modificato.", vbInformation)
        TextBox1.Text = ""
        ' Reloading clears the items, so the selection is lost and another rename needs a new
        ' pick.
        riempiMagazzini()
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
