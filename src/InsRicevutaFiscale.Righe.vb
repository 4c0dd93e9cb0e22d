Imports System.Data.OleDb
Imports System.IO

Partial Public Class InsRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Untyped flag, 0 or 1: it is 1 while the grid holds a line at rate "0". scriviriga and
    ''' controlloartiva set it, the load handler clears it, and ComboBox3_SelectedIndexChanged reads
    ''' it to decide whether the exemption fields may be hidden.
    ''' </summary>
    Dim ARTIVA
    ''' <summary>
    ''' The four rates of the main form; they pick the totals row (0 to 3) of each line.
    ''' </summary>
    Dim FIVA1 As Integer
    ''' <summary>
    ''' Like FIVA1, it is set once in the load handler and written as is into IvaRicFisc by
    ''' emettiricevuta, so the saved rates are the same ones the totals rows were grouped by.
    ''' </summary>
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer

    Private Sub InsRicevutaFiscale_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any runtime error in the setup jumps to L0 and skips every remaining step. It shows a
        ' message and appends a line to Error.log in the startup folder.
        On Error GoTo L0
        ' Four totals rows, one per rate of the main form, with row i for rate IVA(i+1). Cell 0
        ' sums the line amounts (qty times price), cell 1 is the rate label, cell 2 sums the
        ' discounts and cell 3 sums the line totals; aggiornatotali keeps this layout.
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            ' Choose is 1-based, so i + 1 picks the rate text: i = 2 gives IVA3's text followed by
            ' "%".
            DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text) & "%"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        ' The single grand-totals row: cell 0 sums the discounts of all lines and cell 1 sums
        ' their totals.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        riempiiva()
        ' The rate texts are converted to Integer here. A text that cannot be converted raises an
        ' error, and the number, the defaults and the module check below are then skipped.
        FIVA1 = Principale.IVA1.Text
        FIVA2 = Principale.IVA2.Text
        FIVA3 = Principale.IVA3.Text
        FIVA4 = Principale.IVA4.Text
        riempiartiva()
        ' The form starts with no exempt line, so the exemption fields may be hidden by a later
        ' rate choice.
        ARTIVA = 0
        ' TextBox2 holds the receipt date that emettiricevuta parses into day, month and year.
        ' numeroricevuta counts receipts of today's year, not of the year typed here.
        TextBox2.Text = DateTime.Now.Date
        numeroricevuta()
        ' The defaults use a comma as the decimal mark, the only separator the numeric KeyPress
        ' filter lets through. Quantity starts at 1.
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
        ' Runs last so the description length limit and the title follow the main form's module
        ' setting.
        controllomoduloPLUS()
