' Prints an order form page by page from the form's controls and grids, with a company heading
' read from the DatiOrdinazione table through a Jet OLE DB connection. PrintDocument1 raises
' PrintPage once per page. Each call draws the heading, the customer block and up to 20 grid rows,
' then sets HasMorePages to ask for another call. The form-level fields below the method carry the
' row window and page counter between calls, and both the last page and the error path reset them
' for the next print. Only the last page draws the summary box: per-rate totals grouped by FIVA1
' to FIVA4, the tax total, the expenses and the document total. Amounts are padded by string tests
' on the comma, so the code expects numbers to turn into text with a comma as decimal separator.
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Partial Public Class VisualOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one printed page per call. STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe and
    ''' RIGHEfatte live outside this method and carry the paging between calls; only the last page
    ''' or an error resets them.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until error handling switches to GoTo L2 below, a failure opening the connection or
        ' drawing the background is skipped and the page carries on.
        On Error Resume Next
        Dim cmd As New OleDbCommand
        ' The connection is a form field shared across calls. It is opened here when needed and
        ' left open after the page.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        cmd.Connection = objConnection
        Dim strSql1, testo As String
        Dim SPAZIO As Integer = 0
        Dim SUFFISSO As String
        Dim prFont As Font = New Font("Arial", 8)
        Dim prFont1 As Font = New Font("Arial", 10)
        Dim prFont4 As Font = New Font("Arial", 11, FontStyle.Bold)
        Dim prFont2 As Font = New Font("Arial", 10)
        Dim prFont3 As Font = New Font("Arial", 16, FontStyle.Bold)
        Dim prFontSMALL As Font = New Font("Arial", 7, FontStyle.Bold)

        ' This is drawn first so every later string lands on top of it. The image of
        ' ArcImg.PictureBox1 is stretched to 800 by 1200 page units.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        'stampa intestazione

        On Error GoTo L2
        strSql1 = "Select * FROM DatiOrdinazione"
        Dim Datireader1 As New OleDbCommand(strSql1, objConnection)
        Dim reader1 As OleDbDataReader = Datireader1.ExecuteReader()
        ' Only the first row of DatiOrdinazione is used. If the table is empty, Read returns False
        ' and the reader1(10) access raises an error, which jumps to L2 and stops printing.
        reader1.Read()
        ' Column 10 holds a file path. When the file exists, the logo takes the top left corner
        ' and the company lines shrink to 7-point bold below it, at y 111 to 151 in steps of 10.
        ' Otherwise they print in 11-point bold from y 20 in steps of 25.
        Dim sLogo As String = reader1(10)
        If File.Exists(sLogo) Then
            Dim logoImg As Image = Image.FromFile(sLogo)
            e.Graphics.DrawImage(logoImg, 40, 10, 200, 100)
            ' The image is disposed right after drawing, so the logo file is not held open between
            ' pages.
            logoImg.Dispose()
            testo = reader1.Item(1).ToString 'ragione sociale
            e.Graphics.DrawString(testo, prFontSMALL, Brushes.Black, 40, 111)
            testo = reader1.Item(2).ToString & "   " & "N° " & reader1.Item(3).ToString 'via n°
            e.Graphics.DrawString(testo, prFontSMALL, Brushes.Black, 40, 121)
            testo = "CAP " & reader1.Item(4).ToString & " - " & reader1.Item(5).ToString & " - " & reader1.Item(6).ToString 'cap
            e.Graphics.DrawString(testo, prFontSMALL, Brushes.Black, 40, 131)
            testo = "Piva " & reader1.Item(7).ToString & " - " & "CF " & reader1.Item(8).ToString 'piva cf
            e.Graphics.DrawString(testo, prFontSMALL, Brushes.Black, 40, 141)
            testo = reader1.Item(9).ToString 'telefono
            e.Graphics.DrawString(testo, prFontSMALL, Brushes.Black, 40, 151)
        Else
            testo = reader1.Item(1).ToString 'ragione sociale
            e.Graphics.DrawString(testo, prFont4, Brushes.Black, 40, 20)
            testo = reader1.Item(2).ToString & "   " & "N° " & reader1.Item(3).ToString 'via n°
            e.Graphics.DrawString(testo, prFont4, Brushes.Black, 40, 45)
            testo = "CAP " & reader1.Item(4).ToString & " - " & reader1.Item(5).ToString & " - " & reader1.Item(6).ToString 'cap
            e.Graphics.DrawString(testo, prFont4, Brushes.Black, 40, 70)
            testo = "Piva " & reader1.Item(7).ToString & " - " & "CF " & reader1.Item(8).ToString 'piva cf
            e.Graphics.DrawString(testo, prFont4, Brushes.Black, 40, 95)
            testo = reader1.Item(9).ToString 'telefono
            e.Graphics.DrawString(testo, prFont4, Brushes.Black, 40, 120)
        End If
        reader1.Close()

        'Dati Ordinazione
        testo = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text 'nominativo
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 450, 40)
        testo = "Via " & TextBox4.Text & " N° " & TextBox5.Text 'via n°
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 450, 60)
        testo = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")" 'cap comune provincia
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 450, 80)

        'dati codice fiscale - piva
        testo = TextBox8.Text 'codice fiscale
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 505, 175)
        testo = TextBox9.Text 'piva
        e.Graphics.DrawString(testo, prFont, Brushes.Black, 640, 175)

        'data completa ordine
        On Error Resume Next
        ' The date is built from GIORNO and the month and year combos as a day/month/year string,
        ' converted by the current culture. Resume Next covers text that does not convert: data
        ' then keeps Date's default value, and that is what prints. Error handling returns to L2
        ' on the next line.
        Dim data As Date = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        On Error GoTo L2

        testo = "Ordinazione"
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 40, 175)
        testo = ComboBox7.Text
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 210, 175)
        testo = data
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 280, 175)

        'mostro il numero di pagine
        testo = NumPagParziale & "/" & NumPagine
        ' Page counter as printed, for example "2/3". NumPagParziale is 1-based and moves on at
        ' the end of each page that is not the last.
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 375, 175)

        testo = ComboBox4.Text 'condizioni pagamento
        e.Graphics.DrawString(testo, prFont1, Brushes.Black, 40, 240)
        ' The validity line is optional and prints only when its box has text.
        If TextBox23.Text <> "" Then
            testo = "Validità " & TextBox23.Text
            e.Graphics.DrawString(testo, prFont1, Brushes.Black, 40, 205)
        End If

        ' The exemption note at the foot follows the combo's visibility, so it appears on every
        ' page while ComboBox6 is visible.
        If ComboBox6.Visible = True Then
            testo = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(testo, prFont1, Brushes.Black, 40, 963)
        End If

        'stampa corpo
        If NumPagParziale >= NumPagine Then
            ' Picks the half-open row window [STARTC, ENDC) for this page. Each page starts where
            ' the last one stopped, pages before the last take 20 rows, and the last page runs to
            ' NumeroRighe. Example with 45 rows and 3 pages: rows 0-19, then 20-39, then 40-44.
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If

        ' Each row's y is 280 + i*25 minus 500 for each earlier page, so it restarts at 280 on
        ' every page. Example: row 23 on page 2 gives 280 + 575 - 500 = 355, the fourth line of
        ' that page.
        For i As Integer = STARTC To ENDC - 1
            ' Same as RIGHEfatte < NumeroRighe: a row is drawn only while fewer than NumeroRighe
            ' rows have been drawn so far.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' Columns 0 and 1 are joined and right-aligned by moving left 5 units per
                ' character of column 1. A 3-character value starts at 460 - 15 = 445.
                e.Graphics.DrawString(DataGridView1.Rows.Item(i).Cells(0).Value & " " & DataGridView1.Rows.Item(i).Cells(1).Value, prFont1, Brushes.Black, 460 - (Int((DataGridView1.Rows.Item(i).Cells(1).Value.ToString.Length)) * 5), 280 + (i * 25) - ((NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(DataGridView1.Rows.Item(i).Cells(2).Value, prFont1, Brushes.Black, 40, 280 + (i * 25) - ((NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(DataGridView1.Rows.Item(i).Cells(3).Value, prFont1, Brushes.Black, 148, 280 + (i * 25) - ((NumPagParziale - 1) * 20 * 25))
                ' A value with one comma already has decimals and is shifted 20 units right; a
                ' value without one gets ",00" appended. Example: "15" prints as "15,00" at 580 -
                ' 10 = 570, while "15,5" prints as it is at 580 - 20 + 20 = 580.
                If UBound(Split(DataGridView1.Rows.Item(i).Cells(4).Value.ToString, ",")) = 1 Then SPAZIO = 20 : SUFFISSO = "" Else SPAZIO = 0 : SUFFISSO = ",00"
                e.Graphics.DrawString(DataGridView1.Rows.Item(i).Cells(4).Value & SUFFISSO, prFont1, Brushes.Black, 580 - (Int((DataGridView1.Rows.Item(i).Cells(4).Value.ToString.Length)) * 5) + SPAZIO, 280 + (i * 25) - ((NumPagParziale - 1) * 20 * 25))
                If UBound(Split(DataGridView1.Rows.Item(i).Cells(5).Value.ToString, ",")) = 1 Then SPAZIO = 20 : SUFFISSO = "" Else SPAZIO = 0 : SUFFISSO = ",00"
                e.Graphics.DrawString(DataGridView1.Rows.Item(i).Cells(5).Value & SUFFISSO, prFont1, Brushes.Black, 700 - (Int((DataGridView1.Rows.Item(i).Cells(5).Value.ToString.Length)) * 5) + SPAZIO, 280 + (i * 25) - ((NumPagParziale - 1) * 20 * 25))
                ' Records how far drawing got, as a count of rows, for the test above on later
                ' pages.
                RIGHEfatte = i + 1
            End If
        Next

        ' Only the last page draws the summary box. Earlier pages end by setting HasMorePages =
        ' True below.
        If NumPagParziale >= NumPagine Then
            'dati castellettone
            Dim TOTALEANIVA1, TOTALEANIVA2, TOTALEANIVA3, TOTALEANIVA4 As Double 'solo totale righe presenti nel castellettone
            TOTALEANIVA1 = 0 : TOTALEANIVA2 = 0 : TOTALEANIVA3 = 0 : TOTALEANIVA4 = 0
            Dim TOTALEFIVA1, TOTALEFIVA2, TOTALEFIVA3, TOTALEFIVA4 As String
            Dim IMPOSTAIVA1, IMPOSTAIVA2, IMPOSTAIVA3, IMPOSTAIVA4 As Double
            IMPOSTAIVA1 = 0 : IMPOSTAIVA2 = 0 : IMPOSTAIVA3 = 0 : IMPOSTAIVA4 = 0
            Dim TOTALE_IVA As Double = 0
            Dim APPOIVA1, APPOIVA2, APPOIVA3, APPOIVA4 As Double
            APPOIVA1 = 0 : APPOIVA2 = 0 : APPOIVA3 = 0 : APPOIVA4 = 0
            Dim APPO1, APPO2, APPO3, APPO4, TOTALEIVA As String
            Dim TOTALEDOCUMENTO As Object
            Dim tmp As String = ""

            ' Scans every grid row, not only this page's window, so the summary covers the whole
            ' order.
            For i As Integer = 0 To DataGridView1.RowCount - 1

                ' Column 6 holds a row's rate and is matched against FIVA1 to FIVA4 in that order.
                ' Only the first matching Case runs, so if two rates are equal the later group
                ' gets nothing. A row matching none adds only to TOTALE_IVA, which is recomputed
                ' from the four group sums after the loop.
                Select Case DataGridView1.Rows.Item(i).Cells(6).Value.ToString
                    Case FIVA1
                        ' Column 5 sums into the group amount and column 7 into the group tax.
                        TOTALEANIVA1 += DataGridView1.Rows.Item(i).Cells(5).Value
                        IMPOSTAIVA1 += DataGridView1.Rows.Item(i).Cells(7).Value
                    Case FIVA2
                        TOTALEANIVA2 += DataGridView1.Rows.Item(i).Cells(5).Value
                        IMPOSTAIVA2 += DataGridView1.Rows.Item(i).Cells(7).Value
                    Case FIVA3
                        TOTALEANIVA3 += DataGridView1.Rows.Item(i).Cells(5).Value
                        IMPOSTAIVA3 += DataGridView1.Rows.Item(i).Cells(7).Value
                    Case FIVA4
                        TOTALEANIVA4 += DataGridView1.Rows.Item(i).Cells(5).Value
                        IMPOSTAIVA4 += DataGridView1.Rows.Item(i).Cells(7).Value
                End Select

                TOTALE_IVA += DataGridView1.Rows.Item(i).Cells(7).Value
                ' On the last page ENDC equals NumeroRighe, so this block runs once, at the last
                ' row, when the group sums are complete. With an empty grid the loop never runs
                ' and the rate lines are not drawn.
                If i = ENDC - 1 Then 'alla fine della pagina
                    TOTALEANIVA1 = Math.Round(TOTALEANIVA1, 2, MidpointRounding.AwayFromZero)
                    TOTALEANIVA2 = Math.Round(TOTALEANIVA2, 2, MidpointRounding.AwayFromZero)
                    TOTALEANIVA3 = Math.Round(TOTALEANIVA3, 2, MidpointRounding.AwayFromZero)
                    TOTALEANIVA4 = Math.Round(TOTALEANIVA4, 2, MidpointRounding.AwayFromZero)
                    ' This keeps the integer part and one decimal digit, for example 1234,56
                    ' becomes "1234,5". It sets the width; the padding reads the full amount. A
                    ' value with no comma has IndexOf = -1, so only its first character is kept.
                    TOTALEFIVA1 = TOTALEANIVA1.ToString.Substring(0, TOTALEANIVA1.ToString.IndexOf(",") + 2)
                    ' Padding rule used for each amount from here on. One comma with one digit
                    ' after it, such as "12,5", gets "0" and moves 10 units right. Two digits
                    ' print as they are, and no comma gets ",00" with no shift. The two-digit
                    ' branch leaves SPAZIO as the previous amount set it.
                    If UBound(Split(TOTALEANIVA1, ",")) = 1 Then
                        If TOTALEANIVA1.ToString.LastIndexOf(",") = TOTALEANIVA1.ToString.Length - 2 Then
                            SPAZIO = 10
                            SUFFISSO = "0"
                        ElseIf TOTALEFIVA1.LastIndexOf(",") = TOTALEFIVA1.Length - 1 Then
                            SPAZIO = 20
                            SUFFISSO = "00"
                        Else
                            SUFFISSO = ""
                        End If
                    Else
                        SPAZIO = 0 : SUFFISSO = ",00"
                    End If
                    ' Only the first rate line also carries the ComboBox6 text, the same text used
                    ' in the exemption note.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, prFont1, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(TOTALEANIVA1 & SUFFISSO, prFont1, Brushes.Black, 210 - (Int((TOTALEFIVA1.ToString.Length)) * 5) + SPAZIO, 873)

                    SPAZIO = 0
                    ' The first group's tax column is not computed. It is set to zero and printed
                    ' with ",00" appended.
                    APPOIVA1 = "0,00"
                    e.Graphics.DrawString(APPOIVA1 & ",00", prFont1, Brushes.Black, 300 - (Int((APPOIVA1.ToString.Length)) * 5) + SPAZIO, 873)

                    TOTALEFIVA2 = TOTALEANIVA2.ToString.Substring(0, TOTALEANIVA2.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTALEANIVA2, ",")) = 1 Then
                        If TOTALEANIVA2.ToString.LastIndexOf(",") = TOTALEANIVA2.ToString.Length - 2 Then
                            SPAZIO = 10
                            SUFFISSO = "0"
                        ElseIf TOTALEFIVA2.LastIndexOf(",") = TOTALEFIVA2.Length - 1 Then
                            SPAZIO = 20
                            SUFFISSO = "00"
                        Else
                            SUFFISSO = ""
                        End If
                    Else
                        SPAZIO = 0 : SUFFISSO = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", prFont1, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(TOTALEANIVA2 & SUFFISSO, prFont1, Brushes.Black, 210 - (Int((TOTALEFIVA2.ToString.Length)) * 5) + SPAZIO, 895)

                    ' Tax is recomputed from the group amount net of the summed row taxes.
                    ' Example: amount 122, row taxes 22, rate 22 gives (122 - 22) / 100 * 22 = 22,
                    ' rounded to 2 places away from zero.
                    APPOIVA2 = ((TOTALEANIVA2 - IMPOSTAIVA2) / 100) * FIVA2 : APPOIVA2 = Math.Round(APPOIVA2, 2, MidpointRounding.AwayFromZero)
                    APPO2 = APPOIVA2.ToString.Substring(0, APPOIVA2.ToString.IndexOf(",") + 2)
                    If UBound(Split(APPOIVA2, ",")) = 1 Then
                        If APPOIVA2.ToString.LastIndexOf(",") = APPOIVA2.ToString.Length - 2 Then
                            SPAZIO = 10
                            SUFFISSO = "0"
                        ElseIf APPO2.LastIndexOf(",") = APPO2.Length - 1 Then
                            SPAZIO = 20
                            SUFFISSO = "00"
                        Else
                            SUFFISSO = ""
                        End If
                    Else
                        SPAZIO = 0 : SUFFISSO = ",00"
                    End If
                    e.Graphics.DrawString(APPOIVA2 & SUFFISSO, prFont1, Brushes.Black, 300 - (Int((APPO2.ToString.Length)) * 5) + SPAZIO, 895)

                    TOTALEFIVA3 = TOTALEANIVA3.ToString.Substring(0, TOTALEANIVA3.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTALEANIVA3, ",")) = 1 Then
                        If TOTALEANIVA3.ToString.LastIndexOf(",") = TOTALEANIVA3.ToString.Length - 2 Then
                            SPAZIO = 10
                            SUFFISSO = "0"
                        ElseIf TOTALEFIVA3.LastIndexOf(",") = TOTALEFIVA3.Length - 1 Then
                            SPAZIO = 20
                            SUFFISSO = "00"
                        Else
                            SUFFISSO = ""
                        End If
                    Else
                        SPAZIO = 0 : SUFFISSO = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", prFont1, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(TOTALEANIVA3 & SUFFISSO, prFont1, Brushes.Black, 210 - (Int((TOTALEFIVA3.ToString.Length)) * 5) + SPAZIO, 917)

                    APPOIVA3 = ((TOTALEANIVA3 - IMPOSTAIVA3) / 100) * FIVA3 : APPOIVA3 = Math.Round(APPOIVA3, 2, MidpointRounding.AwayFromZero)
                    APPO3 = APPOIVA3.ToString.Substring(0, APPOIVA3.ToString.IndexOf(",") + 2)
                    If UBound(Split(APPOIVA3, ",")) = 1 Then
                        If APPOIVA3.ToString.LastIndexOf(",") = APPOIVA3.ToString.Length - 2 Then
                            SPAZIO = 10
                            SUFFISSO = "0"
                        ElseIf APPO3.LastIndexOf(",") = APPO3.Length - 1 Then
                            SPAZIO = 20
                            SUFFISSO = "00"
                        Else
                            SUFFISSO = ""
                        End If
                    Else
                        SPAZIO = 0 : SUFFISSO = ",00"
                    End If
                    e.Graphics.DrawString(APPOIVA3 & SUFFISSO, prFont1, Brushes.Black, 300 - (Int((APPO3.ToString.Length)) * 5) + SPAZIO, 917)

                    TOTALEFIVA4 = TOTALEANIVA4.ToString.Substring(0, TOTALEANIVA4.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTALEFIVA4, ",")) = 1 Then
                        If TOTALEANIVA4.ToString.LastIndexOf(",") = TOTALEANIVA4.ToString.Length - 2 Then
                            SPAZIO = 10
                            SUFFISSO = "0"
                        ElseIf TOTALEFIVA4.LastIndexOf(",") = TOTALEFIVA4.Length - 1 Then
                            SPAZIO = 20
                            SUFFISSO = "00"
                        Else
                            SUFFISSO = ""
                        End If
                    Else
                        SPAZIO = 0 : SUFFISSO = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", prFont1, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(TOTALEANIVA4 & SUFFISSO, prFont1, Brushes.Black, 210 - (Int((TOTALEFIVA4.ToString.Length)) * 5) + SPAZIO, 939)

                    APPOIVA4 = ((TOTALEANIVA4 - IMPOSTAIVA4) / 100) * FIVA4 : APPOIVA4 = Math.Round(APPOIVA4, 2, MidpointRounding.AwayFromZero)
                    APPO4 = APPOIVA4.ToString.Substring(0, APPOIVA4.ToString.IndexOf(",") + 2)
                    If UBound(Split(APPOIVA4, ",")) = 1 Then
                        If APPOIVA4.ToString.LastIndexOf(",") = APPOIVA4.ToString.Length - 2 Then
                            SPAZIO = 10
                            SUFFISSO = "0"
                        ElseIf APPO4.LastIndexOf(",") = APPO4.Length - 1 Then
                            SPAZIO = 20
                            SUFFISSO = "00"
                        Else
                            SUFFISSO = ""
                        End If
                    Else
                        SPAZIO = 0 : SUFFISSO = ",00"
                    End If
                    e.Graphics.DrawString(APPOIVA4 & SUFFISSO, prFont1, Brushes.Black, 300 - (Int((APPO4.ToString.Length)) * 5) + SPAZIO, 939)

                End If
            Next
            ' Replaces the running total from the loop with the sum of the four group taxes,
            ' rounded to 2 places.
            TOTALE_IVA = Math.Round(IMPOSTAIVA1 + IMPOSTAIVA2 + IMPOSTAIVA3 + IMPOSTAIVA4, 2, MidpointRounding.AwayFromZero)
            TOTALEIVA = TOTALE_IVA.ToString.Substring(0, TOTALE_IVA.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALE_IVA, ",")) = 1 Then
                If TOTALE_IVA.ToString.LastIndexOf(",") = TOTALE_IVA.ToString.Length - 2 Then
                    SPAZIO = 10
                    SUFFISSO = "0"
                ElseIf TOTALEIVA.LastIndexOf(",") = TOTALEIVA.Length - 1 Then
                    SPAZIO = 20
                    SUFFISSO = "00"
                Else
                    SUFFISSO = ""
                End If
            Else
                SPAZIO = 0 : SUFFISSO = ",00"
            End If
            ' As for the rate lines, the position of the tax total takes its width from the cut
            ' text and not from the full amount.
            e.Graphics.DrawString(TOTALE_IVA & SUFFISSO, prFont1, Brushes.Black, 250 - (Int((TOTALEIVA.ToString.Length)) * 5) + SPAZIO, 807)

            ' Sum of the four group amounts from column 5. Although declared Object, it holds a
            ' Double here, and the comma tests turn it into text.
            TOTALEDOCUMENTO = Math.Round(TOTALEANIVA1 + TOTALEANIVA2 + TOTALEANIVA3 + TOTALEANIVA4, 2, MidpointRounding.AwayFromZero)
            APPO1 = TOTALEDOCUMENTO.ToString.Substring(0, TOTALEDOCUMENTO.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALEDOCUMENTO, ",")) = 1 Then
                If TOTALEDOCUMENTO.ToString.LastIndexOf(",") = TOTALEDOCUMENTO.ToString.Length - 2 Then
                    SPAZIO = 10
                    SUFFISSO = "0"
                ElseIf APPO1.LastIndexOf(",") = APPO1.Length - 1 Then
                    SPAZIO = 20
                    SUFFISSO = "00"
                Else
                    SUFFISSO = ""
                End If
            Else
                SPAZIO = 0 : SUFFISSO = ",00"
            End If
            e.Graphics.DrawString(TOTALEDOCUMENTO & SUFFISSO, prFont1, Brushes.Black, 90 - (Int((APPO1.ToString.Length)) * 5) + SPAZIO, 807)

            'calcola acconto
            Dim AVVISO, T_SPESE As Double
            ' Taxable total plus the three expense boxes. Example: 122 - 22 + 5 + 0 + 0 = 105. An
            ' empty expense box counts as zero; one whose text CDbl cannot convert raises an error
            ' and jumps to L2 before the totals are finished.
            AVVISO = TOTALEDOCUMENTO - TOTALE_IVA + (If(TextBox15.Text = "", 0, CDbl(TextBox15.Text) * 1)) + If(TextBox16.Text = "", 0, CDbl(TextBox16.Text) * 1) + If(TextBox17.Text = "", 0, CDbl(TextBox17.Text) * 1)
            AVVISO = Math.Round(AVVISO, 2, MidpointRounding.AwayFromZero)
            tmp = AVVISO.ToString.Substring(0, AVVISO.ToString.IndexOf(",") + 2)
            If UBound(Split(AVVISO, ",")) = 1 Then
                If AVVISO.ToString.LastIndexOf(",") = AVVISO.ToString.Length - 2 Then
                    SPAZIO = 10
                    SUFFISSO = "0"
                ElseIf tmp.LastIndexOf(",") = tmp.Length - 1 Then
                    SPAZIO = 20
                    SUFFISSO = "00"
                Else
                    SUFFISSO = ""
                End If
            Else
                SPAZIO = 0 : SUFFISSO = ",00"
            End If
            e.Graphics.DrawString(AVVISO & SUFFISSO, prFont1, Brushes.Black, 700 - (Int((AVVISO.ToString.Length)) * 5) + SPAZIO, 807)

            ' Sum of the recomputed group taxes, the first of which is zero. It prints beside the
            ' expenses at y 840.
            T_SPESE = Math.Round(APPOIVA1 + APPOIVA2 + APPOIVA3 + APPOIVA4, 2, MidpointRounding.AwayFromZero)
            TOTALEIVA = T_SPESE.ToString.Substring(0, T_SPESE.ToString.IndexOf(",") + 2)
            If UBound(Split(T_SPESE, ",")) = 1 Then
                If T_SPESE.ToString.LastIndexOf(",") = T_SPESE.ToString.Length - 2 Then
                    SPAZIO = 10
                    SUFFISSO = "0"
                ElseIf TOTALEIVA.LastIndexOf(",") = TOTALEIVA.Length - 1 Then
                    SPAZIO = 20
                    SUFFISSO = "00"
                Else
                    SUFFISSO = ""
                End If
            Else
                SPAZIO = 0 : SUFFISSO = ",00"
            End If
            e.Graphics.DrawString(T_SPESE & SUFFISSO, prFont1, Brushes.Black, 595 - (Int((TOTALEIVA.ToString.Length)) * 5) + SPAZIO, 840)

            Dim TOTDOCUMENTO As Object = AVVISO + T_SPESE
            ' The printed document total is taken from the first row, column 1, of DataGridView3,
            ' replacing the sum just assigned.
            TOTDOCUMENTO = DataGridView3.Item(1, 0).Value

            ' Same one-comma rule as the grid cells: with a comma the text shifts 20 units right,
            ' and without one ",00" is appended.
            If UBound(Split(TOTDOCUMENTO, ",")) = 1 Then SPAZIO = 20 : SUFFISSO = "" Else SPAZIO = 0 : SUFFISSO = ",00"
            e.Graphics.DrawString(TOTDOCUMENTO & SUFFISSO, prFont1, Brushes.Black, 700 - (Int((TOTDOCUMENTO.ToString.Length)) * 5) + SPAZIO, 840)

            ' The three expense boxes use the same suffix rule but print at fixed x positions, so
            ' SPAZIO does not move them. Example: "5" prints "5,00", "5,5" prints "5,50" and an
            ' empty box prints ",00".
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    SPAZIO = 10
                    SUFFISSO = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    SPAZIO = 20
                    SUFFISSO = "00"
                Else
                    SUFFISSO = ""
                End If
            Else
                SPAZIO = 0 : SUFFISSO = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & SUFFISSO, prFont1, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    SPAZIO = 10
                    SUFFISSO = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    SPAZIO = 20
                    SUFFISSO = "00"
                Else
                    SUFFISSO = ""
                End If
            Else
                SPAZIO = 0 : SUFFISSO = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & SUFFISSO, prFont1, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    SPAZIO = 10
                    SUFFISSO = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    SPAZIO = 20
                    SUFFISSO = "00"
                Else
                    SUFFISSO = ""
                End If
            Else
                SPAZIO = 0 : SUFFISSO = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & SUFFISSO, prFont1, Brushes.Black, 430, 840)

            ' Last page: printing stops and the paging fields rewind, so the next print starts
            ' from page 1.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            ' Row count and page count are taken from the grid now for the next print run. The
            ' current run has already used the values it started with.
            NumeroRighe = DataGridView1.Rows.Count
            ' This gives pages of 20 rows, rounded up: 20 rows give Int(1,99) = 1, 21 rows give
            ' Int(2,04) = 2. Fractions of n/20 step by 0,05, so subtracting 0,01 never drops a
            ' whole page. 0 rows gives 1 page.
            NumPagine = Math.Max(1, Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01)))
            RIGHEfatte = 0
        Else
            ' The next PrintPage call draws the following 20 rows, with the page counter moved on.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If

        ' Fonts are disposed on both exits. Exit Sub keeps the normal path from running the error
        ' block.
        prFont.Dispose() : prFont1.Dispose() : prFont4.Dispose() : prFont2.Dispose() : prFont3.Dispose() : prFontSMALL.Dispose()
        Exit Sub
