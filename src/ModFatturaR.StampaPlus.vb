' Draws an invoice one printed page at a time from the form's current state. Each PrintPage call
' draws a background image, then a header read from the database, then the issuer's details from
' text boxes, then one slice of the DataGridView1 item lines. The last page also gets the per-rate
' summary and the totals. The invoice ID is found in FattureR by number and year, and that ID
' selects the header row in IntestazioneFatturaR. Paging state lives in form fields shared across
' calls (STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe, RIGHEfatte, RigaI); each call
' advances them and sets HasMorePages, and only the last page resets them for the next print job.
Imports System.IO

Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Errors are skipped until the GoTo handler is set below, so a failed connection open or a
        ' failed background image draw does not stop the page; any later error jumps to L2.
        On Error Resume Next

        ' SQLiq only receives the connection; the queries below build their own commands on
        ' objConnection, which is opened here if closed and which this method never closes.
        Dim SQLiq As OleDb.OleDbCommand = New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        SQLiq.Connection = objConnection

        ' VB names are case-insensitive, so the X used below for column offsets is this same local
        ' variable.
        Dim x As Integer = 0
        Dim Stamp, Stamp2 As String

        Dim Stamp3 As String

        ' Every font is disposed at Stop_Err, which is reached on both the normal path and the
        ' error path.
        Dim Carattere As New Font("Arial", 8)
        Dim Carattere2 As New Font("Arial", 10)
        Dim Carattere3 As New Font("Arial", 11, FontStyle.Bold)
        Dim Carattere4 As New Font("Arial", 10)
        Dim Carattere5 As New Font("Arial", 16, FontStyle.Bold)
        Dim Carattere6 As New Font("Arial", 7, FontStyle.Bold)

        'Stampa img ottica
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        'Dettaglio testata stampa
        On Error GoTo L2

        ' Intestazione documento

        Stamp2 = "SELECT ID FROM FattureR WHERE (Numero=? AND Anno=? AND Numerazione ='')"


        ' OleDb parameters bind by position, not by name, so the AddWithValue order must match the
        ' SQL: the first ? (Numero) takes ComboBox7 and the second (Anno) takes ComboBox1. Only
        ' rows whose Numerazione is empty match.
        Dim SQLfa As New OleDb.OleDbCommand(Stamp2, objConnection)
        SQLfa.Parameters.AddWithValue("?", ComboBox7.Text)
        SQLfa.Parameters.AddWithValue("?", ComboBox1.Text)

        Dim rsfa As OleDb.OleDbDataReader = SQLfa.ExecuteReader


        ' Only the first matching row is used; if none matches, reading rsfa(0) raises an error
        ' and control goes to L2 with the page only partly drawn.
        rsfa.Read()
        Dim Fattura As Integer = rsfa(0)
        rsfa.Close()


        ' Fattura is an Integer, so concatenating it into the SQL gives a plain numeric filter.
        Stamp2 = "Select * FROM IntestazioneFatturaR Where Fattura=" & Fattura

        Dim SQLINTFAT As New OleDb.OleDbCommand(Stamp2, objConnection)

        Dim rFT As OleDb.OleDbDataReader = SQLINTFAT.ExecuteReader


        ' Columns are read by ordinal position, so the table's column order fixes what prints
        ' where: 1 to 6 fill the header block at x 450, 7 and 8 go on the y 175 row, and 9 is
        ' optional.
        rFT.Read()

        Stamp = rFT(1).ToString
        e.Graphics.DrawString(Stamp, Carattere3, System.Drawing.Brushes.Black, 450, 40)

        Stamp = "Via " & rFT(2).ToString & " N° " & rFT(3).ToString
        e.Graphics.DrawString(Stamp, Carattere3, System.Drawing.Brushes.Black, 450, 60)

        Stamp = "CAP " & rFT(4).ToString & " - " & rFT(5).ToString & " - " & rFT(6).ToString
        e.Graphics.DrawString(Stamp, Carattere3, System.Drawing.Brushes.Black, 450, 80)


        Stamp = rFT(7).ToString
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 505, 175)

        Stamp = rFT(8).ToString
        e.Graphics.DrawString(Stamp, Carattere, System.Drawing.Brushes.Black, 640, 175)


        ' Column 9 is printed with its label below the address at y 100, only when it is not
        ' empty.
        If rFT(9).ToString <> "" Then
            Stamp = "Reg. Sanità N° " & rFT(9).ToString
            e.Graphics.DrawString(Stamp, Carattere3, System.Drawing.Brushes.Black, 450, 100)

        End If

        rFT.Close()

        'Indirizzo della azienda emittente


        Stamp = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        ' The issuer block at the top left comes from form text boxes, not the database, one line
        ' every 25 points from y 20.
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 40, 20)

        Stamp = TextBox4.Text & "   N° " & TextBox5.Text
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 40, 45)

        Stamp = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 40, 70)

        Stamp = "Piva " & TextBox8.Text & " - CF " & TextBox9.Text
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 40, 95)



        '' dichiarazione fattura e data
        Dim ata As Date
        ' The date is built as day/month/year text and converted to Date using the current
        ' culture; text that does not form a valid date raises an error and goes to L2. Stamp =
        ' ata later turns it back into text in the same culture.
        ata = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        Stamp = "Fattura"
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 40, 175)

        ' A single space in ComboBox10 means no suffix; any other text is appended after a slash,
        ' so 12 and A give 12/A.
        If ComboBox10.Text <> " " Then
            Stamp = TextBox24.Text & "/" & ComboBox10.Text
        Else
            Stamp = TextBox24.Text
        End If

        ' Subtracting 5 points per character keeps the number's right edge near x 210: a
        ' 3-character number starts at 195 and a 1-character one at 205. The suffix is not counted
        ' in this shift.
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 210 - (TextBox24.Text.Length * 5), 175)

        Stamp = ata
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 280, 175)


        Stamp = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 375, 175)

        '' Dati del cliente o destinatario 


        Stamp = ComboBox4.Text
        e.Graphics.DrawString(Stamp, Carattere2, System.Drawing.Brushes.Black, 40, 240)

        ' Each page takes the next RigheAssegnatePerPagina line slots, starting where the previous
        ' page stopped, and the last page runs to NumeroRighe instead. With 20 per page and 45
        ' lines over 3 pages, the slots are 0-19, 20-39 and 40-44.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If


        ' CONT is a line slot, not a grid row; RigaI walks the grid rows. The y position subtracts
        ' the slots of earlier pages, so with 20 per page, slot 20 on page 2 lands at 280 + 500 -
        ' 500 = 280, the top of the body.
        For CONT = STARTC To ENDC - 1

            ' Once RIGHEfatte reaches NumeroRighe, the remaining slots draw nothing, but RigaI
            ' still advances.
            If RIGHEfatte - 1 < (NumeroRighe - 1) Then

                'Numerazione
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, Carattere2, System.Drawing.Brushes.Black, 40, 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))

                ' A description under 35 characters takes one slot; a longer one is split into
                ' 35-character pieces in the Else branch.
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    'descrizione 

                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, Carattere2, System.Drawing.Brushes.Black, 148, 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))

                    'Prezzo 

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        X = 20
                        Stamp3 = ""
                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    ' A value with exactly one comma prints as it is, 20 points further right; any
                    ' other value gets ,00 added. At base x 580, 12,5 prints at 580 - 20 + 20 =
                    ' 580, while 12 prints as 12,00 at 580 - 10 = 570.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & Stamp3, Carattere2, System.Drawing.Brushes.Black, 580 - (Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5) + X, 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))


                    'Importo

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        X = 20
                        Stamp3 = ""
                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    ' The amount column uses the same comma rule, with its base at x 700.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & Stamp3, Carattere2, System.Drawing.Brushes.Black, 700 - (Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5) + X, 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))

                    RIGHEfatte += 1

                Else
                    ' numacap counts the 35-character pieces: length 80 gives Int(79/35) + 1 = 3
                    ' pieces of 35, 35 and 10, while length 35 gives exactly 1.
                    Dim numacap As Integer =
                    Int((DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - 1) / 35) + 1
                    Dim piede2 As Integer = 0
                    For jj = 0 To numacap - 1
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > ((jj + 1) * 35) Then

                            piede2 = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * jj, piede2), Carattere2, System.Drawing.Brushes.Black, 148, 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))
                            ' VB honours changes to the For variable inside the loop, so every
                            ' full piece pushes the following lines one slot down, and the page's
                            ' fixed slot range then holds fewer grid rows.
                            CONT = CONT + 1

                        Else
                            ' The last piece takes whatever characters remain after the full
                            ' 35-character pieces.
                            piede2 = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - (jj * 35)
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * jj, piede2), Carattere2, System.Drawing.Brushes.Black, 148, 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))
                        End If


                    Next


                    ' RIGHEfatte grows by the number of pieces printed, matching the slots used,
                    ' so the guard above counts printed lines rather than grid rows.
                    RIGHEfatte += numacap

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        X = 20
                        Stamp3 = ""
                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    ' Price and amount are drawn on the slot of the last description piece.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & Stamp3, Carattere2, System.Drawing.Brushes.Black, 580 - (Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5) + X, 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        X = 20
                        Stamp3 = ""
                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & Stamp3, Carattere2, System.Drawing.Brushes.Black, 700 - (Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5) + X, 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))
                End If


                ' Cells 0 and 1 are drawn together on the current slot, shifted left 5 points per
                ' character of cell 1 so the text ends near x 460.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, Carattere2, System.Drawing.Brushes.Black, 460 - (Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5), 280 + (CONT * 25) - (NumPagParziale - 1) * (RigheAssegnatePerPagina * 25))

            End If
            ' RigaI advances once per slot iteration, so the next page resumes at the following
            ' grid row.
            RigaI += 1

        Next

        ' Totals are drawn only on the last page, after its item lines.
        If NumPagParziale = NumPagine Then

            Dim VV As Double = 0
            Dim VA As Double = 0
            Dim VE As Double = 0
            Dim VI As Double = 0
            Dim IMP1 As Double = 0
            Dim IMP2 As Double = 0
            Dim IMP3 As Double = 0
            Dim IMP4 As Double = 0
            Dim T1 As Double = 0
            Dim T2 As Double = 0
            Dim T3 As Double = 0
            Dim T4 As Double = 0
            Dim TM As Double = 0

            Dim Sab1 As String
            Dim Sab As String
            Dim Str1 As String
            Dim Str2 As String
            Dim Str3 As String
            Dim Str4 As String
            Dim Str5 As String
            Dim Str6 As String
            Dim Stamp1 As String
            Dim Str7 As String = ""
            Dim Str8 As String = ""

            ' Every grid row is summed, not just this page's. Cell 6 picks the rate bucket by
            ' matching FIVA1 to FIVA4 as text, cell 5 adds to that bucket's base, and cell 7 adds
            ' to its T sum. A row matching no FIVA value joins no bucket, and if two FIVA values
            ' are equal, the earlier Case wins.
            For CONT = 0 To DataGridView1.RowCount - 1

                Select Case DataGridView1.Rows(CONT).Cells(6).Value.ToString
                    Case Is = FIVA1
                        VV = VV + DataGridView1.Rows(CONT).Cells(5).Value
                        T1 = T1 + DataGridView1.Rows(CONT).Cells(7).Value
                    Case Is = FIVA2
                        VA = VA + DataGridView1.Rows(CONT).Cells(5).Value
                        T2 = T2 + DataGridView1.Rows(CONT).Cells(7).Value
                    Case Is = FIVA3
                        VE = VE + DataGridView1.Rows(CONT).Cells(5).Value
                        T3 = T3 + DataGridView1.Rows(CONT).Cells(7).Value
                    Case Is = FIVA4
                        VI = VI + DataGridView1.Rows(CONT).Cells(5).Value
                        T4 = T4 + DataGridView1.Rows(CONT).Cells(7).Value
                End Select


                TM = TM + DataGridView1.Rows(CONT).Cells(7).Value

                ' The summary rows are drawn once, in the last iteration, after every row has been
                ' added.
                If CONT = DataGridView1.RowCount - 1 Then
                    VV = Math.Round(VV, 2, MidpointRounding.AwayFromZero)
                    VA = Math.Round(VA, 2, MidpointRounding.AwayFromZero)
                    VE = Math.Round(VE, 2, MidpointRounding.AwayFromZero)
                    VI = Math.Round(VI, 2, MidpointRounding.AwayFromZero)


                    ' The comma checks depend on the current culture writing decimals with a
                    ' comma. Sab1 keeps the text up to one digit after the comma, and its length
                    ' sets the left shift; with no comma, IndexOf is -1, so only one character is
                    ' kept. A value with one decimal gets 0 and X 10, no comma gets ,00 and X 0,
                    ' and two decimals get nothing added.
                    Sab1 = VV.ToString.Substring(0, VV.ToString.IndexOf(",") + 2)
                    If UBound(Split(VV, ",")) = 1 Then

                        If VV.ToString.LastIndexOf(",") = VV.ToString.Length - 2 Then
                            X = 10
                            Stamp3 = "0"
                        ElseIf Sab1.LastIndexOf(",") = Sab1.Length - 1 Then
                            X = 20
                            Stamp3 = "00"
                        Else
                            Stamp3 = ""

                        End If

                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    e.Graphics.DrawString(FIVA1 & "%" & " " & ComboBox6.Text, Carattere2, System.Drawing.Brushes.Black, 54, 873)

                    ' If VV is 12,5, Sab1 is 12,5, so it prints 12,50 at 210 - 20 + 10 = 200.
                    e.Graphics.DrawString(VV & Stamp3, Carattere2, System.Drawing.Brushes.Black, 210 - (Int(Sab1.ToString.Length) * 5) + X, 873)

                    X = 0
                    ' IMP1 is set from the text 0,00 rather than computed from VV, and it prints
                    ' with ,00 appended.
                    IMP1 = "0,00"

                    e.Graphics.DrawString(IMP1 & ",00", Carattere2, System.Drawing.Brushes.Black, 300 - (Int(IMP1.ToString.Length) * 5) + X, 873)

                    Sab = VA.ToString.Substring(0, VA.ToString.IndexOf(",") + 2)
                    If UBound(Split(VA, ",")) = 1 Then
                        If VA.ToString.LastIndexOf(",") = VA.ToString.Length - 2 Then
                            X = 10
                            Stamp3 = "0"
                        ElseIf Sab.LastIndexOf(",") = Sab.Length - 1 Then
                            X = 20
                            Stamp3 = "00"
                        Else
                            Stamp3 = ""

                        End If

                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If

                    e.Graphics.DrawString(FIVA2 & "%", Carattere2, System.Drawing.Brushes.Black, 97, 895)

                    e.Graphics.DrawString(VA & Stamp3, Carattere2, System.Drawing.Brushes.Black, 210 - (Int(Sab.ToString.Length) * 5) + X, 895)


                    ' A bucket's tax is (base - T) / 100 * rate, rounded half away from zero. Base
                    ' 100, T 0 and rate 10 give 10, which prints as 10,00 at 300 - 5 = 295,
                    ' because Str1 keeps only one character.
                    IMP2 = (VA - T2) / 100 * FIVA2
                    IMP2 = Math.Round(IMP2, 2, MidpointRounding.AwayFromZero)

                    Str1 = IMP2.ToString.Substring(0, IMP2.ToString.IndexOf(",") + 2)

                    If UBound(Split(IMP2, ",")) = 1 Then
                        If IMP2.ToString.LastIndexOf(",") = IMP2.ToString.Length - 2 Then
                            X = 10
                            Stamp3 = "0"
                        ElseIf Str1.LastIndexOf(",") = Str1.Length - 1 Then
                            X = 20
                            Stamp3 = "00"
                        Else
                            Stamp3 = ""

                        End If

                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    e.Graphics.DrawString(IMP2 & Stamp3, Carattere2, System.Drawing.Brushes.Black, 300 - (Int(Str1.ToString.Length) * 5) + X, 895)

                    Str2 = VE.ToString.Substring(0, VE.ToString.IndexOf(",") + 2)
                    If UBound(Split(VE, ",")) = 1 Then
                        If VE.ToString.LastIndexOf(",") = VE.ToString.Length - 2 Then
                            X = 10
                            Stamp3 = "0"
                        ElseIf Str2.LastIndexOf(",") = Str2.Length - 1 Then
                            X = 20
                            Stamp3 = "00"
                        Else
                            Stamp3 = ""

                        End If

                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If

                    e.Graphics.DrawString(FIVA3 & "%", Carattere2, System.Drawing.Brushes.Black, 90, 917)

                    e.Graphics.DrawString(VE & Stamp3, Carattere2, System.Drawing.Brushes.Black, 210 - (Int(Str2.ToString.Length) * 5) + X, 917)


                    ' The third bucket uses the same tax formula and padding, on the y 917 row.
                    IMP3 = (VE - T3) / 100 * FIVA3
                    IMP3 = Math.Round(IMP3, 2, MidpointRounding.AwayFromZero)
                    Str3 = IMP3.ToString.Substring(0, IMP3.ToString.IndexOf(",") + 2)

                    If UBound(Split(IMP3, ",")) = 1 Then
                        If IMP3.ToString.LastIndexOf(",") = IMP3.ToString.Length - 2 Then
                            X = 10
                            Stamp3 = "0"
                        ElseIf Str3.LastIndexOf(",") = Str3.Length - 1 Then
                            X = 20
                            Stamp3 = "00"
                        Else
                            Stamp3 = ""

                        End If

                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    e.Graphics.DrawString(IMP3 & Stamp3, Carattere2, System.Drawing.Brushes.Black, 300 - (Int(Str3.ToString.Length) * 5) + X, 917)

                    Str4 = VI.ToString.Substring(0, VI.ToString.IndexOf(",") + 2)

                    If UBound(Split(Str4, ",")) = 1 Then
                        If VI.ToString.LastIndexOf(",") = VI.ToString.Length - 2 Then
                            X = 10
                            Stamp3 = "0"
                        ElseIf Str4.LastIndexOf(",") = Str4.Length - 1 Then
                            X = 20
                            Stamp3 = "00"
                        Else
                            Stamp3 = ""

                        End If

                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    e.Graphics.DrawString(FIVA4 & "%", Carattere2, System.Drawing.Brushes.Black, 90, 939)

                    e.Graphics.DrawString(VI & Stamp3, Carattere2, System.Drawing.Brushes.Black, 210 - (Int(Str4.ToString.Length) * 5) + X, 939)

                    ' The fourth bucket's tax follows the same rule, on the y 939 row.
                    IMP4 = (VI - T4) / 100 * FIVA4

                    IMP4 = Math.Round(IMP4, 2, MidpointRounding.AwayFromZero)

                    Str5 = IMP4.ToString.Substring(0, IMP4.ToString.IndexOf(",") + 2)
                    If UBound(Split(IMP4, ",")) = 1 Then
                        If IMP4.ToString.LastIndexOf(",") = IMP4.ToString.Length - 2 Then
                            X = 10
                            Stamp3 = "0"
                        ElseIf Str5.LastIndexOf(",") = Str5.Length - 1 Then
                            X = 20
                            Stamp3 = "00"
                        Else
                            Stamp3 = ""

                        End If

                    Else
                        X = 0
                        Stamp3 = ",00"
                    End If


                    e.Graphics.DrawString(IMP4 & Stamp3, Carattere2, System.Drawing.Brushes.Black, 300 - (Int(Str5.ToString.Length) * 5) + X, 939)

                End If
            Next


            ' The TM printed is recomputed from the four bucket T sums, replacing the running TM
            ' from the loop, which also counted rows that matched no rate.
            TM = Math.Round(T1 + T2 + T3 + T4, 2, MidpointRounding.AwayFromZero)

            Str6 = TM.ToString.Substring(0, TM.ToString.IndexOf(",") + 2)
            If UBound(Split(TM, ",")) = 1 Then
                If TM.ToString.LastIndexOf(",") = TM.ToString.Length - 2 Then
                    X = 10
                    Stamp3 = "0"
                ElseIf Str6.LastIndexOf(",") = Str6.Length - 1 Then
                    X = 20
                    Stamp3 = "00"
                Else
                    Stamp3 = ""

                End If

            Else
                X = 0
                Stamp3 = ",00"
            End If

            e.Graphics.DrawString(TM & Stamp3, Carattere2, System.Drawing.Brushes.Black, 250 - (Int(Str6.ToString.Length) * 5) + X, 807)


            Dim RT As Object
            ' RT is the sum of the four rounded bases and is drawn at the left of the y 807 row.
            RT = Math.Round(VV + VA + VE + VI, 2, MidpointRounding.AwayFromZero)
            Str7 = RT.ToString.Substring(0, RT.ToString.IndexOf(",") + 2)
            If UBound(Split(RT, ",")) = 1 Then
                If RT.ToString.LastIndexOf(",") = RT.ToString.Length - 2 Then
                    X = 10
                    Stamp3 = "0"
                ElseIf Str7.LastIndexOf(",") = Str7.Length - 1 Then
                    X = 20
                    Stamp3 = "00"
                Else
                    Stamp3 = ""

                End If

            Else
                X = 0
                Stamp3 = ",00"
            End If


            e.Graphics.DrawString(RT & Stamp3, Carattere2, System.Drawing.Brushes.Black, 90 - (Int(Str7.ToString.Length) * 5) + X, 807)

            ' RT1 is the bases minus the T sums, plus the three text box amounts: bases 100, T 10
            ' and boxes 5, empty and empty give 95.
            Dim RT1 As Double
            ' Multiplying by 1 turns the box text into a number; an empty box counts as 0, and
            ' non-numeric text raises an error and ends at L2 with the page incomplete.
            RT1 = RT - TM + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            RT1 = Math.Round(RT1, 2, MidpointRounding.AwayFromZero)
            Str8 = RT1.ToString.Substring(0, RT1.ToString.IndexOf(",") + 2)
            If UBound(Split(RT1, ",")) = 1 Then
                If RT1.ToString.LastIndexOf(",") = RT1.ToString.Length - 2 Then
                    X = 10
                    Stamp3 = "0"
                ElseIf Str8.LastIndexOf(",") = Str8.Length - 1 Then
                    X = 20
                    Stamp3 = "00"
                Else
                    Stamp3 = ""

                End If

            Else
                X = 0
                Stamp3 = ",00"
            End If

            e.Graphics.DrawString(RT1 & Stamp3, Carattere2, System.Drawing.Brushes.Black, 700 - (Int(RT1.ToString.Length) * 5) + X, 807)


            Dim RT2 As Double

            ' RT2 is the sum of the four rounded taxes, drawn at the right of the y 840 row.
            RT2 = Math.Round(IMP1 + IMP2 + IMP3 + IMP4, 2, MidpointRounding.AwayFromZero)
            Stamp1 = RT2.ToString.Substring(0, RT2.ToString.IndexOf(",") + 2)
            If UBound(Split(RT2, ",")) = 1 Then
                If RT2.ToString.LastIndexOf(",") = RT2.ToString.Length - 2 Then
                    X = 10
                    Stamp3 = "0"
                ElseIf Stamp1.LastIndexOf(",") = Stamp1.Length - 1 Then
                    X = 20
                    Stamp3 = "00"
                Else
                    Stamp3 = ""

                End If

            Else
                X = 0
                Stamp3 = ",00"
            End If


            e.Graphics.DrawString(RT2 & Stamp3, Carattere2, System.Drawing.Brushes.Black, 595 - (Int(Stamp1.ToString.Length) * 5) + X, 840)

            Dim RT3

            RT3 = RT1 + RT2
            ' The grand total printed at 700, 840 comes from DataGridView3 row 0, column 1,
            ' replacing RT1 + RT2. Its padding uses the simple one-comma rule of the item lines.
            RT3 = DataGridView3.Item(1, 0).Value

            If UBound(Split(RT3, ",")) = 1 Then
                X = 20
                Stamp3 = ""
            Else
                X = 0
                Stamp3 = ",00"
            End If

            e.Graphics.DrawString(RT3 & Stamp3, Carattere2, System.Drawing.Brushes.Black, 700 - (Int(RT3.ToString.Length) * 5) + X, 840)



            ' The three box amounts get the same padding, but they are drawn at fixed x positions,
            ' so X does not move them; an empty box has no comma and prints as ,00.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    X = 10
                    Stamp3 = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    X = 20
                    Stamp3 = "00"
                Else
                    Stamp3 = ""

                End If

            Else
                X = 0
                Stamp3 = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & Stamp3, Carattere2, System.Drawing.Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    X = 10
                    Stamp3 = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    X = 20
                    Stamp3 = "00"
                Else
                    Stamp3 = ""

                End If

            Else
                X = 0
                Stamp3 = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & Stamp3, Carattere2, System.Drawing.Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    X = 10
                    Stamp3 = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    X = 20
                    Stamp3 = "00"
                Else
                    Stamp3 = ""

                End If

            Else
                X = 0
                Stamp3 = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & Stamp3, Carattere2, System.Drawing.Brushes.Black, 430, 840)

            ' At the end of the job, HasMorePages False stops printing, and the paging fields are
            ' reset so the next print starts at grid row 0 on page 1.
            e.HasMorePages = False
            STARTC = 0 : ENDC = 0 : NumPagParziale = 1
            NumeroRighe = 0

            ' NumeroRighe is recounted as Int(length / 35) + 1 per row, so a 40-character
            ' description counts as 2 lines.
            For i = 0 To DataGridView1.Rows.Count - 1
                NumeroRighe += Int(DataGridView1.Rows(i).Cells(3).Value.ToString.Length / 35) + 1
            Next

            ' This rounds the page count up: 40 lines at 20 per page give Int(2.99) = 2 pages, and
            ' 41 lines give Int(3.04) = 3.
            NumPagine = Int(1 + (NumeroRighe / RigheAssegnatePerPagina - 0.01))
            RIGHEfatte = 0 : RigaI = 0
        Else
            ' More pages follow, so PrintPage is raised again, and the incremented counter selects
            ' the next slice of slots.
            e.HasMorePages = True
            NumPagParziale += 1
        End If


        ' Normal completion skips the error block and goes straight to the font cleanup.
        GoTo Stop_Err

