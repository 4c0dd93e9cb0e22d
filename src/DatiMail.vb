''' <summary>
''' Edits the account used to send e-mail, kept in the DatiMail row whose ID is 0. When the form is
''' shown, CaricaDati fills the three text boxes, the port and the SSL box if that row exists. salva
''' counts the row again and either updates it or inserts it with ID 0, so saving from this form
''' never adds a second row with ID 0.
''' </summary>
Public Class DatiMail

    ''' <summary>
    ''' The account that sends the e-mail: the row with ID 0 of DatiMail holds the sender address
    ''' (Mail), its Password, the SMTP server (SMTP), its port (Porta) and SSL ('SI'/'NO').
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub DatiMail_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CaricaDati()
    End Sub

    Private Sub CaricaDati()
        ' CaricaDati has no error handler, so a failure while loading goes back to the Shown event
        ' unhandled.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT count(*) FROM DatiMail WHERE ID=0"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        reader.Read()
        Dim ris As Integer = reader(0)
        reader.Close()
        If ris > 0 Then
            sql = "SELECT * FROM DatiMail WHERE ID=0"
            Dim command2 As New OleDb.OleDbCommand(sql, objConnection)
            Dim reader2 As OleDb.OleDbDataReader = command2.ExecuteReader()
            reader2.Read()
            TextBox1.Text = reader2(1).ToString
            TextBox2.Text = reader2(2).ToString
            TextBox3.Text = reader2(3).ToString
            ' A non-numeric port leaves NumericUpDown1 unchanged; a numeric port outside the
            ' control's Minimum and Maximum raises an ArgumentOutOfRangeException.
            If IsNumeric(reader2(4).ToString) Then NumericUpDown1.Value = CDec(reader2(4).ToString)
            ' Only the exact text "SI" ticks CheckBox1; "NO", an empty value or any other text
            ' clears it.
            CheckBox1.Checked = (reader2(5).ToString = "SI")
            reader2.Close()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salva()
    End Sub

    Private Sub salva()
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT count(*) FROM DatiMail WHERE ID=0"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        reader.Read()
        Dim ris As Integer = reader(0)
        reader.Close()
        If ris > 0 Then
            ' Password is bracketed because PASSWORD is a reserved word in Jet SQL.
            sql = "UPDATE DatiMail SET Mail=?,[Password]=?,SMTP=?,Porta=?,SSL=? WHERE ID=0"
        Else
            ' ID is written as the literal 0 so the new row is the one that CaricaDati and the
            ' UPDATE look for.
            sql = "INSERT INTO DatiMail (ID,Mail,[Password],SMTP,Porta,SSL) VALUES (0,?,?,?,?,?)"
        End If
        Dim objCmd As New OleDb.OleDbCommand(sql, objConnection)
        objCmd.Parameters.AddWithValue("?", TextBox1.Text)
        objCmd.Parameters.AddWithValue("?", TextBox2.Text)
        objCmd.Parameters.AddWithValue("?", TextBox3.Text)
        ' The parameters are positional in the order Mail, Password, SMTP, port, SSL. This order
        ' fits both statements, because ID is a literal in the INSERT. The port is sent as an
        ' Integer, and SSL as "SI" or "NO", the text that CaricaDati tests.
        objCmd.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        objCmd.Parameters.AddWithValue("?", If(CheckBox1.Checked, "SI", "NO"))
        objCmd.ExecuteScalar()
        MsgBox("Dati salvati.", MsgBoxStyle.Information)
' A successful save also falls through to L0; Err.Number is then 0, so no error is shown.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

End Class
