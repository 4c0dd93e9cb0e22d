' Reacts to what the user has filled in on the invoice form by showing or hiding a radio-button
' choice and enabling the year-to-month selection chain. A year pick enables ComboBox9, refills
' months, and clears ComboBox7 before calling cancellafattura.
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop

Partial Public Class DelFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The choice is shown only when TextBox19, TextBox20 and TextBox21 are all non-empty;
    ''' otherwise it is hidden and a default is forced.
    ''' </summary>
    Private Sub controlloradiobutton()

        If (TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True

        Else
            If TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
                PictureBox3.Visible = False
                Label29.Visible = False
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton1.Checked = True
            Else
                PictureBox3.Visible = False
                Label29.Visible = False
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton2.Checked = True
            End If

        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged


        ' Any text other than the two placeholder messages is taken as a chosen year; the
        ' placeholder "Selezionare un Anno." matches neither branch, so nothing changes.
        If ComboBox1.Text <> "Selezionare un Anno." And ComboBox1.Text <> "Nessuna fattura emessa" Then
            ComboBox9.Enabled = True
            riempimesi()
            ComboBox7.Enabled = False
            ComboBox7.Text = ""
            cancellafattura()
        ElseIf ComboBox1.Text = "Nessuna fattura emessa" Then
            ComboBox9.Enabled = False
            ComboBox7.Enabled = False
            ComboBox8.Enabled = False
        End If
    End Sub

End Class
