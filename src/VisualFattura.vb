' Prints a saved invoice page by page and fills the invoice lists of the form from an Access
' database reached through the Jet OLE DB connection in objConnection. The PrintPage handler finds
' the invoice ID by number, year and numbering, then draws the company header from
' IntestazioneFattura, the customer and invoice data from the form's controls, and the detail rows
' of DataGridView1. On the last page it also draws the VAT summary and totals. Class-level
' counters carry the position in DataGridView1 from one PrintPage call to the next, and the last
' page resets them. The other methods clear the form, fill the year filter and list the invoices
' in DataGridView4, and each opens the shared connection only when it is closed.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.IO
Partial Public Class VisualFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page per call. PrintDocument calls this again as long as e.HasMorePages is True,
    ''' so which detail lines land on this page depends on STARTC, ENDC, RigaI and RIGHEfatte as the
    ''' previous call left them.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        'Funzione di stampa della Fattura
        On Error Resume Next
        Dim cmd As New OleDbCommand
        ' The connection is a shared form field; it is opened here when needed and is not closed
        ' by this method.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        cmd.Connection = objConnection
        Dim SQL As String
        Dim FlagIva As Integer = 0
        Dim Testo, Testo2 As String
        ' Despite the names, FONTBOLD is regular 8 pt and Arial10B is regular 10 pt; all six fonts
        ' are disposed at L2 on both the normal and the error path.
        Dim FONTBOLD As New Font("Arial", 8)
        Dim Arial10 As New Font("Arial", 10)
        Dim Arial11B As New Font("Arial", 11, FontStyle.Bold)
        Dim Arial10B As New Font("Arial", 10)
        Dim ArialD As New Font("Arial", 16, FontStyle.Bold)
        Dim Arial7B As New Font("Arial", 7, FontStyle.Bold)
        ' The background goes down first so every later DrawString lies on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here on, any error jumps to L2, which logs it and frees the resources, and the rest
        ' of the page is not drawn.
        On Error GoTo L2

        ' OLE DB binds the ? markers by position, so the names passed to AddWithValue have no
        ' effect; only the order Numero, Anno, Numerazione must match the SQL.
        SQL = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione =?)"
        Dim objCommand As New OleDbCommand(SQL, objConnection)
        objCommand.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        objCommand.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        objCommand.Parameters.AddWithValue("@Numerazione", ComboBox11.Text)
        Dim objReader As OleDbDataReader = objCommand.ExecuteReader() 'Returns a reader
        ' Read is not checked; if no invoice matches, Item(0) raises and control goes to L2.
        objReader.Read()
        Dim ID As Integer = CInt(objReader.Item(0))
        objReader.Close()

        ' ID comes from CInt, so only digits are joined into this SQL text.
        SQL = "Select * FROM IntestazioneFattura Where Fattura=" & CStr(ID)

        Dim objCommand2 As New OleDbCommand(SQL, objConnection)
        Dim objReade2r As OleDbDataReader = objCommand2.ExecuteReader() 'Returns a reader
        objReade2r.Read()

        'Carichiamo l'intestazione dell'azienda

        Dim imgfile As String = CStr(objReade2r.Item(10))

        ' Column 10 holds the logo path. With a logo, the header is drawn small (7 pt bold) at
        ' 10-unit steps starting at y=111 below the 200x100 image; without one, it is drawn in 11
        ' pt bold at 25-unit steps from y=20.
        If File.Exists(imgfile) Then
            ' Image.FromFile keeps the file locked until Dispose, which is why the image is
            ' disposed right after drawing it.
            Dim ImgLogo As System.Drawing.Image = System.Drawing.Image.FromFile(imgfile)
            e.Graphics.DrawImage(ImgLogo, 40, 10, 200, 100)
            ImgLogo.Dispose()

            Testo = objReade2r.Item(1).ToString
            e.Graphics.DrawString(Testo, Arial7B, Brushes.Black, 40, 111)

            Testo = objReade2r.Item(2).ToString & "   N° " & objReade2r.Item(3).ToString
            e.Graphics.DrawString(Testo, Arial7B, Brushes.Black, 40, 121)

            ' The first Replace strips every space from "CAP " plus column 4, so "CAP 00100"
            ' prints as "CAP00100". The second only turns " ( " into "(": "X ( Y )" becomes "X(Y
            ' )".
            Testo = Replace("CAP " & objReade2r.Item(4).ToString, " ", "") & " - " & objReade2r.Item(5).ToString & " - " & Replace(objReade2r.Item(6).ToString, " ( ", "(")
            e.Graphics.DrawString(Testo, Arial7B, Brushes.Black, 40, 131)

            Testo = "Piva " & objReade2r.Item(7).ToString & " - CF " & objReade2r.Item(8).ToString
            e.Graphics.DrawString(Testo, Arial7B, Brushes.Black, 40, 141)

            ' Column 9 is printed only when it has text; a DBNull also yields "" from ToString and
            ' is skipped.
            If objReade2r.Item(9).ToString <> "" Then
                Testo = "Reg. Sanità N° " & objReade2r.Item(9).ToString
                e.Graphics.DrawString(Testo, Arial7B, Brushes.Black, 40, 151)
            End If

        Else
            Testo = objReade2r.Item(1).ToString
            e.Graphics.DrawString(Testo, Arial11B, Brushes.Black, 40, 20)

            Testo = objReade2r.Item(2).ToString & "   N° " & objReade2r.Item(3).ToString
            e.Graphics.DrawString(Testo, Arial11B, Brushes.Black, 40, 45)

            Testo = Replace("CAP " & objReade2r.Item(4).ToString, " ", "") & " - " & objReade2r.Item(5).ToString & " - " & Replace(objReade2r.Item(6).ToString, " ( ", "(")
            e.Graphics.DrawString(Testo, Arial11B, Brushes.Black, 40, 70)

            Testo = "Piva " & objReade2r.Item(7).ToString & " - CF " & objReade2r.Item(8).ToString
            e.Graphics.DrawString(Testo, Arial11B, Brushes.Black, 40, 95)

            If objReade2r.Item(9).ToString <> "" Then
                Testo = "Reg. Sanità N° " & objReade2r.Item(9).ToString
                e.Graphics.DrawString(Testo, Arial11B, Brushes.Black, 40, 120)
            End If

        End If
        ' The header reader is closed here on the normal path; the L2 block closes it when an
        ' error left it open.
        objReade2r.Close()

        ' The customer block at x=450 comes from the form's text boxes, not from the database.
        Testo = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 450, 40)

        ' With CheckBox2 ticked, "Via " is put before the street text.
        If CheckBox2.Checked = True Then
            Testo = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        Else
            Testo = TextBox4.Text & " N° " & TextBox5.Text
        End If

        e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 450, 60)
        Testo = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 450, 80)
        Testo = TextBox8.Text
        e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 505, 175)
        Testo = TextBox9.Text
        e.Graphics.DrawString(Testo, FONTBOLD, Brushes.Black, 640, 175)
        ' The date text is built as day/month/year from GIORNO, ComboBox9 and ComboBox1 and
        ' converted to Date using the current culture; text that does not convert raises and goes
        ' to L2.
        Dim dataxfatt As Date = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        'Carichiamo i dati della fattura
        Testo = "Fattura"
        ' Invoice fields on the y=175 line: label, number, date, page counter.
        e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 40, 175)
        'Controllo se visualizzare il numero o la data di fatturazione
        If Int(ComboBox1.Text) < 2013 Then
            ' A numbering of a single space means no suffix. Before 2013 only number or
            ' number/numbering is shown. From 2013 the year is inserted: number 12, year 2014,
            ' numbering "A" gives "12/2014/A".
            If ComboBox11.Text <> " " Then
                Testo = ComboBox7.Text & "/" & ComboBox11.Text
            Else
                Testo = ComboBox7.Text
            End If
            e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 210, 175)
        Else
            If ComboBox11.Text <> " " Then
                Testo = ComboBox7.Text & "/" & ComboBox1.Text & "/" & ComboBox11.Text
            Else
                Testo = ComboBox7.Text & "/" & ComboBox1.Text
            End If
            ' The x shifts 5 units left per character so longer numbers end near the same point:
            ' "12/2014/A" has 9 characters and starts at 210-45=165.
            e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 210 - Testo.Length * 5, 175)
        End If

        ' Assigning the Date to a String uses the current culture's short date format.
        Testo = dataxfatt
        e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 280, 175)
        ' Page counter such as "2/3": current page, then total from NumPagine.
        Testo = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 375, 175)
        Testo = ComboBox4.Text
        e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 40, 240)
        ' The line at y=205 is drawn only when TextBox23 has text.
        If TextBox23.Text <> "" Then
            Testo = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 40, 205)
        End If
        If CheckBox4.Checked = True Then
            Testo = "Iva per Cassa"
            e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 265, 205)

        End If

        ' The visibility of ComboBox6 decides whether the exemption line is drawn at y=963.
        If ComboBox6.Visible = True Then
            Testo = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(Testo, Arial10, Brushes.Black, 40, 963)
        End If

        ' STARTC and ENDC count printed lines, not grid rows, because a long description uses
        ' several lines. Each page starts where the last one ended. With 25 lines per page and 60
        ' lines in all, the three pages cover 0-25, 25-50 and 50-60; the last page ends at
        ' NumeroRighe.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC

            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If


        'Riportiamo le Righe della fattura 
        For I = STARTC To ENDC - 1
            ' RIGHEfatte counts lines already drawn; once it reaches NumeroRighe, the remaining
            ' slots stay empty. RigaI is the grid row cursor, kept apart from the slot counter I.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then

                ' Line y: 280 plus 25 per slot, minus the slots of earlier pages. On page 2 with
                ' 25 lines per page, slot I=27 gives 280+675-625=330, the third line of that page.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, Arial10, Brushes.Black, 40, 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                ' A description shorter than 34 characters fits on one line; any longer one goes
                ' to the Else branch and is cut into 35-character pieces.
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString().Length < 34 Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, Arial10, Brushes.Black, 148, 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                    ' A value with exactly one comma already carries decimals, so it is printed as
                    ' is and moved 20 units right. Otherwise ",00" is appended. "15" prints
                    ' "15,00" at 580-10=570, and "15,50" prints at 580-25+20=575.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then 'Controlliamo che non giunga un valore con solo una cifra decimale vedi non giunga 2,1
                        FlagIva = 20
                        Testo2 = ""
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If

                    ' An amount of exactly "0,00" leaves its column blank.
                    If DataGridView1.Rows(RigaI).Cells(4).Value <> "0,00" Then
                        e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & Testo2, Arial10, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + FlagIva, 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    End If
                    ' Same one-comma rule as above, for column 5 at x≈700.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then 'Controlliamo che non giunga un valore con solo una cifra decimale vedi non giunga 2,1
                        FlagIva = 20
                        Testo2 = ""
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If

                    If DataGridView1.Rows(RigaI).Cells(5).Value <> "0,00" Then
                        e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & Testo2, Arial10, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + FlagIva, 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    End If
                    'Incrementiamo un contatore per vedere se le righe da scrivere sono gia' finite 
                    RIGHEfatte += 1

                Else
                    ' Number of 35-character pieces: length 80 gives Int(2.28)+1=3. A length that
                    ' is an exact multiple of 35 (70) also gives 3, and the last piece is an empty
                    ' Substring(70, 0).
                    Dim NumSottoRighe As Integer = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString().Length / 35) + 1
                    Dim RigheUtilizzate As Integer = 0
                    For X = 0 To NumSottoRighe - 1
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString().Length > (X + 1) * 35 Then
                            RigheUtilizzate = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString().Substring(35 * X, RigheUtilizzate), Arial10, Brushes.Black, 148, 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                            I += 1
                        Else
                            RigheUtilizzate = DataGridView1.Rows(RigaI).Cells(3).Value.ToString().Length - X * 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString().Substring(35 * X, RigheUtilizzate), Arial10, Brushes.Black, 148, 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                        End If

                    Next
                    ' Adds as many lines as pieces were drawn, matching the way NumeroRighe is
                    ' counted at the end of the last page.
                    RIGHEfatte += NumSottoRighe
                    ' Amounts of a wrapped row use the same one-comma padding and are drawn on the
                    ' row's last piece.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then 'Controlliamo che non giunga un valore con solo una cifra decimale vedi non giunga 2,1
                        FlagIva = 20
                        Testo2 = ""
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If

                    If DataGridView1.Rows(RigaI).Cells(4).Value <> "0,00" Then
                        e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & Testo2, Arial10, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + FlagIva, 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    End If
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then 'Controlliamo che non giunga un valore con solo una cifra decimale vedi non giunga 2,1
                        FlagIva = 20
                        Testo2 = ""
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If

                    If DataGridView1.Rows(RigaI).Cells(5).Value <> "0,00" Then
                        e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & Testo2, Arial10, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + FlagIva, 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    End If

                End If
                ' Cells 0 and 1 are joined by a space and placed from x=460 less 5 units per
                ' character of cell 1. The text is skipped when cell 1 is "0,00".
                If DataGridView1.Rows(RigaI).Cells(1).Value <> "0,00" Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, Arial10, Brushes.Black, 460 - Int((DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5), 280 + I * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                End If

            End If
            ' RigaI moves on once per loop pass, even for passes where the check above failed.
            RigaI += 1

        Next

        ' Only the last page gets the VAT summary and totals.
        If NumPagParziale = NumPagine Then
            Dim TotIva1, TotIva2, TotIva3, TotIva4 As Double
            Dim ACALC1, ACALC2, ACALC3, ACALC4 As Double
            Dim TOTV As Double
            TotIva1 = 0.0
            TotIva2 = 0.0
            TotIva3 = 0.0
            TotIva4 = 0.0
            ACALC1 = 0.0
            ACALC2 = 0.0
            ACALC3 = 0.0
            ACALC4 = 0.0
            TOTV = 0.0
            Dim VAL1, VAL3 As Double
            Dim Ac2, Ac4 As Double
            VAL1 = 0.0
            VAL3 = 0.0
            Ac2 = 0.0
            Ac4 = 0.0
            Dim OpAP As String = ""

            ' Each row is sorted by the rate in cell 6 against FIVA1-FIVA4. Its cell 5 goes into
            ' that rate's TotIva and its cell 7 into VAL1, Ac2, VAL3 or Ac4. Select Case takes the
            ' first match, so if two rates are equal, only the first receives the rows. Rows
            ' matching none add only to TOTV.
            For RO = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(RO).Cells(6).Value.ToString
                    Case FIVA1
                        TotIva1 = TotIva1 + DataGridView1.Rows(RO).Cells(5).Value
                        VAL1 = VAL1 + DataGridView1.Rows(RO).Cells(7).Value
                    Case FIVA2
                        TotIva2 = TotIva2 + DataGridView1.Rows(RO).Cells(5).Value
                        Ac2 = Ac2 + DataGridView1.Rows(RO).Cells(7).Value
                    Case FIVA3
                        TotIva3 = TotIva3 + DataGridView1.Rows(RO).Cells(5).Value
                        VAL3 = VAL3 + DataGridView1.Rows(RO).Cells(7).Value
                    Case FIVA4
                        TotIva4 = TotIva4 + DataGridView1.Rows(RO).Cells(5).Value
                        Ac4 = Ac4 + DataGridView1.Rows(RO).Cells(7).Value
                End Select
                TOTV = TOTV + DataGridView1.Rows(RO).Cells(7).Value
                ' The summary is drawn inside the pass for the last grid row; with an empty grid
                ' the loop body never runs and none of these lines is drawn.
                If RO = DataGridView1.RowCount - 1 Then
                    ' Halves round away from zero: 2.125 becomes 2.13, not the 2.12 of the default
                    ' banker's rounding.
                    TotIva1 = Math.Round(TotIva1, 2, MidpointRounding.AwayFromZero)
                    TotIva2 = Math.Round(TotIva2, 2, MidpointRounding.AwayFromZero)
                    TotIva3 = Math.Round(TotIva3, 2, MidpointRounding.AwayFromZero)
                    TotIva4 = Math.Round(TotIva4, 2, MidpointRounding.AwayFromZero)
                    Dim Ta, Ti As String
                    ' Ta keeps the text up to one digit after the comma, so it depends on the
                    ' culture using a comma as the decimal separator. "12,5" gives "12,5". With no
                    ' comma, IndexOf is -1 and only the first character remains: "120" gives "1".
                    ' Ta is used only to place the text.
                    Ta = CStr(TotIva1.ToString.Substring(0, TotIva1.ToString.IndexOf(",") + 2))
                    ' One decimal digit ("12,5") gets "0" added and a 10-unit shift. Two decimals
                    ' add nothing and leave FlagIva at its earlier value. No comma adds ",00" with
                    ' no shift.
                    If UBound(Split(CStr(TotIva1), ",")) = 1 Then
                        If TotIva1.ToString.LastIndexOf(",") = TotIva1.ToString.Length - 2 Then
                            FlagIva = 10
                            Testo2 = "0"

                        ElseIf Ta.LastIndexOf(",") = Ta.Length - 1 Then
                            FlagIva = 20
                            Testo2 = "00"
                        Else

                            Testo2 = ""
                        End If
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If

                    ' The first rate line also shows ComboBox6's text next to the percentage.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, Arial10, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(TotIva1 & Testo2, Arial10, Brushes.Black, 210 - Int(Ta.ToString.Length) * 5 + FlagIva, 873)
                    FlagIva = 0
                    ' The string is converted to Double under the current culture, giving 0, so
                    ' the first rate's tax column prints "0,00" at x=295.
                    ACALC1 = "0,00"
                    e.Graphics.DrawString(ACALC1 & ",00", Arial10, Brushes.Black, 300 - Int(ACALC1.ToString.Length) * 5 + FlagIva, 873)
                    Ti = CStr(TotIva2.ToString.Substring(0, TotIva2.ToString.IndexOf(",") + 2))
                    ' Split converts the Double to text first, so this checks the same comma as
                    ' the line above.
                    If UBound(Split(TotIva2, ",")) = 1 Then
                        If TotIva2.ToString.LastIndexOf(",") = TotIva2.ToString.Length - 2 Then
                            FlagIva = 10
                            Testo2 = "0"

                        ElseIf Ti.LastIndexOf(",") = Ti.Length - 1 Then
                            FlagIva = 20
                            Testo2 = "00"
                        Else

                            Testo2 = ""
                        End If
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", Arial10, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(TotIva2 & Testo2, Arial10, Brushes.Black, 210 - Int(Ti.ToString.Length) * 5 + FlagIva, 895)
                    ' Tax for the second rate is (cell-5 sum minus cell-7 sum) / 100 × rate.
                    ' TotIva2=122, Ac2=100, FIVA2=22 gives 22/100×22=4.84.
                    ACALC2 = ((TotIva2 - Ac2) / 100) * FIVA2
                    ACALC2 = Math.Round(ACALC2, 2, MidpointRounding.AwayFromZero)
                    Ti = CStr(ACALC2.ToString.Substring(0, ACALC2.ToString.IndexOf(",") + 2))
                    If UBound(Split(ACALC2, ",")) = 1 Then
                        If ACALC2.ToString.LastIndexOf(",") = ACALC2.ToString.Length - 2 Then
                            FlagIva = 10
                            Testo2 = "0"

                        ElseIf Ti.LastIndexOf(",") = Ti.Length - 1 Then
                            FlagIva = 20
                            Testo2 = "00"
                        Else

                            Testo2 = ""
                        End If
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If
                    ' Tax column at x≈300, same padding rules as the amounts.
                    e.Graphics.DrawString(ACALC2 & Testo2, Arial10, Brushes.Black, 300 - Int(Ti.ToString.Length) * 5 + FlagIva, 895)
                    Dim Ta1 As String
                    Ta1 = CStr(TotIva3.ToString.Substring(0, TotIva3.ToString.IndexOf(",") + 2))
                    If UBound(Split(TotIva3, ",")) = 1 Then
                        If TotIva3.ToString.LastIndexOf(",") = TotIva3.ToString.Length - 2 Then
                            FlagIva = 10
                            Testo2 = "0"

                        ElseIf Ta1.LastIndexOf(",") = Ta1.Length - 1 Then
                            FlagIva = 20
                            Testo2 = "00"
                        Else

                            Testo2 = ""
                        End If
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", Arial10, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(TotIva3 & Testo2, Arial10, Brushes.Black, 210 - Int(Ta1.ToString.Length) * 5 + FlagIva, 917)
                    ' Same tax formula for the third rate, using VAL3 as the amount taken away.
                    ACALC3 = ((TotIva3 - VAL3) / 100) * FIVA3
                    ACALC3 = Math.Round(ACALC3, 2, MidpointRounding.AwayFromZero)
                    Ti = CStr(ACALC3.ToString.Substring(0, ACALC3.ToString.IndexOf(",") + 2))
                    If UBound(Split(ACALC3, ",")) = 1 Then
                        If ACALC3.ToString.LastIndexOf(",") = ACALC3.ToString.Length - 2 Then
                            FlagIva = 10
                            Testo2 = "0"

                        ElseIf Ti.LastIndexOf(",") = Ti.Length - 1 Then
                            FlagIva = 20
                            Testo2 = "00"
                        Else

                            Testo2 = ""
                        End If
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If
                    e.Graphics.DrawString(ACALC3 & Testo2, Arial10, Brushes.Black, 300 - Int(Ti.ToString.Length) * 5 + FlagIva, 917)
                    Dim Ta2 As String
                    Ta2 = CStr(TotIva4.ToString.Substring(0, TotIva4.ToString.IndexOf(",") + 2))
                    ' This checks Ta2 rather than the full value; Ta2 has a comma exactly when
                    ' TotIva4's text does, so the branch chosen is the same.
                    If UBound(Split(Ta2, ",")) = 1 Then
                        If TotIva4.ToString.LastIndexOf(",") = TotIva4.ToString.Length - 2 Then
                            FlagIva = 10
                            Testo2 = "0"

                        ElseIf Ta2.LastIndexOf(",") = Ta2.Length - 1 Then
                            FlagIva = 20
                            Testo2 = "00"
                        Else

                            Testo2 = ""
                        End If
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", Arial10, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(TotIva4 & Testo2, Arial10, Brushes.Black, 210 - Int(Ta2.ToString.Length) * 5 + FlagIva, 939)
                    ' Same tax formula for the fourth rate, using Ac4.
                    ACALC4 = ((TotIva4 - Ac4) / 100) * FIVA4
                    ACALC4 = Math.Round(ACALC4, 2, MidpointRounding.AwayFromZero)
                    Ti = CStr(ACALC4.ToString.Substring(0, ACALC4.ToString.IndexOf(",") + 2))
                    If UBound(Split(ACALC4, ",")) = 1 Then
                        If ACALC4.ToString.LastIndexOf(",") = ACALC4.ToString.Length - 2 Then
                            FlagIva = 10
                            Testo2 = "0"

                        ElseIf Ti.LastIndexOf(",") = Ti.Length - 1 Then
                            FlagIva = 20
                            Testo2 = "00"
                        Else

                            Testo2 = ""
                        End If
                    Else
                        FlagIva = 0
                        Testo2 = ",00"
                    End If
                    e.Graphics.DrawString(ACALC4 & Testo2, Arial10, Brushes.Black, 300 - Int(Ti.ToString.Length) * 5 + FlagIva, 939)

                End If
            Next
            'Stampa Totale Fattura e Totali Intermedi
            TOTV = Math.Round(VAL1 + Ac2 + VAL3 + Ac4, 2, MidpointRounding.AwayFromZero)

            Dim Op As String
            ' TOTV, just above, is rebuilt from the four rate buckets only, which replaces the
            ' running sum taken in the loop (that sum also held unmatched rows). It is printed
            ' ending near x=250 on the y=807 line.
            Op = CStr(TOTV.ToString.Substring(0, TOTV.ToString.IndexOf(",") + 2))
            If UBound(Split(TOTV, ",")) = 1 Then
                If TOTV.ToString.LastIndexOf(",") = TOTV.ToString.Length - 2 Then
                    FlagIva = 10
                    Testo2 = "0"

                ElseIf Op.LastIndexOf(",") = Op.Length - 1 Then
                    FlagIva = 20
                    Testo2 = "00"
                Else

                    Testo2 = ""
                End If
            Else
                FlagIva = 0
                Testo2 = ",00"
            End If
            e.Graphics.DrawString(TOTV & Testo2, Arial10, Brushes.Black, 250 - Int(Op.ToString.Length) * 5 + FlagIva, 807)
            Dim tfattura
            ' tfattura has no declared type and holds the rounded Double sum of the four cell-5
            ' totals, printed near x=90.
            tfattura = Math.Round(TotIva1 + TotIva2 + TotIva3 + TotIva4, 2, MidpointRounding.AwayFromZero)
            Op = CStr(tfattura.ToString.Substring(0, tfattura.ToString.IndexOf(",") + 2))
            If UBound(Split(tfattura, ",")) = 1 Then
                If tfattura.ToString.LastIndexOf(",") = tfattura.ToString.Length - 2 Then
                    FlagIva = 10
                    Testo2 = "0"

                ElseIf Op.LastIndexOf(",") = Op.Length - 1 Then
                    FlagIva = 20
                    Testo2 = "00"
                Else

                    Testo2 = ""
                End If
            Else
                FlagIva = 0
                Testo2 = ",00"
            End If
            e.Graphics.DrawString(tfattura & Testo2, Arial10, Brushes.Black, 90 - Int(Op.ToString.Length) * 5 + FlagIva, 807)

            Dim TOTAP As Double
            ' Multiplying by 1 forces the three withholding text boxes to numbers. Empty text
            ' counts as zero; non-numeric text raises, and the handler takes over.
            TOTAP = (tfattura - TOTV) + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' TOTAP is tfattura minus TOTV plus the three boxes: with tfattura 122, TOTV 100 and
            ' empty boxes it is 22,00.
            TOTAP = Math.Round(TOTAP, 2, MidpointRounding.AwayFromZero)
            OpAP = TOTAP.ToString.Substring(0, TOTAP.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTAP, ",")) = 1 Then
                If TOTAP.ToString.LastIndexOf(",") = TOTAP.ToString.Length - 2 Then
                    FlagIva = 10
                    Testo2 = "0"

                ElseIf OpAP.LastIndexOf(",") = OpAP.Length - 1 Then
                    FlagIva = 20
                    Testo2 = "00"
                Else

                    Testo2 = ""
                End If
            Else
                FlagIva = 0
                Testo2 = ",00"
            End If
            ' The x here is set from the full text of TOTAP, not from OpAP.
            e.Graphics.DrawString(TOTAP & Testo2, Arial10, Brushes.Black, 700 - Int(TOTAP.ToString.Length) * 5 + FlagIva, 807)
            Dim ITOTALE As Double
            ' ITOTALE sums the four taxes, the first being 0, and is printed at y=840 ending near
            ' x=595.
            ITOTALE = Math.Round(ACALC1 + ACALC2 + ACALC3 + ACALC4, 2, MidpointRounding.AwayFromZero)
            Op = ITOTALE.ToString.Substring(0, ITOTALE.ToString.IndexOf(",") + 2)
            If UBound(Split(ITOTALE, ",")) = 1 Then
                If ITOTALE.ToString.LastIndexOf(",") = ITOTALE.ToString.Length - 2 Then
                    FlagIva = 10
                    Testo2 = "0"

                ElseIf Op.LastIndexOf(",") = Op.Length - 1 Then
                    FlagIva = 20
                    Testo2 = "00"
                Else

                    Testo2 = ""
                End If
            Else
                FlagIva = 0
                Testo2 = ",00"
            End If
            e.Graphics.DrawString(ITOTALE & Testo2, Arial10, Brushes.Black, 595 - Int(Op.ToString.Length) * 5 + FlagIva, 840)

            Dim tott
            tott = TOTAP + ITOTALE
            ' The value just computed is replaced, so the total printed at x≈700 is whatever
            ' DataGridView3 holds in column 1, row 0.
            tott = DataGridView3.Item(1, 0).Value

            ' Same one-comma rule as the detail rows.
            If UBound(Split(tott, ",")) = 1 Then 'Controlliamo che non giunga un valore con solo una cifra decimale vedi non giunga 2,1
                FlagIva = 20
                Testo2 = ""
            Else
                FlagIva = 0
                Testo2 = ",00"
            End If

            e.Graphics.DrawString(tott & Testo2, Arial10, Brushes.Black, 700 - Int(tott.ToString.Length) * 5 + FlagIva, 840)
            ' The three boxes print their own text padded to two decimals ("5" becomes "5,00") at
            ' the fixed x values 100, 250 and 430; the FlagIva set here is not used in those
            ' calls.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    FlagIva = 10
                    Testo2 = "0"

                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    FlagIva = 20
                    Testo2 = "00"
                Else

                    Testo2 = ""
                End If
            Else
                FlagIva = 0
                Testo2 = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & Testo2, Arial10, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    FlagIva = 10
                    Testo2 = "0"

                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    FlagIva = 20
                    Testo2 = "00"
                Else

                    Testo2 = ""
                End If
            Else
                FlagIva = 0
                Testo2 = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & Testo2, Arial10, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    FlagIva = 10
                    Testo2 = "0"

                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    FlagIva = 20
                    Testo2 = "00"
                Else

                    Testo2 = ""
                End If
            Else
                FlagIva = 0
                Testo2 = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & Testo2, Arial10, Brushes.Black, 430, 840)

            ' Ends the print job and resets the counters so the next print starts again at page 1
            ' with a fresh line count.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 0
            'Contiamo il numero totale delle righe fatte
            For NRT = 0 To DataGridView1.Rows.Count - 1
                ' Same piece count as the wrapping code: Int(length/35)+1 lines per row.
                NumeroRighe += Int(DataGridView1.Rows(NRT).Cells(3).Value.ToString().Length / 35) + 1
            Next
            ' Rounds up the page count: 60 lines at 25 per page gives Int(2.39)+1=3, and 50 gives
            ' Int(1.99)+1=2. With 0 lines, Int(-0.01)=-1 gives 0, and Math.Max raises it to 1.
            NumPagine = Math.Max(1, Int((NumeroRighe / RigheAssegnatePerPagina) - 0.01) + 1)
            RIGHEfatte = 0
            RigaI = 0
        Else
            ' Not the last page: ask for another PrintPage call and move the counter on. STARTC,
            ' ENDC, RigaI and RIGHEfatte carry the position over.
            e.HasMorePages = True
            NumPagParziale += 1
        End If

        ' The normal path also passes through L2 so that readers and fonts are freed; Err.Number
        ' is 0 there, so no message is shown.
        GoTo L2
