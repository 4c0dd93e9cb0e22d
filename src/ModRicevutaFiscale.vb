Imports System.Data.OleDb
Imports System.IO


Partial Public Class ModRicevutaFiscale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws one receipt page per call. Page position and line counting live in form fields
    ''' (STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe, RIGHEfatte, RigaI) that must hold
    ''' their prepared values before the first page; the last page resets all of them except RigaI.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Errors while opening the connection or drawing the background are ignored, so the page
        ' still prints without the template image.
        On Error Resume Next
        Dim CmD As New OleDbCommand

        ' The connection is opened only when closed and is left open afterwards.
        If objConnection.State = ConnectionState.Closed Then

            objConnection.Open()

        End If


        CmD.Connection = objConnection

        Dim SQLAR, Posizione As String

        ' RigheComune is the extra x shift for a right-aligned amount and LRIGA is the suffix
        ' added to it. In the row loop both are set again right before each amount is drawn.
        Dim RigheComune As Integer
        RigheComune = 0

        Dim A, RSARR, LRIGA As String


        ' dichiara i tipi di carattere da utilizzare nella stampa 
        Dim printFont As New Font("Arial", 8)
        ' printFont5 (10 pt) is used for most body text and printFont (8 pt) for the TextBox9
        ' value. printFont1 and printFont4 serve the company header in its two layouts.
        Dim printFont5 As New Font("Arial", 10)

        Dim printFont1 As New Font("Arial", 11, FontStyle.Bold)
        Dim printFont2 As New Font("Arial", 10)
        Dim printFont3 As New Font("Arial", 16, FontStyle.Bold)
        Dim printFont4 As New Font("Arial", 7, FontStyle.Bold)
        ' All coordinates below are positions on this 800 by 1200 template.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here any error jumps to errorhandler, which reports it and ends the page where it
        ' stopped.
        On Error GoTo errorhandler

        SQLAR = "Select * FROM DatiFatture"
        Dim Command As New  OleDbCommand(SQLAR, objConnection)
        ' DR is declared here so the handler can test it and close it if an error strikes while it
        ' is still open.
        Dim DR As OleDb.OleDbDataReader = Command.ExecuteReader()
        ' Only the first row of DatiFatture is read, and columns are taken by ordinal position, so
        ' the column order of that table must not change. Column 10 holds the logo file path.
        DR.Read()

        Dim percorso As String
        ' CStr raises an error on a null value, which sends control to the handler before the
        ' header is drawn.
        percorso = CStr(DR.Item(10))
        ' With a logo the header shrinks to 7-point text stacked under the image from y 111;
        ' without one it uses 11-point text from y 20 in steps of 25.
        If File.Exists(percorso) Then
            ' Image.FromFile keeps the file locked until the image is disposed, so the logo is
            ' released right after it is drawn.
            Dim logoImg As Image = Image.FromFile(percorso)
            e.Graphics.DrawImage(logoImg, 40, 10, 200, 100)
            logoImg.Dispose()
            ' Both layouts print the same DatiFatture columns 1 to 9 in the same order; only the
            ' font and the y positions differ.
            A = DR.Item(1).ToString
            e.Graphics.DrawString(A, printFont4, Brushes.Black, 40, 111)
            A = DR.Item(2).ToString + "   N° " + DR.Item(3).ToString
            e.Graphics.DrawString(A, printFont4, Brushes.Black, 40, 121)
            A = "CAP " + DR.Item(4).ToString + " - " + DR.Item(5).ToString + " - " + DR.Item(6).ToString
            e.Graphics.DrawString(A, printFont4, Brushes.Black, 40, 131)
            A = "Piva " + DR.Item(7).ToString + " - CF " + DR.Item(8).ToString
            e.Graphics.DrawString(A, printFont4, Brushes.Black, 40, 141)
            A = DR.Item(9).ToString
            e.Graphics.DrawString(A, printFont4, Brushes.Black, 40, 151)

        Else
            A = DR.Item(1).ToString
            e.Graphics.DrawString(A, printFont1, Brushes.Black, 40, 20)
            A = DR.Item(2).ToString + "   N° " + DR.Item(3).ToString
            e.Graphics.DrawString(A, printFont1, Brushes.Black, 40, 45)
            A = "CAP " + DR.Item(4).ToString + " - " + DR.Item(5).ToString + " - " + DR.Item(6).ToString
            e.Graphics.DrawString(A, printFont1, Brushes.Black, 40, 70)
            A = "Piva " + DR.Item(7).ToString + " - CF " + DR.Item(8).ToString
            e.Graphics.DrawString(A, printFont1, Brushes.Black, 40, 95)
            A = DR.Item(9).ToString
            e.Graphics.DrawString(A, printFont1, Brushes.Black, 40, 120)
        End If
        ' DR is closed before the rest of the page is drawn, so an error raised later finds it
        ' already closed.
        DR.Close()
        ' The customer block at x 450 uses boxes that riempifattura fills from
        ' ClienteRicevutaFiscale (TextBox20, TextBox19 and TextBox21 from RagSociale, Cognome and
        ' Nome) or riempidaticlienti fills from Anagrafica. With an empty first box the line
        ' starts with a space.
        A = TextBox20.Text + " " + TextBox19.Text + " " + TextBox21.Text
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 450, 40)
        ' In riempifattura, TextBox4 and TextBox5 come from the Via and N columns.
        A = "Via " + TextBox4.Text + " N° " + TextBox5.Text
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 450, 60)
        ' In riempifattura, TextBox7, TextBox3 and TextBox22 come from CAP, Città and Provincia,
        ' giving a line shaped like CAP - town (province).
        A = TextBox7.Text + " - " + TextBox3.Text + " (" + TextBox22.Text + ")"
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 450, 80)
        ' When loaded by riempifattura, TextBox8 holds Piva and TextBox9 holds CF. The CF value is
        ' drawn in the smaller 8-point font.
        A = TextBox8.Text
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 505, 175)
        A = TextBox9.Text
        e.Graphics.DrawString(A, printFont, Brushes.Black, 640, 175)
        ' If the day, month and year do not form a valid date, the assignment fails silently and
        ' DATAFIN keeps the default Date value, which is what gets printed.
        On Error Resume Next
        Dim DATAFIN As Date
        ' GIORNO is the day loaded from RicevuteFiscali, ComboBox9 supplies the month and
        ' ComboBox1 the year. The joined text is converted to Date under the current culture, so
        ' that culture's day and month order decides how the parts are read.
        DATAFIN = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        On Error GoTo errorhandler
        A = "Ricevuta Fiscale"
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 40, 175)
        ' ComboBox7 is the receipt number that riempifattura and riempidaticlienti pass as the
        ' Numero parameter.
        A = ComboBox7.Text
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 210, 175)


        ' Assigning the Date to the String A formats it in the current culture.
        A = DATAFIN
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 280, 175)
        ' Page indicator, for example "2/3".
        A = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 375, 175)
        ' ComboBox4 holds the Pagamento value loaded by riempifattura.
        A = ComboBox4.Text
        e.Graphics.DrawString(A, printFont5, Brushes.Black, 40, 240)
        ' riempifattura fills TextBox23 from Table01 CampoA8 when a row for this receipt exists.
        ' The line is drawn only when the box is not empty.
        If TextBox23.Text <> "" Then
            A = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(A, printFont5, Brushes.Black, 40, 205)

        End If


        ' riempifattura loads ComboBox6 and TextBox13 from Table03RF (CampoA1 and Note1). Drawing
        ' the line at y 963 depends only on ComboBox6 being visible, not on its text.
        If ComboBox6.Visible Then
            A = "Iva Esente per " + ComboBox6.Text + " : " + TextBox13.Text

            e.Graphics.DrawString(A, printFont5, Brushes.Black, 40, 963)
        End If


        ' Each page covers slots ENDC to ENDC + RigheAssegnatePerPagina - 1, and the last page
        ' stops at NumeroRighe. STARTC and ENDC live outside this handler, so they carry from one
        ' PrintPage call to the next. With 45 lines at 20 per page the three pages cover 0-19,
        ' 20-39 and 40-44.
        If NumPagParziale >= NumPagine Then


            ' On the last page the range ends at NumeroRighe rather than at a full page.
            STARTC = ENDC
            ENDC = NumeroRighe
        Else

            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina

        End If


        For I = STARTC To ENDC - 1
            ' Once RIGHEfatte reaches NumeroRighe, the remaining slots on the last page draw
            ' nothing, while RigaI still advances.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' y is 280 plus 25 per slot, minus the slots of earlier pages. With 20 lines per
                ' page, slot 23 on page 2 lands at 280 + 575 - 500 = 355, the fourth line of that
                ' page. Cell 2 holds CODICE when rows come from riempifattura.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, printFont5, Brushes.Black, 40, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                ' A description shorter than 35 characters takes one slot; 35 characters or more
                ' goes to the wrapping branch.
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, printFont5, Brushes.Black, 148, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    ' An amount with exactly one comma is printed as it is and shifted 20 points
                    ' right; any other text gets ",00" appended. The x value subtracts 5 points
                    ' per character to right-align roughly at 580: "12" prints as "12,00" from x
                    ' 570. These checks look for a comma as the decimal separator, so they depend
                    ' on a culture that formats numbers that way.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        RigheComune = 20
                        LRIGA = ""
                    Else
                        RigheComune = 0
                        LRIGA = ",00"
                    End If

                    ' Cell 4 is the unit price. A value with one comma such as "12,50" has length
                    ' 5 and lands at 580 - 25 + 20 = 575 with nothing appended.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & LRIGA, printFont5, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + RigheComune, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        RigheComune = 20
                        LRIGA = ""
                    Else
                        RigheComune = 0
                        LRIGA = ",00"
                    End If

                    ' Cell 5 is the line amount, quantity times unit price as riempifattura sets
                    ' it, right-aligned near x 700 the same way.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & LRIGA, printFont5, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + RigheComune, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    ' A one-line row adds one to RIGHEfatte, the same as its count in NumeroRighe.
                    RIGHEfatte += 1
                Else
                    ' A long description is cut into 35-character chunks drawn at x 148 on
                    ' consecutive slots.
                    Dim PRIMO As Integer
                    ' PRIMO is the number of 35-character chunks: a description of 80 characters
                    ' gives Int(80 / 35) + 1 = 3 chunks, covering characters 0-34, 35-69 and
                    ' 70-79.
                    PRIMO = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1

                    Dim SECONDO As Integer
                    SECONDO = 0
                    For Index As Integer = 0 To PRIMO - 1

                        ' A chunk is full-length while more text follows it, and the final chunk
                        ' takes what is left. That remainder is empty when the length is an exact
                        ' multiple of 35, because PRIMO then counts one chunk more.
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > (Index + 1) * 35 Then
                            SECONDO = 35

                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * Index, SECONDO), printFont5, Brushes.Black, 148, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                            I = I + 1
                        Else
                            SECONDO = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - Index * 35

                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * Index, SECONDO), printFont5, Brushes.Black, 148, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                        End If

                    Next Index

                    ' RIGHEfatte advances by the chunk count so it stays in step with NumeroRighe,
                    ' which counts lines the same way.
                    RIGHEfatte += PRIMO
                    ' The amounts of a wrapped row use the current I, so they line up with its
                    ' last chunk, not its first.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        RigheComune = 20
                        LRIGA = ""
                    Else
                        RigheComune = 0
                        LRIGA = ",00"
                    End If

                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & LRIGA, printFont5, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + RigheComune, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        RigheComune = 20
                        LRIGA = ""
                    Else
                        RigheComune = 0
                        LRIGA = ",00"
                    End If

                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & LRIGA, printFont5, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + RigheComune, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                End If
                ' Cells 0 and 1 (Un and Quantità in riempifattura) are drawn as one string, moved
                ' 5 points left per character of the quantity from x 460. Both branches reach this
                ' line.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, printFont5, Brushes.Black, 460 - Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5, 280 + I * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
            End If
            RigaI += 1
        Next


        If NumPagParziale >= NumPagine Then
            ' As riempifattura fills the cells, FIVAnTOT collects cell 5 (quantity times unit
            ' price) and FIVAnTOTT collects cell 7 (the Sconto column) for each rate.
            Dim FIVA1TOT As Double = 0
            Dim FIVA2TOT As Double = 0
            Dim FIVA3TOT As Double = 0
            Dim FIVA4TOT As Double = 0
            Dim FIVA1TOTT As Double = 0
            Dim FIVA2TOTT As Double = 0
            Dim FIVA3TOTT As Double = 0
            Dim FIVA4TOTT As Double = 0
            Dim TOTIVA As Double = 0
            Dim TOTIVA1 As Double = 0
            Dim TOTIVA2 As Double = 0
            Dim TOTIVA3 As Double = 0
            Dim TOTIVA4 As Double = 0
            Dim xx As String = ""
            Dim XYS As String = ""

            ' Totals are built only on the last page. Each row is matched on cell 6, compared as
            ' text, against the four rates FIVA1 to FIVA4; cell 5 goes to FIVAnTOT and cell 7 to
            ' FIVAnTOTT. A row whose rate matches none of them is left out of every per-rate
            ' total.
            For R = 0 To DataGridView1.RowCount - 1
                ' Select Case takes the first Case that matches, so if two rates hold the same
                ' text, all their rows go to the lower-numbered one. riempiiva sets FIVA1 to
                ' FIVA4.
                Select Case DataGridView1.Rows(R).Cells(6).Value.ToString
                    Case FIVA1
                        ' The cell values are added by late binding, so an empty or non-numeric
                        ' cell raises an error and the rest of the totals are not drawn.
                        FIVA1TOT += DataGridView1.Rows(R).Cells(5).Value
                        FIVA1TOTT += DataGridView1.Rows(R).Cells(7).Value


                    Case FIVA2
                        FIVA2TOT += DataGridView1.Rows(R).Cells(5).Value
                        FIVA2TOTT += DataGridView1.Rows(R).Cells(7).Value


                    Case FIVA3
                        FIVA3TOT += DataGridView1.Rows(R).Cells(5).Value
                        FIVA3TOTT += DataGridView1.Rows(R).Cells(7).Value


                    Case FIVA4
                        FIVA4TOT += DataGridView1.Rows(R).Cells(5).Value
                        FIVA4TOTT += DataGridView1.Rows(R).Cells(7).Value

                End Select
                TOTIVA += DataGridView1.Rows(R).Cells(7).Value
                ' The rate rows are drawn once, after the last grid row has been added in.
                If R = DataGridView1.RowCount - 1 Then
                    ' Each total is rounded to two decimals, with midpoints away from zero, before
                    ' it is turned into text.
                    FIVA1TOT = Math.Round(FIVA1TOT, 2, MidpointRounding.AwayFromZero)
                    FIVA2TOT = Math.Round(FIVA2TOT, 2, MidpointRounding.AwayFromZero)
                    FIVA3TOT = Math.Round(FIVA3TOT, 2, MidpointRounding.AwayFromZero)
                    FIVA4TOT = Math.Round(FIVA4TOT, 2, MidpointRounding.AwayFromZero)
                    Dim xxF As String
                    ' xxF keeps the text up to one digit after the comma, and its length sets the
                    ' x offset. "12,5" and "12,34" give "12,5" and "12,3", while "12" with no
                    ' comma gives "1", because IndexOf returns -1.
                    xxF = FIVA1TOT.ToString.Substring(0, FIVA1TOT.ToString.IndexOf(",") + 2)

                    ' Split turns the Double into text in the current culture. One decimal digit
                    ' appends "0" and adds 10 to x, and no comma appends ",00" with no shift. Two
                    ' digits append nothing and leave RigheComune as the previous amount set it.
                    If UBound(Split(FIVA1TOT, ",")) = 1 Then
                        If FIVA1TOT.ToString.LastIndexOf(",") = FIVA1TOT.ToString.Length - 2 Then
                            RigheComune = 10
                            XYS = "0"
                        ElseIf xxF.LastIndexOf(",") = xxF.Length - 1 Then
                            RigheComune = 20
                            XYS = "00"
                        Else
                            XYS = ""
                        End If
                    Else
                        RigheComune = 0
                        XYS = ",00"
                    End If

                    ' The first rate is printed together with the exemption text, and its VAT
                    ' amount is not computed from the totals.
                    e.Graphics.DrawString(FIVA1 & "% " + ComboBox6.Text + "", printFont5, Brushes.Black, 54, 873)
                    ' A total of 12,5 prints as "12,50" at x 210 - 20 + 10 = 200.
                    e.Graphics.DrawString(FIVA1TOT & XYS, printFont5, Brushes.Black, 210 - Int(xxF.ToString.Length) * 5 + RigheComune, 873)
                    RigheComune = 0
                    ' Assigning the text "0,00" to the Double gives 0, so the next line prints "0"
                    ' followed by ",00" at x 295. TOTIVA1 stays 0, so the first rate adds nothing
                    ' to TOTCOMPL.
                    TOTIVA1 = "0,00"
                    e.Graphics.DrawString(TOTIVA1 & ",00", printFont5, Brushes.Black, 300 - Int(TOTIVA1.ToString.Length) * 5 + RigheComune, 873)

                    Dim xxS As String
                    ' The second, third and fourth rates repeat the first rate's formatting steps,
                    ' each with its own one-decimal prefix for the x offset.
                    xxS = FIVA2TOT.ToString.Substring(0, FIVA2TOT.ToString.IndexOf(",") + 2)

                    If UBound(Split(FIVA2TOT, ",")) = 1 Then

                        If FIVA2TOT.ToString.LastIndexOf(",") = FIVA2TOT.ToString.Length - 2 Then
                            RigheComune = 10
                            XYS = "0"
                        ElseIf xxS.LastIndexOf(",") = xxS.Length - 1 Then
                            RigheComune = 20
                            XYS = "00"
                        Else
                            XYS = ""
                        End If
                    Else
                        RigheComune = 0
                        XYS = ",00"
                    End If
                    ' The labels of the other three rates carry no exemption text and sit at y
                    ' 895, 917 and 939.
                    e.Graphics.DrawString(FIVA2 & "%", printFont5, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(FIVA2TOT & XYS, printFont5, Brushes.Black, 210 - Int(xxS.ToString.Length) * 5 + RigheComune, 895)
                    ' VAT for a rate is the difference between the two totals times the rate over
                    ' 100: totals 122 and 22 at rate 22 give 100 / 100 * 22 = 22. Values exactly
                    ' halfway between two cents round away from zero.
                    TOTIVA2 = (FIVA2TOT - FIVA2TOTT) / 100 * FIVA2
                    TOTIVA2 = Math.Round(TOTIVA2, 2, MidpointRounding.AwayFromZero)
                    Dim XYT As String
                    XYT = TOTIVA2.ToString.Substring(0, TOTIVA2.ToString.IndexOf(",") + 2)

                    If UBound(Split(TOTIVA2, ",")) = 1 Then

                        If TOTIVA2.ToString.LastIndexOf(",") = TOTIVA2.ToString.Length - 2 Then
                            RigheComune = 10
                            XYS = "0"
                        ElseIf XYT.LastIndexOf(",") = XYT.Length - 1 Then
                            RigheComune = 20
                            XYS = "00"
                        Else
                            XYS = ""
                        End If
                    Else
                        RigheComune = 0
                        XYS = ",00"
                    End If


                    ' VAT amounts are right-aligned from x 300 and amount totals from x 210.
                    e.Graphics.DrawString(TOTIVA2 & XYS, printFont5, Brushes.Black, 300 - Int(XYT.ToString.Length) * 5 + RigheComune, 895)


                    Dim XX3 As String
                    XX3 = FIVA3TOT.ToString.Substring(0, FIVA3TOT.ToString.IndexOf(",") + 2)
                    If UBound(Split(FIVA3TOT, ",")) = 1 Then

                        If FIVA3TOT.ToString.LastIndexOf(",") = FIVA3TOT.ToString.Length - 2 Then
                            RigheComune = 10
                            XYS = "0"
                        ElseIf XX3.LastIndexOf(",") = XX3.Length - 1 Then
                            RigheComune = 20
                            XYS = "00"
                        Else
                            XYS = ""
                        End If


                    Else
                        RigheComune = 0
                        XYS = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", printFont5, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(FIVA3TOT & XYS, printFont5, Brushes.Black, 210 - Int(XX3.ToString.Length) * 5 + RigheComune, 917)
                    TOTIVA3 = (FIVA3TOT - FIVA3TOTT) / 100 * FIVA3
                    TOTIVA3 = Math.Round(TOTIVA3, 2, MidpointRounding.AwayFromZero)
                    Dim XXT3 As String
                    XXT3 = TOTIVA3.ToString.Substring(0, TOTIVA3.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTIVA3, ",")) = 1 Then

                        If TOTIVA3.ToString.LastIndexOf(",") = TOTIVA3.ToString.Length - 2 Then
                            RigheComune = 10
                            XYS = "0"
                        ElseIf XXT3.LastIndexOf(",") = XXT3.Length - 1 Then
                            RigheComune = 20
                            XYS = "00"
                        Else
                            XYS = ""
                        End If


                    Else
                        RigheComune = 0
                        XYS = ",00"
                    End If
                    e.Graphics.DrawString(TOTIVA3 & XYS, printFont5, Brushes.Black, 300 - Int(XXT3.ToString.Length) * 5 + RigheComune, 917)


                    Dim XX4 As String
                    XX4 = FIVA4TOT.ToString.Substring(0, FIVA4TOT.ToString.IndexOf(",") + 2)
                    ' The comma test uses the truncated XX4, which keeps the comma whenever
                    ' FIVA4TOT has one, so it gives the same outcome as testing FIVA4TOT.
                    If UBound(Split(XX4, ",")) = 1 Then

                        If FIVA4TOT.ToString.LastIndexOf(",") = FIVA4TOT.ToString.Length - 2 Then
                            RigheComune = 10
                            XYS = "0"
                        ElseIf XX4.LastIndexOf(",") = XX4.Length - 1 Then
                            RigheComune = 20
                            XYS = "00"
                        Else
                            XYS = ""
                        End If


                    Else
                        RigheComune = 0
                        XYS = ",00"
                    End If

                    e.Graphics.DrawString(FIVA4 & "%", printFont5, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(FIVA4TOT & XYS, printFont5, Brushes.Black, 210 - Int(XX4.ToString.Length) * 5 + RigheComune, 939)

                    TOTIVA4 = (FIVA4TOT - FIVA4TOTT) / 100 * FIVA4
                    TOTIVA4 = Math.Round(TOTIVA4, 2, MidpointRounding.AwayFromZero)
                    Dim XX4T As String
                    XX4T = TOTIVA4.ToString.Substring(0, TOTIVA4.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTIVA4, ",")) = 1 Then

                        If TOTIVA4.ToString.LastIndexOf(",") = TOTIVA4.ToString.Length - 2 Then
                            RigheComune = 10
                            XYS = "0"
                        ElseIf XX4T.LastIndexOf(",") = XX4T.Length - 1 Then
                            RigheComune = 20
                            XYS = "00"
                        Else
                            XYS = ""
                        End If


                    Else
                        RigheComune = 0
                        XYS = ",00"
                    End If
                    e.Graphics.DrawString(TOTIVA4 & XYS, printFont5, Brushes.Black, 300 - Int(XX4T.ToString.Length) * 5 + RigheComune, 939)

                End If
            Next
            ' This sum of the four rate totals replaces the per-row running total from the loop,
            ' so rows with an unmatched rate do not count here.
            TOTIVA = Math.Round(FIVA1TOTT + FIVA2TOTT + FIVA3TOTT + FIVA4TOTT, 2, MidpointRounding.AwayFromZero)
            Dim XX10 As String
            ' XX10 is the one-decimal prefix of TOTIVA used for its x offset, as with the rates.
            XX10 = TOTIVA.ToString.Substring(0, TOTIVA.ToString.IndexOf(",") + 2)

            If UBound(Split(TOTIVA, ",")) = 1 Then

                If TOTIVA.ToString.LastIndexOf(",") = TOTIVA.ToString.Length - 2 Then
                    RigheComune = 10
                    XYS = "0"
                ElseIf XX10.LastIndexOf(",") = XX10.Length - 1 Then
                    RigheComune = 20
                    XYS = "00"
                Else
                    XYS = ""
                End If


            Else
                RigheComune = 0
                XYS = ",00"
            End If
            ' The cell 7 total prints at x 250 on y 807, the same row as the amount sum and
            ' TOTIVAP.
            e.Graphics.DrawString(TOTIVA & XYS, printFont5, Brushes.Black, 250 - Int(XX10.ToString.Length) * 5 + RigheComune, 807)

            Dim FIVAP As Object
            ' FIVAP holds the sum of the four rounded amount totals as an Object and is printed
            ' from x 90 on row 807.
            FIVAP = Math.Round(FIVA1TOT + FIVA2TOT + FIVA3TOT + FIVA4TOT, 2, MidpointRounding.AwayFromZero)
            Dim XXP As String = ""
            XXP = FIVAP.ToString.Substring(0, FIVAP.ToString.IndexOf(",") + 2)

            If UBound(Split(FIVAP, ",")) = 1 Then

                If FIVAP.ToString.LastIndexOf(",") = FIVAP.ToString.Length - 2 Then
                    RigheComune = 10
                    XYS = "0"
                ElseIf XXP.LastIndexOf(",") = XXP.Length - 1 Then
                    RigheComune = 20
                    XYS = "00"
                Else
                    XYS = ""
                End If


            Else
                RigheComune = 0
                XYS = ",00"
            End If
            e.Graphics.DrawString(FIVAP & XYS, printFont5, Brushes.Black, 90 - Int(XXP.ToString.Length) * 5 + RigheComune, 807)
            Dim TOTIVAP As Double
            ' Multiplying the text boxes by 1 turns their text into numbers; an empty box counts
            ' as zero and a non-numeric one raises an error. With 500 in amounts, 100 in the
            ' other totals and charges of 10, 0 and 5 the result is 500 - 100 + 15 = 415.
            TOTIVAP = FIVAP - TOTIVA + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            TOTIVAP = Math.Round(TOTIVAP, 2, MidpointRounding.AwayFromZero)
            xx = TOTIVAP.ToString.Substring(0, TOTIVAP.ToString.IndexOf(",") + 2)

            If UBound(Split(TOTIVAP, ",")) = 1 Then

                If TOTIVAP.ToString.LastIndexOf(",") = TOTIVAP.ToString.Length - 2 Then
                    RigheComune = 10
                    XYS = "0"
                ElseIf xx.LastIndexOf(",") = xx.Length - 1 Then
                    RigheComune = 20
                    XYS = "00"
                Else
                    XYS = ""
                End If


            Else
                RigheComune = 0
                XYS = ",00"
            End If

            ' Here the x offset uses the full text length of TOTIVAP, not a one-decimal prefix.
            ' "415,25" starts from 700 - 30 = 670, plus whatever shift RigheComune holds.
            e.Graphics.DrawString(TOTIVAP & XYS, printFont5, Brushes.Black, 700 - Int(TOTIVAP.ToString.Length) * 5 + RigheComune, 807)

            Dim TOTCOMPL As Double
            ' The combined VAT is the sum of the four per-rate amounts.
            TOTCOMPL = Math.Round(TOTIVA1 + TOTIVA2 + TOTIVA3 + TOTIVA4, 2, MidpointRounding.AwayFromZero)
            Dim XXTOTIVA As String
            XXTOTIVA = TOTCOMPL.ToString.Substring(0, TOTCOMPL.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTCOMPL, ",")) = 1 Then

                If TOTCOMPL.ToString.LastIndexOf(",") = TOTCOMPL.ToString.Length - 2 Then
                    RigheComune = 10
                    XYS = "0"
                ElseIf XXTOTIVA.LastIndexOf(",") = XXTOTIVA.Length - 1 Then
                    RigheComune = 20
                    XYS = "00"
                Else
                    XYS = ""
                End If


            Else
                RigheComune = 0
                XYS = ",00"
            End If
            ' The combined VAT prints at x 595 on y 840.
            e.Graphics.DrawString(TOTCOMPL & XYS, printFont5, Brushes.Black, 595 - Int(XXTOTIVA.ToString.Length) * 5 + RigheComune, 840)

            Dim TOTINVO As Object
            TOTINVO = TOTIVAP + TOTCOMPL
            ' The value printed is DataGridView3's cell (1, 0), which riempifattura builds as the
            ' running sum of each row's cell 8. It replaces the sum of TOTIVAP and TOTCOMPL
            ' assigned just before.
            TOTINVO = DataGridView3.Item(1, 0).Value
            ' A value with one comma prints as it stands, shifted 20 right, without padding a
            ' single decimal digit. Anything else gets ",00".
            If UBound(Split(TOTINVO, ",")) = 1 Then

                RigheComune = 20
                XYS = ""
            Else
                RigheComune = 0
                XYS = ",00"
            End If
            e.Graphics.DrawString(TOTINVO & XYS, printFont5, Brushes.Black, 700 - Int(TOTINVO.ToString.Length) * 5 + RigheComune, 840)
            ' The other charges are printed as typed, with the decimal part padded to two digits:
            ' "12,5" prints as "12,50", "12," as "12,00" and "12" as "12,00".
            If UBound(Split(TextBox15.Text, ",")) = 1 Then

                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    RigheComune = 10
                    XYS = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    RigheComune = 20
                    XYS = "00"
                Else
                    XYS = ""
                End If


            Else
                RigheComune = 0
                XYS = ",00"
            End If
            ' The three charge boxes print at the fixed x positions 100, 250 and 430 on y 840.
            e.Graphics.DrawString(TextBox15.Text & XYS, printFont5, Brushes.Black, 100, 840)
            If UBound(Split(TextBox16.Text, ",")) = 1 Then

                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    RigheComune = 10
                    XYS = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    RigheComune = 20
                    XYS = "00"
                Else
                    XYS = ""
                End If


            Else
                RigheComune = 0
                XYS = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & XYS, printFont5, Brushes.Black, 250, 840)
            If UBound(Split(TextBox17.Text, ",")) = 1 Then

                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    RigheComune = 10
                    XYS = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    RigheComune = 20
                    XYS = "00"
                Else
                    XYS = ""
                End If


            Else
                RigheComune = 0
                XYS = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & XYS, printFont5, Brushes.Black, 430, 840)
            ' This resets the state so a later print or preview starts again from page 1 with a
            ' fresh line count.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 0
            For I = 0 To DataGridView1.Rows.Count - 1
                ' Each grid row counts as Int(length / 35) + 1 text lines, the same count added to
                ' RIGHEfatte when a description wraps, so the page count follows what the drawing
                ' loop consumes.
                NumeroRighe += Int(DataGridView1.Rows(I).Cells(3).Value.ToString.Length / 35) + 1
            Next
            ' Subtracting 0.01 keeps an exact multiple from adding an empty page: 40 lines at 20
            ' per page give Int(2.99) = 2 pages, while 41 lines give Int(3.04) = 3.
            NumPagine = Int(1 + ((NumeroRighe / RigheAssegnatePerPagina) - 0.01))
            RIGHEfatte = 0


        Else
            ' PrintPage is raised again for the next page; STARTC and ENDC keep the range just
            ' printed.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1



        End If
        ' On the normal path Err.Number is 0 here, so the handler logs nothing. Errors ignored
        ' under On Error Resume Next are cleared by the next On Error statement and never reach
        ' the log.
        GoTo errorhandler

