' Builds the line items of the ModDDT form: input boxes and combo boxes describe one row,
' inserisciriga turns them into a new DataGridView1 row with computed totals, and aggiornatotali
' adds that row into the per-rate summary in DataGridView2 and the grand totals in DataGridView3.
' Button5_Click runs the two steps in that order and uses the shared flag rigaInserita so that
' totals are updated only after a successful insert. The TextChanged and SelectedIndexChanged
' handlers keep Button5 enabled only while every field is filled in and the amount in TextBox14
' does not exceed TextBox12 times TextBox10. riempiMisura and riempiPagamento fill ComboBox2 and
' ComboBox4 from the Misura and Pagamento tables over objConnection.
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Partial Public Class ModDDT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts unset, and an unset Object compares equal to 0. inserisciriga sets it to 1 once a row
    ''' with rate "Esente" is added; after that, ComboBox3_SelectedIndexChanged no longer hides the
    ''' exemption controls.
    ''' </summary>
    Dim ARTIVA As Object
    ''' <summary>
    ''' Set to False at the start of inserisciriga and to True only after every cell of the new row
    ''' is written, so Button5_Click can skip aggiornatotali when an insert failed.
    ''' </summary>
    Dim rigaInserita As Boolean

    ''' <summary>
    ''' Counts the rows of Misura first, then reads exactly that many Nome values into ComboBox2. If
    ''' the count is zero, the second query is never run and the list stays empty.
    ''' </summary>
    Private Sub riempiMisura()
        On Error GoTo errHandler
        Dim myReaderle As OleDbDataReader
        ComboBox2.Items.Clear()

        ' A State of 0 is ConnectionState.Closed, so the shared connection is opened only when it
        ' is not already open.
        If objConnection.State = 0 Then objConnection.Open()

        Dim strsql As String
        strsql = "SELECT count(*) FROM Misura "

        Dim cmd As OleDbCommand
        cmd = New OleDbCommand(strsql, objConnection)

        Dim myReader As OleDbDataReader
        myReader = cmd.ExecuteReader()

        myReader.Read()
        Dim numrecord As Integer = myReader.GetValue(0)

        myReader.Close()

        If numrecord > 0 Then

            strsql = "SELECT Nome FROM Misura "

            Dim cmdle As OleDbCommand
            cmdle = New OleDbCommand(strsql, objConnection)

            myReaderle = cmdle.ExecuteReader()

            ' The loop is bounded by the earlier count, not by the result of Read.
            For numriga = 0 To numrecord - 1
                myReaderle.Read()
                ComboBox2.Items.Add(myReaderle.GetValue(0))
            Next

            myReaderle.Close()
        End If
' Normal flow also reaches this label; the Err.Number check tells a real error apart from a normal
' finish.
errHandler:
        ' myReaderle is declared at the top of the method, so the handler can still see it and
        ' close a reader that an error left open.
        If Not myReaderle Is Nothing AndAlso Not myReaderle.IsClosed Then myReaderle.Close()
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line to Error.log in the application folder, with day/month/year, hour
            ' and minute, the error number, the position Erl reports, the form name and the
            ' description.
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Same two-query pattern as riempiMisura, filling ComboBox4 with the Nome values of Pagamento.
    ''' </summary>
    Private Sub riempiPagamento()
        On Error GoTo errHandler
        ComboBox4.Items.Clear()

        If objConnection.State = 0 Then objConnection.Open()


        Dim strsql As String
        strsql = "SELECT count(*) FROM Pagamento "

        Dim cmd As OleDbCommand
        cmd = New OleDbCommand(strsql, objConnection)

        Dim myReader As OleDbDataReader
        myReader = cmd.ExecuteReader()

        myReader.Read()
        Dim numrecord As Integer = myReader.GetValue(0)

        myReader.Close()

        If numrecord > 0 Then

            strsql = "SELECT Nome FROM Pagamento "

            Dim cmdle As OleDbCommand
            cmdle = New OleDbCommand(strsql, objConnection)

            Dim myReaderle As OleDbDataReader
            myReaderle = cmdle.ExecuteReader()

            For numriga = 0 To numrecord - 1
                myReaderle.Read()
                ComboBox4.Items.Add(myReaderle.GetValue(0))
            Next

            myReaderle.Close()
        End If
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Lets through only digits, backspace (code 8) and comma (code 44), so the comma is the only
    ''' decimal separator that can be typed.
    ''' </summary>
    Private Sub TextBox10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox10_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.Leave
        If TextBox10.Text = "" Then
            TextBox10.Text = ""
        End If
        ' More than one comma gives Split more than two parts. For example "1,2,3" gives UBound 2,
        ' so the box is cleared.
        If UBound(Split(TextBox10.Text, ",")) > 1 Then
            TextBox10.Text = ""
            MsgBox("Quantità NON corretta")
        End If
    End Sub
    ''' <summary>
    ''' Under Resume Next, a failed conversion of an empty or partial box skips that assignment, and
    ''' prezzo or quantita stays 0. The enabling test then relies on the emptiness checks.
    ''' </summary>
    Private Sub TextBox10_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        On Error Resume Next
        Dim prezzo As Double = (TextBox14.Text * 1)
        Dim quantita As Double = (TextBox12.Text * 1) * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            ' Button5 stays enabled only while the TextBox14 amount is at most price times
            ' quantity. For example, price 5 and quantity 3 give 15, so 20 disables it and 15
            ' enables it.
            If prezzo <= quantita Then
                Button5.Enabled = True

            Else
                Button5.Enabled = False
            End If
        Else
            Button5.Enabled = False
        End If
    End Sub
    Private Sub TextBox11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        On Error Resume Next
        Dim prezzo As Double = (TextBox14.Text * 1)
        Dim quantita As Double = (TextBox12.Text * 1) * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            If prezzo <= quantita Then
                Button5.Enabled = True

            Else
                Button5.Enabled = False
            End If
        Else
            Button5.Enabled = False
        End If
    End Sub
    Private Sub TextBox12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' An empty box becomes "0,00", and text with two or more commas is reset to "0,00" with a
    ''' warning.
    ''' </summary>
    Private Sub TextBox12_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.Leave
        If TextBox12.Text = "" Then
            TextBox12.Text = "0,00"
        End If
        If UBound(Split(TextBox12.Text, ",")) > 1 Then
            TextBox12.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub
    ''' <summary>
    ''' Clicking clears the "0,00" placeholder that the Leave handler puts in, so typing starts from
    ''' an empty box.
    ''' </summary>
    Private Sub TextBox12_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox12.MouseClick
        If TextBox12.Text = "0,00" Then
            TextBox12.Text = ""

        End If
    End Sub
    ''' <summary>
    ''' Besides the Button5 check shared with the other handlers, this one also decides Button4.
    ''' Button4 is enabled only when a price is present and a rate other than "Esente" is chosen.
    ''' </summary>
    Private Sub TextBox12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        On Error Resume Next
        Dim prezzo As Double = (TextBox14.Text * 1)
        If TextBox14.Text <> "" Then
            prezzo = TextBox14.Text
        End If
        Dim quantita As Double = (TextBox12.Text * 1) * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            If prezzo <= quantita Then
                Button5.Enabled = True

            Else
                Button5.Enabled = False
            End If
        Else
            Button5.Enabled = False
        End If

        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If

    End Sub
    Private Sub TextBox14_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TextBox14_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox14.Leave
        If TextBox14.Text = "" Then
            TextBox14.Text = "0,00"
        End If
        If UBound(Split(TextBox14.Text, ",")) > 1 Then
            TextBox14.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub
    Private Sub TextBox14_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox14.MouseClick
        If TextBox14.Text = "0,00" Then
            TextBox14.Text = ""

        End If
    End Sub
    Private Sub TextBox14_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        On Error Resume Next
        Dim prezzo As Double = (TextBox14.Text * 1)
        Dim quantita As Double = (TextBox12.Text * 1) * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            If prezzo <= quantita Then
                Button5.Enabled = True

            Else
                Button5.Enabled = False
            End If
        Else
            Button5.Enabled = False
        End If


    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        On Error Resume Next
        Dim prezzo As Double = TextBox14.Text
        Dim quantita As Double = (TextBox12.Text * 1) * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            If prezzo <= quantita Then
                Button5.Enabled = True

            Else
                Button5.Enabled = False
            End If
        Else
            Button5.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Repeats the Button5 check and also shows the exemption controls (ComboBox6, TextBox13 and
    ''' the two labels) when "Esente" is chosen.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        On Error Resume Next
        Dim prezzo As Double = TextBox14.Text
        Dim quantita As Double = (TextBox12.Text * 1) * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            If prezzo <= quantita Then
                Button5.Enabled = True
            Else
                Button5.Enabled = False
            End If
        Else
            Button5.Enabled = False
        End If
        If ComboBox3.Text = "Esente" Then
            ComboBox6.Visible = True
            TextBox13.Visible = True
            Label17.Visible = True
            Label18.Visible = True
        Else
            ' The controls are hidden only while no exempt row has been inserted. Once ARTIVA is 1
            ' they stay visible.
            If ARTIVA = 0 Then
                ComboBox6.Visible = False
                TextBox13.Visible = False
                Label17.Visible = False
                Label18.Visible = False
            End If
        End If
        ' Same Button4 rule as in TextBox12_TextChanged, re-run here because the rate has changed.
        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Button6 also needs Button3 enabled and a payment chosen in ComboBox4. It is re-evaluated on
    ''' each insert attempt.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Button3.Enabled = True And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If

        inserisciriga()
        If rigaInserita Then aggiornatotali()

    End Sub
    ''' <summary>
    ''' Must run only right after a successful inserisciriga, because it reads the last row of
    ''' DataGridView1 as the row just added.
    ''' </summary>
    Private Sub aggiornatotali()
        On Error GoTo errHandler
        Dim indiceriga As Integer = 0
        ' Maps the rate to the summary row in DataGridView2: "Esente" to 0, "4" to 1, "10" to 2,
        ' "20" to 3. Any other text keeps index 0.
        Select Case ComboBox3.Text
            Case "Esente"
                indiceriga = 0
            Case "4"
                indiceriga = 1
            Case "10"
                indiceriga = 2
            Case "20"
                indiceriga = 3
        End Select
        ' Cell 0 of the summary row collects the amount before discount (column 5), cell 2
        ' collects the discount (column 7), and cell 3 collects the total with tax (column 8).
        DataGridView2.Rows(indiceriga).Cells(0).Value = (DataGridView2.Rows(indiceriga).Cells(0).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value) * 1
        ' Column 7 holds text built with &. Multiplying by 1 turns it into a number first, so +
        ' adds instead of joining strings.
        DataGridView2.Rows(indiceriga).Cells(2).Value = DataGridView2.Rows(indiceriga).Cells(2).Value + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1)
        DataGridView2.Rows(indiceriga).Cells(3).Value = ((DataGridView2.Rows(indiceriga).Cells(3).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value) * 1)
        ' DataGridView3 row 0 keeps grand totals across all rates: cell 0 for discounts and cell 1
        ' for totals with tax.
        DataGridView3.Rows(0).Cells(0).Value = (DataGridView3.Rows(0).Cells(0).Value) + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value) * 1
        DataGridView3.Rows(0).Cells(1).Value = (DataGridView3.Rows(0).Cells(1).Value) + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value) * 1

errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Row count is taken before On Error so the handler can tell whether Rows.Add already ran and
    ''' remove that partial row.
    ''' </summary>
    Private Sub inserisciriga()
        Dim righe As Integer = DataGridView1.Rows.Count
        On Error GoTo errHandler
        rigaInserita = False
        DataGridView1.Rows.Add(1)
        Dim segno As Object
        ' A price with exactly one comma is stored as typed. Otherwise ",00" is appended, so "12"
        ' becomes "12,00" and "12,5" stays "12,5".
        If UBound(Split(TextBox12.Text, ",")) = 1 Then
            segno = ""
        Else
            segno = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = TextBox11.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = TextBox12.Text & segno
        ' Exempt rows store rate 0 in column 6 and lock ComboBox6 once the first exempt row
        ' exists.
        If ComboBox3.Text = "Esente" Then
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = 0
            ARTIVA = 1
            ComboBox6.Enabled = False
        End If

        If ComboBox3.Text = "4" Or ComboBox3.Text = "10" Or ComboBox3.Text = "20" Then
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = ComboBox3.Text
        End If
        If UBound(Split(TextBox14.Text, ",")) = 1 Then
            segno = ""
        Else
            segno = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value = (TextBox14.Text * 1) & segno
        ' Column 5 is quantity times unit price. The comma text in both cells is converted by
        ' late-bound multiplication, which follows the current culture's number format.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value
        Dim TotaleRigaNetto As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value

        ' Any discount other than zero, also one below 1 (for example 0,50), takes this branch.
        If (1 * TextBox14.Text) <> 0 Then

            Dim RPrUnINettoscontato As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value
            Dim RPrTotINettoscontato As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value
            Dim RQta As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value
            Dim RIVA As Integer
            Select Case ComboBox3.Text
                Case "Esente"
                    RIVA = 0
                Case "4"
                    RIVA = 4
                Case "10"
                    RIVA = 10
                Case "20"
                    RIVA = 20
            End Select

            Dim ivarigacalcolata = Math.Round(Math.Round(RPrUnINettoscontato * RQta - RPrTotINettoscontato, 2, MidpointRounding.AwayFromZero) * RIVA / 100, 2, MidpointRounding.AwayFromZero)
            ' Spreads the discount over the quantity before adding tax, then subtracts it again.
            ' For example, unit 10, quantity 2, discount 4 and rate 10 give (10 + (10 - 2) * 0.1)
            ' * 2 - 4 = 17.6, which is net 16 plus tax 1.6.
            Dim lordototale = Math.Round(((RPrUnINettoscontato + ((RPrUnINettoscontato - (RPrTotINettoscontato) / RQta) * RIVA / 100))) * RQta - RPrTotINettoscontato, 2, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = lordototale
        Else
            ' Here the discount is zero, so the gross unit price is rounded and multiplied by quantity.
            ' Example: unit 10, rate 10, qty 2 gives round(10 + 1) * 2 = 22.
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = Math.Round(DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value * (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value / 100)) - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value
        End If
        ' Reached only if every cell was written without error, so this is the flag that lets
        ' Button5_Click update the totals.
        rigaInserita = True

errHandler:
        If Err.Number <> 0 Then
            ' Removes the half-filled row so that the grid and the totals stay consistent.
            ' rigaInserita stays False, so aggiornatotali is skipped.
            If DataGridView1.Rows.Count > righe Then DataGridView1.Rows.RemoveAt(DataGridView1.Rows.Count - 1)
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Setting these texts raises the TextChanged handlers. They then find empty fields and disable
    ''' Button5 and Button4.
    ''' </summary>
    Private Sub cancellariga()
        'svuota i campi della riga corrente
        TextBox10.Text = ""
        TextBox11.Text = ""
        TextBox12.Text = ""
        TextBox14.Text = ""
        ComboBox2.Text = ""
        ComboBox3.Text = ""
    End Sub
    ''' <summary>
    ''' Copies the clicked row back into the input fields. Columns 5 and 8 are derived values, so
    ''' they are not copied. An empty grid is ignored.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.RowCount = 0 Then
        Else
            ComboBox2.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value.ToString
            TextBox10.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value.ToString
            ComboBox5.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value.ToString
            TextBox11.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value.ToString
            TextBox12.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value.ToString
            ' Assigning SelectedItem on ComboBox3 raises its SelectedIndexChanged when the
            ' selection changes, which re-runs the button and exemption-control logic.
            ComboBox3.SelectedItem = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
            TextBox14.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value.ToString
            Button2.Visible = True
        End If
    End Sub
End Class
