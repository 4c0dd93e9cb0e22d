' Keeps a cash book over Table07 through one shared OLE DB connection. Each entry has a date, a
' description, an Entrata or Uscita type and a comma-decimal amount. Entries are inserted, edited
' after a left click on the grid, deleted after a right click, and listed for the picked date
' range. After each write the handlers call carica, which reloads the grid and writes the balance
' to TextBox1, and then contollacolore, which colours that balance. Printing takes its rows from
' the loaded grid: Button7 sizes the job at 31 rows a page, and PrintDocument1_PrintPage draws one
' page per call using the paging fields, resetting them after the last page.
Imports System.Data.OleDb
Public Class PrimaNota
    ''' <summary>
    ''' The data source path is read from Principale.TextBox5 once, when this form instance is
    ''' created, so later edits to that box do not reach this connection.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")
    ''' <summary>
    ''' Number of grid rows the print job covers; set by Button7 and again after the last page.
    ''' </summary>
    Dim NumeroRighe As Integer
    ''' <summary>
    ''' One-based number of the page PrintPage is drawing.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' STARTC and ENDC bound the half-open range of grid rows on the current page; each page starts
    ''' where the previous one ended.
    ''' </summary>
    Dim STARTC As Integer = 0
    Dim ENDC As Integer = 0

    ''' <summary>
    ''' Total pages of the print job, at 31 rows a page.
    ''' </summary>
    Dim NumPagine As Integer
    ''' <summary>
    ''' Rows drawn so far in the current job; a row is drawn only while this is below NumeroRighe.
    ''' </summary>
    Dim RIGHEfatte As Integer = 0
    ''' <summary>
    ''' Set by INSERT when the user refuses today's date, so that Button1_Click keeps the typed
    ''' fields for correction.
    ''' </summary>
    Dim InserimentoAnnullato As Boolean = False
    Private Sub PrimaNota_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub PrimaNota_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        objConnection.Close()
    End Sub

    ''' <summary>
    ''' Discards every typed character, so the balance in TextBox1 is not editable from the
    ''' keyboard.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Typed characters are dropped, so the type is picked from the two list items.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress
        e.Handled = True
    End Sub

    Private Sub PrimaNota_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The string "01/month/year" is converted with the current culture; with day-first
        ' settings it gives the first day of the current month.
        DateTimePicker1.Value = "01/" & Date.Today.Month & "/" & Date.Today.Year
        riempicombo()
        carica()
    End Sub
    ''' <summary>
    ''' Only "Entrata" counts as income in carica; any other type is summed as outflow.
    ''' </summary>
    Private Sub riempicombo()

        ComboBox1.Items.Add("Entrata")
        ComboBox1.Items.Add("Uscita")
        ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        INSERT()
        Button2.Enabled = False
        ' carica must run before contollacolore, which colours the total that carica has just
        ' written. canc clears the input fields last, unless the insert was cancelled.
        carica()
        contollacolore()
        If Not InserimentoAnnullato Then canc()
    End Sub
    ''' <summary>
    ''' Resets the edit fields; the amount goes back to the "0,00" placeholder that
    ''' TextBox5_MouseClick clears.
    ''' </summary>
    Private Sub canc()
        TextBox2.Text = ""
        TextBox3.Text = ""
        ComboBox1.SelectedIndex = 0
        TextBox5.Text = "0,00"

    End Sub
    Private Sub INSERT()
        Dim comando, stringaData As String
        Dim DataUscitaA As Date
        InserimentoAnnullato = False
        ' Dots and dashes become slashes before parsing with the current culture, and the stored
        ' string is rebuilt as day/month/year without a time.
        If Date.TryParse(TextBox2.Text.Replace(".", "/").Replace("-", "/"), DataUscitaA) = True Then
            stringaData = DataUscitaA.Day & "/" & DataUscitaA.Month & "/" & DataUscitaA.Year
        Else
            ' The fallback string is built before asking, so that a Yes answer proceeds with
            ' today's date.
            stringaData = Date.Today.Day & "/" & Date.Today.Month & "/" & Date.Today.Year
            If MsgBox("Il valore della data non è corretto!" + vbCr + "Proseguire con la data odierna?", vbYesNo) = MsgBoxResult.Yes Then
            Else
                MsgBox("Operazione interrotta dall'utente.", vbCritical)
                InserimentoAnnullato = True
                Exit Sub
            End If
        End If
        ' State 0 is Closed; the shared connection is opened on first use and left open.
        If objConnection.State = 0 Then objConnection.Open()
        ' Single quotes are doubled inside each literal. The amount is stored as typed, for
        ' example "12,5", and carica pads it when it reads the row back.
        comando = "INSERT INTO Table07 (Data01,Note1,CampoA2,CampoV1) VALUES ('" & stringaData & "','" & TextBox3.Text.Replace("'", "''") & "','" & ComboBox1.Text.Replace("'", "''") & "','" & TextBox5.Text.Replace("'", "''") & "')"
        ' ExecuteScalar runs the INSERT; its result is discarded.
        Call New OleDbCommand(comando, objConnection).ExecuteScalar()
        MsgBox("Riga inserita.", vbInformation)
    End Sub

    Private Sub TextBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Character code 8 is backspace and 44 is the comma; any other key that IsNumeric rejects
        ' is swallowed.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub TextBox5_Leave(sender As Object, e As EventArgs) Handles TextBox5.Leave
        If TextBox5.Text = "" Then
            TextBox5.Text = "0,00"
        End If
        ' More than one comma makes Split return three or more parts: "1,2,3" gives UBound 2, so
        ' the amount is reset.
        If UBound(Split(TextBox5.Text, ",")) > 1 Then
            TextBox5.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    Private Sub TextBox5_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox5.MouseClick
        ' Clears the placeholder so that the first digit typed is not appended to "0,00".
        If TextBox5.Text = "0,00" Then
            TextBox5.Text = ""
        End If
    End Sub

    Private Sub TextBox2_Leave(sender As Object, e As EventArgs) Handles TextBox2.Leave
        Dim DataUscitaA As Date
        If Date.TryParse(TextBox2.Text.Replace(".", "/").Replace("-", "/"), DataUscitaA) = True Then
            ' A parsable date is kept, with its separators normalised to slashes.
            TextBox2.Text = TextBox2.Text.Replace(".", "/").Replace("-", "/")
        Else
            ' Unparsable text is replaced with today's date as day/month/year.
            TextBox2.Text = Date.Today.Day & "/" & Date.Today.Month & "/" & Date.Today.Year
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        carica()
    End Sub
    ''' <summary>
    ''' Reloads the grid for the picker range and sets TextBox1 to income minus outflow. It first
    ''' counts the matching rows, then reads exactly that many rows. Each amount is padded to two
    ''' decimals for display.
    ''' </summary>
    Private Sub carica()
        DataGridView1.Rows.Clear()
        Dim comando, datacorta, datizero, totalone As String
        Dim DataUscita As Date
        Dim DA As Date = DateTimePicker1.Value
        Dim AL As Date = DateTimePicker2.Value
        ' The comparisons are strict, so one day is added at each end: for date-only values,
        ' Data01 from DA through AL inclusive is selected. The literals are written month first,
        ' as # date literals are read.
        DA = DA.AddDays(-1)
        AL = AL.AddDays(1)
        Dim entra As Double = 0
        Dim esci As Double = 0
        If objConnection.State = 0 Then objConnection.Open()
        comando = "SELECT count(*) FROM Table07 WHERE Data01>#" & DA.Month & "/" & DA.Day & "/" & DA.Year & "# AND  Data01<#" & AL.Month & "/" & AL.Day & "/" & AL.Year & "#"
        Dim cmd As New OleDbCommand(comando, objConnection)
        Dim dr As OleDbDataReader
        dr = cmd.ExecuteReader()
        dr.Read()
        Dim objTotale As Object = dr(0)
        dr.Close()
        ' objTotale is an Object, so this comparison is late-bound. When no rows match, the grid
        ' stays empty and TextBox1 shows a zero balance.
        If objTotale > 0 Then
            comando = "SELECT ID,Data01,Note1,CampoA2,CampoV1 FROM Table07 WHERE Data01>#" & DA.Month & "/" & DA.Day & "/" & DA.Year & "# AND  Data01<#" & AL.Month & "/" & AL.Day & "/" & AL.Year & "# ORDER BY Data01"
            Dim cmd2 As New OleDbCommand(comando, objConnection)
            Dim dr2 As OleDbDataReader
            dr2 = cmd2.ExecuteReader()
            For i As Integer = 0 To objTotale - 1
                dr2.Read()
                ' The grid was cleared above, so the row just added is at index i.
                DataGridView1.Rows.Add(1)
                DataGridView1.Item(0, i).Value = dr2(0) 'valore ID
                DataUscita = dr2(1)
                ' The date is shown as day/month/year without a time, the same shape INSERT stores
                ' and TextBox2_Leave produces.
                DataGridView1.Item(1, i).Value = DataUscita.Day & "/" & DataUscita.Month & "/" & DataUscita.Year

                DataGridView1.Item(2, i).Value = dr2(2)
                DataGridView1.Item(3, i).Value = dr2(3)
                totalone = dr2(4)
                ' Pads to two decimals by the position of a single comma: "12,5" gets "0", "12,"
                ' gets "00", and "12" (no comma) gets ",00".
                If UBound(Split(totalone, ",")) = 1 Then
                    If totalone.LastIndexOf(",") = totalone.Length - 2 Then
                        datizero = "0"
                    ElseIf totalone.LastIndexOf(",") = totalone.Length - 1 Then
                        datizero = "00"
                    Else
                        datizero = ""
                    End If
                Else
                    datizero = ",00"
                End If
                DataGridView1.Item(4, i).Value = totalone & datizero
                If DataGridView1.Item(3, i).Value = "Entrata" Then
                    ' The padded cell text is converted to Double through late binding with the
                    ' current culture, so "12,50" counts as 12.5 only where the comma is the
                    ' decimal separator.
                    entra = entra + DataGridView1.Item(4, i).Value
                Else
                    esci = esci + DataGridView1.Item(4, i).Value
                End If
            Next
            dr2.Close()
            Dim differenza As Double = entra - esci
            ' The Double difference becomes text and is padded by the same comma rule: income 100
            ' and outflow 37,5 give "62,5", shown as "62,50".
            datacorta = differenza
            If UBound(Split(differenza, ",")) = 1 Then
                If datacorta.LastIndexOf(",") = datacorta.Length - 2 Then
                    datizero = "0"
                ElseIf datacorta.LastIndexOf(",") = datacorta.Length - 1 Then
                    datizero = "00"
                Else
                    datizero = ""
                End If
            Else
                datizero = ",00"
            End If

            TextBox1.Text = datacorta & datizero
        Else
            TextBox1.Text = "0,00"
        End If
    End Sub


    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' A left click copies the current grid row into the edit fields, ready for Button2 to save
    ''' changes.
    ''' </summary>
    Private Sub DataGridView1_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseClick
        On Error GoTo L0
        If e.Button = MouseButtons.Left And DataGridView1.Rows.Count > 0 Then
            TextBox2.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
            TextBox3.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value
            ComboBox1.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value
            TextBox5.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value
            ' Editing is enabled only once a row has been loaded; each write handler disables it
            ' again.
            Button2.Enabled = True
        End If
' Normal flow also reaches L0, but Err.Number is 0 then, so nothing is reported.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The error is also appended to Error.log in the application's startup folder, with
            ' its number, Erl and description.
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString + " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' modifica reads the edit fields and the grid's current row, so canc and carica, which clear
    ''' both, must run after it.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        modifica()
        Button2.Enabled = False
        canc()
        carica()
        contollacolore()
    End Sub
    Private Sub modifica()

        Dim comando As String = ""
        If objConnection.State = 0 Then objConnection.Open()
        comando = "UPDATE Table07 SET "
        ' The date text is stored as it stands, without the parse INSERT does, so it holds
        ' whatever TextBox2_Leave last wrote.
        comando = comando + " Data01='" & TextBox2.Text.Replace("'", "''") & "',"
        comando = comando + "Note1='" & TextBox3.Text.Replace("'", "''") & "',"
        comando = comando + "CampoA2='" & ComboBox1.Text.Replace("'", "''") & "',"
        comando = comando + "CampoV1='" & TextBox5.Text.Replace("'", "''") & "' "
        ' The row to update is found by the ID held in column 0 of the grid's current row.
        comando = comando + "WHERE (ID = " & DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value & ")"
        Call New OleDbCommand(comando, objConnection).ExecuteScalar()
        MsgBox("Riga modificata.", vbInformation)
    End Sub

    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        Dim Salva As Integer, comando As Object
        On Error GoTo L0
        ' A right click asks for confirmation, showing the description in column 2, then deletes
        ' the row by the ID in column 0.
        If e.Button = MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            Salva = MsgBox("Eliminare la riga selezionata? " + vbCrLf + "Descrizione: " & DataGridView1.CurrentRow.Cells(2).Value, vbYesNo)
            If Salva = MsgBoxResult.Yes Then
                If objConnection.State = 0 Then objConnection.Open()
                comando = "DELETE FROM Table07 WHERE ID = " & DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value & ""
                Call New OleDbCommand(comando, objConnection).ExecuteScalar()
                ' After the delete, the edit state is cleared and the grid and balance are
                ' reloaded, as after an edit.
                Button2.Enabled = False
                canc()
                carica()
                contollacolore()
            End If
        End If
