' Windows Forms routines for the client register grid. They activate or deactivate a client, mark
' grid rows as clients with or without bollettini for a chosen year against an external comparison
' database, and print mandate forms for every grid row. Everything runs on the shared OleDb
' connection objConnection, opening it only when it is closed. The grid (DataGridView1) is both
' the data source and the output: column 0 holds the Anagrafica ID that each query keys on.
' Printing depends on form-level counters (riga, NumPagParziale, NumPagine, PaginaPari) that
' Button16_Click sets before a preview and that the PrintPage handlers advance and reset.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.IO


Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets Anagrafica.Attivo for the grid's current row to VAR and logs the change. "NO" changes
    ''' only the wording of the prompt and the log, and any other value is treated as an activation.
    ''' Nothing is written unless the user confirms. Afterwards the grid is reloaded, so the current
    ''' row is lost.
    ''' </summary>
    Private Sub AttivaCliente(VAR As String)
        ' Normal completion falls through to errHandler with Err.Number 0 and exits. Any runtime
        ' error jumps there, is shown to the user and is appended to Error.log.
        On Error GoTo errHandler
        Dim StringaCollegamento As String
        Dim Stringa As String
        Dim objCommand As System.Data.OleDb.OleDbDataAdapter
        Dim objCommand1 As System.Data.OleDb.OleDbDataAdapter
        Dim Stringa1 As String
        Dim TESTOOPERAZIONI As String
        TESTOOPERAZIONI = "Attivare"
        If VAR = "NO" Then
            TESTOOPERAZIONI = "Disattivare"
        End If
        ' The prompt names the client by grid columns 1 to 3, which are the same cells written
        ' into the log text below.
        If MsgBox(TESTOOPERAZIONI & " " & DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            ' The row to update is chosen only by the ID in grid column 0 of the current row.
            Stringa = "UPDATE Anagrafica SET Attivo='" & VAR & "' WHERE ID = " & DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value & ""
            objCommand = New System.Data.OleDb.OleDbCommand(Stringa, objConnection).ExecuteScalar()

            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim TEXTOPERAZIONI1 As String
            TEXTOPERAZIONI1 = Principale.TextBox6.Text
            TEXTOPERAZIONI1 = TEXTOPERAZIONI1.Replace("'", "''")
            ' The log time is built as hour and minute without padding, so 9:05 is stored as
            ' "9:5". Single quotes are doubled in the user name and the client fields so they fit
            ' inside the quoted SQL literals.
            Stringa = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','" & IIf(VAR = "NO", "Disattivato", "Attivato") & " il cliente " & DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value.ToString.Replace("'", "''") & " (" & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value.ToString.Replace("'", "''") & " " & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value.ToString.Replace("'", "''") & ") " & "','" & TEXTOPERAZIONI1 & "');"
            objCommand = New System.Data.OleDb.OleDbCommand(Stringa, objConnection).ExecuteScalar()
            ' The grid is cleared and refilled so that column 11 reflects the new state, and
            ' Button13_Click relies on that column.
            clearlista()
            riempilista()
        End If
