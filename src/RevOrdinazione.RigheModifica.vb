' Edits the selected order line and keeps the VAT summary grids in step with it. Clicking Button2
' runs three steps in a fixed order. First modificariga subtracts the row's old amounts from
' DataGridView2 (one row per VAT code) and DataGridView3 (grand totals) and rewrites the row from
' the form fields. Then aggiornatotaliMOD adds the new amounts back, and sistemadecimaliMOD pads
' every amount string to two decimals after a comma. Picking a VAT article in ComboBox6 fills
' TextBox13 from the ARTIVA table over the shared OLE DB connection.
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Partial Public Class RevOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' And binds tighter than Or, so Button6 is enabled only while Button3 is enabled and ComboBox4
    ''' or TextBox20 has text, or TextBox21 and TextBox19 both do.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Button3.Enabled = True And (ComboBox4.Text <> "" Or TextBox20.Text <> "" Or TextBox21.Text <> "" And TextBox19.Text <> "") Then

            Button6.Enabled = True

        Else
            Button6.Enabled = False

        End If
        ' The old amounts must be subtracted before the row is overwritten, and the new ones added
        ' after it; swapping these calls would double-count one version of the row in the totals.
        modificariga()
        aggiornatotaliMOD()
        sistemadecimaliMOD()
        Button2.Visible = False
        'Conferma dati rilevante i controlli di modifica del documento
        On Error Resume Next
        Dim r As Double
        Dim scontoValido As Boolean = Double.TryParse(TextBox14.Text, r)
        Dim D As Double
        ' D is price times quantity, the ceiling for the discount: price 10 and quantity 2 give
        ' 20, so a discount of 25 keeps Button5 disabled.
        D = TextBox12.Text * 1 * TextBox10.Text

        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And scontoValido And r <= D Then
            Button5.Enabled = True

        Else
            Button5.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Adds the edited row's quantity, discount and line total into the DataGridView2 row for the
    ''' VAT code now in ComboBox3. It also adds them to the DataGridView3 grand totals. A code
    ''' matching none of FIVA1 to FIVA4 leaves m at 0, so the first totals row is updated.
    ''' </summary>
    Private Sub aggiornatotaliMOD()
        On Error GoTo errorHandler
        Dim m As Integer
        m = 0

        Dim indici As String
        indici = ComboBox3.Text
        Select Case indici
            Case FIVA1
                m = 0
                Dim artlu As Integer
                artlu = FIVA1
            Case FIVA2
                m = 1
                Dim artlu As Integer
                artlu = FIVA2
            Case FIVA3
                m = 2
                Dim artlu As Integer
                artlu = FIVA3
            Case FIVA4
                m = 3
                Dim artlu As Integer
                artlu = FIVA4
        End Select

        ' Multiplying by 1 turns a text cell into a number, so + adds instead of joining two
        ' strings.
        DataGridView2.Rows((m)).Cells(0).Value = DataGridView2.Rows((m)).Cells(0).Value + (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value * 1) 'quantità
        DataGridView2.Rows((m)).Cells(2).Value = DataGridView2.Rows((m)).Cells(2).Value + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value * 1 'sommaelementimonetari
        DataGridView2.Rows((m)).Cells(3).Value = DataGridView2.Rows((m)).Cells(3).Value + (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value * 1) 'totale righe
        DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value * 1 'Imponibile
        DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value * 1 'Imponibile+Imposta

