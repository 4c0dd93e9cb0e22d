' Edits the current line of an order in DataGridView1 and keeps two summary grids in step with it:
' DataGridView2, whose rows 0 to 3 match the four rates IVA1 to IVA4 on Principale, and
' DataGridView3, whose first row holds overall sums. modificariga takes the old line's amounts out
' of those sums, rewrites the line from the input controls and works out its new total.
' sistemadecimaliMOD pads comma-decimal strings in all three grids to two digits. It needs
' DataGridView2 to have at least four rows and four columns and DataGridView3 at least one row.
' The shared OleDb connection serves the ComboBox6 lookup.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class InsOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Data Source is read from Principale.TextBox5 once, when the form instance is created, so
    ''' later edits to that box do not reach this connection.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Untyped field; in this code it is only set, to 1, when a line's rate is "0".
    ''' </summary>
    Dim ARTIVA

    Friend WithEvents DataGridView1 As DataGridView

    ''' <summary>
    ''' Pads amount strings to two decimals after a comma. The value is only appended to, never
    ''' rounded or cut, and each cell is handled by the same rule repeated inline.
    ''' </summary>
    Private Sub sistemadecimaliMOD()
        Dim px As Object = ""
        Dim vpx As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value
        ' Exactly one comma: "12,5" has its comma at Length-2 and becomes "12,50", "12," becomes
        ' "12,00", and "12,345" is left as it is.
        If UBound(Split(vpx, ",")) = 1 Then
            If vpx.LastIndexOf(",") = vpx.Length - 2 Then
                px = "0"
            Else
                If vpx.LastIndexOf(",") = vpx.Length - 1 Then
                    px = "00"
                Else
                    px = ""
                End If
            End If
        Else
            ' Any other comma count, such as the whole number "12", gets ",00" appended, giving
            ' "12,00".
            px = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = vpx & px

        Dim vpx2 As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value
        px = ""
        If UBound(Split(vpx2, ",")) = 1 Then
            If vpx2.LastIndexOf(",") = vpx2.Length - 2 Then
                px = "0"
            Else
                If vpx2.LastIndexOf(",") = vpx2.Length - 1 Then
                    px = "00"
                Else
                    px = ""
                End If
            End If
        Else
            px = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = vpx2 & px

        Dim vpx1 As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
        px = ""
        If UBound(Split(vpx1, ",")) = 1 Then
            If vpx1.LastIndexOf(",") = vpx1.Length - 2 Then
                px = "0"
            Else
                If vpx1.LastIndexOf(",") = vpx1.Length - 1 Then
                    px = "00"
                Else
                    px = ""
                End If
            End If
        Else
            px = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = vpx1 & px

        Dim vpx3 As String = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value
        px = ""
        If UBound(Split(vpx3, ",")) = 1 Then
            If vpx3.LastIndexOf(",") = vpx3.Length - 2 Then
                px = "0"
            Else
                If vpx3.LastIndexOf(",") = vpx3.Length - 1 Then
                    px = "00"
                Else
                    px = ""
                End If
            End If
        Else
            px = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = (vpx3 & px)

        Dim vpx00 As String = ""
        For a As Integer = 0 To 3
            For b As Integer = 0 To 3
                ' Column 1 of each DataGridView2 row is skipped; columns 0, 2 and 3 of rows 0 to 3
                ' are padded.
                If b <> 1 Then
                    vpx00 = DataGridView2.Rows(a).Cells(b).Value
                    px = ""
                    If UBound(Split(vpx00, ",")) = 1 Then
                        If vpx00.LastIndexOf(",") = vpx00.Length - 2 Then
                            px = "0"
                        Else
                            If vpx00.LastIndexOf(",") = vpx00.Length - 1 Then
                                px = "00"
                            Else
                                px = ""
                            End If
                        End If
                    Else
                        px = ",00"
                    End If
                    DataGridView2.Rows(a).Cells(b).Value = (vpx00 & px)
                End If
            Next
        Next
        vpx00 = ""
        For c As Integer = 0 To 1
            vpx00 = DataGridView3.Rows(0).Cells(c).Value
            px = ""
            If UBound(Split(vpx00, ",")) = 1 Then
                If vpx00.LastIndexOf(",") = vpx00.Length - 2 Then
                    px = "0"
                Else
                    If vpx00.LastIndexOf(",") = vpx00.Length - 1 Then
                        px = "00"
                    Else
                        px = ""
                    End If
                End If
            Else
                px = ",00"
            End If
            DataGridView3.Rows(0).Cells(c).Value = (vpx00 & px)
        Next

    End Sub

    ''' <summary>
    ''' Rewrites the current DataGridView1 line from ComboBox2, TextBox10, ComboBox5, TextBox11,
    ''' TextBox12, ComboBox3 and TextBox14, after taking its previous amounts out of the summary
    ''' grids. Any runtime error jumps to TrapError.
    ''' </summary>
    Private Sub modificariga()
       On Error GoTo TrapError
        Dim indice As Integer = 0
        Dim px As Object
        Dim var As Double
        Dim rigavecchia(9) As Object
        Dim salvato As Boolean = False
        ' Picks the DataGridView2 row that matches the line's current rate. A rate that matches
        ' none of the four keeps the initial index 0.
        Select Case DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
            Case Principale.IVA1.Text
                indice = 0
                Dim nump = CInt(Principale.IVA1.Text)
            Case Principale.IVA2.Text
                indice = 1
                Dim nump = CInt(Principale.IVA2.Text)
            Case Principale.IVA3.Text
                indice = 2
                Dim nump = CInt(Principale.IVA3.Text)
            Case Principale.IVA4.Text
                indice = 3
                Dim nump = CInt(Principale.IVA4.Text)
        End Select
        ' Copies all ten cells before anything changes, so TrapError can restore the line.
        For k As Integer = 0 To 9
            rigavecchia(k) = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(k).Value
        Next
        salvato = True
        ' Takes the old line out of the rate row and the overall row: cell 5 (quantity × price),
        ' cell 7 (discount) and cell 8 (line total), each rounded to 2 decimals away from zero.
        DataGridView2.Rows(indice).Cells(0).Value = Math.Round(DataGridView2.Rows(indice).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView2.Rows(indice).Cells(2).Value = Math.Round(DataGridView2.Rows(indice).Cells(2).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView2.Rows(indice).Cells(3).Value = Math.Round(DataGridView2.Rows(indice).Cells(3).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)

        DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero)
        DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value, 2, MidpointRounding.AwayFromZero)

        controlloartiva()

        ' The suffix depends on the typed text, not on the rounded number: "12" gets ",00", while
        ' "12,5" gets nothing and stays "12,5".
        If UBound(Split(TextBox12.Text, ",")) = 1 Then
            px = ""
        Else
            px = ",00"
        End If
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value = TextBox11.Text
        Double.TryParse(TextBox12.Text, var)
        ' Cell 4 keeps the price rounded to 2 decimals and cell 9 keeps it rounded to 3, with the
        ' same suffix on both. If TryParse fails, var is 0.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = (Math.Round(var, 2, MidpointRounding.AwayFromZero).ToString) & px
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value = (Math.Round(var, 3, MidpointRounding.AwayFromZero).ToString) & px
        ' A rate of "0" stores 0 in the line and disables ComboBox6.
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = 0
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = ComboBox3.Text
        End If
        If UBound(Split(TextBox14.Text, ",")) = 1 Then
            px = ""
        Else
            px = ",00"
        End If

        ' Multiplying by 1 turns the text into a number before the suffix is added, so "5" becomes
        ' "5,00". Text that is not a number raises an error and goes to TrapError.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = (1 * TextBox14.Text) & px
        ' The line amount is quantity × price, computed from the cells just written.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value

        Dim varfinale As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value

        ' Any nonzero discount, including one below 1 such as 0,50, takes the first branch
        ' below.
        If CDbl(TextBox14.Text) <> 0 Then
            Dim varpre As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value
            Dim varsaton As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
            Dim varq As Double = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
            Dim imposta As Integer = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value
            Dim varstep1 = Math.Round(varpre * varq - varsaton, 2, MidpointRounding.AwayFromZero)

            Dim varstep2 = Math.Round(varstep1 * imposta / 100, 2, MidpointRounding.AwayFromZero) ' calcolo scontoinvalore per se stesso

            ' Gives (quantity × price − discount) × (1 + rate/100). For price 10, quantity 4,
            ' discount 2 and rate 22: (10 + (10 − 0,5) × 0,22) × 4 − 2 = 46,36, which equals 38 ×
            ' 1,22.
            Dim ambo As Object = Math.Round((varpre + (varpre - varsaton / varq) * imposta / 100) * varq - varsaton, 2, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = ambo
        Else
            Double.TryParse(TextBox12.Text, var)
            ' The price is taken as a number rounded to three decimals.
            Dim varpre00 As Double = Math.Round(var, 3, MidpointRounding.AwayFromZero)
            ' With no discount, the unit price plus tax is rounded first and then multiplied by
            ' quantity. For price 10, rate 22 and quantity 4: 12,2 × 4 = 48,8.
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = Math.Round(Math.Round((varpre00 + (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value * (DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value / 100))) - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
        End If
' Normal completion also reaches this label, with Err.Number 0, and shows nothing. An error jumps
' here and skips the remaining steps; the row saved above is then put back, so that the caller
' adds its old figures back to the totals it had reduced.
TrapError:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends to Error.log beside the executable. Day, month, hour and minute are written
            ' without zero padding.
            System.IO.File.AppendAllText(System.Windows.Forms.Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            ' salvato is only true once the snapshot is taken, so an error in the rate lookup
            ' leaves the line untouched.
            If salvato Then
                For k As Integer = 0 To 9
                    DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(k).Value = rigavecchia(k)
                Next
            End If
        End If
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' The connection is never closed here, so later selections reuse the open connection.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim ricerca = "SELECT CONTENUTO FROM ARTIVA WHERE ARTIVA=?"
        Dim cmd02 As New OleDbCommand(ricerca, objConnection)
        ' OleDb binds "?" placeholders by position, so the parameter name has no effect.
        cmd02.Parameters.AddWithValue("?", ComboBox6.Text)
        Dim myReader02 As OleDbDataReader = cmd02.ExecuteReader()
        ' Only the first matching row is read, and its first column fills TextBox13.
        myReader02.Read()
        TextBox13.Text = myReader02.Item(0).ToString
        myReader02.Close()
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' Clicking an empty grid only shows a hint pointing to the input fields and the insert-row
        ' button; no row is added.
        If DataGridView1.RowCount = 0 Then
            MsgBox("Per inserire una riga usare gli appositi campi in basso e poi premere il tasto ""inserisci riga"".", MsgBoxStyle.Information)
        End If
    End Sub

End Class
