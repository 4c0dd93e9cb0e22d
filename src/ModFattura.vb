' Loads one stored invoice, chosen by number, year and numbering, from an OleDb database into the
' form's text boxes and two grids, and prints it page by page over a full-page background image.
' riempifattura clears the form, then reads the header, the four VAT rates, the customer and the
' lines, filling DataGridView1 with one row per line and DataGridView3 with running sums.
' PrintPage reads those same controls and grids, plus the seller heading from IntestazioneFattura,
' and draws the lines in 25-unit slots across as many pages as needed. Page and row counters live
' in form fields and carry over from one PrintPage call to the next, so riempifattura has to run
' before printing.
Imports MySql.Data.MySqlClient
Imports System.Math
Imports excel = Microsoft.Office.Interop.Excel
Imports System.IO.Path
Imports System.IO
Imports System.Drawing.Printing
Imports excel_ = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports word = Microsoft.Office.Interop.Word
Partial Public Class ModFattura
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Raised once per page. Each call draws the seller heading, the customer block and the next
    ''' run of line slots. Only the call for the last page draws the rate summary and the totals,
    ''' and then resets the counters for the next job.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until the next On Error, failures are skipped, so a missing background image or a failed
        ' open does not stop the page.
        On Error Resume Next
        Dim objCommand As New OleDbCommand
        ' The connection is opened only when it is closed and is left open afterwards; every query
        ' below shares it.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCommand.Connection = objConnection
        Dim Sql As String
        Dim RagSociale As String
        Dim Aggiustamento As Integer = 0
        Dim Div As String
        Dim ft_14 As New Font("Arial", 8)
        Dim ft_12 As New Font("Arial", 10)
        Dim ft_12_B As New Font("Arial", 11, FontStyle.Bold)
        Dim ft_10 As New Font("Arial", 10)
        Dim ft_20_B As New Font("Arial", 16, FontStyle.Bold)
        Dim ft_8_B As New Font("Arial", 7, FontStyle.Bold)

        ' The background fills an 800 by 1200 area from the top-left corner, so everything drawn
        ' after it lands on top.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here any error jumps to L2, which logs it and leaves HasMorePages at its default of
        ' False, so the print job ends on that page.
        On Error GoTo L2

        ' The invoice ID is found from the same three combo boxes that riempifattura uses. If no
        ' row matches, Read returns False, Item(0) raises and control goes to L2.
        Sql = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione =?)"
        Dim objCommand1 As New OleDbCommand(Sql, objConnection)
        objCommand1.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        objCommand1.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        objCommand1.Parameters.AddWithValue("@Numerazione", ComboBox10.Text)
        Dim objDataReader1 As OleDbDataReader
        objDataReader1 = objCommand1.ExecuteReader
        objDataReader1.Read()
        Dim IDFF As Integer
        IDFF = objDataReader1.Item(0)
        objDataReader1.Close()
        ' IDFF is an Integer, so joining it into the text yields a plain number.
        Sql = "Select * FROM IntestazioneFattura Where Fattura=" & IDFF
        Dim objCommand2 As New OleDbCommand(Sql, objConnection)
        Dim objDataReader2 As OleDbDataReader
        objDataReader2 = objCommand2.ExecuteReader
        objDataReader2.Read()
        ' Column 10 holds a logo file path. An empty path or a missing file selects the larger,
        ' text-only heading in the Else branch.
        Dim LogoImage As String = objDataReader2.Item(10).ToString

        If System.IO.File.Exists(LogoImage) Then
            ' The bitmap is disposed right after drawing, so the file is not held open between
            ' pages.
            Dim LogoBmp As Image = Bitmap.FromFile(LogoImage)
            ' With a logo, the seller lines use the 7-point bold font and stack 10 units apart
            ' under the image, from y 111 to 151.
            e.Graphics.DrawImage(LogoBmp, 40, 10, 200, 100)
            LogoBmp.Dispose()
            RagSociale = objDataReader2.Item(1).ToString
            e.Graphics.DrawString(RagSociale, ft_8_B, Brushes.Black, 40, 111)
            RagSociale = objDataReader2.Item(2).ToString & "   N° " & objDataReader2.Item(3).ToString
            e.Graphics.DrawString(RagSociale, ft_8_B, Brushes.Black, 40, 121)
            RagSociale = "CAP " & objDataReader2.Item(4).ToString & " - " & objDataReader2.Item(5).ToString & " - " & objDataReader2.Item(6).ToString
            e.Graphics.DrawString(RagSociale, ft_8_B, Brushes.Black, 40, 131)
            ' When both numbers are blank, the second branch prints "Piva " alone. When Piva is
            ' blank and CF is set, only the CF prints.
            If objDataReader2.Item(7).ToString.TrimEnd(" "c) <> "" And objDataReader2.Item(8).ToString.TrimEnd(" "c) <> "" Then
                RagSociale = "Piva " & objDataReader2.Item(7).ToString & " - CF " & objDataReader2.Item(8).ToString
            ElseIf objDataReader2.Item(8).ToString.TrimEnd(" "c) = "" Then
                RagSociale = "Piva " & objDataReader2.Item(7).ToString
            Else
                RagSociale = "CF " & objDataReader2.Item(8).ToString
            End If
            e.Graphics.DrawString(RagSociale, ft_8_B, Brushes.Black, 40, 141)
            ' Unlike the two tax numbers, this column is tested without trimming, so a value made
            ' of spaces still prints the line.
            If objDataReader2.Item(9).ToString <> "" Then
                RagSociale = "Reg. Sanità N° " & objDataReader2.Item(9).ToString
                e.Graphics.DrawString(RagSociale, ft_8_B, Brushes.Black, 40, 151)
            End If
        Else
            ' Without a logo, the same fields print in 11-point bold from the top of the page, 25
            ' units apart.
            RagSociale = objDataReader2.Item(1).ToString
            e.Graphics.DrawString(RagSociale, ft_12_B, Brushes.Black, 40, 20)

            RagSociale = objDataReader2.Item(2).ToString & "   N° " & objDataReader2.Item(3).ToString
            e.Graphics.DrawString(RagSociale, ft_12_B, Brushes.Black, 40, 45)

            RagSociale = "CAP " & objDataReader2.Item(4).ToString & " - " & objDataReader2.Item(5).ToString & " - " & objDataReader2.Item(6).ToString
            e.Graphics.DrawString(RagSociale, ft_12_B, Brushes.Black, 40, 70)
            If objDataReader2.Item(7).ToString.TrimEnd(" "c) <> "" And objDataReader2.Item(8).ToString.TrimEnd(" "c) <> "" Then
                RagSociale = "Piva " & objDataReader2.Item(7).ToString & " - CF " & objDataReader2.Item(8).ToString
            ElseIf objDataReader2.Item(8).ToString.TrimEnd(" "c) = "" Then
                RagSociale = "Piva " & objDataReader2.Item(7).ToString
            Else
                RagSociale = "CF " & objDataReader2.Item(8).ToString
            End If
            e.Graphics.DrawString(RagSociale, ft_12_B, Brushes.Black, 40, 95)
            If objDataReader2.Item(9).ToString <> "" Then
                RagSociale = "Reg. Sanità N° " & objDataReader2.Item(9).ToString
                e.Graphics.DrawString(RagSociale, ft_12_B, Brushes.Black, 40, 120)
            End If

        End If
        objDataReader2.Close()
        ' The customer block at x 450 comes from the form's text boxes rather than the database,
        ' so whatever the boxes hold at print time is printed.
        RagSociale = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 450, 40)
        If CheckBox3.Checked Then
            RagSociale = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        Else
            RagSociale = TextBox4.Text & " N° " & TextBox5.Text
        End If
        e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 450, 60)
        ' riempifattura fills TextBox7, TextBox3 and TextBox22 with the CAP, Città and Provincia
        ' columns, so this line reads CAP - city (province).
        RagSociale = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 450, 80)

        '''DATI
        RagSociale = TextBox8.Text
        ' riempifattura fills TextBox8 and TextBox9 with Piva and CF. The CF is drawn in the
        ' smaller 8-point font.
        e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 505, 175)

        RagSociale = TextBox9.Text
        e.Graphics.DrawString(RagSociale, ft_14, Brushes.Black, 640, 175)


        Dim DATA As Date
        ' The date is built as day/month/year text and converted using the current culture. GIORNO
        ' holds the day that riempifattura stored. Text that is not a valid date raises and ends
        ' the page at L2.
        DATA = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        RagSociale = "Fattura"
        e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 40, 175)
        ' Invoices before 2013 print the number with only the numbering; from 2013 on, the year
        ' sits between them. A numbering made of a single space means none, so no slash is added.
        If Int(ComboBox1.Text) < 2013 Then
            If ComboBox10.Text <> " " Then
                RagSociale = ComboBox7.Text & "/" & ComboBox10.Text
            Else
                RagSociale = ComboBox7.Text
            End If
            e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 210, 175)
        Else
            If ComboBox10.Text <> " " Then
                RagSociale = ComboBox7.Text & "/" & ComboBox1.Text & "/" & ComboBox10.Text
            Else
                RagSociale = ComboBox7.Text & "/" & ComboBox1.Text
            End If
            ' Here x moves 5 units left per character so the right edge stays near 210. For
            ' example, "15/2014" has 7 characters and starts at 175.
            e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 210 - (RagSociale.Length * 5), 175)
        End If
        RagSociale = DATA
        e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 280, 175)
        ' NumPagParziale is the current 1-based page and NumPagine the total, so the field reads
        ' like "2/3".
        RagSociale = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 375, 175)

        RagSociale = ComboBox4.Text
        e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 40, 240)
        If TextBox23.Text <> "" Then
            RagSociale = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 40, 205)
        End If

        If CheckBox4.Checked Then
            RagSociale = "Iva per Cassa"
            e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 265, 205)
        End If


        ' riempifattura makes ComboBox6 visible when the invoice has an ARTIVA value, and that
        ' visibility decides whether the exemption line is printed.
        If ComboBox6.Visible Then

            RagSociale = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(RagSociale, ft_12, Brushes.Black, 40, 963)
        End If
        ''''TABELLA
        If NumPagParziale = NumPagine Then
            ' STARTC and ENDC index line slots, not grid rows. Each page takes
            ' RigheAssegnatePerPagina slots, and the last page runs up to NumeroRighe. With 20
            ' slots per page, page 2 covers slots 20 to 39.
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If
        For I As Integer = STARTC To ENDC - 1

            ' This is the same as RIGHEfatte < NumeroRighe. Once every counted slot has been
            ' drawn, the remaining passes draw nothing but still advance RigaI.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, ft_12, Brushes.Black, 40, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                ' A description under 35 characters takes one slot. Longer ones go to the Else
                ' branch and are split into chunks.
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, ft_12, Brushes.Black, 148, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                    ' A value with one comma already shows its decimals, so it is drawn as is and
                    ' shifted 20 right; otherwise ",00" is appended. "12" prints as "12,00" at
                    ' 580-2*5=570, and "12,5" prints as "12,5" at 580-4*5+20=580.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then Aggiustamento = 20 : Div = "" Else Aggiustamento = 0 : Div = ",00"
                    ' riempifattura sets cell 4 to the rounded unit price and cell 5 to quantity
                    ' times price. A value equal to "0,00" is not printed.
                    If DataGridView1.Rows(RigaI).Cells(4).Value <> "0,00" Then e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & Div, ft_12, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + Aggiustamento, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then Aggiustamento = 20 : Div = "" Else Aggiustamento = 0 : Div = ",00"
                    If DataGridView1.Rows(RigaI).Cells(5).Value <> "0,00" Then e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & Div, ft_12, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + Aggiustamento, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                    ' A short row uses exactly one slot.
                    RIGHEfatte += 1

                Else
                    Dim RigheTestoLungo As Integer
                    ' A long description is cut into 35-character chunks. For example, 80
                    ' characters gives Int(2.29)+1=3 lines: 0-34, 35-69 and 70-79.
                    RigheTestoLungo = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1
                    Dim amount As Integer = 0
                    For H As Integer = 0 To RigheTestoLungo - 1
                        ' A length that is an exact multiple of 35 gives one extra chunk of zero
                        ' characters. For example, 35 characters yields two chunks, and the second
                        ' is empty.
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > (H + 1) * 35 Then
                            amount = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * H, amount), ft_12, Brushes.Black, 148, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                            I += 1
                        Else
                            amount = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - (H * 35)
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * H, amount), ft_12, Brushes.Black, 148, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                        End If
                    Next

                    ' This slot count matches the per-row count, Int(length/35)+1, that the last
                    ' page uses to recompute NumeroRighe.
                    RIGHEfatte += RigheTestoLungo
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then Aggiustamento = 20 : Div = "" Else Aggiustamento = 0 : Div = ",00"
                    If DataGridView1.Rows(RigaI).Cells(4).Value <> "0,00" Then e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & Div, ft_12, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + Aggiustamento, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then Aggiustamento = 20 : Div = "" Else Aggiustamento = 0 : Div = ",00"
                    If DataGridView1.Rows(RigaI).Cells(5).Value <> "0,00" Then e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & Div, ft_12, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + Aggiustamento, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)

                End If
                ' Cells 0 and 1 are joined and moved 5 units left per character of cell 1. Nothing
                ' prints when cell 1 equals "0,00".
                If DataGridView1.Rows(RigaI).Cells(1).Value <> "0,00" Then e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, ft_12, Brushes.Black, 460 - Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5, 280 + (I) * 25 - ((NumPagParziale - 1) * RigheAssegnatePerPagina) * 25)

            End If
            ' RigaI advances once per pass, not once per slot. After a long description, the next
            ' row therefore starts at the slot after its last chunk.
            RigaI += 1

        Next

        '********************************************************************************
        'stampa totali solo se è l'ultima pagina
        If NumPagParziale = NumPagine Then

            ' The four rate buckets. FIVA*_TOT sums cell 5, and IMP_IVA* sums cell 7, which
            ' riempifattura fills from the column it reads as sconto.
            Dim FIVA1_TOT As Double = 0
            Dim FIVA2_TOT As Double = 0
            Dim FIVA3_TOT As Double = 0
            Dim FIVA4_TOT As Double = 0
            Dim FIVA1_TOT_STR As String
            Dim FIVA2_TOT_STR As String
            Dim FIVA3_TOT_STR As String
            Dim FIVA4_TOT_STR As String
            Dim TOT_IVA_STR As String
            Dim TOT_Scorporo1 As Double = 0
            Dim TOT_Scorporo2 As Double = 0
            Dim TOT_Scorporo3 As Double = 0
            Dim TOT_Scorporo4 As Double = 0
            Dim IMP_IVA_TOT As Double = 0
            Dim IMP_IVA1 As Double = 0
            Dim IMP_IVA2 As Double = 0
            Dim IMP_IVA3 As Double = 0
            Dim IMP_IVA4 As Double = 0
            Dim TOT_Scorporo2_STR As String
            Dim TOT_Scorporo3_STR As String
            Dim TOT_Scorporo4_STR As String
            Dim IMP_IVA_TOT_STR As String
            Dim TOT_Fattura_STR As String = ""
            Dim Imponibile_TOT_STR As String = ""
            Dim TOT_Fattura As Object
            Dim Imponibile_TOT As Double
            Dim TOT_IVA As Double
            Dim TOT_Documento As Object

            ' The totals cover every grid row, not only the rows on this page. With an empty grid
            ' the loop body never runs, so no rate lines are drawn.
            For K As Integer = 0 To DataGridView1.RowCount - 1
                ' Rows are matched against the four rates in order, so when two rates are equal
                ' the first one wins. A row whose rate matches none is left out of the bucket
                ' sums. Because IMP_IVA_TOT is recomputed after the loop, such a row is also left
                ' out of every total except the document total.
                Select Case DataGridView1.Rows(K).Cells(6).Value.ToString
                    Case FIVA1
                        FIVA1_TOT += DataGridView1.Rows(K).Cells(5).Value
                        IMP_IVA1 += DataGridView1.Rows(K).Cells(7).Value
                    Case FIVA2
                        FIVA2_TOT += DataGridView1.Rows(K).Cells(5).Value
                        IMP_IVA2 += DataGridView1.Rows(K).Cells(7).Value
                    Case FIVA3
                        FIVA3_TOT += DataGridView1.Rows(K).Cells(5).Value
                        IMP_IVA3 += DataGridView1.Rows(K).Cells(7).Value
                    Case FIVA4
                        FIVA4_TOT += DataGridView1.Rows(K).Cells(5).Value
                        IMP_IVA4 += DataGridView1.Rows(K).Cells(7).Value
                End Select

                IMP_IVA_TOT += DataGridView1.Rows(K).Cells(7).Value


                ' The rate summary lines are drawn once, in the final pass, after all rows have
                ' been summed.
                If K = DataGridView1.RowCount - 1 Then
                    FIVA1_TOT = Math.Round(FIVA1_TOT, 2, MidpointRounding.AwayFromZero)
                    FIVA2_TOT = Math.Round(FIVA2_TOT, 2, MidpointRounding.AwayFromZero)
                    FIVA3_TOT = Math.Round(FIVA3_TOT, 2, MidpointRounding.AwayFromZero)
                    FIVA4_TOT = Math.Round(FIVA4_TOT, 2, MidpointRounding.AwayFromZero)
                    ' Every amount below is formatted the same way. DueDecimali cuts the text to
                    ' two decimals to measure its width, then a missing decimal digit is padded.
                    ' "19,8" gets Div "0" and a 10-unit shift, printing "19,80", while a whole
                    ' number gets ",00" and no shift. When two decimals are already present,
                    ' Aggiustamento keeps the value the previous block left.
                    FIVA1_TOT_STR = DueDecimali(FIVA1_TOT.ToString)
                    ' Splitting on commas relies on the current culture writing a comma as the
                    ' decimal separator.
                    If UBound(Split(FIVA1_TOT, ",")) = 1 Then
                        If FIVA1_TOT_STR.LastIndexOf(",") = FIVA1_TOT_STR.Length - 2 Then
                            Aggiustamento = 10 : Div = "0"
                        ElseIf FIVA1_TOT_STR.LastIndexOf(",") = FIVA1_TOT_STR.Length - 1 Then
                            Aggiustamento = 20 : Div = "00"
                        Else
                            Div = ""
                        End If
                    Else
                        Aggiustamento = 0 : Div = ",00"
                    End If
                    ' The first rate is labelled with the exemption reason from ComboBox6, and its
                    ' tax is fixed at zero.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, ft_12, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(FIVA1_TOT & Div, ft_12, Brushes.Black, 210 - Int(FIVA1_TOT_STR.ToString.Length) * 5 + Aggiustamento, 873)
                    Aggiustamento = 0
                    ' Assigning "0,00" converts the text to a Double with the current culture,
                    ' giving 0. Appending ",00" then prints "0,00".
                    TOT_Scorporo1 = "0,00"
                    e.Graphics.DrawString(TOT_Scorporo1 & ",00", ft_12, Brushes.Black, 300 - Int(TOT_Scorporo1.ToString.Length) * 5 + Aggiustamento, 873)


                    FIVA2_TOT_STR = DueDecimali(FIVA2_TOT.ToString)
                    If UBound(Split(FIVA2_TOT, ",")) = 1 Then
                        If FIVA2_TOT_STR.LastIndexOf(",") = FIVA2_TOT_STR.Length - 2 Then
                            Aggiustamento = 10 : Div = "0"
                        ElseIf FIVA2_TOT_STR.LastIndexOf(",") = FIVA2_TOT_STR.Length - 1 Then
                            Aggiustamento = 20 : Div = "00"
                        Else
                            Div = ""
                        End If
                    Else
                        Aggiustamento = 0 : Div = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", ft_12, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(FIVA2_TOT & Div, ft_12, Brushes.Black, 210 - Int(FIVA2_TOT_STR.ToString.Length) * 5 + Aggiustamento, 895)

                    'Scorporo
                    TOT_Scorporo2 = (FIVA2_TOT - IMP_IVA2) / 100 * FIVA2
                    ' The tax is the bucket amount, less its discounts, times the rate. For
                    ' example, 100,00 with 10,00 off at 22% gives (100-10)/100*22 = 19,8, rounded
                    ' half away from zero to two decimals.
                    TOT_Scorporo2 = Round(TOT_Scorporo2, 2, MidpointRounding.AwayFromZero)
                    TOT_Scorporo2_STR = DueDecimali(TOT_Scorporo2.ToString)
                    If UBound(Split(TOT_Scorporo2, ",")) = 1 Then
                        If TOT_Scorporo2_STR.LastIndexOf(",") = TOT_Scorporo2_STR.Length - 2 Then
                            Aggiustamento = 10 : Div = "0"
                        ElseIf TOT_Scorporo2_STR.LastIndexOf(",") = TOT_Scorporo2_STR.Length - 1 Then
                            Aggiustamento = 20 : Div = "00"
                        Else
                            Div = ""
                        End If
                    Else
                        Aggiustamento = 0 : Div = ",00"
                    End If
                    e.Graphics.DrawString(TOT_Scorporo2 & Div, ft_12, Brushes.Black, 300 - Int(TOT_Scorporo2_STR.ToString.Length) * 5 + Aggiustamento, 895)

                    FIVA3_TOT_STR = DueDecimali(FIVA3_TOT.ToString)
                    If UBound(Split(FIVA3_TOT, ",")) = 1 Then
                        If FIVA3_TOT_STR.LastIndexOf(",") = FIVA3_TOT_STR.Length - 2 Then
                            Aggiustamento = 10 : Div = "0"
                        ElseIf FIVA3_TOT_STR.LastIndexOf(",") = FIVA3_TOT_STR.Length - 1 Then
                            Aggiustamento = 20 : Div = "00"
                        Else
                            Div = ""
                        End If
                    Else
                        Aggiustamento = 0 : Div = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", ft_12, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(FIVA3_TOT & Div, ft_12, Brushes.Black, 210 - Int(FIVA3_TOT_STR.ToString.Length) * 5 + Aggiustamento, 917)
                    'Scorporo
                    TOT_Scorporo3 = (FIVA3_TOT - IMP_IVA3) / 100 * FIVA3
                    TOT_Scorporo3 = Round(TOT_Scorporo3, 2, MidpointRounding.AwayFromZero)
                    TOT_Scorporo3_STR = DueDecimali(TOT_Scorporo3.ToString)
                    If UBound(Split(TOT_Scorporo3, ",")) = 1 Then
                        If TOT_Scorporo3_STR.LastIndexOf(",") = TOT_Scorporo3_STR.Length - 2 Then
                            Aggiustamento = 10 : Div = "0"
                        ElseIf TOT_Scorporo3_STR.LastIndexOf(",") = TOT_Scorporo3_STR.Length - 1 Then
                            Aggiustamento = 20 : Div = "00"
                        Else
                            Div = ""
                        End If
                    Else
                        Aggiustamento = 0 : Div = ",00"
                    End If
                    e.Graphics.DrawString(TOT_Scorporo3 & Div, ft_12, Brushes.Black, 300 - Int(TOT_Scorporo3_STR.ToString.Length) * 5 + Aggiustamento, 917)

                    FIVA4_TOT_STR = DueDecimali(FIVA4_TOT.ToString)
                    If UBound(Split(FIVA4_TOT_STR, ",")) = 1 Then
                        If FIVA4_TOT_STR.LastIndexOf(",") = FIVA4_TOT_STR.Length - 2 Then
                            Aggiustamento = 10 : Div = "0"
                        ElseIf FIVA4_TOT_STR.LastIndexOf(",") = FIVA4_TOT_STR.Length - 1 Then
                            Aggiustamento = 20 : Div = "00"
                        Else
                            Div = ""
                        End If
                    Else
                        Aggiustamento = 0 : Div = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", ft_12, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(FIVA4_TOT & Div, ft_12, Brushes.Black, 210 - Int(FIVA4_TOT_STR.ToString.Length) * 5 + Aggiustamento, 939)
                    'Scorporo
                    TOT_Scorporo4 = (FIVA4_TOT - IMP_IVA4) / 100 * FIVA4
                    TOT_Scorporo4 = Round(TOT_Scorporo4, 2, MidpointRounding.AwayFromZero)
                    TOT_Scorporo4_STR = DueDecimali(TOT_Scorporo4.ToString)
                    If UBound(Split(TOT_Scorporo4, ",")) = 1 Then
                        If TOT_Scorporo4_STR.LastIndexOf(",") = TOT_Scorporo4_STR.Length - 2 Then
                            Aggiustamento = 10 : Div = "0"
                        ElseIf TOT_Scorporo4_STR.LastIndexOf(",") = TOT_Scorporo4_STR.Length - 1 Then
                            Aggiustamento = 20 : Div = "00"
                        Else
                            Div = ""
                        End If
                    Else
                        Aggiustamento = 0 : Div = ",00"
                    End If
                    e.Graphics.DrawString(TOT_Scorporo4 & Div, ft_12, Brushes.Black, 300 - Int(TOT_Scorporo4_STR.ToString.Length) * 5 + Aggiustamento, 939)

                End If
            Next
            'stampa il totale netto a fattura
            IMP_IVA_TOT = Math.Round(IMP_IVA1 + IMP_IVA2 + IMP_IVA3 + IMP_IVA4, 2, MidpointRounding.AwayFromZero)
            ' IMP_IVA_TOT is recomputed here from the four buckets, replacing the running sum
            ' built in the loop.
            IMP_IVA_TOT_STR = DueDecimali(IMP_IVA_TOT.ToString)
            If UBound(Split(IMP_IVA_TOT, ",")) = 1 Then
                If IMP_IVA_TOT_STR.LastIndexOf(",") = IMP_IVA_TOT_STR.Length - 2 Then
                    Aggiustamento = 10 : Div = "0"
                ElseIf IMP_IVA_TOT_STR.LastIndexOf(",") = IMP_IVA_TOT_STR.Length - 1 Then
                    Aggiustamento = 20 : Div = "00"
                Else
                    Div = ""
                End If
            Else
                Aggiustamento = 0 : Div = ",00"
            End If
            e.Graphics.DrawString(IMP_IVA_TOT & Div, ft_12, Brushes.Black, 250 - Int(IMP_IVA_TOT_STR.ToString.Length) * 5 + Aggiustamento, 807)

            ' TOT_Fattura, the sum of the four bucket amounts, is drawn at the left end of the
            ' totals row at y 807.
            TOT_Fattura = Math.Round(FIVA1_TOT + FIVA2_TOT + FIVA3_TOT + FIVA4_TOT, 2, MidpointRounding.AwayFromZero)
            TOT_Fattura_STR = DueDecimali(TOT_Fattura.ToString)
            If UBound(Split(TOT_Fattura, ",")) = 1 Then
                If TOT_Fattura_STR.LastIndexOf(",") = TOT_Fattura_STR.Length - 2 Then
                    Aggiustamento = 10 : Div = "0"
                ElseIf TOT_Fattura_STR.LastIndexOf(",") = TOT_Fattura_STR.Length - 1 Then
                    Aggiustamento = 20 : Div = "00"
                Else
                    Div = ""
                End If
            Else
                Aggiustamento = 0 : Div = ",00"
            End If
            e.Graphics.DrawString(TOT_Fattura & Div, ft_12, Brushes.Black, 90 - Int(TOT_Fattura_STR.ToString.Length) * 5 + Aggiustamento, 807)


            ' Multiplying by 1 forces the text boxes to convert to numbers. An empty box counts
            ' as zero; a non-numeric box raises and goes to L2.
            Imponibile_TOT = TOT_Fattura - IMP_IVA_TOT + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' Imponibile is the bucket total, less the discounts, plus the three header amounts
            ' ST, SIN and SIM that riempifattura puts in TextBox15 to TextBox17.
            Imponibile_TOT = Math.Round(Imponibile_TOT, 2, MidpointRounding.AwayFromZero)
            Imponibile_TOT_STR = DueDecimali(Imponibile_TOT.ToString)
            If UBound(Split(Imponibile_TOT, ",")) = 1 Then
                If Imponibile_TOT_STR.LastIndexOf(",") = Imponibile_TOT_STR.Length - 2 Then
                    Aggiustamento = 10 : Div = "0"
                ElseIf Imponibile_TOT_STR.LastIndexOf(",") = Imponibile_TOT_STR.Length - 1 Then
                    Aggiustamento = 20 : Div = "00"
                Else
                    Div = ""
                End If
            Else
                Aggiustamento = 0 : Div = ",00"
            End If
            e.Graphics.DrawString(Imponibile_TOT & Div, ft_12, Brushes.Black, 700 - Int(Imponibile_TOT.ToString.Length) * 5 + Aggiustamento, 807)

            ' TOT_Scorporo1 is always 0 here, so the VAT total is the sum of rates 2 to 4.
            TOT_IVA = Math.Round(TOT_Scorporo1 + TOT_Scorporo2 + TOT_Scorporo3 + TOT_Scorporo4, 2, MidpointRounding.AwayFromZero)
            TOT_IVA_STR = DueDecimali(TOT_IVA.ToString)
            If UBound(Split(TOT_IVA, ",")) = 1 Then
                If TOT_IVA_STR.LastIndexOf(",") = TOT_IVA_STR.Length - 2 Then
                    Aggiustamento = 10 : Div = "0"
                ElseIf TOT_IVA_STR.LastIndexOf(",") = TOT_IVA_STR.Length - 1 Then
                    Aggiustamento = 20 : Div = "00"
                Else
                    Div = ""
                End If
            Else
                Aggiustamento = 0 : Div = ",00"
            End If
            e.Graphics.DrawString(TOT_IVA & Div, ft_12, Brushes.Black, 595 - Int(TOT_IVA_STR.ToString.Length) * 5 + Aggiustamento, 840)

            ' The next line replaces this sum with DataGridView3 column 1, row 0, which holds the
            ' cell 8 total that riempifattura builds. If DataGridView3 has no row, that read
            ' raises and the page ends at L2.
            TOT_Documento = Imponibile_TOT + TOT_IVA
            TOT_Documento = DataGridView3(1, 0).Value
            If UBound(Split(TOT_Documento, ",")) = 1 Then Aggiustamento = 20 : Div = "" Else Aggiustamento = 0 : Div = ",00"
            e.Graphics.DrawString(TOT_Documento & Div, ft_12, Brushes.Black, 700 - Int(TOT_Documento.ToString.Length) * 5 + Aggiustamento, 840)


            ' The three header amounts are printed as typed, padded like the totals, at the fixed
            ' x positions 100, 250 and 430. Only Div affects them.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    Aggiustamento = 10 : Div = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    Aggiustamento = 20 : Div = "00"
                Else
                    Div = ""
                End If
            Else
                Aggiustamento = 0 : Div = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & Div, ft_12, Brushes.Black, 414 - 314, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    Aggiustamento = 10 : Div = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    Aggiustamento = 20 : Div = "00"
                Else
                    Div = ""
                End If
            Else
                Aggiustamento = 0 : Div = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & Div, ft_12, Brushes.Black, 564 - 314, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    Aggiustamento = 10 : Div = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    Aggiustamento = 20 : Div = "00"
                Else
                    Div = ""
                End If
            Else
                Aggiustamento = 0 : Div = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & Div, ft_12, Brushes.Black, 744 - 314, 840)


            ' On the last page the job ends and every counter is reset for the next print.
            ' NumeroRighe and NumPagine are recomputed from the grid as it stands now.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 0
            For j As Integer = 0 To DataGridView1.Rows.Count - 1
                NumeroRighe += Int((DataGridView1.Rows(j).Cells(3).Value.ToString.Length / 35)) + 1
            Next
            ' Subtracting 0.01 stops an exact fill from adding a blank page. For example, 40 slots
            ' at 20 per page give Int(2.99)=2 and 41 give Int(3.04)=3; 0 gives 0, which Max raises
            ' to 1.
            NumPagine = Math.Max(1, Int(1 + (NumeroRighe / RigheAssegnatePerPagina - 0.01)))
            RIGHEfatte = 0
            RigaI = 0
        Else
            ' Another page follows, so PrintPage runs again and resumes from ENDC with the next
            ' page number.
            e.HasMorePages = True
            NumPagParziale += 1
        End If
        ' The normal path falls into L2 with Err.Number at 0, so it only releases the readers and
        ' the fonts.
        GoTo L2

        objConnection.Open()

