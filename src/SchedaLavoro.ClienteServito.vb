Partial Public Class SchedaLavoro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches the clients again with the text of TextBox14.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        CaricaClienti()
    End Sub

    ''' <summary>
    ''' Shows the stock of the chosen product in TextBox13: "--" for none, the pieces of all its
    ''' Table20 rows otherwise.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedIndex <= 0 Then
            TextBox13.Text = "--"
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCommand As New OleDb.OleDbCommand("SELECT sum(CampoN1) FROM Table20 WHERE CODICE=?", objConnection)
        objCommand.Parameters.AddWithValue("?", CStr(IDProdotti(ComboBox2.SelectedIndex)))
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
        objReader.Read()
        If objReader.Item(0).ToString <> "" Then
            TextBox13.Text = objReader.Item(0).ToString
        Else
            TextBox13.Text = "0"
        End If
        objReader.Close()
    End Sub

    Private Sub TextBox13_TextChanged(sender As Object, e As EventArgs) Handles TextBox13.TextChanged
    End Sub

    ''' <summary>
    ''' Moves the client chosen in DataGridView4 into the summary: its services (DataGridView5) and
    ''' products (DataGridView6) in progress with their prices, then the totals. Only one client at
    ''' a time: the next one comes after Button4 has saved this one.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If ServitoOccupato = 1 Then
            MsgBox("Salvare prima il cliente servito.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If DataGridView4.RowCount = 0 OrElse DataGridView4.CurrentRow Is Nothing Then
            MsgBox("Selezionare un cliente.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ClienteServito = DataGridView4.Item(0, DataGridView4.CurrentRow.Index).Value
        TextBox9.Text = DataGridView4.Item(1, DataGridView4.CurrentRow.Index).Value.ToString
        DataGridView5.Rows.Clear()
        DataGridView6.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        For Conta = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Item(0, Conta).Value = ClienteServito Then
                If DataGridView1.Item(2, Conta).Value <> 0 Then
                    Dim objCommand As New OleDb.OleDbCommand("SELECT Descrizione,Prezzo FROM Servizi WHERE ID=?", objConnection)
                    objCommand.Parameters.AddWithValue("?", DataGridView1.Item(2, Conta).Value)
                    Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
                    Try
                        objReader.Read()
                        DataGridView5.Rows.Add(DataGridView1.Item(2, Conta).Value, False, objReader.Item(0).ToString, objReader.Item(1))
                    Finally
                        objReader.Close()
                    End Try
                End If
                If DataGridView1.Item(4, Conta).Value <> 0 Then
                    Dim objCommand As New OleDb.OleDbCommand("SELECT CampoA3,CampoV2 FROM Table20 WHERE CODICE=?", objConnection)
                    objCommand.Parameters.AddWithValue("?", CStr(DataGridView1.Item(4, Conta).Value))
                    Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
                    Try
                        objReader.Read()
                        DataGridView6.Rows.Add(DataGridView1.Item(4, Conta).Value, False, objReader.Item(0).ToString, objReader.Item(1))
                    Finally
                        objReader.Close()
                    End Try
                End If
            End If
        Next
        Totali()
        ServitoOccupato = 1
        Button4.Enabled = True
    End Sub

    ''' <summary>
    ''' Prints the served client's receipt (two copies, after asking).
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        stampa()
    End Sub

    ''' <summary>
    ''' Closes the day: the form closes and SalvaSituazione keeps the situation of the sheet.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Me.Close()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
    End Sub

    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Totali()
    End Sub

    ''' <summary>
    ''' A card or a cheque pays the whole amount due (brought up to date), with no change.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Text <> "Contanti" Then
            Totali()
            TextBox15.Text = TextBox10.Text
        End If
    End Sub

    Private Sub TextBox15_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox15.KeyPress
        'controllo IMPORTO ricevuto
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = Asc(",") Then e.Handled = True
    End Sub

    Private Sub TextBox15_Leave(sender As Object, e As EventArgs) Handles TextBox15.Leave
        If TextBox15.Text = "" Then
            TextBox15.Text = "0,00"
        End If
        If UBound(Split(TextBox15.Text, ",")) > 1 Then
            TextBox15.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    Private Sub TextBox15_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox15.MouseClick
        If TextBox15.Text = "0,00" Then
            TextBox15.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The totals are brought up to date and the change (TextBox16) is what the amount received
    ''' exceeds the amount due by.
    ''' </summary>
    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged
        On Error Resume Next
        Totali()
        Dim Resto As Double = 0
        Resto = CDbl(TextBox15.Text) - CDbl(TextBox10.Text)
        If Resto > 0 Then
            TextBox16.Text = Format(Resto, "0.00")
        Else
            TextBox16.Text = "0,00"
        End If
    End Sub

    Private Sub TextBox22_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox22.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = Asc(",") Then e.Handled = True
    End Sub

    Private Sub TextBox22_Leave(sender As Object, e As EventArgs) Handles TextBox22.Leave
        If TextBox22.Text = "" Then
            TextBox22.Text = "0,00"
        End If
        If UBound(Split(TextBox22.Text, ",")) > 1 Then
            TextBox22.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    Private Sub TextBox22_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox22.MouseClick
        If TextBox22.Text = "0,00" Then
            TextBox22.Text = ""
        End If
    End Sub

    Private Sub TextBox22_TextChanged(sender As Object, e As EventArgs) Handles TextBox22.TextChanged
    End Sub

End Class
