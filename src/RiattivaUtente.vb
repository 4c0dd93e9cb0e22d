' Lists inactive users who are not administrators from the Utente table of a Jet database, whose
' path is read from Principale.TextBox5, and reactivates the one the user selects. On load,
' riempilista fills ListBox1 and the memo array side by side, so list row i belongs to the user
' whose ID is in memo(i). Picking a row enables Button1. Clicking it sets Attivo to 'SI', writes a
' log row to Operazioni, and refills the list. One connection is opened when first needed and
' closed when the form closes.
Imports System 
Imports System.IO 
Imports System.Data 
Imports System.Data.OleDb 

Public Class RiattivaUtente

    ''' <summary>
    ''' Holds user IDs by list position, with indexes 0 to 500.
    ''' </summary>
    Private memo(500) As Integer

    ''' <summary>
    ''' The connection string is built when the form instance is created, so it uses whatever path
    ''' TextBox5 holds at that moment.
    ''' </summary>
    Private objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private objDataSet As DataSet
    Private objDataView As DataView
    Private objCurrencyManager As CurrencyManager

    Private Sub RiattivaUtente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        riempilista()
    End Sub

    Private Sub riempilista()
        On Error GoTo Err_Print
        Dim objCommand As OleDbCommand
        objCommand = New OleDbCommand

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCommand.Connection = objConnection
        ListBox1.Items.Clear()

        ' The count is read first, and the loop below then reads exactly that many rows from a
        ' query with the same WHERE clause.
        Dim SQL As String = "SELECT Count(*) FROM Utente WHERE Ruolo <> 'Amministratore' AND Attivo='NO'"
        Dim OleDbCommand1 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim dr2 As System.Data.OleDb.OleDbDataReader
        dr2 = OleDbCommand1.ExecuteReader()
        dr2.Read()
        Dim counter As Integer = dr2.Item(0)
        dr2.Close()

        SQL = "SELECT * FROM Utente WHERE Ruolo <> 'Amministratore' AND Attivo='NO'"
        Dim OleDbCommand2 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim dr3 As System.Data.OleDb.OleDbDataReader
        dr3 = OleDbCommand2.ExecuteReader()

        For i As Integer = 0 To (counter - 1)
            dr3.Read()
            ' Columns are read by position: 1 and 2 make up the shown name, 4 is the role, and
            ' column 0 is kept in memo as the ID.
            ListBox1.Items.Add(dr3.Item(1) & " " & dr3.Item(2) & "    Ruolo : " & dr3.Item(4) & " ")
            memo(i) = dr3.Item(0)
        Next i
        dr3.Close()
        Dim tot As Integer = ListBox1.Items.Count

        ' Items.Clear removes any selection, so the button stays disabled until
        ' SelectedIndexChanged sees a new choice.
        Button1.Enabled = False

        Exit Sub

Err_Print:
        ' The reader is closed here so that later commands can run on the shared connection. dr3
        ' is Nothing if the error came before the second query.
        If dr3 IsNot Nothing AndAlso Not dr3.IsClosed Then dr3.Close()
        If Err.Number <> 0 Then

            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")

            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo Err_Print

        Dim objCommand As OleDbCommand
        objCommand = New OleDbCommand

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCommand.Connection = objConnection

        ' The selected row's ID comes from memo at the same index. The button is only enabled
        ' after a selection, so SelectedIndex is not -1 here.
        Dim SQL As String = "SELECT * FROM Utente WHERE ID = " & memo(ListBox1.SelectedIndex) & ""
        Dim OleDbCommand1 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim dr5 As System.Data.OleDb.OleDbDataReader
        dr5 = OleDbCommand1.ExecuteReader()
        ' The reader stays open until after the update, because the username in column 1 is read
        ' from it below.
        dr5.Read()

        SQL = "UPDATE Utente SET Attivo='SI' WHERE ID = " & memo(ListBox1.SelectedIndex) & ""
        Dim OleDbCommand2 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        OleDbCommand2.ExecuteScalar()

        Dim facso As String = Principale.TextBox6.Text
        Dim faccredente As String = dr5.Item(1)

        ' Date and time are written into the SQL as text. Jet matches the two ? placeholders by
        ' position, so the AddWithValue calls must stay in this order: the message first, then the
        ' user.
        SQL = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
        Dim OleDbCommand4 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        OleDbCommand4.Parameters.AddWithValue("?", "L'Utente con username: " & faccredente & " è stato riattivato")
        OleDbCommand4.Parameters.AddWithValue("?", facso)
        OleDbCommand4.ExecuteScalar()

        dr5.Close()

        ' Refilling removes the reactivated user from the list and disables the button again.
        riempilista()

        Exit Sub

Err_Print:
        If dr5 IsNot Nothing AndAlso Not dr5.IsClosed Then dr5.Close()
        If Err.Number <> 0 Then

            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")

            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)

        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' This handler only enables the button; a value of -1 means nothing is selected.
        If ListBox1.SelectedIndex <> -1 Then Button1.Enabled = True
    End Sub

    Private Sub RiattivaUtente_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        objConnection.Close()
    End Sub

End Class
