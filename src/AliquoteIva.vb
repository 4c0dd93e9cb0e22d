''' <summary>
''' Edits the four VAT rates held in Principale's IVA1..IVA4 text boxes. The Shown handler copies
''' them into NumericUpDown1..4. Button1 calls salva, which counts the rows of OpzioniIva with ID 0
''' to choose between UPDATE and INSERT, then writes the four values. It then copies them back to
''' Principale, so the main form matches without a reload. Any error jumps to L0, which shows a
''' message and appends a line to Error.log in the program folder.
''' </summary>
Public Class AliquoteIva

    ''' <summary>
    ''' The four VAT rates of the row with ID 0 of OpzioniIva. Principale.ImpostaIva reads them at
    ''' start into IVA1..IVA4 from the Database.mdb of the program folder, so they are written there.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")

    Private Sub AliquoteIva_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Text that is not numeric leaves the control at its designer value. A number outside the
        ' control's Minimum..Maximum range makes setting Value throw.
        If IsNumeric(Principale.IVA1.Text) Then NumericUpDown1.Value = CDec(Principale.IVA1.Text)
        If IsNumeric(Principale.IVA2.Text) Then NumericUpDown2.Value = CDec(Principale.IVA2.Text)
        If IsNumeric(Principale.IVA3.Text) Then NumericUpDown3.Value = CDec(Principale.IVA3.Text)
        If IsNumeric(Principale.IVA4.Text) Then NumericUpDown4.Value = CDec(Principale.IVA4.Text)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salva()
    End Sub

    Private Sub salva()
        On Error GoTo L0
        ' The connection is opened only when closed and is left open afterwards, on success and on
        ' error.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT count(*) FROM OpzioniIva WHERE ID=0"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        reader.Read()
        Dim ris As Integer = reader(0)
        reader.Close()
        ' With no row, one is inserted with ID 0, so every later save takes the UPDATE branch.
        If ris > 0 Then
            sql = "UPDATE OpzioniIva SET IVA1=?,IVA2=?,IVA3=?,IVA4=? WHERE ID=0"
        Else
            sql = "INSERT INTO OpzioniIva (ID,IVA1,IVA2,IVA3,IVA4) VALUES (0,?,?,?,?)"
        End If
        Dim objCmd As New OleDb.OleDbCommand(sql, objConnection)
        ' OleDb binds "?" by position, so these four calls must stay in IVA1..IVA4 order for both
        ' statements.
        objCmd.Parameters.AddWithValue("?", CDbl(NumericUpDown1.Value))
        objCmd.Parameters.AddWithValue("?", CDbl(NumericUpDown2.Value))
        objCmd.Parameters.AddWithValue("?", CDbl(NumericUpDown3.Value))
        objCmd.Parameters.AddWithValue("?", CDbl(NumericUpDown4.Value))
        objCmd.ExecuteScalar()
        Principale.IVA1.Text = CDbl(NumericUpDown1.Value).ToString
        Principale.IVA2.Text = CDbl(NumericUpDown2.Value).ToString
        Principale.IVA3.Text = CDbl(NumericUpDown3.Value).ToString
        Principale.IVA4.Text = CDbl(NumericUpDown4.Value).ToString
        MsgBox("Dati salvati.", MsgBoxStyle.Information)
' The success path also reaches this label, so only a real error gives the message.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

End Class
