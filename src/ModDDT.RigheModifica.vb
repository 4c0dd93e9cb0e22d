' Belongs to the DDT-editing form. It loads the customer block of a stored DDT from an OLE DB
' database and keeps buttons and the heading radio buttons in step with what is filled in. It also
' rewrites the selected row of DataGridView1 from the editing fields. That row edit stores
' quantity, unit price, rate and deduction as text in cells 1, 4, 6 and 7, then derives cell 5 and
' the gross line total in cell 8 through late-bound conversions. Errors in the database load and
' the row edit are shown in a message box and appended to Error.log in the startup folder.
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Object
Imports System.Windows
Imports Microsoft.Office.Interop

Partial Public Class ModDDT
    Inherits System.Windows.Forms.Form

#Region "Riempimento dei campi cliente"
    ''' <summary>
    ''' Runs two queries: the DDT is found by number (ComboBox7) and year (ComboBox1), and its ID is
    ''' then matched against the Fattura column of ClienteDDT. If either query returns no row,
    ''' reading a column raises an error and control goes to the handler, which closes any open
    ''' reader before logging.
    ''' </summary>
    Private Sub riempicampicliente()
        On Error GoTo errorhandler
        Dim objCommand3 As New OleDbCommand

        ' objConnection is a form-level connection; it is opened here only when closed and this
        ' method does not close it.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCommand3.Connection = objConnection

        Dim query As String
        Dim fiil As OleDbCommand
        Dim riga As OleDbDataReader
        Dim validare As Integer
        query = "SELECT ID FROM DDT WHERE (Numero=? AND Anno=?)"
        fiil = New OleDbCommand(query, objConnection)
        fiil.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        fiil.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        riga = fiil.ExecuteReader
        riga.Read()
        ' Only the first matching DDT is read; its integer ID is concatenated into the text of the
        ' next query.
        validare = riga(0)
        riga.Close()

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        query = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteDDT WHERE Fattura=" & validare & ""
        fiil = New OleDbCommand(query, objConnection)
        riga = fiil.ExecuteReader
        riga.Read()
        ' Reader columns are mapped by position in the SELECT list, not in order: column 6 (Città)
        ' goes to TextBox3 and column 9 (Stato) to TextBox18. Changing the field list therefore
        ' means updating these indexes.
        TextBox20.Text = riga(0).ToString
        TextBox19.Text = riga(1).ToString
        TextBox21.Text = riga(2).ToString
        TextBox3.Text = riga(6).ToString
        TextBox4.Text = riga(3).ToString
        TextBox5.Text = riga(4).ToString
        TextBox7.Text = riga(5).ToString
        TextBox18.Text = riga(9).ToString
        TextBox8.Text = riga(7).ToString
        TextBox9.Text = riga(8).ToString
        TextBox22.Text = riga(10).ToString
        ' This must come after the text boxes are filled. Setting TextBox20 and TextBox19 fires
        ' controlloradiobutton, which forces one radio button on; this line then restores the
        ' stored heading, "R" selecting RadioButton1 and any other value RadioButton2.
        If riga(11).ToString = "R" Then RadioButton1.Checked = True Else RadioButton2.Checked = True
        riga.Close()
        Exit Sub
errorhandler:
        If riga IsNot Nothing AndAlso Not riga.IsClosed Then riga.Close()
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        Dim loggo As String
        ' Each entry is one line holding day/month/year and hour:minute without zero padding, the
        ' error number and description, and the form name.
        loggo = System.DateTime.Now.Day.ToString & "/" & System.DateTime.Now.Month.ToString & "/" & System.DateTime.Now.Year.ToString & " Ora:" & System.DateTime.Now.Hour & ":" & System.DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl() & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine
        File.AppendAllText(Application.StartupPath + "\Error.log", loggo)
    End Sub
