Partial Public Class Principale

    ' Servizi › Domanda Unica / Biologico / Integrato / Indennità Compensativa › Tabella prezzi: the
    ' one price table form, closed first so that it opens on the table of the item chosen.
    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click
        ' Only a zero from controlli opens the form; any other value shows the database warning
        ' and the form is left as it was.
        If controlli() = 0 Then
            TabellaPrezzi.Close()
            ' The table name is set after Close and before Show, the same order every handler in
            ' this file keeps.
            TabellaPrezzi.Tabella = "TabPrezziDomandaUnica"
            ' MdiParent = Me opens the price table as a child window inside this main form.
            TabellaPrezzi.MdiParent = Me
            TabellaPrezzi.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ' ReFunControlli goes back to 0 on both branches, once the check and its outcome are done.
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click
        If controlli() = 0 Then
            TabellaPrezzi.Close()
            ' Same steps as above; only the table name differs.
            TabellaPrezzi.Tabella = "TabPrezziBiologico"
            TabellaPrezzi.MdiParent = Me
            TabellaPrezzi.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        If controlli() = 0 Then
            TabellaPrezzi.Close()
            TabellaPrezzi.Tabella = "TabPrezziIntegrato"
            TabellaPrezzi.MdiParent = Me
            TabellaPrezzi.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem31.Click
        If controlli() = 0 Then
            TabellaPrezzi.Close()
            ' Table names differ only in the suffix after TabPrezzi, one per menu item.
            TabellaPrezzi.Tabella = "TabPrezziIndennitàCompensativa"
            TabellaPrezzi.MdiParent = Me
            TabellaPrezzi.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

End Class
