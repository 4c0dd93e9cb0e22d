''' <summary>
''' Lets the user pick a warehouse from the Magazzini table, see the stock it holds, and delete it
''' when that stock is zero. The list is loaded when the form opens. The combo shows the names
''' sorted by Nome, and the MAGAZZINO array keeps the matching IDs at the same indices, so every
''' later query turns the selected index into an ID through that array. Choosing a warehouse sums
''' its Table20 quantities into GIACENZA. The delete step checks that value before it removes the
''' warehouse's Table20 rows and its Magazzini row, logs the deletion to Operazioni and reloads the
''' list. All database work shares one OLE DB connection, which is opened on first use and left
''' open.
''' </summary>
Public Class DelMagazzino

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Holds the Magazzini IDs in the order of the items of ComboBox1.
    ''' </summary>
    Dim MAGAZZINO() As Integer
    ''' <summary>
    ''' Stock of the last warehouse chosen, set by the selection handler and read by elimina; it
    ''' keeps its old value until another selection recomputes it.
    ''' </summary>
    Dim GIACENZA As Integer

    Private Sub DelMagazzino_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempiMagazzini()
    End Sub

    Private Sub riempiMagazzini()
        On Error GoTo et1
        ComboBox1.Items.Clear()
        Label2.Text = ""
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Magazzini"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        ' The count sizes the ID array before any ID is read; ReDim MAGAZZINO(ibb) gives ibb+1
        ' slots, so 3 warehouses give indices 0 to 3 with only 0 to 2 filled.
        Dim ibb As Integer = dr(0)
        dr.Close()
        ReDim MAGAZZINO(ibb)
        comando = "SELECT ID,Nome FROM Magazzini ORDER BY Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        ' Names and IDs come from the same row and are added in the same ORDER BY Nome pass, which
        ' keeps ComboBox1 index i paired with MAGAZZINO(i).
        For i As Integer = 0 To ibb - 1
            dr1.Read()
            ComboBox1.Items.Add(dr1(1).ToString)
            MAGAZZINO(i) = dr1(0)
        Next
        dr1.Close()
        ' Leaving here keeps a successful run out of the error block below.
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each error is appended to Error.log in the program folder, with the date written as
            ' day/month/year and the time without zero padding.
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Shows the pieces the chosen warehouse still holds (Table20.CampoN1 of its rows, CampoA4 =
    ''' warehouse ID).
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT sum(CampoN1) FROM Table20 WHERE CampoA4=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        ' The ID is sent as text because CampoA4 is compared as a string.
        cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        ' SUM over no rows returns NULL, whose text is empty, so a warehouse with no Table20 rows
        ' shows a stock of 0.
        If dr(0).ToString = "" Then
            GIACENZA = 0
        Else
            GIACENZA = dr(0)
        End If
        dr.Close()
        Label2.Text = "Giacenza: " & GIACENZA & " pz."
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        elimina()
    End Sub

    ''' <summary>
    ''' Deletes the chosen warehouse only when it holds no goods.
    ''' </summary>
    Private Sub elimina()
        On Error GoTo et1
        If ComboBox1.SelectedIndex < 0 Then
            MsgBox("Selezionare il Magazzino da cancellare!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The check uses the stock computed at the last selection, not a fresh query.
        If GIACENZA <> 0 Then
            MsgBox("Il Magazzino contiene ancora merce!" & vbCr & "Spostare o scaricare la merce prima di cancellarlo.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If (MsgBox("Eliminare il Magazzino " & ComboBox1.Text & " ?", MsgBoxStyle.YesNo)) = vbYes Then
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' The name is copied now because riempiMagazzini clears the combo at the end.
            Dim nome As String = ComboBox1.Text
            ' A warehouse can pass the zero check and still have Table20 rows, for example +5 and
            ' -5; those rows are removed before the warehouse itself.
            Dim comando As String = "DELETE FROM Table20 WHERE CampoA4=?"
            Dim cmdElimina As New OleDb.OleDbCommand(comando, objConnection)
            cmdElimina.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
            cmdElimina.ExecuteScalar()
            comando = "DELETE FROM Magazzini WHERE ID=?"
            Dim cmdElimina1 As New OleDb.OleDbCommand(comando, objConnection)
            cmdElimina1.Parameters.AddWithValue("?", MAGAZZINO(ComboBox1.SelectedIndex))
            cmdElimina1.ExecuteScalar()
            comando = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            Dim cmdLog As New OleDb.OleDbCommand(comando, objConnection)
            cmdLog.Parameters.AddWithValue("?", CStr(Now.Date))
            cmdLog.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
            cmdLog.Parameters.AddWithValue("?", "Eliminato il Magazzino " & nome)
            cmdLog.Parameters.AddWithValue("?", Principale.TextBox6.Text)
            cmdLog.ExecuteScalar()
            MsgBox("Il Magazzino è stato eliminato.", vbInformation)
            ' Reloading rebuilds both the names and the ID array, so indices stay paired after the
            ' deletion.
            riempiMagazzini()
        End If
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
