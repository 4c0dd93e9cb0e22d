' Prints the receipt one page at a time from the PrintDocument2.PrintPage event. Each call draws a
' background image, an issuer header read from the first DatiFatture row, recipient and document
' fields taken from the form's text boxes, and up to 20 rows of DataGridView1. The form-level
' counters STARTC, ENDC, NumPagParziale, NumPagine, NumeroRighe and RIGHEfatte carry the paging
' state from one call to the next, so they must hold their starting values before printing begins.
' On the last page the grid rows are also grouped by the four rates held in Principale and a
' totals block is drawn. After that the counters are reset for the next print, both on success and
' after an error.
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Printing

Partial Public Class InsRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setting HasMorePages to True while NumPagParziale is below NumPagine makes the printing
    ''' framework call this handler again for the next page. Errors raised after the header setup
    ''' jump to L2, which resets the paging state and logs the error.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Until the On Error GoTo L2 below, errors are skipped, so a failure to open the
        ' connection or to draw the background does not stop the page.
        On Error Resume Next
        Dim cmd As OleDbCommand = New OleDbCommand
        ' The connection is shared with the rest of the form, so it is opened here only if it is
        ' closed, and it is not closed by this handler.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        cmd.Connection = objConnection

        Dim Riga As String
        Dim Istruz As String
        Dim NumSpaces As Integer = 0
        Dim DecimalPlace As String

        ' Fonts are created for each page and disposed at the end, after L2, so both the normal
        ' path and the error path release them.
        Dim newFont As System.Drawing.Font = New System.Drawing.Font("Arial", 8)
        Dim newFont1 As System.Drawing.Font = New System.Drawing.Font("Arial", 10)
        Dim newFont2 As System.Drawing.Font = New System.Drawing.Font("Arial", 11, FontStyle.Bold)
        Dim newFont3 As System.Drawing.Font = New System.Drawing.Font("Arial", 10)
        Dim newFont4 As System.Drawing.Font = New System.Drawing.Font("Arial", 16, FontStyle.Bold)
        Dim newFont5 As System.Drawing.Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)

        ' The background is drawn first so that every later string is drawn over it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        'PER I DATI DELL'ARCIDIOCESI
        On Error GoTo L2
        Istruz = "Select * FROM DatiFatture"
        Dim cmd2 As OleDbCommand = New OleDbCommand(Istruz, objConnection)
        ' Only the first row of DatiFatture is used: columns 1 to 9 give the header lines and
        ' column 10 a logo file path. If the table is empty, reading column 10 raises an error and
        ' control goes to L2.
        Dim flag2 As OleDbDataReader = cmd2.ExecuteReader()
        flag2.Read()

        Dim PathImage As String = flag2(10)
        ' When the logo file exists, the header text shrinks to 7 point bold and sits under the
        ' 100-high logo, from y 111 to 151. Otherwise the same five lines are drawn at 11 point
        ' bold from the top of the page, 25 apart.
        If System.IO.File.Exists(PathImage) = True Then
            Dim logo As System.Drawing.Image = System.Drawing.Image.FromFile(PathImage)
            e.Graphics.DrawImage(logo, 40, 10, 200, 100)
            ' Image.FromFile keeps the file locked until the image is disposed, so the image is
            ' released as soon as it has been drawn.
            logo.Dispose()

            Riga = flag2(1).ToString
            e.Graphics.DrawString(Riga, newFont5, System.Drawing.Brushes.Black, 40, 111)
            Riga = flag2(2).ToString & "   N° " & flag2(3).ToString
            e.Graphics.DrawString(Riga, newFont5, System.Drawing.Brushes.Black, 40, 121)
            Riga = "CAP " & flag2(4).ToString & " - " & flag2(5).ToString & " - " & flag2(6).ToString
            e.Graphics.DrawString(Riga, newFont5, System.Drawing.Brushes.Black, 40, 131)
            Riga = "Piva " & flag2(7).ToString & " - CF " & flag2(8).ToString
            e.Graphics.DrawString(Riga, newFont5, System.Drawing.Brushes.Black, 40, 141)
            Riga = flag2(9).ToString
            e.Graphics.DrawString(Riga, newFont5, System.Drawing.Brushes.Black, 40, 151)
        Else
            Riga = flag2(1).ToString
            e.Graphics.DrawString(Riga, newFont2, System.Drawing.Brushes.Black, 40, 20)
            Riga = flag2(2).ToString & "   N° " & flag2(3).ToString
            e.Graphics.DrawString(Riga, newFont2, System.Drawing.Brushes.Black, 40, 45)
            Riga = "CAP " & flag2(4).ToString & " - " & flag2(5).ToString & " - " & flag2(6).ToString
            e.Graphics.DrawString(Riga, newFont2, System.Drawing.Brushes.Black, 40, 70)
            Riga = "Piva " & flag2(7).ToString & " - CF " & flag2(8).ToString
            e.Graphics.DrawString(Riga, newFont2, System.Drawing.Brushes.Black, 40, 95)
            Riga = flag2(9).ToString
            e.Graphics.DrawString(Riga, newFont2, System.Drawing.Brushes.Black, 40, 120)
        End If
        ' The reader must be closed before the shared connection can run another command. L2 also
        ' closes it if an error left it open.
        flag2.Close()

        'PER DEST 
        Riga = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 450, 40)
        Riga = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 450, 60)
        Riga = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 450, 80)

        'PER NumInterno
        Riga = TextBox8.Text
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 505, 175)

        'PER DataPagamento
        Riga = TextBox9.Text
        e.Graphics.DrawString(Riga, newFont, System.Drawing.Brushes.Black, 640, 175)

        Riga = "Ricevuta Fiscale"
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 40, 175)
        Riga = TextBox1.Text
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 210, 175)
        Riga = TextBox2.Text
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 280, 175)
        ' Draws a page counter such as 2/3 from the form-level counters, which are advanced at the
        ' end of each page.
        Riga = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 375, 175)
        Riga = ComboBox4.Text
        e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 40, 240)

        ' This line is printed only when TextBox23 has text; otherwise the space at y 205 stays
        ' blank.
        If TextBox23.Text <> "" Then
            Riga = "N° sc: " & TextBox23.Text ' Controllo se è azienda 
            e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 40, 205)
        End If

        ' The exemption line near the bottom follows the visibility of ComboBox6 and appears on
        ' every page while the box is visible.
        If ComboBox6.Visible = True Then
            Riga = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(Riga, newFont1, System.Drawing.Brushes.Black, 40, 963)
        End If

        ' Each page takes the next 20 rows, and the last page takes whatever is left. With 45 rows
        ' there are 3 pages: page 1 gets 0 to 20, page 2 gets 20 to 40, and page 3 gets 40 to 45.
        If NumPagParziale >= NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If

        ' VB names are not case sensitive, so StartC and EndC are the same fields as STARTC and
        ' ENDC.
        For L As Integer = StartC To EndC - 1

            ' RIGHEfatte counts the rows already printed. The guard stops drawing once that count
            ' reaches NumeroRighe.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' The y value takes off 500 for each earlier page, so each page's first row lands
                ' at y 280 with 25 between rows; for L = 23 on page 2 that gives 280 + 575 - 500 =
                ' 355. The x value moves left 5 for each character of cell 1 to roughly
                ' right-align it, so a 4-character value starts at 440.
                e.Graphics.DrawString(DataGridView1.Rows(L).Cells(0).Value & " " & DataGridView1.Rows(L).Cells(1).Value, newFont1, System.Drawing.Brushes.Black, 460 - Int(DataGridView1.Rows(L).Cells(1).Value.ToString.Length * 5), 280 + L * 25 - (NumPagParziale - 1) * 20 * 25)
                e.Graphics.DrawString(DataGridView1.Rows(L).Cells(2).Value, newFont1, System.Drawing.Brushes.Black, 40, 280 + L * 25 - (NumPagParziale - 1) * 20 * 25)
                e.Graphics.DrawString(DataGridView1.Rows(L).Cells(3).Value, newFont1, System.Drawing.Brushes.Black, 148, 280 + L * 25 - (NumPagParziale - 1) * 20 * 25)

                ' Split returns one more part than there are commas, so UBound = 1 means exactly
                ' one comma. Such a value prints as it stands, moved 20 to the right; any other
                ' value gets ,00 appended. For example, 12 prints as 12,00 from x 570.
                If UBound(Split(DataGridView1.Rows(L).Cells(4).Value.ToString, ",")) = 1 Then
                    NumSpaces = 20
                    DecimalPlace = ""
                Else
                    NumSpaces = 0
                    DecimalPlace = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(L).Cells(4).Value & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 580 - Int(DataGridView1.Rows(L).Cells(4).Value.ToString.Length * 5) + NumSpaces, 280 + L * 25 - (NumPagParziale - 1) * 20 * 25)

                ' Cell 5 follows the same rule with its right edge near 700, so 12,5 has one comma
                ' and prints unchanged at 700 - 20 + 20 = 700.
                If UBound(Split(DataGridView1.Rows(L).Cells(5).Value.ToString, ",")) = 1 Then
                    NumSpaces = 20
                    DecimalPlace = ""
                Else
                    NumSpaces = 0
                    DecimalPlace = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(L).Cells(5).Value & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 700 - Int(DataGridView1.Rows(L).Cells(5).Value.ToString.Length * 5) + NumSpaces, 280 + L * 25 - (NumPagParziale - 1) * 20 * 25)
                ' Keeps the printed-row count in step with the grid index, which the guard above
                ' and the reset below depend on.
                RIGHEfatte = L + 1
            End If

        Next

        ' Totals are computed and drawn only on the last page.
        If NumPagParziale >= NumPagine Then
            Dim vATT1 As Double = 0
            Dim vATT2 As Double = 0
            Dim vATT3 As Double = 0
            Dim vATT4 As Double = 0
            Dim vATTsuIVE1 As String
            Dim vATTsuIVE2 As String
            Dim vATTsuIVE3 As String
            Dim vATTsuIVE4 As String
            Dim vTOTriportoNOnimponibile As Double = 0
            Dim vIVA1 As Double = 0
            Dim vIVA2 As Double = 0
            Dim vIVA3 As Double = 0
            Dim vIVA4 As Double = 0
            Dim vTOTIvaSuNiveSP As Double = 0
            Dim vIvaSuAtt2 As Double = 0
            Dim vIvaSuAtt3 As Double = 0
            Dim vIvaSuAtt4 As Double = 0
            Dim vTOTIva As String
            Dim vTOTNonimponibile As String
            Dim vTOTImponibile As String
            Dim VtotTotale As String
            Dim ViVaSuTotimponibile As String = ""
            Dim ViVaSuTotimponibile2 As String = ""
            Dim vTOTNonImponibile70 As String
            Dim VtotT As Object
            Dim VtotT2 As Double
            Dim VtotT3 As Double
            Dim vTOTtutto As Object

            ' Every row of the grid is visited here, not just the rows on this page, so the totals
            ' cover the whole receipt.
            For A As Integer = 0 To DataGridView1.RowCount - 1
                ' Cell 6 is compared as text with the four rate boxes in Principale. The first
                ' matching Case wins, and a row that matches none is left out of every group. Cell
                ' 5 is added into vATTn and cell 7 into vIVAn; a value that cannot convert to a
                ' number raises an error and goes to L2.
                Select Case DataGridView1.Rows(A).Cells(6).Value.ToString
                    Case Principale.IVA1.Text
                        vATT1 = vATT1 + DataGridView1.Rows(A).Cells(5).Value
                        vIVA1 = vIVA1 + DataGridView1.Rows(A).Cells(7).Value
                    Case Principale.IVA2.Text
                        vATT2 = vATT2 + DataGridView1.Rows(A).Cells(5).Value
                        vIVA2 = vIVA2 + DataGridView1.Rows(A).Cells(7).Value
                    Case Principale.IVA3.Text
                        vATT3 = vATT3 + DataGridView1.Rows(A).Cells(5).Value
                        vIVA3 = vIVA3 + DataGridView1.Rows(A).Cells(7).Value
                    Case Principale.IVA4.Text
                        vATT4 = vATT4 + DataGridView1.Rows(A).Cells(5).Value
                        vIVA4 = vIVA4 + DataGridView1.Rows(A).Cells(7).Value
                End Select
                vTOTIvaSuNiveSP = vTOTIvaSuNiveSP + DataGridView1.Rows(A).Cells(7).Value
                ' The group lines are drawn once, when A reaches ENDC - 1. On the last page ENDC
                ' equals NumeroRighe, so at that point the sums include every row up to that
                ' index.
                If A = ENDC - 1 Then
                    vATT1 = Math.Round(vATT1, 2, MidpointRounding.AwayFromZero)
                    vATT2 = Math.Round(vATT2, 2, MidpointRounding.AwayFromZero)
                    vATT3 = Math.Round(vATT3, 2, MidpointRounding.AwayFromZero)
                    vATT4 = Math.Round(vATT4, 2, MidpointRounding.AwayFromZero)
                    ' Keeps the text up to one digit after the decimal comma and uses it only to
                    ' measure width. This relies on the current culture writing a comma as the
                    ' decimal separator.
                    vATTsuIVE1 = vATT1.ToString.Substring(0, vATT1.ToString.IndexOf(",") + 2)
                    ' A value with one decimal digit gets a trailing 0, a value with no comma gets
                    ' ,00, and a value with two decimal digits is left as it is. For 1234,5 the
                    ' width string is 1234,5, so 1234,50 is drawn at 210 - 30 + 10 = 190.
                    If UBound(Split(CStr(vATT1), ",")) = 1 Then
                        If CStr(vATT1).LastIndexOf(",") = CStr(vATT1).Length - 2 Then
                            NumSpaces = 10
                            DecimalPlace = "0"
                        ElseIf vATTsuIVE1.LastIndexOf(",") = vATTsuIVE1.Length - 1 Then
                            NumSpaces = 20
                            DecimalPlace = "00"
                        Else
                            NumSpaces = 10
                            DecimalPlace = ""
                        End If
                    Else
                        NumSpaces = 0
                        DecimalPlace = ",00"
                    End If

                    ' Only the first group's label also carries the ComboBox6 text.
                    e.Graphics.DrawString(Principale.IVA1.Text & "% " & ComboBox6.Text, newFont1, System.Drawing.Brushes.Black, 54, 873)
                    e.Graphics.DrawString(vATT1 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 210 - Int(vATTsuIVE1.ToString.Length * 5) + NumSpaces, 873)
                    NumSpaces = 0
                    ' The first group's tax column is set here; the text converts to zero, prints
                    ' as 0,00, and enters VtotT3 as zero.
                    vTOTriportoNOnimponibile = "0,00"
                    e.Graphics.DrawString(vTOTriportoNOnimponibile & ",00", newFont1, System.Drawing.Brushes.Black, 300 - Int(vTOTriportoNOnimponibile.ToString.Length * 5) + NumSpaces, 873)
                    vATTsuIVE2 = vATT2.ToString.Substring(0, vATT2.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(vATT2), ",")) = 1 Then
                        If CStr(vATT2).LastIndexOf(",") = CStr(vATT2).Length - 2 Then
                            NumSpaces = 10
                            DecimalPlace = "0"
                        ElseIf vATTsuIVE2.LastIndexOf(",") = vATTsuIVE2.Length - 1 Then
                            NumSpaces = 20
                            DecimalPlace = "00"
                        Else
                            NumSpaces = 10
                            DecimalPlace = ""
                        End If
                    Else
                        NumSpaces = 0
                        DecimalPlace = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA2.Text & "%", newFont1, System.Drawing.Brushes.Black, 97, 895)
                    e.Graphics.DrawString(vATT2 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 210 - Int(vATTsuIVE2.ToString.Length * 5) + NumSpaces, 895)
                    ' The tax for group 2 is the group's cell-5 sum minus its cell-7 sum, times
                    ' the rate over 100. With 122 and 22 at rate 22 that is 100 / 100 * 22 = 22.
                    ' If the rate box does not hold a number, CDbl raises an error and control
                    ' goes to L2.
                    vIvaSuAtt2 = (vATT2 - vIVA2) / 100 * CDbl(Principale.IVA2.Text)
                    vIvaSuAtt2 = Math.Round(vIvaSuAtt2, 2, MidpointRounding.AwayFromZero)
                    ' This string holds the tax truncated to one decimal and is used only to
                    ' measure the width of the tax column at x 300.
                    vTOTNonImponibile70 = vIvaSuAtt2.ToString.Substring(0, vIvaSuAtt2.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(vIvaSuAtt2), ",")) = 1 Then
                        If CStr(vIvaSuAtt2).LastIndexOf(",") = CStr(vIvaSuAtt2).Length - 2 Then
                            NumSpaces = 10
                            DecimalPlace = "0"
                        ElseIf vTOTNonImponibile70.LastIndexOf(",") = vTOTNonImponibile70.Length - 1 Then
                            NumSpaces = 20
                            DecimalPlace = "00"
                        Else
                            NumSpaces = 10
                            DecimalPlace = ""
                        End If
                    Else
                        NumSpaces = 0
                        DecimalPlace = ",00"
                    End If
                    e.Graphics.DrawString(vIvaSuAtt2 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 300 - Int(vTOTNonImponibile70.ToString.Length * 5) + NumSpaces, 895)

                    vATTsuIVE3 = vATT3.ToString.Substring(0, vATT3.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(vATT3), ",")) = 1 Then
                        If CStr(vATT3).LastIndexOf(",") = CStr(vATT3).Length - 2 Then
                            NumSpaces = 10
                            DecimalPlace = "0"
                        ElseIf vATTsuIVE3.LastIndexOf(",") = vATTsuIVE3.Length - 1 Then
                            NumSpaces = 20
                            DecimalPlace = "00"
                        Else
                            NumSpaces = 10
                            DecimalPlace = ""
                        End If
                    Else
                        NumSpaces = 0
                        DecimalPlace = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA3.Text & "%", newFont1, System.Drawing.Brushes.Black, 90, 917)
                    e.Graphics.DrawString(vATT3 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 210 - Int(vATTsuIVE3.ToString.Length * 5) + NumSpaces, 917)
                    ' Group 3 uses the same tax rule as group 2, with its own rate box.
                    vIvaSuAtt3 = (vATT3 - vIVA3) / 100 * CDbl(Principale.IVA3.Text)
                    vIvaSuAtt3 = Math.Round(vIvaSuAtt3, 2, MidpointRounding.AwayFromZero)
                    vTOTImponibile = vIvaSuAtt3.ToString.Substring(0, vIvaSuAtt3.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(vIvaSuAtt3), ",")) = 1 Then
                        If CStr(vIvaSuAtt3).LastIndexOf(",") = CStr(vIvaSuAtt3).Length - 2 Then
                            NumSpaces = 10
                            DecimalPlace = "0"
                        ElseIf vTOTImponibile.LastIndexOf(",") = vTOTImponibile.Length - 1 Then
                            NumSpaces = 20
                            DecimalPlace = "00"
                        Else
                            NumSpaces = 10
                            DecimalPlace = ""
                        End If
                    Else
                        NumSpaces = 0
                        DecimalPlace = ",00"
                    End If
                    e.Graphics.DrawString(vIvaSuAtt3 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 300 - Int(vTOTImponibile.ToString.Length * 5) + NumSpaces, 917)

                    vATTsuIVE4 = vATT4.ToString.Substring(0, vATT4.ToString.IndexOf(",") + 2)
                    ' Testing the truncated string gives the same result as testing vATT4, because
                    ' truncation keeps the comma whenever there is one.
                    If UBound(Split(vATTsuIVE4, ",")) = 1 Then
                        If CStr(vATT4).LastIndexOf(",") = CStr(vATT4).Length - 2 Then
                            NumSpaces = 10
                            DecimalPlace = "0"
                        ElseIf vATTsuIVE4.LastIndexOf(",") = vATTsuIVE4.Length - 1 Then
                            NumSpaces = 20
                            DecimalPlace = "00"
                        Else
                            NumSpaces = 10
                            DecimalPlace = ""
                        End If
                    Else
                        NumSpaces = 0
                        DecimalPlace = ",00"
                    End If
                    e.Graphics.DrawString(Principale.IVA4.Text & "%", newFont1, System.Drawing.Brushes.Black, 90, 939)
                    e.Graphics.DrawString(vATT4 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 210 - Int(vATTsuIVE4.ToString.Length * 5) + NumSpaces, 939)
                    ' Group 4 uses the same tax rule as groups 2 and 3.
                    vIvaSuAtt4 = (vATT4 - vIVA4) / 100 * CDbl(Principale.IVA4.Text)
                    vIvaSuAtt4 = Math.Round(vIvaSuAtt4, 2, MidpointRounding.AwayFromZero)
                    VtotTotale = vIvaSuAtt4.ToString.Substring(0, vIvaSuAtt4.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(vIvaSuAtt4), ",")) = 1 Then
                        If CStr(vIvaSuAtt4).LastIndexOf(",") = CStr(vIvaSuAtt4).Length - 2 Then
                            NumSpaces = 10
                            DecimalPlace = "0"
                        ElseIf VtotTotale.LastIndexOf(",") = VtotTotale.Length - 1 Then
                            NumSpaces = 20
                            DecimalPlace = "00"
                        Else
                            NumSpaces = 10
                            DecimalPlace = ""
                        End If
                    Else
                        NumSpaces = 0
                        DecimalPlace = ",00"
                    End If
                    e.Graphics.DrawString(vIvaSuAtt4 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 300 - Int(VtotTotale.ToString.Length * 5) + NumSpaces, 939)
                End If
            Next
            ' The total at y 807 is the rounded sum of the four group cell-7 sums, so rows that
            ' fall in no group add nothing to it.
            vTOTIvaSuNiveSP = Math.Round(vIVA1 + vIVA2 + vIVA3 + vIVA4, 2, MidpointRounding.AwayFromZero)
            vTOTIva = vTOTIvaSuNiveSP.ToString.Substring(0, vTOTIvaSuNiveSP.ToString.IndexOf(",") + 2)
            If UBound(Split(CStr(vTOTIvaSuNiveSP), ",")) = 1 Then
                If CStr(vTOTIvaSuNiveSP).LastIndexOf(",") = CStr(vTOTIvaSuNiveSP).Length - 2 Then
                    NumSpaces = 10
                    DecimalPlace = "0"
                ElseIf vTOTIva.LastIndexOf(",") = vTOTIva.Length - 1 Then
                    NumSpaces = 20
                    DecimalPlace = "00"
                Else
                    NumSpaces = 10
                    DecimalPlace = ""
                End If
            Else
                NumSpaces = 0
                DecimalPlace = ",00"
            End If
            e.Graphics.DrawString(vTOTIvaSuNiveSP & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 250 - Int(vTOTIva.ToString.Length * 5) + NumSpaces, 807)
            ' VtotT is the rounded sum of the four group amounts, which are already rounded, so
            ' rows that fall in no group are left out.
            VtotT = Math.Round(vATT1 + vATT2 + vATT3 + vATT4, 2, MidpointRounding.AwayFromZero)
            ViVaSuTotimponibile = VtotT.ToString.Substring(0, VtotT.ToString.IndexOf(",") + 2)
            If UBound(Split(CStr(VtotT), ",")) = 1 Then
                If CStr(VtotT).LastIndexOf(",") = CStr(VtotT).Length - 2 Then
                    NumSpaces = 10
                    DecimalPlace = "0"
                ElseIf ViVaSuTotimponibile.LastIndexOf(",") = ViVaSuTotimponibile.Length - 1 Then
                    NumSpaces = 20
                    DecimalPlace = "00"
                Else
                    NumSpaces = 10
                    DecimalPlace = ""
                End If
            Else
                NumSpaces = 0
                DecimalPlace = ",00"
            End If
            e.Graphics.DrawString(VtotT & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 90 - Int(ViVaSuTotimponibile.ToString.Length * 5) + NumSpaces, 807)

            ' Multiplying the text by 1 makes Visual Basic convert the three charge boxes to
            ' numbers. An empty box counts as zero; other text that cannot be converted raises an
            ' error and control passes to L2. For example, a total of 122, VAT of 22 and charges of
            ' 2, 0 and 0 give 102.
            VtotT2 = VtotT - vTOTIvaSuNiveSP + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' Unlike the other totals, this x uses the length of the full text and adds 15 rather
            ' than 10 for a value with two decimals.
            VtotT2 = Math.Round(VtotT2, 2, MidpointRounding.AwayFromZero)
            ViVaSuTotimponibile2 = VtotT2.ToString.Substring(0, VtotT2.ToString.IndexOf(",") + 2)
            If UBound(Split(CStr(VtotT2), ",")) = 1 Then
                If CStr(VtotT2).LastIndexOf(",") = CStr(VtotT2).Length - 2 Then
                    NumSpaces = 10
                    DecimalPlace = "0"
                ElseIf ViVaSuTotimponibile2.LastIndexOf(",") = ViVaSuTotimponibile2.Length - 1 Then
                    NumSpaces = 20
                    DecimalPlace = "00"
                Else
                    NumSpaces = 15
                    DecimalPlace = ""
                End If
            Else
                NumSpaces = 0
                DecimalPlace = ",00"
            End If
            e.Graphics.DrawString(VtotT2 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 700 - Int(VtotT2.ToString.Length * 5) + NumSpaces, 807)

            ' VtotT3 adds the zero from group 1 to the computed taxes of groups 2 to 4.
            VtotT3 = Math.Round(vTOTriportoNOnimponibile + vIvaSuAtt2 + vIvaSuAtt3 + vIvaSuAtt4, 2, MidpointRounding.AwayFromZero)
            vTOTNonimponibile = VtotT3.ToString.Substring(0, VtotT3.ToString.IndexOf(",") + 2)
            If UBound(Split(CStr(VtotT3), ",")) = 1 Then
                If CStr(VtotT3).LastIndexOf(",") = CStr(VtotT3).Length - 2 Then
                    NumSpaces = 10
                    DecimalPlace = "0"
                ElseIf vTOTNonimponibile.LastIndexOf(",") = vTOTNonimponibile.Length - 1 Then
                    NumSpaces = 20
                    DecimalPlace = "00"
                Else
                    NumSpaces = 10
                    DecimalPlace = ""
                End If
            Else
                NumSpaces = 0
                DecimalPlace = ",00"
            End If
            e.Graphics.DrawString(VtotT3 & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 595 - Int(vTOTNonimponibile.ToString.Length * 5) + NumSpaces, 840)

            vTOTtutto = VtotT2 + VtotT3
            ' The grand total drawn at 700, 840 is read from the first row, second column of
            ' DataGridView3, and this value takes the place of the sum computed on the line above.
            vTOTtutto = DataGridView3.Item(1, 0).Value
            ' A value with one comma prints as it is, moved 20 to the right; otherwise ,00 is
            ' appended.
            If UBound(Split(CStr(vTOTtutto), ",")) = 1 Then
                NumSpaces = 20
                DecimalPlace = ""
            Else
                NumSpaces = 0
                DecimalPlace = ",00"
            End If
            e.Graphics.DrawString(vTOTtutto & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 700 - Int(vTOTtutto.ToString.Length * 5) + NumSpaces, 840)
            ' The three charge boxes print at fixed x positions, so only the suffix depends on the
            ' text: 2,5 becomes 2,50, 2, becomes 2,00, and 2 becomes 2,00.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    NumSpaces = 10
                    DecimalPlace = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    NumSpaces = 20
                    DecimalPlace = "00"
                Else
                    DecimalPlace = ""
                End If
            Else
                NumSpaces = 0
                DecimalPlace = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 100, 840)
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    NumSpaces = 10
                    DecimalPlace = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    NumSpaces = 20
                    DecimalPlace = "00"
                Else
                    DecimalPlace = ""
                End If
            Else
                NumSpaces = 0
                DecimalPlace = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 250, 840)
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    NumSpaces = 10
                    DecimalPlace = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    NumSpaces = 20
                    DecimalPlace = "00"
                Else
                    DecimalPlace = ""
                End If
            Else
                NumSpaces = 0
                DecimalPlace = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & DecimalPlace, newFont1, System.Drawing.Brushes.Black, 430, 840)

            ' These counters are reset after the last page, and also when an error ends the print,
            ' so a later print of the same form starts again from page 1 and uses the grid's
            ' current row count.
            e.HasMorePages = False
            STARTC = 0 : ENDC = 0 : NumPagParziale = 1
            ' NumeroRighe is the row limit that both the last-page paging and the row guard
            ' compare against.
            NumeroRighe = DataGridView1.Rows.Count ' calcolo il numero delle righe
            ' Subtracting 0.01 stops an exact multiple of 20 from opening an empty page. 20 rows
            ' give Int(1.99) = 1 page, 21 rows give Int(2.04) = 2, and 0 rows give 0, so the first
            ' page is already the last.
            NumPagine = Int(1 + (DataGridView1.Rows.Count / 20 - 0.01)) 'calcolo il numero delle pagine
            RIGHEfatte = 0 ' valore contatore riga già fatta
        Else
            ' Asking for another page makes the framework raise PrintPage again, which draws the
            ' next 20 rows using the advanced page counter.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
