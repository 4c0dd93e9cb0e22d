''' <summary>
''' Sends one message to a chosen group of customers. On load, riempiclienti fills DataGridView1
''' with each Anagrafica record that has an e-mail or a PEC. Button1 collects the addresses of the
''' ticked rows. InviaMail then sends a single message addressed to the sender, with the customers
''' in blind copy. Mail settings come from the DatiMail row with ID 0, and the connection, opened on
''' first use, is closed with the form.
''' </summary>
Public Class ScriviMailM

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub ScriviMailM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempiclienti()
    End Sub

    ' The customers with an e-mail address (Mail1) or a PEC (Mail2); column 0 chooses them.
    Private Sub riempiclienti()
        ' Errors jump to Errore, which shows the error number and appends the date, time, Err.Erl
        ' and description to Error.log in the program folder; rows added before the error stay in
        ' the grid.
        On Error GoTo Errore
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        DataGridView1.Rows.Clear()
        ' Comparing with '' leaves out customers whose Mail1 and Mail2 are both Null or empty; one
        ' filled address is enough.
        Dim sql As String = "SELECT ID, RagioneSociale, Cognome, Nome, Mail1, Mail2 FROM Anagrafica WHERE Mail1<>'' OR Mail2<>'' ORDER BY Cognome, Nome, RagioneSociale"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            Dim i As Integer = DataGridView1.Rows.Add()
            ' Column 0 is the tick box, 1 the ID, 2 the name, 3 Mail1 and 4 Mail2; each row starts
            ' unticked.
            DataGridView1.Item(0, i).Value = False
            DataGridView1.Item(1, i).Value = reader(0)
            DataGridView1.Item(2, i).Value = (reader(1).ToString & " " & reader(2).ToString & " " & reader(3).ToString).Trim(" ")
            DataGridView1.Item(3, i).Value = reader(4).ToString
            DataGridView1.Item(4, i).Value = reader(5).ToString
        End While
        reader.Close()
' This label is also reached after a normal run, where Err.Number is 0 and nothing is reported.
Errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' EndEdit commits a tick box still in edit, so the loop sees the last click.
        DataGridView1.EndEdit()
        Dim destinatari As New List(Of String)
        For i = 0 To DataGridView1.RowCount - 1
            ' A ticked row adds both addresses when both are filled, so the list can hold two
            ' entries for one customer.
            If CBool(DataGridView1.Item(0, i).Value) = True Then
                If DataGridView1.Item(3, i).Value <> "" Then destinatari.Add(DataGridView1.Item(3, i).Value)
                If DataGridView1.Item(4, i).Value <> "" Then destinatari.Add(DataGridView1.Item(4, i).Value)
            End If
        Next
        If destinatari.Count = 0 Then
            MsgBox("Selezionare almeno un destinatario.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The count shown is the number of list entries, not of customers.
        If InviaMail(destinatari, TextBox1.Text, TextBox2.Text) = True Then
            MsgBox("E-mail inviata a " & destinatari.Count & " indirizzi.", MsgBoxStyle.Information)
        End If
    End Sub

    ' One message through the account and SMTP server of Dati e-mail (DatiMail ID 0: 1 Mail,
    ' 2 Password, 3 SMTP, 4 Porta, 5 SSL); the customers are in blind copy.
    Private Function InviaMail(ByVal destinatari As List(Of String), ByVal oggetto As String, ByVal testo As String) As Boolean
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim command As New OleDb.OleDbCommand("SELECT * FROM DatiMail WHERE ID=0", objConnection)
            Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
            If reader.Read() = False OrElse reader(1).ToString = "" OrElse reader(3).ToString = "" Then
                reader.Close()
                MsgBox("Inserire prima i dati e-mail (Opzioni, Dati Interni, Dati e-mail).", MsgBoxStyle.Exclamation)
                Return False
            End If
            Dim mittente As String = reader(1).ToString
            Dim password As String = reader(2).ToString
            Dim server As String = reader(3).ToString
            Dim porta As Integer = Val(reader(4).ToString)
            Dim ssl As Boolean = (reader(5).ToString = "SI")
            reader.Close()

            Dim messaggio As New System.Net.Mail.MailMessage()
            messaggio.From = New System.Net.Mail.MailAddress(mittente)
            ' The sender is the only To recipient and the customers go in Bcc, so none of them
            ' sees the others' addresses.
            messaggio.To.Add(mittente)
            For Each indirizzo As String In destinatari
                ' Add throws FormatException on a malformed address, which the Catch reports
                ' before anything is sent.
                messaggio.Bcc.Add(indirizzo)
            Next
            messaggio.Subject = oggetto
            messaggio.Body = testo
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

    Private Sub ScriviMailM_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub
End Class
