''' <summary>
''' Shows, for the day picked in DateTimePicker1, the rows of the Operazioni table in an Access
''' database in DataGridView1. The database path is read from TextBox5 on the Principale form.
''' Mostra does all the work and runs on load, on Button1 and on every date change. The one
''' connection it opens stays open between calls until the form closes. Any error is shown in a
''' message box and appended to Error.log.
''' </summary>
Public Class ArchivioOperazioni

    ''' <summary>
    ''' The connection string is built when the form instance is created, so a later change to
    ''' TextBox5 has no effect on this form.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Forms.Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim objDataSet As DataSet
    Dim objDataView As DataView
    Dim objCurrencyManager As CurrencyManager


    Private Sub ArchivioOperazioni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Mostra()

    End Sub

    Private Sub ArchivioOperazioni_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        objConnection.Close()
    End Sub

    ''' <summary>
    ''' Marking every key press as handled throws typed characters away.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        e.Handled = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Call Mostra()

    End Sub

    Private Sub Mostra()

        On Error GoTo Errore
        Dim objCommand As New OleDb.OleDbCommand
        ' Opens the connection only if it is closed, so repeated calls reuse it.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCommand.Connection = objConnection

        ' Clearing first stops rows from earlier dates from piling up.
        DataGridView1.Rows.Clear()


        Dim sql As String
        Dim ReadRecord As OleDb.OleDbDataReader
        Dim Command As OleDb.OleDbCommand
        Dim n_elem As Integer
        Dim giorno As Integer
        Dim mese As Integer
        Dim anno As Integer
        Dim DATA As DateTime
        DATA = DateTimePicker1.Value.Date
        giorno = DATA.Day
        mese = DATA.Month
        anno = DATA.Year


        ' Jet date literals are month/day/year, so day 7 of month 3 gives #3/7/yyyy#.
        sql = "SELECT count(*) FROM Operazioni WHERE Data=#" & mese & "/" & giorno & "/" & anno & "#"
        Command = New OleDb.OleDbCommand(sql, objConnection)
        ReadRecord = Command.ExecuteReader()
        ReadRecord.Read()
        n_elem = ReadRecord.Item(0)
        ReadRecord.Close()
        Dim dataora_rich As DateTime
        Dim dataora_mov As DateTime
        ' The count lets the grid add every row in one call; with zero the grid stays empty.
        If n_elem > 0 Then
            sql = "SELECT * FROM Operazioni WHERE Data=#" & mese & "/" & giorno & "/" & anno & "# ORDER BY ID"
            Command = New OleDb.OleDbCommand(sql, objConnection)
            ReadRecord = Command.ExecuteReader()
            DataGridView1.Rows.Add(n_elem)


            ' Assumes the second query returns exactly n_elem rows; the result of Read is not
            ' checked.
            For i As Integer = 0 To n_elem - 1
                ReadRecord.Read()


                ' Each column is turned into text and then converted back to DateTime.
                dataora_rich = ReadRecord.Item(2).ToString
                dataora_mov = ReadRecord.Item(1).ToString
                ' The date comes from column 1 and the time from column 2; minutes are
                ' zero-padded, so 9:05 shows as "9:05".
                DataGridView1.Rows(i).Cells(0).Value = dataora_mov.Date & "  /  " & dataora_rich.Hour.ToString & ":" & dataora_rich.Minute.ToString("00")

                DataGridView1.Rows(i).Cells(1).Value = ReadRecord.Item(3).ToString
                DataGridView1.Rows(i).Cells(2).Value = ReadRecord.Item(4).ToString

            Next

            ReadRecord.Close()
        End If
' Normal flow also reaches this label, so Err.Number 0 means no error happened.
Errore:
        If Err.Number <> 0 Then
            ' Closes a reader left open by the failure so the next call can run.
            If ReadRecord IsNot Nothing AndAlso Not ReadRecord.IsClosed Then ReadRecord.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
    End Sub

    ''' <summary>
    ''' Each date change reloads the grid at once, so Button1 only repeats the same query.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Call Mostra()
    End Sub
End Class
