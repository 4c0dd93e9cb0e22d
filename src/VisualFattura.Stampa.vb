' Prints one page of an invoice each time PrintDocument2 raises PrintPage, working from the form's
' current contents. It looks up the invoice ID from the number, year and series combo boxes, reads
' the issuer header from IntestazioneFattura, and draws that header with or without a logo. It
' then draws the customer and document data and up to 20 rows of DataGridView1; on the last page
' it also draws the per-rate totals, the grand totals and the extra charges. Form-level counters
' (STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe, RIGHEfatte) carry the position from one
' page call to the next. Amounts are right-aligned by shifting x left 5 units per character and
' padding the decimals to two digits.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class VisualFattura
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each call draws exactly one page. It either sets HasMorePages and advances NumPagParziale,
    ''' or, on the last page, draws the totals and resets every counter. The counters must already
    ''' hold the values that the reset at the end produces before the first page is printed.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Any error in the connection and background steps is skipped silently. The later On Error
        ' GoTo clears Err and sends every following error to CHIUDI.
        On Error Resume Next
        Dim Comando2 As New OleDbCommand

        ' The connection is opened only when closed and is left open when the page is done.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Comando2.Connection = objConnection

        Dim query As String
        Dim Stringa As String
        Dim Extra_Spaces As Integer = 0
        Dim Separatori As String
        ' All six fonts are disposed at CHIUDI, which runs on both the normal and the error path.
        Dim Font As New System.Drawing.Font("Arial", 8)
        Dim Font10 As New System.Drawing.Font("Arial", 10)
        Dim Font11 As New System.Drawing.Font("Arial", 11, FontStyle.Bold)
        Dim Font12Bold As New System.Drawing.Font("Arial", 10)
        Dim Font22Bold As New System.Drawing.Font("Arial", 16, FontStyle.Bold)
        Dim Font7Bold As New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        Dim TOTALE_IMPONIBILE As Double

        ' The background is drawn first so that all later text lands on top of it; it fills an 800
        ' by 1200 area from the top-left corner.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        'per inserire il logo nella prima pagina *

        On Error GoTo CHIUDI

        ' OleDb binds ? placeholders by position, not by name, so the three AddWithValue calls
        ' must stay in the same order as Numero, Anno, Numerazione.
        query = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione =?)"
        Dim myCommand As New OleDbCommand(query, objConnection)
        myCommand.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        myCommand.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        myCommand.Parameters.AddWithValue("@Numerazione", ComboBox11.Text)
        Dim DR As OleDbDataReader
        DR = myCommand.ExecuteReader
        ' If no invoice matches, Read returns False and DR(0) raises an error. That jumps to
        ' CHIUDI, and since HasMorePages stays False the job stops there.
        DR.Read()
        Dim numerofattura As Integer = DR(0)
        DR.Close()
        ' The ID is an Integer, so only digits are concatenated into this query.
        query = "Select * FROM IntestazioneFattura Where Fattura=" & numerofattura
        Dim myCommand2 As New OleDbCommand(query, objConnection)
        Dim DR2 As OleDbDataReader
        DR2 = myCommand2.ExecuteReader
        DR2.Read()
        ' Header columns are read by position (1 to 10), so the column order of
        ' IntestazioneFattura must match these indexes; column 10 holds the logo path.
        Dim PercorsoLogo As String = DR2(10)
        ' With a logo, the header lines are drawn in 7pt below the image, 10 units apart from y
        ' 111. Without one they are drawn in 11pt at the top, 25 units apart from y 20.
        If System.IO.File.Exists(PercorsoLogo) = True Then
            Dim BackImage As Image = Image.FromFile(PercorsoLogo)
            e.Graphics.DrawImage(BackImage, 40, 10, 200, 100)
            ' Image.FromFile keeps the file locked until the image is disposed, so disposing right
            ' after drawing releases the logo file.
            BackImage.Dispose()
            Stringa = DR2(1).ToString 'Ragione del Distributore
            e.Graphics.DrawString(Stringa, Font7Bold, Brushes.Black, 40, 111)
            Stringa = DR2(2).ToString & "   N° " 'Indirizzo del Distributore + n°
            Stringa += DR2(3).ToString
            e.Graphics.DrawString(Stringa, Font7Bold, Brushes.Black, 40, 121)
            Stringa = "CAP " 'CAP
            Stringa += DR2(4).ToString & " - " & DR2(5).ToString & " - " & DR2(6).ToString  'Città  distributore + provincia
            e.Graphics.DrawString(Stringa, Font7Bold, Brushes.Black, 40, 131)
            Stringa = "Piva " 'Piva Azienda
            Stringa += DR2(7).ToString & " - CF " & DR2(8).ToString
            e.Graphics.DrawString(Stringa, Font7Bold, Brushes.Black, 40, 141)
            ' The registration line is drawn only when column 9 is not empty.
            If DR2(9).ToString <> "" Then
                Stringa = "Reg. Sanità N° " 'Reg. Sanità Azienda
                Stringa += DR2(9).ToString
                e.Graphics.DrawString(Stringa, Font7Bold, Brushes.Black, 40, 151)
            End If
        Else
            ' Text-only layout, used when the logo path is empty or the file does not exist.
            Stringa = DR2(1).ToString 'Ragione del Distributore
            e.Graphics.DrawString(Stringa, Font11, Brushes.Black, 40, 20)
            Stringa = DR2(2).ToString & "   N° " 'Indirizzo del Distributore + n°
            Stringa += DR2(3).ToString
            e.Graphics.DrawString(Stringa, Font11, Brushes.Black, 40, 45)
            Stringa = "CAP " 'CAP
            Stringa += DR2(4).ToString & " - " & DR2(5).ToString & " - " & DR2(6).ToString  'Città  distributore + provincia
            e.Graphics.DrawString(Stringa, Font11, Brushes.Black, 40, 70)
            Stringa = "Piva " 'Piva Azienda
            Stringa += DR2(7).ToString & " - CF " & DR2(8).ToString
            e.Graphics.DrawString(Stringa, Font11, Brushes.Black, 40, 95)
            If DR2(9).ToString <> "" Then
                Stringa = "Reg. Sanità N° " 'Reg. Sanità Azienda
                Stringa += DR2(9).ToString
                e.Graphics.DrawString(Stringa, Font11, Brushes.Black, 40, 120)
            End If
        End If
        DR2.Close()

        ' The customer block comes from the form's text boxes, not from the database, and is drawn
        ' at x 450.
        Stringa = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text  'rag sociale cliente
        e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 450, 40)
        ' CheckBox2 decides whether "Via " is put before the street.
        If CheckBox2.Checked = True Then
            Stringa = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        Else
            Stringa = TextBox4.Text & " N° " & TextBox5.Text
        End If
        e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 450, 60)
        Stringa = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"   'CAP cliente - città cliente (provincia)
        e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 450, 80)
        Stringa = TextBox8.Text   'Partita iva cliente
        ' The VAT number and tax code share the y 175 line with the document type, number, date
        ' and page.
        e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 505, 175)
        Stringa = TextBox9.Text   'cod fiscale cliente
        e.Graphics.DrawString(Stringa, Font, Brushes.Black, 640, 175)
        Dim DataFatt As Date
        ' The day, month and year are joined as text and converted to a Date under the current
        ' culture. An impossible date raises an error that goes to CHIUDI. At 125 the value is
        ' turned back into text in the culture's short date form.
        DataFatt = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        Stringa = "Fattura"                     'TIPO di DOCUMENTO
        e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 40, 175)
        ' The year in ComboBox1 chooses the number format: earlier years print number/series,
        ' later ones number/year/series.
        If Int(ComboBox1.Text) < 2013 Then
            ' Only a single space counts as "no series"; any other text, including an empty one,
            ' is appended after a slash.
            If ComboBox11.Text <> " " Then
                Stringa = ComboBox7.Text & "/" & ComboBox11.Text              'NUMERO DI DOCUMENTO
            Else
                Stringa = ComboBox7.Text
            End If
            e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 210, 175)
        Else
            If ComboBox11.Text <> " " Then
                Stringa = ComboBox7.Text & "/" & ComboBox1.Text & "/" & ComboBox11.Text    'NUMERO DI DOCUMENTO
            Else
                Stringa = ComboBox7.Text & "/" & ComboBox1.Text
            End If
            ' The x is pulled left 5 units per character so longer numbers grow leftwards. For
            ' example, a 9-character number starts at 165.
            e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 210 - (Stringa.Length * 5), 175)
        End If
        Stringa = DataFatt                    'DATA DOCUMENTO
        e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 280, 175)
        ' Current page over total pages, for example 2/3.
        Stringa = NumPagParziale & "/" & NumPagine                      'Pagina corrente / pagine totali
        e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 375, 175)
        Stringa = ComboBox4.Text                                        'aspetto dei  beni
        e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 40, 240)
        If TextBox23.Text <> "" Then
            Stringa = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 40, 205)
        End If
        If CheckBox4.Checked = True Then
            Stringa = "Iva per Cassa"
            e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 265, 205)
        End If
        ' The exemption line at y 963 appears only while ComboBox6 is visible.
        If ComboBox6.Visible = True Then
            Stringa = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(Stringa, Font10, Brushes.Black, 40, 963)
        End If


        'stampa corpo 20 righe per foglio

        If NumPagParziale = NumPagine Then      'Controllo se sono all'ultimo foglio
            ' The last page runs from the previous end to NumeroRighe; every other page takes the
            ' next 20. For example, 45 rows on 3 pages give rows 0-19, 20-39 and 40-44.
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If

        ' Row y is 280 + counter*25 minus 500 per previous page, so every page restarts at 280.
        ' For example, row 23 on page 2 gives 280 + 575 - 500 = 355, the fourth line of that page.
        For counter As Integer = STARTC To ENDC - 1
            ' This is the same as RIGHEfatte < NumeroRighe. RIGHEfatte is raised at 189, so once
            ' all rows are printed the body is skipped.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                'stampa corpo, colonna quantità
                If DataGridView1.Rows(counter).Cells(1).Value <> "0,00" Then
                    ' Columns 0 and 1 are printed together, right-aligned near x 460 by the length
                    ' of column 1. They are skipped when column 1 reads "0,00".
                    e.Graphics.DrawString(DataGridView1.Rows(counter).Cells(0).Value & " " & DataGridView1.Rows(counter).Cells(1).Value, Font10, Brushes.Black, (460) - (Int(DataGridView1.Rows(counter).Cells(1).Value.ToString.Length) * 5), ((280 + (counter * 25)) - ((NumPagParziale - 1) * 20 * 25)))
                End If
                'stampa corpo, colonna codice 
                e.Graphics.DrawString(DataGridView1.Rows(counter).Cells(2).Value, Font10, Brushes.Black, 40, ((280 + (counter * 25)) - ((NumPagParziale - 1) * 20 * 25)))
                'stampa corpo, colonna descrizione
                e.Graphics.DrawString(DataGridView1.Rows(counter).Cells(3).Value, Font10, Brushes.Black, 148, ((280 + (counter * 25)) - ((NumPagParziale - 1) * 20 * 25)))
                'stampa corpo, colonna prezzo
                If UBound(Split(DataGridView1.Rows(counter).Cells(4).Value.ToString, ",")) = 1 Then 'Verifica se ci sono i centesimi, quindi la sottostringa sarà composta da due parti
                    ' A price with a comma is printed as is and moved 20 units right; one without
                    ' gets ",00" and no shift. For example, "12,5" (4 characters) lands at
                    ' 580-20+20 = 580, and "12" prints "12,00" at 570.
                    Extra_Spaces = 20
                    Separatori = ""
                Else
                    Extra_Spaces = 0
                    Separatori = ",00"
                End If

                ' Zero prices ("0,00") are left blank.
                If DataGridView1.Rows(counter).Cells(4).Value <> "0,00" Then
                    e.Graphics.DrawString(DataGridView1.Rows(counter).Cells(4).Value & Separatori, Font10, Brushes.Black, (580) - (Int(DataGridView1.Rows(counter).Cells(4).Value.ToString.Length) * 5) + Extra_Spaces, ((280 + (counter * 25)) - ((NumPagParziale - 1) * 20 * 25)))
                End If
                ' Same padding rule for the amount column, aligned near x 700.
                If UBound(Split(DataGridView1.Rows(counter).Cells(5).Value.ToString, ",")) = 1 Then 'Verifica se ci sono i centesimi, quindi la sottostringa sarà composta da due parti
                    Extra_Spaces = 20
                    Separatori = ""
                Else
                    Extra_Spaces = 0
                    Separatori = ",00"
                End If

                If DataGridView1.Rows(counter).Cells(5).Value <> "0,00" Then
                    e.Graphics.DrawString(DataGridView1.Rows(counter).Cells(5).Value & Separatori, Font10, Brushes.Black, (700) - (Int(DataGridView1.Rows(counter).Cells(5).Value.ToString.Length) * 5) + Extra_Spaces, ((280 + (counter * 25)) - ((NumPagParziale - 1) * 20 * 25)))
                End If

                ' Records how many rows have been printed so far, counting from row 0.
                RIGHEfatte = counter + 1
            End If

        Next

        If NumPagParziale = NumPagine Then  'Se siamo all'ultimo foglio bisogna stamare anche i totali

            ' Each VarREN/VarELE pair sums column 5 and column 7 for the rows whose column 6
            ' matches FIVA1, FIVA2, FIVA3 or FIVA4 respectively.
            Dim VarREN23 As Double = 0.0
            Dim VarREN20 As Double = 0.0
            Dim VarREN22 As Double = 0.0
            Dim VarREN19 As Double = 0.0
            Dim VarELE23 As Double = 0.0
            Dim VarELE20 As Double = 0.0
            Dim VarELE22 As Double = 0.0
            Dim VarELE19 As Double = 0.0
            Dim VarIMPIVA As Double = 0.0
            Dim VarIM1 As Double = 0.0
            Dim TOTA1 As String
            Dim TOTA2 As String
            Dim TOTA3 As String
            Dim TOTA4 As String
            Dim TOTA5 As String
            Dim VarIMPIVA241 As String = ""
            Dim VarIMPIVA242 As String = ""
            Dim Mytotale As Double = 0.0
            Dim IMP2 As Double = 0.0
            Dim IMP3 As Double = 0.0
            Dim IMP4 As Double = 0.0
            Dim IMPT2 As String
            Dim IMPT3 As String
            Dim IMPT4 As String
            '+++++++ Totale Colonna Imponibili e Mascheratura Amount

            For counter As Integer = 0 To DataGridView1.RowCount - 1

                ' Column 6 is compared as text with each FIVA value; the first matching Case wins.
                ' A row matching none is left out of every per-rate total.
                Select Case DataGridView1.Rows(counter).Cells(6).Value.ToString
                    Case FIVA1
                        VarREN23 = VarREN23 + DataGridView1.Rows(counter).Cells(5).Value 'Totale Imponibile per Iva FIVA1
                        VarELE23 = VarELE23 + DataGridView1.Rows(counter).Cells(7).Value  'totale iva per l'aliquota fiva1
                    Case FIVA2
                        VarREN20 = VarREN20 + DataGridView1.Rows(counter).Cells(5).Value 'Totale Imponibile per Iva FIVA2
                        VarELE20 = VarELE20 + DataGridView1.Rows(counter).Cells(7).Value  'totale iva per l'aliquota fiva2
                    Case FIVA3
                        VarREN22 = VarREN22 + DataGridView1.Rows(counter).Cells(5).Value 'Totale Imponibile per Iva FIVA3
                        VarELE22 = VarELE22 + DataGridView1.Rows(counter).Cells(7).Value  'totale iva per l'aliquota fiva3
                    Case FIVA4
                        VarREN19 = VarREN19 + DataGridView1.Rows(counter).Cells(5).Value 'Totale Imponibile per Iva FIVA4
                        VarELE19 = VarELE19 + DataGridView1.Rows(counter).Cells(7).Value  'totale iva per l'aliquota fiva4
                End Select

                VarIMPIVA = VarIMPIVA + DataGridView1.Rows(counter).Cells(7).Value 'Totale Iva del Foglio

                ' The rate block is drawn once, when the loop reaches ENDC - 1. On the last page
                ' that is row NumeroRighe - 1, so the totals cover rows 0 through it.
                If counter = ENDC - 1 Then
                    ' AwayFromZero rounds halves up in size, for example 12,125 becomes 12,13.
                    VarREN23 = Math.Round(VarREN23, 2, MidpointRounding.AwayFromZero)
                    VarREN20 = Math.Round(VarREN20, 2, MidpointRounding.AwayFromZero)
                    VarREN22 = Math.Round(VarREN22, 2, MidpointRounding.AwayFromZero)
                    VarREN19 = Math.Round(VarREN19, 2, MidpointRounding.AwayFromZero)

                    '+++++++++ Aliquota 1 +++++++++

                    'eliminare il resto da 2 decimali e portare l'importo fuori dalla stringa per evitarne la rottura
                    TOTA1 = VarREN23.ToString.Substring(0, VarREN23.ToString.IndexOf(",") + 2)

                    ' Pads a total to two decimals. TOTA1 keeps only one digit after the comma and
                    ' sets the width; one digit in the full total means "0" is appended with a
                    ' shift of 10 (12,5 becomes 12,50). With no comma, ",00" is appended (12 becomes
                    ' 12,00). Only a comma counts as the decimal mark here; under a culture that
                    ' writes a point, every value takes the ",00" branch.
                    If UBound(Split(VarREN23, ",")) = 1 Then
                        If VarREN23.ToString.LastIndexOf(",") = VarREN23.ToString.Length - 2 Then  'Totale con UN decimale
                            Extra_Spaces = 10
                            Separatori = "0"
                        ElseIf TOTA1.LastIndexOf(",") = TOTA1.Length - 1 Then 'Totale con UN decimale e zero
                            Extra_Spaces = 20
                            Separatori = "00"
                        Else
                            Separatori = ""
                        End If
                    Else
                        Extra_Spaces = 0
                        Separatori = ",00"
                    End If

                    ' The first rate's label also carries ComboBox6's text. The four rate lines
                    ' sit at y 873, 895, 917 and 939.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, Font10, Brushes.Black, 54, 873)
                    ' Width comes from TOTA1, which keeps one decimal digit. For example, 1234,56
                    ' gives "1234,5" (6 characters), so x = 210 - 30 + Extra_Spaces.
                    e.Graphics.DrawString(VarREN23 & Separatori, Font10, Brushes.Black, (210 - (Int(TOTA1.ToString.Length) * 5)) + Extra_Spaces, 873)
                    ' Reset so the tax column of this line is not shifted by the padding chosen
                    ' for the taxable amount.
                    Extra_Spaces = 0

                    ' VarIM1 is a Double, so "0,00" becomes 0. The first rate's tax always prints
                    ' "0,00" at x 295 and adds nothing to mytotale3.
                    VarIM1 = "0,00"
                    e.Graphics.DrawString(VarIM1 & ",00", Font10, Brushes.Black, (300 - (Int(VarIM1.ToString.Length) * 5)) + Extra_Spaces, 873)
                    '+++++++++ Aliquota 2 +++++++++


                    TOTA2 = VarREN20.ToString.Substring(0, VarREN20.ToString.IndexOf(",") + 2)

                    If UBound(Split(VarREN20, ",")) = 1 Then
                        If VarREN20.ToString.LastIndexOf(",") = VarREN20.ToString.Length - 2 Then  'Totale con UN decimale
                            Extra_Spaces = 10
                            Separatori = "0"
                        ElseIf TOTA2.LastIndexOf(",") = TOTA2.Length - 1 Then 'Totale con UN decimale e zero
                            Extra_Spaces = 20
                            Separatori = "00"
                        Else
                            Separatori = ""
                        End If
                    Else
                        Extra_Spaces = 0
                        Separatori = ",00"
                    End If

                    ' Rate 2 repeats the pattern: label, taxable amount at x ~210, then tax at x
                    ' ~300.
                    e.Graphics.DrawString(FIVA2 & "%", Font10, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(VarREN20 & Separatori, Font10, Brushes.Black, (210 - (Int(TOTA2.ToString.Length) * 5)) + Extra_Spaces, 895)

                    ' Tax is (column-5 sum minus column-7 sum) times rate over 100, rounded to
                    ' cents. For example, 100 and 0 at a rate of 22 give 22.
                    IMP2 = System.Math.Round((VarREN20 - VarELE20) / 100 * FIVA2, 2, MidpointRounding.AwayFromZero)

                    ' IMPT2 keeps one decimal digit and only sets the printed width, as TOTA does
                    ' for the taxable amount.
                    IMPT2 = IMP2.ToString.Substring(0, IMP2.ToString.IndexOf(",") + 2)

                    If UBound(Split(IMP2, ",")) = 1 Then
                        If IMP2.ToString.LastIndexOf(",") = IMP2.ToString.Length - 2 Then  'Totale con UN decimale
                            Extra_Spaces = 10
                            Separatori = "0"
                        ElseIf IMPT2.LastIndexOf(",") = IMPT2.Length - 1 Then 'Totale con UN decimale e zero
                            Extra_Spaces = 20
                            Separatori = "00"
                        Else
                            Separatori = ""
                        End If
                    Else
                        Extra_Spaces = 0
                        Separatori = ",00"
                    End If

                    e.Graphics.DrawString(IMP2 & Separatori, Font10, Brushes.Black, (300 - (Int(IMPT2.ToString.Length) * 5)) + Extra_Spaces, 895)


                    '+++++++++ Aliquota 3 +++++++++

                    TOTA3 = VarREN22.ToString.Substring(0, VarREN22.ToString.IndexOf(",") + 2)

                    If UBound(Split(VarREN22, ",")) = 1 Then
                        If VarREN22.ToString.LastIndexOf(",") = VarREN22.ToString.Length - 2 Then  'Totale con UN decimale
                            Extra_Spaces = 10
                            Separatori = "0"
                        ElseIf TOTA3.LastIndexOf(",") = TOTA3.Length - 1 Then 'Totale con UN decimale e zero
                            Extra_Spaces = 20
                            Separatori = "00"
                        Else
                            Separatori = ""
                        End If
                    Else
                        Extra_Spaces = 0
                        Separatori = ",00"
                    End If

                    e.Graphics.DrawString(FIVA3 & "%", Font10, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(VarREN22 & Separatori, Font10, Brushes.Black, (210 - (Int(TOTA3.ToString.Length) * 5)) + Extra_Spaces, 917)

                    ' Same tax formula for the third rate, printed at y 917.
                    IMP3 = System.Math.Round((VarREN22 - VarELE22) / 100 * FIVA3, 2, MidpointRounding.AwayFromZero)
                    IMPT3 = IMP3.ToString.Substring(0, IMP3.ToString.IndexOf(",") + 2)
                    If UBound(Split(IMP3, ",")) = 1 Then
                        If IMP3.ToString.LastIndexOf(",") = IMP3.ToString.Length - 2 Then  'Totale con UN decimale
                            Extra_Spaces = 10
                            Separatori = "0"
                        ElseIf IMPT3.LastIndexOf(",") = IMPT3.Length - 1 Then 'Totale con UN decimale e zero
                            Extra_Spaces = 20
                            Separatori = "00"
                        Else
                            Separatori = ""
                        End If
                    Else
                        Extra_Spaces = 0
                        Separatori = ",00"
                    End If

                    e.Graphics.DrawString(IMP3 & Separatori, Font10, Brushes.Black, (300 - (Int(IMPT3.ToString.Length) * 5)) + Extra_Spaces, 917)

                    '+++++++++ Aliquota 4 +++++++++

                    TOTA4 = VarREN19.ToString.Substring(0, VarREN19.ToString.IndexOf(",") + 2)

                    ' Testing TOTA4 gives the same result as testing VarREN19, because TOTA4
                    ' contains a comma exactly when VarREN19 does.
                    If UBound(Split(TOTA4, ",")) = 1 Then
                        If VarREN19.ToString.LastIndexOf(",") = VarREN19.ToString.Length - 2 Then  'Totale con UN decimale
                            Extra_Spaces = 10
                            Separatori = "0"
                        ElseIf TOTA4.LastIndexOf(",") = TOTA4.Length - 1 Then 'Totale con UN decimale e zero
                            Extra_Spaces = 20
                            Separatori = "00"
                        Else
                            Separatori = ""
                        End If
                    Else
                        Extra_Spaces = 0
                        Separatori = ",00"
                    End If

                    e.Graphics.DrawString(FIVA4 & "%", Font10, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(VarREN19 & Separatori, Font10, Brushes.Black, (210 - (Int(TOTA4.ToString.Length) * 5)) + Extra_Spaces, 939)

                    ' Same tax formula for the fourth rate, printed at y 939.
                    IMP4 = System.Math.Round((VarREN19 - VarELE19) / 100 * FIVA4, 2, MidpointRounding.AwayFromZero)

                    IMPT4 = IMP4.ToString.Substring(0, IMP4.ToString.IndexOf(",") + 2)

                    If UBound(Split(IMP4, ",")) = 1 Then
                        If IMP4.ToString.LastIndexOf(",") = IMP4.ToString.Length - 2 Then  'Totale con UN decimale
                            Extra_Spaces = 10
                            Separatori = "0"
                        ElseIf IMPT4.LastIndexOf(",") = IMPT4.Length - 1 Then 'Totale con UN decimale e zero
                            Extra_Spaces = 20
                            Separatori = "00"
                        Else
                            Separatori = ""
                        End If
                    Else
                        Extra_Spaces = 0
                        Separatori = ",00"
                    End If

                    e.Graphics.DrawString(IMP4 & Separatori, Font10, Brushes.Black, (300 - (Int(IMPT4.ToString.Length) * 5)) + Extra_Spaces, 939)


                End If

            Next
            'Totale Imponibile
            TOTALE_IMPONIBILE = Math.Round(VarELE23 + VarELE20 + VarELE22 + VarELE19, 2, MidpointRounding.AwayFromZero)
            ' TOTALE_IMPONIBILE is the rounded sum of the four column-7 buckets, printed on the y
            ' 807 line near x 250.
            TOTA5 = TOTALE_IMPONIBILE.ToString.Substring(0, TOTALE_IMPONIBILE.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALE_IMPONIBILE, ",")) = 1 Then
                If TOTALE_IMPONIBILE.ToString.LastIndexOf(",") = TOTALE_IMPONIBILE.ToString.Length - 2 Then  'Totale con UN decimale
                    Extra_Spaces = 10
                    Separatori = "0"
                ElseIf TOTA5.LastIndexOf(",") = TOTA5.Length - 1 Then 'Totale con UN decimale e zero
                    Extra_Spaces = 20
                    Separatori = "00"
                Else
                    Separatori = ""
                End If
            Else
                Extra_Spaces = 0
                Separatori = ",00"
            End If

            e.Graphics.DrawString(TOTALE_IMPONIBILE & Separatori, Font10, Brushes.Black, 250 - (Int(TOTA5.ToString.Length) * 5) + Extra_Spaces, 807)
            ' Mytotale is the rounded sum of the four column-5 buckets, printed on the same line
            ' near x 90.
            Mytotale = Math.Round(VarREN23 + VarREN20 + VarREN22 + VarREN19, 2, MidpointRounding.AwayFromZero)
            VarIMPIVA242 = Mytotale.ToString.Substring(0, Mytotale.ToString.IndexOf(",") + 2)
            If UBound(Split(Mytotale, ",")) = 1 Then
                If Mytotale.ToString.LastIndexOf(",") = Mytotale.ToString.Length - 2 Then  'Totale con UN decimale
                    Extra_Spaces = 10
                    Separatori = "0"
                ElseIf VarIMPIVA242.LastIndexOf(",") = VarIMPIVA242.Length - 1 Then 'Totale con UN decimale e zero
                    Extra_Spaces = 20
                    Separatori = "00"
                Else
                    Separatori = ""
                End If
            Else
                Extra_Spaces = 0
                Separatori = ",00"
            End If

            e.Graphics.DrawString(Mytotale & Separatori, Font10, Brushes.Black, 90 - (Int(VarIMPIVA242.ToString.Length) * 5) + Extra_Spaces, 807)
            'Spese Accessorie
            Dim mytotale2 As Double = Mytotale - TOTALE_IMPONIBILE + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' Rounded to cents before formatting, so the decimal checks below see at most two
            ' digits.
            mytotale2 = Math.Round(mytotale2, 2, MidpointRounding.AwayFromZero)
            VarIMPIVA241 = mytotale2.ToString.Substring(0, mytotale2.ToString.IndexOf(",") + 2)

            ' mytotale2 is Mytotale minus TOTALE_IMPONIBILE plus the three extra charges. The "*
            ' 1" converts their text to numbers; an empty box counts as zero, and a non-numeric
            ' box raises an error that jumps to CHIUDI.
            If UBound(Split(mytotale2, ",")) = 1 Then
                If mytotale2.ToString.LastIndexOf(",") = mytotale2.ToString.Length - 2 Then  'Totale con UN decimale
                    Extra_Spaces = 10
                    Separatori = "0"
                ElseIf VarIMPIVA241.LastIndexOf(",") = VarIMPIVA241.Length - 1 Then 'Totale con UN decimale e zero
                    Extra_Spaces = 20
                    Separatori = "00"
                Else
                    Separatori = ""
                End If
            Else
                Extra_Spaces = 0
                Separatori = ",00"
            End If

            ' Unlike the other totals, this x uses the full text length of mytotale2, not the
            ' one-decimal cut.
            e.Graphics.DrawString(mytotale2 & Separatori, Font10, Brushes.Black, (700 - (Int(mytotale2.ToString.Length) * 5) + Extra_Spaces), 807)

            'Totale Iva
            Dim mytotale3 As Double = Math.Round(VarIM1 + IMP2 + IMP3 + IMP4, 2, MidpointRounding.AwayFromZero)
            ' mytotale3 is the total tax (VarIM1 plus IMP2 to IMP4), printed at y 840 near x 595.
            VarIMPIVA242 = mytotale3.ToString.Substring(0, mytotale3.ToString.IndexOf(",") + 2)
            If UBound(Split(mytotale3, ",")) = 1 Then
                If mytotale3.ToString.LastIndexOf(",") = mytotale3.ToString.Length - 2 Then  'Totale con UN decimale
                    Extra_Spaces = 10
                    Separatori = "0"
                ElseIf VarIMPIVA242.LastIndexOf(",") = VarIMPIVA242.Length - 1 Then 'Totale con UN decimale e zero
                    Extra_Spaces = 20
                    Separatori = "00"
                Else
                    Separatori = ""
                End If
            Else
                Extra_Spaces = 0
                Separatori = ",00"
            End If
            e.Graphics.DrawString(mytotale3 & Separatori, Font10, Brushes.Black, (595 - (Int(VarIMPIVA242.ToString.Length) * 5) + Extra_Spaces), 840)

            ' The sum is replaced on the next line, so the printed document total comes from
            ' DataGridView3 and not from mytotale2 + mytotale3.
            Dim TotaleDocumento As Object = mytotale2 + mytotale3
            ' Row 0, column 1 of DataGridView3. Being an Object, it is split and joined through
            ' its text.
            TotaleDocumento = DataGridView3(1, 0).Value
            ' Only a two-way check here: a value with a comma is shifted 20 right, one without
            ' gets ",00".
            If UBound(Split(TotaleDocumento, ",")) = 1 Then
                Extra_Spaces = 20
                Separatori = ""

            Else
                Extra_Spaces = 0
                Separatori = ",00"


            End If


            e.Graphics.DrawString(TotaleDocumento & Separatori, Font10, Brushes.Black, (700 - (Int(TotaleDocumento.ToString.Length) * 5) + Extra_Spaces), 840)

            ' The three extra charges are drawn at fixed x 100, 250 and 430 on y 840, so only the
            ' suffix matters here. For example, "5" becomes "5,00", "5,5" becomes "5,50" and "5,"
            ' becomes "5,00".
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then  'Totale con UN decimale
                    Extra_Spaces = 10
                    Separatori = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then 'Totale con UN decimale e zero
                    Extra_Spaces = 20
                    Separatori = "00"
                Else
                    Separatori = ""
                End If
            Else
                Extra_Spaces = 0
                Separatori = ",00"
            End If

            e.Graphics.DrawString(TextBox15.Text & Separatori, Font10, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then  'Totale con UN decimale
                    Extra_Spaces = 10
                    Separatori = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then 'Totale con UN decimale e zero
                    Extra_Spaces = 20
                    Separatori = "00"
                Else
                    Separatori = ""
                End If
            Else
                Extra_Spaces = 0
                Separatori = ",00"
            End If

            e.Graphics.DrawString(TextBox16.Text & Separatori, Font10, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then  'Totale con UN decimale
                    Extra_Spaces = 10
                    Separatori = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then 'Totale con UN decimale e zero
                    Extra_Spaces = 20
                    Separatori = "00"
                Else
                    Separatori = ""
                End If
            Else
                Extra_Spaces = 0
                Separatori = ",00"
            End If


            e.Graphics.DrawString(TextBox17.Text & Separatori, Font10, Brushes.Black, 430, 840)

            ' End of job: the counters go back to a first-page state so the next print of the same
            ' form starts from row 0.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            ' Page count rounds rows/20 up. For example, 40 rows give Int(2.99) = 2 pages, 41 rows
            ' give Int(3.04) = 3, and 0 rows still give 1.
            NumPagine = Math.Max(1, Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01)))
            ' Cleared together with STARTC and ENDC, otherwise the body guard at 156 would skip
            ' rows on the next print.
            RIGHEfatte = 0
        Else
            ' PrintDocument raises PrintPage again for the next page, which starts at the ENDC
            ' this call left.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If

CHIUDI:
        ' Both the normal path and an error jump arrive here; the message and log entry appear
        ' only when Err holds an error.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line to Error.log in the startup folder, creating the file if absent.
            ' Date and time parts are not zero-padded, so minute 5 is written as ":5".
            System.IO.File.AppendAllText(Application.StartupPath & "\" & "Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        ' After an error jump a reader can still be open, and it must be closed before the shared
        ' connection runs another command.
        If DR IsNot Nothing AndAlso Not DR.IsClosed Then DR.Close()
        If DR2 IsNot Nothing AndAlso Not DR2.IsClosed Then DR2.Close()
        ' Disposes every font created above, including on the error path.
        Font.Dispose() : Font10.Dispose() : Font11.Dispose() : Font12Bold.Dispose() : Font22Bold.Dispose() : Font7Bold.Dispose()


    End Sub

End Class
