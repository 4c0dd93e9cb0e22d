' Fills the pick lists of a DDT form from the open OleDb connection, shows the chosen party's
' details and opens a print preview. riempicomboclienti loads ComboBox8 from Fornitori and keeps
' each row's ID in CLIENTE at the same index. riempidaticlienti relies on that match to find the
' chosen row through ComboBox8.SelectedIndex, then reads the DDT chosen by number and year and its
' heading flag. Every database routine uses the same On Error handler, which shows a message and
' appends a line to Error.log. Button7 sets NumeroRighe and NumPagine before the preview starts
' printing.
Partial Public Class ModDDT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Party IDs parallel to the items of ComboBox8; the ReDim in riempicomboclienti gives it one
    ''' slot more than the row count.
    ''' </summary>
    Private CLIENTE() As Integer
    Private NumeroRighe As Integer
    Private NumPagine As Integer

    ''' <summary>
    ''' this procedure loads the codes in Materiale
    ''' </summary>
    Private Sub riempicodici()
        ' Any runtime error jumps to ErrorHandler; a normal run also falls through to that label,
        ' where Err.Number is 0 and nothing happens.
        On Error GoTo ErrorHandler
        Dim mycmd As OleDb.OleDbCommand
        Dim myreader As OleDb.OleDbDataReader
        Dim comando As String
        Dim NumDDT As Integer
        ComboBox5.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' The count fixes how many times the loop below calls Read, so both queries must cover the
        ' same rows.
        comando = "SELECT count(*) FROM Materiale" 'metto in NumDDT il numero di DDT
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        myreader = mycmd.ExecuteReader
        myreader.Read()
        NumDDT = myreader.Item(0)
        myreader.Close()
        If NumDDT > 0 Then 'se NumDDT>0 è perche ci sono fatture che sto caricando
            comando = "SELECT CodInterno FROM Materiale"
            mycmd = New OleDb.OleDbCommand(comando, objConnection)
            myreader = mycmd.ExecuteReader
            For i As Integer = 0 To NumDDT - 1
                myreader.Read()
                ComboBox5.Items.Add(myreader.Item(0))
            Next i
            myreader.Close()
        End If
' Reached on success as well as on error, so the If below is what tells the two apart.
ErrorHandler:
        ' Error handling code.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Day, month, year, hour and minute are not zero-padded, so 9:05 is written as 9:5.
            IO.File.AppendAllText(Application.StartupPath & "\Error.log",
             DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString &
             " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute &
             " - Error Number: " & Err.Number & " Line:" & Err.Erl &
             " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' this procedure loads the IVA rates
    ''' </summary>
    Private Sub riempiiva()
        ' Rates are added as strings, so code reading the selection gets text, with "Esente" as
        ' the default.
        ComboBox3.Items.Add("Esente")
        ComboBox3.Items.Add("4")
        ComboBox3.Items.Add("10")
        ComboBox3.Items.Add("20")
        ComboBox3.SelectedItem = "Esente"
    End Sub

    ''' <summary>
    ''' this procedure loads the clients
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo ErrorHandler
        Dim mycmd As OleDb.OleDbCommand
        Dim myreader As OleDb.OleDbDataReader
        Dim comando As String
        Dim NumDDT As Integer
        ComboBox8.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        comando = "SELECT count(*) FROM Fornitori"  'metto in NumDDT il numero di DDT
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        myreader = mycmd.ExecuteReader
        myreader.Read()
        NumDDT = myreader.Item(0)
        myreader.Close()
        ' ReDim discards any IDs from an earlier load, so the array always matches the freshly
        ' cleared ComboBox8.
        ReDim CLIENTE(NumDDT)
        If NumDDT > 0 Then 'se NumDDT>0 è perche ci sono fatture che sto caricando
            comando = "SELECT ID,RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome"
            mycmd = New OleDb.OleDbCommand(comando, objConnection)
            myreader = mycmd.ExecuteReader
            For i As Integer = 0 To NumDDT - 1
                myreader.Read()

                ' With RagioneSociale "Rossi Srl", Cognome "Bianchi" and Nome "Luca" the item is
                ' "Rossi Srl (Bianchi Luca)"; with no company it is "Bianchi Luca"; with no
                ' surname only the company is shown, which is empty if both are empty.
                If myreader.Item(1).ToString <> "" And myreader.Item(2).ToString <> "" Then 'ragionesociale diversa da vuoto e cognome diverso da vuoto
                    ComboBox8.Items.Add(myreader.Item(1).ToString & " (" & myreader.Item(2).ToString & " " & myreader.Item(3).ToString & ")")
                ElseIf myreader.Item(1).ToString = "" And myreader.Item(2).ToString <> "" Then
                    ComboBox8.Items.Add(myreader.Item(2).ToString & " " & myreader.Item(3).ToString)
                Else
                    ComboBox8.Items.Add(myreader.Item(1).ToString)
                End If
                ' The ID goes in at the same index as the item just added, which holds only while
                ' ComboBox8 keeps items in insertion order.
                CLIENTE(i) = myreader.Item(0)
            Next i
            myreader.Close()
        End If
        ' Runs only if the loading above raised no error, since an error skips straight to
        ' ErrorHandler.
        riempicomboanagrafica()
