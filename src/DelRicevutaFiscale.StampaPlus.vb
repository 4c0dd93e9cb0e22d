' Renders each page of a fiscal receipt from the form's controls, the DatiFatture table and the
' item grid DataGridView1. Each call draws the background, the issuer block, the recipient, the
' header and one page's slice of grid rows. Row positions come from form-level counters (STARTC,
' ENDC, RigaI, RIGHEfatte, NumPagParziale, NumPagine, NumeroRighe) that carry over between calls.
' On a page that is not the last, it sets HasMorePages and advances NumPagParziale so the print
' engine calls it again. On the last page it also draws the per-rate summary and totals, then
' resets the counters and recomputes NumeroRighe and NumPagine for the next print; an error after
' the issuer query jumps to L2, which logs it and cancels the job.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows
Imports Microsoft.Office.Interop
Imports System.io

Partial Public Class DelRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Before the first page, NumPagine, NumeroRighe and RigheAssegnatePerPagina must be set, and
    ''' ENDC, RigaI and RIGHEfatte must be zero; the last page leaves them in that state again.
    ''' Amounts are padded and parsed as text and expect the current culture to write doubles with a
    ''' comma decimal separator.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until the On Error GoTo below, failures in opening the connection or creating fonts are
        ' skipped and drawing continues.
        On Error Resume Next
        Dim cmd As New OleDbCommand

        ' State 0 is ConnectionState.Closed. objConnection is opened here only when it is closed,
        ' and this handler never closes it.
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        cmd.Connection = objConnection
        '*********************************************************


        Dim strSelect, strTxt As String
        ' MARG and SpaceInt are set again before each amount is drawn. SpaceInt is the text
        ' appended to complete two decimals, and MARG moves x right to make room for it.
        Dim MARG As Integer = 0
        Dim SpaceInt As String
        Dim fnt9 As New Font("Arial", 8)
        Dim fnt10 As New Font("Arial", 10)
        Dim fntb11 As New Font("Arial", 11, FontStyle.Bold)
        Dim fntb10 As New Font("Arial", 10)
        Dim fntb16 As New Font("Arial", 16, FontStyle.Bold)
        Dim fntb7 As New Font("Arial", 7, FontStyle.Bold)
        ' This is drawn first so every later string lands on top of the background image, which is
        ' stretched to 800 by 1200.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        '****************************************Dati Ente************************************
        On Error GoTo L2
        ' Only the first row is read, and its columns are taken by position: 1 is the name, 2 and
        ' 3 the street and number, 4 to 6 follow the label CAP, 7 and 8 follow Piva and CF, 9 is a
        ' further line and 10 is the logo file path.
        strSelect = "Select * FROM DatiFatture"

        Dim objCommand As New OleDbCommand(strSelect, objConnection)
        Dim objReader As OleDbDataReader
        objReader = objCommand.ExecuteReader
        ' If the table is empty, Read returns False and the first column access raises, which
        ' jumps to L2.
        objReader.Read()

        ' A null path fails the cast to String and goes to L2. A path to a missing file only
        ' selects the text-only layout.
        Dim NomeFileImg As String = objReader(10)
        If File.Exists(NomeFileImg) Then
            ' With a logo, the issuer lines switch to 7-point bold in 10-unit steps below the
            ' 100-high image (y 111 to 151). Disposing the image right after drawing frees the
            ' file at once.
            Dim imgLogo As Image = Image.FromFile(NomeFileImg)
            e.Graphics.DrawImage(imgLogo, 40, 10, 200, 100)
            imgLogo.Dispose()

            strTxt = objReader(1).ToString
            e.Graphics.DrawString(strTxt, fntb7, Brushes.Black, 40, 111)
            strTxt = objReader(2).ToString & "   N° " & objReader(3).ToString
            e.Graphics.DrawString(strTxt, fntb7, Brushes.Black, 40, 121)
            strTxt = "CAP " & objReader(4).ToString & " - " & objReader(5).ToString & " - " & objReader(6).ToString
            e.Graphics.DrawString(strTxt, fntb7, Brushes.Black, 40, 131)
            strTxt = "Piva " & objReader(7).ToString & " - CF " & objReader(8).ToString
            e.Graphics.DrawString(strTxt, fntb7, Brushes.Black, 40, 141)
            strTxt = objReader(9).ToString
            e.Graphics.DrawString(strTxt, fntb7, Brushes.Black, 40, 151)
        Else
            ' Without a logo, the same five lines use 11-point bold, 25 units apart, starting at y
            ' 20.
            strTxt = objReader(1).ToString
            e.Graphics.DrawString(strTxt, fntb11, Brushes.Black, 40, 20)

            strTxt = objReader(2).ToString & "   N° " & objReader(3).ToString
            e.Graphics.DrawString(strTxt, fntb11, Brushes.Black, 40, 45)

            strTxt = "CAP " & objReader(4).ToString & " - " & objReader(5).ToString & " - " & objReader(6).ToString
            e.Graphics.DrawString(strTxt, fntb11, Brushes.Black, 40, 70)

            strTxt = "Piva " & objReader(7).ToString & " - CF " & objReader(8).ToString
            e.Graphics.DrawString(strTxt, fntb11, Brushes.Black, 40, 95)

            strTxt = objReader(9).ToString
            e.Graphics.DrawString(strTxt, fntb11, Brushes.Black, 40, 120)
        End If

        objReader.Close()

        '****************************************Fine Dati Ente************************************
        '*************************** dati destinatario *********************************
        strTxt = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        ' The recipient block sits at x 450, 20 units per line, built from the form's text boxes.
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 450, 40)

        strTxt = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 450, 60)

        strTxt = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 450, 80)
        ' P.IVA
        strTxt = TextBox8.Text
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 505, 175)

        ' CODICE CLIENTE
        strTxt = TextBox9.Text
        e.Graphics.DrawString(strTxt, fnt9, Brushes.Black, 640, 175)

        ' The text is day/month/year and is converted to Date through the current culture, so an
        ' impossible date such as 31/02 raises and ends the page at L2. When drawn, it turns back
        ' into text in the culture's short date form.
        Dim DATAFAT As Date = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        '************************** intestazione fattura ******************************************
        strTxt = "Ricevuta Fiscale"
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 40, 175)

        ' numero
        strTxt = ComboBox7.Text
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 210, 175)

        ' data
        strTxt = DATAFAT
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 280, 175)

        ' pagina
        strTxt = NumPagParziale & "/" & NumPagine
        ' Printed as current page over total, for example 2/3.
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 375, 175)

        ' dati pagamento
        strTxt = ComboBox4.Text
        e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 40, 240)

        ' n° sc
        If TextBox23.Text <> "" Then
            strTxt = "N° sc: " & TextBox23.Text
            ' This line is drawn 35 units above the payment line at y 240.
            e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 40, 240 - 35)
        End If

        If ComboBox6.Visible Then
            strTxt = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text

            ' At y 963 the exemption note falls below the rate summary, which ends at y 939.
            e.Graphics.DrawString(strTxt, fnt10, Brushes.Black, 40, 723 + 240)
        End If

        If NumPagParziale >= NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If

        '*********************************************************************************************
        For i As Integer = STARTC To ENDC - 1
            ' i counts printed lines and RigaI counts grid rows. RigaI advances once per
            ' iteration, while i also advances inside the loop for each extra wrapped line, and
            ' that cuts the remaining iterations because the For bounds are fixed at entry. The
            ' test stops drawing once RIGHEfatte reaches NumeroRighe.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then

                ' descrizione
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, fnt10, Brushes.Black, 40, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                ' Each line's y is 280 + 25*i minus the lines of earlier pages, so every page
                ' restarts at 280. For example, with 20 lines per page, i = 22 on page 2 gives 280
                ' + 550 - 500 = 330. Text shorter than 35 characters fits on one line.
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, fnt10, Brushes.Black, 148, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                    ' An amount with exactly one comma already has decimals and gets MARG 20; any
                    ' other amount gets ",00" appended and MARG 0. The x value, 580 minus 5 per
                    ' character plus MARG, roughly right-aligns the amount: "12,5" lands at 580 -
                    ' 20 + 20 = 580, and "12" is drawn as "12,00" at 570.
                    If Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",").GetUpperBound(0) = 1 Then
                        MARG = 20
                        SpaceInt = ""
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & SpaceInt, fnt10, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + MARG, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                    ' The second amount follows the same rule, anchored at 700.
                    If Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",").GetUpperBound(0) = 1 Then
                        MARG = 20
                        SpaceInt = ""
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & SpaceInt, fnt10, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + MARG, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                    ' One line was used. RIGHEfatte counts wrapped lines in the same units as
                    ' NumeroRighe.
                    RIGHEfatte += 1
                Else

                    ' Int floors the division, so a 50-character description gives Int(1.43) + 1 =
                    ' 2 chunks: 35 characters, then the remaining 15.
                    Dim ContaRighe As Integer = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1
                    ' Chunk j starts at 35*j; every chunk but the last is 35 characters, and the
                    ' last takes whatever remains. i advances after each full chunk so the next
                    ' one goes a line lower, and the amounts drawn after the loop land on the
                    ' final chunk's line. With exactly 70 characters, the third pass has no
                    ' characters left and draws an empty string.
                    Dim caratteri As Integer = 0
                    For j As Integer = 0 To ContaRighe - 1
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > (j + 1) * 35 Then
                            caratteri = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * (j), caratteri), fnt10, Brushes.Black, 148, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                            i += 1
                        Else
                            caratteri = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - (j) * 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * (j), caratteri), fnt10, Brushes.Black, 148, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                        End If
                    Next
                    ' This adds the same per-row count that NumeroRighe is built from, so the stop
                    ' test above stays consistent.
                    RIGHEfatte += ContaRighe


                    If Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",").GetUpperBound(0) = 1 Then
                        MARG = 20
                        SpaceInt = ""
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & SpaceInt, fnt10, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + MARG, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)


                    If Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",").GetUpperBound(0) = 1 Then
                        MARG = 20
                        SpaceInt = ""
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & SpaceInt, fnt10, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + MARG, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                End If

                ' Cells 0 and 1 are joined and shifted left by 5 per character of cell 1. In the
                ' wrapped case i has already moved, so they sit on the description's last line.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, fnt10, Brushes.Black, 460 - Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5, 280 + i * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
            End If
            ' RigaI advances on every iteration, whether or not anything was drawn.
            RigaI += 1
        Next

        ' The summary and totals appear only on the last page.
        If NumPagParziale >= NumPagine Then
            Dim TotImp20 As Double = 0
            Dim TotImp10 As Double = 0
            Dim TotImp4 As Double = 0
            Dim TotImp105 As Double = 0
            Dim Tot7ACapo As Double = 0
            Dim Tot22ACapo As Double = 0
            Dim Tot7Bis As Double = 0
            Dim Tot22Bis As Double = 0
            Dim TotIva As Double = 0
            Dim TotNoscAllIva20 As Double = 0
            Dim TotNoscAllIva10 As Double = 0
            Dim TotNoscAllIva4 As Double = 0
            Dim TotNoscAllIva105 As Double = 0
            Dim StrTot As String = ""
            Dim StrTotDoc As String = ""
            Dim StrTot7ACapo, StrTot22ACapo, StrTot7Bis, StrTot7Ter, StrTot22Ter, StrTot22Quat As String
            ' Rows are grouped by the rate in cell 6, matched against FIVA1 to FIVA4, with cell 5
            ' summed as the taxable amount and cell 7 as the discount. Select Case takes the first
            ' match, so if two rates are equal only the earlier group receives the row.
            For j = 0 To DataGridView1.RowCount - 1

                Select Case DataGridView1.Rows(j).Cells(6).Value.ToString
                    Case FIVA1
                        TotImp20 += DataGridView1.Rows(j).Cells(5).Value 'Imponibile
                        TotNoscAllIva20 += DataGridView1.Rows(j).Cells(7).Value ' Sconto
                    Case FIVA2
                        TotImp10 += DataGridView1.Rows(j).Cells(5).Value
                        TotNoscAllIva10 += DataGridView1.Rows(j).Cells(7).Value
                    Case FIVA3
                        TotImp4 += DataGridView1.Rows(j).Cells(5).Value
                        TotNoscAllIva4 += DataGridView1.Rows(j).Cells(7).Value
                    Case FIVA4
                        TotImp105 += DataGridView1.Rows(j).Cells(5).Value
                        TotNoscAllIva105 += DataGridView1.Rows(j).Cells(7).Value
                End Select
                ' TotSconto
                TotIva += DataGridView1.Rows(j).Cells(7).Value
                ' The summary block is drawn once, in the final pass, after every row has been
                ' added.
                If j = DataGridView1.RowCount - 1 Then
                    TotImp20 = Math.Round(TotImp20, 2, MidpointRounding.AwayFromZero)
                    TotImp10 = Math.Round(TotImp10, 2, MidpointRounding.AwayFromZero)
                    TotImp4 = Math.Round(TotImp4, 2, MidpointRounding.AwayFromZero)
                    TotImp105 = Math.Round(TotImp105, 2, MidpointRounding.AwayFromZero)
                    ' Keeps everything up to one digit after the comma ("123,456" gives "123,4")
                    ' and is used only to measure width. With no comma, IndexOf is -1 and only the
                    ' first character is kept. The padding checks below read the full text.
                    StrTot7ACapo = TotImp20.ToString.Substring(0, TotImp20.ToString.IndexOf(",") + 2)

                    ' Padding rules: one decimal digit appends "0" with MARG 10, so 12,5 prints as
                    ' 12,50; a trailing comma appends "00" with MARG 20; two digits append nothing
                    ' and leave MARG as the previous block set it; no comma appends ",00" with
                    ' MARG 0. For example, 12,5 gives StrTot7ACapo "12,5" and x = 210 - 20 + 10 =
                    ' 200, while 12 gives "1" and x 205.
                    If Split(TotImp20, ",").GetUpperBound(0) = 1 Then
                        If Not TotImp20.ToString.LastIndexOf(",") <> TotImp20.ToString.Length - 2 Then
                            MARG = 10
                            SpaceInt = "0"
                        ElseIf Not TotImp20.ToString.LastIndexOf(",") <> TotImp20.ToString.Length - 1 Then
                            MARG = 20
                            SpaceInt = "00"
                        Else
                            SpaceInt = ""
                        End If
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If

                    ' The first rate line shows the ComboBox6 text beside its percentage.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, fnt10, Brushes.Black, 40 + 14, 873)
                    e.Graphics.DrawString(TotImp20 & SpaceInt, fnt10, Brushes.Black, 210 - Int(StrTot7ACapo.ToString.Length) * 5 + MARG, 873)
                    MARG = 0
                    ' Assigning "0,00" to a Double yields 0, so the first rate's tax column always
                    ' shows 0,00 and adds nothing to TOTMIVA.
                    Tot7ACapo = "0,00"
                    e.Graphics.DrawString(Tot7ACapo & ",00", fnt10, Brushes.Black, 300 - Int(Tot7ACapo.ToString.Length) * 5 + MARG, 873)

                    StrTot22ACapo = TotImp10.ToString.Substring(0, TotImp10.ToString.IndexOf(",") + 2)
                    If Split(TotImp10, ",").GetUpperBound(0) = 1 Then
                        If Not TotImp10.ToString.LastIndexOf(",") <> TotImp10.ToString.Length - 2 Then
                            MARG = 10
                            SpaceInt = "0"
                        ElseIf Not StrTot22ACapo.LastIndexOf(",") <> StrTot22ACapo.Length - 1 Then
                            MARG = 20
                            SpaceInt = "00"
                        Else
                            SpaceInt = ""
                        End If
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", fnt10, Brushes.Black, 40 + 57, 895)

                    e.Graphics.DrawString(TotImp10 & SpaceInt, fnt10, Brushes.Black, 210 - Int(StrTot22ACapo.ToString.Length) * 5 + MARG, 895)
                    ' Tax is (taxable minus discount) / 100 * rate, rounded half away from zero to
                    ' cents. For example, 100 taxable with 10 discount at rate 10 gives 9.
                    Tot22ACapo = (TotImp10 - TotNoscAllIva10) / 100 * FIVA2
                    Tot22ACapo = Math.Round(Tot22ACapo, 2, MidpointRounding.AwayFromZero)
                    Dim StrTot22 As String = Tot22ACapo.ToString.Substring(0, Tot22ACapo.ToString.IndexOf(",") + 2)
                    If Split(Tot22ACapo, ",").GetUpperBound(0) = 1 Then
                        If Not Tot22ACapo.ToString.LastIndexOf(",") <> Tot22ACapo.ToString.Length - 2 Then
                            MARG = 10
                            SpaceInt = "0"
                        ElseIf Not StrTot22.LastIndexOf(",") <> StrTot22.Length - 1 Then
                            MARG = 20
                            SpaceInt = "00"
                        Else
                            SpaceInt = ""
                        End If
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(Tot22ACapo & SpaceInt, fnt10, Brushes.Black, 300 - Int(StrTot22.ToString.Length) * 5 + MARG, 895)

                    StrTot7Bis = TotImp4.ToString.Substring(0, TotImp4.ToString.IndexOf(",") + 2)
                    If Split(TotImp4, ",").GetUpperBound(0) = 1 Then
                        If Not TotImp4.ToString.LastIndexOf(",") <> TotImp4.ToString.Length - 2 Then
                            MARG = 10
                            SpaceInt = "0"
                        ElseIf Not StrTot7Bis.LastIndexOf(",") <> StrTot7Bis.Length - 1 Then
                            MARG = 20
                            SpaceInt = "00"
                        Else
                            SpaceInt = ""
                        End If
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", fnt10, Brushes.Black, 40 + 50, 917)
                    e.Graphics.DrawString(TotImp4 & SpaceInt, fnt10, Brushes.Black, 210 - Int(StrTot7Bis.ToString.Length) * 5 + MARG, 917)
                    ' This is the same tax formula applied to the FIVA3 group.
                    Tot7Bis = (TotImp4 - TotNoscAllIva4) / 100 * FIVA3
                    Tot7Bis = Math.Round(Tot7Bis, 2, MidpointRounding.AwayFromZero)
                    StrTot7Ter = Tot7Bis.ToString.Substring(0, Tot7Bis.ToString.IndexOf(",") + 2)
                    If Split(Tot7Bis, ",").GetUpperBound(0) = 1 Then
                        If Not Tot7Bis.ToString.LastIndexOf(",") <> Tot7Bis.ToString.Length - 2 Then
                            MARG = 10
                            SpaceInt = "0"
                        ElseIf Not StrTot7Ter.LastIndexOf(",") <> StrTot7Ter.Length - 1 Then
                            MARG = 20
                            SpaceInt = "00"
                        Else
                            SpaceInt = ""
                        End If
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(Tot7Bis & SpaceInt, fnt10, Brushes.Black, 300 - Int(StrTot7Ter.ToString.Length) * 5 + MARG, 917)

                    StrTot22Ter = TotImp105.ToString.Substring(0, TotImp105.ToString.IndexOf(",") + 2)
                    ' Here the comma test runs on the truncated text, which contains a comma
                    ' exactly when the full value does, so the result matches the other blocks.
                    If Split(StrTot22Ter, ",").GetUpperBound(0) = 1 Then
                        If Not TotImp105.ToString.LastIndexOf(",") <> TotImp105.ToString.Length - 2 Then
                            MARG = 10
                            SpaceInt = "0"
                        ElseIf Not StrTot22Ter.LastIndexOf(",") <> StrTot22Ter.Length - 1 Then
                            MARG = 20
                            SpaceInt = "00"
                        Else
                            SpaceInt = ""
                        End If
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", fnt10, Brushes.Black, 40 + 50, 939)
                    e.Graphics.DrawString(TotImp105 & SpaceInt, fnt10, Brushes.Black, 210 - Int(StrTot22Ter.ToString.Length) * 5 + MARG, 939)
                    ' This is the same tax formula applied to the FIVA4 group.
                    Tot22Bis = (TotImp105 - TotNoscAllIva105) / 100 * FIVA4
                    Tot22Bis = Math.Round(Tot22Bis, 2, MidpointRounding.AwayFromZero)
                    StrTot22Quat = Tot22Bis.ToString.Substring(0, Tot22Bis.ToString.IndexOf(",") + 2)
                    If Split(Tot22Bis, ",").GetUpperBound(0) = 1 Then
                        If Not Tot22Bis.ToString.LastIndexOf(",") <> Tot22Bis.ToString.Length - 2 Then
                            MARG = 10
                            SpaceInt = "0"
                        ElseIf Not StrTot22Quat.LastIndexOf(",") <> StrTot22Quat.Length - 1 Then
                            MARG = 20
                            SpaceInt = "00"
                        Else
                            SpaceInt = ""
                        End If
                    Else
                        MARG = 0
                        SpaceInt = ",00"
                    End If
                    e.Graphics.DrawString(Tot22Bis & SpaceInt, fnt10, Brushes.Black, 300 - Int(StrTot22Quat.ToString.Length) * 5 + MARG, 939)
                End If

            Next

            ' TotIva is rebuilt from the four groups and replaces the per-row sum from the loop,
            ' so discounts on rows whose rate matches none of FIVA1 to FIVA4 are left out. It is
            ' drawn at x 250.
            TotIva = Math.Round(TotNoscAllIva20 + TotNoscAllIva10 + TotNoscAllIva4 + TotNoscAllIva105, 2, MidpointRounding.AwayFromZero)

            Dim StrImp As String = TotIva.ToString.Substring(0, TotIva.ToString.IndexOf(",") + 2)
            If Split(TotIva, ",").GetUpperBound(0) = 1 Then
                If Not TotIva.ToString.LastIndexOf(",") <> TotIva.ToString.Length - 2 Then
                    MARG = 10
                    SpaceInt = "0"
                ElseIf Not StrImp.LastIndexOf(",") <> StrImp.Length - 1 Then
                    MARG = 20
                    SpaceInt = "00"
                Else
                    SpaceInt = ""
                End If
            Else
                MARG = 0
                SpaceInt = ",00"
            End If
            e.Graphics.DrawString(TotIva & SpaceInt, fnt10, Brushes.Black, 250 - Int(StrImp.ToString.Length) * 5 + MARG, 807)

            ' The sum of the four taxable groups is drawn at x 90. As an Object it holds the
            ' rounded Double, and Split and & turn it into text through the current culture.
            Dim Tot As Object = Math.Round(TotImp20 + TotImp10 + TotImp4 + TotImp105, 2, MidpointRounding.AwayFromZero)

            StrTot = Tot.ToString.Substring(0, Tot.ToString.IndexOf(",") + 2)
            If Split(Tot, ",").GetUpperBound(0) = 1 Then
                If Not Tot.ToString.LastIndexOf(",") <> Tot.ToString.Length - 2 Then
                    MARG = 10
                    SpaceInt = "0"
                ElseIf Not StrTot.LastIndexOf(",") <> StrTot.Length - 1 Then
                    MARG = 20
                    SpaceInt = "00"
                Else
                    SpaceInt = ""
                End If
            Else
                MARG = 0
                SpaceInt = ",00"
            End If
            e.Graphics.DrawString(Tot & SpaceInt, fnt10, Brushes.Black, 90 - Int(StrTot.ToString.Length) * 5 + MARG, 807)

            ' Multiplying the text by 1 forces numeric conversion. An empty charge box counts as
            ' zero; a non-numeric one raises an error and jumps to L2. Example: 200 - 20 + 5 + 0 +
            ' 2,5 = 187,5.
            Dim StrTot22Bis1 As Double = Tot - TotIva + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            StrTot22Bis1 = Math.Round(StrTot22Bis1, 2, MidpointRounding.AwayFromZero)
            ' Unlike the other blocks, the padding tests and the x offset here use the full text.
            ' For example, 187,5 gets "0" and MARG 10, x = 700 - 25 + 10 = 685, and it prints as
            ' 187,50.
            StrTotDoc = StrTot22Bis1.ToString
            If Split(StrTot22Bis1, ",").GetUpperBound(0) = 1 Then
                If Not StrTotDoc.LastIndexOf(",") <> StrTotDoc.Length - 2 Then
                    MARG = 10
                    SpaceInt = "0"
                ElseIf Not StrTotDoc.LastIndexOf(",") <> StrTotDoc.Length - 1 Then
                    MARG = 20
                    SpaceInt = "00"
                Else
                    SpaceInt = ""
                End If
            Else
                MARG = 0
                SpaceInt = ",00"
            End If

            e.Graphics.DrawString(StrTot22Bis1 & SpaceInt, fnt10, Brushes.Black, 700 - Int(StrTot22Bis1.ToString.Length) * 5 + MARG, 807)
            Dim TOTMIVA As Double

            ' This is the total tax of the four rate lines; its first term is always 0.
            TOTMIVA = Math.Round(Tot7ACapo + Tot22ACapo + Tot7Bis + Tot22Bis, 2, MidpointRounding.AwayFromZero)

            Dim StrTotIva As String = TOTMIVA.ToString.Substring(0, TOTMIVA.ToString.IndexOf(",") + 2)
            If Split(TOTMIVA, ",").GetUpperBound(0) = 1 Then
                If Not TOTMIVA.ToString.LastIndexOf(",") <> TOTMIVA.ToString.Length - 2 Then
                    MARG = 10
                    SpaceInt = "0"
                ElseIf Not StrTotIva.LastIndexOf(",") <> StrTotIva.Length - 1 Then
                    MARG = 20
                    SpaceInt = "00"
                Else
                    SpaceInt = ""
                End If
            Else
                MARG = 0
                SpaceInt = ",00"
            End If
            e.Graphics.DrawString(TOTMIVA & SpaceInt, fnt10, Brushes.Black, 595 - Int(StrTotIva.ToString.Length) * 5 + MARG, 840)
            ' The sum is overwritten with column 1, row 0 of DataGridView3, so the grand total
            ' printed at (700, 840) comes from that grid and not from the figures above.
            Dim SommaDocumento As Object = StrTot22Bis1 + TOTMIVA
            SommaDocumento = DataGridView3(1, 0).Value
            ' Only the comma test applies here: one comma adds nothing with MARG 20, and anything
            ' else adds ",00" with MARG 0.
            If Split(SommaDocumento, ",").GetUpperBound(0) = 1 Then

                MARG = 20
                SpaceInt = ""
            Else
                MARG = 0
                SpaceInt = ",00"
            End If
            e.Graphics.DrawString(SommaDocumento & SpaceInt, fnt10, Brushes.Black, 700 - Int(SommaDocumento.ToString.Length) * 5 + MARG, 840)

            ' The three charge boxes are padded by the same rules but drawn at fixed x positions
            ' 100, 250 and 430, so MARG does not move them.
            If Split(TextBox15.Text, ",").GetUpperBound(0) = 1 Then
                If Not TextBox15.Text.LastIndexOf(",") <> TextBox15.Text.Length - 2 Then
                    MARG = 10
                    SpaceInt = "0"
                ElseIf Not TextBox15.Text.LastIndexOf(",") <> TextBox15.Text.Length - 1 Then
                    MARG = 20
                    SpaceInt = "00"
                Else
                    SpaceInt = ""
                End If
            Else
                MARG = 0
                SpaceInt = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & SpaceInt, fnt10, Brushes.Black, 40 + 60, 840)

            If Split(TextBox16.Text, ",").GetUpperBound(0) = 1 Then
                If Not TextBox16.Text.LastIndexOf(",") <> TextBox16.Text.Length - 2 Then
                    MARG = 10
                    SpaceInt = "0"
                ElseIf Not TextBox16.Text.LastIndexOf(",") <> TextBox16.Text.Length - 1 Then
                    MARG = 20
                    SpaceInt = "00"
                Else
                    SpaceInt = ""
                End If
            Else
                MARG = 0
                SpaceInt = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & SpaceInt, fnt10, Brushes.Black, 40 + 210, 840)
            If Split(TextBox17.Text, ",").GetUpperBound(0) = 1 Then
                If Not TextBox17.Text.LastIndexOf(",") <> TextBox17.Text.Length - 2 Then
                    MARG = 10
                    SpaceInt = "0"
                ElseIf Not TextBox17.Text.LastIndexOf(",") <> TextBox17.Text.Length - 1 Then
                    MARG = 20
                    SpaceInt = "00"
                Else
                    SpaceInt = ""
                End If
            Else
                MARG = 0
                SpaceInt = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & SpaceInt, fnt10, Brushes.Black, 40 + 390, 840)

            ' On the last page the job stops and the shared counters reset, so the next print
            ' starts from the first grid row.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RigaI = 0
            NumeroRighe = 0

            For i = 0 To DataGridView1.Rows.Count - 1
                ' Each row counts Int(length / 35) + 1 wrapped lines, the same units that
                ' RIGHEfatte counts while drawing.
                NumeroRighe += Int(DataGridView1.Rows(i).Cells(3).Value.ToString.Length / 35) + 1
            Next

            ' This rounds lines per page up. For example, 40 lines at 20 per page give Int(2,99) =
            ' 2 and 41 give Int(3,04) = 3; the 0,01 keeps exact multiples from adding a page, and
            ' zero lines give 0.
            NumPagine = Int(1 + ((NumeroRighe / RigheAssegnatePerPagina) - 0.01))
            RIGHEfatte = 0
        Else
            ' On any other page the handler asks for another call, which prints the next ENDC
            ' range with NumPagParziale one higher.
            e.HasMorePages = True
            NumPagParziale += 1
        End If
        ' Normal completion also reaches L2; only a nonzero Err.Number means a failure.
L2:
        ' On failure the handler shows a message, appends a dated line to Error.log in the startup
        ' folder, cancels the job and resets the page counters so a new print starts at page 1.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(System.Windows.Forms.Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            e.Cancel = True
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RIGHEfatte = 0
        End If
        ' objReader is Nothing if the failure came before ExecuteReader returned, and may still be
        ' open if it came while columns were being read.
        If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
        ' Normal completion and errors both fall through to this point, so the fonts are disposed
        ' on every path.
        fnt9.Dispose()
        fnt10.Dispose()
        fntb11.Dispose()
        fntb10.Dispose()
        fntb16.Dispose()
        fntb7.Dispose()


    End Sub
End Class
