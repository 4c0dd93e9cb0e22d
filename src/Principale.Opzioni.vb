Partial Public Class Principale

    ''' <summary>
    ''' Each menu handler here opens its child form only when controlli() returns 0, first making
    ''' this window its MDI parent so the form opens inside it; any other result shows only the
    ''' database warning and opens nothing.
    ''' </summary>
    Private Sub OpsioniDiStampaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpsioniDiStampaToolStripMenuItem.Click
        If controlli() = 0 Then
            OpzioniStampa.MdiParent = Me
            OpzioniStampa.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ' ReFunControlli is set back to 0 on both branches, once the result of controlli() has
        ' already been judged.
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' Same database check, for the OpzioniSistema form.
    ''' </summary>
    Private Sub OpzioniAvvisiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpzioniAvvisiToolStripMenuItem.Click
        If controlli() = 0 Then
            OpzioniSistema.MdiParent = Me
            OpzioniSistema.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub AliquoteIvaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AliquoteIvaToolStripMenuItem.Click
        If controlli() = 0 Then
            AliquoteIva.MdiParent = Me
            AliquoteIva.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ModulisticaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModulisticaToolStripMenuItem.Click
        If controlli() = 0 Then
            Modulistica.MdiParent = Me
            Modulistica.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' ToolStripMenuItem20 opens DatiBoll under the same database check.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        If controlli() = 0 Then
            DatiBoll.MdiParent = Me
            DatiBoll.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ' Servizi › Dati Societari opens the same form as Contabilità › Dati Societari.
    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        ' The original sender and arguments are passed on, so the called handler runs just as for
        ' a click on its own item.
        DatiFatturazioneToolStripMenuItem_Click_1(sender, e)
    End Sub

    ''' <summary>
    ''' The validity code is added as the newest row of Statistica in the Database.mdb of the
    ''' program folder, the one controlloRinnovo reads and judges. A code controlloRinnovo cannot
    ''' even decode is refused and taken out again, so the code stored before stays the newest.
    ''' </summary>
    Private Sub InserisciCodiceValiditàToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InserisciCodiceValiditàToolStripMenuItem.Click
        ' Chr(13) breaks the prompt into lines, and numtel is shown so the user knows which number
        ' to call for a code.
        Dim Codice As String = InputBox("Inserire il Codice di Validità." & Chr(13) & Chr(13) & "Per ottenere il codice contattare il fornitore" & Chr(13) & "al numero telefonico : " & numtel, "INSERIMENTO CODICE DI VALIDITÀ")
        ' InputBox gives an empty string both for a blank entry and for Cancel, so either one ends
        ' here with nothing written.
        If Codice = "" Then Exit Sub
        ' The shared connection is opened if needed and is left open on every path through this
        ' handler.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim strSQL As String = "INSERT INTO Statistica (Valore1) VALUES (?)"
        Dim cmd As New OleDb.OleDbCommand(strSQL, objConnection)
        ' The code goes in as a positional parameter, so quotes or other characters typed by the
        ' user are stored as text and never read as SQL.
        cmd.Parameters.AddWithValue("?", Codice)
        ' The row is written before the check because controlloRinnovo judges the newest row; a
        ' code it accepts simply stays, with no message.
        Dim esegui As OleDb.OleDbDataAdapter = cmd.ExecuteScalar
        Try
            ' Only an exception from controlloRinnovo counts as a refusal; a normal return leaves
            ' the new row in place.
            controlloRinnovo()
        Catch ex As Exception
            ' MAX(ID) finds the row just inserted as long as IDs grow with each insert and nothing
            ' else writes to Statistica in between; deleting it makes the previous code the newest
            ' again.
            strSQL = "SELECT MAX(ID) FROM Statistica"
            Dim cmd2 As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim dr As OleDb.OleDbDataReader = cmd2.ExecuteReader
            dr.Read()
            Dim ID As Integer = CInt(dr(0))
            dr.Close()
            strSQL = "DELETE FROM Statistica WHERE ID=?"
            Dim cmd3 As New OleDb.OleDbCommand(strSQL, objConnection)
            cmd3.Parameters.AddWithValue("?", ID)
            esegui = cmd3.ExecuteScalar
            MsgBox("Codice Errato!")
            MsgBox("Per ottenere il codice di accesso," & Chr(13) & "contattare il fornitore" & Chr(13) & "al numero telefonico : " & numtel)
        End Try
    End Sub

    Private Sub PredefinitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PredefinitoToolStripMenuItem.Click
        ' An empty path selects the default image, and ControlloSfondo then reads the stored value
        ' back.
        SalvaSfondo("")
        ControlloSfondo()
    End Sub

    Private Sub PersonalizzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PersonalizzaToolStripMenuItem.Click
        OpenFileDialog1.Filter = "Immagini|*.jpg;*.jpeg;*.bmp;*.png;*.gif"
        ' FileName is cleared so the dialog does not offer the previous choice; Cancel leaves the
        ' stored background unchanged.
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            SalvaSfondo(OpenFileDialog1.FileName)
            ControlloSfondo()
        End If
    End Sub

    ''' <summary>
    ''' The background image is the row 'Sfondo' of TORVALIOOpzioni in the Database.mdb of the
    ''' program folder (a path, or empty for the default image), read by ControlloSfondo.
    ''' </summary>
    Private Sub SalvaSfondo(Percorso As String)
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' Counting first chooses between UPDATE and INSERT, so repeated saves rewrite the
            ' 'Sfondo' row instead of adding a new one for each change.
            Dim strSQL As String = "SELECT count(*) FROM TORVALIOOpzioni WHERE Descrizione=?"
            Dim cmd As New OleDb.OleDbCommand(strSQL, objConnection)
            cmd.Parameters.AddWithValue("?", "Sfondo")
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
            dr.Read()
            Dim num As Integer = CInt(dr(0))
            dr.Close()
            If num > 0 Then
                strSQL = "UPDATE TORVALIOOpzioni SET Stato1=? WHERE Descrizione=?"
            Else
                strSQL = "INSERT INTO TORVALIOOpzioni (Stato1,Descrizione) VALUES (?,?)"
            End If
            Dim cmd2 As New OleDb.OleDbCommand(strSQL, objConnection)
            ' Parameters are matched by position: the path and then 'Sfondo' suit both statements,
            ' since each lists Stato1 before Descrizione.
            cmd2.Parameters.AddWithValue("?", Percorso)
            cmd2.Parameters.AddWithValue("?", "Sfondo")
            cmd2.ExecuteScalar()
        Catch ex As Exception
            ' A failure shows the error number and appends one line to Error.log in the program
            ' folder; date and time are not zero-padded, so 9:07 is written as 9:7.
            MsgBox("Unexpected error" + Str(Err.Number) + " in Form " + Me.Name.ToString + vbNewLine + "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the printer chosen in Opzioni di Stampa (row 'Stampante' of TORVALIOOpzioni in the
    ''' Database.mdb of the program folder) into TextBox8, which the print code uses.
    ''' </summary>
    Private Sub CaricaOpzioniStampa(sender As Object, e As EventArgs) Handles Me.Shown
        ' A private connection is used and closed at the end, so the state of objConnection is not
        ' affected.
        Dim conStampa As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")
        Try
            If conStampa.State = ConnectionState.Closed Then conStampa.Open()
            Dim cmd As New OleDb.OleDbCommand("SELECT Stato1 FROM TORVALIOOpzioni WHERE Descrizione=?", conStampa)
            cmd.Parameters.AddWithValue("?", "Stampante")
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
            ' With no 'Stampante' row, Read returns False and TextBox8 keeps its current text.
            If dr.Read() Then TextBox8.Text = dr(0).ToString
            dr.Close()
        Catch ex As Exception
        End Try
        ' The empty Catch swallows any error, so this close runs on every path that opened the
        ' connection.
        If conStampa.State = ConnectionState.Open Then conStampa.Close()
    End Sub

End Class
