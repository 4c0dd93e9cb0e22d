' Prints a receipt from the PrintDocument2 PrintPage handler. Each page gets a header from the
' first row of the DatiFatture table, customer and document fields from the form's controls, and
' up to 20 item rows from DataGridView1. The last page also gets the per-rate tax summary and the
' totals. Paging relies on class-level state shared between calls (STARTC, ENDC, NumPagParziale,
' NumPagine, NumeroRighe, RIGHEfatte): each call advances it and sets HasMorePages, and the last
' page or any error resets it for the next job. Money text is padded and right-aligned by hand,
' assuming a comma as the decimal separator, and errors are shown to the user and appended to
' Error.log.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class DelRicevutaFiscale
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' Until the On Error GoTo further down, any failure is skipped silently, so a failed
        ' connection open or background draw does not stop the page; the first error after that
        ' switch jumps to the handler at the end.
        On Error Resume Next
        Dim miocomando As New OleDb.OleDbCommand
        ' Opens the shared connection only when it is closed, so the query below can run; if
        ' opening fails here, ExecuteReader later raises the error that reaches the handler.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        miocomando.Connection = objConnection

        Dim Stringa As String
        Dim Stringa2 As String
        Dim Offset As Integer = 0
        Dim trattini As String
        Dim MiaFont As New Font("Arial", 8)
        Dim MiaFontGrande As New Font("Arial", 10)
        Dim MiaFontPiccola As New Font("Arial", 11, FontStyle.Bold)
        Dim MiaFontMediaGrossetto As New Font("Arial", 10)
        Dim MiaFontGrandeGrossetto As New Font("Arial", 16, FontStyle.Bold)
        Dim myCarattere As New Font("Arial", 7, FontStyle.Bold)

        ' The background image is drawn first, scaled to 800 by 1200, so every later string is
        ' painted on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        ' From here on any runtime error jumps to ErroreTrovato, which logs it and resets the
        ' paging state.
        On Error GoTo ErroreTrovato
        Stringa = "Select * FROM DatiFatture"
        Dim mioreader As OleDb.OleDbDataReader


        Dim micomando3 As New OleDb.OleDbCommand(Stringa, objConnection)
        mioreader = micomando3.ExecuteReader

        ' Only the first row of DatiFatture is read; its columns 1 to 9 supply the issuer header
        ' and column 10 holds a file path for the logo.
        mioreader.Read()
        Dim ImageDaScrivere As String
        ImageDaScrivere = mioreader.Item(10)
        ' With a logo file present, the logo fills the top-left corner and the header shrinks to
        ' the 7-point font, stacked from y 111 in 10-pixel steps. Without one, the same fields use
        ' the larger bold font from y 20 in 25-pixel steps.
        If File.Exists(ImageDaScrivere) Then
            Dim ImmagineLogo As Image = Image.FromFile(ImageDaScrivere)
            e.Graphics.DrawImage(ImmagineLogo, 40, 10, 200, 100)
            ' Disposing the image right after drawing releases the file that Image.FromFile keeps
            ' open.
            ImmagineLogo.Dispose()
            Stringa2 = mioreader.Item(1).ToString
            e.Graphics.DrawString(Stringa2, myCarattere, Brushes.Black, 40, 111)
            Stringa2 = mioreader.Item(2).ToString & "   N° " & mioreader.Item(3).ToString
            e.Graphics.DrawString(Stringa2, myCarattere, Brushes.Black, 40, 121)
            Stringa2 = "CAP " & mioreader.Item(4).ToString & " - " & mioreader.Item(5).ToString & " - " & mioreader.Item(6).ToString
            e.Graphics.DrawString(Stringa2, myCarattere, Brushes.Black, 40, 131)
            Stringa2 = "Piva " & mioreader.Item(7).ToString & " - CF " & mioreader.Item(8).ToString
            e.Graphics.DrawString(Stringa2, myCarattere, Brushes.Black, 40, 141)
            Stringa2 = mioreader.Item(9).ToString
            e.Graphics.DrawString(Stringa2, myCarattere, Brushes.Black, 40, 151)

        Else
            Stringa2 = mioreader.Item(1).ToString
            e.Graphics.DrawString(Stringa2, MiaFontPiccola, Brushes.Black, 40, 20)
            Stringa2 = mioreader.Item(2).ToString & "   N° " & mioreader.Item(3).ToString
            e.Graphics.DrawString(Stringa2, MiaFontPiccola, Brushes.Black, 40, 45)
            Stringa2 = "CAP " & mioreader.Item(4).ToString & " - " & mioreader.Item(5).ToString & " - " & mioreader.Item(6).ToString
            e.Graphics.DrawString(Stringa2, MiaFontPiccola, Brushes.Black, 40, 70)
            Stringa2 = "Piva " & mioreader.Item(7).ToString & " - CF " & mioreader.Item(8).ToString
            e.Graphics.DrawString(Stringa2, MiaFontPiccola, Brushes.Black, 40, 95)
            Stringa2 = mioreader.Item(9).ToString
            e.Graphics.DrawString(Stringa2, MiaFontPiccola, Brushes.Black, 40, 120)

        End If

        ' The reader is closed here on the normal path; the handler closes it if an error left it
        ' open.
        mioreader.Close()

        Stringa2 = TextBox20.Text + " " + TextBox19.Text + " " + TextBox21.Text
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 450, 40)
        Stringa2 = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 450, 60)
        Stringa2 = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 450, 80)

        Stringa2 = TextBox8.Text
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 505, 175)
        Stringa2 = TextBox9.Text
        e.Graphics.DrawString(Stringa2, MiaFont, Brushes.Black, 640, 175)


        Dim miadata As Date
        ' The date text is built as GIORNO, then the two combo box values, separated by slashes,
        ' and converted implicitly to a Date under the current culture; text that is not a valid
        ' date raises an error and ends the page in the handler.
        miadata = CStr(GIORNO) + "/" & ComboBox9.Text & "/" & ComboBox1.Text

        Stringa2 = "Ricevuta Fiscale"
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 40, 175)
        Stringa2 = ComboBox7.Text
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 210, 175)

        Stringa2 = CStr(miadata)
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 280, 175)
        ' The page counter prints as current over total, for example 2/3, taken from the shared
        ' page state.
        Stringa2 = CStr(NumPagParziale) + "/" & NumPagine
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 375, 175)

        Stringa2 = ComboBox4.Text
        e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 40, 240)

        If TextBox23.Text <> "" Then
            Stringa2 = "N° sc: " & TextBox23.Text
            e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 40, 205)
        End If

        ' The exemption line at y 963 is printed only while ComboBox6 is shown on the form.
        If ComboBox6.Visible Then
            Stringa2 = "Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text
            e.Graphics.DrawString(Stringa2, MiaFontGrande, Brushes.Black, 40, 963)
        End If

        ' This chooses the slice of rows for this page: on the last page ENDC jumps to
        ' NumeroRighe, otherwise the window moves forward by 20. For example, with 45 rows and 3
        ' pages, the pages print rows 0 to 19, 20 to 39 and 40 to 44, assuming ENDC starts at 0.
        If NumPagParziale >= NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If
        Dim i As Integer
        For i = STARTC To ENDC - 1

            ' RIGHEfatte counts rows already printed across pages, so a row is drawn only while
            ' fewer than NumeroRighe rows have been done.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' The y position subtracts 500 pixels (20 rows of 25) for each earlier page, so
                ' every page starts its rows at y 280. For example, row 20 on page 2 gives 280 +
                ' 500 - 500 = 280. The x position moves left 5 pixels per character to approximate
                ' right alignment.
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(0).Value & " " & DataGridView1.Rows(i).Cells(1).Value, MiaFontGrande, Brushes.Black, 460 - Int(DataGridView1.Rows(i).Cells(1).Value.ToString.Length) * 5, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value, MiaFontGrande, Brushes.Black, 40, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(3).Value, MiaFontGrande, Brushes.Black, 148, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)


                ' A value that splits into exactly two parts on the comma already has decimals and
                ' is shifted 20 pixels right. Otherwise ",00" is appended, so 12 prints as 12,00
                ' while 12,5 prints unchanged.
                If UBound(Split(DataGridView1.Rows(i).Cells(4).Value.ToString, ",")) = 1 Then
                    Offset = 20
                    trattini = ""

                Else
                    Offset = 0
                    trattini = ",00"

                End If
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(4).Value & trattini, MiaFontGrande, Brushes.Black, 580 - Int(DataGridView1.Rows(i).Cells(4).Value.ToString.Length) * 5 + Offset, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)


                If UBound(Split(DataGridView1.Rows(i).Cells(5).Value.ToString, ",")) = 1 Then
                    Offset = 20
                    trattini = ""

                Else
                    Offset = 0
                    trattini = ",00"

                End If
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(5).Value & trattini, MiaFontGrande, Brushes.Black, 700 - Int(DataGridView1.Rows(i).Cells(5).Value.ToString.Length) * 5 + Offset, 280 + i * 25 - (NumPagParziale - 1) * 20 * 25)

                ' Records how many rows have been printed so far, so the guard above stays correct
                ' on later pages.
                RIGHEfatte = i + 1

            End If
        Next

        ' Only the last page prints the totals block; earlier pages just request another page.
        If NumPagParziale >= NumPagine Then

            Dim TOTIVA1 As Double = 0
            Dim TOTIVA2 As Double = 0
            Dim TOTIVA3 As Double = 0
            Dim TOTIVA4 As Double = 0

            Dim TOTIVA1C As String
            Dim TOTIVA2C As String
            Dim TOTIVA3C As String
            Dim TOTIVA4C As String
            Dim TOTIVA5C As String
            Dim TOTIVA1CN As Double = 0
            Dim TOTIVA2CN As Double = 0
            Dim TOTIVA3CN As Double = 0
            Dim TOTIVA4CN As Double = 0

            Dim TOTIVASC As Double = 0
            Dim TOTIVA1SC As Double = 0
            Dim TOTIVA2SC As Double = 0
            Dim TOTIVA3SC As Double = 0
            Dim TOTIVA4SC As Double = 0

            Dim TOTIVA3CASSA As String
            Dim NumeroFattura As String = ""
            Dim NumeroFatturaSC As String = ""
            Dim TOTALEIMPONIBILE As Object
            Dim TOTALEFATTURA As Double
            Dim TOTALEIVA As Double
            Dim TOTALEDOCUMENTO As Object
            ' The loop adds every grid row's column 5 amount and column 7 value into the bucket
            ' whose rate in column 6 matches FIVA1 to FIVA4. Rows matching none of the four rates
            ' still add to TOTIVASC here, but TOTIVASC is recomputed from the four buckets after
            ' the loop.
            For jj = 0 To DataGridView1.RowCount - 1

                Select Case DataGridView1.Rows(jj).Cells(6).Value.ToString
                    Case FIVA1
                        TOTIVA1 += DataGridView1.Rows(jj).Cells(5).Value
                        TOTIVA1SC += DataGridView1.Rows(jj).Cells(7).Value
                    Case FIVA2
                        TOTIVA2 += DataGridView1.Rows(jj).Cells(5).Value
                        TOTIVA2SC += DataGridView1.Rows(jj).Cells(7).Value
                    Case FIVA3
                        TOTIVA3 += DataGridView1.Rows(jj).Cells(5).Value
                        TOTIVA3SC += DataGridView1.Rows(jj).Cells(7).Value
                    Case FIVA4
                        TOTIVA4 += DataGridView1.Rows(jj).Cells(5).Value
                        TOTIVA4SC += DataGridView1.Rows(jj).Cells(7).Value
                End Select

                TOTIVASC += DataGridView1.Rows(jj).Cells(7).Value


                ' The summary rows are drawn once, when the loop reaches the last row of the final
                ' page, so the four sums then cover rows 0 through ENDC - 1.
                If jj = ENDC - 1 Then
                    TOTIVA1 = System.Math.Round(TOTIVA1, 2, MidpointRounding.AwayFromZero)
                    TOTIVA2 = System.Math.Round(TOTIVA2, 2, MidpointRounding.AwayFromZero)
                    TOTIVA3 = System.Math.Round(TOTIVA3, 2, MidpointRounding.AwayFromZero)
                    TOTIVA4 = System.Math.Round(TOTIVA4, 2, MidpointRounding.AwayFromZero)

                    ' TOTIVA1C keeps the text up to one digit past the comma and sets the x
                    ' position. The padding rules give 12,5 a trailing "0" and a 10-pixel shift,
                    ' leave 12,34 unchanged, and give a whole number ",00".
                    TOTIVA1C = TOTIVA1.ToString.Substring(0, TOTIVA1.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTIVA1, ",")) = 1 Then
                        If TOTIVA1.ToString.LastIndexOf(",") = TOTIVA1.ToString.Length - 2 Then
                            Offset = 10
                            trattini = "0"
                        ElseIf TOTIVA1C.LastIndexOf(",") = TOTIVA1C.Length - 1 Then
                            Offset = 20
                            trattini = "00"
                        Else
                            trattini = ""
                        End If
                    Else
                        Offset = 0
                        trattini = ",00"
                    End If
                    ' The first rate's line at y 873 carries the ComboBox6 text next to its
                    ' percentage.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, MiaFontGrande, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(TOTIVA1 & trattini, MiaFontGrande, Brushes.Black, 210 - Int(TOTIVA1C.ToString.Length) * 5 + Offset, 873)

                    Offset = 0

                    ' The tax column for the first rate is not computed: it is set to zero and
                    ' printed as 0,00.
                    TOTIVA1CN = "0,00"
                    e.Graphics.DrawString(TOTIVA1CN & ",00", MiaFontGrande, Brushes.Black, 300 - Int(TOTIVA1CN.ToString.Length) * 5 + Offset, 873)


                    TOTIVA2C = TOTIVA2.ToString.Substring(0, TOTIVA2.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTIVA2, ",")) = 1 Then
                        If TOTIVA2.ToString.LastIndexOf(",") = TOTIVA2.ToString.Length - 2 Then
                            Offset = 10
                            trattini = "0"
                        ElseIf TOTIVA2C.LastIndexOf(",") = TOTIVA2C.Length - 1 Then
                            Offset = 20
                            trattini = "00"
                        Else
                            trattini = ""
                        End If
                    Else
                        Offset = 0
                        trattini = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", MiaFontGrande, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(TOTIVA2 & trattini, MiaFontGrande, Brushes.Black, 210 - Int(TOTIVA2C.ToString.Length) * 5 + Offset, 895)

                    ' Tax for a rate is its summed amount less its column 7 sum, times the rate
                    ' over 100, rounded to cents. For example, 100 and 10 at a rate of 22 give 90
                    ' / 100 * 22 = 19,8, which prints as 19,80.
                    TOTIVA2CN = (TOTIVA2 - TOTIVA2SC) / 100 * FIVA2
                    TOTIVA2CN = System.Math.Round(TOTIVA2CN, 2, MidpointRounding.AwayFromZero)
                    Dim TOTIVA2CN_Str As String = TOTIVA2CN.ToString
                    If UBound(Split(TOTIVA2CN, ",")) = 1 Then
                        If TOTIVA2CN_Str.LastIndexOf(",") = TOTIVA2CN_Str.Length - 2 Then
                            Offset = 10
                            trattini = "0"
                        ElseIf TOTIVA2CN_Str.LastIndexOf(",") = TOTIVA2CN_Str.Length - 1 Then
                            Offset = 20
                            trattini = "00"
                        Else
                            trattini = ""
                        End If
                    Else
                        Offset = 0
                        trattini = ",00"
                    End If
                    e.Graphics.DrawString(TOTIVA2CN & trattini, MiaFontGrande, Brushes.Black, 300 - Int(TOTIVA2CN_Str.ToString.Length) * 5 + Offset, 895)

                    ' The third rate follows the same steps as the second, one line lower at y
                    ' 917.
                    TOTIVA3C = TOTIVA3.ToString.Substring(0, TOTIVA3.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTIVA3, ",")) = 1 Then
                        If TOTIVA3.ToString.LastIndexOf(",") = TOTIVA3.ToString.Length - 2 Then
                            Offset = 10
                            trattini = "0"
                        ElseIf TOTIVA3C.LastIndexOf(",") = TOTIVA3C.Length - 1 Then
                            Offset = 20
                            trattini = "00"
                        Else
                            trattini = ""
                        End If
                    Else
                        Offset = 0
                        trattini = ",00"
                    End If
                    e.Graphics.DrawString(FIVA3 & "%", MiaFontGrande, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(TOTIVA3 & trattini, MiaFontGrande, Brushes.Black, 210 - Int(TOTIVA3C.ToString.Length) * 5 + Offset, 917)

                    TOTIVA3CN = (TOTIVA3 - TOTIVA3SC) / 100 * FIVA3
                    TOTIVA3CN = System.Math.Round(TOTIVA3CN, 2, MidpointRounding.AwayFromZero)
                    Dim TOTIVA3CN_Str As String = TOTIVA3CN.ToString.Substring(0, TOTIVA3CN.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTIVA3CN, ",")) = 1 Then
                        If TOTIVA3CN.ToString.LastIndexOf(",") = TOTIVA3CN.ToString.Length - 2 Then
                            Offset = 10
                            trattini = "0"
                        ElseIf TOTIVA3CN_Str.LastIndexOf(",") = TOTIVA3CN_Str.Length - 1 Then
                            Offset = 20
                            trattini = "00"
                        Else
                            trattini = ""
                        End If
                    Else
                        Offset = 0
                        trattini = ",00"
                    End If
                    e.Graphics.DrawString(TOTIVA3CN & trattini, MiaFontGrande, Brushes.Black, 300 - Int(TOTIVA3CN_Str.ToString.Length) * 5 + Offset, 917)


                    ' The fourth rate follows the same steps at y 939.
                    TOTIVA4C = TOTIVA4.ToString.Substring(0, TOTIVA4.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTIVA4C, ",")) = 1 Then
                        If TOTIVA4.ToString.LastIndexOf(",") = TOTIVA4.ToString.Length - 2 Then
                            Offset = 10
                            trattini = "0"
                        ElseIf TOTIVA4C.LastIndexOf(",") = TOTIVA4C.Length - 1 Then
                            Offset = 20
                            trattini = "00"
                        Else
                            trattini = ""
                        End If
                    Else
                        Offset = 0
                        trattini = ",00"
                    End If
                    e.Graphics.DrawString(FIVA4 & "%", MiaFontGrande, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(TOTIVA4 & trattini, MiaFontGrande, Brushes.Black, 210 - Int(TOTIVA4C.ToString.Length) * 5 + Offset, 939)

                    TOTIVA4CN = (TOTIVA4 - TOTIVA4SC) / 100 * FIVA4
                    TOTIVA4CN = System.Math.Round(TOTIVA4CN, 2, MidpointRounding.AwayFromZero)
                    Dim TOTIVA4CN_Str As String = TOTIVA4CN.ToString.Substring(0, TOTIVA4CN.ToString.IndexOf(",") + 2)
                    If UBound(Split(TOTIVA4CN, ",")) = 1 Then
                        If TOTIVA4CN.ToString.LastIndexOf(",") = TOTIVA4CN.ToString.Length - 2 Then
                            Offset = 10
                            trattini = "0"
                        ElseIf TOTIVA4CN_Str.LastIndexOf(",") = TOTIVA4CN_Str.Length - 1 Then
                            Offset = 20
                            trattini = "00"
                        Else
                            trattini = ""
                        End If
                    Else
                        Offset = 0
                        trattini = ",00"
                    End If
                    e.Graphics.DrawString(TOTIVA4CN & trattini, MiaFontGrande, Brushes.Black, 300 - Int(TOTIVA4CN_Str.ToString.Length) * 5 + Offset, 939)

                End If
            Next


            ' TOTIVASC is rebuilt from the four per-rate sums, so only rows whose rate matched one
            ' of FIVA1 to FIVA4 count toward the figure printed at y 807.
            TOTIVASC = System.Math.Round(TOTIVA1SC + TOTIVA2SC + TOTIVA3SC + TOTIVA4SC, 2, MidpointRounding.AwayFromZero)

            TOTIVA5C = TOTIVASC.ToString.Substring(0, TOTIVASC.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTIVASC, ",")) = 1 Then
                If TOTIVASC.ToString.LastIndexOf(",") = TOTIVASC.ToString.Length - 2 Then
                    Offset = 10
                    trattini = "0"
                ElseIf TOTIVA5C.LastIndexOf(",") = TOTIVA5C.Length - 1 Then
                    Offset = 20
                    trattini = "00"
                Else
                    trattini = ""
                End If
            Else
                Offset = 0
                trattini = ",00"
            End If
            e.Graphics.DrawString(TOTIVASC & trattini, MiaFontGrande, Brushes.Black, 250 - Int(TOTIVA5C.ToString.Length) * 5 + Offset, 807)

            ' The taxable total is the sum of the four rate buckets, rounded to cents and
            ' right-aligned near x 90 on the totals line.
            TOTALEIMPONIBILE = System.Math.Round(TOTIVA1 + TOTIVA2 + TOTIVA3 + TOTIVA4, 2, MidpointRounding.AwayFromZero)
            NumeroFattura = TOTALEIMPONIBILE.ToString
            If UBound(Split(TOTALEIMPONIBILE, ",")) = 1 Then
                If NumeroFattura.LastIndexOf(",") = NumeroFattura.Length - 2 Then
                    Offset = 10
                    trattini = "0"
                ElseIf NumeroFattura.LastIndexOf(",") = NumeroFattura.Length - 1 Then
                    Offset = 20
                    trattini = "00"
                Else
                    trattini = ""
                End If
            Else
                Offset = 0
                trattini = ",00"
            End If
            e.Graphics.DrawString(TOTALEIMPONIBILE & trattini, MiaFontGrande, Brushes.Black, 90 - Int(NumeroFattura.ToString.Length) * 5 + Offset, 807)

            ' Multiplying by 1 forces the text boxes to numbers. Empty text counts as zero;
            ' non-numeric text raises an error and jumps to the handler. For example, 500 - 20 +
            ' 10 + 0 + 5 = 495.
            TOTALEFATTURA = TOTALEIMPONIBILE - TOTIVASC + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' The receipt total is rounded to cents before being padded and printed at the right
            ' end of the y 807 line.
            TOTALEFATTURA = System.Math.Round(TOTALEFATTURA, 2, MidpointRounding.AwayFromZero)
            NumeroFatturaSC = TOTALEFATTURA.ToString
            If UBound(Split(TOTALEFATTURA, ",")) = 1 Then
                If NumeroFatturaSC.LastIndexOf(",") = NumeroFatturaSC.Length - 2 Then
                    Offset = 10
                    trattini = "0"
                ElseIf NumeroFatturaSC.LastIndexOf(",") = NumeroFatturaSC.Length - 1 Then
                    Offset = 20
                    trattini = "00"
                Else
                    trattini = ""
                End If
            Else
                Offset = 0
                trattini = ",00"
            End If
            e.Graphics.DrawString(TOTALEFATTURA & trattini, MiaFontGrande, Brushes.Black, 700 - Int(TOTALEFATTURA.ToString.Length) * 5 + Offset, 807)

            ' The tax total sums the per-rate taxes; the first rate always contributes zero.
            TOTALEIVA = System.Math.Round(TOTIVA1CN + TOTIVA2CN + TOTIVA3CN + TOTIVA4CN, 2, MidpointRounding.AwayFromZero)

            TOTIVA3CASSA = TOTALEIVA.ToString.Substring(0, TOTALEIVA.ToString.IndexOf(",") + 2)
            If UBound(Split(TOTALEIVA, ",")) = 1 Then
                If TOTALEIVA.ToString.LastIndexOf(",") = TOTALEIVA.ToString.Length - 2 Then
                    Offset = 10
                    trattini = "0"
                ElseIf TOTIVA3CASSA.LastIndexOf(",") = TOTIVA3CASSA.Length - 1 Then
                    Offset = 20
                    trattini = "00"
                Else
                    trattini = ""
                End If
            Else
                Offset = 0
                trattini = ",00"
            End If
            e.Graphics.DrawString(TOTALEIVA & trattini, MiaFontGrande, Brushes.Black, 595 - Int(TOTIVA3CASSA.ToString.Length) * 5 + Offset, 840)

            TOTALEDOCUMENTO = TOTALEFATTURA + TOTALEIVA
            ' The document total that is printed is read from the first row, second column of
            ' DataGridView3.
            TOTALEDOCUMENTO = DataGridView3(1, 0).Value

            If UBound(Split(TOTALEDOCUMENTO, ",")) = 1 Then
                Offset = 20
                trattini = ""
            Else
                Offset = 0
                trattini = ",00"
            End If
            e.Graphics.DrawString(TOTALEDOCUMENTO & trattini, MiaFontGrande, Brushes.Black, 700 - Int(TOTALEDOCUMENTO.ToString.Length) * 5 + Offset, 840)

            ' The three text boxes are printed as typed, with the same comma-based padding, at
            ' fixed x positions 100, 250 and 430 on the y 840 line.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    Offset = 10
                    trattini = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    Offset = 20
                    trattini = "00"
                Else
                    trattini = ""
                End If
            Else
                Offset = 0
                trattini = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & trattini, MiaFontGrande, Brushes.Black, 100, 840)
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    Offset = 10
                    trattini = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    Offset = 20
                    trattini = "00"
                Else
                    trattini = ""
                End If
            Else
                Offset = 0
                trattini = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & trattini, MiaFontGrande, Brushes.Black, 250, 840)
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    Offset = 10
                    trattini = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    Offset = 20
                    trattini = "00"
                Else
                    trattini = ""
                End If
            Else
                Offset = 0
                trattini = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & trattini, MiaFontGrande, Brushes.Black, 430, 840)


            ' Ending the job resets the paging state so the next print starts over. NumPagine
            ' rounds up to whole pages of 20: 20 rows give Int(1.99) = 1, 21 rows give Int(2.04) =
            ' 2, and an empty grid gives Int(0.99) = 0.
            e.HasMorePages = False

            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + (DataGridView1.Rows.Count / 20 - 0.01))
            RIGHEfatte = 0
        Else
            ' Another page is requested, and the next call prints the following slice of rows.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If

' The normal path also falls through to this label; with no pending error the handler body is
' skipped and only the fonts are released.
ErroreTrovato:
        If Err.Number <> 0 Then
            ' The reader may still be open if the error came between the query and its close.
            If mioreader IsNot Nothing AndAlso Not mioreader.IsClosed Then mioreader.Close()
            ' Paging state is reset so that a later attempt starts from the first page;
            ' NumeroRighe and NumPagine keep their current values.
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RIGHEfatte = 0
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")

            ' Each error is appended as one line to Error.log in the startup folder, giving the
            ' time, error number, Erl and description.
            Dim FileLog As String = Application.StartupPath & "\Error.log"
            Dim Stringa_Nuova As String
            Stringa_Nuova = DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " + Me.Name.ToString & " - Descrizione Tecnica: " + Err.Description + vbCrLf

            File.AppendAllText(FileLog, Stringa_Nuova)
        End If
        ' The fonts are disposed on both the normal and the error path, because both reach this
        ' line.
        MiaFont.Dispose() : MiaFontGrande.Dispose() : MiaFontPiccola.Dispose() : MiaFontMediaGrossetto.Dispose() : MiaFontGrandeGrossetto.Dispose() : myCarattere.Dispose()
    End Sub
End Class
