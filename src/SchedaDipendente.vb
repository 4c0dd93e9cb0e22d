''' <summary>
''' Shows one employee's record from the Dipendenti table of an Access database whose file path is
''' taken from Principale.TextBox5. On load, the ID comes from the first cell of the current row in
''' AnagraficaDipendenti's grid. That list is then closed and riempicampi fills the controls from
''' the matching row. Closing this form shows the list again inside Principale. The ID field must be
''' set before riempicampi runs.
''' </summary>
Public Class SchedaDipendente

    ''' <summary>
    ''' The path is read once, when the form instance is created, so later edits to
    ''' Principale.TextBox5 don't reach this connection.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private ID As Integer

    Private Sub SchedaDipendente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' L'ID è letto dalla riga selezionata della lista prima di chiuderla.
        ID = AnagraficaDipendenti.DataGridView1.Item(0, AnagraficaDipendenti.DataGridView1.CurrentRow.Index).Value
        ' The list is closed only after the ID is read, because the ID comes from its current row.
        AnagraficaDipendenti.Close()
        riempicampi()
    End Sub

    Private Sub riempicampi()
        ' Any error jumps to L0, skipping the remaining fields and the reader's Close.
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Sql As String = "SELECT * FROM Dipendenti WHERE ID=?"
        Dim MyCommand As New OleDb.OleDbCommand(Sql, objConnection)
        ' OleDb binds parameters by position, so the "?" name is ignored and only the order
        ' counts.
        MyCommand.Parameters.AddWithValue("?", ID)
        Dim objread As OleDb.OleDbDataReader = MyCommand.ExecuteReader()
        ' If no row matches, the first column read raises an error that is handled at L0.
        objread.Read()
        TextBox1.Text = objread(1).ToString
        TextBox2.Text = objread(2).ToString
        TextBox3.Text = objread(3).ToString
        TextBox4.Text = objread(4).ToString
        ' A null date leaves the picker at its current value.
        If Not IsDBNull(objread(5)) Then DateTimePicker1.Value = CDate(objread(5))
        ComboBox1.SelectedItem = objread(6).ToString
        TextBox5.Text = objread(7).ToString
        TextBox6.Text = objread(8).ToString
        TextBox7.Text = objread(9).ToString
        TextBox8.Text = objread(10).ToString
        TextBox10.Text = objread(11).ToString
        TextBox11.Text = objread(12).ToString
        TextBox12.Text = objread(13).ToString
        TextBox13.Text = objread(14).ToString
        TextBox14.Text = objread(15).ToString
        TextBox16.Text = objread(16).ToString
        TextBox17.Text = objread(17).ToString
        TextBox18.Text = objread(18).ToString
        TextBox19.Text = objread(19).ToString
        TextBox20.Text = objread("Tel1").ToString
        TextBox21.Text = objread("Tel2").ToString
        TextBox22.Text = objread(22).ToString
        TextBox23.Text = objread(23).ToString
        TextBox24.Text = objread(24).ToString
        TextBox25.Text = objread(25).ToString
        ' Columns 26 to 29 are joined with no separator.
        TextBox26.Text = objread(26).ToString & objread(27).ToString & objread(28).ToString & objread(29).ToString
        TextBox9.Text = objread(31).ToString
        TextBox15.Text = objread(32).ToString
        ' Any other value, including null, selects RadioButton1.
        If objread(33).ToString = "Esterno" Then
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
        End If
        If Not IsDBNull(objread(30)) Then TextBox28.Text = CDate(objread(30)).ToShortDateString
        objread.Close()

L0:
        ' On success, execution falls through to L0 with Err.Number at 0, so no message is shown.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Date and time parts are unpadded, so 9:05 is logged as "9:5".
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub SchedaDipendente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' La lista si era chiusa all'apertura della scheda: la si riapre.
        AnagraficaDipendenti.MdiParent = Principale
        AnagraficaDipendenti.Show()
    End Sub
End Class