' As in the left-click handler, this block runs on every exit but reports only when an error
' occurred.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString + " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
    End Sub
    Private Sub contollacolore()

        ' The text is multiplied by 1 to force a numeric conversion; zero or below is red, so
        ' "0,00" shows red.
        If Me.TextBox1.Text * 1 > 0 Then
            TextBox1.ForeColor = Color.Green
        Else
            TextBox1.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            ' Gives 31 rows a page without an empty extra page: 31 rows give Int(1.99) = 1, 32
            ' rows give Int(2.02) = 2, and 62 rows give Int(2.99) = 2.
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 31) - 0.01))
        End If
        ' A fresh preview dialog is built for each request and bound to PrintDocument1.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument1
        ' A printer name in Principale.TextBox8 selects the printer; if it is empty, the current
        ' printer setting stays.
        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Draws one page per call: the company header, title and period, column headings, then the
    ''' grid rows from STARTC to ENDC. The last page also gets the total box and resets the paging
    ''' fields. The job is driven by HasMorePages.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        On Error Resume Next
        Dim i As Integer
        Dim cmd As New OleDbCommand
        If objConnection.State = 0 Then objConnection.Open()
        cmd.Connection = objConnection

        Dim scritta As String
        Dim comando As String
        Dim font0 As New Font("Arial", 8)
        Dim font1 As New Font("Arial", 10)
        Dim font1I As New Font("Arial", 11, FontStyle.Bold)
        Dim font2 As New Font("Arial", 10)
        Dim font3 As New Font("Arial", 16, FontStyle.Bold)
        Dim font8 As New Font("Arial", 7, FontStyle.Bold)
        Dim lungo As Integer = 0
        Dim Margine As Integer = 205
        ' Errors from this point on jump to L2, which reports them and still disposes the fonts.
        On Error GoTo L2
        ' Outline of the header box, from x 40 to 520 and from y 20 to 170.
        e.Graphics.DrawLine(Pens.Black, 40, 20, 520, 20)  'riga contenitore del logo ordinativo di stampa
        e.Graphics.DrawLine(Pens.Black, 520, 20, 520, 170)   'riga contenitore ordinativo di stampa
        e.Graphics.DrawLine(Pens.Black, 520, 170, 40, 170)   'riga contenitore ordinativo di stampa 
        e.Graphics.DrawLine(Pens.Black, 40, 170, 40, 20)   'riga contenitore ordinativo di stampa 

        ' The header is printed only when DatiFatture has at least one row.
        comando = "Select count(*) FROM DatiFatture"
        Dim cmd0 As New OleDbCommand(comando, objConnection)
        Dim dr As OleDbDataReader = cmd0.ExecuteReader
        dr.Read()
        Dim oggetto As Integer = dr(0)
        dr.Close()
        ' The header uses only the first row of DatiFatture. Column 10 is read as text, so
        ' a null value there gives an empty path.
        If oggetto > 0 Then
            ' Columns 1 to 9 of the first row fill five bold header lines, spaced 25 units apart
            ' from y 25.
            comando = "Select * FROM DatiFatture"
            Dim cmd0Y As New OleDbCommand(comando, objConnection)
            Dim dr0Y As OleDbDataReader = cmd0Y.ExecuteReader
            dr0Y.Read()
            Dim LOGO As String = dr0Y(10).ToString

            If IO.File.Exists(LOGO) Then
                scritta = dr0Y(1).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 25)
                scritta = dr0Y(2).ToString + "   N° " + dr0Y(3).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 50)
                scritta = "CAP " + dr0Y(4).ToString + " - " + dr0Y(5).ToString + " - " + dr0Y(6).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 75)
                scritta = "Piva " + dr0Y(7).ToString + " - CF " + dr0Y(8).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 100)
                scritta = dr0Y(9).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 125)
            Else
                scritta = dr0Y(1).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 25)
                scritta = dr0Y(2).ToString + "   N° " + dr0Y(3).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 50)
                scritta = "CAP " + dr0Y(4).ToString + " - " + dr0Y(5).ToString + " - " + dr0Y(6).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 75)
                scritta = "Piva " + dr0Y(7).ToString + " - CF " + dr0Y(8).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 100)
                scritta = dr0Y(9).ToString
                e.Graphics.DrawString(scritta, font1I, Brushes.Black, 60, 125)

            End If
            dr0Y.Close()
        End If
        ' Title and period on the right of the header; the dates print without a time.
        scritta = "PRIMA NOTA"
        e.Graphics.DrawString(scritta, font1, Brushes.Black, 530, 30)
        scritta = "DAL : " & DateTimePicker1.Value.Date
        e.Graphics.DrawString(scritta, font1, Brushes.Black, 530, 50)
        scritta = "AL   : " & DateTimePicker2.Value.Date
        e.Graphics.DrawString(scritta, font1, Brushes.Black, 530, 70)

        ' Column headings sit 25 units above the first row, at y 180.
        scritta = "DATA"
        e.Graphics.DrawString(scritta, font1, Brushes.Blue, 60, Margine - 25)
        scritta = "DESCRIZIONE"
        e.Graphics.DrawString(scritta, font1, Brushes.Blue, 150, Margine - 25)
        scritta = "TIPO"
        e.Graphics.DrawString(scritta, font1, Brushes.Blue, 600, Margine - 25)
        scritta = "IMPORTO €"
        e.Graphics.DrawString(scritta, font1, Brushes.Blue, 660, Margine - 25)

        ' A page counter is printed at the bottom only for jobs with more than one page.
        If NumPagine > 1 Then
            scritta = "Pagina  " & NumPagParziale & " / " & NumPagine
            e.Graphics.DrawString(scritta, font1, Brushes.Black, 650, 1050)
        End If
        ' Slices the rows: with 40 rows on two pages, page 1 covers rows 0 to 30 and the last page
        ' covers rows 31 to 39.
        If NumPagParziale >= NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 31
        End If

        For i = STARTC To ENDC - 1
            ' Equivalent to RIGHEfatte < NumeroRighe.
            If (RIGHEfatte - 1) < (NumeroRighe - 1) Then
                ' Entrata rows print in black, and every other type in red, with the same layout.
                If (DataGridView1.Rows(i).Cells(3).Value.ToString = "Entrata") Then
                    ' Right-aligns the date inside a width of 10 characters at 8 units each, so a
                    ' 9-character date starts 8 units further right than a 10-character one.
                    lungo = 10 - DataGridView1.Rows(i).Cells(1).Value.ToString.Length
                    ' The row's y is 205 + 25·i minus 775 for each earlier page, so the first row
                    ' of every page sits at 205: row 31 on page 2 gives 205 + 775 − 775.
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(1).Value, font1, Brushes.Black, 50 + (lungo * 8), Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    ' Descriptions longer than 58 characters are cut to 55 and end with "...".
                    If DataGridView1.Rows(i).Cells(2).Value.ToString.Length > 58 Then

                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value.ToString.Substring(0, 55) & "...", font1, Brushes.Black, 140, Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    Else
                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value, font1, Brushes.Black, 140, Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    End If

                    lungo = DataGridView1.Rows(i).Cells(4).Value.ToString.Length
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(3).Value, font1, Brushes.Black, 600, Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    ' The amount is right-aligned at 7 units a character: "12,50" starts at 748 −
                    ' 35 = 713.
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(4).Value, font1, Brushes.Black, 748 - (lungo * 7), Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    'linee verticali e  orizzontali
                    e.Graphics.DrawLine(Pens.Black, 40, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 750, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 40, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 40, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 135, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 135, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 595, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 595, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 650, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 650, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 750, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 750, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    ' Records progress, so that the guard above stops drawing once every row is
                    ' out.
                    RIGHEfatte = i + 1
                Else
                    ' Same layout as the Entrata branch, with red text; the rules stay black.
                    lungo = 10 - DataGridView1.Rows(i).Cells(1).Value.ToString.Length
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(1).Value, font1, Brushes.Red, 50 + (lungo * 8), Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    If DataGridView1.Rows(i).Cells(2).Value.ToString.Length > 58 Then
                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value.ToString.Substring(0, 55) & "...", font1, Brushes.Red, 140, Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    Else
                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value, font1, Brushes.Red, 140, Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    End If
                    lungo = DataGridView1.Rows(i).Cells(4).Value.ToString.Length
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(3).Value, font1, Brushes.Red, 600, Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(4).Value, font1, Brushes.Red, 748 - (lungo * 7), Margine + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    'linee verticali e  orizzontali
                    e.Graphics.DrawLine(Pens.Black, 40, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 750, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 40, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 40, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 135, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 135, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 595, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 595, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 650, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 650, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    e.Graphics.DrawLine(Pens.Black, 750, -5 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25), 750, 20 + (Margine) + (i * 25) - ((NumPagParziale - 1) * 31 * 25))
                    RIGHEfatte = i + 1
                End If
            End If

        Next

        ' Only the last page gets the total box and the reset of the paging state.
        If NumPagParziale >= NumPagine Then
            For i1 = 0 To DataGridView1.RowCount - 1


            Next
            ' Total box from x 595 to 750 and from y 995 to 1030, just above the page counter.
            e.Graphics.DrawLine(Pens.Black, 595, 995, 750, 995)  'riga contenitore ordinativo di stampa
            e.Graphics.DrawLine(Pens.Black, 750, 995, 750, 1030)   'riga contenitore ordinativo di stampa
            e.Graphics.DrawLine(Pens.Black, 750, 1030, 595, 1030)   'riga contenitore ordinativo di stampa 
            e.Graphics.DrawLine(Pens.Black, 595, 1030, 595, 995)   'riga contenitore ordinativo di stampa 
            e.Graphics.DrawString("Totale € ", font1, Brushes.Black, 600, 1005)
            lungo = TextBox1.Text.Length


            ' Same sign test as contollacolore, so the printed total matches the on-screen colour.
            If Me.TextBox1.Text * 1 > 0 Then
                e.Graphics.DrawString(TextBox1.Text, font1, Brushes.Black, 748 - (lungo * 7), 1005)
            Else
                e.Graphics.DrawString(TextBox1.Text, font1, Brushes.Red, 748 - (lungo * 7), 1005)
            End If


            ' The paging state is reset, so that a later print from the same preview, or another
            ' run, starts again from page 1 with counts taken from the current grid.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            If DataGridView1.Rows.Count = 0 Then NumPagine = 1 Else NumPagine = Int(1 + ((DataGridView1.Rows.Count / 31) - 0.01))
            RIGHEfatte = 0
        Else
            ' Asks for another page; the next call draws the next 31-row slice.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
' Reached on both normal and error exits; only a nonzero Err.Number is shown and appended to
' Error.log.
L2:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString + " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        ' Each font is disposed on every page, since every call creates a new set.
        font0.Dispose() : font1.Dispose() : font1I.Dispose() : font2.Dispose() : font3.Dispose() : font8.Dispose()
    End Sub

End Class
