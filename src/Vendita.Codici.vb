' Fills ComboBox5 from the Merce table and appends any failure to an error log, while toggling
' CheckBox3 or CheckBox4 reruns caricaDIPENDENTI.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports System

Partial Public Class Vendita
    Inherits System.Windows.Forms.Form

    Private Sub riempicombocodici()
        On Error GoTo ErrHandler
        ' Opens the shared connection only when it is closed, so repeated calls reuse a connection
        ' that is already open.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Replace(TextBox2.Text, "'", "''")
        ComboBox5.Items.Clear()
        Dim objCommand As OleDbCommand
        Dim objDataReader As OleDbDataReader
        Dim sSQL As String
        Dim iRecords As Integer
        ' The row count decides how many rows the second query reads; when it is zero, no query
        ' runs and the combo box shows placeholder text instead.
        sSQL = "SELECT count(*) FROM Merce "
        objCommand = New OleDbCommand(sSQL, objConnection)
        objDataReader = objCommand.ExecuteReader()
        objDataReader.Read()
        iRecords = CInt(objDataReader.Item(0))
        objDataReader.Close()
        If iRecords > 0 Then
            sSQL = "SELECT * FROM Merce "
            objCommand = New OleDbCommand(sSQL, objConnection)
            objDataReader = objCommand.ExecuteReader()
            ' Reads exactly iRecords rows and adds the third column (index 2) of each row, so rows
            ' inserted between the two queries are left out.
            For X As Integer = 0 To iRecords - 1
                objDataReader.Read()
                ComboBox5.Items.Add(objDataReader.Item(2))
            Next
            objDataReader.Close()
            ComboBox5.Text = "Seleziona Codeice"
        Else
            ComboBox5.Text = "Nessun Codice"
        End If
' Normal execution also falls through to this label, so the Err.Number check keeps the handler
' silent when nothing failed.
ErrHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")

            ' Appends one line per error to Error.log in the startup folder, with day/month/year,
            ' hour:minute, the error number and the description.
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' CheckBox3 and CheckBox4 share this behaviour: a change to either one calls caricaDIPENDENTI.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        caricaDIPENDENTI()
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        caricaDIPENDENTI()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged

    End Sub

End Class
