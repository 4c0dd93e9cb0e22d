' Shows a hint when the user clicks the grid while it is empty, pointing them to the row-entry
' fields below it.
Partial Public Class ModRicevutaFiscale
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' When the grid holds any rows, a click does nothing here.
        If DataGridView1.RowCount = 0 Then
            MsgBox("Per inserire una riga usare gli appositi campi in basso e poi premere il tasto ""inserisci riga"".", MsgBoxStyle.Information)
        End If
    End Sub

End Class
