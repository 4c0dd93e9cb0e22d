' Runs the row-entry part of an order form. It fills the measure and payment dropdowns from a Jet
' database over OLE DB, checks the typed quantity, amount and client amount, and adds a row to the
' order grid. Each edit of a row field reruns the same check that enables Button5. Button5 then
' inserts the row, adds its amounts to the per-rate totals in DataGridView2 and the overall totals
' in DataGridView3, and pads the touched amounts to two decimals. Amounts are comma-decimal text
' that VB's implicit conversion turns into numbers, and database errors are shown and appended to
' Error.log beside the executable.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class RevOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built once per form instance from the path in Principale.TextBox5, so that path must be set
    ''' before this form is created. riempiMisura and riempiPagamento open it only when it is closed
    ''' and never close it, so later queries reuse the open connection.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")


    ''' <summary>
    ''' aggiornatotali compares these, in this order, with ComboBox3.Text to choose DataGridView2
    ''' row 0 to 3. The first equal value wins.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can attach to these controls.
    ''' </summary>
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Button3 As Button
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Button4 As Button
    Friend WithEvents Button2 As Button

    ''' <summary>
    ''' Swallowing every key makes ComboBox3 pick-only, so its text comes from its list. ComboBox2
    ''' and ComboBox8 get the same treatment below.
    ''' </summary>
    Private Sub ComboBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox3.KeyPress
        e.Handled = True
    End Sub
    Private Sub ComboBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox2.KeyPress
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Despite its name, this handles ComboBox8.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox8.KeyPress
        e.Handled = True
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ModCliente.Show()
    End Sub
    ''' <summary>
    ''' Also handles ComboBox8. Button6 is enabled only when the order grid already holds a row and
    ''' a payment is chosen in ComboBox4.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        Button3.Enabled = True
        riempidaticlienti()
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        riempidaticlienti()
    End Sub

    Private Sub riempiMisura()
        On Error GoTo loaderror
        ComboBox2.Items.Clear()
        ' Opens the shared connection only if it is closed and leaves it open, so this can run
        ' before or after riempiPagamento without reopening.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String
        Dim cmd As OleDbCommand
        Dim myRead As OleDbDataReader
        Dim cont As Integer
        ' The row count decides whether the name query runs at all and how many rows the loop
        ' reads. An empty Misura table leaves ComboBox2 empty.
        sql = "SELECT count(*) FROM Misura "
        cmd = New OleDbCommand(sql, objConnection)
        myRead = cmd.ExecuteReader()
        myRead.Read()
        cont = myRead(0)
        myRead.Close()

        If cont > 0 Then
            sql = "SELECT Nome FROM Misura "
            cmd = New OleDbCommand(sql, objConnection)
            myRead = cmd.ExecuteReader()

            ' Reads exactly cont rows and adds each Nome in the order the reader returns them.
            For i As Integer = 0 To cont - 1
                myRead.Read()
                ComboBox2.Items.Add(myRead(0))
            Next
            myRead.Close()
        End If


' Also reached on success, when Err.Number is 0 and nothing is shown or logged. On failure the
' user sees the error number, and one line with the time, number, Err.Erl and description is
' appended to Error.log in the startup folder.
loaderror:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Same count-then-read steps as riempiMisura, filling ComboBox4 from Pagamento. The Button6
    ''' checks need ComboBox4 to have text.
    ''' </summary>
    Private Sub riempiPagamento()
        On Error GoTo loaderror
        ComboBox4.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String
        Dim cmd As OleDbCommand
        Dim myRead As OleDbDataReader
        Dim cont As Integer
        sql = "SELECT count(*) FROM Pagamento "
        cmd = New OleDbCommand(sql, objConnection)
        myRead = cmd.ExecuteReader()
        myRead.Read()
        cont = myRead(0)
        myRead.Close()

        If cont > 0 Then
            sql = "SELECT Nome FROM Pagamento "
            cmd = New OleDbCommand(sql, objConnection)
            myRead = cmd.ExecuteReader()

            For i As Integer = 0 To cont - 1
                myRead.Read()
                ComboBox4.Items.Add(myRead(0))
            Next
            myRead.Close()
        End If


loaderror:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    
    Private Sub TextBox10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        ' Lets through digits, backspace (code 8) and comma (code 44), the decimal separator these
        ' fields use. Key filtering only covers typing, so Leave checks the finished text again.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then e.Handled = True
    End Sub
    Private Sub TextBox10_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.Leave
        If TextBox10.Text = "" Then TextBox10.Text = ""
        ' Splitting on commas gives one more piece than there are commas, so UBound > 1 means two
        ' or more commas. "1,5" gives UBound 1 and is kept, while "1,5,2" gives 2 and is cleared
        ' with a message.
        If UBound(Split(TextBox10.Text, ",")) > 1 Then TextBox10.Text = "" : MsgBox("Quantità NON corretta")
    End Sub

    Private Sub TextBox10_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        On Error Resume Next
        ' Resume Next stops a text that cannot convert from halting the handler, and the variable
        ' keeps 0. The multiplications convert the text with the current culture, so "10,50" reads
        ' as 10.5 only where comma is the decimal separator.
        Dim TOTCLI As Double = TextBox14.Text * 1
        Dim TOTREG As Double = TextBox12.Text * 1 * TextBox10.Text
        ' Button5 needs every field filled, a discount the conversion can read (a TOTCLI left at
        ' 0 would pass) and the client total no greater than amount times quantity. For example,
        ' 10,50 × 2 = 21, so a client total of 20 enables it and 22 does not. VB And evaluates
        ' every operand.
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And IsNumeric(TextBox14.Text) And TOTCLI <= TOTREG Then

            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' TextBox11 is one of the required fields, so its changes rerun the same Button5 check.
    ''' </summary>
    Private Sub TextBox11_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        On Error Resume Next
        Dim TOTCLI As Double = TextBox14.Text * 1
        Dim TOTREG As Double = TextBox12.Text * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And IsNumeric(TextBox14.Text) And TOTCLI <= TOTREG Then

            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    Private Sub TextBox12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then e.Handled = True
    End Sub
    Private Sub TextBox12_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.Leave
        ' An empty amount becomes the "0,00" placeholder, and so does one with two or more commas.
        If TextBox12.Text = "" Then TextBox12.Text = "0,00"
        If UBound(Split(TextBox12.Text, ",")) > 1 Then TextBox12.Text = "0,00" : MsgBox("Cifra NON corretta")
    End Sub

    Private Sub TextBox12_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox12.MouseClick
        ' Clicking the placeholder clears it so typing starts from an empty box. Any other value
        ' is kept.
        If TextBox12.Text = "0,00" Then TextBox12.Text = ""
    End Sub


    Private Sub TextBox12_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        On Error Resume Next
        Dim TOTCLI As Double = TextBox14.Text * 1
        If TextBox14.Text <> "" Then TOTCLI = TextBox14.Text
        Dim TOTREG As Double = TextBox12.Text * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And IsNumeric(TextBox14.Text) And TOTCLI <= TOTREG Then

            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
        ' Button4 needs an amount and a rate other than "Esente". An empty rate or "Esente"
        ' disables it.
        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If


    End Sub

    Private Sub TextBox14_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then e.Handled = True
    End Sub
    Private Sub TextBox14_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox14.Leave
        ' Same placeholder and comma rules as TextBox12.
        If TextBox14.Text = "" Then TextBox14.Text = "0,00"
        If UBound(Split(TextBox14.Text, ",")) > 1 Then TextBox14.Text = "0,00" : MsgBox("Cifra NON corretta")
    End Sub

    Private Sub TextBox14_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox14.MouseClick
        If TextBox14.Text = "0,00" Then TextBox14.Text = ""
    End Sub

    Private Sub TextBox14_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        On Error Resume Next
        Dim TOTCLI As Double = TextBox14.Text * 1
        Dim TOTREG As Double = TextBox12.Text * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And IsNumeric(TextBox14.Text) And TOTCLI <= TOTREG Then

            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If

    End Sub


    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        On Error Resume Next
        ' Converts without *1, which is the same implicit conversion. Under Resume Next a failed
        ' conversion leaves TOTCLI at 0.
        Dim TOTCLI As Double = TextBox14.Text
        Dim TOTREG As Double = TextBox12.Text * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And IsNumeric(TextBox14.Text) And TOTCLI <= TOTREG Then  'TOTALECLIENTE <= TOTALEREGISTRATO

            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        On Error Resume Next
        Dim TOTCLI As Double = TextBox14.Text
        Dim TOTREG As Double = TextBox12.Text * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And IsNumeric(TextBox14.Text) And TOTCLI <= TOTREG Then  'TOTALECLIENTE <= TOTALEREGISTRATO

            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
        ' Rate "0" shows ComboBox6, TextBox13 and their two labels. Any other rate hides them only
        ' while ARTIVA is 0; otherwise their visibility stays as it was.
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

        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' And binds tighter than Or, so this reads as (Button3 enabled and a payment chosen) or
        ' TextBox20 filled or (TextBox21 and TextBox19 both filled). Button3 becomes enabled once
        ' a client is picked in ComboBox8.
        If Button3.Enabled = True And ComboBox4.Text <> "" Or _
        (TextBox20.Text <> "" Or TextBox21.Text <> "" And TextBox19.Text <> "") Then

            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' aggiornatotali and sistemadecimali both work on the last row of DataGridView1, so they
        ' follow inserisciriga. Totals are summed before padding, so the padding pass also formats
        ' the new totals.
        inserisciriga()
        aggiornatotali()
        sistemadecimali()
        Button2.Visible = False ' rendiamo invisibile la possibilità di registrare la riga poichè abbiamo solo premuto bottone inserisciriga 

    End Sub
    ''' <summary>
    ''' Pads amounts to two decimals in comma form by string work alone. A comma one place from the
    ''' end gets "0", a trailing comma gets "00", no comma gets ",00", and two or more decimals are
    ''' left alone. For example "12,5" becomes "12,50", "12," and "12" become "12,00", and "12,345"
    ''' is unchanged. It touches cells 4, 5, 7 and 8 of the last order row, columns 0, 2 and 3 of
    ''' DataGridView2's four rows, and both cells of DataGridView3's first row.
    ''' </summary>
    Private Sub sistemadecimali()
        Dim DecimeVal As Object = ""
        Dim d As String
        'controllo le decimali sulla colonna importo
        d = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value
        ' UBound 1 means exactly one comma. A text with two or more commas also falls to the Else
        ' and gets ",00" appended.
        If UBound(Split(d, ",")) = 1 Then
            If d.LastIndexOf(",") = d.Length - 2 Then
                DecimeVal = "0"
            ElseIf d.LastIndexOf(",") = d.Length - 1 Then
                DecimeVal = "00"
            Else
                DecimeVal = ""
            End If
        Else
            DecimeVal = ",00"
        End If

        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = d & DecimeVal

        'controllo le decimali sulla colonna prezzoafinel
        d = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value
        DecimeVal = ""
        If UBound(Split(d, ",")) = 1 Then
            If d.LastIndexOf(",") = d.Length - 2 Then
                DecimeVal = "0"
            ElseIf d.LastIndexOf(",") = d.Length - 1 Then
                DecimeVal = "00"
            Else
                DecimeVal = ""
            End If
        Else
            DecimeVal = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = d & DecimeVal

        'controllo le decimali sulla colonna prezzoclienteafinel
        d = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value
        DecimeVal = ""
        If UBound(Split(d, ",")) = 1 Then
            If d.LastIndexOf(",") = d.Length - 2 Then
                DecimeVal = "0"
            ElseIf d.LastIndexOf(",") = d.Length - 1 Then
                DecimeVal = "00"
            Else
                DecimeVal = ""
            End If
        Else
            DecimeVal = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value = d & DecimeVal

        'controllo le decimali sulla colonna importocliente
        d = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value
        DecimeVal = ""
        If UBound(Split(d, ",")) = 1 Then
            If d.LastIndexOf(",") = d.Length - 2 Then
                DecimeVal = "0"
            ElseIf d.LastIndexOf(",") = d.Length - 1 Then
                DecimeVal = "00"
            Else
                DecimeVal = ""
            End If
        Else
            DecimeVal = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = d & DecimeVal

        d = ""
        ' Assigning a cell to the String d turns numeric totals written by aggiornatotali into
        ' text, so a Double 21 becomes "21" and then "21,00". Column 1 is skipped and keeps its
        ' value.
        For j As Integer = 0 To 3 ' dataGridView2
            For n As Integer = 0 To 3
                If n <> 1 Then
                    d = DataGridView2.Rows(j).Cells(n).Value
                    DecimeVal = ""
                    If UBound(Split(d, ",")) = 1 Then
                        If d.LastIndexOf(",") = d.Length - 2 Then
                            DecimeVal = "0"
                        ElseIf d.LastIndexOf(",") = d.Length - 1 Then
                            DecimeVal = "00"
                        Else
                            DecimeVal = ""
                        End If
                    Else
                        DecimeVal = ",00"
                    End If
                    DataGridView2.Rows(j).Cells(n).Value = d & DecimeVal
                End If
            Next
        Next

        d = ""

        ' The two grand totals that aggiornatotali adds to.
        For j As Integer = 0 To 1 ' dataGridView3
            d = DataGridView3.Rows(0).Cells(j).Value
            DecimeVal = ""
            If UBound(Split(d, ",")) = 1 Then
                If d.LastIndexOf(",") = d.Length - 2 Then
                    DecimeVal = "0"
                ElseIf d.LastIndexOf(",") = d.Length - 1 Then
                    DecimeVal = "00"
                Else
                    DecimeVal = ""
                End If
            Else
                DecimeVal = ",00"
            End If
            DataGridView3.Rows(0).Cells(j).Value = d & DecimeVal
        Next


    End Sub

    ''' <summary>
    ''' Adds the newest order row into the running totals. Its cell 5 goes into column 0, cell 7
    ''' into column 2 and cell 8 into column 3 of the DataGridView2 row chosen by rate, and cells 7
    ''' and 8 go into DataGridView3's first row. Nothing is subtracted, so each call counts the last
    ''' row once more.
    ''' </summary>
    Private Sub aggiornatotali()
        On Error GoTo loaderror
        Dim riga As Integer = 0
        ' Select Case tries FIVA1 to FIVA4 in order. With no match riga keeps 0, so the row is
        ' added to the first rate's totals.
        Select Case ComboBox3.Text
            Case FIVA1
                riga = 0
            Case FIVA2
                riga = 1
            Case FIVA3
                riga = 2
            Case FIVA4
                riga = 3
        End Select


        DataGridView2.Rows(riga).Cells(0).Value = (DataGridView2.Rows(riga).Cells(0).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value) * 1
        ' Multiplying the row's cell by 1 makes it a number, so + adds instead of joining text.
        ' For example, a total of 21 plus "10,50" gives 31.5 in a comma-decimal culture, which
        ' sistemadecimali later writes as "31,50".
        DataGridView2.Rows(riga).Cells(2).Value = DataGridView2.Rows(riga).Cells(2).Value + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1)
        DataGridView2.Rows(riga).Cells(3).Value = (DataGridView2.Rows(riga).Cells(3).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value) * 1

        DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1)
        DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value * 1)

' As in riempiMisura, this is reached on success with Err.Number 0 and then does nothing.
loaderror:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If


    End Sub

End Class
