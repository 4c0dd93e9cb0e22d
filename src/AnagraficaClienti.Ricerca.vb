' Client search form: loading runs FixDatabaseAnagrafica, then focuses TextBox1, which shows the
' "*Mostra Tutti*" placeholder whenever it is empty and unfocused. Pressing Enter there or
' clicking Button4 runs the same search sequence: combine the two filters into FiltroAttivoTOT,
' empty the grid through clearlista, then fill it with riempilista or, when CheckBox2 or CheckBox3
' is ticked and the user confirms, with riempilistaS.
Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form


    Private Sub AnagraficaClienti_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The label printing form is closed along with this one.
        If StampaEtichetteAdesive.Visible = True Then
            StampaEtichetteAdesive.Close()
        End If
    End Sub

    Private Sub AnagraficaClienti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FixDatabaseAnagrafica()
        TextBox1.Focus()
    End Sub

    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
        If TextBox1.Text = "*Mostra Tutti*" Then
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' la pressione del tasto ENTER è interpretato come un click sul bottone "tastoricerca"
        If Asc(e.KeyChar) = 13 Then
            ProgressBar3.Visible = True
            ProgressBar3.Value = 0

            FiltroAttivoTOT = FiltroAttivo + FiltroNAttivo
            clearlista()
            If CheckBox2.Checked = False And CheckBox3.Checked = False Then
                riempilista()
            Else
                ' If the user answers No, the grid stays empty, because clearlista has already
                ' run.
                If MsgBox("La ricerca richiederà del tempo..." & vbCrLf _
                           & "Procedere ugualmente?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    riempilistaS()

                End If
            End If
            ProgressBar3.Visible = False
        End If
    End Sub

    Private Sub TextBox1_LostFocus(sender As Object, e As EventArgs) Handles TextBox1.LostFocus
        If TextBox1.Text = "" Then
            TextBox1.Text = "*Mostra Tutti*"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        InsNuovo()
    End Sub

    Private Sub InsNuovo()
        ' InsCliente becomes an MDI child of Principale before it is shown, and then this form
        ' closes.
        InsCliente.MdiParent = Principale
        InsCliente.Show()
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The row count is written after the search because clearlista blanks Label3.
        TextBoxCAACliID.Text = ""
        TastoRicerca()
        Label3.Text = DataGridView1.RowCount
    End Sub

    Private Sub TastoRicerca()
        ProgressBar3.Visible = True
        ProgressBar3.Value = 0
        FiltroAttivoTOT = FiltroAttivo + FiltroNAttivo
        clearlista()
        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
            riempilista()
        Else
            If MsgBox("La ricerca richiederà del tempo..." & vbCrLf _
                       & "Procedere ugualmente?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                riempilistaS()
            End If
        End If
        ProgressBar3.Visible = False
    End Sub

    Private Sub clearlista()
        Me.DataGridView1.Rows.Clear()
        Me.Label3.Text = ""
        Me.ProgressBar3.Value = 0
    End Sub

End Class
