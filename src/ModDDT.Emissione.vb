Imports System.Data.OleDb
Imports System.IO

Partial Public Class ModDDT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A year chosen in ComboBox1 fills the months of that year and empties the number list.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The prompt text is skipped so only a real year unlocks the month list. Changing the year
        ' disables and blanks the number choice, so a number picked under the previous year cannot
        ' stay selected.
        If ComboBox1.Text <> "Selezionare un Anno." Then
            ComboBox9.Enabled = True
            riempimesi()
            ComboBox7.Enabled = False
            ComboBox7.Text = ""
            cancellafattura()
        End If
    End Sub

    ''' <summary>
    ''' Index in ComboBox8 of the first customer: the suppliers come first, then the customers.
    ''' </summary>
    Dim PrimoCliente As Integer

    ''' <summary>
    ''' Adds the customers of Anagrafica after the suppliers in ComboBox8, so that the party of a
    ''' DDT can be chosen among both; CLIENTE keeps their IDs.
    ''' </summary>
    Private Sub riempicomboanagrafica()
        ' Items already in ComboBox8 are taken to be the suppliers, so they must be loaded before
        ' this runs. The current count becomes the index of the first customer.
        PrimoCliente = ComboBox8.Items.Count
        ' The count sizes CLIENTE and sets how many rows the loop below reads.
        Dim CmdConta As New OleDbCommand("SELECT count(*) FROM Anagrafica", objConnection)
        Dim RdConta As OleDbDataReader = CmdConta.ExecuteReader
        RdConta.Read()
        Dim NumClienti As Integer = RdConta(0)
        RdConta.Close()
        ' Preserve keeps the supplier IDs in the lower slots, and customer IDs go after them.
        ReDim Preserve CLIENTE(PrimoCliente + NumClienti)
        Dim CmdClienti As New OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome", objConnection)
        Dim RdClienti As OleDbDataReader = CmdClienti.ExecuteReader
        For i As Integer = 0 To NumClienti - 1
            RdClienti.Read()
            ' Both company name and surname give "Company (Surname Name)". Surname only gives
            ' "Surname Name". Otherwise the company name is used alone, even if it is empty.
            If RdClienti(1).ToString <> "" And RdClienti(2).ToString <> "" Then
                ComboBox8.Items.Add(RdClienti(1).ToString & " (" & RdClienti(2).ToString & " " & RdClienti(3).ToString & ")")
            ElseIf RdClienti(1).ToString = "" And RdClienti(2).ToString <> "" Then
                ComboBox8.Items.Add(RdClienti(2).ToString & " " & RdClienti(3).ToString)
            Else
                ComboBox8.Items.Add(RdClienti(1).ToString)
            End If
            ' CLIENTE is filled at the same index as the ComboBox8 item, so SelectedIndex can be
            ' used directly to find the ID.
            CLIENTE(PrimoCliente + i) = RdClienti(0)
        Next
        RdClienti.Close()
    End Sub

    ''' <summary>
    ''' The registry table of the party chosen in ComboBox8.
    ''' </summary>
    Private Function TabellaParte() As String
        ' Example: with 3 suppliers PrimoCliente is 3, so index 2 reads Fornitori and index 3
        ' reads Anagrafica.
        If ComboBox8.SelectedIndex >= PrimoCliente Then Return "Anagrafica"
        Return "Fornitori"
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' After confirmation the summary grids are rebuilt as four rate rows, in the order rigaiva
        ' returns, and one totals row, all at "0,00".
        If MsgBox("Cancellare tutte le righe del DDT?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cancellafattura()
            DataGridView2.Rows.Add(4)
            For i As Integer = 0 To 3
                DataGridView2.Rows(i).Cells(0).Value = "0,00"
                ' Choose is 1-based, so i + 1 picks Esente, 4%, 10% and 20% for rows 0 to 3.
                DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, "Esente", "4%", "10%", "20%")
                DataGridView2.Rows(i).Cells(2).Value = "0,00"
                DataGridView2.Rows(i).Cells(3).Value = "0,00"
            Next
            DataGridView3.Rows.Add(1)
            DataGridView3.Rows(0).Cells(0).Value = "0,00"
            DataGridView3.Rows(0).Cells(1).Value = "0,00"
        End If
    End Sub

    Private Sub ComboBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox4.KeyPress
        ' Typing is blocked, so the payment term can only come from the list.
        e.Handled = True
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Saving needs at least one line and a payment term.
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' If no material matches the code, Read finds no row and reading a column fails. Control
        ' then jumps to Fine, which closes the reader and logs the error.
        On Error GoTo Fine
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim mycom As New OleDbCommand("SELECT * FROM Materiale WHERE CodInterno=?", objConnection)
        mycom.Parameters.AddWithValue("?", ComboBox5.Text)
        Dim reader As OleDbDataReader = mycom.ExecuteReader()
        reader.Read()
        TextBox11.Text = reader(1).ToString
        TextBox12.Text = reader(3).ToString
        reader.Close()
