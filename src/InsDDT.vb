' Prints a transport document (DDT) for the customer chosen in ComboBox1 and the item rows of
' DataGridView1, and fills the customer fields that this printout reads. riempidaticlienti loads
' the chosen Anagrafica row into the form's text boxes. PrintDocument1_PrintPage then draws, on
' every page, a background image, the issuing firm's header from the first DatiDDT row, those
' customer boxes and the transport fields, followed by up to 20 grid rows. Page progress lives in
' class fields that persist between PrintPage calls; the last page prints a per-rate summary and
' writes back the starting values for the next print run. Numbers are formatted on the assumption
' that ',' is the decimal separator, and both methods report errors through a message box and an
' Error.log file.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing
Partial Public Class InsDDT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built once per form instance from the database path in Principale.TextBox5, so a path
    ''' changed there after this form is created is not picked up. Both methods open it only when it
    ''' is closed and leave it open for later calls.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Pagination state shared across PrintPage calls: NumPagParziale is the page being drawn
    ''' (starting at 1), NumPagine is the page count, STARTC to ENDC-1 are the grid rows of the
    ''' current page, NumeroRighe is the row count and RIGHEfatte is how many rows have been drawn
    ''' so far.
    ''' </summary>
    Private NumeroRighe, NumPagParziale, STARTC, ENDC, NumPagine, RIGHEfatte As Integer

    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents TextBox25 As TextBox

    ''' <summary>
    ''' The print engine calls this once per page until HasMorePages comes back False. Each call
    ''' redraws the full header and takes its row slice starting from ENDC, so before the first page
    ''' the fields must hold ENDC = 0, NumPagParziale = 1, and NumPagine and NumeroRighe matching
    ''' DataGridView1.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until the handler switch below, any failure, such as the connection not opening or
        ' ArcImg having no image, is skipped silently and drawing continues.
        On Error Resume Next
        Dim objCmd1 As New OleDbCommand 'create the command object
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        objCmd1.Connection = objConnection 'assign the connection to the command object
        Dim riga As Integer = 0
        Dim dato2 As String
        Dim mydate As Object
        Dim pagina As Integer
        Dim printFont As Font = New Font("Arial", 8)
        Dim DatidittaFont As Font = New Font("Arial", 10)
        Dim NroFattFont As Font = New Font("Arial", 11, FontStyle.Bold)
        Dim NroDDTFont As Font = New Font("Arial", 10)
        Dim DirittaLogoFont As Font = New Font("Arial", 16, FontStyle.Bold)
        Dim dittaPrintFont As Font = New Font("Arial", 7, FontStyle.Bold)
        Dim sqlString As String
        ' The background fills an 800 x 1200 area from the page origin; everything else is drawn
        ' over it at fixed coordinates.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        ' From here on, errors jump to L6, which logs them and still disposes the fonts.
        On Error GoTo L6
        sqlString = "Select * FROM DatiDDT"
        Dim cmd As New OleDbCommand(sqlString, objConnection)
        Dim DatRead As OleDbDataReader
        DatRead = cmd.ExecuteReader()
        ' Only the first DatiDDT row is read: column 10 holds the logo file path and columns 1 to
        ' 9 hold the firm's details. An empty table makes the column access fail and go to L6.
        DatRead.Read()
        Dim pathandfilename As String = DatRead(10)
        ' With a logo, the firm's details go in 7-point bold under the 100-pixel-high logo (y 111
        ' to 151, 10 apart). Without one they are printed larger at the top (y 20 to 120, 25
        ' apart).
        If IO.File.Exists(pathandfilename) Then
            Dim logoImg As Image = Image.FromFile(pathandfilename)
            e.Graphics.DrawImage(logoImg, 40, 10, 200, 100)
            ' Image.FromFile keeps the file locked until the image is disposed, so it is released
            ' right after drawing.
            logoImg.Dispose()
            dato2 = DatRead(1).ToString
            e.Graphics.DrawString(dato2, dittaPrintFont, Brushes.Black, 40, 111)  'Nome 
            dato2 = DatRead(2).ToString & "   N° " & DatRead(3).ToString
            e.Graphics.DrawString(dato2, dittaPrintFont, Brushes.Black, 40, 121)  'Via
            dato2 = "CAP " & DatRead(4).ToString & " - " & DatRead(5).ToString & " - " & DatRead(6).ToString
            e.Graphics.DrawString(dato2, dittaPrintFont, Brushes.Black, 40, 131) 'CAP Città Prov.
            dato2 = "Piva " & DatRead(7).ToString & " - CF " & DatRead(8).ToString
            e.Graphics.DrawString(dato2, dittaPrintFont, Brushes.Black, 40, 141)  'Part.Iva  Codice fiscale
            dato2 = DatRead(9).ToString
            e.Graphics.DrawString(dato2, dittaPrintFont, Brushes.Black, 40, 151)  'CCIAA
        Else

            dato2 = DatRead(1).ToString
            e.Graphics.DrawString(dato2, NroFattFont, Brushes.Black, 40, 20)  'Nome ditta
            dato2 = DatRead(2).ToString & "   N° " & DatRead(3).ToString
            e.Graphics.DrawString(dato2, NroFattFont, Brushes.Black, 40, 45)  'Via
            dato2 = "CAP " & DatRead(4).ToString & " - " & DatRead(5).ToString & " - " & DatRead(6).ToString
            e.Graphics.DrawString(dato2, NroFattFont, Brushes.Black, 40, 70)  'CAP Città Prov.
            dato2 = "Piva " & DatRead(7).ToString & " - CF " & DatRead(8).ToString
            e.Graphics.DrawString(dato2, NroFattFont, Brushes.Black, 40, 95)
            dato2 = DatRead(9).ToString
            e.Graphics.DrawString(dato2, NroFattFont, Brushes.Black, 40, 120)  'CCIAA

        End If
        DatRead.Close()

        ' Customer block, taken from the boxes that riempidaticlienti fills, so it is empty or
        ' stale unless a customer was selected.
        dato2 = TextBox20.Text + " " + TextBox19.Text + " " + TextBox21.Text
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 450, 40)   'Denominazione ragione sociale
        dato2 = "Via " & TextBox4.Text & " N° " & TextBox5.Text
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 450, 60)   'Indirizzo
        dato2 = TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")"
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 450, 80)  'CittàProvICap

        dato2 = TextBox8.Text
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 505, 175)
        dato2 = TextBox9.Text
        e.Graphics.DrawString(dato2, printFont, Brushes.Black, 640, 175)
        dato2 = "DDT"
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 40, 175)
        dato2 = TextBox1.Text
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 210, 175)
        dato2 = TextBox2.Text
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 280, 175)
        ' Page label as current/total, e.g. 2/3.
        dato2 = NumPagParziale & "/" & NumPagine
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 375, 175) ' Pagina
        dato2 = "Motivo del DDT : " & TextBox23.Text
        e.Graphics.DrawString(dato2, DatidittaFont, Brushes.Black, 280, 235) ' Motivo DDT   
        dato2 = "Vettore : " & TextBox26.Text
        e.Graphics.DrawString(dato2, printFont, Brushes.Black, 40, 205) ' Vettore
        dato2 = "Porto : " & TextBox25.Text
        e.Graphics.DrawString(dato2, printFont, Brushes.Black, 280, 205) ' Porto
        dato2 = "Destinazione : " & TextBox24.Text
        e.Graphics.DrawString(dato2, printFont, Brushes.Black, 505, 205) ' Destinazione    
        ' Built from day, month and year with no zero padding, so single-digit days and months
        ' print as one digit.
        dato2 = "Inizio Trasporto : " & DateTimePicker1.Value.Date.Day.ToString & "/" & DateTimePicker1.Value.Date.Month.ToString & "/" & DateTimePicker1.Value.Date.Year.ToString
        e.Graphics.DrawString(dato2, printFont, Brushes.Black, 40, 240) 'Data Inizio

        ' **********************INIZIOCICLOPRODOTTI********'
        If NumPagParziale >= NumPagine Then
            STARTC = ENDC 'Start Counter
            ENDC = NumeroRighe
        Else
            STARTC = ENDC 'Start Counter
            ENDC = ENDC + 20
        End If

        ' The Y position is 280 + I*25, minus 500 for each earlier page, so each page's first row
        ' lands at y 280. For example, row 20 on page 2 gives 280 + 500 - 500.
        For I As Integer = STARTC To ENDC - 1
            ' Equivalent to RIGHEfatte < NumeroRighe: once the drawn count reaches the row total,
            ' no further rows are drawn.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' Cells 0 and 1 are drawn together, shifted 5 pixels left per character of cell 1
                ' so they end near x 460; a 2-character cell 1 starts at x 450. A cell whose Value
                ' is Nothing fails on ToString and goes to L6.
                e.Graphics.DrawString((DataGridView1.Rows(I).Cells(0).Value & " " & DataGridView1.Rows(I).Cells(1).Value), DatidittaFont, Brushes.Black, 460 - (Int(DataGridView1.Rows(I).Cells(1).Value.ToString.Length) * 5), 280 + (I * 25) - ((NumPagParziale - 1) * 20 * 25)) 'NroProg - item1
                e.Graphics.DrawString(DataGridView1.Rows(I).Cells(2).Value, DatidittaFont, Brushes.Black, 40, 280 + (I * 25) - ((NumPagParziale - 1) * 20 * 25)) 'Descrizione
                e.Graphics.DrawString(DataGridView1.Rows(I).Cells(3).Value, DatidittaFont, Brushes.Black, 148, 280 + (I * 25) - ((NumPagParziale - 1) * 20 * 25))
                ' Exactly one comma means the value already has a decimal part, so it is printed
                ' as is and nudged 20 pixels right. Otherwise ',00' is appended with no nudge. For
                ' cell 4, '3' prints '3,00' at x 575, while '3,5' prints at 580 - 15 + 20 = 585.
                If UBound(Split(DataGridView1.Rows(I).Cells(4).Value.ToString, ",")) = 1 Then
                    riga = 20
                    dato2 = ""
                Else
                    riga = 0
                    dato2 = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(I).Cells(4).Value & dato2, DatidittaFont, Brushes.Black, 580 - (Int(DataGridView1.Rows(I).Cells(4).Value.ToString.Length) * 5) + riga, 280 + (I * 25) - ((NumPagParziale - 1) * 20 * 25)) 'Quantità
                ' Same comma test and alignment as the previous column, right-aligned near x 700.
                If UBound(Split(DataGridView1.Rows(I).Cells(5).Value.ToString, ",")) = 1 Then
                    riga = 20
                    dato2 = ""
                Else
                    riga = 0
                    dato2 = ",00"
                End If
                e.Graphics.DrawString(DataGridView1.Rows(I).Cells(5).Value & dato2, DatidittaFont, Brushes.Black, 700 - (Int(DataGridView1.Rows(I).Cells(5).Value.ToString.Length) * 5) + riga, 280 + (I * 25) - ((NumPagParziale - 1) * 20 * 25)) 'Prezzo
                ' Carried to the next page through the class field so drawing resumes after the
                ' last row done.
                RIGHEfatte = I + 1
            End If
        Next
        ' ********************************************************'
        ' ************ RIEPILOGO SECONDA PAGINA DDT   ************'
        ' ********************************************************'
        If NumPagParziale >= NumPagine Then

            Dim M05Tot As Double = 0
            Dim M04Tot As Double = 0
            Dim M10Tot As Double = 0
            Dim M20Tot As Double = 0

            Dim IvaESC As String
            Dim IvaM05 As String
            Dim IvaM10 As Double = 0
            Dim IvaM20 As Double = 0
            Dim IvaESC2 As Double = 0
            Dim IvaM05B As String
            Dim IvaM04 As Double = 0
            Dim IvaM10B As String
            Dim IvaM20B As String
            Dim ImpTot As String = ""
            Dim ImpEsc As Double = 0
            Dim IvaTot As Double = 0
            Dim ImpM4 As Double = 0
            Dim ImpM5 As Double = 0
            Dim ImpM10 As Double = 0
            Dim ImpM20 As Double = 0
            Dim ImpEsente As Double = 0
            Dim SumEsente As Double = 0
            Dim SumM4 As Double = 0
            Dim SumM5 As Double = 0
            Dim SumM10 As Double = 0
            Dim SumM20 As Double = 0
            Dim ImporDiversi4, ImporDiversi5, ImporDiversi10, ImporDiversi20 As String
            Dim ImponibiliIVA As String = ""
            Dim SumImponibili As Double = 0
            Dim ImpEscStr As String = ""
            ' Groups every grid row by the rate text in cell 6: cell 5 goes into the M..Tot total
            ' and cell 7 into the Sum.. total for the same rate (rate '4' uses SumM5). Rows with
            ' any other cell 6 text count only toward SumImponibili, which is recomputed after the
            ' loop. Cell values are summed through implicit conversion of the cell objects.
            For I As Integer = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(I).Cells(6).Value.ToString
                    Case "0"
                        M05Tot += DataGridView1.Rows(I).Cells(5).Value
                        SumEsente += DataGridView1.Rows(I).Cells(7).Value
                    Case "4"
                        M04Tot += DataGridView1.Rows(I).Cells(5).Value
                        SumM5 += DataGridView1.Rows(I).Cells(7).Value
                    Case "10"
                        M10Tot += DataGridView1.Rows(I).Cells(5).Value
                        SumM10 += DataGridView1.Rows(I).Cells(7).Value
                    Case "20"
                        M20Tot += DataGridView1.Rows(I).Cells(5).Value
                        SumM20 += DataGridView1.Rows(I).Cells(7).Value
                End Select
                SumImponibili += DataGridView1.Rows(I).Cells(7).Value
                ' ****** CALCOLO IVA GENERALE ******'
                If I = ENDC - 1 Then
                    M05Tot = Math.Round(M05Tot, 2, MidpointRounding.AwayFromZero)
                    M04Tot = Math.Round(M04Tot, 2, MidpointRounding.AwayFromZero)
                    M10Tot = Math.Round(M10Tot, 2, MidpointRounding.AwayFromZero)
                    M20Tot = Math.Round(M20Tot, 2, MidpointRounding.AwayFromZero)
                    ' The value is cut at the comma plus one character and used only to measure
                    ' width for alignment. Without a comma, IndexOf gives -1 and only the first
                    ' character is kept: '12,55' gives '12,5' and '12' gives '1'.
                    ImponibiliIVA = M05Tot.ToString.Substring(0, M05Tot.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(M05Tot), ",")) = 1 Then
                        riga = 20
                        dato2 = ""
                    Else
                        riga = 0
                        dato2 = ",00"
                    End If
                    e.Graphics.DrawString("Esente " + ComboBox6.Text, DatidittaFont, Brushes.Black, 54, 873)    'ImpEsente
                    e.Graphics.DrawString(M05Tot & dato2, DatidittaFont, Brushes.Black, 210 - (Int(ImponibiliIVA.ToString.Length) * 5) + riga, 873)
                    riga = 0
                    ' Assigning text to a Double converts it with the current culture; with a
                    ' comma separator this yields 0, so the exempt VAT column prints '0,00' at x
                    ' 295.
                    IvaESC2 = "0,00"
                    e.Graphics.DrawString(IvaESC2 & ",00", DatidittaFont, Brushes.Black, 300 - (Int(IvaESC2.ToString.Length) * 5) + riga, 873)
                    '********************IMPPONIBILI 4% E IVA 4%*****************
                    ImporDiversi4 = M04Tot.ToString.Substring(0, M04Tot.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(M04Tot), ",")) = 1 Then
                        riga = 20
                        dato2 = ""
                    Else
                        riga = 0
                        dato2 = ",00"
                    End If
                    e.Graphics.DrawString("4%", DatidittaFont, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(M04Tot & dato2, DatidittaFont, Brushes.Black, 210 - (Int(ImporDiversi4.ToString.Length) * 5) + riga, 895)
                    ' VAT for the 4% line is the rate total minus the cell-7 sum, times 4/100,
                    ' rounded half away from zero. For example, M04Tot 100 and SumM5 25 give 3.
                    IvaM04 = (M04Tot - SumM5) / 100 * 4
                    IvaM04 = Math.Round(IvaM04, 2, MidpointRounding.AwayFromZero)
                    IvaM05B = IvaM04.ToString.Substring(0, IvaM04.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(IvaM04), ",")) = 1 Then
                        riga = 20
                        dato2 = ""
                    Else
                        riga = 0
                        dato2 = ",00"
                    End If
                    e.Graphics.DrawString(IvaM04 & dato2, DatidittaFont, Brushes.Black, 300 - (Int(IvaM05B.ToString.Length) * 5) + riga, 895)

                    '*****************IMPONIBILI 10% E IVA 10%**************************
                    ImporDiversi10 = M10Tot.ToString.Substring(0, M10Tot.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(M10Tot), ",")) = 1 Then
                        riga = 20
                        dato2 = ""
                    Else
                        riga = 0
                        dato2 = ",00"
                    End If
                    e.Graphics.DrawString("10%", DatidittaFont, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(M10Tot & dato2, DatidittaFont, Brushes.Black, 210 - (Int(ImporDiversi10.ToString.Length) * 5) + riga, 917)
                    ' Same formula at 10%: M10Tot 250 and SumM10 50 give 20.
                    IvaM10 = (M10Tot - SumM10) / 100 * 10
                    IvaM10 = Math.Round(IvaM10, 2, MidpointRounding.AwayFromZero)
                    IvaM10B = IvaM10.ToString.Substring(0, IvaM10.ToString.IndexOf(",") + 2)

                    If UBound(Split(CStr(IvaM10), ",")) = 1 Then
                        riga = 20
                        dato2 = ""
                    Else
                        riga = 0
                        dato2 = ",00"
                    End If
                    e.Graphics.DrawString(IvaM10 & dato2, DatidittaFont, Brushes.Black, 300 - (Int(IvaM10B.ToString.Length) * 5) + riga, 917)
                    '*****************IMPONIBILI 20% E IVA 20%**************************
                    ImporDiversi20 = M20Tot.ToString.Substring(0, M20Tot.ToString.IndexOf(",") + 2)
                    ' Tests the truncated string rather than CStr(M20Tot). Both contain a comma
                    ' exactly when the total has decimals, so the same suffix is chosen.
                    If UBound(Split(ImporDiversi20, ",")) = 1 Then
                        riga = 20
                        dato2 = ""
                    Else
                        riga = 0
                        dato2 = ",00"
                    End If
                    e.Graphics.DrawString("20%", DatidittaFont, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(M20Tot & dato2, DatidittaFont, Brushes.Black, 210 - (Int(ImporDiversi20.ToString.Length) * 5) + riga, 939)

                    ' Same formula at 20%: M20Tot 150 and SumM20 0 give 30.
                    IvaM20 = (M20Tot - SumM20) / 100 * 20
                    IvaM20 = Math.Round(IvaM20, 2, MidpointRounding.AwayFromZero)
                    IvaM20B = IvaM20.ToString.Substring(0, IvaM20.ToString.IndexOf(",") + 2)
                    If UBound(Split(CStr(IvaM20), ",")) = 1 Then
                        riga = 20
                        dato2 = ""
                    Else
                        riga = 0
                        dato2 = ",00"
                    End If
                    e.Graphics.DrawString(IvaM20 & dato2, DatidittaFont, Brushes.Black, 300 - (Int(IvaM20B.ToString.Length) * 5) + riga, 939)
                End If
            Next

            ' Replaces the running SumImponibili from the loop with the sum of the four per-rate
            ' cell-7 sums, so rows with other rates drop out.
            SumImponibili = Math.Round(SumEsente + SumM5 + SumM10 + SumM20, 2, MidpointRounding.AwayFromZero)
            ImporDiversi20 = SumImponibili.ToString.Substring(0, SumImponibili.ToString.IndexOf(",") + 2)
            If UBound(Split(CStr(SumImponibili), ",")) = 1 Then
                riga = 20
                dato2 = ""
            Else
                riga = 0
                dato2 = ",00"
            End If
            e.Graphics.DrawString(SumImponibili & dato2, DatidittaFont, Brushes.Black, 250 - (Int(ImporDiversi20.ToString.Length) * 5) + riga, 807)


            '*****************TOTALI CALCOLATI********************
            mydate = Math.Round(M05Tot + M04Tot + M10Tot + M20Tot, 2, MidpointRounding.AwayFromZero)
            ImpTot = mydate.ToString.Substring(0, mydate.ToString.IndexOf(",") + 2)
            If UBound(Split(CStr(mydate), ",")) = 1 Then
                riga = 20
                dato2 = ""
            Else
                riga = 0
                dato2 = ",00"
            End If
            e.Graphics.DrawString(mydate & dato2, DatidittaFont, Brushes.Black, 90 - (Int(ImpTot.ToString.Length) * 5) + riga, 807)  'VALORE PRODOTTO
            ' Multiplying by 1 turns each box's text into a number. A blank box counts as zero; a
            ' non-numeric box raises an error, handled at L6.
            ImpEsc = mydate - SumImponibili + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ImpEsc = Math.Round(ImpEsc, 2, MidpointRounding.AwayFromZero)
            ImpEscStr = ImpEsc.ToString.Substring(0, ImpEsc.ToString.IndexOf(",") + 2)
            If UBound(Split(CStr(ImpEsc), ",")) = 1 Then
                riga = 20
                dato2 = ""
            Else
                riga = 0
                dato2 = ",00"
            End If

            ' Alignment uses the length of the full ImpEsc text. An amount with two decimals
            ' therefore sits 5 pixels further left than totals measured on their one-decimal cut.
            e.Graphics.DrawString(ImpEsc & dato2, DatidittaFont, Brushes.Black, 700 - (Int(ImpEsc.ToString.Length) * 5) + riga, 807)
            ' Sum of the four VAT amounts computed above; IvaESC2 is the 0 from the exempt line.
            IvaTot = Math.Round(IvaESC2 + IvaM04 + IvaM10 + IvaM20, 2, MidpointRounding.AwayFromZero)
            IvaESC = IvaTot.ToString.Substring(0, IvaTot.ToString.IndexOf(",") + 2)
            If UBound(Split(CStr(IvaTot), ",")) = 1 Then
                riga = 20
                dato2 = ""
            Else
                riga = 0
                dato2 = ",00"

            End If
            e.Graphics.DrawString(IvaTot & dato2, DatidittaFont, Brushes.Black, 595 - (Int(IvaESC.ToString.Length) * 5) + riga, 840)
            Dim totaleFattura As Object = ImpEsc + IvaTot

            ' The printed grand total is read from DataGridView3's first row, second column,
            ' replacing the ImpEsc + IvaTot value assigned just above.
            totaleFattura = DataGridView3.Item(1, 0).Value
            If UBound(Split(CStr(totaleFattura), ",")) = 1 Then 'TotaleFattura
                riga = 20
                dato2 = ""
            Else
                riga = 0
                dato2 = ",00"
            End If

            e.Graphics.DrawString(totaleFattura & dato2, DatidittaFont, Brushes.Black, 700 - (Int(totaleFattura.ToString.Length) * 5) + riga, 840)

            ' The three extra boxes are printed at fixed x positions (100, 250 and 430) with the
            ' same ',00' suffix rule, so they are not right-aligned.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                riga = 20
                dato2 = ""

            Else
                riga = 0
                dato2 = ",00"

            End If
            e.Graphics.DrawString(TextBox15.Text & dato2, DatidittaFont, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                riga = 20
                dato2 = ""

            Else
                riga = 0
                dato2 = ",00"

            End If
            e.Graphics.DrawString(TextBox16.Text & dato2, DatidittaFont, Brushes.Black, 250, 840)

            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                riga = 20
                dato2 = ""

            Else
                riga = 0
                dato2 = ",00"

            End If
            e.Graphics.DrawString(TextBox17.Text & dato2, DatidittaFont, Brushes.Black, 430, 840)


            ' Resets pagination so the next print run starts at page 1. NumPagine is Int(1 +
            ' rows/20 - 0.01): 45 rows give Int(3.24) = 3, 40 rows give 2 and 20 rows give 1.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
            RIGHEfatte = 0
        Else
            ' Requests another page; the next call continues from ENDC.
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
        ' On success, Err.Number is 0 at L6, so only the fonts are disposed.
        GoTo L6
' Shows the error number, then appends a line to Error.log in the startup folder with the date,
' hour:minute, number, Err.Erl and description. It also closes the reader if it was left open;
' DatRead is Nothing if the error happened before the query ran.
L6:     If Err.Number <> 0 Then
            MsgBox("Unexpected error" & (Err.Number.ToString & " in Form " & Me.Name.ToString() & vbNewLine & "Contattare il Fornitori del Software per segnalare l'errore."))
            IO.File.AppendAllText(Application.StartupPath() & "\Error.log", (Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf))
            If DatRead IsNot Nothing AndAlso Not DatRead.IsClosed Then
                DatRead.Close()
            End If
        End If
        ' Reached on both paths, so all six fonts are released after every page.
        printFont.Dispose() : DatidittaFont.Dispose() : NroFattFont.Dispose() : NroDDTFont.Dispose() : DirittaLogoFont.Dispose() : dittaPrintFont.Dispose()

    End Sub

    ''' <summary>
    ''' Marking every key press as handled discards typed characters, so ComboBox3's value comes
    ''' from its list.
    ''' </summary>
    Private Sub ComboBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox3.KeyPress

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Same as ComboBox3: typed characters are discarded.
    ''' </summary>
    Private Sub ComboBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox2.KeyPress

        e.Handled = True

    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress

    End Sub

    ''' <summary>
    ''' Picking a customer loads its data and enables Button3. Button6 is enabled only while
    ''' DataGridView1 has rows and ComboBox4 has text.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Button3.Enabled = True
        riempidaticlienti()
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads the current customer when CheckBox1 toggles. With no customer selected,
    ''' SelectedIndex is -1 and riempidaticlienti reports the error.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        riempidaticlienti()
    End Sub

    ''' <summary>
    ''' Indexed by ComboBox1.SelectedIndex; an index outside the array raises an error that
    ''' riempidaticlienti's handler catches.
    ''' </summary>
    Dim CLIENTE() As Integer

    ''' <summary>
    ''' Shows the data of the customer chosen in ComboBox1; CLIENTE(i) holds the Anagrafica ID of
    ''' combo item i.
    ''' </summary>
    Private Sub riempidaticlienti()
        On Error GoTo ErrorHandler
        Dim mycmd As OleDbCommand
        Dim myreader As OleDbDataReader
        Dim comando As String

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' OLE DB parameters are positional, so the '?' name does not matter; the value bound is
        ' the ID at the selected combo position.
        comando = "SELECT * FROM Anagrafica WHERE ID=?"
        mycmd = New OleDbCommand(comando, objConnection)
        mycmd.Parameters.AddWithValue("?", CLIENTE(ComboBox1.SelectedIndex))
        myreader = mycmd.ExecuteReader
        ' If no row matches, the Item calls raise an error that goes to ErrorHandler, and the
        ' boxes keep their previous values.
        myreader.Read()
        ' Columns 1 to 3 feed the three name boxes that PrintPage joins into the customer heading.
        ' Columns 7-11, 17, 4 and 31 fill the address and other fields.
        TextBox20.Text = myreader.Item(1).ToString
        TextBox19.Text = myreader.Item(2).ToString
        TextBox21.Text = myreader.Item(3).ToString
        TextBox3.Text = myreader.Item(7).ToString
        TextBox4.Text = myreader.Item(8).ToString
        TextBox5.Text = myreader.Item(9).ToString
        TextBox7.Text = myreader.Item(10).ToString
        TextBox18.Text = myreader.Item(11).ToString
        TextBox8.Text = myreader.Item(17).ToString
        TextBox9.Text = myreader.Item(4).ToString
        TextBox6.Text = CLIENTE(ComboBox1.SelectedIndex)
        TextBox22.Text = myreader.Item(31).ToString
        myreader.Close()

        ' Visibility depends on which name boxes are filled. All three filled shows PictureBox3,
        ' Label29 and both radio buttons. The first filled but the second or third empty hides
        ' them and checks RadioButton1. An empty first box hides them and checks RadioButton2.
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
' Also reached on success; Err.Number is 0 then and nothing happens.
ErrorHandler:
        If Err.Number <> 0 Then
            ' The reader is closed first so an error after it opened does not leave it open on the
            ' shared connection.
            If myreader IsNot Nothing AndAlso Not myreader.IsClosed Then myreader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
