' A Windows Forms window lists representative records from an Access database in a grid, filtered
' by the text box and by a column picked with four radio buttons. It also deletes the selected
' record and opens other forms to add, edit or view one. A single OLE DB connection field is
' shared by the methods. It is opened on demand, closed when riempilista fails, and disposed when
' the form closes. Clearing the grid must come before each refill, because riempilista writes rows
' by index starting at zero.
Imports System.IO

Public Class AnagraficaRappresentanti
    ''' <summary>
    ''' The database path is read from Principale.TextBox5 once, when the form instance is created,
    ''' so a later change to that box does not reach an open instance.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private Sub AnagraficaClienti_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Column 0 holds the record's first table column, which the delete uses as its ID key, so
        ' it is hidden but kept.
        DataGridView1.Columns(0).Visible = False
        TextBox1.Focus()
        riempilista()
    End Sub

    Private Sub AnagraficaRappresentanti_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        objConnection.Dispose()
    End Sub

    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
        ' "*Mostra Tutti*" acts as a placeholder; riempilista reads it as "show every row", so it
        ' is removed while the user types and restored when the box is left empty.
        If TextBox1.Text = "*Mostra Tutti*" Then
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        If TextBox1.Text = "" Then
            TextBox1.Text = "*Mostra Tutti*"
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        InsNuovo()
    End Sub
    Private Sub InsNuovo()
        ' The insert form is shown as an MDI child of Principale, and this list is closed rather
        ' than left open.
        InsRappresentante.MdiParent = Principale
        InsRappresentante.Show()
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The grid is cleared first because riempilista adds rows and then fills them from index
        ' 0; without the clear, old rows would be overwritten and new ones left empty.
        clearlista()
        riempilista()
    End Sub

    Private Sub clearlista()
        'svuota gli elementi del datagriw
        DataGridView1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Counts the matching rows, pre-adds that many grid rows, then reads the same query again and
    ''' fills each row by index.
    ''' </summary>
    Private Sub riempilista()
        On Error GoTo err_
        Dim sqlString As String
        if objConnection.State = ConnectionState.Closed Then
            'apre la connessione al db
            objConnection.Open()
        End If
        ' Each radio button maps to one column name, which is used both in the WHERE clause and as
        ' the ORDER BY column.
        Dim selectedCriterio As String = ""
        If RadioButton1.Checked Then
            selectedCriterio = "RagioneSociale"
        End If
        If RadioButton2.Checked Then
            selectedCriterio = "Cognome"
        End If
        If RadioButton3.Checked Then
            selectedCriterio = "Nome"
        End If
        If RadioButton4.Checked Then
            selectedCriterio = "FornitoreNome"
        End If
        Dim TextJet As String
        Dim condizione As String = selectedCriterio & " LIKE ?"
        If TextBox1.Text = "*Mostra Tutti*" Then
            TextJet = ""
            ' With the placeholder on Cognome, the condition becomes "(Cognome LIKE ? OR Cognome
            ' IS NULL)" with parameter "%%", so every row is returned.
            condizione = "(" & condizione & " OR " & selectedCriterio & " IS NULL)"
        Else
            TextJet = TextBox1.Text
        End If
        sqlString = "SELECT Count(*) FROM Rappresentanti WHERE " & condizione
        Dim cmd As New OleDb.OleDbCommand(sqlString, objConnection)
        ' OLE DB uses positional parameters, so the name "?" is ignored and only the order of
        ' additions matters. Empty text gives "%%", which matches every row whose search column is
        ' not null; with the placeholder, rows whose column is NULL are taken too.
        cmd.Parameters.AddWithValue("?", "%" & TextJet & "%")
        Dim salva1 As OleDb.OleDbDataReader = cmd.ExecuteReader()
        Dim num_rec As Integer
        salva1.Read()
        num_rec = salva1(0)
        salva1.Close()
        ' The label follows the count: 3 gives "3 elementi trovati", 1 gives "1 elemento trovato",
        ' and 0 also disables the edit, delete and view buttons.
        If num_rec > 1 Then
            DataGridView1.Rows.Add(num_rec)
            Label3.Text = num_rec & " elementi trovati"
        ElseIf num_rec = 1 Then
            DataGridView1.Rows.Add(num_rec)
            Label3.Text = num_rec & " elemento trovato"
        Else
            Label3.Text = "Nessun elemento trovato"
            Button2.Enabled = False
            Button3.Enabled = False
            Button5.Enabled = False
        End If
        If num_rec > 0 Then
            sqlString = "SELECT * FROM Rappresentanti WHERE " & condizione & " ORDER BY " & selectedCriterio
            sqlString = sqlString & ""
            cmd = New OleDb.OleDbCommand(sqlString, objConnection)
            ' A new command gets its own parameter, added in the same position and with the same
            ' value as in the count query.
            cmd.Parameters.AddWithValue("?", "%" & TextJet & "%")
            Dim salva As OleDb.OleDbDataReader = cmd.ExecuteReader()
            ' Cells are filled from fixed reader ordinals, so this mapping depends on the physical
            ' column order of the Rappresentanti table returned by SELECT *.
            For i As Integer = 0 To num_rec - 1
                salva.Read()
                DataGridView1.Rows(i).Cells(0).Value = salva(0)
                DataGridView1.Rows(i).Cells(1).Value = salva(33).ToString 'codice frnitore
                DataGridView1.Rows(i).Cells(2).Value = salva(1).ToString 'Ragione Sociale
                DataGridView1.Rows(i).Cells(3).Value = salva(2).ToString 'Cognome
                DataGridView1.Rows(i).Cells(4).Value = salva(3).ToString 'Nome
                DataGridView1.Rows(i).Cells(5).Value = salva(4).ToString 'Cod. Fisc
                DataGridView1.Rows(i).Cells(6).Value = salva(21).ToString 'Telefono
                DataGridView1.Rows(i).Cells(7).Value = salva(24).ToString 'Cell
                DataGridView1.Rows(i).Cells(8).Value = salva(17).ToString 'P.IVA
                DataGridView1.Rows(i).Cells(9).Value = salva(12).ToString 'Citta
                DataGridView1.Rows(i).Cells(10).Value = salva(13).ToString 'Via
                DataGridView1.Rows(i).Cells(11).Value = salva(18).ToString 'email
            Next
            salva.Close()
        End If
        Exit Sub

        err_:
        ' On any error the shared connection is closed; the next call reopens it through the State
        ' check.
        objConnection.Close()
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The date is written unpadded, for example a date of 5 March at 9:05 becomes "5/3/…
            ' Ora:9:5", and the line is appended to Error.log in the application's startup folder.
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' The detail form opens as an MDI child while this list stays open.
        SchedaRappresentante.MdiParent = Principale
        SchedaRappresentante.Show()
    End Sub

    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick
        If DataGridView1.CurrentRow.Index <= -1 Then
            SchedaRappresentante.MdiParent = Principale
            SchedaRappresentante.Show()
            Me.Close()
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        eliminaselezionato()
    End Sub
    Private Sub eliminaselezionato()
        On Error GoTo err_
        ' The confirmation shows cells 1 to 3 of the current row: the supplier code, company name
        ' and surname.
        If MsgBox("Eliminare " & DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If objConnection.State = ConnectionState.Closed Then
                'apre la connessione al db
                objConnection.Open()
            End If
            Dim strSQL As String = "DELETE FROM Rappresentanti WHERE ID = ?"
            Dim objCommand As New OleDb.OleDbCommand(strSQL, objConnection)
            ' Deletion is keyed by the value in hidden cell 0, taken from the current row.
            objCommand.Parameters.AddWithValue("?", DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value)
            objCommand.ExecuteScalar()
            If objConnection.State = ConnectionState.Closed Then
                'apre la connessione al db
                objConnection.Open()
            End If
            ' The user name recorded in the operations log comes from Principale.TextBox6.
            Dim str1 As String = Principale.TextBox6.Text
            strSQL = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            objCommand = New OleDb.OleDbCommand(strSQL, objConnection)
            objCommand.Parameters.AddWithValue("?", CStr(Now.Date))
            ' Hour and minute are joined without padding, so 14:07 is stored as "14:7".
            objCommand.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
            ' The log text still reads cells 1 to 4 of the deleted row; this works because the
            ' grid is only cleared afterwards, so this insert must stay before clearlista.
            objCommand.Parameters.AddWithValue("?", "Eliminato il rappresentante (" & DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value.ToString & ") " & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value.ToString & " (" & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value.ToString & " " & DataGridView1.Item(4, DataGridView1.CurrentRow.Index).Value.ToString & ") ")
            objCommand.Parameters.AddWithValue("?", str1)
            objCommand.ExecuteScalar()
            ' A refresh reruns both queries, so the deleted record drops out and the count label
            ' is updated.
            clearlista()
            riempilista()
        End If
        Exit Sub

        err_:
        ' Unlike riempilista, this handler only reports the error and does not close the
        ' connection.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        modificacliente()
    End Sub
    Private Sub modificacliente()
        ' The edit form is shown without closing the list.
        ModRappresentante.MdiParent = Principale
        ModRappresentante.Show()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        ' When a row is current, the edit, delete and view buttons are enabled; when there is
        ' none, for example after the grid is cleared, they are disabled.
        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Index <> DataGridView1.RowCount Then
            Button2.Enabled = True
            Button3.Enabled = True
            Button5.Enabled = True
        Else
            Button2.Enabled = False
            Button3.Enabled = False
            Button5.Enabled = False
        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Double-clicking a cell opens the detail form and keeps this list open.
        If DataGridView1.CurrentRow.Index <> DataGridView1.RowCount Then
            SchedaRappresentante.MdiParent = Principale
            SchedaRappresentante.Show()
        End If
    End Sub
End Class