' There is no Exit Sub before this label, so a normal run also arrives here; the Err.Number test
' limits the message and log entry to real errors.
errorHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line per error to Error.log in the startup folder, with day/month/year,
            ' hour:minute, the error number and its description.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & CType(Err.Erl, String) & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Reverses the current row's old contribution to the totals, then rebuilds the row from the
    ''' edit fields. The row gets unit price, VAT code, discount, amount, and a VAT-inclusive line
    ''' total.
    ''' </summary>
    Private Sub modificariga()
        On Error GoTo errorHandler
        Dim m As Integer
        m = 0

        Dim indici As String
        ' The VAT code is read from the row before it is overwritten, so the subtraction hits the
        ' totals row that the old values were added to.
        indici = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString ' Mi prendo il valore effettivo di FIVA o art.iva
        Select Case indici
            Case FIVA1
                m = 0
                Dim artlu As Integer
                artlu = FIVA1
            Case FIVA2
                m = 1
                Dim artlu As Integer
                artlu = FIVA2
            Case FIVA3
                m = 2
                Dim artlu As Integer
                artlu = FIVA3
            Case FIVA4
                m = 3
                Dim artlu As Integer
                artlu = FIVA4
        End Select

        ' Each difference is rounded to two decimals, halves away from zero, so 12,345 becomes
        ' 12,35.
        DataGridView2.Rows((m)).Cells(0).Value = Math.Round(DataGridView2.Rows((m)).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value, 2, MidpointRounding.AwayFromZero) 'quantità
        DataGridView2.Rows((m)).Cells(2).Value = Math.Round(DataGridView2.Rows((m)).Cells(2).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero) 'sommaelementimonetari
        DataGridView2.Rows((m)).Cells(3).Value = Math.Round(DataGridView2.Rows((m)).Cells(3).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero) 'totale righe
        DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero) 'Imponibile
        DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero) 'Imponibile+Imposta

        controlloartiva()
        Dim append5 As Object
        ' Exactly one comma in the typed price means it already has decimals. Otherwise ",00" is
        ' appended, so 10 is stored as "10,00". A price that fails to parse becomes 0.
        If UBound(Split(TextBox12.Text, ",")) = 1 Then append5 = "" Else append5 = ",00" 'Prezzo base
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value = TextBox10.Text 'Qtà
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value = TextBox11.Text
        Dim d As Double
        Double.TryParse(TextBox12.Text, d)
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = Math.Round(d, 2, MidpointRounding.AwayFromZero).ToString & append5
        ' Column 9 keeps the price at three decimals; both total formulas below use it as the unit
        ' price.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value = Math.Round(d, 3, MidpointRounding.AwayFromZero).ToString & append5
        ' VAT code "0" stores 0 in the row and disables ComboBox6.
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = 0
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = ComboBox3.Text 'fiva/ARTIVA
        End If
        Dim append7 As Object
        If UBound(Split(TextBox14.Text, ",")) = 1 Then append7 = "" Else append7 = ",00"
        ' The discount text is made numeric and then suffixed, so "5" is stored as "5,00".
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = 1 * TextBox14.Text & append7 'sconto
        ' The amount is quantity times unit price from the row's own cells: quantity 2 and price
        ' "10,00" give 20.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value 'colonna importo totale
        Dim aggiorTOTR As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value 'colonna con sconto dell'importo totale

        'gestione decimali colonna fiva/ARTIVA

        If (1 * TextBox14.Text) <> 0 Then

            ' Any discount other than zero, also one of 0,50, takes this branch.
            Dim appPT5 As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value
            Dim appTOTR4 As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
            Dim appQt2 As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
            ' Assigning to an Integer rounds a fractional VAT rate to a whole number.
            Dim appfiva4 As Integer = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value
            Dim appccc5 As Double = Math.Round(appPT5 * appQt2 - appTOTR4, 2, MidpointRounding.AwayFromZero)
            Dim appQQQQ2 As Double = Math.Round(appccc5 * appfiva4 / 100, 2, MidpointRounding.AwayFromZero)
            ' This equals (price × quantity − discount) × (1 + rate/100), so VAT is charged on the
            ' discounted amount. With price 10, quantity 2, discount 4 and rate 22: 10 − 4/2 = 8,
            ' 8 × 0,22 = 1,76, (10 + 1,76) × 2 = 23,52, minus 4 gives 19,52.
            Dim appwww2 As Object = Math.Round((appPT5 + (appPT5 - appTOTR4 / appQt2) * appfiva4 / 100) * appQt2 - appTOTR4, 2, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = appwww2
        Else

            ' The price is reparsed and passed through its three-decimal text form before being
            ' stored back as a number.
            Dim d2 As Double
            Double.TryParse(TextBox12.Text, d2)
            d2 = Math.Round(d2, 3, MidpointRounding.AwayFromZero).ToString & append5
            ' Here the discount is zero; the gross unit price is multiplied by quantity: price 10,
            ' rate 22 and discount 0 give 12,20 × 2 = 24,40.
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = Math.Round(Math.Round(d2 + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value * (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value / 100) - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value, 2, MidpointRounding.AwayFromZero)

        End If

        Exit Sub
errorHandler:
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & CType(Err.Erl, String) & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)


    End Sub
    ''' <summary>
    ''' Pads amount strings to two decimals after a comma. With exactly one comma, "12,5" gets "0"
    ''' and "12," gets "00", while "12,345" is left alone. Any other value, such as "12", gets
    ''' ",00". It touches the current row's price, amount, discount and total, DataGridView2 rows 0
    ''' to 3, and both DataGridView3 totals.
    ''' </summary>
    Private Sub sistemadecimaliMOD()
        Dim ddapp As Object = ""
        ' Numeric cell values are turned into text here, so padding works only when that text uses
        ' a comma as its decimal separator.
        Dim posVirg As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value
        Dim multivirg As Object = Split(posVirg, ",")
        If UBound(multivirg) = 1 Then
            If posVirg.LastIndexOf(",") = posVirg.Length - 2 Then
                ddapp = "0"
            ElseIf posVirg.LastIndexOf(",") = posVirg.Length - 1 Then
                ddapp = "00"
            Else
                ddapp = ""
            End If
        Else
            ddapp = ",00"
        End If

        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = posVirg & ddapp

        Dim posVirg2 As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value
        ddapp = ""
        Dim multivirg2 As Object = Split(posVirg2, ",")
        If UBound(multivirg2) = 1 Then
            If posVirg2.LastIndexOf(",") = posVirg2.Length - 2 Then
                ddapp = "0"
            ElseIf posVirg2.LastIndexOf(",") = posVirg2.Length - 1 Then
                ddapp = "00"
            Else
                ddapp = ""
            End If
        Else
            ddapp = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = posVirg2 & ddapp

        Dim posVirg4 As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
        ddapp = ""
        Dim multivirg4 As Object = Split(posVirg4, ",")
        If UBound(multivirg4) = 1 Then
            If posVirg4.LastIndexOf(",") = posVirg4.Length - 2 Then
                ddapp = "0"
            ElseIf posVirg4.LastIndexOf(",") = posVirg4.Length - 1 Then
                ddapp = "00"
            Else
                ddapp = ""
            End If
        Else
            ddapp = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = posVirg4 & ddapp

        Dim posVirg5 As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value
        ddapp = ""
        Dim multivirg5 As Object = Split(posVirg5, ",")
        If UBound(multivirg5) = 1 Then
            If posVirg5.LastIndexOf(",") = posVirg5.Length - 2 Then
                ddapp = "0"
            ElseIf posVirg5.LastIndexOf(",") = posVirg5.Length - 1 Then
                ddapp = "00"
            Else
                ddapp = ""
            End If
        Else
            ddapp = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = posVirg5 & ddapp

        Dim valore12345 As String = ""
        Dim contout As Integer = 0
        Dim contin As Integer = 0
        Dim ddap As Object
        ' DataGridView2 must have at least four rows. Column 1 is skipped, while quantity,
        ' discount sum and total are padded.
        For contout = 0 To 3
            For contin = 0 To 3
                If contin <> 1 Then
                    valore12345 = DataGridView2.Rows(contout).Cells(contin).Value
                    ddap = ""
                    Dim multo As Object = Split(valore12345, ",")
                    If UBound(multo) = 1 Then
                        If valore12345.LastIndexOf(",") = valore12345.Length - 2 Then
                            ddap = "0"
                        ElseIf valore12345.LastIndexOf(",") = valore12345.Length - 1 Then
                            ddap = "00"
                        Else
                            ddap = ""
                        End If
                    Else
                        ddap = ",00"
                    End If
                    DataGridView2.Rows(contout).Cells(contin).Value = valore12345 & ddap
                End If
            Next
        Next


        valore12345 = ""
        ' The same padding rule is applied to DataGridView3's two totals: taxable amount and
        ' taxable amount plus tax.
        For contout = 0 To 1
            valore12345 = DataGridView3.Rows(0).Cells(contout).Value
            ddap = ""
            Dim multo3 As Object = Split(valore12345, ",")

            If UBound(multo3) = 1 Then
                If valore12345.LastIndexOf(",") = valore12345.Length - 2 Then
                    ddap = "0"
                ElseIf valore12345.LastIndexOf(",") = valore12345.Length - 1 Then
                    ddap = "00"
                Else
                    ddap = ""
                End If
            Else
                ddap = ",00"
            End If
            DataGridView3.Rows(0).Cells(contout).Value = valore12345 & ddap
        Next

    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged

        Dim reader As OleDbDataReader

        ' The shared connection is opened only if closed and is not closed here.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim commengo As String = ComboBox6.Text

        Dim SqlCommand = ("SELECT CONTENUTO FROM ARTIVA WHERE ARTIVA=?")


        Dim command As OleDbCommand = New OleDbCommand(SqlCommand, objConnection)
        ' OLE DB binds ? parameters by position, so the name passed here does not matter.
        command.Parameters.AddWithValue("?", commengo)
        reader = command.ExecuteReader()

        ' Only the first matching row is read; its CONTENUTO value becomes TextBox13's text.
        reader.Read()
        TextBox13.Text = (reader(0).ToString())
        reader.Close()

    End Sub
End Class
