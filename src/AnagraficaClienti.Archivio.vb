' Edits and prints the Anagrafica client records shown in DataGridView1. Button43 sets a client's
' CAA and Button44 clears it. Button45 and Button47 write the Archivio field for one record, a
' range of grid rows or the whole table. The CheckBox handlers show or hide grid columns, and
' Button46 and Button48 open print previews. Every database handler opens the shared objConnection
' only when it is closed and leaves it open. The print handlers keep their page and row position
' in form-level counters between PrintPage calls.
Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs a client ID in TextBoxCAACliID and a Yes answer. The client's CAA column then becomes
    ''' the numeric ID from ComboBoxCAAID, not the name shown in ComboBoxCAA.
    ''' </summary>
    Private Sub Button43_Click(sender As Object, e As EventArgs) Handles Button43.Click

        If TextBoxCAACliID.Text = "" Then Exit Sub
        If MsgBox("Impostare il Cliente " & TextBoxCAACli.Text & " come CAA " & ComboBoxCAA.Text & "?", vbYesNo) = MsgBoxResult.No Then Exit Sub

        Dim newCaa As Integer = 0
        Dim valCaa$
        ' If the selected CAA has no numeric ID, the error is shown and the method returns without
        ' changing anything.
        Try
            newCaa = CInt(ComboBoxCAAID.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ' newCaa is an Integer, so only digits are joined into the SQL text. The client ID goes
        ' through the ? placeholder, which OleDb binds by position, not by the "@ID" name.
        valCaa = "UPDATE Anagrafica SET CAA=" & newCaa & " WHERE ID=?"

        Dim aCmd As OleDbCommand = New OleDbCommand(valCaa, objConnection)
        aCmd.Parameters.AddWithValue("@ID", TextBoxCAACliID.Text)
        ' ExecuteScalar runs the UPDATE and its return value is ignored. The message below is
        ' shown whatever number of rows matched the ID.
        aCmd.ExecuteScalar()

        MsgBox("Cliente Associato.", MsgBoxStyle.Information)

        ' TastoRicerca runs after each database write in this form: here, in Button44 and in
        ' Button47.
        TastoRicerca()

    End Sub
    ''' <summary>
    ''' Undoes Button43 by writing CAA=0. In this code, 0 is the value for a client with no CAA.
    ''' </summary>
    Private Sub Button44_Click(sender As Object, e As EventArgs) Handles Button44.Click

        If TextBoxCAACliID.Text = "" Then Exit Sub
        If MsgBox("Rimuovere il Cliente " & TextBoxCAACli.Text & " dalla CAA " & ComboBoxCAA.Text & "?", vbYesNo) = MsgBoxResult.No Then Exit Sub

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim valCaa$ = "UPDATE Anagrafica SET CAA=0 WHERE ID=?"

        Dim aCmd As OleDbCommand = New OleDbCommand(valCaa, objConnection)
        aCmd.Parameters.AddWithValue("@ID", TextBoxCAACliID.Text)
        aCmd.ExecuteScalar()

        MsgBox("Cliente Rimosso.", MsgBoxStyle.Information)

        TastoRicerca()

    End Sub
    ''' <summary>
    ''' Marking every typed character as handled keeps text out of the combo, so its value changes
    ''' only by picking from the list. The other KeyPress handlers below do the same.
    ''' </summary>
    Private Sub ComboBoxMandatiFirma_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBoxMandatiFirma.KeyPress
        e.Handled = True
    End Sub
    Private Sub ComboBoxMandatiFirma_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMandatiFirma.SelectedIndexChanged

    End Sub
    Private Sub ComboBoxMandatiProblema_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBoxMandatiProblema.KeyPress
        e.Handled = True
    End Sub
    Private Sub ComboBoxMandatiProblema_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMandatiProblema.SelectedIndexChanged

    End Sub
    Private Sub ComboBoxFCAA_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBoxFCAA.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Keeps ComboBoxFIDCAA on the same index, so its item matches the CAA chosen by name. Both
    ''' lists must be filled in the same order. An index past the end of ComboBoxFIDCAA throws,
    ''' while -1 just clears it.
    ''' </summary>
    Private Sub ComboBoxFCAA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFCAA.SelectedIndexChanged
        ComboBoxFIDCAA.SelectedIndex = ComboBoxFCAA.SelectedIndex
    End Sub
    ''' <summary>
    ''' Each of these checkboxes shows or hides one grid column by position: CheckBox6 controls
    ''' column 0, CheckBox7 column 1, CheckBox23 to CheckBox35 columns 2 to 14, and CheckBox38
    ''' column 15. Reordering the grid's columns changes which column each box controls.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked Then
            DataGridView1.Columns(0).Visible = True
        Else
            DataGridView1.Columns(0).Visible = False
        End If
    End Sub

    Private Sub CheckBox7_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked Then
            DataGridView1.Columns(1).Visible = True
        Else
            DataGridView1.Columns(1).Visible = False
        End If
    End Sub

    Private Sub CheckBox23_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox23.CheckedChanged
        If CheckBox23.Checked Then
            DataGridView1.Columns(2).Visible = True
        Else
            DataGridView1.Columns(2).Visible = False
        End If
    End Sub

    Private Sub CheckBox24_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox24.CheckedChanged
        If CheckBox24.Checked Then
            DataGridView1.Columns(3).Visible = True
        Else
            DataGridView1.Columns(3).Visible = False
        End If
    End Sub

    Private Sub CheckBox25_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox25.CheckedChanged
        If CheckBox25.Checked Then
            DataGridView1.Columns(4).Visible = True
        Else
            DataGridView1.Columns(4).Visible = False
        End If
    End Sub

    Private Sub CheckBox26_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox26.CheckedChanged
        If CheckBox26.Checked Then
            DataGridView1.Columns(5).Visible = True
        Else
            DataGridView1.Columns(5).Visible = False
        End If
    End Sub

    Private Sub CheckBox27_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox27.CheckedChanged
        If CheckBox27.Checked Then
            DataGridView1.Columns(6).Visible = True
        Else
            DataGridView1.Columns(6).Visible = False
        End If
    End Sub

    Private Sub CheckBox28_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox28.CheckedChanged
        If CheckBox28.Checked Then
            DataGridView1.Columns(7).Visible = True
        Else
            DataGridView1.Columns(7).Visible = False
        End If
    End Sub

    Private Sub CheckBox29_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox29.CheckedChanged
        If CheckBox29.Checked Then
            DataGridView1.Columns(8).Visible = True
        Else
            DataGridView1.Columns(8).Visible = False
        End If
    End Sub

    Private Sub CheckBox30_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox30.CheckedChanged
        If CheckBox30.Checked Then
            DataGridView1.Columns(9).Visible = True
        Else
            DataGridView1.Columns(9).Visible = False
        End If
    End Sub

    Private Sub CheckBox31_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox31.CheckedChanged
        If CheckBox31.Checked Then
            DataGridView1.Columns(10).Visible = True
        Else
            DataGridView1.Columns(10).Visible = False
        End If
    End Sub

    Private Sub CheckBox32_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox32.CheckedChanged
        If CheckBox32.Checked Then
            DataGridView1.Columns(11).Visible = True
        Else
            DataGridView1.Columns(11).Visible = False
        End If
    End Sub

    Private Sub CheckBox33_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox33.CheckedChanged
        If CheckBox33.Checked Then
            DataGridView1.Columns(12).Visible = True
        Else
            DataGridView1.Columns(12).Visible = False
        End If
    End Sub

    Private Sub CheckBox34_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox34.CheckedChanged
        If CheckBox34.Checked Then
            DataGridView1.Columns(13).Visible = True
        Else
            DataGridView1.Columns(13).Visible = False
        End If
    End Sub

    Private Sub CheckBox35_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox35.CheckedChanged
        If CheckBox35.Checked Then
            DataGridView1.Columns(14).Visible = True
        Else
            DataGridView1.Columns(14).Visible = False
        End If
    End Sub
    Private Sub ComboBoxMandatiSchedaVideo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBoxMandatiSchedaVideo.KeyPress
        e.Handled = True
    End Sub
    Private Sub ComboBoxMandatiSchedaVideo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMandatiSchedaVideo.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Column 15 is the same column the archive handlers write into with DataGridView1.Item(15,
    ''' ...).
    ''' </summary>
    Private Sub CheckBox38_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox38.CheckedChanged
        If CheckBox38.Checked Then
            DataGridView1.Columns(15).Visible = True
        Else
            DataGridView1.Columns(15).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Writes TextBoxArcArc into Archivio. With CheckBox39 checked, only the record whose ID is in
    ''' TextBoxArcIDCli is written. Otherwise every grid row between the two row indexes is written.
    ''' In the range case the IDs come from column 0 of each row, and the start and end ID boxes are
    ''' only checked for being non-empty.
    ''' </summary>
    Private Sub Button45_Click(sender As Object, e As EventArgs) Handles Button45.Click

        If TextBoxArcIDCli.Text = "" Then
            MsgBox("Nessun Elemento Iniziale o Singolo Selezionato.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' The end ID is required only when CheckBox39 (single record) is unchecked.
        If TextBoxArcIdCliF.Text = "" And CheckBox39.Checked = False Then
            MsgBox("Nessun Elemento Finale Selezionato.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        If CheckBox39.Checked Then ' elemento unico
            ' Single quotes are doubled so the value stays one SQL literal: L'armadio becomes
            ' 'L''armadio'.
            Dim popola$ = "UPDATE Anagrafica SET Archivio='" & TextBoxArcArc.Text.Replace("'", "''") & "' WHERE ID=?"
            Dim aCmd As OleDbCommand = New OleDbCommand(popola, objConnection)
            aCmd.Parameters.AddWithValue("@ID", TextBoxArcIDCli.Text)
            aCmd.ExecuteScalar()

            ' The grid cell is updated in place instead of being reloaded. The database write has
            ' already run, so a non-numeric or out-of-range TextBoxArcInizioR throws only after
            ' the record is saved.
            DataGridView1.Item(15, CInt(Int(TextBoxArcInizioR.Text))).Value = TextBoxArcArc.Text

            MsgBox("Archivio Salvato", MsgBoxStyle.Information)
            ResetArchivio()
        Else ' dal... al...
            ' Both ends are grid row indexes and both are included: 3 to 5 writes rows 3, 4 and 5.
            ' A start greater than the end covers the same rows, taken from the lower index.
            For i As Integer = Math.Min(CInt(TextBoxArcInizioR.Text), CInt(TextBoxArcFineR.Text)) To Math.Max(CInt(TextBoxArcInizioR.Text), CInt(TextBoxArcFineR.Text))
                ' The SQL text and a new command are built again for every row. Each row is
                ' written separately, so an exception partway through leaves the earlier rows
                ' already saved.
                Dim popola$ = "UPDATE Anagrafica SET Archivio='" & TextBoxArcArc.Text.Replace("'", "''") & "' WHERE ID=?"
                Dim aCmd As OleDbCommand = New OleDbCommand(popola, objConnection)
                ' The record ID is read from grid column 0 of row i.
                aCmd.Parameters.AddWithValue("@ID", DataGridView1.Item(0, i).Value)
                aCmd.ExecuteScalar()

                ' The new value is mirrored into grid column 15 so the grid matches without a new
                ' search.
                DataGridView1.Item(15, i).Value = TextBoxArcArc.Text
            Next
            MsgBox("Archivio Salvato", MsgBoxStyle.Information)
            ResetArchivio()
        End If
    End Sub

    ''' <summary>
    ''' Prints two grid rows per page. NumPagine = Int(1 + n/2 - 0.01): 5 rows give Int(3.49) = 3
    ''' pages, 4 rows give Int(2.99) = 2, and 1 row gives Int(1.49) = 1. An empty grid opens no
    ''' preview.
    ''' </summary>
    Private Sub Button46_Click(sender As Object, e As EventArgs) Handles Button46.Click
        If DataGridView1.RowCount > 0 Then
            NumPagParziale = 1
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 2) - 0.01))
            riga = 0

            ' A fresh preview dialog is created on each click and the previous one is disposed.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New PrintPreviewDialog

            PrintPreviewDialog1.Document = PrintDocument7

            ' A printer name in Principale.TextBox8 selects that printer; an empty one leaves the
            ' document's default.
            If Principale.TextBox8.Text <> "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
            End If

            PrintPreviewDialog1.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Each call draws up to two copies of PictureBox3.Image, 800 by 500, at y=50 and at y=650. On
    ''' each copy it prints the column 0 value of row riga at x=550, 405 pixels below the image's
    ''' top. riga moves forward once for each copy drawn, so the rows carry over from page to page.
    ''' </summary>
    Private Sub PrintDocument7_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument7.PrintPage
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim drawFont11 As New Font("Arial", 30, FontStyle.Bold)

        If riga < DataGridView1.RowCount Then
            e.Graphics.DrawImage(PictureBox3.Image, 0, 50, 800, 500)
            e.Graphics.DrawString(DataGridView1.Item(0, riga).Value, drawFont11, Brushes.Black, 550, 455)
            riga += 1
        End If
        If riga < DataGridView1.RowCount Then
            e.Graphics.DrawImage(PictureBox3.Image, 0, 650, 800, 500)
            e.Graphics.DrawString(DataGridView1.Item(0, riga).Value, drawFont11, Brushes.Black, 550, 1055)
            riga += 1
        End If

        drawFont11.Dispose()

        ' On the last page the counters go back to their starting values. A later print from the
        ' same preview then starts again from row 0 on page 1 instead of running past the end.
        If NumPagParziale = NumPagine Then
            e.HasMorePages = False
            NumPagParziale = 1
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 2) - 0.01))
            riga = 0
        Else
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
        ' If Err holds an error, it is shown and appended to Error.log in the startup folder. Each
        ' entry has day/month/year and hour:minute, the error number, the Erl line and the
        ' description.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim filePath As String = Application.StartupPath & "\Error.log"
            File.AppendAllText(filePath, Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" + CStr(Date.Now.Hour) + ":" + CStr(Date.Now.Minute) & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Needs three Yes answers in a row. The UPDATE has no WHERE, so it sets Archivio on every
    ''' Anagrafica record, not just the rows shown in the grid.
    ''' </summary>
    Private Sub Button47_Click(sender As Object, e As EventArgs) Handles Button47.Click

        If MsgBox("Impostare Tutti i campi Archivio di Tutta l'Anagrafica come '" & TextBoxArcArc.Text & "' ?", vbYesNo) = vbYes Then
            If MsgBox("Seconda cponferma. Procedere?", vbYesNo) = vbYes Then
                If MsgBox("Terza cponferma. Procedere?", vbYesNo) = vbYes Then

                    If objConnection.State = ConnectionState.Closed Then
                        objConnection.Open()
                    End If

                    Dim popola$ = "UPDATE Anagrafica SET Archivio='" & TextBoxArcArc.Text.Replace("'", "''") & "'"
                    Dim aCmd As OleDbCommand = New OleDbCommand(popola, objConnection)
                    aCmd.ExecuteScalar()

                    MsgBox("Archivio Salvato", MsgBoxStyle.Information)
                    ResetArchivio()
                    TastoRicerca()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears all archive inputs, selects RadioButtonArcInizio and turns single-record mode off. It
    ''' runs after each archive save.
    ''' </summary>
    Private Sub ResetArchivio()
        TextBoxArcArc.Text = ""
        TextBoxArcIDCli.Text = ""
        TextBoxArcCli.Text = ""
        TextBoxArcInizioR.Text = ""
        TextBoxArcIdCliF.Text = ""
        TextBoxArcCliF.Text = ""
        TextBoxArcFineR.Text = ""
        RadioButtonArcInizio.Checked = True
        CheckBox39.Checked = False
    End Sub

    ''' <summary>
    ''' Zeroes the form-level counters STARTC, ENDC, RIGHEfatte and RigaI before opening the
    ''' PrintDocument8 preview.
    ''' </summary>
    Private Sub Button48_Click(sender As Object, e As EventArgs) Handles Button48.Click
        STARTC = 0
        ENDC = 0
        RIGHEfatte = 0
        RigaI = 0

        ' Unlike Button46, an empty grid still opens the preview, as one page with NumeroRighe =
        ' 0.
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            ' Five rows per page: 12 rows give Int(1 + 2.4 - 0.01) = Int(3.39) = 3 pages, and 10
            ' rows give Int(2.99) = 2.
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 5) - 0.01))
        End If

        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog

        PrintPreviewDialog1.Document = PrintDocument8

        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If

        PrintPreviewDialog1.ShowDialog()
    End Sub
End Class