ErrorHandler:
        ' Error handling code.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log",
             DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString &
             " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute &
             " - Error Number: " & Err.Number & " Line:" & Err.Erl &
             " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' this procedure shows the data of the selected client
    ''' </summary>
    Private Sub riempidaticlienti()
        On Error GoTo ErrorHandler
        Dim myreader As OleDb.OleDbDataReader
        Dim mycmd As OleDb.OleDbCommand
        Dim comando As String
        Dim IDDDT As Integer

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' Columns below are read by position in SELECT *, so adding or reordering columns in
        ' Fornitori or Anagrafica changes which field lands in each box.
        comando = "SELECT * FROM " & TabellaParte() & " WHERE ID=" & CLIENTE(ComboBox8.SelectedIndex) & ""
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        myreader = mycmd.ExecuteReader
        myreader.Read()
        TextBox20.Text = myreader.Item(1).ToString
        TextBox19.Text = myreader.Item(2).ToString
        TextBox21.Text = myreader.Item(3).ToString
        TextBox3.Text = myreader.Item(7).ToString
        TextBox4.Text = myreader.Item(8).ToString
        TextBox5.Text = myreader.Item(9).ToString
        TextBox7.Text = myreader.Item(10).ToString
        TextBox18.Text = myreader.Item(11).ToString
        TextBox8.Text = myreader.Item(17).ToString
        TextBox9.Text = myreader.Item(4).ToString
        ' Shows the stored ID, not a database column.
        TextBox6.Text = CLIENTE(ComboBox8.SelectedIndex)
        TextBox22.Text = myreader.Item(31).ToString
        myreader.Close()

        ' CInt fails on empty or non-numeric text in ComboBox7 or ComboBox1, which sends control
        ' to the handler.
        comando = "SELECT ID FROM DDT WHERE (Numero=? AND Anno=?)"
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        mycmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        mycmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        myreader = mycmd.ExecuteReader
        myreader.Read()
        ' If no DDT has that number and year, Read returns False and reading Item raises an error,
        ' leaving the reader open for the handler to close.
        IDDDT = myreader.Item(0)
        myreader.Close()

        comando = "SELECT Intestazione FROM ClienteDDT WHERE Fattura=" & IDDDT & ""
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        myreader = mycmd.ExecuteReader
        myreader.Read()
        ' Only the value "R" selects the company heading; any other value, empty included, selects
        ' the recipient.
        If myreader.Item(0).ToString = "R" Then
            RadioButton1.Checked = True 'ragione sociale
        Else
            RadioButton2.Checked = True 'destinatario
        End If
        myreader.Close()
        ' The choice is offered only when company, surname and name are all filled; with the
        ' company but a missing name part it is forced to RadioButton1; otherwise it is forced to
        ' RadioButton2, overriding the stored flag.
        If TextBox20.Text <> "" And TextBox19.Text <> "" And TextBox21.Text <> "" Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If
ErrorHandler:
        ' Error handling code.
        If Err.Number <> 0 Then
            ' Closes a reader left open by the failing step, so later commands on the shared
            ' connection are not blocked by it.
            If myreader IsNot Nothing AndAlso Not myreader.IsClosed Then myreader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log",
             DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString &
             " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute &
             " - Error Number: " & Err.Number & " Line:" & Err.Erl &
             " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            ' Gives rows divided by 20, rounded up: 20 rows give Int(1.99) = 1 page, 21 give
            ' Int(2.04) = 2, 40 give Int(2.99) = 2.
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
        End If
        ' A fresh dialog is built for every preview, and the old one is disposed first.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog
        PrintPreviewDialog1.Document = PrintDocument1
        ' Uses the printer named in the main form's TextBox8 when it is filled; otherwise the
        ' document keeps its current printer.
        If My.Forms.Principale.TextBox8.Text <> "" Then PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
        PrintPreviewDialog1.ShowDialog()

    End Sub

End Class