L0:
        ' L0 is also reached on normal completion; Err.Number is then 0 and nothing is shown.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' "SI" allows descriptions of 200 characters and "NO" allows 36. Any other text leaves the
    ''' length limit and the title as they are.
    ''' </summary>
    Private Sub controllomoduloPLUS()
        If Principale.TextBox7.Text = "SI" Then
            TextBox11.MaxLength = 200
            Me.Text = "Emetti Ricevuta Fiscale Plus"
        End If
        If Principale.TextBox7.Text = "NO" Then
            TextBox11.MaxLength = 36
            Me.Text = "Emetti Ricevuta Fiscale"
        End If
    End Sub

    ''' <summary>
    ''' Puts in TextBox1 the next receipt number of the current year: 1 when the year has no
    ''' receipts yet, otherwise the highest number plus one.
    ''' </summary>
    Private Sub numeroricevuta()
        On Error GoTo FINE
        ' The shared connection is opened only when closed and is left open afterwards for the
        ' other queries of the form.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Counting first avoids reading max on a year with no rows: max would return Null, which
        ' cannot be assigned to an Integer. With a count of 0, Numero stays 0 and the result is 1.
        Dim Cmd As New OleDbCommand("SELECT count(*) FROM RicevuteFiscali WHERE Anno=?", objConnection)
        Cmd.Parameters.AddWithValue("?", DateTime.Now.Date.Year)
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        Dim Conta As Integer = Rd(0)
        Rd.Close()
        Dim Numero As Integer = 0
        If Conta > 0 Then
            ' Gaps are not reused: with receipts 1, 2 and 5 this year the count is 3, the max is 5
            ' and TextBox1 gets 6.
            Dim Cmd1 As New OleDbCommand("SELECT max(Numero) FROM RicevuteFiscali WHERE Anno=?", objConnection)
            Cmd1.Parameters.AddWithValue("?", DateTime.Now.Date.Year)
            Dim Rd1 As OleDbDataReader = Cmd1.ExecuteReader
            Rd1.Read()
            Numero = Rd1(0)
            Rd1.Close()
        End If
        TextBox1.Text = Numero + 1
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Clearing before filling keeps repeated calls from duplicating entries; the same applies to
    ''' the two lists below.
    ''' </summary>
    Private Sub riempiMisura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox2.Items.Clear()
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT Nome FROM Misura ", objConnection).ExecuteReader
        While rd.Read()
            ComboBox2.Items.Add(rd(0))
        End While
        rd.Close()
    End Sub

    Private Sub riempiPagamento()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox4.Items.Clear()
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT Nome FROM Pagamento ", objConnection).ExecuteReader
        While rd.Read()
            ComboBox4.Items.Add(rd(0))
        End While
        rd.Close()
    End Sub

    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox6.Items.Clear()
        ' The codes are stored as text so that ComboBox6.Text can be passed back unchanged as the
        ' key in ComboBox6_SelectedIndexChanged.
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT ARTIVA FROM ARTIVA ", objConnection).ExecuteReader
        While rd.Read()
            ComboBox6.Items.Add(rd(0).ToString)
        End While
        rd.Close()
    End Sub

    ''' <summary>
    ''' Swallowing every typed character makes these four lists selection-only. Arrow keys raise no
    ''' KeyPress, so they still move through the items.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress, ComboBox2.KeyPress, ComboBox3.KeyPress, ComboBox4.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A customer chosen fills the customer fields; issuing needs at least one line and a payment.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        riempidaticlienti()
        ' Recomputed here because a customer choice can come after lines and payment are set.
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Toggling CheckBox1 refills the customer fields through the same routine a customer
        ' choice uses.
        riempidaticlienti()
    End Sub

    ''' <summary>
    ''' "Inserisci riga" is enabled only when every field of the line is filled and the discount
    ''' is not above price times quantity; "Ricava iva" needs a price and a rate.
    ''' </summary>
    Private Sub controlloriga()
        ' If a field is empty or not a number, the conversion fails and execution goes on. The
        ' non-empty checks in the If below then keep "Inserisci riga" disabled.
        On Error Resume Next
        Dim bbb = CDbl(TextBox14.Text) * 1
        ' Example: price 10,00 and quantity 3 give aaa = 30. A discount of 30 still allows the
        ' line, and 30,01 disables the button.
        Dim aaa = CDbl(TextBox12.Text) * 1 * CDbl(TextBox10.Text)
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And bbb <= aaa Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
        ' "Esente" is excluded by name. Rate "0" still enables the button, and Button4 then
        ' divides by 1 and leaves the price unchanged.
        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' ComboBox3 is not in this list because its own handler calls controlloriga. A product choice
    ''' fills TextBox11 and TextBox12 and so reaches here through their TextChanged.
    ''' </summary>
    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged, TextBox11.TextChanged, TextBox12.TextChanged, TextBox14.TextChanged, ComboBox2.SelectedIndexChanged
        controlloriga()
    End Sub

    Private Sub TextBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox10.KeyPress, TextBox12.KeyPress, TextBox14.KeyPress, TextBox15.KeyPress, TextBox16.KeyPress, TextBox17.KeyPress
        ' Only digits, Backspace and the comma (code 44) pass, so decimals must be typed with a
        ' comma. Pasted text does not go through KeyPress.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> Keys.Back And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox10_Leave(sender As Object, e As EventArgs) Handles TextBox10.Leave
        ' More than one comma makes the quantity invalid: "1,2,3" splits into three parts, so
        ' UBound is 2 and the field is cleared, while "1,5" is kept.
        If UBound(Split(TextBox10.Text, ",")) > 1 Then
            TextBox10.Text = ""
            MsgBox("Quantità NON corretta")
        End If
    End Sub

    Private Sub TextBox12_Leave(sender As Object, e As EventArgs) Handles TextBox12.Leave, TextBox14.Leave
        ' An empty price or discount becomes "0,00" before the comma test, so neither field is
        ' left blank after focus leaves it.
        If sender.Text = "" Then sender.Text = "0,00"
        If UBound(Split(sender.Text, ",")) > 1 Then
            sender.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    Private Sub TextBox12_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox12.MouseClick, TextBox14.MouseClick, TextBox15.MouseClick, TextBox16.MouseClick, TextBox17.MouseClick
        ' Clearing the "0,00" placeholder on click lets typing start from an empty field instead
        ' of appending to it.
        If sender.Text = "0,00" Then sender.Text = ""
    End Sub

    ''' <summary>
    ''' Rate "0" shows the exemption article and its text; they are hidden again only while no line
    ''' at rate 0 is in the receipt.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        controlloriga()
        ' Any other rate hides the exemption fields only while ARTIVA is 0. An exempt line already
        ' in the grid keeps them shown.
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
    End Sub

    ''' <summary>
    ''' A product code fills the description and the selling price of the line.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' If the query fails before the reader exists, reader is Nothing, which the error path
        ' checks before closing it.
        On Error GoTo Fine
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim mycom As New OleDbCommand("SELECT * FROM Materiale WHERE CodInterno=?", objConnection)
        mycom.Parameters.AddWithValue("?", ComboBox5.Text)
        Dim reader As OleDbDataReader = mycom.ExecuteReader()
        ' An unknown code makes Read return False, and reading the fields then raises an error
        ' handled at Fine. With SELECT *, field 1 is taken as the description and field 3 as the
        ' price, by column position.
        reader.Read()
        TextBox11.Text = reader(1).ToString
        TextBox12.Text = reader(3).ToString
        reader.Close()
