' Prints an invoice page by page through PrintDocument2. Each PrintPage call draws a logo, the
' supplier heading read from the database, the recipient and invoice header taken from the form's
' controls, and up to 20 line rows from DataGridView1. The paging state lives in class fields
' (STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe, RIGHEfatte), which carry the row window
' from one call to the next. HasMorePages asks for another call until the last page. Only the last
' page builds the per-VAT-rate breakdown and the totals, then puts the paging fields back to their
' start values for the next print run. Any error after the logo jumps to a handler that reports
' it, appends it to Error.log and releases the readers and fonts.
Imports MySql.Data.MySqlClient
Imports System.IO

Partial Public Class VisualFatturaR
    Inherits Form

    ''' <summary>
    ''' Runs once per printed page. It expects NumPagParziale, STARTC, ENDC, NumPagine and
    ''' NumeroRighe to describe the page being drawn: page 1 with a window of 0 when a print run
    ''' starts.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage

        'qui la stampa->
        On Error Resume Next
        Dim CmdFATo As New OleDb.OleDbCommand
        ' Resume Next is still in force here, so a failed open does not stop the handler. The
        ' first query below then fails on the closed connection and goes to L2.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        CmdFATo.Connection = objConnection

        Dim Errore As Boolean
        Dim Testo As String
        Dim DCF As String
        Dim Centro As String
        ' GxC and DCF are shared by every amount-formatting block below. DCF is the text appended
        ' to pad a value to two decimals, and GxC is an x offset added to that value's position.
        Dim GxC As Integer = 0
        Dim DOV As String

        'stampare dati fattura->

        'lo zoom del documento in pratica:
        Dim Piccolo As New Font("Arial", 8)
        Dim Descr As New Font("Arial", 10)
        Dim Cli As New Font("Arial", 11, FontStyle.Bold)
        Dim Da As New Font("Arial", 10)
        Dim Tit As New Font("Arial", 16, FontStyle.Bold)
        Dim LT7 As New Font("Arial", 7, FontStyle.Bold)
        Dim Sconto As String


        Dim NumFattura As Integer
        Dim strSQLFATURE As String
        Dim RsFATURE As OleDb.OleDbDataReader
        Dim strSQLFATURE2 As String
        Dim RsFATURE2 As OleDb.OleDbDataReader
        Dim Conta As Integer


        'stampa Logo->
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here any run-time error jumps to L2. The page then ends without setting
        ' HasMorePages, so printing stops there.
        On Error GoTo L2
        '/**********************LOGO L2:*****************************************
        'STAMPA INTESTAZIONE FORNITORE->

        strSQLFATURE = "SELECT ID FROM FattureR WHERE (Numero=? AND Anno=? AND Numerazione ='')"

        ' An empty Numerazione limits the lookup to invoices outside any numbering series. The
        ' number and year come from ComboBox7 and ComboBox1, and CInt on non-numeric text raises
        ' an error that goes to L2.
        Dim comando As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSQLFATURE, objConnection)
        ' OleDb binds "?" placeholders by position, not by name, so these two AddWithValue calls
        ' must stay in the same order as Numero and Anno in the SQL.
        comando.Parameters.AddWithValue("@Numero", CInt(ComboBox7.Text))
        comando.Parameters.AddWithValue("@Anno", CInt(ComboBox1.Text))


        Dim reader As OleDb.OleDbDataReader = comando.ExecuteReader()
        ' The result of Read is not checked. With no matching invoice, reader(0) raises an error
        ' and the page goes to L2. With several matches, only the first row's ID is used.
        reader.Read()

        Dim IDFATTURA As Integer = reader(0)

        reader.Close()

        strSQLFATURE = "Select * FROM IntestazioneFatturaR Where Fattura=" & IDFATTURA
        Dim comando1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(strSQLFATURE, objConnection)
        Dim reader1 As OleDb.OleDbDataReader = comando1.ExecuteReader()
        ' The heading fields are read by column position (1 to 9), so reordering the table's
        ' columns changes what prints and where.
        reader1.Read()


        Testo = reader1.Item(1).ToString		'rag sociale
        e.Graphics.DrawString(Testo, Cli, Brushes.Black, 450, 40)
        Testo = "Via " & reader1.Item(2).ToString & " N° " & reader1.Item(3).ToString		'indirizzo
        e.Graphics.DrawString(Testo, Cli, Brushes.Black, 450, 60)
        Testo = "CAP " & reader1.Item(4).ToString & " - " & reader1.Item(5).ToString & " - " & reader1.Item(6).ToString ' cap - comune - prov	
        e.Graphics.DrawString(Testo, Cli, Brushes.Black, 450, 80)

        Testo = reader1.Item(7).ToString		'Cuaa
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 505, 175)
        Testo = reader1.Item(8).ToString		 'Piva
        e.Graphics.DrawString(Testo, Piccolo, Brushes.Black, 640, 175)

        ' The registration line at y 100 is drawn only when column 9 has text. Otherwise that
        ' space stays blank.
        If reader1.Item(9).ToString <> "" Then
            Testo = "Reg. Sanità N° " & reader1.Item(9).ToString			 'Reg. Sanita
            e.Graphics.DrawString(Testo, Cli, Brushes.Black, 450, 100)
        End If

        ' The reader is closed here on the normal path. On the error path, L2 closes it.
        reader1.Close()

        '/**********************************************************************
        '/*****STAMPA DESTINATARIO STANDARD:**********************************

        Testo = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        ' The recipient block comes from the form's text boxes rather than the database, so it
        ' prints what is on screen. Its lines step down 25 px from y 20 at x 40.
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 40, 20)
        Testo = TextBox4.Text & "   N° " & TextBox5.Text
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 40, 45)
        Testo = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 40, 70)
        Testo = "Piva " & TextBox8.Text & " - CF " & TextBox9.Text 'piva- cf
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 40, 95)

        '/*****************************************************************************
        '/******Stampa del resto della fattura:*****************************************
        Dim DIt As Date

        ' The day/month/year text is converted to Date using the current culture. Text that does
        ' not form a valid date, such as day 31 with month 2, raises an error and goes to L2. When
        ' DIt is drawn, it is shown in the culture's date format.
        DIt = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        Testo = "Fattura"
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 40, 175)
        ' The "/suffix" is left off only when ComboBox11.Text is exactly one space. Any other
        ' text, including empty, is joined after a slash.
        If ComboBox11.Text <> " " Then
            Testo = TextBox24.Text & "/" & ComboBox11.Text
        Else
            Testo = TextBox24.Text
        End If
        ' The x position subtracts 5 px per character of the number only. A 3-character number
        ' starts at 195, so longer numbers start further left and end near the same point, and the
        ' suffix is not counted.
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 210 - (TextBox24.Text.Length * 5), 175)

        Testo = DIt
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 280, 175)
        ' The page counter prints as current/total from the class fields, for example "2/3".
        Testo = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 375, 175)

        '/****************STAMPA RIGHE DI ACQUISTO**************************

        'PAGAMENTO:
        Testo = ComboBox4.Text
        e.Graphics.DrawString(Testo, Descr, Brushes.Black, 40, 240)

        ' Rows are drawn only when TextBox23 is empty and ComboBox6 is hidden. Otherwise the row
        ' window is not advanced, and only the headers (plus totals on the last page) print.
        If TextBox23.Text = "" And ComboBox6.Visible = False Then
            ' Each page takes the next 20 rows, starting where the previous page's window ended.
            ' With 45 rows and 3 pages: page 1 shows rows 0–19, page 2 shows rows 20–39, and the
            ' last page shows rows 40–44 because ENDC becomes NumeroRighe.
            If NumPagParziale = NumPagine Then
                STARTC = ENDC
                ENDC = NumeroRighe
            Else
                STARTC = ENDC
                ENDC = ENDC + 20
            End If
            For ii = STARTC To ENDC - 1
                ' RIGHEfatte counts the rows drawn so far, so this test lets a row through only
                ' while fewer than NumeroRighe have been printed.
                If RIGHEfatte - 1 < NumeroRighe - 1 Then
                    ' The y position subtracts 500 px (20 rows × 25 px) for each earlier page, so
                    ' every page's first row lands at y 280. For example, row 23 on page 2 is at
                    ' 280 + 575 − 500 = 355.
                    e.Graphics.DrawString(DataGridView1.Rows(ii).Cells(0).Value & " " & DataGridView1.Rows(ii).Cells(1).Value, Descr, Brushes.Black, 460 - Int(DataGridView1.Rows(ii).Cells(1).Value.ToString().Length) * 5, 280 + ii * 25 - ((NumPagParziale - 1) * 20 * 25))
                    e.Graphics.DrawString(DataGridView1.Rows(ii).Cells(2).Value, Descr, Brushes.Black, 40, 280 + ii * 25 - ((NumPagParziale - 1) * 20 * 25))
                    e.Graphics.DrawString(DataGridView1.Rows(ii).Cells(3).Value, Descr, Brushes.Black, 148, 280 + ii * 25 - ((NumPagParziale - 1) * 20 * 25))

                    ' UBound(Split(...)) = 1 means the text has exactly one comma. Such a value
                    ' prints as it is, shifted 20 px. Any other value gets ",00" and no shift. For
                    ' "12,5": x = 580 − 20 + 20 = 580. For "12": "12,00" at x = 580 − 10 = 570.
                    If UBound(Split(DataGridView1.Rows(ii).Cells(4).Value.ToString(), ","), 1) = 1 Then
                        GxC = 20
                        DCF = ""
                    Else
                        GxC = 0
                        DCF = ",00"
                    End If

                    e.Graphics.DrawString(DataGridView1.Rows(ii).Cells(4).Value & DCF, Descr, Brushes.Black, 580 - Int(DataGridView1.Rows(ii).Cells(4).Value.ToString().Length) * 5 + GxC, 280 + ii * 25 - ((NumPagParziale - 1) * 20 * 25))

                    If UBound(Split(DataGridView1.Rows(ii).Cells(5).Value.ToString(), ","), 1) = 1 Then
                        GxC = 20
                        DCF = ""
                    Else
                        GxC = 0
                        DCF = ",00"
                    End If
                    e.Graphics.DrawString(DataGridView1.Rows(ii).Cells(5).Value & DCF, Descr, Brushes.Black, 700 - Int(DataGridView1.Rows(ii).Cells(5).Value.ToString().Length) * 5 + GxC, 280 + ii * 25 - ((NumPagParziale - 1) * 20 * 25))
                    ' RIGHEfatte is set to the count of rows drawn so far, which the test above
                    ' compares with NumeroRighe.
                    RIGHEfatte = ii + 1
                End If
            Next

        End If


        ' The totals are built only on the last page and use every grid row, not just the rows on
        ' this page.
        If NumPagParziale = NumPagine Then
            Dim ImponibileFIVA1 As Double = 0

            Dim ImponibileFIVA1B As String
            Dim ImponibileFIVA2 As Double = 0

            Dim ImponibileFIVA2B As String
            Dim ImponibileFIVA3 As Double = 0

            Dim ImponibileFIVA3B As String
            Dim ImponibileFIVA4 As Double = 0

            Dim ImponibileFIVA4B As String
            Dim ImponibileFIVA1B1 As String
            Dim ImponibileFIVA2B2 As String
            Dim ImponibileFIVA3B3 As String
            Dim ImponibileFIVA4B4 As String
            Dim ScontoFIVA1 As Double = 0
            Dim ScontoFIVA2 As Double = 0
            Dim ScontoFIVA3 As Double = 0
            Dim ScontoFIVA4 As Double = 0
            Dim ImponibileTotale As Double = 0
            Dim Scontonew1 As Double = 0
            Dim Scontonew2 As Double = 0
            Dim Scontonew3 As Double = 0
            Dim Scontonew4 As Double = 0
            Dim ImponibileFIVA1B11, ImponibileFIVA2B22, ImponibileFIVA3B33, ImponibileFIVA4B44 As String
            Dim TOTALE As String = ""
            Dim TOTALEB As String = ""
            ' Each row's cell 6 text is compared with the rates FIVA1 to FIVA4. A matching row
            ' adds cell 5 to that rate's taxable sum and cell 7 to its Scontonew sum. Select Case
            ' takes the first matching case, and a row whose rate matches none stays out of the
            ' breakdown.
            For ii = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(ii).Cells(6).Value.ToString()
                    Case (FIVA1)
                        ImponibileFIVA1 = ImponibileFIVA1 + DataGridView1.Rows(ii).Cells(5).Value
                        Scontonew1 = Scontonew1 + DataGridView1.Rows(ii).Cells(7).Value
                    Case (FIVA2)
                        ImponibileFIVA2 = ImponibileFIVA2 + DataGridView1.Rows(ii).Cells(5).Value
                        Scontonew2 = Scontonew2 + DataGridView1.Rows(ii).Cells(7).Value
                    Case (FIVA3)
                        ImponibileFIVA3 = ImponibileFIVA3 + DataGridView1.Rows(ii).Cells(5).Value
                        Scontonew3 = Scontonew3 + DataGridView1.Rows(ii).Cells(7).Value
                    Case (FIVA4)
                        ImponibileFIVA4 = ImponibileFIVA4 + DataGridView1.Rows(ii).Cells(5).Value
                        Scontonew4 = Scontonew4 + DataGridView1.Rows(ii).Cells(7).Value

                End Select
                ImponibileTotale = ImponibileTotale + DataGridView1.Rows(ii).Cells(7).Value
                ' The VAT breakdown is drawn once, when the loop reaches the last grid row, so the
                ' sums cover every row.
                If ii = DataGridView1.RowCount - 1 Then
                    ' The sums are rounded to 2 decimals with halves going away from zero. For
                    ' example, 2,125 becomes 2,13.
                    ImponibileFIVA1 = Math.Round(ImponibileFIVA1, 2, MidpointRounding.AwayFromZero)
                    ImponibileFIVA2 = Math.Round(ImponibileFIVA2, 2, MidpointRounding.AwayFromZero)
                    ImponibileFIVA3 = Math.Round(ImponibileFIVA3, 2, MidpointRounding.AwayFromZero)
                    ImponibileFIVA4 = Math.Round(ImponibileFIVA4, 2, MidpointRounding.AwayFromZero)
                    ' The B text keeps everything up to one digit after the comma and is used only
                    ' to measure length for the x position. For example, "123,45" becomes "123,4".
                    ' With no comma, IndexOf is −1 and B is just the first character.
                    ImponibileFIVA1B = ImponibileFIVA1.ToString().Substring(0, ImponibileFIVA1.ToString().IndexOf(",") + 2)
                    ' The padding pattern repeated for every amount works like this. One decimal
                    ' digit appends "0" with GxC 10. No comma appends ",00" with GxC 0. Two
                    ' decimals append nothing, and GxC keeps whatever the previous block left.
                    ' Example: 123,4 prints "123,40" at 210 − 25 + 10 = 195. The pattern depends
                    ' on ToString producing a comma as the decimal separator.
                    If UBound(Split(ImponibileFIVA1, ","), 1) = 1 AndAlso ImponibileFIVA1.ToString().LastIndexOf(",") = ImponibileFIVA1.ToString().Length - 2 Then
                        GxC = 10
                        DCF = "0"
                    ElseIf UBound(Split(ImponibileFIVA1, ","), 1) = 1 AndAlso ImponibileFIVA1B.LastIndexOf(",") = ImponibileFIVA1B.Length - 1 Then
                        GxC = 20
                        DCF = "00"
                    Else
                        DCF = ""
                    End If
                    If UBound(Split(ImponibileFIVA1, ","), 1) <> 1 Then
                        GxC = 0
                        DCF = ",00"
                    End If

                    ' The first rate's label also carries ComboBox6.Text. The rate rows start at y
                    ' 873 and step down 22 px.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, Descr, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(ImponibileFIVA1 & DCF, Descr, Brushes.Black, 210 - Int(ImponibileFIVA1B.ToString().Length) * 5 + GxC, 873)
                    GxC = 0
                    ' The first rate's tax is fixed: the text "0,00" converts to the number 0,
                    ' which prints as "0" & ",00" at x 300 − 5 = 295.
                    ScontoFIVA1 = "0,00"

                    e.Graphics.DrawString(ScontoFIVA1 & ",00", Descr, Brushes.Black, 300 - Int(ScontoFIVA1.ToString().Length) * 5 + GxC, 873)


                    ImponibileFIVA2B = ImponibileFIVA2.ToString().Substring(0, ImponibileFIVA2.ToString().IndexOf(",") + 2)
                    If UBound(Split(ImponibileFIVA2, ","), 1) = 1 AndAlso ImponibileFIVA2.ToString().LastIndexOf(",") = ImponibileFIVA2.ToString().Length - 2 Then
                        GxC = 10
                        DCF = "0"
                    ElseIf UBound(Split(ImponibileFIVA2, ","), 1) = 1 AndAlso ImponibileFIVA2B.LastIndexOf(",") = ImponibileFIVA2B.Length - 1 Then
                        GxC = 20
                        DCF = "00"
                    Else
                        DCF = ""
                    End If
                    If UBound(Split(ImponibileFIVA2, ","), 1) <> 1 Then
                        GxC = 0
                        DCF = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", Descr, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(ImponibileFIVA2 & DCF, Descr, Brushes.Black, 210 - Int(ImponibileFIVA2B.ToString().Length) * 5 + GxC, 895)

                    ' Tax for a rate is (taxable sum − Scontonew sum) / 100 × rate, then rounded.
                    ' Example: taxable 200, Scontonew 50, rate 10 gives 150 / 100 × 10 = 15,
                    ' printed "15,00".
                    ScontoFIVA2 = (ImponibileFIVA2 - Scontonew2) / 100 * (FIVA2)
                    ScontoFIVA2 = Math.Round(ScontoFIVA2, 2, MidpointRounding.AwayFromZero)
                    ImponibileFIVA2B2 = ScontoFIVA2.ToString().Substring(0, ScontoFIVA2.ToString().IndexOf(",") + 2)
                    If UBound(Split(ScontoFIVA2, ","), 1) = 1 AndAlso ScontoFIVA2.ToString().LastIndexOf(",") = ScontoFIVA2.ToString().Length - 2 Then
                        GxC = 10
                        DCF = "0"
                    ElseIf UBound(Split(ScontoFIVA2, ","), 1) = 1 AndAlso ImponibileFIVA2B2.LastIndexOf(",") = ImponibileFIVA2B2.Length - 1 Then
                        GxC = 20
                        DCF = "00"
                    Else
                        DCF = ""
                    End If
                    If UBound(Split(ScontoFIVA2, ","), 1) <> 1 Then
                        GxC = 0
                        DCF = ",00"
                    End If
                    e.Graphics.DrawString(ScontoFIVA2 & DCF, Descr, Brushes.Black, 300 - Int(ImponibileFIVA2B2.ToString().Length) * 5 + GxC, 895)


                    ' The third and fourth rates repeat the same taxable and tax drawing at y 917
                    ' and y 939.
                    ImponibileFIVA3B = ImponibileFIVA3.ToString().Substring(0, ImponibileFIVA3.ToString().IndexOf(",") + 2)
                    If UBound(Split(ImponibileFIVA3, ","), 1) = 1 AndAlso ImponibileFIVA3.ToString().LastIndexOf(",") = ImponibileFIVA3.ToString().Length - 2 Then
                        GxC = 10
                        DCF = "0"
                    ElseIf UBound(Split(ImponibileFIVA3, ","), 1) = 1 AndAlso ImponibileFIVA3B.LastIndexOf(",") = ImponibileFIVA3B.Length - 1 Then
                        GxC = 20
                        DCF = "00"
                    Else
                        DCF = ""
                    End If
                    If UBound(Split(ImponibileFIVA3, ","), 1) <> 1 Then
                        GxC = 0
                        DCF = ",00"
                    End If

                    e.Graphics.DrawString(FIVA3 & "%", Descr, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(ImponibileFIVA3 & DCF, Descr, Brushes.Black, 210 - Int(ImponibileFIVA3B.ToString().Length) * 5 + GxC, 917)

                    ScontoFIVA3 = (ImponibileFIVA3 - Scontonew3) / 100 * (FIVA3)
                    ScontoFIVA3 = Math.Round(ScontoFIVA3, 2, MidpointRounding.AwayFromZero)
                    ImponibileFIVA3B3 = ScontoFIVA3.ToString().Substring(0, ScontoFIVA3.ToString().IndexOf(",") + 2)
                    If UBound(Split(ScontoFIVA3, ","), 1) = 1 AndAlso ScontoFIVA3.ToString().LastIndexOf(",") = ScontoFIVA3.ToString().Length - 2 Then
                        GxC = 10
                        DCF = "0"
                    ElseIf UBound(Split(ScontoFIVA3, ","), 1) = 1 AndAlso ImponibileFIVA3B3.LastIndexOf(",") = ImponibileFIVA3B3.Length - 1 Then
                        GxC = 20
                        DCF = "00"
                    Else
                        DCF = ""
                    End If
                    If UBound(Split(ScontoFIVA3, ","), 1) <> 1 Then
                        GxC = 0
                        DCF = ",00"
                    End If
                    e.Graphics.DrawString(ScontoFIVA3 & DCF, Descr, Brushes.Black, 300 - Int(ImponibileFIVA3B3.ToString().Length) * 5 + GxC, 917)

                    ImponibileFIVA4B = ImponibileFIVA4.ToString().Substring(0, ImponibileFIVA4.ToString().IndexOf(",") + 2)
                    ' For the fourth rate, the comma tests split the truncated B text. B contains
                    ' a comma exactly when the full amount does, so the same cases apply.
                    If UBound(Split(ImponibileFIVA4B, ","), 1) = 1 AndAlso ImponibileFIVA4.ToString().LastIndexOf(",") = ImponibileFIVA4.ToString().Length - 2 Then
                        GxC = 10
                        DCF = "0"
                    ElseIf UBound(Split(ImponibileFIVA4B, ","), 1) = 1 AndAlso ImponibileFIVA4B.LastIndexOf(",") = ImponibileFIVA4B.Length - 1 Then
                        GxC = 20
                        DCF = "00"
                    Else
                        DCF = ""
                    End If
                    If UBound(Split(ImponibileFIVA4B, ","), 1) <> 1 Then
                        GxC = 0
                        DCF = ",00"
                    End If

                    e.Graphics.DrawString(FIVA4 & "%", Descr, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(ImponibileFIVA4 & DCF, Descr, Brushes.Black, 210 - Int(ImponibileFIVA4B.ToString().Length) * 5 + GxC, 939)

                    ScontoFIVA4 = (ImponibileFIVA4 - Scontonew4) / 100 * FIVA4
                    ScontoFIVA4 = Math.Round(ScontoFIVA4, 2, MidpointRounding.AwayFromZero)
                    ImponibileFIVA4B4 = ScontoFIVA4.ToString().Substring(0, ScontoFIVA4.ToString().IndexOf(",") + 2)
                    If UBound(Split(ScontoFIVA4, ","), 1) = 1 AndAlso ScontoFIVA4.ToString().LastIndexOf(",") = ScontoFIVA4.ToString().Length - 2 Then
                        GxC = 10
                        DCF = "0"
                    ElseIf UBound(Split(ScontoFIVA4, ","), 1) = 1 AndAlso ImponibileFIVA4B4.LastIndexOf(",") = ImponibileFIVA4B4.Length - 1 Then
                        GxC = 20
                        DCF = "00"
                    Else
                        DCF = ""
                    End If
                    If UBound(Split(ScontoFIVA4, ","), 1) <> 1 Then
                        GxC = 0
                        DCF = ",00"
                    End If
                    e.Graphics.DrawString(ScontoFIVA4 & DCF, Descr, Brushes.Black, 300 - Int(ImponibileFIVA4B4.ToString().Length) * 5 + GxC, 939)
                End If
            Next
            ' The total printed at x 250, y 807 is rebuilt as the rounded sum of the four per-rate
            ' cell-7 sums. Only rows matching one of the four rates contribute to it.
            ImponibileTotale = Math.Round(Scontonew1 + Scontonew2 + Scontonew3 + Scontonew4, 2, MidpointRounding.AwayFromZero)

            ImponibileFIVA1B1 = ImponibileTotale.ToString().Substring(0, ImponibileTotale.ToString().IndexOf(",") + 2)

            If UBound(Split(ImponibileTotale, ","), 1) = 1 AndAlso ImponibileTotale.ToString().LastIndexOf(",") = ImponibileTotale.ToString().Length - 2 Then
                GxC = 10
                DCF = "0"
            ElseIf UBound(Split(ImponibileTotale, ","), 1) = 1 AndAlso ImponibileFIVA1B1.LastIndexOf(",") = ImponibileFIVA1B1.Length - 1 Then
                GxC = 20
                DCF = "00"
            Else
                DCF = ""
            End If
            If UBound(Split(ImponibileTotale, ","), 1) <> 1 Then
                GxC = 0
                DCF = ",00"
            End If
            e.Graphics.DrawString(ImponibileTotale & DCF, Descr, Brushes.Black, 250 - Int(ImponibileFIVA1B1.ToString().Length) * 5 + GxC, 807)

            ' Totalef is the sum of the four rounded taxable amounts and is drawn at x 90, y 807
            ' with the same padding pattern.
            Dim Totalef As Object = Math.Round(ImponibileFIVA1 + ImponibileFIVA2 + ImponibileFIVA3 + ImponibileFIVA4, 2, MidpointRounding.AwayFromZero)
            ImponibileFIVA1B11 = Totalef.ToString().Substring(0, Totalef.ToString().IndexOf(",") + 2)
            TOTALE = ImponibileFIVA1B11
            If UBound(Split(Totalef, ","), 1) = 1 AndAlso Totalef.ToString().LastIndexOf(",") = Totalef.ToString().Length - 2 Then
                GxC = 10
                DCF = "0"
            ElseIf UBound(Split(Totalef, ","), 1) = 1 AndAlso ImponibileFIVA1B11.LastIndexOf(",") = ImponibileFIVA1B11.Length - 1 Then
                GxC = 20
                DCF = "00"
            Else
                DCF = ""
            End If
            If UBound(Split(Totalef, ","), 1) <> 1 Then
                GxC = 0
                DCF = ",00"
            End If
            e.Graphics.DrawString(Totalef & DCF, Descr, Brushes.Black, 90 - Int(ImponibileFIVA1B11.ToString().Length) * 5 + GxC, 807)


            ' Multiplying by 1 converts the three text boxes to numbers. Empty text counts as zero;
            ' non-numeric text raises a conversion error and goes to L2.
            Dim TotaleS As Double = Totalef - ImponibileTotale + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' Example: Totalef 1000, ImponibileTotale 100, and the boxes holding 10, empty and 5
            ' give 1000 − 100 + 10 + 0 + 5 = 915, printed "915,00".
            TotaleS = Math.Round(TotaleS, 2, MidpointRounding.AwayFromZero)


            TOTALEB = TotaleS.ToString().Substring(0, TotaleS.ToString().IndexOf(",") + 2)
            If UBound(Split(TotaleS, ","), 1) = 1 AndAlso TotaleS.ToString().LastIndexOf(",") = TotaleS.ToString().Length - 2 Then
                GxC = 10
                DCF = "0"
            ElseIf UBound(Split(TotaleS, ","), 1) = 1 AndAlso TOTALEB.LastIndexOf(",") = TOTALEB.Length - 1 Then
                GxC = 20
                DCF = "00"
            Else
                DCF = ""
            End If
            If UBound(Split(TotaleS, ","), 1) <> 1 Then
                GxC = 0
                DCF = ",00"
            End If

            ' Here the x position uses the length of the full TotaleS text rather than the
            ' truncated TOTALEB.
            e.Graphics.DrawString(TotaleS & DCF, Descr, Brushes.Black, 700 - Int(TotaleS.ToString().Length) * 5 + GxC, 807)

            ' The tax total adds the four per-rate taxes. The first rate always contributes 0.
            Dim ScontoFIVA3BB As Double = Math.Round(ScontoFIVA1 + ScontoFIVA2 + ScontoFIVA3 + ScontoFIVA4, 2, MidpointRounding.AwayFromZero)

            ImponibileFIVA4B44 = ScontoFIVA3BB.ToString().Substring(0, ScontoFIVA3BB.ToString().IndexOf(",") + 2)
            If UBound(Split(ScontoFIVA3BB, ","), 1) = 1 AndAlso ScontoFIVA3BB.ToString().LastIndexOf(",") = ScontoFIVA3BB.ToString().Length - 2 Then
                GxC = 10
                DCF = "0"
            ElseIf UBound(Split(ScontoFIVA3BB, ","), 1) = 1 AndAlso ImponibileFIVA4B44.LastIndexOf(",") = ImponibileFIVA4B44.Length - 1 Then
                GxC = 20
                DCF = "00"
            Else
                DCF = ""
            End If
            If UBound(Split(ScontoFIVA3BB, ","), 1) <> 1 Then
                GxC = 0
                DCF = ",00"
            End If
            e.Graphics.DrawString(ScontoFIVA3BB & DCF, Descr, Brushes.Black, 595 - Int(ImponibileFIVA4B44.ToString().Length) * 5 + GxC, 840)


            Dim TOTALE1 As Object = TotaleS + ScontoFIVA3BB
            ' The amount printed at x 700, y 840 is read from DataGridView3 at column 1, row 0. It
            ' is not the sum assigned on the line above, and only the single-comma check is
            ' applied to it.
            TOTALE1 = DataGridView3(1, 0).Value
            If UBound(Split(TOTALE1, ","), 1) = 1 Then
                GxC = 20
                DCF = ""
            Else
                GxC = 0
                DCF = ",00"
            End If
            e.Graphics.DrawString(TOTALE1 & DCF, Descr, Brushes.Black, 700 - Int(TOTALE1.ToString().Length) * 5 + GxC, 840)


            ' The three text-box amounts are padded the same way but drawn at fixed x positions
            ' 100, 250 and 430, so GxC does not move them. An empty box has no comma and prints
            ' just ",00".
            If UBound(Split(TextBox15.Text, ","), 1) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    GxC = 10
                    DCF = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    GxC = 20
                    DCF = "00"
                Else
                    DCF = ""
                End If
            Else
                DCF = ",00"
                GxC = 0
            End If
            e.Graphics.DrawString(TextBox15.Text & DCF, Descr, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ","), 1) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    GxC = 10
                    DCF = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    GxC = 20
                    DCF = "00"
                Else
                    DCF = ""
                End If
            Else
                DCF = ",00"
                GxC = 0
            End If
            e.Graphics.DrawString(TextBox16.Text & DCF, Descr, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ","), 1) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    GxC = 10
                    DCF = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    GxC = 20
                    DCF = "00"
                Else
                    DCF = ""
                End If
            Else
                DCF = ",00"
                GxC = 0
            End If
            e.Graphics.DrawString(TextBox17.Text & DCF, Descr, Brushes.Black, 430, 840)

            ' On the last page, printing stops and the paging fields are restored: page 1, a
            ' window of 0, nothing drawn, and a page count taken from the grid's current rows for
            ' the next print run.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            ' Pages = Int(1 + rows/20 - 0.01). The 0.01 stops exact multiples of 20 from adding a
            ' page. For example, 40 rows gives Int(2.99) = 2, 41 rows gives Int(3.04) = 3, and 0
            ' rows still gives 1.
            NumPagine = Math.Max(1, Int(1 + ((DataGridView1.Rows.Count) / 20 - 0.01)))
            RIGHEfatte = 0

        Else
            ' Another PrintPage call follows, and it continues from the STARTC/ENDC window left by
            ' this call.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
        Piccolo.Dispose() : Descr.Dispose() : Cli.Dispose() : Da.Dispose() : Tit.Dispose() : LT7.Dispose()
        ' Exit Sub keeps the normal path from running into L2 after the fonts are released.
        Exit Sub

' L2 is reached only through On Error GoTo. The paging fields are not reset on this path.
L2:     If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString() & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, Nothing)
            ' The log line records day/month/year, hour:minute, the error number, Erl, the form
            ' name and the description. AppendAllText creates Error.log next to the executable if
            ' it does not exist.
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString() & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        ' A reader is Nothing when the error came before its query ran, and already closed when
        ' the error came after its Close, so both cases are checked before closing.
        If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
        If reader1 IsNot Nothing AndAlso Not reader1.IsClosed Then reader1.Close()
        Piccolo.Dispose() : Descr.Dispose() : Cli.Dispose() : Da.Dispose() : Tit.Dispose() : LT7.Dispose()

    End Sub

    ''' <summary>
    ''' Marking every key press as handled discards typed characters, so typing does not change
    ''' ComboBox11's text.
    ''' </summary>
    Private Sub ComboBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox11.KeyPress
        e.Handled = True
    End Sub

End Class
