Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

#Region "Liste abbinate"
    ' Each name list has an ID (or code) list filled in the same order: the same index is kept in
    ' both, so the code can read the ID from the second one.
    Private Sub ComboBoxCAA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCAA.SelectedIndexChanged
        ' Both lists must hold the same number of items, because an index past the end of
        ' ComboBoxCAAID raises an exception, while a cleared selection of -1 is passed on and
        ' clears the ID list too.
        ComboBoxCAAID.SelectedIndex = ComboBoxCAA.SelectedIndex
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' ComboBox3 follows ComboBox2 by position, so ComboBox3 must be filled in the same order
        ' as ComboBox2.
        ComboBox3.SelectedIndex = ComboBox2.SelectedIndex
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' Button54 reads the service code from ComboBox7, so this pairing is what turns the name
        ' chosen in ComboBox6 into the Codice filter of its queries.
        ComboBox7.SelectedIndex = ComboBox6.SelectedIndex
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ComboBox5.SelectedIndex = ComboBox4.SelectedIndex
    End Sub

    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress
        ' Marking every key press as handled stops typing from changing the text, so a value can
        ' only come from choosing an item in the list.
        e.Handled = True
    End Sub

    ' The letter code chosen in the list is the one the letter filters read.
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The guard skips the -1 index of a cleared selection, when SelectedItem would be Nothing.
        If ComboBox1.SelectedIndex >= 0 Then
            ' SelectedItem is converted implicitly to Decimal, so items must be numeric and inside
            ' NumericUpDown9's Minimum to Maximum range, otherwise the assignment throws.
            NumericUpDown9.Value = ComboBox1.SelectedItem
        End If
    End Sub

    Private Sub ComboBoxMandatiAppuntamento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBoxMandatiAppuntamento.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBoxMandatiAppuntamento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMandatiAppuntamento.SelectedIndexChanged

    End Sub
#End Region

#Region "Scelta file"
    Private Sub Button41_Click(sender As Object, e As EventArgs) Handles Button41.Click
        ' The filter alternates description and pattern separated by "|", and the first pair is
        ' the one shown when the dialog opens, so .mdb files are listed first.
        OpenFileDialog1.Filter = "Database Access (*.mdb)|*.mdb|Tutti i file (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Only the chosen path is stored, and nothing is opened here; cancelling leaves the
            ' box as it was.
            TextBox11.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        OpenFileDialog2.Filter = "Database Access (*.mdb)|*.mdb|Tutti i file (*.*)|*.*"
        If OpenFileDialog2.ShowDialog() = DialogResult.OK Then
            ' TextBox9 gets its path from the second dialog, independently of TextBox11.
            TextBox9.Text = OpenFileDialog2.FileName
        End If
    End Sub
#End Region

