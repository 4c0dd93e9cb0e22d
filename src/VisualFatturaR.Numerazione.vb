' Reacts to a new ComboBox11 selection by resetting three other combo boxes, then running
' cancellafattura, filtroanno and riempiGRIGLIAfatture in that order.
Partial Public Class VisualFatturaR
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox11.SelectedIndexChanged
        ComboBox1.Text = "Selezionare"
        ComboBox9.Text = "Selezionare" 'deve avvenire PRIMA della riempiGRIGLIAfatture
        ComboBox7.Text = ""
        ' These calls run only after the combo texts above are reset, so each sees the cleared
        ' values.
        cancellafattura()
        filtroanno()
        riempiGRIGLIAfatture()
    End Sub

    Private Sub PrintPreviewDialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewDialog1.Load

    End Sub

End Class
