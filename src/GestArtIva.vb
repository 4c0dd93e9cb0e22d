' Provides a maintenance screen for the ARTIVA table of a Jet database whose file path is read
' from a text box on the Principale form. riempi counts the records, adds that many grid rows and
' fills their first column with the keys. Clicking a row loads the old key, an editable key and
' the content into the text boxes. The delete, update and insert buttons each run their query,
' then clear the boxes and reload the grid. Every method shares one connection, opens it when it
' is closed and leaves it open until the form closes, and errors are shown and appended to
' Error.log.
Imports System.IO
Imports System.Data.OleDb

Public Class GestArtIva
    ''' <summary>
    ''' Built when the form is created, so the database path is whatever Principale.TextBox5 holds
    ''' at that moment.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Forms.Principale.TextBox5.Text & ";Persist Security Info=False")

    ''' <summary>
    ''' Handles this form's Load event despite its name, filling the grid once at startup.
    ''' </summary>
    Private Sub GestTipologia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call riempi()

    End Sub

    ''' <summary>
    ''' Closes and disposes the shared connection, so nothing may use it after the form is closed.
    ''' </summary>
    Private Sub GestArtIva_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        objConnection.Close()
        objConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Runs two queries: a count, then the keys. With 3 records the label shows "N° 3", Rows.Add(3)
    ''' adds three rows, and the loop for n1 = 0 to 2 reads one record into column 0 of each.
    ''' </summary>
    Private Sub riempi()
        ' The normal path also falls through to errorHandler, where Err.Number is 0, so the
        ' message and log are skipped.
        On Error GoTo errorHandler
        ' Clearing first keeps a reload after save, modify or delete from appending to the old
        ' rows.
        DataGridView1.Rows.Clear()
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        Dim strSQL As String = "SELECT count(*) FROM ARTIVA "
        Dim objCmd As New OleDbCommand(strSQL, objConnection)
        Dim objReader As OleDbDataReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim n As Integer = CInt(objReader(0))
        Label1.Text = "N° " & n
        ' The count reader is closed here so the next command runs on the shared connection with
        ' no reader left open.
        objReader.Close()
        strSQL = "SELECT ARTIVA,Contenuto FROM ARTIVA "
        Dim objCmd1 As New OleDbCommand(strSQL, objConnection)
        Dim objReader1 As OleDbDataReader = objCmd1.ExecuteReader()
        If n > 0 Then
            DataGridView1.Rows.Add(n)
        Else
            ' With an empty table, Save New is enabled as soon as a key is typed.
            Button3.Enabled = TextBox2.Text <> ""
        End If
        ' With n = 0 the loop body never runs.
        For n1 = 0 To n - 1
            objReader1.Read()
            DataGridView1.Rows(n1).Cells(0).Value = objReader1(0).ToString
        Next
        objReader1.Close()
errorHandler:
        If Err.Number <> 0 Then
            ' After an error the connection is closed, and the next method reopens it because each
            ' one checks State before querying.
            objConnection.Close()
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine _
                   & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" &
                               DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " &
                               Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
            End If
    End Sub

    ''' <summary>
    ''' The new-row placeholder is skipped. TextBox1 keeps the original key for WHERE clauses, and
    ''' TextBox2 holds the key the user may edit.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.CurrentRow IsNot Nothing AndAlso Not DataGridView1.CurrentRow.IsNewRow Then
            Button3.Enabled = False
            TextBox1.Text = DataGridView1.CurrentRow.Cells(0).Value.ToString
            ' TextBox1 is set first, so the TextChanged event raised here sees an original key and
            ' enables the modify button.
            TextBox2.Text = DataGridView1.CurrentRow.Cells(0).Value.ToString
            If objConnection.State = 0 Then
                objConnection.Open()
            End If
            Dim strTemp As String = TextBox1.Text
            Dim SQL = "SELECT CONTENUTO FROM ARTIVA WHERE ARTIVA=?"
            Dim objCmd1 As New OleDbCommand(SQL, objConnection)
            ' OleDb binds ? placeholders by position, so the parameter name is ignored and the
            ' order is what counts.
            objCmd1.Parameters.AddWithValue("@ARTIVA", strTemp)
            Dim objReader1 As OleDbDataReader = objCmd1.ExecuteReader()
            objReader1.Read()
            ' TextBox4 keeps the stored content for the delete prompt, and TextBox3 is the
            ' editable copy.
            TextBox4.Text = objReader1(0).ToString
            TextBox3.Text = objReader1(0).ToString
            objReader1.Close()
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Modify needs both an original key and a non-empty new key, and Save New needs only a new
    ''' key. An empty key disables both.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If TextBox2.Text <> "" Then
            If TextBox1.Text <> "" Then
                Button2.Enabled = True
            End If
            Button3.Enabled = True
        Else
            Button2.Enabled = False
            Button3.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Deletes the rows whose key equals TextBox1 only after the Yes answer. On No nothing is
    ''' deleted, but the caller still clears and reloads.
    ''' </summary>
    Private Sub elimina()
        On Error GoTo errorHandler

        If MsgBox("Eliminare " & TextBox1.Text & " : " & TextBox4.Text & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            If objConnection.State = 0 Then
                objConnection.Open()
            End If

            Dim strSQL As String = "DELETE FROM ARTIVA WHERE ARTIVA = ?"
            Dim objCmd As New OleDbCommand(strSQL, objConnection)
            objCmd.Parameters.AddWithValue("@ARTIVA", TextBox1.Text)
            ' ExecuteScalar just executes the DELETE, and its return value is ignored.
            objCmd.ExecuteScalar()
        End If
errorHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine _
                   & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" &
                               DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " &
                               Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
            End If
    End Sub

    ''' <summary>
    ''' The order matters: delete using the key still in TextBox1, then clear the boxes, then reload
    ''' the grid to show the result.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call elimina()
        Call cancella()
        Call riempi()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call modifica()
        Call cancella()
        Call riempi()
    End Sub

    ''' <summary>
    ''' Changes key and content in one statement. With "A1" in TextBox1 and "A2" in TextBox2, the
    ''' row keyed A1 becomes A2 with TextBox3 as its content.
    ''' </summary>
    Private Sub modifica()
        On Error GoTo errorHandler
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        ' The three parameters below are added in placeholder order: content, new key, old key.
        Dim strSQL As Object = "UPDATE ARTIVA SET Contenuto=?, ARTIVA=? WHERE ARTIVA=?"
        Dim objCmd As New OleDbCommand(strSQL, objConnection)
        objCmd.Parameters.AddWithValue("@Contenuto", TextBox3.Text)
        objCmd.Parameters.AddWithValue("@ARTIVA", TextBox2.Text)
        objCmd.Parameters.AddWithValue("@ARTIVAOLD", TextBox1.Text)
        objCmd.ExecuteScalar()

        MsgBox("L'Art. è stato modificato.", MsgBoxStyle.Information)
        Button2.Enabled = False
errorHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine _
                   & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" &
                               DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " &
                               Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
            End If
    End Sub

    ''' <summary>
    ''' Clearing TextBox2 raises TextChanged, which disables both the modify and the save buttons.
    ''' </summary>
    Private Sub cancella()
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Call salva()
        Call cancella()
        Call riempi()
    End Sub

    ''' <summary>
    ''' Inserts only when no row has the typed key. If "A1" exists, n = 1, so a warning is shown and
    ''' nothing is inserted.
    ''' </summary>
    Private Sub salva()
        On Error GoTo errorHandler
        If objConnection.State = 0 Then
            objConnection.Open()
        End If

        Dim strSQL As String = "SELECT count(*) FROM ARTIVA WHERE ARTIVA=?"
        Dim objCmd1 As New OleDbCommand(strSQL, objConnection)
        objCmd1.Parameters.AddWithValue("@ARTIVA", TextBox2.Text)
        Dim objReader1 As OleDbDataReader = objCmd1.ExecuteReader()
        objReader1.Read()
        Dim n As Integer = CInt(objReader1(0))
        objReader1.Close()
        ' Inserisco i dati solo se non ci sono duplicati
        If n = 0 Then
            strSQL = "INSERT INTO ARTIVA (ARTIVA,CONTENUTO) VALUES (?,?)"
            Dim objCmd As New OleDbCommand(strSQL, objConnection)
            objCmd.Parameters.AddWithValue("@ARTIVA", TextBox2.Text)
            objCmd.Parameters.AddWithValue("@CONTENUTO", TextBox3.Text)
            objCmd.ExecuteScalar()
            MsgBox("Art. salvato.", MsgBoxStyle.Information)
        Else
            MsgBox("L'Art. è già presente.", MsgBoxStyle.Exclamation)
        End If
errorHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine _
                   & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" &
                               DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " &
                               Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
            End If
    End Sub

    ''' <summary>
    ''' Content clicks need no handling of their own, because row selection is handled in CellClick.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
