Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox2_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' A failed CDbl raises no error here: execution continues and that amount stays 0.
        On Error Resume Next
        Dim DTN As Double = CDbl(TextBox14.Text)
        Dim td As Double = CDbl(TextBox12.Text)
        Dim costoriga As Double = td * CDbl(TextBox10.Text)
        ' The amount is checked against the line cost, cost times quantity. E.g. TextBox14=150 with
        ' TextBox12=100 and quantity 1 disables, with quantity 2 enables; a negative cost enables.
        ' The check runs only when ComboBox2's selection changes.
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And IsNumeric(TextBox14.Text) And IsNumeric(TextBox12.Text) And ComboBox2.Text <> "" And ComboBox3.Text <> "" And (Not (DTN > costoriga) Or costoriga < 0) Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

End Class
