''' <summary>
''' Lists the loyalty cards whose code contains the text in TextBox1. The list reloads on load, on
''' Button1 and on Enter. For each card, riempilista gets the customer name through NomeCliente and
''' adds up its ten point columns. Clicking a row reads that card again by ID and shows each point
''' column in its own box. Every query shares one connection, opened on first use and left open.
''' </summary>
Public Class TessereFidelity

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub TessereFidelity_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempilista()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        riempilista()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Asc(e.KeyChar) = 13 Then riempilista()
    End Sub

    ''' <summary>
    ''' The cards whose code contains the text of TextBox1, with their customer and the sum of
    ''' their points PuntiA1..PuntiA10.
    ''' </summary>
    Private Sub riempilista()
        DataGridView1.Rows.Clear()
        For i As Integer = 2 To 12
            ' Clears TextBox2 to TextBox12, the detail boxes that CellClick fills, so no details
            ' from a previous search remain.
            Me.Controls.Find("TextBox" & i, True)(0).Text = ""
        Next
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT * FROM TessereFidelity WHERE Codice LIKE ? ORDER BY Codice", objConnection)
        ' The pattern %text% matches codes that contain the text anywhere, so an empty TextBox1
        ' lists every card that has a code.
        objCmd.Parameters.AddWithValue("?", "%" & TextBox1.Text & "%")
        Dim Dr As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        While Dr.Read()
            DataGridView1.Rows.Add(1)
            Dim j As Integer = DataGridView1.RowCount - 1
            ' Fields are read by position: 2 is the Anagrafica ID, 3 a date, 4 to 7 are joined
            ' into one text, and 8 to 17 are the points.
            DataGridView1.Item(0, j).Value = Dr(0)
            DataGridView1.Item(1, j).Value = Dr(1).ToString
            DataGridView1.Item(2, j).Value = NomeCliente(Dr(2).ToString)
            If Not IsDBNull(Dr(3)) Then DataGridView1.Item(3, j).Value = CDate(Dr(3)).ToShortDateString
            DataGridView1.Item(4, j).Value = (Dr(4).ToString & " " & Dr(5).ToString & " " & Dr(6).ToString & " " & Dr(7).ToString).Trim(" ")
            Dim Punti As Integer = 0
            For p As Integer = 8 To 17
                ' Null point fields count as zero; for example, 5, null and 3 give 8.
                If Not IsDBNull(Dr(p)) Then Punti += Dr(p)
            Next
            DataGridView1.Item(5, j).Value = Punti
        End While
        Dr.Close()
        If DataGridView1.RowCount = 1 Then
            Label2.Text = "1 tessera trovata"
        Else
            Label2.Text = DataGridView1.RowCount & " tessere trovate"
        End If
    End Sub

    Private Function NomeCliente(IDCliente As String) As String
        ' A non-numeric or empty customer ID gives an empty name without running a query.
        If Not IsNumeric(IDCliente) Then Return ""
        Dim objCmd As New OleDb.OleDbCommand("SELECT RagioneSociale,Cognome,Nome FROM Anagrafica WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(Val(IDCliente)))
        Dim Dr As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        Dim Nome As String = ""
        ' Trim removes the leading space left when the company name is empty.
        If Dr.Read() Then Nome = (Dr(0).ToString & " " & Dr(1).ToString & " " & Dr(2).ToString).Trim(" ")
        Dr.Close()
        Return Nome
    End Function

    ' The points of the clicked card, one box per PuntiA column.
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Clicks on the header row have row index -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT * FROM TessereFidelity WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", DataGridView1.Item(0, e.RowIndex).Value)
        Dim Dr As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        If Dr.Read() Then
            For p As Integer = 0 To 9
                ' Fields 8 to 17, the same ones riempilista adds up, go to TextBox2 to TextBox11.
                ' TextBox12 gets the joined text of grid column 4.
                Me.Controls.Find("TextBox" & (p + 2), True)(0).Text = Dr(8 + p).ToString
            Next
            TextBox12.Text = DataGridView1.Item(4, e.RowIndex).Value
        End If
        Dr.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
