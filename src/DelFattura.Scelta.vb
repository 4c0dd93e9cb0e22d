Imports System.Data.OleDb
Imports System.IO

Partial Public Class DelFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Swallowing every key press on the year, payment, number and month lists means their text
    ''' only ever comes from list items, which the CInt conversions and query filters in this form
    ''' rely on.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress, ComboBox4.KeyPress, ComboBox7.KeyPress, ComboBox9.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A month chosen fills the invoice numbers of that month; the first one is loaded.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        ' When a number list is already active, the shown invoice is cleared before the month
        ' changes, so the old invoice does not stay on screen.
        If ComboBox7.Enabled Then cancellafattura()
        ' "Selezionare" is the placeholder entry: only a real month enables the number list and
        ' reloads it.
        If ComboBox9.Text <> "Selezionare" Then
            ComboBox7.Enabled = True
            cancellafattura()
            riempinumeri()
        End If
    End Sub

    ''' <summary>
    ''' Fills the number list with the invoices of the chosen year, month and numbering.
    ''' </summary>
    Private Sub riempinumeri()
        ' Any failure skips the remaining steps and jumps to FINE. On the normal path Err.Number
        ' is 0 there, so nothing is shown or logged.
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The list is emptied before the query, so repeated month changes do not pile up numbers.
        ComboBox7.Items.Clear()
        ' OleDb parameters are positional. The three AddWithValue calls must stay in the order
        ' Anno, Mese, Numerazione to match the question marks.
        Dim Cmd As New OleDbCommand("SELECT Numero FROM Fatture WHERE Anno=? AND Mese=? AND Numerazione=? ORDER BY Numero", objConnection)
        Cmd.Parameters.AddWithValue("?", ComboBox1.Text)
        Cmd.Parameters.AddWithValue("?", ComboBox9.Text)
        Cmd.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            ComboBox7.Items.Add(Rd(0))
        End While
        Rd.Close()
        ' Setting index 0 raises ComboBox7_SelectedIndexChanged, which loads the first invoice.
        ' With no rows, the list shows a notice and is disabled, so nothing can be picked.
        If ComboBox7.Items.Count > 0 Then
            ComboBox7.Enabled = True
            ComboBox7.SelectedIndex = 0
        Else
            ComboBox7.Text = "Nessuna fattura"
            ComboBox7.Enabled = False
        End If
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' A number chosen loads that invoice and makes it ready to print or delete.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        ' An index of -1 means nothing is selected, as after the list is cleared. No invoice is
        ' loaded then.
        If ComboBox7.SelectedIndex = -1 Then Exit Sub
        riempifattura()
        NumeroRighe = DataGridView1.RowCount
        ' Pages hold 20 rows, rounded up, and the -0.01 stops an exact multiple from adding a
        ' page. For example, 40 rows gives Int(2.99)=2, 41 rows gives Int(3.04)=3, and 0 rows
        ' gives 0.
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
        Button6.Enabled = True
        ' Delete becomes available only after an invoice has been loaded.
        controlloradiobutton()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        riempidaticlienti()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ModCliente.Show()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' After confirmation the loaded rows are cleared, and delete is disabled because no
        ' invoice is left on the form.
        If MsgBox("Cancellare tutte le righe della fattura?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cancellafattura()
            Button6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes the invoice chosen by number, year and numbering after confirmation: its rows in
    ''' Fatture, ClienteFattura, ContenutoFattura, IntestazioneFattura, IvaFatture, Table01
    ''' (CampoA1) and Table03 (CODICE); the deletion is recorded in Operazioni and, when the
    ''' invoices are on line, sent to the server.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        On Error GoTo FINE
        ' Any answer but Yes leaves every table untouched.
        If MsgBox("Eliminare la Fattura N°" & ComboBox7.Text & " del " & ComboBox1.Text & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The number alone can repeat across years and numberings, so all three are needed to find
        ' one ID.
        Dim Cmd As New OleDbCommand("SELECT ID FROM Fatture WHERE Numero=? AND Anno=? AND Numerazione=?", objConnection)
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        Cmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Cmd.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        ' This ID keys every delete below and the refresh that follows.
        Dim IDFattura As Integer = Rd(0)
        Rd.Close()
        ' These five tables store the invoice ID as a number, so the integer is passed. The
        ' Fatture row and its client, content, header and VAT rows are removed one after another.
        For Each Query As String In {"DELETE FROM Fatture WHERE ID=?", "DELETE FROM ClienteFattura WHERE Fattura=?", "DELETE FROM ContenutoFattura WHERE Fattura=?", "DELETE FROM IntestazioneFattura WHERE Fattura=?", "DELETE FROM IvaFatture WHERE IDFattura=?"}
            Dim CmdCancella As New OleDbCommand(Query, objConnection)
            CmdCancella.Parameters.AddWithValue("?", IDFattura)
            CmdCancella.ExecuteScalar()
        Next
        ' Table01 and Table03 compare the ID as text, so it is passed as a string.
        For Each Query As String In {"DELETE FROM Table01 WHERE CampoA1=?", "DELETE FROM Table03 WHERE CODICE=?"}
            Dim CmdCancella As New OleDbCommand(Query, objConnection)
            CmdCancella.Parameters.AddWithValue("?", IDFattura.ToString)
            CmdCancella.ExecuteScalar()
        Next
        ' The time is written as hour:minute without zero padding, so 9:05 is logged as "9:5". The
        ' user comes from Principale.TextBox6.
        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Date)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        CmdOperazioni.Parameters.AddWithValue("?", "Eliminata la Fattura N°" & ComboBox7.Text & " del " & ComboBox1.Text)
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
        ' A non-zero TextBoxFOL sends a DEL record to the server. UpFatturaOnLine catches nothing
        ' itself, so its errors arrive at FINE here after the local rows are already deleted.
        If Principale.TextBoxFOL.Text <> 0 Then UpFatturaOnLine()
        MsgBox("Fattura eliminata")
        ' On success the form is cleared and the invoice list is rebuilt, so the deleted number
        ' disappears.
        cancellafattura()
        Button6.Enabled = False
        riempicombofatture()
