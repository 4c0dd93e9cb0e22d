' Loads goods against an invoice and works on its rows: it fills price fields from a product
' looked up in a Jet database, removes or adds VAT, checks a discounted price, writes quantities
' to a MySQL stock table, and recomputes the grid rows when DateTimePicker2 changes. Picking a
' code in ComboBox5 fills TextBox30 and TextBox29 and may run RicIva, which leaves TextBox29 net
' of VAT; Button9 then works on those same boxes. Button9 and RicIva find the VAT rate by matching
' ComboBox6 text against Principale's four rate boxes. sincronizza needs objConnection3, IDRete
' and NomeLocale set before it runs. The date change runs MODrighe before MODrighe2, and both
' rewrite grid columns 4 to 8 and call Totale.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.IO


Partial Public Class CaricoMerceConFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The path is read from Principale.TextBox5 when this form is created, because field
    ''' initializers run at construction, so a later change of that box does not move this
    ''' connection. It is opened on demand, only when it is closed, so repeated lookups reuse it.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' This declaration creates no instance. sincronizza reads its State first, so it must hold a
    ''' connection before that method runs.
    ''' </summary>
    Dim objConnection3 As MySqlConnection
    ''' <summary>
    ''' Appended to "TAB" to form the MySQL table name in sincronizza. A table name cannot be a
    ''' query parameter, so it goes into the SQL text directly.
    ''' </summary>
    Private IDRete As String
    ''' <summary>
    ''' Filters the stock rows in sincronizza together with the bar code, so the same CodBar is
    ''' counted and stored separately per NomeLocale.
    ''' </summary>
    Private NomeLocale As String

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button


    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        ' The three boxes are converted implicitly with the current culture. Non-numeric text
        ' raises, and this handler has no error trap.
        Dim prz As Double = TextBox28.Text
        Dim pzzVendita As Double = TextBox31.Text
        Dim sconto1 As Double = TextBox29.Text
        ' Example: TextBox29 10, TextBox31 2 and TextBox28 50 give 10 × 2 / 100 × 50 = 10, rounded
        ' to two decimals with halves away from zero, and that result replaces the value in
        ' TextBox28.
        Dim valSconto1 As Double = Math.Round(sconto1 * pzzVendita / 100 * prz, 2, MidpointRounding.AwayFromZero)

        TextBox28.Text = valSconto1

        ' IVA stays 0 when ComboBox6 matches none of the four rate boxes. When two boxes hold the
        ' same text, the first listed case wins.
        Dim IVA As Integer
        Select Case ComboBox6.Text
            Case Principale.IVA1.Text
                IVA = CInt(Principale.IVA1.Text)
            Case Principale.IVA2.Text
                IVA = CInt(Principale.IVA2.Text)
            Case Principale.IVA3.Text
                IVA = CInt(Principale.IVA3.Text)
            Case Principale.IVA4.Text
                IVA = CInt(Principale.IVA4.Text)
        End Select

        ' VAT-inclusive value of the new TextBox28 content, read back from the text just written:
        ' with 10 and a rate of 22, 10 + 10 / 100 × 22 = 12.2.
        Dim prezzoSconto1rIVA As Double = CDbl(TextBox28.Text) * 1 + CDbl(TextBox28.Text) * 1 / 100 * IVA
        ' The limit is TextBox29 times TextBox31, which is 10 × 2 = 20 in the example above.
        Dim prezzoIvato As Double = CDbl(TextBox29.Text) * 1 * CDbl(TextBox31.Text)


        ' The test amounts to less-than-or-equal. Button7 is enabled when the VAT-inclusive value
        ' does not exceed prezzoIvato, so 12.2 against 20 enables it and 25 against 20 disables
        ' it.
        If Not prezzoSconto1rIVA > prezzoIvato Or prezzoSconto1rIVA = prezzoIvato Then
            Button7.Enabled = True
        Else
            Button7.Enabled = False
        End If

        ' TextBox28 now holds the computed value, so another run would scale that result again.
        ' Disabling Button9 allows only one application.
        Button9.Enabled = False


    End Sub

    Private Sub TextBox34_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox34.KeyPress


    End Sub

    Private Sub TextBox34_Leave(sender As Object, e As EventArgs) Handles TextBox34.Leave

        ' Only trailing spaces are trimmed. A box that is empty or all spaces becomes "0", and any
        ' text containing a non-space character is left as typed.
        If TextBox34.Text.TrimEnd(CType(" ", Char())) = "" Then TextBox34.Text = "0"

    End Sub

    Private Sub TextBox34_TextChanged(sender As Object, e As EventArgs) Handles TextBox34.TextChanged


    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged

        ' Any runtime error in this handler, or in RicIva called from it, jumps to Err_Manager.
        ' The code there also runs on normal completion, when Err.Number is 0 and nothing is
        ' reported.
        On Error GoTo Err_Manager
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim STRSQL As String
        Dim VALORE As String = ComboBox5.Text
        ' OleDb binds parameters by position, so the "?" name given below only fills the single
        ' marker in order.
        STRSQL = "SELECT * FROM Materiale WHERE CodEsterno=?"
        Dim OleDbCmd1 As OleDbCommand
        Dim CodiceBarra As OleDbDataReader
        OleDbCmd1 = New OleDbCommand(STRSQL, objConnection)
        OleDbCmd1.Parameters.AddWithValue("?", VALORE)
        CodiceBarra = OleDbCmd1.ExecuteReader()
        ' The return value of Read is not checked. If no product matches, reading column 1 raises
        ' and control goes to Err_Manager, leaving TextBox30 and TextBox29 as they were.
        CodiceBarra.Read()

        ' Column 1 goes to TextBox30 and column 4 to TextBox29, which RicIva may then reduce to a
        ' net value.
        TextBox30.Text = CodiceBarra(1).ToString
        TextBox29.Text = CodiceBarra(4).ToString
        ' Cleared first, so a product whose rate matches no item leaves ComboBox6 empty rather
        ' than showing the previous product's rate.
        ComboBox6.Text = ""

        ' Column 7 is the product's suggested VAT rate. RicIva runs only when it equals one of the
        ' rates of ComboBox6. Otherwise TextBox29 is left as it is.
        For I = 0 To ComboBox6.Items.Count - 1
            If ComboBox6.Items(I).ToString = CodiceBarra(7).ToString Then
                ComboBox6.SelectedText = CodiceBarra(7).ToString
                RicIva()
                Exit For
            End If
        Next

        CodiceBarra.Close()

