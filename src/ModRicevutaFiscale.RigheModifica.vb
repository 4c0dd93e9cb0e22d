' Rewrites the selected line of the receipt grid (DataGridView1) from the edit controls. It keeps
' the per-rate totals grid (DataGridView2, rows 0 to 3, one per FIVA rate) and the grand-total
' grid (DataGridView3) in step with that line. Button2_Click runs the sequence: modificariga
' subtracts the line's old amounts from the totals and writes the new values, aggiornatotaliMOD
' adds the new amounts back, and sistemadecimaliMOD pads the touched amounts to two decimals after
' a comma. Amounts are stored as comma-decimal text and converted implicitly in arithmetic.
' ComboBox6 separately fills TextBox13 from the ARTIVA table over the shared objConnection.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop


Partial Public Class ModRicevutaFiscale
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' And binds tighter than Or, so Button6 is enabled when Button3 is enabled and ComboBox4
        ' has text, or when TextBox20 has text, or when both TextBox21 and TextBox19 have text.
        If Button3.Enabled = True And ComboBox4.Text <> "" Or (TextBox20.Text <> "" Or TextBox21.Text <> "" And TextBox19.Text <> "") Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' The order is required: modificariga must read and subtract the line's old amounts before
        ' it overwrites them, and aggiornatotaliMOD then adds the new ones, so each total changes
        ' by the difference only.
        modificariga()
        aggiornatotaliMOD()
        sistemadecimaliMOD()
        Button2.Visible = False

        ' From here on, a failed text-to-number conversion does not raise to the user; execution
        ' continues with the next statement.
        On Error Resume Next
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            ' Multiplying by 1 forces numeric conversion of the text. A discount larger than
            ' quantity × price blocks Button5; for example quantity 2, price 10 and discount 25
            ' give 25 > 20, so the button stays disabled.
            If (1 * TextBox14.Text) > (1 * TextBox12.Text * TextBox10.Text) Then Button5.Enabled = False : Exit Sub
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub
    Private Sub aggiornatotaliMOD()
        ' On a normal run, execution falls through to L0 with Err.Number 0 and nothing is
        ' reported. After an error, the additions already made stay in the grids.
        On Error GoTo L0
        Dim AS1 As Integer = 0
        Dim txt As Integer
        ' The rate picks the totals row. If the text matches none of FIVA1 to FIVA4, AS1 keeps its
        ' initial 0, so the amounts go to the first row.
        Select Case ComboBox3.Text
            Case FIVA1
                AS1 = 0 : txt = FIVA1
            Case FIVA2
                AS1 = 1 : txt = FIVA2
            Case FIVA3
                AS1 = 2 : txt = FIVA3
            Case FIVA4
                AS1 = 3 : txt = FIVA4
        End Select

        ' In DataGridView2, column 0 accumulates the taxable amount (line cell 5), column 2 the
        ' discount (cell 7) and column 3 the total with VAT (cell 8). Column 1 is never touched
        ' here.
        DataGridView2.Rows(AS1).Cells(0).Value = (DataGridView2.Rows(AS1).Cells(0).Value + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value) * 1
        DataGridView2.Rows(AS1).Cells(2).Value += (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value * 1)
        DataGridView2.Rows(AS1).Cells(3).Value = (DataGridView2.Rows(AS1).Cells(3).Value + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value) * 1

        ' DataGridView3 row 0 holds the overall discount in column 0 and the overall total in
        ' column 1, fed by the same line cells 7 and 8.
        DataGridView3.Rows(0).Cells(0).Value += (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value * 1)
        DataGridView3.Rows(0).Cells(1).Value += (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value * 1)