' After an error, HasMorePages keeps its default of False, so printing stops after this page, and
' the paging fields are reset so the next print starts again from page 1.
L2:
        ' The label is reached only through a GoTo on error, so Err.Number is set here.
        If Err.Number <> 0 Then
            ' The heading reader can still be open when the error came from the heading block.
            If reader1 IsNot Nothing AndAlso Not reader1.IsClosed Then reader1.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line to Error.log in the program folder with day/month/year,
            ' hour:minute, error number, Err.Erl and description. AppendAllText creates the file
            ' if it is absent.
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RIGHEfatte = 0
        End If
        prFont.Dispose() : prFont1.Dispose() : prFont4.Dispose() : prFont2.Dispose() : prFont3.Dispose() : prFontSMALL.Dispose()
    End Sub
    ''' <summary>
    ''' Built when the form is created, from the path in Principale.TextBox5 at that moment, using
    ''' the Jet 4.0 OLE DB provider. A path changed later does not reach this connection.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Current page, 1-based. It is reset to 1 after the last page or an error.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' Page total used to decide whether the current page is the last. It is recomputed from the
    ''' grid at the end of each run.
    ''' </summary>
    Dim NumPagine As Integer
    ''' <summary>
    ''' STARTC and ENDC bound the current page's rows as [STARTC, ENDC). ENDC also marks where the
    ''' next page starts.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' Count of grid rows drawn so far in this run.
    ''' </summary>
    Dim RIGHEfatte As Integer
    ''' <summary>
    ''' Row count used as ENDC on the last page.
    ''' </summary>
    Dim NumeroRighe As Integer
    ''' <summary>
    ''' Day part of the order date.
    ''' </summary>
    Dim GIORNO As Integer
    ''' <summary>
    ''' Four rates. Rows are grouped by matching column 6 to them, they label the summary lines, and
    ''' FIVA2 to FIVA4 enter the tax formula.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
End Class
