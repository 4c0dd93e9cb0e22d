' Clicking the grid while it has no rows shows a message explaining how to add a row with the
' fields below.
Partial Public Class InsRicevutaFiscale
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' The message appears only for an empty grid; clicks on a grid that has rows do nothing.
        If DataGridView1.RowCount = 0 Then
            MsgBox("Per inserire una riga usare gli appositi campi in basso e poi premere il tasto ""inserisci riga"".", MsgBoxStyle.Information)
            Exit Sub
        End If
    End Sub

End Class
