' Part of a form class that reacts to user input. It keeps ComboBox10 selection-only and reloads
' data through riempicombofatture whenever its selection changes. Edits to TextBox21 show or hide
' a radio-button choice group based on which text boxes are filled. It then calls
' controlloradiobutton.
Imports MySql.Data.MySqlClient
Partial Public Class DelFatturaR
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents PictureBox3 As PictureBox

    Private Sub ComboBox10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox10.KeyPress

        ' Marking each key press handled discards typed characters, so the box changes only by
        ' picking an item.
        e.Handled = True

    End Sub
    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged


        riempicombofatture()


    End Sub

    Private Sub TextBox21_TextChanged(sender As Object, e As EventArgs) Handles TextBox21.TextChanged

        ' The radio group is shown only when all three boxes are non-empty.
        If TextBox20.Text <> "" And TextBox19.Text <> "" And TextBox21.Text <> "" Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label28.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            ' With TextBox20 filled but TextBox19 or TextBox21 empty, the hidden group defaults to
            ' RadioButton1. When TextBox20 is empty it defaults to RadioButton2.
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label28.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If
        ' Runs after every branch, so it sees the visibility and checked state just set.
        controlloradiobutton()

    End Sub
End Class
