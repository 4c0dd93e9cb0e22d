Partial Public Class Principale

    ''' <summary>
    ''' Situazioni Vendite (Gestione and Prodotti/Servizi): the archive of the saved day situations.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' The window opens only when controlli() returns 0. ReFunControlli is reset to 0
        ' afterwards, so each click starts from a clean flag.
        If controlli() = 0 Then
            ArchivioSituazioni.MdiParent = Me
            ArchivioSituazioni.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' This second menu entry runs the same body and opens the same ArchivioSituazioni window, so
    ''' any change to one handler should be copied to the other.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click
        If controlli() = 0 Then
            ArchivioSituazioni.MdiParent = Me
            ArchivioSituazioni.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

End Class