Err_Manager:
        ' Str puts a leading space before a positive number. The error is both shown and appended
        ' to Error.log in the application's startup folder, stamped with an unpadded
        ' day/month/year and hour:minute.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Strips VAT from TextBox29: 12.20 at a rate of 22 gives 10. 10 at 22 gives 8.19672, written
    ''' as 8.197. With no matching rate, IVA is 0 and the price is unchanged.
    ''' </summary>
    Private Sub RicIva()

        ' A conversion error here propagates to the caller. When called from
        ' ComboBox5_SelectedIndexChanged, it ends in that handler's Err_Manager.
        Dim prezzoDel As Double = TextBox29.Text
        Dim IVA As Integer
        Select Case ComboBox6.Text
            Case Principale.IVA1.Text
                IVA = CInt(Principale.IVA1.Text)
            Case Principale.IVA2.Text
                IVA = CInt(Principale.IVA2.Text)
            Case Principale.IVA3.Text
                IVA = CInt(Principale.IVA3.Text)
            Case Principale.IVA4.Text
                IVA = CInt(Principale.IVA4.Text)
        End Select

        ' Dividing by 1 + rate/100 removes VAT that is included in the price. The rate lookup
        ' above is the same as in Button9_Click.
        Dim prezzoIVA As Double = (prezzoDel / (1 + (IVA / 100)))

        Dim prezzoScorporato As Double = Math.Round(prezzoIVA, 2, MidpointRounding.AwayFromZero)
        Dim prezzoScorporato2 As Double = Math.Round(prezzoIVA, 3, MidpointRounding.AwayFromZero)

        ' TextBox29 now holds the net price. Running this again would divide by the rate a second
        ' time.
        TextBox29.Text = prezzoScorporato2

        Button6.Enabled = False

    End Sub

    ''' <summary>
    ''' Adds TextBox13's quantity to the MySQL stock row for bar code TextBox1 and NomeLocale, or
    ''' creates that row if none exists. The connection is opened if closed and closed at the end.
    ''' An exception from any command leaves before that close, because this method has no handler
    ''' of its own.
    ''' </summary>
    Private Sub sincronizza()

        If objConnection3.State = ConnectionState.Closed Then objConnection3.Open()

        ' count(*) returns exactly one row even when nothing matches, so the Read and Item(0)
        ' below have a value. Only the table name is concatenated; the key values are bound as
        ' parameters.
        Dim sqlSEL As Object = "SELECT count(*) FROM `TAB" & Me.IDRete & "` WHERE `CodBar`=@CodBar AND `NomeLocale`=@NomeLocale"
        Dim DR As MySql.Data.MySqlClient.MySqlDataReader
        Dim dttCmd As New MySqlCommand(CStr(sqlSEL), objConnection3)
        dttCmd.Parameters.AddWithValue("@CodBar", TextBox1.Text)
        dttCmd.Parameters.AddWithValue("@NomeLocale", NomeLocale)
        DR = dttCmd.ExecuteReader
        DR.Read()
        Dim depositatoDB = CInt(DR.Item(0))
        DR.Close()

        ' A count above 0 updates the existing row, and 0 inserts a new one.
        If depositatoDB > 0 Then
            sqlSEL = "SELECT Qt FROM `TAB" & Me.IDRete & "` WHERE `CodBar`=@CodBar AND `NomeLocale`=@NomeLocale"
            Dim Dr1 As MySql.Data.MySqlClient.MySqlDataReader
            Dim dttCmd1 As New MySqlCommand(CStr(sqlSEL), objConnection3)
            dttCmd1.Parameters.AddWithValue("@CodBar", TextBox1.Text)
            dttCmd1.Parameters.AddWithValue("@NomeLocale", NomeLocale)
            Dr1 = dttCmd1.ExecuteReader
            Dr1.Read()
            Dim Depositato = CInt(Dr1.Item(0))
            Dr1.Close()
            ' Int floors the converted text, so under a comma culture "3,9" adds 3. Example: a
            ' stored Qt of 5 plus TextBox13 "3" writes 8.
            Dim QtaMod As Integer = Depositato + Int(TextBox13.Text)

            ' Data is stamped with today's date as year-month-day without zero padding, both here
            ' and in the insert below.
            sqlSEL = "UPDATE `TAB" & Me.IDRete & "` SET `Qt`='" & QtaMod & " ', Data='" & Date.Today.Year.ToString & "-" & Date.Today.Month.ToString & "-" & Date.Today.Day.ToString & "' WHERE `CodBar`=@CodBar AND `NomeLocale`= @NomeLocale"
            Dim dttCmd2 As New MySqlCommand(CStr(sqlSEL), objConnection3)
            dttCmd2.Parameters.AddWithValue("@CodBar", TextBox1.Text)
            dttCmd2.Parameters.AddWithValue("@NomeLocale", NomeLocale)

            dttCmd2.ExecuteScalar()

        Else

            ' ID is sent as NULL. Qt is bound from TextBox13's raw text here, while the update
            ' path adds Int of that text.
            sqlSEL = "INSERT INTO `TAB" & Me.IDRete & "` (`ID`, `Qt`, `CodBar`, `Desc`, `NomeLocale`, `Data`) VALUES "
            sqlSEL = sqlSEL & "(NULL,@Qt,@CodBar,@Desc,@NomeLocale,'" & Date.Today.Year.ToString & "-" & Date.Today.Month.ToString & "-" & Date.Today.Day.ToString & "');"
            Dim dttCmd3 As New MySqlCommand(CStr(sqlSEL), objConnection3)
            dttCmd3.Parameters.AddWithValue("@Qt", TextBox13.Text)
            dttCmd3.Parameters.AddWithValue("@CodBar", TextBox1.Text)
            dttCmd3.Parameters.AddWithValue("@Desc", TextBox3.Text)
            dttCmd3.Parameters.AddWithValue("@NomeLocale", NomeLocale)
            dttCmd3.ExecuteScalar()

        End If

        ' Because the connection is closed here, every call reopens it at its start.
        If objConnection3.State = ConnectionState.Open Then objConnection3.Close()

    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged

        ' MODrighe handles rows with a rate above 19, and MODrighe2 handles those above 4 and
        ' below 20. A rate strictly between 19 and 20 matches both, so after MODrighe sets the
        ' IVA4 rate, the second pass tests that new value.
        MODrighe()
        MODrighe2()

    End Sub

    ''' <summary>
    ''' For each grid row whose column 6 rate exceeds 19, this sets that rate to Principale.IVA4 and
    ''' recomputes column 8 from price (4), quantity (1) and column 7. It then pads columns 4, 5, 7
    ''' and 8 to two decimals with a comma and calls Totale.
    ''' </summary>
    Private Sub MODrighe()

        On Error GoTo Err_Manager
        If DataGridView1.RowCount > 0 Then

            For i = 0 To DataGridView1.RowCount - 1
                ' Rows with a rate of 19 or less are skipped. An empty cell raises on ToString and
                ' goes to Err_Manager.
                If CDbl(DataGridView1.Rows(i).Cells(6).Value.ToString) > 19 Then

                    Dim IVA As Integer = CInt(Principale.IVA4.Text)


                    Dim inserimentoIntero As String


                    If UBound(Split(TextBox12.Text, ",")) = 1 Then
                        inserimentoIntero = Nothing
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(6).Value = Principale.IVA4.Text
                    Dim cellaPR As String

                    ' Column 7 is compared as a number. A non-zero value takes the per-unit
                    ' formula below; zero takes the gross-times-quantity formula.
                    If Not DataGridView1.Rows(i).Cells(7).Value = 0 Then

                        Dim PR_MS As Double = DataGridView1.Rows(i).Cells(4).Value
                        Dim IN_V1 As Double = DataGridView1.Rows(i).Cells(7).Value
                        Dim Q_T As Double = DataGridView1.Rows(i).Cells(1).Value

                        Dim SC_U As Integer = CInt(Principale.IVA4.Text)
                        Dim SC_V As Double = Math.Round((Math.Round(PR_MS * Q_T - IN_V1, 2, MidpointRounding.AwayFromZero)) * SC_U / 100, 2, MidpointRounding.AwayFromZero)

                        ' Column 7 is spread per unit before VAT is applied to the rest, then
                        ' taken off the total once. Price 10, column 7 of 2, quantity 4 and rate
                        ' 22 give (10 + (10 − 0.5) × 0.22) × 4 − 2 = 46.36.
                        Dim PR_RS As Object = Math.Round((PR_MS + ((PR_MS - (IN_V1 / Q_T)) * SC_U / 100)) * Q_T - IN_V1, 2, MidpointRounding.AwayFromZero)

                        DataGridView1.Rows(i).Cells(8).Value = PR_RS
                    Else
                        ' Column 7 is 0 here, so this is the unit price plus VAT from the
                        ' just-updated column 6, rounded per unit, then multiplied by quantity.
                        ' Price 10, rate 22 and quantity 2 give 12.2 × 2 = 24.4.
                        DataGridView1.Rows(i).Cells(8).Value = Math.Round(DataGridView1.Rows(i).Cells(4).Value + ((DataGridView1.Rows(i).Cells(4).Value) * (DataGridView1.Rows(i).Cells(6).Value / 100)) - DataGridView1.Rows(i).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(i).Cells(1).Value

                    End If

                    inserimentoIntero = Nothing
                    ' Each padding block reads its cell as text in the current culture and treats
                    ' the comma as the decimal separator. One comma in second-to-last place gets
                    ' "0" (12,5 becomes 12,50) and one comma at the end gets "00". Any other count
                    ' of commas gets ",00" (12 becomes 12,00), and a single comma with two or more
                    ' decimals is left as it is.
                    cellaPR = DataGridView1.Rows(i).Cells(4).Value

                    If UBound(Split(cellaPR, ",")) = 1 Then
                        If cellaPR.LastIndexOf(",") = cellaPR.Length - 2 Then
                            inserimentoIntero = "0"
                        ElseIf cellaPR.LastIndexOf(",") = cellaPR.Length - 1 Then
                            inserimentoIntero = "00"
                        Else
                            inserimentoIntero = Nothing
                        End If
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(4).Value = cellaPR & inserimentoIntero

                    Dim cellaPR2 As String = DataGridView1.Rows(i).Cells(5).Value

                    inserimentoIntero = Nothing

                    If UBound(Split(cellaPR2, ",")) = 1 Then
                        If cellaPR2.LastIndexOf(",") = cellaPR2.Length - 2 Then
                            inserimentoIntero = "0"
                        ElseIf cellaPR2.LastIndexOf(",") = cellaPR2.Length - 1 Then
                            inserimentoIntero = "00"
                        Else
                            inserimentoIntero = Nothing
                        End If
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(5).Value = cellaPR2 & inserimentoIntero

                    Dim cellaPR_Sc1 As String = DataGridView1.Rows(i).Cells(7).Value

                    inserimentoIntero = Nothing

                    If UBound(Split(cellaPR_Sc1, ",")) = 1 Then
                        If cellaPR_Sc1.LastIndexOf(",") = cellaPR_Sc1.Length - 2 Then
                            inserimentoIntero = "0"
                        ElseIf cellaPR_Sc1.LastIndexOf(",") = cellaPR_Sc1.Length - 1 Then
                            inserimentoIntero = "00"
                        Else
                            inserimentoIntero = Nothing
                        End If
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(7).Value = cellaPR_Sc1 & inserimentoIntero


                    Dim cellaPR_Sc2 As String = DataGridView1.Rows(i).Cells(8).Value

                    inserimentoIntero = Nothing

                    If UBound(Split(cellaPR_Sc2, ",")) = 1 Then
                        If cellaPR_Sc2.LastIndexOf(",") = cellaPR_Sc2.Length - 2 Then
                            inserimentoIntero = "0"
                        ElseIf cellaPR_Sc2.LastIndexOf(",") = cellaPR_Sc2.Length - 1 Then
                            inserimentoIntero = "00"
                        Else
                            inserimentoIntero = Nothing
                        End If
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(8).Value = cellaPR_Sc2 & inserimentoIntero

                    ' Totale runs once for every matching row, inside the loop, not once after it.
                    Totale()

                End If

            Next

        End If

Err_Manager:
        ' An error in any row jumps here out of the loop, so the rows after it keep their old
        ' values and Totale is not called for them.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Repeats the steps of MODrighe for the middle rate band, setting each matching row's column 6
    ''' to Principale.IVA3 before recomputing column 8 and padding the cells.
    ''' </summary>
    Private Sub MODrighe2()

        On Error GoTo Err_Manager
        If DataGridView1.RowCount > 0 Then

            For i = 0 To DataGridView1.RowCount - 1
                ' Both bounds are exclusive. A rate of exactly 20 was already handled by MODrighe,
                ' and a rate of 4 or below is changed by neither pass.
                If (CDbl(DataGridView1.Rows(i).Cells(6).Value.ToString) > 4 And CDbl(DataGridView1.Rows(i).Cells(6).Value.ToString) < 20) Then

                    Dim IVA As Integer = CInt(Principale.IVA3.Text)


                    Dim inserimentoIntero As String


                    If UBound(Split(TextBox12.Text, ",")) = 1 Then
                        inserimentoIntero = Nothing
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(6).Value = Principale.IVA3.Text
                    Dim cellaPR As String


                    If Not DataGridView1.Rows(i).Cells(7).Value = 0 Then

                        Dim PR_MS As Double = DataGridView1.Rows(i).Cells(4).Value
                        Dim IN_V1 As Double = DataGridView1.Rows(i).Cells(7).Value
                        Dim Q_T As Double = DataGridView1.Rows(i).Cells(1).Value

                        Dim SC_U As Integer = CInt(Principale.IVA3.Text)
                        Dim SC_V As Double = Math.Round((Math.Round(PR_MS * Q_T - IN_V1, 2, MidpointRounding.AwayFromZero)) * SC_U / 100, 2, MidpointRounding.AwayFromZero)


                        ' With rate 10, price 10, column 7 of 2 and quantity 4: (10 + 9.5 × 0.10)
                        ' × 4 − 2 = 41.8.
                        Dim PR_RS As Object = Math.Round((PR_MS + ((PR_MS - (IN_V1 / Q_T)) * SC_U / 100)) * Q_T - IN_V1, 2, MidpointRounding.AwayFromZero)

                        DataGridView1.Rows(i).Cells(8).Value = PR_RS

                    Else
                        ' Column 6 already holds the IVA3 text, so VAT here uses the new rate.
                        ' Price 10 at rate 10 with quantity 3 gives 11 × 3 = 33.
                        DataGridView1.Rows(i).Cells(8).Value = Math.Round(DataGridView1.Rows(i).Cells(4).Value + ((DataGridView1.Rows(i).Cells(4).Value) * (DataGridView1.Rows(i).Cells(6).Value / 100)) - DataGridView1.Rows(i).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(i).Cells(1).Value
                    End If


                    inserimentoIntero = Nothing
                    cellaPR = DataGridView1.Rows(i).Cells(4).Value

                    If UBound(Split(cellaPR, ",")) = 1 Then
                        If cellaPR.LastIndexOf(",") = cellaPR.Length - 2 Then
                            inserimentoIntero = "0"
                        ElseIf cellaPR.LastIndexOf(",") = cellaPR.Length - 1 Then
                            inserimentoIntero = "00"
                        Else
                            inserimentoIntero = Nothing
                        End If
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(4).Value = cellaPR & inserimentoIntero

                    Dim cellaPR2 As String = DataGridView1.Rows(i).Cells(5).Value

                    inserimentoIntero = Nothing

                    If UBound(Split(cellaPR2, ",")) = 1 Then
                        If cellaPR2.LastIndexOf(",") = cellaPR2.Length - 2 Then
                            inserimentoIntero = "0"
                        ElseIf cellaPR2.LastIndexOf(",") = cellaPR2.Length - 1 Then
                            inserimentoIntero = "00"
                        Else
                            inserimentoIntero = Nothing
                        End If
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(5).Value = cellaPR2 & inserimentoIntero

                    Dim cellaPR_Sc1 As String = DataGridView1.Rows(i).Cells(7).Value

                    inserimentoIntero = Nothing

                    If UBound(Split(cellaPR_Sc1, ",")) = 1 Then
                        If cellaPR_Sc1.LastIndexOf(",") = cellaPR_Sc1.Length - 2 Then
                            inserimentoIntero = "0"
                        ElseIf cellaPR_Sc1.LastIndexOf(",") = cellaPR_Sc1.Length - 1 Then
                            inserimentoIntero = "00"
                        Else
                            inserimentoIntero = Nothing
                        End If
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(7).Value = cellaPR_Sc1 & inserimentoIntero

                    Dim cellaPR_Sc2 As String = DataGridView1.Rows(i).Cells(8).Value

                    inserimentoIntero = Nothing

                    If UBound(Split(cellaPR_Sc2, ",")) = 1 Then
                        If cellaPR_Sc2.LastIndexOf(",") = cellaPR_Sc2.Length - 2 Then
                            inserimentoIntero = "0"
                        ElseIf cellaPR_Sc2.LastIndexOf(",") = cellaPR_Sc2.Length - 1 Then
                            inserimentoIntero = "00"
                        Else
                            inserimentoIntero = Nothing
                        End If
                    Else
                        inserimentoIntero = ",00"
                    End If

                    DataGridView1.Rows(i).Cells(8).Value = cellaPR_Sc2 & inserimentoIntero


                    Totale()

                End If

            Next

        End If

Err_Manager:
        ' As in MODrighe, an error ends the whole pass at the failing row.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

End Class
