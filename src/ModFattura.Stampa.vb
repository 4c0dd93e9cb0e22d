' Renders one page of the invoice on each PrintPage event of PrintDocument2, writing text at fixed
' pixel positions over a full-page background image. Each page finds the invoice ID from the
' number, year and series combo boxes, prints the issuer header from IntestazioneFattura, then the
' customer and document fields from the form controls, and up to 20 rows of DataGridView1. Paging
' depends on counters that persist between calls (STARTC, ENDC, NumPagParziale, NumPagine,
' NumeroRighe, RIGHEfatte). Each call advances these counters and sets HasMorePages; the last page
' draws the VAT summary and totals, then resets the counters for the next print run. Normal
' completion and every error both end at the FINE label, which logs any error, closes the readers
' and disposes the fonts.
Partial Public Class ModFattura

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Called once per printed page. Before the first page, ENDC must be 0, NumPagParziale 1,
    ''' RIGHEfatte 0, and NumeroRighe and NumPagine must be set from the grid. The last-page branch
    ''' leaves the counters in exactly this state.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Errors are ignored until the background has been drawn, so a missing background picture
        ' still lets the page print; after that point every error jumps to FINE.
        On Error Resume Next
        Dim myConnection As New OleDb.OleDbCommand
        Dim sString As String
        Dim sValue As String
        Dim sTitle As String
        Dim rari As Integer = 0
        Dim Uni As String
        Dim Pari As String
        Dim nomeFile As String
        Dim cn As OleDb.OleDbConnection
        Dim comando As OleDb.OleDbCommand
        Dim dbRead As OleDb.OleDbDataReader
        ' The shared connection is opened only when closed and is not closed here, so later pages
        ' and queries reuse it.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        myConnection.Connection = objConnection
        Dim font1 As New Font("Arial", 8)
        Dim font2 As New Font("Arial", 10)
        Dim fontPiva As New Font("Arial", 11, FontStyle.Bold)
        Dim font3 As New Font("Arial", 10)
        Dim font4 As New Font("Arial", 16, FontStyle.Bold)
        Dim fontNome As New Font("Arial", 7, FontStyle.Bold)

        ' The background is drawn first so that every later DrawString lands on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        On Error GoTo FINE

        ' OleDb binds ? placeholders by position, not by parameter name, so the three AddWithValue
        ' calls must stay in the order Numero, Anno, Numerazione.
        sString = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione =?)"
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(sString, objConnection)
        cmd.Parameters.AddWithValue("@Numero", CInt(ComboBox7.Text))
        cmd.Parameters.AddWithValue("@Anno", CInt(ComboBox1.Text))
        cmd.Parameters.AddWithValue("@Numerazione", ComboBox10.Text)
        Dim rd As OleDb.OleDbDataReader = cmd.ExecuteReader()

        ' If no invoice matches, Read returns False and reading rd(0) raises an error, so the page
        ' ends at FINE with only the background drawn.
        rd.Read()
        Dim Fattura As Integer = rd(0)
        rd.Close()

        ' Fattura is an Integer, so only digits are concatenated into this query.
        sString = "Select * FROM IntestazioneFattura Where Fattura=" & Fattura
        Dim cmd1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sString, objConnection)
        Dim rd1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()

        rd1.Read()
        ' Column 10 holds a logo path. Whether that file exists chooses between the compact layout
        ' under the logo and the larger text-only layout.
        Dim IMMAGINE As String = rd1(10).ToString
        Dim INTESTAZIONE As String

        ' With a logo, the header uses the 7 pt bold font at 10 px line spacing, starting at y 111
        ' just below the 200x100 logo.
        If (System.IO.File.Exists(IMMAGINE)) Then
            Dim logo As Image = Image.FromFile(IMMAGINE)
            e.Graphics.DrawImage(logo, 40, 10, 200, 100)
            ' Disposing right after drawing releases the lock that Image.FromFile keeps on the
            ' file.
            logo.Dispose()

            INTESTAZIONE = rd1(1).ToString 'Nome Ragione Sociale
            e.Graphics.DrawString(INTESTAZIONE, fontNome, Brushes.Black, 40, 111)

            INTESTAZIONE = rd1(2).ToString & "   N° " & rd1(3).ToString 'Nondo e numero
            e.Graphics.DrawString(INTESTAZIONE, fontNome, Brushes.Black, 40, 121)

            INTESTAZIONE = "CAP " & rd1(4).ToString & " - " & rd1(5).ToString & " - " & rd1(6).ToString 'Città,prov, cap
            e.Graphics.DrawString(INTESTAZIONE, fontNome, Brushes.Black, 40, 131)

            'Piva e Codice Fiscale
            If rd1(7).ToString <> "" And rd1(8).ToString <> "" Then
                ' When both IDs are present, both are printed. When the CF is empty, only the Piva
                ' is printed, even if it is empty too. Otherwise only the CF is printed.
                INTESTAZIONE = "Piva " & rd1(7).ToString & " - CF " & rd1(8).ToString
            ElseIf rd1(8).ToString = "" Then
                INTESTAZIONE = "Piva " & rd1(7).ToString
            Else
                INTESTAZIONE = "CF " & rd1(8).ToString
            End If

            e.Graphics.DrawString(INTESTAZIONE, fontNome, Brushes.Black, 40, 141)
            ' The health registration line is added only when column 9 has a value.
            If rd1(9).ToString <> "" Then
                INTESTAZIONE = "Reg. Sanità N° " & rd1(9).ToString
                e.Graphics.DrawString(INTESTAZIONE, fontNome, Brushes.Black, 40, 151)
            End If
        Else

            ' Without a logo, the same fields use the 11 pt bold font at 25 px spacing, starting
            ' at y 20.
            INTESTAZIONE = rd1(1).ToString 'Nome Ragione Sociale
            e.Graphics.DrawString(INTESTAZIONE, fontPiva, Brushes.Black, 40, 20)

            INTESTAZIONE = rd1(2).ToString & "   N° " & rd1(3).ToString 'Nondo e numero
            e.Graphics.DrawString(INTESTAZIONE, fontPiva, Brushes.Black, 40, 45)

            INTESTAZIONE = "CAP " & rd1(4).ToString & " - " & rd1(5).ToString & " - " & rd1(6).ToString 'Città,prov, cap
            e.Graphics.DrawString(INTESTAZIONE, fontPiva, Brushes.Black, 40, 70)

            'Piva e Codice Fiscale
            If rd1(7).ToString <> "" And rd1(8).ToString <> "" Then
                INTESTAZIONE = "Piva " & rd1(7).ToString & " - CF " & rd1(8).ToString
            ElseIf rd1(8).ToString = "" Then
                INTESTAZIONE = "Piva " & rd1(7).ToString
            Else
                INTESTAZIONE = "CF " & rd1(8).ToString
            End If

            e.Graphics.DrawString(INTESTAZIONE, fontPiva, Brushes.Black, 40, 95)
            If rd1(9).ToString <> "" Then
                INTESTAZIONE = "Reg. Sanità N° " & rd1(9).ToString
                e.Graphics.DrawString(INTESTAZIONE, fontPiva, Brushes.Black, 40, 120)
            End If
        End If
        rd1.Close()
        'Dati Cliente
        sString = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        ' The customer block starts at x 450, with name, address and town on y 40, 60 and 80.
        e.Graphics.DrawString(sString, font2, Brushes.Black, 450, 40)

        ' When CheckBox3 is ticked, "Via " is put in front of the street name.
        If CheckBox3.Checked Then
            sString = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        Else
            sString = TextBox4.Text & " N° " & TextBox5.Text
        End If

        e.Graphics.DrawString(sString, font2, Brushes.Black, 450, 60)
        sString = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(sString, font2, Brushes.Black, 450, 80)

        'Info Documento

        sString = TextBox8.Text
        e.Graphics.DrawString(sString, font2, Brushes.Black, 505, 175)

        sString = TextBox9.Text
        e.Graphics.DrawString(sString, font1, Brushes.Black, 640, 175)

        Dim DatRif As Date
        ' Day, month and year are joined with slashes and converted to Date by Visual Basic's
        ' implicit conversion, which parses using the current culture. The Date is turned back
        ' into text when drawn at x 280.
        DatRif = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text

        sString = "Fattura"
        e.Graphics.DrawString(sString, font2, Brushes.Black, 40, 175)

        ' Before 2013 the number prints as number/series at x 210. From 2013 on, the year is
        ' inserted and the text is right-aligned by moving it 5 px left per character. Example:
        ' number 15, year 2014, series A gives "15/2014/A", 9 characters, drawn at x 210 - 45 =
        ' 165. A series of a single space counts as no series.
        If Int(ComboBox1.Text) < 2013 Then
            If ComboBox10.Text <> " " Then
                sString = ComboBox7.Text & "/" & ComboBox10.Text
            Else
                sString = ComboBox7.Text
            End If
            e.Graphics.DrawString(sString, font2, Brushes.Black, 210, 175)
        Else
            If ComboBox10.Text <> " " Then
                sString = ComboBox7.Text & "/" & ComboBox1.Text & "/" & ComboBox10.Text
            Else
                sString = ComboBox7.Text & "/" & ComboBox1.Text
            End If
            e.Graphics.DrawString(sString, font2, Brushes.Black, 210 - (sString.Length * 5), 175)
        End If

        sString = DatRif
        e.Graphics.DrawString(sString, font2, Brushes.Black, 280, 175)

        ' The page indicator reads "current/total".
        sString = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(sString, font2, Brushes.Black, 375, 175)

        sString = ComboBox4.Text
        e.Graphics.DrawString(sString, font2, Brushes.Black, 40, 240)

        If TextBox23.Text <> "" Then
            sString = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(sString, font2, Brushes.Black, 40, 205)
        End If

        If CheckBox4.Checked Then
            sString = "Iva per Cassa"
            e.Graphics.DrawString(sString, font2, Brushes.Black, 265, 205)
        End If

        If ComboBox6.Visible = True Then
            sString = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(sString, font2, Brushes.Black, 40, 963)
        End If

        ' Each page holds 20 grid rows and starts where the previous page ended; the last page
        ' runs up to NumeroRighe. Example: 45 rows over 3 pages prints rows 0-19, 20-39 and 40-44.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If

        For IndRiga = STARTC To ENDC - 1
            ' RIGHEfatte counts the rows already printed, so indexes past the final row are
            ' skipped.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' Row y is 280 plus 25 px per row index, minus 500 px (20 rows x 25) for each
                ' earlier page, so every page starts at y 280. Example: row 23 on page 2 sits at
                ' 280 + 575 - 500 = 355. The description is skipped when cell 1 reads "0,00", and
                ' its x is 460 minus 5 px per character of cell 1.
                If Not DataGridView1.Rows(IndRiga).Cells(1).Value = "0,00" Then
                    '*** Descrizione
                    e.Graphics.DrawString((DataGridView1.Rows(IndRiga).Cells(0).Value & " " & DataGridView1.Rows(IndRiga).Cells(1).Value), font2, Brushes.Black, 460 - (Int(DataGridView1.Rows(IndRiga).Cells(1).Value.ToString.Length) * 5), 280 + (IndRiga * 25 - ((NumPagParziale - 1) * 20 * 25)))
                End If
                ' *** Qtà
                e.Graphics.DrawString(DataGridView1.Rows(IndRiga).Cells(2).Value, font2, Brushes.Black, 40, 280 + (IndRiga * 25 - ((NumPagParziale - 1) * 20 * 25)))
                ' *** UM
                e.Graphics.DrawString(DataGridView1.Rows(IndRiga).Cells(3).Value, font2, Brushes.Black, 148, 280 + (IndRiga * 25 - ((NumPagParziale - 1) * 20 * 25)))
                '*** Prezzo Unitario
                If UBound(Split(DataGridView1.Rows(IndRiga).Cells(4).Value.ToString, ",")) = 1 Then
                    ' Exactly one comma means the value already has decimals: no suffix and a 20
                    ' px shift to the right. Otherwise ",00" is appended. Example: "12,50" draws
                    ' at 580 - 25 + 20 = 575, and "12" draws "12,00" at 580 - 10 = 570.
                    rari = 20
                    Pari = ""
                Else
                    rari = 0
                    Pari = ",00"
                End If
                ' Zero unit prices are left blank.
                If Not DataGridView1.Rows(IndRiga).Cells(4).Value = "0,00" Then
                    e.Graphics.DrawString((DataGridView1.Rows(IndRiga).Cells(4).Value & Pari), font2, Brushes.Black, 580 - (Int(DataGridView1.Rows(IndRiga).Cells(4).Value.ToString.Length) * 5) + rari, 280 + (IndRiga * 25 - ((NumPagParziale - 1) * 20 * 25)))
                End If

                ' The same decimal rule applies to the line total, which is anchored at x 700.
                If UBound(Split(DataGridView1.Rows(IndRiga).Cells(5).Value.ToString, ",")) = 1 Then
                    rari = 20
                    Pari = ""
                Else
                    rari = 0
                    Pari = ",00"
                End If
                '*** Totale Prodotto
                If Not DataGridView1.Rows(IndRiga).Cells(5).Value = "0,00" Then
                    e.Graphics.DrawString((DataGridView1.Rows(IndRiga).Cells(5).Value & Pari), font2, Brushes.Black, 700 - (Int(DataGridView1.Rows(IndRiga).Cells(5).Value.ToString.Length) * 5) + rari, 280 + (IndRiga * 25 - ((NumPagParziale - 1) * 20 * 25)))
                End If
                ' This is set after each row so that the guard above stops once every row has been
                ' drawn.
                RIGHEfatte = IndRiga + 1
            End If
        Next

        If NumPagParziale = NumPagine Then
            'Qui inserisco i Totali Riepilogativi dell'ultima pagina
            Dim Aliquota1Iva As Double
            Dim Aliquota2Iva As Double
            Dim Aliquota3Iva As Double
            Dim Aliquota4Iva As Double
            Dim FIIvaTotale1 As Double
            Dim FIIvaTotale2 As Double
            Dim FIIvaTotale3 As Double
            Dim FIIvaTotale4 As Double
            Dim FIIvaTotale As Double = 0
            Dim FIVA1imponibile As Double = 0
            Dim FIVA2imponibile As Double = 0
            Dim FIVA3imponibile As Double = 0
            Dim FIVA4imponibile As Double = 0
            Dim Uni1 As String
            Dim Uni2 As String
            Dim Uni3 As String
            Dim Uni4 As String
            Dim Uni5 As String
            Dim PariIva1 As String
            Dim PariIva2 As String
            Dim PariIva3 As String
            Dim PariIva4 As String
            Dim PariImp1 As String
            Dim PariImp2 As String
            Dim PariImp3 As String
            Dim PariImp4 As String
            Dim Imp1 As String = ""
            Dim Imp2 As String = ""
            Dim ImpDDT As Double
            Dim Tot2 As Object

            ' The summary covers every grid row, not just this page. Cell 6, read as text, is
            ' matched against FIVA1 to FIVA4: cell 5 is added to that rate's taxable amount and
            ' cell 7 to that rate's tax. Rows with any other rate add only to FIIvaTotale, which
            ' is rebuilt below from the four rates.
            For i = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(i).Cells(6).Value.ToString
                    Case Is = FIVA1
                        FIVA1imponibile = FIVA1imponibile + DataGridView1.Rows(i).Cells(5).Value
                        FIIvaTotale1 = FIIvaTotale1 + DataGridView1.Rows(i).Cells(7).Value
                    Case Is = FIVA2
                        FIVA2imponibile = FIVA2imponibile + DataGridView1.Rows(i).Cells(5).Value
                        FIIvaTotale2 = FIIvaTotale2 + DataGridView1.Rows(i).Cells(7).Value
                    Case Is = FIVA3
                        FIVA3imponibile = FIVA3imponibile + DataGridView1.Rows(i).Cells(5).Value
                        FIIvaTotale3 = FIIvaTotale3 + DataGridView1.Rows(i).Cells(7).Value
                    Case Is = FIVA4
                        FIVA4imponibile = FIVA4imponibile + DataGridView1.Rows(i).Cells(5).Value
                        FIIvaTotale4 = FIIvaTotale4 + DataGridView1.Rows(i).Cells(7).Value
                End Select
                FIIvaTotale = FIIvaTotale + DataGridView1.Rows(i).Cells(7).Value
                ' The drawing block runs once, on the row with index ENDC - 1, after that row's
                ' amounts have been added. If that index is beyond the grid, no rate lines are
                ' drawn.
                If i = ENDC - 1 Then
                    FIVA1imponibile = Math.Round(FIVA1imponibile, 2, MidpointRounding.AwayFromZero)
                    FIVA2imponibile = Math.Round(FIVA2imponibile, 2, MidpointRounding.AwayFromZero)
                    FIVA3imponibile = Math.Round(FIVA3imponibile, 2, MidpointRounding.AwayFromZero)
                    FIVA4imponibile = Math.Round(FIVA4imponibile, 2, MidpointRounding.AwayFromZero)
                    'se dopo il punto c'è 1 zero devo impostare lo spostamento di 10 pixel altrimenti devo impostare lo spostamento di 20 pixel
                    Uni1 = Microsoft.VisualBasic.Left(FIVA1imponibile.ToString, FIVA1imponibile.ToString.IndexOf(",") + 3) 'Totale Imponibile FIva 1
                    If UBound(Split(FIVA1imponibile, ",")) = 1 Then
                        If Uni1.LastIndexOf(",") = Uni1.Length - 2 Then
                            rari = 10
                            Pari = "0"
                        ElseIf Uni1.LastIndexOf(",") = Uni1.Length - 1 Then
                            rari = 20
                            Pari = "00"
                        Else
                            Pari = ""
                        End If
                    Else
                        rari = 0
                        Pari = ",00"
                    End If
                    ' The rate 1 row also shows the exemption text from ComboBox6, and its tax
                    ' column is fixed at zero.
                    e.Graphics.DrawString((FIVA1 & "% " & ComboBox6.Text), font2, Brushes.Black, 54, 873)
                    e.Graphics.DrawString((FIVA1imponibile & Pari), font2, Brushes.Black, 210 - (Int(Uni1.ToString.Length) * 5) + rari, 873)
                    rari = 0
                    ' Under a comma-decimal culture this converts to 0, and with ",00" appended it
                    ' prints "0,00" at 300 - 5 = 295.
                    Aliquota1Iva = "0,00"
                    e.Graphics.DrawString((Aliquota1Iva & ",00"), font2, Brushes.Black, 300 - (Int(Aliquota1Iva.ToString.Length) * 5) + rari, 873)

                    Uni2 = Microsoft.VisualBasic.Left(FIVA2imponibile.ToString, FIVA2imponibile.ToString.IndexOf(",") + 3) 'Totale Imponibile Fiva 2
                    If UBound(Split(FIVA2imponibile, ",")) = 1 Then
                        If Uni2.LastIndexOf(",") = Uni2.Length - 2 Then
                            rari = 10
                            Pari = "0"
                        ElseIf Uni2.LastIndexOf(",") = Uni2.Length - 1 Then
                            rari = 20
                            Pari = "00"
                        Else
                            Pari = ""
                        End If
                    Else
                        rari = 0
                        Pari = ",00"
                    End If
                    e.Graphics.DrawString((FIVA2 & "%"), font2, Brushes.Black, 97, 895)
                    e.Graphics.DrawString((FIVA2imponibile & Pari), font2, Brushes.Black, 210 - (Int(Uni2.ToString.Length) * 5) + rari, 895)
                    ' Tax for the rate is the taxable amount minus the summed cell 7 tax,
                    ' multiplied by rate / 100, then rounded half away from zero. Example: taxable
                    ' 100, summed tax 0, rate 22 gives 22.
                    Aliquota2Iva = (FIVA2imponibile - FIIvaTotale2) / 100 * FIVA2
                    Aliquota2Iva = Math.Round(Aliquota2Iva, 2, MidpointRounding.AwayFromZero)
                    Uni3 = Microsoft.VisualBasic.Left(Aliquota2Iva.ToString, Aliquota2Iva.ToString.IndexOf(",") + 3) 'Totale Iva Fiva 2
                    If UBound(Split(Aliquota2Iva, ",")) = 1 Then
                        If Uni3.LastIndexOf(",") = Uni3.Length - 2 Then
                            rari = 10
                            Pari = "0"
                        ElseIf Uni3.LastIndexOf(",") = Uni3.Length - 1 Then
                            rari = 20
                            Pari = "00"
                        Else
                            Pari = ""
                        End If
                    Else
                        rari = 0
                        Pari = ",00"
                    End If
                    e.Graphics.DrawString((Aliquota2Iva & Pari), font2, Brushes.Black, 300 - (Int(Uni3.ToString.Length) * 5) + rari, 895)

                    Uni4 = Microsoft.VisualBasic.Left(FIVA3imponibile.ToString, FIVA3imponibile.ToString.IndexOf(",") + 3) 'Totale Imponibile Fiva 3
                    If UBound(Split(FIVA3imponibile, ",")) = 1 Then
                        If Uni4.LastIndexOf(",") = Uni4.Length - 2 Then
                            rari = 10
                            Pari = "0"
                        ElseIf Uni4.LastIndexOf(",") = Uni4.Length - 1 Then
                            rari = 20
                            Pari = "00"
                        Else
                            Pari = ""
                        End If
                    Else
                        rari = 0
                        Pari = ",00"
                    End If
                    e.Graphics.DrawString((FIVA3 & "%"), font2, Brushes.Black, 90, 917)
                    e.Graphics.DrawString((FIVA3imponibile & Pari), font2, Brushes.Black, 210 - (Int(Uni4.ToString.Length) * 5) + rari, 917)
                    ' Rate 3 tax uses the same rule as rate 2 and is drawn on y 917.
                    Aliquota3Iva = (FIVA3imponibile - FIIvaTotale3) / 100 * FIVA3
                    Aliquota3Iva = Math.Round(Aliquota3Iva, 2, MidpointRounding.AwayFromZero)
                    Uni5 = Microsoft.VisualBasic.Left(Aliquota3Iva.ToString, Aliquota3Iva.ToString.IndexOf(",") + 3) 'Totale Iva Fiva 3
                    If UBound(Split(Aliquota3Iva, ",")) = 1 Then
                        If Uni5.LastIndexOf(",") = Uni5.Length - 2 Then
                            rari = 10
                            Pari = "0"
                        ElseIf Uni5.LastIndexOf(",") = Uni5.Length - 1 Then
                            rari = 20
                            Pari = "00"
                        Else
                            Pari = ""
                        End If
                    Else
                        rari = 0
                        Pari = ",00"
                    End If
                    e.Graphics.DrawString((Aliquota3Iva & Pari), font2, Brushes.Black, 300 - (Int(Uni5.ToString.Length) * 5) + rari, 917)

                    Uni = Microsoft.VisualBasic.Left(FIVA4imponibile.ToString, FIVA4imponibile.ToString.IndexOf(",") + 3) 'Totale Imponibile Fiva 4
                    ' This tests the truncated text Uni instead of the number; Uni has a comma
                    ' exactly when the amount does, so the result matches the other rates.
                    If UBound(Split(Uni, ",")) = 1 Then
                        If Uni.LastIndexOf(",") = Uni.Length - 2 Then
                            rari = 10
                            Pari = "0"
                        ElseIf Uni.LastIndexOf(",") = Uni.Length - 1 Then
                            rari = 20
                            Pari = "00"
                        Else
                            Pari = ""
                        End If
                    Else
                        rari = 0
                        Pari = ",00"
                    End If
                    e.Graphics.DrawString((FIVA4 & "%"), font2, Brushes.Black, 90, 939)
                    e.Graphics.DrawString((FIVA4imponibile & Pari), font2, Brushes.Black, 210 - (Int(Uni.ToString.Length) * 5) + rari, 939)
                    ' Rate 4 tax uses the same rule and is drawn on y 939.
                    Aliquota4Iva = (FIVA4imponibile - FIIvaTotale4) / 100 * FIVA4
                    Aliquota4Iva = Math.Round(Aliquota4Iva, 2, MidpointRounding.AwayFromZero)
                    Uni1 = Microsoft.VisualBasic.Left(Aliquota4Iva.ToString, Aliquota4Iva.ToString.IndexOf(",") + 3) 'Totale Iva Fiva 4
                    If UBound(Split(Aliquota4Iva, ",")) = 1 Then
                        If Uni1.LastIndexOf(",") = Uni1.Length - 2 Then
                            rari = 10
                            Pari = "0"
                        ElseIf Uni1.LastIndexOf(",") = Uni1.Length - 1 Then
                            rari = 20
                            Pari = "00"
                        Else
                            Pari = ""
                        End If
                    Else
                        rari = 0
                        Pari = ",00"
                    End If
                    e.Graphics.DrawString((Aliquota4Iva & Pari), font2, Brushes.Black, 300 - (Int(Uni1.ToString.Length) * 5) + rari, 939)
                End If
            Next
            ' Total VAT is rebuilt from the four per-rate sums, replacing the all-rows running
            ' total, and is right-aligned at x 250 on y 807.
            FIIvaTotale = Math.Round(FIIvaTotale1 + FIIvaTotale2 + FIIvaTotale3 + FIIvaTotale4, 2, MidpointRounding.AwayFromZero)
            Uni4 = Microsoft.VisualBasic.Left(FIIvaTotale.ToString, FIIvaTotale.ToString.IndexOf(",") + 3)
            If UBound(Split(FIIvaTotale, ",")) = 1 Then
                If Uni4.LastIndexOf(",") = Uni4.Length - 2 Then
                    rari = 10
                    Pari = "0"
                ElseIf Uni4.LastIndexOf(",") = Uni4.Length - 1 Then
                    rari = 20
                    Pari = "00"
                Else
                    Pari = ""
                End If
            Else
                rari = 0
                Pari = ",00"
            End If
            e.Graphics.DrawString((FIIvaTotale & Pari), font2, Brushes.Black, 250 - (Int(Uni4.ToString.Length) * 5) + rari, 807)

            ' Tot2 is an Object so it can hold this Double and later a grid cell value; here it is
            ' the sum of the four taxable amounts, drawn at x 90.
            Tot2 = Math.Round(FIVA1imponibile + FIVA2imponibile + FIVA3imponibile + FIVA4imponibile, 2, MidpointRounding.AwayFromZero)
            Imp1 = Microsoft.VisualBasic.Left(Tot2.ToString, Tot2.ToString.IndexOf(",") + 3)
            If UBound(Split(Tot2, ",")) = 1 Then
                If Imp1.LastIndexOf(",") = Imp1.Length - 2 Then
                    rari = 10
                    Pari = "0"
                ElseIf Imp1.LastIndexOf(",") = Imp1.Length - 1 Then
                    rari = 20
                    Pari = "00"
                Else
                    Pari = ""
                End If
            Else
                rari = 0
                Pari = ",00"
            End If
            e.Graphics.DrawString((Tot2 & Pari), font2, Brushes.Black, 90 - (Int(Imp1.ToString.Length) * 5) + rari, 807)

            '****** DDT *******
            ImpDDT = (Tot2 - FIIvaTotale) + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ImpDDT = Math.Round(ImpDDT, 2, MidpointRounding.AwayFromZero)
            Imp2 = Microsoft.VisualBasic.Left(ImpDDT.ToString, ImpDDT.ToString.IndexOf(",") + 3)
            If UBound(Split(ImpDDT, ",")) = 1 Then
                If Imp2.LastIndexOf(",") = Imp2.Length - 2 Then
                    rari = 10
                    Pari = "0"
                ElseIf Imp2.LastIndexOf(",") = Imp2.Length - 1 Then
                    rari = 20
                    Pari = "00"
                Else
                    Pari = ""
                End If
            Else
                rari = 0
                Pari = ",00"
            End If
            ' Alignment here uses the length of the full ImpDDT text, not of the truncated Imp2.
            e.Graphics.DrawString((ImpDDT & Pari), font2, Brushes.Black, 700 - (Int(ImpDDT.ToString.Length) * 5) + rari, 807)

            ' Tot2 is reused for the sum of the per-rate tax values, drawn at x 595 on y 840.
            Tot2 = Math.Round(Aliquota1Iva + Aliquota2Iva + Aliquota3Iva + Aliquota4Iva, 2, MidpointRounding.AwayFromZero)
            Imp1 = Microsoft.VisualBasic.Left(Tot2.ToString, Tot2.ToString.IndexOf(",") + 3)
            If UBound(Split(Tot2, ",")) = 1 Then
                If Imp1.LastIndexOf(",") = Imp1.Length - 2 Then
                    rari = 10
                    Pari = "0"
                ElseIf Imp1.LastIndexOf(",") = Imp1.Length - 1 Then
                    rari = 20
                    Pari = "00"
                Else
                    Pari = ""
                End If
            Else
                rari = 0
                Pari = ",00"
            End If
            e.Graphics.DrawString((Tot2 & Pari), font2, Brushes.Black, 595 - (Int(Imp1.ToString.Length) * 5) + rari, 840)

            '***** Totale Documento *****
            Dim TotDoc As Double
            TotDoc = ImpDDT + Tot2
            ' The document total printed at (700, 840) comes from row 0, column 1 of
            ' DataGridView3, and only the one-comma test is applied, as for grid rows.
            Tot2 = DataGridView3.Item(1, 0).Value

            If UBound(Split(Tot2, ",")) = 1 Then
                rari = 20
                Pari = ""
            Else
                rari = 0
                Pari = ",00"
            End If

            e.Graphics.DrawString((Tot2 & Pari), font2, Brushes.Black, 700 - (Int(Tot2.ToString.Length) * 5) + rari, 840)

            'Scrivo Spese di trasporto
            'Qui Spese di Trasporto
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                ' Transport, accessory and packing expenses are drawn as typed, with decimals
                ' padded by the same rule. Their x positions are fixed, so the computed shift is
                ' not used.
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    rari = 10
                    Pari = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    rari = 20
                    Pari = "00"
                Else
                    Pari = ""
                End If
            Else
                rari = 0
                Pari = ",00"
            End If

            e.Graphics.DrawString((TextBox15.Text & Pari), font2, Brushes.Black, 100, 840)

            ' Scrivo Spese Accessorio
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    rari = 10
                    Pari = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    rari = 20
                    Pari = "00"
                Else
                    Pari = ""
                End If
            Else
                rari = 0
                Pari = ",00"
            End If
            e.Graphics.DrawString((TextBox16.Text & Pari), font2, Brushes.Black, 250, 840)

            ' Scrivo Spese Imballo
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    rari = 10
                    Pari = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    rari = 20
                    Pari = "00"
                Else
                    Pari = ""
                End If
            Else
                rari = 0
                Pari = ",00"
            End If
            e.Graphics.DrawString((TextBox17.Text & Pari), font2, Brushes.Black, 430, 840)

            ' Last page: the job stops and the counters are reset, so the next run starts at row 0
            ' on page 1 with NumPagine taken from the current row count.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            ' Page count for the next print run. Example: 40 rows gives Int(2.99) = 2 and 41 rows
            ' gives Int(3.04) = 3. Zero rows gives 1.
            NumPagine = Math.Max(1, Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01)))
            RIGHEfatte = 0
        Else
            ' Otherwise another page is requested, and the next call continues from ENDC.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
        GoTo FINE
        objConnection.Open()
FINE:
        ' Both normal completion (through GoTo) and every error reach this point; Err.Number is
        ' non-zero only after an error. An error leaves HasMorePages at its default False, so the
        ' job ends with this page. The user sees the error number, and a line with date, time,
        ' number, Erl and description is appended to Error.log in the startup folder.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", (Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf))
        End If
        ' A reader can still be open when an error jumped here mid-read. Closing it frees the
        ' shared connection, which cannot run another reader while one is open.
        If rd IsNot Nothing AndAlso Not rd.IsClosed Then rd.Close()
        If rd1 IsNot Nothing AndAlso Not rd1.IsClosed Then rd1.Close()
        ' Every exit passes through FINE, so the fonts are released on each page, whether printing
        ' succeeded or failed.
        font1.Dispose()
        font2.Dispose()
        fontPiva.Dispose()
        font3.Dispose()
        font4.Dispose()
        fontNome.Dispose()
    End Sub
End Class
