Imports System.Data.OleDb
Imports System.IO

Partial Public Class InsFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the VAT summary grid with one row per main-form rate and a one-row totals grid, then
    ''' fills the lookup lists and sets today's date and zero defaults. riempicodici and
    ''' riempiartiva have no error handler of their own, so a failure in them lands in L0 here and
    ''' skips the rest of the setup.
    ''' </summary>
    Private Sub InsFattura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo L0
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            ' Choose is 1-based, so rows 0 to 3 take IVA1 to IVA4, shown with a % sign; the other
            ' cells start at 0,00.
            DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text) & "%"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        ' A single row holds the two totals, both starting at 0,00.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        riempiiva()
        riempiartiva()
        ' No exemption selected for a new invoice; cancellafattura resets it the same way.
        ARTIVA = 0
        ' The date is kept as text in the current culture and parsed back with CDate by
        ' emettifattura.
        TextBox2.Text = DateTime.Now.Date
        riempicombonumerazione()
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
        ' Runs last; it sets the description length and the numbering controls from the main
        ' form's setting.
        controllomoduloPLUS()
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub InsFattura_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The same test guards UpFatturaOnLine in Button6_Click; TextBoxFOL is compared as a
        ' number, so it must hold numeric text.
        If Principale.TextBoxFOL.Text <> 0 Then SbloccaFattureOnline()
    End Sub

    ''' <summary>
    ''' TextBox11.MaxLength doubles as the layout flag: Button7_Click prints with PrintDocument2
    ''' when it is 36 and with PrintDocument1 otherwise. A TextBox7 value other than SI or NO leaves
    ''' the designer settings as they are.
    ''' </summary>
    Private Sub controllomoduloPLUS()
        If Principale.TextBox7.Text = "SI" Then
            TextBox11.MaxLength = 200
            Label33.Visible = True
            ComboBox7.Visible = True
            Text = "Emetti Fattura Plus"
        End If
        If Principale.TextBox7.Text = "NO" Then
            TextBox11.MaxLength = 36
            Label33.Visible = False
            ComboBox7.Visible = False
            Text = "Emetti Fattura"
        End If
    End Sub

    ''' <summary>
    ''' The numbering series: a single space (the default) or A to D. Choosing one puts the next
    ''' number of that series in TextBox1.
    ''' </summary>
    Private Sub riempicombonumerazione()
        ComboBox7.Items.Clear()
        ' With ComboBox7 hidden the blank series stays selected, and emettifattura still writes
        ' this space into Fatture.Numerazione and filters on it.
        ComboBox7.Items.Add(" ")
        ComboBox7.Items.Add("A")
        ComboBox7.Items.Add("B")
        ComboBox7.Items.Add("C")
        ComboBox7.Items.Add("D")
        ComboBox7.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills the customer list from Anagrafica, in the order Vendita's list uses; CLIENTE(i) holds
    ''' the ID of combo item i.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo Gestore
        Dim objdatareader As OleDbDataReader
        Dim NumClienti As Integer
        ComboBox1.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The count sizes CLIENTE before the rows are read; ReDim gives NumClienti+1 slots,
        ' indices 0 to NumClienti, of which the loop fills 0 to NumClienti-1.
        objdatareader = New OleDbCommand("SELECT count(*) FROM Anagrafica", objConnection).ExecuteReader
        objdatareader.Read()
        NumClienti = objdatareader(0)
        objdatareader.Close()
        ReDim CLIENTE(NumClienti)
        If NumClienti > 0 Then
            objdatareader = New OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome", objConnection).ExecuteReader
            For I As Integer = 0 To NumClienti - 1
                objdatareader.Read()
                ' Shows the company name followed by surname and first name in brackets, or just
                ' surname and first name when the company name is empty.
                If objdatareader(1).ToString <> "" Then
                    ComboBox1.Items.Add(objdatareader(1).ToString & " (" & objdatareader(2).ToString & " " & objdatareader(3).ToString & ")")
                Else
                    ComboBox1.Items.Add(objdatareader(2).ToString & " " & objdatareader(3).ToString)
                End If
                CLIENTE(I) = objdatareader(0)
            Next
            objdatareader.Close()
        End If