' Normal flow also reaches this label; the block below runs only when an error was raised after On
' Error GoTo L2.
L2:
        If Err.Number Then
            ' flag2 is still Nothing if the error happened before the reader was created.
            If flag2 IsNot Nothing AndAlso Not flag2.IsClosed Then flag2.Close()
            ' Resets the paging state in the same way as the end of the last page.
            STARTC = 0 : ENDC = 0 : NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + (DataGridView1.Rows.Count / 20 - 0.01))
            RIGHEfatte = 0
            ' The user sees a dialog with the error number and the form name.
            MsgBox("Unexpected error" & Err.Number.ToString &
            " in Form " & Me.Name.ToString & vbCrLf &
            "Contattare il Fornitore del Software per segnalare l'errore.")

            ' Each error adds one line to Error.log in the application folder, giving
            ' day/month/year, hour:minute, the error number, Erl and the description.
            ' AppendAllText creates the file if it does not exist.
            File.AppendAllText((Application.StartupPath & "\Error.log"),
              (Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString) _
              & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - " & "Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        ' Runs on both the normal path and the error path, because L2 falls through to this line.
        newFont.Dispose() : newFont1.Dispose() : newFont2.Dispose() : newFont3.Dispose() : newFont4.Dispose() : newFont5.Dispose()
    End Sub


End Class
