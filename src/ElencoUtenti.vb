''' <summary>
''' Lists the Utente accounts in DataGridView1 when the form loads. The connection string is built
''' once, from the path in the main form's TextBox5 when this form is created. riempigriglia opens
''' the connection and counts the rows. It adds that many grid rows, fills them from a second query
''' in ID order, then closes the connection. Any error jumps to a handler that shows a message and
''' appends a line to Error.log in the startup folder.
''' </summary>
Public Class ElencoUtenti
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub ElencoUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempigriglia()
    End Sub

    ' One row per account of Utente: name, surname, role and whether it is active (SI/NO).
    Private Sub riempigriglia()
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        DataGridView1.Rows.Clear()
        Dim sql As String = "SELECT count(*) FROM Utente"
        Dim cmd As New OleDb.OleDbCommand(sql, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        dr.Read()
        Dim tot As Integer = CInt(dr(0))
        dr.Close()
        If tot > 0 Then
            sql = "SELECT * FROM Utente ORDER BY ID"
            Dim cmd2 As New OleDb.OleDbCommand(sql, objConnection)
            Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader
            ' All rows are added in one call from the count so the loop can fill them by index;
            ' with tot = 3 the grid gets rows 0 to 2 and the reader advances three times.
            DataGridView1.Rows.Add(tot)
            For i As Integer = 0 To tot - 1
                dr2.Read()
                DataGridView1.Rows(i).Cells(0).Value = dr2(1).ToString
                DataGridView1.Rows(i).Cells(1).Value = dr2(2).ToString
                DataGridView1.Rows(i).Cells(2).Value = dr2(4).ToString
                DataGridView1.Rows(i).Cells(3).Value = dr2(8).ToString
            Next
            dr2.Close()
        End If
        objConnection.Close()
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
