Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls, and WithEvents lets any
    ''' Sub with a Handles clause naming one of them receive its events; assigning a new control to
    ''' a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents CheckBox14 As CheckBox
    Friend WithEvents CheckBox15 As CheckBox
    Friend WithEvents Label56 As Label
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents NumericUpDown4 As NumericUpDown
    Friend WithEvents Label59 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents TextBox53 As TextBox
    Friend WithEvents TextBox52 As TextBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Button28 As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Button29 As Button
    Friend WithEvents RadioButton9 As RadioButton
    Friend WithEvents RadioButton8 As RadioButton
    ''' <summary>
    ''' Declared WithEvents, so a Handles clause can attach a PrintPage handler to it; the same
    ''' holds for PrintDocument3.
    ''' </summary>
    Friend WithEvents PrintDocument2 As Printing.PrintDocument
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents RadioButton10 As RadioButton
    Friend WithEvents Panel10 As Panel
    Friend WithEvents RadioButton11 As RadioButton
    Friend WithEvents Button30 As Button
    Friend WithEvents PrintDocument3 As Printing.PrintDocument
    Friend WithEvents RadioButton12 As RadioButton
    Friend WithEvents NumericUpDown8 As NumericUpDown
    Friend WithEvents Label61 As Label
    Friend WithEvents NumericUpDown6 As NumericUpDown
    Friend WithEvents Label60 As Label
    Friend WithEvents NumericUpDown11 As NumericUpDown
    Friend WithEvents Label64 As Label
    Friend WithEvents NumericUpDown10 As NumericUpDown
    Friend WithEvents Label63 As Label
    Friend WithEvents NumericUpDown9 As NumericUpDown
    Friend WithEvents Label62 As Label
    Friend WithEvents NumericUpDownVigne As NumericUpDown
    Friend WithEvents NumericUpDownSemi As NumericUpDown
    Friend WithEvents NumericUpDownLegumi As NumericUpDown
    Friend WithEvents NumericUpDownAgrumi As NumericUpDown
    Friend WithEvents NumericUpDownOlivo As NumericUpDown
    Friend WithEvents NumericUpDownAgrumi2 As NumericUpDown
    Friend WithEvents NumericUpDownOlive2 As NumericUpDown
    Friend WithEvents Label66 As Label
    Friend WithEvents Label65 As Label
    Friend WithEvents Button31 As Button
    Friend WithEvents Panel11 As Panel
    Friend WithEvents NumericUpDownIntAgru As NumericUpDown
    Friend WithEvents NumericUpDownIntOliv As NumericUpDown
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Label68 As Label
    Friend WithEvents NumericUpDown12 As NumericUpDown
    Friend WithEvents TextBox54 As TextBox
    Friend WithEvents Label67 As Label
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Button32 As Button

    ''' <summary>
    ''' Handles Me.FormClosing, so it runs on every close request, whether it comes from the
    ''' window's close box or from a Close call in code.
    ''' </summary>
    Private Sub SchedaCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The value of chiusura is read once, when closing begins, and that copy decides which
        ' branch below runs.
        Dim CloseQuery = chiusura
        ' Holds the MsgBox return value as an Integer; it is compared with MsgBoxResult.Yes
        ' through the enum's integer value.
        Dim salvare As Integer
        ' Only a close with chiusura at 0 prompts and reopens the client list; any other value
        ' closes the form with neither step.
        If CloseQuery = 0 Then
            ' Only exactly 1 counts as unsaved changes; any other value closes without asking.
            If Modifiche = 1 Then

                ' YesNo offers no Cancel button, so the prompt can only choose between saving and
                ' discarding, never between closing and staying open.
                salvare = MsgBox("Salvare le modifiche prima di uscire?", MsgBoxStyle.YesNo)
                ' Answering No discards the changes, and the close is never cancelled because
                ' e.Cancel is not set.
                If salvare = MsgBoxResult.Yes Then
                    ' Runs inside FormClosing, before the form has closed, so the form's controls
                    ' are still there while the changes are saved.
                    SaveModificheCliente()
                End If
            End If
            ' Runs whether or not the user saved, so the client list reappears inside the main
            ' window after every normal close.
            AnagraficaClienti.MdiParent = Principale
            ' Show is called after MdiParent is assigned, so the list opens as a child of
            ' Principale; Show returns at once and the closing then completes.
            AnagraficaClienti.Show()

        End If

    End Sub

End Class
