''' <summary>
''' Shows and saves the company details printed on the documents. When the form is shown, CaricaDati
''' copies the first row of DatiFatture into TextBox1 to TextBox10. The save button runs salva,
''' which writes the same ten values to each of the three tables in turn. For each table it counts
''' the rows first and then chooses an UPDATE or an INSERT. The connection field is built from
''' Principale.TextBox5 when the form is created, opened on first use and left open afterwards.
''' </summary>
Public Class DatiFatt

    ''' <summary>
    ''' The company data printed on the documents. Invoices and receipts read the first row of
    ''' DatiFatture, the DDT the first row of DatiDDT, the orders the first row of DatiOrdinazione;
    ''' the same data go into all three. Column 10 (Logo) is the path of the logo image.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub DatiFatt_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CaricaDati()
    End Sub

    Private Sub CaricaDati()
        ' The connection is opened only if it is closed and is never closed here, so both
        ' CaricaDati and salva reuse the same open connection.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT count(*) FROM DatiFatture"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        reader.Read()
        ' The count decides whether a row exists; with an empty table the boxes keep the text they
        ' already had.
        Dim ris As Integer = reader(0)
        reader.Close()
        If ris > 0 Then
            sql = "SELECT * FROM DatiFatture"
            Dim command2 As New OleDb.OleDbCommand(sql, objConnection)
            Dim reader2 As OleDb.OleDbDataReader = command2.ExecuteReader()
            ' Only the first row returned is shown, even if the table holds more than one.
            reader2.Read()
            ' Column 0 is skipped, and columns 1 to 10 go to TextBox1 to TextBox10 by position, so
            ' the table's column order must match the order salva writes.
            TextBox1.Text = reader2(1).ToString
            TextBox2.Text = reader2(2).ToString
            TextBox3.Text = reader2(3).ToString
            TextBox4.Text = reader2(4).ToString
            TextBox5.Text = reader2(5).ToString
            TextBox6.Text = reader2(6).ToString
            TextBox7.Text = reader2(7).ToString
            TextBox8.Text = reader2(8).ToString
            TextBox9.Text = reader2(9).ToString
            TextBox10.Text = reader2(10).ToString
            reader2.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Clearing FileName keeps the last choice from being offered again; on Cancel, TextBox10
        ' keeps its old path.
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox10.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salva()
    End Sub

    Private Sub salva()
        ' Any error jumps straight to L0, skipping the remaining tables and the success message,
        ' so a failure can leave some tables updated and others not.
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String
        Dim objCmd As OleDb.OleDbCommand
        For Each Tabella As String In New String() {"DatiFatture", "DatiDDT", "DatiOrdinazione"}
            sql = "SELECT count(*) FROM " & Tabella
            Dim command As New OleDb.OleDbCommand(sql, objConnection)
            Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
            reader.Read()
            Dim ris As Integer = reader(0)
            reader.Close()
            If ris > 0 Then
                ' The UPDATE has no WHERE clause, so it gives these values to every row of the
                ' table, not only to the row that CaricaDati shows.
                sql = "UPDATE " & Tabella & " SET Nome=?,Via=?,N=?,CAP=?,Citta=?,Stato=?,Piva=?,CF=?,Reg=?,Logo=?"
            Else
                sql = "INSERT INTO " & Tabella & " (Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES (?,?,?,?,?,?,?,?,?,?)"
            End If
            objCmd = New OleDb.OleDbCommand(sql, objConnection)
            ' OleDb binds the ? placeholders by position, so these ten calls must stay in the
            ' order of the column list, with TextBox1 going to Nome and TextBox10 to Logo.
            objCmd.Parameters.AddWithValue("?", TextBox1.Text)
            objCmd.Parameters.AddWithValue("?", TextBox2.Text)
            objCmd.Parameters.AddWithValue("?", TextBox3.Text)
            objCmd.Parameters.AddWithValue("?", TextBox4.Text)
            objCmd.Parameters.AddWithValue("?", TextBox5.Text)
            objCmd.Parameters.AddWithValue("?", TextBox6.Text)
            objCmd.Parameters.AddWithValue("?", TextBox7.Text)
            objCmd.Parameters.AddWithValue("?", TextBox8.Text)
            objCmd.Parameters.AddWithValue("?", TextBox9.Text)
            objCmd.Parameters.AddWithValue("?", TextBox10.Text)
            ' ExecuteScalar just runs the UPDATE or INSERT; its return value is ignored.
            objCmd.ExecuteScalar()
        Next
        MsgBox("Dati salvati.", MsgBoxStyle.Information)
' Normal completion also reaches L0, but Err.Number is then 0, so nothing is shown or logged.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' One line is appended to Error.log in the startup folder with the day/month/year, the
            ' unpadded hour:minute, the error number, Erl and the description.
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

End Class
