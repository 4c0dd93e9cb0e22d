Imports Microsoft.Office.Interop
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.IO
''' <summary>
''' A form that adds a user to the Utente table of the database whose path is in
''' Principale.TextBox5. It stores the password as the value returned by SelUtente.Impronta, writes
''' an entry to Operazioni, and, when no row exists yet in the local Utente2 table, records the new
''' administrator there as the current user.
''' </summary>
Public Class InsUtente
    ''' <summary>
    ''' The path is read from Principale.TextBox5 once, when this form instance is built, so later
    ''' edits to that text box do not affect an instance that already exists.
    ''' </summary>
    Private objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Local database in the application folder that holds the Utente2 table. It is kept apart from
    ''' the main database chosen on Principale.
    ''' </summary>
    Private objConnection2 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")

    ''' <summary>
    ''' Both connections stay open between handlers and are released only here, after FormClosing
    ''' has already run.
    ''' </summary>
    Private Sub InsUtente_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        objConnection.Close()
        objConnection.Dispose()
        objConnection2.Close()
        objConnection2.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on every close, including the Me.Close at the end of a successful insert, so the user
    ''' always returns to Controllo_Amministratore inside the Principale MDI container.
    ''' </summary>
    Private Sub InsUtente_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Controllo_Amministratore.MdiParent = Principale
        Controllo_Amministratore.Show()

    End Sub

    ''' <summary>
    ''' Button1 starts disabled and is enabled only by the field-change handlers once all required
    ''' fields are filled.
    ''' </summary>
    Private Sub InsUtente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox8.Text = "Inserire i campi obbligatori contrassegnati(*)"
        Button1.Enabled = False
        Call riempiruolo()
    End Sub

    ''' <summary>
    ''' Fills the role list. When Utente has no rows, only Amministratore is offered and
    ''' preselected, so the first user ever created must be an administrator.
    ''' </summary>
    Private Sub riempiruolo()
        ' Any runtime error jumps to Ex. Normal execution also falls through to Ex, where
        ' Err.Number is 0 and nothing is reported.
        On Error GoTo Ex
        Dim cmd As New OleDbCommand
        ' Opened lazily and left open, so Button1_Click and ControlloUtenti reuse the same
        ' connection.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        cmd.Connection = objConnection
        Dim sql As String = "SELECT count(*) FROM Utente"
        Dim sqlCmd As New OleDbCommand(sql, objConnection)
        Dim dataReader As OleDbDataReader
        dataReader = sqlCmd.ExecuteReader
        dataReader.Read()
        ' count(*) always returns exactly one row, so a single Read is enough.
        Dim resultCount As Integer = dataReader(0)
        dataReader.Close()
        If resultCount = 0 Then
            Button1.Enabled = False
            ComboBox1.Items.Add("Amministratore")
            ComboBox1.Text = "Amministratore"
        Else
            ComboBox1.Items.Add("Amministratore")
            ComboBox1.Items.Add("Socio")
            ComboBox1.Items.Add("Collaboratore")
            ComboBox1.Items.Add("Dirigente")
            ComboBox1.Items.Add("Responsabile")
            ComboBox1.Items.Add("Dipendente")
            ComboBox1.Items.Add("Esterno")
        End If
