' Handles the line-entry part of the invoice form. It loads unit names (Misura) and payment names
' (Pagamento) from a Jet database into combo boxes, filters keystrokes in the quantity and amount
' boxes, and re-checks whether Button5 (insert line) may be enabled each time an input changes.
' InserimentoRiga inserts a line by calling numerofattura, InserisciRiga, aggiornatotali and
' sistemadecimali in that order. aggiornatotali and sistemadecimali both work on the last row of
' DataGridView1, so the row must already be appended before they run. Amounts are handled as
' strings with a comma as the decimal separator.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Linq
Imports System.Security.Cryptography
Imports System.IO
Imports System.Math
Imports System.Data
Imports Excel = Microsoft.Office.Interop.Excel '    Import the Excel library.

Partial Public Class InsFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built when the form instance is created, so the database path is read from
    ''' Principale.TextBox5 only once. Later edits to that box do not affect a form that is already
    ''' open. The connection is opened on demand and is left open for later queries.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Compared with 0 in ComboBox3_SelectedIndexChanged to decide whether the extra fields are
    ''' hidden when the rate is not "0".
    ''' </summary>
    Dim ARTIVA As Object

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button

    'questo comboBox3
    Private Sub ComboBox3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox3.KeyPress
        ' Swallowing every key press means the value can only be picked from the list, not typed.
        e.Handled = True
        Return
    End Sub
    'questo Combobox2
    Private Sub ComboBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox2.KeyPress
        ' Same as ComboBox3: typing is blocked and only list selection changes the value.
        e.Handled = True
        Return
    End Sub
    'questo Combobox1
    Private Sub ComboBox1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens the ModCliente form with Show, so it is not modal and this form stays usable.
        ModCliente.Show()
    End Sub

    ''' <summary>
    ''' Button6 is enabled only when the grid already holds at least one line and a payment method
    ''' is chosen. Both parts of the test are always evaluated because And does not short-circuit.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        'qui se seleziono un cliente dalla combo faccio riempire caselle Associate
        Button3.Enabled = True
        riempidaticlienti()
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Toggling the check box re-runs the same customer fill routine used when a customer is
    ''' selected.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged

        riempidaticlienti()

    End Sub

    ''' <summary>
    ''' Counts the rows first, then reads exactly that many Nome values into ComboBox2. Any failure
    ''' goes to the handler, which shows a message and appends a line to Error.log.
    ''' </summary>
    Private Sub riempiMisura()

        On Error GoTo errorhandler
        ComboBox2.Items.Clear()

        ' The connection is reused across calls, so it is opened only when closed and is never
        ' closed here.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim mysql As String = "SELECT count(*) FROM Misura "
        Dim Cmd As New OleDbCommand(mysql, objConnection)
        Dim Rdr As OleDbDataReader = Cmd.ExecuteReader

        Dim conta As Integer
        Rdr.Read()
        conta = Rdr(0)
        ' The count reader is closed before the second command runs on the same connection.
        Rdr.Close()

        If conta > 0 Then
            Dim mysql1 As String = "SELECT Nome FROM Misura "
            Dim Cmd1 As New OleDbCommand(mysql1, objConnection)
            Dim Rdr1 As OleDbDataReader = Cmd1.ExecuteReader
            ' The loop is bounded by the earlier count rather than by the result of Read.
            For i As Integer = 0 To conta - 1
                Rdr1.Read()
                ComboBox2.Items.Add(Rdr1(0))
            Next
            Rdr1.Close()

        End If

        ' Exit Sub keeps normal flow from falling into the error handler.
        Exit Sub
