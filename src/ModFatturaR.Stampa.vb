Partial Public Class ModFatturaR
    Inherits Form

    ''' <summary>
    ''' Draws one page of the invoice each time the print engine raises PrintPage. The page gets the
    ''' recipient header from the database, the issuer block from the form, a window of grid rows,
    ''' and on the last page the VAT summary and totals. The window and page counters live in form
    ''' fields (STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe, RIGHEfatte). The last page
    ''' resets them, so the next print job begins again from page 1.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Until the handler switch below, a failing Open or image draw is skipped silently and the
        ' page carries on without it.
        On Error Resume Next
        Dim cmd As New OleDb.OleDbCommand
        Dim sql As String
        ' The connection is opened only when closed and is left open after the page, so later
        ' PrintPage calls reuse it.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        cmd.Connection = objConnection
        ' a holds the extra x offset and TestoRiga the decimal padding suffix. Every amount column
        ' below sets both before drawing, and each block reuses them.
        Dim a As Integer = 0
        ' Meuro is a scratch string, reassigned before every DrawString.
        Dim Meuro As String
        Dim TestoRiga As String
        Dim numfatt As Integer

        ' All six fonts are created on every page. Both the normal exit and the error handler
        ' dispose them.
        Dim FontFormData As New Font("Arial", 8)
        Dim Font10 As New Font("Arial", 10)
        Dim FontIntestaz As New Font("Arial", 11, FontStyle.Bold)
        Dim Font15 As New Font("Arial", 10)
        Dim Font20 As New Font("Arial", 16, FontStyle.Bold)
        Dim Font7 As New Font("Arial", 7, FontStyle.Bold)

        ' The background form image is drawn first so all text lands on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here any error jumps to VediErrore. HasMorePages then keeps its default of False,
        ' so printing stops after this page, and the paging fields are not reset.
        On Error GoTo VediErrore

        'Intestizione Cliente
        'num+anno
        sql = "SELECT ID FROM FattureR WHERE (Numero=? AND Anno=? AND Numerazione ='')"
        ' OLE DB parameters are positional: the number must be added before the year to match the
        ' two "?" in order.
        Dim cmd1 As New OleDb.OleDbCommand(sql, objConnection)
        ' The two "?" placeholders are filled from ComboBox7, then ComboBox1. ComboBox1 also
        ' supplies the year of the printed date.
        cmd1.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd1.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim rs2 As OleDb.OleDbDataReader
        rs2 = cmd1.ExecuteReader()
        ' When no invoice matches, Read returns False and reading column 0 raises. Control then
        ' goes to VediErrore with only the background drawn.
        rs2.Read()
        ' Only the first matching row is read. Its ID keys the header lookup below.
        numfatt = rs2(0)
        rs2.Close()

        ' numfatt is an Integer, so only digits are concatenated into this query.
        sql = "Select * FROM IntestazioneFatturaR Where Fattura=" & numfatt
        Dim cmd12 As New OleDb.OleDbCommand(sql, objConnection)
        Dim rs3 As OleDb.OleDbDataReader
        rs3 = cmd12.ExecuteReader()
        rs3.Read()
        ' SELECT * is read by column position. Reordering the table's columns moves every printed
        ' header field.
        Meuro = rs3(1).ToString
        ' The recipient block sits at x 450 and steps down 20 units per line: 40, 60, 80, and 100
        ' for the optional registration line.
        e.Graphics.DrawString(Meuro, FontIntestaz, Brushes.Black, 450, 40)
        Meuro = "Via " & rs3(2).ToString & " N° " & rs3(3).ToString
        e.Graphics.DrawString(Meuro, FontIntestaz, Brushes.Black, 450, 60)
        ' Three columns are joined with " - " after the CAP prefix. Empty columns still leave
        ' their separators.
        Meuro = "CAP " & rs3(4).ToString & " - " & rs3(5).ToString & " - " & rs3(6).ToString
        e.Graphics.DrawString(Meuro, FontIntestaz, Brushes.Black, 450, 80)

        Meuro = rs3(7).ToString
        ' Columns 7 and 8 share the y = 175 row with the invoice number, date and page counter.
        ' Column 8 uses the smaller 8-point font.
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 505, 175) 'CF DEST.
        Meuro = rs3(8).ToString
        e.Graphics.DrawString(Meuro, FontFormData, Brushes.Black, 640, 175) 'CF DEST.
        ' The health registration line is printed only when that column has text.
        If rs3(9).ToString <> "" Then
            Meuro = "Reg. Sanità N° " & rs3(9).ToString
            e.Graphics.DrawString(Meuro, FontIntestaz, Brushes.Black, 450, 100)
        End If
        ' rs3 is closed here, so the error handler's IsClosed check skips it on later failures.
        rs3.Close()

        ' The issuer block comes straight from form text boxes, at x 40 and y 20, 45, 70, 95 (25
        ' units apart).
        Meuro = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 40, 20)
        Meuro = TextBox4.Text & "   N° " & TextBox5.Text
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 40, 45)
        Meuro = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 40, 70)
        Meuro = "Piva " & TextBox8.Text & " - CF " & TextBox9.Text
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 40, 95)

        ' The date string is day/month/year and is converted to Date under the current culture.
        Dim Data As Date = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        ' The label, number, date and page counter all share y = 175.
        Meuro = "Fattura"
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 40, 175) 'Num.Fatt
        ' A single space, not an empty string, means "no suffix". With a suffix the number prints
        ' as number/suffix.
        If ComboBox10.Text <> " " Then
            Meuro = TextBox24.Text & "/" & ComboBox10.Text
        Else
            Meuro = TextBox24.Text
        End If

        ' Rough right alignment, shifting 5 units left per character. For a 3-character number, x
        ' = 210 - 15 = 195.
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 210 - TextBox24.Text.Length * 5, 175) 'Num.Fatt

        ' Assigning the Date to a String uses the current culture's short date. A midnight Date
        ' converts without a time part.
        Meuro = Data
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 280, 175) 'DATA
        ' For the second page of three this prints "2/3".
        Meuro = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 375, 175)

        Meuro = ComboBox4.Text
        e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 40, 240)
        ' The "N° sc" line is printed above ComboBox4's line only when TextBox23 has text.
        If TextBox23.Text <> "" Then
            Meuro = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 40, 205)
        End If
        ' The exemption line at y 963 falls below the four VAT summary rows (873 to 939).
        If ComboBox6.Visible = True Then
            Meuro = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(Meuro, Font10, Brushes.Black, 40, 963)
        End If

        ' STARTC and ENDC are form-level and persist across PrintPage calls. For 45 rows they give
        ' 0-19, 20-39, then 40-44 on the last page.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ' Twenty rows per page matches the 20 * 25 = 500 units subtracted from y for each
            ' earlier page.
            ENDC = ENDC + 20
        End If

        ' The row's y position is 280 + k * 25 - (page - 1) * 500. For k = 23 on page 2 that gives
        ' 355, the fourth slot.
        For k As Integer = STARTC To ENDC - 1
            ' This holds while fewer than NumeroRighe rows have been drawn. RIGHEfatte counts rows
            ' drawn across all pages.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                'Descrizione
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(0).Value & " " & DataGridView1.Rows(k).Cells(1).Value, Font10, Brushes.Black, 460 - Int(DataGridView1.Rows(k).Cells(1).Value.ToString.Length) * 5, 280 + k * 25 - (((NumPagParziale) - 1) * 20 * 25)) 'Descrizionecella
                'PESO
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(2).Value, Font10, Brushes.Black, 40, 280 + k * 25 - (((NumPagParziale) - 1) * 20 * 25)) 'CODICE ARTICOLO
                ' U.M.
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(3).Value, Font10, Brushes.Black, 148, 280 + k * 25 - (((NumPagParziale) - 1) * 20 * 25)) 'CODICE quantità
                'Quantità
                If UBound(Split(DataGridView1.Rows(k).Cells(4).Value.ToString, ",")) = 1 Then
                    ' A quantity with exactly one comma prints as typed and is shifted 20 right.
                    ' Any other text gets ",00" appended. For example, "3" prints "3,00" at 580 -
                    ' 5 = 575, and "2,5" prints "2,5" at 580 - 15 + 20 = 585. The description
                    ' above uses the same idea but shifts only by the length of cell 1.
                    a = 20
                    TestoRiga = ""
                Else
                    a = 0
                    TestoRiga = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(4).Value & TestoRiga, Font10, Brushes.Black, 580 - Int(DataGridView1.Rows(k).Cells(4).Value.ToString.Length) * 5 + a, 280 + k * 25 - (((NumPagParziale) - 1) * 20 * 25)) 'CODICE "Price"
                '/// Prezzo
                If UBound(Split(DataGridView1.Rows(k).Cells(5).Value.ToString, ",")) = 1 Then
                    ' The price column uses the same rule as quantity, anchored at x 700.
                    a = 20
                    TestoRiga = ""
                Else
                    a = 0
                    TestoRiga = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(k).Cells(5).Value & TestoRiga, Font10, Brushes.Black, 700 - Int(DataGridView1.Rows(k).Cells(5).Value.ToString.Length) * 5 + a, 280 + k * 25 - (((NumPagParziale) - 1) * 20 * 25)) 'CODICE "Price"
                ' Setting the count to the index after the drawn row keeps the guard above
                ' counting across pages. After page 1 of 45 rows it holds 20.
                RIGHEfatte = k + 1
            End If
        Next


        ' Totals are drawn only on the last page.
        If NumPagParziale = NumPagine Then
            ' Column 5 is summed per rate into IVATot1/iva2/iva3/iva4, and column 7 into
            ' ImportoTot1 to ImportoTot4. Column 6 selects the bucket.
            Dim IVATot1 As Double = 0, iva2 As Double = 0, iva3 As Double = 0, iva4 As Double = 0
            Dim Imp1 As String, Imp2 As String, Imp3 As String, Imp4 As String
            Dim ImportoTot1 As Double = 0, ImportoTot2 As Double = 0, ImportoTot3 As Double = 0, ImportoTot4 As Double = 0
            Dim ImpTot1 As Double = 0, ImpTot2 As Double = 0, ImpTot3 As Double = 0, ImpTot4 As Double = 0
            Dim ImTot2 As String, ImTot4 As String

            Dim ImposteImp3 As String
            Dim ImpTot As Double = 0
            Dim ImposteImp4 As String
            Dim TotFatt As String = ""
            Dim TotFattcontributi As String = ""
            Dim ImposteTotale As Double
            Dim ImpIvaTot
            Dim TOTALE As Double
            ' The sums run over every grid row, not just this page's rows.
            For k As Integer = 0 To DataGridView1.RowCount - 1
                ' The rate text is matched against FIVA1 to FIVA4 in order, and the first match
                ' wins. If two rates are equal, rows go only to the earlier bucket. A row matching
                ' none lands in no bucket.
                Select Case DataGridView1.Rows(k).Cells(6).Value.ToString
                    Case FIVA1 : IVATot1 = IVATot1 + DataGridView1.Rows(k).Cells(5).Value : ImportoTot1 = ImportoTot1 + DataGridView1.Rows(k).Cells(7).Value
                    Case FIVA2 : iva2 = iva2 + DataGridView1.Rows(k).Cells(5).Value : ImportoTot2 = ImportoTot2 + DataGridView1.Rows(k).Cells(7).Value
                    Case FIVA3 : iva3 = iva3 + DataGridView1.Rows(k).Cells(5).Value : ImportoTot3 = ImportoTot3 + DataGridView1.Rows(k).Cells(7).Value
                    Case FIVA4 : iva4 = iva4 + DataGridView1.Rows(k).Cells(5).Value : ImportoTot4 = ImportoTot4 + DataGridView1.Rows(k).Cells(7).Value
                End Select
                ' This running total includes unmatched rows. It is overwritten after the loop by
                ' the sum of the four buckets, so unmatched rows do not reach the printed amount.
                ImpTot = ImpTot + DataGridView1.Rows(k).Cells(7).Value
                ' The summary block is drawn once, when k reaches ENDC - 1. On the last page ENDC
                ' equals NumeroRighe, so every row has been summed by then.
                If k = ENDC - 1 Then
                    ' Only the printed per-rate sums are rounded. ImportoTot1 to ImportoTot4 stay
                    ' unrounded for the tax formula below.
                    IVATot1 = Math.Round(IVATot1, 2, MidpointRounding.AwayFromZero)
                    iva2 = Math.Round(iva2, 2, MidpointRounding.AwayFromZero)
                    iva3 = Math.Round(iva3, 2, MidpointRounding.AwayFromZero)
                    iva4 = Math.Round(iva4, 2, MidpointRounding.AwayFromZero)
                    ' This keeps the text up to one digit past the comma, e.g. "12,345" becomes
                    ' "12,3". One digit after the comma in the full value pads "0" and shifts 10; a
                    ' trailing comma pads "00" and shifts 20; no comma appends ",00".
                    Imp1 = IVATot1.ToString.Substring(0, IVATot1.ToString.IndexOf(",") + 2)
                    ' The comma tests assume the current culture writes decimals with a comma.
                    ' With no comma, IndexOf gives -1 and Imp1 is just the first character. For
                    ' example, 150 gives Imp1 "1" and prints "150,00" at 210 - 5 = 205. A value of
                    ' 12,5 gives "12,50" at 210 - 20 + 10 = 200.
                    If UBound(Split(IVATot1, ",")) = 1 Then
                        If IVATot1.ToString.LastIndexOf(",") = IVATot1.ToString.Length - 2 Then
                            a = 10
                            TestoRiga = "0"
                        ElseIf Imp1.LastIndexOf(",") = Imp1.Length - 1 Then
                            a = 20
                            TestoRiga = "00"
                        Else
                            TestoRiga = ""
                        End If
                    Else
                        a = 0
                        TestoRiga = ",00"
                    End If
                    ' The first rate's label carries the exemption reason chosen in ComboBox6.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, Font10, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(IVATot1 & TestoRiga, Font10, Brushes.Black, 210 - Int(Imp1.ToString.Length) * 5 + a, 873)
                    ' The offset is cleared so the zero tax of the first rate is placed without
                    ' the shift left by the sum above.
                    a = 0
                    ' The tax for the first rate is always printed as "0,00".
                    ImpTot1 = "0,00"
                    ' ImpTot1 holds 0 after the string assignment, so this prints "0" & ",00" =
                    ' "0,00" at 300 - 5 = 295.
                    e.Graphics.DrawString(ImpTot1 & ",00", Font10, Brushes.Black, 300 - Int(ImpTot1.ToString.Length) * 5 + a, 873)

                    ' Rate 2 repeats the first rate's formatting, 22 units lower at y 895. Rates 3
                    ' and 4 follow at 917 and 939.
                    Imp2 = iva2.ToString.Substring(0, iva2.ToString.IndexOf(",") + 2)
                    If UBound(Split(iva2, ",")) = 1 Then
                        If iva2.ToString.LastIndexOf(",") = iva2.ToString.Length - 2 Then
                            a = 10
                            TestoRiga = "0"
                        ElseIf Imp2.LastIndexOf(",") = Imp2.Length - 1 Then
                            a = 20
                            TestoRiga = "00"
                        Else
                            TestoRiga = ""
                        End If
                    Else
                        a = 0
                        TestoRiga = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", Font10, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(iva2 & TestoRiga, Font10, Brushes.Black, 210 - Int(Imp2.ToString.Length) * 5 + a, 895)
                    ' For example, (122 - 22) / 100 * 22 = 22.
                    ImpTot2 = (iva2 - ImportoTot2) / 100 * FIVA2
                    ' Away-from-zero rounding turns 0,125 into 0,13, where banker's rounding would
                    ' give 0,12.
                    ImpTot2 = Math.Round(ImpTot2, 2, MidpointRounding.AwayFromZero)
                    ' The truncated text, not the full value, sets the leftward shift of the tax
                    ' column at x 300.
                    ImTot2 = ImpTot2.ToString.Substring(0, ImpTot2.ToString.IndexOf(",") + 2)
                    If UBound(Split(ImpTot2, ",")) = 1 Then
                        If ImpTot2.ToString.LastIndexOf(",") = ImpTot2.ToString.Length - 2 Then
                            a = 10
                            TestoRiga = "0"
                        ElseIf ImTot2.LastIndexOf(",") = ImTot2.Length - 1 Then
                            a = 20
                            TestoRiga = "00"
                        Else
                            TestoRiga = ""
                        End If
                    Else
                        a = 0
                        TestoRiga = ",00"
                    End If
                    e.Graphics.DrawString(ImpTot2 & TestoRiga, Font10, Brushes.Black, 300 - Int(ImTot2.ToString.Length) * 5 + a, 895)

                    Imp3 = iva3.ToString.Substring(0, iva3.ToString.IndexOf(",") + 2)
                    If UBound(Split(iva3, ",")) = 1 Then
                        If iva3.ToString.LastIndexOf(",") = iva3.ToString.Length - 2 Then
                            a = 10
                            TestoRiga = "0"
                        ElseIf Imp3.LastIndexOf(",") = Imp3.Length - 1 Then
                            a = 20
                            TestoRiga = "00"
                        Else
                            TestoRiga = ""
                        End If
                    Else
                        a = 0
                        TestoRiga = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", Font10, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(iva3 & TestoRiga, Font10, Brushes.Black, 210 - Int(Imp3.ToString.Length) * 5 + a, 917)
                    ' This is the same tax formula as rate 2. A bucket with no rows gives (0 - 0)
                    ' / 100 * rate = 0.
                    ImpTot3 = (iva3 - ImportoTot3) / 100 * FIVA3
                    ImpTot3 = Math.Round(ImpTot3, 2, MidpointRounding.AwayFromZero)
                    Dim ImTot3 As String = ImpTot3.ToString.Substring(0, ImpTot3.ToString.IndexOf(",") + 2)
                    If UBound(Split(ImpTot3, ",")) = 1 Then
                        If ImpTot3.ToString.LastIndexOf(",") = ImpTot3.ToString.Length - 2 Then
                            a = 10
                            TestoRiga = "0"
                        ElseIf ImTot3.LastIndexOf(",") = ImTot3.Length - 1 Then
                            a = 20
                            TestoRiga = "00"
                        Else
                            TestoRiga = ""
                        End If
                    Else
                        a = 0
                        TestoRiga = ",00"
                    End If
                    e.Graphics.DrawString(ImpTot3 & TestoRiga, Font10, Brushes.Black, 300 - Int(ImTot3.ToString.Length) * 5 + a, 917)
                    Imp4 = iva4.ToString.Substring(0, iva4.ToString.IndexOf(",") + 2)
                    ' This tests the truncated Imp4 rather than iva4. Imp4 contains a comma
                    ' exactly when iva4's text does, so the branch chosen matches the other rates.
                    If UBound(Split(Imp4, ",")) = 1 Then
                        If iva4.ToString.LastIndexOf(",") = iva4.ToString.Length - 2 Then
                            a = 10
                            TestoRiga = "0"
                        ElseIf Imp4.LastIndexOf(",") = Imp4.Length - 1 Then
                            a = 20
                            TestoRiga = "00"
                        Else
                            TestoRiga = ""
                        End If
                    Else
                        a = 0
                        TestoRiga = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", Font10, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(iva4 & TestoRiga, Font10, Brushes.Black, 210 - Int(Imp4.ToString.Length) * 5 + a, 939) 'Totale imp 4
                    ' The tax is rounded before its text is taken, so the padding rules see at
                    ' most two decimals.
                    ImpTot4 = (iva4 - ImportoTot4) / 100 * FIVA4
                    ImpTot4 = Math.Round(ImpTot4, 2, MidpointRounding.AwayFromZero)
                    ImTot4 = ImpTot4.ToString.Substring(0, ImpTot4.ToString.IndexOf(",") + 2)
                    If UBound(Split(ImpTot4, ",")) = 1 Then
                        If ImpTot4.ToString.LastIndexOf(",") = ImpTot4.ToString.Length - 2 Then
                            a = 10
                            TestoRiga = "0"
                        ElseIf ImTot4.LastIndexOf(",") = ImTot4.Length - 1 Then
                            a = 20
                            TestoRiga = "00"
                        Else
                            TestoRiga = ""
                        End If
                    Else
                        a = 0
                        TestoRiga = ",00"
                    End If
                    e.Graphics.DrawString(ImpTot4 & TestoRiga, Font10, Brushes.Black, 300 - Int(ImTot4.ToString.Length) * 5 + a, 939)
                End If
            Next
            ' The bucket sums, rounded once, are printed near x 250 on the y = 807 line.
            ImpTot = Math.Round(ImportoTot1 + ImportoTot2 + ImportoTot3 + ImportoTot4, 2, MidpointRounding.AwayFromZero)
            ImposteImp4 = ImpTot.ToString.Substring(0, ImpTot.ToString.IndexOf(",") + 2)
            If UBound(Split(ImpTot, ",")) = 1 Then
                If ImpTot.ToString.LastIndexOf(",") = ImpTot.ToString.Length - 2 Then
                    a = 10
                    TestoRiga = "0"
                ElseIf ImposteImp4.LastIndexOf(",") = ImposteImp4.Length - 1 Then
                    a = 20
                    TestoRiga = "00"
                Else
                    TestoRiga = ""
                End If
            Else
                a = 0
                TestoRiga = ",00"
            End If
            e.Graphics.DrawString(ImpTot & TestoRiga, Font10, Brushes.Black, 250 - Int(ImposteImp4.ToString.Length) * 5 + a, 807)
            ' ImpIvaTot is declared without a type, so it holds the rounded Double as Object. It
            ' includes the first rate's column-5 sum.
            ImpIvaTot = Math.Round(IVATot1 + iva2 + iva3 + iva4, 2, MidpointRounding.AwayFromZero)
            TotFatt = ImpIvaTot.ToString.Substring(0, ImpIvaTot.ToString.IndexOf(",") + 2)
            If UBound(Split(ImpIvaTot, ",")) = 1 Then
                If ImpIvaTot.ToString.LastIndexOf(",") = ImpIvaTot.ToString.Length - 2 Then
                    a = 10
                    TestoRiga = "0"
                ElseIf TotFatt.LastIndexOf(",") = TotFatt.Length - 1 Then
                    a = 20
                    TestoRiga = "00"
                Else
                    TestoRiga = ""
                End If
            Else
                a = 0
                TestoRiga = ",00"
            End If
            e.Graphics.DrawString(ImpIvaTot & TestoRiga, Font10, Brushes.Black, 90 - Int(TotFatt.ToString.Length) * 5 + a, 807)
            'Somma imponibile
            TOTALE = ((ImpIvaTot) - (ImpTot)) + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            TOTALE = Math.Round(TOTALE, 2, MidpointRounding.AwayFromZero)
            TotFattcontributi = TOTALE.ToString.Substring(0, TOTALE.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALE, ",")) = 1 Then
                If TOTALE.ToString.LastIndexOf(",") = TOTALE.ToString.Length - 2 Then
                    a = 10
                    TestoRiga = "0"
                ElseIf TotFattcontributi.LastIndexOf(",") = TotFattcontributi.Length - 1 Then
                    a = 20
                    TestoRiga = "00"
                Else
                    TestoRiga = ""
                End If
            Else
                a = 0
                TestoRiga = ",00"
            End If
            ' The shift here uses the full text length of TOTALE rather than its truncated form.
            e.Graphics.DrawString(TOTALE & TestoRiga, Font10, Brushes.Black, 700 - Int(TOTALE.ToString.Length) * 5 + a, 807)
            ' ImpTot1 is always 0, so this total equals the sum of the rate 2 to 4 taxes.
            ImposteTotale = Math.Round(ImpTot1 + ImpTot2 + ImpTot3 + ImpTot4, 2, MidpointRounding.AwayFromZero)
            ImposteImp3 = ImposteTotale.ToString.Substring(0, ImposteTotale.ToString.IndexOf(",") + 2)
            If UBound(Split(ImposteTotale, ",")) = 1 Then
                If ImposteTotale.ToString.LastIndexOf(",") = ImposteTotale.ToString.Length - 2 Then
                    a = 10
                    TestoRiga = "0"
                ElseIf ImposteImp3.LastIndexOf(",") = ImposteImp3.Length - 1 Then
                    a = 20
                    TestoRiga = "00"
                Else
                    TestoRiga = ""
                End If
            Else
                a = 0
                TestoRiga = ",00"
            End If
            e.Graphics.DrawString(ImposteTotale & TestoRiga, Font10, Brushes.Black, 595 - Int(ImposteImp3.ToString.Length) * 5 + a, 840) 'TOTALE IVA

            'Totale DOCUMENTO
            Dim TotaleDocum As Object = ((TOTALE) + (ImposteTotale))

            ' The printed document total is the value in column 1, row 0 of DataGridView3.
            TotaleDocum = (DataGridView3.Item(1, 0).Value)
            ' The grid value is padded like the item rows: exactly one comma prints as is with a
            ' 20 shift, otherwise ",00" is added.
            If UBound(Split(TotaleDocum, ",")) = 1 Then
                a = 20
                TestoRiga = ""
            Else
                a = 0
                TestoRiga = ",00"
            End If
            e.Graphics.DrawString(TotaleDocum & TestoRiga, Font10, Brushes.Black, 700 - Int(TotaleDocum.ToString.Length) * 5 + a, 840) 'TOTALE

            ' The three extra amounts are drawn at fixed x positions (100, 250, 430), so only the
            ' suffix changes the output. For example, "5" becomes "5,00", "5,5" becomes "5,50",
            ' and "5," becomes "5,00".
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    a = 10
                    TestoRiga = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    a = 20
                    TestoRiga = "00"
                Else
                    TestoRiga = ""
                End If
            Else
                a = 0
                TestoRiga = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & TestoRiga, Font10, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    a = 10
                    TestoRiga = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    a = 20
                    TestoRiga = "00"
                Else
                    TestoRiga = ""
                End If
            Else
                a = 0
                TestoRiga = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & TestoRiga, Font10, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    a = 10
                    TestoRiga = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    a = 20
                    TestoRiga = "00"
                Else
                    TestoRiga = ""
                End If
            Else
                a = 0
                TestoRiga = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & TestoRiga, Font10, Brushes.Black, 430, 840)

            ' These resets make the next print job start again from page 1 with fresh row bounds.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            ' NumeroRighe is taken from the grid at reset time. The next job's last-page window
            ' and loop bounds depend on the grid not changing between jobs.
            NumeroRighe = DataGridView1.Rows.Count
            ' Pages of 20 rows: 40 rows give Int(2,99) = 2, 41 rows give Int(3,04) = 3, and 0 rows
            ' still give 1.
            NumPagine = Math.Max(1, CInt(Int(1 + (DataGridView1.Rows.Count / 20 - 0.01))))
            ' Clearing the drawn-row count reopens the row guard for the next job.
            RIGHEfatte = 0
        Else
            ' STARTC and ENDC are kept so the next call continues from the next row.
            e.HasMorePages = True
            ' Incrementing the page makes the next call subtract another 500 from every row's y,
            ' so row 20 lands at 280 again.
            NumPagParziale = NumPagParziale + 1
        End If
        ' These fonts are disposed here because Exit Sub skips the handler's own disposal.
        FontFormData.Dispose() : Font10.Dispose() : FontIntestaz.Dispose() : Font15.Dispose() : Font20.Dispose() : Font7.Dispose()
        ' Exit Sub stops the successful path from falling into the error label.
        Exit Sub
VediErrore:
        ' The error is shown to the user and appended to Error.log in the application folder. The
        ' timestamp is day/month/year hour:minute without zero padding.
        If Err.Number <> 0 Then
            ' The message text reads Err.Number and the form's Name. A handler in a PrintPage
            ' event cannot set HasMorePages afterward, so the job ends after this page.
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        ' A reader never assigned is Nothing, and one already closed is skipped, so only readers
        ' still open are closed here. The connection itself stays open.
        If rs2 IsNot Nothing AndAlso Not rs2.IsClosed Then rs2.Close()
        If rs3 IsNot Nothing AndAlso Not rs3.IsClosed Then rs3.Close()
        FontFormData.Dispose() : Font10.Dispose() : FontIntestaz.Dispose() : Font15.Dispose() : Font20.Dispose() : Font7.Dispose()
    End Sub

End Class