#End Region

    ''' <summary>
    ''' riempidaticlienti runs first. Button6 is then enabled only when the grid already holds rows
    ''' and ComboBox4 has text; And evaluates both operands.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        riempidaticlienti()
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    Private Sub ComboBox8_TextChanged(sender As Object, e As EventArgs) Handles ComboBox8.TextChanged
        ' Button3, which opens the customer or supplier form, is usable only while ComboBox8 has
        ' text.
        If ComboBox8.Text <> "" Then Button3.Enabled = True Else Button3.Enabled = False
    End Sub

    Private Sub TextBox20_TextChanged(sender As Object, e As EventArgs) Handles TextBox20.TextChanged
        controlloradiobutton()
    End Sub

    Private Sub TextBox19_TextChanged(sender As Object, e As EventArgs) Handles TextBox19.TextChanged
        controlloradiobutton()
    End Sub

    ''' <summary>
    ''' Only text changes in TextBox20 and TextBox19 call this, so TextBox21 is read as it stands at
    ''' that moment. All three fields filled shows the heading choice. TextBox20 filled with
    ''' TextBox19 or TextBox21 empty hides it and selects RadioButton1. TextBox20 empty hides it and
    ''' selects RadioButton2.
    ''' </summary>
    Private Sub controlloradiobutton()
        If TextBox20.Text <> "" And TextBox19.Text <> "" And TextBox21.Text <> "" Then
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

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

#Region "Pulsante aggiungi Ricerca"
    ''' <summary>
    ''' Removes VAT from the gross price in TextBox12 and writes the net back, rounded to two
    ''' decimals with halves away from zero: 12 at rate 20 gives 12 / 1.2 = 10. Text that does not
    ''' parse as a Double leaves the box unchanged. A rate outside the four cases leaves IVA at 0,
    ''' so the value is only rounded.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim IVA As Integer
        Dim pro As Double
        If Not Double.TryParse(TextBox12.Text, pro) Then Exit Sub
        Select Case ComboBox3.Text
            Case "Esente"
                IVA = 0
            Case "4"
                IVA = 4
            Case "10"
                IVA = 10
            Case "20"
                IVA = 20
        End Select
        Dim ESENTE As Double
        ESENTE = pro / (1 + IVA / 100)
        Math.Round(ESENTE, 2, MidpointRounding.AwayFromZero)
        TextBox12.Text = Math.Round(ESENTE, 2, MidpointRounding.AwayFromZero)

    End Sub
#End Region

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If TabellaParte() = "Anagrafica" Then ModCliente.Show() Else ModFornitore.Show()
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        On Error Resume Next
        ' Only digits and backspace (Chr(8)) get through; every other key press is swallowed.
        If Not (IsNumeric(e.KeyChar)) And e.KeyChar <> Chr(8) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Clamps the day in TextBox1 to the month number in ComboBox9: 30 for months 4, 6, 9 and
        ' 11, 29 for month 2 whatever the year, and 31 otherwise. The texts are converted to
        ' numbers implicitly. Assigning the clamped value raises TextChanged again, and that
        ' second pass finds it in range. Month 2 with 35 typed gives 29.
        If (ComboBox9.Text = 11 Or ComboBox9.Text = 9 Or ComboBox9.Text = 4 Or ComboBox9.Text = 6) And TextBox1.Text <> "" Then
            If TextBox1.Text > 30 Then TextBox1.Text = 30
        ElseIf TextBox1.Text <> "" Then
            If ComboBox9.Text = 2 Then
                If Int(TextBox1.Text) > 29 Then TextBox1.Text = 29
            Else
                If TextBox1.Text > 31 Then TextBox1.Text = 31
            End If
        End If
    End Sub