L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Text with exactly one comma is padded by position: "12,5" becomes "12,50", "12," becomes
    ''' "12,00", and "12,345" is left unchanged. Text with no comma, or with more than one, gets
    ''' ",00" appended, so "12" becomes "12,00".
    ''' </summary>
    Private Sub sistemadecimaliMOD()
        Dim add As Object = ""
        Dim SS As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value
        If UBound(Split(SS, ",")) = 1 Then
            If SS.LastIndexOf(",") = SS.Length - 2 Then
                add = "0"
            ElseIf SS.LastIndexOf(",") = SS.Length - 1 Then
                add = "00"
            Else
                add = ""
            End If
        Else
            add = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = "" & SS & add & ""

        SS = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value
        add = ""
        If UBound(Split(SS, ",")) = 1 Then
            If SS.LastIndexOf(",") = SS.Length - 2 Then
                add = "0"
            ElseIf SS.LastIndexOf(",") = SS.Length - 1 Then
                add = "00"
            Else
                add = ""
            End If
        Else
            add = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = "" & SS & add & ""

        SS = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
        add = ""
        If UBound(Split(SS, ",")) = 1 Then
            If SS.LastIndexOf(",") = SS.Length - 2 Then
                add = "0"
            ElseIf SS.LastIndexOf(",") = SS.Length - 1 Then
                add = "00"
            Else
                add = ""
            End If
        Else
            add = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = "" & SS & add & ""

        SS = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value
        add = ""
        If UBound(Split(SS, ",")) = 1 Then
            If SS.LastIndexOf(",") = SS.Length - 2 Then
                add = "0"
            ElseIf SS.LastIndexOf(",") = SS.Length - 1 Then
                add = "00"
            Else
                add = ""
            End If
        Else
            add = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = "" & SS & add & ""

        Dim numerobuono As String = ""
        ' Only rows 0 to 3 and columns 0, 2 and 3 are padded, matching the columns that the two
        ' totals routines update. Column 1 is skipped.
        For x As Integer = 0 To 3
            For y As Integer = 0 To 3
                If y <> 1 Then
                    numerobuono = DataGridView2.Rows(x).Cells(y).Value
                    add = ""
                    If UBound(Split(numerobuono, ",")) = 1 Then
                        If numerobuono.LastIndexOf(",") = numerobuono.Length - 2 Then
                            add = "0"
                        ElseIf numerobuono.LastIndexOf(",") = numerobuono.Length - 1 Then
                            add = "00"
                        Else
                            add = ""
                        End If
                    Else
                        add = ",00"
                    End If
                    DataGridView2.Rows(x).Cells(y).Value = "" & numerobuono & add & ""
                End If
            Next
        Next

        numerobuono = ""
        For x As Integer = 0 To 1
            numerobuono = DataGridView3.Rows(0).Cells(x).Value
            add = ""
            If UBound(Split(numerobuono, ",")) = 1 Then
                If numerobuono.LastIndexOf(",") = numerobuono.Length - 2 Then
                    add = "0"
                ElseIf numerobuono.LastIndexOf(",") = numerobuono.Length - 1 Then
                    add = "00"
                Else
                    add = ""
                End If
            Else
                add = ",00"
            End If
            DataGridView3.Rows(0).Cells(x).Value = "" & numerobuono & add & ""
        Next
    End Sub
    Private Sub modificariga()
        On Error GoTo L0
        Dim AS1 As Integer = 0
        Dim txt As Integer
        ' The row to subtract from is chosen by the line's stored rate in cell 6, before it is
        ' overwritten. The same fallback to row 0 applies when no FIVA value matches.
        Select Case DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
            Case FIVA1
                AS1 = 0 : txt = FIVA1
            Case FIVA2
                AS1 = 1 : txt = FIVA2
            Case FIVA3
                AS1 = 2 : txt = FIVA3
            Case FIVA4
                AS1 = 3 : txt = FIVA4
        End Select

        ' Rounding to two decimals away from zero keeps binary floating-point residue out of the
        ' running totals. For example, 30,10 - 10,05 is stored as 20,05.
        DataGridView2.Rows(AS1).Cells(0).Value = Math.Round(DataGridView2.Rows(AS1).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView2.Rows(AS1).Cells(2).Value = Math.Round(DataGridView2.Rows(AS1).Cells(2).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView2.Rows(AS1).Cells(3).Value = Math.Round(DataGridView2.Rows(AS1).Cells(3).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)

        DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)
        controlloartiva()
        Dim add As Object
        ' ",00" is added only when the typed price has no comma. A rounded value such as "10,5" is
        ' completed later by sistemadecimaliMOD for cell 4, but cell 9 receives no such padding.
        If UBound(Split(TextBox12.Text, ",")) = 1 Then
            add = ""
        Else
            add = ",00"
        End If

        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value = TextBox11.Text

        Dim ART As Double
        ' TryParse uses the current culture, and unparsable text leaves ART at 0.
        Double.TryParse(TextBox12.Text, ART)
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = "" & Math.Round(ART, 2, MidpointRounding.AwayFromZero).ToString + add + ""

        ' Cell 9 keeps the price at three decimals. The total calculations below read this cell
        ' rather than the two-decimal display in cell 4.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value = "" & Math.Round(ART, 3, MidpointRounding.AwayFromZero).ToString + add + ""
        ' A rate of "0" is stored as the number 0, sets ARTIVA to 1 and disables ComboBox6. Any
        ' other rate is stored as the combo text.
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = 0
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = ComboBox3.Text
        End If

        If UBound(Split(TextBox14.Text, ",")) = 1 Then
            add = ""
        Else
            add = ",00"
        End If
        ' "5" becomes 5 & ",00", giving "5,00". Text that already has a comma is stored as its
        ' converted number without padding.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = 1 * TextBox14.Text & add

        ' Cell 5 is quantity × the formatted unit price, converted from text. For example, 2 ×
        ' "10,00" gives 20.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value

        Dim ALD As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value

        ' The whole discount is tested, so a discount such as 0,50 also takes this branch.
        If (1 * TextBox14.Text) <> 0 Then
            Dim przt As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value
            Dim impd As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
            Dim qnta As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
            Dim fiva As Integer = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value
            Dim impc As Double = Math.Round(Math.Round(przt * qnta - impd, 2, MidpointRounding.AwayFromZero) * fiva / 100, 2, MidpointRounding.AwayFromZero)

            ' VAT is applied to the unit price less the per-unit discount, and then the whole
            ' discount is removed. For example, price 10, quantity 2, discount 4 and rate 22 give
            ' (10 + (10 - 2) × 0,22) × 2 - 4 = 19,52, which equals net 16 plus VAT 3,52.
            Dim IMPORTONETTOTOTALE As Double = Math.Round(((przt + ((przt - (impd / qnta)) * fiva / 100)) * qnta) - impd, 2, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = IMPORTONETTOTOTALE
        Else
            Dim ART1 As Double
            Double.TryParse(TextBox12.Text, ART1)
            ART1 = Math.Round(ART1, 3, MidpointRounding.AwayFromZero)
            ' Here the discount is zero, so the unit price plus VAT is multiplied by the
            ' quantity. For example, price 10, rate 22 and quantity 2 give (10 + 2,2) × 2 = 24,40.
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = Math.Round(Math.Round(ART1 + (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value * (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value / 100)) - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
        End If

' The same reporting block as in aggiornatotaliMOD. It appends the error number, description and
' local time to Error.log in the application's startup folder.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' The connection is shared by the form and is left open after the lookup.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim daa As String = ComboBox6.Text
        Dim sql = "SELECT CONTENUTO FROM ARTIVA WHERE ARTIVA=?"
        Dim objCommand As New OleDbCommand(sql, objConnection)
        ' OleDb matches "?" placeholders by position, so the parameter name is not used for
        ' binding.
        objCommand.Parameters.AddWithValue("@ARTIVA", daa)
        Dim objReader As OleDbDataReader = objCommand.ExecuteReader
        ' The first matching row's CONTENUTO goes into TextBox13. The code expects at least one
        ' row for the selected ARTIVA value.
        objReader.Read()
        TextBox13.Text = objReader(0).ToString
        objReader.Close()
    End Sub
End Class
