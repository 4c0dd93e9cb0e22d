''' <summary>
''' Lists customers from Anagrafica in DataGridView1 and filters them as the user types. Cerca runs
''' on load and on every change of TextBox1. Each run clears the grid and reloads it from a
''' connection that stays open until the form closes.
''' </summary>
Public Class RubricaTelefonica

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub RubricaTelefonica_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cerca()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Cerca()
    End Sub

    ' The customers whose company name, surname or name holds the text of TextBox1, with their
    ' phone, mobile and fax numbers.
    Private Sub Cerca()
        On Error GoTo Errore
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        DataGridView1.Rows.Clear()
        Dim sql As String = "SELECT ID, RagioneSociale, Cognome, Nome, Tel1, Tel2, Cell1, Cell2, Fax1 FROM Anagrafica WHERE RagioneSociale LIKE ? OR Cognome LIKE ? OR Nome LIKE ? ORDER BY Cognome, Nome, RagioneSociale"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        ' There are three positional parameters, one for each LIKE, all holding the same pattern;
        ' empty text gives %% and lists every customer.
        command.Parameters.AddWithValue("?", "%" & TextBox1.Text & "%")
        command.Parameters.AddWithValue("?", "%" & TextBox1.Text & "%")
        command.Parameters.AddWithValue("?", "%" & TextBox1.Text & "%")
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        While reader.Read()
            Dim i As Integer = DataGridView1.Rows.Add()
            DataGridView1.Item(0, i).Value = reader(0)
            ' Joins company, surname and name with spaces and trims the ends, so a customer with
            ' no company name does not start with a space.
            DataGridView1.Item(1, i).Value = (reader(1).ToString & " " & reader(2).ToString & " " & reader(3).ToString).Trim(" ")
            DataGridView1.Item(2, i).Value = reader(4).ToString
            DataGridView1.Item(3, i).Value = reader(5).ToString
            DataGridView1.Item(4, i).Value = reader(6).ToString
            DataGridView1.Item(5, i).Value = reader(7).ToString
            DataGridView1.Item(6, i).Value = reader(8).ToString
        End While
        reader.Close()
        Label2.Text = "N° " & DataGridView1.Rows.Count
' No Exit Sub comes before the label, so a normal run falls through to here; Err.Number is 0 then,
' and nothing is shown or logged.
Errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub RubricaTelefonica_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub
End Class