' Shows the error number to the user and appends a line to Error.log in the application folder.
' The line holds the date, the time, Err.Number, Err.Erl and Err.Description.
Ex: If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        Else
        End If
    End Sub

    ''' <summary>
    ''' The steps run in a fixed order: reject a duplicate name, check that the password matches its
    ''' confirmation, insert the user, log the operation or register the first administrator,
    ''' refresh the menus, then close.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo Ex
        Dim cmd As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        cmd.Connection = objConnection
        ' OleDb binds "?" placeholders by position, and the "@Nome" name is ignored. Added
        ' parameters must follow placeholder order.
        Dim sql As String = "SELECT Count(*) FROM Utente WHERE Nome=?"
        Dim sqlCmd As New OleDbCommand(sql, objConnection)
        sqlCmd.Parameters.AddWithValue("@Nome", TextBox1.Text)
        Dim dataReader As OleDbDataReader
        dataReader = sqlCmd.ExecuteReader
        dataReader.Read()
        Dim resultCount As Integer = dataReader(0)
        dataReader.Close()
        ' Any existing row with the same Nome aborts the insert with a message, and the form stays
        ' open.
        If Not resultCount = 0 Then
            MsgBox("Il nome " & TextBox1.Text & " è già stato usato." & Chr(13) & "Cambiare Username.")
        Else
            If TextBox3.Text <> TextBox4.Text Then
                TextBox3.Text = ""
                TextBox4.Text = ""
                TextBox8.Text = "Controllare la Password"
                If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                TextBox3.Focus()
            Else
                ' Optional fields left empty are saved as "-" rather than as empty strings.
                If TextBox2.Text = "" Then TextBox2.Text = "-"
                If TextBox5.Text = "" Then TextBox5.Text = "-"
                If TextBox6.Text = "" Then TextBox6.Text = "-"
                If TextBox7.Text = "" Then TextBox7.Text = "-"
                If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                ' The value returned by SelUtente.Impronta, not the typed text, goes into
                ' [Password]. The same value is reused below to find the new row again.
                Dim ImprontaPassword As String = SelUtente.Impronta(TextBox3.Text)
                ' Seven placeholders map in order to the seven parameters below. Attivo is always
                ' written as 'SI'.
                sql = "INSERT INTO Utente (Nome,Cognome,[Password],Ruolo,Indirizzo,Telefono,Cellulare,Attivo) Values (?,?,?,?,?,?,?,'SI')"
                Dim insCmd As New OleDbCommand(sql, objConnection)
                insCmd.Parameters.AddWithValue("@Nome", TextBox1.Text)
                insCmd.Parameters.AddWithValue("@Cognome", TextBox2.Text)
                insCmd.Parameters.AddWithValue("@Password", ImprontaPassword)
                insCmd.Parameters.AddWithValue("@Ruolo", ComboBox1.Text)
                insCmd.Parameters.AddWithValue("@Indirizzo", TextBox5.Text)
                insCmd.Parameters.AddWithValue("@Telefono", TextBox6.Text)
                insCmd.Parameters.AddWithValue("@Cellulare", TextBox7.Text)
                insCmd.ExecuteScalar()
                If objConnection2.State = ConnectionState.Closed Then objConnection2.Open()
                ' The number of rows in the local Utente2 table decides the branch. Zero means no
                ' current user is recorded there yet.
                sql = "SELECT count(*) FROM Utente2 WHERE 1"
                Dim sqlCmd2 As New OleDbCommand(sql, objConnection2)
                Dim dataReader2 As OleDbDataReader
                dataReader2 = sqlCmd2.ExecuteReader
                dataReader2.Read()
                Dim resultCount2 As Integer = dataReader2(0)
                dataReader2.Close()
                ' When Utente2 already has a row, the operation is logged under the name shown in
                ' Principale.TextBox6.
                If Not resultCount2 = 0 Then
                    If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                    Dim TestoOp As String = Principale.TextBox6.Text
                    ' Date and time are concatenated into the SQL text, so their format follows
                    ' the current culture. The time has no zero padding, for example 9:05 becomes
                    ' "9:5".
                    sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
                    Dim opCmd As New OleDbCommand(sql, objConnection)
                    opCmd.Parameters.AddWithValue("@Testo", "Aggiunto l'Utente: " & TextBox1.Text & " con il ruolo di " & ComboBox1.Text)
                    opCmd.Parameters.AddWithValue("@Utente", TestoOp)
                    opCmd.ExecuteScalar()
                Else
                End If
                ' Only a new Amministratore while Utente2 is empty takes this branch. A
                ' non-administrator added while Utente2 is empty gets no Operazioni entry at all.
                If ComboBox1.Text = "Amministratore" AndAlso resultCount2 = 0 Then
                    sql = "SELECT * FROM Utente WHERE (Nome=? AND [Password]=?)"
                    Dim sqlCmd22 As New OleDbCommand(sql, objConnection)
                    sqlCmd22.Parameters.AddWithValue("@Nome", TextBox1.Text)
                    sqlCmd22.Parameters.AddWithValue("@Password", ImprontaPassword)
                    Dim dataReader22 As OleDbDataReader
                    dataReader22 = sqlCmd22.ExecuteReader
                    dataReader22.Read()
                    ' Column index 1 of SELECT * is read, so the result depends on the column
                    ' order of the Utente table.
                    Dim readername2 As String = dataReader22(1)
                    dataReader22.Close()
                    If objConnection2.State = ConnectionState.Closed Then objConnection2.Open()
                    sql = "INSERT INTO Utente2 (ID,NOME) VALUES (1 ,?)"
                    Dim insCmd2 As New OleDbCommand(sql, objConnection2)
                    insCmd2.Parameters.AddWithValue("@Nome", readername2)
                    insCmd2.ExecuteScalar()
                    ' Principale.TextBox6 is what the log entries use as the acting user, so the
                    ' new administrator becomes that user before the entry below is written.
                    Principale.TextBox6.Text = readername2

                    Dim TestoOp As String = Principale.TextBox6.Text
                    sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
                    Dim opCmd As New OleDbCommand(sql, objConnection)
                    opCmd.Parameters.AddWithValue("@Testo", "Aggiunto l'Utente: " & TextBox1.Text & " con il ruolo di " & ComboBox1.Text)
                    opCmd.Parameters.AddWithValue("@Utente", TestoOp)
                    opCmd.ExecuteScalar()
                End If
                sql = "SELECT count(*) FROM Utente WHERE Attivo='SI'"
                Dim sqlCmd23 As New OleDbCommand(sql, objConnection)
                Dim dataReader23 As OleDbDataReader
                dataReader23 = sqlCmd23.ExecuteReader
                dataReader23.Read()
                resultCount2 = dataReader23(0)
                dataReader23.Close()
                ' Menus are refreshed before closing. The close then triggers FormClosing, which
                ' shows Controllo_Amministratore again.
                Call ControlloUtenti()
                Me.Close()
            End If
        End If
