' Prints an order document one page per PrintPage event. Each page gets a background image, a
' company header from the first row of the DatiOrdinazione table, the customer and order fields
' from the form's controls, and a window of up to 20 rows from DataGridView1. Page state sits in
' form fields (NumPagParziale, NumPagine, STARTC, ENDC, RIGHEfatte, NumeroRighe) and carries over
' from one call to the next, so NumPagine and NumeroRighe must already hold the row-based counts
' when printing starts. Only the last page adds the per-rate tax summary and the totals, and then
' puts every counter back to its starting value. Errors after the header query jump to L2, which
' reports and logs them.
Imports System.IO
Partial Public Class DelOrdinazione
  Inherits System.Windows.Forms.Form

  Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
    ' Until the handler is switched to GoTo L2 just before the header query, failures here are
    ' skipped silently: opening the connection and drawing the background both fall in this range.
    On Error Resume Next
    Dim cmd As New System.Data.OleDb.OleDbCommand()

    ' The connection is a form field and is opened on demand; the handler opens it but never
    ' closes it, so it stays open across pages.
    If objConnection.State = ConnectionState.Closed Then
      objConnection.Open()
    End If

    cmd.Connection = objConnection
    Dim sQuery As String
    Dim stringa As String
    Dim senovalore As Int32 = 0
    Dim senoimp As String

    ' All six fonts are created on every page and disposed at the end of the handler, after the L2
    ' label, so the error path releases them too.
    Dim FontStd As New Font("Arial", 8)
    Dim FontStd1 As New Font("Arial", 10)
    Dim FontStd3 As New Font("Arial", 11, FontStyle.Bold)
    Dim FontStd2 As New Font("Arial", 10)
    Dim FontStd4 As New Font("Arial", 16, FontStyle.Bold)
    Dim FontStd5 As New Font("Arial", 7, FontStyle.Bold)


    ' Drawn first at the page origin, so every later string is painted over this 800 by 1200
    ' image.
    e.Graphics.DrawImage(ArcImg.PictureBox1.Image, 0, 0, 800, 1200)

    'OleDbDataReader
    On Error GoTo L2
    ' Only the first row of DatiOrdinazione is used. If the table is empty, Read returns False,
    ' the Item call fails and control jumps to L2.
    sQuery = "Select * FROM DatiOrdinazione"
    Dim dtcArc As New System.Data.OleDb.OleDbCommand(sQuery, objConnection)
    Dim oledbdr01 As System.Data.OleDb.OleDbDataReader
    oledbdr01 = dtcArc.ExecuteReader()
    oledbdr01.Read()
    Dim strLogo As String
    ' Column 10 holds a file path for the logo. Columns 1 to 9 feed the header lines, and the text
    ' layout depends on whether that file exists.
    strLogo = oledbdr01.Item(10)
    If System.IO.File.Exists(strLogo) Then
      Dim imgLogo As System.Drawing.Image = System.Drawing.Image.FromFile(strLogo)
      ' The logo image is disposed right after drawing, so the file is not held open between
      ' pages.
      e.Graphics.DrawImage(imgLogo, 40, 10, 200, 100)
      imgLogo.Dispose()
      ' With a logo, the header lines are printed in 7-point bold under it, from y 111 in steps of
      ' 10.
      stringa = oledbdr01.Item(1).ToString
      e.Graphics.DrawString(stringa, FontStd5, Brushes.Black, 40, 111)
      stringa = oledbdr01.Item(2).ToString + "   N° " + oledbdr01.Item(3).ToString
      e.Graphics.DrawString(stringa, FontStd5, Brushes.Black, 40, 121)
      stringa = "CAP " + oledbdr01.Item(4).ToString + " - " + oledbdr01.Item(5).ToString + " - " + oledbdr01.Item(6).ToString
      e.Graphics.DrawString(stringa, FontStd5, Brushes.Black, 40, 131)
      stringa = "Piva " + oledbdr01.Item(7).ToString + " - CF " + oledbdr01.Item(8).ToString
      e.Graphics.DrawString(stringa, FontStd5, Brushes.Black, 40, 141)
      stringa = oledbdr01.Item(9).ToString
      e.Graphics.DrawString(stringa, FontStd5, Brushes.Black, 40, 151)
    Else
      ' Without a logo, the same lines take the logo's space in 11-point bold, from y 20 in steps
      ' of 25.
      stringa = oledbdr01.Item(1).ToString
      e.Graphics.DrawString(stringa, FontStd3, Brushes.Black, 40, 20)
      stringa = oledbdr01.Item(2).ToString + "   N° " + oledbdr01.Item(3).ToString
      e.Graphics.DrawString(stringa, FontStd3, Brushes.Black, 40, 45)
      stringa = "CAP " + oledbdr01.Item(4).ToString + " - " + oledbdr01.Item(5).ToString + " - " + oledbdr01.Item(6).ToString
      e.Graphics.DrawString(stringa, FontStd3, Brushes.Black, 40, 70)
      stringa = "Piva " + oledbdr01.Item(7).ToString + " - CF " + oledbdr01.Item(8).ToString
      e.Graphics.DrawString(stringa, FontStd3, Brushes.Black, 40, 95)
      stringa = oledbdr01.Item(9).ToString
      e.Graphics.DrawString(stringa, FontStd3, Brushes.Black, 40, 120)
    End If

    ' The reader is closed before the grid rows are drawn. The check after L2 closes it only if an
    ' error skipped this line.
    oledbdr01.Close()

    ' The customer block is printed at x 450: name parts, street with number, then town, second
    ' field and bracketed code.
    stringa = TextBox20.Text + " " + TextBox19.Text + " " + TextBox21.Text
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 450, 40)
    stringa = "Via " + TextBox4.Text + " N° " + TextBox5.Text
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 450, 60)
    stringa = TextBox7.Text + " - " + TextBox3.Text + " (" + TextBox22.Text + ")"
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 450, 80)

    stringa = TextBox8.Text
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 505, 175)
    stringa = TextBox9.Text
    e.Graphics.DrawString(stringa, FontStd, Brushes.Black, 640, 175)


    ' The date is built as a day/month/year text and converted to Date using the current culture.
    ' Text that cannot be converted sends control to L2.
    Dim Datareaddy As Date = GIORNO & "/" & ComboBox9.Text & "/" & ComboBox1.Text


    stringa = "Ordinazione"
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 40, 175)

    stringa = ComboBox7.Text
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 210, 175)
    ' Assigning the Date to a String gives the culture's short date. The time part is midnight, so
    ' no time is printed.
    stringa = Datareaddy
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 280, 175)


    ' Page indicator such as "2/3", taken from the shared page counters.
    stringa = NumPagParziale & "/" & NumPagine
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 375, 175)

    stringa = ComboBox4.Text
    e.Graphics.DrawString(stringa, FontStd2, Brushes.Black, 40, 240)

    If TextBox23.Text <> "" Then
      e.Graphics.DrawString("Validità " + TextBox23.Text, FontStd2, Brushes.Black, 40, 205)
    End If


    ' The exemption line appears only while ComboBox6 is visible, so the form's visibility state
    ' decides what is printed.
    If ComboBox6.Visible = True Then
      e.Graphics.DrawString("Iva Esente per " + ComboBox6.Text + " : " + TextBox13.Text, FontStd2, Brushes.Black, 40, 963)
    End If

    ' Picks the half-open row window [STARTC, ENDC) for this page by sliding 20 rows forward from
    ' the previous ENDC. The last page ends at NumeroRighe. Example with 45 rows: page 1 covers 0
    ' to 20, page 2 covers 20 to 40, page 3 covers 40 to 45.
    If NumPagParziale >= NumPagine Then
      STARTC = ENDC
      ENDC = NumeroRighe

    Else
      STARTC = ENDC
      ENDC = ENDC + 20
    End If

    ' Row y is 280 plus 25 per row, minus 500 (20 rows of 25) for each earlier page. For example,
    ' row 22 on page 2 lands at 280 + 550 - 500 = 330, the third slot.
    For StamparigheFat As Integer = STARTC To ENDC - 1 Step 1


      ' Equivalent to RIGHEfatte < NumeroRighe. Each drawn row sets RIGHEfatte to its index plus
      ' one, so printing stops once NumeroRighe rows have been done.
      If RIGHEfatte - 1 < NumeroRighe - 1 Then
        ' Subtracting 5 pixels per character of cell 1 right-aligns the combined text of cells 0
        ' and 1 near x 460.
        e.Graphics.DrawString(DataGridView1.Rows(StamparigheFat).Cells(0).Value & " " & DataGridView1.Rows(StamparigheFat).Cells(1).Value, FontStd2, Brushes.Black, 460 - (Int(DataGridView1.Rows(StamparigheFat).Cells(1).Value.ToString.Length) * 5), 280 + (StamparigheFat * 25) - ((NumPagParziale - 1) * 20 * 25))


        e.Graphics.DrawString(DataGridView1.Rows(StamparigheFat).Cells(2).Value, FontStd2, Brushes.Black, 40, 280 + (StamparigheFat * 25) - ((NumPagParziale - 1) * 20 * 25))

        e.Graphics.DrawString(DataGridView1.Rows(StamparigheFat).Cells(3).Value, FontStd2, Brushes.Black, 148, 280 + (StamparigheFat * 25) - ((NumPagParziale - 1) * 20 * 25))

        ' An amount with exactly one comma is printed as is, shifted 20 pixels right. Any other
        ' text gets ",00" appended, so "12" prints as "12,00".
        If UBound(Split(DataGridView1.Rows(StamparigheFat).Cells(4).Value.ToString, ",")) = 1 Then
          senovalore = 20
          senoimp = ""
        Else
          senovalore = 0
          senoimp = ",00"
        End If
        e.Graphics.DrawString(DataGridView1.Rows(StamparigheFat).Cells(4).Value & senoimp, FontStd2, Brushes.Black, 580 - (Int(DataGridView1.Rows(StamparigheFat).Cells(4).Value.ToString.Length) * 5) + senovalore, 280 + (StamparigheFat * 25) - ((NumPagParziale - 1) * 20 * 25))
        ' Cell 5 uses the same comma rule as cell 4, right-aligned near x 700.
        If UBound(Split(DataGridView1.Rows(StamparigheFat).Cells(5).Value.ToString, ",")) = 1 Then
          senovalore = 20
          senoimp = ""
        Else
          senovalore = 0
          senoimp = ",00"
        End If
        e.Graphics.DrawString(DataGridView1.Rows(StamparigheFat).Cells(5).Value & senoimp, FontStd2, Brushes.Black, 700 - (Int(DataGridView1.Rows(StamparigheFat).Cells(5).Value.ToString.Length) * 5) + senovalore, 280 + (StamparigheFat * 25) - ((NumPagParziale - 1) * 20 * 25))

        RIGHEfatte = StamparigheFat + 1

      End If
    Next
    If NumPagParziale >= NumPagine Then
      Dim Imponibile1, Imponibile2, Imponibile3, Imponibile4 As Double 'Variabili per calcolo imponibile
      Dim ImposteTot1 As Double, Inamedelfile1 As String
      Dim ImposteTot1n, ImposteTot2n, ImposteTot3n, ImposteTot4n As Double 'Variabili per calcolo imposte
      Dim Imposta1, Imposta2, Imposta3, Imposta4 As Double 'Variavili per calcolo imposte
      Dim TOTIMPSTRf As String = "" 'Imponibile Merce
      Dim TOTSTRf As String = ""
      'stampigheriepilogo
      Dim STAMP8 As Object
      Dim STAMP9 As Double
      Dim STAMP10 As Double
      Dim STAMPigheSord As Object


      ' The summary walks every grid row, not just this page's window, so the totals cover the
      ' whole order.
      For STAMPRIEP As Integer = 0 To DataGridView1.RowCount - 1 Step 1
        ' The rate text in cell 6 is compared with the four integer rates, and the first matching
        ' Case wins. A row that matches no rate adds nothing to any Imponibile or Imposta sum.
        Select Case DataGridView1.Rows(STAMPRIEP).Cells(6).Value.ToString
          Case FIVA1
            Imponibile1 = Imponibile1 + DataGridView1.Rows(STAMPRIEP).Cells(5).Value
            Imposta1 = Imposta1 + (DataGridView1.Rows(STAMPRIEP).Cells(7).Value)
          Case FIVA2
            Imponibile2 = Imponibile2 + DataGridView1.Rows(STAMPRIEP).Cells(5).Value
            Imposta2 = Imposta2 + DataGridView1.Rows(STAMPRIEP).Cells(7).Value
          Case FIVA3
            Imponibile3 = Imponibile3 + DataGridView1.Rows(STAMPRIEP).Cells(5).Value
            Imposta3 = Imposta3 + DataGridView1.Rows(STAMPRIEP).Cells(7).Value
          Case FIVA4
            Imponibile4 = Imponibile4 + DataGridView1.Rows(STAMPRIEP).Cells(5).Value
            Imposta4 = Imposta4 + DataGridView1.Rows(STAMPRIEP).Cells(7).Value
        End Select
        ImposteTot1 = ImposteTot1 + DataGridView1.Rows(STAMPRIEP).Cells(7).Value
        'Totale Imposte
        'Stampa Riepilogo Imposte

        If STAMPRIEP = ENDC - 1 Then
          ' This block runs once, when the loop reaches row index ENDC - 1. On the last page that
          ' index is NumeroRighe - 1, so the four sums are complete before rounding to two
          ' decimals.
          Imponibile1 = Math.Round(Imponibile1, 2, MidpointRounding.AwayFromZero)
          Imponibile2 = Math.Round(Imponibile2, 2, MidpointRounding.AwayFromZero)
          Imponibile3 = Math.Round(Imponibile3, 2, MidpointRounding.AwayFromZero)
          Imponibile4 = Math.Round(Imponibile4, 2, MidpointRounding.AwayFromZero)

          ' Inamedelfile1 keeps the value's text up to one digit after the comma and is used for
          ' alignment. The comma tests assume the culture writes a comma as decimal separator.
          ' Example: 12,5 has one decimal, so "0" is appended, giving "12,50", and x = 210 - 4*5 +
          ' 10 = 200. A whole 12 gets ",00".
          Inamedelfile1 = Imponibile1.ToString.Substring(0, (Imponibile1.ToString).IndexOf(",") + 2)
          If UBound(Split(Imponibile1, ",")) = 1 Then
            If Imponibile1.ToString.LastIndexOf(",") = Imponibile1.ToString.Length - 2 Then
              senovalore = 10
              senoimp = "0"
            ElseIf Inamedelfile1.LastIndexOf(",") = Inamedelfile1.Length - 1 Then
              senovalore = 20
              senoimp = "00"
            Else
              ' The two-decimal case leaves senovalore as the previous field set it.
              senoimp = ""
            End If
          Else
            senovalore = 0
            senoimp = ",00"
          End If
          ' The first rate's row carries the ComboBox6 text next to its percentage.
          e.Graphics.DrawString(FIVA1 & "% " & ComboBox6.Text, FontStd2, Brushes.Black, 54, 873)
          e.Graphics.DrawString(Imponibile1 & senoimp, FontStd2, Brushes.Black, 210 - (Int(Inamedelfile1.ToString.Length) * 5) + senovalore, 873)
          senovalore = 0
          ' The text "0,00" converts to the Double 0, so the first rate's tax column always prints
          ' "0,00" at about x 295.
          ImposteTot1n = "0,00"
          e.Graphics.DrawString(ImposteTot1n & ",00", FontStd2, Brushes.Black, 300 - (Int(ImposteTot1n.ToString.Length) * 5) + senovalore, 873)
          Inamedelfile1 = Imponibile2.ToString.Substring(0, (Imponibile2.ToString).IndexOf(",") + 2)
          If UBound(Split(Imponibile2, ",")) = 1 Then
            If Imponibile2.ToString.LastIndexOf(",") = Imponibile2.ToString.Length - 2 Then
              senovalore = 10
              senoimp = "0"
            ElseIf Inamedelfile1.LastIndexOf(",") = Inamedelfile1.Length - 1 Then
              senovalore = 20
              senoimp = "00"
            Else
              senoimp = ""
            End If
          Else
            senovalore = 0
            senoimp = ",00"
          End If


          e.Graphics.DrawString(FIVA2 & "%", FontStd2, Brushes.Black, 97, 895)
          e.Graphics.DrawString(Imponibile2 & senoimp, FontStd2, Brushes.Black, 210 - (Int(Inamedelfile1.ToString.Length) * 5) + senovalore, 895)

          ' Tax is recomputed from the difference between the rate's summed cell 5 and cell 7
          ' values. Example: (122 - 22) / 100 * 22 = 22, then rounded to two decimals.
          ImposteTot2n = (Imponibile2 - Imposta2) / 100 * FIVA2
          ImposteTot2n = Math.Round(ImposteTot2n, 2, MidpointRounding.AwayFromZero)
          Inamedelfile1 = ImposteTot2n.ToString.Substring(0, (ImposteTot2n.ToString).IndexOf(",") + 2)
          If UBound(Split(ImposteTot2n, ",")) = 1 Then
            If ImposteTot2n.ToString.LastIndexOf(",") = ImposteTot2n.ToString.Length - 2 Then
              senovalore = 10
              senoimp = "0"
            ElseIf Inamedelfile1.LastIndexOf(",") = Inamedelfile1.Length - 1 Then
              senovalore = 20
              senoimp = "00"
            Else
              senoimp = ""
            End If
          Else
            senovalore = 0
            senoimp = ",00"
          End If
          e.Graphics.DrawString(ImposteTot2n & senoimp, FontStd2, Brushes.Black, 300 - (Int(Inamedelfile1.ToString.Length) * 5) + senovalore, 895)

          ' The third rate repeats the second's steps one row lower, at y 917.
          Inamedelfile1 = Imponibile3.ToString.Substring(0, (Imponibile3.ToString).IndexOf(",") + 2)
          If UBound(Split(Imponibile3, ",")) = 1 Then
            If Imponibile3.ToString.LastIndexOf(",") = Imponibile3.ToString.Length - 2 Then
              senovalore = 10
              senoimp = "0"
            ElseIf Inamedelfile1.LastIndexOf(",") = Inamedelfile1.Length - 1 Then
              senovalore = 20
              senoimp = "00"
            Else
              senoimp = ""
            End If
          Else
            senovalore = 0
            senoimp = ",00"
          End If
          e.Graphics.DrawString(FIVA3 & "%", FontStd2, Brushes.Black, 90, 917)
          e.Graphics.DrawString(Imponibile3 & senoimp, FontStd2, Brushes.Black, 210 - (Int(Inamedelfile1.ToString.Length) * 5) + senovalore, 917)

          ImposteTot3n = (Imponibile3 - Imposta3) / 100 * FIVA3
          ImposteTot3n = Math.Round(ImposteTot3n, 2, MidpointRounding.AwayFromZero)
          Inamedelfile1 = ImposteTot3n.ToString.Substring(0, (ImposteTot3n.ToString).IndexOf(",") + 2)
          If UBound(Split(ImposteTot3n, ",")) = 1 Then
            If ImposteTot3n.ToString.LastIndexOf(",") = ImposteTot3n.ToString.Length - 2 Then
              senovalore = 10
              senoimp = "0"
            ElseIf Inamedelfile1.LastIndexOf(",") = Inamedelfile1.Length - 1 Then
              senovalore = 20
              senoimp = "00"
            Else
              senoimp = ""
            End If
          Else
            senovalore = 0
            senoimp = ",00"
          End If
          e.Graphics.DrawString(ImposteTot3n & senoimp, FontStd2, Brushes.Black, 300 - (Int(Inamedelfile1.ToString.Length) * 5) + senovalore, 917)
          ' The fourth rate's row sits at y 939. Its comma test splits the shortened text, which
          ' keeps the comma whenever the full value has one.
          Inamedelfile1 = Imponibile4.ToString.Substring(0, (Imponibile4.ToString).IndexOf(",") + 2)
          If UBound(Split(Inamedelfile1, ",")) = 1 Then
            If Imponibile4.ToString.LastIndexOf(",") = Imponibile4.ToString.Length - 2 Then
              senovalore = 10
              senoimp = "0"
            ElseIf Inamedelfile1.LastIndexOf(",") = Inamedelfile1.Length - 1 Then
              senovalore = 20
              senoimp = "00"
            Else
              senoimp = ""
            End If
          Else
            senovalore = 0
            senoimp = ",00"
          End If
          e.Graphics.DrawString(FIVA4 & "%", FontStd2, Brushes.Black, 90, 939)
          e.Graphics.DrawString(Imponibile4 & senoimp, FontStd2, Brushes.Black, 210 - (Int(Inamedelfile1.ToString.Length) * 5) + senovalore, 939)
          ImposteTot4n = (Imponibile4 - Imposta4) / 100 * FIVA4
          ImposteTot4n = Math.Round(ImposteTot4n, 2, MidpointRounding.AwayFromZero)
          Inamedelfile1 = ImposteTot4n.ToString.Substring(0, (ImposteTot4n.ToString).IndexOf(",") + 2)
          If UBound(Split(ImposteTot4n, ",")) = 1 Then
            If ImposteTot4n.ToString.LastIndexOf(",") = ImposteTot4n.ToString.Length - 2 Then
              senovalore = 10
              senoimp = "0"
            ElseIf Inamedelfile1.LastIndexOf(",") = Inamedelfile1.Length - 1 Then
              senovalore = 20
              senoimp = "00"
            Else
              senoimp = ""
            End If
          Else
            senovalore = 0
            senoimp = ",00"
          End If
          e.Graphics.DrawString(ImposteTot4n & senoimp, FontStd2, Brushes.Black, 300 - (Int(Inamedelfile1.ToString.Length) * 5) + senovalore, 939)
        End If


      Next

      'Totale Imposte

      ImposteTot1 = Math.Round(Imposta1 + Imposta2 + Imposta3 + Imposta4, 2, MidpointRounding.AwayFromZero)
      ' The printed total tax is the rounded sum of the four Imposta totals, which replaces the
      ' running value built up inside the loop.
      Inamedelfile1 = ImposteTot1.ToString.Substring(0, (ImposteTot1.ToString).IndexOf(",") + 2)
      If UBound(Split(ImposteTot1, ",")) = 1 Then
        If ImposteTot1.ToString.LastIndexOf(",") = ImposteTot1.ToString.Length - 2 Then
          senovalore = 10
          senoimp = "0"
        ElseIf Inamedelfile1.LastIndexOf(",") = Inamedelfile1.Length - 1 Then
          senovalore = 20
          senoimp = "00"
        Else
          senoimp = ""
        End If
      Else
        senovalore = 0
        senoimp = ",00"
      End If
      e.Graphics.DrawString(ImposteTot1 & senoimp, FontStd2, Brushes.Black, 250 - (Int(Inamedelfile1.ToString.Length) * 5) + senovalore, 807)
      ' STAMP8 is the rounded sum of the four rate subtotals, printed near the left edge on the y
      ' 807 line.
      STAMP8 = Math.Round(Imponibile1 + Imponibile2 + Imponibile3 + Imponibile4, 2, MidpointRounding.AwayFromZero)
      TOTIMPSTRf = STAMP8.ToString.Substring(0, (STAMP8.ToString).IndexOf(",") + 2)
      If UBound(Split(STAMP8, ",")) = 1 Then
        If STAMP8.ToString.LastIndexOf(",") = STAMP8.ToString.Length - 2 Then
          senovalore = 10
          senoimp = "0"
        ElseIf TOTIMPSTRf.LastIndexOf(",") = TOTIMPSTRf.Length - 1 Then
          senovalore = 20
          senoimp = "00"
        Else
          senoimp = ""
        End If
      Else
        senovalore = 0
        senoimp = ",00"
      End If

      e.Graphics.DrawString(STAMP8 & senoimp, FontStd2, Brushes.Black, 90 - (Int(TOTIMPSTRf.ToString.Length) * 5) + senovalore, 807)


      ' Multiplying by 1 turns the three extra-charge texts into numbers. An empty text counts
      ' as zero; non-numeric text jumps to L2. Example: 1220 - 220 + 10 + 5 + 0 = 1015.
      STAMP9 = STAMP8 - ImposteTot1 + If(TextBox15.Text = "", 0, TextBox15.Text * 1) + If(TextBox16.Text = "", 0, TextBox16.Text * 1) + If(TextBox17.Text = "", 0, TextBox17.Text * 1)
      ' Rounded before formatting so the comma tests see at most two decimals.
      STAMP9 = Math.Round(STAMP9, 2, MidpointRounding.AwayFromZero)

      TOTSTRf = STAMP9.ToString.Substring(0, (STAMP9.ToString).IndexOf(",") + 2)
      If UBound(Split(STAMP9, ",")) = 1 Then
        If STAMP9.ToString.LastIndexOf(",") = STAMP9.ToString.Length - 2 Then
          senovalore = 10
          senoimp = "0"
        ElseIf TOTSTRf.LastIndexOf(",") = TOTSTRf.Length - 1 Then
          senovalore = 20
          senoimp = "00"
        Else
          senoimp = ""
        End If
      Else
        senovalore = 0
        senoimp = ",00"
      End If

      ' Unlike the other totals, this one is aligned by the length of the full STAMP9 text.
      e.Graphics.DrawString(STAMP9 & senoimp, FontStd2, Brushes.Black, 700 - (Int(STAMP9.ToString.Length) * 5) + senovalore, 807)

      ' STAMP10 adds the taxes recomputed per rate. The first rate's part is always 0, from the
      ' "0,00" assignment above.
      STAMP10 = Math.Round(ImposteTot1n + ImposteTot2n + ImposteTot3n + ImposteTot4n, 2, MidpointRounding.AwayFromZero)
      TOTIMPSTRf = STAMP10.ToString.Substring(0, (STAMP10.ToString).IndexOf(",") + 2)
      If UBound(Split(STAMP10, ",")) = 1 Then
        If STAMP10.ToString.LastIndexOf(",") = STAMP10.ToString.Length - 2 Then
          senovalore = 10
          senoimp = "0"
        ElseIf TOTIMPSTRf.LastIndexOf(",") = TOTIMPSTRf.Length - 1 Then
          senovalore = 20
          senoimp = "00"
        Else
          senoimp = ""
        End If
      Else
        senovalore = 0
        senoimp = ",00"
      End If
      e.Graphics.DrawString(STAMP10 & senoimp, FontStd2, Brushes.Black, 595 - (Int(TOTIMPSTRf.ToString.Length) * 5) + senovalore, 840)

      STAMPigheSord = STAMP9 + STAMP10
      ' The figure printed at x 700, y 840 is the value in DataGridView3 at column 1, row 0, which
      ' replaces the STAMP9 + STAMP10 sum.
      STAMPigheSord = DataGridView3(1, 0).Value
      If UBound(Split(STAMPigheSord, ",")) = 1 Then
        senovalore = 20
        senoimp = ""
      Else
        senovalore = 0
        senoimp = ",00"
      End If

      e.Graphics.DrawString(STAMPigheSord & senoimp, FontStd2, Brushes.Black, 700 - (Int(STAMPigheSord.ToString.Length) * 5) + senovalore, 840)
      ' The three extra-charge texts are printed at fixed x positions, so only the decimal suffix
      ' from these tests affects the output.
      If UBound(Split(TextBox15.Text, ",")) = 1 Then
        If TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 2 Then
          senovalore = 10
          senoimp = "0"
        ElseIf TextBox15.Text.LastIndexOf(",") = TextBox15.Text.Length - 1 Then
          senovalore = 20
          senoimp = "00"
        Else
          senoimp = ""
        End If
      Else
        senovalore = 0
        senoimp = ",00"
      End If

      e.Graphics.DrawString(TextBox15.Text & senoimp, FontStd2, Brushes.Black, 100, 840)

      If UBound(Split(TextBox16.Text, ",")) = 1 Then
        If TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 2 Then
          senovalore = 10
          senoimp = "0"
        ElseIf TextBox16.Text.LastIndexOf(",") = TextBox16.Text.Length - 1 Then
          senovalore = 20
          senoimp = "00"
        Else
          senoimp = ""
        End If
      Else
        senovalore = 0
        senoimp = ",00"
      End If

      e.Graphics.DrawString(TextBox16.Text & senoimp, FontStd2, Brushes.Black, 250, 840)


      If UBound(Split(TextBox17.Text, ",")) = 1 Then
        If TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 2 Then
          senovalore = 10
          senoimp = "0"
        ElseIf TextBox17.Text.LastIndexOf(",") = TextBox17.Text.Length - 1 Then
          senovalore = 20
          senoimp = "00"
        Else
          senoimp = ""
        End If
      Else
        senovalore = 0
        senoimp = ",00"
      End If

      e.Graphics.DrawString(TextBox17.Text & senoimp, FontStd2, Brushes.Black, 430, 840)


      ' Finishing the document resets every shared counter, so the next print run starts again at
      ' page 1, row 0.
      e.HasMorePages = False
      STARTC = 0
      ENDC = 0
      NumPagParziale = 1
      NumeroRighe = DataGridView1.Rows.Count
      ' Ceiling of rows / 20, computed as Int(1 + rows/20 - 0.01). Example: 45 rows give Int(3.24)
      ' = 3, 40 give Int(2.99) = 2, and 0 rows give 0.
      NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
      RIGHEfatte = 0
    Else

      ' Asks the print system for another PrintPage call, which prints the next 20-row window.
      e.HasMorePages = True
      NumPagParziale += 1

    End If

    ' Normal completion also reaches L2; only a nonzero Err.Number means a failure.
