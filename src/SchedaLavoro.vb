Partial Public Class SchedaLavoro
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Button6 As Button
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    Friend WithEvents Column15 As DataGridViewTextBoxColumn
    Friend WithEvents CheckBox4 As CheckBox
    Public WithEvents TCP00 As Net.WebClient

    ''' <summary>
    ''' State is saved on every close, and the close is never cancelled here.
    ''' </summary>
    Private Sub SchedaLavoro_FormClosing(sender As Object, e As FormClosingEventArgs)
        SalvaSituazione()
    End Sub

    Private Sub SchedaLavoro_Load(sender As Object, e As EventArgs)
        Dim Aliquota As Date
        ' Today's date is rebuilt as day/month/year text and parsed with the current culture, so
        ' the value carries no time part. If parsing fails, TryParse leaves Date.MinValue.
        DateTime.TryParse(Date.Today.Day & "/" & Date.Today.Month & "/" & Date.Today.Year, Aliquota)
        Dim DataCambio As Date
        ' If the cutover text on the main window doesn't parse, DataCambio stays Date.MinValue, so
        ' any parsed date compares later and the rate becomes 21.
        DateTime.TryParse(My.Forms.Principale.IVA2021.Text, DataCambio)
        ' Strictly later: on the cutover day itself the rate stays 20, and 21 applies from the
        ' next day.
        If Aliquota > DataCambio Then
            IVA2021 = 21
        Else
            IVA2021 = 20
        End If
        ControllaROL()
        DateTimePicker1.Value = Date.Today.Date
        ' The first column of each grid is hidden rather than removed, so its cells can still be
        ' read by index.
        DataGridView1.Columns(0).Visible = False
        DataGridView2.Columns(0).Visible = False
        DataGridView3.Columns(0).Visible = False
        DataGridView4.Columns(0).Visible = False
        DataGridView5.Columns(0).Visible = False
        DataGridView6.Columns(0).Visible = False
    End Sub

    Private Sub SchedaLavoro_Shown(sender As Object, e As EventArgs)
        Call CaricaClienti()
        Call RiempiCombo()
        Call CaricaSituazione()
        ' Set to 1 only after all three loading steps have finished; an exception in any of them
        ' leaves it unset.
        aperta = 1
    End Sub

End Class
