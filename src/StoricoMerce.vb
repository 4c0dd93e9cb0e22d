''' <summary>
''' Shows the movement history of one product. Button1 runs storico, which finds the Merce row by
''' barcode or by internal code, as RadioButton1 chooses, and puts its name in TextBox3. It then
''' fills DataGridView1 with that product's Movimenti rows and shows the quantity of SCARICO
''' movements in red. Every query uses the form's single connection, which is opened on first use
''' and left open between searches.
''' </summary>
Public Class StoricoMerce

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        storico()
    End Sub

    ''' <summary>
    ''' Lists the Movimenti rows of the product with the given barcode or internal code, oldest
    ''' first.
    ''' </summary>
    Private Sub storico()
        ' Any failure jumps to et1, which shows the error number and appends it to Error.log in
        ' the application folder, with the date, time and description.
        On Error GoTo et1
        DataGridView1.Rows.Clear()
        TextBox3.Text = ""
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim ricercaMerce As String
        Dim ricercaValore As String
        If RadioButton1.Checked = True Then
            ricercaMerce = "CODBAR=?"
            ricercaValore = TextBox1.Text
        Else
            ricercaMerce = "CODINT=?"
            ricercaValore = TextBox2.Text
        End If
        ' Counting first lets a missing product get a clear message. The same parameter value is
        ' used for this count and for the following SELECT.
        Dim comando As String = "SELECT count(*) FROM Merce WHERE " & ricercaMerce
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", ricercaValore)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim k As Integer = dr(0)
        dr.Close()
        If k = 0 Then
            MsgBox("Prodotto non trovato.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        comando = "SELECT * FROM Merce WHERE " & ricercaMerce
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        cmd1.Parameters.AddWithValue("?", ricercaValore)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        dr1.Read()
        ' Column 0 of Merce is used as the ID that Movimenti.Merce refers to, and column 3 as the
        ' product name. If several rows match, only the first is used.
        Dim IDM As Integer = dr1(0)
        TextBox3.Text = dr1(3).ToString
        dr1.Close()
        comando = "SELECT count(*) FROM Movimenti WHERE Merce=?"
        Dim cmd2 As New OleDb.OleDbCommand(comando, objConnection)
        cmd2.Parameters.AddWithValue("?", IDM)
        Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader()
        dr2.Read()
        Dim ibb As Integer = dr2(0)
        dr2.Close()
        If ibb > 0 Then
            ' All ibb rows are added at once and then filled by index, so the reader must return
            ' as many rows as were counted. For example, ibb = 3 adds rows 0 to 2. Movements on
            ' the same date appear in ID order.
            DataGridView1.Rows.Add(ibb)
            comando = "SELECT ID,DATA,Tipologia,Quantita FROM Movimenti WHERE Merce=? ORDER BY DATA, ID"
            Dim cmd3 As New OleDb.OleDbCommand(comando, objConnection)
            cmd3.Parameters.AddWithValue("?", IDM)
            Dim dr3 As OleDb.OleDbDataReader = cmd3.ExecuteReader()
            For i As Integer = 0 To ibb - 1
                dr3.Read()
                DataGridView1.Rows(i).Cells(0).Value = dr3(0)
                DataGridView1.Rows(i).Cells(1).Value = CDate(dr3(1)).ToShortDateString
                DataGridView1.Rows(i).Cells(2).Value = dr3(2).ToString
                DataGridView1.Rows(i).Cells(3).Value = dr3(3)
                If dr3(2).ToString = "SCARICO" Then DataGridView1.Rows(i).Cells(3).Style.ForeColor = Color.Red
            Next
            dr3.Close()
        End If
        Exit Sub
et1:
        ' This is reached only through the On Error jump, because the normal path leaves at Exit
        ' Sub.
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
