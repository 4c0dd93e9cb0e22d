' Handles two things in the invoice form: selecting a value in ComboBox11, and clearing an online
' invoice block when the form opens. A change in ComboBox11 resets the other filter controls and
' then rebuilds the invoice grid. When the form is shown in online mode, it connects to a MySQL
' database using settings held on Principale. It then sets Blocco to '0' for the configured
' circuit.
Imports MySql.Data.MySqlClient

Partial Public Class VisualFattura
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox11_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox11.KeyPress
        ' Every key press is marked handled, so the user cannot type here and the value can change
        ' only by picking from the list.
        e.Handled = True
    End Sub
    Private Sub ComboBox11_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox11.SelectedIndexChanged
        ' Resets the dependent combo boxes before rebuilding, then calls cancellafattura,
        ' filtroanno and riempiGRIGLIAfatture in that fixed order.
        ComboBox1.Text = "Selezionare"
        ComboBox9.Text = "Selezionare"
        ComboBox7.Text = ""
        Call cancellafattura()
        Call filtroanno()
        Call riempiGRIGLIAfatture()
    End Sub
    Private Sub SbloccaFattureOnline()
        ' Server, database, user and password come from text boxes on Principale and are joined
        ' into the connection string; opening waits at most 30 seconds.
        Dim ConnessioneOnline As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" + Principale.TextBoxDominioFatture.Text + ";Database=" + Principale.TextBoxDataBaseFatture.Text + ";User=" + Principale.TextBoxUserFatture.Text + ";Password=" + Principale.TextBoxPassFatture.Text + ";Connect Timeout=30;")
        Try
            If ConnessioneOnline.State = ConnectionState.Closed Then
                ConnessioneOnline.Open()
            End If
            Dim Q15VERIFICA
            Dim risultatoverifica
            ' Counting first means the UPDATE runs only when at least one row exists for this
            ' circuit; with none, nothing is written.
            Q15VERIFICA = "SELECT count(*) FROM `TABBloccoFatture` WHERE `Circuito`=@Circuito "
            Dim CMD15VERIFICA As New MySql.Data.MySqlClient.MySqlCommand(Q15VERIFICA, ConnessioneOnline)
            CMD15VERIFICA.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
            Dim adap15VERIFICA = CMD15VERIFICA.ExecuteReader
            adap15VERIFICA.Read()
            ' count(*) returns exactly one row, so a single Read is enough to get column 0.
            risultatoverifica = adap15VERIFICA.GetInt32(0)
            adap15VERIFICA.Close()
            If risultatoverifica > 0 Then
                Dim Q15 As String
                ' Sets Blocco to '0' on every row that matches this Circuito.
                Q15 = "UPDATE TABBloccoFatture SET Blocco='0' WHERE Circuito=@Circuito"
                Dim CMD15 As MySql.Data.MySqlClient.MySqlDataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter()
                CMD15.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand(Q15, ConnessioneOnline)
                CMD15.SelectCommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
                Dim i15 As Integer = CMD15.SelectCommand.ExecuteScalar()
            End If
            If ConnessioneOnline.State = ConnectionState.Open Then
                ConnessioneOnline.Close()
            End If
        Catch ex As Exception
            ' On any failure, shows a message and appends a line to Error.log in the startup
            ' folder with day/month/year, hour:minute, Err.Number and Err.Erl.
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log",
                                                 DateTime.Now.Day.ToString() & "/" & DateTime.Now.Month.ToString() & "/" & DateTime.Now.Year.ToString() _
                                           & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute _
                                           & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString _
                                           & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        Finally
            ' Finally closes the connection whether or not the query failed.
            ConnessioneOnline.Close()
        End Try
    End Sub

    Private Sub VisualFattura_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' A nonzero value triggers the online unlock each time the form is shown.
        If Principale.TextBoxFOL.Text = 0 Then
            'abbiamo le fatture interne
        Else
            'dobbiamo lavorare su DB online
            SbloccaFattureOnline()
        End If
    End Sub


End Class
