' Prints an invoice stored in FattureR across one or more pages, and fills the year list used to
' pick which invoice to print. The print handler looks the invoice up by number and year. It draws
' the issuer header from the database and the customer, date and number from the form's controls.
' It then draws DataGridView1 rows in slices of RigheAssegnatePerPagina line slots, wrapping long
' descriptions at 35 characters. Paging state is carried between calls in form fields
' (NumPagParziale, STARTC, ENDC, RigaI, RIGHEfatte, NumeroRighe, NumPagine); the handler asks for
' another page until the last one, where it prints the per-rate and document totals and rebuilds
' the counters for the next run. Both methods use one form-level OleDb connection that is opened
' when closed and never closed here.
Partial Public Class DelFatturaR
    Inherits Form

    ''' <summary>
    ''' This handler runs once per printed page. The paging state lives in fields outside this
    ''' method and is reset on the last page or after an error.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until the On Error GoTo further down, failures are skipped, so a missing background
        ' image or a failed open does not stop the page; drawing simply goes on without it.
        On Error Resume Next
        Dim comm As New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        comm.Connection = objConnection
        Dim MyString As String
        Dim myfont As Font = New Font("Arial", 8)
        Dim myfont1 As Font = New Font("Arial", 10)
        Dim myfont2 As Font = New Font("Arial", 11, FontStyle.Bold)
        Dim myfont3 As Font = New Font("Arial", 10)
        Dim myfont5 As Font = New Font("Arial", 16, FontStyle.Bold)
        Dim myfont6 As Font = New Font("Arial", 7, FontStyle.Bold)
        Dim StringaSQL As String
        Dim I As Integer
        Dim IntNumIva As Integer = 0
        Dim StringaIva As String
        ' The background is drawn first, stretched to 800 x 1200 page units, so every piece of
        ' text below lands on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)
        ' From here on any failure jumps to err_int, which reports it, logs it and resets the
        ' paging fields so the next print starts from the first page.
        On Error GoTo err_int

        ' Only invoices with an empty Numerazione are searched, the same filter the year list
        ' uses.
        StringaSQL = "SELECT ID FROM FattureR WHERE (Numero=? AND Anno=? AND Numerazione ='')"
        Dim Comm1 As OleDb.OleDbCommand
        Dim mylist As OleDb.OleDbDataReader
        Dim Fattura As Integer
        Comm1 = New OleDb.OleDbCommand(StringaSQL, objConnection)
        ' OleDb binds ? placeholders by position, so the first value added goes to Numero
        ' (ComboBox7) and the second to Anno (ComboBox1).
        Comm1.Parameters.AddWithValue("?", ComboBox7.Text)
        Comm1.Parameters.AddWithValue("?", ComboBox1.Text)
        mylist = Comm1.ExecuteReader
        ' The first matching row is used; if none matches, reading Item(0) fails and control goes
        ' to err_int.
        mylist.Read()
        Fattura = mylist.Item(0)
        mylist.Close()

        ' Fattura is an Integer read back from the database, so it is concatenated into the query
        ' instead of being bound.
        StringaSQL = "Select * FROM IntestazioneFatturaR Where Fattura=" & Fattura
        Dim Comm3 As OleDb.OleDbCommand
        Dim mylist1 As OleDb.OleDbDataReader
        Comm3 = New OleDb.OleDbCommand(StringaSQL, objConnection)
        mylist1 = Comm3.ExecuteReader
        mylist1.Read()
        ' Header columns are read by position 1 to 9, so the column order of IntestazioneFatturaR
        ' decides what prints where; column 0 is not printed.
        MyString = mylist1.Item(1).ToString
        e.Graphics.DrawString(MyString, myfont2, Brushes.Black, 450, 40)
        MyString = "Via " & mylist1.Item(2).ToString & " N° " & mylist1.Item(3).ToString
        e.Graphics.DrawString(MyString, myfont2, Brushes.Black, 450, 60)
        MyString = "CAP " & mylist1.Item(4).ToString & " - " & mylist1.Item(5).ToString & " - " & mylist1.Item(6).ToString
        e.Graphics.DrawString(MyString, myfont2, Brushes.Black, 450, 80)
        MyString = mylist1.Item(7).ToString
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 505, 175)
        MyString = mylist1.Item(8).ToString
        e.Graphics.DrawString(MyString, myfont, Brushes.Black, 640, 175)
        ' The registration line is drawn only when column 9 holds text; otherwise its slot stays
        ' blank.
        If mylist1.Item(9).ToString <> "" Then
            MyString = "Reg. Sanità N° " & mylist1.Item(9).ToString
            e.Graphics.DrawString(MyString, myfont2, Brushes.Black, 450, 100)
        End If
        mylist1.Close()

        ' The customer block comes from the form's text boxes, not from the database, so it prints
        ' whatever is currently typed.
        MyString = (TextBox20.Text & " " & TextBox19.Text & " " & TextBox21.Text)
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 40, 20)
        MyString = (TextBox4.Text & "   N° " & TextBox5.Text)
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 40, 45)
        MyString = (TextBox7.Text & " - " & TextBox3.Text & " (" & TextBox22.Text & ")")
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 40, 70)
        MyString = ("Piva " & TextBox8.Text & " - CF " & TextBox9.Text)
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 40, 95)

        Dim Datafattura As Date
        ' The date is built as day/month/year text and converted to Date by the current culture; a
        ' combination that cannot be parsed raises an error and ends in err_int.
        Datafattura = CStr(GIORNO) & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        MyString = "Fattura"
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 40, 175)
        ' A single space in ComboBox10 means no suffix; any other text, empty included, is
        ' appended after a slash.
        If ComboBox10.Text <> " " Then
            MyString = (TextBox24.Text & "/" & ComboBox10.Text)
        Else
            MyString = TextBox24.Text
        End If
        ' Right-aligns the number by moving left 5 units per character of TextBox24: a
        ' three-character number starts at 210 - 15 = 195.
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 210 - TextBox24.Text.Length * 5, 175)
        MyString = CStr(Datafattura)
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 280, 175)
        ' Shows the 1-based current page over the page count held in the fields, for example 2/3.
        MyString = (CStr(NumPagParziale) & "/" & CStr(NumPagine))
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 375, 175)
        MyString = ComboBox4.Text
        e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 40, 240)
        If TextBox23.Text <> "" Then
            MyString = ("N° sc: " & TextBox23.Text)
            e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 40, 205)
        End If
        ' The exemption line is printed only while ComboBox6 is visible.
        If ComboBox6.Visible = True Then
            MyString = ("Iva Esente per " & ComboBox6.Text & " : " & TextBox13.Text)
            e.Graphics.DrawString(MyString, myfont1, Brushes.Black, 40, 963)
        End If
        ' STARTC and ENDC pick this page's range of line slots. A middle page advances ENDC by
        ' RigheAssegnatePerPagina, and the last page stretches it to NumeroRighe. With 20 slots
        ' per page and 45 lines, page 1 gets 0-20, page 2 gets 20-40 and page 3 gets 40-45.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + RigheAssegnatePerPagina
        End If
        For I = STARTC To ENDC - 1
            ' Same as RIGHEfatte < NumeroRighe: once every counted line has been printed, the
            ' remaining slots draw nothing, though RigaI still advances.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' Y is 280 plus 25 per slot, minus the slots of earlier pages, so each page
                ' restarts at 280: slot 23 on page 2 with 20 slots per page lands at 280 + 575 -
                ' 500 = 355.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(2).Value, myfont1, Brushes.Black, 40, 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                If DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length < 35 Then
                    e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value, myfont1, Brushes.Black, 148, 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                    ' An amount with exactly one comma is drawn as it is and shifted right by 20;
                    ' otherwise ",00" is appended with no shift. With x = 580 - 5 * length, "12,5"
                    ' starts at 580, while "12" starts at 570 and prints as "12,00".
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        IntNumIva = 20
                        StringaIva = ""
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If
                    e.Graphics.DrawString((DataGridView1.Rows(RigaI).Cells(4).Value & StringaIva), myfont1, Brushes.Black, 580 - (Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5) + IntNumIva, 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                    ' The column-5 amount follows the same rule, anchored at 700 instead of 580.
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        IntNumIva = 20
                        StringaIva = ""
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If
                    e.Graphics.DrawString((DataGridView1.Rows(RigaI).Cells(5).Value & StringaIva), myfont1, Brushes.Black, 700 - (Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5) + IntNumIva, 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                    ' A short description uses one slot, matching the Int(length/35) + 1 = 1 that
                    ' NumeroRighe counted for it.
                    RIGHEfatte += 1
                Else
                    ' The wrapped description is cut into pieces of up to 35 characters. The piece
                    ' count is Int(length/35) + 1, so 80 characters give Int(2.29) + 1 = 3 pieces:
                    ' 0-35, 35-70 and 70-80; at 70 characters the third piece is empty.
                    Dim intlung As Integer = Int(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Length / 35) + 1
                    Dim stempstringa As Integer = 0
                    Dim K As Integer
                    For K = 0 To intlung - 1
                        If Len(DataGridView1.Rows(RigaI).Cells(3).Value.ToString) > ((K + 1) * 35) Then
                            stempstringa = 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * K, stempstringa), myfont1, Brushes.Black, 148, 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                            I += 1
                        Else
                            stempstringa = Len(DataGridView1.Rows(RigaI).Cells(3).Value.ToString) - K * 35
                            e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(3).Value.ToString.Substring(35 * K, stempstringa), myfont1, Brushes.Black, 148, 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                        End If
                    Next
                    ' RIGHEfatte grows by the piece count, the same figure NumeroRighe adds for
                    ' this row, so the two totals stay comparable.
                    RIGHEfatte += intlung
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(4).Value.ToString, ",")) = 1 Then
                        IntNumIva = 20
                        StringaIva = ""
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If
                    e.Graphics.DrawString((DataGridView1.Rows(RigaI).Cells(4).Value & StringaIva), myfont1, Brushes.Black, 580 - (Int(DataGridView1.Rows(RigaI).Cells(4).Value.ToString.Length) * 5) + IntNumIva, 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
                    If UBound(Split(DataGridView1.Rows(RigaI).Cells(5).Value.ToString, ",")) = 1 Then
                        IntNumIva = 20
                        StringaIva = ""
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If
                    e.Graphics.DrawString((DataGridView1.Rows(RigaI).Cells(5).Value & StringaIva), myfont1, Brushes.Black, 700 - (Int(DataGridView1.Rows(RigaI).Cells(5).Value.ToString.Length) * 5) + IntNumIva, 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))

                End If
                ' Columns 0 and 1 are drawn together on the slot reached after any wrapping,
                ' right-aligned on the length of column 1 against x = 460.
                e.Graphics.DrawString(DataGridView1.Rows(RigaI).Cells(0).Value & " " & DataGridView1.Rows(RigaI).Cells(1).Value, myfont1, Brushes.Black, 460 - (Int(DataGridView1.Rows(RigaI).Cells(1).Value.ToString.Length) * 5), 280 + (I * 25) - ((NumPagParziale - 1) * RigheAssegnatePerPagina * 25))
            End If
            ' RigaI moves once per pass of the outer loop, so a wrapped row still moves it by one;
            ' the value carries over, and the next page resumes at the following grid row.
            RigaI += 1
        Next
        ' Totals are printed only on the last page; earlier pages end by asking for another page.
        If NumPagParziale = NumPagine Then
            Dim Tiva1 As Double = 0
            Dim Tiva2 As Double = 0
            Dim Tiva3 As Double = 0
            Dim Tiva4 As Double = 0
            Dim TIVARIT1 As Double = 0
            Dim TIVARIT2 As Double = 0
            Dim TIVARIT3 As Double = 0
            Dim TIVARIT4 As Double = 0
            Dim Imponibile1 As Double = 0
            Dim Imponibile2 As Double = 0
            Dim Imponibile3 As Double = 0
            Dim Imponibile4 As Double = 0
            Dim Ivatot As Double = 0
            Dim StringaTOT As String = ""
            Dim StringaIvaTOT As String = ""
            Dim Stringa As String = ""
            ' Rows are grouped by the rate in column 6, matched against FIVA1 to FIVA4. Column 5
            ' is added to that rate's Tiva total and column 7 to its Imponibile. A row whose rate
            ' matches none of the four is left out of every group total.
            For K As Integer = 0 To DataGridView1.RowCount - 1
                ' The cell text is compared with the Integer rates as a number, so "22" matches
                ' 22, and text that is not a number raises an error.
                Select Case DataGridView1.Rows(K).Cells(6).Value.ToString
                    Case FIVA1
                        Tiva1 += DataGridView1.Rows(K).Cells(5).Value
                        Imponibile1 += DataGridView1.Rows(K).Cells(7).Value
                    Case FIVA2
                        Tiva2 += DataGridView1.Rows(K).Cells(5).Value
                        Imponibile2 += DataGridView1.Rows(K).Cells(7).Value
                    Case FIVA3
                        Tiva3 += DataGridView1.Rows(K).Cells(5).Value
                        Imponibile3 += DataGridView1.Rows(K).Cells(7).Value
                    Case FIVA4
                        Tiva4 += DataGridView1.Rows(K).Cells(5).Value
                        Imponibile4 += DataGridView1.Rows(K).Cells(7).Value
                End Select
                Ivatot += DataGridView1.Rows(K).Cells(7).Value
                ' The summary is drawn inside the loop on its last pass, when every group sum is
                ' complete; with an empty grid the loop body never runs and no per-rate lines
                ' appear.
                If K = DataGridView1.RowCount - 1 Then
                    ' Sums are rounded to cents with halves going away from zero before they are
                    ' formatted: 10,125 becomes 10,13.
                    Tiva1 = Math.Round(Tiva1, 2, MidpointRounding.AwayFromZero)
                    Tiva2 = Math.Round(Tiva2, 2, MidpointRounding.AwayFromZero)
                    Tiva3 = Math.Round(Tiva3, 2, MidpointRounding.AwayFromZero)
                    Tiva4 = Math.Round(Tiva4, 2, MidpointRounding.AwayFromZero)
                    ' The text is cut to one digit after the comma, and the padding is chosen from
                    ' the full text. 12,5 prints as 12,50, and a value with no comma gets ",00"
                    ' appended.
                    StringaTOT = Tiva1.ToString.Substring(0, Tiva1.ToString.IndexOf(",") + 2)
                    ' Split finds a decimal part only when the current culture writes doubles with
                    ' a comma. A value with one decimal gets "0" appended and a shift of 10 (12,5
                    ' prints as 12,50), and a comma in the last position gets "00" and a shift of
                    ' 20.
                    If UBound(Split(Tiva1, ",")) = 1 Then
                        If Tiva1.ToString.LastIndexOf(",") = Tiva1.ToString.Length - 2 Then
                            IntNumIva = 10
                            StringaIva = "0"
                        ElseIf Tiva1.ToString.LastIndexOf(",") = Tiva1.ToString.Length - 1 Then
                            IntNumIva = 20
                            StringaIva = "00"
                        Else
                            StringaIva = ""
                        End If
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If
                    e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, myfont1, Brushes.Black, 54, 873)
                    e.Graphics.DrawString(Tiva1 & StringaIva, myfont1, Brushes.Black, 210 - (Int(StringaTOT.ToString.Length) * 5) + IntNumIva, 873)
                    IntNumIva = 0
                    ' The first rate's second column always prints as 0,00: the text is converted
                    ' to a Double and drawn with ",00" appended, with no offset.
                    TIVARIT1 = "0,00"
                    e.Graphics.DrawString(TIVARIT1 & ",00", myfont1, Brushes.Black, 300 - (Int(TIVARIT1.ToString.Length) * 5) + IntNumIva, 873)

                    StringaTOT = Tiva2.ToString.Substring(0, Tiva2.ToString.IndexOf(",") + 2)
                    If UBound(Split(Tiva2, ",")) = 1 Then
                        If Tiva2.ToString.LastIndexOf(",") = Tiva2.ToString.Length - 2 Then
                            IntNumIva = 10
                            StringaIva = "0"
                        ElseIf StringaTOT.LastIndexOf(",") = StringaTOT.Length - 1 Then
                            IntNumIva = 20
                            StringaIva = "00"
                        Else
                            StringaIva = ""
                        End If
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If
                    e.Graphics.DrawString(FIVA2 & "%", myfont1, Brushes.Black, 97, 895)
                    e.Graphics.DrawString(Tiva2 & StringaIva, myfont1, Brushes.Black, 210 - (Int(StringaTOT.ToString.Length) * 5) + IntNumIva, 895)
                    ' For the other rates the second column is (Tiva - Imponibile) / 100 * rate,
                    ' rounded to cents: Tiva2 = 122, Imponibile2 = 22 and FIVA2 = 22 give 100 /
                    ' 100 * 22 = 22.
                    TIVARIT2 = ((Tiva2 - Imponibile2) / 100) * FIVA2
                    TIVARIT2 = Math.Round(TIVARIT2, 2, MidpointRounding.AwayFromZero)
                    Stringa = TIVARIT2.ToString.Substring(0, TIVARIT2.ToString.IndexOf(",") + 2)
                    If UBound(Split(TIVARIT2, ",")) = 1 Then
                        If TIVARIT2.ToString.LastIndexOf(",") = TIVARIT2.ToString.Length - 2 Then
                            IntNumIva = 10
                            StringaIva = "0"
                        ElseIf Stringa.LastIndexOf(",") = Stringa.Length - 1 Then
                            IntNumIva = 20
                            StringaIva = "00"
                        Else
                            StringaIva = ""
                        End If
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If
                    e.Graphics.DrawString(TIVARIT2 & StringaIva, myfont1, Brushes.Black, 300 - (Int(Stringa.ToString.Length) * 5) + IntNumIva, 895)
                    ' Rates 3 and 4 repeat the steps of rate 2 at y 917 and y 939.
                    StringaTOT = Tiva3.ToString.Substring(0, Tiva3.ToString.IndexOf(",") + 2)
                    If UBound(Split(Tiva3, ",")) = 1 Then
                        If Tiva3.ToString.LastIndexOf(",") = Tiva3.ToString.Length - 2 Then
                            IntNumIva = 10
                            StringaIva = "0"
                        ElseIf StringaTOT.LastIndexOf(",") = StringaTOT.Length - 1 Then
                            IntNumIva = 20
                            StringaIva = "00"
                        Else
                            StringaIva = ""
                        End If
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If

                    e.Graphics.DrawString(FIVA3 & "%", myfont1, Brushes.Black, 90, 917)
                    e.Graphics.DrawString(Tiva3 & StringaIva, myfont1, Brushes.Black, 210 - (Int(StringaTOT.ToString.Length) * 5) + IntNumIva, 917)
                    TIVARIT3 = ((Tiva3 - Imponibile3) / 100) * FIVA3
                    TIVARIT3 = Math.Round(TIVARIT3, 2, MidpointRounding.AwayFromZero)
                    Stringa = TIVARIT3.ToString.Substring(0, TIVARIT3.ToString.IndexOf(",") + 2)
                    If UBound(Split(TIVARIT3, ",")) = 1 Then
                        If TIVARIT3.ToString.LastIndexOf(",") = TIVARIT3.ToString.Length - 2 Then
                            IntNumIva = 10
                            StringaIva = "0"
                        ElseIf Stringa.LastIndexOf(",") = Stringa.Length - 1 Then
                            IntNumIva = 20
                            StringaIva = "00"
                        Else
                            StringaIva = ""
                        End If
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If

                    e.Graphics.DrawString(TIVARIT3 & StringaIva, myfont1, Brushes.Black, 300 - (Int(Stringa.ToString.Length) * 5) + IntNumIva, 917)
                    StringaTOT = Tiva4.ToString.Substring(0, Tiva4.ToString.IndexOf(",") + 2)
                    If UBound(Split(StringaTOT, ",")) = 1 Then
                        If Tiva4.ToString.LastIndexOf(",") = Tiva4.ToString.Length - 2 Then
                            IntNumIva = 10
                            StringaIva = "0"
                        ElseIf StringaTOT.LastIndexOf(",") = StringaTOT.Length - 1 Then
                            IntNumIva = 20
                            StringaIva = "00"
                        Else
                            StringaIva = ""
                        End If
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If

                    e.Graphics.DrawString(FIVA4 & "%", myfont1, Brushes.Black, 90, 939)
                    e.Graphics.DrawString(Tiva4 & StringaIva, myfont1, Brushes.Black, 210 - (Int(StringaTOT.ToString.Length) * 5) + IntNumIva, 939)
                    TIVARIT4 = ((Tiva4 - Imponibile4) / 100) * FIVA4
                    TIVARIT4 = Math.Round(TIVARIT4, 2, MidpointRounding.AwayFromZero)
                    Stringa = TIVARIT4.ToString.Substring(0, TIVARIT4.ToString.IndexOf(",") + 2)
                    If UBound(Split(TIVARIT4, ",")) = 1 Then
                        If TIVARIT4.ToString.LastIndexOf(",") = TIVARIT4.ToString.Length - 2 Then
                            IntNumIva = 10
                            StringaIva = "0"
                        ElseIf Stringa.LastIndexOf(",") = Stringa.Length - 1 Then
                            IntNumIva = 20
                            StringaIva = "00"
                        Else
                            StringaIva = ""
                        End If
                    Else
                        IntNumIva = 0
                        StringaIva = ",00"
                    End If

                    e.Graphics.DrawString(TIVARIT4 & StringaIva, myfont1, Brushes.Black, 300 - (Int(Stringa.ToString.Length) * 5) + IntNumIva, 939)
                End If
            Next

            ' Ivatot is set here to the rounded sum of the four Imponibile groups, replacing the
            ' running sum built in the loop.
            Ivatot = Math.Round(Imponibile1 + Imponibile2 + Imponibile3 + Imponibile4, 2, MidpointRounding.AwayFromZero)
            Stringa = Ivatot.ToString.Substring(0, Ivatot.ToString.IndexOf(",") + 2)
            If UBound(Split(Ivatot, ",")) = 1 Then
                If Ivatot.ToString.LastIndexOf(",") = Ivatot.ToString.Length - 2 Then
                    IntNumIva = 10
                    StringaIva = "0"
                ElseIf Stringa.LastIndexOf(",") = Stringa.Length - 1 Then
                    IntNumIva = 20
                    StringaIva = "00"
                Else
                    StringaIva = ""
                End If
            Else
                IntNumIva = 0
                StringaIva = ",00"
            End If
            e.Graphics.DrawString(Ivatot & StringaIva, myfont1, Brushes.Black, 250 - (Int(Stringa.ToString.Length) * 5) + IntNumIva, 807)
            ' ST is the rounded sum of the four Tiva groups; it is held as Object, and its text
            ' goes through the same comma padding.
            Dim ST As Object = Math.Round(Tiva1 + Tiva2 + Tiva3 + Tiva4, 2, MidpointRounding.AwayFromZero)
            StringaTOT = ST.ToString.Substring(0, ST.ToString.IndexOf(",") + 2)
            If UBound(Split(ST, ",")) = 1 Then
                If ST.ToString.LastIndexOf(",") = ST.ToString.Length - 2 Then
                    IntNumIva = 10
                    StringaIva = "0"
                ElseIf StringaTOT.LastIndexOf(",") = StringaTOT.Length - 1 Then
                    IntNumIva = 20
                    StringaIva = "00"
                Else
                    StringaIva = ""
                End If
            Else
                IntNumIva = 0
                StringaIva = ",00"
            End If
            e.Graphics.DrawString(ST & StringaIva, myfont1, Brushes.Black, 90 - (Int(StringaTOT.ToString.Length) * 5) + IntNumIva, 807)
            ' TotDocumento = ST - Ivatot plus the three extra amounts, where an empty box counts
            ' as 0 and other text is converted by multiplying by 1. For example, ST 122, Ivatot 22
            ' and 5 in TextBox15 give 105. Text that is not a number raises an error that ends in
            ' err_int.
            Dim TotDocumento As Double = ST - Ivatot + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
            TotDocumento = Math.Round(TotDocumento, 2, MidpointRounding.AwayFromZero)

            ' Unlike the other totals, this cut keeps up to two decimals, and Math.Min keeps it
            ' from running past the end; with no comma IndexOf is -1, so at most the first two
            ' characters are kept.
            StringaIvaTOT = TotDocumento.ToString.Substring(0, Math.Min(TotDocumento.ToString.Length, TotDocumento.ToString.IndexOf(",") + 3))
            If UBound(Split(TotDocumento, ",")) = 1 Then
                If StringaIvaTOT.LastIndexOf(",") = StringaIvaTOT.Length - 2 Then
                    IntNumIva = 10
                    StringaIva = "0"
                ElseIf StringaIvaTOT.LastIndexOf(",") = StringaIvaTOT.Length - 1 Then
                    IntNumIva = 20
                    StringaIva = "00"
                Else
                    StringaIva = ""
                End If
            Else
                IntNumIva = 0
                StringaIva = ",00"
            End If
            e.Graphics.DrawString(TotDocumento & StringaIva, myfont1, Brushes.Black, 700 - (Int(TotDocumento.ToString.Length) * 5) + IntNumIva, 807)
            ' Tottai sums the four second-column values, to which TIVARIT1 adds nothing.
            Dim Tottai As Double = Math.Round(TIVARIT1 + TIVARIT2 + TIVARIT3 + TIVARIT4, 2, MidpointRounding.AwayFromZero)
            StringaTOT = Tottai.ToString.Substring(0, Tottai.ToString.IndexOf(",") + 2)
            If UBound(Split(Tottai, ",")) = 1 Then
                If Tottai.ToString.LastIndexOf(",") = Tottai.ToString.Length - 2 Then
                    IntNumIva = 10
                    StringaIva = "0"
                ElseIf StringaTOT.LastIndexOf(",") = StringaTOT.Length - 1 Then
                    IntNumIva = 20
                    StringaIva = "00"
                Else
                    StringaIva = ""
                End If
            Else
                IntNumIva = 0
                StringaIva = ",00"
            End If
            e.Graphics.DrawString(Tottai & StringaIva, myfont1, Brushes.Black, 595 - (Int(StringaTOT.ToString.Length) * 5) + IntNumIva, 840)


            Dim totalei As Object = (TotDocumento + Tottai)
            ' The printed grand total comes from the first row, second column of DataGridView3,
            ' replacing the sum just computed; it is padded with the simple one-comma rule used
            ' for grid amounts.
            totalei = DataGridView3.Item(1, 0).Value
            If UBound(Split(totalei, ",")) = 1 Then
                IntNumIva = 20
                StringaIva = ""
            Else
                IntNumIva = 0
                StringaIva = ",00"
            End If
            e.Graphics.DrawString(totalei & StringaIva, myfont1, Brushes.Black, 700 - (Int(totalei.ToString.Length) * 5) + IntNumIva, 840)


            ' The three extra amounts print at fixed x positions 100, 250 and 430; only the suffix
            ' rule applies to them, and the shift in IntNumIva is not used.
            If UBound(Split(TextBox15.Text, ",")) = 1 Then
                If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
                    IntNumIva = 10
                    StringaIva = "0"
                ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
                    IntNumIva = 20
                    StringaIva = "00"
                Else
                    StringaIva = ""
                End If
            Else
                IntNumIva = 0
                StringaIva = ",00"
            End If
            e.Graphics.DrawString(TextBox15.Text & StringaIva, myfont1, Brushes.Black, 100, 840)
            If UBound(Split(TextBox16.Text, ",")) = 1 Then
                If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
                    IntNumIva = 10
                    StringaIva = "0"
                ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
                    IntNumIva = 20
                    StringaIva = "00"
                Else
                    StringaIva = ""
                End If
            Else
                IntNumIva = 0
                StringaIva = ",00"
            End If
            e.Graphics.DrawString(TextBox16.Text & StringaIva, myfont1, Brushes.Black, 250, 840)
            If UBound(Split(TextBox17.Text, ",")) = 1 Then
                If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
                    IntNumIva = 10
                    StringaIva = "0"
                ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
                    IntNumIva = 20
                    StringaIva = "00"
                Else
                    StringaIva = ""
                End If
            Else
                IntNumIva = 0
                StringaIva = ",00"
            End If
            e.Graphics.DrawString(TextBox17.Text & StringaIva, myfont1, Brushes.Black, 430, 840)

            ' With the last page done, HasMorePages = False ends the job, and the paging fields
            ' are rebuilt so that printing the same grid again starts from the first slot.
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 0
            ' Counts line slots the same way the wrapping does, Int(length/35) + 1 per row, so 20,
            ' 35 and 80 characters give 1, 2 and 3.
            For I = 0 To DataGridView1.Rows.Count - 1
                NumeroRighe += Int(((DataGridView1.Rows(I).Cells(3).Value.ToString.Length) / 35) + 1)
            Next
            ' Rounds NumeroRighe / RigheAssegnatePerPagina up by subtracting 0,01 before
            ' truncating: 40 lines at 20 per page give Int(2,99) = 2, 41 give Int(3,04) = 3, and
            ' zero lines give 0.
            NumPagine = Int(1 + (NumeroRighe / RigheAssegnatePerPagina - 0.01))
            RIGHEfatte = 0
            RigaI = 0
        Else
            ' On a middle page this asks for another call and moves to the next page number;
            ' STARTC, ENDC, RigaI and RIGHEfatte carry over.
            e.HasMorePages = True
            NumPagParziale = (NumPagParziale + 1)
        End If
        ' The normal path also passes through err_int, where Err.Number is 0, so readers, commands
        ' and fonts are released on both paths.
        GoTo err_int
err_int:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line to Error.log in the startup folder with day/month/year,
            ' hour:minute, the error number, Err.Erl and the description.
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            ' After a failure the page position goes back to the start, while NumeroRighe and
            ' NumPagine keep their values.
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            RIGHEfatte = 0
            RigaI = 0
        End If
        ' Each reader is closed only if it exists and is still open, since a failure may come
        ' before either is created; the shared connection stays open.
        If mylist IsNot Nothing AndAlso Not mylist.IsClosed Then mylist.Close()
        If mylist1 IsNot Nothing AndAlso Not mylist1.IsClosed Then mylist1.Close()
        If Comm1 IsNot Nothing Then Comm1.Dispose()
        If Comm3 IsNot Nothing Then Comm3.Dispose()
        myfont.Dispose()
        myfont1.Dispose()
        myfont2.Dispose()
        myfont3.Dispose()
        myfont5.Dispose()
        myfont6.Dispose()
    End Sub
    ''' <summary>
    ''' One connection per form, built when the form is created from the Jet data source path held
    ''' in Principale.TextBox5; both methods open it when it is closed and leave it open.
    ''' </summary>
    Dim objConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' 1-based number of the page being printed; it is set back to 1 after the last page or after
    ''' an error.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    Dim NumPagine As Integer
    ''' <summary>
    ''' Index of the next DataGridView1 row to print, carried across pages.
    ''' </summary>
    Dim RigaI As Integer
    ''' <summary>
    ''' STARTC and ENDC bound the half-open range of line slots printed on the current page.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' Line slots per page; it sets both the step of ENDC and the per-page Y offset, so the two
    ''' stay in step.
    ''' </summary>
    Dim RigheAssegnatePerPagina As Integer
    ''' <summary>
    ''' Line slots already printed in this run, compared with NumeroRighe to decide whether a slot
    ''' is drawn.
    ''' </summary>
    Dim RIGHEfatte As Integer
    ''' <summary>
    ''' Total line slots the grid needs, counting a wrapped description as several.
    ''' </summary>
    Dim NumeroRighe As Integer
    ''' <summary>
    ''' Day used with ComboBox9 and ComboBox1 to build the invoice date.
    ''' </summary>
    Dim GIORNO As Integer
    ''' <summary>
    ''' The four percentage rates matched against column 6 of the grid and printed with "%" in the
    ''' summary.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
    ''' <summary>
    ''' Shows PictureBox3, Label28 and both radio buttons only when TextBox20, TextBox19 and
    ''' TextBox21 all hold text. Otherwise it hides them and picks a default: RadioButton1 when
    ''' TextBox20 has text but another box is empty, RadioButton2 when TextBox20 is empty.
    ''' </summary>
    Private Sub controlloradiobutton()

        If (TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        Else
            If TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
                PictureBox3.Visible = False
                Label28.Visible = False
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton1.Checked = True
            Else
                PictureBox3.Visible = False
                Label28.Visible = False
                RadioButton1.Visible = False
                RadioButton2.Visible = False
                RadioButton2.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the year list (ComboBox1) with the distinct years of the registered invoices.
    ''' </summary>
    Private Sub riempicombofatture()
        ' Any failure goes to CentroErrori, which reports and logs it.
        On Error GoTo CentroErrori
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The distinct years are counted first, so the second query can be read exactly that many
        ' times.
        Dim comm = "SELECT count(*) FROM (SELECT DISTINCT Anno FROM FattureR WHERE Numerazione='')"
        Dim myCommand1 As New System.Data.OleDb.OleDbCommand(comm, objConnection)
        Dim myReader1 As System.Data.OleDb.OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        Dim numreg As Integer = myReader1.Item(0)
        myReader1.Close()
        ComboBox1.Items.Clear()
        ' Without any invoice, the year, month and number lists are disabled, and the year list
        ' shows a message as its text.
        If numreg <> 0 Then
            Dim comm1 = "SELECT Anno FROM (SELECT DISTINCT Anno FROM FattureR WHERE Numerazione='')"
            Dim myCommand As New System.Data.OleDb.OleDbCommand(comm1, objConnection)
            Dim myReader As System.Data.OleDb.OleDbDataReader = myCommand.ExecuteReader()
            ' Reads numreg rows; the count and the list use the same filter, so each read lands on
            ' a returned row.
            For i As Integer = 0 To numreg - 1
                myReader.Read()
                ComboBox1.Items.Add(myReader(0))
            Next
            myReader.Close()
            ' The prompt is set as the visible text only; it is not added to Items.
            ComboBox1.Text = "Selezionare un Anno."
            ComboBox1.Enabled = True
            ComboBox9.Enabled = True
            ComboBox7.Enabled = True
        Else
            ComboBox1.Text = "Nessuna fattura registrata"
            ComboBox1.Enabled = False
            ComboBox9.Enabled = False
            ComboBox7.Enabled = False
        End If
        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub
CentroErrori:
        ' Reports and logs the error in the same format as the print handler; if the failure comes
        ' after Items.Clear, the year list is left empty.
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.", vbOKOnly)
        IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub
End Class
