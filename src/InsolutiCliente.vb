''' <summary>
''' Lists a customer's unpaid Servito rows and lets the user settle them one at a time. On load the
''' customer ID and display name are copied from SchedaCliente, then riempilista fills the grid and
''' the total owed. Each settlement in Button1_Click updates the row, writes a line to Operazioni
''' and calls riempilista again, so the settled row drops out and the total shrinks. The connection
''' is opened on first use and is not closed by this form.
''' </summary>
Public Class InsolutiCliente

    ''' <summary>
    ''' Built when the form is created, so the database path in Principale.TextBox5 must already be
    ''' set; each method opens the connection only when it is closed.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    ' The customer is the one of the card that opened this list.
    Private Sub InsolutiCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox2.Text = SchedaCliente.TextBox35.Text
        ' Trim removes the blanks left at the ends when one part of the name is empty; blanks
        ' between the parts stay.
        TextBox1.Text = (SchedaCliente.TextBox18.Text & " " & SchedaCliente.TextBox1.Text & " " & SchedaCliente.TextBox2.Text).Trim(" ")
        riempilista()
    End Sub

    ''' <summary>
    ''' The customer's Servito rows still owing money: Insoluto below zero, as SchedaLavoro
    ''' records the unpaid part of a sale.
    ''' </summary>
    Private Sub riempilista()
        DataGridView1.Rows.Clear()
        Dim Totale As Double = 0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT ID,Data,Pagato,Insoluto,ModPagamento,Note1 FROM Servito WHERE IDCliente=? AND Insoluto<0 ORDER BY Data", objConnection)
        objCmd.Parameters.AddWithValue("?", TextBox2.Text)
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        While objReader.Read()
            DataGridView1.Rows.Add(1)
            Dim i As Integer = DataGridView1.RowCount - 1
            DataGridView1.Item(0, i).Value = objReader(0)
            If Not IsDBNull(objReader(1)) Then DataGridView1.Item(1, i).Value = CDate(objReader(1)).ToShortDateString
            DataGridView1.Item(2, i).Value = objReader(2).ToString
            DataGridView1.Item(3, i).Value = objReader(3).ToString
            DataGridView1.Item(4, i).Value = objReader(4).ToString
            DataGridView1.Item(5, i).Value = objReader(5).ToString
            ' Totale sums the negative Insoluto values, and the box shows it negated: rows of -20
            ' and -15.5 give -35.5, displayed as 35.50.
            Totale += objReader(3)
        End While
        objReader.Close()
        TextBox3.Text = Format(-Totale, "0.00")
    End Sub

    ''' <summary>
    ''' Settles the selected row: the owed amount is added to Pagato and Insoluto goes to 0.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If DataGridView1.RowCount = 0 Or DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim IDServito As Object = DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value
        ' The amount shown and logged is the owed part as a positive number: a cell of -20 gives
        ' "20.00".
        Dim Importo As String = Format(-CDbl(DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value), "0.00")
        If MsgBox("Saldare l'insoluto di € " & Importo & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Subtracting the negative Insoluto adds the owed amount to Pagato: Pagato 30 and
            ' Insoluto -20 become 50 and 0, so the row no longer matches Insoluto<0 on the
            ' refresh.
            Dim objCmd As New OleDb.OleDbCommand("UPDATE Servito SET Pagato=Pagato-Insoluto,Insoluto=0 WHERE ID=?", objConnection)
            objCmd.Parameters.AddWithValue("?", IDServito)
            objCmd.ExecuteScalar()
            Dim comando As New OleDb.OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);", objConnection)
            comando.Parameters.AddWithValue("?", "Saldato insoluto di € " & Importo & " del cliente: " & TextBox1.Text)
            comando.Parameters.AddWithValue("?", Principale.TextBox6.Text)
            comando.ExecuteScalar()
            riempilista()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