Fine:
        If Err.Number <> 0 Then
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDbCommand("SELECT CONTENUTO FROM ARTIVA WHERE ARTIVA=?", objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox6.Text)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        ' When no row matches, TextBox13 keeps its previous text.
        If rd.Read() Then TextBox13.Text = rd(0).ToString
        rd.Close()
    End Sub

    ''' <summary>
    ''' "Ricava iva": takes the VAT of the chosen rate out of the price typed.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The texts are converted with the current culture. Example: price 122 at rate 22 gives
        ' 122 / 1,22 = 100,00, the amount before VAT.
        Dim pro As Double = TextBox12.Text
        Dim IVA As Double = ComboBox3.Text
        TextBox12.Text = Math.Round(pro / (1 + IVA / 100), 2, MidpointRounding.AwayFromZero)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A new dialog replaces the designer one on each click, and its result is not used here.
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' A payment has just been chosen, so only the presence of lines decides whether the
        ' receipt can be issued.
        If DataGridView1.RowCount > 0 Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The order matters: the totals are added from the new last row, and the padding runs last
    ''' over the row and the totals.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Only the payment is checked, because a line is about to be added below.
        If ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' The row is added first. aggiornatotali then reads it as the last row by default, and the
        ' padding turns the numbers it wrote back into "0,00"-style text.
        inserisciriga()
        aggiornatotali()
        sistemadecimali(DataGridView1.Rows.Count - 1)
        ' The entry fields no longer correspond to a selected line, so "Modifica riga" is hidden.
        Button2.Visible = False
    End Sub

    ''' <summary>
    ''' Pads an amount to two decimals: "12" becomes "12,00", "12,5" becomes "12,50", "12,345" stays.
    ''' </summary>
    Private Function duedecimali(ByVal valore As Object) As String
        ' This relies on the current culture writing decimals with a comma. Text with no comma, or
        ' with two or more, gets ",00" appended.
        Dim testo As String = valore.ToString
        If UBound(Split(testo, ",")) = 1 Then
            If testo.LastIndexOf(",") = testo.Length - 2 Then Return testo & "0"
            If testo.LastIndexOf(",") = testo.Length - 1 Then Return testo & "00"
            Return testo
        End If
        Return testo & ",00"
    End Function

    ''' <summary>
    ''' Pads the amounts of line k (price, amount, discount, total) and all the totals.
    ''' </summary>
    Private Sub sistemadecimali(ByVal k As Integer)
        ' Cells 4, 5, 7 and 8 are the price, the amount, the discount and the total. The
        ' three-decimal price in cell 9 and the rate in cell 6 are left as written.
        For Each c As Integer In {4, 5, 7, 8}
            DataGridView1.Rows(k).Cells(c).Value = duedecimali(DataGridView1.Rows(k).Cells(c).Value)
        Next
        ' All four rate rows are padded, not only the one just changed. Cell 1 is the rate label
        ' and is skipped.
        For i As Integer = 0 To 3
            For Each c As Integer In {0, 2, 3}
                DataGridView2.Rows(i).Cells(c).Value = duedecimali(DataGridView2.Rows(i).Cells(c).Value)
            Next
        Next
        DataGridView3.Rows(0).Cells(0).Value = duedecimali(DataGridView3.Rows(0).Cells(0).Value)
        DataGridView3.Rows(0).Cells(1).Value = duedecimali(DataGridView3.Rows(0).Cells(1).Value)
    End Sub

    ''' <summary>
    ''' Adds one line from the entry fields. Cell 4 holds the unit price with two decimals and cell
    ''' 9 with three; rate "0" marks an exempt line.
    ''' </summary>
    Private Sub inserisciriga()
        On Error GoTo Fine
        ' Rows.Add returns the index of the new row, which scriviriga fills.
        Dim k As Integer = DataGridView1.Rows.Add()
        scriviriga(k)
Fine:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Writes the entry fields into line k. With a discount of at least 1 it comes off the whole
    ''' line before VAT; a smaller one comes off each unit after VAT.
    ''' </summary>
    Private Sub scriviriga(ByVal k As Integer)
        Dim riga As DataGridViewRow = DataGridView1.Rows(k)
        Dim a As Object
        ' The suffix depends on the typed text. "10" gets ",00" and becomes "10,00". "10,5" gets
        ' none and stays "10,5" until sistemadecimali pads it. "10,555" is rounded to "10,56" in
        ' cell 4 and stays "10,555" in cell 9.
        If UBound(Split(TextBox12.Text, ",")) = 1 Then a = "" Else a = ",00"
        riga.Cells(0).Value = ComboBox2.Text
        riga.Cells(1).Value = TextBox10.Text
        riga.Cells(2).Value = ComboBox5.Text
        riga.Cells(3).Value = TextBox11.Text
        Dim prez As Double
        ' Parsing uses the current culture. Text that cannot be parsed leaves prez at 0.
        Double.TryParse(TextBox12.Text, prez)
        riga.Cells(4).Value = Math.Round(prez, 2, MidpointRounding.AwayFromZero).ToString & a
        riga.Cells(9).Value = Math.Round(prez, 3, MidpointRounding.AwayFromZero).ToString & a
        ' An exempt line stores rate 0 as a number. ComboBox6 is locked so the exemption article
        ' chosen stays fixed while the line exists.
        If ComboBox3.Text = "0" Then
            riga.Cells(6).Value = 0
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            riga.Cells(6).Value = ComboBox3.Text
        End If
        If UBound(Split(TextBox14.Text, ",")) = 1 Then a = "" Else a = ",00"
        ' Multiplying by 1 turns the text into a number before the suffix is added: "5" becomes
        ' "5,00", while "2,50" becomes "2,5" because its comma suppresses the suffix.
        riga.Cells(7).Value = 1 * TextBox14.Text & a
        ' The amount is quantity times the two-decimal price, converted from the cell texts and
        ' not rounded.
        riga.Cells(5).Value = riga.Cells(1).Value * riga.Cells(4).Value
        ' The total is computed from the three-decimal price in cell 9, not from the rounded one
        ' shown in cell 4.
        Dim prezzo As Double = riga.Cells(9).Value
        Dim sconto As Double = riga.Cells(7).Value
        Dim qta As Double = riga.Cells(1).Value
        Dim aliquota As Integer = riga.Cells(6).Value
        ' Any non-zero discount takes this branch, and the formula equals (price × qty − discount)
        ' × (1 + rate/100). Example: price 10, qty 2, discount 4, rate 22 gives 16 × 1,22 = 19,52.
        ' The quantity check in controlloriga allows only discount 0 when qty is 0, so this
        ' division is not reached from "Inserisci riga" with qty 0.
        If (1 * TextBox14.Text) <> 0 Then
            riga.Cells(8).Value = Math.Round((prezzo + (prezzo - (sconto / qta)) * aliquota / 100) * qta - sconto, 2, MidpointRounding.AwayFromZero)
        Else
            ' With no discount, the unit price with VAT is rounded and then multiplied: 10 at 22%
            ' gives 12,20, and qty 2 gives 24,40.
            riga.Cells(8).Value = Math.Round(Math.Round(prezzo + prezzo * aliquota / 100 - sconto, 2, MidpointRounding.AwayFromZero) * qta, 2, MidpointRounding.AwayFromZero)
        End If
    End Sub

    ''' <summary>
    ''' The totals row (0 to 3) of a rate, by FIVA1 to FIVA4; a rate that matches none goes to row 0.
    ''' </summary>
    Private Function rigaiva(ByVal aliquota As Object) As Integer
        ' Example: a line at rate 22 when FIVA2 is 22 goes to totals row 1. An exempt line, at
        ' rate 0, goes to the row whose rate is 0 if there is one, otherwise to row 0.
        Select Case aliquota.ToString
            Case FIVA1
                Return 0
            Case FIVA2
                Return 1
            Case FIVA3
                Return 2
            Case FIVA4
                Return 3
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Adds line k to the totals of its rate and to the grand totals (segno 1), or takes it out
    ''' (segno -1).
    ''' </summary>
    Private Sub aggiornatotali(Optional ByVal k As Integer = -1, Optional ByVal segno As Integer = 1)
        On Error GoTo Fine
        ' The default is the last row, which is the one Button5_Click has just added.
        If k = -1 Then k = DataGridView1.Rows.Count - 1
        Dim riga As DataGridViewRow = DataGridView1.Rows(k)
        Dim r As Integer = rigaiva(riga.Cells(6).Value)
        ' The cells may hold "0,00" text or a Double; both are converted to numbers for the sum.
        ' Example: a 22% line with amount 20, discount 4 and total 19,52 adds 20, 4 and 19,52 to
        ' its rate row, and 4 and 19,52 to the grand totals.
        DataGridView2.Rows(r).Cells(0).Value = Math.Round(DataGridView2.Rows(r).Cells(0).Value + segno * riga.Cells(5).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView2.Rows(r).Cells(2).Value = Math.Round(DataGridView2.Rows(r).Cells(2).Value + segno * riga.Cells(7).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView2.Rows(r).Cells(3).Value = Math.Round(DataGridView2.Rows(r).Cells(3).Value + segno * riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value + segno * riga.Cells(7).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value + segno * riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
' Subtracting with segno -1 undoes an earlier add only if the line's cells have not changed since.
' This is why Button2_Click subtracts before rewriting the line.
Fine:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' A click on a line copies it back into the entry fields and shows "Modifica riga".
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.RowCount <> 0 Then
            ' The product code is set before the description and the price. Selecting it runs the
            ' Materiale lookup, and the line's own description and three-decimal price then
            ' overwrite what the lookup filled in.
            Dim riga As DataGridViewRow = DataGridView1.CurrentRow
            ComboBox2.SelectedItem = riga.Cells(0).Value.ToString
            TextBox10.Text = riga.Cells(1).Value.ToString
            ComboBox5.SelectedItem = riga.Cells(2).Value.ToString
            TextBox11.Text = riga.Cells(3).Value.ToString
            TextBox12.Text = riga.Cells(9).Value.ToString
            ComboBox3.Text = riga.Cells(6).Value.ToString
            TextBox14.Text = riga.Cells(7).Value.ToString
            Button2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' "Modifica riga": the old amounts of the selected line leave the totals, the line takes the
    ''' entry fields and its new amounts go back into the totals.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' The old amounts must leave the totals before scriviriga overwrites the cells.
        ' controlloartiva runs between the two steps so the exemption state follows the line's new
        ' rate before its amounts are added back.
        Dim k As Integer = DataGridView1.CurrentRow.Index
        aggiornatotali(k, -1)
        scriviriga(k)
        controlloartiva()
        aggiornatotali(k)
        sistemadecimali(k)
        Button2.Visible = False
        ' Recomputes the state of the line buttons for the fields that remain in the entry area.
        controlloriga()
    End Sub

    ''' <summary>
    ''' A right click deletes the selected line after confirmation and takes it out of the totals.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        On Error GoTo Fine
        ' Any error here, such as a missing current row, jumps to Fine and is logged.
        If e.Button = Windows.Forms.MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " + vbCrLf + "Descrizione: " & DataGridView1.CurrentRow.Cells(2).Value, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The totals are reduced before the row is removed, because aggiornatotali reads
                ' the row's cells.
                aggiornatotali(DataGridView1.CurrentRow.Index, -1)
                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)
                ' With no lines left, the totals are reset to the exact "0,00" text instead of
                ' keeping the results of the subtractions.
                If DataGridView1.Rows.Count = 0 Then
                    For Js As Integer = 0 To 3
                        DataGridView2.Rows(Js).Cells(0).Value = "0,00"
                        DataGridView2.Rows(Js).Cells(2).Value = "0,00"
                        DataGridView2.Rows(Js).Cells(3).Value = "0,00"
                    Next Js
                    DataGridView3.Rows(0).Cells(0).Value = "0,00"
                    DataGridView3.Rows(0).Cells(1).Value = "0,00"
                    Button6.Enabled = False
                End If
            End If
            Button2.Visible = False
        End If
        ' Runs on every mouse press, with any button, so the exemption fields and ARTIVA follow
        ' the lines now in the grid. The padding then turns the totals just recomputed back into
        ' two-decimal text.
        controlloartiva()
        If DataGridView1.Rows.Count > 0 Then
            sistemadecimali(DataGridView1.Rows.Count - 1)
        End If
Fine:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The exemption fields stay shown while a line at rate 0 is in the receipt.
    ''' </summary>
    Private Sub controlloartiva()
        ' The first line at rate "0" decides the state and ends the scan. Only when no line has
        ' that rate are the fields hidden and ComboBox6 unlocked.
        For i As Integer = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Cells(6).Value.ToString = "0" Then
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

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If MsgBox("Cancellare tutte le righe della Ricevuta Fiscale?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cancellafattura()
        End If
    End Sub

    ''' <summary>
    ''' Empties the lines and the customer fields and sets the totals back to "0,00".
    ''' </summary>
    Private Sub cancellafattura()
        ' The receipt number, the date, the payment and the line entry fields are not cleared. The
        ' customer fields and the exemption text TextBox13 are.
        DataGridView1.Rows.Clear()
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
        controlloartiva()
        Button2.Visible = False
        Button6.Enabled = False
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Issuing requires at least one line and either TextBox20 (saved as RagSociale) or both
        ' TextBox19 and TextBox21 (saved as Cognome and Nome).
        If DataGridView1.RowCount > 0 And (TextBox20.Text <> "" Or (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            ' The number is recomputed from the database right before saving, and again after
            ' clearing, so the form shows the next free number for the following receipt.
            numeroricevuta()
            emettiricevuta()
            MsgBox("Ricevuta Fiscale emessa")
            cancellafattura()
            numeroricevuta()
        Else
            MsgBox("Dati insufficienti per emettere la Ricevuta Fiscale!!!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Saves the receipt: RicevuteFiscali, IntestazioneRicevutaFiscale copied from DatiFatture, the
    ''' rates of the main form in IvaRicFisc, the customer shown in ClienteRicevutaFiscale, the lines
    ''' in ContenutoRicevutaFiscale (rate as a fraction, Prez3 with three decimals), the "N°
    ''' scontrino" in Table01, the exemption in Table03RF and a row in Operazioni. These are the
    ''' rows ModRicevutaFiscale updates.
    ''' </summary>
    Private Sub emettiricevuta()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The date text is converted with the current culture. Its day, month and year are stored
        ' in separate columns.
        Dim DataRicevuta As Date = CDate(TextBox2.Text)
        Dim CmdRicevuta As New OleDbCommand("INSERT INTO RicevuteFiscali (Numero,Giorno,Mese,Anno,Pagamento,ST,SIN,SIM) VALUES (?,?,?,?,?,?,?,?)", objConnection)
        CmdRicevuta.Parameters.AddWithValue("?", CInt(TextBox1.Text))
        CmdRicevuta.Parameters.AddWithValue("?", DataRicevuta.Day)
        CmdRicevuta.Parameters.AddWithValue("?", DataRicevuta.Month)
        CmdRicevuta.Parameters.AddWithValue("?", DataRicevuta.Year)
        CmdRicevuta.Parameters.AddWithValue("?", ComboBox4.Text)
        CmdRicevuta.Parameters.AddWithValue("?", TextBox15.Text)
        CmdRicevuta.Parameters.AddWithValue("?", TextBox16.Text)
        CmdRicevuta.Parameters.AddWithValue("?", TextBox17.Text)
        ' ExecuteScalar only runs the INSERT here; its result is ignored.
        CmdRicevuta.ExecuteScalar()

        ' The receipt just inserted is found as the highest ID with this number and year. That ID
        ' is the key of every row inserted below: Fattura, IDFattura, CODICE and CampoA7.
        Dim CmdID As New OleDbCommand("SELECT max(ID) FROM RicevuteFiscali WHERE Numero=? AND Anno=?", objConnection)
        CmdID.Parameters.AddWithValue("?", CInt(TextBox1.Text))
        CmdID.Parameters.AddWithValue("?", DataRicevuta.Year)
        Dim RdID As OleDbDataReader = CmdID.ExecuteReader
        RdID.Read()
        Dim IDRicevuta As Integer = RdID(0)
        RdID.Close()

        ' Ten slots take fields 1 to 10 of the first DatiFatture row, skipping field 0. If the
        ' table is empty they stay Nothing and are written as empty strings.
        Dim Dati(9) As String
        Dim RD As OleDbDataReader = New OleDbCommand("SELECT * FROM DatiFatture", objConnection).ExecuteReader
        If RD.Read() Then
            For k As Integer = 1 To 10
                Dati(k - 1) = RD(k).ToString
            Next
        End If
        RD.Close()
        ' OleDb parameters are positional, so the ID and then the ten values must follow the
        ' column order of the INSERT.
        Dim CmdInt As New OleDbCommand("INSERT INTO IntestazioneRicevutaFiscale (Fattura,Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES (?,?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdInt.Parameters.AddWithValue("?", IDRicevuta)
        For k As Integer = 0 To 9
            CmdInt.Parameters.AddWithValue("?", If(Dati(k), ""))
        Next
        CmdInt.ExecuteScalar()

        Dim CmdIva As New OleDbCommand("INSERT INTO IvaRicFisc (IDFattura,IVA1,IVA2,IVA3,IVA4) VALUES (?,?,?,?,?)", objConnection)
        CmdIva.Parameters.AddWithValue("?", IDRicevuta)
        CmdIva.Parameters.AddWithValue("?", FIVA1)
        CmdIva.Parameters.AddWithValue("?", FIVA2)
        CmdIva.Parameters.AddWithValue("?", FIVA3)
        CmdIva.Parameters.AddWithValue("?", FIVA4)
        CmdIva.ExecuteScalar()

        Dim RadValue As String
        ' RadioButton1 stores "R" in Intestazione; any other choice stores "CN".
        If RadioButton1.Checked Then RadValue = "R" Else RadValue = "CN"
        Dim CmdCli As New OleDbCommand("INSERT INTO ClienteRicevutaFiscale (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdCli.Parameters.AddWithValue("?", IDRicevuta)
        ' Twelve values follow the ID, in column order: TextBox20 RagSociale, TextBox19 Cognome,
        ' TextBox21 Nome, TextBox4 Via, TextBox5 N, TextBox7 CAP, TextBox3 Città, TextBox8 Piva,
        ' TextBox9 CF, TextBox18 Stato, TextBox22 Provincia, then Intestazione.
        For Each valore As String In {TextBox20.Text, TextBox19.Text, TextBox21.Text, TextBox4.Text, TextBox5.Text, TextBox7.Text, TextBox3.Text, TextBox8.Text, TextBox9.Text, TextBox18.Text, TextBox22.Text, RadValue}
            CmdCli.Parameters.AddWithValue("?", valore)
        Next
        CmdCli.ExecuteScalar()

        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim riga As DataGridViewRow = DataGridView1.Rows(i)
            ' Example: rate 22 is stored as 0,22 and an exempt line as 0. The line amount in cell
            ' 5 and the total in cell 8 are not saved.
            Dim Aliquota As Double = riga.Cells(6).Value / 100
            Dim CmdRiga As New OleDbCommand("INSERT INTO ContenutoRicevutaFiscale (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Prez3) VALUES (?,?,?,?,?,?,?,?,?)", objConnection)
            CmdRiga.Parameters.AddWithValue("?", IDRicevuta)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(3).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(0).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(1).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(4).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", Aliquota.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(7).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(2).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(9).Value.ToString)
            CmdRiga.ExecuteScalar()
        Next

        Dim CmdSc As New OleDbCommand("INSERT INTO Table01 (CampoA7,CampoA8) VALUES (?,?)", objConnection)
        CmdSc.Parameters.AddWithValue("?", IDRicevuta.ToString)
        CmdSc.Parameters.AddWithValue("?", TextBox23.Text)
        CmdSc.ExecuteScalar()

        Dim CampoTRF As String = ""
        Dim NoteTRF As String = ""
        ' The exemption article and text are written only when the fields are shown, which means a
        ' rate 0 line is present. Otherwise a row with empty values is still inserted.
        If ComboBox6.Visible = True Then
            CampoTRF = ComboBox6.Text
            NoteTRF = TextBox13.Text
        End If
        Dim CmdEsente As New OleDbCommand("INSERT INTO Table03RF (CODICE,CampoA1,Note1) VALUES (?,?,?)", objConnection)
        CmdEsente.Parameters.AddWithValue("?", IDRicevuta.ToString)
        CmdEsente.Parameters.AddWithValue("?", CampoTRF)
        CmdEsente.Parameters.AddWithValue("?", NoteTRF)
        CmdEsente.ExecuteScalar()

        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Date)
        ' The time is written without zero padding, so 9:05 is stored as "9:5".
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        CmdOperazioni.Parameters.AddWithValue("?", "Emessa la Ricevuta Fiscale N°" & TextBox1.Text & " del " & TextBox2.Text)
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
FINE:
        ' Each insert is a separate command, so an error after the first one leaves the earlier
        ' rows saved and skips the rest.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
