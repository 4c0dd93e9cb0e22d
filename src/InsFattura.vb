' Lays out and prints an invoice page by page, fills in the chosen customer's details, proposes
' the next invoice number and adds item lines to DataGridView1. InserisciRiga writes each item
' into grid cells 0–9, and PrintPage reads those cells back to draw item rows and, on the last
' page, per-rate subtotals and totals. Paging state lives in class fields (current page, total
' pages, printed-slot counters) that PrintPage advances on each call and resets after the last
' page. The database reads use the shared objConnection, opened when closed, and each method
' reports errors with a message box and a line appended to Error.log in the startup folder.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel

Partial Public Class InsFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page per call and sets e.HasMorePages to ask for the next. The company header
    ''' comes from the first DatiFatture row, the customer block and invoice data from the form's
    ''' controls, and item lines from DataGridView1, laid out in 25-pixel slots. The tax table and
    ''' totals are drawn only on the last page. An error after the header query jumps to L2, which
    ''' reports it and leaves HasMorePages unset, so the print job stops after this page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Errors are ignored until the next On Error switch, so a connection that fails to open or
        ' a missing background image does not stop the page.
        On Error Resume Next
        Dim cmd As New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        cmd.Connection = objConnection
        Dim sql As String
        '------CAPTION-----img-caption
        Dim NomeCaption As String
        Dim h As Integer = 0
        ' Decimal is a keyword, hence the brackets. Before each amount is drawn, [decimal] gets
        ' the text appended to pad it to two decimals and h gets the x shift that goes with that
        ' padding.
        Dim [decimal] As String
        '-------------------------------DEFINIZIONE DEI FONT DI STAMPA---------------------------------
        Dim prFont8 As New Font("Arial", 8)
        Dim prFont As New Font("Arial", 10)
        Dim prFontN As New Font("Arial", 11, FontStyle.Bold)
        Dim prFontD As New Font("Arial", 10)
        Dim prFontDN As New Font("Arial", 16, FontStyle.Bold)
        '---------intestazione----------
        Dim prFont7 As New Font("Arial", 7, FontStyle.Bold)
        ' Full-page background from ArcImg's picture box, drawn first so everything else lands on
        ' top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here on any error jumps to L2 and the rest of the page is skipped.
        On Error GoTo L2
        '------Vedo se l'immagine esiste e uso quella altrimenti scrivo il carattere--------
        sql = "Select * FROM DatiFatture"
        Dim cmdX As New OleDbCommand(sql, objConnection)
        ' Only the first DatiFatture row is read; columns 1–9 feed the header text and column 10
        ' holds the logo file path.
        Dim SqlRead8 As OleDbDataReader = cmdX.ExecuteReader
        SqlRead8.Read()
        Dim PercorsoLogo As String = CStr(SqlRead8(10))

        ' With a logo on disk, the logo takes the 200×100 box at the top left and the header
        ' becomes 7-point lines starting under it at y 111; without one, the same lines are drawn
        ' in 11-point bold from y 20, 25 pixels apart.
        If File.Exists(PercorsoLogo) = True Then
            Dim ImgLogo As Image = Image.FromFile(PercorsoLogo)
            e.Graphics.DrawImage(ImgLogo, 40, 10, 200, 100)
            ' Disposing right after drawing releases the lock Image.FromFile keeps on the logo
            ' file.
            ImgLogo.Dispose()
            NomeCaption = SqlRead8(1).ToString
            e.Graphics.DrawString(NomeCaption, prFont7, Brushes.Black, 40, 111)
            NomeCaption = SqlRead8(2).ToString & "   N° " & SqlRead8(3).ToString
            e.Graphics.DrawString(NomeCaption, prFont7, Brushes.Black, 40, 121)
            NomeCaption = "CAP " & SqlRead8(4).ToString & " - " & SqlRead8(5).ToString & " - " & SqlRead8(6).ToString
            e.Graphics.DrawString(NomeCaption, prFont7, Brushes.Black, 40, 131)
            ' Values made only of spaces count as empty. Both numbers print when both are present;
            ' a blank CF gives just the Piva, a blank Piva with a CF gives just the CF, and with
            ' both blank the line reads "Piva" with nothing after it.
            If SqlRead8(7).ToString.TrimEnd(" ") <> "" And SqlRead8(8).ToString.TrimEnd(" ") <> "" Then
                NomeCaption = "Piva " & SqlRead8(7).ToString & " - CF " & SqlRead8(8).ToString
            ElseIf SqlRead8(8).ToString.TrimEnd(" ") = "" Then
                NomeCaption = "Piva " & SqlRead8(7).ToString
            Else
                NomeCaption = "CF " & SqlRead8(8).ToString
            End If
            e.Graphics.DrawString(NomeCaption, prFont7, Brushes.Black, 40, 141)
            ' Not trimmed, unlike columns 7 and 8, so a value of spaces still prints the Reg.
            ' Sanità line.
            If SqlRead8(9).ToString <> "" Then
                NomeCaption = "Reg. Sanità N° " & SqlRead8(9).ToString
                e.Graphics.DrawString(NomeCaption, prFont7, Brushes.Black, 40, 151)
            End If
        Else
            NomeCaption = SqlRead8(1).ToString
            e.Graphics.DrawString(NomeCaption, prFontN, Brushes.Black, 40, 20)
            NomeCaption = SqlRead8(2).ToString & "   N° " & SqlRead8(3).ToString
            e.Graphics.DrawString(NomeCaption, prFontN, Brushes.Black, 40, 45)
            NomeCaption = "CAP " & SqlRead8(4).ToString & " - " & SqlRead8(5).ToString & " - " & SqlRead8(6).ToString
            e.Graphics.DrawString(NomeCaption, prFontN, Brushes.Black, 40, 70)
            If SqlRead8(7).ToString.TrimEnd(" ") <> "" And SqlRead8(8).ToString.TrimEnd(" ") <> "" Then
                NomeCaption = "Piva " & SqlRead8(7).ToString & " - CF " & SqlRead8(8).ToString
            ElseIf SqlRead8(8).ToString.TrimEnd(" ") = "" Then
                NomeCaption = "Piva " & SqlRead8(7).ToString
            Else
                NomeCaption = "CF " & SqlRead8(8).ToString
            End If
            e.Graphics.DrawString(NomeCaption, prFontN, Brushes.Black, 40, 95)
            If SqlRead8(9).ToString <> "" Then
                NomeCaption = "Reg. Sanità N° " & SqlRead8(9).ToString
                e.Graphics.DrawString(NomeCaption, prFontN, Brushes.Black, 40, 120)
            End If
        End If
        ' L2 also closes the reader, for errors that jump past this point.
        SqlRead8.Close()
        ' Customer block at x 450: the three name boxes on one line, then street and number, then
        ' TextBox7, TextBox3 and TextBox22 in brackets; riempidaticlienti fills these boxes from
        ' Anagrafica.
        NomeCaption = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 450, 40)
        ' CheckBox2 decides whether "Via " is printed before the street in TextBox4.
        If CheckBox2.Checked = True Then
            NomeCaption = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        Else
            NomeCaption = TextBox4.Text & " N° " & TextBox5.Text
        End If
        e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 450, 60)
        NomeCaption = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"

        e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 450, 80)
        ' TextBox8 and TextBox9 share the y 175 row with the invoice data; TextBox9 is drawn in 8
        ' point.
        NomeCaption = TextBox8.Text
        e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 505, 175)
        NomeCaption = TextBox9.Text
        e.Graphics.DrawString(NomeCaption, prFont8, Brushes.Black, 640, 175)
        '-------------INSERIMENTO DATI FATTURA------------
        NomeCaption = "Fattura"
        e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 40, 175)
        ' The last four characters of TextBox2 are read as the year, so the text must end in a
        ' four-digit year or Substring/Int fails and control jumps to L2. Before 2013 the number
        ' prints as number[/numbering]; from 2013 on the year is inserted, as
        ' number/year[/numbering]. A ComboBox7 text of a single space means no numbering suffix.
        If Int(TextBox2.Text.Substring(TextBox2.Text.Length - 4, 4)) < 2013 Then
            If ComboBox7.Text <> " " Then
                NomeCaption = TextBox1.Text & "/" & ComboBox7.Text
            Else
                NomeCaption = TextBox1.Text
            End If
            e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 210, 175)
        Else
            If ComboBox7.Text <> " " Then
                NomeCaption = TextBox1.Text & "/" & TextBox2.Text.Substring(TextBox2.Text.Length - 4, 4) & "/" & ComboBox7.Text
            Else
                NomeCaption = TextBox1.Text & "/" & TextBox2.Text.Substring(TextBox2.Text.Length - 4, 4)
            End If

            ' The year form is shifted left 5 pixels per character so it ends near x 210;
            ' "15/2024/A" has 9 characters, giving x = 210 − 45 = 165.
            e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 210 - (NomeCaption.Length * 5), 175)
        End If
        NomeCaption = TextBox2.Text
        e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 280, 175)
        ' Page counter as current/total, for example 2/3.
        NomeCaption = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 375, 175)
        NomeCaption = ComboBox4.Text
        e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 40, 240)
        If TextBox23.Text <> "" Then
            NomeCaption = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 40, 205)
        End If
        If CheckBox3.Checked = True Then
            NomeCaption = "Iva per Cassa"
            e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 265, 205)
        End If
        ' The exemption note at the foot (y 963) prints only while ComboBox6 is visible, with
        ' ComboBox6's reason and TextBox13 after the colon.
        If ComboBox6.Visible = True Then
            NomeCaption = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(NomeCaption, prFont, Brushes.Black, 40, 963)
        End If

        '----------------------------------------FINE--------------------------------------
        If NumPagParziale = NumPagine Then
            ' Each page covers the line slots STARTC to ENDC − 1: a middle page takes the next
            ' RigheAssegnatePerPagina slots, the last page runs up to NumeroRighe. With 50 slots
            ' and 20 per page, the pages cover 0–19, 20–39 and 40–49.
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If
        ' VB evaluates the For bounds once, but IC itself is advanced inside the loop for wrapped
        ' descriptions, so a long description uses up several slots of this page's range.
        Dim ISa As Integer = STARTC
        For IC = ISa To ENDC - 1
            ' RIGHEfatte counts slots already printed; once it reaches NumeroRighe the remaining
            ' slots draw nothing, while RigaI still advances.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' Cell 2 goes at x 40. The y value restarts at 280 on every page because a page's
                ' first slot is (page − 1) × RigheAssegnatePerPagina, which the subtracted term
                ' cancels.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, prFont, Brushes.Black, 40, 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                'Se la descrizione è troppo lunga viene divisa su più righe da 35 caratteri
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    ' Descriptions under 35 characters take a single slot.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, prFont, Brushes.Black, 148, 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    ' A grid amount with exactly one comma prints as stored and shifts 20 pixels
                    ' right; one without a comma gets ",00" appended; text equal to "0,00" is not
                    ' printed. With x = 580 − 5 × length + h, "12,50" lands at 580 − 25 + 20 = 575
                    ' and "12" prints as "12,00" at 570.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        h = 20
                        [decimal] = ""
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    If DataGridView1.Rows(RigaI).Cells(4).Value <> "0,00" Then
                        e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & [decimal], prFont, Brushes.Black, 580 - (Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5) + h, 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    End If
                    ' Same rule for cell 5, the line amount, aligned on x 700.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        h = 20
                        [decimal] = ""
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    If DataGridView1.Rows(RigaI).Cells(5).Value <> "0,00" Then
                        e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & [decimal], prFont, Brushes.Black, 700 - (Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5) + h, 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    End If
                    RIGHEfatte += 1
                Else
                    ' A description of 35 or more characters is cut into Int(length/35)+1 pieces
                    ' of up to 35 characters, one per slot: 80 characters give 35, 35 and 10. IC
                    ' advances only after a piece that has more text after it, so the amounts land
                    ' on the slot of the last drawn text. When the length is an exact multiple of
                    ' 35, the final piece is empty.
                    Dim NumRigheDescr As Integer = CInt(Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1)
                    Dim LungRiga As Integer = 0
                    For w = 0 To NumRigheDescr - 1
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > (w + 1) * 35 Then
                            LungRiga = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * w, LungRiga), prFont, Brushes.Black, 148, 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                            IC += 1
                        Else
                            LungRiga = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - w * 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * w, LungRiga), prFont, Brushes.Black, 148, 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                        End If
                    Next
                    ' The piece count, including an empty final piece, matches how NumeroRighe
                    ' counts this row.
                    RIGHEfatte += NumRigheDescr
                    ' The amounts use the same formatting rules as the single-slot case.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        h = 20
                        [decimal] = ""
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    If DataGridView1.Rows(RigaI).Cells(4).Value <> "0,00" Then
                        e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & [decimal], prFont, Brushes.Black, 580 - (Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5) + h, 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    End If
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        h = 20
                        [decimal] = ""
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    If DataGridView1.Rows(RigaI).Cells(5).Value <> "0,00" Then
                        e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & [decimal], prFont, Brushes.Black, 700 - (Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5) + h, 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    End If
                End If
                ' Quantity (cell 1) preceded by cell 0, drawn on the row's last slot and shifted
                ' left 5 pixels per quantity character from x 460; a quantity of exactly "0"
                ' leaves it blank.
                If DataGridView1.Rows(RigaI).Cells(1).Value <> "0" Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, prFont, Brushes.Black, 460 - (Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5), 280 + IC * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                End If
            End If
            ' One grid row per outer pass; the inner IC increments are what let a row span several
            ' slots.
            RigaI += 1
        Next
        ' Last page only: per-rate subtotals and tax, the totals, then the reset for the next
        ' print run.
        If NumPagParziale = NumPagine Then

            ' One bucket per rate box on Principale (IVA1–IVA4).
            Dim IVA1f As Double = 0
            Dim IVA2f As Double = 0
            Dim IVA3f As Double = 0
            Dim IVA4f As Double = 0
            Dim ImpIva1 As Double = 0
            Dim ImpIva2 As Double = 0
            Dim ImpIva3 As Double = 0
            Dim ImpIva4 As Double = 0
            Dim TotIva As Double = 0
            Dim SOM1IVA As Double = 0
            Dim SOM2IVA As Double = 0
            Dim SOM3IVA As Double = 0
            Dim SOM4IVA As Double = 0

            '****************************PREPARA STAMPE*****************************************

            Dim MyString, MyString1, MyString2, MyString3, MyString6 As String
            Dim stringa1, stringa2, MyString4, MyString5 As String
            Dim TotPr As String = ""
            Dim TotFatt As String = ""

            ' IVAnf sums cell 5 (line amount) and SOMnIVA sums cell 7 (the value InserisciRiga
            ' takes from TextBox14 and subtracts as sconto), grouped by comparing cell 6 with the
            ' rate boxes. A row whose rate matches none of them is left out of both sums.
            For t = 0 To DataGridView1.RowCount - 1

                'TOTALI IVA
                Select Case DataGridView1.Rows(t).Cells(6).Value.ToString

                    ' Cell 6 is compared as text, so an exempt row, stored with rate 0, joins
                    ' whichever rate box reads "0"; cell values are added by implicit conversion
                    ' from their text.
                    Case Principale.IVA1.Text
                        IVA1f += DataGridView1.Rows(t).Cells(5).Value 'Somma Prodotto
                        SOM1IVA += DataGridView1.Rows(t).Cells(7).Value 'Somma IVA
                    Case Principale.IVA2.Text
                        IVA2f += DataGridView1.Rows(t).Cells(5).Value
                        SOM2IVA += DataGridView1.Rows(t).Cells(7).Value
                    Case Principale.IVA3.Text
                        IVA3f += DataGridView1.Rows(t).Cells(5).Value
                        SOM3IVA += DataGridView1.Rows(t).Cells(7).Value
                    Case Principale.IVA4.Text
                        IVA4f += DataGridView1.Rows(t).Cells(5).Value
                        SOM4IVA += DataGridView1.Rows(t).Cells(7).Value
                End Select
                '-------------CALCOLO TOTALI IVA E PROD
                TotIva += DataGridView1.Rows(t).Cells(7).Value
                ' The tax table is drawn inside the loop only on the final row, once every sum is
                ' complete. With an empty grid the loop does not run and the table is skipped, but
                ' the totals after the loop are still drawn.
                If t = DataGridView1.RowCount - 1 Then
                    ' Each bucket is rounded to cents, half away from zero, once before
                    ' formatting.
                    IVA1f = Math.Round(IVA1f, 2, MidpointRounding.AwayFromZero)
                    IVA2f = Math.Round(IVA2f, 2, MidpointRounding.AwayFromZero)
                    IVA3f = Math.Round(IVA3f, 2, MidpointRounding.AwayFromZero)
                    IVA4f = Math.Round(IVA4f, 2, MidpointRounding.AwayFromZero)
                    ' Every amount from here on follows this pattern and relies on the current
                    ' culture writing a comma as the decimal separator. MyString keeps the text up
                    ' to the first decimal digit (only the first character when there is no comma)
                    ' and sets the alignment width. With one decimal digit, "0" is appended and h
                    ' = 10; with two digits the text is kept and h = 10; with no comma, ",00" is
                    ' appended and h = 0. For 123,4 the result is "123,40" at 210 − 25 + 10 = 195.
                    MyString = IVA1f.ToString.Substring(0, IVA1f.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA1f, ",")) = 1 Then
                        If IVA1f.ToString.LastIndexOf(",") = IVA1f.ToString.Length - 2 Then
                            h = 10
                            [decimal] = "0"
                        Else
                            If MyString.LastIndexOf(",") = MyString.Length - 1 Then
                                h = 20
                                [decimal] = "00"
                            Else
                                h = 10
                                [decimal] = ""
                            End If
                        End If
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If


                    'IVA % 1
                    e.Graphics.DrawString(Principale.IVA1.Text & "%" & ComboBox6.Text, prFont, Brushes.Black, 97, 873)

                    ' Rate 1's label also carries ComboBox6's text, and its tax amount is fixed at
                    ' zero.
                    e.Graphics.DrawString(IVA1f & [decimal], prFont, Brushes.Black, 210 - (Int(MyString.ToString.Length) * 5) + h, 873)
                    h = 0
                    ' Under a comma culture the text "0,00" converts to the Double 0, so the tax
                    ' cell prints "0,00".
                    ImpIva1 = "0,00"
                    e.Graphics.DrawString(ImpIva1 & ",00", prFont, Brushes.Black, 300 - (Int(ImpIva1.ToString.Length) * 5) + h, 873)

                    'IVA% 2
                    MyString1 = IVA2f.ToString.Substring(0, IVA2f.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA2f, ",")) = 1 Then
                        If IVA2f.ToString.LastIndexOf(",") = IVA2f.ToString.Length - 2 Then
                            h = 10
                            [decimal] = "0"
                        Else
                            If MyString1.LastIndexOf(",") = MyString1.Length - 1 Then
                                h = 20
                                [decimal] = "00"
                            Else
                                h = 10
                                [decimal] = ""
                            End If
                        End If
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA2.Text & "%", prFont, Brushes.Black, 97, 873 + 22)
                    e.Graphics.DrawString(IVA2f & [decimal], prFont, Brushes.Black, 210 - (Int(MyString1.ToString.Length) * 5) + h, 873 + 22)
                    ' Tax for rate 2 is (line amounts − cell 7 sum) × rate / 100, rounded half
                    ' away from zero: 200 with nothing subtracted at rate 22 gives 44, printed as
                    ' "44,00".
                    ImpIva2 = (IVA2f - SOM2IVA) / 100 * Principale.IVA2.Text
                    ImpIva2 = Math.Round(ImpIva2, 2, MidpointRounding.AwayFromZero)
                    stringa1 = ImpIva2.ToString.Substring(0, ImpIva2.ToString.IndexOf(",") + 2)
                    If UBound(Split(ImpIva2, ",")) = 1 Then
                        If ImpIva2.ToString.LastIndexOf(",") = ImpIva2.ToString.Length - 2 Then
                            h = 10
                            [decimal] = "0"
                        Else
                            If stringa1.LastIndexOf(",") = stringa1.Length - 1 Then
                                h = 20
                                [decimal] = "00"
                            Else
                                h = 10
                                [decimal] = ""
                            End If
                        End If
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    e.Graphics.DrawString(ImpIva2 & [decimal], prFont, Brushes.Black, 300 - (Int(stringa1.ToString.Length) * 5) + h, 873 + 22)

                    ' IVA % 3
                    MyString2 = IVA3f.ToString.Substring(0, IVA3f.ToString.IndexOf(",") + 2)
                    If UBound(Split(IVA3f, ",")) = 1 Then
                        If IVA3f.ToString.LastIndexOf(",") = IVA3f.ToString.Length - 2 Then
                            h = 10
                            [decimal] = "0"
                        Else
                            If MyString2.LastIndexOf(",") = MyString2.Length - 1 Then
                                h = 20
                                [decimal] = "00"
                            Else
                                h = 10
                                [decimal] = ""
                            End If
                        End If
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If

                    ' The rate 3 and 4 labels sit at x 90, rates 1 and 2 at x 97; each row is 22
                    ' pixels below the previous one.
                    e.Graphics.DrawString(Principale.IVA3.Text & "%", prFont, Brushes.Black, 90, 873 + 22 + 22)
                    e.Graphics.DrawString(IVA3f & [decimal], prFont, Brushes.Black, 210 - (Int(MyString2.ToString.Length) * 5) + h, 873 + 22 + 22)
                    ImpIva3 = (IVA3f - SOM3IVA) / 100 * Principale.IVA3.Text
                    ImpIva3 = Math.Round(ImpIva3, 2, MidpointRounding.AwayFromZero)
                    stringa2 = ImpIva3.ToString.Substring(0, ImpIva3.ToString.IndexOf(",") + 2)
                    If UBound(Split(ImpIva3, ",")) = 1 Then
                        If ImpIva3.ToString.LastIndexOf(",") = ImpIva3.ToString.Length - 2 Then
                            h = 10
                            [decimal] = "0"
                        Else
                            If stringa2.LastIndexOf(",") = stringa2.Length - 1 Then
                                h = 20
                                [decimal] = "00"
                            Else
                                h = 10
                                [decimal] = ""
                            End If
                        End If
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    e.Graphics.DrawString(ImpIva3 & [decimal], prFont, Brushes.Black, 300 - (Int(stringa2.ToString.Length) * 5) + h, 873 + 22 + 22)
                    MyString3 = IVA4f.ToString.Substring(0, IVA4f.ToString.IndexOf(",") + 2)
                    If UBound(Split(MyString3, ",")) = 1 Then
                        If IVA4f.ToString.LastIndexOf(",") = IVA4f.ToString.Length - 2 Then
                            h = 10
                            [decimal] = "0"
                        Else
                            If MyString3.LastIndexOf(",") = MyString3.Length - 1 Then
                                h = 20
                                [decimal] = "00"
                            Else
                                h = 10
                                [decimal] = ""
                            End If
                        End If
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA4.Text & "%", prFont, Brushes.Black, 90, 873 + 22 + 22 + 22)
                    e.Graphics.DrawString(IVA4f & [decimal], prFont, Brushes.Black, 210 - (Int(MyString3.ToString.Length) * 5) + h, 873 + 22 + 22 + 22)
                    ' Same tax formula for rate 4.
                    ImpIva4 = (IVA4f - SOM4IVA) / 100 * Principale.IVA4.Text
                    ImpIva4 = Math.Round(ImpIva4, 2, MidpointRounding.AwayFromZero)
                    MyString4 = ImpIva4.ToString.Substring(0, ImpIva4.ToString.IndexOf(",") + 2)
                    If UBound(Split(ImpIva4, ",")) = 1 Then
                        If ImpIva4.ToString.LastIndexOf(",") = ImpIva4.ToString.Length - 2 Then
                            h = 10
                            [decimal] = "0"
                        Else
                            If MyString4.LastIndexOf(",") = MyString4.Length - 1 Then
                                h = 20
                                [decimal] = "00"
                            Else
                                h = 10
                                [decimal] = ""
                            End If
                        End If
                    Else
                        h = 0
                        [decimal] = ",00"
                    End If
                    e.Graphics.DrawString(ImpIva4 & [decimal], prFont, Brushes.Black, 300 - (Int(MyString4.ToString.Length) * 5) + h, 873 + 22 + 22 + 22)
                End If
            Next
            ' TotIva is replaced by the rounded sum of the four cell 7 buckets, so rows that match
            ' no rate drop out here even though the running total above included them.
            TotIva = Math.Round(SOM1IVA + SOM2IVA + SOM3IVA + SOM4IVA, 2, MidpointRounding.AwayFromZero)
            '******************************************CALCOLI TOTALE FATTURA*************************************
            MyString5 = TotIva.ToString.Substring(0, TotIva.ToString.IndexOf(",") + 2)
            If UBound(Split(TotIva, ",")) = 1 Then
                If TotIva.ToString.LastIndexOf(",") = TotIva.ToString.Length - 2 Then
                    h = 10
                    [decimal] = "0"
                Else
                    If MyString5.LastIndexOf(",") = MyString5.Length - 1 Then
                        h = 20
                        [decimal] = "00"
                    Else
                        h = 10
                        [decimal] = ""
                    End If
                End If
            Else
                h = 0
                [decimal] = ",00"
            End If
            ' Drawn on the totals row at y 807 (873 − 66), aligned on x 250.
            e.Graphics.DrawString(TotIva & [decimal], prFont, Brushes.Black, 250 - (Int(MyString5.ToString.Length) * 5) + h, 873 - 66)
            ' SommaTOTI adds up the four line-amount buckets. It is an Object holding a Double, so
            ' the Split and & below work on its text.
            Dim SommaTOTI As Object = Math.Round(IVA1f + IVA2f + IVA3f + IVA4f, 2, MidpointRounding.AwayFromZero)
            TotPr = SommaTOTI.ToString.Substring(0, SommaTOTI.ToString.IndexOf(",") + 2)
            If UBound(Split(SommaTOTI, ",")) = 1 Then
                If SommaTOTI.ToString.LastIndexOf(",") = SommaTOTI.ToString.Length - 2 Then
                    h = 10
                    [decimal] = "0"
                Else
                    If TotPr.LastIndexOf(",") = TotPr.Length - 1 Then
                        h = 20
                        [decimal] = "00"
                    Else
                        h = 10
                        [decimal] = ""
                    End If
                End If
            Else
                h = 0
                [decimal] = ",00"
            End If

            ' Aligned on x 90 of the same row.
            e.Graphics.DrawString(SommaTOTI & [decimal], prFont, Brushes.Black, 90 - (Int(TotPr.ToString.Length) * 5) + h, 873 - 66)
            ' Total = amounts minus VAT, plus stamp duty (TextBox15), TextBox16 and TextBox17. An
            ' empty box counts as zero; if one is not numeric, CDbl throws and control jumps to L2.
            ' For example, 122 - 22 + 2 + 0 + 0 = 102.
            Dim TotTotale As Double = SommaTOTI - TotIva + If(TextBox15.Text = "", 0, CDbl(TextBox15.Text) * 1) + If(TextBox16.Text = "", 0, CDbl(TextBox16.Text) * 1) + If(TextBox17.Text = "", 0, CDbl(TextBox17.Text) * 1)
            TotTotale = Math.Round(TotTotale, 2, MidpointRounding.AwayFromZero)
            TotFatt = TotTotale.ToString.Substring(0, TotTotale.ToString.IndexOf(",") + 2)
            ' Same formatting, except that the two-decimal case shifts 15 pixels and the width is
            ' measured on the full TotTotale text.
            If UBound(Split(TotTotale, ",")) = 1 Then
                If TotTotale.ToString.LastIndexOf(",") = TotTotale.ToString.Length - 2 Then
                    h = 10
                    [decimal] = "0"
                Else
                    If TotFatt.LastIndexOf(",") = TotFatt.Length - 1 Then
                        h = 20
                        [decimal] = "00"
                    Else
                        h = 15
                        [decimal] = ""
                    End If
                End If
            Else
                h = 0
                [decimal] = ",00"
            End If
            e.Graphics.DrawString(TotTotale & [decimal], prFont, Brushes.Black, 700 - (Int(TotTotale.ToString.Length) * 5) + h, 873 - 66)
            ' Sum of the computed tax amounts, printed on the y 840 row (873 − 33) at x 595.
            Dim Sommap As Double = Math.Round(ImpIva1 + ImpIva2 + ImpIva3 + ImpIva4, 2, MidpointRounding.AwayFromZero)
            MyString6 = Sommap.ToString.Substring(0, Sommap.ToString.IndexOf(",") + 2)
            If UBound(Split(Sommap, ",")) = 1 Then
                If Sommap.ToString.LastIndexOf(",") = Sommap.ToString.Length - 2 Then
                    h = 10
                    [decimal] = "0"
                Else
                    If MyString6.LastIndexOf(",") = MyString6.Length - 1 Then
                        h = 20
                        [decimal] = "00"
                    Else
                        h = 10
                        [decimal] = ""
                    End If
                End If
            Else
                h = 0
                [decimal] = ",00"
            End If
            e.Graphics.DrawString(Sommap & [decimal], prFont, Brushes.Black, 595 - (Int(MyString6.ToString.Length) * 5) + h, 873 - 33)
            Dim SommaTF As Object = TotTotale + Sommap
            ' The value printed at x 700 on the y 840 row is taken from DataGridView3's cell at
            ' column 1, row 0.
            SommaTF = DataGridView3(1, 0).Value
            If UBound(Split(SommaTF, ",")) = 1 Then
                h = 20
                [decimal] = ""
            Else

                h = 0
                [decimal] = ",00"
            End If
            e.Graphics.DrawString(SommaTF & [decimal], prFont, Brushes.Black, 700 - (Int(SommaTF.ToString.Length) * 5) + h, 873 - 33)
            'TESTO BOLLO
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                ' TextBox15 is padded like the computed amounts: "2,5" prints "2,50", "2" prints
                ' "2,00", and an empty box prints ",00".
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    h = 10
                    [decimal] = "0"
                Else
                    If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                        h = 20
                        [decimal] = "00"
                    Else
                        [decimal] = ""
                    End If
                End If
            Else
                h = 0
                [decimal] = ",00"
            End If
            ' The three extra amounts are echoed at the fixed x positions 100, 250 and 430 on the
            ' y 840 row, without the right alignment used for the computed totals.
            e.Graphics.DrawString(TextBox15.Text & [decimal], prFont, Brushes.Black, 100, 873 - 33)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    h = 10
                    [decimal] = "0"
                Else
                    If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                        h = 20
                        [decimal] = "00"
                    Else
                        [decimal] = ""
                    End If
                End If
            Else
                h = 0
                [decimal] = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & [decimal], prFont, Brushes.Black, 250, 873 - 33)
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    h = 10
                    [decimal] = "0"
                Else
                    If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                        h = 20
                        [decimal] = "00"
                    Else
                        [decimal] = ""
                    End If
                End If
            Else
                h = 0
                [decimal] = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & [decimal], prFont, Brushes.Black, 430, 873 - 33)
            ' Paging goes back to page 1 and slot 0 so the next print starts over, and NumeroRighe
            ' and NumPagine are recounted from the grid's current contents.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            ' NumPagine is then Max(1, Int(1 + NumeroRighe / RigheAssegnatePerPagina − 0.01)): at
            ' 20 slots per page, 20 slots give 1 page, 21 give 2, and 0 still give 1.
            NumeroRighe = 0
            'CONTEGGIO RIGHE TOTALI
            For ii = 0 To DataGridView1.Rows.Count - 1
                ' Each row needs Int(length/35)+1 slots, the same count the wrapping code uses: 80
                ' characters take 3.
                NumeroRighe += (Int(DataGridView1.Rows(ii).Cells(3).Value.ToString.Length / 35) + 1)
            Next ii
            'CONTEGGIO PAGINE TOTALI
            NumPagine = Math.Max(1, Int(1 + NumeroRighe / RigheAssegnatePerPagina - 0.01))
            ' RIGHEfatte and RigaI restart at zero, completing the reset.
            RIGHEfatte = 0
            RigaI = 0
        Else
            ' Not the last page: ask for another call and move to the next page; STARTC and ENDC
            ' carry the slot range forward.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
        ' Success also passes through L2, so the reader check and font disposal run on every path;
        ' Err.Number is then 0 and nothing is reported.
        GoTo L2