errHandler:
        If Err.Number = 0 Then
            Exit Sub
        Else
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The log line uses day/month/year without padding, for example "3/7/2024", and is
            ' appended to Error.log in the application's startup folder.
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' Column 11 is compared with "NO", so a client already marked NO stops here before any
        ' confirmation. With an empty grid there is no client to deactivate.
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        If DataGridView1.Item(11, DataGridView1.CurrentRow.Index).Value = "NO" Then
            MsgBox("Il Cliente Selezionato è già NON attivo", MsgBoxStyle.Exclamation)
        Else
            AttivaCliente("NO")
        End If
    End Sub

    ''' <summary>
    ''' Only describes the layout that Button15 expects: a table named Tabella with CUAA and ANNO
    ''' columns at the path shown.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        MsgBox("Confronto con il file Confronto.mdb da posizionare in C:\TORVALIO\ConfrontoBollettini\Confronto.mdb." & vbCrLf & "Il file in formato mdb deve contenere una tabella chiamata 'Tabella' con colonne CUAA e ANNO.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' The grid is emptied before the comparison, so afterwards it lists only the matched clients.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        If MsgBox("Confronto con file Confronto.mdb situato in C:\TORVALIO\ConfrontoBollettini\Confronto.mdb", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            clearlista()
            riempilistaConfrontoBollettini()
        End If
    End Sub
    ''' <summary>
    ''' Adds one grid row for each CUAA in the comparison table that matches a client. Cell 5 of
    ''' that row is red when the client has no Bollettini rows for the year in NumericUpDown3, and
    ''' green when it has at least one. CUAA values that match no client add no row.
    ''' </summary>
    Private Sub riempilistaConfrontoBollettini()
        On Error GoTo errHandler
        ' A separate Jet connection is opened on the comparison file, while client data still
        ' comes from objConnection.
        Dim objConnection1 As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=c:\TORVALIO\ConfrontoBollettini\Confronto.mdb;Persist Security Info=False")
        Dim anno As Integer
        anno = NumericUpDown1.Value

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        If objConnection1.State = ConnectionState.Closed Then
            objConnection1.Open()
        End If

        Dim Stringa As String
        ' The row count is read first so the loop below calls Read exactly that many times on the
        ' CUAA reader.
        Stringa = "SELECT Count(*) FROM Tabella"
        Dim objCmd As New System.Data.OleDb.OleDbCommand(Stringa, objConnection1)
        Dim objDataReaderDataJoin As System.Data.OleDb.OleDbDataReader
        objDataReaderDataJoin = objCmd.ExecuteReader()
        objDataReaderDataJoin.Read()
        Dim righe As Integer
        righe = objDataReaderDataJoin(0)
        objDataReaderDataJoin.Close()
        If righe > 0 Then
            Stringa = "SELECT CUAA FROM Tabella"
            Dim objCmd2 As New System.Data.OleDb.OleDbCommand(Stringa, objConnection1)
            Dim objDataReaderDataJoin2 As System.Data.OleDb.OleDbDataReader
            objDataReaderDataJoin2 = objCmd2.ExecuteReader()
            ' A CUAA that appears twice in Tabella is processed twice, which adds two grid rows
            ' for the same client.
            For i = 0 To righe - 1
                objDataReaderDataJoin2.Read()
                Dim CUAA As Object
                CUAA = objDataReaderDataJoin2(0)
                ' OleDb binds "?" placeholders by position, so the two AddWithValue calls must
                ' stay in this order. The names given to them do not matter.
                Stringa = "SELECT count(*) FROM Anagrafica WHERE CodiceFiscale=? OR Piva=?"
                Dim objCmd1 As New Data.OleDb.OleDbCommand(Stringa, objConnection)
                ' Appending "" turns a DBNull CUAA into an empty string before it is bound.
                objCmd1.Parameters.AddWithValue("@CodiceFiscale", CUAA & "")
                objCmd1.Parameters.AddWithValue("@Piva", CUAA & "")
                Dim objDataReaderDataJoin1 As Data.OleDb.OleDbDataReader
                objDataReaderDataJoin1 = objCmd1.ExecuteReader()
                objDataReaderDataJoin1.Read()
                Dim KKK As Integer
                KKK = objDataReaderDataJoin1(0)
                objDataReaderDataJoin1.Close()
                If KKK > 0 Then
                    Dim IDCLIENTE As Integer
                    ' If several clients share the code, only the ID of the first row returned is
                    ' used.
                    Stringa = "SELECT ID FROM Anagrafica WHERE CodiceFiscale=? OR Piva=?"
                    Dim objCmd4 As New Data.OleDb.OleDbCommand(Stringa, objConnection)
                    objCmd4.Parameters.AddWithValue("@CodiceFiscale", CUAA & "")
                    objCmd4.Parameters.AddWithValue("@Piva", CUAA & "")
                    Dim objDataReaderDataJoin4 As Data.OleDb.OleDbDataReader
                    objDataReaderDataJoin4 = objCmd4.ExecuteReader()
                    objDataReaderDataJoin4.Read()
                    IDCLIENTE = objDataReaderDataJoin4(0)
                    objDataReaderDataJoin4.Close()

                    Dim RIGHE1 As Integer
                    ' The year filter comes from NumericUpDown3. For example, client 42 and year
                    ' 2023 give "...IDCLiente=42 AND Anno=2023", and a count of 0 later colours
                    ' the cell red.
                    Stringa = "SELECT count(*) FROM Bollettini WHERE IDCLiente=" & IDCLIENTE & " AND Anno=" & NumericUpDown3.Value
                    Dim objCmd5 As New Data.OleDb.OleDbCommand(Stringa, objConnection)
                    Dim objDataReaderDataJoin5 As Data.OleDb.OleDbDataReader
                    objDataReaderDataJoin5 = objCmd5.ExecuteReader()
                    objDataReaderDataJoin5.Read()
                    RIGHE1 = objDataReaderDataJoin5(0)
                    objDataReaderDataJoin5.Close()


                    Stringa = "SELECT * FROM Anagrafica WHERE ID=" & IDCLIENTE
                    Dim objCmd3 As New Data.OleDb.OleDbCommand(Stringa, objConnection)
                    Dim objDataReaderDataJoin3 As Data.OleDb.OleDbDataReader
                    objDataReaderDataJoin3 = objCmd3.ExecuteReader()
                    objDataReaderDataJoin3.Read()
                    DataGridView1.Rows.Add(1)
                    ' Grid cells are filled from Anagrafica columns by ordinal position (0 to 4,
                    ' 21, 24, 17, 12, 13, 18). Reordering the table's columns would shift what
                    ' each cell shows. Cell 5 gets no value and is used only for its colour.
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value = objDataReaderDataJoin3(0)
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value = objDataReaderDataJoin3(1).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(2).Value = objDataReaderDataJoin3(2).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(3).Value = objDataReaderDataJoin3(3).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4).Value = objDataReaderDataJoin3(4).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(6).Value = objDataReaderDataJoin3(21).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(7).Value = objDataReaderDataJoin3(24).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(8).Value = objDataReaderDataJoin3(17).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(9).Value = objDataReaderDataJoin3(12).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(10).Value = objDataReaderDataJoin3(13).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(11).Value = objDataReaderDataJoin3(18).ToString
                    If RIGHE1 = 0 Then
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(5).Style.BackColor = Color.Red
                    Else
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(5).Style.BackColor = Color.Green
                    End If

                    objDataReaderDataJoin3.Close()
                End If
            Next
            objDataReaderDataJoin2.Close()
        End If
