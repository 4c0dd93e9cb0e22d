' Prints a multi-page receipt from the form's fields and its line grid, with one PrintPage call
' per page. Each call draws a background image, a company header from the first DatiFatture row,
' the customer and document data, and then the grid lines assigned to that page. Form fields carry
' state between calls: NumPagParziale, STARTC and ENDC choose the line range, while RigaI and
' RIGHEfatte carry the grid row and printed-line count forward. On the last page it groups the
' grid by the rate in column 6, draws the summary and totals, and resets the counters so the next
' run starts at page one.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Math

Partial Public Class VisualRicevutaFiscale
    Inherits System.Windows.Forms.Form

    'START PRINT RICEVUTA ELETTRONICA
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Until error handling switches to Err_, any failure is skipped silently, including
        ' opening the connection and drawing the background image.
        On Error Resume Next
        Dim cmd As New OleDb.OleDbCommand

        ' The connection is a form field shared by every page call and is not closed here, so
        ' later pages find it already open.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        cmd.Connection = objConnection

        Dim SQL, ws As String, i As Integer = 0
        Dim FontCr As New Font("Arial", 8)
        Dim FontMini As New Font("Arial", 10)
        Dim FontMini2 As New Font("Arial", 11, FontStyle.Bold)
        Dim FontDett As New Font("Arial", 10)
        Dim FontIntest As New Font("Arial", 16, FontStyle.Bold)
        Dim FontPdD As New Font("Arial", 7, FontStyle.Bold)
        Dim Cell As Integer

        ' The background is stretched to 800 by 1200 at the origin; every other coordinate in this
        ' handler is placed over it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        'Impostazioni Ditta prelevate da tabella
        On Error GoTo Err_
        ' Only the first row is read. Column 10 holds a logo path and columns 1 to 9 hold the
        ' header text.
        SQL = "Select * FROM DatiFatture"
        Dim cmdF As OleDb.OleDbCommand = New OleDb.OleDbCommand(SQL, objConnection)
        Dim drF As OleDb.OleDbDataReader = cmdF.ExecuteReader()
        drF.Read()

        Dim path1 As String = drF(10)

        ' With a logo, the header goes under it at y 111 to 151 in the small bold font. Without
        ' one, the same five lines use the larger font from y 20.
        If System.IO.File.Exists(path1) Then
            Dim logoImg As Image = Image.FromFile(path1)
            e.Graphics.DrawImage(logoImg, 40, 10, 200, 100)
            logoImg.Dispose()
            ws = drF(1).ToString 'rag sociale
            e.Graphics.DrawString(ws, FontPdD, Brushes.Black, 40, 111)
            ws = drF(2).ToString & "   N° " & drF(3).ToString 'civico
            e.Graphics.DrawString(ws, FontPdD, Brushes.Black, 40, 121)
            ws = "CAP " & drF(4).ToString & " - " & drF(5).ToString & " - " & drF(6).ToString 'cap citta prov
            e.Graphics.DrawString(ws, FontPdD, Brushes.Black, 40, 131)
            ws = "Piva " & drF(7).ToString & " - " & "CF " & drF(8).ToString 'piva cf
            e.Graphics.DrawString(ws, FontPdD, Brushes.Black, 40, 141)
            ws = drF(9).ToString 'tel fax
            e.Graphics.DrawString(ws, FontPdD, Brushes.Black, 40, 151)
        Else
            ws = drF(1).ToString 'rag sociale
            e.Graphics.DrawString(ws, FontMini2, Brushes.Black, 40, 20)
            ws = drF(2).ToString & "   N° " & drF(3).ToString 'civico
            e.Graphics.DrawString(ws, FontMini2, Brushes.Black, 40, 45)
            ws = "CAP " & drF(4).ToString & " - " & drF(5).ToString & " - " & drF(6).ToString 'cap citta prov
            e.Graphics.DrawString(ws, FontMini2, Brushes.Black, 40, 70)
            ws = "Piva " & drF(7).ToString & " - " & "CF " & drF(8).ToString 'piva cf
            e.Graphics.DrawString(ws, FontMini2, Brushes.Black, 40, 95)
            ws = drF(9).ToString 'tel fax
            e.Graphics.DrawString(ws, FontMini2, Brushes.Black, 40, 120)
        End If
        drF.Close()

        'INTESTAZIONE 			 Fattura Già avvenuta

        'DESTINATARIO
        ws = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 450, 40)

        ws = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 450, 60)

        ws = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 450, 80)

        'RIGA DATI FATTURA
        ws = TextBox8.Text
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 505, 175)

        ws = TextBox9.Text
        e.Graphics.DrawString(ws, FontCr, Brushes.Black, 640, 175)

        Dim DatIns As Date
        ' The day, month and year text is joined and converted to Date using the current culture.
        ' Text that does not form a date raises an error and jumps to Err_.
        DatIns = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text

        ws = "Ricevuta Fiscale"
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 40, 175)

        ws = ComboBox7.Text
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 210, 175)

        ' Assigning the Date to a String formats it again with the current culture's short date
        ' pattern.
        ws = DatIns
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 280, 175)

        ' The page label uses the form-level counters, so it shows the current page over the page
        ' count computed for this run.
        ws = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 375, 175)

        'PAGAMENTO
        ws = ComboBox4.Text
        e.Graphics.DrawString(ws, FontDett, Brushes.Black, 40, 240)

        'NUMERO SCADENZE FATTURA
        If TextBox23.Text <> "" Then
            ws = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(ws, FontDett, Brushes.Black, 40, 205)
        End If


        ' The exemption line at y 963 is printed only while ComboBox6 is shown on the form.
        If ComboBox6.Visible = True Then
            ws = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text

            e.Graphics.DrawString(ws, FontDett, Brushes.Black, 40, 963)
        End If

        ' Both branches start this page where the previous one ended. The last page runs to
        ' NumeroRighe, and earlier pages take RigheAssegnatePerPagina more line slots.
        If NumPagParziale >= NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If

        'RIGHE FATTURA
        Dim conta As Integer = STARTC
        ' Cell counts printed line slots, not grid rows. Its y is 280 + Cell*25 minus one page
        ' height per earlier page. For example, with 20 lines per page, Cell 20 on page 2 gives
        ' 280 + 500 - 500 = 280, the top of the body. Long descriptions raise Cell inside the
        ' loop, so the next row starts lower and the page holds fewer grid rows.
        For Cell = conta To ENDC - 1
            ' Drawing stops once RIGHEfatte reaches NumeroRighe, but RigaI still advances at the
            ' end of each pass.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then

                'QUANTITA
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, FontDett, Brushes.Black, 40, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                'DESCRIZIONE RIGA
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, FontDett, Brushes.Black, 148, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    'PREZZO UNITARIO SENZA IVA

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        ' Exactly one comma means the value already shows decimals, so it moves 20
                        ' to the right. Otherwise ",00" is appended.
                        i = 20
                        ws = ""
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    ' This right-aligns the text by about 5 units per character. For example, "12"
                    ' gives 580 - 10 = 570 and is drawn as "12,00", while "12,5" gives 580 - 20 +
                    ' 20 = 580.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & ws, FontDett, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + i, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))


                    'IMPONIBILE RIGA
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        i = 20
                        ws = ""
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & ws, FontDett, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + i, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    ' A short description uses one line slot. The long branch below adds LunNeces
                    ' instead, using the same formula as the page count at the end.
                    RIGHEfatte += 1

                Else 'contiene almeno 35 caratteri nella descrizione
                    ' This is the number of printed lines for the description. Example: 80
                    ' characters gives Int(2.29) + 1 = 3 lines, taken from 0-34, 35-69 and
                    ' 70-79. Cell advances twice, so the prices land on the third line.
                    Dim LunNeces As Int32 = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1
                    Dim LunUtil As Integer = 0
                    For i = 0 To LunNeces - 1
                        ' A line takes a full 35 characters while more text follows it;
                        ' otherwise it takes only the remaining characters. Exactly 35
                        ' characters gives one line of 35 and an empty one.
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > ((i + 1) * 35) Then
                            LunUtil = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * i, LunUtil), FontDett, Brushes.Black, 148, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                            Cell += 1
                        Else
                            LunUtil = (DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length) - (i * 35)
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * i, LunUtil), FontDett, Brushes.Black, 148, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                        End If
                    Next
                    ' The count matches the description lines drawn, so the guard at the top of
                    ' the loop tracks total lines rather than grid rows.
                    RIGHEfatte += LunNeces


                    'PREZZO UNITARIO SENZA IVA
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        i = 20
                        ws = ""
                    Else
                        i = 0
                        ws = ",00"
                    End If
                    ' By now Cell is on the last description line, so both amounts line up with
                    ' the end of the text.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & ws, FontDett, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + i, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))


                    'IMPONIBILE RIGA
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        i = 20
                        ws = ""
                    Else
                        i = 0
                        ws = ",00"
                    End If
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & ws, FontDett, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + i, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                End If
                'permette la stampa solo nel caso cella contenga valori - se stampo intere righe nelle pagine successive ad 1
                'il controllo LIS vuoto sul ciclo for non funziona - il dataGridView conta che le righe sono state evenutalmente
                'riempite e non ritorna mai < NumeroRigheDaEvadere cioè numero letture da fare nella tabella arex
                'per cui mi sono impostato un contatore per le righe fatte - per controllare solo quelle - limitando il numero delle righe
                'a RigheAssegnatePerPagina

                'QUANTITA
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, FontDett, Brushes.Black, 460 - Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5, 280 + (Cell * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
            End If
            ' RigaI is a form field. It continues across pages, so each page resumes at the grid
            ' row after the last one it visited.
            RigaI += 1
        Next


        ' Summary and totals are drawn only on the last page. Earlier pages go straight to
        ' HasMorePages = True.
        If NumPagParziale >= NumPagine Then

            Dim TOTIVA1, TOTIVA2, TOTIVA3, TOTIVA4, x3, x1, x2, x4, k As Double
            Dim Iivauno, Iivadue, Iivatre, Iivaquattro, Itemp, ITOTALE, y, y2, y3, y4 As Double
            Dim Surplus As Double
            Dim TotaleDoc As Object
            Dim arroty1, arroty2, arroty3, arroty4, arotyT As String

            'Calcolo IVA
            TOTIVA1 = 0
            TOTIVA2 = 0
            TOTIVA3 = 0
            TOTIVA4 = 0

            x1 = 0
            x2 = 0
            x4 = 0
            x3 = 0

            Iivauno = 0
            Iivadue = 0
            Iivatre = 0
            Iivaquattro = 0

            ITOTALE = 0
            Itemp = 0

            y = 0
            y2 = 0
            y3 = 0
            y4 = 0

            Surplus = 0
            arotyT = ""

            ' The sums cover the whole grid, not only the rows printed on this page.
            For X = 0 To DataGridView1.RowCount - 1

                ' The text in column 6 is compared with each integer rate. The first matching Case
                ' wins, so if two rates are equal only the first bucket gets the row, and a row
                ' that matches none goes into no bucket. Column 5 is summed into y..y4 and column
                ' 7 into x3, x4, x1 and x2 in that order.
                Select Case DataGridView1.Rows(X).Cells(6).Value.ToString
                    Case FIVA1
                        y = y + DataGridView1.Rows(X).Cells(5).Value
                        x3 = x3 + DataGridView1.Rows(X).Cells(7).Value
                    Case FIVA2
                        y2 = y2 + DataGridView1.Rows(X).Cells(5).Value
                        x4 = x4 + DataGridView1.Rows(X).Cells(7).Value
                    Case FIVA3
                        y3 = y3 + DataGridView1.Rows(X).Cells(5).Value
                        x1 = x1 + DataGridView1.Rows(X).Cells(7).Value
                    Case FIVA4
                        y4 = y4 + DataGridView1.Rows(X).Cells(5).Value
                        x2 = x2 + DataGridView1.Rows(X).Cells(7).Value

                End Select

                k = k + DataGridView1.Rows(X).Cells(7).Value

                ' Rounding and drawing happen only on the last pass, once every row has been added
                ' to the buckets.
                If X = DataGridView1.RowCount - 1 Then
                    y = Round(y, 2, MidpointRounding.AwayFromZero)
                    y2 = Round(y2, 2, MidpointRounding.AwayFromZero)
                    y3 = Round(y3, 2, MidpointRounding.AwayFromZero)
                    y4 = Round(y4, 2, MidpointRounding.AwayFromZero)
                    ' The tests below expect a comma as the decimal separator in
                    ' Double.ToString. This text is used for the width; the padding check
                    ' reads the full value.
                    arroty1 = y.ToString.Substring(0, (y.ToString.IndexOf(",") + 2))

                    ' One decimal digit gets a "0" appended and 10 added to x, and no comma gets
                    ' ",00". For example, y = 12 gives "12", so arroty1 is "1", x = 210 - 5 = 205,
                    ' and "12,00" is drawn. y = 12,5 gives ws "0" and x = 210 - 20 + 10 = 200, so
                    ' "12,50" is drawn.
                    If UBound(Split(y, ",")) = 1 Then
                        If y.ToString.LastIndexOf(",") = y.ToString.Length - 2 Then
                            i = 10
                            ws = "0"
                        ElseIf arroty1.LastIndexOf(",") = arroty1.Length - 1 Then
                            i = 20
                            ws = "00"
                        Else
                            ws = ""
                        End If
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, FontDett, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(y & ws, FontDett, Brushes.Black, 210 - Int(arroty1.ToString.Length) * 5 + i, 873)
                    i = 0
                    ' The first rate's tax is set to zero by converting the text "0,00". It is
                    ' drawn as "0,00" at x = 300 - 5 = 295, and its bucket totals are not used in
                    ' a tax.
                    TOTIVA1 = "0,00"
                    e.Graphics.DrawString((TOTIVA1) & ",00", FontDett, Brushes.Black, 300 - Int(TOTIVA1.ToString.Length) * 5 + i, 873)

                    arroty2 = y2.ToString.Substring(0, (y2.ToString.IndexOf(",") + 2))

                    If UBound(Split(y2, ",")) = 1 Then
                        If y2.ToString.LastIndexOf(",") = y2.ToString.Length - 2 Then
                            i = 10
                            ws = "0"
                        ElseIf arroty2.LastIndexOf(",") = arroty2.Length - 1 Then
                            i = 20
                            ws = "00"
                        Else
                            ws = ""
                        End If
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    e.Graphics.DrawString(FIVA2 & "%", FontDett, Brushes.Black, 97, 895)
                    e.Graphics.DrawString((y2) & ws, FontDett, Brushes.Black, 210 - Int(arroty2.ToString.Length) * 5 + i, 895)


                    ' The tax is the bucket's column 5 total minus its column 7 total, as a
                    ' percentage. For example, y2 = 100, x4 = 10 and FIVA2 = 22 give 90 / 100 * 22
                    ' = 19,8, drawn as "19,80".
                    TOTIVA2 = (y2 - x4) / 100 * FIVA2
                    TOTIVA2 = Round(TOTIVA2, 2, MidpointRounding.AwayFromZero)

                    arroty3 = TOTIVA2.ToString.Substring(0, (TOTIVA2.ToString.IndexOf(",") + 2))


                    If UBound(Split(TOTIVA2, ",")) = 1 Then
                        If TOTIVA2.ToString.LastIndexOf(",") = TOTIVA2.ToString.Length - 2 Then
                            i = 10
                            ws = "0"
                        ElseIf arroty3.LastIndexOf(",") = arroty3.Length - 1 Then
                            i = 20
                            ws = "00"
                        Else
                            ws = ""
                        End If
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    e.Graphics.DrawString(TOTIVA2 & ws, FontDett, Brushes.Black, 300 - Int(arroty3.ToString.Length) * 5 + i, 895)
                    ' arroty2 is reused here to hold the width text for the third bucket.
                    arroty2 = y3.ToString.Substring(0, (y3.ToString.IndexOf(",") + 2))

                    If UBound(Split(y3, ",")) = 1 Then
                        If y3.ToString.LastIndexOf(",") = y3.ToString.Length - 2 Then
                            i = 10
                            ws = "0"
                        ElseIf arroty2.LastIndexOf(",") = arroty2.Length - 1 Then
                            i = 20
                            ws = "00"
                        Else
                            ws = ""
                        End If
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    e.Graphics.DrawString(FIVA3 & "%", FontDett, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(y3 & ws, FontDett, Brushes.Black, 210 - Int(arroty2.ToString.Length) * 5 + i, 917)

                    TOTIVA3 = (y3 - x1) / 100 * FIVA3
                    TOTIVA3 = Round(TOTIVA3, 2, MidpointRounding.AwayFromZero)
                    arroty3 = TOTIVA3.ToString.Substring(0, (TOTIVA3.ToString.IndexOf(",") + 2))

                    If UBound(Split(TOTIVA3, ",")) = 1 Then
                        If TOTIVA3.ToString.LastIndexOf(",") = TOTIVA3.ToString.Length - 2 Then
                            i = 10
                            ws = "0"
                        ElseIf arroty3.LastIndexOf(",") = arroty3.Length - 1 Then
                            i = 20
                            ws = "00"
                        Else
                            ws = ""
                        End If
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    e.Graphics.DrawString((TOTIVA3) & ws, FontDett, Brushes.Black, 300 - Int(arroty3.ToString.Length) * 5 + i, 917)

                    arroty4 = y4.ToString.Substring(0, (y4.ToString.IndexOf(",") + 2))

                    If UBound(Split(arroty4, ",")) = 1 Then
                        If y4.ToString.LastIndexOf(",") = y4.ToString.Length - 2 Then
                            i = 10
                            ws = "0"
                        ElseIf arroty4.LastIndexOf(",") = arroty4.Length - 1 Then
                            i = 20
                            ws = "00"
                        Else
                            ws = ""
                        End If
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    e.Graphics.DrawString(FIVA4 & "%", FontDett, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(y4 & ws, FontDett, Brushes.Black, 210 - Int(arroty4.ToString.Length) * 5 + i, 939)

                    TOTIVA4 = (y4 - x2) / 100 * FIVA4
                    TOTIVA4 = Round(TOTIVA4, 2, MidpointRounding.AwayFromZero)
                    arroty4 = TOTIVA4.ToString.Substring(0, (TOTIVA4.ToString.IndexOf(",") + 2))

                    If UBound(Split(TOTIVA4, ",")) = 1 Then
                        If TOTIVA4.ToString.LastIndexOf(",") = TOTIVA4.ToString.Length - 2 Then
                            i = 10
                            ws = "0"
                        ElseIf arroty4.LastIndexOf(",") = arroty4.Length - 1 Then
                            i = 20
                            ws = "00"
                        Else
                            ws = ""
                        End If
                    Else
                        i = 0
                        ws = ",00"
                    End If

                    e.Graphics.DrawString((TOTIVA4) & ws, FontDett, Brushes.Black, 300 - Int(arroty4.ToString.Length) * 5 + i, 939)

                End If

            Next

            ' x2 now holds the grand total of column 7 across all four buckets, not the fourth
            ' bucket alone.
            x2 = Round(x3 + x4 + x1 + x2, 2, MidpointRounding.AwayFromZero)

            arroty1 = x2.ToString.Substring(0, (x2.ToString.IndexOf(",") + 2))

            If UBound(Split(x2, ",")) = 1 Then
                If x2.ToString.LastIndexOf(",") = x2.ToString.Length - 2 Then
                    i = 10
                    ws = "0"
                ElseIf arroty1.LastIndexOf(",") = arroty1.Length - 1 Then
                    i = 20
                    ws = "00"
                Else

                    ws = ""
                End If
            Else
                i = 0
                ws = ",00"
            End If


            e.Graphics.DrawString(x2 & ws, FontDett, Brushes.Black, 250 - Int(arroty1.ToString.Length) * 5 + i, 807)

            ' Itemp is the grand total of column 5 over the four buckets. Rows whose rate matched
            ' none are not included.
            Itemp = Round(y + y2 + y3 + y4, 2, MidpointRounding.AwayFromZero)
            arroty1 = Itemp.ToString.Substring(0, (Itemp.ToString.IndexOf(",") + 2))

            If UBound(Split(Itemp, ",")) = 1 Then
                If Itemp.ToString.LastIndexOf(",") = Itemp.ToString.Length - 2 Then
                    i = 10
                    ws = "0"
                ElseIf arroty1.LastIndexOf(",") = arroty1.Length - 1 Then
                    i = 20
                    ws = "00"
                Else
                    ws = ""
                End If
            Else
                i = 0
                ws = ",00"
            End If

            e.Graphics.DrawString(Itemp & ws, FontDett, Brushes.Black, 90 - Int(arroty1.ToString.Length) * 5 + i, 807)

            ' Multiplying by 1 forces the extra-charge text to a number. Empty text counts as
            ' zero; non-numeric text raises an error, which goes to Err_.
            ITOTALE = (Itemp - x2) + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ITOTALE = Round(ITOTALE, 2, MidpointRounding.AwayFromZero)
            ' This block pads and positions the value in the same way as the bucket values.
            arotyT = ITOTALE.ToString.Substring(0, (ITOTALE.ToString.IndexOf(",") + 2))

            If UBound(Split(ITOTALE, ",")) = 1 Then
                If ITOTALE.ToString.LastIndexOf(",") = ITOTALE.ToString.Length - 2 Then
                    i = 10
                    ws = "0"
                ElseIf arotyT.LastIndexOf(",") = arotyT.Length - 1 Then
                    i = 20
                    ws = "00"
                Else
                    ws = ""
                End If
            Else
                i = 0
                ws = ",00"
            End If

            ' Unlike the other amounts, this x uses the full text length of ITOTALE, not the
            ' shortened width text.
            e.Graphics.DrawString(ITOTALE & ws, FontDett, Brushes.Black, 700 - Int(ITOTALE.ToString.Length) * 5 + i, 807)

            ' Surplus adds the four computed taxes, with the first one always zero.
            Surplus = Round(TOTIVA1 + TOTIVA2 + TOTIVA3 + TOTIVA4, 2, MidpointRounding.AwayFromZero)

            arroty1 = Surplus.ToString.Substring(0, (Surplus.ToString.IndexOf(",") + 2))

            If UBound(Split(Surplus, ",")) = 1 Then

                If Surplus.ToString.LastIndexOf(",") = Surplus.ToString.Length - 2 Then
                    i = 10
                    ws = "0"
                ElseIf arroty1.LastIndexOf(",") = arroty1.Length - 1 Then

                    i = 20
                    ws = "00"
                Else

                    ws = ""
                End If
            Else
                i = 0
                ws = ",00"
            End If

            e.Graphics.DrawString(Surplus & ws, FontDett, Brushes.Black, 595 - Int(arroty1.ToString.Length) * 5 + i, 840)

            'TOTALE DOCUMENTO
            TotaleDoc = DataGridView3(1, 0).Value

            ' The document total comes as it is from the first row of DataGridView3. It gets the
            ' same comma test as the grid cells, not the three-way padding.
            If UBound(Split(TotaleDoc, ",")) = 1 Then
                i = 20
                ws = ""
            Else
                i = 0
                ws = ",00"
            End If

            e.Graphics.DrawString(TotaleDoc & ws, FontDett, Brushes.Black, 700 - Int(TotaleDoc.ToString.Length) * 5 + i, 840)


            ' The padding suffix is worked out from the raw text. The offset i is not used in the
            ' draw, because these three fields start at fixed x positions.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If (TextBox15.Text).LastIndexOf(",") = (TextBox15.Text).Length - 2 Then
                    i = 10
                    ws = "0"
                ElseIf (TextBox15.Text).LastIndexOf(",") = (TextBox15.Text).Length - 1 Then
                    i = 20
                    ws = "00"
                Else
                    ws = ""
                End If
            Else
                i = 0
                ws = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & ws, FontDett, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If (TextBox16.Text).LastIndexOf(",") = (TextBox16.Text).Length - 2 Then
                    i = 10
                    ws = "0"
                ElseIf (TextBox16.Text).LastIndexOf(",") = (TextBox16.Text).Length - 1 Then
                    i = 20
                    ws = "00"
                Else
                    ws = ""
                End If
            Else
                i = 0
                ws = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & ws, FontDett, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If (TextBox17.Text).LastIndexOf(",") = (TextBox17.Text).Length - 2 Then
                    i = 10
                    ws = "0"
                ElseIf (TextBox17.Text).LastIndexOf(",") = (TextBox17.Text).Length - 1 Then
                    i = 20
                    ws = "00"
                Else
                    ws = ""
                End If
            Else
                i = 0
                ws = ",00"
            End If

            e.Graphics.DrawString(TextBox17.Text & ws, FontDett, Brushes.Black, 430, 840)

            e.HasMorePages = False

            ' These resets run only after the last page, so the next print run starts again from
            ' page one.
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 0

            For X = 0 To DataGridView1.Rows.Count - 1
                ' Each row counts as many line slots as its description needs at 35 characters per
                ' line, matching LunNeces in the page loop.
                NumeroRighe += Int(DataGridView1.Rows(X).Cells(3).Value.ToString.Length / 35) + 1
            Next

            ' Subtracting 0,01 keeps an exact multiple from adding a page. With 20 lines per page,
            ' 40 lines gives Int(2,99) = 2 pages and 41 gives Int(3,04) = 3. Zero lines gives 0,
            ' so the first page is treated as the last.
            NumPagine = Int(1 + ((NumeroRighe / RigheAssegnatePerPagina) - 0.01))
            RIGHEfatte = 0

        Else
            ' Setting HasMorePages makes the print system call this handler again. The next call
            ' continues from the ENDC, RigaI and RIGHEfatte left by this one.
            e.HasMorePages = True
            NumPagParziale += 1
        End If


        FontCr.Dispose() : FontMini.Dispose() : FontMini2.Dispose() : FontDett.Dispose() : FontIntest.Dispose() : FontPdD.Dispose()
        ' Leaving here stops the normal path from running on into the error block.
        Exit Sub

Err_:
        ' A general message is shown, and one line is then appended to Error.log next to the
        ' executable.
        If Err.Number <> 0 Then 'general error message
            MsgBox("Unexpected error" & _
                               Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & _
                               "Contattare il Fornitore del Software per segnalare l'errore.", _
                               MsgBoxStyle.OkOnly)

            Dim sBuffer As String
            sBuffer = _
                Application.StartupPath + "\Error.log"

            ' Day, month, hour and minute are written without zero padding, in day/month/year
            ' order.
            System.IO.File.AppendAllText(sBuffer, _
              Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
               " - Error Number: " & Err.Number & _
               " Line:" & _
               Err.Erl & _
               " in Form " & _
               Me.Name.ToString & _
               " - Descrizione Tecnica: " & _
               Err.Description & _
               vbCrLf)

        End If
        ' drF is in scope here because it is declared in this method. It is closed only if an
        ' error left it open.
        If drF IsNot Nothing AndAlso Not drF.IsClosed Then drF.Close()
        FontCr.Dispose() : FontMini.Dispose() : FontMini2.Dispose() : FontDett.Dispose() : FontIntest.Dispose() : FontPdD.Dispose()

    End Sub

    Dim objConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim NumPagParziale As Integer = 1
    Dim NumPagine As Integer
    Dim RigaI As Integer
    Dim STARTC As Integer
    Dim ENDC As Integer
    Dim RigheAssegnatePerPagina As Integer
    Dim RIGHEfatte As Integer
    Dim NumeroRighe As Integer
    Dim GIORNO As Integer
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
End Class