L2:
        ' Any reader left open when the error struck is closed before the error is reported.
        If rsfa IsNot Nothing AndAlso Not rsfa.IsClosed Then rsfa.Close()
        If rFT IsNot Nothing AndAlso Not rFT.IsClosed Then rFT.Close()
        ' Err.Number is nonzero only when a trapped error brought control here. The user sees a
        ' message, and a line with the date, hour and minute, error number, Erl, form name and
        ' description is appended to Error.log in the startup folder.
        If Err.Number Then

            MsgBox("Unexpected error" & _
            Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & _
            "Contattare il Fornitore del Software per segnalare l'errore.")

            ' If file Error.log doesn't exist create it
            ' OR
            ' if the file Error.log exist append the new line

            File.AppendAllText(Application.StartupPath & "\Error.log", _
               DateTime.Now.Day.ToString & "/" & _
               DateTime.Now.Month.ToString & "/" & _
               DateTime.Now.Year.ToString & " Ora:" & _
               DateTime.Now.Hour & ":" & DateTime.Now.Minute & _
               " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If

' Both the normal and the error path arrive here, so the six fonts are disposed whether the page
' completed or failed.
Stop_Err:
        Carattere.Dispose() : Carattere2.Dispose() : Carattere3.Dispose()
        Carattere4.Dispose() : Carattere5.Dispose() : Carattere6.Dispose()
    End Sub

End Class
