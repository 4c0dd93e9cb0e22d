Partial Public Class Principale

    Private Sub GestEcoschemiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestEcoschemiToolStripMenuItem.Click
        ' Only a 0 from controlli() opens GestEcoschemi. The flag is reset afterwards whichever
        ' branch ran.
        If controlli() = 0 Then
            GestEcoschemi.MdiParent = Me
            GestEcoschemi.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

End Class
