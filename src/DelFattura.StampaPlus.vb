' Draws one invoice page for each PrintPage event with GDI+: a full-page background image, a
' company header read from the database, customer and invoice details from the form's controls,
' and the item rows from DataGridView1. Paging state lives in form-level fields (STARTC, ENDC,
' NumPagParziale, NumPagine, NumeroRighe, RIGHEfatte, RigaI) that persist between events, so each
' page continues where the previous one stopped. Those fields and RigheAssegnatePerPagina must be
' set before the first page. The final page prints the VAT breakdown and totals, then resets the
' fields and recounts the lines for the next print. Amounts are handled as text with a comma
' decimal separator and are right-aligned by moving x left five units per character.
Partial Public Class DelFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page. Setting e.HasMorePages to True makes the PrintDocument raise the
    ''' event again for the next page. Row and page positions are not passed between calls; they are
    ''' carried only by the shared form fields.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Only the background drawing is covered by Resume Next, so a missing or failing
        ' background image does not stop the page.
        On Error Resume Next

        'stampo la fattura 

        Dim mycommand As New OleDb.OleDbCommand
        ' The connection is opened here if needed and is left open when the method ends.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        mycommand.Connection = objConnection
        Dim sql As String
        Dim testo As String
        Dim posizione As Integer
        Dim resto As Integer
        Dim cd As String
        Dim MyFont As New Drawing.Font("Arial", 8)
        Dim MyFont10 As New Drawing.Font("Arial", 10)
        Dim MyFont11 As New Drawing.Font("Arial", 11, FontStyle.Bold)
        Dim MyFont12 As New Drawing.Font("Arial", 10)
        Dim MyFont16 As New Drawing.Font("Arial", 16, FontStyle.Bold)
        Dim MyFontINT As New Drawing.Font("Arial", 7, FontStyle.Bold)
        ' The background is stretched over 800 by 1200 units starting at the top-left corner, and
        ' everything below is drawn on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here on, any runtime error jumps to L2, where readers and fonts are released and
        ' the error is reported.
        On Error GoTo L2
        '**********Intestazione
        sql = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione =?)"
        Dim comando As New OleDb.OleDbCommand(sql, objConnection)
        ' OleDb parameters are positional, so these three values must be added in the same order
        ' as the placeholders: number, year, then numbering series.
        comando.Parameters.AddWithValue("?", ComboBox7.Text)
        comando.Parameters.AddWithValue("?", ComboBox1.Text)
        comando.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim leggi As OleDb.OleDbDataReader
        leggi = comando.ExecuteReader
        ' Only the first matching row is used. If no invoice matches, reading Item(0) raises an
        ' error and control goes to L2.
        leggi.Read()
        Dim Num As Integer = leggi.Item(0)
        leggi.Close()

        ' Num is an Integer taken from the previous query, so only digits are concatenated into
        ' this SQL text.
        sql = "Select * FROM IntestazioneFattura Where Fattura=" & Num
        Dim comander As New OleDb.OleDbCommand(sql, objConnection)
        Dim leggir As OleDb.OleDbDataReader
        leggir = comander.ExecuteReader
        leggir.Read()
        ' Column 10 of the header row holds the logo file path. Whether that file exists decides
        ' which of the two header layouts is used.
        Dim Logo_PATH As String = leggir.Item(10)
        'verifico se c'è il logo
        If System.IO.File.Exists(Logo_PATH) Then
            'se c'è
            'carico il logo selezionato
            Dim logoImg As System.Drawing.Image = System.Drawing.Image.FromFile(Logo_PATH)
            ' With a logo, the logo fills the top-left area and the company lines follow below it
            ' in the 7-point bold font, 10 units apart from y 111 to y 151.
            e.Graphics.DrawImage(logoImg, 40, 10, 200, 100)
            logoImg.Dispose()
            testo = leggir.Item(1).ToString
            e.Graphics.DrawString(testo, MyFontINT, Brushes.Black, 40, 111)
            testo = leggir.Item(2).ToString & "   N° " & leggir.Item(3).ToString
            e.Graphics.DrawString(testo, MyFontINT, Brushes.Black, 40, 121)
            testo = "CAP " & leggir.Item(4).ToString & " - " & leggir.Item(5).ToString & " - " & leggir.Item(6).ToString
            e.Graphics.DrawString(testo, MyFontINT, Brushes.Black, 40, 131)
            testo = "Piva " & leggir.Item(7).ToString & " - CF " & leggir.Item(8).ToString
            e.Graphics.DrawString(testo, MyFontINT, Brushes.Black, 40, 141)
            ' The registration line is printed only when column 9 has text, in both layouts.
            If leggir.Item(9).ToString <> "" Then
                testo = "Reg. Sanità N° " & leggir.Item(9).ToString
                e.Graphics.DrawString(testo, MyFontINT, Brushes.Black, 40, 151)
            End If
        Else
            ' Without a logo, the same company lines start at the top in the 11-point bold font,
            ' 25 units apart from y 20 to y 120.
            testo = leggir.Item(1).ToString
            e.Graphics.DrawString(testo, MyFont11, Brushes.Black, 40, 20)
            testo = leggir.Item(2).ToString & "   N° " & leggir.Item(3).ToString
            e.Graphics.DrawString(testo, MyFont11, Brushes.Black, 40, 45)
            testo = "CAP " & leggir.Item(4).ToString & " - " & leggir.Item(5).ToString & " - " & leggir.Item(6).ToString
            e.Graphics.DrawString(testo, MyFont11, Brushes.Black, 40, 70)
            testo = "Piva " & leggir.Item(7).ToString & " - CF " & leggir.Item(8).ToString
            e.Graphics.DrawString(testo, MyFont11, Brushes.Black, 40, 95)
            If leggir.Item(9).ToString <> "" Then
                testo = "Reg. Sanità N° " & leggir.Item(9).ToString
                e.Graphics.DrawString(testo, MyFont11, Brushes.Black, 40, 120)
            End If
        End If
        ' The header reader is closed here, before the customer block, which comes from text boxes
        ' and needs no database access.
        leggir.Close()
        testo = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        ' The customer address block sits in the right-hand column at x 450, at y 40, 60 and 80.
        e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 450, 40)
        testo = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 450, 60)
        testo = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 450, 80)
        '**********end intestazione

        '***********centro
        testo = TextBox8.Text
        e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 505, 175)

        testo = TextBox9.Text
        e.Graphics.DrawString(testo, MyFont, Brushes.Black, 640, 175)

        Dim data As Date
        ' The date is built as day/month/year text and converted implicitly to Date. Text that
        ' does not form a valid date raises an error and jumps to L2.
        data = Giorno & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        testo = "Fattura"
        e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 40, 175)
        ' The invoice number format depends on the year. Before 2013 it is number/series at a
        ' fixed x. From 2013 on, the year is inserted and the text is moved left by five units per
        ' character. For example, "15/2014/A" has 9 characters and starts at x 165.
        If Int(ComboBox1.Text) < 2013 Then
            ' A series made of a single space counts as no series, and the number is then printed
            ' without a suffix.
            If ComboBox10.Text <> " " Then
                testo = ComboBox7.Text & "/" & ComboBox10.Text
            Else
                testo = ComboBox7.Text
            End If
            e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 210, 175)
        Else
            If ComboBox10.Text <> " " Then
                testo = ComboBox7.Text & "/" & ComboBox1.Text & "/" & ComboBox10.Text
            Else
                testo = ComboBox7.Text & "/" & ComboBox1.Text
            End If
            e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 210 - testo.Length * 5, 175)
        End If


        testo = data
        e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 280, 175)
        ' Prints the page position as current page over total pages, for example "2/3".
        testo = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 375, 175)

        testo = ComboBox4.Text
        e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 40, 240)
        If TextBox23.Text <> "" Then
            testo = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 40, 205)
        End If
        If CheckBox4.Checked = True Then
            testo = "Iva per Cassa"
            e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 265, 205)
        End If
        ' The exemption note is printed near the bottom only when ComboBox6 is visible on the
        ' form.
        If ComboBox6.Visible = True Then
            testo = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 40, 963)
        End If
        '********************************
        '***********Contenuto fattura
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If

        For I = STARTC To ENDC - 1
            ' Stops drawing once RIGHEfatte has reached the NumeroRighe lines counted for the
            ' whole invoice.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                testo = DataGridView1.Rows(RigaI).Cells(2).Value
                e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 40, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                'verifico lunghezza descrizione
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    'case in cui la descrizione occupa 1 riga
                    testo = DataGridView1.Rows(RigaI).Cells(3).Value
                    e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 148, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    'verifico presenza delle decine
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        resto = 20
                        cd = ""
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    testo = DataGridView1.Rows(RigaI).Cells(4).Value & cd
                    ' The x offset uses the length of the cell text before ",00" is added.
                    e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + resto, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    'verifico presenza delle decine
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        resto = 20
                        cd = ""
                    Else
                        resto = 0
                        cd = ",00"
                    End If

                    testo = DataGridView1.Rows(RigaI).Cells(5).Value & cd
                    e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + resto, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    ' A one-line item uses one of the lines counted in NumeroRighe.
                    RIGHEfatte += 1
                Else
                    'case in cui la descrizione occupa + righe

                    Dim rigd As Integer
                    ' A long description is cut into 35-character chunks. A 70-character text
                    ' gives Int(70/35)+1 = 3 lines, characters 0-34, 35-69 and an empty last one.
                    rigd = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1

                    'rigd conta le righe occupate dalla descrizione della voce che stiamo stampando
                    'avvio il ciclo per scrivere le varie righe
                    Dim leftS As Integer = 0 'left della sostringa
                    For II = 0 To rigd - 1

                        ' A chunk is a full 35 characters while the text still goes past the end
                        ' of that chunk.
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > (II + 1) * 35 Then
                            leftS = 35

                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * (II), leftS), MyFont10, Brushes.Black, 148, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                            I += 1
                        Else
                            Dim LRV As Integer 'lunghezza rimanente della descrizione
                            LRV = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - (II) * 35
                            leftS = LRV
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * (II), leftS), MyFont10, Brushes.Black, 148, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                        End If

                    Next
                    ' Adds rigd, the same count per row that the recount after the last page uses,
                    ' so RIGHEfatte and NumeroRighe stay in step.
                    RIGHEfatte += rigd
                    'verifico presenza delle decine
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        resto = 20
                        cd = ""
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    testo = DataGridView1.Rows(RigaI).Cells(4).Value & cd
                    e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + resto, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    'verifico presenza delle decine
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        resto = 20
                        cd = ""
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    testo = DataGridView1.Rows(RigaI).Cells(5).Value & cd
                    e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + resto, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                End If

                testo = DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value
                ' Columns 0 and 1 are joined and moved left by five units per character of column
                ' 1 only.
                e.Graphics.DrawString(testo, MyFont10, Brushes.Black, 460 - Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
            End If
            ' Moves to the next grid row on every loop pass, including passes where the RIGHEfatte
            ' guard skipped drawing.
            RigaI += 1
        Next
        '************totali
        If NumPagParziale = NumPagine Then
            Dim TotalCI1 As Double = 0
            Dim TotalCI2 As Double = 0
            Dim TotalCI3 As Double = 0
            Dim TotalCI4 As Double = 0
            Dim TotalIVAD1 As Double = 0
            Dim TotalIVAD2 As Double = 0
            Dim TotalIVAD3 As Double = 0
            Dim TotalIVAD4 As Double = 0
            Dim TotalCAT As Double = 0
            Dim TotalCA1 As Double = 0
            Dim TotalCA2 As Double = 0
            Dim TotalCA3 As Double = 0
            Dim TotalCA4 As Double = 0
            Dim TxtTemp As String = ""
            Dim TOTALEIMPONIBILE_SENZA_IVA As String = ""
            ' Groups rows by the rate text in column 6, compared with FIVA1 to FIVA4. A row
            ' matches at most one group: column 5 goes to that group's taxable amount and column 7
            ' to that group's deducted amount.
            For ii As Integer = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(ii).Cells(6).Value.ToString
                    Case FIVA1
                        TotalCI1 += DataGridView1.Rows(ii).Cells(5).Value
                        TotalCA1 += DataGridView1.Rows(ii).Cells(7).Value
                    Case FIVA2
                        TotalCI2 += DataGridView1.Rows(ii).Cells(5).Value
                        TotalCA2 += DataGridView1.Rows(ii).Cells(7).Value
                    Case FIVA3
                        TotalCI3 += DataGridView1.Rows(ii).Cells(5).Value
                        TotalCA3 += DataGridView1.Rows(ii).Cells(7).Value
                    Case FIVA4
                        TotalCI4 += DataGridView1.Rows(ii).Cells(5).Value
                        TotalCA4 += DataGridView1.Rows(ii).Cells(7).Value
                End Select
                TotalCAT += DataGridView1.Rows(ii).Cells(7).Value

                ' The grouped totals are printed only on the last pass of this loop, when every
                ' row has been added.
                If ii = DataGridView1.RowCount - 1 Then
                    TotalCI1 = Math.Round(TotalCI1, 2, MidpointRounding.AwayFromZero)
                    TotalCI2 = Math.Round(TotalCI2, 2, MidpointRounding.AwayFromZero)
                    TotalCI3 = Math.Round(TotalCI3, 2, MidpointRounding.AwayFromZero)
                    TotalCI4 = Math.Round(TotalCI4, 2, MidpointRounding.AwayFromZero)
                    'Metto questa istruzione perchè ho scoperto che i totali verrebbero visualizzati 
                    'tante volte quanto vale DataGridView1.RowCount tenuto conto del fatto che il primo giro dà valore 0 all'articolo
                    '*********MODIFICA FONDAMENTALE PER CALCOLO IVA SU PIù PAGINE
                    TxtTemp = FinoADueDecimali(TotalCI1.ToString)
                    ' Pads the decimals to two places. A comma followed by one digit gets "0" and
                    ' moves right 10 units. A trailing comma gets "00" and moves 20 units. No
                    ' comma gets ",00". For example, 12.5 prints as "12,50" at 210 - 20 + 10 =
                    ' 200.
                    If UBound(Split(TotalCI1, ",")) = 1 Then
                        If TxtTemp.LastIndexOf(",") = TxtTemp.Length - 2 Then
                            resto = 10
                            cd = "0"
                        Else
                            If TxtTemp.LastIndexOf(",") = TxtTemp.Length - 1 Then
                                resto = 20
                                cd = "00"
                            Else
                                cd = ""
                            End If
                        End If
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    ' The first rate's row also shows ComboBox6's text next to the percentage.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, MyFont10, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(TotalCI1 & cd, MyFont10, Brushes.Black, 210 - Int(TxtTemp.ToString.Length) * 5 + resto, 873)
                    '**********************
                    resto = 0
                    ' The first rate's VAT is set to zero rather than computed, so it adds nothing
                    ' to TOTIVA.
                    TotalIVAD1 = "0,00"
                    e.Graphics.DrawString(TotalIVAD1 & ",00", MyFont10, Brushes.Black, 300 - Int(TotalIVAD1.ToString.Length) * 5 + resto, 873)

                    TxtTemp = FinoADueDecimali(TotalCI2.ToString)
                    If UBound(Split(TotalCI2, ",")) = 1 Then
                        If TxtTemp.LastIndexOf(",") = TxtTemp.Length - 2 Then
                            resto = 10
                            cd = "0"
                        Else
                            If TxtTemp.LastIndexOf(",") = TxtTemp.Length - 1 Then
                                resto = 20
                                cd = "00"
                            Else
                                cd = ""
                            End If
                        End If
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", MyFont10, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(TotalCI2 & cd, MyFont10, Brushes.Black, 210 - Int(TxtTemp.ToString.Length) * 5 + resto, 895)
                    '**********************
                    TotalIVAD2 = (TotalCI2 - TotalCA2) / 100 * FIVA2
                    'arrotondo l'iva
                    TotalIVAD2 = Math.Round(TotalIVAD2, 2, MidpointRounding.AwayFromZero)
                    Dim cis As String = FinoADueDecimali(TotalIVAD2.ToString)
                    If UBound(Split(TotalIVAD2, ",")) = 1 Then
                        If cis.LastIndexOf(",") = cis.Length - 2 Then
                            resto = 10
                            cd = "0"
                        Else
                            If cis.LastIndexOf(",") = cis.Length - 1 Then
                                resto = 20
                                cd = "00"
                            Else
                                cd = ""
                            End If
                        End If
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    e.Graphics.DrawString(TotalIVAD2 & cd, MyFont10, Brushes.Black, 300 - Int(cis.ToString.Length) * 5 + resto, 895)

                    TxtTemp = FinoADueDecimali(TotalCI3.ToString)
                    If UBound(Split(TotalCI3, ",")) = 1 Then
                        If TxtTemp.LastIndexOf(",") = TxtTemp.Length - 2 Then
                            resto = 10
                            cd = "0"
                        Else
                            If TxtTemp.LastIndexOf(",") = TxtTemp.Length - 1 Then
                                resto = 20
                                cd = "00"
                            Else
                                cd = ""
                            End If
                        End If
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", MyFont10, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(TotalCI3 & cd, MyFont10, Brushes.Black, 210 - Int(TxtTemp.ToString.Length) * 5 + resto, 917)
                    '*************************
                    TotalIVAD3 = (TotalCI3 - TotalCA3) / 100 * FIVA3
                    'arrotondo l'iva
                    TotalIVAD3 = Math.Round(TotalIVAD3, 2, MidpointRounding.AwayFromZero)
                    Dim cia As String = FinoADueDecimali(TotalIVAD3.ToString)
                    If UBound(Split(TotalIVAD3, ",")) = 1 Then
                        If cia.LastIndexOf(",") = cia.Length - 2 Then
                            resto = 10
                            cd = "0"
                        Else
                            If cia.LastIndexOf(",") = cia.Length - 1 Then
                                resto = 20
                                cd = "00"
                            Else
                                cd = ""
                            End If
                        End If
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    e.Graphics.DrawString(TotalIVAD3 & cd, MyFont10, Brushes.Black, 300 - Int(cia.ToString.Length) * 5 + resto, 917)

                    TxtTemp = FinoADueDecimali(TotalCI4.ToString)
                    ' This group checks the trimmed TxtTemp for a comma, while the other groups
                    ' check the Double value itself.
                    If UBound(Split(TxtTemp, ",")) = 1 Then
                        If TxtTemp.LastIndexOf(",") = TxtTemp.Length - 2 Then
                            resto = 10
                            cd = "0"
                        Else
                            If TxtTemp.LastIndexOf(",") = TxtTemp.Length - 1 Then
                                resto = 20
                                cd = "00"
                            Else
                                cd = ""
                            End If
                        End If
                    Else
                        resto = 0
                        cd = ",00"
                    End If


                    e.Graphics.DrawString(FIVA4 & "%", MyFont10, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(TotalCI4 & cd, MyFont10, Brushes.Black, 210 - Int(TxtTemp.ToString.Length) * 5 + resto, 939)
                    '***************
                    TotalIVAD4 = (TotalCI4 - TotalCA4) / 100 * FIVA4
                    'arrotondo l'iva
                    TotalIVAD4 = Math.Round(TotalIVAD4, 2, MidpointRounding.AwayFromZero)
                    Dim ciaq As String = FinoADueDecimali(TotalIVAD4.ToString)
                    If UBound(Split(TotalIVAD4, ",")) = 1 Then
                        If ciaq.LastIndexOf(",") = ciaq.Length - 2 Then
                            resto = 10
                            cd = "0"
                        Else
                            If ciaq.LastIndexOf(",") = ciaq.Length - 1 Then
                                resto = 20
                                cd = "00"
                            Else
                                cd = ""
                            End If
                        End If
                    Else
                        resto = 0
                        cd = ",00"
                    End If
                    e.Graphics.DrawString(TotalIVAD4 & cd, MyFont10, Brushes.Black, 300 - Int(ciaq.ToString.Length) * 5 + resto, 939)
                End If
            Next

            '****************************************************************',
            TotalCAT = Math.Round(TotalCA1 + TotalCA2 + TotalCA3 + TotalCA4, 2, MidpointRounding.AwayFromZero)
            Dim IvaDimp1 As String = FinoADueDecimali(TotalCAT.ToString)
            If UBound(Split(TotalCAT, ",")) = 1 Then
                If IvaDimp1.LastIndexOf(",") = IvaDimp1.Length - 2 Then
                    resto = 10
                    cd = "0"
                Else
                    If IvaDimp1.LastIndexOf(",") = IvaDimp1.Length - 1 Then
                        resto = 20
                        cd = "00"
                    Else
                        cd = ""
                    End If
                End If
            Else
                resto = 0
                cd = ",00"
            End If
            e.Graphics.DrawString(TotalCAT & cd, MyFont10, Brushes.Black, 250 - Int(IvaDimp1.ToString.Length) * 5 + resto, 807)
            '****************************
            Dim TOTALE_FINALE As Object
            ' The taxable total is the rounded sum of the four groups. It is declared Object but
            ' holds a Double here.
            TOTALE_FINALE = Math.Round(TotalCI1 + TotalCI2 + TotalCI3 + TotalCI4, 2, MidpointRounding.AwayFromZero)
            Dim VAT1 As String = FinoADueDecimali(TOTALE_FINALE.ToString)
            If UBound(Split(TOTALE_FINALE, ",")) = 1 Then
                If VAT1.LastIndexOf(",") = VAT1.Length - 2 Then
                    resto = 10
                    cd = "0"
                Else
                    If VAT1.LastIndexOf(",") = VAT1.Length - 1 Then
                        resto = 20
                        cd = "00"
                    Else
                        cd = ""
                    End If
                End If
            Else
                resto = 0
                cd = ",00"
            End If
            e.Graphics.DrawString(TOTALE_FINALE & cd, MyFont10, Brushes.Black, 90 - Int(VAT1.ToString.Length) * 5 + resto, 807)
            '**************************

            'qui il valore dell'imponibile oggetto di fattura
            Dim TOTALETOTFATT As Double = (TOTALE_FINALE - TotalCAT) + If(TextBox15.Text = "", 0, CDbl(TextBox15.Text) * 1) + If(TextBox16.Text = "", 0, CDbl(TextBox16.Text) * 1) + If(TextBox17.Text = "", 0, CDbl(TextBox17.Text) * 1)
            TOTALETOTFATT = Math.Round(TOTALETOTFATT, 2, MidpointRounding.AwayFromZero)
            TOTALEIMPONIBILE_SENZA_IVA = FinoADueDecimali(TOTALETOTFATT.ToString)
            If UBound(Split(TOTALETOTFATT, ",")) = 1 Then
                If TOTALEIMPONIBILE_SENZA_IVA.LastIndexOf(",") = TOTALEIMPONIBILE_SENZA_IVA.Length - 2 Then
                    resto = 10
                    cd = "0"
                Else
                    If TOTALEIMPONIBILE_SENZA_IVA.LastIndexOf(",") = TOTALEIMPONIBILE_SENZA_IVA.Length - 1 Then
                        resto = 20
                        cd = "00"
                    Else
                        cd = ""
                    End If
                End If
            Else
                resto = 0
                cd = ",00"
            End If
            e.Graphics.DrawString(TOTALETOTFATT & cd, MyFont10, Brushes.Black, 700 - Int(TOTALETOTFATT.ToString.Length) * 5 + resto, 807)
            '********************************************************************
            Dim TOTIVA As Double = Math.Round(TotalIVAD1 + TotalIVAD2 + TotalIVAD3 + TotalIVAD4, 2, MidpointRounding.AwayFromZero)
            Dim TOTALE_IVA As String = FinoADueDecimali(TOTIVA.ToString)
            If UBound(Split(TOTIVA, ",")) = 1 Then
                If TOTALE_IVA.LastIndexOf(",") = TOTALE_IVA.Length - 2 Then
                    resto = 10
                    cd = "0"
                Else
                    If TOTALE_IVA.LastIndexOf(",") = TOTALE_IVA.Length - 1 Then
                        resto = 20
                        cd = "00"
                    Else
                        cd = ""
                    End If
                End If
            Else
                resto = 0
                cd = ",00"
            End If
            e.Graphics.DrawString(TOTIVA & cd, MyFont10, Brushes.Black, 595 - Int(TOTALE_IVA.ToString.Length) * 5 + resto, 840)
            '***********************************************************
            Dim totale_immunefinale As Object = TOTALETOTFATT + TOTIVA
            ' The grand total that gets printed is read from DataGridView3, cell column 1, row 0.
            totale_immunefinale = DataGridView3(1, 0).Value
            If UBound(Split(totale_immunefinale, ",")) = 1 Then
                resto = 20
                cd = ""
            Else
                resto = 0
                cd = ",00"
            End If
            e.Graphics.DrawString(totale_immunefinale & cd, MyFont10, Brushes.Black, 700 - Int(totale_immunefinale.ToString.Length) * 5 + resto, 840)

            ' The three text box amounts are printed as typed, with decimals padded to two, at
            ' fixed x positions 100, 250 and 430 rather than right-aligned.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    resto = 10
                    cd = "0"
                Else
                    If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                        resto = 20
                        cd = "00"
                    Else
                        cd = ""
                    End If
                End If
            Else
                resto = 0
                cd = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & cd, MyFont10, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    resto = 10
                    cd = "0"
                Else
                    If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                        resto = 20
                        cd = "00"
                    Else
                        cd = ""
                    End If
                End If
            Else
                resto = 0
                cd = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & cd, MyFont10, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    resto = 10
                    cd = "0"
                Else
                    If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                        resto = 20
                        cd = "00"
                    Else
                        cd = ""
                    End If
                End If
            Else
                resto = 0
                cd = ",00"
            End If

            e.Graphics.DrawString(TextBox17.Text & cd, MyFont10, Brushes.Black, 430, 840)
            ' Ends the print job and resets the paging fields so the next print starts from page 1
            ' and grid row 0.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 0
            For I As Integer = 0 To DataGridView1.Rows.Count - 1
                ' Recounts the printed lines with the same rule as the description split:
                ' Int(length/35) + 1 per row.
                NumeroRighe += Int(DataGridView1.Rows(I).Cells(3).Value.ToString.Length / 35) + 1
            Next
            ' Subtracting 0.01 before Int rounds up to whole pages. For example, 40 lines at 20
            ' per page gives Int(2.99) = 2 pages, 41 lines gives Int(3.04) = 3, and 0 lines gives
            ' 0.
            NumPagine = Int(1 + (NumeroRighe / RigheAssegnatePerPagina - 0.01))
            RIGHEfatte = 0
            RigaI = 0
            '***************************
        Else
            'pagina non finale

            e.HasMorePages = True
            ' Another page follows. STARTC, ENDC, RIGHEfatte and RigaI keep their values, so the
            ' next call continues from here.
            NumPagParziale += 1
        End If
        ' Normal completion also reaches L2; only a nonzero Err.Number means a failure.
L2:
        ' L2 is reached on every path. Either reader may still be Nothing if the error came before
        ' it was created.
        If leggi IsNot Nothing AndAlso Not leggi.IsClosed Then leggi.Close()
        If leggir IsNot Nothing AndAlso Not leggir.IsClosed Then leggir.Close()
        ' Every font created at the top is disposed on every path through the method.
        MyFont.Dispose() : MyFont10.Dispose() : MyFont11.Dispose() : MyFont12.Dispose() : MyFont16.Dispose() : MyFontINT.Dispose()

        ' Reports the error and appends a line with date, time, error number, Erl and description
        ' to Error.log in the application folder.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            ' Resets the row and page position so a new print starts from the beginning.
            ' NumeroRighe, NumPagine and e.HasMorePages are not changed here.
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RIGHEfatte = 0
            RigaI = 0
        End If
    End Sub

    ' Keeps the amount up to its second decimal digit; without a comma only the first character is kept.
    Private Function FinoADueDecimali(ByVal valore As String) As String
        ' Example: "123,456" becomes "123,45", "12,5" stays "12,5", and "1234" becomes "1".
        If valore.IndexOf(",") < 0 Then Return valore.Substring(0, 1)
        Return valore.Substring(0, Math.Min(valore.Length, valore.IndexOf(",") + 3))
    End Function


End Class
