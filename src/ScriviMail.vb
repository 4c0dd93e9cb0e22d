''' <summary>
''' Sends one e-mail to the customer whose card is open in SchedaCliente. Load copies that card's
''' display name and address. Button1 requires an address and passes it, with the subject in
''' TextBox2 and the body in TextBox3, to InviaMail. InviaMail reads the sender account and SMTP
''' settings from the DatiMail row with ID 0 and sends the message. The form closes itself only
''' after a successful send.
''' </summary>
Public Class ScriviMail

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    ' The customer of the open card: its name and its address (Mail1, or Mail2 when Mail1 is empty).
    Private Sub ScriviMail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Trim removes only outer spaces: with TextBox18 empty, " X Y" becomes "X Y", but an empty
        ' middle part leaves a double space inside.
        TextBox4.Text = (SchedaCliente.TextBox18.Text & " " & SchedaCliente.TextBox1.Text & " " & SchedaCliente.TextBox2.Text).Trim(" ")
        TextBox1.Text = SchedaCliente.TextBox34.Text
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An address of only spaces counts as missing, and InviaMail gets the trimmed address.
        If TextBox1.Text.Trim = "" Then
            MsgBox("Il cliente non ha un indirizzo e-mail.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' On failure InviaMail has already shown its own message, so the form stays open with the
        ' text kept for another try.
        If InviaMail(TextBox1.Text.Trim, TextBox2.Text, TextBox3.Text) = True Then
            MsgBox("E-mail inviata.", MsgBoxStyle.Information)
            Me.Close()
        End If
    End Sub

    ' One message through the account and SMTP server of Dati e-mail (DatiMail ID 0: 1 Mail,
    ' 2 Password, 3 SMTP, 4 Porta, 5 SSL).
    Private Function InviaMail(ByVal destinatario As String, ByVal oggetto As String, ByVal testo As String) As Boolean
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim command As New OleDb.OleDbCommand("SELECT * FROM DatiMail WHERE ID=0", objConnection)
            Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
            ' The sender (column 1) and the server (column 3) are required and are checked before
            ' any network use; the password may be empty.
            If reader.Read() = False OrElse reader(1).ToString = "" OrElse reader(3).ToString = "" Then
                reader.Close()
                MsgBox("Inserire prima i dati e-mail (Opzioni, Dati Interni, Dati e-mail).", MsgBoxStyle.Exclamation)
                Return False
            End If
            Dim mittente As String = reader(1).ToString
            Dim password As String = reader(2).ToString
            Dim server As String = reader(3).ToString
            Dim porta As Integer = Val(reader(4).ToString)
            ' SSL is on only for the exact text "SI".
            Dim ssl As Boolean = (reader(5).ToString = "SI")
            reader.Close()

            Dim messaggio As New System.Net.Mail.MailMessage(mittente, destinatario, oggetto, testo)
            Dim client As New System.Net.Mail.SmtpClient(server, porta)
            client.EnableSsl = ssl
            If password <> "" Then client.Credentials = New System.Net.NetworkCredential(mittente, password)
            client.Send(messaggio)
            messaggio.Dispose()
            Return True
        Catch ex As Exception
            MsgBox("Impossibile inviare l'e-mail." & vbCr & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    Private Sub ScriviMail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub
End Class