' FINE is also reached at the normal end. Err.Number is 0 there, so no message appears.
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        NumPagParziale = 1
        Dim I As Integer

        ' A MaxLength of 36 chooses PrintDocument2 with a fixed 20 rows per page. Any other value
        ' chooses PrintDocument1, whose page count allows for wrapped descriptions.
        If TextBox11.MaxLength = 36 Then
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
            End If
            ' A fresh preview dialog is built each time, so it is bound to the document chosen in
            ' this branch.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument2
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
            End If
            PrintPreviewDialog1.ShowDialog()
        Else
            ' These counters are reset before every PrintDocument1 preview.
            STARTC = 0
            ENDC = 0
            RIGHEfatte = 0
            RigaI = 0
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = 0
                For I = 0 To DataGridView1.Rows.Count - 1
                    ' Each row counts as one line plus one line per full 35 characters of column
                    ' 3. A 70-character text counts Int(2)+1=3 lines, and a 34-character text
                    ' counts 1.
                    NumeroRighe = NumeroRighe + (Int((DataGridView1.Rows.Item(I).Cells(3).Value.ToString.Length) / 35) + 1)
                Next
                ' If no row wraps, the line count equals the row count and pages hold 20.
                ' Otherwise they hold 14: for example, 30 lines give Int(1+2.14-0.01)=3 pages.
                If NumeroRighe = DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
                NumPagine = Int(1 + ((CDbl(NumeroRighe) / CDbl(RigheAssegnatePerPagina)) - 0.01))
            End If
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument1
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
            End If
            PrintPreviewDialog1.ShowDialog()
        End If
    End Sub
End Class
