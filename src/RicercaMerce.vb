''' <summary>
''' Searches the Merce products by barcode, internal code or description. It fills DataGridView1
''' with each product's ID, codes, description, sale price from Materiale and stock summed from
''' Table20. Button1 runs cerca, which first counts the matches to size the grid, then reads them
''' again in description order and runs two lookups per product. The connection opens on first use
''' and stays open for later searches.
''' </summary>
Public Class RicercaMerce

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        cerca()
    End Sub

    ''' <summary>
    ''' Lists the products whose barcode, internal code or description contains the text (empty
    ''' text lists them all), with the sale price and the stock summed over every warehouse.
    ''' </summary>
    Private Sub cerca()
        On Error GoTo et1
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim campo As String
        ' Only one of three fixed column names is pasted into the SQL text; the search text itself
        ' is always passed as a parameter.
        If RadioButton1.Checked = True Then
            campo = "CODBAR"
        ElseIf RadioButton2.Checked = True Then
            campo = "CODINT"
        Else
            campo = "Campo1"
        End If
        Dim comando As String = "SELECT count(*) FROM Merce WHERE " & campo & " LIKE ?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        ' The ? is bound by position, not by name; the text ab becomes %ab%, which matches it
        ' anywhere in the column.
        cmd.Parameters.AddWithValue("?", "%" & TextBox1.Text & "%")
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        Label1.Text = "N° " & ibb
        If ibb = 0 Then
            MsgBox("Nessun Prodotto trovato.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Adds all ibb rows at once; the loop then fills row i from the i-th record of the second
        ' query, which uses the same filter.
        DataGridView1.Rows.Add(ibb)
        comando = "SELECT ID,CODBAR,CODINT,Campo1 FROM Merce WHERE " & campo & " LIKE ? ORDER BY Campo1"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        cmd1.Parameters.AddWithValue("?", "%" & TextBox1.Text & "%")
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        For i As Integer = 0 To ibb - 1
            dr1.Read()
            DataGridView1.Rows(i).Cells(0).Value = dr1(0)
            DataGridView1.Rows(i).Cells(1).Value = dr1(1).ToString
            DataGridView1.Rows(i).Cells(2).Value = dr1(2).ToString
            DataGridView1.Rows(i).Cells(3).Value = dr1(3).ToString
            comando = "SELECT PrezzoV FROM Materiale WHERE Merce=?"
            Dim cmd2 As New OleDb.OleDbCommand(comando, objConnection)
            cmd2.Parameters.AddWithValue("?", dr1(0))
            Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader()
            ' A product with no Materiale row leaves the price cell empty; a price of 3.5 shows as
            ' 3.50.
            If dr2.Read() Then DataGridView1.Rows(i).Cells(4).Value = Format(dr2(0), "0.00")
            dr2.Close()
            comando = "SELECT sum(CampoN1) FROM Table20 WHERE CODICE=?"
            Dim cmd3 As New OleDb.OleDbCommand(comando, objConnection)
            cmd3.Parameters.AddWithValue("?", dr1(0).ToString)
            Dim dr3 As OleDb.OleDbDataReader = cmd3.ExecuteReader()
            dr3.Read()
            ' SUM over no matching Table20 rows returns null, whose text is empty, so the stock
            ' shows 0 instead of a blank cell.
            If dr3(0).ToString = "" Then
                DataGridView1.Rows(i).Cells(5).Value = 0
            Else
                DataGridView1.Rows(i).Cells(5).Value = dr3(0)
            End If
            dr3.Close()
        Next
        dr1.Close()
        Exit Sub
' Any failure jumps here: the user sees the error number and form name, and a line with date,
' time, number and description is appended to Error.log in the startup folder.
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
