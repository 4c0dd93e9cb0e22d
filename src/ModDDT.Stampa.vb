' Prints a transport document one page at a time from the PrintDocument1.PrintPage handler, using
' whatever the form currently shows. Each page gets a background image, a sender header read from
' the first DatiDDT row, recipient and document fields from the form's text boxes and combos, and
' up to 20 rows from DataGridView1. Only the last page also gets the footer with totals grouped by
' VAT rate. The paging fields below, together with NumPagine and NumeroRighe, carry state from one
' PrintPage call to the next and are reset once the last page is drawn. The remaining handlers
' block typing in three combos and call riempidaticlienti when a selection or checkbox changes.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing.PrintDocument
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class ModDDT
    Inherits System.Windows.Forms.Form

    Dim GIORNO As Integer
    ''' <summary>
    ''' 1-based number of the page being drawn; it goes up by one per PrintPage call and returns to
    ''' 1 after the last page.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    ''' <summary>
    ''' STARTC and ENDC hold the grid row range for the current page (STARTC inclusive, ENDC
    ''' exclusive). They persist between pages, so each page starts where the previous one ended.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    Dim RIGHEfatte As Integer

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        On Error Resume Next
        Dim objCommand As New OleDbCommand

        Dim sSQL, StringaDaStampare1 As String
        Dim Spazio As Integer = 0

        Dim Printfont As New Font("Arial", 8)
        Dim Printfont10 As New Font("Arial", 10)
        Dim Printfont11Bold As New Font("Arial", 11, FontStyle.Bold)
        Dim Printfont9 As New Font("Arial", 10)
        Dim Printfont16BoldItalic As New Font("Arial", 16, FontStyle.Bold)
        Dim f8 As New Font("Arial", 7, FontStyle.Bold)

        ' Opens the shared connection only if it is closed and leaves it open afterwards.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        objCommand.Connection = objConnection
        Dim myImage1 As System.Drawing.Image
        ' Paints the image from ArcImg.PictureBox1 stretched to 800x1200 at the page origin as the
        ' page background, before any text is drawn over it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        ' From here on, any error jumps straight to L6, which logs it and disposes the fonts.
        ' Anything not yet drawn on the page, including the footer, is skipped.
        On Error GoTo L6
        sSQL = "Select * FROM DatiDDT"
        Dim gg As New OleDbCommand(sSQL, objConnection)
        Dim og As OleDbDataReader = gg.ExecuteReader()
        og.Read()
        Dim percorsofotoA As String
        ' Only the first row of DatiDDT is read. Its column 10 holds a logo file path, and columns
        ' 1 to 9 hold the sender lines printed below.
        percorsofotoA = og.Item(10)

        ' When the logo file exists, the logo fills the top left and the sender lines go under it
        ' in 7pt bold, 10 units apart from y=111. Otherwise the else branch prints the same lines
        ' in 11pt bold, 25 units apart from y=20.
        If System.IO.File.Exists(percorsofotoA) Then
            myImage1 = System.Drawing.Image.FromFile(percorsofotoA)
            e.Graphics.DrawImage(myImage1, 40, 10, 200, 100)
            myImage1.Dispose()
            StringaDaStampare1 = og.Item(1).ToString
            e.Graphics.DrawString(StringaDaStampare1, f8, Brushes.Black, 40, 111)
            StringaDaStampare1 = og.Item(2).ToString & "   N° " & og.Item(3).ToString
            e.Graphics.DrawString(StringaDaStampare1, f8, Brushes.Black, 40, 121)
            StringaDaStampare1 = "CAP " & og.Item(4).ToString & " - " & og.Item(5).ToString & " - " & og.Item(6).ToString
            e.Graphics.DrawString(StringaDaStampare1, f8, Brushes.Black, 40, 131)
            StringaDaStampare1 = "Piva " & og.Item(7).ToString & " - CF " & og.Item(8).ToString
            e.Graphics.DrawString(StringaDaStampare1, f8, Brushes.Black, 40, 141)
            StringaDaStampare1 = og.Item(9).ToString
            e.Graphics.DrawString(StringaDaStampare1, f8, Brushes.Black, 40, 151)
        Else

            StringaDaStampare1 = og.Item(1).ToString
            e.Graphics.DrawString(StringaDaStampare1, Printfont11Bold, Brushes.Black, 40, 20)
            StringaDaStampare1 = og.Item(2).ToString & "   N° " & og.Item(3).ToString
            e.Graphics.DrawString(StringaDaStampare1, Printfont11Bold, Brushes.Black, 40, 45)
            StringaDaStampare1 = "CAP " & og.Item(4).ToString & " - " & og.Item(5).ToString & " - " & og.Item(6).ToString
            e.Graphics.DrawString(StringaDaStampare1, Printfont11Bold, Brushes.Black, 40, 70)
            StringaDaStampare1 = "Piva " & og.Item(7).ToString & " - CF " & og.Item(8).ToString
            e.Graphics.DrawString(StringaDaStampare1, Printfont11Bold, Brushes.Black, 40, 95)
            StringaDaStampare1 = og.Item(9).ToString
            e.Graphics.DrawString(StringaDaStampare1, Printfont11Bold, Brushes.Black, 40, 120)
        End If
        og.Close()

        ' Recipient block on the right: name fields, street and number, then town, second field
        ' and the value in brackets.
        StringaDaStampare1 = TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 450, 40)
        StringaDaStampare1 = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 450, 60)
        StringaDaStampare1 = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 450, 80)
        StringaDaStampare1 = TextBox8.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 505, 175)
        StringaDaStampare1 = TextBox9.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont, Brushes.Black, 640, 175)
        Dim formatoData As DateTime
        ' CDate parses "day/month/year" with the current culture, so the combos must hold a valid
        ' month and year. An invalid date raises an error and jumps to L6, leaving the rest of the
        ' page blank.
        formatoData = CDate(GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text)
        StringaDaStampare1 = ("DDT")
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 40, 175)

        StringaDaStampare1 = ComboBox7.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 210, 175)
        StringaDaStampare1 = (formatoData)
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 280, 175)
        ' Page counter such as "2/3": NumPagParziale over NumPagine.
        StringaDaStampare1 = (NumPagParziale & "/" & NumPagine)
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 375, 175)
        StringaDaStampare1 = "Motivo del DDT : " & TextBox23.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont10, Brushes.Black, 280, 235)
        StringaDaStampare1 = "Vettore : " & TextBox26.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont, Brushes.Black, 40, 205)
        StringaDaStampare1 = "Porto : " & TextBox25.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont, Brushes.Black, 280, 205)
        StringaDaStampare1 = "Destinazione : " & TextBox24.Text
        e.Graphics.DrawString(StringaDaStampare1, Printfont, Brushes.Black, 505, 205)
        StringaDaStampare1 = "Inizio Trasporto : " & DateTimePicker1.Value.Date.Day.ToString & "/" & DateTimePicker1.Value.Date.Month.ToString & "/" & DateTimePicker1.Value.Date.Year.ToString
        e.Graphics.DrawString(StringaDaStampare1, Printfont, Brushes.Black, 40, 240)

        ' On the last page the range runs from the previous ENDC to NumeroRighe. On earlier pages
        ' it covers exactly 20 rows, e.g. page 1 is rows 0 to 19 and page 2 is rows 20 to 39.
        If NumPagParziale >= NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 20 'INIZIO =ULTIMA RIGA DELLA PAGINA PRECEDENTE FINE+=NUMERO DI RIGHE PER PAGINA
        End If

        For RIGA = STARTC To ENDC - 1
            ' Equivalent to RIGHEfatte < NumeroRighe; it skips indexes once every row has been
            ' drawn.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then

                ' Row y position is 280 + RIGA*25 - (NumPagParziale-1)*500, so each page restarts
                ' at y=280. For example, row 20 on page 2 gives 280 + 500 - 500 = 280. The x
                ' position subtracts 5 units per character of cell 1, right-aligning the text near
                ' x=460.
                e.Graphics.DrawString(DataGridView1.Rows(RIGA).Cells(0).Value & " " & DataGridView1.Rows(RIGA).Cells(1).Value, Printfont10, Brushes.Black, 460 - (Int(DataGridView1.Rows(RIGA).Cells(1).Value.ToString.Length) * 5), 280 + (RIGA * 25 - ((NumPagParziale - 1) * 20 * 25)))
                e.Graphics.DrawString(DataGridView1.Rows(RIGA).Cells(2).Value, Printfont10, Brushes.Black, 40, (280 + (RIGA * 25 - ((NumPagParziale - 1) * 20 * 25))))

                e.Graphics.DrawString(DataGridView1.Rows(RIGA).Cells(3).Value, Printfont10, Brushes.Black, 148, (280 + (RIGA * 25 - ((NumPagParziale - 1) * 20 * 25))))


                ' The code assumes a comma decimal separator. A value with one comma, such as
                ' "12,5", splits into two parts, so it prints as is, shifted 20 units right. A
                ' value without a comma, such as "12", gets ",00" appended and no shift.
                If UBound(Split(DataGridView1.Rows(RIGA).Cells(4).Value.ToString, ",")) = 1 Then
                    Spazio = 20
                    StringaDaStampare1 = ""

                Else
                    Spazio = 0
                    StringaDaStampare1 = ",00"
                End If

                ' Cell 4 is right-aligned against x=580 and cell 5 against x=700, both by the same
                ' 5-units-per-character rule.
                e.Graphics.DrawString(DataGridView1.Rows(RIGA).Cells(4).Value & StringaDaStampare1, Printfont10, Brushes.Black, 580 - (Int(DataGridView1.Rows(RIGA).Cells(4).Value.ToString.Length) * 5) + Spazio, (280 + (RIGA * 25 - ((NumPagParziale - 1) * 20 * 25))))


                If UBound(Split(DataGridView1.Rows(RIGA).Cells(5).Value.ToString, ",")) = 1 Then
                    Spazio = 20
                    StringaDaStampare1 = ""

                Else
                    Spazio = 0
                    StringaDaStampare1 = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(RIGA).Cells(5).Value & StringaDaStampare1, Printfont10, Brushes.Black, 700 - (Int(DataGridView1.Rows(RIGA).Cells(5).Value.ToString.Length) * 5) + Spazio, (280 + (RIGA * 25 - ((NumPagParziale - 1) * 20 * 25))))
                RIGHEfatte = RIGA + 1
            End If

        Next

        ' Only the final page computes and draws the footer. Earlier pages just ask for another
        ' page.
        If NumPagParziale >= NumPagine Then 'se è l'ultima pagina stampo anche il piè di pagina col totale
            Dim Esenteiva, iva4, iva10, iva20, imponibileEsente, imponibile4, imponibile10, imponibile20, imponibile, toteco, imposta, imposta4, imposta10, imposta20 As Double
            Dim esenteivaS, iva4S, iva10S, iva20S As String
            imposta = 0.0
            imposta4 = 0.0
            imposta10 = 0.0
            imposta20 = 0.0
            imponibile4 = 0.0
            imponibile10 = 0.0
            imponibile20 = 0.0
            imponibile = 0.0
            Dim aliqua As String = ""
            Dim toteco1 = ""
            Dim st1 = ""
            Dim totimponibile As Object
            ' Walks every grid row, not only the last page's rows. Cell 5 is summed into a bucket
            ' chosen by the rate text in cell 6 ("0", "4", "10", "20"), and cell 7 into the
            ' matching imponibile bucket. Rows with any other rate text fall into no bucket.
            For i = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(i).Cells(6).Value.ToString
                    Case "0"
                        Esenteiva = Esenteiva + DataGridView1.Rows(i).Cells(5).Value
                        imponibileEsente = imponibileEsente + DataGridView1.Rows(i).Cells(7).Value
                    Case "4"
                        iva4 = iva4 + DataGridView1.Rows(i).Cells(5).Value
                        imponibile4 = imponibile4 + DataGridView1.Rows(i).Cells(7).Value
                    Case "10"
                        iva10 = iva10 + DataGridView1.Rows(i).Cells(5).Value
                        imponibile10 = imponibile10 + DataGridView1.Rows(i).Cells(7).Value
                    Case "20"
                        iva20 = iva20 + DataGridView1.Rows(i).Cells(5).Value
                        imponibile20 = imponibile20 + DataGridView1.Rows(i).Cells(7).Value
                End Select
                imponibile = imponibile + DataGridView1.Rows(i).Cells(7).Value
                ' The footer rows are drawn once, at row index ENDC-1. On the last page this
                ' equals NumeroRighe-1, so the sums by then cover every row up to that index.
                If i = ENDC - 1 Then
                    Esenteiva = Math.Round(Esenteiva, 2, MidpointRounding.AwayFromZero)
                    iva4 = Math.Round(iva4, 2, MidpointRounding.AwayFromZero)
                    iva10 = Math.Round(iva10, 2, MidpointRounding.AwayFromZero)
                    iva20 = Math.Round(iva20, 2, MidpointRounding.AwayFromZero)
                    ' Takes the text up to one digit after the comma for width measurement only.
                    ' For example, "123,45" has its comma at index 3, so Substring(0, 5) gives
                    ' "123,4". The printed value itself is the full Esenteiva.
                    esenteivaS = CDbl(Esenteiva).ToString.Substring(0, CDbl(Esenteiva).ToString.IndexOf(",") + 2)
                    If UBound(Split(Esenteiva, ",")) = 1 Then
                        Spazio = 20
                        StringaDaStampare1 = ""
                    Else
                        Spazio = 0
                        StringaDaStampare1 = ",00"
                    End If
                    e.Graphics.DrawString("Esente " & ComboBox6.Text, Printfont10, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(Esenteiva & StringaDaStampare1, Printfont10, Brushes.Black, 210 - (Int(esenteivaS.ToString.Length) * 5) + Spazio, 873)
                    Spazio = 0
                    ' The exempt row always shows a tax of zero, drawn as "0,00" right-aligned at
                    ' x=300.
                    imposta = CDbl("0,00")
                    e.Graphics.DrawString(imposta & ",00", Printfont10, Brushes.Black, 300 - (Int(imposta.ToString.Length) * 5) + Spazio, 873) 'imposta
                    iva4S = CDbl(iva4).ToString.Substring(0, CDbl(iva4).ToString.IndexOf(",") + 2)
                    If UBound(Split(iva4, ",")) = 1 Then
                        Spazio = 20
                        StringaDaStampare1 = ""
                    Else
                        Spazio = 0
                        StringaDaStampare1 = ",00"
                    End If

                    e.Graphics.DrawString("4%", Printfont10, Brushes.Black, 97, 895)

                    e.Graphics.DrawString(iva4 & StringaDaStampare1, Printfont10, Brushes.Black, 210 - (Int(iva4S.ToString.Length) * 5) + Spazio, 895)
                    ' Tax per rate is the bucket's cell-5 sum minus its cell-7 sum, divided by 100
                    ' and multiplied by the rate. For example, iva4=104 and imponibile4=4 give
                    ' (100/100)*4 = 4, rounded to cents away from zero.
                    imposta4 = ((iva4 - imponibile4) / 100) * 4
                    imposta4 = Math.Round(imposta4, 2, MidpointRounding.AwayFromZero)
                    Dim IPOSTA4S As String = CDbl(imposta4).ToString.Substring(0, CDbl(imposta4).ToString.IndexOf(",") + 2)

                    If UBound(Split(imposta4, ",")) = 1 Then
                        Spazio = 20
                        StringaDaStampare1 = ""
                    Else
                        Spazio = 0
                        StringaDaStampare1 = ",00"
                    End If


                    e.Graphics.DrawString(imposta4 & StringaDaStampare1, Printfont10, Brushes.Black, 300 - (Int(IPOSTA4S.ToString.Length) * 5) + Spazio, 895) 'imposta4
                    iva10S = CDbl(iva10).ToString.Substring(0, CDbl(iva10).ToString.IndexOf(",") + 2)
                    If UBound(Split(iva10, ",")) = 1 Then
                        Spazio = 20
                        StringaDaStampare1 = ""
                    Else
                        Spazio = 0
                        StringaDaStampare1 = ",00"
                    End If
                    e.Graphics.DrawString("10%", Printfont10, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(iva10 & StringaDaStampare1, Printfont10, Brushes.Black, 210 - (Int(iva10S.ToString.Length) * 5) + Spazio, 917)

                    ' Same rule at 10%: iva10=55 and imponibile10=5 give (50/100)*10 = 5.
                    imposta10 = ((iva10 - imponibile10) / 100) * 10
                    imposta10 = Math.Round(imposta10, 2, MidpointRounding.AwayFromZero)
                    Dim imposta10S As String = CDbl(imposta10).ToString.Substring(0, CDbl(imposta10).ToString.IndexOf(",") + 2)
                    If UBound(Split(imposta10, ",")) = 1 Then
                        Spazio = 20
                        StringaDaStampare1 = ""
                    Else
                        Spazio = 0
                        StringaDaStampare1 = ",00"
                    End If
                    e.Graphics.DrawString(imposta10 & StringaDaStampare1, Printfont10, Brushes.Black, 300 - (Int(imposta10S.ToString.Length) * 5) + Spazio, 917) 'imposta10
                    iva20S = CDbl(iva20).ToString.Substring(0, CDbl(iva20).ToString.IndexOf(",") + 2)
                    If UBound(Split(iva20S, ",")) = 1 Then
                        Spazio = 20
                        StringaDaStampare1 = ""
                    Else
                        Spazio = 0
                        StringaDaStampare1 = ",00"
                    End If
                    e.Graphics.DrawString("20%", Printfont10, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(iva20 & StringaDaStampare1, Printfont10, Brushes.Black, 210 - (Int(iva20S.ToString.Length) * 5) + Spazio, 939)
                    imposta20 = ((iva20 - imponibile20) / 100) * 20
                    imposta20 = Math.Round(imposta20, 2, MidpointRounding.AwayFromZero)
                    Dim imposta20S As String = CDbl(imposta20).ToString.Substring(0, CDbl(imposta20).ToString.IndexOf(",") + 2)
                    If UBound(Split(imposta20, ",")) = 1 Then
                        Spazio = 20
                        StringaDaStampare1 = ""
                    Else
                        Spazio = 0
                        StringaDaStampare1 = ",00"
                    End If
                    e.Graphics.DrawString(imposta20 & StringaDaStampare1, Printfont10, Brushes.Black, 300 - (Int(imposta20S.ToString.Length) * 5) + Spazio, 939) 'imposta20

                End If
            Next

            ' Subtotal of the four cell-7 buckets, rounded to cents, printed at y=807 against
            ' x=250.
            imponibile = Math.Round(imponibileEsente + imponibile4 + imponibile10 + imponibile20, 2, MidpointRounding.AwayFromZero)
            st1 = imponibile.ToString.Substring(0, imponibile.ToString.IndexOf(",") + 2)
            If UBound(Split(imponibile, ",")) = 1 Then
                Spazio = 20
                StringaDaStampare1 = ""
            Else
                Spazio = 0
                StringaDaStampare1 = ",00"
            End If
            e.Graphics.DrawString(imponibile & StringaDaStampare1, Printfont10, Brushes.Black, 250 - (Int(st1.ToString.Length) * 5) + Spazio, 807) 'imposta nel subtotale
            ' Sum of the four rounded cell-5 buckets, printed on the same footer line against
            ' x=90.
            totimponibile = Math.Round(Esenteiva + iva4 + iva10 + iva20, 2, MidpointRounding.AwayFromZero)
            toteco1 = totimponibile.ToString.Substring(0, totimponibile.ToString.IndexOf(",") + 2)
            If UBound(Split(totimponibile, ",")) = 1 Then
                Spazio = 20
                StringaDaStampare1 = ""
            Else
                Spazio = 0
                StringaDaStampare1 = ",00"
            End If
            e.Graphics.DrawString(totimponibile & StringaDaStampare1, Printfont10, Brushes.Black, 90 - (Int(toteco1.ToString.Length) * 5) + Spazio, 807) 'imponibile nel subtotale
            ' Multiplying by 1.0 converts the shipping, packing and other cost text boxes to
            ' numbers. An empty box counts as zero; a non-numeric box raises a conversion error
            ' that jumps to L6 and leaves the footer unfinished.
            toteco = totimponibile - imponibile + If(TextBox15.Text = "", 0, 1.0 * TextBox15.Text) + If(TextBox16.Text = "", 0, 1.0 * TextBox16.Text) + If(TextBox17.Text = "", 0, 1.0 * TextBox17.Text)
            toteco = Math.Round(toteco, 2, MidpointRounding.AwayFromZero)
            aliqua = toteco.ToString.Substring(0, toteco.ToString.IndexOf(",") + 2)
            If UBound(Split(toteco, ",")) = 1 Then
                Spazio = 20
                StringaDaStampare1 = ""
            Else
                Spazio = 0
                StringaDaStampare1 = ",00"
            End If
            e.Graphics.DrawString(toteco & StringaDaStampare1, Printfont10, Brushes.Black, 700 - (Int(CDbl(toteco).ToString.Length) * 5) + Spazio, 807) 'totale nel subtotale
            ' Total tax is the four per-rate taxes added and rounded to cents, printed at y=840
            ' against x=595.
            Dim impo As Double = Math.Round(imposta + imposta4 + imposta10 + imposta20, 2, MidpointRounding.AwayFromZero)
            Dim st = impo.ToString.Substring(0, impo.ToString.IndexOf(",") + 2)
            If UBound(Split(impo, ",")) = 1 Then
                Spazio = 20
                StringaDaStampare1 = ""
            Else
                Spazio = 0
                StringaDaStampare1 = ",00"
            End If
            e.Graphics.DrawString(impo & StringaDaStampare1, Printfont10, Brushes.Black, 595 - (Int(st.ToString.Length) * 5) + Spazio, 840) 'imposte in tabella piè pagina
            Dim totaledocumento As Object
            totaledocumento = toteco + impo
            ' The document total that gets printed is the value in column 1, row 0 of
            ' DataGridView3, replacing the sum computed on the line above.
            totaledocumento = DataGridView3.Item(1, 0).Value

            If UBound(Split(totaledocumento, ",")) = 1 Then
                Spazio = 20
                StringaDaStampare1 = ""
            Else
                Spazio = 0
                StringaDaStampare1 = ",00"
            End If
            e.Graphics.DrawString(totaledocumento & StringaDaStampare1, Printfont10, Brushes.Black, 700 - (Int(totaledocumento.ToString.Length) * 5) + Spazio, 840) 'totale documento in tabella piè pagina
            '+++++++++++++++++++++++++++++++++++ TRASPORTO


            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                Spazio = 20
                StringaDaStampare1 = ""
            Else
                Spazio = 0
                StringaDaStampare1 = ",00"
            End If
            ' Shipping, packing and other costs are printed exactly as typed, at fixed x
            ' positions, with ",00" appended when the text has no single comma.
            e.Graphics.DrawString(TextBox15.Text & StringaDaStampare1, Printfont10, Brushes.Black, 100, 840) 'SPESE TRASPORTO

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                Spazio = 20
                StringaDaStampare1 = ""
            Else
                Spazio = 0
                StringaDaStampare1 = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & StringaDaStampare1, Printfont10, Brushes.Black, 250, 840) 'SPESE insballo

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                Spazio = 20
                StringaDaStampare1 = ""
            Else
                Spazio = 0
                StringaDaStampare1 = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & StringaDaStampare1, Printfont10, Brushes.Black, 430, 840) 'SPESE altro
            '+++++++++++++++++++++++++++++++++++++++
            e.HasMorePages = False

            ' Resets the paging state so the next print job starts at row 0, page 1. NumeroRighe
            ' and NumPagine are recomputed from the grid's current row count.
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            ' Page count is Int(1 + rows/20 - 0.01): 20 rows give Int(1.99) = 1, 21 rows give
            ' Int(2.04) = 2, and 40 rows give Int(2.99) = 2.
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
            RIGHEfatte = 0


        Else
            ' Setting HasMorePages makes PrintDocument1 raise PrintPage again, and the next call
            ' draws the following 20-row range.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If

L6:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString &
               " in Form " & Me.Name.ToString &
               vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line per error to Error.log in the application folder, with
            ' day/month/year, hour:minute, error number, Erl and description.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " " & "Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
        If og IsNot Nothing Then og.Close()
        ' The fonts are created anew on every PrintPage call and disposed here on both the normal
        ' and the error path.
        Printfont.Dispose()
        Printfont10.Dispose()
        Printfont11Bold.Dispose()
        Printfont9.Dispose()
        Printfont16BoldItalic.Dispose()
        f8.Dispose()
    End Sub

    ''' <summary>
    ''' Marking every key press as handled discards typed characters, so ComboBox3 changes only by
    ''' list selection. ComboBox2 and ComboBox1 below follow the same rule.
    ''' </summary>
    Private Sub ComboBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox3.KeyPress

        e.Handled = True

    End Sub

    Private Sub ComboBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox2.KeyPress

        e.Handled = True

    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress

        e.Handled = True
    End Sub

    ''' <summary>
    ''' Calls riempidaticlienti first, then sets Button6's enabled state from the grid and
    ''' ComboBox4.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        riempidaticlienti()
        ' Button6 is enabled only when DataGridView1 has at least one row and ComboBox4 is not
        ' empty. "And" evaluates both sides.
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Me.Button6.Enabled = True
        Else
            Me.Button6.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Toggling CheckBox1 calls riempidaticlienti but leaves Button6's state as it is.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        riempidaticlienti()
    End Sub


End Class
