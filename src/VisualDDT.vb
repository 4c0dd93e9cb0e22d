' Shows the delivery notes (DDT) stored in a Jet database year by year, and previews and prints a
' chosen one. The year filter drives the list built by riempiGRIGLIAfatture. A click on the list
' loads the note into the form through riempiddt, which calls riempidaticlienti for the recipient.
' Button7 resets the paging fields and opens the preview. The PrintPage handler then draws twenty
' lines per page and keeps its place in STARTC, ENDC, NumPagParziale and RIGHEfatte between calls.
' It prints the tax summary only on the last page. Amounts pass through text that uses a comma as
' decimal separator.
Imports System.Data.OleDb
Imports System.IO

Public Class VisualDDT

    ''' <summary>
    ''' One connection per form, to the database file whose path is in Principale.TextBox5; every
    ''' method opens it only when it finds it closed and leaves it open.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Day of the loaded note, set by riempiddt and read by the print to build the note's date with
    ''' the month of ComboBox9 and the year of ComboBox1.
    ''' </summary>
    Dim GIORNO As Integer
    ''' <summary>
    ''' Number of lines in DataGridView1 to print; PrintPage uses it as the end of the range on the
    ''' last page.
    ''' </summary>
    Dim NumeroRighe As Integer
    ''' <summary>
    ''' Page being drawn, counted from 1; PrintPage raises it after each page that is not the last
    ''' and sets it back to 1 after the last.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' STARTC and ENDC bound the lines of the current page, ENDC excluded; each page starts where
    ''' the previous ended.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' Pages needed at twenty lines each, worked out as Int(1 + (rows / 20 - 0.01)): 20 rows give
    ''' Int(1.99) = 1 and 21 rows give Int(2.04) = 2.
    ''' </summary>
    Dim NumPagine As Integer
    ''' <summary>
    ''' Lines drawn so far across pages; PrintPage draws a line only while this stays below
    ''' NumeroRighe.
    ''' </summary>
    Dim RIGHEfatte As Integer

    ''' <summary>
    ''' The years come first, because riempiGRIGLIAfatture lists only the year that ComboBox10
    ''' shows.
    ''' </summary>
    Private Sub VisualDDT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        filtroanno()
        riempiGRIGLIAfatture()
    End Sub

    ''' <summary>
    ''' Fills the year filter (ComboBox10) with the years that have DDTs and chooses the latest.
    ''' </summary>
    Private Sub filtroanno()
        ' Selecting the last item fires ComboBox10_SelectedIndexChanged, which fills the list
        ' already.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox10.Items.Clear()
        Dim cmd As New OleDbCommand("SELECT DISTINCT Anno FROM DDT ORDER BY Anno", objConnection)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        While dr.Read()
            ComboBox10.Items.Add(dr(0))
        End While
        dr.Close()
        ' The years are in ascending order, so the last item is the latest year; with no DDT at
        ' all nothing is selected and the list stays empty.
        If ComboBox10.Items.Count > 0 Then ComboBox10.SelectedIndex = ComboBox10.Items.Count - 1
    End Sub

    Private Sub ComboBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox10.KeyPress
        ' Typing is swallowed so that only the years read from the table can be chosen.
        e.Handled = True
    End Sub

    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        ' The note on screen is cleared, because it may belong to the year just left.
        cancelladdt()
        riempiGRIGLIAfatture()
    End Sub

    ''' <summary>
    ''' Lists the DDTs of the year chosen in ComboBox10 with their customer and total; Public,
    ''' because NumerazioniDateContabilità refreshes it after changing numbers or dates.
    ''' </summary>
    Public Sub riempiGRIGLIAfatture()
        ' Any error jumps to L0, which shows and logs it; rows added before the error stay in the
        ' list.
        On Error GoTo L0
        DataGridView4.Rows.Clear()
        ' Without a year there is nothing to filter by, so the list stays empty.
        If ComboBox10.Text = "" Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Each row of DataGridView4 gets year, month, day, number, customer and total, in that
        ' column order; DataGridView4_CellClick reads columns 0, 1 and 3 back.
        Dim cmd As New OleDbCommand("SELECT ID,Numero,Giorno,Mese,Anno FROM DDT WHERE Anno=? ORDER BY Numero", objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        While dr.Read()
            Dim Cliente As String = ""
            ' ClienteDDT and ContenutoDDT link to a note through Fattura, which holds DDT.ID.
            Dim cmdCliente As New OleDbCommand("SELECT RagSociale,Cognome,Nome FROM ClienteDDT WHERE Fattura=?", objConnection)
            cmdCliente.Parameters.AddWithValue("?", dr(0))
            Dim drCliente As OleDbDataReader = cmdCliente.ExecuteReader()
            If drCliente.Read() Then
                ' A company name is preferred; without one the surname and name are shown, joined
                ' by a space.
                If drCliente(0).ToString <> "" Then Cliente = drCliente(0).ToString Else Cliente = drCliente(1).ToString & " " & drCliente(2).ToString
            End If
            drCliente.Close()
            Dim Totale As Double = 0
            Dim cmdRighe As New OleDbCommand("SELECT * FROM ContenutoDDT WHERE Fattura=?", objConnection)
            cmdRighe.Parameters.AddWithValue("?", dr(0))
            Dim drRighe As OleDbDataReader = cmdRighe.ExecuteReader()
            While drRighe.Read()
                ' ContenutoDDT columns 4 to 7 are quantity, unit price, rate and discount; they go
                ' in as text and become Double through the current culture's conversion.
                Totale += totaleriga(drRighe(4).ToString, drRighe(5).ToString, drRighe(6).ToString, drRighe(7).ToString)
            End While
            drRighe.Close()
            ' The total is rounded to cents with halves away from zero, as riempiddt does for each
            ' line.
            DataGridView4.Rows.Add(dr(4), dr(3), dr(2), dr(1), Cliente, Math.Round(Totale, 2, MidpointRounding.AwayFromZero))
        End While
        dr.Close()
L0:
        ' Errors are shown and appended to Error.log in the program folder, with day, time,
        ' number, line and description.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Gross total of a stored line (quantity, unit price, rate as a fraction, discount), worked
    ''' out as the DDT forms do.
    ''' </summary>
    Private Function totaleriga(ByVal q As Double, ByVal prezzo As Double, ByVal aliquota As Double, ByVal sconto As Double) As Double
        ' The rate is stored as a fraction: 0.1 becomes 10.
        aliquota = Math.Round(aliquota * 100, 2)
        ' With a discount the result equals (quantity × price − discount) × (1 + rate / 100).
        ' Example: 2 pieces at 50 with rate 10 and a discount of 10 give (50 + 45 × 10 / 100) × 2
        ' − 10 = 99.
        If sconto <> 0 Then
            Return Math.Round((prezzo + (prezzo - sconto / q) * aliquota / 100) * q - sconto, 2, MidpointRounding.AwayFromZero)
        End If
        ' Without a discount the unit price with tax is rounded first and then multiplied.
        ' Example: 3 pieces at 10 with rate 10 give 11 × 3 = 33.
        Return Math.Round(prezzo + prezzo * aliquota / 100 - sconto, 2, MidpointRounding.AwayFromZero) * q
    End Function

    ''' <summary>
    ''' A click on a DDT of the list shows it in the form, ready for preview and print.
    ''' </summary>
    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        ' A click on the header row gives index −1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim riga As DataGridViewRow = DataGridView4.Rows(e.RowIndex)
        ' Year, month and number go into ComboBox1, ComboBox9 and ComboBox7, where riempiddt,
        ' riempidaticlienti and the print read them.
        ComboBox1.Text = riga.Cells(0).Value.ToString
        ComboBox9.Text = riga.Cells(1).Value.ToString
        ComboBox7.Text = riga.Cells(3).Value.ToString
        riempiddt()
        ' Paging is ready right away, so a preview also works when it is opened by something other
        ' than Button7.
        NumeroRighe = DataGridView1.RowCount
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
    End Sub

    ''' <summary>
    ''' Empties the lines, the totals and the recipient and transport fields.
    ''' </summary>
    Private Sub cancelladdt()
        DataGridView1.Rows.Clear()
        DataGridView3.Rows.Clear()
        ' Recipient fields and transport fields are emptied together, so none of a previous note's
        ' data is left if the next load fails part way.
        For Each casella As TextBox In {TextBox20, TextBox19, TextBox21, TextBox3, TextBox4, TextBox5, TextBox7, TextBox8, TextBox9, TextBox22, TextBox23, TextBox24, TextBox25, TextBox26}
            casella.Text = ""
        Next
        ' The three surcharge boxes go back to "0,00" rather than empty text; the print adds them
        ' to the total.
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
        ComboBox4.Text = ""
        ComboBox6.Text = ""
    End Sub

    ''' <summary>
    ''' Loads the DDT chosen by number and year: header (day in GIORNO), recipient, lines with their
    ''' totals (rate 0 shown as "0", as the print reads it) and the transport data of Table02.
    ''' </summary>
    Private Sub riempiddt()
        ' cancelladdt runs first, so a note that fails to load leaves empty fields rather than a
        ' mix of two notes.
        On Error GoTo L0
        cancelladdt()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' A note is found by number and year; ST, SIN and SIM become the surcharges in TextBox15
        ' to TextBox17, which the print adds to the total.
        Dim cmd As New OleDbCommand("SELECT ID,Giorno,Pagamento,ST,SIN,SIM,nota01 FROM DDT WHERE (Numero=? AND Anno=?)", objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        ' When no note matches, reading dr(0) raises an error and control jumps to L0.
        dr.Read()
        Dim IDDDT As Integer = dr(0)
        GIORNO = dr(1)
        ComboBox4.Text = dr(2).ToString
        TextBox15.Text = dr(3).ToString
        TextBox16.Text = dr(4).ToString
        TextBox17.Text = dr(5).ToString
        ' The note text shows only when Table02 has no transport row; otherwise it is replaced
        ' below.
        TextBox23.Text = dr(6).ToString
        dr.Close()

        ' The recipient is looked up again by number and year, through a separate query.
        riempidaticlienti()

        Dim cmdRighe As New OleDbCommand("SELECT * FROM ContenutoDDT WHERE Fattura=?", objConnection)
        cmdRighe.Parameters.AddWithValue("?", IDDDT)
        Dim dr2 As OleDbDataReader = cmdRighe.ExecuteReader()
        ' DataGridView3 has a single row of totals: cell 0 sums the discounts and cell 1 the gross
        ' amounts; the print shows cell 1 as the gross total.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = 0
        DataGridView3.Rows(0).Cells(1).Value = 0
        While dr2.Read()
            Dim prezzo As Double = dr2(5).ToString
            Dim quantita As Double = dr2(4).ToString
            Dim sconto As Double = dr2(7).ToString
            Dim aliquota As Double = dr2(6).ToString
            ' The fraction becomes a percentage whose text is what the print groups by: 0.04 gives
            ' "4", and a zero rate gives "0".
            aliquota = Math.Round(aliquota * 100, 2)
            Dim lordo As Double
            If sconto <> 0 Then
                ' Same formula as totaleriga, so the gross amounts here match the totals in the
                ' list.
                lordo = Math.Round((prezzo + (prezzo - sconto / quantita) * aliquota / 100) * quantita - sconto, 2, MidpointRounding.AwayFromZero)
            Else
                lordo = Math.Round(prezzo + prezzo * aliquota / 100 - sconto, 2, MidpointRounding.AwayFromZero) * quantita
            End If
            ' DataGridView1 columns: 0 from column 3, 1 quantity, 2 from column 8, 3 from column
            ' 2, 4 price, 5 taxable amount (quantity × price), 6 rate, 7 discount, 8 gross. The
            ' print reads columns 0 to 7.
            DataGridView1.Rows.Add(dr2(3).ToString, dr2(4).ToString, dr2(8).ToString, dr2(2).ToString, Math.Round(prezzo, 2, MidpointRounding.AwayFromZero), Math.Round(quantita * prezzo, 2, MidpointRounding.AwayFromZero), aliquota.ToString, sconto, lordo)
            DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + sconto
            DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + lordo
        End While
        dr2.Close()

        ' Transport data sit in Table02, keyed by the note's ID as text in CampoA1.
        Dim cmdTrasporto As New OleDbCommand("SELECT CampoA2,CampoA3,CampoA4,CampoA5,Data01 FROM Table02 WHERE CampoA1=?", objConnection)
        cmdTrasporto.Parameters.AddWithValue("?", IDDDT.ToString)
        Dim dr3 As OleDbDataReader = cmdTrasporto.ExecuteReader()
        If dr3.Read() Then
            TextBox23.Text = dr3(0).ToString
            TextBox26.Text = dr3(1).ToString
            TextBox25.Text = dr3(2).ToString
            TextBox24.Text = dr3(3).ToString
            Dim DataTrasporto As Date
            ' A date that cannot be parsed leaves the picker on its previous value.
            If Date.TryParse(dr3(4).ToString, DataTrasporto) Then DateTimePicker1.Value = DataTrasporto
        End If
        dr3.Close()
L0:
        If Err.Number <> 0 Then
            ' The header reader is closed if the error came while it was still open.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' With no lines the preview still gets one page, showing the header and no lines.
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
        End If
        ' Paging starts from the first page and line on every preview, even if a previous print
        ' stopped early.
        NumPagParziale = 1
        STARTC = 0
        ENDC = 0
        RIGHEfatte = 0
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog
        PrintPreviewDialog1.Document = PrintDocument1
        ' Principale.TextBox8 names the printer; empty means the default printer.
        If My.Forms.Principale.TextBox8.Text <> "" Then PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the recipient stored in ClienteDDT for the note chosen by number (ComboBox7) and
    ''' year (ComboBox1).
    ''' </summary>
    Private Sub riempidaticlienti()
        ' Any error, including a number or year that is not numeric in CInt, jumps to
        ' ErrorHandler.
        On Error GoTo ErrorHandler
        Dim mycmd As OleDbCommand
        Dim myreader As OleDbDataReader
        Dim comando As String
        Dim IDDDT As Integer

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        comando = "SELECT ID FROM DDT WHERE (Numero=? AND Anno=?)"
        mycmd = New OleDbCommand(comando, objConnection)
        mycmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        mycmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        myreader = mycmd.ExecuteReader
        myreader.Read()
        IDDDT = myreader.Item(0)
        myreader.Close()

        comando = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteDDT WHERE Fattura=?"
        mycmd = New OleDbCommand(comando, objConnection)
        mycmd.Parameters.AddWithValue("?", IDDDT)
        myreader = mycmd.ExecuteReader
        myreader.Read()
        ' Company, surname and name fill TextBox20, TextBox19 and TextBox21; then city, street,
        ' house number, CAP, VAT number, tax code and province, which the print places in the
        ' recipient block.
        TextBox20.Text = myreader.Item(0).ToString
        TextBox19.Text = myreader.Item(1).ToString
        TextBox21.Text = myreader.Item(2).ToString
        TextBox3.Text = myreader.Item(6).ToString
        TextBox4.Text = myreader.Item(3).ToString
        TextBox5.Text = myreader.Item(4).ToString
        TextBox7.Text = myreader.Item(5).ToString
        TextBox8.Text = myreader.Item(7).ToString
        TextBox9.Text = myreader.Item(8).ToString
        TextBox22.Text = myreader.Item(10).ToString
        myreader.Close()
ErrorHandler:
        If Err.Number <> 0 Then
            If myreader IsNot Nothing AndAlso Not myreader.IsClosed Then myreader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Called once per page by the preview or the printer. Each call draws the header and the
    ''' transport data, then lines STARTC to ENDC − 1, then either asks for another page or, on the
    ''' last page, draws the tax summary and resets the paging fields.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        On Error Resume Next
        Dim cmd As New OleDbCommand
        Dim strSql As String
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        cmd.Connection = objConnection
        Dim testo As String
        Dim I As Integer
        Dim NomeLogo As String
        Dim AliquotaZeroPercento As Double
        Dim AliquotaQuattroPercento As Double
        Dim AliquotaDieciPercento As Double
        Dim AliquotaVentiPercento As Double
        Dim totaleEsenteUgualeZeroPercento As Double
        Dim Totalescontoperc As Double
        Dim totalesconto As Double
        Dim totalesconto10 As Double
        Dim totalesconto20 As Double
        Dim capo As String
        Dim capo2 As String
        Dim capo3 As String
        Dim capo4 As String
        Dim AliquotaZeroPercentobassa As Double
        Dim AliquotaQuattroPercentobassa As Double
        Dim AliquotaDieciPercentobassa As Double
        Dim AliquotaVentiPercentobassa As Double
        Dim base4 As String
        Dim base10 As String
        Dim base20 As String
        Dim base As String
        Dim Bollo As String
        Dim pippo As String
        Dim pippo6 As String
        Dim pippo7 As Object
        Dim pippo8 As Double
        Dim Tot2 As String
        Dim Tot3 As Double
        Dim pippo11 As Object
        Dim lunghezzaBollo As Integer
        Dim FontNormale As New Font("Arial", 8)
        Dim FontNormaleGrande As New Font("Arial", 10)
        Dim FontNormaleGrande2 As New Font("Arial", 11, FontStyle.Bold)
        Dim FontGrande As New Font("Arial", 10)
        Dim fontGiganteNero As New Font("Arial", 16, FontStyle.Bold)
        Dim FontGiganteMinoreNero As New Font("Arial", 7, FontStyle.Bold)

        ' The background image comes from ArcImg and is stretched to 800 × 1200; under Resume
        ' Next, a failure here only skips the drawing.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        ' From here any error jumps to L6, which reports it; the fonts are still disposed.
        On Error GoTo L6
        strSql = "Select * FROM DatiDDT"
        Dim CMD3 As New OleDbCommand(strSql, objConnection)
        Dim Dr As OleDbDataReader = CMD3.ExecuteReader()
        Dr.Read()
        ' Column 10 of DatiDDT holds the path of a logo file.
        NomeLogo = Dr(10)

        ' With a logo, the issuer's data from columns 1 to 9 are drawn small under it; without
        ' one, larger and from the top of the page.
        If System.IO.File.Exists(NomeLogo) Then
            Dim ImgLogo As Image = Image.FromFile(NomeLogo)
            e.Graphics.DrawImage(ImgLogo, 40, 10, 200, 100)
            ImgLogo.Dispose()

            testo = Dr(1).ToString
            e.Graphics.DrawString(testo, FontGiganteMinoreNero, Brushes.Black, 40, 111)

            testo = "" & Dr(2).ToString & "   N° " & Dr(3).ToString
            e.Graphics.DrawString(testo, FontGiganteMinoreNero, Brushes.Black, 40, 121)

            testo = "CAP " & Dr(4).ToString & " - " & Dr(5).ToString & " - " & Dr(6).ToString
            e.Graphics.DrawString(testo, FontGiganteMinoreNero, Brushes.Black, 40, 131)

            testo = "Piva " & Dr(7).ToString & " - CF " & Dr(8).ToString
            e.Graphics.DrawString(testo, FontGiganteMinoreNero, Brushes.Black, 40, 141)

            testo = "" & Dr(9).ToString & ""
            e.Graphics.DrawString(testo, FontGiganteMinoreNero, Brushes.Black, 40, 151)
        Else
            testo = Dr(1).ToString
            e.Graphics.DrawString(testo, FontNormaleGrande2, Brushes.Black, 40, 20)

            testo = "" & Dr(2).ToString & "   N° " & Dr(3).ToString
            e.Graphics.DrawString(testo, FontNormaleGrande2, Brushes.Black, 40, 45)

            testo = "CAP " & Dr(4).ToString & " - " & Dr(5).ToString & " - " & Dr(6).ToString
            e.Graphics.DrawString(testo, FontNormaleGrande2, Brushes.Black, 40, 70)

            testo = "Piva " & Dr(7).ToString & " - CF " & Dr(8).ToString
            e.Graphics.DrawString(testo, FontNormaleGrande2, Brushes.Black, 40, 95)

            testo = "" & Dr(9).ToString & ""
            e.Graphics.DrawString(testo, FontNormaleGrande2, Brushes.Black, 40, 120)
        End If

        Dr.Close()

        testo = "" & Me.TextBox20.Text & " " & Me.TextBox19.Text & " " & Me.TextBox21.Text
        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 450, 40)
        testo = "Via " & Me.TextBox4.Text & " N° " & Me.TextBox5.Text
        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 450, 60)
        testo = "" & Me.TextBox7.Text & " - " & Me.TextBox3.Text & " (" & Me.TextBox22.Text & ")"
        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 450, 80)
        testo = "" & Me.TextBox8.Text & ""
        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 505, 175)
        testo = "" & Me.TextBox9.Text & ""
        e.Graphics.DrawString(testo, FontNormale, Brushes.Black, 640, 175)

        ' The date text is built as day/month/year and converted to a date with the current
        ' culture's rules.
        Dim DataImput As DateTime = GIORNO & "/" & Me.ComboBox9.Text & "/" & Me.ComboBox1.Text

        testo = "DDT"
        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 40, 175)
        testo = "" & Me.ComboBox7.Text & ""

        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 210, 175)
        testo = "" & DataImput & ""
        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 280, 175)

        ' The page appears as page/total, for example "2/3".
        testo = "" & NumPagParziale & "/" & NumPagine & ""
        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 375, 175)

        testo = "Motivo del DDT : " & Me.TextBox23.Text
        e.Graphics.DrawString(testo, FontNormaleGrande, Brushes.Black, 280, 235)
        testo = "Vettore : " & Me.TextBox26.Text
        e.Graphics.DrawString(testo, FontNormale, Brushes.Black, 40, 205)
        testo = "Porto : " & Me.TextBox25.Text
        e.Graphics.DrawString(testo, FontNormale, Brushes.Black, 280, 205)
        testo = "Destinazione : " & Me.TextBox24.Text
        e.Graphics.DrawString(testo, FontNormale, Brushes.Black, 505, 205)
        testo = "Inizio Trasporto : " & Me.DateTimePicker1.Value.Date.Day.ToString & "/" & Me.DateTimePicker1.Value.Date.Month.ToString & "/" & Me.DateTimePicker1.Value.Date.Year.ToString & ""
        e.Graphics.DrawString(testo, FontNormale, Brushes.Black, 40, 240)

        ' On the last page the range runs to the last line; on earlier pages it moves on by twenty
        ' lines.
        If Me.NumPagParziale >= Me.NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If


        For I = STARTC To ENDC - 1

            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                e.Graphics.DrawString(Me.DataGridView1.Rows(I).Cells(0).Value & " " & Me.DataGridView1.Rows(I).Cells(1).Value, FontNormaleGrande, Brushes.Black, 460 - Int(Me.DataGridView1.Rows(I).Cells(1).Value.ToString.Length) * 5, 280 + I * 25 - ((Me.NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(Me.DataGridView1.Rows(I).Cells(2).Value, FontNormaleGrande, Brushes.Black, 40, 280 + I * 25 - ((Me.NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(Me.DataGridView1.Rows(I).Cells(3).Value, FontNormaleGrande, Brushes.Black, 148, 280 + I * 25 - ((Me.NumPagParziale - 1) * 20 * 25))
                ' An amount whose text has exactly one comma is printed as it is and moved 20 to
                ' the right; otherwise ",00" is added. For example, "12,5" stays as it is and "12"
                ' becomes "12,00".
                If UBound(Split(Me.DataGridView1.Rows(I).Cells(4).Value.ToString, ",")) = 1 Then
                    lunghezzaBollo = 20
                    Bollo = ""
                Else
                    lunghezzaBollo = 0
                    Bollo = ",00"
                End If
                e.Graphics.DrawString(Me.DataGridView1.Rows(I).Cells(4).Value & Bollo, FontNormaleGrande, Brushes.Black, 580 - Int(Me.DataGridView1.Rows(I).Cells(4).Value.ToString.Length) * 5 + lunghezzaBollo, 280 + I * 25 - ((Me.NumPagParziale - 1) * 20 * 25))

                If UBound(Split(Me.DataGridView1.Rows(I).Cells(5).Value.ToString, ",")) = 1 Then
                    lunghezzaBollo = 20
                    Bollo = ""
                Else
                    lunghezzaBollo = 0
                    Bollo = ",00"
                End If


                e.Graphics.DrawString(Me.DataGridView1.Rows(I).Cells(5).Value & Bollo, FontNormaleGrande, Brushes.Black, 700 - Int(Me.DataGridView1.Rows(I).Cells(5).Value.ToString.Length) * 5 + lunghezzaBollo, 280 + I * 25 - ((Me.NumPagParziale - 1) * 20 * 25))

                Me.RIGHEfatte = I + 1

            End If
        Next

        ' The summary only goes on the last page, after every line has been printed.
        If Me.NumPagParziale >= Me.NumPagine Then


            AliquotaZeroPercento = 0
            AliquotaQuattroPercento = 0
            AliquotaDieciPercento = 0
            AliquotaVentiPercento = 0
            Totalescontoperc = 0
            totalesconto = 0
            totalesconto10 = 0
            totalesconto20 = 0
            totaleEsenteUgualeZeroPercento = 0
            AliquotaZeroPercentobassa = 0
            AliquotaQuattroPercentobassa = 0
            AliquotaDieciPercentobassa = 0
            AliquotaVentiPercentobassa = 0
            Tot2 = ""
            pippo = ""

            ' Column 5 (taxable) and column 7 (discount) are summed by the rate text in column 6;
            ' only "0", "4", "10" and "20" have a group.
            For I = 0 To Me.DataGridView1.RowCount - 1
                Select Case Me.DataGridView1.Rows(I).Cells(6).Value.ToString
                    Case "0"

                        AliquotaZeroPercento = AliquotaZeroPercento + Me.DataGridView1.Rows(I).Cells(5).Value
                        AliquotaZeroPercentobassa = AliquotaZeroPercentobassa + Me.DataGridView1.Rows(I).Cells(7).Value

                    Case "4"

                        AliquotaQuattroPercento = AliquotaQuattroPercento + Me.DataGridView1.Rows(I).Cells(5).Value
                        AliquotaQuattroPercentobassa = AliquotaQuattroPercentobassa + Me.DataGridView1.Rows(I).Cells(7).Value

                    Case "10"
                        AliquotaDieciPercento = AliquotaDieciPercento + Me.DataGridView1.Rows(I).Cells(5).Value
                        AliquotaDieciPercentobassa = AliquotaDieciPercentobassa + Me.DataGridView1.Rows(I).Cells(7).Value
                    Case "20"
                        AliquotaVentiPercento = AliquotaVentiPercento + Me.DataGridView1.Rows(I).Cells(5).Value
                        AliquotaVentiPercentobassa = AliquotaVentiPercentobassa + Me.DataGridView1.Rows(I).Cells(7).Value
                End Select

                totaleEsenteUgualeZeroPercento = totaleEsenteUgualeZeroPercento + Me.DataGridView1.Rows(I).Cells(7).Value

                ' The summary is drawn when the loop reaches the last line of the page, after all
                ' groups are complete; with no lines it is not drawn.
                If I = ENDC - 1 Then
                    AliquotaZeroPercento = Math.Round(AliquotaZeroPercento, 2, MidpointRounding.AwayFromZero)
                    AliquotaQuattroPercento = Math.Round(AliquotaQuattroPercento, 2, MidpointRounding.AwayFromZero)
                    AliquotaDieciPercento = Math.Round(AliquotaDieciPercento, 2, MidpointRounding.AwayFromZero)
                    AliquotaVentiPercento = Math.Round(AliquotaVentiPercento, 2, MidpointRounding.AwayFromZero)

                    ' capo keeps the text up to one digit after the comma and is used only to
                    ' place the amount.
                    capo = AliquotaZeroPercento.ToString.Substring(0, AliquotaZeroPercento.ToString.IndexOf(",") + 2)

                    If UBound(Split(AliquotaZeroPercento, ",")) = 1 Then
                        lunghezzaBollo = 20
                        Bollo = ""
                    Else
                        lunghezzaBollo = 0
                        Bollo = ",00"
                    End If
                    e.Graphics.DrawString("Esente " & Me.ComboBox6.Text, FontNormaleGrande, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(AliquotaZeroPercento & Bollo, FontNormaleGrande, Brushes.Black, 210 - Int(capo.ToString.Length) * 5 + lunghezzaBollo, 873)
                    lunghezzaBollo = 0
                    ' The exempt group carries no tax, so its tax cell shows a zero.
                    Totalescontoperc = "0,00"


                    e.Graphics.DrawString(Totalescontoperc & ",00", FontNormaleGrande, Brushes.Black, 300 - Int(Totalescontoperc.ToString.Length) * 5 + lunghezzaBollo, 873)

                    capo2 = AliquotaQuattroPercento.ToString.Substring(0, AliquotaQuattroPercento.ToString.IndexOf(",") + 2)
                    If UBound(Split(AliquotaQuattroPercento, ",")) = 1 Then
                        lunghezzaBollo = 20
                        Bollo = ""
                    Else
                        lunghezzaBollo = 0
                        Bollo = ",00"
                    End If
                    e.Graphics.DrawString("4%", FontNormaleGrande, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(AliquotaQuattroPercento & Bollo, FontNormaleGrande, Brushes.Black, 210 - Int(capo2.ToString.Length) * 5 + lunghezzaBollo, 895)


                    ' Tax at 4% on the taxable amount less its discounts. Example: 100 with a
                    ' discount of 10 gives 90 / 100 × 4 = 3.6.
                    totalesconto = (AliquotaQuattroPercento - AliquotaQuattroPercentobassa) / 100 * 4

                    totalesconto = Math.Round(totalesconto, 2, MidpointRounding.AwayFromZero)

                    base4 = totalesconto.ToString.Substring(0, totalesconto.ToString.IndexOf(",") + 2)

                    If UBound(Split(totalesconto, ",")) = 1 Then
                        lunghezzaBollo = 20
                        Bollo = ""
                    Else
                        lunghezzaBollo = 0
                        Bollo = ",00"
                    End If
                    e.Graphics.DrawString(totalesconto & Bollo, FontNormaleGrande, Brushes.Black, 300 - Int(base4.ToString.Length) * 5 + lunghezzaBollo, 895)


                    capo3 = AliquotaDieciPercento.ToString.Substring(0, AliquotaDieciPercento.ToString.IndexOf(",") + 2)
                    If UBound(Split(AliquotaDieciPercento, ",")) = 1 Then
                        lunghezzaBollo = 20
                        Bollo = ""
                    Else
                        lunghezzaBollo = 0
                        Bollo = ",00"
                    End If
                    e.Graphics.DrawString("10%", FontNormaleGrande, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(AliquotaDieciPercento & Bollo, FontNormaleGrande, Brushes.Black, 210 - Int(capo3.ToString.Length) * 5 + lunghezzaBollo, 917)


                    ' Same for 10%: 200 with no discount gives 20.
                    totalesconto10 = (AliquotaDieciPercento - AliquotaDieciPercentobassa) / 100 * 10

                    totalesconto10 = Math.Round(totalesconto10, 2, MidpointRounding.AwayFromZero)

                    base10 = totalesconto10.ToString.Substring(0, totalesconto10.ToString.IndexOf(",") + 2)

                    If UBound(Split(totalesconto10, ",")) = 1 Then
                        lunghezzaBollo = 20
                        Bollo = ""
                    Else
                        lunghezzaBollo = 0
                        Bollo = ",00"
                    End If
                    e.Graphics.DrawString(totalesconto10 & Bollo, FontNormaleGrande, Brushes.Black, 300 - Int(base10.ToString.Length) * 5 + lunghezzaBollo, 917)



                    capo4 = AliquotaVentiPercento.ToString.Substring(0, AliquotaVentiPercento.ToString.IndexOf(",") + 2)
                    If UBound(Split(capo4, ",")) = 1 Then
                        lunghezzaBollo = 20
                        Bollo = ""
                    Else
                        lunghezzaBollo = 0
                        Bollo = ",00"
                    End If
                    e.Graphics.DrawString("20%", FontNormaleGrande, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(AliquotaVentiPercento & Bollo, FontNormaleGrande, Brushes.Black, 210 - Int(capo4.ToString.Length) * 5 + lunghezzaBollo, 939)


                    ' Same for 20%: 50 with a discount of 5 gives 9.
                    totalesconto20 = (AliquotaVentiPercento - AliquotaVentiPercentobassa) / 100 * 20

                    totalesconto20 = Math.Round(totalesconto20, 2, MidpointRounding.AwayFromZero)

                    base20 = totalesconto20.ToString.Substring(0, totalesconto20.ToString.IndexOf(",") + 2)

                    If UBound(Split(totalesconto20, ",")) = 1 Then
                        lunghezzaBollo = 20
                        Bollo = ""
                    Else
                        lunghezzaBollo = 0
                        Bollo = ",00"
                    End If
                    e.Graphics.DrawString(totalesconto20 & Bollo, FontNormaleGrande, Brushes.Black, 300 - Int(base20.ToString.Length) * 5 + lunghezzaBollo, 939)


                End If

            Next

            ' Sum of the discounts of the four groups, printed beside the taxable total.
            totaleEsenteUgualeZeroPercento = Math.Round(AliquotaZeroPercentobassa + AliquotaQuattroPercentobassa + AliquotaDieciPercentobassa + AliquotaVentiPercentobassa, 2, MidpointRounding.AwayFromZero)


            base = totaleEsenteUgualeZeroPercento.ToString.Substring(0, totaleEsenteUgualeZeroPercento.ToString.IndexOf(",") + 2)
            If UBound(Split(totaleEsenteUgualeZeroPercento, ",")) = 1 Then
                lunghezzaBollo = 20
                Bollo = ""
            Else
                lunghezzaBollo = 0
                Bollo = ",00"
            End If
            e.Graphics.DrawString(totaleEsenteUgualeZeroPercento & Bollo, FontNormaleGrande, Brushes.Black, 250 - Int(base.ToString.Length) * 5 + lunghezzaBollo, 807)


            ' Taxable total of the four groups, before discounts.
            pippo11 = Math.Round(AliquotaZeroPercento + AliquotaQuattroPercento + AliquotaDieciPercento + AliquotaVentiPercento, 2, MidpointRounding.AwayFromZero)

            Tot2 = pippo11.ToString.Substring(0, pippo11.ToString.IndexOf(",") + 2)
            If UBound(Split(pippo11, ",")) = 1 Then
                lunghezzaBollo = 20
                Bollo = ""
            Else
                lunghezzaBollo = 0
                Bollo = ",00"
            End If


            e.Graphics.DrawString(pippo11 & Bollo, FontNormaleGrande, Brushes.Black, 90 - Int(Tot2.ToString.Length) * 5 + lunghezzaBollo, 807)

            ' Multiplying by 1 converts the text to a number. An empty surcharge box counts as zero;
            ' a non-numeric one raises an error and jumps to L6. Example: 1000 in column 5, 200 in
            ' column 7 and surcharges of 10, 5 and 0 give 815.
            Tot3 = pippo11 - totaleEsenteUgualeZeroPercento + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1) ' aggiunto il 2024
            ' The amount due is rounded to cents after the surcharges are added.
            Tot3 = Math.Round(Tot3, 2, MidpointRounding.AwayFromZero)

            pippo = Tot3.ToString.Substring(0, Tot3.ToString.IndexOf(",") + 2)
            If UBound(Split(Tot3, ",")) = 1 Then
                lunghezzaBollo = 20
                Bollo = ""
            Else
                lunghezzaBollo = 0
                Bollo = ",00"
            End If
            e.Graphics.DrawString(Tot3 & Bollo, FontNormaleGrande, Brushes.Black, 700 - Int(Tot3.ToString.Length) * 5 + lunghezzaBollo, 807)


            ' Total tax: the exempt group adds 0 and the other three add their rounded taxes.
            pippo8 = Math.Round(Totalescontoperc + totalesconto + totalesconto10 + totalesconto20, 2, MidpointRounding.AwayFromZero)


            pippo6 = pippo8.ToString.Substring(0, pippo8.ToString.IndexOf(",") + 2)
            If UBound(Split(pippo8, ",")) = 1 Then
                lunghezzaBollo = 20
                Bollo = ""
            Else
                lunghezzaBollo = 0
                Bollo = ",00"
            End If
            e.Graphics.DrawString(pippo8 & Bollo, FontNormaleGrande, Brushes.Black, 595 - Int(pippo6.ToString.Length) * 5 + lunghezzaBollo, 840)

            pippo7 = Tot3 + pippo8
            ' The printed gross total is the running sum that riempiddt built in DataGridView3,
            ' not a sum worked out here.
            pippo7 = Me.DataGridView3.Item(1, 0).Value
            If UBound(Split(pippo7, ",")) = 1 Then
                lunghezzaBollo = 20
                Bollo = ""
            Else
                lunghezzaBollo = 0
                Bollo = ",00"
            End If
            e.Graphics.DrawString(pippo7 & Bollo, FontNormaleGrande, Brushes.Black, 700 - Int(pippo7.ToString.Length) * 5 + lunghezzaBollo, 840)
            If UBound(Split(Me.TextBox15.Text, ",")) = 1 Then
                lunghezzaBollo = 20
                Bollo = ""
            Else
                lunghezzaBollo = 0
                Bollo = ",00"
            End If
            ' The three surcharges are printed as entered, with ",00" added when they have no
            ' comma.
            e.Graphics.DrawString(Me.TextBox15.Text & Bollo, FontNormaleGrande, Brushes.Black, 100, 840)
            If UBound(Split(Me.TextBox16.Text, ",")) = 1 Then
                lunghezzaBollo = 20
                Bollo = ""
            Else
                lunghezzaBollo = 0
                Bollo = ",00"
            End If
            e.Graphics.DrawString(Me.TextBox16.Text & Bollo, FontNormaleGrande, Brushes.Black, 250, 840)
            If UBound(Split(Me.TextBox17.Text, ",")) = 1 Then
                lunghezzaBollo = 20
                Bollo = ""
            Else
                lunghezzaBollo = 0
                Bollo = ",00"
            End If
            e.Graphics.DrawString(Me.TextBox17.Text & Bollo, FontNormaleGrande, Brushes.Black, 430, 840)

            ' This is the last page: the paging fields go back to their starting values, so the
            ' preview can render the document again from the start.
            e.HasMorePages = False
            Me.STARTC = 0
            Me.ENDC = 0
            Me.NumPagParziale = 1
            Me.NumeroRighe = Me.DataGridView1.Rows.Count
            Me.NumPagine = Int(1 + (Me.DataGridView1.Rows.Count / 20 - 0.01))
            Me.RIGHEfatte = 0
        Else
            ' More lines remain: the next page is requested, and it starts at the ENDC kept in the
            ' fields.
            e.HasMorePages = True
            Me.NumPagParziale = Me.NumPagParziale + 1
        End If

L6:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")

            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            ' The DatiDDT reader is closed if the error came before it was closed.
            If Dr IsNot Nothing AndAlso Not Dr.IsClosed Then Dr.Close()
        End If
        ' The fonts are created on every call, so they are disposed here on both the normal path
        ' and the error path.
        FontNormale.Dispose() : FontNormaleGrande.Dispose() : FontNormaleGrande2.Dispose() : FontGrande.Dispose() : fontGiganteNero.Dispose() : FontGiganteMinoreNero.Dispose()
    End Sub
End Class
