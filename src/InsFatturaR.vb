' Prints an invoice page by page through a PrintPage handler. It combines header data read from
' the DatiFatture table over a Jet OLE DB connection with customer and document fields from the
' form's text boxes and product rows from DataGridView1. Form-level counters carry the paging
' state between PrintPage calls: STARTC and ENDC bound the logical lines of the current page,
' RigaI walks the grid rows and RIGHEfatte counts lines already printed. Only the page whose
' number equals NumPagine prints the per-rate summary, discounts, fee boxes and totals, then
' resets the counters and recomputes line and page counts so the next print starts from page one.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class InsFatturaR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page per call and reports through e.HasMorePages whether another follows; the page
    ''' position lives in form fields so it survives between calls.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        ' Until the handler is switched below, errors here, including a failed Open, are skipped
        ' and execution continues with the next line.
        On Error Resume Next

        Dim Comm As New OleDbCommand

        ' Opens the shared connection only when it is closed, so a connection left open by an
        ' earlier page is reused.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Comm.Connection = objConnection

        Dim strSQL As String
        Dim strRiga As String
        Dim IndiceRiga As Integer = 0
        Dim strStatus As String

        Dim font As New Font("Arial", 8)
        Dim font2 As New Font("Arial", 10)
        Dim FontGrassetto As New Font("Arial", 11, FontStyle.Bold)
        Dim Fontgrassetto2 As New Font("Arial", 10)
        Dim Fontgrassetto3 As New Font("Arial", 16, FontStyle.Bold)
        Dim Fontgrassetto4 As New Font("Arial", 7, FontStyle.Bold)


        ' The image from ArcImg's PictureBox1 is stretched to 800 by 1200 as the page background,
        ' and all text below is placed at fixed coordinates over it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)


        ' Recupero dati intestazione
        On Error GoTo L2
        ' From here any error jumps to L2, which resets the paging state, logs the error and still
        ' disposes the fonts and the reader.
        strSQL = "Select * FROM DatiFatture"

        Dim comC As New OleDbCommand(strSQL, objConnection)

        Dim Rd As OleDbDataReader = comC.ExecuteReader

        ' Only the first DatiFatture row is read, and its columns are addressed by position 1 to
        ' 9, so a change in the table's column order moves text on the page.
        Rd.Read()

        ' Stampo Intestazione
        strRiga = Rd.Item(1).ToString
        e.Graphics.DrawString(strRiga, FontGrassetto, Brushes.Black, 450, 40)

        strRiga = "Via " & Rd.Item(2).ToString & " N° " & Rd.Item(3).ToString
        e.Graphics.DrawString(strRiga, FontGrassetto, Brushes.Black, 450, 60)

        strRiga = "CAP " & Rd.Item(4).ToString & " - " & Rd.Item(5).ToString & " - " & Rd.Item(6).ToString
        e.Graphics.DrawString(strRiga, FontGrassetto, Brushes.Black, 450, 80)

        strRiga = Rd.Item(7).ToString
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 505, 175)

        strRiga = Rd.Item(8).ToString
        e.Graphics.DrawString(strRiga, font, Brushes.Black, 640, 175)

        ' The registration line is printed only when column 9 is non-empty; otherwise the slot at
        ' y 100 stays blank.
        If Rd.Item(9).ToString <> "" Then
            strRiga = "Reg. Sanità N° " & Rd.Item(9).ToString
            e.Graphics.DrawString(strRiga, FontGrassetto, Brushes.Black, 450, 100)
        End If

        ' The reader is closed before the grid rows are drawn; the cleanup after L2 closes it only
        ' if an error left it open.
        Rd.Close()

        ' oggetto

        strRiga = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 40, 20)

        strRiga = TextBox4.Text & "   N° " & TextBox5.Text
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 40, 45)

        strRiga = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 40, 70)

        strRiga = "Piva " & TextBox8.Text & " - CF " & TextBox9.Text
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 40, 95)

        ' datti fattura
        strRiga = "Fattura"
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 40, 175)

        ' The suffix after the slash is added unless ComboBox7 holds exactly one space, so an
        ' empty ComboBox7 still produces a trailing slash.
        If ComboBox7.Text <> " " Then
            strRiga = TextBox24.Text & "/" & ComboBox7.Text
        Else
            strRiga = TextBox24.Text
        End If
        ' The x position moves left 5 units per character of TextBox24 to approximate right
        ' alignment at 210: a 3-character number starts at 195, a 5-character one at 185. The
        ' shift counts TextBox24 only, not the slash suffix.
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 210 - (TextBox24.Text.Length * 5), 175)

        strRiga = TextBox2.Text
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 280, 175)

        ' Shows the current page over the total, e.g. 2/3, from the form counters.
        strRiga = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 375, 175)

        ' stampo iva di riferimento
        strRiga = ComboBox4.Text
        e.Graphics.DrawString(strRiga, font2, Brushes.Black, 40, 240)


        ' Each page covers logical lines STARTC to ENDC minus 1, starting where the previous page
        ' stopped; the last page runs to NumeroRighe. With 20 lines per page and 45 lines, the
        ' pages cover 0 to 19, 20 to 39 and 40 to 44.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina

        End If
        ' stampo righe prodotti
        For i As Integer = STARTC To ENDC - 1

            ' Equivalent to RIGHEfatte < NumeroRighe, so once every counted line is printed the
            ' remaining slots draw nothing, though RigaI still advances below.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then


                ' The row area starts at y 280 with 25 units per line, and subtracting the lines
                ' of earlier pages restarts each page at the top. With 20 lines per page on page
                ' 2, i = 23 gives 280 + 575 - 500 = 355, the fourth slot.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, font2, Brushes.Black, 40, 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                ' Descriptions shorter than 35 characters fit on one line; longer ones are split
                ' into 35-character chunks in the Else branch.
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, font2, Brushes.Black, 148, 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    ' One comma means the cell already holds a decimal part, so it is drawn as is
                    ' and nudged 20 right; otherwise ",00" is appended. For example "12,5" stays
                    ' as it is and "12" becomes "12,00". The test depends on the comma being the
                    ' decimal separator in the cell text.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        StrStatus = ""
                        IndiceRiga = 20
                    Else
                        StrStatus = ",00"
                        IndiceRiga = 0
                    End If


                    ' The price column right-aligns near x 580 by moving left 5 units per
                    ' character of the cell.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & StrStatus, font2, Brushes.Black, 580 - (DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length * 5) + IndiceRiga, 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))


                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        StrStatus = ""
                        IndiceRiga = 20
                    Else
                        StrStatus = ",00"
                        IndiceRiga = 0
                    End If

                    ' The amount column uses the same scheme around x 700.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & StrStatus, font2, Brushes.Black, 700 - (DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length * 5) + IndiceRiga, 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    ' One logical line is consumed and counted against NumeroRighe.
                    RIGHEfatte += 1

                Else

                    ' Number of chunks: a description of 80 characters gives Int(2.28) + 1 = 3
                    ' lines.
                    Dim righe100 As Integer = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1

                    Dim Lunghezza As Integer = 0

                    ' Each full chunk advances the loop counter i itself, and in VB a change to i
                    ' inside the For body carries into the next iteration, so later chunks and the
                    ' next grid row land on the following lines. For 80 characters, the chunks are
                    ' 0 to 34 and 35 to 69 with i advanced twice, then the last 10 characters go
                    ' on the third line.
                    For u As Integer = 0 To righe100 - 1 Step 1
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > (u + 1) * 35 Then
                            Lunghezza = 35

                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * u, Lunghezza), font2, Brushes.Black, 148, 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                            i += 1

                        Else


                            ' The final chunk takes what remains after the full chunks, 80 - 70 =
                            ' 10 characters in the example.
                            Lunghezza = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - (u * 35)


                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * u, Lunghezza), font2, Brushes.Black, 148, 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                        End If
                    Next

                    ' Every chunk line counts towards RIGHEfatte, matching how NumeroRighe is
                    ' computed at the end of the last page.
                    RIGHEfatte += righe100

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        StrStatus = ""
                        IndiceRiga = 20
                    Else
                        StrStatus = ",00"
                        IndiceRiga = 0
                    End If

                    ' The price and amount of a wrapped row are drawn on its last description
                    ' line, because i has already moved down.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & StrStatus, font2, Brushes.Black, 580 - (DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length * 5) + IndiceRiga, 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        StrStatus = ""
                        IndiceRiga = 20
                    Else
                        StrStatus = ",00"
                        IndiceRiga = 0
                    End If

                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & StrStatus, font2, Brushes.Black, 700 - (DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length * 5) + IndiceRiga, 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                End If

                ' Columns 0 and 1 are joined and shifted left by the length of column 1 only, then
                ' drawn on the same line as the price.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, font2, Brushes.Black, 460 - (DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length * 5), 280 + (i * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))


            End If

            ' RigaI moves to the next grid row on every iteration, including those where i skipped
            ' ahead for wrapped text, so each iteration consumes exactly one grid row.
            RigaI += 1
        Next


        ' Only the last page prints the summary and resets the paging state.
        If NumPagParziale = NumPagine Then

            Dim Imp1 As Double = 0
            Dim Imp2 As Double = 0
            Dim Imp3 As Double = 0
            Dim Imp4 As Double = 0

            Dim Iva1 As Double = 0
            Dim Iva2 As Double = 0
            Dim Iva3 As Double = 0
            Dim Iva4 As Double = 0

            Dim ScontoT As Double = 0

            Dim Imp1tmp As Double = 0
            Dim Imp2tmp As Double = 0
            Dim Imp3tmp As Double = 0
            Dim Imp4tmp As Double = 0

            Dim TotaleDoc As String

            Dim Totale As Object

            Dim iva As String


            ' Rows are grouped by the rate text in column 6, matched against Principale's four IVA
            ' boxes. Column 5 adds to that rate's taxable sum and column 7 to its discount sum,
            ' and rows with any other rate text join no group.
            For x As Integer = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(x).Cells(6).Value.ToString
                    Case Principale.IVA1.Text
                        Imp1 = Imp1 + DataGridView1.Rows(x).Cells(5).Value
                        Imp1tmp = Imp1tmp + DataGridView1.Rows(x).Cells(7).Value
                    Case Principale.IVA2.Text
                        Imp2 = Imp2 + DataGridView1.Rows(x).Cells(5).Value
                        Imp2tmp = Imp2tmp + DataGridView1.Rows(x).Cells(7).Value
                    Case Principale.IVA3.Text
                        Imp3 = Imp3 + DataGridView1.Rows(x).Cells(5).Value
                        Imp3tmp = Imp3tmp + DataGridView1.Rows(x).Cells(7).Value
                    Case Principale.IVA4.Text
                        Imp4 = Imp4 + DataGridView1.Rows(x).Cells(5).Value
                        Imp4tmp = Imp4tmp + DataGridView1.Rows(x).Cells(7).Value
                End Select

                ' ScontoT accumulates column 7 across all rows here, but further down it is
                ' replaced by the sum of the four per-rate discounts.
                ScontoT = ScontoT + DataGridView1.Rows(x).Cells(7).Value
                ' The summary block is drawn inside the loop on its last iteration, so an empty
                ' grid prints no per-rate lines.
                If x = DataGridView1.RowCount - 1 Then
                    Imp1 = Math.Round(Imp1, 2, MidpointRounding.AwayFromZero)
                    Imp2 = Math.Round(Imp2, 2, MidpointRounding.AwayFromZero)
                    Imp3 = Math.Round(Imp3, 2, MidpointRounding.AwayFromZero)
                    Imp4 = Math.Round(Imp4, 2, MidpointRounding.AwayFromZero)


                    ' The string keeps up to one digit after the comma, and its length drives both
                    ' the x offset and the padding choice. For 123,5 the string is "123,5" and
                    ' LastIndexOf(",") equals Length - 2, so "0" is appended and the text shifts
                    ' 10 right to print 123,50. A value with two decimals gets no padding, and a
                    ' whole number gets ",00".
                    Dim ImponibileIVA1Str As String = Imp1.ToString.Substring(0, (Imp1.ToString.IndexOf(",") + 2))
                    If UBound(Split(Imp1, ",")) = 1 Then
                        If Imp1.ToString.LastIndexOf(",") = Imp1.ToString.Length - 2 Then
                            IndiceRiga = 10
                            strStatus = "0"
                        ElseIf ImponibileIVA1Str.LastIndexOf(",") = ImponibileIVA1Str.Length - 1 Then
                            IndiceRiga = 20
                            strStatus = "00"
                        Else
                            strStatus = ""
                        End If
                    Else
                        IndiceRiga = 0
                        strStatus = ",00"
                    End If

                    e.Graphics.DrawString(Principale.IVA1.Text & "% " & ComboBox6.Text, font2, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(Imp1 & strStatus, font2, Brushes.Black, 210 - (Int(ImponibileIVA1Str.ToString.Length) * 5) + IndiceRiga, 873)

                    IndiceRiga = 0

                    ' The first rate's tax is set to zero rather than computed, and it is drawn as
                    ' zero followed by ",00".
                    Iva1 = "0,00"
                    e.Graphics.DrawString(Iva1 & ",00", font2, Brushes.Black, 300 - (Int(Iva1.ToString.Length) * 5) + IndiceRiga, 873)


                    Dim ImponibileIVA2Str As String = Imp2.ToString.Substring(0, (Imp2.ToString.IndexOf(",") + 2))
                    If UBound(Split(Imp2, ",")) = 1 Then
                        If Imp2.ToString.LastIndexOf(",") = Imp2.ToString.Length - 2 Then
                            IndiceRiga = 10
                            strStatus = "0"
                        ElseIf ImponibileIVA2Str.LastIndexOf(",") = ImponibileIVA2Str.Length - 1 Then
                            IndiceRiga = 20
                            strStatus = "00"
                        Else
                            strStatus = ""
                        End If
                    Else
                        IndiceRiga = 0
                        strStatus = ",00"
                    End If

                    e.Graphics.DrawString(Principale.IVA2.Text & "%", font2, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(Imp2 & strStatus, font2, Brushes.Black, 210 - (Int(ImponibileIVA2Str.ToString.Length) * 5) + IndiceRiga, 895)

                    ' A rate's tax is (taxable - discount) / 100 * rate, with the rate text
                    ' converted to a number. A taxable sum of 200, a discount of 20 and a rate of
                    ' 22 give 180 / 100 * 22 = 39,6, which is rounded to two places away from zero
                    ' and printed as 39,60.
                    Iva2 = (Imp2 - Imp2tmp) / 100 * Principale.IVA2.Text
                    Iva2 = Math.Round(Iva2, 2, MidpointRounding.AwayFromZero)
                    Dim Imposta2Str As String = Iva2.ToString.Substring(0, (Iva2.ToString.IndexOf(",") + 2))
                    If UBound(Split(Iva2, ",")) = 1 Then
                        If Iva2.ToString.LastIndexOf(",") = Iva2.ToString.Length - 2 Then
                            IndiceRiga = 10
                            strStatus = "0"
                        ElseIf Imposta2Str.LastIndexOf(",") = Imposta2Str.Length - 1 Then
                            IndiceRiga = 20
                            strStatus = "00"
                        Else
                            strStatus = ""
                        End If
                    Else
                        IndiceRiga = 0
                        strStatus = ",00"
                    End If
                    e.Graphics.DrawString(Iva2 & strStatus, font2, Brushes.Black, 300 - (Int(Imposta2Str.ToString.Length) * 5) + IndiceRiga, 895)


                    Dim ImponibileIVA3Str As String = Imp3.ToString.Substring(0, (Imp3.ToString.IndexOf(",") + 2))
                    If UBound(Split(Imp3, ",")) = 1 Then
                        If Imp3.ToString.LastIndexOf(",") = Imp3.ToString.Length - 2 Then
                            IndiceRiga = 10
                            strStatus = "0"
                        ElseIf ImponibileIVA3Str.LastIndexOf(",") = ImponibileIVA3Str.Length - 1 Then
                            IndiceRiga = 20
                            strStatus = "00"
                        Else
                            strStatus = ""
                        End If
                    Else
                        IndiceRiga = 0
                        strStatus = ",00"
                    End If

                    e.Graphics.DrawString(Principale.IVA3.Text & "%", font2, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(Imp3 & strStatus, font2, Brushes.Black, 210 - (Int(ImponibileIVA3Str.ToString.Length) * 5) + IndiceRiga, 917)

                    Iva3 = (Imp3 - Imp3tmp) / 100 * Principale.IVA3.Text
                    Iva3 = Math.Round(Iva3, 2, MidpointRounding.AwayFromZero)
                    Dim Imposta3Str As String = Iva3.ToString().Substring(0, (Iva3.ToString.IndexOf(",") + 2))
                    If UBound(Split(Iva3, ",")) = 1 Then
                        If Iva3.ToString.LastIndexOf(",") = Iva3.ToString.Length - 2 Then
                            IndiceRiga = 10
                            strStatus = "0"
                        ElseIf Imposta3Str.LastIndexOf(",") = Imposta3Str.Length - 1 Then
                            IndiceRiga = 20
                            strStatus = "00"
                        Else
                            strStatus = ""
                        End If
                    Else
                        IndiceRiga = 0
                        strStatus = ",00"
                    End If
                    e.Graphics.DrawString(Iva3 & strStatus, font2, Brushes.Black, 300 - (Int(Imposta3Str.ToString.Length) * 5) + IndiceRiga, 917)


                    Dim ImponibileIVA4Str As String = Imp4.ToString.Substring(0, (Imp4.ToString.IndexOf(",") + 2))
                    If UBound(Split(ImponibileIVA4Str, ",")) = 1 Then
                        If Imp4.ToString.LastIndexOf(",") = Imp4.ToString.Length - 2 Then
                            IndiceRiga = 10
                            strStatus = "0"
                        ElseIf ImponibileIVA4Str.LastIndexOf(",") = ImponibileIVA4Str.Length - 1 Then
                            IndiceRiga = 20
                            strStatus = "00"
                        Else
                            strStatus = ""
                        End If
                    Else
                        IndiceRiga = 0
                        strStatus = ",00"
                    End If

                    e.Graphics.DrawString(Principale.IVA4.Text & "%", font2, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(Imp4 & strStatus, font2, Brushes.Black, 210 - (Int(ImponibileIVA4Str.ToString.Length) * 5) + IndiceRiga, 939)

                    Iva4 = (Imp4 - Imp4tmp) / 100 * Principale.IVA4.Text
                    Iva4 = Math.Round(Iva4, 2, MidpointRounding.AwayFromZero)
                    Dim Imposta4Str As String = Iva4.ToString.Substring(0, (Iva4.ToString.IndexOf(",") + 2))
                    If UBound(Split(Iva4, ",")) = 1 Then
                        If Iva4.ToString.LastIndexOf(",") = Iva4.ToString.Length - 2 Then
                            IndiceRiga = 10
                            strStatus = "0"
                        ElseIf Imposta4Str.LastIndexOf(",") = Imposta4Str.Length - 1 Then
                            IndiceRiga = 20
                            strStatus = "00"
                        Else
                            strStatus = ""
                        End If
                    Else
                        IndiceRiga = 0
                        strStatus = ",00"
                    End If
                    e.Graphics.DrawString(Iva4 & strStatus, font2, Brushes.Black, 300 - (Int(Imposta4Str.ToString.Length) * 5) + IndiceRiga, 939)


                End If
            Next

            ' The discount total is rebuilt from the four per-rate sums, so discounts on rows
            ' whose rate matched none of the four are left out.
            ScontoT = Math.Round(Imp1tmp + Imp2tmp + Imp3tmp + Imp4tmp, 2, MidpointRounding.AwayFromZero)


            TotaleDoc = ScontoT.ToString.Substring(0, (ScontoT.ToString.IndexOf(",") + 2))

            If UBound(Split(ScontoT, ",")) = 1 Then
                If ScontoT.ToString.LastIndexOf(",") = ScontoT.ToString.Length - 2 Then
                    IndiceRiga = 10
                    strStatus = "0"
                ElseIf TotaleDoc.LastIndexOf(",") = TotaleDoc.Length - 1 Then
                    IndiceRiga = 20
                    strStatus = "00"
                Else
                    strStatus = ""
                End If
            Else
                IndiceRiga = 0
                strStatus = ",00"
            End If

            e.Graphics.DrawString(ScontoT & strStatus, font2, Brushes.Black, 250 - (Int(TotaleDoc.ToString.Length) * 5) + IndiceRiga, 807)

            ' The taxable total is the sum of the four rounded per-rate sums and is drawn on the
            ' same line as the discount total, to its left.
            Totale = Math.Round(Imp1 + Imp2 + Imp3 + Imp4, 2, MidpointRounding.AwayFromZero)

            iva = Totale.ToString.Substring(0, (Totale.ToString.IndexOf(",") + 2))
            If UBound(Split(Totale, ",")) = 1 Then
                If Totale.ToString.LastIndexOf(",") = Totale.ToString.Length - 2 Then
                    IndiceRiga = 10
                    strStatus = "0"
                ElseIf iva.LastIndexOf(",") = iva.Length - 1 Then
                    IndiceRiga = 20
                    strStatus = "00"
                Else
                    strStatus = ""
                End If
            Else
                IndiceRiga = 0
                strStatus = ",00"
            End If

            e.Graphics.DrawString(Totale & strStatus, font2, Brushes.Black, 90 - (Int(iva.ToString.Length) * 5) + IndiceRiga, 807)


            ' Net amount is taxable total - discounts + the three fee boxes. Multiplying the text
            ' by 1 forces numeric conversion; an empty box counts as 0. A non-numeric box raises
            ' an error and jumps to L2 before the totals below are drawn.
            ScontoT = Totale - ScontoT + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ScontoT = Math.Round(ScontoT, 2, MidpointRounding.AwayFromZero)

            Dim SCStr As String = ScontoT.ToString.Substring(0, (ScontoT.ToString.IndexOf(",") + 2))
            If UBound(Split(ScontoT, ",")) = 1 Then
                If ScontoT.ToString.LastIndexOf(",") = ScontoT.ToString.Length - 2 Then
                    IndiceRiga = 10
                    strStatus = "0"
                ElseIf SCStr.LastIndexOf(",") = SCStr.Length - 1 Then
                    IndiceRiga = 20
                    strStatus = "00"
                Else
                    strStatus = ""
                End If
            Else
                IndiceRiga = 0
                strStatus = ",00"
            End If
            e.Graphics.DrawString(ScontoT & strStatus, font2, Brushes.Black, 700 - (Int(ScontoT.ToString.Length) * 5) + IndiceRiga, 807)


            ' Iva1 is reused to hold the total tax of all four rates.
            Iva1 = Math.Round(Iva1 + Iva2 + Iva3 + Iva4, 2, MidpointRounding.AwayFromZero)

            Dim TOTAL As String = Iva1.ToString.Substring(0, (Iva1.ToString.IndexOf(",") + 2))
            If UBound(Split(Iva1, ",")) = 1 Then
                If Iva1.ToString.LastIndexOf(",") = Iva1.ToString.Length - 2 Then
                    IndiceRiga = 10
                    strStatus = "0"
                ElseIf TOTAL.LastIndexOf(",") = TOTAL.Length - 1 Then
                    IndiceRiga = 20
                    strStatus = "00"
                Else
                    strStatus = ""
                End If
            Else
                IndiceRiga = 0
                strStatus = ",00"
            End If

            e.Graphics.DrawString(Iva1 & strStatus, font2, Brushes.Black, 595 - (Int(TOTAL.ToString.Length) * 5) + IndiceRiga, 840)

            Dim impostaTotaleDocumento As Object = ScontoT + Iva1
            ' The figure printed as the document total is read from DataGridView3 at column 1, row
            ' 0, not from the sums above.
            impostaTotaleDocumento = DataGridView3.Item(1, 0).Value


            ' Only the one-comma test is applied here: a value with a comma gets no padding and
            ' shifts 20 right, and anything else gets ",00" appended.
            If UBound(Split(impostaTotaleDocumento, ",")) = 1 Then
                IndiceRiga = 20
                strStatus = ""
            Else
                IndiceRiga = 0
                strStatus = ",00"
            End If

            e.Graphics.DrawString(impostaTotaleDocumento & strStatus, font2, Brushes.Black, 700 - (Int(impostaTotaleDocumento.ToString.Length) * 5) + IndiceRiga, 840)


            ' The fee boxes are printed as typed and padded by the same rules; an empty box splits
            ' into a single element and therefore prints as ",00".
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    IndiceRiga = 10
                    strStatus = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    IndiceRiga = 20
                    strStatus = "00"
                Else
                    strStatus = ""
                End If
            Else
                IndiceRiga = 0
                strStatus = ",00"
            End If

            e.Graphics.DrawString(TextBox15.Text & strStatus, font2, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    IndiceRiga = 10
                    strStatus = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    IndiceRiga = 20
                    strStatus = "00"
                Else
                    strStatus = ""
                End If
            Else
                IndiceRiga = 0
                strStatus = ",00"
            End If

            e.Graphics.DrawString(TextBox16.Text & strStatus, font2, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    IndiceRiga = 10
                    strStatus = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    IndiceRiga = 20
                    strStatus = "00"
                Else
                    strStatus = ""
                End If
            Else
                IndiceRiga = 0
                strStatus = ",00"
            End If

            e.Graphics.DrawString(TextBox17.Text & strStatus, font2, Brushes.Black, 430, 840)


            ' On the last page the print job stops and the counters are rewound so the next print
            ' of this form begins at page one.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 0
            ' NumeroRighe is recounted with the same 35-character chunk rule used for wrapping, so
            ' a 10-character description counts 1 line and an 80-character one counts 3.
            For x As Integer = 0 To DataGridView1.Rows.Count - 1

                NumeroRighe += Int(DataGridView1.Rows(x).Cells(3).Value.ToString.Length / 35) + 1
            Next

            ' The 0.01 keeps an exact multiple from adding a page: 40 rows at 20 per page give
            ' Int(2.99) = 2, while 41 rows give Int(3.04) = 3. An empty grid still gives 1 page.
            NumPagine = Math.Max(1, Int(1 + (NumeroRighe / RigheAssegnatePerPagina - 0.01)))


            ' RIGHEfatte and RigaI return to the first grid row for the next run.
            RIGHEfatte = 0
            RigaI = 0
        Else
            ' More lines remain, so another page is requested and the page number advanced; STARTC
            ' and ENDC keep their values for the next call.
            e.HasMorePages = True
            NumPagParziale += 1
        End If

        ' Normal completion also passes through L2, so the cleanup below runs on both paths.
        GoTo L2

L2:

        ' Err.Number is non-zero only when an error brought control here; the position counters
        ' are then reset so a retry starts at page one.
        If Err.Number Then
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RIGHEfatte = 0
            RigaI = 0
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim erfile As String = Application.StartupPath & "\Error.log"
            ' Appends a line with the date, time, error number and description to Error.log in the
            ' application folder; AppendAllText creates the file if it does not exist.
            File.AppendAllText(erfile, DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

        ' Closes the reader only if an error left it open, then releases the six fonts created for
        ' this page.
        If Rd IsNot Nothing AndAlso Not Rd.IsClosed Then Rd.Close()
        font.Dispose()
        font2.Dispose()
        FontGrassetto.Dispose()
        Fontgrassetto2.Dispose()
        Fontgrassetto3.Dispose()
        Fontgrassetto4.Dispose()

    End Sub



    ''' <summary>
    ''' The connection string is built when the form instance is created, taking the database path
    ''' from Principale.TextBox5, so later edits to that box do not reach this form.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' The page being printed, starting at 1 and reset to 1 after the last page or an error.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' The total number of pages, compared with NumPagParziale to find the last page.
    ''' </summary>
    Dim NumPagine As Integer
    ''' <summary>
    ''' Index of the next DataGridView1 row to print; it keeps counting across pages.
    ''' </summary>
    Dim RigaI As Integer
    ''' <summary>
    ''' Start of the current page's logical-line range; ENDC of one page becomes STARTC of the next.
    ''' </summary>
    Dim STARTC As Integer
    ''' <summary>
    ''' End of the current page's logical-line range, exclusive.
    ''' </summary>
    Dim ENDC As Integer
    ''' <summary>
    ''' Lines per page, used for both the page ranges and the vertical offset, so it must stay
    ''' constant during a print run.
    ''' </summary>
    Dim RigheAssegnatePerPagina As Integer
    ''' <summary>
    ''' Logical lines printed so far, including the extra lines from wrapped descriptions.
    ''' </summary>
    Dim RIGHEfatte As Integer
    ''' <summary>
    ''' Total logical lines of the grid: one per row plus one per extra 35-character chunk.
    ''' </summary>
    Dim NumeroRighe As Integer
End Class
