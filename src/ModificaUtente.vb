Imports System.Data.OleDb

Public Class ModificaUtente

    ''' <summary>
    ''' Shared connection for every handler in the form, built when the form is created from the
    ''' database path in Principale.TextBox5. Each method opens it only if it is closed, and several
    ''' methods close it again.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    ''' <summary>
    ''' Loads the active user names and the role choices, then leaves the save button off until a
    ''' user has logged in through Button2_Click.
    ''' </summary>
    Private Sub ModificaUtente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error jumps to L0, which shows a message and appends a dated line with the error
        ' number and description to Error.log in the application folder.
        On Error GoTo L0
        riempicombobox()
        TextBox8.Text = "Inserire i campi obbligatori contrassegnati(*)"
        riempiruolo()
        ComboBox2.Focus()
        Button1.Enabled = False
Exit Sub
L0:     MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.") : IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    ''' <summary>
    ''' Releases the shared connection when the form closes.
    ''' </summary>
    Private Sub ModificaUtente_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        objConnection.Close()
    End Sub

    ''' <summary>
    ''' Fills ComboBox2 with the names of active users in two steps: first the count, then that many
    ''' rows read from a second query.
    ''' </summary>
    Private Sub riempicombobox()
        On Error GoTo L0

        Dim objCommand As New OleDbCommand
        Dim dbreader As OleDbDataReader
        Dim strsql As String

        Dim count As Integer

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        objCommand.Connection = objConnection

        ' The count sets the number of Read calls in the loop below, so both queries must see the
        ' same rows. With 3 active users, Read runs three times and three names are added.
        strsql = "SELECT count(*) FROM Utente WHERE Attivo='SI'"
        Dim objCommand2 As New OleDbCommand(strsql, objConnection)
        Dim dbreader2 As OleDbDataReader
        dbreader2 = objCommand2.ExecuteReader()

        dbreader2.Read()
        count = dbreader2(0)  ' Dati estratti nella prima colonna  (0)
        dbreader2.Close()

        strsql = "SELECT Nome FROM Utente WHERE Attivo='SI'"
        Dim objCommand5 As New OleDbCommand(strsql, objConnection)
        dbreader = objCommand5.ExecuteReader()

        For i = 0 To count - 1
            dbreader.Read()
            ComboBox2.Items.Add(dbreader(0))
        Next

        dbreader.Close()

        ' This placeholder text is what TextBox9_TextChanged compares against to keep the login
        ' button disabled until a real user is chosen.
        ComboBox2.Text = "Seleziona l'utente"
        Exit Sub
