' Manages the line items of the receipt form. inserisciriga turns the input controls into a row of
' DataGridView1 and computes the line amounts with discount and VAT. Clicking a row copies it back
' into the inputs. A right-click deletes the row and subtracts its amounts from the per-rate
' totals in DataGridView2 and the overall totals in DataGridView3. controlloartiva keeps ARTIVA
' and a group of controls in step with whether any row has a zero rate, while picking a code in
' ComboBox5 fills description and price from the Materiale table over the shared objConnection.
Imports System.Data.OleDb

Partial Public Class ModRicevutaFiscale
    Inherits System.Windows.Forms.Form

    'Variabili per memorizzare la Aliquota presente in Anagrafica-configurazione
    'Codice presente nella classe Anagrafica - PARAMETRI CONFIGURAZIONE

    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' TextBox3 through TextBox23 declared here are among the customer fields that
    ''' cancelladaticliente empties; ComboBox5 holds the code that ComboBox5_SelectedIndexChanged
    ''' looks up in Materiale.
    ''' </summary>
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Fills one grid row: cell 0 from ComboBox2, 1 the quantity, 2 the code from ComboBox5, 3 from
    ''' TextBox11, 4 and 9 the price rounded to 2 and 3 decimals, 6 the rate, 7 the discount, 5
    ''' quantity times price, and 8 the line total with VAT.
    ''' </summary>
    Private Sub inserisciriga()
        On Error GoTo Fine
        Dim virgo As Object
        Dim aggiunta As Boolean = False
        ' The row is added before its cells are filled; if an error occurs further down, such as
        ' CDbl on an empty discount, the partly filled row is removed at Fine.
        DataGridView1.Rows.Add(1)
        aggiunta = True
        ' The ",00" suffix is added unless the text holds exactly one comma, so a price typed as
        ' "12" is stored as "12,00" while "12,5" gets no suffix.
        If UBound(Split(TextBox12.Text, ",")) = 1 Then
            virgo = ""
        Else
            virgo = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = TextBox11.Text
        Dim sleutel As Double
        ' TryParse leaves sleutel at 0 when the text does not parse, so an empty price stores 0
        ' instead of raising an error.
        Double.TryParse(TextBox12.Text, sleutel)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = Math.Round(sleutel, 2, MidpointRounding.AwayFromZero).ToString & virgo
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value = Math.Round(sleutel, 3, MidpointRounding.AwayFromZero).ToString & virgo

        ' The number 0 stored here still matches the "0" test in controlloartiva, because the
        ' late-bound comparison of a number with a string is numeric.
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = 0 ' perchè è Double con un botto di decimali es 0,000000000000000001
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = ComboBox3.Text
        End If

        ' virgo is recomputed from the discount text by the same comma count used for the price.
        If UBound(Split(TextBox14.Text, ",")) = 1 Then
            virgo = ""
        Else
            virgo = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value = 1.0 * CDbl(TextBox14.Text) & virgo
        ' The cells are multiplied late-bound, so texts such as "12,00" are converted to numbers;
        ' quantity 2 and price 10 give 20 before discount and VAT.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value
        Dim staCellulainiziale As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value
        ' Any discount other than zero, also one such as 0,50, takes this branch.
        If (1 * TextBox14.Text) <> 0 Then
            ' dove ....' calcolo quando presente in Rows
            Dim Arrov = CDbl(DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value)
            Dim Arrot = CDbl(DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value)
            Dim Arpre = CDbl(DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value)
            ' The rate passes through CInt, so it takes part in the formula as a whole number.
            Dim Arlid = CInt(DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value)
            Dim staCellmar = Math.Round(Math.Round(Arrov * Arpre - Arrot, 2, MidpointRounding.AwayFromZero) * Arlid / 100, 2, MidpointRounding.AwayFromZero)
            ' VAT is charged on the unit price less the discount spread over the quantity, then
            ' the whole discount is taken off once: price 10, discount 2, qty 2, rate 22 gives (10
            ' + (10 - 1) * 0,22) * 2 - 2 = 21,96.
            Dim staCellulafinale As Object = Math.Round((Arrov + (Arrov - (Arrot / Arpre)) * Arlid / 100) * Arpre - Arrot, 2, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = staCellulafinale
            ' visualizzare un tot fino ai centesimi
        Else
            ' dove ....' calcolo quando NON presente in Rows
            Double.TryParse(TextBox12.Text, sleutel)
            sleutel = Math.Round(sleutel, 3, MidpointRounding.AwayFromZero)
            ' In this branch the discount is zero, so the unit price plus VAT is multiplied by the
            ' quantity: price 10, rate 22, qty 2 gives (10 + 2,2) * 2 = 24,4.
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = Math.Round(Math.Round(sleutel + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value * (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value / 100)) - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
        End If
' Reached both after normal completion and after an error; Err.Number is zero only in the first
' case, so nothing below runs then.
Fine:

        If Err.Number Then
            If aggiunta Then DataGridView1.Rows.RemoveAt(DataGridView1.Rows.Count - 1)
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each error appends one line to Error.log in the application folder, with the date as
            ' day/month/year.
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Empties the line inputs for the next item; ComboBox5 keeps its value.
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
    ''' Loads the current row back into the input controls so the line can be edited, and shows
    ''' Button2.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.RowCount <> 0 Then
            ComboBox2.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value.ToString
            TextBox10.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value.ToString
            ComboBox5.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value.ToString
            TextBox11.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value.ToString
            ' TextBox12 receives cell 9, the price with three decimals, not the two-decimal cell
            ' 4, so a re-inserted line starts from the finer price.
            TextBox12.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value.ToString
            ComboBox3.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
            TextBox14.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value.ToString
            Button2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' A right-click, confirmed by the user, deletes the current row after taking its amounts out
    ''' of the totals grids.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        On Error GoTo Fine
        If e.Button = Windows.Forms.MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " + vbCrLf + "Descrizione: " & DataGridView1.CurrentRow.Cells(2).Value, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim bo As Integer = 0
                Dim bla As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
                ' The row's rate picks the DataGridView2 row by matching FIVA1 to FIVA4 in order;
                ' a rate matching none of them leaves bo at 0, so row 0 is reduced.
                Select Case bla
                    Case FIVA1
                        bo = 0
                    Case FIVA2
                        bo = 1
                    Case FIVA3
                        bo = 2
                    Case FIVA4
                        bo = 3
                End Select
                ' The totals are reduced before RemoveAt because the amounts are read from the
                ' current row; cell 5 comes off column 0, the discount off column 2 and the line
                ' total off column 3.
                DataGridView2.Rows(bo).Cells(0).Value = Math.Round(DataGridView2.Rows(bo).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(bo).Cells(2).Value = Math.Round(DataGridView2.Rows(bo).Cells(2).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(bo).Cells(3).Value = Math.Round(DataGridView2.Rows(bo).Cells(3).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)
                ' Once the last row is gone, the totals are reset to "0,00" text instead of
                ' keeping leftover rounded differences, and Button6 is disabled.
                If DataGridView1.Rows.Count = 0 Then
                    Dim Js As Integer
                    For Js = 0 To 3
                        DataGridView2.Rows(Js).Cells(0).Value = "0,00"
                        DataGridView2.Rows(Js).Cells(2).Value = "0,00"
                        DataGridView2.Rows(Js).Cells(3).Value = "0,00"
                    Next Js
                    DataGridView3.Rows(0).Cells(0).Value = "0,00"
                    DataGridView3.Rows(0).Cells(1).Value = "0,00"
                    Button6.Enabled = False
                End If
            End If
            ' Button2 is hidden on every right-click, whether or not the deletion was confirmed.
            Button2.Visible = False
        End If
        ' Runs on every mouse press over the grid, of any button, so ARTIVA always follows the
        ' rows that remain.
        controlloartiva()
        ' x evitare overflow per problemi decimali sui campi Qta facendo dei trasferimenti
        If DataGridView1.Rows.Count > 0 Then
            sistemadecimaliMOD()
        End If

Fine:
        If Err.Number Then
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Scans the rows in order and stops at the first one whose rate is "0", setting ARTIVA to 1
    ''' and showing ComboBox6 disabled together with TextBox13, Label17 and Label18.
    ''' </summary>
    Private Sub controlloartiva()
        Dim i As Integer
        For i = 0 To (DataGridView1.RowCount - 1)
            If DataGridView1.Rows(i).Cells(6).Value = "0" Then
                ARTIVA = 1
                ComboBox6.Enabled = False
                ComboBox6.Visible = True
                TextBox13.Visible = True
                Label17.Visible = True
                Label18.Visible = True
                Exit Sub
            End If
        Next i
        ' Reached only when no row has a zero rate, which includes an empty grid; the same
        ' controls are then hidden and ARTIVA is set to 0.
        ARTIVA = 0
        ComboBox6.Enabled = True
        ComboBox6.Visible = False
        TextBox13.Visible = False
        Label17.Visible = False
        Label18.Visible = False
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If MsgBox("Cancellare tutte le righe della Ricevuta Fiscale?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cancellafattura()
        End If
    End Sub

    ''' <summary>
    ''' Empties every line and resets the total columns of both totals grids and the customer
    ''' fields, for the receipt as a whole.
    ''' </summary>
    Private Sub cancellafattura()
        DataGridView1.Rows.Clear()
        Dim Js As Integer
        ' per la DataGridView2 pulisce solo le colonne necessarie
        For Js = 0 To 3
            DataGridView2.Rows(Js).Cells(0).Value = "0,00"
            DataGridView2.Rows(Js).Cells(2).Value = "0,00"
            DataGridView2.Rows(Js).Cells(3).Value = "0,00"
        Next Js
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        cancelladaticliente()
        Button2.Visible = False
    End Sub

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

    Private Sub ComboBox4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox4.KeyPress
        ' Swallowing each key means ComboBox4 can be changed only by picking an item from its
        ' list.
        e.Handled = True
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' "=" binds tighter than And, so the test reads Button3.Enabled And (Button5.Enabled =
        ' True) and enables Button6 only when both buttons are enabled.
        If Button3.Enabled And Button5.Enabled = True Then
            Button6.Enabled = True
        Else : Button6.Enabled = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A new dialog is created on each click and replaces the one held in PrintDialog1.
        PrintDialog1 = New System.Windows.Forms.PrintDialog()
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        On Error GoTo Fine
        ' The shared connection is opened here only when closed, and this method leaves it open.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim sqlquery As String
        Dim mymyd = ComboBox5.Text
        ' OleDb binds "?" placeholders by position, so the name given to the parameter has no role
        ' and only its order counts.
        sqlquery = "SELECT * FROM Materiale WHERE CodInterno=?"
        Dim mycom As New OleDbCommand(sqlquery, objConnection)
        mycom.Parameters.AddWithValue("@CodInterno", mymyd)
        Dim reader As OleDbDataReader
        reader = mycom.ExecuteReader()
        ' When no row matches, Read returns False and reading reader(1) raises an error, which
        ' leads to Fine, where the reader is closed.
        reader.Read()
        ' Columns are read by ordinal from SELECT *, so these two lines depend on the column order
        ' of Materiale: column 1 goes to the description box and column 3 to the price.
        TextBox11.Text = reader(1).ToString
        TextBox12.Text = reader(3).ToString

        reader.Close()

Fine:
        If Err.Number Then
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Calls emettifattura and then tells the user the receipt was modified; the message appears
    ''' once emettifattura returns.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        emettifattura()
        MsgBox("Ricevuta Fiscale modificata")
    End Sub

End Class