L2:
        ' An error shows a message and appends one line to Error.log in the application's startup
        ' folder.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
        ' Either reader can still be open if an error struck between its ExecuteReader and its
        ' Close.
        If objDataReader1 IsNot Nothing AndAlso Not objDataReader1.IsClosed Then objDataReader1.Close()
        If objDataReader2 IsNot Nothing AndAlso Not objDataReader2.IsClosed Then objDataReader2.Close()
        ' The fonts are created on every page, so each call disposes its own.
        ft_14.Dispose()
        ft_12.Dispose()
        ft_12_B.Dispose()
        ft_10.Dispose()
        ft_20_B.Dispose()
        ft_8_B.Dispose()
    End Sub
    ''' <summary>
    ''' These fields keep state between PrintPage calls. NumPagParziale is the 1-based page being
    ''' drawn.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' The next DataGridView1 row to print.
    ''' </summary>
    Dim RigaI As Integer
    ''' <summary>
    ''' Slot range of the current page, from STARTC up to but not including ENDC.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' Line slots per page, each 25 units high. It sets both the y offset and NumPagine.
    ''' </summary>
    Dim RigheAssegnatePerPagina As Integer
    ''' <summary>
    ''' Slots drawn so far in this job. Drawing stops once it reaches NumeroRighe.
    ''' </summary>
    Dim RIGHEfatte As Integer
    ''' <summary>
    ''' The invoice's four VAT rates as whole percentages. RiempicomboIVA sets them, and PrintPage
    ''' matches them against grid cell 6.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label29 As Label

    ''' <summary>
    ''' Empties the lines grid and the totals grid, so that riempifattura can add its rows from
    ''' index 0, and clears the customer fields.
    ''' </summary>
    Private Sub cancellafattura()
        DataGridView1.Rows.Clear()
        DataGridView3.Rows.Clear()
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
    ''' With company name, surname and name all filled, the heading choice is shown. Otherwise it
    ''' is hidden and forced: RadioButton1 when only TextBox20 is set, RadioButton2 otherwise.
    ''' </summary>
    Private Sub controlloradiobutton()
        If TextBox20.Text <> "" And TextBox19.Text <> "" And TextBox21.Text <> "" Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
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
    End Sub

    ''' <summary>
    ''' Takes the four VAT rates stored for the invoice; when they cannot be read, the rates set on
    ''' the main form are used.
    ''' </summary>
    Private Sub RiempicomboIVA(ByVal IDF As Integer)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim rs As OleDbDataReader = Nothing
        Try
            Dim sql As String = "SELECT iva1,iva2,iva3,iva4 FROM IvaFatture WHERE IDfattura=?"
            Dim objcmd As New OleDbCommand(sql, objConnection)
            objcmd.Parameters.AddWithValue("?", IDF)
            rs = objcmd.ExecuteReader()
            ' If no row exists for the ID, Read returns False and Item(0) raises, which also leads
            ' to the fallback.
            rs.Read()
            FIVA1 = rs.Item(0)
            FIVA2 = rs.Item(1)
            FIVA3 = rs.Item(2)
            FIVA4 = rs.Item(3)
            rs.Close()
        Catch ex As Exception
            If rs IsNot Nothing Then rs.Close()
            ' The fallback converts the main form's text to Integer. Text that is not a number
            ' raises out of this Catch to the caller, where riempifattura's handler logs it.
            FIVA1 = Principale.IVA1.Text
            FIVA2 = Principale.IVA2.Text
            FIVA3 = Principale.IVA3.Text
            FIVA4 = Principale.IVA4.Text
        End Try
    End Sub

    ''' <summary>
    ''' Loads the invoice chosen by number (ComboBox7), year (ComboBox1) and numbering
    ''' (ComboBox10): header, exemption note, day, customer, lines with their totals and the
    ''' "N° sc" field. Cell 9 keeps the stored unit price (Prez3), which emettifattura writes back.
    ''' </summary>
    Private Sub riempifattura()
        ' Any error jumps to FINE, which logs it. The form then keeps whatever was filled before
        ' the failure.
        On Error GoTo FINE
        cancellafattura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ComboBox1.Enabled = True

        Dim select_query As String = "SELECT Pagamento,ST,SIN,SIM,ARTIVA,IPC,Giorno,ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione=?)"
        Dim CmdFattura As New OleDbCommand(select_query, objConnection)
        ' CInt makes a non-numeric number or year raise and go to FINE.
        CmdFattura.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        CmdFattura.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        CmdFattura.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim FatturaRD As OleDbDataReader = CmdFattura.ExecuteReader
        ' If no invoice matches, Read returns False and the first field access raises.
        FatturaRD.Read()
        ComboBox4.Text = FatturaRD(0).ToString
        TextBox15.Text = FatturaRD(1).ToString
        TextBox16.Text = FatturaRD(2).ToString
        TextBox17.Text = FatturaRD(3).ToString
        Dim varFattura As String = FatturaRD(4).ToString
        ' An IPC of 1 ticks CheckBox4, which PrintPage prints as "Iva per Cassa".
        If FatturaRD(5) = 1 Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If
        ' GIORNO keeps the day used for the printed date, and TextBox1 shows the same value.
        GIORNO = FatturaRD(6)
        TextBox1.Text = FatturaRD(6).ToString
        Dim IDFattura As Integer = FatturaRD(7)
        FatturaRD.Close()
        ' The rates are loaded here so that FIVA1 to FIVA4 are set before printing matches them
        ' against cell 6.
        RiempicomboIVA(IDFattura)

        ' Table03 rows are keyed by the invoice ID written as text.
        If varFattura <> "" Then
            select_query = "SELECT CampoA1,Note1 FROM Table03 WHERE Codice=?"
            Dim CmdEsenzione As New OleDbCommand(select_query, objConnection)
            CmdEsenzione.Parameters.AddWithValue("?", IDFattura.ToString)
            Dim EsenzioneRD As OleDbDataReader = CmdEsenzione.ExecuteReader
            EsenzioneRD.Read()
            ComboBox6.Visible = True
            TextBox13.Visible = True
            TextBox13.Text = EsenzioneRD(1).ToString
            ComboBox6.Text = EsenzioneRD(0).ToString
            EsenzioneRD.Close()
        End If

        select_query = "SELECT count(*) FROM ClienteFattura WHERE Fattura=?"
        Dim CmdContaCliente As New OleDbCommand(select_query, objConnection)
        CmdContaCliente.Parameters.AddWithValue("?", IDFattura)
        Dim ContaClienteRD As OleDbDataReader = CmdContaCliente.ExecuteReader
        ContaClienteRD.Read()
        Dim CountCliente As Integer = ContaClienteRD(0)
        ContaClienteRD.Close()
        ' An invoice without a customer row gets a placeholder with RagSociale "Nessun Dato" and
        ' Intestazione "R", so the SELECT below always has a row to read.
        If CountCliente = 0 Then
            select_query = "INSERT INTO ClienteFattura (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (?,'Nessun Dato','','','','','','','','','','','R')"
            Dim CmdNuovoCliente As New OleDbCommand(select_query, objConnection)
            CmdNuovoCliente.Parameters.AddWithValue("?", IDFattura)
            CmdNuovoCliente.ExecuteScalar()
        End If

        select_query = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteFattura WHERE Fattura=?"
        Dim CmdCliente As New OleDbCommand(select_query, objConnection)
        CmdCliente.Parameters.AddWithValue("?", IDFattura)
        Dim ClienteRD As OleDbDataReader = CmdCliente.ExecuteReader
        ClienteRD.Read()
        ' With no company name the combo item is "Cognome Nome"; otherwise it is "RagSociale
        ' (Cognome Nome)".
        If ClienteRD(0).ToString = "" Then
            ComboBox8.SelectedItem = ClienteRD(1).ToString & " " & ClienteRD(2).ToString
        Else
            ComboBox8.SelectedItem = ClienteRD(0).ToString & " (" & ClienteRD(1).ToString & " " & ClienteRD(2).ToString & ")"
        End If
        TextBox20.Text = ClienteRD(0).ToString
        TextBox19.Text = ClienteRD(1).ToString
        TextBox21.Text = ClienteRD(2).ToString
        TextBox3.Text = ClienteRD(6).ToString
        TextBox4.Text = ClienteRD(3).ToString
        TextBox5.Text = ClienteRD(4).ToString
        TextBox7.Text = ClienteRD(5).ToString
        TextBox18.Text = ClienteRD(9).ToString
        TextBox8.Text = ClienteRD(7).ToString
        TextBox9.Text = ClienteRD(8).ToString
        TextBox22.Text = ClienteRD(10).ToString
        ' An Intestazione of "R" selects RadioButton1, and any other value selects RadioButton2.
        If ClienteRD(11).ToString = "R" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        ClienteRD.Close()

        select_query = "SELECT count(*) FROM ContenutoFattura WHERE Fattura=?"
        Dim CmdContaRighe As New OleDbCommand(select_query, objConnection)
        CmdContaRighe.Parameters.AddWithValue("?", IDFattura)
        Dim ContaRigheRD As OleDbDataReader = CmdContaRighe.ExecuteReader
        ContaRigheRD.Read()
        Dim NumRighe As Integer = ContaRigheRD(0)
        ContaRigheRD.Close()
        If NumRighe > 0 Then
            ' Rows are added by count first, then filled by index. The reader is read NumRighe
            ' times, in the order the SELECT returns them.
            DataGridView1.Rows.Add(NumRighe)
            DataGridView3.Rows.Add(1)
            select_query = "SELECT * FROM ContenutoFattura WHERE Fattura=?"
            Dim CmdRighe As New OleDbCommand(select_query, objConnection)
            CmdRighe.Parameters.AddWithValue("?", IDFattura)
            Dim RigheRD As OleDbDataReader = CmdRighe.ExecuteReader
            For k As Integer = 0 To NumRighe - 1
                RigheRD.Read()
                ' Going through ToString makes the conversion to Double follow the current
                ' culture.
                Dim prezzo As Double = RigheRD(9).ToString
                Dim quantita As Double = RigheRD(4).ToString
                ' The rate is stored as a fraction and kept as a whole percentage, so 0.22 becomes
                ' 22.
                Dim aliquota As Integer = RigheRD(6) * 100
                Dim sconto As Double = RigheRD(7).ToString
                DataGridView1.Rows(k).Cells(0).Value = RigheRD(3).ToString
                DataGridView1.Rows(k).Cells(1).Value = RigheRD(4).ToString
                DataGridView1.Rows(k).Cells(2).Value = RigheRD(8).ToString
                DataGridView1.Rows(k).Cells(3).Value = RigheRD(2).ToString
                DataGridView1.Rows(k).Cells(4).Value = Math.Round(prezzo, 2, MidpointRounding.AwayFromZero)
                ' Cell 5 is the line amount before VAT and discount, e.g. 2 × 10,00 = 20,00.
                DataGridView1.Rows(k).Cells(5).Value = Math.Round(quantita * prezzo, 2, MidpointRounding.AwayFromZero)
                If aliquota = 0 Then
                    DataGridView1.Rows(k).Cells(6).Value = "0"
                Else
                    DataGridView1.Rows(k).Cells(6).Value = aliquota
                End If
                DataGridView1.Rows(k).Cells(7).Value = RigheRD(7)
                If sconto <> 0 Then
                    ' With a discount, VAT applies to the discounted unit price. Price 10,
                    ' quantity 2, discount 4 and rate 22 give ((10+(10-2)*0.22)*2)-4 = 19.52,
                    ' which is 16 net plus 3.52 VAT.
                    DataGridView1.Rows(k).Cells(8).Value = Math.Round(((prezzo + (prezzo - sconto / quantita) * aliquota / 100) * quantita) - sconto, 2, MidpointRounding.AwayFromZero)
                Else
                    ' Without a discount, the unit gross is rounded before it is multiplied: 10 at
                    ' 22% gives 12.2, and 12.2 times 2 gives 24.4.
                    DataGridView1.Rows(k).Cells(8).Value = Math.Round(prezzo + (prezzo * (aliquota / 100)) - sconto, 2, MidpointRounding.AwayFromZero) * quantita
                End If
                DataGridView1.Rows(k).Cells(9).Value = RigheRD(9).ToString
                ' Multiplying by 1 makes the right side numeric, so + adds instead of joining
                ' text; the first addition starts from an empty cell. Row 0 of DataGridView3 ends
                ' up with the discount total in cell 0 and the gross total in cell 1, and
                ' PrintPage prints cell 1.
                DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + DataGridView1.Rows(k).Cells(7).Value * 1
                DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + DataGridView1.Rows(k).Cells(8).Value * 1
            Next
            RigheRD.Close()
        End If

        ' count(CampoA2) counts only non-null values, so rows whose CampoA2 is null do not trigger
        ' the lookup. Only the first row read is shown in TextBox23, the "N° sc" field that
        ' PrintPage prints.
        select_query = "SELECT count(CampoA2) FROM Table01 WHERE CampoA1=?"
        Dim CmdContaSc As New OleDbCommand(select_query, objConnection)
        CmdContaSc.Parameters.AddWithValue("?", IDFattura.ToString)
        Dim ContaScRD As OleDbDataReader = CmdContaSc.ExecuteReader
        ContaScRD.Read()
        Dim q3 As Integer = ContaScRD(0)
        ContaScRD.Close()
        If q3 > 0 Then
            select_query = "SELECT CampoA2 FROM Table01 WHERE CampoA1=?"
            Dim CmdSc As New OleDbCommand(select_query, objConnection)
            CmdSc.Parameters.AddWithValue("?", IDFattura.ToString)
            Dim ScRD As OleDbDataReader = CmdSc.ExecuteReader
            ScRD.Read()
            TextBox23.Text = ScRD(0).ToString
            ScRD.Close()
        End If
FINE:
        If Err.Number <> 0 Then
            If FatturaRD IsNot Nothing AndAlso Not FatturaRD.IsClosed Then FatturaRD.Close()
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + Chr(13) + Chr(10) + "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath() + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Cuts a number's text to at most two digits after the comma: "12,345" gives "12,34" and "7,5"
    ''' stays "7,5". Without a comma only the first character is returned, so "150" gives "1", and
    ''' PrintPage uses that length for its shift. An empty string raises.
    ''' </summary>
    Private Function DueDecimali(ByVal Valore As String) As String
        If Valore.IndexOf(",") < 0 Then Return Valore.Substring(0, 1)
        Return Valore.Substring(0, Min(Valore.Length, Valore.IndexOf(",") + 3))
    End Function
End Class
