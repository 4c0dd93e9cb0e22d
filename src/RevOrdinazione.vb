' Loads a saved order and prints it as a paginated document. riempifattura reads the order header,
' the client snapshot and the order lines from the OleDb database. It fills DataGridView1 with the
' lines and adds each line into the per-rate sums in DataGridView2 and the grand totals in
' DataGridView3. riempidaticlienti refills the client fields from the supplier picked in
' ComboBox8. PrintDocument1_PrintPage then draws 20 lines per page. It keeps the page window in
' the form fields NumPagParziale, STARTC, ENDC and RIGHEfatte between calls. It draws the per-rate
' and overall totals only on the last page and then resets those fields for the next print run.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports MySql.Data.MySqlClient

Partial Public Class RevOrdinazione
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------STAMPA---------------------------------------------------------------------------------------------------------------------------------	

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until the handler switch below, errors are skipped, so a failure opening the connection
        ' or drawing the background image does not stop the page.
        On Error Resume Next
        Dim connection As New OleDbCommand

        ' objConnection is shared by the form; it is opened only when closed and is left open
        ' after printing.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        connection.Connection = objConnection

        Dim SQL As String
        Dim rec As OleDbCommand
        Dim tmpRes As String
        Dim StringaTMP As String
        Dim pointer As Integer = 0
        Dim StringaZero As String
        ' The normal path also falls through to the Fine label, so it disposes every font created
        ' here.
        Dim font As System.Drawing.Font = New System.Drawing.Font("Arial", 8)
        Dim font10 As System.Drawing.Font = New System.Drawing.Font("Arial", 10)
        Dim font10b As System.Drawing.Font = New System.Drawing.Font("Arial", 11, FontStyle.Bold)
        Dim font10l As System.Drawing.Font = New System.Drawing.Font("Arial", 10)
        Dim font14 As System.Drawing.Font = New System.Drawing.Font("Arial", 16, FontStyle.Bold)
        Dim font5 As System.Drawing.Font = New System.Drawing.Font("Arial", 7, FontStyle.Bold)

        ' The background image is drawn first, so every string drawn afterwards lands on top of
        ' it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        ' From here on, any runtime error jumps to Fine, which logs it and resets the paging
        ' state.
        On Error GoTo Fine

        SQL = "Select * FROM DatiOrdinazione"
        rec = New OleDbCommand(SQL, objConnection)

        Dim dr As OleDbDataReader = Nothing
        dr = rec.ExecuteReader()
        ' Only the first row of DatiOrdinazione is used. If the table is empty, Read returns
        ' False, the Item access below raises an error, and control goes to Fine before any header
        ' is drawn.
        dr.Read()
        ' Column 10 holds an image file path, and whether that file exists picks between the two
        ' header layouts below. Columns 1 to 9 are printed the same way in both layouts.
        Dim PathLogoSelezionato As String = dr.Item(10)
        ' With a logo, the logo goes at 40,10 (200x100) and the header lines follow beneath it in
        ' 7pt bold, from y 111 in 10-pixel steps. Without a logo, the same lines use 11pt bold,
        ' from y 20 in 25-pixel steps.
        If File.Exists(PathLogoSelezionato) Then
            Dim logoImg As System.Drawing.Image = System.Drawing.Image.FromFile(PathLogoSelezionato)
            e.Graphics.DrawImage(logoImg, 40, 10, 200, 100)
            ' Image.FromFile keeps the file locked until the image is disposed, so it is disposed
            ' right after drawing.
            logoImg.Dispose()

            tmpRes = dr.Item(1).ToString()

            e.Graphics.DrawString(tmpRes, font5, Brushes.Black, 40, 111)

            tmpRes = dr.Item(2).ToString() + "   " + "N° " + dr.Item(3).ToString()

            e.Graphics.DrawString(tmpRes, font5, Brushes.Black, 40, 121)

            tmpRes = "CAP " + dr.Item(4).ToString() + " - " + dr.Item(5).ToString() + " - " + dr.Item(6).ToString()

            e.Graphics.DrawString(tmpRes, font5, Brushes.Black, 40, 131)

            tmpRes = "Piva " + dr.Item(7).ToString() + " - " + "CF " + dr.Item(8).ToString()

            e.Graphics.DrawString(tmpRes, font5, Brushes.Black, 40, 141)

            tmpRes = dr.Item(9).ToString()

            e.Graphics.DrawString(tmpRes, font5, Brushes.Black, 40, 151)
        Else
            tmpRes = dr.Item(1).ToString()

            e.Graphics.DrawString(tmpRes, font10b, Brushes.Black, 40, 20)

            tmpRes = dr.Item(2).ToString() + "   " + "N° " + dr.Item(3).ToString()

            e.Graphics.DrawString(tmpRes, font10b, Brushes.Black, 40, 45)

            tmpRes = "CAP " + dr.Item(4).ToString() + " - " + dr.Item(5).ToString() + " - " + dr.Item(6).ToString()

            e.Graphics.DrawString(tmpRes, font10b, Brushes.Black, 40, 70)

            tmpRes = "Piva " + dr.Item(7).ToString() + " - " + "CF " + dr.Item(8).ToString()

            e.Graphics.DrawString(tmpRes, font10b, Brushes.Black, 40, 95)

            tmpRes = dr.Item(9).ToString()

            e.Graphics.DrawString(tmpRes, font10b, Brushes.Black, 40, 120)
        End If

        ' The reader is closed on the normal path here. The Fine handler only closes it if an
        ' error left it open.
        dr.Close()

        '********************** dati destinatario
        tmpRes = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text

        ' The recipient block sits in the right column at x 450, with rows 20 pixels apart. The
        ' name line joins TextBox20, TextBox19 and TextBox21 in that order.
        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 450, 40)

        tmpRes = "Via " & TextBox4.Text & " N° " & TextBox5.Text

        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 450, 60)

        tmpRes = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"

        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 450, 80)

        '********************** numero e data ordinazione
        tmpRes = TextBox8.Text

        ' The two text boxes are printed on the same y-175 row as the order number, date and page
        ' counter.
        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 505, 175)

        tmpRes = TextBox9.Text

        e.Graphics.DrawString(tmpRes, font, Brushes.Black, 640, 175)

        '********************** tabella prodotti
        Dim ValData As Date
        ' The string day/month/year is built from GIORNO and the two combos, then converted to
        ' Date using the current culture. An impossible date raises an error and jumps to Fine, so
        ' nothing after this is printed.
        ValData = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text

        tmpRes = "Ordinazione"

        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 40, 175)

        tmpRes = ComboBox7.Text

        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 210, 175)

        tmpRes = ValData

        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 280, 175)

        ' This is the page counter, for example "2/3" on the second page of three.
        tmpRes = NumPagParziale & "/" & NumPagine

        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 375, 175)

        '********************** operatore
        tmpRes = ComboBox4.Text

        e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 40, 240)

        '********************** validità
        If TextBox23.Text <> "" Then
            ' The validity line is printed only when TextBox23 has text.
            tmpRes = "Validità " & TextBox23.Text

            e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 40, 205)

        End If

        'iva esente
        If ComboBox6.Visible = True Then
            ' The exemption line at y 963 appears only while ComboBox6 is visible on the form.
            tmpRes = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(tmpRes, font10, Brushes.Black, 40, 963)
        End If


        Dim i As Integer
        Dim ifive As Integer
        ' Each call prints grid rows STARTC to ENDC-1. Earlier pages move the window forward by
        ' 20, and the last page runs it up to NumeroRighe. Example: 45 rows with NumPagine 3 gives
        ' page 1 rows 0-19, page 2 rows 20-39 and page 3 rows 40-44.
        If NumPagParziale >= NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If

        ' The y position 280 + i*25 - (page-1)*500 restarts each page at y 280. Example: row 23 on
        ' page 2 lands at 280 + 575 - 500 = 355. A row is drawn only while RIGHEfatte is below
        ' NumeroRighe.
        For i = STARTC To ENDC - 1
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' Unit and quantity are roughly right-aligned by moving 5 pixels left for each
                ' character of the quantity. Example: quantity "12" is drawn at x 450.
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(0).Value & " " & DataGridView1.Rows(i).Cells(1).Value, font10, Brushes.Black, 460 - Int(DataGridView1.Rows(i).Cells(1).Value.ToString.Length) * (5), 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value, font10, Brushes.Black, 40, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(3).Value, font10, Brushes.Black, 148, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)
                ' UBound of the Split counts the commas. With exactly one comma, the value is
                ' printed as stored and shifted 20 pixels right. Otherwise ",00" is appended.
                ' Example: "12" prints as "12,00" at x 570.
                ifive = UBound(Split(DataGridView1.Rows(i).Cells(4).Value.ToString(), ","))
                If ifive = 1 Then
                    pointer = 20
                    StringaZero = ""
                Else
                    pointer = 0
                    StringaZero = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(4).Value & StringaZero, font10, Brushes.Black, 580 - Int(DataGridView1.Rows(i).Cells(4).Value.ToString.Length) * (5) + pointer, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)
                ifive = UBound(Split(DataGridView1.Rows(i).Cells(5).Value.ToString(), ","))
                If ifive = 1 Then
                    pointer = 20
                    StringaZero = ""
                Else
                    pointer = 0
                    StringaZero = ",00"
                End If
                ' The line amount (Cells 5) uses the same comma rule as the unit price but is
                ' anchored at x 700.
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(5).Value & StringaZero, font10, Brushes.Black, 700 - Int(DataGridView1.Rows(i).Cells(5).Value.ToString.Length) * (5) + pointer, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)


                ' RIGHEfatte records how many rows have been drawn, which stops rows past
                ' NumeroRighe from being printed.
                RIGHEfatte = i + 1
            End If
        Next

        '*********************
        'calcolo iva, imposta e totale

        If NumPagParziale >= NumPagine Then
            ' The whole totals section runs only on the last page.
            Dim StrResult As String
            Dim StringASCENS4 As String
            Dim string1, string2, string3, string4, string5 As String
            Dim ImportoIVA1, ImportoIVA2, ImportoIVA3, ImportoIVA4 As Double
            Dim ImportoImposta1, ImportoImposta2, ImportoImposta3, ImportoImposta4 As Double
            Dim ImportoASCENS1, ImportoASCENS2, ImportoASCENS3, ImportoASCENS4 As Double
            Dim ImpBase1, ImpBase2, ImpBase3, ImpBase4 As Double
            Dim ImportoImpostaSUM As Double
            Dim TOTASCENS As Double

            ImportoIVA1 = 0
            ImportoIVA2 = 0
            ImportoIVA3 = 0
            ImportoIVA4 = 0
            ImportoASCENS1 = 0
            ImportoASCENS2 = 0
            ImportoASCENS3 = 0
            ImportoASCENS4 = 0
            ImportoImpostaSUM = 0
            TOTASCENS = 0

            Dim StringResult1 As String = ""
            Dim StringResult2 As String = ""
            Dim StringSum As Object

            ' The sums cover every grid row, not just this page's rows. Each row's rate text in
            ' Cells(6) is compared as a string with FIVA1..FIVA4. The matching slot gets the row's
            ' amount (Cells 5) and the Cells(7) value, and a row whose rate matches no slot adds
            ' to none of the four sums.
            For indi As Integer = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(indi).Cells(6).Value.ToString()
                    Case FIVA1
                        ImportoIVA1 = ImportoIVA1 + DataGridView1.Rows(indi).Cells(5).Value
                        ImpBase1 = ImpBase1 + DataGridView1.Rows(indi).Cells(7).Value
                    Case FIVA2
                        ImportoIVA2 = ImportoIVA2 + DataGridView1.Rows(indi).Cells(5).Value
                        ImpBase2 = ImpBase2 + DataGridView1.Rows(indi).Cells(7).Value
                    Case FIVA3
                        ImportoIVA3 = ImportoIVA3 + DataGridView1.Rows(indi).Cells(5).Value
                        ImpBase3 = ImpBase3 + DataGridView1.Rows(indi).Cells(7).Value
                    Case FIVA4
                        ImportoIVA4 = ImportoIVA4 + DataGridView1.Rows(indi).Cells(5).Value
                        ImpBase4 = ImpBase4 + DataGridView1.Rows(indi).Cells(7).Value
                End Select

                ImportoImpostaSUM = ImportoImpostaSUM + DataGridView1.Rows(indi).Cells(7).Value

                ' The rate block is drawn once, when the loop reaches row ENDC-1. On the last page
                ' ENDC equals NumeroRighe, so at that point the sums cover all rows up to that
                ' index.
                If indi = ENDC - 1 Then
                    ImportoIVA1 = Math.Round(ImportoIVA1, 2, MidpointRounding.AwayFromZero)
                    ImportoIVA2 = Math.Round(ImportoIVA2, 2, MidpointRounding.AwayFromZero)
                    ImportoIVA3 = Math.Round(ImportoIVA3, 2, MidpointRounding.AwayFromZero)
                    ImportoIVA4 = Math.Round(ImportoIVA4, 2, MidpointRounding.AwayFromZero)
                    ' string1 keeps the text up to the first digit after the comma, for example
                    ' "123,45" gives "123,4". Its length sets the x offset. With no comma, IndexOf
                    ' returns -1 and only the first character is kept.
                    string1 = ImportoIVA1.ToString().Substring(0, ImportoIVA1.ToString().IndexOf(",") + 2)

                    ' StringaZero is the suffix added to the printed amount, and pointer is an
                    ' extra shift to the right. Both depend on the value's comma count and on
                    ' how many decimals the full value has. The same pattern repeats for
                    ' every amount below.
                    If UBound(Split(ImportoIVA1, ",")) = 1 Then
                        ' Double.ToString follows the current culture, and these checks look for a
                        ' comma decimal separator. Example: 19.8 renders as "19,8" with a comma
                        ' culture, gets "0" appended and prints as "19,80", shifted 10 pixels
                        ' right.
                        If ImportoIVA1.ToString().LastIndexOf(",") = ImportoIVA1.ToString().Length - 2 Then
                            pointer = 10
                            StringaZero = "0"
                        ElseIf string1.LastIndexOf(",") = string1.Length - 1 Then
                            pointer = 20
                            StringaZero = "00"
                        Else
                            StringaZero = ""
                        End If
                    Else
                        pointer = 0
                        StringaZero = ",00"
                    End If

                    ' The first rate's line at y 873 also prints the ComboBox6 text next to the
                    ' percentage.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, font10, Brushes.Black, 54, 873)

                    e.Graphics.DrawString(ImportoIVA1 & StringaZero, font10, Brushes.Black, 210 - Int(string1.ToString.Length) * (5) + pointer, 873)

                    pointer = 0

                    ' The first rate's tax is fixed at zero, because the string converts to 0. The
                    ' text ",00" is appended when it is drawn.
                    ImportoASCENS1 = "0,00"

                    e.Graphics.DrawString(ImportoASCENS1 & ",00", font10, Brushes.Black, 300 - Int(ImportoASCENS1.ToString.Length) * (5) + pointer, 873)

                    string2 = ImportoIVA2.ToString().Substring(0, ImportoIVA2.ToString().IndexOf(",") + 2)

                    If UBound(Split(ImportoIVA2, ",")) = 1 Then
                        If ImportoIVA2.ToString().LastIndexOf(",") = ImportoIVA2.ToString().Length - 2 Then
                            pointer = 10
                            StringaZero = "0"
                        ElseIf string2.LastIndexOf(",") = string2.Length - 1 Then
                            pointer = 20
                            StringaZero = "00"
                        Else
                            StringaZero = ""
                        End If
                    Else
                        pointer = 0
                        StringaZero = ",00"
                    End If

                    ' Rates 2 to 4 are drawn at y 895, 917 and 939, 22 pixels apart. The per-rate
                    ' amount is anchored at x 210 and the tax at x 300.
                    e.Graphics.DrawString(FIVA2 & "%", font10, Brushes.Black, 97, 895)

                    e.Graphics.DrawString(ImportoIVA2 & StringaZero, font10, Brushes.Black, 210 - Int(string2.ToString.Length) * (5) + pointer, 895)

                    ' Tax is (amount minus the Cells(7) sum) divided by 100 and multiplied by the
                    ' rate. Example: amount 100, column-7 sum 10 and rate 22 give 90 / 100 * 22 =
                    ' 19.8, which is rounded to two decimals and printed as "19,80".
                    ImportoASCENS2 = (ImportoIVA2 - ImpBase2) / 100 * FIVA2

                    ImportoASCENS2 = Math.Round(ImportoASCENS2, 2, MidpointRounding.AwayFromZero)

                    StringSum = ImportoASCENS2.ToString().Substring(0, ImportoASCENS2.ToString().IndexOf(",") + 2)

                    If UBound(Split(ImportoASCENS2, ",")) = 1 Then
                        If ImportoASCENS2.ToString().LastIndexOf(",") = ImportoASCENS2.ToString().Length - 2 Then
                            pointer = 10
                            StringaZero = "0"
                        ElseIf StringSum.LastIndexOf(",") = StringSum.Length - 1 Then
                            pointer = 20
                            StringaZero = "00"
                        Else
                            StringaZero = ""
                        End If
                    Else
                        pointer = 0
                        StringaZero = ",00"
                    End If

                    e.Graphics.DrawString(ImportoASCENS2 & StringaZero, font10, Brushes.Black, 300 - Int(StringSum.ToString.Length) * (5) + pointer, 895)

                    string3 = ImportoIVA3.ToString().Substring(0, ImportoIVA3.ToString().IndexOf(",") + 2)

                    If UBound(Split(ImportoIVA3, ",")) = 1 Then
                        If ImportoIVA3.ToString().LastIndexOf(",") = ImportoIVA3.ToString().Length - 2 Then
                            pointer = 10
                            StringaZero = "0"
                        ElseIf string3.LastIndexOf(",") = string3.Length - 1 Then
                            pointer = 20
                            StringaZero = "00"
                        Else
                            StringaZero = ""
                        End If
                    Else
                        pointer = 0
                        StringaZero = ",00"
                    End If


                    e.Graphics.DrawString(FIVA3 & "%", font10, Brushes.Black, 90, 917)

                    e.Graphics.DrawString(ImportoIVA3 & StringaZero, font10, Brushes.Black, 210 - Int(string3.ToString.Length) * (5) + pointer, 917)

                    ' The third rate gets the same tax formula and rounding as the second.
                    ImportoASCENS3 = (ImportoIVA3 - ImpBase3) / 100 * FIVA3

                    ImportoASCENS3 = Math.Round(ImportoASCENS3, 2, MidpointRounding.AwayFromZero)

                    StrResult = ImportoASCENS3.ToString().Substring(0, ImportoASCENS3.ToString().IndexOf(",") + 2)

                    If UBound(Split(ImportoASCENS3, ",")) = 1 Then
                        If ImportoASCENS3.ToString().LastIndexOf(",") = ImportoASCENS3.ToString().Length - 2 Then
                            pointer = 10
                            StringaZero = "0"
                        ElseIf StrResult.LastIndexOf(",") = StrResult.Length - 1 Then
                            pointer = 20
                            StringaZero = "00"
                        Else
                            StringaZero = ""
                        End If
                    Else
                        pointer = 0
                        StringaZero = ",00"
                    End If

                    e.Graphics.DrawString(ImportoASCENS3 & StringaZero, font10, Brushes.Black, 300 - Int(StrResult.ToString.Length) * (5) + pointer, 917)

                    string4 = ImportoIVA4.ToString().Substring(0, ImportoIVA4.ToString().IndexOf(",") + 2)

                    If UBound(Split(string4, ",")) = 1 Then
                        If ImportoIVA4.ToString().LastIndexOf(",") = ImportoIVA4.ToString().Length - 2 Then
                            pointer = 10
                            StringaZero = "0"
                        ElseIf string4.LastIndexOf(",") = string4.Length - 1 Then
                            pointer = 20
                            StringaZero = "00"
                        Else
                            StringaZero = ""
                        End If
                    Else
                        pointer = 0
                        StringaZero = ",00"
                    End If


                    e.Graphics.DrawString(FIVA4 & "%", font10, Brushes.Black, 90, 939)

                    e.Graphics.DrawString(ImportoIVA4 & StringaZero, font10, Brushes.Black, 210 - Int(string4.ToString.Length) * (5) + pointer, 939)

                    ' The fourth rate gets the same tax formula and rounding, drawn on the y-939
                    ' row.
                    ImportoASCENS4 = (ImportoIVA4 - ImpBase4) / 100 * FIVA4

                    ImportoASCENS4 = Math.Round(ImportoASCENS4, 2, MidpointRounding.AwayFromZero)

                    StringASCENS4 = ImportoASCENS4.ToString().Substring(0, ImportoASCENS4.ToString().IndexOf(",") + 2)

                    If UBound(Split(ImportoASCENS4, ",")) = 1 Then
                        If ImportoASCENS4.ToString().LastIndexOf(",") = ImportoASCENS4.ToString().Length - 2 Then
                            pointer = 10
                            StringaZero = "0"
                        ElseIf StringASCENS4.LastIndexOf(",") = StringASCENS4.Length - 1 Then
                            pointer = 20
                            StringaZero = "00"
                        Else
                            StringaZero = ""
                        End If
                    Else
                        pointer = 0
                        StringaZero = ",00"
                    End If

                    e.Graphics.DrawString(ImportoASCENS4 & StringaZero, font10, Brushes.Black, 300 - Int(StringASCENS4.ToString.Length) * (5) + pointer, 939)

                End If
            Next

            ' This adds the four per-rate Cells(7) sums and draws the result at x 250, y 807.
            ImportoImposta1 = Math.Round(ImpBase1 + ImpBase2 + ImpBase3 + ImpBase4, 2, MidpointRounding.AwayFromZero)

            string5 = ImportoImposta1.ToString().Substring(0, ImportoImposta1.ToString().IndexOf(",") + 2)

            If UBound(Split(ImportoImposta1, ",")) = 1 Then
                If ImportoImposta1.ToString().LastIndexOf(",") = ImportoImposta1.ToString().Length - 2 Then
                    pointer = 10
                    StringaZero = "0"
                ElseIf string5.LastIndexOf(",") = string5.Length - 1 Then
                    pointer = 20
                    StringaZero = "00"
                Else
                    StringaZero = ""
                End If
            Else
                pointer = 0
                StringaZero = ",00"
            End If

            e.Graphics.DrawString(ImportoImposta1 & StringaZero, font10, Brushes.Black, 250 - Int(string5.ToString.Length) * (5) + pointer, 807)


            ' StringSum is an Object holding the rounded total of the four per-rate amounts. It is
            ' drawn at x 90 on the same y-807 row.
            StringSum = Math.Round(ImportoIVA1 + ImportoIVA2 + ImportoIVA3 + ImportoIVA4, 2, MidpointRounding.AwayFromZero)

            StringResult1 = StringSum.ToString().Substring(0, StringSum.ToString().IndexOf(",") + 2)

            If UBound(Split(StringSum, ",")) = 1 Then
                If StringSum.ToString().LastIndexOf(",") = StringSum.ToString().Length - 2 Then
                    pointer = 10
                    StringaZero = "0"
                ElseIf StringResult1.LastIndexOf(",") = StringResult1.Length - 1 Then
                    pointer = 20
                    StringaZero = "00"
                Else
                    StringaZero = ""
                End If
            Else
                pointer = 0
                StringaZero = ",00"
            End If

            e.Graphics.DrawString(StringSum & StringaZero, font10, Brushes.Black, 90 - Int(StringResult1.ToString.Length) * (5) + pointer, 807)

            ' This is the column-5 total minus the column-7 total, plus the three extra charges.
            ' CDbl reads the boxes using the current culture; an empty box counts as zero, and a
            ' non-numeric one raises an error and jumps to Fine before any total below is drawn.
            TOTASCENS = StringSum - ImportoImposta1 + If(TextBox15.Text = "", 0, CDbl(TextBox15.Text) * 1) + If(TextBox16.Text = "", 0, CDbl(TextBox16.Text) * 1) + If(TextBox17.Text = "", 0, CDbl(TextBox17.Text) * 1)
            ' Example: amounts 500, column-7 total 50 and extra charges 10, empty and 5 give 500 -
            ' 50 + 10 + 0 + 5 = 465.
            TOTASCENS = Math.Round(TOTASCENS, 2, MidpointRounding.AwayFromZero)

            '********
            StringResult2 = TOTASCENS.ToString().Substring(0, TOTASCENS.ToString().IndexOf(",") + 2)

            If UBound(Split(TOTASCENS, ",")) = 1 Then
                If TOTASCENS.ToString().LastIndexOf(",") = TOTASCENS.ToString().Length - 2 Then
                    pointer = 10
                    StringaZero = "0"
                ElseIf StringResult2.LastIndexOf(",") = StringResult2.Length - 1 Then
                    pointer = 20
                    StringaZero = "00"
                Else
                    StringaZero = ""
                End If
            Else
                pointer = 0
                StringaZero = ",00"
            End If

            ' The x offset here uses the full text length of TOTASCENS, while the other totals use
            ' their truncated copies.
            e.Graphics.DrawString(TOTASCENS & StringaZero, font10, Brushes.Black, 700 - Int(TOTASCENS.ToString.Length) * (5) + pointer, 807)


            '**************** stampa totale ***************
            StrResult = Math.Round(ImportoASCENS1 + ImportoASCENS2 + ImportoASCENS3 + ImportoASCENS4, 2, MidpointRounding.AwayFromZero)

            ' StrResult holds, as text, the rounded sum of the four tax amounts. It is printed at
            ' x 595, y 840.
            StringResult1 = StrResult.ToString().Substring(0, StrResult.ToString().IndexOf(",") + 2)

            If UBound(Split(StrResult, ",")) = 1 Then
                If StrResult.ToString().LastIndexOf(",") = StrResult.ToString().Length - 2 Then
                    pointer = 10
                    StringaZero = "0"
                ElseIf StringResult1.LastIndexOf(",") = StringResult1.Length - 1 Then
                    pointer = 20
                    StringaZero = "00"
                Else
                    StringaZero = ""
                End If
            Else
                pointer = 0
                StringaZero = ",00"
            End If

            e.Graphics.DrawString(StrResult & StringaZero, font10, Brushes.Black, 595 - Int(StringResult1.ToString.Length) * (5) + pointer, 840)

            StringSum = TOTASCENS + StrResult

            ' The grand total printed at x 700, y 840 is read from column 1, row 0 of
            ' DataGridView3. riempifattura builds that cell by adding up each line's Cells(8).
            StringSum = DataGridView3(1, 0).Value

            ' This uses the simpler rule applied to line amounts: one comma means print as stored,
            ' otherwise append ",00".
            If UBound(Split(StringSum, ",")) = 1 Then
                pointer = 20
                StringaZero = ""
            Else
                pointer = 0
                StringaZero = ",00"
            End If

            e.Graphics.DrawString(StringSum & StringaZero, font10, Brushes.Black, 700 - Int(StringSum.ToString.Length) * (5) + pointer, 840)

            '****************************
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    pointer = 10
                    StringaZero = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    pointer = 20
                    StringaZero = "00"
                Else
                    StringaZero = ""
                End If
            Else
                pointer = 0
                StringaZero = ",00"
            End If

            e.Graphics.DrawString(TextBox15.Text & StringaZero, font10, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    pointer = 10
                    StringaZero = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    pointer = 20
                    StringaZero = "00"
                Else
                    StringaZero = ""
                End If
            Else
                pointer = 0
                StringaZero = ",00"
            End If

            e.Graphics.DrawString(TextBox16.Text & StringaZero, font10, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    pointer = 10
                    StringaZero = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    pointer = 20
                    StringaZero = "00"
                Else
                    StringaZero = ""
                End If
            Else
                pointer = 0
                StringaZero = ",00"
            End If

            e.Graphics.DrawString(TextBox17.Text & StringaZero, font10, Brushes.Black, 430, 840)

            ' After the last page the paging fields go back to their start values, so the next
            ' print run begins at page 1 with a fresh row count.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            ' The page count is the integer part of 1 + rows/20 - 0.01. Example: 20 rows give
            ' 1.99, so 1 page. 21 rows give 2.04, so 2 pages. 0 rows give 0 pages.
            NumPagine = Int(1 + ((DataGridView1.Rows.Count) / 20 - 0.01))
            RIGHEfatte = 0
        Else
            ' STARTC and ENDC are kept in fields, so the next PrintPage call continues from where
            ' this page's window ended.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If

Fine:
        ' Both the normal and the error path arrive here, so the fonts are always released.
        font.Dispose() : font10.Dispose() : font10b.Dispose() : font10l.Dispose() : font14.Dispose() : font5.Dispose()
        If Err.Number <> 0 Then
            ' An error can happen while the DatiOrdinazione reader is still open, so it is closed
            ' here before reporting.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MsgBox("Unexpected error" & Err.Number.ToString() & " in Form " & Me.Name.ToString() & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' One line is appended to Error.log in the application folder, and AppendAllText
            ' creates the file if it does not exist.
            File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString() + "/" + Date.Now.Month.ToString() + "/" + Date.Now.Year.ToString() + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString() + " Line:" & Err.Erl & " in Form " + Me.Name.ToString() + " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            ' The same reset as the normal last page runs here, so a failed print does not leave
            ' the next run starting mid-document.
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + ((DataGridView1.Rows.Count) / 20 - 0.01))
            RIGHEfatte = 0
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' This is the 1-based page being printed. The totals are drawn when it reaches NumPagine, and
    ''' it is reset to 1 after the last page or an error.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' STARTC and ENDC bound the half-open row range [STARTC, ENDC) drawn on the current page.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' RIGHEfatte counts the rows already drawn in this run and stops the row loop from going past
    ''' NumeroRighe.
    ''' </summary>
    Dim RIGHEfatte As Integer

    ''' <summary>
    ''' Sets the heading controls from which name parts are filled. When TextBox20, TextBox19 and
    ''' TextBox21 all have text, the two radio buttons and their picture and label are shown so the
    ''' user can choose. Otherwise they are hidden and the choice is forced.
    ''' </summary>
    Private Sub controlloradiobutton()

        If (TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True

        Else
            ' When TextBox20 has text but one of the other two is empty, RadioButton1 is checked.
            ' In every other case, which means TextBox20 is empty, RadioButton2 is checked.
            If TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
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

        End If
    End Sub

    ''' <summary>
    ''' Refills the client fields from the Fornitori record picked in ComboBox8. It then restores
    ''' the saved heading choice for the current order, and finally applies the same show/hide rules
    ''' as controlloradiobutton.
    ''' </summary>
    Private Sub riempidaticlienti()
        Dim objCommand As OleDbCommand
        Dim sSQL As String
        Dim objdatareader As OleDbDataReader
        Dim codice As Integer
        Dim objCommand4, objCommand7 As OleDbCommand
        Dim objdatareader4, objdatareader7 As OleDbDataReader
        On Error GoTo Gestore
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        sSQL = "SELECT * FROM Fornitori WHERE ID=?"
        objCommand = New OleDbCommand(sSQL, objConnection)
        ' OleDb parameters are matched by position to the ? marks, so they must be added in query
        ' order. The ID comes from CLIENTE at the combo's selected index, and a selected index of
        ' -1 raises an error that goes to Gestore.
        objCommand.Parameters.AddWithValue("?", CLIENTE(ComboBox8.SelectedIndex))
        objdatareader = objCommand.ExecuteReader
        objdatareader.Read()
        ' Columns are read by ordinal, so a change to the column order of Fornitori changes which
        ' text box gets which value.
        TextBox20.Text = objdatareader(1).ToString
        TextBox19.Text = objdatareader(2).ToString
        TextBox21.Text = objdatareader(3).ToString
        TextBox3.Text = objdatareader(7).ToString
        TextBox4.Text = objdatareader(8).ToString
        TextBox5.Text = objdatareader(9).ToString
        TextBox7.Text = objdatareader(10).ToString
        TextBox18.Text = objdatareader(11).ToString
        TextBox8.Text = objdatareader(17).ToString
        TextBox9.Text = objdatareader(4).ToString
        TextBox6.Text = CLIENTE(ComboBox8.SelectedIndex)
        TextBox22.Text = objdatareader(31).ToString
        objdatareader.Close()

        ' The order's ID is found from its number and year. CInt raises an error when either combo
        ' does not hold a number.
        sSQL = "SELECT ID FROM Ordinazioni WHERE (Numero=? AND Anno=?)"
        objCommand4 = New OleDbCommand(sSQL, objConnection)
        objCommand4.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        objCommand4.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        objdatareader4 = objCommand4.ExecuteReader
        objdatareader4.Read()
        ' If no order matches, Read returns False and this access raises an error, handled at
        ' Gestore.
        codice = objdatareader4(0)
        objdatareader4.Close()

        sSQL = "SELECT Intestazione FROM ClienteOrdinazione WHERE Fattura=?"
        objCommand7 = New OleDbCommand(sSQL, objConnection)
        objCommand7.Parameters.AddWithValue("?", codice)
        objdatareader7 = objCommand7.ExecuteReader
        objdatareader7.Read()
        ' A stored "R" selects RadioButton1, and any other value selects RadioButton2.
        If objdatareader7(0).ToString = "R" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        objdatareader7.Close()

        ' This runs after the stored choice has been applied. The saved heading survives only when
        ' all three name parts are filled; otherwise it is overwritten by the forced choice.
        If Not TextBox20.Text = "" And (Not TextBox19.Text = "" And Not TextBox21.Text = "") Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf Not TextBox20.Text = "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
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
' The handler is also reached after normal completion; Err.Number is then 0 and nothing happens.
Gestore:
        If Err.Number <> 0 Then
            If objdatareader IsNot Nothing AndAlso Not objdatareader.IsClosed Then objdatareader.Close()
            If objdatareader4 IsNot Nothing AndAlso Not objdatareader4.IsClosed Then objdatareader4.Close()
            If objdatareader7 IsNot Nothing AndAlso Not objdatareader7.IsClosed Then objdatareader7.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Puts the four rates into ComboBox3 and stores them in FIVA1..FIVA4. Their order sets which
    ''' DataGridView2 row each rate adds into and which printed totals row it appears on.
    ''' </summary>
    Private Sub riempiiva(ByVal iva1, ByVal iva2, ByVal iva3, ByVal iva4)
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add(iva1)
        ComboBox3.Items.Add(iva2)
        ComboBox3.Items.Add(iva3)
        ComboBox3.Items.Add(iva4)
        FIVA1 = iva1
        FIVA2 = iva2
        FIVA3 = iva3
        FIVA4 = iva4
    End Sub

    ''' <summary>
    ''' Loads an entire order, found by its number and year. The header goes into the text boxes,
    ''' the client snapshot (if any) into the client fields, and each line into DataGridView1, with
    ''' DataGridView2 and DataGridView3 updated as each line is added. A Table01 entry, if present,
    ''' replaces the validity text.
    ''' </summary>
    Private Sub riempifattura()
        On Error GoTo error_handler

        cancellafattura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' One query reads the header. Its ID is then used as the key for every later lookup, both
        ' as Fattura and, as text, as CampoA3.
        Dim query As String = "SELECT ID,Giorno,Pagamento,ST,SIN,SIM,Validita,Confermato FROM Ordinazioni WHERE (Numero=? AND Anno=?)"
        Dim cmd20 As New OleDbCommand(query, objConnection)
        cmd20.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        cmd20.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim rd20 As OleDbDataReader = cmd20.ExecuteReader
        rd20.Read()
        Dim intCampione As Integer = rd20(0)
        ' GIORNO is later used to build the printed order date.
        GIORNO = rd20(1)
        TextBox1.Text = rd20(1).ToString
        ComboBox4.Text = rd20(2).ToString
        ' ST, SIN and SIM fill TextBox15 to TextBox17, which the print totals add to TOTASCENS.
        TextBox15.Text = rd20(3).ToString
        TextBox16.Text = rd20(4).ToString
        TextBox17.Text = rd20(5).ToString
        TextBox23.Text = rd20(6).ToString
        ' Only the exact text "SI" ticks CheckBox4.
        If rd20(7).ToString = "SI" Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If
        rd20.Close()
        ' The line loop below matches each rate against FIVA1..FIVA4, so those must hold this
        ' order's rates before any line is loaded.
        RiempicomboIVA(intCampione)

        'CARICO DATI CLIENTE
        query = "SELECT count(*) FROM ClienteOrdinazione WHERE Fattura=?"
        ' The count is read first, so the client snapshot is read only when at least one
        ' ClienteOrdinazione row exists. Otherwise the client fields are left unchanged.
        Dim cmd11b As New OleDbCommand(query, objConnection)
        cmd11b.Parameters.AddWithValue("?", intCampione)
        Dim rd11b As OleDbDataReader = cmd11b.ExecuteReader
        rd11b.Read()
        Dim CountClienti As Integer = rd11b(0)
        rd11b.Close()
        If CountClienti > 0 Then
            query = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteOrdinazione WHERE Fattura=?"
            Dim cmd12 As New OleDbCommand(query, objConnection)
            cmd12.Parameters.AddWithValue("?", intCampione)
            Dim rd12 As OleDbDataReader = cmd12.ExecuteReader
            rd12.Read()
            ' The combo text depends on which name parts exist. With RagSociale and Cognome it is
            ' "RagSociale (Cognome Nome)", with only Cognome it is "Cognome Nome", and otherwise
            ' it is RagSociale alone.
            If rd12(0).ToString <> "" And rd12(1).ToString <> "" Then
                ComboBox8.SelectedItem = rd12(0).ToString & " (" & rd12(1).ToString & " " & rd12(2).ToString & ")"
            ElseIf rd12(0).ToString = "" And rd12(1).ToString <> "" Then
                ComboBox8.SelectedItem = rd12(1).ToString & " " & rd12(2).ToString
            Else
                ComboBox8.SelectedItem = rd12(0).ToString
            End If
            ' The text boxes are written after ComboBox8 is set, so these stored values are the
            ' last ones written for this order.
            TextBox20.Text = rd12(0).ToString
            TextBox19.Text = rd12(1).ToString
            TextBox21.Text = rd12(2).ToString
            TextBox3.Text = rd12(6).ToString
            TextBox4.Text = rd12(3).ToString
            TextBox5.Text = rd12(4).ToString
            TextBox7.Text = rd12(5).ToString
            TextBox18.Text = rd12(9).ToString
            TextBox8.Text = rd12(7).ToString
            TextBox9.Text = rd12(8).ToString
            TextBox22.Text = rd12(10).ToString
            If rd12(11).ToString = "R" Then
                RadioButton1.Checked = True
            Else
                RadioButton2.Checked = True
            End If
            rd12.Close()
        End If

        'CARICO RIGHE
        query = "SELECT Un,Quantità,CODICE,Descrizione,PrezzoUni,AliquotaIVA,Sconto,Prez3 FROM ContenutoOrdinazione WHERE Fattura=?"
        Dim cmd2 As New OleDbCommand(query, objConnection)
        cmd2.Parameters.AddWithValue("?", intCampione)
        Dim rd2 As OleDbDataReader = cmd2.ExecuteReader
        While rd2.Read()
            ' Each read record is added as a new row, and k is the index of that new row.
            DataGridView1.Rows.Add(1)
            Dim k As Integer = DataGridView1.Rows.Count - 1
            DataGridView1.Rows(k).Cells(0).Value = rd2(0).ToString
            DataGridView1.Rows(k).Cells(1).Value = rd2(1).ToString
            DataGridView1.Rows(k).Cells(2).Value = rd2(2).ToString
            DataGridView1.Rows(k).Cells(3).Value = rd2(3).ToString
            DataGridView1.Rows(k).Cells(4).Value = rd2(4).ToString
            Dim aliquota As Double
            ' The stored rate is a fraction that is scaled to a whole-number string, for example
            ' 0.22 becomes "22". Text that fails to parse leaves 0, which is stored as the number
            ' 0.
            Double.TryParse(rd2(5).ToString, aliquota)
            If aliquota = 0 Then
                DataGridView1.Rows(k).Cells(6).Value = 0
            Else
                DataGridView1.Rows(k).Cells(6).Value = CInt(aliquota * 100).ToString
            End If
            DataGridView1.Rows(k).Cells(7).Value = rd2(6).ToString
            DataGridView1.Rows(k).Cells(9).Value = rd2(7).ToString
            ' Quantity and unit price are strings, so this late-bound multiplication converts them
            ' using the current culture. Example: "3" times "12,50" gives 37.5 with a comma
            ' culture.
            DataGridView1.Rows(k).Cells(5).Value = DataGridView1.Rows(k).Cells(1).Value * DataGridView1.Rows(k).Cells(4).Value
            ' Cells(7) holds Sconto and Cells(9) holds Prez3, and which Cells(8) formula is used
            ' depends on whether Cells(7) is zero.
            If DataGridView1.Rows(k).Cells(7).Value <> 0 Then
                Dim Arrov = CDbl(DataGridView1.Rows(k).Cells(9).Value)
                Dim Arrot = CDbl(DataGridView1.Rows(k).Cells(7).Value)
                Dim Arpre = CDbl(DataGridView1.Rows(k).Cells(1).Value)
                Dim Arlid = CInt(DataGridView1.Rows(k).Cells(6).Value)
                ' Example: Prez3 10, Sconto 5, quantity 2 and rate 22 give (10 + (10 - 2.5) * 22 /
                ' 100) * 2 - 5 = 11.65 * 2 - 5 = 18.3.
                DataGridView1.Rows(k).Cells(8).Value = Math.Round((Arrov + (Arrov - (Arrot / Arpre)) * Arlid / 100) * Arpre - Arrot, 2, MidpointRounding.AwayFromZero)
            Else
                Dim sleutel As Double
                Double.TryParse(DataGridView1.Rows(k).Cells(9).Value.ToString, sleutel)
                ' Example: Prez3 10, rate 22, Cells(7) 0 and quantity 3 give round(10 + 2.2 - 0) =
                ' 12.2, then 12.2 * 3 = 36.6.
                DataGridView1.Rows(k).Cells(8).Value = Math.Round(Math.Round(sleutel + (sleutel * (DataGridView1.Rows(k).Cells(6).Value / 100)) - DataGridView1.Rows(k).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(k).Cells(1).Value, 2, MidpointRounding.AwayFromZero)
            End If

            Dim riganumero As Integer = 0
            ' The line's rate picks a DataGridView2 row from 0 to 3, and a rate matching none of
            ' FIVA1..FIVA4 falls into row 0.
            Select Case DataGridView1.Rows(k).Cells(6).Value.ToString
                Case FIVA1
                    riganumero = 0
                Case FIVA2
                    riganumero = 1
                Case FIVA3
                    riganumero = 2
                Case FIVA4
                    riganumero = 3
            End Select
            ' For each rate, column 0 adds up amounts, column 2 the Cells(7) values and column 3
            ' the Cells(8) values. DataGridView3 row 0 holds the overall Cells(7) and Cells(8)
            ' totals, and the print reads its column 1 as the grand total.
            DataGridView2.Rows(riganumero).Cells(0).Value = (DataGridView2.Rows(riganumero).Cells(0).Value + DataGridView1.Rows(k).Cells(5).Value) * 1
            DataGridView2.Rows(riganumero).Cells(2).Value = (DataGridView2.Rows(riganumero).Cells(2).Value) + (DataGridView1.Rows(k).Cells(7).Value * 1)
            DataGridView2.Rows(riganumero).Cells(3).Value = (DataGridView2.Rows(riganumero).Cells(3).Value + DataGridView1.Rows(k).Cells(8).Value) * 1
            DataGridView3.Rows(0).Cells(0).Value = (DataGridView3.Rows(0).Cells(0).Value) + (DataGridView1.Rows(k).Cells(7).Value * 1)
            DataGridView3.Rows(0).Cells(1).Value = (DataGridView3.Rows(0).Cells(1).Value) + (DataGridView1.Rows(k).Cells(8).Value * 1)
            sistemadecimali()
        End While
        rd2.Close()

        'gestione validita
        query = "SELECT count(CampoA4) FROM Table01 WHERE CampoA3=?"
        ' If Table01 has a CampoA4 value keyed by this order's ID, it replaces the validity text
        ' loaded from the order header.
        Dim cmd14 As New OleDbCommand(query, objConnection)
        cmd14.Parameters.AddWithValue("?", intCampione.ToString)
        Dim rd15 As OleDbDataReader = cmd14.ExecuteReader
        rd15.Read()
        Dim q3 As Integer = rd15(0)
        rd15.Close()
        If q3 > 0 Then
            query = "SELECT CampoA4 FROM Table01 WHERE CampoA3=?"
            Dim cmd17 As New OleDbCommand(query, objConnection)
            cmd17.Parameters.AddWithValue("?", intCampione.ToString)
            Dim rd17 As OleDbDataReader = cmd17.ExecuteReader
            rd17.Read()
            TextBox23.Text = rd17(0).ToString
            rd17.Close()
        End If
        controlloartiva()

error_handler:
        ' Only the header reader is closed here; the other readers are local to the blocks above.
        If Err.Number <> 0 Then
            If rd20 IsNot Nothing AndAlso Not rd20.IsClosed Then rd20.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Now.Day.ToString & "/" & Now.Month.ToString() & "/" & Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

End Class
