' Handles entering one line into the form's receipt grid and keeping the running totals up to
' date. The measure list (ComboBox2) and the payment list (ComboBox4) are filled from a Jet
' database through one shared OleDb connection. Key, leave and text-change handlers keep the
' numeric boxes to digits and a single comma, and switch Button5, Button4 and Button6 on or off.
' Button5 adds the line to DataGridView1. It then adds the line's amounts to one of four rows in
' DataGridView2 and to the single row of DataGridView3. Finally it pads every amount it touched to
' two comma decimals.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Office.Interop
Partial Public Class ModRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The data source path is read from Principale.TextBox5 once, when this form instance is
    ''' created, so a later change to that box does not reach this connection. riempiMisura and
    ''' riempiPagamento both open it only if it is closed, and nothing here closes it again.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' ARTIVA is only compared with 0 in ComboBox3_SelectedIndexChanged. When it is not 0, the
    ''' extra rate controls keep whatever visibility they already had.
    ''' </summary>
    Dim ARTIVA
    ''' <summary>
    ''' aggiornatotali compares FIVA1 to FIVA4, in that order, with ComboBox3's text. The first
    ''' match picks row 0, 1, 2 or 3 of DataGridView2.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer

    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button

    Private Sub ComboBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox3.KeyPress
        ' Every key is marked handled, so typing is ignored and the value can only come from
        ' picking an item in the list.
        e.Handled = True
    End Sub
    Private Sub ComboBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox2.KeyPress
        e.Handled = True
    End Sub
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Button3 is switched on only after a selection in ComboBox8, so this form opens only once a
    ''' customer choice exists.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ModCliente.Show()
    End Sub

    ''' <summary>
    ''' This handler is wired to ComboBox8, not ComboBox1. Button6 needs both at least one line in
    ''' DataGridView1 and a payment chosen in ComboBox4. An empty grid or an empty payment keeps it
    ''' off.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        Button3.Enabled = True
        riempidaticlienti()
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Toggling the checkbox reloads the customer data through the same routine the ComboBox8
        ' selection uses.
        riempidaticlienti()
    End Sub
    ''' <summary>
    ''' The list is rebuilt from scratch on each call: first the rows are counted, then exactly that
    ''' many names are read in query order.
    ''' </summary>
    Private Sub riempiMisura()
        On Error GoTo errhand
        ComboBox2.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Stringa0 As String = "SELECT count(*) FROM Misura "
        Dim mycmd0 As New OleDbCommand(Stringa0, objConnection)
        Dim objrs0 As OleDbDataReader = mycmd0.ExecuteReader
        objrs0.Read()
        Dim CONTA = CInt(objrs0.Item(0))
        objrs0.Close()

        ' With an empty table the second query is skipped, and ComboBox2 is left empty rather than
        ' showing an error.
        If CONTA > 0 Then
            Dim Stringa As String = "SELECT Nome FROM Misura "
            Dim mycmd As New OleDbCommand(Stringa, objConnection)
            Dim objrs As OleDbDataReader = mycmd.ExecuteReader
            ' The loop reads CONTA rows, relying on the count and the name query returning the
            ' same number of rows.
            For X1 As Integer = 0 To CInt(CONTA - 1)
                objrs.Read()
                ComboBox2.Items.Add(objrs.Item(0))
            Next
            objrs.Close()
        End If


