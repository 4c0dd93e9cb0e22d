''' <summary>
''' Form that hides itself once first shown; its load and click handlers are empty.
''' </summary>
Public Class ArcImg
    Private Sub ArcImg_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Shown fires after the first display, so the form can appear briefly before it hides.
    ''' </summary>
    Private Sub ArcImg_Shown(sender As Object, e As EventArgs) Handles Me.Shown


        ' Rende il form invisibile
        Me.Visible = False

    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click

    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click

    End Sub
End Class
