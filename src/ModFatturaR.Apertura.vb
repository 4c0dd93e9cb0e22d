' Opens the incoming-invoice form. It fills the VAT grids and lists at load, keeps the VAT totals
' in step when an invoice line is edited, and sets up the print preview. DataGridView1 holds the
' lines, using cells 1 quantity, 3 description, 4 price, 5 amount, 6 rate, 7 discount, 8 total and
' 9 price to three decimals. DataGridView2 keeps one row per rate, and DataGridView3 keeps the
' overall totals. Editing a line first subtracts its old amounts through modificariga, then adds
' the new ones through aggiornatotaliMOD, so the grids always agree. The lists are filled through
' the single connection objConnection.
Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form

    Private Sub ModFatturaR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Four rows, one for each configured rate; Choose counts from 1, hence i + 1, so row 0
        ' shows IVA1 followed by "%".
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text) & "%"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        ' The single row holds the invoice-wide discount (cell 0) and total (cell 1).
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        riempiiva(Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text)
        ComboBox10.Items.Clear()
        ' Selecting this one blank item raises ComboBox10_SelectedIndexChanged, which is what
        ' loads the year list at start-up.
        ComboBox10.Items.Add(" ")
        ComboBox10.SelectedIndex = 0
        riempiMisura()
        riempiPagamento()
        riempicodici()
        riempiartiva()
        riempicomboclienti()
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        ' The quantity starts at 1 and the amounts start at zero written with a decimal comma.
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
    End Sub

    ''' <summary>
    ''' Fills the year list (ComboBox1) with the distinct years of the registered invoices.
    ''' </summary>
    Private Sub riempianni()
        On Error GoTo Err_Handler
        ComboBox1.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Cmd As New OleDb.OleDbCommand("SELECT DISTINCT Anno FROM FattureR WHERE Numerazione='' ORDER BY Anno", objConnection)
        Dim Rd As OleDb.OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            ComboBox1.Items.Add(Rd(0))
        End While
        Rd.Close()
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.Text = "Selezionare"
        Else
            ComboBox1.Text = "Nessuna fattura"
        End If
Err_Handler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The product codes of the suppliers (Materiale.CodEsterno) that ComboBox5 looks up.
    ''' </summary>
    Private Sub riempicodici()
        riempilista(ComboBox5, "SELECT CodEsterno FROM Materiale WHERE CodEsterno<>''")
    End Sub

    Private Sub riempiartiva()
        riempilista(ComboBox6, "SELECT ARTIVA FROM ARTIVA")
    End Sub

    ''' <summary>
    ''' Shared filler for the simple lists: it clears the box, then adds column 0 of each row as
    ''' text, so calling it again never duplicates items.
    ''' </summary>
    Private Sub riempilista(ByVal lista As ComboBox, ByVal sql As String)
        On Error GoTo Err_Handler
        lista.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Cmd As New OleDb.OleDbCommand(sql, objConnection)
        Dim Rd As OleDb.OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            lista.Items.Add(Rd(0).ToString)
        End While
        Rd.Close()