L2:
        '************************

        'Error Handler 
        If Err.Number <> 0 Then
            ' After an error, a message box is shown and one line is appended to Error.log in the
            ' application folder.
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + Chr(13) + Chr(10) + "Contattare il Fornitore del Software per segnalare l'errore.")
            'Compilazione del file di errore
            '-------------------------------
            Dim LogFile$ = Application.StartupPath & "\Error.log"
            ' Log line layout: day/month/year, "Ora:" hour:minute, error number, Erl, form name
            ' and the error description, followed by CRLF.
            Dim Riga$ = DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + Chr(13) + Chr(10)
            System.IO.File.AppendAllText(LogFile, Riga)
        End If
        ' The IsNot Nothing checks cover errors raised before a reader was created; IsClosed
        ' avoids a second Close on the normal path.
        If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
        If objReade2r IsNot Nothing AndAlso Not objReade2r.IsClosed Then objReade2r.Close()
        FONTBOLD.Dispose() : Arial10.Dispose() : Arial11B.Dispose() : Arial10B.Dispose() : ArialD.Dispose() : Arial7B.Dispose()

    End Sub

    ''' <summary>
    ''' Built when the form is created, from the database path in Principale.TextBox5 with the Jet
    ''' 4.0 OLE DB provider, and shared by every method here.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' 1-based number of the page being drawn; the last page sets it back to 1.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    Dim NumPagine As Integer
    ''' <summary>
    ''' RigaI is the next DataGridView1 row to draw. STARTC and ENDC bound the line slots of the
    ''' current page, RIGHEfatte counts lines drawn and NumeroRighe counts all lines including
    ''' wrapped pieces.
    ''' </summary>
    Dim RigaI As Integer
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' Number of 25-unit line slots on each page; used both for page splitting and for the y offset
    ''' of later pages.
    ''' </summary>
    Dim RigheAssegnatePerPagina As Integer
    Dim RIGHEfatte As Integer
    Dim NumeroRighe As Integer
    Dim GIORNO As Integer
    ''' <summary>
    ''' VAT rates compared with the text of cell 6 in DataGridView1 and printed as percentages in
    ''' the summary.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
    ''' <summary>
    ''' Invoice list filled by riempiGRIGLIAfatture.
    ''' </summary>
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView

    '---------------------------------
    'CANCELLA TUTTI I DATI NEL DATAGRIDVIEW
    '---------------------------------
    Private Sub cancellafattura()
        ' Only the detail rows are removed. DataGridView2 needs four existing rows and
        ' DataGridView3 one, because their cells are reset to "0,00" rather than deleted; column 1
        ' of DataGridView2 is not touched.
        DataGridView1.Rows.Clear()
        For i = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        ' Customer and invoice fields are emptied; TextBox13 and TextBox15-17 keep their text.
        TextBox20.Text = ""
        TextBox19.Text = ""
        TextBox21.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox7.Text = ""
        TextBox18.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox22.Text = ""
        TextBox23.Text = ""
    End Sub

    ''' <summary>
    ''' Fills the year filter (ComboBox10) with the distinct years of the invoices of the numbering
    ''' chosen in ComboBox11.
    ''' </summary>
    Private Sub filtroanno()
        ' Any error jumps to CentroErrori, which reports and logs it.
        On Error GoTo CentroErrori
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The count is read first so the loop below reads exactly that many rows.
        Dim comm = "SELECT count(*) FROM (SELECT DISTINCT Anno FROM Fatture WHERE Numerazione=?)"
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        myCommand1.Parameters.AddWithValue("?", ComboBox11.Text)
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        Dim numreg As Integer = myReader1.Item(0)
        myReader1.Close()
        ' The list is emptied even when no year is found.
        ComboBox10.Items.Clear()
        If numreg <> 0 Then
            Dim comm1 = "SELECT Anno FROM (SELECT DISTINCT Anno FROM Fatture WHERE Numerazione=?)"
            Dim myCommand As New OleDbCommand(comm1, objConnection)
            myCommand.Parameters.AddWithValue("?", ComboBox11.Text)
            Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
            For i As Integer = 0 To numreg - 1
                myReader.Read()
                ComboBox10.Items.Add(myReader(0))
            Next
            myReader.Close()
            ' The prompt is set as Text and is not an item; riempiGRIGLIAfatture treats
            ' non-numeric text as "no year filter".
            ComboBox10.Text = "Selezionare un Anno."
        Else
            ComboBox10.Text = "Nessuna fattura emessa"
        End If
        ' Exit Sub keeps the normal path out of the error handler below.
        Exit Sub
