Imports System.Data.OleDb
Imports System.IO

Partial Public Class DelOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One row of grand totals and the years with orders; an order is then chosen by year, month
    ''' and number.
    ''' </summary>
    Private Sub DelOrdinazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The totals grid has exactly one row: cell 0 holds the discount total and cell 1 the
        ' grand total, both written as comma-decimal text.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        riempianni()
    End Sub

    ''' <summary>
    ''' Fills the year list with the years that have orders; choosing one fills the months.
    ''' </summary>
    Private Sub riempianni()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox1.Items.Clear()
        ' Each distinct Anno becomes one entry, so the list holds only the years that have at
        ' least one order.
        Dim Rd As OleDbDataReader = New OleDbCommand("SELECT DISTINCT Anno FROM Ordinazioni ORDER BY Anno", objConnection).ExecuteReader
        While Rd.Read()
            ComboBox1.Items.Add(Rd(0))
        End While
        Rd.Close()
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.Text = "Selezionare"
            ComboBox1.Enabled = True
        Else
            ComboBox1.Text = "Nessuna ordinazione"
            ComboBox1.Enabled = False
        End If
        ' The month and number combos are emptied and disabled, so the user must go through year,
        ' then month, then number again.
        ComboBox9.Items.Clear()
        ComboBox9.Text = ""
        ComboBox9.Enabled = False
        ComboBox7.Items.Clear()
        ComboBox7.Text = ""
        ComboBox7.Enabled = False
' A successful run also falls through to this label; the Err.Number test keeps the message and the
' log entry for real errors only.
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Swallowing every key press makes these combos list-only, so their Text is always an entry
    ''' that came from the database or a status text set by code.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress, ComboBox3.KeyPress, ComboBox4.KeyPress, ComboBox7.KeyPress, ComboBox9.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        ' Any loaded order is cleared as soon as the year changes, so the form never shows an
        ' order from another year.
        cancellafattura()
        riempimesi()
        ComboBox7.Items.Clear()
        ComboBox7.Text = ""
        ComboBox7.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills ComboBox9 with the months that have orders in the chosen year.
    ''' </summary>
    Private Sub riempimesi()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox9.Items.Clear()
        Dim Cmd As New OleDbCommand("SELECT DISTINCT Mese FROM Ordinazioni WHERE Anno=? ORDER BY Mese", objConnection)
        ' The year is read from the combo text; a status text such as "Selezionare" fails CInt and
        ' goes to the error block.
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            ComboBox9.Items.Add(Rd(0))
        End While
        Rd.Close()
        If ComboBox9.Items.Count > 0 Then
            ComboBox9.Text = "Selezionare"
            ComboBox9.Enabled = True
        Else
            ComboBox9.Text = "Nessuna ordinazione"
            ComboBox9.Enabled = False
        End If
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox9.SelectedIndex = -1 Then Exit Sub
        cancellafattura()
        riempinumeri()
    End Sub

    ''' <summary>
    ''' Fills ComboBox7 with the order numbers of the chosen year and month; the first is loaded.
    ''' </summary>
    Private Sub riempinumeri()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox7.Items.Clear()
        ' Numbers are filtered by both year and month, so the list holds only the orders of that
        ' month.
        Dim Cmd As New OleDbCommand("SELECT Numero FROM Ordinazioni WHERE Anno=? AND Mese=? ORDER BY Numero", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox9.Text))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            ComboBox7.Items.Add(Rd(0))
        End While
        Rd.Close()
        If ComboBox7.Items.Count > 0 Then
            ComboBox7.Enabled = True
            ' Setting the index raises ComboBox7_SelectedIndexChanged, which loads the first order
            ' of the month without a click.
            ComboBox7.SelectedIndex = 0
        Else
            ComboBox7.Text = "Nessuna ordinazione"
            ComboBox7.Enabled = False
        End If
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' A number chosen loads that order and makes it ready to print or delete.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.SelectedIndex = -1 Then Exit Sub
        riempifattura()
        NumeroRighe = DataGridView1.RowCount
        ' Pages of 20 lines: 20 rows give Int(1 + 1 - 0.01) = 1 page, and 21 rows give Int(1 +
        ' 1.05 - 0.01) = 2 pages; the 0.01 keeps an exact multiple of 20 from adding a page.
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
        Button6.Enabled = True
    End Sub

    ''' <summary>
    ''' Pads comma-decimal text to two decimals: "12,5" becomes "12,50", "12," becomes "12,00" and
    ''' "12" becomes "12,00". Text with more than two decimals, such as "12,345", is returned
    ''' unchanged, and text with two or more commas gets ",00" appended.
    ''' </summary>
    Private Function duedecimali(ByVal valore As Object) As String
        Dim testo As String = valore.ToString
        If UBound(Split(testo, ",")) = 1 Then
            If testo.LastIndexOf(",") = testo.Length - 2 Then Return testo & "0"
            If testo.LastIndexOf(",") = testo.Length - 1 Then Return testo & "00"
            Return testo
        End If
        Return testo & ",00"
    End Function

    ''' <summary>
    ''' Loads the order chosen by number (ComboBox7) and year (ComboBox1): day, payment and
    ''' charges, the rates it was written with (IvaOrdinazioni), the supplier, the lines with the
    ''' totals and the validity (Table01, CampoA3 = order ID).
    ''' </summary>
    Private Sub riempifattura()
        On Error GoTo FINE
        ' The form is emptied first, so lines from a previous order never add to the new totals.
        cancellafattura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The order is found by number and year only, so a number must be unique within a year; if
        ' no row matches, reading Rd(0) raises and control goes to FINE.
        Dim Cmd As New OleDbCommand("SELECT ID,Giorno,Pagamento,ST,SIN,SIM,Validita FROM Ordinazioni WHERE (Numero=? AND Anno=?)", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        Dim IDOrdinazione As Integer = Rd(0)
        GIORNO = Rd(1)
        ComboBox4.Text = Rd(2).ToString
        TextBox15.Text = Rd(3).ToString
        TextBox16.Text = Rd(4).ToString
        TextBox17.Text = Rd(5).ToString
        TextBox23.Text = Rd(6).ToString
        Rd.Close()

        Dim CmdIva As New OleDbCommand("SELECT iva1,iva2,iva3,iva4 FROM IvaOrdinazioni WHERE IDfattura=?", objConnection)
        CmdIva.Parameters.AddWithValue("?", IDOrdinazione)
        Dim RdIva As OleDbDataReader = CmdIva.ExecuteReader()
        ' The order's stored rates are used when they exist; otherwise the rates currently set on
        ' the main form are used.
        If RdIva.Read() Then
            FIVA1 = RdIva(0)
            FIVA2 = RdIva(1)
            FIVA3 = RdIva(2)
            FIVA4 = RdIva(3)
        Else
            FIVA1 = Principale.IVA1.Text
            FIVA2 = Principale.IVA2.Text
            FIVA3 = Principale.IVA3.Text
            FIVA4 = Principale.IVA4.Text
        End If
        RdIva.Close()

        Dim CmdCli As New OleDbCommand("SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteOrdinazione WHERE Fattura=?", objConnection)
        CmdCli.Parameters.AddWithValue("?", IDOrdinazione)
        Dim RdCli As OleDbDataReader = CmdCli.ExecuteReader
        If RdCli.Read() Then
            ' The supplier is shown as "RagSociale (Cognome Nome)" when both parts exist, as
            ' "Cognome Nome" when the company name is empty, and as the company name alone
            ' otherwise.
            If RdCli(0).ToString <> "" And RdCli(1).ToString <> "" Then
                ComboBox8.Text = RdCli(0).ToString & " (" & RdCli(1).ToString & " " & RdCli(2).ToString & ")"
            ElseIf RdCli(0).ToString = "" Then
                ComboBox8.Text = RdCli(1).ToString & " " & RdCli(2).ToString
            Else
                ComboBox8.Text = RdCli(0).ToString
            End If
            TextBox20.Text = RdCli(0).ToString
            TextBox19.Text = RdCli(1).ToString
            TextBox21.Text = RdCli(2).ToString
            TextBox4.Text = RdCli(3).ToString
            TextBox5.Text = RdCli(4).ToString
            TextBox7.Text = RdCli(5).ToString
            TextBox3.Text = RdCli(6).ToString
            TextBox8.Text = RdCli(7).ToString
            TextBox9.Text = RdCli(8).ToString
            TextBox18.Text = RdCli(9).ToString
            TextBox22.Text = RdCli(10).ToString
            ' Only the value "R" selects RadioButton1; any other value, including empty, selects
            ' RadioButton2.
            If RdCli(11).ToString = "R" Then
                RadioButton1.Checked = True
            Else
                RadioButton2.Checked = True
            End If
        End If
        RdCli.Close()

        ' Sorting by ID lists the lines in the order they were stored.
        Dim CmdRighe As New OleDbCommand("SELECT Un,Quantità,CODICE,Descrizione,PrezzoUni,AliquotaIVA,Sconto,Prez3 FROM ContenutoOrdinazione WHERE Fattura=? ORDER BY ID", objConnection)
        CmdRighe.Parameters.AddWithValue("?", IDOrdinazione)
        Dim RdRighe As OleDbDataReader = CmdRighe.ExecuteReader
        While RdRighe.Read()
            Dim k As Integer = DataGridView1.Rows.Add()
            Dim riga As DataGridViewRow = DataGridView1.Rows(k)
            riga.Cells(0).Value = RdRighe(0).ToString
            riga.Cells(1).Value = RdRighe(1).ToString
            riga.Cells(2).Value = RdRighe(2).ToString
            riga.Cells(3).Value = RdRighe(3).ToString
            riga.Cells(4).Value = RdRighe(4).ToString
            Dim aliquota As Double
            Double.TryParse(RdRighe(5).ToString, aliquota)
            ' The rate is stored as a fraction and shown as a whole percent, so 0,22 becomes "22".
            ' Text that fails to parse leaves the rate at 0, which shows as "0".
            riga.Cells(6).Value = CInt(aliquota * 100).ToString
            riga.Cells(7).Value = RdRighe(6).ToString
            riga.Cells(9).Value = RdRighe(7).ToString
            ' These values are read back from the cells just filled, so they are converted from
            ' the text the reader gave.
            Dim prezzo As Double = riga.Cells(9).Value
            Dim sconto As Double = riga.Cells(7).Value
            Dim qta As Double = riga.Cells(1).Value
            Dim iva As Integer = riga.Cells(6).Value
            ' Cell 5 is the quantity times the unit price from cell 4, before any formatting.
            riga.Cells(5).Value = qta * riga.Cells(4).Value
            If sconto <> 0 Then
                ' With a discount, VAT applies to the unit price less its share of the discount:
                ' price 10, discount 2, quantity 4 and VAT 22 give (10 + (10 - 0,5) * 0,22) * 4 -
                ' 2 = 46,36.
                riga.Cells(8).Value = Math.Round((prezzo + (prezzo - (sconto / qta)) * iva / 100) * qta - sconto, 2, MidpointRounding.AwayFromZero)
            Else
                ' Without a discount, the gross unit price is rounded before it is multiplied:
                ' price 10, VAT 22 and quantity 3 give 12,20 * 3 = 36,60.
                riga.Cells(8).Value = Math.Round(Math.Round(prezzo + prezzo * iva / 100 - sconto, 2, MidpointRounding.AwayFromZero) * qta, 2, MidpointRounding.AwayFromZero)
            End If
            ' The line's discount and its total are added to the running totals of the single
            ' totals row.
            DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value + sconto, 2, MidpointRounding.AwayFromZero)
            DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value + riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
            ' Formatting comes last, after the raw numbers have been used in the totals.
            For Each c As Integer In {4, 5, 7, 8}
                riga.Cells(c).Value = duedecimali(riga.Cells(c).Value)
            Next
        End While
        RdRighe.Close()
        DataGridView3.Rows(0).Cells(0).Value = duedecimali(DataGridView3.Rows(0).Cells(0).Value)
        DataGridView3.Rows(0).Cells(1).Value = duedecimali(DataGridView3.Rows(0).Cells(1).Value)

        ' A Table01 row keyed by the order ID as text overrides the validity read from
        ' Ordinazioni; without such a row, the earlier value stays.
        Dim CmdVal As New OleDbCommand("SELECT CampoA4 FROM Table01 WHERE CampoA3=?", objConnection)
        CmdVal.Parameters.AddWithValue("?", IDOrdinazione.ToString)
        Dim RdVal As OleDbDataReader = CmdVal.ExecuteReader
        If RdVal.Read() Then TextBox23.Text = RdVal(0).ToString
        RdVal.Close()
        ' Runs after all lines are loaded, because it scans the VAT column of every row.
        controlloartiva()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Empties the lines and the supplier fields and sets the totals back to "0,00".
    ''' </summary>
    Private Sub cancellafattura()
        ' Also hides the exemption fields and disables the delete button, so both stay off until
        ' an order is loaded again.
        DataGridView1.Rows.Clear()
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        ComboBox8.Text = ""
        ComboBox4.Text = ""
        For Each casella As TextBox In {TextBox20, TextBox19, TextBox21, TextBox3, TextBox4, TextBox5, TextBox7, TextBox18, TextBox8, TextBox9, TextBox22, TextBox23, TextBox13, TextBox15, TextBox16, TextBox17}
            casella.Text = ""
        Next
        ComboBox6.Visible = False
        TextBox13.Visible = False
        Label17.Visible = False
        Label18.Visible = False
        Button6.Enabled = False
    End Sub

    ''' <summary>
    ''' A line at rate 0 shows the exemption article and its text.
    ''' </summary>
    Private Sub controlloartiva()
        ' The scan stops at the first line whose rate is "0". It only shows the exemption fields;
        ' hiding them again is left to cancellafattura.
        For i As Integer = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Cells(6).Value.ToString = "0" Then
                ComboBox6.Visible = True
                TextBox13.Visible = True
                Label17.Visible = True
                Label18.Visible = True
                Exit Sub
            End If
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A fresh dialog is created on each click.
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deletes the order chosen by number and year after confirmation: its rows in Ordinazioni,
    ''' ClienteOrdinazione, ContenutoOrdinazione, IntestazioneOrdinazione, IvaOrdinazioni and Table01
    ''' (CampoA3); the deletion is recorded in Operazioni.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        On Error GoTo FINE
        If MsgBox("Eliminare l'Ordinazione N°" & ComboBox7.Text & " del " & ComboBox1.Text & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The ID is looked up again from the number and year on screen, using the same key as
        ' riempifattura.
        Dim Cmd As New OleDbCommand("SELECT ID FROM Ordinazioni WHERE Numero=? AND Anno=?", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        Dim IDOrdinazione As Integer = Rd(0)
        Rd.Close()
        ' The order row goes first, then its supplier, lines, header and rates rows, all keyed by
        ' the same ID.
        For Each Query As String In {"DELETE FROM Ordinazioni WHERE ID=?", "DELETE FROM ClienteOrdinazione WHERE Fattura=?", "DELETE FROM ContenutoOrdinazione WHERE Fattura=?", "DELETE FROM IntestazioneOrdinazione WHERE Fattura=?", "DELETE FROM IvaOrdinazioni WHERE IDFattura=?"}
            Dim CmdCancella As New OleDbCommand(Query, objConnection)
            CmdCancella.Parameters.AddWithValue("?", IDOrdinazione)
            CmdCancella.ExecuteScalar()
        Next
        Dim CmdValidita As New OleDbCommand("DELETE FROM Table01 WHERE CampoA3=?", objConnection)
        ' Table01 keys the order by its ID as text, the same way riempifattura reads it.
        CmdValidita.Parameters.AddWithValue("?", IDOrdinazione.ToString)
        CmdValidita.ExecuteScalar()
        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", CStr(Now.Date))
        ' Hour and minute are not zero-padded, so 9:05 is stored as "9:5".
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        ' The combo texts are read before cancellafattura and riempianni reset them.
        CmdOperazioni.Parameters.AddWithValue("?", "Eliminata l'Ordinazione N°" & ComboBox7.Text & " del " & ComboBox1.Text)
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
        MsgBox("Ordinazione eliminata")
        cancellafattura()
        ' The years are reloaded, so a year whose last order was deleted drops out of the list and
        ' the month and number combos are reset.
        riempianni()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Preview of the order shown: 20 lines a page.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        NumPagParziale = 1
        STARTC = 0
        ENDC = 0
        RIGHEfatte = 0
        ' An empty order still previews one page; otherwise pages use the same 20-line rule as the
        ' selection handler.
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
        End If
        ' The previous preview dialog is disposed before a new one is built for this preview.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        PrintPreviewDialog1.Document = Me.PrintDocument1
        ' An empty printer name on the main form leaves the document on the default printer.
        If Not My.Forms.Principale.TextBox8.Text = "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub
End Class
