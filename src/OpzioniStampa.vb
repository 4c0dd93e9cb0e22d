Public Class OpzioniStampa

    ''' <summary>
    ''' The printer the documents go to. It is kept as the row 'Stampante' of TORVALIOOpzioni in
    ''' the Database.mdb of the program folder, as each computer has its own printers; Principale
    ''' loads it into TextBox8 at start, which the print code copies into PrinterName. An empty
    ''' name leaves the default printer.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")

    Private Sub OpzioniStampa_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ComboBox1.Items.Clear()
        For Each Stampante As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            ComboBox1.Items.Add(Stampante)
        Next
        ComboBox1.Text = Principale.TextBox8.Text
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salva()
    End Sub

    Private Sub salva()
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT count(*) FROM TORVALIOOpzioni WHERE Descrizione=?"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        command.Parameters.AddWithValue("?", "Stampante")
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        reader.Read()
        Dim ris As Integer = reader(0)
        reader.Close()
        If ris > 0 Then
            sql = "UPDATE TORVALIOOpzioni SET Stato1=? WHERE Descrizione=?"
        Else
            sql = "INSERT INTO TORVALIOOpzioni (Stato1,Descrizione) VALUES (?,?)"
        End If
        Dim objCmd As New OleDb.OleDbCommand(sql, objConnection)
        objCmd.Parameters.AddWithValue("?", ComboBox1.Text)
        objCmd.Parameters.AddWithValue("?", "Stampante")
        objCmd.ExecuteScalar()
        Principale.TextBox8.Text = ComboBox1.Text
        MsgBox("Dati salvati.", MsgBoxStyle.Information)
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

End Class
