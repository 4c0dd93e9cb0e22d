Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox2_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' A failed CDbl raises no error here: execution continues and that amount stays 0.
        On Error Resume Next
        Dim DTN As Double = CDbl(TextBox14.Text)
        Dim td As Double = CDbl(TextBox12.Text)
        ' E.g. TextBox14=150 with TextBox12=100 disables; with TextBox12=-1 it enables. The check
        ' runs only when ComboBox2's selection changes.
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" And (Not (DTN > td) Or td < 0) Then
            Button5.Enabled = True
        Else
            Button5.Enabled = False
        End If
    End Sub

End Class
