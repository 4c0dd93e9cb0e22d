' Renders one invoice page each time PrintDocument1 raises PrintPage. The issuer header comes from
' the database, and the customer, number, date and item lines come from the form's controls.
' Pagination lives in form-level state (NumPagParziale, NumPagine, STARTC, ENDC,
' RigheAssegnatePerPagina, NumeroRighe, RIGHEfatte, RigaI) that persists between calls. Each
' non-final page moves the slot window forward and requests another page; the final page prints
' the VAT breakdown and totals, then recomputes the page count and resets the counters. Amounts
' are treated as comma-decimal strings and right-aligned at about five pixels per character, and
' any later runtime error is shown and appended to Error.log beside the executable.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class VisualFatturaR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page. Every call depends on the form-level pagination fields left by
    ''' the previous call, so pages must be produced in order within one print job.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until the handler is switched to L2 below, errors are ignored and execution continues. A
        ' failure while opening the connection or drawing the background therefore does not stop
        ' the page.
        On Error Resume Next


        Dim cmd2 As New OleDbCommand
        ' The connection is opened only when it is closed, and this handler never closes it again,
        ' so it stays open for later calls.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        cmd2.Connection = objConnection
        Dim drd2 As OleDbDataReader
        Dim NUM As Integer
        Dim SQL As String
        Dim RAGIONE As String
        Dim indice As Integer
        Dim SPAZIO As Integer = 0
        Dim DEC As String
        Dim CURDIR As String

        Dim ORIGINE As Integer

        Dim origine2 As Integer

        ' All six fonts are disposed together at label e2. That label is reached both after a
        ' normal page and after the error handler.
        Dim myfont8 As New System.Drawing.Font("Arial", 8)
        Dim myfont10 As New System.Drawing.Font("Arial", 10)
        Dim myfont11 As New System.Drawing.Font("Arial", 11, System.Drawing.FontStyle.Bold)

        Dim myfont14 As New System.Drawing.Font("Arial", 10)
        Dim myfont16 As New System.Drawing.Font("Arial", 16, System.Drawing.FontStyle.Bold)
        Dim myfont7b As New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Bold)


        ' Draws the image held by ArcImg.PictureBox1 at the top-left corner, scaled to 800×1200,
        ' as the page background. Every later DrawString lands on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

        ' From here on, any runtime error jumps to L2, which reports and logs it and skips the
        ' rest of the page.
        On Error GoTo L2

        ' Looks up the invoice row whose Numero and Anno match the selected combo boxes and whose
        ' Numerazione is an empty string.
        SQL = "SELECT ID FROM FattureR WHERE (Numero=? AND Anno=? AND Numerazione ='')"



        cmd2 = New OleDbCommand(SQL, objConnection)
        ' OleDb binds "?" placeholders by position, so these two parameters must be added in the
        ' same order as Numero and Anno appear in the SQL.
        cmd2.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd2.Parameters.AddWithValue("?", ComboBox1.Text)
        drd2 = cmd2.ExecuteReader

        ' The return value of Read is not checked. If no invoice matches, reading drd2(0) raises
        ' an error and control goes to L2.
        drd2.Read()

        NUM = drd2(0)

        drd2.Close()

        ' NUM is an Integer, so concatenating it into the SQL yields a plain numeric literal.
        SQL = "Select * FROM IntestazioneFatturaR Where Fattura=" & NUM

        cmd2 = New OleDbCommand(SQL, objConnection)
        drd2 = cmd2.ExecuteReader

        ' Fields are read by ordinal position (1 to 9), so this layout depends on the column order
        ' of IntestazioneFatturaR.
        drd2.Read()

        RAGIONE = drd2(1).ToString

        e.Graphics.DrawString(RAGIONE, myfont11, Brushes.Black, 450, 40)

        RAGIONE = "Via " + drd2(2).ToString + " N° " + drd2(3).ToString

        e.Graphics.DrawString(RAGIONE, myfont11, Brushes.Black, 450, 60)


        RAGIONE = "CAP " + drd2(4).ToString + " - " + drd2(5).ToString + " - " + drd2(6).ToString

        e.Graphics.DrawString(RAGIONE, myfont11, Brushes.Black, 450, 80)

        RAGIONE = drd2(7).ToString

        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 505, 175)

        RAGIONE = drd2(8).ToString

        e.Graphics.DrawString(RAGIONE, myfont8, Brushes.Black, 640, 175)


        ' The sanitary registration line is printed only when column 9 is non-empty.
        If drd2(9).ToString <> "" Then
            RAGIONE = "Reg. Sanità N° " + drd2(9).ToString

            e.Graphics.DrawString(RAGIONE, myfont11, Brushes.Black, 450, 100)
        End If

        ' The reader must be closed here because the connection is reused after this point.
        drd2.Close()


        ' The customer block is printed in the top-left area as four lines at y = 20, 45, 70 and
        ' 95, built from the form's text boxes.
        RAGIONE = TextBox20.Text + " " + TextBox19.Text + " " + TextBox21.Text

        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 40, 20)

        RAGIONE = TextBox4.Text + "   N° " + TextBox5.Text
        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 40, 45)

        RAGIONE = TextBox7.Text + " - " + TextBox3.Text + " (" + TextBox22.Text + ")"

        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 40, 70)

        RAGIONE = "Piva " + TextBox8.Text + " - CF " + TextBox9.Text

        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 40, 95)

        Dim DATATEST As Date

        ' Assigning the joined day/month/year string to a Date parses it with the current culture.
        ' An invalid combination, such as day 31 in a 30-day month, raises an error and goes to
        ' L2.
        DATATEST = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text


        RAGIONE = "Fattura"

        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 40, 175)

        ' The "/suffix" part is left off only when ComboBox11 holds exactly one space. An empty
        ' text still gets the slash appended.
        If ComboBox11.Text <> " " Then
            RAGIONE = TextBox24.Text + "/" + ComboBox11.Text
        Else
            RAGIONE = TextBox24.Text
        End If

        ' The x position moves left by 5 pixels per character of the number, so numbers end near
        ' the same spot. For example, "125" starts at 210 − 15 = 195.
        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 210 - TextBox24.Text.Length * 5, 175)

        ' Assigning the Date to a String formats it back using the current culture's date format.
        RAGIONE = DATATEST

        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 280, 175)


        ' Prints the page counter, for example "2/3" on the second of three pages.
        RAGIONE = NumPagParziale & "/" & NumPagine

        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 375, 175)

        RAGIONE = ComboBox4.Text

        e.Graphics.DrawString(RAGIONE, myfont10, Brushes.Black, 40, 240)

        Dim flagIntestazione
        If TextBox23.Text = "" Then
            flagIntestazione = "Libero"
        End If


        If ComboBox6.Visible = True Then

        End If


        ' A non-final page takes the next block of RigheAssegnatePerPagina slots, starting where
        ' the previous page ended. The final page runs from there to NumeroRighe. For example,
        ' with 15 slots per page and 40 lines, page 1 covers 0–15, page 2 covers 15–30 and page 3
        ' covers 30–40.
        If NumPagParziale <> NumPagine Then
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina

            'differenza tra Starte ENDC deve essere RigheAssegnatePerPagina
        Else

            STARTC = ENDC
            ENDC = NumeroRighe

        End If



        ' ORIGINE is a slot index across the whole invoice, not a grid row index. RigaI separately
        ' tracks the grid row to print and is advanced once per loop pass.
        For ORIGINE = STARTC To ENDC - 1

            ' The same as RIGHEfatte < NumeroRighe: once every counted line has been drawn, the
            ' remaining slots draw nothing, although RigaI still advances.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then

                ' Slot y = 280 + ORIGINE·25 − (page − 1)·slotsPerPage·25, which restarts at 280 on
                ' every page. For example, on page 2 with 15 slots per page, ORIGINE 16 gives 280
                ' + 400 − 375 = 305, the second line of that page.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, myfont10, Brushes.Black, 40, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                ' Descriptions shorter than 35 characters fit on one line. Longer ones are wrapped
                ' in the Else branch.
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then

                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, myfont10, Brushes.Black, 148, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

                    ' A value containing exactly one comma is printed as is and shifted 20 pixels
                    ' right. Otherwise ",00" is appended with no shift. For example, "12" prints
                    ' as "12,00" starting at 580 − 10 = 570, and "12,5" prints as is starting at
                    ' 580 − 20 + 20 = 580.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        SPAZIO = 20
                        DEC = ""
                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If

                    ' The x position is 580 minus 5 pixels per character of the raw value, plus
                    ' SPAZIO. This roughly aligns the column on its right edge.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & DEC, myfont10, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + SPAZIO, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)


                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        SPAZIO = 20
                        DEC = ""
                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If


                    ' The second amount column uses the same comma rule and alignment as the
                    ' first, anchored at 700 instead of 580.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & DEC, myfont10, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + SPAZIO, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)



                    ' A one-line description uses one counted line, which keeps RIGHEfatte in step
                    ' with the NumeroRighe count.
                    RIGHEfatte += 1
                Else
                    origine2 = ORIGINE
                    ' Sets how many 35-character chunks the description is split into. For a
                    ' 50-character description, Int(50/35)+1 = 2 chunks: characters 0–34, then the
                    ' remaining 15.
                    Dim righespezzate As Integer = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1
                    Dim lunghezza As Integer = 0

                    For j As Integer = 0 To righespezzate - 1

                        ' Every chunk except the last is 35 characters long and moves ORIGINE down
                        ' one slot. Changing the For counter here means the outer loop skips the
                        ' slots this description used. The last chunk takes whatever is left; when
                        ' the length is an exact multiple of 35, that last chunk is empty.
                        If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length > (j + 1) * 35 Then
                            lunghezza = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * j, lunghezza), myfont10, Brushes.Black, 148, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                            ORIGINE += 1
                        Else
                            lunghezza = DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length - (j * 35)
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * j, lunghezza), myfont10, Brushes.Black, 148, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                        End If

                    Next

                    ' Adds the same chunk count that the page-count formula uses for this row, so
                    ' RIGHEfatte can reach NumeroRighe exactly.
                    RIGHEfatte += righespezzate


                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        SPAZIO = 20
                        DEC = ""
                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If

                    ' For a wrapped row, both amounts are drawn at the y of the description's last
                    ' chunk, because ORIGINE has already been advanced.
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(4).Value & DEC, myfont10, Brushes.Black, 580 - Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5 + SPAZIO, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)


                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        SPAZIO = 20
                        DEC = ""
                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If


                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(5).Value & DEC, myfont10, Brushes.Black, 700 - Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5 + SPAZIO, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)
                End If

                ' Cells 0 and 1 are drawn as one string at the current slot. It is right-aligned
                ' on 460 using only the length of cell 1.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, myfont10, Brushes.Black, 460 - Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5, 280 + ORIGINE * 25 - (NumPagParziale - 1) * RigheAssegnatePerPagina * 25)

            End If

            ' RigaI advances on every pass through the loop, including passes that draw nothing.
            RigaI += 1

        Next


        ' Only the final page prints the VAT breakdown and totals, and only that page ends the
        ' job.
        If NumPagParziale = NumPagine Then

            Dim AIVA As Double = 0
            Dim BIVA As Double = 0
            Dim CIVA As Double = 0
            Dim DIVA As Double = 0

            Dim IMPOSTAIVA1 As Double = 0
            Dim IMPOSTAIVA2 As Double = 0
            Dim IMPOSTAIVA3 As Double = 0
            Dim IMPOSTAIVA4 As Double = 0


            Dim IMPONIBILE As Double = 0
            Dim IMPONIBILE1 As Double = 0
            Dim IMPONIBILE2 As Double = 0
            Dim IMPONIBILE3 As Double = 0
            Dim IMPONIBILE4 As Double = 0

            Dim TOTFATTURA As Object = ""
            Dim IMPOSTA As String = ""

            ' The sums cover every grid row, not just the rows on this page. Cell 6 is compared as
            ' text with FIVA1 to FIVA4, and the first match decides which rate bucket receives
            ' cells 5 and 7.
            For K As Integer = 0 To DataGridView1.RowCount - 1
                Select Case DataGridView1.Rows(K).Cells(6).Value.ToString
                    Case Is = FIVA1
                        AIVA += DataGridView1.Rows(K).Cells(5).Value
                        IMPONIBILE1 += DataGridView1.Rows(K).Cells(7).Value

                    Case Is = FIVA2
                        BIVA += DataGridView1.Rows(K).Cells(5).Value
                        IMPONIBILE2 += DataGridView1.Rows(K).Cells(7).Value
                    Case Is = FIVA3
                        CIVA += DataGridView1.Rows(K).Cells(5).Value
                        IMPONIBILE3 += DataGridView1.Rows(K).Cells(7).Value

                    Case Is = FIVA4
                        DIVA += DataGridView1.Rows(K).Cells(5).Value
                        IMPONIBILE4 += DataGridView1.Rows(K).Cells(7).Value

                End Select


                IMPONIBILE += DataGridView1.Rows(K).Cells(7).Value

                ' The rate lines are drawn once, on the last row of the loop, after every sum is
                ' complete. With an empty grid, this block never runs.
                If K = DataGridView1.RowCount - 1 Then
                    ' Rounds half away from zero to two decimals before formatting. For example,
                    ' 2.345 becomes 2.35.
                    AIVA = Math.Round(AIVA, 2, MidpointRounding.AwayFromZero)
                    BIVA = Math.Round(BIVA, 2, MidpointRounding.AwayFromZero)
                    CIVA = Math.Round(CIVA, 2, MidpointRounding.AwayFromZero)
                    DIVA = Math.Round(DIVA, 2, MidpointRounding.AwayFromZero)
                    Dim MyString7 As String

                    ' MyString7 keeps the text up to one digit after the comma. For "12,5" that is
                    ' "12,5" (length 4), and its length drives the x position. Without a comma,
                    ' IndexOf returns −1 and only the first character is kept.
                    MyString7 = AIVA.ToString.Substring(0, AIVA.ToString.IndexOf(",") + 2)

                    ' One digit after the comma (comma at length − 2) gets a trailing "0" and a
                    ' 10-pixel shift. No comma gets ",00" and no shift. For example, AIVA 12.5
                    ' prints as "12,50" at 210 − 20 + 10 = 200.
                    If UBound(Split(AIVA, ",")) = 1 Then
                        If (AIVA.ToString.LastIndexOf(",") = AIVA.ToString.Length - 2) Then
                            SPAZIO = 10
                            DEC = "0"
                        ElseIf (MyString7.LastIndexOf(",") = MyString7.Length - 1) Then
                            SPAZIO = 20
                            DEC = "00"
                        Else
                            DEC = ""
                        End If
                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If


                    ' The first rate line also shows the text of ComboBox6 after the percentage.
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, myfont10, Brushes.Black, 54, 873)

                    e.Graphics.DrawString(AIVA & DEC, myfont10, Brushes.Black, 210 - Int(MyString7.ToString.Length) * 5 + SPAZIO, 873)

                    SPAZIO = 0

                    'calcolo imposta su iva
                    IMPOSTAIVA1 = ("0,00")

                    e.Graphics.DrawString(IMPOSTAIVA1 & ",00", myfont10, Brushes.Black, 300 - Int(IMPOSTAIVA1.ToString.Length) * 5 + SPAZIO, 873)


                    MyString7 = BIVA.ToString.Substring(0, BIVA.ToString.IndexOf(",") + 2)

                    If UBound(Split(BIVA, ",")) = 1 Then
                        If (BIVA.ToString.LastIndexOf(",") = BIVA.ToString.Length - 2) Then
                            SPAZIO = 10
                            DEC = "0"
                        ElseIf (MyString7.LastIndexOf(",") = MyString7.Length - 1) Then
                            SPAZIO = 20
                            DEC = "00"
                        Else
                            DEC = ""
                        End If
                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If

                    e.Graphics.DrawString(FIVA2 & "%", myfont10, Brushes.Black, 97, 895)

                    e.Graphics.DrawString(BIVA & DEC, myfont10, Brushes.Black, 210 - Int(MyString7.ToString.Length) * 5 + SPAZIO, 895)

                    ' The tax for the second rate is (BIVA − IMPONIBILE2) / 100 × FIVA2. For
                    ' example, 150 and 50 at rate 22 give 100 / 100 × 22 = 22.00.
                    IMPOSTAIVA2 = ((BIVA - IMPONIBILE2) / 100) * FIVA2

                    IMPOSTAIVA2 = Math.Round(IMPOSTAIVA2, 2, MidpointRounding.AwayFromZero)
                    Dim MyString8 As String

                    MyString8 = IMPOSTAIVA2.ToString.Substring(0, IMPOSTAIVA2.ToString.IndexOf(",") + 2)

                    If UBound(Split(IMPOSTAIVA2, ",")) = 1 Then
                        If (IMPOSTAIVA2.ToString.LastIndexOf(",") = IMPOSTAIVA2.ToString.Length - 2) Then
                            SPAZIO = 10
                            DEC = "0"
                        ElseIf (MyString8.LastIndexOf(",") = MyString8.Length - 1) Then
                            SPAZIO = 20
                            DEC = "00"
                        Else
                            DEC = ""
                        End If

                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If

                    e.Graphics.DrawString(IMPOSTAIVA2 & DEC, myfont10, Brushes.Black, 300 - Int(MyString8.ToString.Length) * 5 + SPAZIO, 895)

                    MyString8 = CIVA.ToString.Substring(0, CIVA.ToString.IndexOf(",") + 2)

                    If UBound(Split(CIVA, ",")) = 1 Then
                        If (CIVA.ToString.LastIndexOf(",") = CIVA.ToString.Length - 2) Then
                            SPAZIO = 10
                            DEC = "0"
                        ElseIf (MyString8.LastIndexOf(",") = MyString8.Length - 1) Then
                            SPAZIO = 20
                            DEC = "00"
                        Else
                            DEC = ""
                        End If
                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If

                    e.Graphics.DrawString(FIVA3 & "%", myfont10, Brushes.Black, 90, 917)

                    e.Graphics.DrawString(CIVA & DEC, myfont10, Brushes.Black, 210 - Int(MyString8.ToString.Length) * 5 + SPAZIO, 917)

                    IMPOSTAIVA3 = ((CIVA - IMPONIBILE3) / 100) * FIVA3
                    IMPOSTAIVA3 = Math.Round(IMPOSTAIVA3, 2, MidpointRounding.AwayFromZero)
                    Dim MyString9 As String


                    MyString9 = IMPOSTAIVA3.ToString.Substring(0, IMPOSTAIVA3.ToString.IndexOf(",") + 2)

                    If UBound(Split(IMPOSTAIVA3, ",")) = 1 Then
                        If (IMPOSTAIVA3.ToString.LastIndexOf(",") = IMPOSTAIVA3.ToString.Length - 2) Then
                            SPAZIO = 10
                            DEC = "0"
                        ElseIf (MyString9.LastIndexOf(",") = MyString9.Length - 1) Then
                            SPAZIO = 20
                            DEC = "00"
                        Else
                            DEC = ""
                        End If

                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If

                    e.Graphics.DrawString(IMPOSTAIVA3 & DEC, myfont10, Brushes.Black, 300 - Int(MyString9.ToString.Length) * 5 + SPAZIO, 917)


                    MyString8 = DIVA.ToString.Substring(0, DIVA.ToString.IndexOf(",") + 2)

                    ' Splitting MyString8 instead of DIVA gives the same result, because MyString8
                    ' contains the comma exactly when DIVA's text does.
                    If UBound(Split(MyString8, ",")) = 1 Then
                        If (DIVA.ToString.LastIndexOf(",") = DIVA.ToString.Length - 2) Then
                            SPAZIO = 10
                            DEC = "0"
                        ElseIf (MyString8.LastIndexOf(",") = MyString8.Length - 1) Then
                            SPAZIO = 20
                            DEC = "00"
                        Else
                            DEC = ""
                        End If
                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If

                    e.Graphics.DrawString(FIVA4 & "%", myfont10, Brushes.Black, 90, 939)

                    e.Graphics.DrawString(DIVA & DEC, myfont10, Brushes.Black, 210 - Int(MyString8.ToString.Length) * 5 + SPAZIO, 939)

                    ' The fourth rate's tax uses the same formula as the second and third rates.
                    IMPOSTAIVA4 = ((DIVA - IMPONIBILE4) / 100) * FIVA4
                    IMPOSTAIVA4 = Math.Round(IMPOSTAIVA4, 2, MidpointRounding.AwayFromZero)
                    Dim MyString10 As String

                    MyString10 = IMPOSTAIVA4.ToString.Substring(0, IMPOSTAIVA4.ToString.IndexOf(",") + 2)

                    If UBound(Split(IMPOSTAIVA4, ",")) = 1 Then
                        If (IMPOSTAIVA4.ToString.LastIndexOf(",") = IMPOSTAIVA4.ToString.Length - 2) Then
                            SPAZIO = 10
                            DEC = "0"
                        ElseIf (MyString10.LastIndexOf(",") = MyString10.Length - 1) Then
                            SPAZIO = 20
                            DEC = "00"
                        Else
                            DEC = ""
                        End If

                    Else
                        SPAZIO = 0
                        DEC = ",00"
                    End If

                    e.Graphics.DrawString(IMPOSTAIVA4 & DEC, myfont10, Brushes.Black, 300 - Int(MyString10.ToString.Length) * 5 + SPAZIO, 939)

                End If


            Next

            ' The running IMPONIBILE total is replaced by the rounded sum of the four per-rate
            ' bases.
            IMPONIBILE = Math.Round(IMPONIBILE1 + IMPONIBILE2 + IMPONIBILE3 + IMPONIBILE4, 2, MidpointRounding.AwayFromZero)

            Dim MyString11 As String

            MyString11 = IMPONIBILE.ToString.Substring(0, IMPONIBILE.ToString.IndexOf(",") + 2)

            If UBound(Split(IMPONIBILE, ",")) = 1 Then
                If (IMPONIBILE.ToString.LastIndexOf(",") = IMPONIBILE.ToString.Length - 2) Then
                    SPAZIO = 10
                    DEC = "0"
                ElseIf (MyString11.LastIndexOf(",") = MyString11.Length - 1) Then
                    SPAZIO = 20
                    DEC = "00"
                Else
                    DEC = ""
                End If
            Else
                SPAZIO = 0
                DEC = ",00"
            End If

            e.Graphics.DrawString(IMPONIBILE & DEC, myfont10, Brushes.Black, 250 - Int(MyString11.ToString.Length) * 5 + SPAZIO, 807)


            ' TOTFATTURA is declared as Object but holds the rounded Double sum of the four rate
            ' totals. The string calls below work on that Double's text.
            TOTFATTURA = Math.Round(AIVA + BIVA + CIVA + DIVA, 2, MidpointRounding.AwayFromZero)

            Dim MyString12 As String

            MyString12 = TOTFATTURA.ToString.Substring(0, TOTFATTURA.ToString.IndexOf(",") + 2)

            If UBound(Split(TOTFATTURA, ",")) = 1 Then
                If (TOTFATTURA.ToString.LastIndexOf(",") = TOTFATTURA.ToString.Length - 2) Then
                    SPAZIO = 10
                    DEC = "0"
                ElseIf (MyString12.LastIndexOf(",") = MyString12.Length - 1) Then
                    SPAZIO = 20
                    DEC = "00"
                Else
                    DEC = ""
                End If
            Else
                SPAZIO = 0
                DEC = ",00"
            End If

            e.Graphics.DrawString(TOTFATTURA & DEC, myfont10, Brushes.Black, 90 - Int(MyString12.ToString.Length) * 5 + SPAZIO, 807)


            ' Multiplying by 1 converts the text boxes to numbers using the current culture. An
            ' empty box counts as zero; non-numeric text raises an error and goes to L2.
            Dim TOTFat As Double = TOTFATTURA - IMPONIBILE + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            ' TOTFat is the rate total minus the taxable base plus the three extra amounts,
            ' rounded to two decimals. It is right-aligned on 700 at y = 807.
            TOTFat = Math.Round(TOTFat, 2, MidpointRounding.AwayFromZero)

            Dim MyString As String = ""

            MyString = TOTFat.ToString.Substring(0, TOTFat.ToString.IndexOf(",") + 2)

            If UBound(Split(TOTFat, ",")) = 1 Then
                If (TOTFat.ToString.LastIndexOf(",") = TOTFat.ToString.Length - 2) Then
                    SPAZIO = 10
                    DEC = "0"
                ElseIf (MyString.LastIndexOf(",") = MyString.Length - 1) Then
                    SPAZIO = 20
                    DEC = "00"
                Else
                    DEC = ""
                End If
            Else
                SPAZIO = 0
                DEC = ",00"
            End If


            e.Graphics.DrawString(TOTFat & DEC, myfont10, Brushes.Black, 700 - Int(TOTFat.ToString.Length) * 5 + SPAZIO, 807)

            Dim TOTIMPOSTA As Double

            ' The total tax is the sum of the four per-rate tax values, rounded to two decimals
            ' and printed at y = 840.
            TOTIMPOSTA = Math.Round(IMPOSTAIVA1 + IMPOSTAIVA2 + IMPOSTAIVA3 + IMPOSTAIVA4, 2, MidpointRounding.AwayFromZero)


            Dim MyString4 As String

            MyString4 = TOTIMPOSTA.ToString.Substring(0, TOTIMPOSTA.ToString.IndexOf(",") + 2)

            If UBound(Split(TOTIMPOSTA, ",")) = 1 Then
                If (TOTIMPOSTA.ToString.LastIndexOf(",") = TOTIMPOSTA.ToString.Length - 2) Then
                    SPAZIO = 10
                    DEC = "0"
                ElseIf (MyString4.LastIndexOf(",") = MyString4.Length - 1) Then
                    SPAZIO = 20
                    DEC = "00"
                Else
                    DEC = ""
                End If
            Else
                SPAZIO = 0
                DEC = ",00"
            End If

            e.Graphics.DrawString(TOTIMPOSTA & DEC, myfont10, Brushes.Black, 595 - Int(MyString4.ToString.Length) * 5 + SPAZIO, 840)


            Dim TOTDOC

            TOTDOC = TOTFat + TOTIMPOSTA
            ' The printed document total is read from column 1, row 0 of DataGridView3. It is
            ' formatted with the simple one-comma rule used for item lines.
            TOTDOC = DataGridView3(1, 0).Value


            If UBound(Split(TOTDOC, ",")) = 1 Then
                SPAZIO = 20
                DEC = ""
            Else
                SPAZIO = 0
                DEC = ",00"
            End If

            e.Graphics.DrawString(TOTDOC & DEC, myfont10, Brushes.Black, 700 - Int(TOTDOC.ToString.Length) * 5 + SPAZIO, 840)

            ' The three extra amounts are printed as typed, with a "0" or ",00" added under the
            ' same comma rule. Their x positions are fixed, so SPAZIO has no effect on them.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If (TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2) Then
                    SPAZIO = 10
                    DEC = "0"
                ElseIf (TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1) Then
                    SPAZIO = 20
                    DEC = "00"
                Else
                    DEC = ""
                End If
            Else
                SPAZIO = 0
                DEC = ",00"
            End If

            e.Graphics.DrawString(TextBox15.Text & DEC, myfont10, Brushes.Black, 100, 840)

            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If (TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2) Then
                    SPAZIO = 10
                    DEC = "0"
                ElseIf (TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1) Then
                    SPAZIO = 20
                    DEC = "00"
                Else
                    DEC = ""
                End If
            Else
                SPAZIO = 0
                DEC = ",00"
            End If

            e.Graphics.DrawString(TextBox16.Text & DEC, myfont10, Brushes.Black, 250, 840)


            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If (TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2) Then
                    SPAZIO = 10
                    DEC = "0"
                ElseIf (TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1) Then
                    SPAZIO = 20
                    DEC = "00"
                Else
                    DEC = ""
                End If
            Else
                SPAZIO = 0
                DEC = ",00"
            End If


            e.Graphics.DrawString(TextBox17.Text & DEC, myfont10, Brushes.Black, 430, 840)

            ' Ends the print job. The code below rebuilds the pagination state so the next print
            ' starts from page 1.
            e.HasMorePages = False
            ' CALCOLO NUMERO DI PAGINE

            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 0

            For J As Integer = 0 To DataGridView1.Rows.Count - 1


                ' Each row counts Int(length / 35) + 1 lines, matching the chunking done while
                ' drawing. For example, an 80-character description counts 3.
                NumeroRighe += Int(DataGridView1.Rows(J).Cells(3).Value.ToString.Length / 35) + 1

            Next J

            ' Subtracting 0.01 keeps an exact multiple from adding an extra page, and Max keeps at
            ' least one page. For example, with 15 slots per page, 30 lines give Int(2.99) = 2
            ' pages, 31 lines give Int(3.05) = 3 pages, and 0 lines give 1 page.
            NumPagine = Math.Max(1, Int(1 + NumeroRighe / RigheAssegnatePerPagina - 0.01))

            ' FINE CALCOLO

            RIGHEfatte = 0
            ' Resetting RIGHEfatte and RigaI makes the next job start drawing from the first grid
            ' row.
            RigaI = 0


        Else
            ' Requests another page. The next call continues from the current ENDC and prints page
            ' NumPagParziale.
            e.HasMorePages = True
            NumPagParziale += 1
        End If

        ' A successful page skips the error handler and goes straight to disposing the fonts.
        GoTo e2
        objConnection.Open()
' The code reaches L2 only through On Error GoTo. This handler does not set HasMorePages, so that
' property keeps whatever value it had when the error occurred.
L2:     If Err.Number <> 0 Then

            MsgBox("Unexpected error" + CStr(Err.Number) + " in Form " + Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")

            ' The log file is Error.log in the application's startup folder. AppendAllText creates
            ' the file if it does not exist.
            CURDIR = Application.StartupPath() + "\Error.log"

            ' Each entry is one line holding day/month/year, hour:minute, the error number,
            ' Err.Erl, the form name and the error description.
            File.AppendAllText(CURDIR, DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString &
                               "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute &
                               " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

            ' Closes a reader left open by a failure partway through one of the queries, so the
            ' shared connection can run the next command.
            If drd2 IsNot Nothing AndAlso Not drd2.IsClosed Then drd2.Close()
        End If
e2:
        ' Disposes the fonts on both the normal path and the error path.
        myfont8.Dispose() : myfont10.Dispose() : myfont11.Dispose() : myfont14.Dispose() : myfont16.Dispose() : myfont7b.Dispose()
    End Sub

End Class