errorhandler:
        ' After an error the page stays partly drawn and HasMorePages keeps its default of False,
        ' so printing stops. The page counters keep whatever values they had reached.
        If Err.Number Then
            ' DR is closed only if it is still open. An error raised after the header has been
            ' read finds it already closed.
            If DR IsNot Nothing AndAlso Not DR.IsClosed Then DR.Close()

            ' The message shows only the error number; the description goes to the log.
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + ControlChars.CrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Error.log sits in the application's startup folder. AppendAllText creates it when
            ' absent and adds one line per error.
            Dim logFilePath As String = Application.StartupPath + "\Error.log"

            ' Day, month, hour and minute are written without zero padding, so 9:05 is logged as
            ' "9:5".
            File.AppendAllText(logFilePath, (DateTime.Now.Day.ToString() + "/" + DateTime.Now.Month.ToString() + "/" + DateTime.Now.Year.ToString() + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + ControlChars.CrLf))

        End If
        ' The normal path, through GoTo errorhandler, and the error path both reach this line, so
        ' the fonts are disposed either way.
        printFont.Dispose() : printFont5.Dispose() : printFont1.Dispose() : printFont2.Dispose() : printFont3.Dispose() : printFont4.Dispose()
    End Sub


    ''' <summary>
    ''' NumPagParziale is the page being printed, counted from 1. The last page of PrintPage sets it
    ''' back to 1.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' RigaI is the grid row used by the body loop. As an Integer field it starts at 0, and the
    ''' print handler never sets it back.
    ''' </summary>
    Dim RigaI As Integer
    ''' <summary>
    ''' STARTC and ENDC bound the slot range of the current page, and both return to 0 after the
    ''' last page.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' RigheAssegnatePerPagina is the number of slots per page. It sets ENDC's step, the y offset
    ''' of later pages and NumPagine, so it must be positive before printing.
    ''' </summary>
    Dim RigheAssegnatePerPagina As Integer
    ''' <summary>
    ''' RIGHEfatte counts text lines already drawn across pages, in the same units as NumeroRighe.
    ''' </summary>
    Dim RIGHEfatte As Integer

    Private Sub controlloradiobutton()

        ' If all three name boxes are filled, the radio buttons, Label29 and PictureBox3 are shown
        ' and the current choice is kept.
        If (TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True

        Else
            ' This is reached when TextBox20 is filled but TextBox19 or TextBox21 is empty, so the
            ' final Else covers an empty TextBox20. In both hidden cases a fixed button is
            ' checked.
            If TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
                PictureBox3.Visible = False
                Label29.Visible = False
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton1.Checked = True
            Else
                PictureBox3.Visible = False
                Label29.Visible = False
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton2.Checked = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads a customer from Anagrafica into the form, then reads the stored Intestazione of the
    ''' current receipt, and finally reapplies the visibility rules. Any error, including a missing
    ''' row or a non-numeric number or year, goes to Gestore.
    ''' </summary>
    Private Sub riempidaticlienti()
        Dim objCommand As OleDbCommand
        Dim sSQL As String
        Dim objdatareader As OleDbDataReader
        Dim codice As Integer
        Dim objCommand4, objCommand7 As OleDbCommand
        Dim objdatareader4, objdatareader7 As OleDbDataReader
        On Error GoTo Gestore
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' OleDb binds ? parameters by position, so the AddWithValue calls must follow the order of
        ' the ? marks.
        sSQL = "SELECT * FROM Anagrafica WHERE ID=?"
        objCommand = New OleDbCommand(sSQL, objConnection)
        ' CLIENTE is indexed by ComboBox8's position. With nothing selected, SelectedIndex is -1
        ' and that value is passed on.
        objCommand.Parameters.AddWithValue("?", CLIENTE(ComboBox8.SelectedIndex))
        objdatareader = objCommand.ExecuteReader
        ' If no row matches, Read returns False and the next column read raises an error that
        ' Gestore handles.
        objdatareader.Read()
        ' Anagrafica is read by column position (1 to 4, 7 to 11, 17 and 31), so its column order
        ' must stay as it is.
        TextBox20.Text = objdatareader(1).ToString
        TextBox19.Text = objdatareader(2).ToString
        TextBox21.Text = objdatareader(3).ToString
        TextBox3.Text = objdatareader(7).ToString
        TextBox4.Text = objdatareader(8).ToString
        TextBox5.Text = objdatareader(9).ToString
        TextBox7.Text = objdatareader(10).ToString
        TextBox18.Text = objdatareader(11).ToString
        TextBox8.Text = objdatareader(17).ToString
        TextBox9.Text = objdatareader(4).ToString
        ' TextBox6 shows the customer ID itself.
        TextBox6.Text = CLIENTE(ComboBox8.SelectedIndex)
        TextBox22.Text = objdatareader(31).ToString
        objdatareader.Close()

        sSQL = "SELECT ID FROM RicevuteFiscali WHERE (Numero=? AND Anno=?)"
        objCommand4 = New OleDbCommand(sSQL, objConnection)
        ' CInt raises an error when ComboBox7 or ComboBox1 does not hold a number.
        objCommand4.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        objCommand4.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        objdatareader4 = objCommand4.ExecuteReader
        objdatareader4.Read()
        ' codice is the receipt's ID, the key that ClienteRicevutaFiscale stores in Fattura.
        codice = objdatareader4(0)
        objdatareader4.Close()

        sSQL = "SELECT Intestazione FROM ClienteRicevutaFiscale WHERE Fattura=?"
        objCommand7 = New OleDbCommand(sSQL, objConnection)
        objCommand7.Parameters.AddWithValue("?", codice)
        objdatareader7 = objCommand7.ExecuteReader
        objdatareader7.Read()
        ' Only the value "R" selects RadioButton1. Any other value, including an empty or null
        ' field, selects RadioButton2.
        If objdatareader7(0).ToString = "R" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        objdatareader7.Close()

        ' These are the same three cases as controlloradiobutton. They run after the stored
        ' choice, so when a name part is missing the stored choice is overridden.
        If Not TextBox20.Text = "" And (Not TextBox19.Text = "" And Not TextBox21.Text = "") Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf Not TextBox20.Text = "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If
