' Prints a fiscal receipt across one or more pages, in answer to PrintDocument2's PrintPage event,
' which printing keeps raising while HasMorePages is True. Each page gets the background image,
' the issuer details from the first DatiFatture row, customer and document data from the form's
' controls, and up to 20 rows of DataGridView1. The form-level fields STARTC, ENDC, NumeroRighe,
' NumPagParziale, NumPagine and RIGHEfatte carry the pagination between calls, and they must hold
' a first-page state before printing starts. The last page adds the grouped totals, taxes and
' extra charges, then resets those fields for the next print.
Partial Public Class VisualRicevutaFiscale
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument2_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Until error handling switches to L2, any failure here is skipped silently and the page
        ' goes on, for example a failure to open the connection or to draw the background image.
        On Error Resume Next
        Dim cmd As New OleDb.OleDbCommand
        ' A State of 0 is ConnectionState.Closed, so the connection is opened only when needed and
        ' then reused; it is not closed in this method.
        If Me.objConnection.State = 0 Then Me.objConnection.Open()
        cmd.Connection = Me.objConnection
        Dim Query As String
        Dim rowTesto As String
        Dim SPAZIOint As Integer = 0
        Dim SPAZIOstr As String
        ' Fonts are created on every page and disposed at the end, on both the normal path and the
        ' error path.
        Dim Fontm As New Drawing.Font("Arial", 8)
        Dim Fontg As New Drawing.Font("Arial", 10)
        Dim Fontgr As New Drawing.Font("Arial", 11, FontStyle.Bold)
        Dim FontG2 As New Drawing.Font("Arial", 10)
        Dim FontG10 As New Drawing.Font("Arial", 16, FontStyle.Bold)
        Dim FontG20 As New Drawing.Font("Arial", 7, FontStyle.Bold)
        ' LOGO
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        'Disegna il Logo
        'LOGO LETTO DALLA TABELLA
        On Error GoTo L2
        ' The On Error GoTo above also clears any error left by the Resume Next section, so L2
        ' reports only failures from here on. Only the first row of DatiFatture is read, and its
        ' columns are used by position: 10 is the logo file path and 1 to 9 are the issuer
        ' details.
        Query = "Select * FROM DatiFatture"
        Dim cmdCount As New OleDb.OleDbCommand(Query, Me.objConnection)
        Dim VLogo As System.Data.OleDb.OleDbDataReader
        VLogo = cmdCount.ExecuteReader
        VLogo.Read()
        Dim Persorso As String = VLogo.Item(10)
        If System.IO.File.Exists(Persorso) = True Then
            Dim ImgLogo As Drawing.Image = Drawing.Image.FromFile(Persorso)
            e.Graphics.DrawImage(ImgLogo, 40, 10, 200, 100)
            ' The image is disposed right after drawing, so the file does not stay held by
            ' Image.FromFile.
            ImgLogo.Dispose()
            rowTesto = VLogo.Item(1).ToString                                                                           '1 NomeAzienda
            e.Graphics.DrawString(rowTesto, FontG20, Brushes.Black, 40, 111)
            rowTesto = VLogo.Item(2).ToString & "   N° " & VLogo.Item(3).ToString                                       '2 Via Civico
            e.Graphics.DrawString(rowTesto, FontG20, Brushes.Black, 40, 121)
            rowTesto = "CAP " & VLogo.Item(4).ToString & " - " & VLogo.Item(5).ToString & " - " & VLogo.Item(6).ToString '4 Cap 5 Comune 6 Provincia
            e.Graphics.DrawString(rowTesto, FontG20, Brushes.Black, 40, 131)
            rowTesto = "Piva " & VLogo.Item(7).ToString & " - CF " & VLogo.Item(8).ToString                             '7 Partita Iva 8 Codice Fiscale
            e.Graphics.DrawString(rowTesto, FontG20, Brushes.Black, 40, 141)
            rowTesto = VLogo.Item(9).ToString                                                                           '9 Telefono
            e.Graphics.DrawString(rowTesto, FontG20, Brushes.Black, 40, 151)
        Else
            rowTesto = VLogo.Item(1).ToString                                                                           '1 NomeAzienda
            e.Graphics.DrawString(rowTesto, Fontgr, Brushes.Black, 40, 20)
            rowTesto = VLogo.Item(2).ToString & "   N° " & VLogo.Item(3).ToString                                       '2 Via Civico
            e.Graphics.DrawString(rowTesto, Fontgr, Brushes.Black, 40, 45)
            rowTesto = "CAP " & VLogo.Item(4).ToString & " - " & VLogo.Item(5).ToString & " - " & VLogo.Item(6).ToString '4 Cap 5 Comune 6 Provincia
            e.Graphics.DrawString(rowTesto, Fontgr, Brushes.Black, 40, 70)
            rowTesto = "Piva " & VLogo.Item(7).ToString & " - CF " & VLogo.Item(8).ToString                             '7 Partita Iva 8 Codice Fiscale
            e.Graphics.DrawString(rowTesto, Fontgr, Brushes.Black, 40, 95)
            rowTesto = VLogo.Item(9).ToString                                                                           '9 Telefono
            e.Graphics.DrawString(rowTesto, Fontgr, Brushes.Black, 40, 120)
        End If
        ' The reader is closed before the rest of the page is drawn; the error handler also closes
        ' it if a failure leaves it open.
        VLogo.Close()
        ' VERSANTE
        'CONTRIBUENTE
        rowTesto = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text                         'CogNome
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 450, 40)
        rowTesto = "Via " & TextBox4.Text & " N° " & TextBox5.Text                                      'Indirizzo
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 450, 60)
        rowTesto = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"                  'Cap Citta (prov)
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 450, 80)
        'DOMICILIO
        rowTesto = TextBox8.Text
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 505, 175)
        rowTesto = TextBox9.Text
        e.Graphics.DrawString(rowTesto, Fontm, Brushes.Black, 640, 175)
        ' CDate parses the date as GIORNO/ComboBox9/ComboBox1, so the result depends on the
        ' current culture's date order. An invalid combination jumps to L2 before any grid row is
        ' drawn.
        Dim DC As Date = CDate(GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text)
        'DOCUMENTO
        rowTesto = "Ricevuta Fiscale"
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 40, 175)
        rowTesto = ComboBox7.Text
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 210, 175)
        ' Assigning the Date to a String formats it with the current culture.
        rowTesto = DC
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 280, 175)
        'NUMERO PAGINATA
        rowTesto = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 375, 175)
        'FONDO PAGINA
        'Causale
        rowTesto = ComboBox4.Text
        e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 40, 240)
        'Numero Ricevuta
        If TextBox23.Text <> "" Then
            rowTesto = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 40, 205)
        End If
        ' The exemption line prints only while ComboBox6 is visible, so that control's visibility
        ' on the form decides whether the receipt shows it.
        If ComboBox6.Visible = True Then
            'ComboBox6
            rowTesto = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(rowTesto, Fontg, Brushes.Black, 40, 963)
        End If

        ' DATGRIDVIEW2 ProdottoNUMERORIGHE SOVRAPPOSTO ALLA GRIGLIA VISUALIZZATA
        'If ends we dont print anything  
        If (NumPagParziale >= NumPagine) Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If

        ' PRIMA RIGA TAVOLA
        For k As Integer = STARTC To ENDC - 1
            ' RIGHEfatte holds the index after the last printed row, so this skips any index at or
            ' past NumeroRighe.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' The vertical position subtracts the rows of earlier pages, so every page starts
                ' at y 280 and steps 25 units per row. On page 2, row 20 gives 280 + 500 - 500 =
                ' 280. The x position moves left 5 units per character of column 1, which roughly
                ' right-aligns that text.
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(0).Value & " " & DataGridView1.Rows(k).Cells(1).Value, Fontg, Brushes.Black, 460 - (Int(DataGridView1.Rows(k).Cells(1).Value.ToString.Length) * 5), 280 + (k * 25) - (((NumPagParziale * 20) - 20) * 25))
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(2).Value, Fontg, Brushes.Black, 40, 280 + (k * 25) - (((NumPagParziale * 20) - 20) * 25))
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(3).Value, Fontg, Brushes.Black, 148, 280 + (k * 25) - (((NumPagParziale * 20) - 20) * 25))
                'Data1
                If UBound(Split(DataGridView1.Rows(k).Cells(4).Value.ToString, ",")) = 1 Then
                    'SPAZIO DESTRA
                    SPAZIOint = 20
                    SPAZIOstr = ""
                Else
                    'SPAZIO DESTRA
                    SPAZIOint = 0
                    SPAZIOstr = ",00"
                End If
                ' A value with one comma already has decimals, so nothing is appended and it
                ' shifts 20 units right. Otherwise ",00" is appended with no shift. So "12,5"
                ' prints at 580 - 20 + 20 = 580, and "12" prints as "12,00" at 580 - 10 = 570.
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(4).Value & SPAZIOstr, Fontg, Brushes.Black, 580 - (Int(DataGridView1.Rows(k).Cells(4).Value.ToString.Length) * 5) + SPAZIOint, 280 + (k * 25) - (((NumPagParziale * 20) - 20) * 25))
                'Data2
                If UBound(Split(DataGridView1.Rows(k).Cells(5).Value.ToString, ",")) = 1 Then
                    'SPAZIO DESTRA
                    SPAZIOint = 20
                    SPAZIOstr = ""
                Else
                    'SPAZIO DESTRA
                    SPAZIOint = 0
                    SPAZIOstr = ",00"
                End If
                ' Column 5 follows the same padding rule, aligned on x 700.
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(5).Value & SPAZIOstr, Fontg, Brushes.Black, 700 - (Int(DataGridView1.Rows(k).Cells(5).Value.ToString.Length) * 5) + SPAZIOint, 280 + (k * 25) - (((NumPagParziale * 20) - 20) * 25))
                ' The guard above compares this value with NumeroRighe.
                RIGHEfatte = k + 1
            End If
        Next
        '-------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------
        'ULTIMA PAGINA
        'ULTIMA PAGINA
        'ULTIMA PAGINA
        'ULTIMA PAGINA
        'ULTIMA PAGINA
        'ULTIMA PAGINA
        If NumPagParziale >= NumPagine Then
            ' On the last page the whole grid is grouped, not just this page's rows. Each row's
            ' column 6 text is matched against FIVA1 to FIVA4; column 5 is summed into TOTALE1-4
            ' and column 7 into SOLO1-4.
            Dim TOTALE1 As Double = 0
            Dim TOTALE2 As Double = 0
            Dim TOTALE3 As Double = 0
            Dim TOTALE4 As Double = 0
            Dim IMPO1, IMPO2, IMPO3, IMPO4 As String
            Dim IVA1 As Double = 0
            Dim IVA2 As Double = 0
            Dim IVA3 As Double = 0
            Dim IVA4 As Double = 0
            Dim iva As Double = 0
            Dim SOLO1 As Double = 0
            Dim SOLO2 As Double = 0
            Dim SOLO3 As Double = 0
            Dim SOLO4 As Double = 0
            Dim IVAS1, IVAS2, IVAS3, IVAS4 As String
            Dim STRESULT As String = ""
            Dim STRESULT01 As String = ""
            Dim Doppio As Double
            Dim DOPPIO0 As Object
            Dim SI1 As Double
            For k As Integer = 0 To DataGridView1.RowCount - 1
                ' Select Case takes the first FIVA value equal to the cell text. Columns 5 and 7
                ' are converted to Double implicitly, so a non-numeric cell jumps to L2.
                Select Case DataGridView1.Rows(k).Cells(6).Value.ToString
                    Case FIVA1
                        TOTALE1 += DataGridView1.Rows(k).Cells(5).Value
                        SOLO1 += DataGridView1.Rows(k).Cells(7).Value()
                    Case FIVA2
                        TOTALE2 += DataGridView1.Rows(k).Cells(5).Value
                        SOLO2 += DataGridView1.Rows(k).Cells(7).Value()
                    Case FIVA3
                        TOTALE3 += DataGridView1.Rows(k).Cells(5).Value
                        SOLO3 += DataGridView1.Rows(k).Cells(7).Value()
                    Case FIVA4
                        TOTALE4 += DataGridView1.Rows(k).Cells(5).Value
                        SOLO4 += DataGridView1.Rows(k).Cells(7).Value()
                End Select
                iva += DataGridView1.Rows(k).Cells(7).Value()
                ' The bottom table is drawn once, when k reaches ENDC - 1. On the last page ENDC
                ' equals NumeroRighe, which the reset below sets to the grid's row count, so by
                ' then every row has been added.
                If k = ENDC - 1 Then
                    TOTALE1 = Math.Round(TOTALE1, 2, MidpointRounding.AwayFromZero)
                    TOTALE2 = Math.Round(TOTALE2, 2, MidpointRounding.AwayFromZero)
                    TOTALE3 = Math.Round(TOTALE3, 2, MidpointRounding.AwayFromZero)
                    TOTALE4 = Math.Round(TOTALE4, 2, MidpointRounding.AwayFromZero)
                    ' Formatting assumes a comma decimal separator. The substring keeps one digit
                    ' after the comma, and the checks below append "0" when ToString shows one
                    ' decimal, or ",00" when it shows none. So 12.5 prints as "12,50", shifted 10
                    ' units right; 12 prints as "12,00"; and 12.34 gets nothing appended.
                    IMPO1 = TOTALE1.ToString.Substring(0, TOTALE1.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTALE1, ",")) = 1 Then
                        'SPAZIO DESTRA
                        If TOTALE1.ToString.LastIndexOf(",") = TOTALE1.ToString.Length - 2 Then
                            SPAZIOint = 10
                            SPAZIOstr = "0"
                        ElseIf IMPO1.LastIndexOf(",") = IMPO1.Length - 1 Then
                            SPAZIOint = 20
                            SPAZIOstr = "00"
                        Else
                            SPAZIOstr = ""
                        End If
                    Else
                        'SPAZIO DESTRA
                        SPAZIOint = 0
                        SPAZIOstr = ",00"
                    End If
                    ' The FIVA1 row also shows ComboBox6's text next to the rate, and its tax
                    ' column is a fixed zero.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, Fontg, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(TOTALE1 & SPAZIOstr, Fontg, Brushes.Black, 210 - (Int(IMPO1.ToString.Length) * 5) + SPAZIOint, 873)
                    SPAZIOint = 0
                    ' IVA4 is set from the text "0,00", which is zero, so this group adds nothing
                    ' to SI1 below.
                    IVA4 = "0,00"
                    e.Graphics.DrawString(IVA4 & ",00", Fontg, Brushes.Black, 300 - (Int(IVA4.ToString.Length) * 5) + SPAZIOint, 873)
                    IMPO2 = TOTALE2.ToString.Substring(0, TOTALE2.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTALE2, ",")) = 1 Then
                        'SPAZIO DESTRA
                        If TOTALE2.ToString.LastIndexOf(",") = TOTALE2.ToString.Length - 2 Then
                            SPAZIOint = 10
                            SPAZIOstr = "0"
                        ElseIf IMPO2.LastIndexOf(",") = IMPO2.Length - 1 Then
                            SPAZIOint = 20
                            SPAZIOstr = "00"
                        Else
                            SPAZIOstr = ""
                        End If
                    Else
                        'SPAZIO DESTRA
                        SPAZIOint = 0
                        SPAZIOstr = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", Fontg, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(TOTALE2 & SPAZIOstr, Fontg, Brushes.Black, 210 - (Int(IMPO2.ToString.Length) * 5) + SPAZIOint, 895)
                    ' Each remaining group's tax is (its total minus its column 7 sum) / 100 times
                    ' the rate, rounded to cents. With TOTALE2 122, SOLO2 22 and FIVA2 22, that
                    ' gives 100 / 100 * 22 = 22. IVA1 belongs to FIVA2, IVA2 to FIVA3 and IVA3 to
                    ' FIVA4.
                    IVA1 = ((TOTALE2 - SOLO2) / 100) * FIVA2
                    IVA1 = Math.Round(IVA1, 2, MidpointRounding.AwayFromZero)
                    IVAS1 = IVA1.ToString.Substring(0, IVA1.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA1, ",")) = 1 Then
                        'SPAZIO DESTRA
                        If IVA1.ToString.LastIndexOf(",") = IVA1.ToString.Length - 2 Then
                            SPAZIOint = 10
                            SPAZIOstr = "0"
                        ElseIf IVAS1.LastIndexOf(",") = IVAS1.Length - 1 Then
                            SPAZIOint = 20
                            SPAZIOstr = "00"
                        Else
                            SPAZIOstr = ""
                        End If
                    Else
                        'SPAZIO DESTRA
                        SPAZIOint = 0
                        SPAZIOstr = ",00"
                    End If
                    e.Graphics.DrawString(IVA1 & SPAZIOstr, Fontg, Brushes.Black, 300 - (Int(IVAS1.ToString.Length) * 5) + SPAZIOint, 895)
                    IMPO3 = TOTALE3.ToString.Substring(0, TOTALE3.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTALE3, ",")) = 1 Then
                        'SPAZIO DESTRA
                        If TOTALE3.ToString.LastIndexOf(",") = TOTALE3.ToString.Length - 2 Then
                            SPAZIOint = 10
                            SPAZIOstr = "0"
                        ElseIf IMPO3.LastIndexOf(",") = IMPO3.Length - 1 Then
                            SPAZIOint = 20
                            SPAZIOstr = "00"
                        Else
                            SPAZIOstr = ""
                        End If
                    Else
                        'SPAZIO DESTRA
                        SPAZIOint = 0
                        SPAZIOstr = ",00"
                    End If
                    ' Each group has its own row, 22 units below the previous one: 873, 895, 917
                    ' and 939.
                    e.Graphics.DrawString(FIVA3 & "%", Fontg, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(TOTALE3 & SPAZIOstr, Fontg, Brushes.Black, 210 - (Int(IMPO3.ToString.Length) * 5) + SPAZIOint, 917)
                    IVA2 = ((TOTALE3 - SOLO3) / 100) * FIVA3
                    IVA2 = Math.Round(IVA2, 2, MidpointRounding.AwayFromZero)
                    IVAS2 = IVA2.ToString.Substring(0, IVA2.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA2, ",")) = 1 Then
                        'SPAZIO DESTRA
                        If IVA2.ToString.LastIndexOf(",") = IVA2.ToString.Length - 2 Then
                            SPAZIOint = 10
                            SPAZIOstr = "0"
                        ElseIf IVAS2.LastIndexOf(",") = IVAS2.Length - 1 Then
                            SPAZIOint = 20
                            SPAZIOstr = "00"
                        Else
                            SPAZIOstr = ""
                        End If
                    Else
                        'SPAZIO DESTRA
                        SPAZIOint = 0
                        SPAZIOstr = ",00"
                    End If
                    e.Graphics.DrawString(IVA2 & SPAZIOstr, Fontg, Brushes.Black, 300 - (Int(IVAS2.ToString.Length) * 5) + SPAZIOint, 917)
                    IMPO4 = TOTALE4.ToString.Substring(0, TOTALE4.ToString.IndexOf(",") + 2)
                    If UBound(Split(IMPO4, ",")) = 1 Then
                        'SPAZIO DESTRA
                        If TOTALE4.ToString.LastIndexOf(",") = TOTALE4.ToString.Length - 2 Then
                            SPAZIOint = 10
                            SPAZIOstr = "0"
                        ElseIf IMPO4.LastIndexOf(",") = IMPO4.Length - 1 Then
                            SPAZIOint = 20
                            SPAZIOstr = "00"
                        Else
                            SPAZIOstr = ""
                        End If
                    Else
                        'SPAZIO DESTRA
                        SPAZIOint = 0
                        SPAZIOstr = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", Fontg, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(TOTALE4 & SPAZIOstr, Fontg, Brushes.Black, 210 - (Int(IMPO4.ToString.Length) * 5) + SPAZIOint, 939)
                    IVA3 = ((TOTALE4 - SOLO4) / 100) * FIVA4
                    IVA3 = Math.Round(IVA3, 2, MidpointRounding.AwayFromZero)
                    IVAS3 = IVA3.ToString.Substring(0, IVA3.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA3, ",")) = 1 Then
                        'SPAZIO DESTRA
                        If IVA3.ToString.LastIndexOf(",") = IVA3.ToString.Length - 2 Then
                            SPAZIOint = 10
                            SPAZIOstr = "0"
                        ElseIf IVAS3.LastIndexOf(",") = IVAS3.Length - 1 Then
                            SPAZIOint = 20
                            SPAZIOstr = "00"
                        Else
                            SPAZIOstr = ""
                        End If
                    Else
                        'SPAZIO DESTRA
                        SPAZIOint = 0
                        SPAZIOstr = ",00"
                    End If
                    e.Graphics.DrawString(IVA3 & SPAZIOstr, Fontg, Brushes.Black, 300 - (Int(IVAS3.ToString.Length) * 5) + SPAZIOint, 939)
                End If
            Next
            'PER CRESCITA PRODUZIONE
            iva = Math.Round(SOLO1 + SOLO2 + SOLO3 + SOLO4, 2, MidpointRounding.AwayFromZero)
            IVAS4 = iva.ToString.Substring(0, iva.ToString.IndexOf(",") + 2)
            If UBound(Split(iva, ",")) = 1 Then
                'SPAZIO DESTRA
                If iva.ToString.LastIndexOf(",") = iva.ToString.Length - 2 Then
                    SPAZIOint = 10
                    SPAZIOstr = "0"
                ElseIf IVAS4.LastIndexOf(",") = IVAS4.Length - 1 Then
                    SPAZIOint = 20
                    SPAZIOstr = "00"
                Else
                    SPAZIOstr = ""
                End If
            Else
                'SPAZIO DESTRA
                SPAZIOint = 0
                SPAZIOstr = ",00"
            End If
            ' The column 7 total is drawn at y 807, around x 250.
            e.Graphics.DrawString(iva & SPAZIOstr, Fontg, Brushes.Black, 250 - (Int(IVAS4.ToString.Length) * 5) + SPAZIOint, 807)

            ' DOPPIO0 is an Object holding the rounded sum of the four group totals; it is drawn
            ' on the same row, around x 90.
            DOPPIO0 = Math.Round(TOTALE1 + TOTALE2 + TOTALE3 + TOTALE4, 2, MidpointRounding.AwayFromZero)
            STRESULT = DOPPIO0.ToString.Substring(0, DOPPIO0.ToString.IndexOf(",") + 2)
            If UBound(Split(DOPPIO0, ",")) = 1 Then
                'SPAZIO DESTRA
                If DOPPIO0.ToString.LastIndexOf(",") = DOPPIO0.ToString.Length - 2 Then
                    SPAZIOint = 10
                    SPAZIOstr = "0"
                ElseIf STRESULT.LastIndexOf(",") = STRESULT.Length - 1 Then
                    SPAZIOint = 20
                    SPAZIOstr = "00"
                Else
                    SPAZIOstr = ""
                End If
            Else
                'SPAZIO DESTRA
                SPAZIOint = 0
                SPAZIOstr = ",00"
            End If
            e.Graphics.DrawString(DOPPIO0 & SPAZIOstr, Fontg, Brushes.Black, 90 - (Int(STRESULT.ToString.Length) * 5) + SPAZIOint, 807)
            ' The taxable amount is the gross total minus the column 7 tax, plus stamp duty,
            ' shipping and packaging. Multiplying the text by 1 makes Visual Basic convert it to a
            ' number. Empty text counts as zero; non-numeric text raises an error and jumps to L2.
            Doppio = DOPPIO0 - iva + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' For example, a grand total of 122, a column 7 total of 22, stamp duty of 2 and the
            ' other two boxes empty give 102, drawn at x 700.
            Doppio = Math.Round(Doppio, 2, MidpointRounding.AwayFromZero)
            STRESULT01 = Doppio.ToString.Substring(0, Doppio.ToString.IndexOf(",") + 2)
            If UBound(Split(Doppio, ",")) = 1 Then
                'SPAZIO DESTRA
                If Doppio.ToString.LastIndexOf(",") = Doppio.ToString.Length - 2 Then
                    SPAZIOint = 10
                    SPAZIOstr = "0"
                ElseIf STRESULT01.LastIndexOf(",") = STRESULT01.Length - 1 Then
                    SPAZIOint = 20
                    SPAZIOstr = "00"
                Else
                    SPAZIOstr = ""
                End If
            Else
                'SPAZIO DESTRA
                SPAZIOint = 0
                SPAZIOstr = ",00"
            End If
            e.Graphics.DrawString(Doppio & SPAZIOstr, Fontg, Brushes.Black, 700 - (Int(Doppio.ToString.Length) * 5) + SPAZIOint, 807)
            ' SI1 adds the computed group taxes; since IVA4 is zero, it equals IVA1 + IVA2 + IVA3.
            SI1 = Math.Round(IVA1 + IVA2 + IVA3 + IVA4, 2, MidpointRounding.AwayFromZero)
            STRESULT01 = SI1.ToString.Substring(0, SI1.ToString.IndexOf(",") + 2)
            If UBound(Split(SI1, ",")) = 1 Then
                'SPAZIO DESTRA
                If SI1.ToString.LastIndexOf(",") = SI1.ToString.Length - 2 Then
                    SPAZIOint = 10
                    SPAZIOstr = "0"
                ElseIf STRESULT01.LastIndexOf(",") = STRESULT01.Length - 1 Then
                    SPAZIOint = 20
                    SPAZIOstr = "00"
                Else
                    SPAZIOstr = ""
                End If
            Else
                'SPAZIO DESTRA
                SPAZIOint = 0
                SPAZIOstr = ",00"
            End If
            e.Graphics.DrawString(SI1 & SPAZIOstr, Fontg, Brushes.Black, 595 - (Int(STRESULT01.ToString.Length) * 5) + SPAZIOint, 840)
            DOPPIO0 = Doppio + SI1
            ' DataGridView3's indexer takes the column first, so the amount drawn at x 700 on row
            ' y 840 is column 1 of row 0.
            DOPPIO0 = DataGridView3(1, 0).Value
            ' This amount uses the simpler row-amount rule: a comma means shift 20 units with no
            ' suffix, no comma means append ",00".
            If UBound(Split(DOPPIO0, ",")) = 1 Then
                'SPAZIO DESTRA
                SPAZIOint = 20
                SPAZIOstr = ""
            Else
                'SPAZIO DESTRA
                SPAZIOint = 0
                SPAZIOstr = ",00"
            End If
            e.Graphics.DrawString(DOPPIO0 & SPAZIOstr, Fontg, Brushes.Black, 700 - (Int(DOPPIO0.ToString.Length) * 5) + SPAZIOint, 840)


            'Marca da Bollo
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                'SPAZIO DESTRA
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    ' The typed text is padded to two decimals: "2" becomes "2,00", "2,5" becomes
                    ' "2,50" and "2," becomes "2,00".
                    SPAZIOint = 10
                    SPAZIOstr = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    SPAZIOint = 20
                    SPAZIOstr = "00"
                Else
                    SPAZIOstr = ""
                End If
            Else
                'SPAZIO DESTRA
                SPAZIOint = 0
                SPAZIOstr = ",00"
            End If
            ' Stamp duty prints at a fixed x of 100, so SPAZIOint has no effect on these three
            ' charges.
            e.Graphics.DrawString(TextBox15.Text & SPAZIOstr, Fontg, Brushes.Black, 100, 840)

            'Spese di porto
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                'SPAZIO DESTRA
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    SPAZIOint = 10
                    SPAZIOstr = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    SPAZIOint = 20
                    SPAZIOstr = "00"
                Else
                    SPAZIOstr = ""
                End If
            Else
                'SPAZIO DESTRA
                SPAZIOint = 0
                SPAZIOstr = ",00"
            End If
            ' Shipping in TextBox16 and packaging in TextBox17 use the same padding, at x 250 and
            ' x 430.
            e.Graphics.DrawString(TextBox16.Text & SPAZIOstr, Fontg, Brushes.Black, 250, 840)

            'Imballaggio
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                'SPAZIO DESTRA
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    SPAZIOint = 10
                    SPAZIOstr = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    SPAZIOint = 20
                    SPAZIOstr = "00"
                Else
                    SPAZIOstr = ""
                End If
            Else
                'SPAZIO DESTRA
                SPAZIOint = 0
                SPAZIOstr = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & SPAZIOstr, Fontg, Brushes.Black, 430, 840)
            ' Ending the job resets the pagination fields, so the next print starts at row 0 on
            ' page 1. NumPagine is Int(1 + rows / 20 - 0.01): 20 rows give Int(1.99) = 1, 21 rows
            ' give Int(2.04) = 2, and 0 rows give 0.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
            RIGHEfatte = 0
            'If we're not ends we print next page
        Else
            ' Setting HasMorePages makes PrintDocument raise PrintPage again. The incremented page
            ' number then sets the next call's row range and vertical offset.
            e.HasMorePages = True
            NumPagParziale += 1
        End If
' L2 is reached both by falling through after a normal page and by a jump from an error; only a
' nonzero Err.Number means a failure. On the error path HasMorePages keeps its default False, so
' printing stops.
L2:
        If Err.Number <> 0 Then
            If VLogo IsNot Nothing AndAlso Not VLogo.IsClosed Then VLogo.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The log line is appended to Error.log in the startup folder, which is created if
            ' missing. It holds the date, time, error number, Err.Erl, form name and description.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        ' Both the normal path and the error path fall through to here, so the fonts are always
        ' disposed.
        Fontm.Dispose() : Fontg.Dispose() : Fontgr.Dispose() : FontG2.Dispose() : FontG10.Dispose() : FontG20.Dispose()
    End Sub
End Class
