' Draws one invoice page each time PrintDocument2 raises PrintPage. Each page gets a background
' image, the issuer header from the first DatiFatture record, customer and document fields from
' the form's controls, and the next slice of up to 20 item rows from DataGridView1; the last page
' adds the per-rate summary and the totals. Paging state lives in form-level fields
' (NumPagParziale, NumPagine, STARTC, ENDC, NumeroRighe, RIGHEfatte) that carry over between
' calls. Middle pages set HasMorePages so the handler runs again, and the last page resets those
' fields. Amounts are printed from their default text, padded to two decimals after the comma and
' shifted by hand to line up on the right. After the header query, errors jump to one handler that
' reports and logs them, and the fonts are disposed before returning.
Imports System.IO

Partial Public Class InsFattura
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Until the GoTo further down replaces this, a failure opening the connection or drawing
        ' the background is skipped and the page carries on.
        On Error Resume Next
        Dim cmd As New OleDb.OleDbCommand
        ' The shared objConnection is opened only when closed; the header reader below runs on it.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        cmd.Connection = objConnection

        Dim sSQL As String
        Dim riga1 As String

        ' ValoreIVA is reused throughout as the horizontal shift added to an amount's x position,
        ' and ValoreC as the suffix appended to its text.
        Dim ValoreIVA As Integer = 0
        Dim ValoreC As String

        ' All six fonts are created per page and disposed at the very end, after the error block,
        ' so they are released on the normal path and after an error alike.
        Dim font As New System.Drawing.Font("Arial", 8)
        Dim font1 As New System.Drawing.Font("Arial", 10)
        Dim font2 As New System.Drawing.Font("Arial", 11, FontStyle.Bold)
        Dim font3 As New System.Drawing.Font("Arial", 10)
        Dim font4 As New System.Drawing.Font("Arial", 16, FontStyle.Bold)
        Dim font5 As New System.Drawing.Font("Arial", 7, FontStyle.Bold)

        ' The background from ArcImg.PictureBox1 is stretched to 800 by 1200 and drawn first, so
        ' every later string is painted on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)


        'Compila Campi Fattura
        'Crea recordset
        On Error GoTo L2
        ' From here an error jumps to L2 and skips the rest of the layout. Only the first
        ' DatiFatture record is read, and its columns 1 to 10 supply the issuer header.
        sSQL = "Select * FROM DatiFatture"
        Dim da As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim reader As OleDb.OleDbDataReader = da.ExecuteReader()
        reader.Read()

        ' Column 10 holds a file path. When that file exists, the logo is drawn at 40,10 in a 200
        ' by 100 box and the header follows beneath it in the small bold font at 10-unit steps
        ' from y 111. Otherwise the same lines are drawn in the larger bold font at 25-unit steps
        ' from y 20.
        Dim PathLogo As String = reader(10)

        If System.IO.File.Exists(PathLogo) = True Then
            Dim logo As System.Drawing.Image = System.Drawing.Image.FromFile(PathLogo)
            e.Graphics.DrawImage(logo, 40, 10, 200, 100)
            ' Disposing right after drawing releases the image file that FromFile opened.
            logo.Dispose()
            riga1 = reader(1).ToString
            e.Graphics.DrawString(riga1, font5, System.Drawing.Brushes.Black, 40, 111)

            riga1 = reader(2).ToString & "   N° " & reader(3).ToString
            e.Graphics.DrawString(riga1, font5, System.Drawing.Brushes.Black, 40, 121)

            riga1 = "CAP " & reader(4).ToString & " - " & reader(5).ToString & " - " & reader(6).ToString
            e.Graphics.DrawString(riga1, font5, System.Drawing.Brushes.Black, 40, 131)

            ' When both column 7 and column 8 are non-blank, both are printed. Otherwise a blank
            ' column 8 yields only the "Piva" part, even when column 7 is blank as well, and a
            ' blank column 7 yields only "CF". Trailing spaces count as blank.
            If reader(7).ToString.TrimEnd(" ") <> "" And reader(8).ToString.TrimEnd(" ") <> "" Then
                riga1 = "Piva " & reader(7).ToString & " - CF " & reader(8).ToString
            Else
                If reader(8).ToString.TrimEnd(" ") = "" Then
                    riga1 = "Piva " & reader(7).ToString
                Else
                    riga1 = "CF " & reader(8).ToString
                End If
            End If
            e.Graphics.DrawString(riga1, font5, System.Drawing.Brushes.Black, 40, 141)

            ' The registration line appears only when column 9 is non-empty; unlike the tax codes,
            ' a value made only of spaces still prints.
            If reader(9).ToString <> "" Then
                riga1 = "Reg. Sanità N° " & reader(9).ToString
                e.Graphics.DrawString(riga1, font5, System.Drawing.Brushes.Black, 40, 151)
            End If

        Else
            riga1 = reader(1).ToString
            e.Graphics.DrawString(riga1, font2, System.Drawing.Brushes.Black, 40, 20)

            riga1 = reader(2).ToString & "   N° " & reader(3).ToString
            e.Graphics.DrawString(riga1, font2, System.Drawing.Brushes.Black, 40, 45)

            riga1 = "CAP " & reader(4).ToString & " - " & reader(5).ToString & " - " & reader(6).ToString
            e.Graphics.DrawString(riga1, font2, System.Drawing.Brushes.Black, 40, 70)

            If reader(7).ToString.TrimEnd(" ") <> "" And reader(8).ToString.TrimEnd(" ") <> "" Then
                riga1 = "Piva " & reader(7).ToString & " - CF " & reader(8).ToString
            Else
                If reader(8).ToString.TrimEnd(" ") = "" Then
                    riga1 = "Piva " & reader(7).ToString
                Else
                    riga1 = "CF " & reader(8).ToString
                End If
            End If
            e.Graphics.DrawString(riga1, font2, System.Drawing.Brushes.Black, 40, 95)


            If reader(9).ToString <> "" Then
                riga1 = "Reg. Sanità N° " & reader(9).ToString
                e.Graphics.DrawString(riga1, font2, System.Drawing.Brushes.Black, 40, 120)
            End If
        End If

        ' Closing here frees the connection; the cleanup after L2 closes the reader again only if
        ' an error left it open.
        reader.Close()

        'Intestatario Fattura
        riga1 = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        ' The customer block comes straight from the form's text boxes at x 450, 20 units apart.
        e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 450, 40)

        ' CheckBox2 decides whether "Via " is put in front of the street.
        If CheckBox2.Checked = True Then riga1 = "Via " & TextBox4.Text & " N° " & TextBox5.Text Else riga1 = TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 450, 60)


        riga1 = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 450, 80)


        'Data Fattura
        riga1 = TextBox8.Text
        e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 505, 175)
        riga1 = TextBox9.Text
        e.Graphics.DrawString(riga1, font, System.Drawing.Brushes.Black, 640, 175)

        'Tipo Documento
        riga1 = "Fattura"
        e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 40, 175)

        'sistemazione Numerazione FATTURA
        If Int(TextBox2.Text.Substring(TextBox2.Text.Length - 4, 4)) < 2013 Then
            ' ComboBox7 adds a "/suffix" unless its text is exactly one space, so an empty text
            ' still leaves a trailing slash.
            If ComboBox7.Text <> " " Then
                riga1 = TextBox1.Text & "/" & ComboBox7.Text
            Else
                riga1 = TextBox1.Text
            End If
            e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 210, 175)
        Else
            If ComboBox7.Text <> " " Then
                riga1 = TextBox1.Text & "/" & TextBox2.Text.Substring(TextBox2.Text.Length - 4, 4) & "/" & ComboBox7.Text
            Else
                riga1 = TextBox1.Text & "/" & TextBox2.Text.Substring(TextBox2.Text.Length - 4, 4)
            End If
            ' This branch moves left 5 units per character to keep the end of the number near x
            ' 210; for "12/2014" (7 characters), x = 210 - 35 = 175.
            e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 210 - riga1.Length * 5, 175)

        End If
        'Numero Fattura
        riga1 = TextBox2.Text
        e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 280, 175)

        'Numero Pagina
        riga1 = NumPagParziale & "/" & NumPagine
        ' NumPagParziale is the page being drawn and NumPagine the page total, which is computed
        ' for the next job at the end of the final page.
        e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 375, 175)

        'Dettaglio Pagamento
        riga1 = ComboBox4.Text
        e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 40, 240)

        ' When TextBox23 is empty, its line at y 205 is left out entirely.
        If Me.TextBox23.Text <> "" Then
            riga1 = "N° sc: " & Me.TextBox23.Text
            e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 40, 205)
        End If

        'Dettaglio Pagamento
        If Me.CheckBox3.Checked = True Then
            riga1 = "Iva per Cassa"
            e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 265, 205)
        End If

        'Se iva ZERO c'è Esente
        If Me.ComboBox6.Visible = True Then
            ' The exemption line at y 963 appears only while ComboBox6 is visible, and it combines
            ' ComboBox6's text with TextBox13.
            riga1 = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(riga1, font1, System.Drawing.Brushes.Black, 40, 963)
        End If

        ' Each call prints grid rows STARTC to ENDC - 1. Middle pages move ENDC on by 20, and the
        ' last page runs to NumeroRighe. With 45 rows and 3 pages the slices are 0-19, 20-39 and
        ' 40-44.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20

        End If
        For Riga = STARTC To ENDC - 1 'Ciclo che disegna le 20 righe successive nel caso di bis o bisbis stampa
            ' The test holds while fewer than NumeroRighe rows are done; after each drawn row
            ' RIGHEfatte becomes Riga + 1.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then

                'Scrive Codice se a zeri non lo stampa
                If Me.DataGridView1.Rows(Riga).Cells(1).Value <> "0" Then
                    ' Column 1 is printed together with column 0 only when column 1 is not "0",
                    ' moved left 5 units per character of column 1. Row y is 280 + Riga * 25,
                    ' minus 500 for each earlier page, so each page restarts at 280; Riga 23 on
                    ' page 2 lands at 280 + 575 - 500 = 355.
                    e.Graphics.DrawString(Me.DataGridView1.Rows(Riga).Cells(0).Value & " " & Me.DataGridView1.Rows(Riga).Cells(1).Value, font1, System.Drawing.Brushes.Black, 460 - Int(Me.DataGridView1.Rows(Riga).Cells(1).Value.ToString.Length * 5), (280 + Riga * 25) - (((NumPagParziale - 1) * 20 * 25)))
                End If

                e.Graphics.DrawString(Me.DataGridView1.Rows(Riga).Cells(2).Value, font1, System.Drawing.Brushes.Black, 40, (280 + Riga * 25) - (((NumPagParziale - 1) * 20 * 25)))
                e.Graphics.DrawString(Me.DataGridView1.Rows(Riga).Cells(3).Value, font1, System.Drawing.Brushes.Black, 148, (280 + Riga * 25) - (((NumPagParziale - 1) * 20 * 25)))
                ' Column 4 text with exactly one comma is printed as it is, shifted right 20;
                ' otherwise ",00" is appended with no shift. A value of exactly "0,00" is not
                ' drawn at all. For example, "15" prints as "15,00" at x 580 - 10 = 570.
                If UBound(Split(Me.DataGridView1.Rows(Riga).Cells(4).Value.ToString, ",")) = 1 Then
                    ValoreIVA = 20 : ValoreC = ""
                Else
                    ValoreIVA = 0 : ValoreC = ",00"
                End If
                If Me.DataGridView1.Rows(Riga).Cells(4).Value <> "0,00" Then e.Graphics.DrawString(Me.DataGridView1.Rows(Riga).Cells(4).Value & ValoreC, font1, System.Drawing.Brushes.Black, 580 - Int(Me.DataGridView1.Rows(Riga).Cells(4).Value.ToString.Length * 5) + ValoreIVA, (280 + Riga * 25) - (((NumPagParziale - 1) * 20 * 25)))
                ' Column 5 follows the same rule, with its right edge near x 700.
                If UBound(Split(Me.DataGridView1.Rows(Riga).Cells(5).Value.ToString, ",")) = 1 Then
                    ValoreIVA = 20 : ValoreC = ""
                Else
                    ValoreIVA = 0 : ValoreC = ",00"
                End If
                If Me.DataGridView1.Rows(Riga).Cells(5).Value <> "0,00" Then e.Graphics.DrawString(Me.DataGridView1.Rows(Riga).Cells(5).Value & ValoreC, font1, System.Drawing.Brushes.Black, 700 - Int(Me.DataGridView1.Rows(Riga).Cells(5).Value.ToString.Length * 5) + ValoreIVA, (280 + Riga * 25) - (((NumPagParziale - 1) * 20 * 25)))
                RIGHEfatte = Riga + 1
            End If
        Next


        ' These summary values are local, so the last page rebuilds them from the whole grid, not
        ' just from the current slice.
        Dim NBase1 As Double = 0
        Dim NBase2 As Double = 0
        Dim NBase3 As Double = 0
        Dim NBase4 As Double = 0
        Dim ValoreIVA1 As Double = 0
        Dim ValoreIVA2 As Double = 0
        Dim ValoreIVA3 As Double = 0
        Dim ValoreIVA4 As Double = 0
        Dim NTotImp As Double = 0
        Dim NTotIva As Double = 0
        Dim NTotIva1 As Double = 0
        Dim NTotIva2 As Double = 0
        Dim NTotIva3 As Double = 0
        Dim Nstringa1 As String
        Dim Nstringa2 As String
        Dim Nstringa3 As String
        Dim Nstringa4 As String
        Dim Nstringa As String = ""
        Dim NstringaArr As String
        Dim NTotalePagar, NTotalePagar1 As Double
        Dim NTotaleDoc As Object
        Dim ValoreC3 As Object
        Dim ValoreT As String = ""

        If NumPagParziale = NumPagine Then 'Attivare Pagine Attivata
            For VCol = 0 To Me.DataGridView1.RowCount - 1
                ' Column 6 of each row is matched against the four rate texts on Principale.
                ' Column 5 is added to that rate's NBase, and column 7 to its NTotIva bucket. A
                ' row that matches no rate still adds column 7 to NTotImp below but to no bucket,
                ' and if two rate texts are equal, Select Case takes the first.
                Select Case Me.DataGridView1.Rows(VCol).Cells(6).Value.ToString
                    Case Is = Principale.IVA1.Text
                        NBase1 = NBase1 + Me.DataGridView1.Rows(VCol).Cells(5).Value
                        NTotIva = NTotIva + Me.DataGridView1.Rows(VCol).Cells(7).Value

                    Case Is = Principale.IVA2.Text
                        NBase2 = NBase2 + Me.DataGridView1.Rows(VCol).Cells(5).Value
                        NTotIva1 = NTotIva1 + Me.DataGridView1.Rows(VCol).Cells(7).Value

                    Case Is = Principale.IVA3.Text
                        NBase3 = NBase3 + Me.DataGridView1.Rows(VCol).Cells(5).Value
                        NTotIva2 = NTotIva2 + Me.DataGridView1.Rows(VCol).Cells(7).Value

                    Case Is = Principale.IVA4.Text
                        NBase4 = NBase4 + Me.DataGridView1.Rows(VCol).Cells(5).Value
                        NTotIva3 = NTotIva3 + Me.DataGridView1.Rows(VCol).Cells(7).Value
                End Select
                NTotImp = NTotImp + Me.DataGridView1.Rows(VCol).Cells(7).Value
                ' The rate table is drawn once, at the iteration whose index is ENDC - 1, which on
                ' the last page is NumeroRighe - 1. The bases are rounded to cents, away from
                ' zero, before drawing.
                If VCol = ENDC - 1 Then
                    NBase1 = Math.Round(NBase1, 2, MidpointRounding.AwayFromZero)
                    NBase2 = Math.Round(NBase2, 2, MidpointRounding.AwayFromZero)
                    NBase3 = Math.Round(NBase3, 2, MidpointRounding.AwayFromZero)
                    NBase4 = Math.Round(NBase4, 2, MidpointRounding.AwayFromZero)
                    ' This formatting pattern repeats for every amount. Nstringa is the default
                    ' text cut just after the first decimal digit, and the full text is then
                    ' tested: one decimal digit gets "0" appended and a 10-unit shift, no comma
                    ' gets ",00" and no shift, and anything else gets nothing appended and a
                    ' 10-unit shift. For 1234,5, Nstringa1 is "1234,5", which prints "1234,50" at
                    ' 210 - 30 + 10 = 190. A comma decimal separator in the current culture is
                    ' assumed.
                    Nstringa1 = NBase1.ToString.Substring(0, NBase1.ToString.IndexOf(",") + 2)
                    If UBound(Split(NBase1, ",")) = 1 Then
                        If NBase1.ToString.LastIndexOf(",") = NBase1.ToString.Length - 2 Then
                            ValoreIVA = 10 : ValoreC = "0"
                        ElseIf Nstringa1.LastIndexOf(",") = Nstringa1.Length - 1 Then
                            ValoreIVA = 20 : ValoreC = "00"
                        Else
                            ValoreIVA = 10 : ValoreC = ""
                        End If
                    Else
                        ValoreIVA = 0 : ValoreC = ",00"
                    End If
                    ' The first rate row adds ComboBox6's text to its percentage label and always
                    ' shows a zero tax amount at x 300.
                    e.Graphics.DrawString(Principale.IVA1.Text & "%" & ComboBox6.Text, font1, System.Drawing.Brushes.Black, 97, 873)
                    e.Graphics.DrawString(NBase1 & ValoreC, font1, System.Drawing.Brushes.Black, 210 - Int(Nstringa1.ToString.Length * 5) + ValoreIVA, 873)
                    ValoreIVA = 0 : ValoreIVA1 = "0,00"
                    e.Graphics.DrawString(ValoreIVA1 & ",00", font1, System.Drawing.Brushes.Black, 300 - Int(ValoreIVA1.ToString.Length * 5) + ValoreIVA, 873)

                    Nstringa2 = NBase2.ToString.Substring(0, NBase2.ToString.IndexOf(",") + 2)
                    If UBound(Split(NBase2, ",")) = 1 Then
                        If NBase2.ToString.LastIndexOf(",") = NBase2.ToString.Length - 2 Then
                            ValoreIVA = 10 : ValoreC = "0"
                        ElseIf Nstringa2.LastIndexOf(",") = Nstringa2.Length - 1 Then
                            ValoreIVA = 20 : ValoreC = "00"
                        Else
                            ValoreIVA = 10 : ValoreC = ""
                        End If
                    Else
                        ValoreIVA = 0 : ValoreC = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA2.Text & "%", font1, System.Drawing.Brushes.Black, 97, 895)
                    e.Graphics.DrawString(NBase2 & ValoreC, font1, System.Drawing.Brushes.Black, 210 - Int(Nstringa2.ToString.Length * 5) + ValoreIVA, 895)
                    ' A rate's tax is (base minus its column 7 total) / 100 times the rate text
                    ' taken as a number, rounded to cents. Base 122, column 7 total 22 and rate 22
                    ' give 100 / 100 * 22 = 22. A rate text that cannot be read as a number raises
                    ' an error and goes to L2.
                    ValoreIVA2 = ((NBase2 - NTotIva1) / 100) * Principale.IVA2.Text
                    ValoreIVA2 = Math.Round(ValoreIVA2, 2, MidpointRounding.AwayFromZero)
                    NstringaArr = ValoreIVA2.ToString.Substring(0, ValoreIVA2.ToString.IndexOf(",") + 2)

                    If UBound(Split(ValoreIVA2, ",")) = 1 Then
                        If ValoreIVA2.ToString.LastIndexOf(",") = ValoreIVA2.ToString.Length - 2 Then
                            ValoreIVA = 10 : ValoreC = "0"
                        ElseIf NstringaArr.LastIndexOf(",") = NstringaArr.Length - 1 Then
                            ValoreIVA = 20 : ValoreC = "00"
                        Else
                            ValoreIVA = 10 : ValoreC = ""
                        End If
                    Else
                        ValoreIVA = 0 : ValoreC = ",00"
                    End If
                    e.Graphics.DrawString(ValoreIVA2 & ValoreC, font1, System.Drawing.Brushes.Black, 300 - Int(NstringaArr.ToString.Length * 5) + ValoreIVA, 895)

                    Nstringa3 = NBase3.ToString.Substring(0, NBase3.ToString.IndexOf(",") + 2)
                    If UBound(Split(NBase3, ",")) = 1 Then
                        If NBase3.ToString.LastIndexOf(",") = NBase3.ToString.Length - 2 Then
                            ValoreIVA = 10 : ValoreC = "0"
                        ElseIf Nstringa3.LastIndexOf(",") = Nstringa3.Length - 1 Then
                            ValoreIVA = 20 : ValoreC = "00"
                        Else
                            ValoreIVA = 10 : ValoreC = ""
                        End If
                    Else
                        ValoreIVA = 0 : ValoreC = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA3.Text & "%", font1, System.Drawing.Brushes.Black, 90, 917)
                    e.Graphics.DrawString(NBase3 & ValoreC, font1, System.Drawing.Brushes.Black, 210 - Int(Nstringa3.ToString.Length * 5) + ValoreIVA, 917)
                    ValoreIVA3 = ((NBase3 - NTotIva2) / 100) * Principale.IVA3.Text
                    ValoreIVA3 = Math.Round(ValoreIVA3, 2, MidpointRounding.AwayFromZero)
                    NstringaArr = ValoreIVA3.ToString.Substring(0, ValoreIVA3.ToString.IndexOf(",") + 2)
                    If UBound(Split(ValoreIVA3, ",")) = 1 Then
                        If ValoreIVA3.ToString.LastIndexOf(",") = ValoreIVA3.ToString.Length - 2 Then
                            ValoreIVA = 10 : ValoreC = "0"
                        ElseIf NstringaArr.LastIndexOf(",") = NstringaArr.Length - 1 Then
                            ValoreIVA = 20 : ValoreC = "00"
                        Else
                            ValoreIVA = 10 : ValoreC = ""
                        End If
                    Else
                        ValoreIVA = 0 : ValoreC = ",00"
                    End If
                    e.Graphics.DrawString(ValoreIVA3 & ValoreC, font1, System.Drawing.Brushes.Black, 300 - Int(NstringaArr.ToString.Length * 5) + ValoreIVA, 917)

                    Nstringa4 = NBase4.ToString.Substring(0, NBase4.ToString.IndexOf(",") + 2)
                    ' Here the comma test splits Nstringa4 rather than NBase4. Nstringa4 keeps the
                    ' comma whenever NBase4's text has one, so the result matches the other rows.
                    If UBound(Split(Nstringa4, ",")) = 1 Then
                        If NBase4.ToString.LastIndexOf(",") = NBase4.ToString.Length - 2 Then
                            ValoreIVA = 10 : ValoreC = "0"
                        ElseIf Nstringa4.LastIndexOf(",") = Nstringa4.Length - 1 Then
                            ValoreIVA = 20 : ValoreC = "00"
                        Else
                            ValoreIVA = 10 : ValoreC = ""
                        End If
                    Else
                        ValoreIVA = 0 : ValoreC = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA4.Text & "%", font1, System.Drawing.Brushes.Black, 90, 939)
                    e.Graphics.DrawString(NBase4 & ValoreC, font1, System.Drawing.Brushes.Black, 210 - Int(Nstringa4.ToString.Length * 5) + ValoreIVA, 939)
                    ValoreIVA4 = ((NBase4 - NTotIva3) / 100) * Principale.IVA4.Text
                    ValoreIVA4 = Math.Round(ValoreIVA4, 2, MidpointRounding.AwayFromZero)
                    NstringaArr = ValoreIVA4.ToString.Substring(0, ValoreIVA4.ToString.IndexOf(",") + 2)
                    If UBound(Split(ValoreIVA4, ",")) = 1 Then
                        If ValoreIVA4.ToString.LastIndexOf(",") = ValoreIVA4.ToString.Length - 2 Then
                            ValoreIVA = 10 : ValoreC = "0"
                        ElseIf NstringaArr.LastIndexOf(",") = NstringaArr.Length - 1 Then
                            ValoreIVA = 20 : ValoreC = "00"
                        Else
                            ValoreIVA = 10 : ValoreC = ""
                        End If
                    Else
                        ValoreIVA = 0 : ValoreC = ",00"
                    End If
                    e.Graphics.DrawString(ValoreIVA4 & ValoreC, font1, System.Drawing.Brushes.Black, 300 - Int(NstringaArr.ToString.Length * 5) + ValoreIVA, 939)


                End If
            Next

            ' NTotImp is replaced here by the rounded sum of the four column 7 buckets, so rows
            ' with an unmatched rate are left out of the figure printed at x 250.
            NTotImp = Math.Round(NTotIva + NTotIva1 + NTotIva2 + NTotIva3, 2, MidpointRounding.AwayFromZero)


            Nstringa4 = NTotImp.ToString.Substring(0, NTotImp.ToString.IndexOf(",") + 2)
            If UBound(Split(NTotImp, ",")) = 1 Then
                If NTotImp.ToString.LastIndexOf(",") = NTotImp.ToString.Length - 2 Then
                    ValoreIVA = 10 : ValoreC = "0"
                ElseIf Nstringa4.LastIndexOf(",") = Nstringa4.Length - 1 Then
                    ValoreIVA = 20 : ValoreC = "00"
                Else
                    ValoreIVA = 10 : ValoreC = ""
                End If
            Else
                ValoreIVA = 0 : ValoreC = ",00"
            End If
            e.Graphics.DrawString(NTotImp & ValoreC, font1, System.Drawing.Brushes.Black, 250 - Int(Nstringa4.ToString.Length * 5) + ValoreIVA, 807)
            'Totale DOC
            ValoreC3 = Math.Round(NBase1 + NBase2 + NBase3 + NBase4, 2, MidpointRounding.AwayFromZero)
            Nstringa3 = ValoreC3.ToString.Substring(0, ValoreC3.ToString.IndexOf(",") + 2)
            If UBound(Split(ValoreC3, ",")) = 1 Then
                If ValoreC3.ToString.LastIndexOf(",") = ValoreC3.ToString.Length - 2 Then
                    ValoreIVA = 10 : ValoreC = "0"
                ElseIf Nstringa3.LastIndexOf(",") = Nstringa3.Length - 1 Then
                    ValoreIVA = 20 : ValoreC = "00"
                Else
                    ValoreIVA = 10 : ValoreC = ""
                End If
            Else
                ValoreIVA = 0 : ValoreC = ",00"
            End If
            e.Graphics.DrawString(ValoreC3 & ValoreC, font1, System.Drawing.Brushes.Black, 90 - Int(Nstringa3.ToString.Length * 5) + ValoreIVA, 807)

            'Da Dare 19-02-2018
            NTotalePagar = (ValoreC3 - NTotImp) + If(TextBox15.Text = "", 0, CDbl(TextBox15.Text) * 1) + If(TextBox16.Text = "", 0, CDbl(TextBox16.Text) * 1) + If(TextBox17.Text = "", 0, CDbl(TextBox17.Text) * 1)
            ' The amount due is the base total minus NTotImp plus TextBox15, 16 and 17. An empty
            ' box counts as 0, and any other text goes through CDbl, so unreadable text raises an
            ' error to L2. For example, 500 - 100 + 2 + 0 + 0 = 402.
            NTotalePagar = Math.Round(NTotalePagar, 2, MidpointRounding.AwayFromZero)
            ValoreT = NTotalePagar.ToString.Substring(0, NTotalePagar.ToString.IndexOf(",") + 2)
            If UBound(Split(NTotalePagar, ",")) = 1 Then
                If NTotalePagar.ToString.LastIndexOf(",") = NTotalePagar.ToString.Length - 2 Then
                    ValoreIVA = 10 : ValoreC = "0"
                ElseIf ValoreT.LastIndexOf(",") = ValoreT.Length - 1 Then
                    ValoreIVA = 20 : ValoreC = "00"
                Else
                    ' For two decimal digits, this amount uses a 15-unit shift where the others
                    ' use 10, and its x position uses the full text length.
                    ValoreIVA = 15 : ValoreC = ""
                End If
            Else
                ValoreIVA = 0 : ValoreC = ",00"
            End If
            e.Graphics.DrawString(NTotalePagar & ValoreC, font1, System.Drawing.Brushes.Black, 700 - Int(NTotalePagar.ToString.Length * 5) + ValoreIVA, 807)

            ' The tax total adds the four per-rate tax values, the first being the fixed zero set
            ' for the first rate.
            NTotalePagar1 = Math.Round(ValoreIVA1 + ValoreIVA2 + ValoreIVA3 + ValoreIVA4, 2, MidpointRounding.AwayFromZero)
            Nstringa = NTotalePagar1.ToString.Substring(0, NTotalePagar1.ToString.IndexOf(",") + 2)
            If UBound(Split(NTotalePagar1, ",")) = 1 Then
                If NTotalePagar1.ToString.LastIndexOf(",") = NTotalePagar1.ToString.Length - 2 Then
                    ValoreIVA = 10 : ValoreC = "0"
                ElseIf Nstringa.LastIndexOf(",") = Nstringa.Length - 1 Then
                    ValoreIVA = 20 : ValoreC = "00"
                Else
                    ValoreIVA = 10 : ValoreC = ""
                End If
            Else
                ValoreIVA = 0 : ValoreC = ",00"
            End If
            e.Graphics.DrawString(NTotalePagar1 & ValoreC, font1, System.Drawing.Brushes.Black, 595 - Int(Nstringa.ToString.Length * 5) + ValoreIVA, 840)

            NTotaleDoc = (NTotalePagar + NTotalePagar1)

            ' The printed document total is read from DataGridView3 at column 1, row 0, and this
            ' replaces the sum from the previous step.
            NTotaleDoc = DataGridView3.Item(1, 0).Value

            ' This total is handled like the grid amounts: one comma means it prints as it is,
            ' shifted 20; otherwise ",00" is appended.
            If UBound(Split(NTotaleDoc, ",")) = 1 Then
                ValoreIVA = 20 : ValoreC = ""
            Else
                ValoreIVA = 0 : ValoreC = ",00"
            End If
            e.Graphics.DrawString(NTotaleDoc & ValoreC, font1, System.Drawing.Brushes.Black, 700 - Int(NTotaleDoc.ToString.Length * 5) + ValoreIVA, 840)
            'Fine

            'Bollo Virtuale
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    ValoreIVA = 10 : ValoreC = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    ValoreIVA = 20 : ValoreC = "00"
                Else
                    ValoreC = ""
                End If
            Else
                ValoreIVA = 0 : ValoreC = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & ValoreC, font1, System.Drawing.Brushes.Black, 100, 840)
            'Spese e Servizio
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    ValoreIVA = 10 : ValoreC = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    ValoreIVA = 20 : ValoreC = "00"
                Else
                    ValoreC = ""
                End If
            Else
                ValoreIVA = 0 : ValoreC = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & ValoreC, font1, System.Drawing.Brushes.Black, 250, 840)
            'Sconto Merce
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    ValoreIVA = 10 : ValoreC = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    ValoreIVA = 20 : ValoreC = "00"
                Else
                    ValoreC = ""
                End If
            Else
                ValoreIVA = 0 : ValoreC = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & ValoreC, font1, System.Drawing.Brushes.Black, 430, 840)


            'Chiude e azzera i dati inseriti
            e.HasMorePages = False
            ' At the end of the job, the paging fields return to their first-page values.
            ' NumPagine is recomputed as Max(1, Int(1 + rows / 20 - 0.01)): this gives 1 for 0 to
            ' 20 rows, 2 for 21 to 40 and 3 for 41 rows.
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = Me.DataGridView1.Rows.Count
            NumPagine = Math.Max(1, Int(1 + (Me.DataGridView1.Rows.Count / 20 - 0.01)))
            RIGHEfatte = 0
            RigaI = 0
        Else
            ' On any page but the last, HasMorePages makes the print framework call this handler
            ' again. NumPagParziale advances, which moves both the row slice and the y offset on.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If

L2:
        ' L2 is reached after a normal finish as well as after an error, and Err.Number is
        ' non-zero only after an error. In that case a message box is shown and a dated entry is
        ' appended to Error.log in the application folder, holding the error number, Err.Erl, the
        ' form name and the description.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        ' The reader is closed here only if an error left it open.
        If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
        font.Dispose()
        font1.Dispose()
        font2.Dispose()
        font3.Dispose()
        font4.Dispose()
        font5.Dispose()
    End Sub

End Class
