' Manages the item rows of an order form and the totals that depend on them. inserisciriga builds
' a row in DataGridView1 from the entry controls, and CellClick loads a row back into them. A
' right click deletes a row and subtracts its amounts from the per-rate totals in DataGridView2
' and the overall totals in row 0 of DataGridView3. The row columns are: 1 quantity, 2 the
' ComboBox5 value, 3 unit, 4 price at 2 decimals, 5 quantity times price, 6 VAT rate, 7 discount,
' 8 total with VAT, 9 price at 3 decimals. ARTIVA is shared state, kept in step with whether any
' row has rate 0. Choosing a ComboBox5 value fills the unit and price from the Materiale table.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math

Partial Public Class RevOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds 1 while a row with VAT rate 0 exists and 0 otherwise. inserisciriga only ever sets it
    ''' to 1; controlloartiva recomputes it from the rows.
    ''' </summary>
    Private ARTIVA As Object

    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Adds the row first and then fills its cells in order. If any conversion fails, control jumps
    ''' to label 100, and the row stays in the grid with only the cells set before the failure.
    ''' </summary>
    Private Sub inserisciriga()
        On Error GoTo 100
        DataGridView1.Rows.Add(1)
        Dim decimali As Object
        ' Exactly one comma means the user typed decimals, so no suffix is added. Otherwise ",00"
        ' is appended to the rounded number's text. For example, "12" gives "12,00", "12,5" gives
        ' "12,5" and "12,555" gives "12,56".
        If UBound(Split(TextBox12.Text, ",")) = 1 Then   ' Se ha i decimali
            decimali = ""
        Else
            decimali = ",00"
        End If
        ' compilazione sulla griglia
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = TextBox10.Text 'quantita
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = ComboBox5.Text ' inserisce la descrizione
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = TextBox11.Text  'l'um Uni.misura
        Dim valoreunitario As Double 'prezzo
        Double.TryParse(TextBox12.Text, valoreunitario)
        ' Cells 4 and 9 hold text, not numbers. The arithmetic further down relies on late-bound
        ' conversion of these strings back to Double.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = Round(valoreunitario, 2, MidpointRounding.AwayFromZero).ToString & decimali ' inserisce il prezzo
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value = Round(valoreunitario, 3, MidpointRounding.AwayFromZero).ToString & decimali ' inserisce il prezzo senza sconti

        ' A rate of "0" is stored as the number 0 and flags the row as VAT-free. Any other rate is
        ' stored as the combo's text, and ARTIVA is left unchanged.
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = 0 '% IVA
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = ComboBox3.Text '% IVA
        End If
        ' The same suffix rule applies to the discount. CDbl on empty or non-numeric text in
        ' TextBox14 raises an error, so the row is left partly filled.
        If UBound(Split(TextBox14.Text, ",")) = 1 Then
            decimali = ""
        Else
            decimali = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value = CDbl(TextBox14.Text) * 1 & decimali ' "Sconto1"
        ' Taxable amount before discount and VAT, for example 2 × "10,00" = 20.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value ' inserisce il prezzo x quantita-imponibile unitario
        Dim scontato As Double = CDbl(DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value)
        ' Any discount other than zero, also one such as "0,5", takes this branch.
        If CDbl(TextBox14.Text) <> 0 Then
            Dim importoscontato, prezzo, quantita, imponibile As Double
            Dim iva As Integer
            Dim appo As Object
            ' The inputs are the 3-decimal price from cell 9, the discount from cell 7 and the
            ' rate from cell 6. CInt truncates any fractional part of the rate.
            prezzo = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value          'prezzo senza sconti
            imponibile = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value      'imponibile scontato
            quantita = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value        'quantita
            iva = CInt(DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value)       'aliquota
            importoscontato = Round((Round(prezzo * quantita - imponibile, 2, MidpointRounding.AwayFromZero) * iva) / 100, 2, MidpointRounding.AwayFromZero)
            ' For a nonzero discount, the cell holds (price + (price - discount/quantity) *
            ' VAT/100) * quantity - discount, rounded to 2 places. With price 10, quantity 2,
            ' discount 5 and VAT 10: (10 + 7,5 * 0,1) * 2 - 5 = 16,5.
            appo = Round((prezzo + ((prezzo - imponibile / quantita) * iva / 100)) * quantita - imponibile, 2, MidpointRounding.AwayFromZero)   'prezzo unitario+iva arrotondato)*quantita
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = appo
        Else ' Se non c'è lo sconto
            ' In this branch the discount in cell 7 is 0. VAT is added per unit and rounded before
            ' multiplying by quantity. For example, with price 10, rate 22 and quantity 3: 10 + 10
            ' × 0,22 = 12,2, which times 3 gives 36,6.
            Double.TryParse(TextBox12.Text, valoreunitario)
            valoreunitario = Round(valoreunitario, 3, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = Round(Round((valoreunitario + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value * (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value / 100))) - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value, 2, MidpointRounding.AwayFromZero) 'prezzo unitario+iva arrotondato)*quantita
        End If
100:
        ' Label 100 is reached in two ways: by falling through after success, where Err.Number is
        ' 0 and nothing happens, and by a jump on any error. After an error, a line with the date,
        ' the error number, Err.Erl and the description is appended to Error.log in the startup
        ' folder.
        If Err.Number <> 0 Then '
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log",
                Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Clears the entry fields for a new row; ComboBox5 is not cleared.
    ''' </summary>
    Private Sub cancellariga()
        TextBox10.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        TextBox14.Text = ""
        ComboBox2.Text = ""
        ComboBox3.Text = ""
    End Sub
    ''' <summary>
    ''' Reads CurrentRow rather than the clicked index in e. TextBox12 receives the 3-decimal price
    ''' from cell 9, so re-entering the row keeps that precision.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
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
    ''' <summary>
    ''' Runs on every mouse button; only a right click on a non-empty grid offers deletion.
    ''' controlloartiva runs on every press, and sistemadecimaliMOD runs when rows remain.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        On Error GoTo 100
        If e.Button = Windows.Forms.MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " & vbCrLf & "Descrizione: " & DataGridView1.CurrentRow.Cells(2).Value, MsgBoxStyle.YesNo) = vbYes Then
                Dim indice As Integer = 0
                ' This maps the row's VAT rate to its summary row in DataGridView2: FIVA1 to 0,
                ' FIVA2 to 1, FIVA3 to 2, FIVA4 to 3, as aggiornatotali does.
                Select Case DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
                    Case FIVA1
                        indice = 0
                    Case FIVA2
                        indice = 1
                    Case FIVA3
                        indice = 2
                    Case FIVA4
                        indice = 3
                End Select

                ' The amounts are read from the current row, so these subtractions must come
                ' before RemoveAt. Cells 5, 7 and 8 of the row are taken from cells 0, 2 and 3 of
                ' the summary row. A rate that matches none of the FIVA values leaves indice at 0.
                DataGridView2.Rows(indice).Cells(0).Value = Math.Round((DataGridView2.Rows(indice).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value), 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(2).Value = Math.Round(DataGridView2.Rows(indice).Cells(2).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(3).Value = Math.Round(DataGridView2.Rows(indice).Cells(3).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)

                ' The overall totals lose the row's discount and its total with VAT.
                DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)

                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)
                ' When the last row is deleted, the totals are reset to "0,00" text instead of
                ' keeping rounding leftovers, and Button6 is disabled.
                If DataGridView1.Rows.Count = 0 Then
                    Dim i As Integer = 0
                    Do While i <= 3
                        DataGridView2.Rows(i).Cells(0).Value = "0,00"
                        DataGridView2.Rows(i).Cells(2).Value = "0,00"
                        DataGridView2.Rows(i).Cells(3).Value = "0,00"
                        i += 1
                    Loop
                    DataGridView3.Rows(0).Cells(0).Value = "0,00"
                    DataGridView3.Rows(0).Cells(1).Value = "0,00"
                    Button6.Enabled = False
                End If
            End If
            ' Hidden after every right click on a non-empty grid, whether or not the deletion was
            ' confirmed.
            Button2.Visible = False
        End If
        controlloartiva()
        If DataGridView1.Rows.Count > 0 Then sistemadecimaliMOD()
100:
        If Err.Number <> 0 Then '
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log",
                Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub
    Private Sub controlloartiva()
        'controllo la presenza di articoli senza iva
        Dim i As Integer
        For i = 0 To DataGridView1.RowCount - 1
            ' Comparing an Object with "0" also matches the numeric 0 stored by inserisciriga. The
            ' first such row sets ARTIVA to 1 and exits. With no such row, or an empty grid, the
            ' flag and controls are reset after the loop.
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
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If MsgBox("Cancellare tutte le righe dell'ordinazione?", MsgBoxStyle.YesNo) = vbYes Then
            cancellafattura()
        End If
    End Sub
    ''' <summary>
    ''' Empties the grid, resets the four per-rate rows and the overall totals, and clears the
    ''' customer fields. ARTIVA, the VAT-free controls and Button6 are left as they are.
    ''' </summary>
    Private Sub cancellafattura()
        DataGridView1.Rows.Clear()
        Dim i As Integer = 0
        Do While i <= 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
            i += 1
        Loop
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        cancelladaticliente()
        Button2.Visible = 0
    End Sub
    ''' <summary>
    ''' Clears the customer data fields shown on the form.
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
    Private Sub ComboBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox4.KeyPress
        ' Marking every key as handled blocks typing, so ComboBox4 changes only through its list.
        e.Handled = True
    End Sub
    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Button6 is enabled only when Button3 and Button5 are both already enabled.
        If Button3.Enabled And Button5.Enabled Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A new PrintDialog replaces the existing one each time before it is shown.
        PrintDialog1 = New PrintDialog()
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        On Error GoTo 100
        ' The shared connection is opened only if it is closed, and it is left open afterwards.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String
        Dim controllo As String = ComboBox5.Text
        sql = "SELECT * FROM Materiale WHERE CodInterno=?"
        Dim objCmd As New OleDbCommand(sql, objConnection)
        ' OleDb binds "?" placeholders by position, so the parameter name is irrelevant but the
        ' order of AddWithValue calls matters.
        objCmd.Parameters.AddWithValue("?", controllo)
        Dim objDataReader As OleDbDataReader = objCmd.ExecuteReader()
        ' Only the first matching row is read: column 1 goes to TextBox11 and column 4 to
        ' TextBox12. With no match, Read returns False and indexing the reader raises an error,
        ' which the handler catches and then closes the reader.
        objDataReader.Read()
        TextBox11.Text = objDataReader(1).ToString
        TextBox12.Text = objDataReader(4).ToString
        objDataReader.Close()
100:
        If Err.Number <> 0 Then '
            If objDataReader IsNot Nothing AndAlso Not objDataReader.IsClosed Then objDataReader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log",
                Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The confirmation message appears only after emettifattura returns.
        emettifattura()

        MsgBox("Ordinazione modificata")
    End Sub
End Class
