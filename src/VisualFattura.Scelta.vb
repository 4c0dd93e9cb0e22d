Imports System.Data.OleDb
Imports System.IO

Partial Public Class VisualFattura
    Inherits System.Windows.Forms.Form

    Private Sub VisualFattura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Four rows, one per VAT rate at indexes 0 to 3; riempifattura adds each invoice line into
        ' row k, where k follows the order FIVA1 to FIVA4.
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            ' Choose is 1-based, so i = 0 takes IVA1 and i = 3 takes IVA4. These labels come from
            ' the main form, not from the rates stored with the invoice.
            DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text) & "%"
        Next
        ' Holds a single row: cell 0 sums the discounts and cell 1 sums the gross totals of all
        ' lines. The print routine reads cell 1 as the document total.
        DataGridView3.Rows.Add(1)
        ComboBox11.Items.Clear()
        ' The single space means no series. The print routine checks for exactly " " before
        ' appending a series to the invoice number.
        ComboBox11.Items.Add(" ")
        ComboBox11.Items.Add("A")
        ComboBox11.Items.Add("B")
        ComboBox11.Items.Add("C")
        ComboBox11.Items.Add("D")
        ' Moving from no selection to index 0 raises ComboBox11_SelectedIndexChanged, which resets
        ' the other filters and reloads the invoice list.
        ComboBox11.SelectedIndex = 0
        ' When the setting is "NO", the series selector is hidden and stays on " ".
        If Principale.TextBox7.Text = "NO" Then
            Label33.Visible = False
            ComboBox11.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by ComboBox10 and ComboBox4, so both accept values only from their lists.
    ''' </summary>
    Private Sub ComboBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox10.KeyPress, ComboBox4.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A year chosen in the filter lists only the invoices of that year.
    ''' </summary>
    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        ' The invoice on display is cleared first, so it is not left showing beside a list for
        ' another year.
        cancellafattura()
        riempiGRIGLIAfatture()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Rows are cleared only when the user answers Yes.
        If MsgBox("Cancellare tutte le righe della fattura?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cancellafattura()
        End If
    End Sub

    ''' <summary>
    ''' A click on an invoice of the list shows it in the form, ready for preview and print.
    ''' </summary>
    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        ' A click on the header row gives RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim riga As DataGridViewRow = DataGridView4.Rows(e.RowIndex)
        ' The list columns are year (0), month (1) and number (3). riempifattura reads these
        ' combos, so they must be set before it is called.
        ComboBox1.Text = riga.Cells(0).Value.ToString
        ComboBox9.Text = riga.Cells(1).Value.ToString
        ComboBox7.Text = riga.Cells(3).Value.ToString
        riempifattura()
        NumeroRighe = DataGridView1.RowCount
        ' Rows are divided by 20 per page and rounded up. For example, 20 rows give Int(1.99) = 1
        ' page, 21 give Int(2.04) = 2, and 0 rows give 0.
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
    End Sub

    ''' <summary>
    ''' Takes the four VAT rates stored with the invoice; when they cannot be read, those of the
    ''' main form.
    ''' </summary>
    Private Sub RiempicomboIVA(ByVal IDF As Integer)
        Dim rs As OleDbDataReader = Nothing
        Try
            Dim objcmd As New OleDbCommand("SELECT iva1,iva2,iva3,iva4 FROM IvaFatture WHERE IDfattura=?", objConnection)
            objcmd.Parameters.AddWithValue("?", IDF)
            rs = objcmd.ExecuteReader()
            ' When no IvaFatture row exists, Read returns False and Item throws. The Catch then
            ' falls back to the main form's rates.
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
    End Sub

    ''' <summary>
    ''' Gross total of a stored line (quantity, unit price, rate as a fraction, discount), worked
    ''' out as the invoice forms do.
    ''' </summary>
    Private Function totaleriga(ByVal q As Double, ByVal prezzo As Double, ByVal aliquota As Double, ByVal sconto As Double) As Double
        ' The rate is stored as a fraction and becomes a percentage here, so 0.22 becomes 22.
        aliquota = Math.Round(aliquota * 100, 2)
        If sconto <> 0 Then
            ' With a discount, tax applies to the unit price net of the per-unit discount, and the
            ' whole discount is then taken off. For example, q 2, price 10, rate 22 and discount 4
            ' give (10 + 8 × 0.22) × 2 − 4 = 19.52.
            Return Math.Round((prezzo + (prezzo - sconto / q) * aliquota / 100) * q - sconto, 2, MidpointRounding.AwayFromZero)
        End If
        ' Without a discount, the unit gross is rounded to cents before being multiplied. For
        ' example, 1.005 at 22% gives 1.2261, which becomes 1.23, and 3 units give 3.69.
        Return Math.Round(Math.Round(prezzo + prezzo * aliquota / 100 - sconto, 2, MidpointRounding.AwayFromZero) * q, 2, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' Writes in column 5 of the list the total of each invoice listed.
    ''' </summary>
    Private Sub totalifatture()
        ' Any failure, such as an invoice that is not found, stops the loop and leaves the later
        ' rows without a total.
        On Error GoTo FINE
        For Each riga As DataGridViewRow In DataGridView4.Rows
            Dim Cmd As New OleDbCommand("SELECT ID FROM Fatture WHERE Numero=? AND Anno=? AND Numerazione=?", objConnection)
            Cmd.Parameters.AddWithValue("?", CInt(riga.Cells(3).Value))
            Cmd.Parameters.AddWithValue("?", CInt(riga.Cells(0).Value))
            ' The series comes from the current selector for every listed row, not from the row
            ' itself.
            Cmd.Parameters.AddWithValue("?", ComboBox11.Text)
            Dim Rd As OleDbDataReader = Cmd.ExecuteReader
            Rd.Read()
            Dim IDFattura As Integer = Rd(0)
            Rd.Close()
            Dim Totale As Double = 0
            Dim CmdRighe As New OleDbCommand("SELECT * FROM ContenutoFattura WHERE Fattura=?", objConnection)
            CmdRighe.Parameters.AddWithValue("?", IDFattura)
            Dim RdRighe As OleDbDataReader = CmdRighe.ExecuteReader
            While RdRighe.Read()
                ' Column 9, when filled, replaces column 5 as the price used for the gross.
                Dim prezzo As String = RdRighe(9).ToString
                If prezzo = "" Then prezzo = RdRighe(5).ToString
                ' The text columns are converted to Double using the current culture. An empty
                ' quantity, rate or discount fails the conversion and jumps to FINE.
                Totale += totaleriga(RdRighe(4).ToString, prezzo, RdRighe(6).ToString, RdRighe(7).ToString)
            End While
            RdRighe.Close()
            riga.Cells(5).Value = Math.Round(Totale, 2, MidpointRounding.AwayFromZero)
        Next
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Loads the invoice chosen by number (ComboBox7), year (ComboBox1) and numbering
    ''' (ComboBox11): header, exemption, customer, lines with the totals by rate and the "N° sc".
    ''' </summary>
    Private Sub riempifattura()
        On Error GoTo FINE
        ' The loop below adds onto the values already in DataGridView2 and DataGridView3, so it
        ' relies on what cancellafattura leaves there.
        cancellafattura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Cmd As New OleDbCommand("SELECT Pagamento,ST,SIN,SIM,ARTIVA,IPC,Giorno,ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione=?)", objConnection)
        ' CInt requires numeric number and year text; otherwise the error jumps to FINE.
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Cmd.Parameters.AddWithValue("?", ComboBox11.Text)
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        ComboBox4.Text = Rd(0).ToString
        TextBox15.Text = Rd(1).ToString
        TextBox16.Text = Rd(2).ToString
        TextBox17.Text = Rd(3).ToString
        Dim varFattura As String = Rd(4).ToString
        ' An IPC value of "1" ticks CheckBox4, which the print routine turns into the "Iva per
        ' Cassa" line.
        CheckBox4.Checked = (Rd(5).ToString = "1")
        ' GIORNO is kept for the print routine, which builds the date from it together with the
        ' month and year combos.
        GIORNO = Rd(6)
        Dim IDFattura As Integer = Rd(7)
        Rd.Close()
        ' This must run before the line loop, because the Select Case there compares against FIVA2
        ' to FIVA4.
        RiempicomboIVA(IDFattura)

        ' The exemption controls show only when ARTIVA is non-empty and Table03 has a row. The
        ' print routine tests ComboBox6.Visible to decide whether to print the exemption.
        ComboBox6.Visible = False
        TextBox13.Visible = False
        If varFattura <> "" Then
            Dim CmdEsente As New OleDbCommand("SELECT CampoA1,Note1 FROM Table03 WHERE CODICE=?", objConnection)
            CmdEsente.Parameters.AddWithValue("?", IDFattura.ToString)
            Dim RdEsente As OleDbDataReader = CmdEsente.ExecuteReader
            If RdEsente.Read() Then
                ComboBox6.Visible = True
                TextBox13.Visible = True
                ComboBox6.Text = RdEsente(0).ToString
                TextBox13.Text = RdEsente(1).ToString
            End If
            RdEsente.Close()
        End If

        Dim CmdCliente As New OleDbCommand("SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteFattura WHERE Fattura=?", objConnection)
        CmdCliente.Parameters.AddWithValue("?", IDFattura)
        Dim RdCliente As OleDbDataReader = CmdCliente.ExecuteReader
        If RdCliente.Read() Then
            ' With no company name, the customer shows as "surname name"; otherwise as "company
            ' (surname name)".
            If RdCliente(0).ToString = "" Then
                ComboBox8.Text = RdCliente(1).ToString & " " & RdCliente(2).ToString
            Else
                ComboBox8.Text = RdCliente(0).ToString & " (" & RdCliente(1).ToString & " " & RdCliente(2).ToString & ")"
            End If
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
            ' Only "R" selects RadioButton1; any other value, including empty, selects
            ' RadioButton2.
            If RdCliente(11).ToString = "R" Then RadioButton1.Checked = True Else RadioButton2.Checked = True
        End If
        RdCliente.Close()

        Dim CmdRighe As New OleDbCommand("SELECT * FROM ContenutoFattura WHERE Fattura=?", objConnection)
        CmdRighe.Parameters.AddWithValue("?", IDFattura)
        Dim RdRighe As OleDbDataReader = CmdRighe.ExecuteReader
        While RdRighe.Read()
            Dim prezzo3 As String = RdRighe(9).ToString
            If prezzo3 = "" Then prezzo3 = RdRighe(5).ToString
            ' prezzo3 (column 9, or column 5 when empty) feeds the gross. prezzo (always column 5)
            ' feeds the shown price and the taxable amount.
            Dim prezzo As Double = RdRighe(5).ToString
            Dim quantita As Double = RdRighe(4).ToString
            Dim aliquota As Double = RdRighe(6).ToString
            Dim sconto As Double = RdRighe(7).ToString
            Dim lordo As Double = totaleriga(quantita, prezzo3, aliquota, sconto)
            ' The fraction becomes a whole percent, so 0.22 gives 22. This is the integer matched
            ' below and shown in cell 6.
            Dim iva As Integer = Math.Round(aliquota * 100)
            ' The grid cells are 4 = unit price, 5 = quantity × price, 6 = rate, 7 = discount and
            ' 8 = gross. The print routine groups by cell 6 and sums cells 5 and 7.
            DataGridView1.Rows.Add(RdRighe(3).ToString, RdRighe(4).ToString, RdRighe(8).ToString, RdRighe(2).ToString, Math.Round(prezzo, 2, MidpointRounding.AwayFromZero), Math.Round(quantita * prezzo, 2, MidpointRounding.AwayFromZero), iva.ToString, sconto, lordo)
            ' k stays 0 for FIVA1 and for any rate matching none of the four, so those lines
            ' collect in row 0. If two rates are equal, the first matching Case wins.
            Dim k As Integer = 0
            Select Case iva
                Case FIVA2
                    k = 1
                Case FIVA3
                    k = 2
                Case FIVA4
                    k = 3
            End Select
            ' An empty cell's Nothing adds as zero, so the first line of each rate starts the sum.
            DataGridView2.Rows(k).Cells(0).Value = DataGridView2.Rows(k).Cells(0).Value + Math.Round(quantita * prezzo, 2, MidpointRounding.AwayFromZero)
            DataGridView2.Rows(k).Cells(2).Value = DataGridView2.Rows(k).Cells(2).Value + sconto
            DataGridView2.Rows(k).Cells(3).Value = DataGridView2.Rows(k).Cells(3).Value + lordo
            DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + sconto
            DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + lordo
        End While
        RdRighe.Close()

        ' The "N° sc" value is looked up by the invoice ID as text. TextBox23 keeps what
        ' cancellafattura left when no row matches.
        Dim CmdSc As New OleDbCommand("SELECT CampoA2 FROM Table01 WHERE CampoA1=?", objConnection)
        CmdSc.Parameters.AddWithValue("?", IDFattura.ToString)
        Dim RdSc As OleDbDataReader = CmdSc.ExecuteReader
        If RdSc.Read() Then TextBox23.Text = RdSc(0).ToString
        RdSc.Close()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' The page counter restarts so the preview begins at page 1.
        NumPagParziale = 1
        Dim I As Integer

        ' Any value other than "SI" prints with PrintDocument2 at a fixed 20 rows per page. "SI"
        ' uses PrintDocument1, paging by wrapped description lines.
        If Principale.TextBox7.Text <> "SI" Then
            If DataGridView1.Rows.Count = 0 Then
                ' An empty invoice still gets one page, so the totals page is printed.
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
            End If
            ' The previous preview dialog is disposed before a new one replaces it.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument2
            ' When no printer name is set, the default printer is used.
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
            End If
            PrintPreviewDialog1.ShowDialog()
        Else
            ' These row and page counters are reset here, before PrintDocument1 starts.
            STARTC = 0
            ENDC = 0
            RIGHEfatte = 0
            RigaI = 0
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = 0
                For I = 0 To DataGridView1.Rows.Count - 1
                    ' Each description counts Int(length / 35) + 1 printed lines. For example, 34
                    ' characters give 1, 35 give 2, and 70 give 3.
                    NumeroRighe = NumeroRighe + (Int((DataGridView1.Rows.Item(I).Cells(3).Value.ToString.Length) / 35) + 1)
                Next
                ' If no description wraps, 20 rows fit on a page; if any wraps, only 14 do.
                If NumeroRighe = DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
                ' Lines are divided by rows per page and rounded up. For example, 30 lines at 14
                ' per page give Int(3.13) = 3 pages.
                NumPagine = Int(1 + ((CDbl(NumeroRighe) / CDbl(RigheAssegnatePerPagina)) - 0.01))
            End If
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument1
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
            End If
            PrintPreviewDialog1.ShowDialog()
        End If
    End Sub
End Class
