
' Prints an order document one page at a time from the PrintPage event and switches the
' VAT-exemption controls on or off for it. PrintPage draws the background, the company block from
' the first DatiOrdinazione row and the customer header from the text boxes, then up to 20 rows of
' DataGridView1 per page. On the last page it also draws the footer: taxable amount and VAT for
' each rate, overall totals and the three expense fields. The page position lives in the class
' fields NumPagParziale, NumPagine, STARTC, ENDC, RIGHEfatte and NumeroRighe, which carry over
' from one PrintPage call to the next and are reset once the last page is done. controlloartiva
' decides whether ComboBox6 is visible, and PrintPage prints the exemption line only when it is.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class InsOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page. It keeps asking for another page until NumPagParziale reaches
    ''' NumPagine, and each call continues from the row range left in STARTC and ENDC.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Until error handling switches to ErrHandler, errors are skipped. A failure while opening
        ' the connection or drawing the background does not stop the page.
        On Error Resume Next
        Dim CmdDatiOrdinazione As New OleDbCommand
        ' The shared connection is opened only when it is closed and is left open afterwards for
        ' other code on this form.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        CmdDatiOrdinazione.Connection = objConnection

        ' ImportoLng is a horizontal shift in pixels and aLng is the text appended to an amount.
        ' Every amount drawn below sets both and reuses them.
        Dim ImportoLng As Integer
        Dim aLng As String
        Dim Arial8 As New Font("Arial", 8)
        Dim Arial10 As New Font("Arial", 10)
        Dim Arial11bold As New Font("Arial", 11, FontStyle.Bold)
        Dim SingleDoc As New Font("Arial", 10)
        Dim TitleFont As New Font("Arial", 16, FontStyle.Bold)
        Dim ResidualFont As New Font("Arial", 7, FontStyle.Bold)
        Dim MyString As String

        ' The image from ArcImg's PictureBox1 is stretched to 800 by 1200 and drawn first, so
        ' everything else is printed over it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        Dim PathImage As String
        ' From here on, any error jumps to ErrHandler, which reports it and still closes the
        ' reader and disposes the fonts.
        On Error GoTo ErrHandler
        Dim CmDatiOrdinazione As String
        CmDatiOrdinazione = "Select * FROM DatiOrdinazione"
        Dim CmdDatiOrdinazione1 As New OleDbCommand(CmDatiOrdinazione, objConnection)
        Dim myReaderDatiOrdinazione As OleDbDataReader = CmdDatiOrdinazione1.ExecuteReader()
        ' Only the first row is read. If the table is empty, Read returns False and the Item calls
        ' below raise an error that goes to ErrHandler.
        myReaderDatiOrdinazione.Read()

        ' Column 10 holds the logo path. Columns 1 to 9 hold the company lines printed below.
        PathImage = myReaderDatiOrdinazione.Item(10)
        ' With a logo file, the logo is drawn at 200 by 100 and the company lines follow in
        ' 7-point bold from y 111, 10 apart. Without one, the same lines are drawn in 11-point
        ' bold from y 20, 25 apart.
        If File.Exists(PathImage) Then
            Dim LogoImg As Image = Bitmap.FromFile(PathImage)
            e.Graphics.DrawImage(LogoImg, 40, 10, 200, 100)
            ' Disposing right after drawing releases the file that Bitmap.FromFile keeps open.
            LogoImg.Dispose()
            MyString = myReaderDatiOrdinazione.Item(1).ToString()
            e.Graphics.DrawString(MyString, ResidualFont, Brushes.Black, 40, 111)
            MyString = myReaderDatiOrdinazione.Item(2).ToString & "   N° " & myReaderDatiOrdinazione.Item(3).ToString
            e.Graphics.DrawString(MyString, ResidualFont, Brushes.Black, 40, 121)
            MyString = "CAP " & myReaderDatiOrdinazione.Item(4).ToString & " - " & myReaderDatiOrdinazione.Item(5).ToString & " - " & myReaderDatiOrdinazione.Item(6).ToString
            e.Graphics.DrawString(MyString, ResidualFont, Brushes.Black, 40, 131)
            MyString = "Piva " & myReaderDatiOrdinazione.Item(7).ToString & " - CF " & myReaderDatiOrdinazione.Item(8).ToString
            e.Graphics.DrawString(MyString, ResidualFont, Brushes.Black, 40, 141)
            MyString = myReaderDatiOrdinazione.Item(9).ToString
            e.Graphics.DrawString(MyString, ResidualFont, Brushes.Black, 40, 151)
        Else
            MyString = myReaderDatiOrdinazione.Item(1).ToString()
            e.Graphics.DrawString(MyString, Arial11bold, Brushes.Black, 40, 20)
            MyString = myReaderDatiOrdinazione.Item(2).ToString & "   N° " & myReaderDatiOrdinazione.Item(3).ToString
            e.Graphics.DrawString(MyString, Arial11bold, Brushes.Black, 40, 45)
            MyString = "CAP " & myReaderDatiOrdinazione.Item(4).ToString & " - " & myReaderDatiOrdinazione.Item(5).ToString & " - " & myReaderDatiOrdinazione.Item(6).ToString
            e.Graphics.DrawString(MyString, Arial11bold, Brushes.Black, 40, 70)
            MyString = "Piva " & myReaderDatiOrdinazione.Item(7).ToString & " - CF " & myReaderDatiOrdinazione.Item(8).ToString
            e.Graphics.DrawString(MyString, Arial11bold, Brushes.Black, 40, 95)
            MyString = myReaderDatiOrdinazione.Item(9).ToString
            e.Graphics.DrawString(MyString, Arial11bold, Brushes.Black, 40, 120)
        End If
        ' The reader is closed here so the connection is free. ErrHandler closes it as well if an
        ' error stops the method before this point.
        myReaderDatiOrdinazione.Close()

        'Header 
        MyString = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 450, 40)
        MyString = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 450, 60)
        MyString = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 450, 80)
        MyString = TextBox8.Text
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 505, 175)
        MyString = TextBox9.Text
        e.Graphics.DrawString(MyString, Arial8, Brushes.Black, 640, 175)

        MyString = "Ordinazione"
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 40, 175)
        MyString = TextBox1.Text
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 210, 175)
        MyString = TextBox2.Text
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 280, 175)
        ' Page counter shown as current page over total pages, for example "2/3".
        MyString = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 375, 175)

        MyString = ComboBox4.Text
        e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 40, 240)
        ' The validity line is printed only when TextBox23 has text.
        If TextBox23.Text <> "" Then
            MyString = "Validità " & TextBox23.Text
            e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 40, 205)
        End If
        ' ComboBox6 is visible only when controlloartiva found a row with rate "0", so only then
        ' is the exemption line printed near the bottom.
        If ComboBox6.Visible Then
            MyString = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(MyString, Arial10, Brushes.Black, 40, 963)
        End If

        'Stampa delle righe dell'ordinazione
        If NumPagParziale >= NumPagine Then
            ' The last page prints from where the previous page stopped up to the total row count.
            ' Other pages print the next 20 rows. Example with 45 rows and 3 pages: rows 0 to 19,
            ' then 20 to 39, then 40 to 44.
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If
        For j As Integer = STARTC To ENDC - 1

            ' The test reduces to RIGHEfatte < NumeroRighe, so once every row has been printed no
            ' further rows are drawn.
            If RIGHEfatte - 1 < (NumeroRighe - 1) Then
                ' The y position is 280 + j*25 - (page-1)*500, so each page restarts at 280. Row
                ' 20 on page 2 gives 280 + 500 - 500 = 280. Subtracting 5 pixels per character of
                ' cell 1 roughly right-aligns the text near x 460.
                e.Graphics.DrawString(DataGridView1.Rows(j).Cells(0).Value & " " & DataGridView1.Rows(j).Cells(1).Value, Arial10, Brushes.Black, 460 - (Int(DataGridView1.Rows(j).Cells(1).Value.ToString().Length) * 5), 280 + (j * 25) - ((NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(DataGridView1.Rows(j).Cells(2).Value, Arial10, Brushes.Black, 40, 280 + (j * 25) - ((NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(DataGridView1.Rows(j).Cells(3).Value, Arial10, Brushes.Black, 148, 280 + (j * 25) - ((NumPagParziale - 1) * 20 * 25))
                ' Exactly one comma means the amount already has decimals, so it gets no suffix
                ' and shifts 20 right. Otherwise ",00" is appended. Example: "12" prints as
                ' "12,00" at 580 - 10 = 570, and "12,5" prints as is at 580 - 20 + 20 = 580.
                If UBound(Split(DataGridView1.Rows(j).Cells(4).Value.ToString(), ",")) = 1 Then
                    ImportoLng = 20
                    aLng = ""
                Else
                    ImportoLng = 0
                    aLng = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(j).Cells(4).Value & aLng, Arial10, Brushes.Black, 580 - (Int(DataGridView1.Rows(j).Cells(4).Value.ToString().Length) * 5) + ImportoLng, 280 + (j * 25) - ((NumPagParziale - 1) * 20 * 25))
                If UBound(Split(DataGridView1.Rows(j).Cells(5).Value.ToString(), ",")) = 1 Then
                    ImportoLng = 20
                    aLng = ""
                Else
                    ImportoLng = 0
                    aLng = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(j).Cells(5).Value & aLng, Arial10, Brushes.Black, 700 - (Int(DataGridView1.Rows(j).Cells(5).Value.ToString().Length) * 5) + ImportoLng, 280 + (j * 25) - ((NumPagParziale - 1) * 20 * 25))

                ' RIGHEfatte counts the rows printed so far, which is what the guard above
                ' compares against NumeroRighe.
                RIGHEfatte = j + 1
            End If

        Next


        'Footer
        If NumPagParziale >= NumPagine Then
            ' The footer is drawn only on the last page. Its totals are built from every row of
            ' the grid, not only the rows on this page.
            Dim ImpImponibilePiena As Double = 0              'Importo Imponibile IVA Piena
            Dim ImpImponibileRidotta10 As Double = 0          'Importo Imponibile IVA Ridotta al 10%
            Dim ImpImponibileRidotta4 As Double = 0           'Importo Imponibile IVA Ridotta al 4%
            Dim ImpImponibileEsente As Double = 0              'Importo Imponibile IVA Esente
            Dim ImpIvaPiena As Double = 0                      'Importo IVA Piena
            Dim ImpIvaRidotta10 As Double = 0                  'Importo IVA Ridotta al 10%
            Dim ImpIvaRidotta4 As Double = 0                   'Importo IVA Ridotta al 4%
            Dim ImpIvaEsente As Double = 0                     'Importo IVA Esente
            Dim ImpIvaPienaD As Double = 0                     'Importo IVA Piena
            Dim ImpIvaRidotta10D As Double = 0                 'Importo IVA Ridotta al 10%
            Dim ImpIvaRidotta4D As Double = 0                  'Importo IVA Ridotta al 4%
            Dim ImpIvaEsenteD As Double = 0                    'Importo IVA Esente
            Dim ImpIvaTotaleD As Double = 0                    'IVA Totale
            Dim TotImponibileS As String = ""                   'Totale Imponibile
            Dim ImpIvaTotaleS As String                        'Totale Iva
            Dim TotSuperMessaggio As String = ""              'Totale Super
            For NumRiga As Integer = 0 To DataGridView1.RowCount - 1
                ' Cell 6 is matched against the four rate texts on Principale. Cell 5 is added to
                ' that rate's taxable total and cell 7 to that rate's D total. If two rate texts
                ' are equal, the first matching Case gets the row.
                Select Case DataGridView1.Rows(NumRiga).Cells(6).Value.ToString()
                    Case Principale.IVA1.Text
                        ImpImponibilePiena = ImpImponibilePiena + DataGridView1.Rows(NumRiga).Cells(5).Value
                        ImpIvaPienaD = ImpIvaPienaD + DataGridView1.Rows(NumRiga).Cells(7).Value
                    Case Principale.IVA2.Text
                        ImpImponibileRidotta10 = ImpImponibileRidotta10 + DataGridView1.Rows(NumRiga).Cells(5).Value
                        ImpIvaRidotta10D = ImpIvaRidotta10D + DataGridView1.Rows(NumRiga).Cells(7).Value
                    Case Principale.IVA3.Text
                        ImpImponibileRidotta4 = ImpImponibileRidotta4 + DataGridView1.Rows(NumRiga).Cells(5).Value
                        ImpIvaRidotta4D = ImpIvaRidotta4D + DataGridView1.Rows(NumRiga).Cells(7).Value
                    Case Principale.IVA4.Text
                        ImpImponibileEsente = ImpImponibileEsente + DataGridView1.Rows(NumRiga).Cells(5).Value
                        ImpIvaEsenteD = ImpIvaEsenteD + DataGridView1.Rows(NumRiga).Cells(7).Value
                End Select
                ImpIvaTotaleD = ImpIvaTotaleD + DataGridView1.Rows(NumRiga).Cells(7).Value
                ' On the last page ENDC equals NumeroRighe, so this block runs once, at the final
                ' grid row, when all sums are complete.
                If NumRiga = ENDC - 1 Then
                    ' Rounding is to two decimals with halves away from zero. Example: 0,125
                    ' becomes 0,13.
                    ImpImponibilePiena = Math.Round(ImpImponibilePiena, 2, MidpointRounding.AwayFromZero)
                    ImpImponibileRidotta10 = Math.Round(ImpImponibileRidotta10, 2, MidpointRounding.AwayFromZero)
                    ImpImponibileRidotta4 = Math.Round(ImpImponibileRidotta4, 2, MidpointRounding.AwayFromZero)
                    ImpImponibileEsente = Math.Round(ImpImponibileEsente, 2, MidpointRounding.AwayFromZero)
                    ' Cuts the amount to one digit after the comma. Example: "123,456" becomes
                    ' "123,4". The padding choice below is made on the full amount. Example:
                    ' 12,5 gets "0" appended and a shift of 10, printing "12,50".
                    TotImponibileS = ImpImponibilePiena.ToString().Substring(0, ImpImponibilePiena.ToString().IndexOf(",") + 2)
                    ' Amounts are formatted with a comma as the decimal separator. An amount with
                    ' no comma gets ",00" and no shift. Example: 150 gives TotImponibileS "1",
                    ' because IndexOf returns -1 and Substring takes one character, so it prints
                    ' "150,00" at 210 - 5 = 205.
                    If UBound(Split(ImpImponibilePiena, ",")) = 1 Then
                        If ImpImponibilePiena.ToString().LastIndexOf(",") = ImpImponibilePiena.ToString().Length - 2 Then
                            ImportoLng = 10
                            aLng = "0"
                        Else
                            If TotImponibileS.LastIndexOf(",") = TotImponibileS.Length - 1 Then
                                ImportoLng = 20
                                aLng = "00"
                            Else
                                aLng = ""
                            End If
                        End If
                    Else
                        ImportoLng = 0
                        aLng = ",00"
                    End If
                    ' The full-rate label also shows the text of ComboBox6.
                    e.Graphics.DrawString(Principale.IVA1.Text & "% " & ComboBox6.Text, Arial10, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(ImpImponibilePiena & aLng, Arial10, Brushes.Black, 210 - (Int(TotImponibileS.ToString().Length) * 5) + ImportoLng, 873)
                    ImportoLng = 0
                    ImpIvaPiena = "0,00"
                    e.Graphics.DrawString(ImpIvaPiena & ",00", Arial10, Brushes.Black, 300 - (Int(ImpIvaPiena.ToString().Length) * 5) + ImportoLng, 873)


                    TotImponibileS = ImpImponibileRidotta10.ToString().Substring(0, ImpImponibileRidotta10.ToString().IndexOf(",") + 2)
                    If UBound(Split(ImpImponibileRidotta10, ",")) = 1 Then
                        If ImpImponibileRidotta10.ToString().LastIndexOf(",") = ImpImponibileRidotta10.ToString().Length - 2 Then
                            ImportoLng = 10
                            aLng = "0"
                        Else
                            If TotImponibileS.LastIndexOf(",") = TotImponibileS.Length - 1 Then
                                ImportoLng = 20
                                aLng = "00"
                            Else
                                aLng = ""
                            End If
                        End If
                    Else
                        ImportoLng = 0
                        aLng = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA2.Text & "%", Arial10, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(ImpImponibileRidotta10 & aLng, Arial10, Brushes.Black, 210 - (Int(TotImponibileS.ToString().Length) * 5) + ImportoLng, 895)
                    ' Reduced-rate VAT is (taxable minus summed cell 7) / 100 * rate. Example:
                    ' taxable 110, cell 7 total 10, rate "10" gives 100/100*10 = 10. Rate text
                    ' that is not a number raises an error that goes to ErrHandler.
                    ImpIvaRidotta10 = (ImpImponibileRidotta10 - ImpIvaRidotta10D) / 100 * Principale.IVA2.Text
                    ImpIvaRidotta10 = Math.Round(ImpIvaRidotta10, 2, MidpointRounding.AwayFromZero)
                    TotImponibileS = ImpIvaRidotta10.ToString().Substring(0, ImpIvaRidotta10.ToString().IndexOf(",") + 2)
                    If UBound(Split(ImpIvaRidotta10, ",")) = 1 Then
                        If ImpIvaRidotta10.ToString().LastIndexOf(",") = ImpIvaRidotta10.ToString().Length - 2 Then
                            ImportoLng = 10
                            aLng = "0"
                        Else
                            If TotImponibileS.LastIndexOf(",") = TotImponibileS.Length - 1 Then
                                ImportoLng = 20
                                aLng = "00"
                            Else
                                aLng = ""
                            End If
                        End If
                    Else
                        ImportoLng = 0
                        aLng = ",00"
                    End If
                    e.Graphics.DrawString(ImpIvaRidotta10 & aLng, Arial10, Brushes.Black, 300 - (Int(TotImponibileS.ToString().Length) * 5) + ImportoLng, 895)

                    ' The second reduced rate follows the same steps as the 10% block: format the
                    ' taxable amount, then compute VAT with IVA3.Text and print it at y 917.
                    TotImponibileS = ImpImponibileRidotta4.ToString().Substring(0, ImpImponibileRidotta4.ToString().IndexOf(",") + 2)
                    If UBound(Split(ImpImponibileRidotta4, ",")) = 1 Then
                        If ImpImponibileRidotta4.ToString().LastIndexOf(",") = ImpImponibileRidotta4.ToString().Length - 2 Then
                            ImportoLng = 10
                            aLng = "0"
                        Else
                            If TotImponibileS.LastIndexOf(",") = TotImponibileS.Length - 1 Then
                                ImportoLng = 20
                                aLng = "00"
                            Else
                                aLng = ""
                            End If
                        End If
                    Else
                        ImportoLng = 0
                        aLng = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA3.Text & "%", Arial10, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(ImpImponibileRidotta4 & aLng, Arial10, Brushes.Black, 210 - (Int(TotImponibileS.ToString().Length) * 5) + ImportoLng, 917)
                    ImpIvaRidotta4 = (ImpImponibileRidotta4 - ImpIvaRidotta4D) / 100 * Principale.IVA3.Text
                    ImpIvaRidotta4 = Math.Round(ImpIvaRidotta4, 2, MidpointRounding.AwayFromZero)
                    ' Here ImpIvaTotaleS is used as the one-decimal string that decides the
                    ' padding and the left shift of the VAT amount.
                    ImpIvaTotaleS = ImpIvaRidotta4.ToString().Substring(0, ImpIvaRidotta4.ToString().IndexOf(",") + 2)
                    If UBound(Split(ImpIvaRidotta4, ",")) = 1 Then
                        If ImpIvaRidotta4.ToString().LastIndexOf(",") = ImpIvaRidotta4.ToString().Length - 2 Then
                            ImportoLng = 10
                            aLng = "0"
                        Else
                            If ImpIvaTotaleS.LastIndexOf(",") = ImpIvaTotaleS.Length - 1 Then
                                ImportoLng = 20
                                aLng = "00"
                            Else
                                aLng = ""
                            End If
                        End If
                    Else
                        ImportoLng = 0
                        aLng = ",00"
                    End If
                    e.Graphics.DrawString(ImpIvaRidotta4 & aLng, Arial10, Brushes.Black, 300 - (Int(ImpIvaTotaleS.ToString().Length) * 5) + ImportoLng, 917)


                    ' The exempt rate uses the same layout at y 939. Its VAT is computed with the
                    ' same formula, using IVA4.Text as the rate.
                    TotImponibileS = ImpImponibileEsente.ToString().Substring(0, ImpImponibileEsente.ToString().IndexOf(",") + 2)
                    If UBound(Split(TotImponibileS, ",")) = 1 Then
                        If ImpImponibileEsente.ToString().LastIndexOf(",") = ImpImponibileEsente.ToString().Length - 2 Then
                            ImportoLng = 10
                            aLng = "0"
                        Else
                            If TotImponibileS.LastIndexOf(",") = TotImponibileS.Length - 1 Then
                                ImportoLng = 20
                                aLng = "00"
                            Else
                                aLng = ""
                            End If
                        End If
                    Else
                        ImportoLng = 0
                        aLng = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA4.Text & "%", Arial10, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(ImpImponibileEsente & aLng, Arial10, Brushes.Black, 210 - (Int(TotImponibileS.ToString().Length) * 5) + ImportoLng, 939)
                    ImpIvaEsente = (ImpImponibileEsente - ImpIvaEsenteD) / 100 * Principale.IVA4.Text
                    ImpIvaEsente = Math.Round(ImpIvaEsente, 2, MidpointRounding.AwayFromZero)
                    ImpIvaTotaleS = ImpIvaEsente.ToString().Substring(0, ImpIvaEsente.ToString().IndexOf(",") + 2)
                    If UBound(Split(ImpIvaEsente, ",")) = 1 Then
                        If ImpIvaEsente.ToString().LastIndexOf(",") = ImpIvaEsente.ToString().Length - 2 Then
                            ImportoLng = 10
                            aLng = "0"
                        Else
                            If ImpIvaTotaleS.LastIndexOf(",") = ImpIvaTotaleS.Length - 1 Then
                                ImportoLng = 20
                                aLng = "00"
                            Else
                                aLng = ""
                            End If
                        End If
                    Else
                        ImportoLng = 0
                        aLng = ",00"
                    End If
                    e.Graphics.DrawString(ImpIvaEsente & aLng, Arial10, Brushes.Black, 300 - (Int(ImpIvaTotaleS.ToString().Length) * 5) + ImportoLng, 939)

                End If
            Next
            ' The VAT total is rebuilt from the four per-rate cell 7 sums only, so rows whose rate
            ' matched no Case are left out.
            ImpIvaTotaleD = Math.Round(ImpIvaPienaD + ImpIvaRidotta10D + ImpIvaRidotta4D + ImpIvaEsenteD, 2, MidpointRounding.AwayFromZero)

            ImpIvaTotaleS = ImpIvaTotaleD.ToString().Substring(0, ImpIvaTotaleD.ToString().IndexOf(",") + 2)
            If UBound(Split(ImpIvaTotaleD, ",")) = 1 Then
                If ImpIvaTotaleD.ToString().LastIndexOf(",") = ImpIvaTotaleD.ToString().Length - 2 Then
                    ImportoLng = 10
                    aLng = "0"
                Else
                    If ImpIvaTotaleS.LastIndexOf(",") = ImpIvaTotaleS.Length - 1 Then
                        ImportoLng = 20
                        aLng = "00"
                    Else
                        aLng = ""
                    End If
                End If
            Else
                ImportoLng = 0
                aLng = ",00"
            End If
            ' The total VAT from the rows is printed in the totals row at y 807, aligned near x
            ' 250.
            e.Graphics.DrawString(ImpIvaTotaleD & aLng, Arial10, Brushes.Black, 250 - (Int(ImpIvaTotaleS.ToString().Length) * 5) + ImportoLng, 807)

            Dim imponibile As Object
            ' Total taxable amount across the four rates. It is held as Object but contains the
            ' rounded Double.
            imponibile = Math.Round(ImpImponibilePiena + ImpImponibileRidotta10 + ImpImponibileRidotta4 + ImpImponibileEsente, 2, MidpointRounding.AwayFromZero)

            TotImponibileS = imponibile.ToString().Substring(0, imponibile.ToString().IndexOf(",") + 2)
            If UBound(Split(imponibile, ",")) = 1 Then
                If imponibile.ToString().LastIndexOf(",") = imponibile.ToString().Length - 2 Then
                    ImportoLng = 10
                    aLng = "0"
                Else
                    If TotImponibileS.LastIndexOf(",") = TotImponibileS.Length - 1 Then
                        ImportoLng = 20
                        aLng = "00"
                    Else
                        aLng = ""
                    End If
                End If
            Else
                ImportoLng = 0
                aLng = ",00"
            End If
            ' The total taxable amount is printed at the left of the totals row, aligned near x
            ' 90.
            e.Graphics.DrawString(imponibile & aLng, Arial10, Brushes.Black, 90 - (Int(TotImponibileS.ToString().Length) * 5) + ImportoLng, 807)

            Dim DaPagare As Double
            ' Amount due is taxable minus row VAT plus the three expense fields. The "* 1"
            ' converts their text to numbers; empty text counts as zero, and non-numeric text
            ' raises an error that jumps to ErrHandler.
            DaPagare = imponibile - ImpIvaTotaleD + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' The amount due is rounded to two decimals before it is formatted and printed on the
            ' right of the totals row.
            DaPagare = Math.Round(DaPagare, 2, MidpointRounding.AwayFromZero)
            ' Unlike the other amounts, the padding here is based on the full string, so the check
            ' looks at the real count of decimals.
            TotSuperMessaggio = DaPagare.ToString()
            If UBound(Split(DaPagare, ",")) = 1 Then
                If TotSuperMessaggio.LastIndexOf(",") = TotSuperMessaggio.Length - 2 Then
                    ImportoLng = 10
                    aLng = "0"
                Else
                    If TotSuperMessaggio.LastIndexOf(",") = TotSuperMessaggio.Length - 1 Then
                        ImportoLng = 20
                        aLng = "00"
                    Else
                        aLng = ""
                    End If
                End If
            Else
                ImportoLng = 0
                aLng = ",00"
            End If
            e.Graphics.DrawString(DaPagare & aLng, Arial10, Brushes.Black, 700 - (Int(DaPagare.ToString().Length) * 5) + ImportoLng, 807)

            Dim TotDaPagareIva As Double
            TotDaPagareIva = Math.Round(ImpIvaPiena + ImpIvaRidotta10 + ImpIvaRidotta4 + ImpIvaEsente, 2, MidpointRounding.AwayFromZero)

            TotImponibileS = TotDaPagareIva.ToString().Substring(0, TotDaPagareIva.ToString().IndexOf(",") + 2)
            If UBound(Split(TotDaPagareIva, ",")) = 1 Then
                If TotDaPagareIva.ToString().LastIndexOf(",") = TotDaPagareIva.ToString().Length - 2 Then
                    ImportoLng = 10
                    aLng = "0"
                Else
                    If TotImponibileS.LastIndexOf(",") = TotImponibileS.Length - 1 Then
                        ImportoLng = 20
                        aLng = "00"
                    Else
                        aLng = ""
                    End If
                End If
            Else
                ImportoLng = 0
                aLng = ",00"
            End If
            e.Graphics.DrawString(TotDaPagareIva & aLng, Arial10, Brushes.Black, 595 - (Int(TotImponibileS.ToString().Length) * 5) + ImportoLng, 840)

            Dim TotalConIva As Object
            TotalConIva = DaPagare + TotDaPagareIva
            ' The grand total printed at y 840 is the value read from DataGridView3 at column 1,
            ' row 0.
            TotalConIva = DataGridView3.Item(1, 0).Value
            ' The grand total uses the same one-comma test as the row amounts: no suffix and a
            ' shift of 20 if it has decimals, otherwise ",00".
            If UBound(Split(TotalConIva, ",")) = 1 Then
                ImportoLng = 20
                aLng = ""
            Else
                ImportoLng = 0
                aLng = ",00"
            End If
            e.Graphics.DrawString(TotalConIva & aLng, Arial10, Brushes.Black, 700 - (Int(TotalConIva.ToString().Length) * 5) + ImportoLng, 840)
            'Visualizzo la spese 
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                ' Each expense field is printed at a fixed x, and only the suffix is applied.
                ' Empty text splits into one element, so it prints as ",00".
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    ImportoLng = 10
                    aLng = "0"
                Else
                    If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                        ImportoLng = 20
                        aLng = "00"
                    Else
                        aLng = ""
                    End If
                End If
            Else
                ImportoLng = 0
                aLng = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & aLng, Arial10, Brushes.Black, 100, 840)

            'Visualizzo la spese 
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                ' The second expense field has the same padding rules and is printed at x 250.
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    ImportoLng = 10
                    aLng = "0"
                Else
                    If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                        ImportoLng = 20
                        aLng = "00"
                    Else
                        aLng = ""
                    End If
                End If
            Else
                ImportoLng = 0
                aLng = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & aLng, Arial10, Brushes.Black, 250, 840)

            'Visualizzo la spese 
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                ' The third expense field has the same padding rules and is printed at x 430.
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    ImportoLng = 10
                    aLng = "0"
                Else
                    If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                        ImportoLng = 20
                        aLng = "00"
                    Else
                        aLng = ""
                    End If
                End If
            Else
                ImportoLng = 0
                aLng = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & aLng, Arial10, Brushes.Black, 430, 840)

            ' The last page ends the job. The page state is reset from the current grid so that
            ' the next print starts again at page 1, row 0.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            ' Pages of 20 rows, rounded up. The 0.01 stops an exact multiple of 20 from adding a
            ' page. Example: 40 rows gives Int(2.99) = 2, and 41 rows gives Int(3.04) = 3.
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
            RIGHEfatte = 0
        Else
            ' More pages follow. ENDC keeps its value, so the next call starts at the first row
            ' not yet printed.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If

' This label is also reached by normal flow, so Err.Number tells a real error apart from a page
' that finished.
ErrHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & _
                vbNewLine & "Contattare il Fornitore del Software" & _
                " per segnalare l'errore.")

            ' One line is appended to Error.log in the application's startup folder with
            ' day/month/year, hour:minute, the error number, its location and its description.
            File.AppendAllText(Application.StartupPath() & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & ControlChars.NewLine)
        End If

        ' If an error stopped the method between ExecuteReader and the earlier Close, the reader
        ' is still open and is closed here.
        If myReaderDatiOrdinazione IsNot Nothing AndAlso Not myReaderDatiOrdinazione.IsClosed Then
            myReaderDatiOrdinazione.Close()
        End If
        ' The fonts are created on every page, so they are disposed on every page.
        Arial8.Dispose()
        Arial10.Dispose()
        Arial11bold.Dispose()
        SingleDoc.Dispose()
        TitleFont.Dispose()
        ResidualFont.Dispose()

    End Sub

    ''' <summary>
    ''' The current page, counted from 1. It is reset to 1 after the last page.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' Total pages. Compared with NumPagParziale to decide between the last-page row range and
    ''' footer or another page.
    ''' </summary>
    Dim NumPagine As Integer
    ''' <summary>
    ''' STARTC and ENDC bound the rows printed on the current page: STARTC inclusive, ENDC
    ''' exclusive.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' Rows printed so far in this job. The row loop stops drawing once it reaches NumeroRighe.
    ''' </summary>
    Dim RIGHEfatte As Integer
    Dim NumeroRighe As Integer

    ''' <summary>
    ''' Checks the grid for any row whose rate cell 6 equals "0" and sets ARTIVA and the exemption
    ''' controls to match.
    ''' </summary>
    Private Sub controlloartiva()
        'controllo la presenza di articoli senza iva
        Dim i As Integer
        ' The first row with rate "0" sets ARTIVA to 1, shows the exemption controls with
        ' ComboBox6 locked, and ends the scan. An empty grid skips the loop.
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Cells(6).Value = "0" Then
                ARTIVA = 1
                ComboBox6.Enabled = False
                ComboBox6.Visible = True
                TextBox13.Visible = True
                Label17.Visible = True
                Label18.Visible = True
                Exit Sub
            End If
        Next
        ' No row has rate "0", so ARTIVA is 0 and the exemption controls are hidden. PrintPage
        ' then leaves out the exemption line.
        ARTIVA = 0
        ComboBox6.Enabled = True
        ComboBox6.Visible = False
        TextBox13.Visible = False
        Label17.Visible = False
        Label18.Visible = False
    End Sub

End Class
