' Part of a Windows Forms form whose load and closing event handlers are wired up but do nothing.
Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    Private Sub SchedaCliente_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


    End Sub

    Private Sub SchedaCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