' A successful run also falls through to this label. Err.Number is 0 then, so the message and the
' log line appear only when a statement raised an error.
errhand:
        If Err.Number() <> 0 Then
            MsgBox("Unexpected error" & Err.Number().ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each failure appends one line to Error.log in the application folder, holding
            ' day/month/year, hour:minute, the error number, Err.Erl, the form name and the error
            ' text.
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as riempiMisura but fills ComboBox4 from Pagamento. The Button6 rules in
    ''' this form depend on that list.
    ''' </summary>
    Private Sub riempiPagamento()
        On Error GoTo errhand
        ComboBox4.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Stringa0 As String = "SELECT count(*) FROM Pagamento "
        Dim mycmd0 As New OleDbCommand(Stringa0, objConnection)
        Dim objrs0 As OleDbDataReader = mycmd0.ExecuteReader
        objrs0.Read()
        Dim CONTA = CInt(objrs0.Item(0))
        objrs0.Close()

        If CONTA > 0 Then
            Dim Stringa As String = "SELECT Nome FROM Pagamento "
            Dim mycmd As New OleDbCommand(Stringa, objConnection)
            Dim objrs As OleDbDataReader = mycmd.ExecuteReader
            For X1 As Integer = 0 To CInt(CONTA - 1)
                objrs.Read()
                ComboBox4.Items.Add(objrs.Item(0))
            Next
            objrs.Close()
        End If


errhand:
        If Err.Number() <> 0 Then
            MsgBox("Unexpected error" & Err.Number().ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub TextBox10_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        ' Digits, backspace and character 44 (the comma) are let through. The comma is the decimal
        ' separator for every amount in this form. Typing can still produce several commas, which
        ' the Leave handler catches.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> Keys.Back And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox10_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox10.Leave
        If TextBox10.Text = "" Then TextBox10.Text = ""
        Dim quantita As String() = Split(TextBox10.Text, ",")
        ' One comma gives two parts, so UBound is 1 and the text is kept. "1,2,3" gives UBound 2,
        ' so the box is cleared and the user is warned. An empty quantity stays empty, unlike the
        ' price boxes, which fall back to "0,00".
        If UBound(quantita) > 1 Then
            TextBox10.Text = ""
            MsgBox("Quantità NON corretta")
        End If
    End Sub
    Private Sub TextBox10_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox10.TextChanged
        ' Resume Next lets the handler carry on when CDbl fails on empty or partial text such as
        ' ",".
        On Error Resume Next
        Dim bbb = CDbl(TextBox14.Text) * 1
        Dim aaa = CDbl(TextBox12.Text) * 1 * CDbl(TextBox10.Text)
        ' Button5 needs all six fields filled and TextBox14 not above TextBox12 times TextBox10.
        ' For example, with 10,00 and quantity 3, aaa is 30: a TextBox14 of 25 enables the button,
        ' and 35 disables it. The same check is repeated in each field's handler, so the button
        ' follows whichever field changed last.
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And bbb <= aaa Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub
    Private Sub TextBox11_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox11.TextChanged
        ' TextBox11 has no key filter here; for Button5 it only has to be non-empty.
        On Error Resume Next
        Dim bbb = CDbl(TextBox14.Text) * 1
        Dim aaa = CDbl(TextBox12.Text) * 1 * CDbl(TextBox10.Text)
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And bbb <= aaa Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    Private Sub TextBox12_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
        ' Same digit, backspace and comma filter as TextBox10.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> Keys.Back And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox12_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox12.Leave
        ' An emptied box is refilled with "0,00", so the price is never blank after focus leaves.
        ' The extra-comma check below then resets a bad value to the same placeholder.
        If TextBox12.Text = "" Then TextBox12.Text = "0,00"
        Dim prezzo As String() = Split(TextBox12.Text, ",")
        If UBound(prezzo) > 1 Then
            TextBox12.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub
    Private Sub TextBox12_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox12.MouseClick
        ' Clicking clears the placeholder so typed digits do not get appended to "0,00". Any other
        ' text is left as typed.
        If TextBox12.Text = "0,00" Then
            TextBox12.Text = ""
        End If
    End Sub
    Private Sub TextBox12_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox12.TextChanged
        On Error Resume Next
        Dim importo As Double = 1
        If TextBox14.Text <> "" Then importo = CDbl(TextBox14.Text)

        Dim bbb = CDbl(TextBox14.Text) * 1
        Dim aaa = CDbl(TextBox12.Text) * 1 * CDbl(TextBox10.Text)
        ' Same Button5 rule as in the TextBox10 handler.
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And bbb <= aaa Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
        ' Button4 needs a price and a chosen rate other than "Esente". With "Esente" selected it
        ' stays off whatever the price.
        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub


    Private Sub TextBox14_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14.KeyPress
        ' Same key filter as the other amount boxes.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> Keys.Back And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox14_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox14.Leave
        ' Same placeholder and single-comma rule as TextBox12_Leave.
        If TextBox14.Text = "" Then TextBox14.Text = "0,00"
        Dim prezzo As String() = Split(TextBox14.Text, ",")
        If UBound(prezzo) > 1 Then
            TextBox14.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub
    Private Sub TextBox14_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox14.MouseClick
        ' Clears the "0,00" placeholder on click, as for TextBox12.
        If TextBox14.Text = "0,00" Then
            TextBox14.Text = ""
        End If
    End Sub
    Private Sub TextBox14_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox14.TextChanged
        On Error Resume Next
        Dim bbb = CDbl(TextBox14.Text) * 1
        Dim aaa = CDbl(TextBox12.Text) * 1 * CDbl(TextBox10.Text)
        ' Same Button5 rule, re-checked because TextBox14 is one side of the comparison.
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And bbb <= aaa Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        On Error Resume Next
        ' Here TextBox14 is compared with TextBox12 alone, with no quantity factor. For example,
        ' with 10,00, quantity 3 and TextBox14 at 25, this handler turns Button5 off, while the
        ' text handlers would turn it on.
        Dim bbb = CDbl(TextBox14.Text)
        Dim aaa = CDbl(TextBox12.Text)
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And bbb <= aaa Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub
    Private Sub ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        On Error Resume Next
        ' Same comparison without quantity as in the ComboBox2 handler.
        Dim bbb = CDbl(TextBox14.Text)
        Dim aaa = CDbl(TextBox12.Text)
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And bbb <= aaa Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
        ' A rate of "0" shows ComboBox6, TextBox13 and their labels. Any other rate hides them
        ' only when ARTIVA is 0.
        If ComboBox3.Text = "0" Then
            ComboBox6.Visible = True
            TextBox13.Visible = True
            Label17.Visible = True
            Label18.Visible = True
        ElseIf ARTIVA = 0 Then
            ComboBox6.Visible = False
            TextBox13.Visible = False
            Label17.Visible = False
            Label18.Visible = False
        End If
        ' Same Button4 rule as in TextBox12_TextChanged, re-checked because the rate changed.
        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' And binds tighter than Or, so this reads (Button3 on And payment chosen) Or TextBox20
        ' filled Or (TextBox21 And TextBox19 filled). For example, a filled TextBox20 alone
        ' enables Button6 even with no payment.
        If Button3.Enabled = True And ComboBox4.Text <> "" Or (TextBox20.Text <> "" Or TextBox21.Text <> "" And TextBox19.Text <> "") Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' Order matters: aggiornatotali reads the last grid row, so inserisciriga must run first.
        ' sistemadecimali runs last so it pads both the new row and the totals after they have
        ' been summed. A line that fails is taken off again by inserisciriga, and then nothing is
        ' added to the totals.
        Dim righe As Integer = DataGridView1.Rows.Count
        inserisciriga()
        If DataGridView1.Rows.Count > righe Then
            aggiornatotali()
            sistemadecimali()
        End If
        ' Button2 is hidden after every click, even when no row was added.
        Button2.Visible = False
    End Sub
    ''' <summary>
    ''' Pads amounts to exactly two comma decimals: "12,5" becomes "12,50", "12," becomes "12,00"
    ''' and "12" becomes "12,00". "12,50" stays as it is, and more than two decimals are not
    ''' trimmed. It needs a last row in DataGridView1, four rows in DataGridView2 and one row in
    ''' DataGridView3. It has no error handler.
    ''' </summary>
    Private Sub sistemadecimali()
        Dim decimalidacancellare As Object = ""
        Dim ultimoprezzoinserito As String = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value
        Dim prezzo1 As String() = Split(ultimoprezzoinserito, ",")
        ' Exactly one comma: its position from the end decides how many zeros are missing. No
        ' comma, or more than one, falls to the else branch and gets ",00" appended.
        If UBound(prezzo1) = 1 Then
            If ultimoprezzoinserito.LastIndexOf(",") = ultimoprezzoinserito.Length - 2 Then
                decimalidacancellare = "0"
            ElseIf ultimoprezzoinserito.LastIndexOf(",") = ultimoprezzoinserito.Length - 1 Then
                decimalidacancellare = "00"
            Else
                decimalidacancellare = ""
            End If
        Else
            decimalidacancellare = ",00"
        End If
        ' The cell is always written back, even when nothing was added, so a numeric cell value
        ' ends up as text.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = ultimoprezzoinserito & decimalidacancellare

        ' Cell 5 is treated the same way; cells 5, 7 and 8 are the ones aggiornatotali adds up.
        ultimoprezzoinserito = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value
        decimalidacancellare = ""

        prezzo1 = Split(ultimoprezzoinserito, ",")
        If UBound(prezzo1) = 1 Then
            If ultimoprezzoinserito.LastIndexOf(",") = ultimoprezzoinserito.Length - 2 Then
                decimalidacancellare = "0"
            ElseIf ultimoprezzoinserito.LastIndexOf(",") = ultimoprezzoinserito.Length - 1 Then
                decimalidacancellare = "00"
            Else
                decimalidacancellare = ""
            End If
        Else
            decimalidacancellare = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = ultimoprezzoinserito & decimalidacancellare

        ultimoprezzoinserito = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value
        decimalidacancellare = ""

        prezzo1 = Split(ultimoprezzoinserito, ",")
        If UBound(prezzo1) = 1 Then
            If ultimoprezzoinserito.LastIndexOf(",") = ultimoprezzoinserito.Length - 2 Then
                decimalidacancellare = "0"
            ElseIf ultimoprezzoinserito.LastIndexOf(",") = ultimoprezzoinserito.Length - 1 Then
                decimalidacancellare = "00"
            Else
                decimalidacancellare = ""
            End If
        Else
            decimalidacancellare = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value = ultimoprezzoinserito & decimalidacancellare

        ultimoprezzoinserito = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value
        decimalidacancellare = ""

        prezzo1 = Split(ultimoprezzoinserito, ",")
        If UBound(prezzo1) = 1 Then
            If ultimoprezzoinserito.LastIndexOf(",") = ultimoprezzoinserito.Length - 2 Then
                decimalidacancellare = "0"
            ElseIf ultimoprezzoinserito.LastIndexOf(",") = ultimoprezzoinserito.Length - 1 Then
                decimalidacancellare = "00"
            Else
                decimalidacancellare = ""
            End If
        Else
            decimalidacancellare = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = ultimoprezzoinserito & decimalidacancellare

        Dim testoprezzo As String = ""
        ' DataGridView2 rows 0–3, columns 0, 2 and 3. Column 1 is skipped, matching the columns
        ' aggiornatotali updates.
        For X1 As Integer = 0 To 3
            For X2 As Integer = 0 To 3
                If X2 <> 1 Then
                    ' After aggiornatotali a cell can hold a Double. Turning it into a String
                    ' gives, for example, "30" in a comma-decimal culture, which is then padded to
                    ' "30,00".
                    testoprezzo = DataGridView2.Rows(X1).Cells(X2).Value
                    decimalidacancellare = ""
                    Dim prezzoaliquota As String() = Split(testoprezzo, ",")
                    If UBound(prezzoaliquota) = 1 Then
                        If testoprezzo.LastIndexOf(",") = testoprezzo.Length - 2 Then
                            decimalidacancellare = "0"
                        ElseIf testoprezzo.LastIndexOf(",") = testoprezzo.Length - 1 Then
                            decimalidacancellare = "00"
                        Else
                            decimalidacancellare = ""
                        End If
                    Else
                        decimalidacancellare = ",00"
                    End If
                    DataGridView2.Rows(X1).Cells(X2).Value = testoprezzo & decimalidacancellare
                End If
            Next
        Next
        testoprezzo = ""
        ' Same padding for the two grand-total cells in DataGridView3 row 0.
        For X1 As Integer = 0 To 1
            testoprezzo = DataGridView3.Rows(0).Cells(X1).Value
            decimalidacancellare = ""
            Dim prezzo As String() = Split(testoprezzo, ",")
            If UBound(prezzo) = 1 Then
                If testoprezzo.LastIndexOf(",") = testoprezzo.Length - 2 Then
                    decimalidacancellare = "0"
                ElseIf testoprezzo.LastIndexOf(",") = testoprezzo.Length - 1 Then
                    decimalidacancellare = "00"
                Else
                    decimalidacancellare = ""
                End If
            Else
                decimalidacancellare = ",00"
            End If
            DataGridView3.Rows(0).Cells(X1).Value = testoprezzo & decimalidacancellare
        Next
    End Sub
    ''' <summary>
    ''' Adds the last row of DataGridView1 to the rate row chosen by ComboBox3 and to the grand
    ''' totals. It must run before sistemadecimali and after the row exists.
    ''' </summary>
    Private Sub aggiornatotali()
        On Error GoTo errhand
        Dim riganumero As Integer = 0
        Dim fisusato As Integer
        ' Cases are tried in order and the first match wins. If no FIVA value matches, riganumero
        ' stays 0, so the amounts go to row 0.
        Select Case ComboBox3.Text
            Case FIVA1
                riganumero = 0
                fisusato = FIVA1
            Case FIVA2
                riganumero = 1
                fisusato = FIVA2
            Case FIVA3
                riganumero = 2
                fisusato = FIVA3
            Case FIVA4
                riganumero = 3
                fisusato = FIVA4
        End Select
        ' Cell 5 of the new line goes into column 0 of the rate row, cell 7 into column 2 and cell
        ' 8 into column 3.
        DataGridView2.Rows(riganumero).Cells(0).Value = (DataGridView2.Rows(riganumero).Cells(0).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value) * 1
        ' Multiplying the line's value by 1 makes it a number, so + adds it to the stored total
        ' instead of joining two strings.
        DataGridView2.Rows(riganumero).Cells(2).Value = (DataGridView2.Rows(riganumero).Cells(2).Value) + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1)
        DataGridView2.Rows(riganumero).Cells(3).Value = (DataGridView2.Rows(riganumero).Cells(3).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value) * 1

        ' Cells 7 and 8 of every line also build the grand totals in DataGridView3, whichever rate
        ' row was chosen.
        DataGridView3.Rows(0).Cells(0).Value = (DataGridView3.Rows(0).Cells(0).Value) + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1)
        DataGridView3.Rows(0).Cells(1).Value = (DataGridView3.Rows(0).Cells(1).Value) + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value * 1)

' If an error is raised partway through, the cells updated before it keep their new values, and
' the error is reported and logged as in riempiMisura.
errhand:
        If Err.Number() <> 0 Then
            MsgBox("Unexpected error" & Err.Number().ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

End Class
