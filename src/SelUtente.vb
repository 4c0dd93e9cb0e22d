Imports System
Imports System.Data.OleDb
Imports System.IO

Public Class SelUtente
    ''' <summary>
    ''' Role read from column 4 of the matched Utente row at login; the role branch compares it with
    ''' "Amministratore".
    ''' </summary>
    Dim RUOLO As String
    ''' <summary>
    ''' Built once when the form is created, from the database path in Principale.TextBox5 at that
    ''' moment; OK_Click opens and closes it on each attempt, and Impronta runs its lookup on it.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' Any runtime error from here jumps to ErrorHandler, which closes the connection, shows
        ' the error number and appends a line to Error.log.
        On Error GoTo ErrorHandler
        Dim objCommand As New OleDbCommand
        Dim sql As String
        ' State 0 is ConnectionState.Closed; the connection must be open before Impronta and the
        ' queries below run.
        If objConnection.State = 0 Then objConnection.Open()
        objCommand.Connection = objConnection

        ' These three checks cover every case where either field is empty; each one closes the
        ' connection it just opened before leaving.
        If UsernameTextBox.Text = "" And PasswordTextBox.Text <> "" Then MsgBox("Bisogna inserire un nome Utente") : objConnection.Close() : Exit Sub
        If UsernameTextBox.Text <> "" And PasswordTextBox.Text = "" Then MsgBox("Bisogna inserire la Password") : objConnection.Close() : Exit Sub
        If UsernameTextBox.Text = "" And PasswordTextBox.Text = "" Then MsgBox("Bisogna inserire i dati per l'Accesso Utente") : objConnection.Close() : Exit Sub

        ' Hashed with the salt stored for this name, so the result matches the stored Password
        ' only when the typed password is right; an unknown name gets a random salt and so no
        ' match.
        Dim ImprontaPassword As String = Impronta(PasswordTextBox.Text, UsernameTextBox.Text, objConnection)
        ' Counts active matches only; zero means wrong name, wrong password or an account whose
        ' Attivo is not 'SI', and the message does not tell these apart.
        sql = "SELECT count(*) FROM Utente WHERE Nome=? AND Password=? AND Attivo='SI'"
        Dim objK As New OleDbCommand(sql, objConnection)
        objK.Parameters.AddWithValue("@Nome", UsernameTextBox.Text)
        objK.Parameters.AddWithValue("@Password", ImprontaPassword)
        Dim myReaderK As OleDbDataReader
        myReaderK = objK.ExecuteReader
        myReaderK.Read()
        Dim Kr As Integer = myReaderK.Item(0)
        myReaderK.Close()
        If Kr = 0 Then
            Dim sw As StreamWriter
            Dim data As DateTime
            data = DateTime.Now
            Dim path As String = ""
            ' A failed attempt is logged to PraticheAgricole.log in the start-up folder: the first
            ' failure creates the file and marks it hidden, later ones append, each line holding
            ' the time and the typed name.
            If Not System.IO.File.Exists(Application.StartupPath & "\PraticheAgricole.log") Then
                path = Application.StartupPath & "\PraticheAgricole.log"
                sw = System.IO.File.CreateText(path)
                File.SetAttributes(path, FileAttributes.Hidden)
                sw.WriteLine(data & " Utente inserito : " & UsernameTextBox.Text)
                sw.Flush()
                sw.Close()
            Else
                Dim sw2 As StreamWriter
                path = Application.StartupPath & "\PraticheAgricole.log"
                sw2 = File.AppendText(path)
                sw2.WriteLine(data & " Utente inserito : " & UsernameTextBox.Text)
                sw2.Flush()
                sw2.Close()
            End If
            ' Chr(13) splits the message over three lines; the fields and the role shown in
            ' Principale are then cleared so no earlier login remains.
            MsgBox("Utente Disattivato o" & Chr(13) & "Dati Incorretti!" & Chr(13) & "Accesso Negato.")
            UsernameTextBox.Text = ""
            PasswordTextBox.Text = ""
            Principale.TextBox1.Text = ""

        Else
            ' Fields are read by position, so the column order of Utente matters: column 1 becomes
            ' the name shown in the welcome and in Principale.TextBox6, column 4 the role.
            sql = "SELECT * FROM Utente WHERE Nome=? AND Password=?"
            Dim objT As New OleDbCommand(sql, objConnection)
            objT.Parameters.AddWithValue("@Nome", UsernameTextBox.Text)
            objT.Parameters.AddWithValue("@Password", ImprontaPassword)
            Dim myReaderT As OleDbDataReader
            myReaderT = objT.ExecuteReader
            myReaderT.Read()
            Dim Ar As Integer = myReaderT.Item(0)
            Dim user As String = myReaderT.Item(1)
            RUOLO = myReaderT.Item(4)
            Principale.TextBox1.Text = RUOLO
            myReaderT.Close()
            MsgBox("Benvenuto " & user)

            Principale.TextBox6.Text = user
            If objConnection.State = 0 Then objConnection.Open()
            Dim MyTemp As String
            MyTemp = Principale.TextBox6.Text

            ' Records the login in Operazioni; times are built without padding, so 9:05 is stored
            ' as "9:5".
            sql = "INSERT INTO " & "Operazioni" & " (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            Dim objCmd4 As New OleDbCommand(sql, objConnection)
            objCmd4.Parameters.AddWithValue("@Data", CStr(Now.Date))
            objCmd4.Parameters.AddWithValue("@Ora", CStr(Now.Hour) & ":" & CStr(Now.Minute))
            objCmd4.Parameters.AddWithValue("@Testo", "L'Utente con username: " & UsernameTextBox.Text & " ha effettuato l'accesso")
            objCmd4.Parameters.AddWithValue("@Utente", MyTemp)
            objCmd4.ExecuteScalar()


            ' These items are enabled for every logged-in user and item 47 disabled; the role
            ' branch below then narrows them.
            Principale.ClientiToolStripMenuItem.Enabled = True
            Principale.MerceToolStripMenuItem.Enabled = True
            Principale.MagazzinoToolStripMenuItem.Enabled = True
            Principale.OrdinazioniToolStripMenuItem.Enabled = True
            Principale.FatturazioneToolStripMenuItem1.Enabled = True
            Principale.DatiInterniToolStripMenuItem.Enabled = True
            Principale.ToolStripMenuItem54.Enabled = True
            Principale.ToolStripMenuItem46.Enabled = True
            Principale.ToolStripMenuItem48.Enabled = True
            Principale.ToolStripMenuItem49.Enabled = True
            Principale.ToolStripMenuItem50.Enabled = True
            Principale.ToolStripMenuItem51.Enabled = True
            Principale.ToolStripMenuItem52.Enabled = True
            Principale.ToolStripMenuItem53.Enabled = True
            Principale.ToolStripMenuItem57.Enabled = True
            Principale.ElencoUtentiToolStripMenuItem.Enabled = True


            Principale.ToolStripMenuItem47.Enabled = False

            ' Only the role "Amministratore" keeps every item enabled and items 49 to 53 and
            ' ElencoUtenti visible; the assignments here repeat those above.
            If RUOLO = "Amministratore" Then

                Principale.ToolStripMenuItem49.Visible = True
                Principale.ToolStripMenuItem50.Visible = True
                Principale.ToolStripMenuItem51.Visible = True
                Principale.ToolStripMenuItem52.Visible = True
                Principale.ToolStripMenuItem53.Visible = True
                Principale.ElencoUtentiToolStripMenuItem.Visible = True
                Principale.ClientiToolStripMenuItem.Enabled = True
                Principale.MerceToolStripMenuItem.Enabled = True
                Principale.MagazzinoToolStripMenuItem.Enabled = True
                Principale.OrdinazioniToolStripMenuItem.Enabled = True
                Principale.FatturazioneToolStripMenuItem1.Enabled = True
                Principale.DatiInterniToolStripMenuItem.Enabled = True

                Principale.ToolStripMenuItem54.Enabled = True
                Principale.ToolStripMenuItem46.Enabled = True
                Principale.ToolStripMenuItem48.Enabled = True
                Principale.ToolStripMenuItem49.Enabled = True
                Principale.ToolStripMenuItem50.Enabled = True
                Principale.ToolStripMenuItem51.Enabled = True
                Principale.ToolStripMenuItem52.Enabled = True
                Principale.ToolStripMenuItem53.Enabled = True
                Principale.ToolStripMenuItem57.Enabled = True
                Principale.ElencoUtentiToolStripMenuItem.Enabled = True

                Principale.ToolStripMenuItem47.Enabled = False

                Principale.ToolStripMenuItem49.Visible = True
                Principale.ToolStripMenuItem50.Visible = True
                Principale.ElencoUtentiToolStripMenuItem.Visible = True
                Principale.ToolStripMenuItem51.Visible = True
                Principale.ToolStripMenuItem52.Visible = True

            Else
                ' Any other role hides and disables items 49 to 53 and ElencoUtenti, and disables
                ' item 57 without hiding it; items 46 and 48 stay enabled.
                Principale.ToolStripMenuItem49.Visible = False
                Principale.ToolStripMenuItem50.Visible = False
                Principale.ToolStripMenuItem51.Visible = False
                Principale.ToolStripMenuItem52.Visible = False
                Principale.ToolStripMenuItem53.Visible = False
                Principale.ElencoUtentiToolStripMenuItem.Visible = False

                Principale.ToolStripMenuItem46.Enabled = True
                Principale.ToolStripMenuItem47.Enabled = False

                Principale.ToolStripMenuItem48.Enabled = True
                Principale.ToolStripMenuItem49.Enabled = False
                Principale.ToolStripMenuItem50.Enabled = False
                Principale.ToolStripMenuItem51.Enabled = False
                Principale.ToolStripMenuItem52.Enabled = False
                Principale.ToolStripMenuItem53.Enabled = False
                Principale.ToolStripMenuItem57.Enabled = False
                Principale.ElencoUtentiToolStripMenuItem.Enabled = False

                Principale.ToolStripMenuItem49.Visible = False
                Principale.ToolStripMenuItem50.Visible = False
                Principale.ElencoUtentiToolStripMenuItem.Visible = False
                Principale.ToolStripMenuItem51.Visible = False
                Principale.ToolStripMenuItem52.Visible = False
            End If
            ' Closing the form does not end this method, so the connection is still closed below.
            Me.Close()
        End If
        objConnection.Close()
Exit Sub
ErrorHandler:
        objConnection.Close()
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString() & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        ' Appends to Error.log in the start-up folder, creating it if absent; date and time parts
        ' are not padded, so 9:05 shows as 9:5.
        File.AppendAllText(Application.StartupPath & "\Error.log", System.DateTime.Now.Day.ToString & "/" & System.DateTime.Now.Month.ToString & "/" & System.DateTime.Now.Year.ToString & " Ora:" & System.DateTime.Now.Hour & ":" & System.DateTime.Now.Minute & " - Error Number: " & Err.Number.ToString & " Line:" & Err.Erl & " in Form " & Me.Name.ToString() & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Closes the dialog without touching the connection or Principale.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub SelUtente_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The form in which Utente keeps a password: "PBKDF2:" &amp; salt &amp; ":" &amp; key, in Base64, the key
    ''' being PBKDF2 with HMAC-SHA256 and 100000 rounds. Given the account nome, the salt stored with
    ''' it is used again, so the result equals the stored value only for its password; otherwise a
    ''' new random salt is drawn, for a password to be saved.
    ''' </summary>
    Friend Shared Function Impronta(ByVal password As String, Optional ByVal nome As String = Nothing, Optional ByVal conn As OleDbConnection = Nothing) As String
        Dim salvata As String = ""
        ' With a nome, the stored value is read on conn, which must already be open; with no
        ' matching row salvata stays as it was and a new salt is drawn.
        If nome IsNot Nothing Then
            Dim cmd As New OleDbCommand("SELECT [Password] FROM Utente WHERE Nome=?", conn)
            cmd.Parameters.AddWithValue("@Nome", nome)
            Dim rd As OleDbDataReader = cmd.ExecuteReader()
            If rd.Read() Then salvata = rd(0).ToString
            rd.Close()
        End If
        ' Base64 never contains ':', so a stored PBKDF2 value splits into exactly three parts.
        Dim parti() As String = salvata.Split(":"c)
        ' Sixteen bytes, the size of each new salt; a stored salt replaces the array with whatever
        ' length it decodes to.
        Dim sale(15) As Byte
        If parti.Length = 3 AndAlso parti(0) = "PBKDF2" Then
            sale = Convert.FromBase64String(parti(1))
        Else
            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(sale)
        End If
        Using chiave As New Security.Cryptography.Rfc2898DeriveBytes(password, sale, 100000, Security.Cryptography.HashAlgorithmName.SHA256)
            ' With a 16-byte salt and a 32-byte key the result is 7 + 24 + 1 + 44 = 76 characters,
            ' so the Password column needs room for that.
            Return "PBKDF2:" & Convert.ToBase64String(sale) & ":" & Convert.ToBase64String(chiave.GetBytes(32))
        End Using
    End Function

    ''' <summary>
    ''' Passwords that a database file keeps in clear, as files from before Impronta do, are
    ''' replaced by their Impronta, so that their accounts still log in.
    ''' </summary>
    Friend Shared Sub ProteggiPassword(ByVal percorso As String)
        Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & percorso & ";Persist Security Info=False")
        Try
            conn.Open()
            ' All rows are read before any update, since the reader holds the connection until it
            ' is closed; Impronta gets no nome here, so each password gets a fresh random salt and
            ' no nested query runs.
            Dim chiare As New List(Of Object())
            Dim rd As OleDbDataReader = New OleDbCommand("SELECT ID,[Password] FROM Utente", conn).ExecuteReader()
            While rd.Read()
                ' Values already starting with "PBKDF2:" are skipped, so running this again leaves
                ' converted rows unchanged.
                If Not rd(1).ToString.StartsWith("PBKDF2:") Then chiare.Add({rd(0), Impronta(rd(1).ToString)})
            End While
            rd.Close()
            For Each riga As Object() In chiare
                Dim cmd As New OleDbCommand("UPDATE Utente SET [Password]=? WHERE ID=?", conn)
                cmd.Parameters.AddWithValue("@Password", riga(1))
                cmd.Parameters.AddWithValue("@ID", riga(0))
                cmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
        Finally
            ' Any failure ends the conversion without a message; rows already updated stay
            ' updated, and the connection is closed in every case.
            conn.Close()
        End Try
    End Sub
End Class
