Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    ' Completa Bollettini: the batch that regenerates the D.U. slips of every customer for a year.
    Friend WithEvents CompletaBollettiniToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' The menu item is built here at run time instead of in the designer. Assigning the WithEvents
    ''' field is what connects the Click handler below, so this must run before the user can open
    ''' the parent menu.
    ''' </summary>
    Private Sub Principale_Bollettini_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CompletaBollettiniToolStripMenuItem = New ToolStripMenuItem()
        CompletaBollettiniToolStripMenuItem.Name = "CompletaBollettiniToolStripMenuItem"
        CompletaBollettiniToolStripMenuItem.Text = "Completa Bollettini"
        ' Attached under ToolStripMenuItem4.
        ToolStripMenuItem4.DropDownItems.Add(CompletaBollettiniToolStripMenuItem)
    End Sub

    Private Sub CompletaBollettiniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompletaBollettiniToolStripMenuItem.Click
        ' Completa_Bollettini opens as a child window of this form only when controlli() returns
        ' 0. Any other result shows the database warning and opens nothing.
        If controlli() = 0 Then
            Completa_Bollettini.MdiParent = Me
            Completa_Bollettini.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

End Class