L2:
    ' The message shows the error number and form name. The log line adds date, time, line and
    ' description, appended to Error.log next to the executable.
    If Err.Number <> 0 Then
      MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + ControlChars.NewLine + "Contattare il Fornitore del Software per segnalare l'errore.")
      File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" & DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - " & "Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - " & "Descrizione Tecnica: " & Err.Description & ControlChars.NewLine)
    End If
    ' Closes the reader only if it exists and is still open, which covers errors that jumped here
    ' before the normal Close.
    If oledbdr01 IsNot Nothing AndAlso Not oledbdr01.IsClosed Then oledbdr01.Close()
    FontStd.Dispose() : FontStd1.Dispose() : FontStd2.Dispose() : FontStd3.Dispose() : FontStd4.Dispose() : FontStd5.Dispose()

  End Sub

    ''' <summary>
    ''' The database path is read from another form's text box when this form is created. The Jet
    ''' OLE DB provider opens it as an Access file.
    ''' </summary>
    Dim objConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Starts at 1 because the row offset on each page is (NumPagParziale - 1) * 20 * 25.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    Dim NumPagine As Integer
    ''' <summary>
    ''' STARTC and ENDC bound the current page's row window. ENDC starts at 0, so the first window
    ''' is 0 to 20.
    ''' </summary>
    Dim STARTC As Integer
    Dim ENDC As Integer
    ''' <summary>
    ''' Count of grid rows already drawn in this run. It is checked before each row and reset when
    ''' the document ends.
    ''' </summary>
    Dim RIGHEfatte As Integer
    Dim NumeroRighe As Integer
    ''' <summary>
    ''' The day part of the printed order date. The handler only reads it.
    ''' </summary>
    Dim GIORNO As Integer
    ''' <summary>
    ''' The four VAT rates that cell 6 is matched against. They also label and compute the summary
    ''' rows.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
End Class
