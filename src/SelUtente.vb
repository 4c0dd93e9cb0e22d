Imports System
Imports System.Data.OleDb
Imports System.IO

Public Class SelUtente
    Dim RUOLO As String
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        On Error GoTo ErrorHandler
        Dim objCommand As New OleDbCommand
        Dim sql As String
        If objConnection.State = 0 Then objConnection.Open()
        objCommand.Connection = objConnection

        If UsernameTextBox.Text = "" And PasswordTextBox.Text <> "" Then MsgBox("Bisogna inserire un nome Utente") : objConnection.Close() : Exit Sub
        If UsernameTextBox.Text <> "" And PasswordTextBox.Text = "" Then MsgBox("Bisogna inserire la Password") : objConnection.Close() : Exit Sub
        If UsernameTextBox.Text = "" And PasswordTextBox.Text = "" Then MsgBox("Bisogna inserire i dati per l'Accesso Utente") : objConnection.Close() : Exit Sub

        sql = "SELECT count(*) FROM Utente WHERE Nome=? AND Password=? AND Attivo='SI'"
        Dim objK As New OleDbCommand(sql, objConnection)
        objK.Parameters.AddWithValue("@Nome", UsernameTextBox.Text)
        objK.Parameters.AddWithValue("@Password", PasswordTextBox.Text)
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
            MsgBox("Utente Disattivato o" & Chr(13) & "Dati Incorretti!" & Chr(13) & "Accesso Negato.")
            UsernameTextBox.Text = ""
            PasswordTextBox.Text = ""
            Principale.TextBox1.Text = ""

        Else
            sql = "SELECT * FROM Utente WHERE Nome=? AND Password=?"
            Dim objT As New OleDbCommand(sql, objConnection)
            objT.Parameters.AddWithValue("@Nome", UsernameTextBox.Text)
            objT.Parameters.AddWithValue("@Password", PasswordTextBox.Text)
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

            sql = "INSERT INTO " & "Operazioni" & " (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            Dim objCmd4 As New OleDbCommand(sql, objConnection)
            objCmd4.Parameters.AddWithValue("@Data", CStr(Now.Date))
            objCmd4.Parameters.AddWithValue("@Ora", CStr(Now.Hour) & ":" & CStr(Now.Minute))
            objCmd4.Parameters.AddWithValue("@Testo", "L'Utente con username: " & UsernameTextBox.Text & " ha effettuato l'accesso")
            objCmd4.Parameters.AddWithValue("@Utente", MyTemp)
            objCmd4.ExecuteScalar()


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
            Me.Close()
        End If
        objConnection.Close()
Exit Sub
ErrorHandler:
        objConnection.Close()
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString() & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", System.DateTime.Now.Day.ToString & "/" & System.DateTime.Now.Month.ToString & "/" & System.DateTime.Now.Year.ToString & " Ora:" & System.DateTime.Now.Hour & ":" & System.DateTime.Now.Minute & " - Error Number: " & Err.Number.ToString & " Line:" & Err.Erl & " in Form " & Me.Name.ToString() & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        Exit Sub
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub
    Private Sub SelUtente_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
