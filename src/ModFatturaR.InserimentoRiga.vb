' Builds invoice lines on a form backed by an Access database reached through a Jet OLE DB
' connection. The riempi methods load the unit list into ComboBox2 and the payment list into
' ComboBox4. Key, leave and text-change handlers filter typed characters, tidy the comma-decimal
' text and decide after every edit whether Button5 (insert line) and Button4 (discount line) are
' enabled. Clicking Button5 must run inserisciriga, then aggiornatotali, then sistemadecimali: the
' line is added to DataGridView1, its amounts are summed into the VAT grid (DataGridView2) and the
' due-amount grid (DataGridView3), and then all of these are padded to two decimals. The
' objConnection, FIVA1 to FIVA4 and ARTIVA fields are shared by these handlers.
Imports System.IO
Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The database path is read from Principale.TextBox5 once, when the form instance is created,
    ''' so a later change to that box does not reach this form. The riempi methods open the
    ''' connection only if it is closed and do not close it afterwards.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
#Region "variabili"
    ''' <summary>
    ''' Declared with no type, so it holds an Object. ComboBox3_SelectedIndexChanged compares it
    ''' with 0.
    ''' </summary>
    Dim ARTIVA
    ''' <summary>
    ''' FIVA1 to FIVA4 hold the four VAT rates. aggiornatotali matches them as text against
    ''' ComboBox3 and maps them to DataGridView2 rows 0 to 3 in that order.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
#End Region
#Region "KeyPress"
    ''' <summary>
    ''' Marking every key as handled drops typed characters, so the VAT value can only be picked
    ''' from the list.
    ''' </summary>
    Private Sub ComboBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox3.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox2.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = True
    End Sub
#End Region
#Region "Clienti"
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens the customer form without a modal wait; this form keeps running while it is open.
        ModCliente.Show()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        riempidaticlienti()
        ' The payment button is enabled only when at least one line exists and a payment type is
        ' chosen.
        If DataGridView1.RowCount > 0 And Me.ComboBox4.Text <> "" Then
            Me.Button6.Enabled = True
        Else
            Me.Button6.Enabled = False
        End If
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        riempidaticlienti()
    End Sub
#End Region
#Region "Riempi"
    ''' <summary>
    ''' Reads the row count first and then reads exactly that many names. If the count is zero, the
    ''' second query is skipped and the list stays empty. Any runtime error jumps to Err_Handler.
    ''' </summary>
    Private Sub riempiMisura()
        'Carica Misure
        On Error GoTo Err_Handler
        ComboBox2.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSQL As String = "SELECT count(*) FROM Misura "
        Dim ObjSel3 As New OleDb.OleDbCommand(StrSQL, objConnection)
        Dim Myrd3 As OleDb.OleDbDataReader
        Myrd3 = ObjSel3.ExecuteReader
        Myrd3.Read()
        Dim max As Integer = Myrd3(0)
        Myrd3.Close()
        If max > 0 Then
            StrSQL = "SELECT Nome FROM Misura "
            Dim ObjSel4 As New OleDb.OleDbCommand(StrSQL, objConnection)
            Dim Myrd4 As OleDb.OleDbDataReader
            Myrd4 = ObjSel4.ExecuteReader
            For i = 0 To max - 1
                Myrd4.Read()
                ComboBox2.Items.Add(Myrd4(0))
            Next
            Myrd4.Close()
        End If
' On success, execution also reaches this label; Err.Number is then 0 and nothing is shown or
' logged. On failure the user sees the error number, and a line with day/month/year, hour:minute,
' number and description is appended to Error.log in the startup folder.
Err_Handler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & (Err.Description & vbCrLf))
        End If
    End Sub
    ''' <summary>
    ''' Same count-then-read pattern as riempiMisura, but it fills ComboBox4 from the Pagamento
    ''' table.
    ''' </summary>
    Private Sub riempiPagamento()
        'Carica TipoAss 
        On Error GoTo Err_Handler
        ComboBox4.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSQL As String = "SELECT count(*) FROM Pagamento "
        Dim ObjSel3 As New OleDb.OleDbCommand(StrSQL, objConnection)
        Dim Myrd3 As OleDb.OleDbDataReader
        Myrd3 = ObjSel3.ExecuteReader
        Myrd3.Read()
        Dim max As Integer = Myrd3(0)
        Myrd3.Close()
        If max > 0 Then
            StrSQL = "SELECT Nome FROM Pagamento "
            Dim ObjSel4 As New OleDb.OleDbCommand(StrSQL, objConnection)
            Dim Myrd4 As OleDb.OleDbDataReader
            Myrd4 = ObjSel4.ExecuteReader
            For i = 0 To max - 1
                Myrd4.Read()
                ComboBox4.Items.Add(Myrd4(0))
            Next
            Myrd4.Close()
        End If
Err_Handler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & (Err.Description & vbCrLf))
        End If
    End Sub
#End Region

    Private Sub TextBox10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        ' Accepts digits, backspace (8) and comma (44). The comma is the decimal separator
        ' throughout this form.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox10_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.Leave
        If Me.TextBox10.Text = "" Then
            Me.TextBox10.Text = ""
        End If
        ' Split gives one more piece than there are commas. For example, "1,2,3" splits into 3
        ' pieces, so UBound is 2 and the text is cleared. An empty quantity is left empty here,
        ' unlike the price boxes.
        If UBound(Split(Me.TextBox10.Text, ",")) > 1 Then
            Me.TextBox10.Text = ""
            MsgBox("Quantità NON corretta")
        End If
    End Sub

    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        ' On Error Resume Next lets CDbl fail on empty or partial text. The variable then keeps
        ' its default of 0 and the enable check still runs.
        On Error Resume Next
        Dim importoriga As Double = CDbl(TextBox14.Text) * 1
        Dim uncosto As Double = CDbl(TextBox12.Text) * 1
        Dim costoriga As Double = (uncosto * CDbl(TextBox10.Text)) * 1
        'TASTO INSERISCI
        If Me.TextBox10.Text <> "" And Me.TextBox11.Text <> "" And Me.TextBox12.Text <> "" And Me.TextBox14.Text <> "" And Me.ComboBox2.Text <> "" And Me.ComboBox3.Text <> "" And (importoriga <= costoriga Or costoriga < 0) Then
            Me.Button5.Enabled = True
        Else
            Me.Button5.Enabled = False
        End If
    End Sub

    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        On Error Resume Next
        Dim importoriga As Double = CDbl(TextBox14.Text) * 1
        Dim uncosto As Double = CDbl(TextBox12.Text) * 1
        Dim costoriga As Double = (uncosto * CDbl(TextBox10.Text)) * 1
        'TASTO INSERISCI
        If Me.TextBox10.Text <> "" And Me.TextBox11.Text <> "" And Me.TextBox12.Text <> "" And Me.TextBox14.Text <> "" And Me.ComboBox2.Text <> "" And Me.ComboBox3.Text <> "" And (importoriga <= costoriga Or costoriga < 0) Then
            Me.Button5.Enabled = True
        Else
            Me.Button5.Enabled = False
        End If
    End Sub

    Private Sub TextBox12_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
        ' A minus sign (45) is accepted only while the box is empty, so it can only be the first
        ' character. This allows negative unit costs, which the costoriga < 0 branch accepts.
        If TextBox12.Text.Length = 0 Then
            If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 45 And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
                e.Handled = True
            End If
        Else
            If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox12_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.Leave
        If Me.TextBox12.Text = "" Then
            ' An empty or malformed price becomes the "0,00" placeholder. TextBox12_MouseClick
            ' clears the placeholder again so the user can type over it.
            Me.TextBox12.Text = "0,00"
        End If
        If UBound(Split(Me.TextBox12.Text, ",")) > 1 Then
            Me.TextBox12.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    Private Sub TextBox12_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox12.MouseClick
        If Me.TextBox12.Text = "0,00" Then
            Me.TextBox12.Text = ""
        End If
    End Sub

    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        On Error Resume Next
        Dim importoriga As Double = CDbl(TextBox14.Text) * 1
        If Me.TextBox14.Text <> "" Then importoriga = CDbl(TextBox14.Text)
        Dim uncosto As Double = CDbl(TextBox12.Text) * 1
        Dim costoriga As Double = (uncosto * CDbl(TextBox10.Text)) * 1
        'TASTO INSERISCI
        If Me.TextBox10.Text <> "" And Me.TextBox11.Text <> "" And Me.TextBox12.Text <> "" And Me.TextBox14.Text <> "" And Me.ComboBox2.Text <> "" And Me.ComboBox3.Text <> "" And (importoriga <= costoriga Or costoriga < 0) Then
            Me.Button5.Enabled = True
        Else
            Me.Button5.Enabled = False
        End If

        'TASTO GENERA RIGA SCONTO/RIBASSO
        If Me.TextBox12.Text <> "" And Me.ComboBox3.Text <> "" And Me.ComboBox3.Text <> "Esente" Then
            Me.Button4.Enabled = True
        Else
            Me.Button4.Enabled = False
        End If
    End Sub

    Private Sub TextBox14_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox14_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.Leave
        If Me.TextBox14.Text = "" Then
            Me.TextBox14.Text = "0,00"
        End If
        If UBound(Split(Me.TextBox14.Text, ",")) > 1 Then
            Me.TextBox14.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    Private Sub TextBox14_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox14.MouseClick
        If Me.TextBox14.Text = "0,00" Then
            Me.TextBox14.Text = ""
        End If
    End Sub

    Private Sub TextBox14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox14.TextChanged
        On Error Resume Next
        Dim importoriga As Double = CDbl(TextBox14.Text) * 1
        Dim uncosto As Double = CDbl(TextBox12.Text) * 1
        Dim costoriga As Double = (uncosto * CDbl(TextBox10.Text)) * 1
        'TASTO INSERISCI
        If Me.TextBox10.Text <> "" And Me.TextBox11.Text <> "" And Me.TextBox12.Text <> "" And Me.TextBox14.Text <> "" And Me.ComboBox2.Text <> "" And Me.ComboBox3.Text <> "" And (importoriga <= costoriga Or costoriga < 0) Then
            Me.Button5.Enabled = True
        Else
            Me.Button5.Enabled = False
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim importoriga As Double = CDbl(TextBox14.Text)
        Dim uncosto As Double = CDbl(TextBox12.Text)
        'TASTO INSERISCI
        If Me.TextBox10.Text <> "" And Me.TextBox11.Text <> "" And Me.TextBox12.Text <> "" And Me.TextBox14.Text <> "" And Me.ComboBox2.Text <> "" And Me.ComboBox3.Text <> "" And importoriga <= uncosto Then
            Me.Button5.Enabled = True
        Else
            Me.Button5.Enabled = False
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        On Error Resume Next
        Dim importoriga As Double = CDbl(TextBox14.Text)
        Dim uncosto As Double = CDbl(TextBox12.Text)
        Dim costoriga As Double = (uncosto * CDbl(TextBox10.Text)) * 1
        'TASTO INSERISCI
        If Me.TextBox10.Text <> "" And Me.TextBox11.Text <> "" And Me.TextBox12.Text <> "" And Me.TextBox14.Text <> "" And Me.ComboBox2.Text <> "" And Me.ComboBox3.Text <> "" And (importoriga <= costoriga Or costoriga < 0) Then
            Me.Button5.Enabled = True
        Else
            Me.Button5.Enabled = False
        End If
        ' The value "0" leaves the extra controls as they are. Any other value hides ComboBox6,
        ' TextBox13 and both labels, but only when ARTIVA equals 0.
        If Me.ComboBox3.Text = "0" Then
            'NON FARE NULLA NESSUNA AZIONE
        ElseIf ARTIVA = 0 Then
            ComboBox6.Visible = False
            TextBox13.Visible = False
            Label17.Visible = False
            Label18.Visible = False
        End If
        'TASTO GENERA RIGA SCONTO/RIBASSO
        If Me.TextBox12.Text <> "" And Me.ComboBox3.Text <> "" And Me.ComboBox3.Text <> "Esente" Then
            Me.Button4.Enabled = True
        Else
            Me.Button4.Enabled = False
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' In VB, And binds tighter than Or. Button6 is therefore enabled when Button3 is enabled
        ' and a payment is chosen, or when TextBox20 is filled, or when both TextBox21 and
        ' TextBox19 are filled. Both sides are always evaluated.
        If Me.Button3.Enabled = True And Me.ComboBox4.Text <> "" Or (Me.TextBox20.Text <> "" Or Me.TextBox21.Text <> "" And Me.TextBox19.Text <> "") Then
            Me.Button6.Enabled = True
        Else
            Me.Button6.Enabled = False
        End If
        ' inserisciriga has to run first, because aggiornatotali and sistemadecimali both work on
        ' the last grid row. Totals are added while the cells still hold numbers, and only then
        ' does padding write them back as text. A line that fails is taken off again by
        ' inserisciriga, and then nothing is added to the totals.
        Dim righe As Integer = DataGridView1.Rows.Count
        inserisciriga()
        ' The row count taken before the call shows whether inserisciriga kept a new row.
        If DataGridView1.Rows.Count > righe Then
            aggiornatotali()
            sistemadecimali()
        End If
        ' Button2 is hidden after every click, whether or not a line was added.
        Me.Button2.Visible = False
    End Sub
    ''' <summary>
    ''' Pads comma-decimal text to two decimals in cells 4, 5, 7 and 8 of the last line, in
    ''' DataGridView2 columns 0, 2 and 3 of rows 0 to 3, and in DataGridView3 row 0 columns 0 and 1.
    ''' Examples: "12,5" becomes "12,50", "12," becomes "12,00", "12" becomes "12,00", and "12,345"
    ''' is left unchanged. Values are read and written back as strings.
    ''' </summary>
    Private Sub sistemadecimali()
        Dim strvirgola
        strvirgola = ""
        Dim campo As String = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value
        ' Exactly one comma means a decimal part is present. A comma at Length-2 means one decimal
        ' digit, and a comma at Length-1 means none.
        If UBound(Split(campo, ",")) = 1 Then
            If campo.LastIndexOf(",") = campo.Length - 2 Then
                strvirgola = "0"
            ElseIf campo.LastIndexOf(",") = campo.Length - 1 Then
                strvirgola = "00"
            Else
                strvirgola = ""
            End If
        Else
            strvirgola = ",00"
        End If
        Me.DataGridView1.Rows(Me.DataGridView1.Rows.Count - 1).Cells(4).Value = campo & strvirgola
        Dim campo1 As String = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value
        strvirgola = ""
        If UBound(Split(campo1, ",")) = 1 Then
            If campo1.LastIndexOf(",") = campo1.Length - 2 Then
                strvirgola = "0"
            ElseIf campo1.LastIndexOf(",") = campo1.Length - 1 Then
                strvirgola = "00"
            Else
                strvirgola = ""
            End If
        Else
            strvirgola = ",00"
        End If
        Me.DataGridView1.Rows(Me.DataGridView1.Rows.Count - 1).Cells(5).Value = campo1 & strvirgola
        Dim campo2 As String = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value
        strvirgola = ""
        If UBound(Split(campo2, ",")) = 1 Then
            If campo2.LastIndexOf(",") = campo2.Length - 2 Then
                strvirgola = "0"
            ElseIf campo2.LastIndexOf(",") = campo2.Length - 1 Then
                strvirgola = "00"
            Else
                strvirgola = ""
            End If
        Else
            strvirgola = ",00"
        End If
        Me.DataGridView1.Rows(Me.DataGridView1.Rows.Count - 1).Cells(7).Value = campo2 & strvirgola
        Dim campo3 As String = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value
        strvirgola = ""
        If UBound(Split(campo3, ",")) = 1 Then
            If campo3.LastIndexOf(",") = campo3.Length - 2 Then
                strvirgola = "0"
            ElseIf campo3.LastIndexOf(",") = campo3.Length - 1 Then
                strvirgola = "00"
            Else
                strvirgola = ""
            End If
        Else
            strvirgola = ",00"
        End If
        Me.DataGridView1.Rows(Me.DataGridView1.Rows.Count - 1).Cells(8).Value = campo3 & strvirgola
        'sistema decimali grid iva
        Dim campotemp As String = ""
        For r As Integer = 0 To 3
            For c As Integer = 0 To 3
                ' Column 1 of the VAT grid is skipped, so whatever it holds is never reformatted.
                If c <> 1 Then
                    campotemp = DataGridView2.Rows(r).Cells(c).Value
                    strvirgola = ""
                    If UBound(Split(campotemp, ",")) = 1 Then
                        If campotemp.LastIndexOf(",") = campotemp.Length - 2 Then
                            strvirgola = "0"
                        ElseIf campotemp.LastIndexOf(",") = campotemp.Length - 1 Then
                            strvirgola = "00"
                        Else
                            strvirgola = ""
                        End If
                    Else
                        strvirgola = ",00"
                    End If
                    DataGridView2.Rows(r).Cells(c).Value = campotemp & strvirgola
                End If
            Next
        Next
        'sistema decimali grid esigibilita
        campotemp = ""
        For c As Integer = 0 To 1
            campotemp = DataGridView3.Rows(0).Cells(c).Value
            strvirgola = ""
            If UBound(Split(campotemp, ",")) = 1 Then
                If campotemp.LastIndexOf(",") = campotemp.Length - 2 Then
                    strvirgola = "0"
                ElseIf campotemp.LastIndexOf(",") = campotemp.Length - 1 Then
                    strvirgola = "00"
                Else
                    strvirgola = ""
                End If
            Else
                strvirgola = ",00"
            End If
            DataGridView3.Rows(0).Cells(c).Value = campotemp & strvirgola
        Next
    End Sub
    ''' <summary>
    ''' Adds the newest line's amounts to the running totals. It expects DataGridView2 to have at
    ''' least four rows and DataGridView3 at least one. A failure goes to the same message-and-log
    ''' handler as the riempi methods.
    ''' </summary>
    Private Sub aggiornatotali()
        On Error GoTo Err_Handler
        Dim posiva As Integer = 0
        Dim selectIVA As String = ComboBox3.Text
        Select Case selectIVA
            ' ComboBox3 text is compared with the integer rates written as text.
            ' posiva picks DataGridView2 row 0 to 3. Text that matches none of FIVA1 to FIVA4
            ' leaves posiva at 0, and the amounts then go to row 0.
            Case CStr(FIVA1)
                posiva = 0
                ' tmpIVA is local to each Case branch and is not read afterwards.
                Dim tmpIVA As String = FIVA1
            Case CStr(FIVA2)
                posiva = 1
                Dim tmpIVA As String = FIVA2
            Case CStr(FIVA3)
                posiva = 2
                Dim tmpIVA As String = FIVA3
            Case CStr(FIVA4)
                posiva = 3
                Dim tmpIVA As String = FIVA4
        End Select
        ' Cell 5 of the last line (the taxable base) goes into column 0 of the chosen rate row.
        ' Cell 7 (the VAT) goes into column 2, and cell 8 (the line total) goes into column 3.
        DataGridView2.Rows(posiva).Cells(0).Value = (DataGridView2.Rows(posiva).Cells(0).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value) * 1 'LA NUOVA BASE IMPONIBILE SOMMATA A QUELLE PRECEDENTI PER L'IVA CORRISP AL SEL N COMBO
        DataGridView2.Rows(posiva).Cells(2).Value = (DataGridView2.Rows(posiva).Cells(2).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1) 'LA NUOVA IVA SOMMATA A QUELLA PRECEDENTE PER L'IVA CORRISP AL SEL N COMBO
        DataGridView2.Rows(posiva).Cells(3).Value = (DataGridView2.Rows(posiva).Cells(3).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value) * 1 'LA NUOVA SOMMA SOMMATA A QUELLA PRECEDENTE PER L'IVA CORRISP AL SEL N COMBO
        ' DataGridView3 row 0 sums VAT and totals across all rates, so each line adds to it
        ' regardless of posiva.
        DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value * 1 'LA NUOVA IVA DA CONSIDERARE ESIGIBILITA
        DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value * 1 'LA NUOVA SOMMA DA CONSIDERARE ESIGIBILITA
Err_Handler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & (Err.Description & vbCrLf))
        End If
    End Sub
End Class