' No transaction wraps the statements, so if a later step fails, the Utente row inserted earlier
' remains stored.
Ex: If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        Else
        End If
    End Sub

    ''' <summary>
    ''' Reconfigures Principale's menu items only when exactly one active user exists, as right
    ''' after the first administrator is created. With any other count, the menus are left
    ''' unchanged.
    ''' </summary>
    Private Sub ControlloUtenti()
        On Error GoTo Ex
        Dim cmd As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        cmd.Connection = objConnection
        Dim sql As String = "SELECT count(*) FROM Utente WHERE Attivo='SI'"
        Dim sqlCmd As New OleDbCommand(sql, objConnection)
        Dim dataReader As OleDbDataReader
        dataReader = sqlCmd.ExecuteReader
        dataReader.Read()
        Dim resultCount As Integer = dataReader(0)
        dataReader.Close()
        ' Example: the first insert leaves one row with Attivo='SI', so count is 1 and the listed
        ' items are enabled or disabled.
        If resultCount = 1 Then
            Principale.ToolStripMenuItem46.Enabled = True
            Principale.ToolStripMenuItem47.Enabled = False
            Principale.ToolStripMenuItem48.Enabled = True
            Principale.ToolStripMenuItem51.Enabled = False
            Principale.ToolStripMenuItem52.Enabled = False
            Principale.ToolStripMenuItem53.Enabled = True
            Principale.ElencoUtentiToolStripMenuItem.Enabled = False
        Else

        End If
Ex: If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        Else
        End If
    End Sub

    ''' <summary>
    ''' Exactly one of the two conditions holds: either all of Nome, password, confirmation and role
    ''' are filled, or at least one is empty. Button1 and the hint therefore always match the
    ''' current fields.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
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
    ''' Same required-field rule as TextBox1, re-checked when the password changes.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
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
    ''' Same rule, re-checked when the password confirmation changes.
    ''' </summary>
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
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
    ''' Swallowing every keystroke stops free typing, so ComboBox1.Text can only come from the
    ''' listed roles or the preset value.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Choosing a role re-checks the same required-field rule, since the role is one of the
    ''' mandatory fields.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If TextBox1.Text <> "" And TextBox3.Text <> "" And TextBox4.Text <> "" And ComboBox1.Text <> "" Then
            TextBox8.Text = ""
            Button1.Enabled = True
        End If
        If TextBox1.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Or ComboBox1.Text = "" Then
            TextBox8.Text = "Inserire i campi obbligatori contrassegnati(*)"
            Button1.Enabled = False
        End If
    End Sub
End Class