Gestore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub riempicodici()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox5.Items.Clear()
        ' Lists every product code of Materiale in table order; choosing one runs
        ' ComboBox5_SelectedIndexChanged.
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT CodInterno FROM Materiale", objConnection).ExecuteReader
        While rd.Read()
            ComboBox5.Items.Add(rd(0))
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
        ComboBox3.SelectedIndex = 0
    End Sub

    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox6.Items.Clear()
        ' Exemption codes; choosing one copies its CONTENUTO text into TextBox13.
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT ARTIVA FROM ARTIVA ", objConnection).ExecuteReader
        While rd.Read()
            ComboBox6.Items.Add(rd(0).ToString)
        End While
        rd.Close()
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDbCommand("SELECT CONTENUTO FROM ARTIVA WHERE ARTIVA=?", objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox6.Text)
        Dim rd As OleDbDataReader = cmd.ExecuteReader
        ' If the code has no row, TextBox13 keeps its previous text.
        If rd.Read() Then TextBox13.Text = rd(0).ToString
        rd.Close()
    End Sub

    ''' <summary>
    ''' A product code fills the description and the selling price of the line.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        On Error GoTo Fine
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Columns are read by position, 1 as the description and 3 as the selling price, so the
        ' column order of Materiale matters.
        Dim mycom As New OleDbCommand("SELECT * FROM Materiale WHERE CodInterno=?", objConnection)
        mycom.Parameters.AddWithValue("?", ComboBox5.Text)
        Dim reader As OleDbDataReader = mycom.ExecuteReader()
        ' The result of Read is not tested; a code without a row makes the next line raise, and
        ' Fine reports it.
        reader.Read()
        TextBox11.Text = reader(1).ToString
        TextBox12.Text = reader(3).ToString
        reader.Close()