L2:
        If SqlRead8 IsNot Nothing AndAlso Not SqlRead8.IsClosed Then SqlRead8.Close()
        ' The error is shown to the user and appended to Error.log in the startup folder with
        ' day/month/year, hour:minute, the error number and its description.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString _
               & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString &
                                " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        ' The fonts are created on every page call, so they are disposed on every way out.
        prFont8.Dispose()
        prFont.Dispose()
        prFontN.Dispose()
        prFontD.Dispose()
        prFontDN.Dispose()
        prFont7.Dispose()
    End Sub
    ''' <summary>
    ''' Current page, starting at 1; PrintPage increments it per page and resets it to 1 after the
    ''' last page.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' Total page count; matching it with NumPagParziale marks the last page.
    ''' </summary>
    Dim NumPagine As Integer
    ''' <summary>
    ''' Index of the next DataGridView1 row to print; it carries over from page to page.
    ''' </summary>
    Dim RigaI As Integer
    ''' <summary>
    ''' STARTC and ENDC bound the slot range drawn on the current page, end excluded.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' Slots per page, read by PrintPage for page ranges, y offsets and the page count.
    ''' </summary>
    Dim RigheAssegnatePerPagina As Integer
    ''' <summary>
    ''' Slots already printed in the current run; a wrapped description counts one per piece.
    ''' </summary>
    Dim RIGHEfatte As Integer
    ''' <summary>
    ''' Total slots for the grid, with each row counting Int(description length / 35) + 1.
    ''' </summary>
    Dim NumeroRighe As Integer
    Dim CLIENTE() As Integer

    ''' <summary>
    ''' Shows the data of the customer chosen in ComboBox1; CLIENTE(i) holds the Anagrafica ID of
    ''' combo item i.
    ''' </summary>
    Private Sub riempidaticlienti()
        On Error GoTo errorhandler
        ' Opened only when closed, as the other database methods do.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' OleDb binds "?" placeholders by position, so the parameter name does not matter.
        Dim mysql As String = "SELECT * FROM Anagrafica WHERE ID=?"
        Dim Cmd As New OleDbCommand(mysql, objConnection)
        ' ComboBox1.SelectedIndex must be a valid CLIENTE index; −1 (nothing chosen) raises an
        ' error that goes to errorhandler.
        Cmd.Parameters.AddWithValue("?", CLIENTE(ComboBox1.SelectedIndex))
        Dim Rdr As OleDbDataReader = Cmd.ExecuteReader
        ' If no Anagrafica row has that ID, Read returns false and the first field access fails
        ' into errorhandler before any box is changed.
        Rdr.Read()
        ' Columns are taken by position into the boxes PrintPage uses for the customer block.
        TextBox20.Text = Rdr(1).ToString
        TextBox19.Text = Rdr(2).ToString
        TextBox21.Text = Rdr(3).ToString
        TextBox3.Text = Rdr(7).ToString
        TextBox4.Text = Rdr(8).ToString
        TextBox5.Text = Rdr(9).ToString
        TextBox7.Text = Rdr(10).ToString
        TextBox18.Text = Rdr(11).ToString
        TextBox8.Text = Rdr(17).ToString
        TextBox9.Text = Rdr(4).ToString
        ' TextBox6 keeps the customer's ID.
        TextBox6.Text = CLIENTE(ComboBox1.SelectedIndex)
        TextBox22.Text = Rdr(31).ToString
        Rdr.Close()

        ' When all three name boxes are filled, PictureBox3, Label28 and both radio buttons are
        ' shown. When TextBox20 is filled but TextBox19 or TextBox21 is empty, they are hidden and
        ' RadioButton1 is checked. When TextBox20 is empty, they are hidden and RadioButton2 is
        ' checked.
        If TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "") Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label28.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label28.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If

        ' Skips the handler on success.
        Exit Sub
