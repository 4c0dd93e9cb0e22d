Imports System.Data.OleDb
Imports System.IO

Partial Public Class InsOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the supplier IDs looked up by ComboBox1.SelectedIndex when reading Fornitori.
    ''' </summary>
    Dim CLIENTE() As Integer

    ''' <summary>
    ''' Four totals rows, one per VAT rate of the main form, one row of grand totals, the lists of
    ''' suppliers, codes, units, payments, rates and exemption articles, and the next number.
    ''' </summary>
    Private Sub InsOrdinazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A failure in any step jumps to L0 and skips all later setup. This includes riempicodici,
        ' riempiMisura, riempiPagamento and riempiartiva, which have no handler of their own, so
        ' the defaults below may stay unset.
        On Error GoTo L0
        ' There are exactly four rows: rigaiva maps a rate to rows 0 to 3, and cancellatotali and
        ' sistemadecimali loop over the same four.
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            ' Totals start as text with a comma decimal. Later arithmetic converts them through
            ' the current culture, so ',' must be the decimal separator there.
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            ' Choose is 1-based, so i = 0 picks IVA1 and i = 3 picks IVA4. Cell 1 holds the rate
            ' label, which no code here changes afterwards.
            DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text) & "%"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        ' The single row collects the discounts of all lines (cell 7) in cell 0 and their line
        ' totals (cell 8) in cell 1.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        ' The supplier list must be filled before anything reads CLIENTE, which it builds.
        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        ' riempiiva sets ComboBox3.SelectedIndex, so ComboBox3_SelectedIndexChanged already runs
        ' during loading.
        riempiiva()
        riempiartiva()
        ' No exempt line exists yet, so choosing a rate other than "0" hides the exemption fields
        ' again.
        ARTIVA = 0
        ' The date is stored as text in the current culture's format; emettiordinazione reads it
        ' back with CDate.
        TextBox2.Text = DateTime.Now.Date
        numeroordinazione()
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        ' Quantity defaults to 1, and the money fields start at "0,00", which a click clears.
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Puts in TextBox1 the next order number of the current year: 1 when the year has no orders
    ''' yet, otherwise the highest number plus one.
    ''' </summary>
    Private Sub numeroordinazione()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The count comes first because max(Numero) over no rows yields NULL, which cannot be read
        ' into an Integer.
        Dim Cmd As New OleDbCommand("SELECT count(*) FROM Ordinazioni WHERE Anno=?", objConnection)
        ' The year comes from the clock, not from TextBox2.
        Cmd.Parameters.AddWithValue("?", DateTime.Now.Date.Year)
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        Dim Conta As Integer = Rd(0)
        Rd.Close()
        Dim Numero As Integer = 0
        If Conta > 0 Then
            Dim Cmd1 As New OleDbCommand("SELECT max(Numero) FROM Ordinazioni WHERE Anno=?", objConnection)
            Cmd1.Parameters.AddWithValue("?", DateTime.Now.Date.Year)
            Dim Rd1 As OleDbDataReader = Cmd1.ExecuteReader
            Rd1.Read()
            Numero = Rd1(0)
            Rd1.Close()
        End If
        ' Example: with orders 1 to 7 stored this year the result is 8, and a year with no orders
        ' gives 0 + 1 = 1. Gaps are not reused: with numbers 1 and 5 the next is 6.
        TextBox1.Text = Numero + 1
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the supplier list from Fornitori; CLIENTE(i) holds the ID of combo item i.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Items and CLIENTE are rebuilt in one pass, so item i and CLIENTE(i) refer to the same
        ' Fornitori row.
        ComboBox1.Items.Clear()
        Dim RdConta As OleDbDataReader = New OleDbCommand("SELECT count(*) FROM Fornitori", objConnection).ExecuteReader
        RdConta.Read()
        Dim NumFornitori As Integer = RdConta(0)
        RdConta.Close()
        ' ReDim with upper bound NumFornitori gives NumFornitori + 1 slots; the last slot stays 0.
        ReDim CLIENTE(NumFornitori)
        ' The ORDER BY fixes the order of the combo items, and CLIENTE is filled in that same
        ' order.
        Dim Rd As OleDbDataReader = New OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome", objConnection).ExecuteReader
        For I As Integer = 0 To NumFornitori - 1
            Rd.Read()
            ' The item text depends on which names exist. Company X with surname Y and name Z
            ' shows "X (Y Z)". With no company name it shows "Y Z", and with a company but no
            ' surname just "X".
            If Rd(1).ToString <> "" And Rd(2).ToString <> "" Then
                ComboBox1.Items.Add(Rd(1).ToString & " (" & Rd(2).ToString & " " & Rd(3).ToString & ")")
            ElseIf Rd(1).ToString = "" Then
                ComboBox1.Items.Add(Rd(2).ToString & " " & Rd(3).ToString)
            Else
                ComboBox1.Items.Add(Rd(1).ToString)
            End If
            CLIENTE(I) = Rd(0)
        Next
        Rd.Close()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Shows the data of the supplier chosen in ComboBox1 (Fornitori has the columns of
    ''' Anagrafica).
    ''' </summary>
    Private Sub riempidaticlienti()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Cmd As New OleDbCommand("SELECT * FROM Fornitori WHERE ID=?", objConnection)
        ' The chosen position becomes a Fornitori ID through CLIENTE, so SelectedIndex must be 0
        ' or more.
        Cmd.Parameters.AddWithValue("?", CLIENTE(ComboBox1.SelectedIndex))
        Dim Rdr As OleDbDataReader = Cmd.ExecuteReader
        Rdr.Read()
        ' Columns are read by position from SELECT *, so changing the column order of Fornitori
        ' shifts every field below.
        TextBox20.Text = Rdr(1).ToString
        TextBox19.Text = Rdr(2).ToString
        TextBox21.Text = Rdr(3).ToString
        TextBox3.Text = Rdr(7).ToString
        TextBox4.Text = Rdr(8).ToString
        TextBox5.Text = Rdr(9).ToString
        TextBox7.Text = Rdr(10).ToString
        TextBox18.Text = Rdr(11).ToString
        TextBox8.Text = Rdr(17).ToString
        TextBox9.Text = Rdr(4).ToString
        ' TextBox6 keeps the supplier ID rather than a column value.
        TextBox6.Text = CLIENTE(ComboBox1.SelectedIndex)
        TextBox22.Text = Rdr(31).ToString
        Rdr.Close()

        ' There are three cases. A company with a full name shows the choice between RadioButton1
        ' and RadioButton2. A company without a full name forces RadioButton1, and no company
        ' forces RadioButton2. emettiordinazione stores "R" for RadioButton1 and "CN" otherwise.
        If TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "") Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If
FINE:
        If Err.Number <> 0 Then
            ' The reader is closed here too, so an error after Read does not leave it open on the
            ' shared connection for the next command.
            If Rdr IsNot Nothing AndAlso Not Rdr.IsClosed Then Rdr.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub riempicodici()
        ' There is no error handler here: a failure goes back to InsOrdinazione_Load, whose
        ' handler stops the setup.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox5.Items.Clear()
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT CodInterno FROM Materiale", objConnection).ExecuteReader
        While rd.Read()
            ' Codes are added in the order the database returns them, since the query asks for no
            ' sorting.
            ComboBox5.Items.Add(rd(0))
        End While
        rd.Close()
    End Sub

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

    ''' <summary>
    ''' The four VAT rates of the main form; the first is selected.
    ''' </summary>
    Private Sub riempiiva()
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add(Principale.IVA1.Text)
        ComboBox3.Items.Add(Principale.IVA2.Text)
        ComboBox3.Items.Add(Principale.IVA3.Text)
        ComboBox3.Items.Add(Principale.IVA4.Text)
        ' Selecting index 0 fires ComboBox3_SelectedIndexChanged, which checks the line fields and
        ' shows or hides the exemption fields.
        ComboBox3.SelectedIndex = 0
    End Sub

    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox6.Items.Clear()
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT ARTIVA FROM ARTIVA ", objConnection).ExecuteReader
        While rd.Read()
            ' Values are added as strings here, while the other lists add the raw field.
            ComboBox6.Items.Add(rd(0).ToString)
        End While
        rd.Close()
    End Sub

    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress, ComboBox2.KeyPress, ComboBox3.KeyPress, ComboBox4.KeyPress
        ' Marking every key as handled stops typing in these four lists, so only listed values can
        ' be chosen; ComboBox5 and ComboBox6 still accept typed text.
        e.Handled = True
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Index -1 comes from cancellafattura clearing the selection; without this exit
        ' CLIENTE(-1) would be read.
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        riempidaticlienti()
        ' Issuing the order needs at least one line and a payment; the supplier fields are checked
        ' again in Button6_Click.
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Rereads the chosen supplier, so the fields and the heading choice are shown again.
        riempidaticlienti()
    End Sub

    ''' <summary>
    ''' "Inserisci riga" needs every line field and a discount the conversion can read (a TOTCLI
    ''' left at 0 would pass) that is not above quantity times price.
    ''' </summary>
    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged, TextBox11.TextChanged, TextBox12.TextChanged, TextBox14.TextChanged, ComboBox2.SelectedIndexChanged
        ' A conversion that fails is skipped and leaves TOTCLI or TOTREG at 0; the empty-field and
        ' IsNumeric checks then decide.
        On Error Resume Next
        Dim TOTCLI As Double = TextBox14.Text * 1
        ' Example: price "2,50" and quantity "4" give TOTREG = 10. A discount of "3" then enables
        ' Button5, and a discount of "12" disables it.
        Dim TOTREG As Double = TextBox12.Text * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And IsNumeric(TextBox14.Text) And TOTCLI <= TOTREG Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    Private Sub TextBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox10.KeyPress, TextBox12.KeyPress, TextBox14.KeyPress, TextBox15.KeyPress, TextBox16.KeyPress, TextBox17.KeyPress
        ' Only digits, backspace (8) and comma (44) get through, so a point or a minus sign cannot
        ' be typed.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then e.Handled = True
    End Sub

    Private Sub TextBox10_Leave(sender As Object, e As EventArgs) Handles TextBox10.Leave
        ' More than one comma splits the text into three or more parts: "1,2,3" gives UBound 2 and
        ' is cleared.
        If UBound(Split(TextBox10.Text, ",")) > 1 Then TextBox10.Text = "" : MsgBox("Quantità NON corretta")
    End Sub

    Private Sub TextBox12_Leave(sender As Object, e As EventArgs) Handles TextBox12.Leave, TextBox14.Leave
        ' sender is late bound, and both handled controls are text boxes; an empty field becomes
        ' "0,00".
        If sender.Text = "" Then sender.Text = "0,00"
        If UBound(Split(sender.Text, ",")) > 1 Then sender.Text = "0,00" : MsgBox("Cifra NON corretta")
    End Sub

    Private Sub TextBox12_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox12.MouseClick, TextBox14.MouseClick, TextBox15.MouseClick, TextBox16.MouseClick, TextBox17.MouseClick
        ' Clears the placeholder, so a value can be typed without deleting "0,00" first.
        If sender.Text = "0,00" Then sender.Text = ""
    End Sub

    ''' <summary>
    ''' Rate "0" shows the exemption article; it is hidden again only while no exempt line is in
    ''' the grid.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' ComboBox3 is part of the Button5 condition but not in that handler's Handles list, so
        ' the check is called here.
        TextBox10_TextChanged(sender, e)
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
    ''' A product code fills the description and the purchase price of the line, as in
    ''' RevOrdinazione.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        On Error GoTo Fine
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Materiale columns are read by position: 1 is the description and 4 the purchase price.
        Dim mycom As New OleDbCommand("SELECT * FROM Materiale WHERE CodInterno=?", objConnection)
        mycom.Parameters.AddWithValue("?", ComboBox5.Text)
        Dim reader As OleDbDataReader = mycom.ExecuteReader()
        reader.Read()
        ' Setting TextBox11 and TextBox12 raises TextBox10_TextChanged, so Button5 is checked
        ' again.
        TextBox11.Text = reader(1).ToString
        TextBox12.Text = reader(4).ToString
        reader.Close()
Fine:
        If Err.Number <> 0 Then
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Only the lines are checked here; the supplier is checked when Button6 is pressed.
        If DataGridView1.RowCount > 0 Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' "Inserisci riga": the line is added, then the totals of its rate and the grand totals, then
    ''' everything is padded to two decimals.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Here Button6 depends only on the payment, because the line added below makes the grid
        ' non-empty.
        If ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' Order matters: aggiornatotali and sistemadecimali work on the last row, which
        ' inserisciriga has just added.
        inserisciriga()
        aggiornatotali()
        sistemadecimali()
        ' Any line loaded for editing is no longer tied to the fields, so Modifica riga is hidden.
        Button2.Visible = False
    End Sub

    ''' <summary>
    ''' Adds one line to DataGridView1 from the entry fields. Cell 4 holds the unit price with two
    ''' decimals and cell 9 with three; rate "0" marks an exempt line.
    ''' </summary>
    Private Sub inserisciriga()
        On Error GoTo 100
        DataGridView1.Rows.Add(1)
        ' k is the row just added, and every cell below is written into it.
        Dim k As Integer = DataGridView1.Rows.Count - 1
        Dim decimali As Object
        ' The suffix depends on the typed text: with one comma it adds nothing, otherwise it adds
        ' ",00". Example: "12" becomes "12,00" in both price cells. "12,5" stays "12,5" and is
        ' later padded to "12,50" in cell 4 only.
        If UBound(Split(TextBox12.Text, ",")) = 1 Then decimali = "" Else decimali = ",00"
        DataGridView1.Rows(k).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(k).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(k).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(k).Cells(3).Value = TextBox11.Text
        Dim valoreunitario As Double
        ' TryParse uses the current culture, and text it cannot read leaves the price at 0.
        Double.TryParse(TextBox12.Text, valoreunitario)
        DataGridView1.Rows(k).Cells(4).Value = Math.Round(valoreunitario, 2, MidpointRounding.AwayFromZero).ToString & decimali
        DataGridView1.Rows(k).Cells(9).Value = Math.Round(valoreunitario, 3, MidpointRounding.AwayFromZero).ToString & decimali
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(k).Cells(6).Value = 0
            ' For an exempt line, ARTIVA keeps the exemption fields visible and ComboBox6 is
            ' locked, so the order keeps one exemption article until cancellafattura unlocks it.
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(k).Cells(6).Value = ComboBox3.Text
        End If
        If UBound(Split(TextBox14.Text, ",")) = 1 Then decimali = "" Else decimali = ",00"
        ' Discount text is padded the same way: "5" becomes "5,00" and "5,5" stays "5,5".
        DataGridView1.Rows(k).Cells(7).Value = CDbl(TextBox14.Text) * 1 & decimali
        ' Cell 5 is quantity times the two-decimal price, before VAT and discount: 4 × 12,50 gives
        ' 50.
        DataGridView1.Rows(k).Cells(5).Value = DataGridView1.Rows(k).Cells(1).Value * DataGridView1.Rows(k).Cells(4).Value
        If CDbl(TextBox14.Text) <> 0 Then
            Dim prezzo As Double = DataGridView1.Rows(k).Cells(9).Value
            Dim sconto As Double = DataGridView1.Rows(k).Cells(7).Value
            Dim quantita As Double = DataGridView1.Rows(k).Cells(1).Value
            Dim iva As Integer = CInt(DataGridView1.Rows(k).Cells(6).Value)
            ' VAT goes on the discounted net. Price 10, discount 4, quantity 2 and rate 22 give
            ' (10 + (10 − 2) × 0,22) × 2 − 4 = 23,52 − 4 = 19,52. That equals net 16 plus 3,52
            ' VAT.
            DataGridView1.Rows(k).Cells(8).Value = Math.Round((prezzo + ((prezzo - sconto / quantita) * iva / 100)) * quantita - sconto, 2, MidpointRounding.AwayFromZero)
        Else
            valoreunitario = Math.Round(valoreunitario, 3, MidpointRounding.AwayFromZero)
            ' Without a discount, the gross unit price is rounded to cents before multiplying.
            ' Price 1,234 at 22% gives 1,50548, rounded to 1,51, so quantity 3 makes a line total
            ' of 4,53.
            DataGridView1.Rows(k).Cells(8).Value = Math.Round(Math.Round((valoreunitario + (DataGridView1.Rows(k).Cells(9).Value * (DataGridView1.Rows(k).Cells(6).Value / 100))) - DataGridView1.Rows(k).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(k).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
        End If
100:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Row 0 to 3 of DataGridView2 hold the totals of the rates IVA1 to IVA4 of the main form.
    ''' </summary>
    Private Function rigaiva(ByVal aliquota As String) As Integer
        ' Cases are tried in order, so if two rates of the main form have the same text the later
        ' row is never chosen. An exempt line's 0 goes to the row whose rate text is "0", and any
        ' unmatched rate goes to row 0.
        Select Case aliquota
            Case Principale.IVA1.Text
                Return 0
            Case Principale.IVA2.Text
                Return 1
            Case Principale.IVA3.Text
                Return 2
            Case Principale.IVA4.Text
                Return 3
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Adds the figures of line k (the last one by default) to the totals of its rate and to the
    ''' grand totals.
    ''' </summary>
    Private Sub aggiornatotali(Optional ByVal k As Integer = -1)
        On Error GoTo loaderror
        ' The default -1 means the last row, as after inserisciriga.
        If k = -1 Then k = DataGridView1.Rows.Count - 1
        Dim riga As Integer = rigaiva(DataGridView1.Rows(k).Cells(6).Value.ToString)
        ' Cell values are Objects, so + is late bound: two strings are joined ("5,00" + "3,00"
        ' gives "5,003,00"), while a string and a number are added. The * 1 makes the values
        ' numeric, so the totals are summed.
        DataGridView2.Rows(riga).Cells(0).Value = (DataGridView2.Rows(riga).Cells(0).Value + DataGridView1.Rows(k).Cells(5).Value) * 1
        DataGridView2.Rows(riga).Cells(2).Value = DataGridView2.Rows(riga).Cells(2).Value + (DataGridView1.Rows(k).Cells(7).Value * 1)
        DataGridView2.Rows(riga).Cells(3).Value = (DataGridView2.Rows(riga).Cells(3).Value + DataGridView1.Rows(k).Cells(8).Value) * 1
        ' Grand totals: cell 0 sums the discounts and cell 1 the line totals with VAT.
        DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + (DataGridView1.Rows(k).Cells(7).Value * 1)
        DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + (DataGridView1.Rows(k).Cells(8).Value * 1)
loaderror:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The partner of modificariga: adds the rewritten current line to its rate and to the grand
    ''' totals.
    ''' </summary>
    Private Sub aggiornatotaliMOD()
        ' Relies on CurrentRow still being the line that modificariga rewrote.
        aggiornatotali(DataGridView1.CurrentRow.Index)
    End Sub

    ''' <summary>
    ''' Pads the amounts of the last line and all the totals to two decimals: "12,5" becomes
    ''' "12,50", "12," and "12" become "12,00".
    ''' </summary>
    Private Sub sistemadecimali()
        Dim k As Integer = DataGridView1.Rows.Count - 1
        ' Only the last row is padded, because earlier rows were padded when inserted; cell 9 is
        ' left alone so it keeps three decimals.
        For Each c As Integer In {4, 5, 7, 8}
            DataGridView1.Rows(k).Cells(c).Value = duedecimali(DataGridView1.Rows(k).Cells(c).Value)
        Next
        For j As Integer = 0 To 3
            For Each c As Integer In {0, 2, 3}
                DataGridView2.Rows(j).Cells(c).Value = duedecimali(DataGridView2.Rows(j).Cells(c).Value)
            Next
        Next
        For j As Integer = 0 To 1
            DataGridView3.Rows(0).Cells(j).Value = duedecimali(DataGridView3.Rows(0).Cells(j).Value)
        Next
    End Sub

    ''' <summary>
    ''' Example: "12,345" has one comma not near the end and is returned unchanged, while "1,2,3"
    ''' has more than one comma and gets ",00" appended.
    ''' </summary>
    Private Function duedecimali(ByVal v As Object) As String
        Dim d As String = v.ToString
        If UBound(Split(d, ",")) = 1 Then
            If d.LastIndexOf(",") = d.Length - 2 Then Return d & "0"
            If d.LastIndexOf(",") = d.Length - 1 Then Return d & "00"
            Return d
        End If
        Return d & ",00"
    End Function

    ''' <summary>
    ''' A click on a line loads it into the entry fields; "Modifica riga" then rewrites it.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.RowCount <> 0 Then
            ComboBox2.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value.ToString
            TextBox10.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value.ToString
            ' Selecting the code raises ComboBox5_SelectedIndexChanged, which loads the
            ' description and price from Materiale. The next two lines then restore the line's own
            ' values, so they must stay after this one.
            ComboBox5.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value.ToString
            TextBox11.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value.ToString
            ' Cell 9 is used rather than cell 4, so the price keeps its three decimals when the
            ' line is rewritten.
            TextBox12.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value.ToString
            ComboBox3.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
            TextBox14.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value.ToString
            ' Modifica riga appears only after a line has been loaded into the fields.
            Button2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' "Modifica riga": modificariga takes the old figures of the line out of the totals and
    ''' rewrites it, aggiornatotaliMOD adds the new ones, then all is padded.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Order matters: the old figures must leave the totals before the new ones are added, or
        ' the line would be counted twice.
        modificariga()
        aggiornatotaliMOD()
        sistemadecimaliMOD()
        Button2.Visible = False
    End Sub

    ''' <summary>
    ''' A right click on a line asks whether to delete it and takes its figures out of the totals.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        On Error GoTo 100
        ' The line removed is DataGridView1.CurrentRow, and its description is shown in the
        ' question so it can be checked.
        If e.Button = Windows.Forms.MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " & vbCrLf & "Descrizione: " & DataGridView1.CurrentRow.Cells(3).Value, MsgBoxStyle.YesNo) = vbYes Then
                Dim k As Integer = DataGridView1.CurrentRow.Index
                Dim indice As Integer = rigaiva(DataGridView1.Rows(k).Cells(6).Value.ToString)
                ' Each total loses the line's figures and is rounded to cents, so floating-point
                ' remainders such as 0,30000000000000004 do not build up.
                DataGridView2.Rows(indice).Cells(0).Value = Math.Round(DataGridView2.Rows(indice).Cells(0).Value - DataGridView1.Rows(k).Cells(5).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(2).Value = Math.Round(DataGridView2.Rows(indice).Cells(2).Value - DataGridView1.Rows(k).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(3).Value = Math.Round(DataGridView2.Rows(indice).Cells(3).Value - DataGridView1.Rows(k).Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - DataGridView1.Rows(k).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - DataGridView1.Rows(k).Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                ' The totals are updated first because they read the row's cells, which are gone
                ' after RemoveAt.
                DataGridView1.Rows.RemoveAt(k)
                If DataGridView1.Rows.Count = 0 Then
                    ' With no lines left, the totals are reset to "0,00" text, which drops any
                    ' leftover remainder, and the order can no longer be issued.
                    cancellatotali()
                    Button6.Enabled = False
                End If
            End If
            Button2.Visible = False
        End If
        ' This runs after every mouse press on the grid, not only after a deletion.
        controlloartiva()
        ' With no lines left, the totals are already "0,00" and nothing needs padding.
        If DataGridView1.Rows.Count > 0 Then sistemadecimaliMOD()
100:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Cell 1 of DataGridView2, the rate label, is kept.
    ''' </summary>
    Private Sub cancellatotali()
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If MsgBox("Cancellare tutte le righe dell'ordinazione?", MsgBoxStyle.YesNo) = vbYes Then
            cancellafattura()
        End If
    End Sub

    ''' <summary>
    ''' Empties the lines and the supplier fields and sets the totals back to "0,00"; no supplier
    ''' is chosen any more.
    ''' </summary>
    Private Sub cancellafattura()
        ' Clearing the selection raises ComboBox1_SelectedIndexChanged, which exits at once for
        ' index -1.
        DataGridView1.Rows.Clear()
        cancellatotali()
        ComboBox1.SelectedIndex = -1
        ' TextBox23 (validity) and TextBox13 are cleared with the supplier fields, while TextBox1
        ' and TextBox2 keep the number and date.
        For Each casella As TextBox In {TextBox20, TextBox19, TextBox21, TextBox3, TextBox4, TextBox5, TextBox7, TextBox18, TextBox8, TextBox9, TextBox22, TextBox23, TextBox13}
            casella.Text = ""
        Next
        ' This returns to the state of a new order: no exempt line, and the exemption fields
        ' hidden and unlocked.
        ARTIVA = 0
        ComboBox6.Enabled = True
        ComboBox6.Visible = False
        TextBox13.Visible = False
        Label17.Visible = False
        Label18.Visible = False
        Button2.Visible = False
        Button6.Enabled = False
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' The supplier check needs a company name, or a surname and a name together.
        If DataGridView1.RowCount > 0 And (TextBox20.Text <> "" Or (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            ' The number is read again just before saving, so it is max + 1 at that moment rather
            ' than the one shown when the form opened.
            numeroordinazione()
            emettiordinazione()
            MsgBox("Ordinazione emessa")
            cancellafattura()
            ' After clearing, the next free number is shown.
            numeroordinazione()
        Else
            MsgBox("Dati insufficienti per emettere l'Ordinazione!!!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Saves the order, the INSERT counterpart of RevOrdinazione.emettifattura: Ordinazioni (not
    ''' confirmed), IntestazioneOrdinazione copied from DatiOrdinazione, the rates of the main form
    ''' in IvaOrdinazioni, the supplier shown in ClienteOrdinazione, the lines in
    ''' ContenutoOrdinazione (rate as a fraction, Prez3 with three decimals), the validity in
    ''' Table01 (CampoA3 = order ID, CampoA4) and a row in Operazioni.
    ''' </summary>
    Private Sub emettiordinazione()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' CDate reads the date text with the current culture, the same format InsOrdinazione_Load
        ' used to write it.
        Dim DataOrdinazione As Date = CDate(TextBox2.Text)
        ' Parameters are bound by position, so the ten values below follow the column list;
        ' Confermato starts as "NO".
        Dim CmdOrdinazione As New OleDbCommand("INSERT INTO Ordinazioni (Numero,Giorno,Mese,Anno,Pagamento,ST,SIN,SIM,Validita,Confermato) VALUES (?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdOrdinazione.Parameters.AddWithValue("?", CInt(TextBox1.Text))
        CmdOrdinazione.Parameters.AddWithValue("?", DataOrdinazione.Day)
        CmdOrdinazione.Parameters.AddWithValue("?", DataOrdinazione.Month)
        CmdOrdinazione.Parameters.AddWithValue("?", DataOrdinazione.Year)
        CmdOrdinazione.Parameters.AddWithValue("?", ComboBox4.Text)
        CmdOrdinazione.Parameters.AddWithValue("?", TextBox15.Text)
        CmdOrdinazione.Parameters.AddWithValue("?", TextBox16.Text)
        CmdOrdinazione.Parameters.AddWithValue("?", TextBox17.Text)
        CmdOrdinazione.Parameters.AddWithValue("?", TextBox23.Text)
        CmdOrdinazione.Parameters.AddWithValue("?", "NO")
        CmdOrdinazione.ExecuteScalar()

        ' The new row's ID is read back as the highest ID with this number and year. Every later
        ' INSERT uses it to link its rows to this order.
        Dim CmdID As New OleDbCommand("SELECT max(ID) FROM Ordinazioni WHERE Numero=? AND Anno=?", objConnection)
        CmdID.Parameters.AddWithValue("?", CInt(TextBox1.Text))
        CmdID.Parameters.AddWithValue("?", DataOrdinazione.Year)
        Dim RdID As OleDbDataReader = CmdID.ExecuteReader
        RdID.Read()
        Dim IDOrdinazione As Integer = RdID(0)
        RdID.Close()

        ' Ten slots hold columns 1 to 10 of the first DatiOrdinazione row, skipping column 0; with
        ' an empty table they stay Nothing.
        Dim Dati(9) As String
        Dim RDConta As OleDbDataReader = New OleDbCommand("SELECT count(*) FROM DatiOrdinazione", objConnection).ExecuteReader
        RDConta.Read()
        Dim Conta As Integer = RDConta(0)
        RDConta.Close()
        If Conta > 0 Then
            Dim RD As OleDbDataReader = New OleDbCommand("SELECT * FROM DatiOrdinazione", objConnection).ExecuteReader
            RD.Read()
            For k As Integer = 1 To 10
                Dati(k - 1) = RD(k).ToString
            Next
            RD.Close()
        End If
        Dim CmdInt As New OleDbCommand("INSERT INTO IntestazioneOrdinazione (Fattura,Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES (?,?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdInt.Parameters.AddWithValue("?", IDOrdinazione)
        For k As Integer = 0 To 9
            ' If(x, "") turns a slot left as Nothing into an empty string.
            CmdInt.Parameters.AddWithValue("?", If(Dati(k), ""))
        Next
        CmdInt.ExecuteScalar()

        Dim CmdIva As New OleDbCommand("INSERT INTO IvaOrdinazioni (IDFattura,IVA1,IVA2,IVA3,IVA4) VALUES (?,?,?,?,?)", objConnection)
        CmdIva.Parameters.AddWithValue("?", IDOrdinazione)
        CmdIva.Parameters.AddWithValue("?", Principale.IVA1.Text)
        CmdIva.Parameters.AddWithValue("?", Principale.IVA2.Text)
        CmdIva.Parameters.AddWithValue("?", Principale.IVA3.Text)
        CmdIva.Parameters.AddWithValue("?", Principale.IVA4.Text)
        CmdIva.ExecuteScalar()

        Dim Op As String
        ' RadioButton1 gives "R" and any other state "CN"; riempidaticlienti decides which one is
        ' checked.
        If RadioButton1.Checked = True Then
            Op = "R"
        Else
            Op = "CN"
        End If
        Dim CmdCli As New OleDbCommand("INSERT INTO ClienteOrdinazione (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdCli.Parameters.AddWithValue("?", IDOrdinazione)
        ' The twelve values must keep the order of the column list after Fattura, from TextBox20
        ' for RagSociale down to Op for Intestazione.
        For Each valore As String In {TextBox20.Text, TextBox19.Text, TextBox21.Text, TextBox4.Text, TextBox5.Text, TextBox7.Text, TextBox3.Text, TextBox8.Text, TextBox9.Text, TextBox18.Text, TextBox22.Text, Op}
            CmdCli.Parameters.AddWithValue("?", valore)
        Next
        CmdCli.ExecuteScalar()

        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim riga As DataGridViewRow = DataGridView1.Rows(i)
            ' The rate is stored as a fraction: 22 becomes 0,22, written as text by CStr in the
            ' current culture, and an exempt line gives 0.
            Dim Aliquota As Double = riga.Cells(6).Value / 100
            Dim CmdRiga As New OleDbCommand("INSERT INTO ContenutoOrdinazione (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Prez3) VALUES (?,?,?,?,?,?,?,?,?)", objConnection)
            CmdRiga.Parameters.AddWithValue("?", IDOrdinazione)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(3).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(0).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(1).Value.ToString)
            ' PrezzoUni takes the two-decimal price of cell 4, and Prez3 below takes the
            ' three-decimal one of cell 9.
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(4).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", CStr(Aliquota))
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(7).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(2).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(9).Value.ToString)
            CmdRiga.ExecuteScalar()
        Next

        Dim CmdVal As New OleDbCommand("INSERT INTO Table01 (CampoA3,CampoA4) VALUES (?,?)", objConnection)
        ' CampoA3 holds the order ID as text, and CampoA4 holds the validity from TextBox23, the
        ' same value sent as Validita above.
        CmdVal.Parameters.AddWithValue("?", IDOrdinazione.ToString)
        CmdVal.Parameters.AddWithValue("?", TextBox23.Text)
        CmdVal.ExecuteScalar()

        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", CStr(Now.Date))
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        ' The log names the order by its number and date as shown, not by its ID.
        CmdOperazioni.Parameters.AddWithValue("?", "Emessa l'Ordinazione N°" & TextBox1.Text & " del " & TextBox2.Text)
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Preview of the order being written: 20 lines a page.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' The paging fields are reset before each preview.
        NumPagParziale = 1
        STARTC = 0
        ENDC = 0
        RIGHEfatte = 0
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            ' Pages hold 20 lines. 20 lines give Int(1,99) = 1, 21 give Int(2,04) = 2, and 40 give
            ' Int(2,99) = 2.
            NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
        End If
        ' A new preview dialog is built each time, and the old one is disposed.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        PrintPreviewDialog1.Document = Me.PrintDocument1
        If Not My.Forms.Principale.TextBox8.Text = "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub
End Class