#Region "Pulsante associa ricerca"
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' And binds tighter than Or, so the right half means TextBox20 filled, or TextBox21 and
        ' TextBox19 both filled; either half enables Button6.
        If (Button3.Enabled = True And ComboBox4.Text <> "") Or (TextBox20.Text <> "" Or TextBox21.Text <> "" And TextBox19.Text <> "") Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' The row is rewritten before aggiornatotali runs, so the totals see the edited values.
        modificariga()
        aggiornatotali()
        Button2.Visible = False
    End Sub
    ''' <summary>
    ''' Writes into whichever row is current in DataGridView1. With no current row, the CurrentRow
    ''' access fails and the handler reports it.
    ''' </summary>
    Private Sub modificariga()
        Dim IVA As Integer
        On Error GoTo errorhandler
        Dim dec As Object
        Dim Prezzo_totale As Double
        Dim Valore_maggiorazione As Double
        Dim maggioratoivato As Object

        ' ",00" is appended unless the text contains exactly one comma: "12" becomes "12,00",
        ' while "12,5" is kept as it is.
        If UBound(Split(TextBox12.Text, ",")) = 1 Then
            dec = ""
        Else
            dec = ",00"
        End If

        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value = TextBox11.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = TextBox12.Text & dec
        'IVA
        If ComboBox3.Text = "Esente" Then
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = 0
            ' A tax-exempt row sets the form-level ARTIVA flag to 1 and disables ComboBox6. Other
            ' rates leave both untouched, and a rate outside the four choices leaves cell 6 as it
            ' was.
            ARTIVA = 1
            ComboBox6.Enabled = False
        End If
        If ComboBox3.Text = "4" Or ComboBox3.Text = "10" Or ComboBox3.Text = "20" Then
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = ComboBox3.Text
        End If
        If UBound(Split(TextBox14.Text, ",")) = 1 Then
            dec = ""
        Else
            dec = ",00"
        End If
        ' Multiplying by 1 turns the deduction text into a number before the suffix is added, so
        ' "5" is stored as "5,00".
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = 1 * TextBox14.Text & dec
        ' Cell 5 is quantity times unit price, both read back from the cell text through
        ' late-bound conversion.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value
        Prezzo_totale = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
        ' Any surcharge other than zero, also one below 1 such as 0,50, takes this branch.
        If (1 * TextBox14.Text) <> 0 Then
            Dim p As Double
            Dim maggiorazioneNETTO As Double
            Dim QUANTITA As Double
            p = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value
            maggiorazioneNETTO = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
            QUANTITA = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
            Select Case ComboBox3.Text
                Case "Esente"
                    IVA = 0
                Case "4"
                    IVA = 4
                Case "10"
                    IVA = 10
                Case "20"
                    IVA = 20
            End Select
            Valore_maggiorazione = Math.Round(((Math.Round((p * QUANTITA) - maggiorazioneNETTO, 2, MidpointRounding.AwayFromZero) * IVA) / 100), 2, MidpointRounding.AwayFromZero)

            ' Equals (unit price × quantity − deduction) × (1 + rate/100), rounded once, so the
            ' tax applies after the deduction. Price 10, quantity 3, deduction 6 and rate 20 give
            ' ((10 + 8·0.2)·3) − 6 = 34.8 − 6 = 28.8, the same as 24 · 1.2.
            maggioratoivato = Math.Round(((p + ((p - (maggiorazioneNETTO / QUANTITA)) * IVA) / 100) * QUANTITA) - maggiorazioneNETTO, 2, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = maggioratoivato
        Else
            ' Without a surcharge the gross unit price is rounded first and then multiplied: price
            ' 10, rate 20, quantity 3 gives 12,00 · 3 = 36.
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = Math.Round((DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value + (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value * (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value / 100))) - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
        End If
        Exit Sub
errorhandler:
        ' Same reporting as in riempicampicliente, without a reader to close, since only grid
        ' cells and controls are touched here.
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        Dim loggo As String
        loggo = System.DateTime.Now.Day.ToString & "/" & System.DateTime.Now.Month.ToString & "/" & System.DateTime.Now.Year.ToString & " Ora:" & System.DateTime.Now.Hour & ":" & System.DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl() & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine
        File.AppendAllText(Application.StartupPath + "\Error.log", loggo)
    End Sub
#End Region

End Class