CentroErrori:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.", vbOKOnly)
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    ''' <summary>
    ''' Lists the invoices of the numbering in ComboBox11 in DataGridView4, newest first, only
    ''' those of the year in ComboBox10 once one is chosen: Anno, Mese, Giorno, Numero, customer
    ''' and total. An invoice without a ClienteFattura row gets the "Nessun Dato" placeholder.
    ''' Public because NumerazioniDateContabilità refreshes the list after changing numbers or
    ''' dates.
    ''' </summary>
    Public Sub riempiGRIGLIAfatture()
        On Error GoTo CentroErrori
        ' Clearing first makes row index i below match the row just added.
        DataGridView4.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim a As String = ""
        ' The year clause is added only for numeric text, so a prompt such as "Selezionare un
        ' Anno." lists every year. The parameters must then be added numbering first, year second,
        ' to follow the ? order.
        If IsNumeric(ComboBox10.Text) Then a = " AND Anno=?"
        Dim mySQL As String = "SELECT count(*) FROM Fatture WHERE Numerazione=?" & a
        Dim myCommand As New OleDbCommand(mySQL, objConnection)
        myCommand.Parameters.AddWithValue("?", ComboBox11.Text)
        If a <> "" Then myCommand.Parameters.AddWithValue("?", CInt(ComboBox10.Text))
        Dim myReader As OleDbDataReader = myCommand.ExecuteReader
        myReader.Read()
        Dim numRows As Integer = myReader(0)
        myReader.Close()

        If numRows <> 0 Then
            ' Newest first: by year, then by number, both descending.
            mySQL = "SELECT ID,Numero,Giorno,Mese,Anno FROM Fatture WHERE Numerazione=?" & a & " ORDER BY Anno DESC,Numero DESC"
            Dim myCommand2 As New OleDbCommand(mySQL, objConnection)
            myCommand2.Parameters.AddWithValue("?", ComboBox11.Text)
            If a <> "" Then myCommand2.Parameters.AddWithValue("?", CInt(ComboBox10.Text))
            Dim myReader2 As OleDbDataReader = myCommand2.ExecuteReader
            For i As Integer = 0 To numRows - 1
                myReader2.Read()
                ' Grid columns 0-3 take Anno, Mese, Giorno and Numero, the reverse of the SELECT
                ' order.
                DataGridView4.Rows.Add(1)
                DataGridView4.Rows(i).Cells(0).Value = myReader2(4).ToString
                DataGridView4.Rows(i).Cells(1).Value = myReader2(3).ToString
                DataGridView4.Rows(i).Cells(2).Value = myReader2(2).ToString
                DataGridView4.Rows(i).Cells(3).Value = myReader2(1).ToString
                ' A count query is made for each invoice to decide between reading the customer
                ' row and creating a placeholder.
                mySQL = "SELECT count(*) FROM ClienteFattura WHERE Fattura=?"
                Dim myCommand3 As New OleDbCommand(mySQL, objConnection)
                myCommand3.Parameters.AddWithValue("?", myReader2(0))
                Dim myReader3 As OleDbDataReader = myCommand3.ExecuteReader
                myReader3.Read()
                Dim numrows2 As Integer = myReader3(0)
                myReader3.Close()
                If numrows2 > 0 Then
                    mySQL = "SELECT RagSociale,Cognome,Nome,Intestazione FROM ClienteFattura WHERE Fattura=?"
                    Dim myCommand4 As New OleDbCommand(mySQL, objConnection)
                    myCommand4.Parameters.AddWithValue("?", myReader2(0))
                    Dim myReader4 As OleDbDataReader = myCommand4.ExecuteReader
                    myReader4.Read()
                    ' The company name is shown when Intestazione is "R" or when both surname and
                    ' name are empty; otherwise "Cognome Nome".
                    If myReader4(3).ToString = "R" Or (myReader4(1).ToString = "" And myReader4(2).ToString = "") Then
                        DataGridView4.Rows(i).Cells(4).Value = myReader4(0).ToString
                    Else
                        DataGridView4.Rows(i).Cells(4).Value = myReader4(1).ToString & " " & myReader4(2).ToString
                    End If
                    myReader4.Close()
                Else
                    DataGridView4.Rows(i).Cells(4).Value = "Nessun Dato"
                    ' A placeholder customer row with Intestazione 'R' is inserted, so later
                    ' listings find a row and show "Nessun Dato" through the RagSociale branch.
                    mySQL = "INSERT INTO ClienteFattura (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (?,'Nessun Dato','','','','','','','','','','','R')"
                    Dim MyCmd12 As New OleDbCommand(mySQL, objConnection)
                    MyCmd12.Parameters.AddWithValue("?", myReader2(0))
                    Dim Serie1 = MyCmd12.ExecuteScalar
                End If
            Next
            myReader2.Close()
            ' totalifatture runs only when at least one invoice was listed.
            totalifatture()
        End If
        Exit Sub
CentroErrori:
        ' On error, the grid may stay partly filled with the rows read so far.
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.", vbOKOnly)
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub
End Class
