''' <summary>
''' Lists suppliers from the Fornitori table in DataGridView1, filtered by a LIKE search on the
''' field picked by the radio buttons, and lets the user add, edit or delete them. riempilista first
''' counts the matches, adds that many empty rows, then reads the full records in a second query and
''' fills those rows by position, so the grid must be emptied with clearlista before each refill.
''' TextBox1 shows the *Mostra Tutti* placeholder while empty, and riempilista treats that text as
''' no filter. Deleting removes a record by the hidden ID in column 0, logs the action in Operazioni
''' and reloads the list; Button2 and Button3 follow the grid's current row.
''' </summary>
Public Class AnagraficaFornitori

    ''' <summary>
    ''' The database path is read from Principale.TextBox5 when this form instance is created; the
    ''' connection is opened on first use and then left open for later queries.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub AnagraficaFornitori_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Column 0 holds the supplier ID that deletion needs, so it stays in the grid but hidden.
        DataGridView1.Columns(0).Visible = False
        TextBox1.Focus()
        riempilista()
    End Sub

    ''' <summary>
    ''' The placeholder is cleared on entry and put back by LostFocus when the box is left empty;
    ''' riempilista compares against this exact text.
    ''' </summary>
    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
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

    ''' <summary>
    ''' Opens the insert form as an MDI child of Principale and closes this list.
    ''' </summary>
    Private Sub InsNuovo()
        InsFornitore.MdiParent = Principale
        InsFornitore.Show()
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Clearing first is required because riempilista appends n empty rows and then writes into
        ' rows 0 to n-1, which are the new rows only when the grid starts empty.
        clearlista()
        riempilista()
    End Sub

    Private Sub clearlista()
        DataGridView1.Rows.Clear()
    End Sub

    Private Sub riempilista()
        On Error GoTo L0
        Dim querypreventivi As String
        Dim elementitrovati As Integer
        Dim criterioricerca As String
        Dim testoricerca As String

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        criterioricerca = ""
        ' The chosen field is both the search column and the ORDER BY column of the second query.
        If RadioButton1.Checked = True Then criterioricerca = "RagioneSociale"
        If RadioButton2.Checked = True Then criterioricerca = "Cognome"
        If RadioButton3.Checked = True Then criterioricerca = "Nome"
        If RadioButton4.Checked = True Then criterioricerca = "Piva"

        ' With the placeholder the pattern becomes %% and the IS NULL branch also keeps suppliers
        ' whose field is null; typed text such as ros gives %ros%, and rows with a null field are
        ' then left out.
        Dim condizione As String = criterioricerca & " LIKE ?"
        If TextBox1.Text = "*Mostra Tutti*" Then
            testoricerca = ""
            condizione = "(" & condizione & " OR " & criterioricerca & " IS NULL)"
        Else
            testoricerca = TextBox1.Text
        End If
        ' The count sets how many grid rows are created and how many times the second reader is
        ' read, so both queries must share the same condition and parameter.
        querypreventivi = "SELECT Count(*) FROM Fornitori WHERE " & condizione
        Dim commandpreventivi As New OleDb.OleDbCommand(querypreventivi, objConnection)
        commandpreventivi.Parameters.AddWithValue("?", "%" & testoricerca & "%")
        Dim readerpreventivi As OleDb.OleDbDataReader = commandpreventivi.ExecuteReader()
        readerpreventivi.Read()
        elementitrovati = readerpreventivi.Item(0)
        readerpreventivi.Close()

        ' One match gets the singular label text and several get the plural; with none, edit and
        ' delete are disabled because no row can be current.
        If elementitrovati > 1 Then
            DataGridView1.Rows.Add(elementitrovati)
            Label3.Text = CStr(elementitrovati) & " elementi trovati"
        Else
            If elementitrovati = 1 Then
                DataGridView1.Rows.Add(elementitrovati)
                Label3.Text = CStr(elementitrovati) & " elemento trovato"
            Else
                Label3.Text = "Nessun elemento trovato"
                Button2.Enabled = False
                Button3.Enabled = False
            End If
        End If

        If elementitrovati > 0 Then
            querypreventivi = "SELECT * FROM Fornitori WHERE " & condizione & " ORDER BY " & criterioricerca & ""
            Dim commandpreventivi2 As New OleDb.OleDbCommand(querypreventivi, objConnection)
            commandpreventivi2.Parameters.AddWithValue("?", "%" & testoricerca & "%")
            Dim readerpreventivi2 As OleDb.OleDbDataReader = commandpreventivi2.ExecuteReader()
            ' Each Item index is a column position in Fornitori as returned by SELECT *, so
            ' reordering the table's columns changes what lands in each cell.
            For k = 0 To elementitrovati - 1
                readerpreventivi2.Read()
                DataGridView1.Rows(k).Cells(0).Value = readerpreventivi2.Item(0)
                DataGridView1.Rows(k).Cells(1).Value = readerpreventivi2.Item(1).ToString 'Ragione Sociale
                DataGridView1.Rows(k).Cells(2).Value = readerpreventivi2.Item(2).ToString 'Cognome
                DataGridView1.Rows(k).Cells(3).Value = readerpreventivi2.Item(3).ToString 'Nome
                DataGridView1.Rows(k).Cells(4).Value = readerpreventivi2.Item(17).ToString 'P.IVA
                DataGridView1.Rows(k).Cells(5).Value = readerpreventivi2.Item(4).ToString 'Cod. Fisc
                DataGridView1.Rows(k).Cells(6).Value = readerpreventivi2.Item(20).ToString 'Telefono
                DataGridView1.Rows(k).Cells(7).Value = readerpreventivi2.Item(24).ToString 'Cell
                DataGridView1.Rows(k).Cells(8).Value = readerpreventivi2.Item(7).ToString 'Citta
                DataGridView1.Rows(k).Cells(9).Value = readerpreventivi2.Item(8).ToString 'Via
                DataGridView1.Rows(k).Cells(10).Value = readerpreventivi2.Item(18).ToString 'email
            Next
            readerpreventivi2.Close()
        End If

' Reached after success as well as after an error; Err.Number is 0 on the normal path, so the
' message box and the log entry appear only on failure.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        eliminaselezionato()
    End Sub

    Private Sub eliminaselezionato()
        On Error GoTo L0
        ' The confirmation names the supplier from columns 1 to 3 of the current row; answering No
        ' goes straight to L0 with no error.
        If MsgBox("Eliminare " & DataGridView1(1, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1(2, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1(3, DataGridView1.CurrentRow.Index).Value & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim Sql As String = "DELETE FROM Fornitori WHERE ID = ?"
            Dim MyCommand As New OleDb.OleDbCommand(Sql, objConnection)
            MyCommand.Parameters.AddWithValue("?", DataGridView1(0, DataGridView1.CurrentRow.Index).Value)
            MyCommand.ExecuteScalar()
            Dim utente As String
            utente = Principale.TextBox6.Text
            ' The audit row holds the date, an unpadded hour:minute such as 9:5, a text naming the
            ' supplier from grid cells that still hold it, and the user from Principale.TextBox6.
            Sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            MyCommand = New OleDb.OleDbCommand(Sql, objConnection)
            MyCommand.Parameters.AddWithValue("?", CStr(Now.Date))
            MyCommand.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
            MyCommand.Parameters.AddWithValue("?", "Eliminato il fornitore " & DataGridView1(1, DataGridView1.CurrentRow.Index).Value.ToString & " " & DataGridView1(2, DataGridView1.CurrentRow.Index).Value.ToString & " " & DataGridView1(3, DataGridView1.CurrentRow.Index).Value.ToString)
            MyCommand.Parameters.AddWithValue("?", utente)
            MyCommand.ExecuteScalar()
            ' Rebuilding from the database removes the deleted supplier from view.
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
        modificafornitore()
    End Sub

    Private Sub modificafornitore()
        ModFornitore.MdiParent = Principale
        ModFornitore.Show()
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        ' Edit and delete are enabled while the grid has a current row and disabled when none
        ' remains.
        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Index <> DataGridView1.RowCount Then
            Button2.Enabled = True
            Button3.Enabled = True
        Else
            Button2.Enabled = False
            Button3.Enabled = False
        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.CurrentRow IsNot Nothing Then
            modificafornitore()
        End If
    End Sub
End Class
