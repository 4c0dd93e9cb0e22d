Imports System.Data.OleDb
Imports System.IO

Partial Public Class DelRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user pick a stored fiscal receipt through cascading selectors, show it, and print
    ''' or delete it. Choosing a year (ComboBox1) fills the months (ComboBox9) from RicevuteFiscali,
    ''' choosing a month fills the receipt numbers (ComboBox7), and choosing a number loads that
    ''' receipt through riempifattura. Each step calls cancellafattura before refilling, so the
    ''' lines, totals and customer fields never mix data from two receipts. Every query shares
    ''' objConnection, opening it first if it is closed, and errors jump to a handler label that
    ''' shows a message and appends a line to Error.log. The four selectors ignore typed keys, so
    ''' their values come only from the lists or from the code.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress, ComboBox4.KeyPress, ComboBox7.KeyPress, ComboBox9.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A year chosen fills the months that have receipts.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Returning on -1 skips the work when the selection is cleared, so no query runs without a
        ' chosen year.
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        ComboBox7.Items.Clear()
        ComboBox7.Text = ""
        ' The numbers stay disabled until a month is chosen, since the number query needs both
        ' year and month.
        ComboBox7.Enabled = False
        cancellafattura()
        riempimesi()
    End Sub

    Private Sub riempimesi()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox9.Items.Clear()
        ' DISTINCT lists each month once even when several receipts share it, in ascending order
        ' of Mese.
        Dim Cmd As New OleDbCommand("SELECT DISTINCT Mese FROM RicevuteFiscali WHERE Anno=? ORDER BY Mese", objConnection)
        ' CInt fails on non-numeric year text, and the error is handled at FINE.
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            ComboBox9.Items.Add(Rd(0))
        End While
        Rd.Close()
        ' With no month found the combo is disabled, so ComboBox9_SelectedIndexChanged cannot fire
        ' for that year.
        If ComboBox9.Items.Count > 0 Then
            ComboBox9.Text = "Selezionare"
            ComboBox9.Enabled = True
        Else
            ComboBox9.Text = "Nessuna Ricevuta Fiscale"
            ComboBox9.Enabled = False
        End If
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' A month chosen fills the receipt numbers of that month; the first one is loaded.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox9.SelectedIndex = -1 Then Exit Sub
        cancellafattura()
        riempinumeri()
    End Sub

    Private Sub riempinumeri()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox7.Items.Clear()
        ' The parameters must be added in the order Anno, then Mese, because OLE DB binds "?" by
        ' position.
        Dim Cmd As New OleDbCommand("SELECT Numero FROM RicevuteFiscali WHERE Anno=? AND Mese=? ORDER BY Numero", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox9.Text))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            ComboBox7.Items.Add(Rd(0))
        End While
        Rd.Close()
        If ComboBox7.Items.Count > 0 Then
            ComboBox7.Enabled = True
            ' Setting SelectedIndex 0 raises ComboBox7_SelectedIndexChanged, which loads the first
            ' receipt of the month at once.
            ComboBox7.SelectedIndex = 0
        Else
            ComboBox7.Text = "Nessuna Ricevuta Fiscale"
            ComboBox7.Enabled = False
        End If
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' A number chosen loads that receipt and makes it ready to print or delete.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.SelectedIndex = -1 Then Exit Sub
        riempifattura()
        ' The page count uses the 20-row layout: 45 rows gives Int(1 + 2.25 - 0.01) = Int(3.24) =
        ' 3 pages.
        NumeroRighe = DataGridView1.RowCount
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
        ' Button6 is enabled only here, after a load; cancellafattura disables it again.
        Button6.Enabled = True
        ' Runs after riempifattura so the visibility rule sees the customer fields just read from
        ' the receipt.
        controlloradiobutton()
    End Sub

    ''' <summary>
    ''' Pads an amount to two decimals: "12" becomes "12,00", "12,5" becomes "12,50".
    ''' </summary>
    Private Function duedecimali(ByVal valore As Object) As String
        Dim testo As String = valore.ToString
        ' The branch is taken only when the text has exactly one comma. "12," gets "00", "12,345"
        ' is returned unchanged without rounding, and text with no comma, or with two, gets ",00"
        ' appended.
        If UBound(Split(testo, ",")) = 1 Then
            If testo.LastIndexOf(",") = testo.Length - 2 Then Return testo & "0"
            If testo.LastIndexOf(",") = testo.Length - 1 Then Return testo & "00"
            Return testo
        End If
        Return testo & ",00"
    End Function

    ''' <summary>
    ''' Loads the receipt chosen by number (ComboBox7) and year (ComboBox1): payment and charges,
    ''' the rates it was issued with, the customer, the lines with the totals by rate, the "N° sc"
    ''' and the exemption article.
    ''' </summary>
    Private Sub riempifattura()
        On Error GoTo FINE
        ' Clearing first makes the lines added below start from an empty grid and the totals from
        ' "0,00".
        cancellafattura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Only the first matching row is read; if none matches, reading Rd(0) throws and the
        ' method jumps to FINE.
        Dim Cmd As New OleDbCommand("SELECT ID,Giorno,Pagamento,ST,SIN,SIM FROM RicevuteFiscali WHERE (Numero=? AND Anno=?)", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        Dim IDRicevuta As Integer = Rd(0)
        GIORNO = Rd(1)
        ComboBox4.Text = Rd(2).ToString
        TextBox15.Text = Rd(3).ToString
        TextBox16.Text = Rd(4).ToString
        TextBox17.Text = Rd(5).ToString
        Rd.Close()
        ' RiempicomboIVA runs before the lines, labelling the four DataGridView2 rows with FIVA1
        ' to FIVA4, the same values each line's rate is matched against below.
        RiempicomboIVA(IDRicevuta)

        Dim CmdCli As New OleDbCommand("SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteRicevutaFiscale WHERE Fattura=?", objConnection)
        CmdCli.Parameters.AddWithValue("?", IDRicevuta)
        Dim RdCli As OleDbDataReader = CmdCli.ExecuteReader
        ' When the receipt has no customer row, the fields stay as cancellafattura left them.
        If RdCli.Read() Then
            ' The text is built in the same format as the items of riempicomboclienti, so it can
            ' match an existing entry.
            If RdCli(0).ToString = "" Then
                ComboBox8.SelectedItem = RdCli(1).ToString & " " & RdCli(2).ToString
            Else
                ComboBox8.SelectedItem = RdCli(0).ToString & " (" & RdCli(1).ToString & " " & RdCli(2).ToString & ")"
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
            If RdCli(11).ToString = "R" Then
                RadioButton1.Checked = True
            Else
                RadioButton2.Checked = True
            End If
        End If
        RdCli.Close()

        ' ORDER BY ID keeps the lines in the order of their IDs.
        Dim CmdRighe As New OleDbCommand("SELECT Un,Quantità,CODICE,Descrizione,PrezzoUni,AliquotaIVA,Sconto,Prez3 FROM ContenutoRicevutaFiscale WHERE Fattura=? ORDER BY ID", objConnection)
        CmdRighe.Parameters.AddWithValue("?", IDRicevuta)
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
            ' TryParse leaves 0 for an unreadable rate. The stored fraction becomes whole percent
            ' text, for example 0.22 * 100 gives "22" after CInt rounds away any floating-point
            ' remainder.
            Double.TryParse(RdRighe(5).ToString, aliquota)
            riga.Cells(6).Value = CInt(aliquota * 100).ToString
            riga.Cells(7).Value = RdRighe(6).ToString
            riga.Cells(9).Value = RdRighe(7).ToString
            ' The cells hold strings, so these assignments convert them back to numbers using the
            ' current culture.
            Dim prezzo As Double = riga.Cells(9).Value
            Dim sconto As Double = riga.Cells(7).Value
            Dim qta As Double = riga.Cells(1).Value
            Dim iva As Integer = riga.Cells(6).Value
            ' Cell 5 is quantity times unit price, for example 3 × 10 = 30.
            riga.Cells(5).Value = qta * riga.Cells(4).Value
            If sconto <> 0 Then
                ' Tax is charged on the price less the per-unit discount, and the discount is
                ' taken once from the whole. Price 10, quantity 2, discount 4, rate 22: (10 + 8 *
                ' 0.22) * 2 - 4 = 19.52, the same as 16 * 1.22.
                riga.Cells(8).Value = Math.Round((prezzo + (prezzo - (sconto / qta)) * iva / 100) * qta - sconto, 2, MidpointRounding.AwayFromZero)
            Else
                ' The taxed unit price is rounded to cents before being multiplied. Price 9.99 at
                ' 22% gives 12.1878, rounded to 12.19, and times 3 gives 36.57.
                riga.Cells(8).Value = Math.Round(Math.Round(prezzo + prezzo * iva / 100 - sconto, 2, MidpointRounding.AwayFromZero) * qta, 2, MidpointRounding.AwayFromZero)
            End If
            ' r starts at 0, so a rate matching none of the four is added to the first row's
            ' totals.
            Dim r As Integer = 0
            Select Case riga.Cells(6).Value.ToString
                Case FIVA1
                    r = 0
                Case FIVA2
                    r = 1
                Case FIVA3
                    r = 2
                Case FIVA4
                    r = 3
            End Select
            ' Per-rate totals are kept in cell 0 (taxable), cell 2 (discount) and cell 3 (gross),
            ' and DataGridView3 holds the overall discount and gross. Each addition is rounded so
            ' the running sums stay in cents.
            DataGridView2.Rows(r).Cells(0).Value = Math.Round(DataGridView2.Rows(r).Cells(0).Value + riga.Cells(5).Value, 2, MidpointRounding.AwayFromZero)
            DataGridView2.Rows(r).Cells(2).Value = Math.Round(DataGridView2.Rows(r).Cells(2).Value + sconto, 2, MidpointRounding.AwayFromZero)
            DataGridView2.Rows(r).Cells(3).Value = Math.Round(DataGridView2.Rows(r).Cells(3).Value + riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
            DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value + sconto, 2, MidpointRounding.AwayFromZero)
            DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value + riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
            ' Formatting to text happens only after the values have been added to the totals
            ' above.
            For Each c As Integer In {4, 5, 7, 8}
                riga.Cells(c).Value = duedecimali(riga.Cells(c).Value)
            Next
        End While
        RdRighe.Close()
        ' The loop expects DataGridView2 to have four rows, one per rate.
        For i As Integer = 0 To 3
            For Each c As Integer In {0, 2, 3}
                DataGridView2.Rows(i).Cells(c).Value = duedecimali(DataGridView2.Rows(i).Cells(c).Value)
            Next
        Next
        DataGridView3.Rows(0).Cells(0).Value = duedecimali(DataGridView3.Rows(0).Cells(0).Value)
        DataGridView3.Rows(0).Cells(1).Value = duedecimali(DataGridView3.Rows(0).Cells(1).Value)

        ' Table01 and Table03RF are matched on the receipt ID as text, so the parameter is passed
        ' with ToString.
        Dim CmdSc As New OleDbCommand("SELECT CampoA8 FROM Table01 WHERE CampoA7=?", objConnection)
        CmdSc.Parameters.AddWithValue("?", IDRicevuta.ToString)
        Dim RdSc As OleDbDataReader = CmdSc.ExecuteReader
        If RdSc.Read() Then TextBox23.Text = RdSc(0).ToString
        RdSc.Close()

        Dim CmdArt As New OleDbCommand("SELECT CampoA1,Note1 FROM Table03RF WHERE CODICE=?", objConnection)
        CmdArt.Parameters.AddWithValue("?", IDRicevuta.ToString)
        Dim RdArt As OleDbDataReader = CmdArt.ExecuteReader
        If RdArt.Read() Then
            ComboBox6.Text = RdArt(0).ToString
            TextBox13.Text = RdArt(1).ToString
        End If
        RdArt.Close()
        ' Runs after the lines are loaded, because it scans their rate column.
        controlloartiva()
FINE:
        If Err.Number <> 0 Then
            ' The reader is closed on error so that it does not stay open on the shared
            ' connection.
            If Rd IsNot Nothing AndAlso Not Rd.IsClosed Then Rd.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The four rates the receipt was issued with (IvaRicFisc); for a receipt that has none, those of the
    ''' main form.
    ''' </summary>
    Private Sub RiempicomboIVA(ByVal IDF As Integer)
        ' No handler of its own, so an error here is caught by the handler of the calling method.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Cmd As New OleDbCommand("SELECT iva1,iva2,iva3,iva4 FROM IvaRicFisc WHERE IDfattura=?", objConnection)
        Cmd.Parameters.AddWithValue("?", IDF)
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader()
        If Rd.Read() Then
            riempiiva(Rd(0), Rd(1), Rd(2), Rd(3))
        Else
            riempiiva(Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text)
        End If
        Rd.Close()
        DataGridView2.Rows(0).Cells(1).Value = FIVA1 & "%"
        DataGridView2.Rows(1).Cells(1).Value = FIVA2 & "%"
        DataGridView2.Rows(2).Cells(1).Value = FIVA3 & "%"
        DataGridView2.Rows(3).Cells(1).Value = FIVA4 & "%"
    End Sub

    ''' <summary>
    ''' Empties the lines and the customer fields and sets the totals back to "0,00".
    ''' </summary>
    Private Sub cancellafattura()
        DataGridView1.Rows.Clear()
        ' Totals are reset to "0,00" text, which riempifattura adds to as numbers.
        For i = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        For Each casella As TextBox In {TextBox20, TextBox19, TextBox21, TextBox3, TextBox4, TextBox5, TextBox7, TextBox18, TextBox8, TextBox9, TextBox22, TextBox23, TextBox13}
            casella.Text = ""
        Next
        ' ARTIVA and the exemption fields are reset here; controlloartiva sets them again only
        ' when a zero-rate line is found.
        ARTIVA = 0
        ComboBox6.Visible = False
        TextBox13.Visible = False
        Label17.Visible = False
        Label18.Visible = False
        ' Deleting stays unavailable until a receipt is loaded again.
        Button6.Enabled = False
    End Sub

    ''' <summary>
    ''' A line at rate 0 shows the exemption article and its text.
    ''' </summary>
    Private Sub controlloartiva()
        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' Compares with the "0" text written when the line was loaded, and stops at the first
            ' zero-rate line.
            If DataGridView1.Rows(i).Cells(6).Value.ToString = "0" Then
                ARTIVA = 1
                ComboBox6.Visible = True
                TextBox13.Visible = True
                Label17.Visible = True
                Label18.Visible = True
                Exit Sub
            End If
        Next
    End Sub

    Private Sub controlloradiobutton()
        ' Same display rule as riempidaticlienti, without reading Intestazione. When the choice is
        ' shown, the value set while loading is kept.
        If TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "") Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        Else
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            If TextBox20.Text <> "" Then RadioButton1.Checked = True Else RadioButton2.Checked = True
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Any toggle, on or off, reloads the customer from Anagrafica and overwrites the fields
        ' loaded from the receipt.
        riempidaticlienti()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Only the display is cleared; nothing is removed from the database.
        If MsgBox("Cancellare tutte le righe della Ricevuta Fiscale?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cancellafattura()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the receipt chosen by number and year after confirmation: its rows in
    ''' RicevuteFiscali, ClienteRicevutaFiscale, ContenutoRicevutaFiscale,
    ''' IntestazioneRicevutaFiscale, IvaRicFisc, Table01 (CampoA7) and Table03RF (CODICE); the
    ''' deletion is recorded in Operazioni.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        On Error GoTo FINE
        ' Answering No exits before any database access.
        If MsgBox("Eliminare la Ricevuta Fiscale N°" & ComboBox7.Text & " del " & ComboBox1.Text & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The ID is looked up again from number and year, with the same ordered parameters as the
        ' load.
        Dim Cmd As New OleDbCommand("SELECT ID FROM RicevuteFiscali WHERE Numero=? AND Anno=?", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        Dim IDRicevuta As Integer = Rd(0)
        Rd.Close()
        ' These five tables are matched on the numeric receipt ID.
        For Each Query As String In {"DELETE FROM RicevuteFiscali WHERE ID=?", "DELETE FROM ClienteRicevutaFiscale WHERE Fattura=?", "DELETE FROM ContenutoRicevutaFiscale WHERE Fattura=?", "DELETE FROM IntestazioneRicevutaFiscale WHERE Fattura=?", "DELETE FROM IvaRicFisc WHERE IDFattura=?"}
            Dim CmdCancella As New OleDbCommand(Query, objConnection)
            CmdCancella.Parameters.AddWithValue("?", IDRicevuta)
            ' Each DELETE runs on its own, so an error jumps to FINE with the earlier deletions
            ' already applied.
            CmdCancella.ExecuteScalar()
        Next
        ' These two tables are matched on the ID as text, as in riempifattura.
        For Each Query As String In {"DELETE FROM Table01 WHERE CampoA7=?", "DELETE FROM Table03RF WHERE CODICE=?"}
            Dim CmdCancella As New OleDbCommand(Query, objConnection)
            CmdCancella.Parameters.AddWithValue("?", IDRicevuta.ToString)
            CmdCancella.ExecuteScalar()
        Next
        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        ' Data holds only the date. Ora is built without zero padding, so 9:05 is stored as "9:5".
        CmdOperazioni.Parameters.AddWithValue("?", Now.Date)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        CmdOperazioni.Parameters.AddWithValue("?", "Eliminata la Ricevuta Fiscale N°" & ComboBox7.Text & " del " & ComboBox1.Text)
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
        MsgBox("Ricevuta Fiscale eliminata")
        ' The month and number lists are emptied so the deleted receipt can no longer be picked,
        ' then riempicombofatture is called.
        cancellafattura()
        ComboBox9.Items.Clear()
        ComboBox9.Text = ""
        ComboBox7.Items.Clear()
        ComboBox7.Text = ""
        riempicombofatture()
FINE:
        If Err.Number <> 0 Then
            If Rd IsNot Nothing AndAlso Not Rd.IsClosed Then Rd.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