Err_Handler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the supplier list (ComboBox8) from Fornitori; CLIENTE(i) holds the ID of item i.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo Err_Handler
        ComboBox8.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The suppliers are counted first, so the loop below reads exactly that many rows and list
        ' index i matches CLIENTE(i).
        Dim Cmd As New OleDb.OleDbCommand("SELECT count(*) FROM Fornitori", objConnection)
        Dim Rd As OleDb.OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        Dim NumFornitori As Integer = Rd(0)
        Rd.Close()
        ' ReDim with an upper bound of NumFornitori gives NumFornitori + 1 slots, from 0 to
        ' NumFornitori.
        ReDim CLIENTE(NumFornitori)
        Dim Cmd1 As New OleDb.OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome", objConnection)
        Dim Rd1 As OleDb.OleDbDataReader = Cmd1.ExecuteReader
        For i As Integer = 0 To NumFornitori - 1
            Rd1.Read()
            ' A company name plus a surname shows as "Company (Surname Name)". A surname alone
            ' shows as "Surname Name". Any other case shows only the company name, even when it is
            ' empty.
            If Rd1(1).ToString <> "" And Rd1(2).ToString <> "" Then
                ComboBox8.Items.Add(Rd1(1).ToString & " (" & Rd1(2).ToString & " " & Rd1(3).ToString & ")")
            ElseIf Rd1(1).ToString = "" And Rd1(2).ToString <> "" Then
                ComboBox8.Items.Add(Rd1(2).ToString & " " & Rd1(3).ToString)
            Else
                ComboBox8.Items.Add(Rd1(1).ToString)
            End If
            CLIENTE(i) = Rd1(0)
        Next
        Rd1.Close()
Err_Handler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox10.KeyPress, ComboBox8.KeyPress
        ' Both combos refuse typed keys, so a value can only come from their lists.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A numbering chosen reloads the years and clears the invoice shown.
    ''' </summary>
    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        ' The invoice shown is cleared only while ComboBox7 is enabled; the year list is reloaded
        ' in every case.
        If ComboBox7.Enabled Then cancellafattura()
        riempianni()
    End Sub

    ''' <summary>
    ''' The supplier chosen fills the supplier boxes from Fornitori.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        If ComboBox8.SelectedIndex < 0 Then Exit Sub
        riempidaticlienti()
        ' The save button needs at least one line and a non-empty ComboBox4 as well as a chosen
        ' supplier.
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    Private Sub ComboBox8_TextChanged(sender As Object, e As EventArgs) Handles ComboBox8.TextChanged
        If ComboBox8.Text <> "" Then Button3.Enabled = True Else Button3.Enabled = False
    End Sub

    Private Sub TextBox20_TextChanged(sender As Object, e As EventArgs) Handles TextBox20.TextChanged, TextBox19.TextChanged, TextBox21.TextChanged
        controlloradiobutton()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' The date chosen gives the day (TextBox1), month and year saved with the invoice.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        TextBox1.Text = DateTimePicker1.Value.Day
        MESER = DateTimePicker1.Value.Month
        ANNOR = DateTimePicker1.Value.Year
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Only digits and Backspace, Chr(8), get through; every other key is dropped.
        If Not (IsNumeric(e.KeyChar)) And e.KeyChar <> Chr(8) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Caps the day at the month's length: 30 for April, June, September and November, 29 for
    ''' February, 31 otherwise.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If Not IsNumeric(TextBox1.Text) Or Not IsNumeric(ComboBox9.Text) Then Exit Sub
        ' The comparisons convert the texts to numbers; month "4" with day "31" sets the day to
        ' 30. Setting the text raises this handler again, but 30 is not above 30, so it stops.
        If (ComboBox9.Text = 11 Or ComboBox9.Text = 9 Or ComboBox9.Text = 4 Or ComboBox9.Text = 6) Then
            If TextBox1.Text > 30 Then TextBox1.Text = 30
        ElseIf ComboBox9.Text = 2 Then
            If TextBox1.Text > 29 Then TextBox1.Text = 29
        ElseIf TextBox1.Text > 31 Then
            TextBox1.Text = 31
        End If
    End Sub

    ''' <summary>
    ''' "Ricava iva": takes the VAT of the chosen rate out of the price typed.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim pro As Double = TextBox12.Text
        Dim IVA As Double = ComboBox3.Text
        ' The gross price is divided by 1 plus the rate, so 122 at rate 22 gives 122 / 1,22 =
        ' 100,00.
        TextBox12.Text = Math.Round(pro / (1 + IVA / 100), 2, MidpointRounding.AwayFromZero)
    End Sub

    ''' <summary>
    ''' Shows the text (CONTENUTO) of the selected VAT exemption article.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCommand As New OleDb.OleDbCommand("SELECT CONTENUTO FROM ARTIVA WHERE ARTIVA=?", objConnection)
        objCommand.Parameters.AddWithValue("?", ComboBox6.Text)
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
        ' When no article matches, TextBox13 keeps its previous text.
        If objReader.Read() Then TextBox13.Text = objReader(0).ToString
        objReader.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' And binds tighter than Or, so this reads as (Button3 on And ComboBox4 filled) Or
        ' TextBox20 filled Or (TextBox21 And TextBox19 filled).
        If Button3.Enabled = True And ComboBox4.Text <> "" Or (TextBox20.Text <> "" Or TextBox21.Text <> "" And TextBox19.Text <> "") Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' The order matters: modificariga takes the line's old amounts out of the totals before
        ' rewriting it, and aggiornatotaliMOD then adds the new amounts back.
        modificariga()
        aggiornatotaliMOD()
        sistemadecimaliMOD()
        Button2.Visible = False

        On Error Resume Next
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            ' A discount larger than price × quantity disables Button5; price 10, quantity 2 and
            ' discount 25 give 25 > 20. Under Resume Next, a text that does not convert skips the
            ' failing line.
            If (1 * TextBox14.Text) > (1 * TextBox12.Text * TextBox10.Text) Then Button5.Enabled = False : Exit Sub
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub
    Private Sub aggiornatotaliMOD()
        On Error GoTo L0
        Dim AS1 As Integer = 0
        Dim txt As Integer
        ' The rate text picks the totals row; a rate matching none of FIVA1 to FIVA4 leaves AS1 at
        ' 0, the first row.
        Select Case ComboBox3.Text
            Case FIVA1
                AS1 = 0 : txt = FIVA1
            Case FIVA2
                AS1 = 1 : txt = FIVA2
            Case FIVA3
                AS1 = 2 : txt = FIVA3
            Case FIVA4
                AS1 = 3 : txt = FIVA4
        End Select

        ' Adds the edited line's amount (cell 5), discount (cell 7) and total (cell 8) to columns
        ' 0, 2 and 3 of that rate's row; column 1, the rate label, is left as it is.
        DataGridView2.Rows(AS1).Cells(0).Value = (DataGridView2.Rows(AS1).Cells(0).Value + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value) * 1
        DataGridView2.Rows(AS1).Cells(2).Value += (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value * 1)
        DataGridView2.Rows(AS1).Cells(3).Value = (DataGridView2.Rows(AS1).Cells(3).Value + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value) * 1

        DataGridView3.Rows(0).Cells(0).Value += (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value * 1)
        DataGridView3.Rows(0).Cells(1).Value += (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value * 1)