' Gestore is also reached when the method ends normally; Err.Number is then 0 and nothing is
' reported.
Gestore:
        If Err.Number <> 0 Then
            ' Readers still open when the error struck are closed, and readers never created are
            ' Nothing and skipped.
            If objdatareader IsNot Nothing AndAlso Not objdatareader.IsClosed Then objdatareader.Close()
            If objdatareader4 IsNot Nothing AndAlso Not objdatareader4.IsClosed Then objdatareader4.Close()
            If objdatareader7 IsNot Nothing AndAlso Not objdatareader7.IsClosed Then objdatareader7.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The parameters have no declared type, so they arrive as Object. The combo lists the four
    ''' rates in order. FIVA1 to FIVA4 are the values PrintPage and riempifattura match against each
    ''' row's rate text. Clearing first keeps a repeated call from adding duplicates.
    ''' </summary>
    Private Sub riempiiva(ByVal iva1, ByVal iva2, ByVal iva3, ByVal iva4)
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add(iva1)
        ComboBox3.Items.Add(iva2)
        ComboBox3.Items.Add(iva3)
        ComboBox3.Items.Add(iva4)
        FIVA1 = iva1
        FIVA2 = iva2
        FIVA3 = iva3
        FIVA4 = iva4
    End Sub

    ''' <summary>
    ''' Loads a saved receipt, chosen by the number in ComboBox7 and the year in ComboBox1, into the
    ''' form. It loads the header, the customer, the line rows with computed amounts and totals,
    ''' then the Table01 and Table03RF extras, each keyed by the receipt ID read first.
    ''' </summary>
    Private Sub riempifattura()
        On Error GoTo error_handler

        cancellafattura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' ST, SIN and SIM go to TextBox15 to TextBox17, the three charges that PrintPage adds into
        ' TOTIVAP and prints on y 840.
        Dim query As String = "SELECT ID,Giorno,Pagamento,ST,SIN,SIM FROM RicevuteFiscali WHERE (Numero=? AND Anno=?)"
        Dim cmd20 As New OleDbCommand(query, objConnection)
        cmd20.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        cmd20.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim rd20 As OleDbDataReader = cmd20.ExecuteReader
        rd20.Read()
        ' intCampione is the receipt ID. Every later query here filters on it, as Fattura or as
        ' text in CampoA7 and CODICE.
        Dim intCampione As Integer = rd20(0)
        ' GIORNO keeps the stored day for the date that PrintPage builds.
        GIORNO = rd20(1)
        TextBox1.Text = rd20(1).ToString
        ComboBox4.Text = rd20(2).ToString
        TextBox15.Text = rd20(3).ToString
        TextBox16.Text = rd20(4).ToString
        TextBox17.Text = rd20(5).ToString
        rd20.Close()
        ' RiempicomboIVA runs with the receipt ID before any row is read, ahead of the rate
        ' matching in the row loop.
        RiempicomboIVA(intCampione)

        'CARICO DATI CLIENTE
        query = "SELECT count(*) FROM ClienteRicevutaFiscale WHERE Fattura=?"
        Dim cmd11b As New OleDbCommand(query, objConnection)
        cmd11b.Parameters.AddWithValue("?", intCampione)
        Dim rd11b As OleDbDataReader = cmd11b.ExecuteReader
        rd11b.Read()
        Dim CountClienti As Integer = rd11b(0)
        rd11b.Close()
        If CountClienti > 0 Then
            query = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteRicevutaFiscale WHERE Fattura=?"
            Dim cmd12 As New OleDbCommand(query, objConnection)
            cmd12.Parameters.AddWithValue("?", intCampione)
            Dim rd12 As OleDbDataReader = cmd12.ExecuteReader
            rd12.Read()
            ' The selected item text is built as "Cognome Nome" when RagSociale is empty,
            ' otherwise as "RagSociale (Cognome Nome)".
            If rd12(0).ToString = "" Then
                ComboBox8.SelectedItem = rd12(1).ToString & " " & rd12(2).ToString
            Else
                ComboBox8.SelectedItem = rd12(0).ToString & " (" & rd12(1).ToString & " " & rd12(2).ToString & ")"
            End If
            ' Values come by position in this query's column list: 5 is CAP, 6 Città, 9 Stato, 10
            ' Provincia and 11 Intestazione. This mapping matches what PrintPage prints.
            TextBox20.Text = rd12(0).ToString
            TextBox19.Text = rd12(1).ToString
            TextBox21.Text = rd12(2).ToString
            TextBox3.Text = rd12(6).ToString
            TextBox4.Text = rd12(3).ToString
            TextBox5.Text = rd12(4).ToString
            TextBox7.Text = rd12(5).ToString
            TextBox18.Text = rd12(9).ToString
            TextBox8.Text = rd12(7).ToString
            TextBox9.Text = rd12(8).ToString
            TextBox22.Text = rd12(10).ToString
            If rd12(11).ToString = "R" Then
                RadioButton1.Checked = True
            Else
                RadioButton2.Checked = True
            End If
            rd12.Close()
        End If

        'CARICO RIGHE
        query = "SELECT Un,Quantità,CODICE,Descrizione,PrezzoUni,AliquotaIVA,Sconto,Prez3 FROM ContenutoRicevutaFiscale WHERE Fattura=?"
        Dim cmd2 As New OleDbCommand(query, objConnection)
        cmd2.Parameters.AddWithValue("?", intCampione)
        Dim rd2 As OleDbDataReader = cmd2.ExecuteReader
        While rd2.Read()
            DataGridView1.Rows.Add(1)
            ' k takes the added row to be the last one in the grid.
            Dim k As Integer = DataGridView1.Rows.Count - 1
            DataGridView1.Rows(k).Cells(0).Value = rd2(0).ToString
            DataGridView1.Rows(k).Cells(1).Value = rd2(1).ToString
            DataGridView1.Rows(k).Cells(2).Value = rd2(2).ToString
            DataGridView1.Rows(k).Cells(3).Value = rd2(3).ToString
            DataGridView1.Rows(k).Cells(4).Value = rd2(4).ToString
            Dim aliquota As Double
            ' AliquotaIVA is stored as a fraction and becomes a whole percent as text: 0.22 times
            ' 100 becomes "22" through CInt. Unparsable text leaves aliquota at 0, which stores
            ' the Integer 0.
            Double.TryParse(rd2(5).ToString, aliquota)
            If aliquota = 0 Then
                DataGridView1.Rows(k).Cells(6).Value = 0
            Else
                DataGridView1.Rows(k).Cells(6).Value = CInt(aliquota * 100).ToString
            End If
            DataGridView1.Rows(k).Cells(7).Value = rd2(6).ToString
            DataGridView1.Rows(k).Cells(9).Value = rd2(7).ToString
            ' Cell 5 is Quantità times PrezzoUni, both text, multiplied through late binding in
            ' the current culture. With a comma decimal sign, "2" and "3,5" give 7.
            DataGridView1.Rows(k).Cells(5).Value = DataGridView1.Rows(k).Cells(1).Value * DataGridView1.Rows(k).Cells(4).Value
            ' With a non-zero Sconto, the values Prez3 10, Sconto 4, quantity 2 and rate 22 give
            ' (10 + (10 - 4 / 2) * 22 / 100) * 2 - 4 = 11.76 * 2 - 4 = 19.52 in cell 8.
            If DataGridView1.Rows(k).Cells(7).Value <> 0 Then
                Dim Arrov = CDbl(DataGridView1.Rows(k).Cells(9).Value)
                Dim Arrot = CDbl(DataGridView1.Rows(k).Cells(7).Value)
                Dim Arpre = CDbl(DataGridView1.Rows(k).Cells(1).Value)
                Dim Arlid = CInt(DataGridView1.Rows(k).Cells(6).Value)
                DataGridView1.Rows(k).Cells(8).Value = Math.Round((Arrov + (Arrov - (Arrot / Arpre)) * Arlid / 100) * Arpre - Arrot, 2, MidpointRounding.AwayFromZero)
            Else
                ' Without Sconto, cell 8 is Prez3 plus its rate percentage, rounded, then times
                ' quantity and rounded again. Prez3 10, rate 22 and quantity 3 give 12.2 * 3 =
                ' 36.6.
                Dim sleutel As Double
                Double.TryParse(DataGridView1.Rows(k).Cells(9).Value.ToString, sleutel)
                DataGridView1.Rows(k).Cells(8).Value = Math.Round(Math.Round(sleutel + (sleutel * (DataGridView1.Rows(k).Cells(6).Value / 100)) - DataGridView1.Rows(k).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(k).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
            End If

            ' riganumero starts at 0, so a row whose rate matches none of FIVA1 to FIVA4 is added
            ' into DataGridView2's first row.
            Dim riganumero As Integer = 0
            Select Case DataGridView1.Rows(k).Cells(6).Value.ToString
                Case FIVA1
                    riganumero = 0
                Case FIVA2
                    riganumero = 1
                Case FIVA3
                    riganumero = 2
                Case FIVA4
                    riganumero = 3
            End Select
            ' DataGridView2 keeps one row per rate. Column 0 sums cell 5, column 2 sums cell 7 and
            ' column 3 sums cell 8, and the * 1 forces a numeric value from text cells.
            DataGridView2.Rows(riganumero).Cells(0).Value = (DataGridView2.Rows(riganumero).Cells(0).Value + DataGridView1.Rows(k).Cells(5).Value) * 1
            DataGridView2.Rows(riganumero).Cells(2).Value = (DataGridView2.Rows(riganumero).Cells(2).Value) + (DataGridView1.Rows(k).Cells(7).Value * 1)
            DataGridView2.Rows(riganumero).Cells(3).Value = (DataGridView2.Rows(riganumero).Cells(3).Value + DataGridView1.Rows(k).Cells(8).Value) * 1
            ' DataGridView3 row 0 keeps receipt-wide sums of cell 7 and cell 8. PrintPage prints
            ' the cell 8 sum as its last total.
            DataGridView3.Rows(0).Cells(0).Value = (DataGridView3.Rows(0).Cells(0).Value) + (DataGridView1.Rows(k).Cells(7).Value * 1)
            DataGridView3.Rows(0).Cells(1).Value = (DataGridView3.Rows(0).Cells(1).Value) + (DataGridView1.Rows(k).Cells(8).Value * 1)
            ' sistemadecimali runs once per row, after that row's totals are updated.
            sistemadecimali()
        End While
        rd2.Close()

        'gestione seriale
        query = "SELECT count(CampoA8) FROM Table01 WHERE CampoA7=?"
        Dim cmd14 As New OleDbCommand(query, objConnection)
        cmd14.Parameters.AddWithValue("?", intCampione.ToString)
        Dim rd15 As OleDbDataReader = cmd14.ExecuteReader
        rd15.Read()
        Dim q3 As Integer = rd15(0)
        rd15.Close()
        If q3 > 0 Then
            query = "SELECT CampoA8 FROM Table01 WHERE CampoA7=?"
            Dim cmd17 As New OleDbCommand(query, objConnection)
            cmd17.Parameters.AddWithValue("?", intCampione.ToString)
            Dim rd17 As OleDbDataReader = cmd17.ExecuteReader
            rd17.Read()
            TextBox23.Text = rd17(0).ToString
            rd17.Close()
        End If

        'articolo iva esente
        query = "SELECT count(*) FROM Table03RF WHERE CODICE=?"
        Dim cmd21 As New OleDbCommand(query, objConnection)
        cmd21.Parameters.AddWithValue("?", intCampione.ToString)
        Dim rd21 As OleDbDataReader = cmd21.ExecuteReader
        rd21.Read()
        Dim q4 As Integer = rd21(0)
        rd21.Close()
        If q4 > 0 Then
            query = "SELECT CampoA1,Note1 FROM Table03RF WHERE CODICE=?"
            Dim cmd22 As New OleDbCommand(query, objConnection)
            cmd22.Parameters.AddWithValue("?", intCampione.ToString)
            Dim rd22 As OleDbDataReader = cmd22.ExecuteReader
            rd22.Read()
            ComboBox6.Text = rd22(0).ToString
            TextBox13.Text = rd22(1).ToString
            rd22.Close()
        End If
        ' controlloartiva runs after ComboBox6 and TextBox13 have been loaded.
        controlloartiva()

' error_handler is also reached after a normal finish, when Err.Number is 0 and nothing happens.
error_handler:
        If Err.Number <> 0 Then
            ' rd20 is closed if the error came while it was still open.
            If rd20 IsNot Nothing AndAlso Not rd20.IsClosed Then rd20.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Now.Day.ToString & "/" & Now.Month.ToString() & "/" & Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

End Class
