' Prints one page of an invoice each time the print document raises PrintPage. The invoice id and
' the header come from the database through the shared OleDb connection, and everything else comes
' from the form's controls and grids. Each call draws the header, the recipient, the number and
' date line, and up to 20 grid rows; the last page also draws the VAT breakdown and the totals.
' Form-level fields carry the paging between calls (STARTC, ENDC, NumPagParziale, NumPagine,
' NumeroRighe, RIGHEfatte): they must be set before printing starts, they move forward on each
' non-final page, and they are reset after the last page or on error. Amounts are formatted by
' looking for a comma in their text, so the layout expects a culture that writes decimals with a
' comma.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DelFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every page but the last sets e.HasMorePages to True, so the print engine calls this handler
    ''' again and it resumes from ENDC. Each page holds 20 rows, and all text uses fixed coordinates
    ''' on an 800 by 1200 area.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Until the handler switches to the error label, a failure here (opening the connection,
        ' drawing the background) is skipped and drawing goes on.
        On Error Resume Next
        Dim comando4 As New OleDbCommand
        ' The shared connection is opened only when it is closed, and this handler does not close
        ' it.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        comando4.Connection = objConnection
        Dim Rec As String
        Dim DOC As String
        Dim spaziomarca As Integer = 0
        Dim SEGNO As String
        Dim fontF As New Font("Arial", 8)
        Dim fontv As New Font("Arial", 10)
        Dim font1 As New Font("Arial", 11, FontStyle.Bold)
        Dim font5 As New Font("Arial", 10)
        Dim font4 As New Font("Arial", 16, FontStyle.Bold)
        Dim font2 As New Font("Arial", 7, FontStyle.Bold)
        ' The background template is drawn first and stretched over the whole 800 by 1200 area, so
        ' all later text lands on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here on, any runtime error jumps to the cleanup label, which reports and logs it
        ' and resets the paging state; nothing more is drawn on the page.
        On Error GoTo nessunaIntestazione
        ' Finds the invoice id by number, year and numbering series taken from three combo boxes.
        ' CInt on non-numeric text raises an error and sends control to the error path.
        Rec = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione =?)"
        Dim result As OleDbCommand
        result = New OleDbCommand(Rec, objConnection)
        result.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        result.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        result.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim reader As OleDbDataReader = result.ExecuteReader
        ' Only the first matching row is used. When nothing matches, reading column 0 fails and
        ' control goes to the error label.
        reader.Read()
        Dim IDFattura As Integer
        IDFattura = reader(0)
        reader.Close()
        ' This is the header row for the invoice: column 10 holds a logo file path, and columns 1
        ' to 9 supply the text lines printed under their labels.
        Rec = "Select * FROM IntestazioneFattura Where Fattura=" & IDFattura
        result = New OleDbCommand(Rec, objConnection)
        Dim reader1 As OleDbDataReader = result.ExecuteReader
        reader1.Read()
        Dim logoIntestazione As String = reader1(10)

        ' When the logo path points to an existing file, the logo fills a 200 by 100 box at the
        ' top left and the header shrinks to the 7-point bold font starting at y 111, 10 units
        ' apart. Otherwise the same lines use the 11-point bold font starting at y 20, 25 units
        ' apart.
        If IO.File.Exists(logoIntestazione) Then
            Dim logoImg As Image = Image.FromFile(logoIntestazione)
            e.Graphics.DrawImage(logoImg, 40, 10, 200, 100)
            ' The image is disposed right after drawing, so the file is not held open between
            ' pages.
            logoImg.Dispose()
            'Scrittura Pagina
            Rec = reader1(1).ToString
            e.Graphics.DrawString(Rec, font2, Brushes.Black, 40, 111)
            Rec = reader1(2).ToString & "   N° " & reader1(3).ToString
            e.Graphics.DrawString(Rec, font2, Brushes.Black, 40, 121)
            Rec = "CAP " & reader1(4).ToString & " - " & reader1(5).ToString & " - " & reader1(6).ToString
            e.Graphics.DrawString(Rec, font2, Brushes.Black, 40, 131)
            Rec = "Piva " & reader1(7).ToString & " - CF " & reader1(8).ToString
            e.Graphics.DrawString(Rec, font2, Brushes.Black, 40, 141)
            ' The registration line is printed only when column 9 is not empty, so the header has
            ' four or five lines.
            If reader1(9).ToString <> "" Then
                Rec = "Reg. Sanità N° " & reader1(9).ToString
                e.Graphics.DrawString(Rec, font2, Brushes.Black, 40, 151)
            End If
        Else
            Rec = reader1(1).ToString
            e.Graphics.DrawString(Rec, font1, Brushes.Black, 40, 20)
            Rec = reader1(2).ToString & "   N° " & reader1(3).ToString
            e.Graphics.DrawString(Rec, font1, Brushes.Black, 40, 45)
            Rec = "CAP " & reader1(4).ToString & " - " & reader1(5).ToString & " - " & reader1(6).ToString
            e.Graphics.DrawString(Rec, font1, Brushes.Black, 40, 70)
            Rec = "Piva " & reader1(7).ToString & " - CF " & reader1(8).ToString
            e.Graphics.DrawString(Rec, font1, Brushes.Black, 40, 95)
            If reader1(9).ToString <> "" Then
                Rec = "Reg. Sanità N° " & reader1(9).ToString
                e.Graphics.DrawString(Rec, font1, Brushes.Black, 40, 120)
            End If
        End If
        reader1.Close()
        'Scrittura Riguardo 
        Rec = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(Rec, fontv, Brushes.Black, 450, 40)
        Rec = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(Rec, fontv, Brushes.Black, 450, 60)
        Rec = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(Rec, fontv, Brushes.Black, 450, 80)
        'Scrittura Codici
        Rec = TextBox8.Text
        ' The two codes share the y 175 row with the document type, number, date and page counter.
        e.Graphics.DrawString(Rec, fontv, Brushes.Black, 505, 175)
        Rec = TextBox9.Text
        e.Graphics.DrawString(Rec, fontF, Brushes.Black, 640, 175)
        'Scrittura Data Numero tipo
        Dim DATAB As Date = CStr(GIORNO) & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        Rec = "Fattura"
        e.Graphics.DrawString(Rec, fontv, Brushes.Black, 40, 175)
        ' The year picks the number format. Before 2013 it is "number/series" at a fixed x of 210.
        ' From 2013 on it is "number/year/series", moved left 5 units per character: "12/2015/A"
        ' has 9 characters, so it starts at x 165. A series made of a single space means there is
        ' none, giving "12" or "12/2015".
        If Int(ComboBox1.Text) < 2013 Then
            'Ricostruisce il vecchio formato di numerazione 
            If Not ComboBox10.Text = " " Then
                Rec = ComboBox7.Text & "/" & ComboBox10.Text
            Else
                Rec = ComboBox7.Text
            End If
            e.Graphics.DrawString(Rec, fontv, Brushes.Black, 210, 175)
        Else
            If Not ComboBox10.Text = " " Then
                Rec = ComboBox7.Text & "/" & ComboBox1.Text & "/" & ComboBox10.Text
            Else
                Rec = ComboBox7.Text & "/" & ComboBox1.Text
            End If
            e.Graphics.DrawString(Rec, fontv, Brushes.Black, 210 - (Rec.Length * 5), 175)
        End If

        Rec = CStr(DATAB)
        e.Graphics.DrawString(Rec, fontv, Brushes.Black, 280, 175)
        ' The page counter is printed as current/total from the form-level paging fields.
        Rec = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(Rec, fontv, Brushes.Black, 375, 175)
        'Scrittura Cliente
        Rec = ComboBox4.Text
        e.Graphics.DrawString(Rec, fontv, Brushes.Black, 40, 240)
        ' The "N° sc" line sits above the customer name and is printed only when TextBox23 has
        ' text.
        If TextBox23.Text <> "" Then
            Rec = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(Rec, fontv, Brushes.Black, 40, 205)
        End If
        If CheckBox4.Checked = True Then
            Rec = "Iva per Cassa"
            e.Graphics.DrawString(Rec, fontv, Brushes.Black, 265, 205)
        End If
        ' The exemption note goes near the bottom at y 963 and appears only while the exemption
        ' combo is visible.
        If ComboBox6.Visible = True Then
            Rec = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(Rec, fontv, Brushes.Black, 40, 963)
        End If
        'Scrittura rigo per rigo
        If NumPagParziale = NumPagine Then
            ' Chooses the rows for this page. The last page runs from the previous end up to
            ' NumeroRighe, and earlier pages take the next 20 rows. For example, 45 rows over 3
            ' pages give rows 0–19, 20–39 and 40–44.
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If
        For RIGHE As Integer = STARTC To ENDC - 1
            ' RIGHEfatte counts the rows already drawn, so drawing stops once it reaches
            ' NumeroRighe.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' The y position is 280 plus 25 per row, minus 500 for each earlier page, so every
                ' page starts again at 280: row 20 on page 2 gives 280 + 500 − 500 = 280. The
                ' first two cells are joined and end near x 460, moved left 5 units per character
                ' of cell 1.
                e.Graphics.DrawString(DataGridView1.Rows(RIGHE).Cells(0).Value & " " & DataGridView1.Rows(RIGHE).Cells(1).Value, fontv, Brushes.Black, 460 - (Int(DataGridView1.Rows(RIGHE).Cells(1).Value.ToString.Length) * 5), 280 + (RIGHE * 25) - ((NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(DataGridView1.Rows(RIGHE).Cells(2).Value, fontv, Brushes.Black, 40, 280 + (RIGHE * 25) - ((NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(DataGridView1.Rows(RIGHE).Cells(3).Value, fontv, Brushes.Black, 148, 280 + (RIGHE * 25) - ((NumPagParziale - 1) * 20 * 25))
                ' A value whose text has exactly one comma is printed as it is, shifted 20 units
                ' right. A value with no comma gets ",00" added and no shift. For example, "7"
                ' prints as "7,00" and "7,5" prints as "7,5".
                If UBound(Split(DataGridView1.Rows(RIGHE).Cells(4).Value.ToString, ",")) = 1 Then
                    spaziomarca = 20
                    SEGNO = ""
                Else
                    spaziomarca = 0
                    SEGNO = ",00"
                End If

                e.Graphics.DrawString(DataGridView1.Rows(RIGHE).Cells(4).Value & SEGNO, fontv, Brushes.Black, 580 - (Int(DataGridView1.Rows(RIGHE).Cells(4).Value.ToString.Length) * 5) + spaziomarca, 280 + (RIGHE * 25) - ((NumPagParziale - 1) * 20 * 25))
                If UBound(Split(DataGridView1.Rows(RIGHE).Cells(5).Value.ToString, ",")) = 1 Then
                    spaziomarca = 20
                    SEGNO = ""
                Else
                    spaziomarca = 0
                    SEGNO = ",00"
                End If

                e.Graphics.DrawString(DataGridView1.Rows(RIGHE).Cells(5).Value & SEGNO, fontv, Brushes.Black, 700 - (Int(DataGridView1.Rows(RIGHE).Cells(5).Value.ToString.Length) * 5) + spaziomarca, 280 + (RIGHE * 25) - ((NumPagParziale - 1) * 20 * 25))
                ' This records how far drawing got, for the check above and for the next page.
                RIGHEfatte = RIGHE + 1
            End If
        Next RIGHE


        'Scrittura Totali
        If NumPagParziale = NumPagine Then
            'Stampa Dell'iva
            '1^ iva1
            Dim Imp1 As Double = 0
            Dim Imp2 As Double = 0
            Dim Imp3 As Double = 0
            Dim Imp4 As Double = 0
            Dim IVA1 As Double = 0
            Dim IVA2 As Double = 0
            Dim IVA3 As Double = 0
            Dim IVA4 As Double = 0
            Dim TOTALEIVATO As Double = 0
            Dim TOTALENETTOSCO1 As Double = 0
            Dim TOTALENETTOSCO2 As Double = 0
            Dim TOTALENETTOSCO3 As Double = 0
            Dim TOTALENETTOSCO4 As Double = 0
            Dim TOTALEIMPONIBILE As Double
            Dim TOTALEGENERALE As Object
            Dim STRING1, STRING2, STRING3, STRING4, STRING5 As String
            Dim tot As String = ""
            Dim TOTT As String = ""
            ' Walks every grid row and groups it by comparing the rate text in cell 6 with FIVA1
            ' to FIVA4. For a matching rate, cell 5 is added to that rate's amount and cell 7 to
            ' its second sum. Rows that match no rate still add cell 7 to TOTALEIVATO.
            For RIGHE As Integer = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(RIGHE).Cells(6).Value.ToString
                    Case FIVA1
                        Imp1 = Imp1 + DataGridView1.Rows(RIGHE).Cells(5).Value
                        TOTALENETTOSCO1 = TOTALENETTOSCO1 + DataGridView1.Rows(RIGHE).Cells(7).Value
                    Case FIVA2
                        Imp2 = Imp2 + DataGridView1.Rows(RIGHE).Cells(5).Value
                        TOTALENETTOSCO2 = TOTALENETTOSCO2 + DataGridView1.Rows(RIGHE).Cells(7).Value
                    Case FIVA3
                        Imp3 = Imp3 + DataGridView1.Rows(RIGHE).Cells(5).Value
                        TOTALENETTOSCO3 = TOTALENETTOSCO3 + DataGridView1.Rows(RIGHE).Cells(7).Value
                    Case FIVA4
                        Imp4 = Imp4 + DataGridView1.Rows(RIGHE).Cells(5).Value
                        TOTALENETTOSCO4 = TOTALENETTOSCO4 + DataGridView1.Rows(RIGHE).Cells(7).Value
                End Select
                TOTALEIVATO = TOTALEIVATO + DataGridView1.Rows(RIGHE).Cells(7).Value
                ' The VAT block is drawn once, when the loop reaches row ENDC − 1. On the last
                ' page ENDC equals NumeroRighe, so every row up to that point has already been
                ' summed.
                If RIGHE = ENDC - 1 Then
                    Imp1 = Math.Round(Imp1, 2, MidpointRounding.AwayFromZero)
                    Imp2 = Math.Round(Imp2, 2, MidpointRounding.AwayFromZero)
                    Imp3 = Math.Round(Imp3, 2, MidpointRounding.AwayFromZero)
                    Imp4 = Math.Round(Imp4, 2, MidpointRounding.AwayFromZero)

                    ' STRING1 keeps the text up to one digit after the comma and is used as the
                    ' width for alignment. For 12.5 the text is "12,5" with the comma second to
                    ' last, so "0" is added and the value moves 10 units right, printing "12,50".
                    ' 12.35 has two decimals and gets no suffix. 12 has no comma, so it gets
                    ' ",00"; since IndexOf returns −1 there, STRING1 is just "1".
                    STRING1 = Imp1.ToString.Substring(0, Imp1.ToString.IndexOf(",") + 2)
                    If UBound(Split(Imp1, ",")) = 1 Then
                        If Imp1.ToString.LastIndexOf(",") = Imp1.ToString.Length - 2 Then
                            spaziomarca = 10
                            SEGNO = "0"
                        ElseIf STRING1.LastIndexOf(",") = STRING1.Length - 1 Then
                            spaziomarca = 20
                            SEGNO = "00"
                        Else
                            SEGNO = ""
                        End If
                    Else
                        spaziomarca = 0
                        SEGNO = ",00"
                    End If
                    ' The first rate's row carries the exemption reason from ComboBox6 and has a
                    ' fixed tax of zero: "0,00" converts to 0 under a comma-decimal culture and
                    ' prints as "0,00".
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, fontv, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(Imp1 & SEGNO, fontv, Brushes.Black, 210 - (Int(STRING1.ToString.Length) * 5) + spaziomarca, 873)
                    spaziomarca = 0
                    IVA1 = "0,00"
                    e.Graphics.DrawString(IVA1 & ",00", fontv, Brushes.Black, 300 - (Int(IVA1.ToString.Length) * 5) + spaziomarca, 873)

                    ' The four rates each get their own row at y 873, 895, 917 and 939, 22 units
                    ' apart. Each amount ends near x 210 and each tax near x 300, and both use the
                    ' same suffix rule.
                    STRING2 = Imp2.ToString.Substring(0, Imp2.ToString.IndexOf(",") + 2)
                    If UBound(Split(Imp2, ",")) = 1 Then
                        If Imp2.ToString.LastIndexOf(",") = Imp2.ToString.Length - 2 Then
                            spaziomarca = 10
                            SEGNO = "0"
                        ElseIf STRING2.LastIndexOf(",") = STRING2.Length - 1 Then
                            spaziomarca = 20
                            SEGNO = "00"
                        Else
                            SEGNO = ""
                        End If
                    Else
                        spaziomarca = 0
                        SEGNO = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", fontv, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(Imp2 & SEGNO, fontv, Brushes.Black, 210 - (Int(STRING2.ToString.Length) * 5) + spaziomarca, 895)
                    ' The tax for a rate is (amount − cell-7 sum) / 100 × rate, rounded half away
                    ' from zero to cents. For example, an amount of 122, a sum of 100 and a rate
                    ' of 22 give 22 / 100 × 22 = 4.84. The same formula is used for rates three
                    ' and four.
                    IVA2 = ((Imp2 - TOTALENETTOSCO2) / 100) * FIVA2
                    IVA2 = Math.Round(IVA2, 2, MidpointRounding.AwayFromZero)
                    STRING5 = IVA2.ToString.Substring(0, IVA2.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA2, ",")) = 1 Then
                        If IVA2.ToString.LastIndexOf(",") = IVA2.ToString.Length - 2 Then
                            spaziomarca = 10
                            SEGNO = "0"
                        ElseIf STRING5.LastIndexOf(",") = STRING5.Length - 1 Then
                            spaziomarca = 20
                            SEGNO = "00"
                        Else
                            SEGNO = ""
                        End If
                    Else
                        spaziomarca = 0
                        SEGNO = ",00"
                    End If
                    e.Graphics.DrawString(IVA2 & SEGNO, fontv, Brushes.Black, 300 - (Int(STRING5.ToString.Length) * 5) + spaziomarca, 895)

                    STRING3 = Imp3.ToString.Substring(0, Imp3.ToString.IndexOf(",") + 2)
                    If UBound(Split(Imp3, ",")) = 1 Then
                        If Imp3.ToString.LastIndexOf(",") = Imp3.ToString.Length - 2 Then
                            spaziomarca = 10
                            SEGNO = "0"
                        ElseIf STRING3.LastIndexOf(",") = STRING3.Length - 1 Then
                            spaziomarca = 20
                            SEGNO = "00"
                        Else
                            SEGNO = ""
                        End If
                    Else
                        spaziomarca = 0
                        SEGNO = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", fontv, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(Imp3 & SEGNO, fontv, Brushes.Black, 210 - (Int(STRING3.ToString.Length) * 5) + spaziomarca, 917)
                    IVA3 = ((Imp3 - TOTALENETTOSCO3) / 100) * FIVA3
                    IVA3 = Math.Round(IVA3, 2, MidpointRounding.AwayFromZero)
                    STRING5 = IVA3.ToString.Substring(0, IVA3.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA3, ",")) = 1 Then
                        If IVA3.ToString.LastIndexOf(",") = IVA3.ToString.Length - 2 Then
                            spaziomarca = 10
                            SEGNO = "0"
                        ElseIf STRING5.LastIndexOf(",") = STRING5.Length - 1 Then
                            spaziomarca = 20
                            SEGNO = "00"
                        Else
                            SEGNO = ""
                        End If
                    Else
                        spaziomarca = 0
                        SEGNO = ",00"
                    End If
                    e.Graphics.DrawString(IVA3 & SEGNO, fontv, Brushes.Black, 300 - (Int(STRING5.ToString.Length) * 5) + spaziomarca, 917)

                    STRING4 = Imp4.ToString.Substring(0, Imp4.ToString.IndexOf(",") + 2)
                    If UBound(Split(STRING4, ",")) = 1 Then
                        If Imp4.ToString.LastIndexOf(",") = Imp4.ToString.Length - 2 Then
                            spaziomarca = 10
                            SEGNO = "0"
                        ElseIf STRING4.LastIndexOf(",") = STRING4.Length - 1 Then
                            spaziomarca = 20
                            SEGNO = "00"
                        Else
                            SEGNO = ""
                        End If
                    Else
                        spaziomarca = 0
                        SEGNO = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", fontv, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(Imp4 & SEGNO, fontv, Brushes.Black, 210 - (Int(STRING4.ToString.Length) * 5) + spaziomarca, 939)
                    IVA4 = ((Imp4 - TOTALENETTOSCO4) / 100) * FIVA4
                    IVA4 = Math.Round(IVA4, 2, MidpointRounding.AwayFromZero)
                    STRING5 = IVA4.ToString.Substring(0, IVA4.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA4, ",")) = 1 Then
                        If IVA4.ToString.LastIndexOf(",") = IVA4.ToString.Length - 2 Then
                            spaziomarca = 10
                            SEGNO = "0"
                        ElseIf STRING5.LastIndexOf(",") = STRING5.Length - 1 Then
                            spaziomarca = 20
                            SEGNO = "00"
                        Else
                            SEGNO = ""
                        End If
                    Else
                        spaziomarca = 0
                        SEGNO = ",00"
                    End If
                    e.Graphics.DrawString(IVA4 & SEGNO, fontv, Brushes.Black, 300 - (Int(STRING5.ToString.Length) * 5) + spaziomarca, 939)

                End If
            Next RIGHE

            ' TOTALEIVATO is replaced here by the rounded sum of the four per-rate cell-7 sums, so
            ' rows that matched no rate are no longer counted in it.
            TOTALEIVATO = Math.Round(TOTALENETTOSCO1 + TOTALENETTOSCO2 + TOTALENETTOSCO3 + TOTALENETTOSCO4, 2, MidpointRounding.AwayFromZero)
            '9 500 Totale IVA
            STRING4 = TOTALEIVATO.ToString.Substring(0, TOTALEIVATO.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALEIVATO, ",")) = 1 Then
                If TOTALEIVATO.ToString.LastIndexOf(",") = TOTALEIVATO.ToString.Length - 2 Then
                    spaziomarca = 10
                    SEGNO = "0"
                ElseIf STRING4.LastIndexOf(",") = STRING4.Length - 1 Then
                    spaziomarca = 20
                    SEGNO = "00"
                Else
                    SEGNO = ""
                End If
            Else
                spaziomarca = 0
                SEGNO = ",00"
            End If
            ' This total goes in the totals row at y 807 and ends near x 250.
            e.Graphics.DrawString(TOTALEIVATO & SEGNO, fontv, Brushes.Black, 250 - (Int(STRING4.ToString.Length) * 5) + spaziomarca, 807)

            '9 915 Imponibile
            TOTALEGENERALE = Math.Round(Imp1 + Imp2 + Imp3 + Imp4, 2, MidpointRounding.AwayFromZero)

            ' TOTALEGENERALE holds the rounded sum of the four rate amounts and is printed at y
            ' 807, ending near x 90.
            tot = TOTALEGENERALE.ToString.Substring(0, TOTALEGENERALE.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALEGENERALE, ",")) = 1 Then
                If TOTALEGENERALE.ToString.LastIndexOf(",") = TOTALEGENERALE.ToString.Length - 2 Then
                    spaziomarca = 10
                    SEGNO = "0"
                ElseIf tot.LastIndexOf(",") = tot.Length - 1 Then
                    spaziomarca = 20
                    SEGNO = "00"
                Else
                    SEGNO = ""
                End If
            Else
                spaziomarca = 0
                SEGNO = ",00"
            End If
            e.Graphics.DrawString(TOTALEGENERALE & SEGNO, fontv, Brushes.Black, 90 - (Int(tot.ToString.Length) * 5) + spaziomarca, 807)

            ' An empty box counts as zero. CDbl raises an error on non-numeric text. That sends control
            ' to the error label, and nothing after this point is drawn on the page.
            TOTALEIMPONIBILE = TOTALEGENERALE - TOTALEIVATO + If(TextBox15.Text = "", 0, CDbl(TextBox15.Text) * 1.0) + If(TextBox16.Text = "", 0, CDbl(TextBox16.Text) * 1.0) + If(TextBox17.Text = "", 0, CDbl(TextBox17.Text) * 1.0)
            ' The result is the grand amount minus TOTALEIVATO plus the three extra boxes. For
            ' example, 200 − 150 + 10 + 0 + 0 = 60, which prints as "60,00".
            TOTALEIMPONIBILE = Math.Round(TOTALEIMPONIBILE, 2, MidpointRounding.AwayFromZero)

            TOTT = TOTALEIMPONIBILE.ToString.Substring(0, TOTALEIMPONIBILE.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALEIMPONIBILE, ",")) = 1 Then
                If TOTALEIMPONIBILE.ToString.LastIndexOf(",") = TOTALEIMPONIBILE.ToString.Length - 2 Then
                    spaziomarca = 10
                    SEGNO = "0"
                ElseIf TOTT.LastIndexOf(",") = TOTT.Length - 1 Then
                    spaziomarca = 20
                    SEGNO = "00"
                Else
                    SEGNO = ""
                End If
            Else
                spaziomarca = 0
                SEGNO = ",00"
            End If
            ' Unlike the other totals, this one is aligned by the length of its full text rather
            ' than the one-decimal prefix.
            e.Graphics.DrawString(TOTALEIMPONIBILE & SEGNO, fontv, Brushes.Black, 700 - (Int(TOTALEIMPONIBILE.ToString.Length) * 5) + spaziomarca, 807)

            Dim TOTALEAgadatreinta As Double
            ' This is the sum of the four computed taxes. IVA1 is always 0, so in practice it is
            ' the tax of rates two to four, printed at y 840 ending near x 595.
            TOTALEAgadatreinta = Math.Round(IVA1 + IVA2 + IVA3 + IVA4, 2, MidpointRounding.AwayFromZero)

            STRING4 = TOTALEAgadatreinta.ToString.Substring(0, TOTALEAgadatreinta.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALEAgadatreinta, ",")) = 1 Then
                If TOTALEAgadatreinta.ToString.LastIndexOf(",") = TOTALEAgadatreinta.ToString.Length - 2 Then
                    spaziomarca = 10
                    SEGNO = "0"
                ElseIf STRING4.LastIndexOf(",") = STRING4.Length - 1 Then
                    spaziomarca = 20
                    SEGNO = "00"
                Else
                    SEGNO = ""
                End If
            Else
                spaziomarca = 0
                SEGNO = ",00"
            End If
            e.Graphics.DrawString(TOTALEAgadatreinta & SEGNO, fontv, Brushes.Black, 595 - (Int(STRING4.ToString.Length) * 5) + spaziomarca, 840)
            ' The figure printed at x 700, y 840 is the value in column 1, row 0 of DataGridView3,
            ' which replaces this sum.
            Dim TOTALEAgadatreinta36 As Object
            TOTALEAgadatreinta36 = TOTALEIMPONIBILE + TOTALEAgadatreinta

            '9 3001
            TOTALEAgadatreinta36 = DataGridView3.Item(1, 0).Value


            If UBound(Split(TOTALEAgadatreinta36, ",")) = 1 Then
                spaziomarca = 20
                SEGNO = ""
            Else
                spaziomarca = 0
                SEGNO = ",00"
            End If
            e.Graphics.DrawString(TOTALEAgadatreinta36 & SEGNO, fontv, Brushes.Black, 700 - (Int(TOTALEAgadatreinta36.ToString.Length) * 5) + spaziomarca, 840)
            '9 4102
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    spaziomarca = 10
                    SEGNO = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    spaziomarca = 20
                    SEGNO = "00"
                Else
                    SEGNO = ""
                End If
            Else
                spaziomarca = 0
                SEGNO = ",00"
            End If
            ' The three extra boxes are printed as typed, with the same suffix rule, at fixed x
            ' positions 100, 250 and 430. For example, "3,5" prints as "3,50" and "3" prints as
            ' "3,00".
            e.Graphics.DrawString(TextBox15.Text & SEGNO, fontv, Brushes.Black, 100, 840)
            '9 4103
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    spaziomarca = 10
                    SEGNO = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    spaziomarca = 20
                    SEGNO = "00"
                Else
                    SEGNO = ""
                End If
            Else
                spaziomarca = 0
                SEGNO = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & SEGNO, fontv, Brushes.Black, 250, 840)
            '9 4104
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    spaziomarca = 10
                    SEGNO = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    spaziomarca = 20
                    SEGNO = "00"
                Else
                    SEGNO = ""
                End If
            Else
                spaziomarca = 0
                SEGNO = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & SEGNO, fontv, Brushes.Black, 430, 840)
            ' The last page is done, so the paging fields are reset and the next print starts at
            ' page 1. NumPagine is recomputed as Int(1 + rows / 20 − 0.01): 20 rows give 1, 21
            ' give 2 and 0 rows give 0.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
            RIGHEfatte = 0

        Else


            ' Asks the print engine for another page. The next call continues from the ENDC stored
            ' above, with the page counter raised by one.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
        ' Normal completion also passes through the cleanup block, so the readers and fonts are
        ' released on both paths.
        GoTo nessunaIntestazione
nessunaIntestazione:
        ' Either reader may be Nothing if the error happened before it was opened.
        If reader IsNot Nothing Then reader.Close()
        If reader1 IsNot Nothing Then reader1.Close()
        fontF.Dispose()
        fontv.Dispose()
        font1.Dispose()
        font5.Dispose()
        font4.Dispose()
        font2.Dispose()
        ' Err.Number is non-zero only when an error sent control here. In that case the user sees
        ' a message, a line with the date, error number and description is appended to Error.log
        ' in the application folder, and the paging fields go back to the first page. NumeroRighe
        ' and NumPagine are left as they were.
        If Err.Number Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RIGHEfatte = 0
        End If


    End Sub

End Class
