' When the form loads, it reads the hardware code and the stored unlock value from the Access
' database named in the main form. It shows both in an input prompt along with the support phone
' number, then writes the entered value back to DatiSoftware. Any error jumps to a handler that
' shows a message and appends a line to Error.log beside the executable.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Public Class InsSbloccoDEMO
    ''' <summary>
    ''' The database path is read from Principale.TextBox5 when this form instance is created, so
    ''' that box must already hold the path before construction.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private Sub InsSbloccoDEMO_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error GoTo errore
        Dim Telefono As String
        Telefono = Principale.TextBox3.Text.ToString
        Dim sSQL As String
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        sSQL = "SELECT CodiceHD FROM DatiHardware"
        Dim objCmdSelect As New OleDbCommand(sSQL, objConnection)
        Dim objReader As OleDbDataReader
        Dim CodiceSoftwareEncrypt As String
        Dim Sblocco As String
        'Execute commad and get stream
        objReader = objCmdSelect.ExecuteReader
        Dim starCount As Integer
        Dim last As Integer
        starCount = 0
        ' Only the first row is used; if the table is empty, reading objReader(0) raises an error
        ' that lands in the errore handler.
        objReader.Read()
        CodiceSoftwareEncrypt = objReader(0)
        objReader.Close()
        sSQL = "SELECT Sblocco FROM DatiSoftware"
        objCmdSelect = New OleDbCommand(sSQL, objConnection)
        'Execute commad and get stream
        objReader = objCmdSelect.ExecuteReader
        objReader.Read()
        Sblocco = objReader(0)
        objReader.Close()
        Dim text As String = InputBox("Comunicare il numero " & CodiceSoftwareEncrypt & "970086 al fornitore" & Chr(13) & " per ottenere il codice di accesso" & Chr(13) & Chr(13) & "Telefonare al numero " & Telefono, "INSERIMENTO CODICE DI SBLOCCO", Sblocco)
        ' Cancelling or clearing the prompt returns an empty string, so the previously stored
        ' value is written back unchanged.
        If text = "" Then
            text = Sblocco
        End If
        last = text.LastIndexOf("&A*")
        Dim data As Date = Date.Now
        ' Only the row with ID 0 is updated, and the single parameter added below fills the ?
        ' placeholder by position.
        sSQL = "UPDATE DatiSoftware SET Sblocco=? WHERE ID = 0;"

        Dim aCmd As OleDbCommand = New OleDbCommand(sSQL, objConnection)
        aCmd.Parameters.AddWithValue("@Sblocco", text)
        Dim tabellaPrepagati As OleDbDataAdapter = aCmd.ExecuteScalar



' Execution also falls through to this label after success, so the Err.Number check limits the
' message and log entry to real errors.
errore:
        If Err.Number Then
            MsgBox("Unexpected error" & (Err.Number.ToString) & " in Form " & Me.Name.ToString & Chr(13) & Chr(10) & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Erl reports 0 here because no statement carries a line-number label.
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number() & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & Chr(13) & Chr(10))

        End If
    End Sub
End Class
