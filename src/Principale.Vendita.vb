Partial Public Class Principale

    ' Prodotti/Servizi › Fogli di Ritiro Merce: the pick-up slips are issued and handled on the
    ' sale form, where a customer's slips are listed.
    Private Sub RitiroMerceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RitiroMerceToolStripMenuItem.Click
        If controlli() = 0 Then
            Vendita.MdiParent = Me
            Vendita.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

End Class