#Region "Gestione CAA"
    Private Sub DataGridViewCAA_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewCAA.CellClick
        ' And evaluates both sides; e.RowIndex is -1 for a click on a column header, which this
        ' test skips.
        If DataGridViewCAA.RowCount > 0 And e.RowIndex >= 0 Then
            ' Appending "" turns a Nothing or DBNull cell into an empty string instead of failing
            ' on the assignment.
            TextBoxCAAID.Text = DataGridViewCAA.Item(0, e.RowIndex).Value & ""
            TextBoxCAANome.Text = DataGridViewCAA.Item(1, e.RowIndex).Value & ""
            TextBoxCAADescriz.Text = DataGridViewCAA.Item(2, e.RowIndex).Value & ""
            ' The colour is taken from the style of column 3, not from its value, so it depends on
            ' the grid fill having painted that cell; an unstyled cell gives Color.Empty.
            PictureBoxCAAColore.BackColor = DataGridViewCAA.Item(3, e.RowIndex).Style.BackColor
        End If
    End Sub

    Private Sub DataGridViewCAA_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewCAA.CellContentClick

    End Sub

    ' The colour is the palette pixel under the mouse, the palette being shown stretched to the box.
    Private Sub PictureBoxCAATavolozza_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBoxCAATavolozza.MouseDown
        If PictureBoxCAATavolozza.Image Is Nothing Then Exit Sub
        ' A Bitmap copy is made because Image has no GetPixel; the copy is disposed once the pixel
        ' is read.
        Dim Tavolozza As New Bitmap(PictureBoxCAATavolozza.Image)
        ' Integer division maps the click to image pixels: a palette 200 pixels wide shown in a
        ' box 400 wide maps e.X = 150 to 150 * 200 \ 400 = 75.
        Dim X As Integer = e.X * Tavolozza.Width \ PictureBoxCAATavolozza.Width
        Dim Y As Integer = e.Y * Tavolozza.Height \ PictureBoxCAATavolozza.Height
        ' GetPixel throws for coordinates outside the bitmap, so the pixel is read only when both
        ' fall inside it.
        If X >= 0 And Y >= 0 And X < Tavolozza.Width And Y < Tavolozza.Height Then
            PictureBoxCAAColore.BackColor = Tavolozza.GetPixel(X, Y)
        End If
        Tavolozza.Dispose()
    End Sub

    Private Sub Button38_Click(sender As Object, e As EventArgs) Handles Button38.Click
        ' Emptying the ID is what makes the next save in Button39 an INSERT instead of an UPDATE.
        TextBoxCAAID.Text = ""
        TextBoxCAANome.Text = ""
        TextBoxCAADescriz.Text = ""
        PictureBoxCAAColore.BackColor = Color.White
        TextBoxCAANome.Focus()
    End Sub

    ''' <summary>
    ''' Writes the CAA in the boxes: a new row when TextBoxCAAID is empty, otherwise that row. The
    ''' colour is kept as its ARGB value, which RiempiCAA reads back with Color.FromArgb.
    ''' </summary>
    Private Sub Button39_Click(sender As Object, e As EventArgs) Handles Button39.Click
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Stringa As String
        If TextBoxCAAID.Text = "" Then
            ' The new row's Note is written as an empty string, since no box on the form supplies
            ' it.
            Stringa = "INSERT INTO CAA (Nome,Descrizione,Colore,Note) VALUES (?,?,?,'')"
        Else
            Stringa = "UPDATE CAA SET Nome=?,Descrizione=?,Colore=? WHERE ID=?"
        End If
        ' OleDb binds "?" placeholders by position, so the parameters are added in the order Nome,
        ' Descrizione, Colore, then ID for the UPDATE only.
        Dim objCmd As New OleDb.OleDbCommand(Stringa, objConnection)
        objCmd.Parameters.AddWithValue("?", TextBoxCAANome.Text)
        objCmd.Parameters.AddWithValue("?", TextBoxCAADescriz.Text)
        ' ToArgb packs alpha and RGB into a signed Integer, so opaque colours are negative; for
        ' example white gives -1.
        objCmd.Parameters.AddWithValue("?", PictureBoxCAAColore.BackColor.ToArgb)
        ' CInt throws if the ID box holds text that is not a number.
        If TextBoxCAAID.Text <> "" Then objCmd.Parameters.AddWithValue("?", CInt(TextBoxCAAID.Text))
        ' ExecuteScalar is used only to run the statement, and its return value is ignored.
        objCmd.ExecuteScalar()
        ' The list is reloaded so the saved name and colour appear at once.
        RiempiCAA()
        MsgBox("CAA salvata.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Deletes the CAA in the boxes; its customers are left with no CAA (0).
    ''' </summary>
    Private Sub Button40_Click(sender As Object, e As EventArgs) Handles Button40.Click
        ' An empty ID means no CAA was loaded from the grid, so there is nothing to delete.
        If TextBoxCAAID.Text = "" Then Exit Sub
        If MsgBox("Eliminare la CAA " & TextBoxCAANome.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("DELETE FROM CAA WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(TextBoxCAAID.Text))
        objCmd.ExecuteScalar()
        ' The customers are reset with the same ID still in the box, which Button38 clears only
        ' afterwards.
        Dim objCmd2 As New OleDb.OleDbCommand("UPDATE Anagrafica SET CAA=0 WHERE CAA=?", objConnection)
        objCmd2.Parameters.AddWithValue("?", CInt(TextBoxCAAID.Text))
        objCmd2.ExecuteScalar()
        RiempiCAA()
        ' PerformClick runs the Button38 handler to empty the boxes once the row is gone.
        Button38.PerformClick()
    End Sub
#End Region

#Region "Stampa Mandati"
    ' The customer's data on the first page of a mandate, by Anagrafica ordinal as on the CANAPA
    ' mandate (PrintDocument1).
    Private Sub StampaDatiMandato(e As System.Drawing.Printing.PrintPageEventArgs, RigaCliente As Integer)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim FontTitoletto As New Font("Arial", 10)
        Dim objCommand As New OleDb.OleDbCommand("SELECT * FROM Anagrafica WHERE ID=?", objConnection)
        ' RigaCliente is a grid row index, and the ID in its column 0 selects the Anagrafica row.
        objCommand.Parameters.AddWithValue("?", DataGridView1.Item(0, RigaCliente).Value)
        Dim objDataReader As OleDb.OleDbDataReader = objCommand.ExecuteReader()
        ' The ID must exist in Anagrafica, since the fields are read right after Read without
        ' checking its result.
        objDataReader.Read()
        ' Coordinates are in hundredths of an inch, and most positions match the CANAPA front
        ' page, though some boxes take different field numbers there.
        e.Graphics.DrawString(objDataReader(2).ToString, FontTitoletto, Brushes.Black, 140, 182)
        e.Graphics.DrawString(objDataReader(3).ToString, FontTitoletto, Brushes.Black, 440, 182)
        e.Graphics.DrawString(objDataReader(1).ToString, FontTitoletto, Brushes.Black, 140, 245)
        e.Graphics.DrawString(objDataReader(4).ToString, FontTitoletto, Brushes.Black, 140, 278)
        e.Graphics.DrawString(objDataReader(17).ToString, FontTitoletto, Brushes.Black, 500, 278)
        e.Graphics.DrawString(objDataReader(12).ToString & " (" & objDataReader(32).ToString & ")", FontTitoletto, Brushes.Black, 140, 307)
        e.Graphics.DrawString(objDataReader(15).ToString, FontTitoletto, Brushes.Black, 400, 307)
        e.Graphics.DrawString(objDataReader(13).ToString & " " & objDataReader(14).ToString, FontTitoletto, Brushes.Black, 500, 307)
        e.Graphics.DrawString(objDataReader(20).ToString, FontTitoletto, Brushes.Black, 100, 340)
        e.Graphics.DrawString(objDataReader(24).ToString, FontTitoletto, Brushes.Black, 220, 340)
        e.Graphics.DrawString(objDataReader(18).ToString & "   -   " & objDataReader(19).ToString, FontTitoletto, Brushes.Black, 400, 338)
        ' The reader is closed before returning so objConnection can run the next command, because
        ' OleDb allows one open reader per connection here.
        objDataReader.Close()
        FontTitoletto.Dispose()
    End Sub

    ' Place and date of signature on the last page of a mandate.
    Private Sub StampaLuogoData(e As System.Drawing.Printing.PrintPageEventArgs)
        Dim FontTitoletto As New Font("Arial", 10)
        ' ToShortDateString follows the current culture's short date format.
        e.Graphics.DrawString(TextBoxLuogo.Text & ", " & DateTimePickerMandato.Value.ToShortDateString, FontTitoletto, Brushes.Black, 100, 950)
        FontTitoletto.Dispose()
    End Sub

    ' Counters as PrintDocument1_PrintPage keeps them: back to the first customer after the last page.
    Private Sub FinePagina(e As System.Drawing.Printing.PrintPageEventArgs, PaginePerCliente As Integer)
        ' NumPagParziale counts from 1, so it equals NumPagine only on the last page: for example,
        ' 2 customers at 3 pages end when it reaches 6.
        If NumPagParziale = NumPagine Then
            e.HasMorePages = False
            NumPagParziale = 1
            ' NumPagine is recomputed from the grid so that printing again from the same preview
            ' runs the same number of pages.
            NumPagine = Int(DataGridView1.RowCount * PaginePerCliente)
            riga = 0
            ' PaginaPari and PaginaCorrente4 are shared by all the documents, so both are reset
            ' whichever document is printing.
            PaginaPari = 0
            PaginaCorrente4 = 0
        Else
            e.HasMorePages = True
            NumPagParziale += 1
        End If
    End Sub

    ''' <summary>
    ''' CIA mandate, three pages per customer (ArcImg "Mandato cia").
    ''' </summary>
    Private Sub PrintDocument1A_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1A.PrintPage
        ' Both the page within the customer and the customer come from the running page number:
        ' page 5 gives (5 - 1) Mod 3 = 1 and riga (5 - 1) \ 3 = 1, the second page of the second
        ' customer.
        Dim Pagina As Integer = (NumPagParziale - 1) Mod 3
        ' Because riga is derived here, this document never needs to step it forward.
        riga = (NumPagParziale - 1) \ 3
        Select Case Pagina
            Case 0
                e.Graphics.DrawImage(ArcImg.PictureBox19.Image, 0, 10, 800, 1100)
                StampaDatiMandato(e, riga)
            Case 1
                e.Graphics.DrawImage(ArcImg.PictureBox20.Image, 0, 10, 800, 1100)
            Case 2
                e.Graphics.DrawImage(ArcImg.PictureBox21.Image, 0, 10, 800, 1100)
                StampaLuogoData(e)
        End Select
        FinePagina(e, 3)
    End Sub

    ''' <summary>
    ''' Agricoltori mandate, two pages per customer (ArcImg "Mandato agricoltori"); PaginaPari
    ''' alternates front and back as on the CANAPA mandate.
    ''' </summary>
    Private Sub PrintDocument1B_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1B.PrintPage
        If PaginaPari = 0 Then
            e.Graphics.DrawImage(ArcImg.PictureBox13.Image, 0, 10, 800, 1100)
            StampaDatiMandato(e, riga)
        Else
            e.Graphics.DrawImage(ArcImg.PictureBox14.Image, 0, 10, 800, 1100)
            StampaLuogoData(e)
            ' riga moves on only at the back page, so the next front page reads the next customer.
            riga += 1
        End If
        ' PaginaPari is flipped before FinePagina, which resets it to 0 after the last page.
        If PaginaPari = 0 Then PaginaPari = 1 Else PaginaPari = 0
        FinePagina(e, 2)
    End Sub

    ''' <summary>
    ''' Confagricoltura mandate, six pages per customer (ArcImg "Mandato confagricoltori");
    ''' PaginaCorrente4 is the page of the current customer.
    ''' </summary>
    Private Sub PrintDocument4_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument4.PrintPage
        ' The array is indexed by PaginaCorrente4, from 0 to 5, with one image for each page of
        ' the mandate.
        Dim Immagini() As PictureBox = {ArcImg.PictureBoxA40, ArcImg.PictureBoxA41, ArcImg.PictureBoxA42, ArcImg.PictureBoxA43, ArcImg.PictureBoxA44, ArcImg.PictureBoxA45}
        e.Graphics.DrawImage(Immagini(PaginaCorrente4).Image, 0, 10, 800, 1100)
        If PaginaCorrente4 = 0 Then StampaDatiMandato(e, riga)
        ' After the sixth page PaginaCorrente4 wraps to 0 and riga moves to the next customer;
        ' Button16 resets PaginaCorrente4 before each preview.
        If PaginaCorrente4 = 5 Then
            StampaLuogoData(e)
            PaginaCorrente4 = 0
            riga += 1
        Else
            PaginaCorrente4 += 1
        End If
        FinePagina(e, 6)
    End Sub
#End Region

#Region "Revoca e Recesso"
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        ' Two pages per customer matches the front and back alternation of PrintDocument2, and
        ' "Revoca" is used as the Anagrafica column name.
        StampaLettere(PrintDocument2, 2, "Revoca", "Impostare le Revoche come stampate?")
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        ' The Recesso letter uses one page per customer, and "Recesso" is the column marked
        ' afterwards.
        StampaLettere(PrintDocument3, 1, "Recesso", "Impostare i Recessi come stampati?")
    End Sub

    ''' <summary>
    ''' Previews the letter for every listed customer, then offers to mark it in the Anagrafica
    ''' column of the same name, as Button16 does for the mandates.
    ''' </summary>
    Private Sub StampaLettere(Documento As System.Drawing.Printing.PrintDocument, PaginePerCliente As Integer, Colonna As String, Domanda As String)
        If DataGridView1.RowCount > 0 Then
            NumPagParziale = 1
            ' For example, 5 customers at 2 pages each give NumPagine = 10.
            NumPagine = Int(DataGridView1.RowCount * PaginePerCliente)
            riga = 0
            ' PaginaCorrente4 is not reset here because neither letter document reads it.
            PaginaPari = 0
            ' A new preview dialog is created for each run, and the previous one is disposed
            ' first.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New PrintPreviewDialog()
            PrintPreviewDialog1.Document = Documento
            If Principale.TextBox8.Text <> "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
            End If
            ' ShowDialog blocks until the preview is closed, so the question below comes only
            ' after it.
            PrintPreviewDialog1.ShowDialog()
        Else
            MsgBox("L'elenco è vuoto!!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' A Yes marks every grid row, whether or not the preview was actually printed.
        If MsgBox(Domanda, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            For i As Integer = 0 To DataGridView1.RowCount - 1
                ' Colonna is joined into the SQL text because a column name cannot be a parameter;
                ' only the ID is bound.
                Dim objCmd As New OleDb.OleDbCommand("UPDATE Anagrafica SET " & Colonna & "='SI' WHERE ID=?", objConnection)
                objCmd.Parameters.AddWithValue("?", DataGridView1.Item(0, i).Value)
                objCmd.ExecuteScalar()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Revoca letter, two pages per customer (ArcImg "Revoca").
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' The same alternation as PrintDocument1B is used, with the Revoca images for front and
        ' back.
        If PaginaPari = 0 Then
            e.Graphics.DrawImage(ArcImg.PictureBox16.Image, 0, 10, 800, 1100)
            StampaDatiMandato(e, riga)
        Else
            e.Graphics.DrawImage(ArcImg.PictureBox24.Image, 0, 10, 800, 1100)
            StampaLuogoData(e)
            riga += 1
        End If
        If PaginaPari = 0 Then PaginaPari = 1 Else PaginaPari = 0
        FinePagina(e, 2)
    End Sub

    ''' <summary>
    ''' Recesso letter, one page per customer (ArcImg "Recesso").
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        ' One page carries both the customer data and the place and date, so riga advances on
        ' every page.
        e.Graphics.DrawImage(ArcImg.PictureBox15.Image, 0, 10, 800, 1100)
        StampaDatiMandato(e, riga)
        StampaLuogoData(e)
        riga += 1
        FinePagina(e, 1)
    End Sub
#End Region

#Region "Servizi per anno"
    ''' <summary>
    ''' Lists the customers who had the service chosen in ComboBox6 in the year of NumericUpDown13
    ''' and, with RadioButton9, not in the year of NumericUpDown14, or, with RadioButton10, also
    ''' in that year.
    ''' </summary>
    Private Sub Button54_Click(sender As Object, e As EventArgs) Handles Button54.Click
        ' Any runtime error jumps to errHandler, which normal completion also falls into.
        On Error GoTo errHandler
        ' A negative index means no service has been chosen in ComboBox6, so there is no code to
        ' filter on.
        If ComboBox7.SelectedIndex < 0 Then
            MsgBox("Dati non selezionati", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        clearlista()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The IDs are gathered and the reader closed first, because the per-customer queries below
        ' need the same connection free.
        Dim Clienti As New List(Of Object)
        ' DISTINCT keeps each customer once even when they have several rows for that service and
        ' year.
        Dim objCmd As New OleDb.OleDbCommand("SELECT DISTINCT IDCliente FROM ServiziCliente WHERE Codice=? AND Anno=?", objConnection)
        objCmd.Parameters.AddWithValue("?", ComboBox7.SelectedItem.ToString)
        objCmd.Parameters.AddWithValue("?", CInt(NumericUpDown13.Value))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        While objReader.Read()
            Clienti.Add(objReader(0))
        End While
        objReader.Close()
        For Each IDCli As Object In Clienti
            Dim objCmd2 As New OleDb.OleDbCommand("SELECT count(*) FROM ServiziCliente WHERE Codice=? AND Anno=? AND IDCliente=?", objConnection)
            objCmd2.Parameters.AddWithValue("?", ComboBox7.SelectedItem.ToString)
            ' The second query checks the same service in the comparison year from
            ' NumericUpDown14.
            objCmd2.Parameters.AddWithValue("?", CInt(NumericUpDown14.Value))
            objCmd2.Parameters.AddWithValue("?", IDCli)
            Dim objReader2 As OleDb.OleDbDataReader = objCmd2.ExecuteReader()
            objReader2.Read()
            Dim NelSecondo As Integer = objReader2(0)
            objReader2.Close()
            ' RadioButton9 keeps customers with no rows in the second year, and RadioButton10
            ' keeps those with at least one; when neither is checked, every customer passes.
            If RadioButton9.Checked And NelSecondo > 0 Then Continue For
            If RadioButton10.Checked And NelSecondo = 0 Then Continue For
            Dim objCmd3 As New OleDb.OleDbCommand("SELECT * FROM Anagrafica WHERE ID=?", objConnection)
            objCmd3.Parameters.AddWithValue("?", IDCli)
            Dim reader As OleDb.OleDbDataReader = objCmd3.ExecuteReader()
            ' A service row whose customer is missing from Anagrafica adds nothing to the grid.
            If reader.Read() Then
                DataGridView1.Rows.Add(1)
                ' Rows.Add(1) appends one row, and j is the index of that new row.
                Dim j As Integer = DataGridView1.RowCount - 1
                DataGridView1.Rows(j).Cells(0).Value = reader(0)
                DataGridView1.Rows(j).Cells(1).Value = reader(1).ToString
                DataGridView1.Rows(j).Cells(2).Value = reader(2).ToString
                DataGridView1.Rows(j).Cells(3).Value = reader(3).ToString
                DataGridView1.Rows(j).Cells(4).Value = reader(4).ToString
                ' Reader field numbers do not follow grid columns, and columns 5 and 14 are left
                ' empty.
                DataGridView1.Rows(j).Cells(6).Value = reader(21).ToString
                DataGridView1.Rows(j).Cells(7).Value = reader(24).ToString
                DataGridView1.Rows(j).Cells(8).Value = reader(17).ToString
                DataGridView1.Rows(j).Cells(9).Value = reader(12).ToString
                DataGridView1.Rows(j).Cells(10).Value = reader(13).ToString
                DataGridView1.Rows(j).Cells(11).Value = reader(40).ToString
                DataGridView1.Rows(j).Cells(12).Value = reader(18).ToString
                DataGridView1.Rows(j).Cells(13).Value = reader(25).ToString
                DataGridView1.Rows(j).Cells(15).Value = reader(47).ToString
            End If
            reader.Close()
        Next
        ' A count of 1 gets the singular text, and 0 gets the "none found" text.
        If DataGridView1.RowCount > 1 Then
            Label3.Text = DataGridView1.RowCount & " elementi trovati"
        ElseIf DataGridView1.RowCount = 1 Then
            Label3.Text = DataGridView1.RowCount & " elemento trovato"
        Else
            Label3.Text = "Nessun elemento trovato"
        End If
errHandler:
        ' Err.Number is 0 when this point is reached without an error, and then nothing is shown
        ' or logged.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Err.Erl is 0 unless the source lines carry line numbers.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
#End Region

End Class
