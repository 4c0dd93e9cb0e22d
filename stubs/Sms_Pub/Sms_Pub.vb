' Stand-in for Sms_Pub.exe, the vendor's SMS gateway client, which can't be had here. The program
' starts it from Gestione > Invio SMS (no arguments) and from the SMS button of Anagrafica
' Clienti ("Singolo=<ID>|<ID>|...": the listed customers). It sends nothing: it appends one line
' to Sms_Pub.txt beside itself with the recipients it was asked to write to and the text it was
' given ("Testo=..." to the end of the line; the program gives none).
Module Sms_Pub

    Sub Main(ByVal argomenti() As String)
        Dim destinatari As String = ""
        Dim testo As String = ""
        For i As Integer = 0 To argomenti.Length - 1
            If argomenti(i).StartsWith("Singolo=") Then
                destinatari = argomenti(i).Substring(8)
            ElseIf argomenti(i).StartsWith("Testo=") Then
                testo = String.Join(" ", argomenti, i, argomenti.Length - i).Substring(6)
                Exit For
            End If
        Next
        Dim registro As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Sms_Pub.txt")
        System.IO.File.AppendAllText(registro, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & "Destinatari=" & destinatari & vbTab & "Testo=" & testo & vbLf)
    End Sub
End Module