Fine:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' "Ricava iva": takes the VAT of the chosen rate out of the price typed.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Both conversions use the current culture: 122,00 at rate 22 gives 122/1.22 = 100, and
        ' the box shows 100.
        Dim pro As Double = TextBox12.Text
        Dim IVA As Double = ComboBox3.Text
        TextBox12.Text = Math.Round(pro / (1 + IVA / 100), 2, MidpointRounding.AwayFromZero)
    End Sub

    ''' <summary>
    ''' "Calcola %": turns the discount typed as a percentage into the amount of the line.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim percentuale As Double = TextBox14.Text
        Dim prezzo As Double = TextBox12.Text
        Dim quantita As Double = TextBox10.Text
        ' The result overwrites the percentage in the same box: 10 on a price of 25,50 and a
        ' quantity of 4 gives 10*25.5*4/100 = 10.2, shown as 10,2.
        TextBox14.Text = Math.Round(percentuale * prezzo * quantita / 100, 2, MidpointRounding.AwayFromZero)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub ComboBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox4.KeyPress
        ' Typing is swallowed, so a payment can only be picked from the list.
        e.Handled = True
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Enables issuing when there is at least one line and Button3 is enabled; cancellafattura
        ' disables it again.
        If DataGridView1.RowCount > 0 And Button3.Enabled = True Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    Private Sub TextBox15_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox15.KeyPress, TextBox16.KeyPress, TextBox17.KeyPress
        ' Lets through digits, backspace (8) and the comma (44), the decimal separator of the 0,00
        ' format; dots and minus signs are refused.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox15_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox15.MouseClick, TextBox16.MouseClick, TextBox17.MouseClick
        ' Clears the 0,00 placeholder on click so typing starts from empty; sender is late-bound.
        If sender.Text = "0,00" Then sender.Text = ""
    End Sub

    ''' <summary>
    ''' Empties the lines and the customer fields and sets the totals back to "0,00".
    ''' </summary>
    Private Sub cancellafattura()
        DataGridView1.Rows.Clear()
        ' Cell 1, the rate label set at load, is kept.
        For i = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        ' The boxes whose contents emettifattura writes into ClienteFattura and Table01, plus the
        ' exemption text.
        For Each casella As TextBox In {TextBox20, TextBox19, TextBox21, TextBox3, TextBox4, TextBox5, TextBox7, TextBox18, TextBox8, TextBox9, TextBox22, TextBox23, TextBox13}
            casella.Text = ""
        Next
        ' Hides the exemption controls again; emettifattura writes Table03 only while ComboBox6 is
        ' visible.
        ARTIVA = 0
        ComboBox6.Enabled = True
        ComboBox6.Visible = False
        TextBox13.Visible = False
        Label17.Visible = False
        Label18.Visible = False
        Button6.Enabled = False
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Needs at least one line and either a company name or both surname and first name, the
        ' same rule as the employee form.
        If DataGridView1.RowCount > 0 And (TextBox20.Text <> "" Or (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            ' emettifattura takes the number from TextBox1 and the date from TextBox2;
            ' numerofattura runs before saving and again after the form is cleared.
            numerofattura()
            ' emettifattura handles its own errors and returns normally, so the message and the
            ' clearing below run whether or not the save succeeded.
            emettifattura()
            If Principale.TextBoxFOL.Text <> 0 Then UpFatturaOnLine()
            MsgBox("Fattura Emessa")
            cancellafattura()
            numerofattura()
        Else
            MsgBox("Dati insufficienti per emettere la Fattura!!!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Saves the invoice: Fatture (IPC from CheckBox3), IntestazioneFattura copied from
    ''' DatiFatture, the rates of the main form in IvaFatture, the customer shown in ClienteFattura,
    ''' the lines in ContenutoFattura (rate as a fraction, Prez3 with three decimals), the "N° sc"
    ''' in Table01, the exemption in Table03 (its ID goes into Fatture.ARTIVA) and a row in
    ''' Operazioni.
    ''' </summary>
    Private Sub emettifattura()
        ' No transaction is used: if a step fails, the rows written by earlier steps remain and
        ' the later steps are skipped.
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Parsed in the current culture; day, month and year go into separate columns.
        Dim DataFattura As Date = CDate(TextBox2.Text)
        Dim IVACAM As Integer = 0
        If CheckBox3.Checked Then IVACAM = 1
        Dim CmdFattura As New OleDbCommand("INSERT INTO Fatture (Numero,Giorno,Mese,Anno,Pagamento,ST,SIN,SIM,ARTIVA,Numerazione,IPC) VALUES (?,?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdFattura.Parameters.AddWithValue("?", CInt(TextBox1.Text))
        CmdFattura.Parameters.AddWithValue("?", DataFattura.Day)
        CmdFattura.Parameters.AddWithValue("?", DataFattura.Month)
        CmdFattura.Parameters.AddWithValue("?", DataFattura.Year)
        CmdFattura.Parameters.AddWithValue("?", ComboBox4.Text)
        CmdFattura.Parameters.AddWithValue("?", TextBox15.Text)
        CmdFattura.Parameters.AddWithValue("?", TextBox16.Text)
        CmdFattura.Parameters.AddWithValue("?", TextBox17.Text)
        ' ARTIVA starts empty and is updated at the end only when an exemption is chosen.
        CmdFattura.Parameters.AddWithValue("?", "")
        CmdFattura.Parameters.AddWithValue("?", ComboBox7.Text)
        CmdFattura.Parameters.AddWithValue("?", IVACAM)
        CmdFattura.ExecuteScalar()

        ' The new row is found again by number, year and series; max(ID) picks the latest row if
        ' an earlier one matches too.
        Dim CmdID As New OleDbCommand("SELECT max(ID) FROM Fatture WHERE Numero=? AND Anno=? AND Numerazione=?", objConnection)
        CmdID.Parameters.AddWithValue("?", CInt(TextBox1.Text))
        CmdID.Parameters.AddWithValue("?", DataFattura.Year)
        CmdID.Parameters.AddWithValue("?", ComboBox7.Text)
        Dim RdID As OleDbDataReader = CmdID.ExecuteReader
        RdID.Read()
        Dim IDFattura As Integer = RdID(0)
        RdID.Close()

        Dim Dati(9) As String
        Dim RDConta As OleDbDataReader = New OleDbCommand("SELECT count(*) FROM DatiFatture", objConnection).ExecuteReader
        RDConta.Read()
        Dim Conta As Integer = RDConta(0)
        RDConta.Close()
        ' An empty DatiFatture leaves every Dati entry Nothing, which the If below turns into
        ' empty strings.
        If Conta > 0 Then
            Dim RD As OleDbDataReader = New OleDbCommand("SELECT * FROM DatiFatture", objConnection).ExecuteReader
            RD.Read()
            ' Columns 1 to 10 of the first row, skipping column 0, map in order onto Nome through
            ' Logo.
            For k As Integer = 1 To 10
                Dati(k - 1) = RD(k).ToString
            Next
            RD.Close()
        End If
        Dim CmdInt As New OleDbCommand("INSERT INTO IntestazioneFattura (Fattura,Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES (?,?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdInt.Parameters.AddWithValue("?", IDFattura)
        For k As Integer = 0 To 9
            CmdInt.Parameters.AddWithValue("?", If(Dati(k), ""))
        Next
        CmdInt.ExecuteScalar()

        Dim CmdIva As New OleDbCommand("INSERT INTO IvaFatture (IDFattura,IVA1,IVA2,IVA3,IVA4) VALUES (?,?,?,?,?)", objConnection)
        CmdIva.Parameters.AddWithValue("?", IDFattura)
        CmdIva.Parameters.AddWithValue("?", Principale.IVA1.Text)
        CmdIva.Parameters.AddWithValue("?", Principale.IVA2.Text)
        CmdIva.Parameters.AddWithValue("?", Principale.IVA3.Text)
        CmdIva.Parameters.AddWithValue("?", Principale.IVA4.Text)
        CmdIva.ExecuteScalar()

        Dim RadValue As String
        ' Intestazione records which radio button was checked: R for RadioButton1, CN otherwise.
        If RadioButton1.Checked Then RadValue = "R" Else RadValue = "CN"
        Dim CmdCli As New OleDbCommand("INSERT INTO ClienteFattura (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdCli.Parameters.AddWithValue("?", IDFattura)
        ' The order must match the column list: company, surname, first name, street, number, CAP,
        ' city, VAT number, CF, country, province, then Intestazione.
        For Each valore As String In {TextBox20.Text, TextBox19.Text, TextBox21.Text, TextBox4.Text, TextBox5.Text, TextBox7.Text, TextBox3.Text, TextBox8.Text, TextBox9.Text, TextBox18.Text, TextBox22.Text, RadValue}
            CmdCli.Parameters.AddWithValue("?", valore)
        Next
        CmdCli.ExecuteScalar()

        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim riga As DataGridViewRow = DataGridView1.Rows(i)
            ' Grid column 6 holds the rate as a percentage; 22 is saved as 0.22, as text in the
            ' current culture.
            Dim Aliquota As Double = riga.Cells(6).Value / 100
            Dim CmdRiga As New OleDbCommand("INSERT INTO ContenutoFattura (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Prez3) VALUES (?,?,?,?,?,?,?,?,?)", objConnection)
            CmdRiga.Parameters.AddWithValue("?", IDFattura)
            ' Grid columns map as 3 description, 0 unit, 1 quantity, 4 unit price, 7 discount, 2
            ' code and 9 Prez3; every value is saved as text.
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

        ' Links TextBox23 to the invoice, keyed by the invoice ID as text.
        Dim CmdSc As New OleDbCommand("INSERT INTO Table01 (CampoA1,CampoA2) VALUES (?,?)", objConnection)
        CmdSc.Parameters.AddWithValue("?", IDFattura.ToString)
        CmdSc.Parameters.AddWithValue("?", TextBox23.Text)
        CmdSc.ExecuteScalar()

        ' A visible ComboBox6 is the sign that an exemption applies; cancellafattura hides it.
        If ComboBox6.Visible = True Then
            Dim CmdEsente As New OleDbCommand("INSERT INTO Table03 (CODICE,CampoA1,Note1) VALUES (?,?,?)", objConnection)
            CmdEsente.Parameters.AddWithValue("?", IDFattura.ToString)
            CmdEsente.Parameters.AddWithValue("?", ComboBox6.Text)
            ' Typographic apostrophes in the exemption text become plain ones.
            CmdEsente.Parameters.AddWithValue("?", TextBox13.Text.Replace("’", "'"))
            CmdEsente.ExecuteScalar()
            ' The Table03 row is found again by its CODICE, which is the invoice ID, and its ID
            ' replaces the empty ARTIVA of the Fatture row.
            Dim CmdIDEsente As New OleDbCommand("SELECT max(ID) FROM Table03 WHERE CODICE=?", objConnection)
            CmdIDEsente.Parameters.AddWithValue("?", IDFattura.ToString)
            Dim RdEsente As OleDbDataReader = CmdIDEsente.ExecuteReader
            RdEsente.Read()
            Dim IDEsente As String = RdEsente(0).ToString
            RdEsente.Close()
            Dim CmdArt As New OleDbCommand("UPDATE Fatture SET ARTIVA=? WHERE ID=?", objConnection)
            CmdArt.Parameters.AddWithValue("?", IDEsente)
            CmdArt.Parameters.AddWithValue("?", IDFattura)
            CmdArt.ExecuteScalar()
        End If

        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Date)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        CmdOperazioni.Parameters.AddWithValue("?", "Emessa la Fattura N°" & TextBox1.Text & " del " & TextBox2.Text)
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' Page counters for the print documents, set before each preview.
        NumPagParziale = 1
        Dim I As Integer

        ' MaxLength 36 marks the standard module: 20 rows per page, one printed line per row.
        If TextBox11.MaxLength = 36 Then
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                ' Rounds the page count up: 20 rows give Int(1.99)=1, 21 rows Int(2.04)=2, 40 rows
                ' Int(2.99)=2.
                NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
            End If
            ' A fresh preview dialog is built each time, with the previous one disposed.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument2
            ' Without a printer name in Principale.TextBox8 the document keeps its default
            ' printer.
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
            End If
            PrintPreviewDialog1.ShowDialog()
        Else
            ' These counters are reset only for PrintDocument1.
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
                    ' A description takes Int(length/35)+1 printed lines: 34 characters need 1, 35
                    ' need 2, 80 need 3.
                    NumeroRighe = NumeroRighe + (Int((DataGridView1.Rows.Item(I).Cells(3).Value.ToString.Length) / 35) + 1)
                Next
                ' When every description fits on one line, 20 lines go on a page, otherwise 14;
                ' rows of 10, 40 and 80 characters make 1+2+3=6 lines, so 14 per page and
                ' Int(1+6/14-0.01)=1 page.
                If NumeroRighe = DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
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
