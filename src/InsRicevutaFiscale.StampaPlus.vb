' Draws one page of a fiscal receipt each time PrintDocument1 raises PrintPage, so a multi-page
' receipt is built from repeated calls to the same handler. Each page gets a background image, a
' company header from the first row of DatiFatture, customer and document fields from the form's
' text boxes, and a window of item lines from DataGridView1. Form-level fields carry the paging
' state from one call to the next: STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe, RigaI and
' RIGHEfatte. The handler moves them forward and sets HasMorePages until the last page. On the
' last page it prints the VAT summary and totals, then resets the fields to the start state for
' the next print job.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb


Partial Public Class InsRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page. Everything that must survive between pages lives in form fields,
    ''' not locals, because the locals are rebuilt on every call.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until the switch to GoTo L2, any failure is skipped silently, including opening the
        ' connection or drawing the background. Drawing then carries on with the next statement.
        On Error Resume Next
        Dim Comando2 As New OleDb.OleDbCommand

        ' The shared connection is opened only when closed, and it is left open after the page is
        ' drawn.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Comando2.Connection = objConnection

        Dim Istruzione As String
        Dim Testo As String
        Dim h As Integer = 0
        Dim SegnoDecimale As String
        ' The fonts are created on every page and disposed at the end of the handler, on both the
        ' normal path and the error path.
        Dim FontStringa As New Font("Arial", 8)
        Dim FontStringa2 As New Font("Arial", 10)  '**** Comparsa sconto
        Dim FontAzienda As New Font("Arial", 11, FontStyle.Bold)
        Dim FontClientePrincipale As New Font("Arial", 10)
        Dim FontNumeroFattura As New Font("Arial", 16, FontStyle.Bold)
        Dim Fattura_certificato As New Font("Arial", 7, FontStyle.Bold)

        ' The background is drawn first so every later string lands on top of it. It is scaled to
        ' 800x1200 at the origin whatever the image's own size.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        ' From here on, any error jumps to L2 and the rest of the page is skipped. HasMorePages
        ' then keeps its default of False, so the job ends after this page.
        On Error GoTo L2

        Istruzione = "Select * FROM DatiFatture"
        Dim Comando As New OleDb.OleDbCommand(Istruzione, objConnection)
        ' Only the first row of DatiFatture is used. The result of Read is not checked, so an
        ' empty table makes the first column access raise and jump to L2.
        Dim Reader As OleDb.OleDbDataReader = Comando.ExecuteReader()
        Reader.Read()
        ' Column 10 holds a logo file path. CStr on a database null raises, and that also leads to
        ' L2.
        Dim Logo As String = CStr(Reader(10))
        If System.IO.File.Exists(Logo) = True Then
            ' Image.FromFile keeps the file locked until the image is disposed, so it is released
            ' right after drawing.
            Dim ImgLogo As System.Drawing.Image = System.Drawing.Image.FromFile(Logo)
            e.Graphics.DrawImage(ImgLogo, 40, 10, 200, 100)
            ImgLogo.Dispose()
            ' With a logo, the company lines sit under the image at y 111 to 151 in 10-pixel
            ' steps, in the small 7pt bold font.
            Testo = Reader(1).ToString 'Denominazione Azienda
            e.Graphics.DrawString(Testo, Fattura_certificato, Brushes.Black, 40, 111)
            Testo = Reader(2).ToString & "   N° " & Reader(3).ToString 'Sede e numero Azienda
            e.Graphics.DrawString(Testo, Fattura_certificato, Brushes.Black, 40, 121)
            Testo = "CAP " & Reader(4).ToString & " - " & Reader(5).ToString & " - " & Reader(6).ToString
            e.Graphics.DrawString(Testo, Fattura_certificato, Brushes.Black, 40, 131)
            Testo = "Piva " & Reader(7).ToString & " - CF " & Reader(8).ToString
            e.Graphics.DrawString(Testo, Fattura_certificato, Brushes.Black, 40, 141)
            Testo = Reader(9).ToString
            e.Graphics.DrawString(Testo, Fattura_certificato, Brushes.Black, 40, 151)
        Else
            ' Without a logo, the same five lines use the 11pt bold font at y 20 to 120 in
            ' 25-pixel steps.
            Testo = Reader(1).ToString 'Denominazione Azienda
            e.Graphics.DrawString(Testo, FontAzienda, Brushes.Black, 40, 20)
            Testo = Reader(2).ToString & "   N° " & Reader(3).ToString 'Sede e numero Azienda
            e.Graphics.DrawString(Testo, FontAzienda, Brushes.Black, 40, 45)
            Testo = "CAP " & Reader(4).ToString & " - " & Reader(5).ToString & " - " & Reader(6).ToString
            e.Graphics.DrawString(Testo, FontAzienda, Brushes.Black, 40, 70)
            Testo = "Piva " & Reader(7).ToString & " - CF " & Reader(8).ToString
            e.Graphics.DrawString(Testo, FontAzienda, Brushes.Black, 40, 95)
            Testo = Reader(9).ToString
            e.Graphics.DrawString(Testo, FontAzienda, Brushes.Black, 40, 120)
        End If

        ' The reader is closed before the customer block is drawn, because the rest of the page
        ' reads only form controls and grids.
        Reader.Close()
        ' The customer block sits at x 450, on the opposite side from the company header, at y 40,
        ' 60 and 80.
        Testo = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 450, 40)
        Testo = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 450, 60)
        Testo = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 450, 80)
        Testo = TextBox8.Text  'Data fattura
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 505, 175)
        Testo = TextBox9.Text
        e.Graphics.DrawString(Testo, FontStringa, Brushes.Black, 640, 175)

        Testo = "Ricevuta Fiscale"
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 40, 175)


        Testo = TextBox1.Text
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 210, 175)
        Testo = TextBox2.Text
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 280, 175)
        ' The page counter prints as current/total, for example "2/3" on the second of three
        ' pages.
        Testo = NumPagParziale & "/" & NumPagine 'Numero Pagina
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 375, 175)

        Testo = ComboBox4.Text
        e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 40, 240)
        ' The extra line at y 205 is drawn only when TextBox23 holds text.
        If TextBox23.Text <> "" Then
            Testo = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 40, 205)
        End If

        ' The exemption line near the bottom, at y 963, appears only while ComboBox6 is shown.
        If ComboBox6.Visible = True Then
            Testo = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(Testo, FontClientePrincipale, Brushes.Black, 40, 963)
        End If

        ' The window of line slots for this page starts where the last one ended. Example: 45
        ' counted lines at 20 per page over 3 pages gives slots 0–20, then 20–40, then 40–45. The
        ' final page runs up to NumeroRighe rather than a full page. NumeroRighe counts wrapped
        ' description lines, not grid rows.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If


        'Scrittura nella lista 
        For i = STARTC To ENDC - 1

            ' The test amounts to RIGHEfatte < NumeroRighe, so nothing more is drawn once every
            ' counted line is printed. The y of each slot is 280 + 25 × (i − (NumPagParziale − 1)
            ' × RigheAssegnatePerPagina). Example: at 20 per page, slot 23 on page 2 lands at 280
            ' + 25 × 3 = 355.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                e.Graphics.DrawString(CStr(DataGridView1.Rows(RigaI).Cells(2).Value), FontClientePrincipale, Brushes.Black, 40, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                ' A description shorter than 35 characters fits in one slot. Longer ones go to the
                ' wrapping branch below.
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    e.Graphics.DrawString(CStr(DataGridView1.Rows(RigaI).Cells(3).Value), FontClientePrincipale, Brushes.Black, 148, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                    ' When the amount text has exactly one comma, it is printed as it stands and
                    ' moved 20 pixels right; otherwise ",00" is appended. The x of 580 − 5 ×
                    ' length roughly right-aligns the figure. Example: "12" prints "12,00" at 570,
                    ' and "12,5" prints as is at 580.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then h = 20 : SegnoDecimale = "" Else h = 0 : SegnoDecimale = ",00"
                    e.Graphics.DrawString(CStr(DataGridView1.Rows(RigaI).Cells(4).Value & SegnoDecimale), FontClientePrincipale, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + h, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                    ' Same rule for column 5, aligned against x 700 instead of 580.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then h = 20 : SegnoDecimale = "" Else h = 0 : SegnoDecimale = ",00"
                    e.Graphics.DrawString(CStr(DataGridView1.Rows(RigaI).Cells(5).Value & SegnoDecimale), FontClientePrincipale, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + h, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                    RIGHEfatte += 1
                Else
                    ' Descriptions are cut into 35-character chunks, and the chunk count is
                    ' Int(length / 35) + 1. Example: 80 characters give 3 chunks, covering
                    ' characters 0–34, 35–69 and 70–79.
                    Dim NumRigheDecrizione As Integer = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1
                    Dim CarattereAIniziodiStam As Integer = 0
                    For j = 0 To NumRigheDecrizione - 1
                        ' While more text follows this chunk, a full 35 characters are drawn and
                        ' the loop counter i moves down one slot. Because of this, wrapped lines
                        ' use up slots of the page window. The last chunk does not advance i, so
                        ' the amounts drawn afterwards share its y.
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > (j + 1) * 35 Then
                            CarattereAIniziodiStam = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * j, CarattereAIniziodiStam), FontClientePrincipale, Brushes.Black, 148, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                            i = i + 1
                        Else
                            CarattereAIniziodiStam = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - (j * 35)
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * j, CarattereAIniziodiStam), FontClientePrincipale, Brushes.Black, 148, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                        End If

                    Next
                    ' RIGHEfatte grows by the chunk count, matching the per-row count used to
                    ' compute NumeroRighe at the end of the job.
                    RIGHEfatte += NumRigheDecrizione

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then h = 20 : SegnoDecimale = "" Else h = 0 : SegnoDecimale = ",00"
                    e.Graphics.DrawString(CStr(DataGridView1.Rows(RigaI).Cells(4).Value & SegnoDecimale), FontClientePrincipale, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + h, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then h = 20 : SegnoDecimale = "" Else h = 0 : SegnoDecimale = ",00"
                    e.Graphics.DrawString(CStr(DataGridView1.Rows(RigaI).Cells(5).Value & SegnoDecimale), FontClientePrincipale, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + h, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                End If
                ' Columns 0 and 1 are joined on one string. The string is shifted left of x 460 by
                ' 5 pixels per character of column 1.
                e.Graphics.DrawString(CStr(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value), FontClientePrincipale, Brushes.Black, 460 - Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5, 280 + i * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)

            End If
            ' RigaI moves to the next grid row once per loop pass. Since it is a form field, the
            ' next page continues from the first row not yet drawn.
            RigaI += 1
        Next

        'L'ultima pagina

        If NumPagParziale = NumPagine Then
            ' The summary block is drawn on the last page only.
            Dim Imponibile1 As Double = 0
            Dim Imponibile2 As Double = 0
            Dim Imponibile3 As Double = 0
            Dim Imponibile4 As Double = 0
            Dim SommaPreTaglio As Double = 0
            Dim SommaTagli1 As Double = 0
            Dim SommaTagli2 As Double = 0
            Dim SommaTagli3 As Double = 0
            Dim SommaTagli4 As Double = 0
            Dim importoimposta1 As Double = 0
            Dim importoimposta2 As Double = 0
            Dim importoimposta3 As Double = 0
            Dim importoimposta4 As Double = 0
            Dim ImpStringa1 As String = ""
            Dim ImpStringa2 As String = ""
            Dim ImpStringa3 As String = ""
            Dim ImpStringa4 As String = ""
            Dim SommaImpStringa As Object
            Dim SmTaglio As String = ""
            Dim SvTaglio As String = ""
            Dim NettoTaglio As String = ""

            ' Every grid row is scanned, not just this page's rows. Column 6 is matched against
            ' the four rate texts on the Principale form. Column 5 adds to that rate's taxable
            ' amount and column 7 to its discount sum. A row whose rate matches none of the four
            ' adds only to SommaPreTaglio.
            For j As Integer = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(j).Cells(6).Value.ToString
                    Case My.Forms.Principale.IVA1.Text
                        Imponibile1 = Imponibile1 + DataGridView1.Rows(j).Cells(5).Value
                        SommaTagli1 = SommaTagli1 + DataGridView1.Rows(j).Cells(7).Value
                    Case My.Forms.Principale.IVA2.Text
                        Imponibile2 = Imponibile2 + DataGridView1.Rows(j).Cells(5).Value
                        SommaTagli2 = SommaTagli2 + DataGridView1.Rows(j).Cells(7).Value
                    Case My.Forms.Principale.IVA3.Text
                        Imponibile3 = Imponibile3 + DataGridView1.Rows(j).Cells(5).Value
                        SommaTagli3 = SommaTagli3 + DataGridView1.Rows(j).Cells(7).Value
                    Case My.Forms.Principale.IVA4.Text
                        Imponibile4 = Imponibile4 + DataGridView1.Rows(j).Cells(5).Value
                        SommaTagli4 = SommaTagli4 + DataGridView1.Rows(j).Cells(7).Value
                End Select
                ' This running total is replaced after the loop by the sum of the four per-rate
                ' discount sums.
                SommaPreTaglio = SommaPreTaglio + DataGridView1.Rows(j).Cells(7).Value
                ' The per-rate summary is drawn inside the final pass, once all sums are complete.
                ' An empty grid never enters the loop, so no rate lines are drawn.
                If j = DataGridView1.RowCount - 1 Then
                    ' Rounding is away from zero at two decimals. Example: 0.125 becomes 0.13, not
                    ' the banker's 0.12.
                    Imponibile1 = Math.Round(Imponibile1, 2, MidpointRounding.AwayFromZero)
                    Imponibile2 = Math.Round(Imponibile2, 2, MidpointRounding.AwayFromZero)
                    Imponibile3 = Math.Round(Imponibile3, 2, MidpointRounding.AwayFromZero)
                    Imponibile4 = Math.Round(Imponibile4, 2, MidpointRounding.AwayFromZero)

                    'CALCOLO IMPONIBILE NETTO 

                    'IVA 1
                    ImpStringa1 = Imponibile1.ToString.Substring(0, Math.Min(Imponibile1.ToString.Length, Imponibile1.ToString.IndexOf(",") + 3))
                    ' When the amount has one digit after the comma, this first branch is taken
                    ' and a 0 is appended: 12,5 prints as 12,50. With two digits nothing is added.
                    ' Without a comma, ",00" is appended instead.
                    If UBound(Split(Imponibile1, ",")) = 1 Then
                        ' The comma tests here and below assume a culture whose decimal separator
                        ' is a comma, because Double.ToString and Split follow the current
                        ' culture.
                        If ImpStringa1.LastIndexOf(",") = ImpStringa1.Length - 2 Then
                            ' h moves the figure right to make up for the shorter text: 10 pixels
                            ' when one "0" is appended, 20 when two are, and 0 when ",00" is
                            ' added.
                            h = 10 : SegnoDecimale = "0"
                        ElseIf ImpStringa1.LastIndexOf(",") = ImpStringa1.Length - 1 Then
                            h = 20 : SegnoDecimale = "00"
                        Else : SegnoDecimale = ""
                        End If
                    Else
                        h = 0 : SegnoDecimale = ",00"
                    End If
                    ' The first rate's label also carries the ComboBox6 text next to the
                    ' percentage.
                    e.Graphics.DrawString(My.Forms.Principale.IVA1.Text & "% " & ComboBox6.Text, FontClientePrincipale, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(CStr(Imponibile1 & SegnoDecimale), FontClientePrincipale, Brushes.Black, 210 - Int(ImpStringa1.ToString.Length) * 5 + h, 873)

                    'Calcolo  IVA 1
                    h = 0
                    ' The string "0,00" converts to the Double 0 under a comma culture. The first
                    ' rate's tax is therefore always zero, and the next line prints it as "0,00".
                    importoimposta1 = "0,00"
                    e.Graphics.DrawString(CStr(importoimposta1 & ",00"), FontClientePrincipale, Brushes.Black, 300 - Int(importoimposta1.ToString.Length) * 5 + h, 873)
                    'Fine calcolo IVA1

                    'Calcolo  IVA 2
                    ImpStringa2 = Imponibile2.ToString.Substring(0, Imponibile2.ToString.IndexOf(",") + 2)
                    ' ImpStringa2 keeps only one digit after the comma; for example "12,34"
                    ' becomes "12,3". The padding test on the next line reads the full amount
                    ' instead.
                    If UBound(Split(Imponibile2, ",")) = 1 Then
                        If Imponibile2.ToString.LastIndexOf(",") = Imponibile2.ToString.Length - 2 Then
                            h = 10 : SegnoDecimale = "0"
                        ElseIf ImpStringa2.LastIndexOf(",") = ImpStringa2.Length - 1 Then
                            h = 20 : SegnoDecimale = "00"
                        Else : SegnoDecimale = ""
                        End If
                    Else
                        h = 0 : SegnoDecimale = ",00"
                    End If
                    e.Graphics.DrawString(My.Forms.Principale.IVA2.Text & "%", FontClientePrincipale, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(CStr(Imponibile2 & SegnoDecimale), FontClientePrincipale, Brushes.Black, 210 - Int(ImpStringa2.ToString.Length) * 5 + h, 895)
                    'Calcolo imposta totale
                    importoimposta2 = (Imponibile2 - SommaTagli2) / 100 * My.Forms.Principale.IVA2.Text
                    ' The tax is (taxable − discounts) / 100 × rate text. Example: taxable 122,
                    ' discounts 22 and rate "22" give 100 / 100 × 22 = 22. The result is rounded
                    ' to two decimals before it is formatted.
                    importoimposta2 = Math.Round(importoimposta2, 2, MidpointRounding.AwayFromZero)
                    ' Unlike ImpStringa2, this cut keeps up to two decimals. Math.Min stops
                    ' Substring from running past the end when fewer digits follow the comma.
                    Dim ImpStringa22 As String = importoimposta2.ToString.Substring(0, Math.Min(importoimposta2.ToString.Length, importoimposta2.ToString.IndexOf(",") + 3))
                    If UBound(Split(importoimposta2, ",")) = 1 Then
                        If ImpStringa22.LastIndexOf(",") = ImpStringa22.Length - 2 Then
                            h = 10 : SegnoDecimale = "0"
                        ElseIf ImpStringa22.LastIndexOf(",") = ImpStringa22.Length - 1 Then
                            h = 20 : SegnoDecimale = "00"
                        Else : SegnoDecimale = ""
                        End If
                    Else
                        h = 0 : SegnoDecimale = ",00"
                    End If
                    e.Graphics.DrawString(CStr(importoimposta2 & SegnoDecimale), FontClientePrincipale, Brushes.Black, 300 - Int(ImpStringa22.ToString.Length) * 5 + h, 895)

                    'Calcolo  IVA 3
                    ImpStringa3 = Imponibile3.ToString.Substring(0, Imponibile3.ToString.IndexOf(",") + 2)
                    ' The third rate uses the same format and position rules as the second, at y
                    ' 917.
                    If UBound(Split(Imponibile3, ",")) = 1 Then
                        If Imponibile3.ToString.LastIndexOf(",") = Imponibile3.ToString.Length - 2 Then
                            h = 10 : SegnoDecimale = "0"
                        ElseIf ImpStringa3.LastIndexOf(",") = ImpStringa3.Length - 1 Then
                            h = 20 : SegnoDecimale = "00"
                        Else : SegnoDecimale = ""
                        End If
                    Else
                        h = 0 : SegnoDecimale = ",00"
                    End If
                    e.Graphics.DrawString(My.Forms.Principale.IVA3.Text & "%", FontClientePrincipale, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(CStr(Imponibile3 & SegnoDecimale), FontClientePrincipale, Brushes.Black, 210 - Int(ImpStringa3.ToString.Length) * 5 + h, 917)
                    'Calcolo imposta totale
                    importoimposta3 = (Imponibile3 - SommaTagli3) / 100 * My.Forms.Principale.IVA3.Text
                    importoimposta3 = Math.Round(importoimposta3, 2, MidpointRounding.AwayFromZero)
                    Dim ImpStringa33 As String = importoimposta3.ToString.Substring(0, importoimposta3.ToString.IndexOf(",") + 2)
                    If UBound(Split(importoimposta3, ",")) = 1 Then
                        If importoimposta3.ToString.LastIndexOf(",") = importoimposta3.ToString.Length - 2 Then
                            h = 10 : SegnoDecimale = "0"
                        ElseIf ImpStringa33.LastIndexOf(",") = ImpStringa33.Length - 1 Then
                            h = 20 : SegnoDecimale = "00"
                        Else : SegnoDecimale = ""
                        End If
                    Else
                        h = 0 : SegnoDecimale = ",00"
                    End If
                    e.Graphics.DrawString(CStr(importoimposta3 & SegnoDecimale), FontClientePrincipale, Brushes.Black, 300 - Int(ImpStringa33.ToString.Length) * 5 + h, 917)
                    'Calcolo  IVA 4
                    ImpStringa4 = Imponibile4.ToString.Substring(0, Imponibile4.ToString.IndexOf(",") + 2)
                    ' ImpStringa4 keeps the comma whenever Imponibile4 has one. Testing it
                    ' therefore decides the branch the same way as testing the amount.
                    If UBound(Split(ImpStringa4, ",")) = 1 Then
                        If Imponibile4.ToString.LastIndexOf(",") = Imponibile4.ToString.Length - 2 Then
                            h = 10 : SegnoDecimale = "0"
                        ElseIf ImpStringa4.LastIndexOf(",") = ImpStringa4.Length - 1 Then
                            h = 20 : SegnoDecimale = "00"
                        Else : SegnoDecimale = ""
                        End If
                    Else
                        h = 0 : SegnoDecimale = ",00"
                    End If
                    e.Graphics.DrawString(My.Forms.Principale.IVA4.Text & "%", FontClientePrincipale, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(CStr(Imponibile4 & SegnoDecimale), FontClientePrincipale, Brushes.Black, 210 - Int(ImpStringa4.ToString.Length) * 5 + h, 939)
                    'Calcolo imposta totale
                    importoimposta4 = (Imponibile4 - SommaTagli4) / 100 * My.Forms.Principale.IVA4.Text
                    importoimposta4 = Math.Round(importoimposta4, 2, MidpointRounding.AwayFromZero)
                    ' The fourth rate's tax follows the same formula, and the same one-decimal cut
                    ' is used to measure its width.
                    Dim ImpStringa44 As String = importoimposta4.ToString.Substring(0, importoimposta4.ToString.IndexOf(",") + 2)
                    If UBound(Split(importoimposta4, ",")) = 1 Then
                        If importoimposta4.ToString.LastIndexOf(",") = importoimposta4.ToString.Length - 2 Then
                            h = 10 : SegnoDecimale = "0"
                        ElseIf ImpStringa44.LastIndexOf(",") = ImpStringa44.Length - 1 Then
                            h = 20 : SegnoDecimale = "00"
                        Else : SegnoDecimale = ""
                        End If
                    Else
                        h = 0 : SegnoDecimale = ",00"
                    End If
                    e.Graphics.DrawString(CStr(importoimposta4 & SegnoDecimale), FontClientePrincipale, Brushes.Black, 300 - Int(ImpStringa44.ToString.Length) * 5 + h, 939)
                End If
            Next
            ' The discount total is rebuilt from the four rates only, so it leaves out rows whose
            ' rate matches none of them. It prints at y 807 around x 250.
            SommaPreTaglio = Math.Round(SommaTagli1 + SommaTagli2 + SommaTagli3 + SommaTagli4, 2, MidpointRounding.AwayFromZero)
            SmTaglio = SommaPreTaglio.ToString.Substring(0, SommaPreTaglio.ToString.IndexOf(",") + 2)
            If UBound(Split(SommaPreTaglio, ",")) = 1 Then
                If SommaPreTaglio.ToString.LastIndexOf(",") = SommaPreTaglio.ToString.Length - 2 Then
                    h = 10 : SegnoDecimale = "0"
                ElseIf SmTaglio.LastIndexOf(",") = SmTaglio.Length - 1 Then
                    h = 20 : SegnoDecimale = "00"
                Else : SegnoDecimale = ""
                End If
            Else
                h = 0 : SegnoDecimale = ",00"
            End If
            e.Graphics.DrawString(CStr(SommaPreTaglio & SegnoDecimale), FontClientePrincipale, Brushes.Black, 250 - Int(SmTaglio.ToString.Length) * 5 + h, 807)
            ' The total taxable amount is held as an Object carrying the rounded Double. ToString
            ' and Split act on it the same way as on the other totals.
            SommaImpStringa = Math.Round(Imponibile1 + Imponibile2 + Imponibile3 + Imponibile4, 2, MidpointRounding.AwayFromZero)
            SvTaglio = SommaImpStringa.ToString.Substring(0, SommaImpStringa.ToString.IndexOf(",") + 2)
            If UBound(Split(SommaImpStringa, ",")) = 1 Then
                If SommaImpStringa.ToString.LastIndexOf(",") = SommaImpStringa.ToString.Length - 2 Then
                    h = 10 : SegnoDecimale = "0"
                ElseIf SvTaglio.LastIndexOf(",") = SvTaglio.Length - 1 Then
                    h = 20 : SegnoDecimale = "00"
                Else : SegnoDecimale = ""
                End If
            Else
                h = 0 : SegnoDecimale = ",00"
            End If
            e.Graphics.DrawString(CStr(SommaImpStringa & SegnoDecimale), FontClientePrincipale, Brushes.Black, 90 - Int(SvTaglio.ToString.Length) * 5 + h, 807)
            ' "* 1" turns the text of TextBox15-17 into a number using the current culture. An
            ' empty box counts as zero; a non-numeric box raises an error, and the page ends in the handler below.
            Dim SommaNetta As Double = SommaImpStringa - SommaPreTaglio + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1) 'Visualizzo l'imponibile netto
            ' The net amount is total taxable − discounts + TextBox15 + TextBox16 + TextBox17.
            ' Example: 100 − 10 + 5 + 0 + 0 = 95. "95" has no comma, so it prints as "95,00".
            SommaNetta = Math.Round(SommaNetta, 2, MidpointRounding.AwayFromZero)

            NettoTaglio = SommaNetta.ToString.Substring(0, Math.Min(SommaNetta.ToString.Length, SommaNetta.ToString.IndexOf(",") + 3))
            If UBound(Split(SommaNetta, ",")) = 1 Then
                If NettoTaglio.LastIndexOf(",") = NettoTaglio.Length - 2 Then
                    h = 10 : SegnoDecimale = "0"
                ElseIf NettoTaglio.LastIndexOf(",") = NettoTaglio.Length - 1 Then
                    h = 20 : SegnoDecimale = "00"
                Else : SegnoDecimale = ""
                End If
            Else
                h = 0 : SegnoDecimale = ",00"
            End If
            ' The x position is measured from the full SommaNetta text rather than from
            ' NettoTaglio.
            e.Graphics.DrawString(CStr(SommaNetta & SegnoDecimale), FontClientePrincipale, Brushes.Black, 700 - Int(SommaNetta.ToString.Length) * 5 + h, 807)
            'Visualizzo il totale Iva
            Dim SommaTotale As Double = Math.Round(importoimposta1 + importoimposta2 + importoimposta3 + importoimposta4, 2, MidpointRounding.AwayFromZero)
            ' The VAT total adds the four rounded taxes, and the first rate always contributes
            ' zero.
            SmTaglio = SommaTotale.ToString.Substring(0, SommaTotale.ToString.IndexOf(",") + 2)
            If UBound(Split(SommaTotale, ",")) = 1 Then
                If SommaTotale.ToString.LastIndexOf(",") = SommaTotale.ToString.Length - 2 Then
                    h = 10 : SegnoDecimale = "0"
                ElseIf SmTaglio.LastIndexOf(",") = SmTaglio.Length - 1 Then
                    h = 20 : SegnoDecimale = "00"
                Else : SegnoDecimale = ""
                End If
            Else
                h = 0 : SegnoDecimale = ",00"
            End If
            e.Graphics.DrawString(CStr(SommaTotale & SegnoDecimale), FontClientePrincipale, Brushes.Black, 595 - Int(SmTaglio.ToString.Length) * 5 + h, 840)
            'visualizzo il totale fattura
            Dim TotaleFattura = DataGridView3(1, 0).Value
            ' The total uses the simple one-comma test, the same rule as the item amounts.
            If UBound(Split(TotaleFattura, ",")) = 1 Then h = 20 : SegnoDecimale = "" Else h = 0 : SegnoDecimale = ",00"
            e.Graphics.DrawString(CStr(TotaleFattura & SegnoDecimale), FontClientePrincipale, Brushes.Black, 700 - Int(TotaleFattura.ToString.Length) * 5 + h, 840)
            ' The three extra amounts from TextBox15–17 are printed as typed, padded to two
            ' decimals, at fixed x positions 100, 250 and 430.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    h = 10 : SegnoDecimale = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    h = 20 : SegnoDecimale = "00"
                Else : SegnoDecimale = ""
                End If
            Else
                h = 0 : SegnoDecimale = ",00"
            End If
            e.Graphics.DrawString(CStr(TextBox15.Text & SegnoDecimale), FontClientePrincipale, Brushes.Black, 100, 840)
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    h = 10 : SegnoDecimale = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    h = 20 : SegnoDecimale = "00"
                Else : SegnoDecimale = ""
                End If
            Else
                h = 0 : SegnoDecimale = ",00"
            End If
            e.Graphics.DrawString(CStr(TextBox16.Text & SegnoDecimale), FontClientePrincipale, Brushes.Black, 250, 840)
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    h = 10 : SegnoDecimale = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    h = 20 : SegnoDecimale = "00"
                Else : SegnoDecimale = ""
                End If
            Else
                h = 0 : SegnoDecimale = ",00"
            End If
            e.Graphics.DrawString(CStr(TextBox17.Text & SegnoDecimale), FontClientePrincipale, Brushes.Black, 430, 840)

            ' Returning with HasMorePages False ends the print job after this page.
            e.HasMorePages = False

            ' The paging fields are reset so the next print job starts again at page 1 of the
            ' grid.
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RigaI = 0
            NumeroRighe = 0
            For i = 0 To DataGridView1.Rows.Count - 1
                ' The line count uses the same 35-character chunk rule as the wrapping code.
                ' Example: rows with descriptions of 10 and 80 characters give 1 + 3 = 4 lines.
                NumeroRighe += Int(DataGridView1.Rows(i).Cells(3).Value.ToString.Length / 35) + 1
            Next
            ' Int(1 + lines / per page - 0.01) rounds up: 40 lines at 20 per page give Int(2.99) =
            ' 2 pages, and 41 give Int(3.04) = 3. The 0.01 offset gives this ceiling only while
            ' RigheAssegnatePerPagina stays under 100. Zero lines still give 1 page.
            NumPagine = Math.Max(1, Int(1 + ((NumeroRighe / RigheAssegnatePerPagina) - 0.01)))
            ' RIGHEfatte is cleared so the next job's line check starts from zero.
            RIGHEfatte = 0
        Else
            ' Another page is requested, and the counter moves forward before the next call. That
            ' call shifts STARTC and ENDC from the current ENDC.
            e.HasMorePages = True
            NumPagParziale += 1
        End If


        ' Normal completion also reaches L2; only a nonzero Err.Number means a failure.
L2:
        ' If the jump came while the DatiFatture reader was still open, it is closed here. Reader
        ' is Nothing when the failure happened before the query.
        If Reader IsNot Nothing AndAlso Not Reader.IsClosed Then Reader.Close()
        ' On failure the user sees a message, and one line is appended to Error.log in the
        ' application folder. The line holds the day/month/year, the hour and minute, the error
        ' number and its description.
        If Err.Number <> 0 Then

            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", "" & DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
        ' The fonts are freed on both paths, because L2 is also reached after a normal page.
        FontStringa.Dispose() : FontStringa2.Dispose() : FontAzienda.Dispose() : FontClientePrincipale.Dispose() : FontNumeroFattura.Dispose() : Fattura_certificato.Dispose()
    End Sub

End Class
