' Manages the line items of an invoice edit form. Entry controls feed a new row in DataGridView1,
' whose cells 0–9 hold the code, quantity, product, description, rounded prices, rate, discount
' and line total. A right-click deletes the selected row and subtracts its amounts from
' DataGridView2, which has one row per rate (0–3), and from the grand totals in DataGridView3 row
' 0; ARTIVA is then recomputed. Choosing a product in ComboBox5 first loads its description and
' price from the Materiale table, so it must come before inserting.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form


    '---------------------------------
    'INSERISCI RIGA
    '---------------------------------
    Private Sub inserisciriga()

        ' The count before adding lets the error handler remove only the row this call adds.
        Dim righe As Integer = DataGridView1.Rows.Count
        ' Any failure jumps to Errore1; a successful run also falls through to it, where
        ' Err.Number is 0.
        On Error GoTo Errore1
        DataGridView1.Rows.Add(1)
        Dim a As Object
        ' Exactly one comma means the text already has decimals, so the suffix is empty; "12"
        ' becomes "12,00", while "12,5" stays as rounded.
        If (UBound(Split(TextBox12.Text, ","))) = 1 Then a = "" Else a = ",00"
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = TextBox11.Text
        Dim prez As Double
        ' TryParse uses the current culture and leaves prez at 0 when the text does not parse.
        Double.TryParse(TextBox12.Text, prez)
        ' Cell 4 holds the price at 2 decimals for the taxable amount, and cell 9 holds it at 3
        ' decimals; the row-click handler copies cell 9 back into TextBox12.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = Math.Round(prez, 2, MidpointRounding.AwayFromZero).ToString & a 'formata IMPONIBILE UNITARIO non scontato

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value = Math.Round(prez, 3, MidpointRounding.AwayFromZero).ToString & a 'formata IMPONIBILE UNITARIO non scontato

        ' A rate of "0" stores a numeric 0, sets ARTIVA and locks ComboBox6; any other rate is
        ' stored as its text.
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = 0
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = ComboBox3.Text
        End If

        If (UBound(Split(TextBox14.Text, ","))) = 1 Then a = "" Else a = ",00"
        ' Multiplying by 1 forces the text to a number, so empty or non-numeric discount text
        ' raises an error and the new row is removed.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value = 1 * TextBox14.Text & a 'formata IMPONIBILE SCONTATO

        ' Cell 5 is quantity times the 2-decimal price, converted late-bound from the cell values;
        ' qty 3 and price 10 give 30.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value)
        Dim imponibile As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value

        ' Any discount other than zero, also one below 1 (e.g. 0,50), takes this branch.
        If (1 * TextBox14.Text) <> 0 Then

            ' These values are read back from the cells just written, so they carry that rounding;
            ' the rate is held as an Integer.
            Dim tot_prezzo As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value
            Dim sconto As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value
            Dim qta As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value
            Dim aliquota As Integer = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value

            Dim prezzo_scont_tot As Double = Math.Round(tot_prezzo * qta - sconto, 2, MidpointRounding.AwayFromZero)
            Dim iva_tot As Double = Math.Round(prezzo_scont_tot * aliquota / 100, 2, MidpointRounding.AwayFromZero) 'Iva totale riga

            ' The rate is applied to the unit price minus the per-unit share of the discount.
            ' Price 10, discount 6, qty 3, rate 22: (10 + (10 − 2) × 22 / 100) × 3 − 6 = 29,28,
            ' which equals taxable 24 plus tax 5,28.
            Dim prezTOT As Object = Math.Round((tot_prezzo + ((tot_prezzo - (sconto / qta)) * aliquota) / 100) * qta - sconto, 2, MidpointRounding.AwayFromZero)

            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = prezTOT
        Else
            ' prez is parsed again and rounded to 3 decimals so it matches the cell 9 value used
            ' for the tax part.
            Double.TryParse(TextBox12.Text, prez)
            prez = Math.Round(prez, 3, MidpointRounding.AwayFromZero)
            ' Here the discount is zero, so the unit's gross price is multiplied by quantity.
            ' Example: price 10, rate 22, qty 3 gives round(10 + 2,2) * 3 = 36,6.
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = Math.Round(Math.Round(prez + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value * (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value / 100)) - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
        End If

Errore1:
        If Err.Number <> 0 Then
            ' The row is removed only if this call added it, so a failure before Rows.Add leaves
            ' existing rows intact.
            If DataGridView1.Rows.Count > righe Then DataGridView1.Rows.RemoveAt(DataGridView1.Rows.Count - 1)
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each failure appends one line with date, time, error number and description to
            ' Error.log in the application folder.
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If

    End Sub

    '---------------------------------
    'CANCELLA RIGA
    '---------------------------------
    Private Sub cancellariga()
        ' Clears the entry fields for the next row; ComboBox5 keeps its selection.
        TextBox10.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        TextBox14.Text = ""
        ComboBox2.Text = ""
        ComboBox3.Text = ""
    End Sub

    '---------------------------------
    'TRASPORTA I DATI DAL DATAGRID ALLE CASELLE DI TESTO
    '---------------------------------
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick

        ' Loads the current row back into the entry fields for editing; the price comes from the
        ' 3-decimal cell 9, and Button2 is shown.
        If DataGridView1.RowCount <> 0 Then
            ComboBox2.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value.ToString
            TextBox10.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value.ToString
            ComboBox5.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value.ToString
            TextBox11.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value.ToString
            TextBox12.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value.ToString
            ComboBox3.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
            TextBox14.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value.ToString
            Button2.Visible = True
        End If
    End Sub

    '---------------------------------
    'CANCELLA RIGA SELEZIONATA
    '---------------------------------
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown

        On Error GoTo Errore1
        ' Only a right-click on a grid that has rows offers deletion; other clicks skip straight
        ' to the ARTIVA check.
        If e.Button = Windows.Forms.MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " & vbNewLine & "Descrizione: " & DataGridView1.CurrentRow.Cells(2).Value, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim indice As Integer = 0

                ' The row's rate text is compared with each FIVA value to pick its DataGridView2
                ' row; a rate that matches none leaves indice at 0.
                Dim stringa = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString

                If stringa = CStr(FIVA1) Then
                    indice = 0
                    Dim abb = FIVA1
                ElseIf stringa = CStr(FIVA2) Then
                    indice = 1
                    Dim abb = FIVA2
                ElseIf stringa = CStr(FIVA3) Then
                    indice = 2
                    Dim abb = FIVA3
                ElseIf stringa = CStr(FIVA4) Then
                    indice = 3
                    Dim abb = FIVA4
                End If

                ' The totals must be reduced before RemoveAt, because these lines read the amounts
                ' from CurrentRow. Cells 5, 7 and 8 come off the rate row, and cells 7 and 8 come
                ' off the grand totals, each rounded to 2 decimals.
                DataGridView2.Rows(indice).Cells(0).Value = Math.Round(DataGridView2.Rows(indice).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(2).Value = Math.Round(DataGridView2.Rows(indice).Cells(2).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(3).Value = Math.Round(DataGridView2.Rows(indice).Cells(3).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)

                ' After removal the grid moves CurrentRow to another row, so nothing below reads
                ' the deleted row.
                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)

                ' Once the last row is gone, all totals are reset to "0,00" text and Button6 is
                ' disabled, so the invoice cannot be updated while empty.
                If DataGridView1.Rows.Count = 0 Then
                    For i = 0 To 3
                        DataGridView2.Rows(i).Cells(0).Value = "0,00"
                        DataGridView2.Rows(i).Cells(2).Value = "0,00"
                        DataGridView2.Rows(i).Cells(3).Value = "0,00"
                    Next
                    DataGridView3.Rows(0).Cells(0).Value = "0,00"
                    DataGridView3.Rows(0).Cells(1).Value = "0,00"

                    Button6.Enabled = False

                End If
            End If
            ' Button2 is hidden after any right-click, whether the user answered Yes or No.
            Button2.Visible = False
        End If

        ' Runs on every mouse-down, so ARTIVA and the exemption controls always reflect the rows
        ' that remain.
        controlloartiva()

        If DataGridView1.Rows.Count > 0 Then sistemadecimaliMOD()

Errore1:
        ' Unlike the insert handler, this one removes no row; it only reports and logs the error.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If

    End Sub

    '---------------------------------
    'CONTROLLA ART.10
    '---------------------------------
    Private Sub controlloartiva()
        ' The first line with rate "0" sets ARTIVA and shows the exemption controls, then stops.
        ' With no such line, and with no lines at all, the controls are reset after the loop.
        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' The comparison is late-bound, so a row that stores the numeric 0 from insertion also
            ' matches "0".
            If DataGridView1.Rows(i).Cells(6).Value = "0" Then
                ARTIVA = 1
                ComboBox6.Enabled = False
                ComboBox6.Visible = True
                TextBox13.Visible = True
                Label17.Visible = True
                Label18.Visible = True
                Exit Sub
            End If
        Next
        ARTIVA = 0
        ComboBox6.Enabled = True
        ComboBox6.Visible = False
        TextBox13.Visible = False
        Label17.Visible = False
        Label18.Visible = False
    End Sub

    '---------------------------------
    'CANCELLA TUTTI I DATI NEL DATAGRIDVIEW
    '---------------------------------
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' The invoice is cleared only after the user confirms.
        If MsgBox("Cancellare tutte le righe della fattura?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cancellafattura()
        End If
    End Sub

    '---------------------------------
    'CANCELLA TUTTI I DATI NEL DATAGRIDVIEW
    '---------------------------------
    Private Sub cancellafattura()

        ' Clears every line, resets the four rate rows and the grand totals to "0,00", empties the
        ' customer fields and hides Button2.
        DataGridView1.Rows.Clear()


        For i = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        cancelladaticliente()

        Button2.Visible = False

    End Sub

    ''' <summary>
    ''' Empties twelve text boxes.
    ''' </summary>
    Private Sub cancelladaticliente()
        TextBox20.Text = ""
        TextBox19.Text = ""
        TextBox21.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox7.Text = ""
        TextBox18.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox22.Text = ""
        TextBox23.Text = ""
    End Sub

    Private Sub ComboBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox4.KeyPress
        ' Marking every key press as handled blocks typing, so ComboBox4 changes only by picking
        ' from its list.
        e.Handled = True
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged

        ' Button6 is enabled only when both Button3 and Button5 are already enabled.
        If Button3.Enabled = True And Button5.Enabled = True Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A new PrintDialog replaces the field each time and is shown modally.
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    '---------------------------------
    'CARICA I DATI PER L'INSERIMENTO
    '---------------------------------
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        On Error GoTo Errore1
        ' State 0 is ConnectionState.Closed; the connection is opened on demand and left open
        ' afterwards.
        If objConnection.State = 0 Then objConnection.Open()
        Dim temp As String
        Dim codice As String = ComboBox5.Text
        ' OleDb binds "?" placeholders by position, so the parameter name does not affect the
        ' match.
        temp = "SELECT * FROM Materiale WHERE CodEsterno=?"
        Dim comando3 As New OleDbCommand(temp, objConnection)
        comando3.Parameters.AddWithValue("@CodEsterno", codice)
        Dim reader As OleDbDataReader = comando3.ExecuteReader
        ' If no product matches, the Item reads below throw, and the handler closes the reader and
        ' reports.
        reader.Read()
        ' Columns are taken by position in SELECT *: column 1 fills the description and column 4
        ' the price used by inserisciriga.
        TextBox11.Text = reader.Item(1).ToString
        TextBox12.Text = reader.Item(4).ToString
        reader.Close()
Errore1:
        If Err.Number <> 0 Then
            ' The reader is closed here as well, so an error after ExecuteReader does not leave it
            ' open on the shared connection.
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If

    End Sub

    '---------------------------------
    'AGGIORNA LA FATTURA
    '---------------------------------
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' The confirmation message appears only after emettifattura returns without throwing.
        emettifattura()
        MsgBox("Fattura modificata")
    End Sub

End Class
