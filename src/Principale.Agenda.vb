Partial Public Class Principale

    Private Sub SMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMSToolStripMenuItem.Click
        ' Sms_Pub.exe starts only when ControllaFileSMS returns True; Shell does not wait, so the
        ' handler returns at once.
        If ControllaFileSMS() = True Then
            Shell(Application.StartupPath & "/Sms_Pub.exe", AppWinStyle.NormalFocus, False)
        Else
            TextBoxSMS.Text = "0"
        End If
    End Sub

End Class
