Partial Public Class DelFatturaR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the fixed summary grids that every lookup writes into. DataGridView2 gets four rows,
    ''' one per VAT rate, in the order of the main form's IVA1 to IVA4. DataGridView3 gets a single
    ''' totals row. Later code addresses these rows directly by index, so the row counts must stay
    ''' at four and one.
    ''' </summary>
    Private Sub DelFatturaR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            ' Choose is 1-based, so i + 1 maps row 0 to IVA1 and row 3 to IVA4. These rates stay
            ' on screen only until RiempicomboIVA replaces them with the rates stored with the
            ' loaded invoice.
            DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text) & "%"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        ' ComboBox10 gets a single space item, and that item is selected. The print routine treats
        ' a text of exactly " " as an invoice number with no suffix, so this item must not become
        ' an empty string.
        ComboBox10.Items.Clear()
        ComboBox10.Items.Add(" ")
        ComboBox10.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Marking every key as handled discards typed characters in the year, payment, number and
    ''' month lists. Their text then changes only through selection or through code.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress, ComboBox4.KeyPress, ComboBox7.KeyPress, ComboBox9.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A year chosen fills the months of its registered invoices.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' An index of -1 means nothing is selected. Exiting here avoids a lookup with no year.
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        ' A new year makes any invoice on screen stale. Its lines, totals and supplier fields are
        ' cleared before the month list is rebuilt.
        cancellafattura()
        ComboBox7.Items.Clear()
        ComboBox7.Text = ""
        ' Passing an empty month makes riempilista bind only the year, which matches the single
        ' "?" in this query. Only invoices with an empty Numerazione are listed, the same filter
        ' the loading and deletion queries use.
        riempilista(ComboBox9, "SELECT DISTINCT Mese FROM FattureR WHERE Anno=? AND Numerazione='' ORDER BY Mese", ComboBox1.Text, "")
        ' The prompt is set as text and is not added as an item.
        ComboBox9.Text = "Selezionare"
    End Sub

    ''' <summary>
    ''' A month chosen fills the archive numbers of its registered invoices; the first one is
    ''' loaded.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox9.SelectedIndex = -1 Then Exit Sub
        cancellafattura()
        ' Year and month are bound in that order to the two "?" of the query.
        riempilista(ComboBox7, "SELECT Numero FROM FattureR WHERE Anno=? AND Mese=? AND Numerazione='' ORDER BY Numero", ComboBox1.Text, ComboBox9.Text)
        ' Selecting the first number raises ComboBox7_SelectedIndexChanged, which loads that
        ' invoice. With no numbers, nothing is selected and the form stays cleared.
        If ComboBox7.Items.Count > 0 Then ComboBox7.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills a list with the first column of each row returned by a query. The query takes the year
    ''' and, optionally, the month as positional parameters. Both go through CInt, so non-numeric
    ''' text raises an error that lands in FINE, where it is shown and appended to Error.log. The
    ''' list then keeps whatever items were added before the failure.
    ''' </summary>
    Private Sub riempilista(ByVal lista As ComboBox, ByVal sql As String, ByVal anno As String, ByVal mese As String)
        On Error GoTo FINE
        lista.Items.Clear()
        ' The shared connection is opened only when it is closed, and it is left open for the
        ' form's later queries.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Cmd As New OleDb.OleDbCommand(sql, objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(anno))
        ' An empty month means the query has only one "?"; adding a second parameter would not
        ' match the SQL.
        If mese <> "" Then Cmd.Parameters.AddWithValue("?", CInt(mese))
        Dim Rd As OleDb.OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            lista.Items.Add(Rd(0))
        End While
        Rd.Close()
