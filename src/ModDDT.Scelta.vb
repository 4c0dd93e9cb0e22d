' Loads delivery notes (DDT) from an OleDb database into this form through cascading choices. The
' year in ComboBox1 fills the months in ComboBox9, a month fills the note numbers in ComboBox7,
' and a number loads that note. Loading runs caricadatifattura, then riempifattura for header,
' customer and Table02 fields, then riempirighefattura for the line grid and its totals. Every
' method here uses the form-level objConnection, opens it only when it is closed, and none of them
' closes it. Each procedure traps errors with On Error GoTo, shows a message, appends one line to
' Error.log in the startup folder, and then returns.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class ModDDT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ComboBox9 with the distinct Mese values of DDT for the year in ComboBox1. It first
    ''' counts those months and then reads exactly that many rows. With a count of zero the combo
    ''' shows "Nessun DDT" and is disabled; otherwise it shows "Selezionare" and is enabled.
    ''' </summary>
    Private Sub riempimesi()
        On Error GoTo Err_Handler

        Dim MyCmd As New OleDb.OleDbCommand
        ' Opens the shared connection only when it is closed, so these methods work in any call
        ' order as far as the connection is concerned.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        MyCmd.Connection = objConnection

        Dim strSQL As String
        Dim num As Integer
        Dim i As Integer

        ' Counting the distinct months in a subquery tells the loop below how many rows to read.
        ' For example, a year with DDTs only in months 3 and 5 gives num = 2.
        strSQL = "SELECT count(*) FROM (SELECT DISTINCT Mese FROM DDT WHERE Anno=?)"
        Dim cmd1 As New OleDb.OleDbCommand(strSQL, objConnection)
        ' OleDb binds "?" placeholders by position in the order they are added; the parameter name
        ' is not used.
        cmd1.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        dr1.Read()
        num = CInt(dr1(0))
        dr1.Close()
        ' Cleared before refilling, so changing the year does not mix in months from the earlier
        ' year.
        ComboBox9.Items.Clear()

        If num <> 0 Then
            strSQL = "SELECT Mese FROM (SELECT DISTINCT Mese FROM DDT WHERE Anno=?)"
            Dim cmd As New OleDb.OleDbCommand(strSQL, objConnection)
            cmd.Parameters.AddWithValue("?", ComboBox1.Text)
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
            ' Reads exactly num rows, so the count query and the list query must match the same
            ' rows.
            For i = 0 To num - 1
                dr.Read()
                ComboBox9.Items.Add(dr(0))

            Next i
            dr.Close()
            ' "Selezionare" is the placeholder that ComboBox9_SelectedIndexChanged treats as no
            ' month chosen.
            ComboBox9.Text = "Selezionare"
            ComboBox9.Enabled = True
        Else
            ComboBox9.Text = "Nessun DDT"
            ComboBox9.Enabled = False
        End If

' Normal execution also falls through to this label; the Err.Number check limits the message and
' the log line to real errors.
Err_Handler:

        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " " & "Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " " & "Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Fills ComboBox7 with the Numero of every DDT in the chosen year and month, counting them
    ''' first as riempimesi does. No DISTINCT is used here, so each DDT row adds its own entry.
    ''' </summary>
    Private Sub riempinumeri()
        On Error GoTo Err_Handler

        Dim MyCmd As New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        MyCmd.Connection = objConnection

        Dim strSQL As String
        Dim num As Integer
        Dim i As Integer

        ' Both placeholders are bound in order: Anno from ComboBox1 first, then Mese from
        ' ComboBox9.
        strSQL = "SELECT count(*) FROM DDT WHERE Anno=? AND Mese=?"
        Dim cmd1 As New OleDb.OleDbCommand(strSQL, objConnection)
        cmd1.Parameters.AddWithValue("?", ComboBox1.Text)
        cmd1.Parameters.AddWithValue("?", ComboBox9.Text)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        dr1.Read()
        num = CInt(dr1(0))
        dr1.Close()
        ComboBox7.Items.Clear()

        If num <> 0 Then
            strSQL = "SELECT Numero FROM DDT WHERE Anno=? AND Mese=?"
            Dim cmd As New OleDbCommand(strSQL, objConnection)
            cmd.Parameters.AddWithValue("?", ComboBox1.Text)
            cmd.Parameters.AddWithValue("?", ComboBox9.Text)
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
            For i = 0 To num - 1
                dr.Read()
                ComboBox7.Items.Add(dr(0))
            Next i
            dr.Close()
            ' With months enabled, the first number is selected at once. Moving SelectedIndex from
            ' -1 to 0 raises ComboBox7_SelectedIndexChanged, which loads that note without a
            ' further click.
            If ComboBox9.Enabled = True Then
                ComboBox7.SelectedIndex = 0
            Else
                ComboBox7.Text = "Selezionare"
            End If

            ComboBox7.Enabled = True
        Else
            ' With no notes the combo is disabled, so ComboBox7_SelectedIndexChanged cannot run
            ' for this month.
            ComboBox7.Text = "Nessun DDT"
            ComboBox7.Enabled = False
        End If

Err_Handler:

        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " " & "Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " " & "Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Discards every keystroke, so the month can only change by picking from the list, and the
    ''' queries only get values that came from the database.
    ''' </summary>
    Private Sub ComboBox9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox9.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' When numbers were already enabled, cancellafattura runs first. For a real month it runs
    ''' again and riempinumeri then rebuilds the number list.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged

        If ComboBox7.Enabled = True Then
            cancellafattura()
        End If

        If ComboBox9.Text <> "Selezionare" Then
            ComboBox7.Enabled = True
            cancellafattura()
            riempinumeri()
        End If
    End Sub

    ''' <summary>
    ''' Blocks typing, as ComboBox9 does, so ComboBox7.Text is always a number read from DDT.
    ''' </summary>
    Private Sub ComboBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox7.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Picking a number loads the note, then enables the customer combo, and only after that calls
    ''' controlloradiobutton.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged

        caricadatifattura()
        ComboBox8.Enabled = True
        controlloradiobutton()

    End Sub

    ''' <summary>
    ''' Fills the note, then derives the paging. NumPagine = Int(1 + rows/20 - 0.01): 20 rows give
    ''' Int(1.99) = 1 page, 21 rows give Int(2.04) = 2, and 0 rows give Int(0.99) = 0.
    ''' </summary>
    Private Sub caricadatifattura()

        riempifattura()
        NumeroRighe = DataGridView1.RowCount
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
        Button6.Enabled = True

    End Sub

    ''' <summary>
    ''' Reads the DDT row matching Numero (ComboBox7) and Anno (ComboBox1). Its ID becomes NumFatt,
    ''' the key into ClienteDDT.Fattura, ContenutoDDT.Fattura and Table02.CampoA1. It then fills the
    ''' customer fields, calls riempicampicliente and riempirighefattura, and finally reads Table02.
    ''' </summary>
    Private Sub riempifattura()
        On Error GoTo Err_Handler

        cancellafattura()

        Dim MyCmd As New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        MyCmd.Connection = objConnection

        ComboBox1.Enabled = True


        Dim strSQL As String
        strSQL = "SELECT Pagamento,ST,SIN,SIM,nota01 FROM DDT WHERE (Numero=? AND Anno=?)"
        Dim cmd1 As New OleDb.OleDbCommand(strSQL, objConnection)
        cmd1.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd1.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        ' Read assumes a matching row. If none exists, dr1(0) raises an error, and the handler
        ' closes dr1 so the shared connection is not left holding an open reader.
        dr1.Read()
        ComboBox4.Text = dr1(0).ToString
        TextBox15.Text = dr1(1).ToString
        TextBox16.Text = dr1(2).ToString
        TextBox17.Text = dr1(3).ToString
        TextBox23.Text = dr1(4).ToString
        dr1.Close()

        strSQL = "SELECT Giorno FROM DDT WHERE (Numero=? AND Anno=?)"
        Dim cmd6 As New OleDb.OleDbCommand(strSQL, objConnection)
        cmd6.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd6.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr6 As OleDb.OleDbDataReader = cmd6.ExecuteReader()
        dr6.Read()
        ' The note day goes to TextBox1, and below the same Giorno value is stored in the
        ' form-level GIORNO.
        TextBox1.Text = dr6(0).ToString
        dr6.Close()

        strSQL = "SELECT ID FROM DDT WHERE (Numero=? AND Anno=?)"
        Dim cmd7 As New OleDb.OleDbCommand(strSQL, objConnection)
        cmd7.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd7.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr7 As OleDb.OleDbDataReader = cmd7.ExecuteReader()
        dr7.Read()
        ' NumFatt is an Integer, so it is written straight into the SQL text of the following
        ' queries.
        Dim NumFatt As Integer = dr7(0)
        dr7.Close()

        strSQL = "SELECT Giorno FROM DDT WHERE (Numero=? AND Anno=?)"
        Dim cmd5 As New OleDb.OleDbCommand(strSQL, objConnection)
        cmd5.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd5.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr5 As OleDb.OleDbDataReader = cmd5.ExecuteReader()
        dr5.Read()
        GIORNO = dr5(0)
        dr5.Close()

        strSQL = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteDDT WHERE Fattura=" & NumFatt & ""
        Dim cmd4 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim dr4 As OleDb.OleDbDataReader = cmd4.ExecuteReader()
        Dim chk As Integer
        dr4.Read()
        ' Builds the same label as the customer list. With both company name and surname it reads
        ' "RagSociale (Cognome Nome)". With only a surname it reads "Cognome Nome". Otherwise it
        ' is the company name alone. The text must equal an entry in ComboBox8 to select it.
        If dr4(0).ToString <> "" And dr4(1).ToString <> "" Then
            ComboBox8.SelectedItem = dr4(0).ToString & " (" & dr4(1).ToString & " " & dr4(2).ToString & ")"
        ElseIf dr4(0).ToString = "" And dr4(1).ToString <> "" Then
            ComboBox8.SelectedItem = dr4(1).ToString & " " & dr4(2).ToString
        Else
            ComboBox8.SelectedItem = dr4(0).ToString
        End If

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        strSQL = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteDDT WHERE Fattura=" & NumFatt & ""
        Dim cmd As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        ' Fields are copied by column index following the SELECT list: 0 RagSociale, 1 Cognome, 2
        ' Nome, 3 Via, 4 N, 5 CAP, 6 Città, 7 Piva, 8 CF, 9 Stato, 10 Provincia. Reordering that
        ' list moves data between text boxes. Intestazione (11) is not copied here.
        TextBox20.Text = dr(0).ToString
        TextBox19.Text = dr(1).ToString
        TextBox21.Text = dr(2).ToString
        TextBox3.Text = dr(6).ToString
        TextBox4.Text = dr(3).ToString
        TextBox5.Text = dr(4).ToString
        TextBox7.Text = dr(5).ToString
        TextBox18.Text = dr(9).ToString
        TextBox8.Text = dr(7).ToString
        TextBox9.Text = dr(8).ToString
        TextBox22.Text = dr(10).ToString
        dr.Close()
        chk = 1
        dr4.Close()
        If chk = 1 Then
            ' riempicampicliente runs only after the customer text boxes hold the loaded values.
            riempicampicliente()
        End If

        ' The lines are loaded after the header and customer, and they use the same Numero/Anno
        ' lookup.
        riempirighefattura()

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim quantita As Integer
        ' Table02 keys CampoA1 as text, so the ID is quoted. Each block below counts matching rows
        ' and, when there is at least one, reads the first row's column. CampoA2 goes to
        ' TextBox23, replacing the nota01 loaded earlier, CampoA3 to TextBox26, CampoA4 to
        ' TextBox25, CampoA5 to TextBox24, and Data01 to DateTimePicker1. When the count is zero,
        ' these controls keep their current contents.
        strSQL = "SELECT count(CampoA2) FROM Table02 WHERE CampoA1='" & NumFatt & "'"
        Dim cmd8 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim dr8 As OleDb.OleDbDataReader = cmd8.ExecuteReader()
        dr8.Read()
        quantita = dr8(0)
        dr8.Close()
        If quantita > 0 Then
            strSQL = "SELECT CampoA2 FROM Table02 WHERE CampoA1='" & NumFatt & "'"
            Dim cmd9 As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim dr9 As OleDb.OleDbDataReader = cmd9.ExecuteReader()
            dr9.Read()
            TextBox23.Text = dr9(0).ToString
            dr9.Close()
        End If

        Dim quantita2 As Integer
        strSQL = "SELECT count(CampoA2) FROM Table02 WHERE CampoA1='" & NumFatt & "'"
        Dim cmd12 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim dr12 As OleDb.OleDbDataReader = cmd12.ExecuteReader()
        dr12.Read()
        quantita2 = dr12(0)
        dr12.Close()
        If quantita2 > 0 Then
            strSQL = "SELECT CampoA3 FROM Table02 WHERE CampoA1='" & NumFatt & "'"
            Dim cmd13 As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim dr13 As OleDb.OleDbDataReader = cmd13.ExecuteReader()
            dr13.Read()
            TextBox26.Text = dr13(0).ToString
            dr13.Close()
        End If

        Dim quantita3 As Integer
        strSQL = "SELECT count(CampoA2) FROM Table02 WHERE CampoA1='" & NumFatt & "'"
        Dim cmd10 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim dr10 As OleDb.OleDbDataReader = cmd10.ExecuteReader()
        dr10.Read()
        quantita3 = dr10(0)
        dr10.Close()
        If quantita3 > 0 Then
            strSQL = "SELECT CampoA4 FROM Table02 WHERE CampoA1='" & NumFatt & "'"
            Dim cmd11 As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim dr11 As OleDb.OleDbDataReader = cmd11.ExecuteReader()
            dr11.Read()
            TextBox25.Text = dr11(0).ToString
            dr11.Close()
        End If

        Dim quantita4 As Integer
        strSQL = "SELECT count(CampoA2) FROM Table02 WHERE CampoA1='" & NumFatt & "'"
        Dim cmd14 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim dr14 As OleDb.OleDbDataReader = cmd14.ExecuteReader()
        dr14.Read()
        quantita4 = dr14(0)
        dr14.Close()
        If quantita4 > 0 Then
            strSQL = "SELECT CampoA5 FROM Table02 WHERE CampoA1='" & NumFatt & "'"
            Dim cmd15 As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim dr15 As OleDb.OleDbDataReader = cmd15.ExecuteReader()
            dr15.Read()
            TextBox24.Text = dr15(0).ToString
            dr15.Close()
        End If

        Dim quantita5 As Integer
        strSQL = "SELECT count(CampoA2) FROM Table02 WHERE CampoA1='" & NumFatt & "'"
        Dim cmd16 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim dr16 As OleDb.OleDbDataReader = cmd16.ExecuteReader()
        dr16.Read()
        quantita5 = dr16(0)
        dr16.Close()
        If quantita5 > 0 Then
            strSQL = "SELECT Data01 FROM Table02 WHERE CampoA1='" & NumFatt & "'"
            Dim cmd17 As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim dr17 As OleDb.OleDbDataReader = cmd17.ExecuteReader()
            dr17.Read()

            Dim dateInsPaga1 As String = dr17(0).ToString()
            Dim dateInsPaga As Date

            ' A Data01 value that parses as a date is used. Anything else, including an empty
            ' value, makes the picker show today's date.
            If Date.TryParse(dateInsPaga1, dateInsPaga) Then
                dateInsPaga = CDate(dateInsPaga1)
            Else
                dateInsPaga = Date.Today.Day & "/" & Date.Today.Month & "/" & Date.Today.Year
            End If
            DateTimePicker1.Value = dateInsPaga

            dr17.Close()
        End If

Err_Handler:

        If Err.Number <> 0 Then
            ' Only dr1 is closed here, because the first read is where a missing note shows up.
            If dr1 IsNot Nothing AndAlso Not dr1.IsClosed Then dr1.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " " & "Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " " & "Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Loads the ContenutoDDT lines of the selected note into DataGridView1. It also builds the
    ''' per-VAT totals in DataGridView2 (four rows: exempt, 4, 10, 20) and the grand totals in
    ''' DataGridView3 (one row). It looks up the DDT ID again from ComboBox7 and ComboBox1.
    ''' </summary>
    Private Sub riempirighefattura()
        On Error GoTo Err_Handler


        Dim MyCmd As New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        MyCmd.Connection = objConnection

        Dim strSQL As String
        Dim NumRig As Integer
        Dim NumFatt As Integer


        strSQL = "SELECT ID FROM DDT WHERE (Numero=? AND Anno=?)"
        Dim cmd5 As New OleDb.OleDbCommand(strSQL, objConnection)
        cmd5.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd5.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr5 As OleDb.OleDbDataReader = cmd5.ExecuteReader()
        dr5.Read()
        NumFatt = dr5(0)
        dr5.Close()

        Dim i As Integer

        strSQL = "SELECT count(*) FROM ContenutoDDT WHERE Fattura=" & NumFatt & ""
        Dim cmd As New OleDbCommand(strSQL, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        NumRig = CInt(dr(0))
        dr.Close()

        If NumRig > 0 Then
            ' Grid rows are added once, sized by the count, and the loop then reads exactly NumRig
            ' rows from SELECT *. Columns are taken by position, so changing the ContenutoDDT
            ' column order changes what each cell shows.
            DataGridView1.Rows.Add(NumRig)
            DataGridView2.Rows.Add(4)
            DataGridView3.Rows.Add(1)

            strSQL = "SELECT * FROM ContenutoDDT WHERE Fattura=" & NumFatt & ""
            Dim cmd2 As New OleDbCommand(strSQL, objConnection)
            Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader()
            For i = 0 To NumRig - 1
                dr2.Read()
                ' Cell mapping: 0 ← column 3, 1 quantity ← column 4, 2 ← column 8, 3 ← column 2,
                ' then price, total, VAT, discount and the final amount in cells 4 to 8.
                DataGridView1.Rows(i).Cells(0).Value = dr2(3).ToString
                DataGridView1.Rows(i).Cells(1).Value = dr2(4).ToString
                DataGridView1.Rows(i).Cells(2).Value = dr2(8).ToString
                DataGridView1.Rows(i).Cells(3).Value = dr2(2).ToString
                Dim prezzo As Double = dr2(5).ToString
                ' Unit price rounded to two places with midpoints away from zero; for example
                ' 0.125 shows as 0.13.
                DataGridView1.Rows(i).Cells(4).Value = Math.Round(prezzo, 2, MidpointRounding.AwayFromZero)
                ' The line total uses the unrounded stored values, not the rounded price. Quantity
                ' 3 at 0.125 gives 0.375, shown as 0.38.
                prezzo = dr2(4) * dr2(5)
                DataGridView1.Rows(i).Cells(5).Value = Math.Round(prezzo, 2, MidpointRounding.AwayFromZero) 'prezzo totale
                ' The stored rate is a fraction: zero shows "Esente", and any other rate is
                ' multiplied by 100 to show a percentage. The branches below match a rate only
                ' when this product prints exactly as 4, 10 or 20.
                If dr2(6) = 0 Then
                    DataGridView1.Rows(i).Cells(6).Value = "Esente"
                Else
                    DataGridView1.Rows(i).Cells(6).Value = dr2(6) * 100 'iva
                End If

                DataGridView1.Rows(i).Cells(7).Value = dr2(7) 'sconto
                prezzo = dr2(4) * dr2(5) - dr2(7) + (dr2(4) * dr2(5) - dr2(7)) * dr2(6)
                ' Any discount other than zero, also one of 0.50, takes this branch.
                If DataGridView1.Rows(i).Cells(7).Value <> 0 Then
                    ' With price p, quantity q, discount s and rate r, the final amount is
                    ' round((p + (p - s/q)·r/100)·q - s, 2), which equals (p·q - s)·(1 + r/100).
                    ' VAT therefore applies to the discounted amount. For example, p = 10, q = 2,
                    ' s = 2, r = 10 gives 18 × 1.1 = 19.80.
                    Dim prezzounitarionetto As Double = DataGridView1.Rows(i).Cells(4).Value
                    Dim scontograntotale As Double = DataGridView1.Rows(i).Cells(7).Value
                    Dim quantita As Double = DataGridView1.Rows(i).Cells(1).Value
                    Dim variabile0 As Double
                    Dim iva As Object = DataGridView1.Rows(i).Cells(6).Value
                    ' The "Esente" text is checked first, so the numeric comparisons only see a
                    ' number.
                    If iva.ToString() = "Esente" Then
                        variabile0 = 0
                    ElseIf iva = 4 Then
                        variabile0 = 4
                    ElseIf iva = 10 Then
                        variabile0 = 10
                    ElseIf iva = 20 Then
                        variabile0 = 20
                    End If
                    Dim scontoRiga As Double = Math.Round(Math.Round((prezzounitarionetto * quantita - scontograntotale), 2, MidpointRounding.AwayFromZero) * variabile0 / 100, 2, MidpointRounding.AwayFromZero)
                    Dim prezzofinale As Object = Math.Round(((prezzounitarionetto + (prezzounitarionetto - (scontograntotale / quantita)) * variabile0 / 100) * quantita - scontograntotale), 2, MidpointRounding.AwayFromZero)
                    DataGridView1.Rows(i).Cells(8).Value = prezzofinale
                Else
                    ' In this branch the rate is matched on the cell's text rather than compared
                    ' as a number.
                    Dim c As String = DataGridView1.Rows(i).Cells(6).Value.ToString()
                    Dim variabile As Double
                    Select Case c
                        Case "Esente"
                            variabile = 0
                        Case "4"
                            variabile = 4
                        Case "10"
                            variabile = 10
                        Case "20"
                            variabile = 20
                    End Select

                    ' The discount is zero here. The gross unit price is rounded before it is
                    ' multiplied by quantity, and the product is not rounded again. For example,
                    ' 10.00 at 4% with quantity 3 gives 10.40 × 3 = 31.20.
                    DataGridView1.Rows(i).Cells(8).Value = Math.Round(DataGridView1.Rows(i).Cells(4).Value + DataGridView1.Rows(i).Cells(4).Value * (variabile / 100) - DataGridView1.Rows(i).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(i).Cells(1).Value
                End If

                ' Chooses the DataGridView2 row for this line's VAT bracket: Esente → 0, 4 → 1, 10
                ' → 2, 20 → 3. Any other rate text keeps the initial 0 and is added to the exempt
                ' row.
                Dim variabile1 As Integer = 0
                Select Case DataGridView1.Rows(i).Cells(6).Value.ToString()
                    Case "Esente"
                        variabile1 = 0
                    Case "4"
                        variabile1 = 1
                    Case "10"
                        variabile1 = 2
                    Case "20"
                        variabile1 = 3
                End Select
                ' Per bracket, cell 0 sums line totals before discount and VAT, cell 2 sums
                ' discounts, and cell 3 sums final amounts. Cell 1 is not written here. Sums start
                ' from the new rows' empty cells.
                DataGridView2.Rows(variabile1).Cells(0).Value = (DataGridView2.Rows(variabile1).Cells(0).Value + DataGridView1.Rows(i).Cells(5).Value) * 1
                DataGridView2.Rows(variabile1).Cells(2).Value = DataGridView2.Rows(variabile1).Cells(2).Value + DataGridView1.Rows(i).Cells(7).Value * 1
                DataGridView2.Rows(variabile1).Cells(3).Value = (DataGridView2.Rows(variabile1).Cells(3).Value + DataGridView1.Rows(i).Cells(8).Value) * 1

                ' DataGridView3 row 0 holds the overall discount in cell 0 and the overall final
                ' amount in cell 1, summed over all lines regardless of bracket.
                DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + DataGridView1.Rows(i).Cells(7).Value * 1
                DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + DataGridView1.Rows(i).Cells(8).Value * 1

            Next i
            dr2.Close()
        End If

Err_Handler:

        ' The same handler as in the other procedures. The lines added before the error stay in
        ' the grids, and their totals cover only those lines.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " " & "Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " " & "Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

End Class
