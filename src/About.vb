''' <summary>
''' Shows the software name and "Versione " plus the version from Principale, and Button1 closes the
''' window.
''' </summary>
Public Class About
    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.Text = Principale.NomeSoftware
        Label2.Text = "Versione " & Principale.VersioneSoftware
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
