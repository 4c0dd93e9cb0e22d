' Lists employee records from the Dipendenti table of a Jet OLE DB (Access) database in a grid.
' The list can be filtered by two type checkboxes and by a LIKE search on the column picked by the
' radio buttons. riempilista first counts the matches, adds that many empty grid rows, then fills
' them by index from a second query, so clearlista must run before any reload. All queries share
' one connection field, opened on demand and disposed when the form closes. Other buttons open
' sibling forms as MDI children of Principale, and deletion removes the selected record by ID,
' writes an Operazioni entry and reloads the list.
Option Explicit On

Imports System.Data.OleDb

Public Class AnagraficaDipendenti

    ''' <summary>
    ''' The connection string is built once, when the form instance is created, from the database
    ''' path in Principale.TextBox5 at that moment; later edits to that box do not reach this form.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub AnagraficaDipendenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The first grid column holds the record ID, which eliminaselezionato uses as the delete
        ' key, so it is kept but hidden.
        DataGridView1.Columns(0).Visible = False
        TextBox1.Focus()
        riempilista()
    End Sub

    Private Sub AnagraficaDipendenti_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        objConnection.Dispose()
    End Sub

    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
        ' "*Mostra Tutti*" is a placeholder that riempilista reads as no search text; it is
        ' cleared on focus so the user types into an empty box.
        If TextBox1.Text = "*Mostra Tutti*" Then
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        ' An empty box gets the placeholder back, so a later reload lists everything rather than
        ' searching for "%%" alone.
        If TextBox1.Text = "" Then
            TextBox1.Text = "*Mostra Tutti*"
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        InsNuovo()
    End Sub

    ''' <summary>
    ''' InsDipendente is shown inside the main MDI window and this list closes, so it is rebuilt
    ''' when reopened.
    ''' </summary>
    Private Sub InsNuovo()
        InsDipendente.MdiParent = Principale
        InsDipendente.Show()
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Clearing is required: riempilista adds new rows but writes values into indices 0 to n-1,
        ' so old rows would be overwritten and the extra empty rows would remain.
        clearlista()
        riempilista()
    End Sub

    Private Sub clearlista()
        DataGridView1.Rows.Clear()
    End Sub

    Private Sub riempilista()
        'cerco quanti dipendenti ci sono
        On Error GoTo L0
        ' Any runtime error below jumps to L0, which closes the connection, shows a message and
        ' appends to Error.log.
        Dim querypreventivi As String
        Dim elementitrovati As Integer
        Dim criterioricerca As String
        Dim testoricerca As String
        Dim textfiltro As String
        Dim textfiltro2 As String
        ' "1" is a neutral WHERE term, so a checked box adds no filter; with both boxes unchecked
        ' the clause becomes "Tipologia<>'Interno' AND Tipologia<>'Esterno' AND ...".
        textfiltro = "1"
        textfiltro2 = "1"

        If CheckBox1.Checked = False Then textfiltro = " Tipologia<>'" & "Interno" & "' "
        If CheckBox2.Checked = False Then textfiltro2 = " Tipologia<>'" & "Esterno" & "' "

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        criterioricerca = ""
        If RadioButton1.Checked = True Then criterioricerca = "Tel1"
        If RadioButton2.Checked = True Then criterioricerca = "Cognome"
        If RadioButton3.Checked = True Then criterioricerca = "Nome"
        If RadioButton4.Checked = True Then criterioricerca = "CodiceFiscale"

        ' The placeholder means no filter: "%%" matches every non-null value, and rows whose
        ' column is NULL are taken too.
        Dim condizione As String = criterioricerca & " LIKE ?"
        If TextBox1.Text = "*Mostra Tutti*" Then
            testoricerca = ""
            condizione = "(" & condizione & " OR " & criterioricerca & " IS NULL)"
        Else
            ' Typed text is wrapped as %text%, so it matches anywhere in the column: "ros" finds
            ' "Rossi" and "Grosso".
            testoricerca = TextBox1.Text
        End If
        ' The count query and the row query share the same WHERE text and parameter value, so the
        ' number of rows added matches the number of rows read.
        querypreventivi = "SELECT Count(*) FROM Dipendenti WHERE " & textfiltro & " AND " & textfiltro2 & " AND " & condizione

        Dim commandpreventivi As New OleDbCommand(querypreventivi, objConnection)
        ' OleDb binds parameters by position, so the "?" name has no effect; only the order of
        ' AddWithValue calls matters.
        commandpreventivi.Parameters.AddWithValue("?", "%" & testoricerca & "%")
        Dim readerpreventivi As OleDbDataReader = commandpreventivi.ExecuteReader()
        readerpreventivi.Read()
        elementitrovati = readerpreventivi.Item(0)
        readerpreventivi.Close()

        'scrivo nel datagrid
        If elementitrovati > 1 Then
            ' Rows.Add(n) appends n empty rows at once; for 3 matches, rows 0 to 2 are created and
            ' then filled by the loop.
            DataGridView1.Rows.Add(elementitrovati)
            Label3.Text = CStr(elementitrovati) & " elementi trovati"
        Else
            If elementitrovati = 1 Then
                DataGridView1.Rows.Add(elementitrovati)
                Label3.Text = CStr(elementitrovati) & " elemento trovato"
            Else
                Label3.Text = "Nessun elemento trovato"
                ' With nothing found, edit, delete and detail are disabled; SelectionChanged turns
                ' them back on once a real row becomes current.
                Button2.Enabled = False
                Button3.Enabled = False
                Button5.Enabled = False
            End If
        End If

        If elementitrovati > 0 Then
            ' Rows are ordered by the same column the search runs on.
            querypreventivi = "SELECT * FROM Dipendenti WHERE " & textfiltro & " AND " & textfiltro2 & " AND " & condizione & " ORDER BY " & criterioricerca & ""
            Dim commandpreventivi2 As New OleDbCommand(querypreventivi, objConnection)
            commandpreventivi2.Parameters.AddWithValue("?", "%" & testoricerca & "%")
            Dim readerpreventivi2 As OleDbDataReader = commandpreventivi2.ExecuteReader()
            ' Grid cells are filled from the reader by column position, not by name. Cells 5 to 10
            ' take fields 21, 24, 17, 12, 13 and 18, so a change to the table's column order
            ' shifts what each grid column shows.
            For k = 0 To elementitrovati - 1
                readerpreventivi2.Read()
                DataGridView1.Rows(k).Cells(0).Value = readerpreventivi2.Item(0)
                DataGridView1.Rows(k).Cells(1).Value = readerpreventivi2.Item(1).ToString
                DataGridView1.Rows(k).Cells(2).Value = readerpreventivi2.Item(2).ToString
                DataGridView1.Rows(k).Cells(3).Value = readerpreventivi2.Item(3).ToString
                DataGridView1.Rows(k).Cells(4).Value = readerpreventivi2.Item(4).ToString
                DataGridView1.Rows(k).Cells(5).Value = readerpreventivi2.Item(21).ToString
                DataGridView1.Rows(k).Cells(6).Value = readerpreventivi2.Item(24).ToString
                DataGridView1.Rows(k).Cells(7).Value = readerpreventivi2.Item(17).ToString
                DataGridView1.Rows(k).Cells(8).Value = readerpreventivi2.Item(12).ToString
                DataGridView1.Rows(k).Cells(9).Value = readerpreventivi2.Item(13).ToString
                DataGridView1.Rows(k).Cells(10).Value = readerpreventivi2.Item(18).ToString
            Next
            readerpreventivi2.Close()
        End If

L0:
        ' L0 is also reached after a normal run, so only a nonzero Err.Number means failure; on
        ' success the connection stays open for reuse.
        If Err.Number <> 0 Then
            objConnection.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The log line uses unpadded day/month/year and hour:minute, e.g. 5/3/… Ora:9:7.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The detail form opens without closing this list.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        SchedaDipendente.MdiParent = Principale
        SchedaDipendente.Show()
    End Sub

    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick
        If DataGridView1.CurrentRow.Index <= -1 Then
            SchedaDipendente.MdiParent = Principale
            SchedaDipendente.Show()
            Me.Close()
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        eliminaselezionato()
    End Sub

    Private Sub eliminaselezionato()
        On Error GoTo L0
        ' Columns 1 to 3 of the current row are shown so the user can confirm which record goes.
        If MsgBox("Eliminare " & DataGridView1(1, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1(2, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1(3, DataGridView1.CurrentRow.Index).Value & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim Sql As String = "DELETE FROM Dipendenti WHERE ID = ?"
            Dim MyCommand As New OleDbCommand(Sql, objConnection)
            ' The record is deleted by the hidden ID in column 0 of the current row.
            MyCommand.Parameters.AddWithValue("?", DataGridView1(0, DataGridView1.CurrentRow.Index).Value)
            MyCommand.ExecuteScalar()
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim utente As String
            utente = Principale.TextBox6.Text
            Dim rs2, rs3 As String
            ' These names are read from the grid after the DELETE but before clearlista, while the
            ' row still holds its values.
            rs2 = (DataGridView1(2, DataGridView1.CurrentRow.Index).Value.ToString)
            rs3 = (DataGridView1(3, DataGridView1.CurrentRow.Index).Value.ToString)
            ' Each deletion is logged in Operazioni with the date as text, an unpadded hour:minute
            ' such as 9:5, a description and the user name from Principale.TextBox6.
            Sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            MyCommand = New OleDbCommand(Sql, objConnection)
            MyCommand.Parameters.AddWithValue("?", CStr(Now.Date))
            MyCommand.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
            MyCommand.Parameters.AddWithValue("?", "Eliminato il dipendente " & rs2 & " " & rs3)
            MyCommand.Parameters.AddWithValue("?", utente)
            MyCommand.ExecuteScalar()
            ' The grid is rebuilt from the database so the deleted row disappears and the count
            ' label updates.
            clearlista()
            riempilista()
        End If

L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        modificacliente()
    End Sub

    Private Sub modificacliente()
        ' The edit form opens as an MDI child while this list stays open.
        ModDipendente.MdiParent = Principale
        ModDipendente.Show()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        ' The three row actions are enabled only while a real row is current, not the new-row
        ' placeholder.
        If DataGridView1.CurrentRow IsNot Nothing AndAlso Not DataGridView1.CurrentRow.IsNewRow Then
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
        If DataGridView1.CurrentRow.Index <> DataGridView1.RowCount Then
            ' The detail form opens as an MDI child and this list stays open.
            SchedaDipendente.MdiParent = Principale
            SchedaDipendente.Show()
        End If
    End Sub
End Class