' Normal completion also falls through to this label; only a nonzero Err.Number reports a failure.
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' A number chosen loads that invoice and makes it ready to print or delete.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.SelectedIndex = -1 Then Exit Sub
        riempifattura()
        ' The line and page counts are set from the grid so a later print starts with consistent
        ' paging state. Pages hold 20 rows: 45 rows give Int(1 + 2,25 - 0,01) = Int(3,24) = 3, 40
        ' rows give 2, and an empty invoice gives 0.
        NumeroRighe = DataGridView1.RowCount
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
        ' The delete button is enabled only once an invoice is loaded; cancellafattura disables it
        ' again.
        Button6.Enabled = True
        controlloradiobutton()
    End Sub

    ''' <summary>
    ''' Empties the line grid and zeroes the amount columns of both summary grids, leaving the rate
    ''' column of DataGridView2 as it was. It then blanks the supplier fields, the payment and the
    ''' supplier's number. TextBox15 to TextBox17 are not cleared here; riempifattura overwrites
    ''' them when the next invoice loads. Disabling Button6 keeps the delete action off while no
    ''' invoice is shown.
    ''' </summary>
    Private Sub cancellafattura()
        DataGridView1.Rows.Clear()
        For i = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        For Each casella As TextBox In {TextBox20, TextBox19, TextBox21, TextBox3, TextBox4, TextBox5, TextBox7, TextBox18, TextBox8, TextBox9, TextBox22, TextBox23, TextBox24, TextBox13}
            casella.Text = ""
        Next
        ComboBox8.Text = ""
        ComboBox4.Text = ""
        Button6.Enabled = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A new PrintDialog is created on each click and shown modally.
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deletes the chosen registered invoice after confirmation: its rows in FattureR,
    ''' ClienteFatturaR, ContenutoFatturaR, IntestazioneFatturaR and IvaFattureR; the deletion is
    ''' recorded in Operazioni.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        On Error GoTo FINE
        ' Any answer other than Yes leaves the database untouched.
        If MsgBox("Eliminare la Fattura N°" & ComboBox7.Text & " del " & ComboBox1.Text & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The invoice ID is looked up by archive number and then year, in that parameter order. It
        ' uses the same empty Numerazione filter that builds the lists.
        Dim Cmd As New OleDb.OleDbCommand("SELECT ID FROM FattureR WHERE Numero=? AND Anno=? AND Numerazione=''", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim Rd As OleDb.OleDbDataReader = Cmd.ExecuteReader
        ' With no matching row, reading Rd(0) raises an error and control jumps to FINE before
        ' anything is deleted.
        Rd.Read()
        Dim IDFattura As Integer = Rd(0)
        Rd.Close()
        ' Each table is cleared by the same invoice ID, although the key column is ID in FattureR,
        ' Fattura in three tables and IDFattura in IvaFattureR. The statements run one at a time.
        ' If one fails, the jump to FINE skips the rest and the log entry, and rows already
        ' deleted stay deleted.
        For Each Query As String In {"DELETE FROM FattureR WHERE ID=?", "DELETE FROM ClienteFatturaR WHERE Fattura=?", "DELETE FROM ContenutoFatturaR WHERE Fattura=?", "DELETE FROM IntestazioneFatturaR WHERE Fattura=?", "DELETE FROM IvaFattureR WHERE IDFattura=?"}
            Dim CmdCancella As New OleDb.OleDbCommand(Query, objConnection)
            CmdCancella.Parameters.AddWithValue("?", IDFattura)
            ' ExecuteScalar runs the DELETE; its return value is not used.
            CmdCancella.ExecuteScalar()
        Next
        Dim CmdOperazioni As New OleDb.OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Date)
        ' The time is stored as hour:minute text without zero padding, so five past nine becomes
        ' "9:5".
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        CmdOperazioni.Parameters.AddWithValue("?", "Eliminata la Fattura (R) N°" & ComboBox7.Text & " del " & ComboBox1.Text)
        ' The user recorded is the text of TextBox6 on the main form.
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
        MsgBox("Fattura eliminata")
        ' After deletion the form is cleared and both dependent lists are emptied before
        ' riempicombofatture rebuilds the choices. This way the deleted number cannot be picked
        ' again from old items.
        cancellafattura()
        ComboBox9.Items.Clear()
        ComboBox7.Items.Clear()
        riempicombofatture()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Takes the four VAT rates stored with the invoice; when they cannot be read, those of the
    ''' main form.
    ''' </summary>
    Private Sub RiempicomboIVA(ByVal IDF As Integer)
        Dim rs As OleDb.OleDbDataReader = Nothing
        Try
            Dim objcmd As New OleDb.OleDbCommand("SELECT iva1,iva2,iva3,iva4 FROM IvaFattureR WHERE IDfattura=?", objConnection)
            objcmd.Parameters.AddWithValue("?", IDF)
            rs = objcmd.ExecuteReader()
            ' If no row exists, rs.Item(0) raises an exception and the Catch falls back to the
            ' main form's current rates. An error on any of the four reads takes the same path, so
            ' all four rates end up from a single source.
            rs.Read()
            FIVA1 = rs.Item(0)
            FIVA2 = rs.Item(1)
            FIVA3 = rs.Item(2)
            FIVA4 = rs.Item(3)
            rs.Close()
        Catch ex As Exception
            If rs IsNot Nothing Then rs.Close()
            FIVA1 = Principale.IVA1.Text
            FIVA2 = Principale.IVA2.Text
            FIVA3 = Principale.IVA3.Text
            FIVA4 = Principale.IVA4.Text
        End Try
        ' The rate column is rewritten after either path, so the grid shows the rates the lines
        ' are matched against.
        DataGridView2.Rows(0).Cells(1).Value = FIVA1 & "%"
        DataGridView2.Rows(1).Cells(1).Value = FIVA2 & "%"
        DataGridView2.Rows(2).Cells(1).Value = FIVA3 & "%"
        DataGridView2.Rows(3).Cells(1).Value = FIVA4 & "%"
    End Sub

    ''' <summary>
    ''' Loads the registered invoice chosen by archive number (ComboBox7) and year (ComboBox1):
    ''' payment, expenses, supplier's number, day, rates, supplier and lines with the totals by
    ''' rate.
    ''' </summary>
    Private Sub riempifattura()
        On Error GoTo FINE
        ' Clearing first resets the summary cells to zero, since the loop below adds into them.
        ' Without it, the previous invoice's totals would be carried over.
        cancellafattura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Columns are read by position. Payment goes to ComboBox4, ST, SIN and SIM to TextBox15 to
        ' TextBox17, and NumeroRBis to TextBox24. The day goes to GIORNO, which the print routine
        ' uses for the date, and the ID keys every other table.
        Dim Cmd As New OleDb.OleDbCommand("SELECT Pagamento,ST,SIN,SIM,NumeroRBis,Giorno,ID FROM FattureR WHERE (Numero=? AND Anno=? AND Numerazione='')", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim Rd As OleDb.OleDbDataReader = Cmd.ExecuteReader
        ' If no invoice matches, reading Rd(0) raises an error and control jumps to FINE, which
        ' closes this reader.
        Rd.Read()
        ComboBox4.Text = Rd(0).ToString
        TextBox15.Text = Rd(1).ToString
        TextBox16.Text = Rd(2).ToString
        TextBox17.Text = Rd(3).ToString
        TextBox24.Text = Rd(4).ToString
        GIORNO = Rd(5)
        Dim IDFattura As Integer = Rd(6)
        Rd.Close()
        ' Rates must be loaded before the lines, because the loop below assigns each line to a
        ' summary row by comparing its rate with FIVA1 to FIVA4.
        RiempicomboIVA(IDFattura)

        Dim CmdCliente As New OleDb.OleDbCommand("SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteFatturaR WHERE Fattura=?", objConnection)
        CmdCliente.Parameters.AddWithValue("?", IDFattura)
        Dim RdCliente As OleDb.OleDbDataReader = CmdCliente.ExecuteReader
        ' A missing supplier row leaves the supplier fields blank and does not stop the lines from
        ' loading.
        If RdCliente.Read() Then
            TextBox20.Text = RdCliente(0).ToString
            TextBox19.Text = RdCliente(1).ToString
            TextBox21.Text = RdCliente(2).ToString
            TextBox4.Text = RdCliente(3).ToString
            TextBox5.Text = RdCliente(4).ToString
            TextBox7.Text = RdCliente(5).ToString
            TextBox3.Text = RdCliente(6).ToString
            TextBox8.Text = RdCliente(7).ToString
            TextBox9.Text = RdCliente(8).ToString
            TextBox18.Text = RdCliente(9).ToString
            TextBox22.Text = RdCliente(10).ToString
            ' An Intestazione of "R" checks RadioButton1; any other value, including empty, checks
            ' RadioButton2.
            If RdCliente(11).ToString = "R" Then RadioButton1.Checked = True Else RadioButton2.Checked = True
            ' The displayed name is the company name, or surname and name when no company name is
            ' stored.
            If TextBox20.Text <> "" Then ComboBox8.Text = TextBox20.Text Else ComboBox8.Text = TextBox19.Text & " " & TextBox21.Text
        End If
        RdCliente.Close()

        ' SELECT * is read by position. Column 9 is the price, 4 the quantity, 6 the rate as a
        ' fraction and 7 the discount. Columns 3, 4, 8 and 2 fill grid columns 0 to 3.
        Dim CmdRighe As New OleDb.OleDbCommand("SELECT * FROM ContenutoFatturaR WHERE Fattura=?", objConnection)
        CmdRighe.Parameters.AddWithValue("?", IDFattura)
        Dim RdRighe As OleDb.OleDbDataReader = CmdRighe.ExecuteReader
        Dim i As Integer = 0
        Dim esente As Boolean = False
        While RdRighe.Read()
            Dim prezzo As Double = RdRighe(9).ToString
            Dim quantita As Double = RdRighe(4).ToString
            ' The stored fraction is scaled to a whole percent. Assigning to Integer rounds, so
            ' 0,22 * 100 = 22,000000000000004 becomes 22.
            Dim aliquota As Integer = RdRighe(6) * 100
            Dim sconto As Double = RdRighe(7).ToString
            DataGridView1.Rows.Add(1)
            DataGridView1.Rows(i).Cells(0).Value = RdRighe(3).ToString
            DataGridView1.Rows(i).Cells(1).Value = RdRighe(4).ToString
            DataGridView1.Rows(i).Cells(2).Value = RdRighe(8).ToString
            DataGridView1.Rows(i).Cells(3).Value = RdRighe(2).ToString
            DataGridView1.Rows(i).Cells(4).Value = Format(prezzo, "0.00")
            ' The line amount is quantity times price, rounded to cents away from zero; for
            ' example, 2 * 10,50 = 21,00.
            DataGridView1.Rows(i).Cells(5).Value = Format(Math.Round(quantita * prezzo, 2, MidpointRounding.AwayFromZero), "0.00")
            DataGridView1.Rows(i).Cells(6).Value = aliquota.ToString
            DataGridView1.Rows(i).Cells(7).Value = Format(sconto, "0.00")
            Dim totale As Double
            ' With a discount, the tax applies to the discounted unit price and the discount is
            ' then taken off the gross. Price 10, quantity 2, discount 4 and rate 22 give ((10 + 8
            ' * 0,22) * 2) - 4 = 19,52, which is (20 - 4) * 1,22.
            If sconto <> 0 Then
                totale = Math.Round(((prezzo + (prezzo - sconto / quantita) * aliquota / 100) * quantita) - sconto, 2, MidpointRounding.AwayFromZero)
            Else
                ' Without a discount, the unit price including VAT is rounded to cents before the
                ' multiplication. Price 1,15 at 22% gives 1,403, rounded to 1,40, times 3 = 4,20.
                ' The sconto term is zero on this branch.
                totale = Math.Round(Math.Round(prezzo + (prezzo * (aliquota / 100)) - sconto, 2, MidpointRounding.AwayFromZero) * quantita, 2, MidpointRounding.AwayFromZero)
            End If
            DataGridView1.Rows(i).Cells(8).Value = Format(totale, "0.00")
            ' A single zero-rate line marks the invoice as exempt. That shows the exemption
            ' controls below and makes the print routine add the exemption line.
            If aliquota = 0 Then esente = True
            Dim posiva As Integer = 0
            ' The first matching rate wins. A rate that matches none of the four leaves posiva at
            ' 0, so that line's amounts are added to the first rate's row.
            Select Case aliquota
                Case FIVA1
                    posiva = 0
                Case FIVA2
                    posiva = 1
                Case FIVA3
                    posiva = 2
                Case FIVA4
                    posiva = 3
            End Select
            ' Cell values are kept as text. Each addition converts the current text back to a
            ' number, adds the line's amount and formats the result again with two decimals.
            DataGridView2.Rows(posiva).Cells(0).Value = Format(DataGridView2.Rows(posiva).Cells(0).Value + Math.Round(quantita * prezzo, 2, MidpointRounding.AwayFromZero), "0.00")
            DataGridView2.Rows(posiva).Cells(2).Value = Format(DataGridView2.Rows(posiva).Cells(2).Value + sconto, "0.00")
            DataGridView2.Rows(posiva).Cells(3).Value = Format(DataGridView2.Rows(posiva).Cells(3).Value + totale, "0.00")
            ' DataGridView3 keeps the invoice-wide discount and grand total; its cell 1 is later
            ' printed as the document total.
            DataGridView3.Rows(0).Cells(0).Value = Format(DataGridView3.Rows(0).Cells(0).Value + sconto, "0.00")
            DataGridView3.Rows(0).Cells(1).Value = Format(DataGridView3.Rows(0).Cells(1).Value + totale, "0.00")
            i = i + 1
        End While
        RdRighe.Close()
        ComboBox6.Visible = esente
        TextBox13.Visible = esente
        Label17.Visible = esente
        Label18.Visible = esente
FINE:
        If Err.Number <> 0 Then
            If Rd IsNot Nothing AndAlso Not Rd.IsClosed Then Rd.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' "ANTEPRIMA FATTURA": the 20-row layout, or the wrapped one when descriptions may be long
    ''' (Fatture Plus), with the page counters set first.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' Each preview starts at page 1; the print handlers advance this counter one page at a
        ' time.
        NumPagParziale = 1
        ' Principale.TextBox7 = "SI" selects the wrapped layout of PrintDocument1. Any other value
        ' uses the fixed 20-row layout of PrintDocument2.
        If Principale.TextBox7.Text <> "SI" Then
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                ' This is the same 20-row page count used when the invoice is loaded; 21 rows give
                ' Int(1 + 1,05 - 0,01) = 2.
                NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
            End If
            ' The previous preview dialog is disposed and replaced by a new one bound to the
            ' chosen document.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument2
        Else
            ' The wrapped layout's row counters start from zero for each preview.
            STARTC = 0
            ENDC = 0
            RIGHEfatte = 0
            RigaI = 0
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = 0
                For I As Integer = 0 To DataGridView1.Rows.Count - 1
                    ' Each line needs one printed line per started block of 35 characters in
                    ' column 3. An 80-character text needs Int(80 / 35) + 1 = 3.
                    NumeroRighe = NumeroRighe + (Int((DataGridView1.Rows.Item(I).Cells(3).Value.ToString.Length) / 35) + 1)
                Next
                ' If every text fits on one printed line, a page holds 20 lines; as soon as any
                ' text wraps, it holds 14. For 30 wrapped lines that gives Int(1 + 30 / 14 - 0,01)
                ' = 3 pages.
                If NumeroRighe = DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
                NumPagine = Int(1 + ((CDbl(NumeroRighe) / CDbl(RigheAssegnatePerPagina)) - 0.01))
            End If
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument1
        End If
        ' An empty printer name on the main form keeps the default printer.
        If Not My.Forms.Principale.TextBox8.Text = "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

End Class