errHandler:
        If Err.Number = 0 Then
            Exit Sub
        Else
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Val turns the input into a number. A cancelled dialog or non-numeric text gives 0, and any
    ''' value outside 1 to 4 matches no Case, so nothing happens.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Dim SCELTA As Integer
        SCELTA = Val(InputBox("Mandato CIA: 1" & vbCrLf & "Mandato CANAPA: 2" & vbCrLf & "Mandato Agricoltori: 3" & vbCrLf & "Mandato Confagricoltura: 4", "Scegli Mandato", 1))

        Dim Stringa As String
        Select Case SCELTA
            Case 1
                If DataGridView1.RowCount > 0 Then
                    ' Each case resets the shared print counters before the preview. NumPagine is
                    ' the number of grid rows multiplied by the pages per client for that layout:
                    ' 3 here, 2 in cases 2 and 3, and 6 in case 4. For example, 5 rows with layout
                    ' 2 give 10 pages.
                    NumPagParziale = 1
                    NumPagine = Int(DataGridView1.RowCount * 3)
                    riga = 0

                    ' A new preview dialog is created each time so it shows only the document
                    ' chosen in this case.
                    If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
                    PrintPreviewDialog1 = New PrintPreviewDialog()
                    PrintPreviewDialog1.Document = PrintDocument1A
                    ' An empty printer name in Principale.TextBox8 leaves the document's default
                    ' printer in place.
                    If Principale.TextBox8.Text <> "" Then
                        PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
                    End If
                    PrintPreviewDialog1.ShowDialog()
                End If
                ' The question is asked even when the grid was empty and no preview was shown.
                ' Answering Yes marks every row in the grid with Mandato='SI', whether or not it
                ' was actually printed.
                If MsgBox("Impostare i Mandati come stampati?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    If objConnection.State = ConnectionState.Closed Then
                        objConnection.Open()
                    End If
                    Dim ID As Object
                    ' This riga is local to the If block, so the loop does not disturb the
                    ' form-level riga that the PrintPage handlers use.
                    Dim riga As Integer
                    For riga = 0 To DataGridView1.RowCount - 1
                        ID = DataGridView1.Item(0, riga).Value & ""
                        Stringa = "UPDATE Anagrafica SET Mandato='SI' WHERE ID=" & ID & ""
                        Dim objCommand3 As System.Data.OleDb.OleDbDataAdapter
                        objCommand3 = New System.Data.OleDb.OleDbCommand(Stringa, objConnection).ExecuteScalar()

                    Next
                End If
                Exit Sub
            Case 2
                If DataGridView1.RowCount > 0 Then
                    NumPagParziale = 1
                    ' Layout 2 uses PrintDocument1, which prints a front page and a back page for
                    ' each client, so NumPagine must be twice the row count to match its
                    ' alternation.
                    NumPagine = Int(DataGridView1.RowCount * 2)
                    riga = 0

                    If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
                    PrintPreviewDialog1 = New PrintPreviewDialog()
                    PrintPreviewDialog1.Document = PrintDocument1
                    If Principale.TextBox8.Text <> "" Then
                        PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
                    End If
                    PrintPreviewDialog1.ShowDialog()
                End If
                If MsgBox("Impostare i Mandati come stampati?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    If objConnection.State = ConnectionState.Closed Then
                        objConnection.Open()
                    End If
                    Dim ID As Object
                    Dim riga As Integer
                    For riga = 0 To DataGridView1.RowCount - 1
                        ID = DataGridView1.Item(0, riga).Value & ""
                        Stringa = "UPDATE Anagrafica SET Mandato='SI' WHERE ID=" & ID & ""
                        Dim objCommand3 As System.Data.OleDb.OleDbDataAdapter
                        objCommand3 = New System.Data.OleDb.OleDbCommand(Stringa, objConnection).ExecuteScalar()

                    Next
                End If
                Exit Sub
            Case 3
                If DataGridView1.RowCount > 0 Then
                    NumPagParziale = 1
                    NumPagine = Int(DataGridView1.RowCount * 2)
                    riga = 0

                    If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
                    PrintPreviewDialog1 = New PrintPreviewDialog()
                    PrintPreviewDialog1.Document = PrintDocument1B
                    If Principale.TextBox8.Text <> "" Then
                        PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
                    End If
                    PrintPreviewDialog1.ShowDialog()
                End If
                If MsgBox("Impostare i Mandati come stampati?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    If objConnection.State = ConnectionState.Closed Then
                        objConnection.Open()
                    End If
                    Dim ID As Object
                    Dim riga As Integer
                    For riga = 0 To DataGridView1.RowCount - 1
                        ID = DataGridView1.Item(0, riga).Value & ""
                        Stringa = "UPDATE Anagrafica SET Mandato='SI' WHERE ID=" & ID & ""
                        Dim objCommand3 As System.Data.OleDb.OleDbDataAdapter
                        objCommand3 = New System.Data.OleDb.OleDbCommand(Stringa, objConnection).ExecuteScalar()

                    Next
                End If
                Exit Sub
            Case 4
                If DataGridView1.RowCount > 0 Then
                    ' Layout 4 also resets PaginaCorrente4, which the other layouts do not use.
                    PaginaCorrente4 = 0
                    NumPagParziale = 1
                    NumPagine = Int(DataGridView1.RowCount * 6)
                    riga = 0

                    If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
                    PrintPreviewDialog1 = New PrintPreviewDialog()
                    PrintPreviewDialog1.Document = PrintDocument4
                    If Principale.TextBox8.Text <> "" Then
                        PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
                    End If
                    PrintPreviewDialog1.ShowDialog()
                End If
                If MsgBox("Impostare i Mandati come stampati?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    If objConnection.State = ConnectionState.Closed Then
                        objConnection.Open()
                    End If
                    Dim ID As Object
                    Dim riga As Integer
                    For riga = 0 To DataGridView1.RowCount - 1
                        ID = DataGridView1.Item(0, riga).Value & ""
                        Stringa = "UPDATE Anagrafica SET Mandato='SI' WHERE ID=" & ID & ""
                        Dim objCommand3 As System.Data.OleDb.OleDbDataAdapter
                        objCommand3 = New System.Data.OleDb.OleDbCommand(Stringa, objConnection).ExecuteScalar()

                    Next
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Prints two pages per grid row. When PaginaPari is 0 it prints a front page with the client's
    ''' Anagrafica fields and moves riga to the next row. When PaginaPari is 1 it prints a back page
    ''' with a value from DatiFatture. For example, 2 rows give 4 pages: pages 1 and 3 are fronts
    ''' for rows 0 and 1, and pages 2 and 4 are backs.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim objCommand As System.Data.OleDb.OleDbCommand
        Dim objDataReader As System.Data.OleDb.OleDbDataReader
        Dim objDataReader3 As System.Data.OleDb.OleDbDataReader
        Dim Stringa As String

        Dim FontTitoletto As New Font("Arial", 10)
        Dim FontLogo As New Font("Arial", 4)
        If PaginaPari = 0 Then
            ' The background image is drawn at 800 x 1100 in the printer's default hundredths of
            ' an inch, which is 8 x 11 inches, and the text coordinates below are placed on it.
            e.Graphics.DrawImage(ArcImg.PictureBox17.Image, 0, 10, 800, 1100)
            ' The client is looked up by the ID in grid column 0 of the row indexed by the
            ' form-level riga.
            Stringa = "SELECT * FROM Anagrafica WHERE ID=" & DataGridView1.Item(0, riga).Value
            objCommand = New System.Data.OleDb.OleDbCommand(Stringa, objConnection)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()

            e.Graphics.DrawString(objDataReader(2).ToString, FontTitoletto, Brushes.Black, 140, 182)
            e.Graphics.DrawString(objDataReader(3).ToString, FontTitoletto, Brushes.Black, 440, 182)

            e.Graphics.DrawString(objDataReader(8).ToString, FontTitoletto, Brushes.Black, 500, 307)
            e.Graphics.DrawString(objDataReader(10).ToString, FontTitoletto, Brushes.Black, 400, 307)

            e.Graphics.DrawString(objDataReader(1).ToString, FontTitoletto, Brushes.Black, 140, 245)
            ' Values are read by ordinal position. Joining them with & lets a DBNull print as
            ' empty text instead of failing a ToString call.
            e.Graphics.DrawString(objDataReader(12) & " (" & objDataReader(31) & ")", FontTitoletto, Brushes.Black, 140, 307)

            e.Graphics.DrawString(objDataReader(17).ToString, FontTitoletto, Brushes.Black, 500, 278)
            e.Graphics.DrawString(objDataReader(4).ToString, FontTitoletto, Brushes.Black, 140, 278)

            e.Graphics.DrawString(objDataReader(20).ToString, FontTitoletto, Brushes.Black, 100, 340)
            e.Graphics.DrawString(objDataReader(24).ToString, FontTitoletto, Brushes.Black, 220, 340)
            e.Graphics.DrawString(objDataReader(18) & "   -   " & objDataReader(19), FontTitoletto, Brushes.Black, 400, 338)
            objDataReader.Close()

            ' riga advances only after a front page, so the back page that follows belongs to the
            ' same client.
            riga += 1
        Else
            ' The back page always shows column 5 of the first DatiFatture row, so every client's
            ' back page carries the same value.
            Stringa = "Select * FROM DatiFatture"
            objCommand = New System.Data.OleDb.OleDbCommand(Stringa, objConnection)
            objDataReader3 = objCommand.ExecuteReader()
            objDataReader3.Read()
            e.Graphics.DrawImage(ArcImg.PictureBox18.Image, 0, 10, 800, 1100)
            e.Graphics.DrawString(objDataReader3(5), FontTitoletto, Brushes.Black, 150, 780)
            objDataReader3.Close()
        End If
        ' When the last page is reached, the counters return to their starting values, with
        ' NumPagine set again to twice the row count. This lets a second print from the preview
        ' window start over from row 0 on a front page.
        If NumPagParziale = NumPagine Then
            e.HasMorePages = False
            NumPagParziale = 1
            NumPagine = Int(DataGridView1.RowCount * 2)
            riga = 0
            PaginaPari = 0
        Else
            e.HasMorePages = True
            NumPagParziale += 1
            If PaginaPari = 0 Then
                PaginaPari = 1
            Else
                PaginaPari = 0
            End If
        End If
        ' New fonts are created for each page, so they are disposed on each page as well.
        FontTitoletto.Dispose()
        FontLogo.Dispose()
        If Err.Number = 0 Then
            Exit Sub
        Else
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End If
    End Sub

End Class