L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub
    Private Sub modificariga()
        On Error GoTo L0
        Dim AS1 As Integer = 0
        Dim txt As Integer
        ' Here the rate is read from the line's own cell 6, so the old amounts come off the row of
        ' the rate the line had before the edit.
        Select Case DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
            Case FIVA1
                AS1 = 0 : txt = FIVA1
            Case FIVA2
                AS1 = 1 : txt = FIVA2
            Case FIVA3
                AS1 = 2 : txt = FIVA3
            Case FIVA4
                AS1 = 3 : txt = FIVA4
        End Select

        ' Each subtraction is rounded to two decimals so the running totals do not pick up
        ' floating-point remainders.
        DataGridView2.Rows(AS1).Cells(0).Value = Math.Round(DataGridView2.Rows(AS1).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView2.Rows(AS1).Cells(2).Value = Math.Round(DataGridView2.Rows(AS1).Cells(2).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView2.Rows(AS1).Cells(3).Value = Math.Round(DataGridView2.Rows(AS1).Cells(3).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)

        DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)
        controlloartiva()
        Dim add As Object
        ' A price typed without a comma, such as 12, gets ",00" appended; one with a single comma,
        ' such as 12,5, gets nothing.
        If UBound(Split(TextBox12.Text, ",")) = 1 Then
            add = ""
        Else
            add = ",00"
        End If

        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value = TextBox11.Text

        Dim ART As Double
        Double.TryParse(TextBox12.Text, ART)
        ' Cell 4 shows the price to two decimals; cell 9 keeps three decimals and is the price the
        ' total is computed from.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = "" & Math.Round(ART, 2, MidpointRounding.AwayFromZero).ToString + add + ""

        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value = "" & Math.Round(ART, 3, MidpointRounding.AwayFromZero).ToString + add + ""
        ' A rate of 0 also sets ARTIVA to 1 and disables the exemption-article list.
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = 0
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = ComboBox3.Text
        End If

        If UBound(Split(TextBox14.Text, ",")) = 1 Then
            add = ""
        Else
            add = ",00"
        End If
        ' Multiplying by 1 turns the text into a number first, so "05" is stored as "5,00".
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = 1 * TextBox14.Text & add

        ' The amount is quantity × price; 2 × 10,00 gives 20.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value

        Dim ALD As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value

        ' The whole discount is tested, so a discount such as 0,50 also takes this branch.
        If (1 * TextBox14.Text) <> 0 Then
            Dim przt As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value
            Dim impd As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
            Dim qnta As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
            Dim fiva As Integer = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value
            Dim impc As Double = Math.Round(Math.Round(przt * qnta - impd, 2, MidpointRounding.AwayFromZero) * fiva / 100, 2, MidpointRounding.AwayFromZero)

            ' The discount per unit is removed before VAT is applied. Price 10, quantity 2,
            ' discount 4 and rate 22 give (10 + (10 − 2) × 0,22) × 2 − 4 = 19,52, which equals 16
            ' net plus 3,52 VAT.
            Dim IMPORTONETTOTOTALE As Double = Math.Round(((przt + ((przt - (impd / qnta)) * fiva / 100)) * qnta) - impd, 2, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = IMPORTONETTOTOTALE
        Else
            Dim ART1 As Double
            Double.TryParse(TextBox12.Text, ART1)
            ' Rounding to three decimals matches the precision stored in cell 9.
            ART1 = Math.Round(ART1, 3, MidpointRounding.AwayFromZero)
            ' Here the discount is zero, so the unit price plus VAT is multiplied by the
            ' quantity. For example, price 10, rate 22 and quantity 2 give (10 + 2,2) × 2 = 24,40.
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = Math.Round(Math.Round(ART1 + (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value * (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value / 100)) - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
        End If

L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' "ANTEPRIMA FATTURA": the 20-row layout, or the wrapped one when descriptions may be long
    ''' (Fatture Plus), with the page counters set first.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' Both layouts start the preview from page 1.
        NumPagParziale = 1
        If TextBox11.MaxLength = 36 Then
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                ' The − 0,01 stops an exact multiple from adding a page: 20 lines give Int(1,99) =
                ' 1 page, 21 give Int(2,04) = 2, and 40 give 2.
                NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
            End If
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument2
        Else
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
                    ' Each description needs Int(length / 35) + 1 printed lines, so 70 characters
                    ' take 3.
                    NumeroRighe = NumeroRighe + (Int((DataGridView1.Rows.Item(I).Cells(3).Value.ToString.Length) / 35) + 1)
                Next
                ' When every description fits on one line, the total equals the row count and a
                ' page takes 20 lines; otherwise it takes 14.
                If NumeroRighe = DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
                NumPagine = Int(1 + ((CDbl(NumeroRighe) / CDbl(RigheAssegnatePerPagina)) - 0.01))
            End If
            ' A new dialog is created for each preview, after the previous one is disposed.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument1
        End If
        ' An empty TextBox8 leaves the document's default printer.
        If Not My.Forms.Principale.TextBox8.Text = "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

End Class