' Fine is reached on success too. Err.Number is then 0 and nothing is reported.
Fine:
        If Err.Number <> 0 Then
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The rate row of DataGridView2 for a line's rate: Esente (or 0) 0, 4 row 1, 10 row 2, 20 row 3.
    ''' </summary>
    Private Function rigaiva(ByVal aliquota As String) As Integer
        ' "Esente", "0" and any unlisted text all fall through to row 0.
        Select Case aliquota
            Case "4"
                Return 1
            Case "10"
                Return 2
            Case "20"
                Return 3
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' A right click removes the current line after confirmation and takes it off the totals.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        On Error GoTo Errore1
        ' The check runs only for the right button. Both conditions are always evaluated, because
        ' And does not short-circuit.
        If e.Button = MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " & vbNewLine & "Descrizione: " & DataGridView1.CurrentRow.Cells(3).Value, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim riga As DataGridViewRow = DataGridView1.CurrentRow
                ' The line's rate in column 6 picks the summary row its amounts were added to.
                Dim indice As Integer = rigaiva(riga.Cells(6).Value.ToString)
                ' The line's column 5, 7 and 8 values are taken back off its rate row and the
                ' totals, rounded to 2 places away from zero. Example: a rate row at 22,00 minus a
                ' line gross of 11,00 leaves 11,00.
                DataGridView2.Rows(indice).Cells(0).Value = Math.Round(DataGridView2.Rows(indice).Cells(0).Value - riga.Cells(5).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(2).Value = Math.Round(DataGridView2.Rows(indice).Cells(2).Value - riga.Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(3).Value = Math.Round(DataGridView2.Rows(indice).Cells(3).Value - riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - riga.Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                ' The row is removed only after its values have been subtracted, because the
                ' subtractions read them from riga.
                DataGridView1.Rows.RemoveAt(riga.Index)
                ' When the last line goes, every total is reset to "0,00" instead of keeping what
                ' the subtractions left. Saving is also disabled.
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
            ' Button2 is hidden on any right click with rows, whether or not the deletion was
            ' confirmed.
            Button2.Visible = False
        End If
Errore1:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub TextBox15_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox15.KeyPress, TextBox16.KeyPress, TextBox17.KeyPress
        ' Digits, backspace (8) and comma (44) pass; any other key is swallowed for all three
        ' fields.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox15_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox15.MouseClick, TextBox16.MouseClick, TextBox17.MouseClick
        ' sender is late-bound, so one handler clears the "0,00" placeholder in whichever of the
        ' three boxes was clicked.
        If sender.Text = "0,00" Then sender.Text = ""
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' emettiddt handles its own errors, and the confirmation appears once it returns.
        emettiddt()
        MsgBox("DDT modificato")
    End Sub

    ''' <summary>
    ''' Writes the DDT chosen by number (ComboBox7) and year (ComboBox1) back: day, payment, spese
    ''' and reason in DDT; the party shown (or, with "Da Anagrafica", the supplier or customer
    ''' chosen in ComboBox8) in ClienteDDT; the lines, deleted and inserted again from the grid; the transport
    ''' data in Table02; a row in Operazioni.
    ''' </summary>
    Private Sub emettiddt()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The DDT is located by number and year. A non-numeric text makes CInt fail, and a missing
        ' DDT makes RdID(0) fail. Both jump to FINE before anything is written.
        Dim CmdID As New OleDbCommand("SELECT ID FROM DDT WHERE (Numero=? AND Anno=?)", objConnection)
        CmdID.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        CmdID.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim RdID As OleDbDataReader = CmdID.ExecuteReader
        RdID.Read()
        Dim IDDDT As Integer = RdID(0)
        RdID.Close()
        ' An empty day field keeps the shared GIORNO value already held.
        If TextBox1.Text <> "" Then GIORNO = TextBox1.Text

        ' OleDb parameters are positional, so the AddWithValue calls must follow the order of the
        ' ? marks.
        Dim CmdDDT As New OleDbCommand("UPDATE DDT SET Giorno=?,Pagamento=?,ST=?,SIN=?,SIM=?,nota01=? WHERE ID=?", objConnection)
        CmdDDT.Parameters.AddWithValue("?", GIORNO)
        CmdDDT.Parameters.AddWithValue("?", ComboBox4.Text)
        CmdDDT.Parameters.AddWithValue("?", TextBox15.Text)
        CmdDDT.Parameters.AddWithValue("?", TextBox16.Text)
        CmdDDT.Parameters.AddWithValue("?", TextBox17.Text)
        CmdDDT.Parameters.AddWithValue("?", TextBox23.Text)
        CmdDDT.Parameters.AddWithValue("?", IDDDT)
        CmdDDT.ExecuteScalar()

        Dim Parte(10) As String
        ' Only with CheckBox2 checked and a party selected are the values read from the registry.
        ' Otherwise the text boxes on screen are saved as shown.
        If CheckBox2.Checked And ComboBox8.SelectedIndex <> -1 Then
            Dim CmdForn As New OleDbCommand("SELECT * FROM " & TabellaParte() & " WHERE ID=?", objConnection)
            ' CLIENTE shares ComboBox8's indexes, and TabellaParte picks the table by the same
            ' index.
            CmdForn.Parameters.AddWithValue("?", CLIENTE(ComboBox8.SelectedIndex))
            Dim RdForn As OleDbDataReader = CmdForn.ExecuteReader
            RdForn.Read()
            ' Columns are taken by position, in the order of the SET list below. A change in the
            ' table's column layout changes what is saved.
            Parte = {RdForn(1).ToString, RdForn(2).ToString, RdForn(3).ToString, RdForn(8).ToString, RdForn(9).ToString, RdForn(10).ToString, RdForn(7).ToString, RdForn(17).ToString, RdForn(4).ToString, RdForn(11).ToString, RdForn(31).ToString}
            RdForn.Close()
        Else
            Parte = {TextBox20.Text, TextBox19.Text, TextBox21.Text, TextBox4.Text, TextBox5.Text, TextBox7.Text, TextBox3.Text, TextBox8.Text, TextBox9.Text, TextBox18.Text, TextBox22.Text}
        End If
        Dim RadValue As String
        ' RadioButton1 stores "R" in Intestazione; any other choice stores "CN".
        If RadioButton1.Checked Then RadValue = "R" Else RadValue = "CN"
        Dim CmdCli As New OleDbCommand("UPDATE ClienteDDT SET RagSociale=?,Cognome=?,Nome=?,Via=?,N=?,CAP=?,Città=?,Piva=?,CF=?,Stato=?,Provincia=?,Intestazione=? WHERE Fattura=?", objConnection)
        ' The 11 party values fill RagSociale through Provincia. Intestazione and Fattura are
        ' added after them to complete the 13 markers.
        For Each valore As String In Parte
            CmdCli.Parameters.AddWithValue("?", valore)
        Next
        CmdCli.Parameters.AddWithValue("?", RadValue)
        CmdCli.Parameters.AddWithValue("?", IDDDT)
        CmdCli.ExecuteScalar()

        ' Lines are replaced as a whole: all stored lines for this DDT are deleted, then every
        ' grid row is inserted again.
        Dim CmdCancella As New OleDbCommand("DELETE FROM ContenutoDDT WHERE Fattura=?", objConnection)
        CmdCancella.Parameters.AddWithValue("?", IDDDT)
        CmdCancella.ExecuteScalar()
        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim riga As DataGridViewRow = DataGridView1.Rows(i)
            Dim Aliquota As Double = 0
            ' The rate is stored as a fraction. Example: "10" becomes 0,1, and Esente stays 0.
            If riga.Cells(6).Value.ToString <> "Esente" Then Aliquota = riga.Cells(6).Value / 100
            Dim CmdRiga As New OleDbCommand("INSERT INTO ContenutoDDT (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE) VALUES (?,?,?,?,?,?,?,?)", objConnection)
            CmdRiga.Parameters.AddWithValue("?", IDDDT)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(3).Value.ToString)
            ' Grid columns map to fields as: 0 unit, 1 quantity, 2 code, 3 description, 4 unit
            ' price, 7 discount.
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(0).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(1).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(4).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", Aliquota.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(7).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(2).Value.ToString)
            CmdRiga.ExecuteScalar()
        Next

        ' The count decides between updating the existing transport row and inserting a new one.
        Dim CmdConta As New OleDbCommand("SELECT count(*) FROM Table02 WHERE CampoA1=?", objConnection)
        CmdConta.Parameters.AddWithValue("?", IDDDT.ToString)
        Dim RdConta As OleDbDataReader = CmdConta.ExecuteReader
        RdConta.Read()
        Dim Conta As Integer = RdConta(0)
        RdConta.Close()
        Dim CmdTrasporto As OleDbCommand
        ' Both statements list CampoA1 last and the other fields in the same order, so the same
        ' six parameters below serve either one.
        If Conta > 0 Then
            CmdTrasporto = New OleDbCommand("UPDATE Table02 SET CampoA2=?,CampoA3=?,CampoA4=?,CampoA5=?,Data01=? WHERE CampoA1=?", objConnection)
        Else
            CmdTrasporto = New OleDbCommand("INSERT INTO Table02 (CampoA2,CampoA3,CampoA4,CampoA5,Data01,CampoA1) VALUES (?,?,?,?,?,?)", objConnection)
        End If
        ' TextBox23 is written here and also to nota01 in DDT.
        CmdTrasporto.Parameters.AddWithValue("?", TextBox23.Text)
        CmdTrasporto.Parameters.AddWithValue("?", TextBox26.Text)
        CmdTrasporto.Parameters.AddWithValue("?", TextBox25.Text)
        CmdTrasporto.Parameters.AddWithValue("?", TextBox24.Text)
        CmdTrasporto.Parameters.AddWithValue("?", DateTimePicker1.Value.Date)
        CmdTrasporto.Parameters.AddWithValue("?", IDDDT.ToString)
        CmdTrasporto.ExecuteScalar()

        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Date)
        ' Hour and minute are not zero-padded. Example: 9:05 is stored as "9:5".
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        CmdOperazioni.Parameters.AddWithValue("?", "Modificato il DDT N°" & ComboBox7.Text & " del " & ComboBox1.Text)
        ' The user name is read from TextBox6 on the Principale form.
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
FINE:
        If Err.Number <> 0 Then
            ' Only RdID is closed here before the error is reported and appended to Error.log.
            If RdID IsNot Nothing AndAlso Not RdID.IsClosed Then RdID.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
