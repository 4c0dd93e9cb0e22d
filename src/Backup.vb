''' <summary>
''' Copies the database file, whose path is taken from TextBox5 on the Principale form, into a
''' folder the user picks. It confirms the copy by checking that the new file exists before closing
''' the form, and any runtime error is shown to the user and appended to Error.log beside the
''' executable.
''' </summary>
Public Class Backup
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
' Any runtime error below jumps to the logging block at err_Button1_Click.
On Error GoTo err_Button1_Click

        Dim FolderChoice As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()
        ' A dialog not closed with OK, or an empty SelectedPath, counts as a cancelled choice.
        If FolderChoice = System.Windows.Forms.DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath <> "" Then
            ' The date and time parts are joined without zero padding: month 3, day 7, hour 9,
            ' minute 5 and second 2 give 37952 after the year. The leading backslash attaches the
            ' name to the chosen folder.
            Dim PathwithName As String = "\Database" & Date.Now.Year.ToString & Date.Now.Month.ToString & Date.Now.Day.ToString & Date.Now.Hour.ToString & Date.Now.Minute.ToString & Date.Now.Second.ToString & ".mdb"
            If System.IO.File.Exists(My.Forms.Principale.TextBox5.Text) = True Then
                System.IO.File.Copy(My.Forms.Principale.TextBox5.Text, FolderBrowserDialog1.SelectedPath & PathwithName)
            Else
                MsgBox("Attenzione il file da esportare è stato rimosso!!!", vbCritical, Nothing)
            End If
            ' Success is judged only by whether the target file exists, so a missing source also
            ' ends in the failure message.
            If System.IO.File.Exists(FolderBrowserDialog1.SelectedPath & PathwithName) Then
                MsgBox("I Dati sono stati copiati nella directory : " & FolderBrowserDialog1.SelectedPath, vbInformation, Nothing)
                Me.Close()
            Else
                MsgBox("ATTENZIONE!!!" & Chr(13) & "I Dati non sono stati copiati.", vbCritical, Nothing)
            End If
        Else
            MsgBox("Operazione Annullata!" & Chr(13) & "I dati non sono stati copiati.", vbInformation, Nothing)
        End If

exit_Button1_Click:
            Exit Sub

err_Button1_Click:
            If Err.Number <> 0 Then
                MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & _
                       "Contattare il Fornitore del Software per segnalare l'errore.")
                ' Appends one line per error with the day, month, year, hour, minute, error
                ' number, Erl and description.
                System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", _
                                             Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & _
                                             " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & _
                                             " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
                ' Resume clears the error and leaves through the exit label.
                Resume exit_Button1_Click
            End If
    End Sub

    ''' <summary>
    ''' Nothing runs on load, so the dialog opens only when Button1 is clicked.
    ''' </summary>
    Private Sub Backup_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

    End Sub
End Class
