''' <summary>
''' Lists, for a range of payment dates, the paid slips in Bollettini that are either still to be
''' deposited or already deposited, with their count and total amount. It also lets the user mark
''' the pending ones as deposited. One OLE DB connection serves every query; it is built from the
''' database path in Principale.TextBox5 when the form is created. Load sets the default range, and
''' Shown draws the first list. The list is drawn again on Button1, on a radio change while the form
''' is visible, and after Button2 has written its updates.
''' </summary>
Public Class GestVersamenti

    ''' <summary>
    ''' Built once, when the form instance is created, so a later change to Principale.TextBox5 does
    ''' not reach an open form; each method opens it if it is closed and none here closes it.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub GestVersamenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The default range is 1 January of the current year through today; the first query runs
        ' in Shown, after these values are in place.
        DateTimePicker1.Value = New Date(Date.Today.Year, 1, 1)
        DateTimePicker2.Value = Date.Today
    End Sub

    Private Sub GestVersamenti_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        riempilista()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        riempilista()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        ' Marking as deposited only applies to the pending list, so Button2 is usable only while
        ' RadioButton1 is checked.
        Button2.Enabled = RadioButton1.Checked
        ' The Visible test stops this event from querying before the form is on screen; Shown does
        ' the first fill.
        If Me.Visible Then riempilista()
    End Sub

    ''' <summary>
    ''' The paid slips with payment date between DateTimePicker1 and DateTimePicker2, still to be
    ''' deposited (RadioButton1) or deposited (RadioButton2), with their total.
    ''' </summary>
    Private Sub riempilista()
        DataGridView1.Rows.Clear()
        ' Versato is compared as the text SI or NO; RadioButton2 selects the slips already
        ' deposited.
        Dim Versato As String = "NO"
        If RadioButton2.Checked = True Then Versato = "SI"
        ' The count and the detail query share this WHERE tail, so both see the same rows; its
        ' three ? markers are positional and must be bound in the order Versato, start date, end
        ' date.
        Dim Condizione As String = " FROM Bollettini WHERE Pagato='SI' AND Versato=? AND DataPag>=? AND DataPag<=?"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT count(*)" & Condizione, objConnection)
        cmd.Parameters.AddWithValue("?", Versato)
        ' Only the date part of each picker is passed, so the range is compared as whole days from
        ' start to end.
        cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker2.Value.Date
        Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        ' The count sizes the grid; with zero matches the detail query is skipped and the total
        ' and label show zero.
        Dim numero As Integer = Rdr.Item(0)
        Rdr.Close()
        Dim Totale As Double = 0
        If numero > 0 Then
            Dim cmd1 As New OleDb.OleDbCommand("SELECT ID,CODBAR,Anno,Importo,DataPag,ModPag,Versato" & Condizione & " ORDER BY DataPag, ID", objConnection)
            cmd1.Parameters.AddWithValue("?", Versato)
            cmd1.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
            cmd1.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker2.Value.Date
            Dim Rdr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader
            ' All rows are created at once and then filled by index, which relies on the detail
            ' query returning exactly as many rows as the count.
            DataGridView1.Rows.Add(numero)
            For i As Integer = 0 To numero - 1
                Rdr1.Read()
                DataGridView1.Item(0, i).Value = Rdr1.Item(0)
                DataGridView1.Item(1, i).Value = Rdr1.Item(1).ToString
                ' Eseguito comes from a separate query per slip, matched by slip ID; with no
                ' matching row column 2 stays empty, and with several only the first is shown.
                Dim cmd2 As New OleDb.OleDbCommand("SELECT Eseguito FROM ClienteBollettini WHERE idbollettino=?", objConnection)
                cmd2.Parameters.AddWithValue("?", Rdr1.Item(0))
                Dim Rdr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader
                If Rdr2.Read() Then DataGridView1.Item(2, i).Value = Rdr2.Item(0).ToString
                Rdr2.Close()
                DataGridView1.Item(3, i).Value = Rdr1.Item(2).ToString
                ' Only numeric amounts are shown and summed, so a null Importo leaves column 4
                ' blank and adds nothing. Example: 10.5 and 4.25 give a total of 14.75.
                If IsNumeric(Rdr1.Item(3)) Then
                    DataGridView1.Item(4, i).Value = Format(CDbl(Rdr1.Item(3)), "0.00")
                    Totale += CDbl(Rdr1.Item(3))
                End If
                If IsDate(Rdr1.Item(4)) Then DataGridView1.Item(5, i).Value = Format(CDate(Rdr1.Item(4)), "dd/MM/yyyy")
                DataGridView1.Item(6, i).Value = Rdr1.Item(5).ToString
                DataGridView1.Item(7, i).Value = Rdr1.Item(6).ToString
            Next
            Rdr1.Close()
        End If
        TextBox1.Text = Format(Totale, "0.00")
        Label4.Text = numero & " bollettini"
    End Sub

    ''' <summary>
    ''' Marks as deposited the listed slips still to be deposited.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If DataGridView1.RowCount = 0 Then
            MsgBox("L'elenco è vuoto!!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The IDs are taken from the grid, so exactly the listed slips are updated; each UPDATE
        ' runs on its own, and a failure part way leaves the earlier ones already marked.
        If MsgBox("Segnare come versati i " & DataGridView1.RowCount & " bollettini elencati (" & TextBox1.Text & ")?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            For i As Integer = 0 To DataGridView1.RowCount - 1
                Dim cmd As New OleDb.OleDbCommand("UPDATE Bollettini SET Versato='SI' WHERE ID=?", objConnection)
                cmd.Parameters.AddWithValue("?", DataGridView1.Item(0, i).Value)
                cmd.ExecuteScalar()
            Next
            ' The refill empties the pending list, since the updated slips now have Versato='SI'.
            riempilista()
        End If
    End Sub

End Class
