' Lets the user list, add, rename and delete the names stored in the Misura table of a Jet OLE DB
' database whose file path is read from Principale.TextBox5 when the form is created. Each action
' button runs its database step, then cancella clears both text boxes and riempi reloads the grid,
' so the list shows the table after every change. TextBox1 holds the name picked from the grid and
' is the key for delete and rename, while TextBox2 holds the new name for save and rename. All
' database methods share one connection, open it only when it is closed, and report failures
' through a message box plus a line appended to Error.log in the startup folder.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop

Public Class GestMisura
    ''' <summary>
    ''' The connection string is built when the form instance is constructed, so this instance keeps
    ''' the path that was in Principale.TextBox5 at that moment; the connection is left open between
    ''' calls.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private Sub GestTipologia_Load(sender As Object, e As EventArgs) Handles Me.Load
        riempi()
    End Sub
    ''' <summary>
    ''' Reads the row count first and creates exactly that many grid rows, then fills column 0 from
    ''' a second query in a loop bounded by that count. For example, with 3 rows, Rows.Add(3) runs,
    ''' then indexes 0 to 2 each take the next Nome in the order the database returns them.
    ''' </summary>
    Private Sub riempi()
        On Error GoTo et1
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim comando As String
        comando = "SELECT count(*) FROM Misura "
        Dim cmd As New OleDbCommand(comando, objConnection)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        Label1.Text = "N° " & ibb
        dr.Close()
        comando = "SELECT Nome FROM Misura "
        Dim cmd1 As New OleDbCommand(comando, objConnection)
        Dim dr1 As OleDbDataReader = cmd1.ExecuteReader()
        ' With a count of zero no rows are added, and the loop below runs no times.
        If (ibb > 0) Then

            DataGridView1.Rows.Add(ibb)
        End If

        For i As Integer = 0 To (ibb - 1) Step 1
            dr1.Read()
            DataGridView1.Rows.Item(i).Cells(0).Value = dr1(0).ToString
        Next
        dr1.Close()

        Exit Sub
' Any error skips the rest of the method; the log line records day/month/year, hour:minute, the
' error number, Err.Erl and the description.
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub


    ''' <summary>
    ''' Picking an existing row copies its name into TextBox1 as the key for delete and rename and
    ''' disables save. Clicking the new-row placeholder, or having no current row, disables delete.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.CurrentRow IsNot Nothing AndAlso Not DataGridView1.CurrentRow.IsNewRow Then
            Button3.Enabled = False
            TextBox1.Text = DataGridView1.CurrentRow.Cells(0).Value.ToString
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Rename needs both the picked old name and a new one, while save needs only the new name;
    ''' clearing TextBox2 disables both.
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
    ''' Removes every row whose Nome equals TextBox1, but only after the user answers Yes; on No the
    ''' table is untouched, though the caller still clears the boxes and reloads.
    ''' </summary>
    Private Sub elimina()
        On Error GoTo et1

        If (MsgBox("Eliminare l'unità di misura " & TextBox1.Text & " ?", MsgBoxStyle.YesNo)) = vbYes Then
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim comando As String
            comando = "DELETE FROM Misura WHERE Nome = ?"
            Dim cmdElimina As New OleDbCommand(comando, objConnection)
            cmdElimina.Parameters.AddWithValue("@Nome", TextBox1.Text)
            ' ExecuteScalar is used here only to run the statement; its return value is ignored.
            cmdElimina.ExecuteScalar()
        End If
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' cancella runs after elimina so TextBox1 still holds the key during the delete, and riempi
    ''' runs last to show the result.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        elimina()
        cancella()
        riempi()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        modifica()
        cancella()
        riempi()
    End Sub

    ''' <summary>
    ''' Renames the rows matching TextBox1 to the text in TextBox2. If the new name already exists,
    ''' the method returns before the update runs, and the caller still clears both boxes.
    ''' </summary>
    Private Sub modifica()
        On Error GoTo et1
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim comando
        ' A new name that another row already holds is refused, as on save.
        Dim cmdConta As New OleDbCommand("SELECT count(*) FROM Misura WHERE Nome=?", objConnection)
        cmdConta.Parameters.AddWithValue("@Nome", TextBox2.Text)
        ' The count comes back as an Object and is compared late-bound; any value of 1 or more
        ' stops the rename.
        If cmdConta.ExecuteScalar() > 0 Then
            MsgBox("L'unità di misura è già presente.", vbExclamation)
            Exit Sub
        End If
        comando = "UPDATE Misura SET Nome=? WHERE Nome=?"
        Dim cmdModifica As New OleDbCommand(comando, objConnection)
        cmdModifica.Parameters.AddWithValue("@NomeNuovo", TextBox2.Text)
        cmdModifica.Parameters.AddWithValue("@NomeVecchio", TextBox1.Text)
        cmdModifica.ExecuteScalar()
        MsgBox("L'unità di misura è stata modificata.", vbInformation)
        Button2.Enabled = False
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub cancella()
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        salva()
        cancella()
        riempi()
    End Sub

    ''' <summary>
    ''' Inserts TextBox2 as a new Nome only when a parameterised count finds no row with that name.
    ''' A count of 0 inserts the row and confirms; a count of 1 or more only shows a warning.
    ''' </summary>
    Private Sub salva()
        On Error GoTo et1

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim comando As String
        comando = "SELECT count(*) FROM Misura WHERE Nome=?"
        Dim cmd As New OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("@Nome", TextBox2.Text)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        If ibb = 0 Then
            comando = "INSERT INTO Misura (Nome) VALUES (?)"
            Dim cmdInserisci As New OleDbCommand(comando, objConnection)
            cmdInserisci.Parameters.AddWithValue("@Nome", TextBox2.Text)
            cmdInserisci.ExecuteScalar()
            MsgBox("Unità di misura salvata.", vbInformation)

        Else
            MsgBox("L'unità di misura è già presente.", vbExclamation)
        End If
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
