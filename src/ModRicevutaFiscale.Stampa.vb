' Draws each page of a receipt for PrintDocument2 by hand with GDI+: a background image, a header
' from the first DatiFatture row, customer fields from text boxes, up to twenty grid rows per page
' and, on the last page only, totals per VAT rate and payment amounts. Pagination lives in form
' fields (STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe, RIGHEfatte) that each PrintPage
' call advances, and the last page resets them so the next job starts again at page 1. Amounts are
' right-aligned roughly by moving 5 pixels left per character, and are padded to two decimals by
' checking where the comma falls, with TagliaDueDecimali cutting extra digits first. Most runtime
' errors jump to one shared exit that closes the reader, shows a message, appends to Error.log and
' disposes the fonts.
Imports System.Data.OleDb

Partial Public Class ModRicevutaFiscale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once per printed page. Whether another page follows is decided near the end by
    ''' comparing NumPagParziale with NumPagine and setting e.HasMorePages.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e _
           As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Until the jump target is set below, errors are skipped, so a failed Open or a missing
        ' background image lets the page go on without them.
        On Error Resume Next

        Dim MyCMD As New OleDbCommand
        ' The connection is opened only when it is closed, and it is left open when the handler
        ' ends.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        MyCMD.Connection = objConnection

        Dim sSQL As String
        Dim Contatore As Integer
        Dim Spazio As Integer = 0
        Dim sDecimali As String
        Dim sPagamento As String
        Dim myReader As OleDbDataReader

        'Definizione dei Font Adoperati
        Dim myFont8 As New Font("Arial", 8)
        Dim myFont10 As New Font("Arial", 10)
        Dim myFont11 As New Font("Arial", 11, FontStyle.Bold)
        Dim myFont10_Normal As New Font("Arial", 10)
        Dim myFont16_Bold As New Font("Arial", 16, FontStyle.Bold)
        Dim myFont7_Bold As New Font("Arial", 7, FontStyle.Bold)

        'Immagine della ricevutaFiscale....
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        ' From here a runtime error skips the rest of the drawing and goes straight to
        ' ErrorAvviso. The background drawn just above is the one step that stays under Resume
        ' Next.
        On Error GoTo ErrorAvviso
        sSQL = "Select * FROM DatiFatture"
        Dim cmd As OleDbCommand = New OleDbCommand(sSQL, objConnection)
        myReader = cmd.ExecuteReader
        ' Only the first row is used. If the table is empty, reading a field below throws and
        ' control jumps to ErrorAvviso.
        myReader.Read()

        ' Field 10 holds a file path for the logo. Fields 1 to 9 are the header text in both
        ' branches below.
        Dim path As String = myReader(10)

        ' With a logo the header goes under it in 7-point bold at 10-pixel steps from y 111.
        ' Without one it starts at the top in 11-point bold at 25-pixel steps.
        If System.IO.File.Exists(path) = True Then
            Dim logo As Image = Image.FromFile(path)
            e.Graphics.DrawImage(logo, 40, 10, 200, 100)
            ' Image.FromFile keeps the file locked until the image is disposed, so it is released
            ' as soon as it has been drawn.
            logo.Dispose()
            sPagamento = myReader(1).ToString
            e.Graphics.DrawString(sPagamento, myFont7_Bold, Brushes.Black, 40, 111)
            sPagamento = myReader(2).ToString & "   N° " & myReader(3).ToString
            e.Graphics.DrawString(sPagamento, myFont7_Bold, Brushes.Black, 40, 121)
            sPagamento = "CAP " & myReader(4).ToString & " - " & myReader(5).ToString & " - " & myReader(6).ToString
            e.Graphics.DrawString(sPagamento, myFont7_Bold, Brushes.Black, 40, 131)
            sPagamento = "Piva " & myReader(7).ToString & " - CF " & myReader(8).ToString
            e.Graphics.DrawString(sPagamento, myFont7_Bold, Brushes.Black, 40, 141)
            sPagamento = myReader(9).ToString
            e.Graphics.DrawString(sPagamento, myFont7_Bold, Brushes.Black, 40, 151)
        Else
            ' Same five header lines as the logo branch, in larger type and placed higher, because
            ' no logo takes the top of the page.
            sPagamento = myReader(1).ToString
            e.Graphics.DrawString(sPagamento, myFont11, Brushes.Black, 40, 20)
            sPagamento = myReader(2).ToString & "   N° " & myReader(3).ToString
            e.Graphics.DrawString(sPagamento, myFont11, Brushes.Black, 40, 45)
            sPagamento = "CAP " & myReader(4).ToString & " - " & myReader(5).ToString & " - " & myReader(6).ToString
            e.Graphics.DrawString(sPagamento, myFont11, Brushes.Black, 40, 70)
            sPagamento = "Piva " & myReader(7).ToString & " - CF " & myReader(8).ToString
            e.Graphics.DrawString(sPagamento, myFont11, Brushes.Black, 40, 95)
            sPagamento = myReader(9).ToString
            e.Graphics.DrawString(sPagamento, myFont11, Brushes.Black, 40, 120)
        End If

        ' The reader must be closed before the handler ends. ErrorAvviso also closes it if an
        ' error jumped past this point.
        myReader.Close()

        'Dati Cliente.....
        sPagamento = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        ' The customer block is drawn at x 450, to the right of the company header.
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 450, 40)
        sPagamento = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 450, 60)
        sPagamento = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 450, 80)
        sPagamento = TextBox8.Text
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 505, 175)
        sPagamento = TextBox9.Text
        e.Graphics.DrawString(sPagamento, myFont8, Brushes.Black, 640, 175)

        'GIORNO/MESE/ANNO
        On Error Resume Next
        ' The date text is built as day/month/year and parsed by CDate with the current culture.
        ' If it can't be parsed, Resume Next leaves data at its default Date value, and that value
        ' is printed.
        Dim data As Date = CDate(CStr(GIORNO) & "/" & ComboBox9.Text & "/" & ComboBox1.Text)

        'siamo al Secondo Foglio Pagina parziale...
        On Error GoTo ErrorAvviso

        ' The heading strip at y 175 holds the document title, ComboBox7, the date and the page
        ' counter.
        sPagamento = "Ricevuta Fiscale"
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 40, 175)
        sPagamento = ComboBox7.Text
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 210, 175)
        sPagamento = data
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 280, 175)
        ' The counter shows the page being drawn out of the total, for example "2/3".
        sPagamento = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 375, 175)

        sPagamento = ComboBox4.Text
        e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 40, 240)

        'Numero di Serie Della Cassa: 
        If TextBox23.Text <> "" Then
            ' Drawn only when the box holds text, so the line is absent when no serial number is
            ' entered.
            sPagamento = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 40, 205)
        End If

        'STAMPIAMO SOLO LE RIGHE DETTAGLIATE FATTE....

        If ComboBox6.Visible = True Then
            ' The exemption line is tied to ComboBox6 being visible, not to its value.
            sPagamento = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(sPagamento, myFont10, Brushes.Black, 40, 963)
        End If

        ' STARTC and ENDC form a half-open window of row indices that moves by 20 each page. The
        ' last page ends at NumeroRighe. With 45 rows the pages cover 0–20, 20–40 and 40–45.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If

        'CORRETTO IL 5/06/2016 CON==> ENDC - 1 PER FAR RIMANERE...
        'FERMO() CONSIDERANDO CHE SI VA A 0 E QUINDI 0,1,2,....40
        'In Totale (40 righe....)
        For Contatore = STARTC To ENDC - 1
            ' RIGHEfatte counts the rows already drawn. Once it reaches NumeroRighe, any later
            ' indices in the window are skipped.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then

                ' The vertical position takes one page's worth (20 rows × 25 px = 500) off for
                ' each earlier page, so each page starts at y 280. On page 2, row 20 gives 280 +
                ' 500 − 500 = 280. The x value moves left by 5 px per character of column 1, which
                ' keeps its end roughly fixed.
                e.Graphics.DrawString(CStr(DataGridView1.Rows(Contatore).Cells(0).Value & " " & DataGridView1.Rows(Contatore).Cells(1).Value), myFont10,
                                          Brushes.Black, 460 - (Int(DataGridView1.Rows(Contatore).Cells(1).Value.ToString.Length) * 5), 280 + (Contatore * 25) - ((NumPagParziale - 1) * 20 * 25))

                e.Graphics.DrawString(CStr(DataGridView1.Rows(Contatore).Cells(2).Value), myFont10, Brushes.Black, 40, 280 + (Contatore * 25) - ((NumPagParziale - 1) * 20 * 25))

                e.Graphics.DrawString(CStr(DataGridView1.Rows(Contatore).Cells(3).Value), myFont10, Brushes.Black, 148, 280 + (Contatore * 25) - ((NumPagParziale - 1) * 20 * 25))

                ' A value that splits into two parts already shows its decimals, so nothing is
                ' added and the shift is 20. Otherwise ",00" is appended. "12,5" lands at 580 − 20
                ' + 20 = 560 + 20 = 580, while "12" prints as "12,00" at 570.
                If UBound(Split(DataGridView1.Rows(Contatore).Cells(4).Value.ToString, ",")) = 1 Then
                    Spazio = 20
                    sDecimali = ""
                Else
                    Spazio = 0
                    sDecimali = ",00"
                End If

                e.Graphics.DrawString(CStr(DataGridView1.Rows(Contatore).Cells(4).Value & sDecimali), myFont10, Brushes.Black, 580 - (Int(DataGridView1.Rows(Contatore).Cells(4).Value.ToString.Length) * 5) + Spazio, 280 + (Contatore * 25) - ((NumPagParziale - 1) * 20 * 25))

                If UBound(Split(DataGridView1.Rows(Contatore).Cells(5).Value.ToString, ",")) = 1 Then
                    Spazio = 20
                    sDecimali = ""
                Else
                    Spazio = 0
                    sDecimali = ",00"
                End If

                e.Graphics.DrawString(CStr(DataGridView1.Rows(Contatore).Cells(5).Value & sDecimali), myFont10, Brushes.Black, 700 - (Int(DataGridView1.Rows(Contatore).Cells(5).Value.ToString.Length) * 5) + Spazio, 280 + (Contatore * 25) - ((NumPagParziale - 1) * 20 * 25))

                ' Recording the next index lets the guard above stop at the true end of the data
                ' on a later page.
                RIGHEfatte = Contatore + 1
            End If

        Next

        'CONTROLLO SE SONO ARRIVATA MI TOCCA SALVARE E STAMPARE
        'LE ALTRE DUE O TRE PAGINE....
        If NumPagParziale = NumPagine Then

            ' Totals are printed only on the last page, after all rows have been drawn.
            Dim Imposta2 As Double = 0
            Dim Imposta3 As Double = 0
            Dim Imposta4 As Double = 0

            Dim Vi1 As Double = 0
            Dim Vi2 As Double = 0
            Dim Vi3 As Double = 0
            Dim Vi4 As Double = 0

            Dim Imposta As Double = 0
            Dim sImposta1 As String
            Dim sImposta2 As String
            Dim sImposta3 As String
            Dim sImposta4 As String

            Dim Imp1 As Double = 0
            Dim Imp2 As Double = 0
            Dim Imp3 As Double = 0
            Dim Imp4 As Double = 0
            Dim ImpTot As Double = 0

            Dim sImpTotale As String
            Dim sImpCar1 As String
            Dim sImpCar2 As String
            Dim sImpCar3 As String
            Dim sImpCar4 As String

            'serve per la stampamiser
            Dim sImpVi1_2 As String = ""
            Dim sIVFtotale As String = ""

            'ciclo x calcolare il totale imponibile delle varie iva....
            For i As Integer = 0 To DataGridView1.RowCount - 1
                ' Column 6 holds the rate as text, compared with FIVA1–FIVA4. A row whose rate
                ' matches none of them goes into no rate bucket.
                Select Case DataGridView1.Rows(i).Cells(6).Value.ToString
                    Case FIVA1
                        ' Column 5 is added into the rate's taxable bucket and column 7 into that
                        ' rate's tax bucket.
                        Imp1 = Imp1 + DataGridView1.Rows(i).Cells(5).Value
                        Imposta = Imposta + DataGridView1.Rows(i).Cells(7).Value
                    Case FIVA2
                        Imp2 = Imp2 + DataGridView1.Rows(i).Cells(5).Value
                        Imposta2 = Imposta2 + DataGridView1.Rows(i).Cells(7).Value
                    Case FIVA3
                        Imp3 = Imp3 + DataGridView1.Rows(i).Cells(5).Value
                        Imposta3 = Imposta3 + DataGridView1.Rows(i).Cells(7).Value
                    Case FIVA4
                        Imp4 = Imp4 + DataGridView1.Rows(i).Cells(5).Value
                        Imposta4 = Imposta4 + DataGridView1.Rows(i).Cells(7).Value
                End Select
                ImpTot = ImpTot + DataGridView1.Rows(i).Cells(7).Value
                'Aggiunto il 1-7-2015
                If i = ENDC - 1 Then
                    ' AwayFromZero rounds a midpoint up in size, so 0.125 becomes 0.13, where the
                    ' default ToEven would give 0.12.
                    Imp1 = Math.Round(Imp1, 2, MidpointRounding.AwayFromZero)
                    Imp2 = Math.Round(Imp2, 2, MidpointRounding.AwayFromZero)
                    Imp3 = Math.Round(Imp3, 2, MidpointRounding.AwayFromZero)
                    Imp4 = Math.Round(Imp4, 2, MidpointRounding.AwayFromZero)
                    'Imponibili 'sistemato x stampamiser 9/7/2017
                    sImpCar1 = TagliaDueDecimali(Imp1.ToString)
                    ' Reached when i equals ENDC − 1, so the per-rate sums include every row up to
                    ' that one. The padding choice is read from sImpCar1, which is the amount cut
                    ' to two decimals: "123,456" becomes "123,45". With no comma, the whole
                    ' amount is kept.
                    If (UBound(Split(Imp1, ","))) = 1 Then
                        ' The comma position in the two-decimal text decides the padding. A sum of
                        ' 12.5 gives "12,5", so "0" is appended with a 10 px shift and it prints
                        ' as "12,50". A comma in last place would need "00". Each comma test
                        ' converts the number with the current culture, so it only finds decimals
                        ' where that culture writes a comma.
                        If sImpCar1.LastIndexOf(",") = sImpCar1.Length - 2 Then
                            Spazio = 10 : sDecimali = "0"

                        ElseIf sImpCar1.LastIndexOf(",") = sImpCar1.Length - 1 Then
                            Spazio = 20 : sDecimali = "00"

                        Else
                            sDecimali = ""
                        End If
                    Else : Spazio = 0 : sDecimali = ",00"
                    End If
                    ' The first rate row (y 873) also carries ComboBox6's text. Rates 2, 3 and 4
                    ' follow at 895, 917 and 939.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, myFont10, Brushes.Black, 54, 873)
                    ' The drawn value is the rounded Imp1, while its position uses the length of
                    ' the cut text sImpCar1.
                    e.Graphics.DrawString(Imp1 & sDecimali, myFont10,
                                          Brushes.Black, 210 - (Int(sImpCar1.ToString.Length) * 5) + Spazio, 873)

                    ' Vi1 is set from fixed text rather than computed, so the first rate's tax
                    ' column does not depend on the grid. It feeds IvaTot below.
                    Spazio = 0 : Vi1 = "0,00"
                    e.Graphics.DrawString(Vi1 & ",00", myFont10,
                                          Brushes.Black, 300 - (Int(Vi1.ToString.Length) * 5) + Spazio, 873)

                    'Imponibili 2  - 'sistemato x stampamiser 9/7/2017
                    sImpCar2 = TagliaDueDecimali(Imp2.ToString)
                    If (UBound(Split(Imp2, ","))) = 1 Then
                        If sImpCar2.LastIndexOf(",") = sImpCar2.Length - 2 Then
                            Spazio = 10 : sDecimali = "0"

                        ElseIf sImpCar2.LastIndexOf(",") = sImpCar2.Length - 1 Then
                            Spazio = 20 : sDecimali = "00"

                        Else
                            sDecimali = ""
                        End If
                    Else : Spazio = 0 : sDecimali = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", myFont10, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(Imp2 & sDecimali, myFont10,
                                          Brushes.Black, 210 - (Int(sImpCar2.ToString.Length) * 5) + Spazio, 895)

                    ' Tax is the rate percentage applied to the bucket minus its column 7 sum.
                    ' With Imp2 = 122, Imposta2 = 22 and FIVA2 = 22 this gives (122 − 22) / 100 ×
                    ' 22 = 22.
                    Vi2 = (Imp2 - Imposta2) / 100 * FIVA2
                    'Aggiunto per arrotondamento...15/01/2021
                    Vi2 = Math.Round(Vi2, 2, MidpointRounding.AwayFromZero)
                    ' The same comma-based padding as for the taxable amounts is used, with the
                    ' result drawn at x 300 in the tax column.
                    sImposta2 = TagliaDueDecimali(Vi2.ToString)
                    If (UBound(Split(Vi2, ","))) = 1 Then
                        If sImposta2.LastIndexOf(",") = sImposta2.Length - 2 Then
                            Spazio = 10 : sDecimali = "0"

                        ElseIf sImposta2.LastIndexOf(",") = sImposta2.Length - 1 Then
                            Spazio = 20 : sDecimali = "00"

                        Else
                            sDecimali = ""
                        End If
                    Else : Spazio = 0 : sDecimali = ",00"
                    End If
                    e.Graphics.DrawString(Vi2 & sDecimali, myFont10,
                        Brushes.Black, 300 - (Int(sImposta2.ToString.Length) * 5) + Spazio, 895)
                    'Imponibili 3 Dovrebbe andare Bene cosi....'sistemato x stampamiser 9/7/2017
                    sImpCar3 = TagliaDueDecimali(Imp3.ToString)
                    If (UBound(Split(Imp3, ","))) = 1 Then
                        If sImpCar3.LastIndexOf(",") = sImpCar3.Length - 2 Then
                            Spazio = 10 : sDecimali = "0"

                        ElseIf sImpCar3.LastIndexOf(",") = sImpCar3.Length - 1 Then
                            Spazio = 20 : sDecimali = "00"

                        Else
                            sDecimali = ""
                        End If
                    Else : Spazio = 0 : sDecimali = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", myFont10, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(Imp3 & sDecimali, myFont10,
                                          Brushes.Black, 210 - (Int(sImpCar3.ToString.Length) * 5) + Spazio, 917)

                    ' Same formula for the third rate: (Imp3 − Imposta3) / 100 × FIVA3, then
                    ' rounded to cents.
                    Vi3 = (Imp3 - Imposta3) / 100 * FIVA3
                    'Aggiunto per arrotondamento...15/01/2021
                    Vi3 = Math.Round(Vi3, 2, MidpointRounding.AwayFromZero)

                    sImposta3 = TagliaDueDecimali(Vi3.ToString)
                    If (UBound(Split(Vi3, ","))) = 1 Then
                        If sImposta3.LastIndexOf(",") = sImposta3.Length - 2 Then
                            Spazio = 10 : sDecimali = "0"

                        ElseIf sImposta3.LastIndexOf(",") = sImposta3.Length - 1 Then
                            Spazio = 20 : sDecimali = "00"

                        Else
                            sDecimali = ""
                        End If
                    Else : Spazio = 0 : sDecimali = ",00"
                    End If
                    e.Graphics.DrawString(Vi3 & sDecimali, myFont10,
                        Brushes.Black, 300 - (Int(sImposta3.ToString.Length) * 5) + Spazio, 917)
                    'serve per la stampamiser
                    sImpCar4 = TagliaDueDecimali(Imp4.ToString)
                    '2 3 4 Righe di imponibili  - sistemato x stampamiser 9/7/2017
                    If (UBound(Split(sImpCar4, ","))) = 1 Then
                        ' For the fourth rate the comma test above is done on the cut text
                        ' sImpCar4 rather than on the number. Both give two parts whenever
                        ' decimals exist.
                        If sImpCar4.LastIndexOf(",") = sImpCar4.Length - 2 Then
                            Spazio = 10 : sDecimali = "0"

                        ElseIf sImpCar4.LastIndexOf(",") = sImpCar4.Length - 1 Then
                            Spazio = 20 : sDecimali = "00"

                        Else
                            sDecimali = ""
                        End If
                    Else : Spazio = 0 : sDecimali = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", myFont10, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(Imp4 & sDecimali, myFont10,
                                          Brushes.Black, 210 - (Int(sImpCar4.ToString.Length) * 5) + Spazio, 939)

                    ' Same tax formula for the fourth rate, printed on the y 939 row.
                    Vi4 = (Imp4 - Imposta4) / 100 * FIVA4
                    'Aggiunto per arrotondamento...15/01/2021
                    Vi4 = Math.Round(Vi4, 2, MidpointRounding.AwayFromZero)

                    sImposta4 = TagliaDueDecimali(Vi4.ToString)
                    If (UBound(Split(Vi4, ","))) = 1 Then
                        If sImposta4.LastIndexOf(",") = sImposta4.Length - 2 Then
                            Spazio = 10 : sDecimali = "0"

                        ElseIf sImposta4.LastIndexOf(",") = sImposta4.Length - 1 Then
                            Spazio = 20 : sDecimali = "00"

                        Else
                            sDecimali = ""
                        End If
                    Else : Spazio = 0 : sDecimali = ",00"
                    End If
                    e.Graphics.DrawString(Vi4 & sDecimali, myFont10,
                                          Brushes.Black, 300 - (Int(sImposta4.ToString.Length) * 5) + Spazio, 939)

                End If
            Next
            'stampio le varie iva 
            ImpTot = Math.Round(Imposta + Imposta2 + Imposta3 + Imposta4, 2, MidpointRounding.AwayFromZero)
            ' ImpTot is the rounded total of the four column 7 buckets, drawn on the totals line
            ' at y 807 near x 250.
            sImpTotale = TagliaDueDecimali(ImpTot.ToString)
            If (UBound(Split(ImpTot, ","))) = 1 Then
                If sImpTotale.LastIndexOf(",") = sImpTotale.Length - 2 Then
                    Spazio = 10 : sDecimali = "0"

                ElseIf sImpTotale.LastIndexOf(",") = sImpTotale.Length - 1 Then
                    Spazio = 20 : sDecimali = "00"

                Else
                    sDecimali = ""
                End If
            Else : Spazio = 0 : sDecimali = ",00"
            End If
            e.Graphics.DrawString(ImpTot & sDecimali, myFont10,
                                          Brushes.Black, 250 - (Int(sImpTotale.ToString.Length) * 5) + Spazio, 807)

            'stampio il totale imponibilami serve per  il resto    
            Dim TotImponibile As Object = Math.Round(Imp1 + Imp2 + Imp3 + Imp4, 2, MidpointRounding.AwayFromZero)
            ' TotImponibile is the rounded total of the four taxable buckets, boxed as Object.
            ' Split converts it back to text with the current culture for the comma test.
            sImpVi1_2 = TagliaDueDecimali(TotImponibile.ToString)
            If (UBound(Split(TotImponibile, ","))) = 1 Then
                If sImpVi1_2.LastIndexOf(",") = sImpVi1_2.Length - 2 Then
                    Spazio = 10 : sDecimali = "0"

                ElseIf sImpVi1_2.LastIndexOf(",") = sImpVi1_2.Length - 1 Then
                    Spazio = 20 : sDecimali = "00"

                Else
                    sDecimali = ""
                End If
            Else : Spazio = 0 : sDecimali = ",00"
            End If
            e.Graphics.DrawString(TotImponibile & sDecimali, myFont10,
                                          Brushes.Black, 90 - (Int(sImpVi1_2.ToString.Length) * 5) + Spazio, 807)


            ' The amount net of tax, plus the three payment boxes. An empty box counts as 0; CDbl
            ' throws on non-numeric text, which jumps to ErrorAvviso.
            Dim ContaResto As Double = (TotImponibile - ImpTot) + If(TextBox15.Text = "", 0, CDbl(TextBox15.Text) * 1) + If(TextBox16.Text = "", 0, CDbl(TextBox16.Text) * 1) + If(TextBox17.Text = "", 0, CDbl(TextBox17.Text) * 1)
            ' ContaResto is rounded before it is shown. Its x position uses the length of the
            ' unrounded-to-text value, not the cut sIVFtotale.
            ContaResto = Math.Round(ContaResto, 2, MidpointRounding.AwayFromZero)
            'stampa ok...
            sIVFtotale = TagliaDueDecimali(ContaResto.ToString)
            If (UBound(Split(ContaResto, ","))) = 1 Then
                If sIVFtotale.LastIndexOf(",") = sIVFtotale.Length - 2 Then
                    Spazio = 10 : sDecimali = "0"

                ElseIf sIVFtotale.LastIndexOf(",") = sIVFtotale.Length - 1 Then
                    Spazio = 20 : sDecimali = "00"
                Else
                    sDecimali = ""
                End If
            Else : Spazio = 0 : sDecimali = ",00"
            End If
            e.Graphics.DrawString(ContaResto & sDecimali, myFont10,
                                Brushes.Black, 700 - (Int(ContaResto.ToString.Length) * 5) + Spazio, 807)


            'stampa iva totale....
            Dim IvaTot As Double
            ' IvaTot adds the four per-rate tax values and is drawn at x 595 on the y 840 line.
            IvaTot = Math.Round(Vi1 + Vi2 + Vi3 + Vi4, 2, MidpointRounding.AwayFromZero)
            sImposta1 = TagliaDueDecimali(IvaTot.ToString)
            If (UBound(Split(IvaTot, ","))) = 1 Then
                If sImposta1.LastIndexOf(",") = sImposta1.Length - 2 Then
                    Spazio = 10 : sDecimali = "0"

                ElseIf sImposta1.LastIndexOf(",") = sImposta1.Length - 1 Then
                    Spazio = 20 : sDecimali = "00"

                Else
                    sDecimali = ""
                End If
            Else : Spazio = 0 : sDecimali = ",00"
            End If
            e.Graphics.DrawString(IvaTot & sDecimali, myFont10,
                                          Brushes.Black, 595 - (Int(sImposta1.ToString.Length) * 5) + Spazio, 840)

            'Totale Iva...
            Dim StampaIVA As Object
            ' The sum assigned here is replaced at once by the value read from DataGridView3.
            StampaIVA = ContaResto + IvaTot

            'stampo quello che ho in datagrid.....

            StampaIVA = DataGridView3.Item(1, 0).Value
            ' The value comes from column 1 of the first row of DataGridView3. Only two cases are
            ' checked here: a comma gives a 20 px shift and no suffix, and no comma gives ",00".
            If (UBound(Split(StampaIVA, ","))) = 1 Then
                'se ce la virgola posso sottrarre 20 posizioni...
                Spazio = 20 : sDecimali = ""
            Else : Spazio = 0 : sDecimali = ",00"
            End If
            'parte mezza centrata
            e.Graphics.DrawString(StampaIVA & sDecimali, myFont10,
                                  Brushes.Black, 700 - (Int(StampaIVA.ToString.Length) * 5) + Spazio, 840)

            'STAMPO LA PARTE QUANDO PAGA RISPETTO A QUELLO CHE CONSUMA

            If (UBound(Split(TextBox15.Text, ","))) = 1 Then
                ' The payment boxes are drawn at fixed x positions (100, 250, 430), so only the
                ' suffix from this test has any effect. An empty box splits into one part and
                ' prints as ",00".
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    Spazio = 10 : sDecimali = "0"

                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    Spazio = 20 : sDecimali = "00"

                Else
                    sDecimali = ""
                End If
            Else : Spazio = 0 : sDecimali = ",00"
            End If
            ' The box text is printed as the user typed it, with only the decimal suffix added.
            e.Graphics.DrawString(TextBox15.Text & sDecimali, myFont10,
                                  Brushes.Black, 100, 840)
            If (UBound(Split(TextBox16.Text, ","))) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    Spazio = 10 : sDecimali = "0"

                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    Spazio = 20 : sDecimali = "00"

                Else
                    sDecimali = ""
                End If
            Else : Spazio = 0 : sDecimali = ",00"
            End If
            ' Second payment box, drawn at x 250 on the same line with the same suffix rule.
            e.Graphics.DrawString(TextBox16.Text & sDecimali, myFont10,
                                  Brushes.Black, 250, 840)

            If (UBound(Split(TextBox17.Text, ","))) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    Spazio = 10 : sDecimali = "0"

                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    Spazio = 20 : sDecimali = "00"

                Else
                    sDecimali = ""
                End If
            Else : Spazio = 0 : sDecimali = ",00"
            End If
            ' Third payment box, drawn at x 430 on the same line with the same suffix rule.
            e.Graphics.DrawString(TextBox17.Text & sDecimali, myFont10,
                                 Brushes.Black, 430, 840)

            'mostr quello che ancora posso passare....
            'modificato il 5/7/2016 perche altri pos non venivano cancellati...
            e.HasMorePages = False
            ' Putting the window back to zero, page 1 and no drawn rows, and recomputing the
            ' counts from the grid, lets the next print job start from the first row.
            STARTC = 0 : ENDC = 0

            NumPagParziale = 1
            ' NumeroRighe is reset from the grid's current row count, for use by the next job.
            NumeroRighe = DataGridView1.Rows.Count
            ' Pages are the ceiling of rows / 20. The −0.01 stops an exact multiple from adding a
            ' page. For example, 40 rows give Int(1 + 2 − 0.01) = 2, and 45 rows give Int(3.24) =
            ' 3. An empty grid still gives 1 page.
            NumPagine = Math.Max(1, Int(1 + (DataGridView1.Rows().Count / 20 - 0.01)))
            ' RIGHEfatte starts again at zero, so the guard in the row loop allows every row on
            ' the next job.
            RIGHEfatte = 0
        Else
            ' PrintDocument raises PrintPage again. The next call draws the following 20-row
            ' window.
            e.HasMorePages = True
            ' The page counter moves on only here, after this page's rows have been placed using
            ' the old value.
            NumPagParziale = NumPagParziale + 1
        End If

' Reached both by normal fall-through and by a jump. On the normal path Err.Number is zero, so
' only the cleanup runs. After a jump e.HasMorePages is not set, so printing stops after this
' page.
ErrorAvviso:
        ' The reader may still be open if the error came between ExecuteReader and its Close.
        If myReader IsNot Nothing AndAlso Not myReader.IsClosed Then myReader.Close()
        If Err.Number <> 0 Then
            ' Err.Number is shown to the user along with the form's name.
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each error adds one line to Error.log in the program folder. The line holds
            ' day/month/year, hour:minute, the error number, the form name and the description.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If

        ' The fonts are disposed on both the normal and the error path, because both run through
        ' here.
        myFont8.Dispose()
        myFont10.Dispose()
        myFont11.Dispose()
        myFont10_Normal.Dispose()
        myFont16_Bold.Dispose()
        myFont7_Bold.Dispose()

    End Sub

    ''' <summary>
    ''' Keeps at most two characters after the first comma and returns text without a comma
    ''' unchanged. "7,1" stays "7,1", because Math.Min limits the cut to the string's length.
    ''' </summary>
    Private Function TagliaDueDecimali(ByVal valore As String) As String
        Dim virgola As Integer = valore.IndexOf(",")
        If virgola < 0 Then Return valore
        Return valore.Substring(0, Math.Min(valore.Length, virgola + 3))
    End Function

End Class