L0:     MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.") : IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    ''' <summary>
    ''' Offers role choices based on whether Utente has any rows at all, counting inactive users
    ''' too.
    ''' </summary>
    Private Sub riempiruolo()
        On Error GoTo L0

        Dim objCommand As New OleDbCommand
        Dim dbreader As OleDbDataReader
        Dim strsql As String

        Dim count As Integer

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        objCommand.Connection = objConnection

        strsql = "SELECT count(*) FROM Utente"
        Dim objCommand2 As New OleDbCommand(strsql, objConnection)
        Dim dbreader2 As OleDbDataReader
        dbreader2 = objCommand2.ExecuteReader()

        dbreader2.Read()
        count = dbreader2(0)  ' Dati estratti nella prima colonna  (0)
        dbreader2.Close()
        ' With an empty table, only Amministratore is offered and preselected. Otherwise only the
        ' three other roles are listed, so an existing administrator's role appears only through
        ' the text set in Button2_Click.
        If count = 0 Then
            Button1.Enabled = False
            ComboBox1.Items.Add("Amministratore")
            ComboBox1.Text = "Amministratore"
        Else
            ComboBox1.Items.Add("Socio")
            ComboBox1.Items.Add("Collaboratore")
            ComboBox1.Items.Add("Dipendente")
        End If
        Exit Sub
L0:     MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.") : IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    ''' <summary>
    ''' Saves the edited user. It checks that the new name is not taken, renames the Utente2 row
    ''' with ID 1 when needed, requires matching passwords, fills blank optional fields, updates
    ''' Utente and writes an entry to Operazioni.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo L0
        Dim objCommand As New OleDbCommand
        Dim strsql As String

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        objCommand.Connection = objConnection


        Dim dbreader As OleDbDataReader

        ' Counts users already holding the new name. The save stops only when such a user exists
        ' and the name was changed: renaming A to B while B exists is refused, but keeping A
        ' passes.
        strsql = "SELECT Count(*) FROM Utente WHERE Nome=?"
        Dim objCommand5 As New OleDbCommand(strsql, objConnection)
        objCommand5.Parameters.AddWithValue("@Nome", TextBox1.Text)
        dbreader = objCommand5.ExecuteReader()
        dbreader.Read()
        Dim utenteesistente As String = dbreader(0)
        dbreader.Close()
        If utenteesistente <> 0 And TextBox1.Text <> ComboBox2.Text Then
            MsgBox("Il Nome Dell'utente è già presente")
            objConnection.Close()
            Exit Sub
        End If

        ' Reads the name stored in Utente2 row ID 1 before any rename, so the log entry below
        ' records that earlier name.
        strsql = "SELECT Nome FROM Utente2 WHERE ID=1"
        Dim objCommand6 As New OleDbCommand(strsql, objConnection)
        dbreader = objCommand6.ExecuteReader()
        dbreader.Read()
        Dim username As String = dbreader(0)
        dbreader.Close()

        ' When the edited user is the one stored in Utente2 and the passwords agree, that stored
        ' name follows the rename. This happens before the password check below.
        If username = ComboBox2.Text And TextBox3.Text = TextBox4.Text Then
            strsql = "UPDATE Utente2 SET Nome=? WHERE ID=1"
            objCommand = New OleDbCommand(strsql, objConnection)
            objCommand.Parameters.AddWithValue("@Nome", TextBox1.Text)
            objCommand.ExecuteScalar()
        End If

        ' Clearing both password boxes fires their TextChanged handlers. Those handlers turn
        ' Button1 off, because required fields are now empty.
        If TextBox3.Text <> TextBox4.Text Then
            TextBox8.Text = "Controllare la Password"
            TextBox3.Text = ""
            TextBox4.Text = ""
            Exit Sub
        End If

        ' Blank optional fields are saved as "-" rather than as empty strings.
        If TextBox2.Text = "" Then
            TextBox2.Text = "-"
        End If
        If TextBox5.Text = "" Then
            TextBox5.Text = "-"
        End If
        If TextBox6.Text = "" Then
            TextBox6.Text = "-"
        End If
        If TextBox7.Text = "" Then
            TextBox7.Text = "-"
        End If

        ' OleDb binds the ? placeholders by position, so the AddWithValue calls must stay in this
        ' order; their names do not matter. The row is found by the old name shown in ComboBox2,
        ' and Attivo is always set to 'SI'.
        strsql = "UPDATE Utente SET Nome=?,Cognome=?,[Password]=?,Ruolo=?,Indirizzo=?,Telefono=?,Cellulare=?,Attivo='SI' WHERE NOME = ?"
        objCommand = New OleDbCommand(strsql, objConnection)
        objCommand.Parameters.AddWithValue("@Nome", TextBox1.Text)
        objCommand.Parameters.AddWithValue("@Cognome", TextBox2.Text)
        ' The password is stored as the result of SelUtente.Impronta, not as the typed text.
        objCommand.Parameters.AddWithValue("@Password", SelUtente.Impronta(TextBox3.Text))
        objCommand.Parameters.AddWithValue("@Ruolo", ComboBox1.Text)
        objCommand.Parameters.AddWithValue("@Indirizzo", TextBox5.Text)
        objCommand.Parameters.AddWithValue("@Telefono", TextBox6.Text)
        objCommand.Parameters.AddWithValue("@Cellulare", TextBox7.Text)
        objCommand.Parameters.AddWithValue("@NomeVecchio", ComboBox2.Text)
        objCommand.ExecuteScalar()

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Principale.TextBox6.Text.Replace("'", "''")

        ' Date and time are concatenated into the SQL text, while Testo and Utente are parameters.
        ' Hour and minute are not padded, so 9:05 is written as "9:5".
        strsql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
        objCommand = New OleDbCommand(strsql, objConnection)
        objCommand.Parameters.AddWithValue("@Testo", "Modificato l'Utente: " & ComboBox2.Text & " in " & TextBox1.Text & " con il ruolo di " & ComboBox1.Text)
        ' The operation is attributed to the Utente2 name read before the possible rename.
        objCommand.Parameters.AddWithValue("@Utente", username)
        objCommand.ExecuteScalar()
        TextBox8.Text = "Dati Modificati"
        objConnection.Close()

        Exit Sub
L0:     MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.") : IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        ' On error the shared connection is closed as well.
        objConnection.Close()
    End Sub

    ''' <summary>
    ''' Button1 is enabled only when TextBox1, TextBox3, TextBox4 and ComboBox1 are all non-empty.
    ''' The second check runs last, so any empty field leaves the button off and restores the hint.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

        If TextBox1.Text <> "" And TextBox3.Text <> "" And TextBox4.Text <> "" And ComboBox1.Text <> "" Then
            TextBox8.Text = ""
            Button1.Enabled = True
        End If

        If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or ComboBox1.Text = "" Then
            TextBox8.Text = "Inserire i campi obbligatori contrassegnati(*)"
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same required-field rule as TextBox1_TextChanged, rerun when the first password box changes.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged

        If TextBox1.Text <> "" And TextBox3.Text <> "" And TextBox4.Text <> "" And ComboBox1.Text <> "" Then
            TextBox8.Text = ""
            Button1.Enabled = True
        End If

        If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or ComboBox1.Text = "" Then
            TextBox8.Text = "Inserire i campi obbligatori contrassegnati(*)"
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same required-field rule, rerun when the confirmation password box changes.
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        If TextBox1.Text <> "" And TextBox3.Text <> "" And TextBox4.Text <> "" And ComboBox1.Text <> "" Then
            TextBox8.Text = ""
            Button1.Enabled = True
        End If

        If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or ComboBox1.Text = "" Then
            TextBox8.Text = "Inserire i campi obbligatori contrassegnati(*)"
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same required-field rule, rerun when the role selection changes.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If TextBox1.Text <> "" And TextBox3.Text <> "" And TextBox4.Text <> "" And ComboBox1.Text <> "" Then
            TextBox8.Text = ""
            Button1.Enabled = True
        End If

        If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or ComboBox1.Text = "" Then
            TextBox8.Text = "Inserire i campi obbligatori contrassegnati(*)"
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Logs in as the selected user. If the name and password match an active record, the form
    ''' unlocks the edit fields, locks the login controls and loads that record into the fields.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error GoTo L0
        Dim objCommand As New OleDbCommand
        Dim strsql As String

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        objCommand.Connection = objConnection

        Dim dbreader As OleDbDataReader

        ' The value compared with the stored Password column comes from SelUtente.Impronta, given
        ' the typed password, the selected name and the open connection.
        Dim ImprontaPassword As String = SelUtente.Impronta(TextBox9.Text, ComboBox2.Text, objConnection)
        strsql = "SELECT Count(*) FROM Utente WHERE Nome=? AND Password=? AND Attivo='SI'"
        Dim objCommand5 As New OleDbCommand(strsql, objConnection)
        objCommand5.Parameters.AddWithValue("@Nome", ComboBox2.Text)
        objCommand5.Parameters.AddWithValue("@Password", ImprontaPassword)
        dbreader = objCommand5.ExecuteReader()
        dbreader.Read()
        Dim utentepresente As Integer = dbreader(0)
        dbreader.Close()
        ' A failed login shows no message. It resets the selection to the placeholder and clears
        ' the password, which disables Button2 through TextBox9_TextChanged.
        If utentepresente = 0 Then
            'Controllo sul LogOn
            ComboBox2.Text = "Seleziona l'utente"
            TextBox9.Text = ""
            objConnection.Close()
            Exit Sub
        End If

        ' The login controls are disabled, so ComboBox2 keeps the old name that Button1_Click
        ' later uses in its WHERE clause.
        TextBox1.Enabled = True
        TextBox2.Enabled = True
        TextBox3.Enabled = True
        TextBox4.Enabled = True
        TextBox5.Enabled = True
        TextBox6.Enabled = True
        TextBox7.Enabled = True
        ComboBox1.Enabled = True

        TextBox9.Enabled = False
        ComboBox2.Enabled = False
        Button2.Enabled = False
        Button1.Enabled = True

        Dim dbreader2 As OleDbDataReader
        ' Uses the same filter as the count query, so the row read is the verified user.
        strsql = "SELECT * FROM Utente WHERE Nome=? AND Password=? AND Attivo='SI'"
        Dim objCommand4 As New OleDbCommand(strsql, objConnection)
        objCommand4.Parameters.AddWithValue("@Nome", ComboBox2.Text)
        objCommand4.Parameters.AddWithValue("@Password", ImprontaPassword)
        dbreader2 = objCommand4.ExecuteReader()

        dbreader2.Read()

        ' Columns are read by position from SELECT *: 1 to TextBox1, 2 to TextBox2, 4 to the role,
        ' and 5 to 7 to TextBox5 to TextBox7. Column 3 is not read. Changing the column order of
        ' Utente would misplace these values.
        TextBox1.Text = dbreader2(1)
        TextBox2.Text = dbreader2(2)
        ' The database keeps only the password's Impronta, so the fields show the password given.
        TextBox3.Text = TextBox9.Text
        TextBox4.Text = TextBox9.Text
        TextBox5.Text = dbreader2(5)
        TextBox6.Text = dbreader2(6)
        TextBox7.Text = dbreader2(7)
        ComboBox1.Text = dbreader2(4)

        ' An administrator's role is locked, since that role is not among the choices listed when
        ' users exist.
        If ComboBox1.Text = "Amministratore" Then
            ComboBox1.Enabled = False
        End If

        dbreader2.Close()

        Button2.Enabled = False
        Button1.Enabled = True
        Exit Sub
L0:     MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.") : IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs)
        If ComboBox2.Text <> "Seleziona l'utente" And TextBox9.Text <> "" Then
            Button2.Enabled = True
        Else
            Button2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The login button is enabled only when a real user is selected and a password has been typed.
    ''' </summary>
    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        If ComboBox2.Text <> "Seleziona l'utente" And TextBox9.Text <> "" Then
            Button2.Enabled = True
        Else
            Button2.Enabled = False
        End If
    End Sub
End Class
