' Lets an operator deactivate non-administrator users in a Jet (Access) database whose file path
' is read from Principale.TextBox5. riempilista fills the list with active users and records each
' user's ID in memo at the same position as its list entry. Selecting an entry enables Button1,
' whose handler sets that user's Attivo to NO, writes an Operazioni entry naming the operator from
' Principale.TextBox6, and reloads the list. Both routines use the shared connection, and on error
' they show a message and append a line to Error.log.
Imports System.Data.OleDb
Imports System.IO
Public Class DisattivaUtente
    ''' <summary>
    ''' Maps list position to user ID (column 0); entries beyond the current row count keep stale
    ''' values.
    ''' </summary>
    Dim memo(50000) As Integer
    ''' <summary>
    ''' The path is read once, when the form instance is created.
    ''' </summary>
    Dim objConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim objDataSet As System.Data.DataSet
    Dim objDataView As DataView
    Dim objCurrencyManager As CurrencyManager
    Private Sub DisattivaUtente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempilista()
    End Sub
    Private Sub riempilista()

    On Error GoTo L0
    Dim objCommand As New System.Data.OleDb.OleDbCommand

    If objConnection.State = ConnectionState.Closed Then
      objConnection.Open()
    End If
    objCommand.Connection = objConnection
    ListBox1.Items.Clear()
    ' This count sets how many rows the loop reads; it uses the same filter as the row query, so
    ' the two should match, e.g. a count of 3 fills memo(0) to memo(2).
    Dim strSQL As String = "SELECT Count(*) FROM Utente WHERE Ruolo <> 'Amministratore' AND Attivo='SI'"
    Dim command As New OleDbCommand(strSQL, objConnection)
    Dim dr2 As System.Data.OleDb.OleDbDataReader = command.ExecuteReader
    dr2.Read()
    Dim tot As Integer = dr2(0)
    dr2.Close()
    strSQL = "SELECT * FROM Utente WHERE Ruolo <> 'Amministratore' AND Attivo='SI'"
    Dim com As New OleDbCommand(strSQL, objConnection)
    Dim dr1 As System.Data.OleDb.OleDbDataReader = com.ExecuteReader
    For i As Integer = 0 To tot - 1
      dr1.Read()
      ' Relies on column order in Utente: columns 1 and 2 form the name and column 4 is the role.
      ListBox1.Items.Add(dr1(1) & " " & dr1(2) & "    Ruolo : " & dr1(4) & " ")
      memo(i) = dr1(0)
    Next
    dr1.Close()
    Dim tot2 As Integer = ListBox1.Items.Count
    ' Clearing the list drops the selection, so the button stays disabled until a new entry is
    ' picked.
    Button1.Enabled = False

L0:
    ' Reaching L0 without an error leaves Err.Number at 0, so nothing is shown or logged.
    If Err.Number <> 0 Then
      MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
      File.AppendAllText(Application.StartupPath & "\Error.log",
                           DateTime.Now.Day.ToString() & "/" & DateTime.Now.Month.ToString() & "/" & DateTime.Now.Year.ToString() & " Ora:" & Now.Hour & ":" & Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Name.ToString + " - Descrizione Tecnica: " & Err.Description & vbNewLine)
    End If
  End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    On Error GoTo L0
    Dim objCommand As New System.Data.OleDb.OleDbCommand

    If objConnection.State = ConnectionState.Closed Then
      objConnection.Open()
    End If
    objCommand.Connection = objConnection
    ' The selected list index is turned into the user ID through memo.
    Dim stringa As String = "SELECT * FROM Utente WHERE ID = " & memo(ListBox1.SelectedIndex) & ""
    Dim cmd As OleDbCommand = New OleDbCommand(stringa, objConnection)
    ' The row is read before the update so its username (column 1) can go into the log entry.
    Dim dr1 As OleDbDataReader = cmd.ExecuteReader()
    dr1.Read()
    stringa = "UPDATE Utente SET Attivo='NO' WHERE ID = " & memo(ListBox1.SelectedIndex) & ""
    Dim comand As OleDbCommand = New OleDbCommand(stringa, objConnection)
    comand.ExecuteScalar()
    Dim utente As String = Principale.TextBox6.Text
    ' Single quotes are doubled so both names fit inside quoted SQL literals.
    utente = utente.Replace("'", "''")
    Dim ute As String = dr1(1)
    ute = ute.Replace("'", "''")
    ' The time is stored without zero padding, e.g. 9:05 is written as "9:5".
    stringa = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','L''Utente con username: " & ute & " è stato disattivato','" & utente & "');"
    Dim comando As OleDbCommand = New OleDbCommand(stringa, objConnection)
    comando.ExecuteScalar()

    dr1.Close()
    ' Reloading drops the deactivated user, because the list only shows rows with Attivo='SI'.
    riempilista()


L0:
    If Err.Number <> 0 Then
      MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
      File.AppendAllText(Application.StartupPath & "\Error.log",
                           DateTime.Now.Day.ToString() & "/" & DateTime.Now.Month.ToString() & "/" & DateTime.Now.Year.ToString() & " Ora:" & Now.Hour & ":" & Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Name.ToString + " - Descrizione Tecnica: " & Err.Description & vbNewLine)
    End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Clearing the selection does not disable the button again.
        If (ListBox1.SelectedIndex <> -1) Then
            Button1.Enabled = True
        End If

    End Sub
End Class
