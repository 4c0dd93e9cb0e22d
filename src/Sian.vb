''' <summary>
''' When it loads, the form's browser control opens a fixed public web address.
''' </summary>
Public Class Sian
    Private Sub Sian_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WebBrowser1.Navigate("http://www.sian.it")
    End Sub
End Class