' The log line joins day/month/year and hour:minute without zero padding, so minute 7 is written
' as "7", followed by the error number and description.
errorhandler:
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & _
               "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & _
                           Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & _
                           " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
                           " - Error Number: " & Err.Number & " Line:" & Err.Erl & _
                           " in Form " & Me.Name.ToString & _
                           " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub


    ''' <summary>
    ''' Mirrors riempiMisura for Pagamento into ComboBox4. That combo's text is what gates Button6.
    ''' </summary>
    Private Sub riempiPagamento()

        On Error GoTo errorhandler
        ComboBox4.Items.Clear()

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim mysql As String = "SELECT count(*) FROM Pagamento "
        Dim Cmd As New OleDbCommand(mysql, objConnection)
        Dim Rdr As OleDbDataReader = Cmd.ExecuteReader

        Dim conta As Integer
        Rdr.Read()
        conta = Rdr(0)
        Rdr.Close()

        If conta > 0 Then
            Dim mysql1 As String = "SELECT Nome FROM Pagamento "
            Dim Cmd1 As New OleDbCommand(mysql1, objConnection)
            Dim Rdr1 As OleDbDataReader = Cmd1.ExecuteReader
            For i As Integer = 0 To conta - 1
                Rdr1.Read()
                ComboBox4.Items.Add(Rdr1(0))
            Next
            Rdr1.Close()

        End If

        Exit Sub
errorhandler:
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & _
               "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & _
                           Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & _
                           " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
                           " - Error Number: " & Err.Number & " Line:" & Err.Erl & _
                           " in Form " & Me.Name.ToString & _
                           " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub
    ''' <summary>
    ''' Accepts only digits, backspace (code 8) and comma, so a quantity can never be typed
    ''' negative.
    ''' </summary>
    Private Sub TextBox10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = Asc(",") Then e.Handled = True
    End Sub

    Private Sub TextBox10_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox10.Leave
        If TextBox10.Text = "" Then
            TextBox10.Text = ""
        End If
        ' Split on comma yields one more part than there are commas. For example, "1,5" gives
        ' UBound 1 and is kept, while "1,2,3" gives UBound 2 and is cleared as invalid.
        If UBound(Split(TextBox10.Text, ",")) > 1 Then
            TextBox10.Text = ""
            MsgBox("Quantità NON corretta")
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next means a failed CDbl on empty or partial text leaves the variable at 0
    ''' instead of raising. CDbl follows the current culture, so "10,5" reads as 10.5 only where
    ''' comma is the decimal separator.
    ''' </summary>
    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        On Error Resume Next
        Dim imponibile As Double = CDbl(TextBox14.Text) * 1
        Dim totale As Double = CDbl(TextBox12.Text) * 1 * TextBox10.Text
        ' Button5 is enabled when all six inputs are filled and TextBox14 does not exceed unit
        ' amount × quantity, or that product is negative. Example: amount "10,5" and quantity "2"
        ' give 21, so TextBox14 "21" enables and "22" disables. Amount "-5" with quantity 2 gives
        ' -10 and enables regardless of TextBox14.
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And (imponibile <= totale Or totale < 0) Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the same Button5 check as the quantity box, so editing this field also re-evaluates it.
    ''' </summary>
    Private Sub TextBox11_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox11.TextChanged
        On Error Resume Next
        Dim imponibile As Double = CDbl(TextBox14.Text) * 1
        Dim totale As Double = CDbl(TextBox12.Text) * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And (imponibile <= totale Or totale < 0) Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    Private Sub TextBox12_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
        'controllo IMPORTO di RIGA
        If TextBox12.Text.Length = 0 Then
            ' A minus sign is accepted only while the box is empty, so it can appear only as the
            ' first character.
            If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = Asc("-") And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = Asc(",") Then
                e.Handled = True
                Exit Sub
            End If
        Else
            If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = Asc(",") Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' On leaving, an empty box becomes "0,00" and text with more than one comma is reset to "0,00"
    ''' with a warning.
    ''' </summary>
    Private Sub TextBox12_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox12.Leave
        'controllo IMPORTO di RIGA
        If TextBox12.Text = "" Then
            TextBox12.Text = "0,00"
        End If
        If UBound(Split(TextBox12.Text, ",")) > 1 Then
            TextBox12.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    ''' <summary>
    ''' Clicking clears the "0,00" placeholder so the user starts typing on an empty box.
    ''' </summary>
    Private Sub TextBox12_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox12.MouseClick
        'controllo IMPORTO di RIGA
        If TextBox12.Text = "0,00" Then
            TextBox12.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Besides the Button5 check, this enables Button4 when an amount is present and a rate other
    ''' than "Esente" is chosen.
    ''' </summary>
    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        On Error Resume Next
        Dim imponibile As Double = CDbl(TextBox14.Text) * 1
        If TextBox14.Text <> "" Then
            imponibile = CDbl(TextBox14.Text)
        End If
        Dim totale As Double = CDbl(TextBox12.Text) * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And (imponibile <= totale Or totale < 0) Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike TextBox12, no minus sign is accepted here, only digits, backspace and comma.
    ''' </summary>
    Private Sub TextBox14_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14.KeyPress
        'controllo IMPORTO di RIGA
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = Asc(",") Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same leave rule as TextBox12: empty or multi-comma text is reset to "0,00".
    ''' </summary>
    Private Sub TextBox14_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox14.Leave
        'controllo IMPORTO di RIGA
        If TextBox14.Text = "" Then
            TextBox14.Text = "0,00"
        End If
        If UBound(Split(TextBox14.Text, ",")) > 1 Then
            TextBox14.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    ''' <summary>
    ''' Clears the "0,00" placeholder on click, as for TextBox12.
    ''' </summary>
    Private Sub TextBox14_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles TextBox14.MouseClick
        'controllo IMPORTO di RIGA
        If TextBox14.Text = "0,00" Then
            TextBox14.Text = ""
        End If
    End Sub

    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        On Error Resume Next
        Dim imponibile As Double = CDbl(TextBox14.Text) * 1
        Dim totale As Double = CDbl(TextBox12.Text) * 1 * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And (imponibile <= totale Or totale < 0) Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
        ' Button9 is enabled only for values above 0 and below 100.01. So 100 enables it, while
        ' 100,01 and 0 do not.
        If imponibile > 0 And imponibile < 100.01 Then
            Button9.Enabled = True
        Else
            Button9.Enabled = False
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        On Error Resume Next
        ' Here totale is the unit amount alone, not multiplied by quantity. Example: amount 10,
        ' quantity 3 and TextBox14 25 pass the text-box handlers (25 ≤ 30) but fail this check (25
        ' > 10).
        Dim imponibile As Double = CDbl(TextBox14.Text)
        Dim totale As Double = CDbl(TextBox12.Text)
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And (imponibile <= totale Or totale < 0) Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        On Error Resume Next
        ' Uses the same unmultiplied comparison as ComboBox2_SelectedIndexChanged.
        Dim imponibile As Double = CDbl(TextBox14.Text)
        Dim totale As Double = CDbl(TextBox12.Text)
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And (imponibile <= totale Or totale < 0) Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
        ' Rate "0" shows the extra combo, text box and labels. Any other rate hides them only when
        ' ARTIVA equals 0; otherwise their visibility is left as it was.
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
        ' Same Button4 rule as in TextBox12_TextChanged, re-checked because the rate just changed.
        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' The insert button only delegates, so InserimentoRiga can also be called from outside since
    ''' it is Public.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'pulsante inserisci riga alfa
        InserimentoRiga()
    End Sub


    ''' <summary>
    ''' Order matters: InserisciRiga must append the row before aggiornatotali and sistemadecimali
    ''' read the last row of DataGridView1. Totals are summed before padding, because
    ''' sistemadecimali turns the numbers back into padded strings.
    ''' </summary>
    Public Sub InserimentoRiga()
        'inserisce la riga in DataGridView1 
        numerofattura()

        If ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        InserisciRiga()
        aggiornatotali()
        sistemadecimali()
        Button10.Visible = False

    End Sub

    ''' <summary>
    ''' Pads numbers to at least two decimals by appending text; it never rounds or truncates.
    ''' Example: "12,5" has its comma at index 2 and last index 3, so "0" is added to give "12,50".
    ''' "12," gets "00", "12" gets ",00", and "12,345" is left unchanged.
    ''' </summary>
    Private Sub sistemadecimali()
        'qui va a sistemare nella griglia righe e totali che se non ha decimali deve scrivere lo stesso ,00
        Dim aggiungidecimale As Object = ""
        ' Read from the last row only, since it is run right after a row is added; cells 4, 5, 7
        ' and 8 are padded in turn.
        Dim valoregriglia As String
        'in cella 4 ci va prezzo unitario
        valoregriglia = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value

        ' Exactly one comma means there is a decimal part to check. Zero or several commas both
        ' fall to the else branch and get ",00" appended.
        If UBound(Split(valoregriglia, ",")) = 1 Then

            Dim ultimo As Integer = valoregriglia.LastIndexOf(",")
            Dim lungezza As Integer = valoregriglia.Length - 1
            If ultimo = lungezza - 1 Then
                aggiungidecimale = "0"
            ElseIf ultimo = lungezza Then 'questo perchè mi puù capitare ,00
                aggiungidecimale = "00"
            Else
                aggiungidecimale = ""
            End If
        Else
            aggiungidecimale = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = valoregriglia & aggiungidecimale

        'SCONTO
        valoregriglia = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value

        aggiungidecimale = ""
        If UBound(Split(valoregriglia, ",")) = 1 Then
            Dim ultimo As Integer = valoregriglia.LastIndexOf(",")

            Dim lungezza As Integer = valoregriglia.Length - 1
            If ultimo = lungezza - 1 Then
                aggiungidecimale = "0"
            ElseIf ultimo = lungezza Then 'questo perchè mi puù capitare ,00
                aggiungidecimale = "00"
            Else
                aggiungidecimale = ""
            End If
        Else
            aggiungidecimale = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = valoregriglia & aggiungidecimale

        'in cella 7 ci va imponibile
        valoregriglia = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value
        aggiungidecimale = ""
        If UBound(Split(valoregriglia, ",")) = 1 Then
            Dim ultimo As Integer = valoregriglia.LastIndexOf(",")

            Dim lungezza As Integer = valoregriglia.Length - 1
            If ultimo = lungezza - 1 Then
                aggiungidecimale = "0"
            ElseIf ultimo = lungezza Then 'questo perchè mi puù capitare ,00
                aggiungidecimale = "00"
            Else
                aggiungidecimale = ""
            End If
        Else
            aggiungidecimale = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value = valoregriglia & aggiungidecimale


        'IVA
        valoregriglia = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value

        aggiungidecimale = ""
        If UBound(Split(valoregriglia, ",")) = 1 Then
            Dim ultimo As Integer = valoregriglia.LastIndexOf(",")

            Dim lungezza As Integer = valoregriglia.Length - 1
            If ultimo = lungezza - 1 Then
                aggiungidecimale = "0"
            ElseIf ultimo = lungezza Then 'questo perchè mi puù capitare ,00
                aggiungidecimale = "00"
            Else
                aggiungidecimale = ""
            End If
        Else
            aggiungidecimale = ",00"
        End If
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = valoregriglia & aggiungidecimale

        'sistemadecimali DataGridView2
        Dim valoredagiungere As String = ""
        Dim aggiungichar As Object = ""
        ' Walks DataGridView2 rows 0–3 and columns 0, 2 and 3, the same columns aggiornatotali
        ' accumulates into. Column 1 is skipped, and the grid must have at least four rows.
        For w = 0 To 3
            For K = 0 To 3
                If K <> 1 Then
                    ' Values written by aggiornatotali are Doubles. Assigning them to a String
                    ' formats them in the current culture, so 12.5 becomes "12,5" and is then
                    ' padded to "12,50".
                    valoredagiungere = DataGridView2.Rows(w).Cells(K).Value
                    aggiungichar = ""
                    If UBound(Split(valoredagiungere, ",")) = 1 Then
                        Dim ultimo As Integer = valoredagiungere.LastIndexOf(",")

                        Dim lungezza As Integer = valoredagiungere.Length - 1
                        If ultimo = lungezza - 1 Then
                            aggiungichar = "0"
                        ElseIf ultimo = lungezza Then 'questo perchè mi puù capitare ,00
                            aggiungichar = "00"
                        Else
                            aggiungichar = ""
                        End If
                    Else
                        aggiungichar = ",00"
                    End If
                    DataGridView2.Rows(w).Cells(K).Value = valoredagiungere & aggiungichar
                End If
            Next
        Next
        'sistemadecimali datagridview3
        Dim valoredagiungere1 As String = ""
        ' DataGridView3 holds a single totals row whose first two cells are padded the same way.
        For J = 0 To 1
            valoredagiungere1 = DataGridView3.Rows(0).Cells(J).Value
            aggiungichar = ""
            If UBound(Split(valoredagiungere1, ",")) = 1 Then
                Dim ultimo As Integer = valoredagiungere1.LastIndexOf(",")
                Dim lungezza As Integer = valoredagiungere1.Length - 1
                If ultimo = lungezza - 1 Then
                    aggiungichar = "0"
                ElseIf ultimo = lungezza Then
                    aggiungichar = "00"
                Else
                    aggiungichar = ""
                End If
            Else
                aggiungichar = ",00"
            End If
            DataGridView3.Rows(0).Cells(J).Value = valoredagiungere1 & aggiungichar
        Next
    End Sub

    ''' <summary>
    ''' Adds the newest line's values into the running totals. Cells 5, 7 and 8 go to columns 0, 2
    ''' and 3 of the DataGridView2 row for the line's rate, and cells 7 and 8 also go to
    ''' DataGridView3 row 0. Errors are reported and logged like the fill routines.
    ''' </summary>
    Private Sub aggiornatotali()
        On Error GoTo errorhandler
        Dim PosizioneRegistro As Integer
        Dim valorearticolo As Decimal
        valorearticolo = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value

        Dim valorecombo3 As String
        valorecombo3 = ComboBox3.Text
        PosizioneRegistro = 0 'parte da 0
        ' Maps the chosen rate to a DataGridView2 row by comparing it with the four rate texts on
        ' Principale; the first match wins. A rate matching none of them is summed into row 0.
        Select Case valorecombo3
            Case Principale.IVA1.Text
                PosizioneRegistro = 0
            Case Principale.IVA2.Text
                PosizioneRegistro = 1
            Case Principale.IVA3.Text
                PosizioneRegistro = 2
            Case Principale.IVA4.Text
                PosizioneRegistro = 3
        End Select

        ' Multiplying by 1 forces the cell's string into a number, so + adds instead of
        ' concatenating. Example: existing "10,00" plus line "2,50" gives 12.5 rather than
        ' "10,002,50", and sistemadecimali later shows it as "12,50".
        DataGridView2.Rows(PosizioneRegistro).Cells(0).Value = (DataGridView2.Rows(PosizioneRegistro).Cells(0).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value * 1)
        DataGridView2.Rows(PosizioneRegistro).Cells(2).Value = (DataGridView2.Rows(PosizioneRegistro).Cells(2).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1)
        DataGridView2.Rows(PosizioneRegistro).Cells(3).Value = (DataGridView2.Rows(PosizioneRegistro).Cells(3).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value * 1)

        ' The grand totals in DataGridView3 take the same line values as the per-rate row,
        ' regardless of which rate was matched.
        DataGridView3.Rows(0).Cells(0).Value = (DataGridView3.Rows(0).Cells(0).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1)
        DataGridView3.Rows(0).Cells(1).Value = (DataGridView3.Rows(0).Cells(1).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value * 1)

        ' Exit Sub keeps the success path out of the handler below.
        Exit Sub
errorhandler:
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & _
               "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & _
                           Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & _
                           " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
                           " - Error Number: " & Err.Number & " Line:" & Err.Erl & _
                           " in Form " & Me.Name.ToString & _
                           " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

End Class