errorhandler:
        ' Rdr is Nothing when the error happened before the query ran.
        If Rdr IsNot Nothing AndAlso Not Rdr.IsClosed Then Rdr.Close()
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & _
               "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & _
                           Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & _
                           " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
                           " - Error Number: " & Err.Number & " Line:" & Err.Erl & _
                           " in Form " & Me.Name.ToString & _
                           " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    ''' <summary>
    ''' Puts in TextBox1 the next invoice number of the current year for the numbering chosen in
    ''' ComboBox7: 1 when the year has no invoices yet, otherwise the highest number plus one.
    ''' </summary>
    Private Sub numerofattura()
        On Error GoTo errorhandler
        Dim Fattura As Integer
        ' Annoprec holds the current year from the system clock, matched against Fatture.Anno.
        Dim Annoprec As Integer = DateTime.Now.Date.Year

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Counting first avoids reading max(Numero) for a year with no invoices, where SQL MAX
        ' returns NULL, which cannot be stored in an Integer.
        Dim mysql As String = "SELECT count(*) FROM Fatture WHERE Anno=? AND Numerazione=?"
        Dim Cmd As New OleDbCommand(mysql, objConnection)
        Cmd.Parameters.AddWithValue("?", Annoprec)
        Cmd.Parameters.AddWithValue("?", ComboBox7.Text)
        Dim Rdr As OleDbDataReader = Cmd.ExecuteReader
        Rdr.Read()
        Dim Numeroriga As Integer = Rdr(0)
        Rdr.Close()

        ' No invoices yet: Fattura stays 0, so the proposed number is 1.
        If Numeroriga = 0 Then
            Fattura = Numeroriga
        Else
            Dim mysql1 As String = "SELECT max(Numero) FROM Fatture WHERE Anno=? AND Numerazione=?"
            Dim Cmd1 As New OleDbCommand(mysql1, objConnection)
            Cmd1.Parameters.AddWithValue("?", Annoprec)
            Cmd1.Parameters.AddWithValue("?", ComboBox7.Text)
            Dim Rdr1 As OleDbDataReader = Cmd1.ExecuteReader
            Rdr1.Read()
            ' The highest number is used, not the count, so gaps do not lead to reuse: with 1, 2
            ' and 7 stored, the next is 8.
            Fattura = Rdr1(0)
            Rdr1.Close()
        End If
        ' Written as text; numbering runs separately for each year and each ComboBox7 value.
        TextBox1.Text = Fattura + 1

        Exit Sub
errorhandler:
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & _
               "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & _
                           Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & _
                           " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & _
                           " - Error Number: " & Err.Number & " Line:" & Err.Erl & _
                           " in Form " & Me.Name.ToString & _
                           " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    ''' <summary>
    ''' Adds one line to DataGridView1 from the entry fields. Cell 4 holds the unit price with two
    ''' decimals and cell 9 with three; rate "0" marks an exempt line.
    ''' </summary>
    Private Sub InserisciRiga()

        ' The handler label sits at the end. On success, execution falls into Errore1 with
        ' Err.Number 0 and nothing is reported. On failure, the row added below stays in the grid
        ' with only the cells set before the error.
        On Error GoTo Errore1
        DataGridView1.Rows.Add(1)
        Dim a As Object
        ' Price suffix: text with exactly one comma is stored as rounded, otherwise ",00" is
        ' appended, so "12" becomes "12,00" and "12,5" stays "12,5".
        If (UBound(Split(TextBox12.Text, ","))) = 1 Then a = "" Else a = ",00"
        ' Cells 0–3 are copied from ComboBox2, TextBox10, ComboBox5 and TextBox11. PrintPage
        ' prints cell 1 as the quantity after cell 0, cell 2 at the left edge and cell 3 as the
        ' wrapped description.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0).Value = ComboBox2.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value = TextBox10.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Value = TextBox11.Text
        Dim prez As Double
        ' A price that does not parse leaves prez at 0 without raising an error.
        Double.TryParse(TextBox12.Text, prez)
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value = Math.Round(prez, 2, MidpointRounding.AwayFromZero).ToString & a
        ' Cell 9 keeps three decimals for the line-total formulas below; cell 4 is the value that
        ' gets printed.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value = Math.Round(prez, 3, MidpointRounding.AwayFromZero).ToString & a

        ' Rate "0" stores the number 0 in cell 6, sets ARTIVA to 1 and disables ComboBox6.
        If ComboBox3.Text = "0" Then
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = 0
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value = ComboBox3.Text
        End If

        If (UBound(Split(TextBox14.Text, ","))) = 1 Then a = "" Else a = ",00"
        ' Multiplying by 1 forces TextBox14's text to a number, so an empty or non-numeric box
        ' raises an error here and reaches Errore1.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value = 1 * TextBox14.Text & a

        ' Cell 5 is quantity × two-decimal unit price by implicit conversion: 3 × "12,50" gives
        ' 37,5.
        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Value = (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Value)

        ' Cell 8 holds the line total with tax. With a nonzero TextBox14 value s, unit price p,
        ' quantity q and rate r, it is (p + (p − s/q)·r/100)·q − s, so tax applies to the reduced
        ' price: p 10, s 6, q 3, r 22 gives (10 + 8·0,22)·3 − 6 = 29,28.
        If (1 * TextBox14.Text) <> 0 Then

            Dim tot_prezzo As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value
            Dim sconto As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value
            Dim qta As Double = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value
            Dim aliquota As Integer = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value

            Dim prezTOT As Object = Math.Round((tot_prezzo + ((tot_prezzo - (sconto / qta)) * aliquota) / 100) * qta - sconto, 2, MidpointRounding.AwayFromZero)

            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = prezTOT
        Else
            ' With a zero TextBox14 value: p + p·r/100 − cell 7 is rounded to cents, multiplied by
            ' the quantity and rounded again, so p 10, r 22, q 3 gives 12,20 × 3 = 36,60.
            Double.TryParse(TextBox12.Text, prez)
            prez = Math.Round(prez, 3, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(8).Value = Math.Round(Math.Round(prez + (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(9).Value * (DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Value / 100)) - DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
        End If

Errore1:
        ' Reached on success too, which is why Err.Number is checked before reporting.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If

    End Sub
End Class
