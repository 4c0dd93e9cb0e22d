''' <summary>
''' Edits and saves two options kept as rows of TORVALIOOpzioni: the AvvisoCompleanni flag and
''' AutoSaveDB. When the form is shown, the controls are filled from Principale's text boxes. On
''' save, each value is written to the database keyed by Descrizione, then copied back into
''' Principale, so the running program uses it without reloading. The connection field opens on the
''' first save and stays open.
''' </summary>
Public Class OpzioniSistema

    ''' <summary>
    ''' The rows AvvisoCompleanni ('SI'/'NO') and AutoSaveDB of TORVALIOOpzioni, which
    ''' Principale.CaricaOpzioni reads at start from the database in TextBox5.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub OpzioniSistema_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The box is ticked only when the stored text is exactly "SI"; any other value, including
        ' empty, leaves it clear.
        CheckBox1.Checked = (Principale.TextOpzioneCompleanni.Text = "SI")
        ComboBox1.Text = Principale.TextAutoSaveDB.Text
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salva()
    End Sub

    Private Sub salva()
        On Error GoTo L0
        Dim Compleanni As String = If(CheckBox1.Checked, "SI", "NO")
        ' If this call fails, On Error jumps to L0, so the second row and Principale stay
        ' unchanged.
        SalvaOpzione("AvvisoCompleanni", Compleanni)
        SalvaOpzione("AutoSaveDB", ComboBox1.Text)
        Principale.TextOpzioneCompleanni.Text = Compleanni
        Principale.TextAutoSaveDB.Text = ComboBox1.Text
        MsgBox("Dati salvati.", MsgBoxStyle.Information)
L0:
        ' A successful save also falls through to L0, where Err.Number is 0, so nothing is shown
        ' or logged.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    Private Sub SalvaOpzione(Descrizione As String, Stato As String)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT count(*) FROM TORVALIOOpzioni WHERE Descrizione=?"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        command.Parameters.AddWithValue("?", Descrizione)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        reader.Read()
        Dim ris As Integer = reader(0)
        reader.Close()
        ' A count of zero means the option row does not exist yet, so the first save inserts it.
        If ris > 0 Then
            sql = "UPDATE TORVALIOOpzioni SET Stato1=? WHERE Descrizione=?"
        Else
            sql = "INSERT INTO TORVALIOOpzioni (Stato1,Descrizione) VALUES (?,?)"
        End If
        Dim objCmd As New OleDb.OleDbCommand(sql, objConnection)
        ' OLE DB binds ? by position; Stato then Descrizione matches the placeholder order of both
        ' statements.
        objCmd.Parameters.AddWithValue("?", Stato)
        objCmd.Parameters.AddWithValue("?", Descrizione)
        objCmd.ExecuteScalar()
    End Sub

End Class
