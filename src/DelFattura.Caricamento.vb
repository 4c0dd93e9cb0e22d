' Loads a saved invoice into the form. The number, year and numbering chosen in ComboBox7,
' ComboBox1 and ComboBox10 select one Fatture row, and its ID becomes the key into ClienteFattura,
' ContenutoFattura, Table03 and Table01. riempifattura drives the load: it reads the invoice
' header, makes sure a customer row exists, calls riempicampicliente for the customer fields and
' riempirighefattura for the line grid and the two totals grids, then reads the serial.
' riempirighefattura calls sistemadecimaliLOAD after each line to pad grid values to two comma
' decimals. The three database loaders share the form's objConnection, which they open when they
' find it closed, and each traps errors with On Error by showing a message and appending a line to
' Error.log.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Word.WdArabicModes
Imports System.Data

Partial Public Class DelFattura
    Inherits System.Windows.Forms.Form

#Region "TastoRiempiFoglioFattura"
    '--------------------------------------------------------------------------------------------------------------
    ' codice associato al tasto riempi foglio 
    '        
    '
    ' ||||||||||||||||||||||||||||||||DATAGRID 1 || colonne ||||||||||||||||||||||||||||||||||||||||||||||||||||
    '|| 0 |  1  |  2  |   3   |      4       |   5   |    6    |    7     |         8          |       9        ||
    ' CODICE QTà DESCRIZ UNITàMISURA IMPONIBILE UNITARIO IMPONIBILE IMPOSTA %IVA SPESE INC RITENUTA LORDO DA PAGARE 
    ' 10      10   200      5             10,24             40            4         1        0
    ' || Fine Columns || Width = 490

    '   DATAGRID 2 || colonne || || Width = 392 ||
    '|| 0      | 1   |     2       |     3        ||
    ' ONORARI %IVA     IMPOSTE          TOT FATTURA
    ' 63,00    21    245,00            308,00

    '   DATAGRID 3 || colonne || || Width = 196 ||
    '|| 0     |     1         ||
    ' ONORARI + SPESE   TOT FATTURA
    '
    '
    '----------------------------------------------------------------------------------------------------------------

    Private Sub riempifattura()

        ' From here any run-time error jumps to error_handler and skips every remaining step. The
        ' label is also reached normally at the end, where Err.Number is 0 and nothing is
        ' reported.
        On Error GoTo error_handler

        cancellafattura()
        Dim q As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        q.Connection = objConnection

        ComboBox1.Enabled = True ' abilito anni numerazioni e numeri

        ' OleDb binds the ? markers by position, not by name, so the AddWithValue calls must stay
        ' in the order Numero, Anno, Numerazione. CInt raises an error, and so ends the load, when
        ' ComboBox7 or ComboBox1 does not hold a whole number.
        Dim query As String = "SELECT Pagamento,ST,SIN,SIM,ARTIVA,IPC FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione=?)"

        Dim cmd20 As New OleDbCommand(query, objConnection)
        cmd20.Parameters.AddWithValue("@Numero", CInt(ComboBox7.Text))
        cmd20.Parameters.AddWithValue("@Anno", CInt(ComboBox1.Text))
        cmd20.Parameters.AddWithValue("@Numerazione", ComboBox10.Text)
        Dim rd20 As OleDbDataReader = cmd20.ExecuteReader
        ' The result of Read is not checked, so when no invoice matches, reading rd20(0) raises an
        ' error and control passes to error_handler.
        rd20.Read()
        ComboBox4.Text = rd20(0)
        TextBox15.Text = rd20(1)
        TextBox16.Text = rd20(2)
        TextBox17.Text = rd20(3)
        ' ARTIVA is kept as text. The Table03 note row for this invoice is loaded and shown below
        ' only when this text is non-empty.
        Dim varFattura As Object = rd20(4).ToString
        ' An IPC value of 1 ticks CheckBox4; any other value clears it.
        If rd20(5) = 1 Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If
        rd20.Close()
        query = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione=?)"
        Dim cmd11 As New OleDbCommand(query, objConnection)
        cmd11.Parameters.AddWithValue("@Numero", CInt(ComboBox7.Text))
        cmd11.Parameters.AddWithValue("@Anno", CInt(ComboBox1.Text))
        cmd11.Parameters.AddWithValue("@Numerazione", ComboBox10.Text)
        Dim rd11 As OleDbDataReader = cmd11.ExecuteReader
        rd11.Read()
        ' The invoice ID read here is the key for every following query and for RiempicomboIVA.
        Dim intCampione As Integer = rd11(0)
        rd11.Close()
        RiempicomboIVA(intCampione)

        If varFattura <> "" Then
            ' Table03 stores the ID as text in Codice, hence the quotes around the number. The
            ' row's CampoA1 goes to ComboBox6 and Note1 goes to TextBox13.
            query = "SELECT CampoA1,Note1 FROM Table03 WHERE Codice='" & intCampione & "'"
            Dim cmd21 As New OleDbCommand(query, objConnection)
            Dim rd21 As OleDbDataReader = cmd21.ExecuteReader
            rd21.Read()
            ComboBox6.Visible = True ' visualizzo il contenuto eventuale della riga
            TextBox13.Visible = True
            TextBox13.Text = rd21(1).ToString
            ComboBox6.Text = rd21(0).ToString

            rd21.Close()
        End If
        '--------------------------------------------------------------------------------------
        'gestione Numeri DA e A 
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        query = "SELECT Giorno FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione=?)"
        Dim cmd16 As New OleDbCommand(query, objConnection)
        cmd16.Parameters.AddWithValue("@Numero", CInt(ComboBox7.Text))
        cmd16.Parameters.AddWithValue("@Anno", CInt(ComboBox1.Text))
        cmd16.Parameters.AddWithValue("@Numerazione", ComboBox10.Text)
        Dim rd16 As OleDbDataReader = cmd16.ExecuteReader
        rd16.Read()
        ' GIORNO is a form-level field, so the invoice's Giorno value stays available to other
        ' members after this method returns.
        GIORNO = rd16(0)
        rd16.Close()


        ' --------------------------------------------------------------------------------------------------------------------------------
        'CARICO DATI CLIENTE

        Dim CountFatture As Integer
        Dim rd11c, rd11b As OleDbDataReader

        ' Counting first decides between showing the existing customer and creating a placeholder,
        ' so the read that follows finds a row in either case.
        query = "SELECT count(*) FROM ClienteFattura WHERE Fattura = " & intCampione & "" + ""
        Dim cmd11b As New OleDbCommand(query, objConnection)
        rd11b = cmd11b.ExecuteReader
        rd11b.Read()
        CountFatture = rd11b(0)
        rd11b.Close()

        If CountFatture > 0 Then
            query = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteFattura WHERE Fattura=" & intCampione & "" + ""
            Dim cmd11c As New OleDbCommand(query, objConnection)
            rd11c = cmd11c.ExecuteReader
            rd11c.Read()
            ' With an empty RagSociale the list text is "Cognome Nome"; otherwise it is
            ' "RagSociale (Cognome Nome)", for example "X (Y Z)". The text must match a ComboBox8
            ' item for the selection to change, and a change runs ComboBox8_SelectedIndexChanged.
            If rd11c(0).ToString = "" Then
                ComboBox8.SelectedItem = rd11c(1).ToString & " " & rd11c(2).ToString
            Else
                ComboBox8.SelectedItem = rd11c(0).ToString & " (" & rd11c(1).ToString & " " & rd11c(2).ToString & ")"
            End If
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            rd11c.Close()
        Else
            ' The placeholder row has RagSociale 'Nessun Dato', every other field empty and
            ' Intestazione 'R', which riempicampicliente later turns into a checked RadioButton1.
            ' ExecuteScalar is simply the call that runs the INSERT.
            query = "INSERT INTO ClienteFattura (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (" & intCampione & ",'Nessun Dato','','','','','','','','','','','R')"
            Dim cmd7 As New OleDbDataAdapter
            cmd7.SelectCommand = New OleDbCommand(query, objConnection)
            cmd7.SelectCommand.ExecuteScalar()

        End If

        ' Field ordinals map as follows: 0 RagSociale to TextBox20, 1 Cognome to TextBox19, 2 Nome
        ' to TextBox21, 3 Via to TextBox4, 4 N to TextBox5, 5 CAP to TextBox7, 6 Città to
        ' TextBox3, 7 Piva to TextBox8, 8 CF to TextBox9, 9 Stato to TextBox18, 10 Provincia to
        ' TextBox22.
        query = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteFattura WHERE Fattura=" & intCampione & "" + ""
        Dim cmd12 As New OleDbCommand(query, objConnection)
        Dim rd12 As OleDbDataReader = cmd12.ExecuteReader
        rd12.Read()

        ' Writing TextBox20 and TextBox19 raises their TextChanged handlers, which can force a
        ' radio button. riempicampicliente settles the radio state afterwards from Intestazione.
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
        rd12.Close()
        ' ------------------------------------------------------

        RiempiCampiCliente()  ' riempio i campi relativi al cliente

        ' riempirighefattura runs after the customer fields and handles its own errors, so a
        ' failure while loading the lines does not stop the serial read below.
        riempirighefattura()

        '-------------------------------------------------------------------------
        'gestione seriale

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim rd15, rd17 As OleDbDataReader
        Dim q3 As Integer
        ' Table01 links the invoice through CampoA1, stored as text. TextBox23 is filled only when
        ' a CampoA2 exists; otherwise this method leaves it untouched.
        query = "SELECT count(CampoA2) FROM Table01 WHERE CampoA1='" & intCampione & "'"
        Dim cmd14 As New OleDbCommand(query, objConnection)
        rd15 = cmd14.ExecuteReader
        rd15.Read()
        q3 = rd15(0)
        rd15.Close()
        If q3 > 0 Then

            query = "SELECT CampoA2 FROM Table01 WHERE CampoA1='" & intCampione & "'"
            Dim cmd17 As New OleDbCommand(query, objConnection)
            rd17 = cmd17.ExecuteReader
            rd17.Read()
            TextBox23.Text = rd17(0).ToString
            rd17.Close()
        End If

error_handler:
        If Err.Number <> 0 Then
            ' rd20 is closed if the error left it open.
            If rd20 IsNot Nothing AndAlso Not rd20.IsClosed Then rd20.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each error appends one line to Error.log in the startup folder, with the date as
            ' day/month/year and the time as hour:minute without zero padding, so nine minutes
            ' past seven is written 7:9.
            File.AppendAllText(Application.StartupPath & "\Error.log", Now.Day.ToString & "/" & Now.Month.ToString() & "/" & Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the invoice lines into DataGridView1 and sums them into the per-rate grid
    ''' DataGridView2 and the totals grid DataGridView3. It looks up the invoice ID itself from the
    ''' same three combo boxes, so those must already hold the invoice.
    ''' </summary>
    Private Sub riempirighefattura()
        ' aliquota holds the current line's VAT rate as the stored fraction. It is set again for
        ' each line in both branches below.
        Dim aliquota As Double = 0
        On Error GoTo error_handler
        Dim q As New OleDbCommand
        Dim query, query1 As String
        Dim rd1, rd2 As OleDbDataReader
        Dim Nr1 As Integer
        Dim intCampione As Integer

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        q.Connection = objConnection
        query = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione=?)"
        Dim cmd11 As New OleDbCommand(query, objConnection)
        cmd11.Parameters.AddWithValue("@Numero", CInt(ComboBox7.Text))
        cmd11.Parameters.AddWithValue("@Anno", CInt(ComboBox1.Text))
        cmd11.Parameters.AddWithValue("@Numerazione", ComboBox10.Text)
        Dim rd11 As OleDbDataReader = cmd11.ExecuteReader
        rd11.Read()
        intCampione = rd11(0)
        rd11.Close()

        ' Nr1 sizes grid 1 and bounds the reading loop; with zero lines no rows are added to any
        ' grid.
        query1 = "SELECT count(*) FROM ContenutoFattura WHERE Fattura=" & intCampione & "" + ""
        Dim cmd1 As New OleDbCommand(query1, objConnection)
        rd1 = cmd1.ExecuteReader
        rd1.Read()
        Nr1 = rd1(0)
        rd1.Close()

        If Nr1 > 0 Then
            ' Rows are addressed from index 0 below, so the line rows are the first Nr1 rows of
            ' grid 1. Grid 2 gets four rows, one for each rate FIVA1 to FIVA4, and grid 3 gets a
            ' single totals row.
            DataGridView1.Rows.Add(Nr1)
            DataGridView2.Rows.Add(4)
            DataGridView3.Rows.Add(1)

            'popola griglia r 1 dati 
            query = "SELECT * FROM ContenutoFattura WHERE Fattura=" & intCampione & "" + ""
            Dim cmd2 As New OleDbCommand(query, objConnection)
            rd2 = cmd2.ExecuteReader
            ' rd2 columns are read by ordinal: 2 unit, 3 code, 4 quantity, 6 VAT rate as a
            ' fraction, 7 the column 7 amount, 8 description, 9 unit taxable price.
            For k = 0 To Nr1 - 1
                rd2.Read()
                Dim imp As Double
                DataGridView1.Rows(k).Cells(0).Value = rd2(3).ToString 'qui codice 
                DataGridView1.Rows(k).Cells(1).Value = rd2(4).ToString ' qui qta
                DataGridView1.Rows(k).Cells(2).Value = rd2(8).ToString ' qui descrizione
                DataGridView1.Rows(k).Cells(3).Value = rd2(2).ToString ' qui um
                Dim imp2, imp1 As Double
                imp2 = rd2(9).ToString
                imp1 = rd2(9).ToString
                ' Cell 4 holds the unit price and cell 5 the line total, both rounded to two
                ' decimals half away from zero; for example, quantity 2 at 12,5 gives 25.
                DataGridView1.Rows(k).Cells(4).Value = System.Math.Round(imp2, 2, MidpointRounding.AwayFromZero) 'qui imp unit
                imp2 = rd2(4) * rd2(9)
                DataGridView1.Rows(k).Cells(5).Value = System.Math.Round(imp2, 2, MidpointRounding.AwayFromZero) 'qui imp tot
                ' A zero rate is written as the text "0"; otherwise the cell gets the fraction
                ' times 100. That value, as text, is what the Select Case below compares with
                ' FIVA1 to FIVA4.
                If rd2(6) = 0 Then
                    DataGridView1.Rows(k).Cells(6).Value = "0" 'qui ali
                    aliquota = 0
                Else
                    DataGridView1.Rows(k).Cells(6).Value = rd2(6) * 100
                    aliquota = CDbl(rd2(6))
                End If

                DataGridView1.Rows(k).Cells(7).Value = rd2(7)
                imp2 = (rd2(4) * rd2(5)) - rd2(7) + ((rd2(4) * rd2(5)) - rd2(7)) * rd2(6)

                ' Any column 7 value other than zero, also one between 0 and 1 such as 0,50, takes
                ' this branch.
                If DataGridView1.Rows(k).Cells(7).Value <> 0 Then
                    Dim qameno As Double = imp1
                    Dim ritenuta As Double = DataGridView1.Rows(k).Cells(7).Value
                    Dim qta As Double = DataGridView1.Rows(k).Cells(1).Value
                    ' Ali is the rate as a whole percent, because converting the Double to Integer
                    ' rounds it.
                    Dim Ali As Integer = (aliquota * 100)

                    Dim objs As Object = 0
                    objs = System.Math.Round(System.Math.Round(qameno * qta - ritenuta, 2, MidpointRounding.AwayFromZero) * Ali / 100, 2, MidpointRounding.AwayFromZero)
                    Dim obj As Object
                    ' This equals (quantity × price − column 7) × (1 + Ali/100), rounded once. For
                    ' example, price 100, quantity 2, column 7 amount 20 and Ali 22 give (100 + 90
                    ' × 0,22) × 2 − 20 = 219,6.
                    obj = System.Math.Round(((qameno + (qameno - ritenuta / qta) * Ali / 100) * qta) - ritenuta, 2, MidpointRounding.AwayFromZero)
                    DataGridView1.Rows(k).Cells(8).Value = obj

                Else
                    Dim Ali As Integer = (aliquota * 100)
                    ' With a zero column 7, the gross unit price is rounded before it is
                    ' multiplied by quantity. Price 10,01, Ali 22 and quantity 3 give 12,21 × 3 =
                    ' 36,63, not the 36,64 that rounding the full product would give.
                    DataGridView1.Rows(k).Cells(8).Value = (System.Math.Round(imp1 + (imp1 * (Ali / 100)) - DataGridView1.Rows(k).Cells(7).Value, 2, MidpointRounding.AwayFromZero)) * DataGridView1.Rows(k).Cells(1).Value 'qui imp a pagare
                End If


                ' z defaults to 0, so a rate that matches none of FIVA1 to FIVA4 is added into the
                ' first row of grid 2.
                Dim z As Integer = 0
                'riempio griglia 2
                Select Case DataGridView1.Rows(k).Cells(6).Value.ToString 'qui prende lo iva
                    Case FIVA1
                        z = 0
                        imp = FIVA1
                    Case FIVA2
                        z = 1
                        imp = FIVA2
                    Case FIVA3
                        z = 2
                        imp = FIVA3
                    Case FIVA4
                        z = 3
                        imp = FIVA4
                End Select
                ' Each rate row keeps running totals: cell 0 adds the line's taxable total, cell 2
                ' the column 7 amount and cell 3 the gross amount, while cell 1 is not written
                ' here. Totals already in the grid are comma-padded strings from the previous
                ' sistemadecimaliLOAD call; Object addition of a string and a number converts the
                ' string under the current culture, and an empty cell counts as zero.
                DataGridView2.Rows(z).Cells(0).Value = (DataGridView2.Rows(z).Cells(0).Value + DataGridView1.Rows(k).Cells(5).Value) * 1
                DataGridView2.Rows(z).Cells(2).Value = DataGridView2.Rows(z).Cells(2).Value + DataGridView1.Rows(k).Cells(7).Value * 1
                DataGridView2.Rows(z).Cells(3).Value = (DataGridView2.Rows(z).Cells(3).Value + DataGridView1.Rows(k).Cells(8).Value) * 1
                'cella griglia 3 imponibile
                DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + DataGridView1.Rows(k).Cells(7).Value * 1  ' spese che non gestiamo
                ' Grid 3 keeps the grand totals over all lines: cell 0 sums the column 7 amounts
                ' and cell 1 sums the gross amounts.
                DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + DataGridView1.Rows(k).Cells(8).Value * 1

                ' Formatting comes after this line has been added to the totals, because it
                ' replaces the row's numeric cells with padded strings.
                sistemadecimaliLOAD(k)
            Next

            rd2.Close()

        Else
            'non ha righe
        End If

error_handler:
        ' An error stops the remaining lines and is reported here, not passed back, so
        ' riempifattura carries on after the call.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Now.Day.ToString & "/" & Now.Month.ToString() & "/" & Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Pads values to two decimals with a comma as the decimal mark and stores them back as
    ''' strings. It covers cells 4, 5, 7 and 8 of line row riga, cells 0, 2 and 3 of all four grid 2
    ''' rows, and both cells of the grid 3 row.
    ''' </summary>
    Private Sub sistemadecimaliLOAD(ByVal riga As Integer)
        Dim appo As Object = ""
        Dim st As String = ""
        ' Reading a numeric cell into a String converts it with the current culture, so the comma
        ' checks assume a culture whose decimal mark is a comma.
        st = DataGridView1.Rows(riga).Cells(4).Value
        ' With exactly one comma, one digit after it gets "0" (25,5 becomes 25,50), no digit gets
        ' "00" (25, becomes 25,00), and two or more digits are left alone. With no comma, or more
        ' than one, ",00" is appended, so 25 becomes 25,00 and an empty cell becomes ",00". Values
        ' already padded stay as they are on repeated calls.
        If UBound(Split(st, ",")) = 1 Then
            If InStrRev(st, ",") = Len(st) - 1 Then
                appo = "0"
            ElseIf InStrRev(st, ",") = Len(st) Then
                appo = "00"
            Else
                appo = ""
            End If
        Else
            appo = ",00"
        End If
        DataGridView1.Rows(riga).Cells(4).Value = st & appo
        appo = ""
        st = ""
        st = DataGridView1.Rows(riga).Cells(5).Value
        If UBound(Split(st, ",")) = 1 Then
            If InStrRev(st, ",") = Len(st) - 1 Then
                appo = "0"
            ElseIf InStrRev(st, ",") = Len(st) Then
                appo = "00"
            Else
                appo = ""
            End If
        Else
            appo = ",00"
        End If
        DataGridView1.Rows(riga).Cells(5).Value = st & appo
        appo = ""
        st = ""
        ' Cell 7 and then cell 8 follow the same padding rule.
        st = DataGridView1.Rows(riga).Cells(7).Value
        If UBound(Split(st, ",")) = 1 Then
            If InStrRev(st, ",") = Len(st) - 1 Then
                appo = "0"
            ElseIf InStrRev(st, ",") = Len(st) Then
                appo = "00"
            Else
                appo = ""
            End If
        Else
            appo = ",00"
        End If
        DataGridView1.Rows(riga).Cells(7).Value = st & appo
        appo = ""
        st = ""
        st = DataGridView1.Rows(riga).Cells(8).Value
        If UBound(Split(st, ",")) = 1 Then
            If InStrRev(st, ",") = Len(st) - 1 Then
                appo = "0"
            ElseIf InStrRev(st, ",") = Len(st) Then
                appo = "00"
            Else
                appo = ""
            End If
        Else
            appo = ",00"
        End If
        DataGridView1.Rows(riga).Cells(8).Value = st & appo
        appo = ""
        Dim corric As Integer = 0
        st = ""
        Dim corrcb As Integer = 0
        ' All four grid 2 rows are padded on every call, not only the row this line was added to,
        ' so rate rows with no lines hold ",00".
        Do While corric < 4
            corrcb = 0
            Do While corrcb < 4
                ' Column 1 is skipped, matching riempirighefattura, which never writes it.
                Select Case corrcb
                    Case 1
                    Case Else
                        st = DataGridView2.Rows(corric).Cells(corrcb).Value
                        appo = ""
                        If UBound(Split(st, ",")) = 1 Then
                            If InStrRev(st, ",") = Len(st) - 1 Then
                                appo = "0"
                            ElseIf InStrRev(st, ",") = Len(st) Then
                                appo = "00"
                            Else
                                appo = ""
                            End If
                        Else
                            appo = ",00"
                        End If
                        DataGridView2.Rows(corric).Cells(corrcb).Value = st & appo
                End Select
                corrcb = corrcb + 1
            Loop
            corric = corric + 1
        Loop
        st = ""
        corric = 0
        ' Both grid 3 totals in row 0 get the same padding.
        Do While corric < 2
            st = DataGridView3.Rows(0).Cells(corric).Value
            appo = ""
            If UBound(Split(st, ",")) = 1 Then
                If InStrRev(st, ",") = Len(st) - 1 Then
                    appo = "0"
                ElseIf InStrRev(st, ",") = Len(st) Then
                    appo = "00"
                Else
                    appo = ""
                End If
            Else
                appo = ",00"
            End If
            DataGridView3.Rows(0).Cells(corric).Value = st & appo
            corric = corric + 1
        Loop

    End Sub


    ''' <summary>
    ''' Reloads the customer fields for the selected invoice, as riempifattura does, and also sets
    ''' the heading radio buttons from Intestazione.
    ''' </summary>
    Private Sub riempicampicliente()
        'riempio i campi cliente


        On Error GoTo error_handler
        Dim q As New OleDbCommand
        Dim intCampione As Integer

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        q.Connection = objConnection


        ' The invoice ID is looked up again from the combo boxes rather than passed in, so they
        ' must still hold the same invoice.
        Dim query11 As String = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione=?)"
        Dim cmd11 As New OleDbCommand(query11, objConnection)
        cmd11.Parameters.AddWithValue("@Numero", CInt(ComboBox7.Text))
        cmd11.Parameters.AddWithValue("@Anno", CInt(ComboBox1.Text))
        cmd11.Parameters.AddWithValue("@Numerazione", ComboBox10.Text)
        Dim rd11 As OleDbDataReader = cmd11.ExecuteReader
        rd11.Read()
        intCampione = rd11(0)
        rd11.Close()

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()


        Dim query33 As String = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteFattura WHERE Fattura=" & intCampione & "" + ""
        Dim cmd33 As New OleDbCommand(query33, objConnection)
        Dim rd33 As OleDbDataReader = cmd33.ExecuteReader
        rd33.Read()

        ' TextBox20, TextBox19 and TextBox21 are written before the Intestazione check, because
        ' their TextChanged handlers may force a radio button and the check below must have the
        ' last word.
        TextBox20.Text = rd33(0).ToString
        TextBox19.Text = rd33(1).ToString
        TextBox21.Text = rd33(2).ToString
        TextBox3.Text = rd33(6).ToString
        TextBox4.Text = rd33(3).ToString
        TextBox5.Text = rd33(4).ToString
        TextBox7.Text = rd33(5).ToString
        TextBox18.Text = rd33(9).ToString
        TextBox8.Text = rd33(7).ToString
        TextBox9.Text = rd33(8).ToString
        TextBox22.Text = rd33(10).ToString
        ' 'R' checks RadioButton1; any other value, including an empty one, checks RadioButton2.
        If rd33(11).ToString = "R" Then

            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If

        rd33.Close()

error_handler:
        ' The report and log line match riempifattura's, and an error here can leave the customer
        ' fields partly filled.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Now.Day.ToString & "/" & Now.Month.ToString() & "/" & Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub


    ''' <summary>
    ''' Runs on each new customer selection, including the one riempifattura makes. It enables
    ''' Button3 and loads the chosen customer through riempidaticlienti.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        Button3.Enabled = True
        riempidaticlienti()
        ' And evaluates both sides, and either an empty grid 1 or an empty ComboBox4, filled from
        ' Pagamento, disables Button6.
        If DataGridView1.RowCount > 0 And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If


    End Sub

    Private Sub ComboBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.TextChanged
    End Sub

    ''' <summary>
    ''' Offers the heading choice only when RagSociale, Cognome and Nome are all filled, by showing
    ''' PictureBox3, Label28 and both radio buttons. With RagSociale but a missing Cognome or Nome,
    ''' the controls are hidden and RadioButton1 is forced; with no RagSociale, they are hidden and
    ''' RadioButton2 is forced. TextBox19_TextChanged repeats this rule, so change both together.
    ''' </summary>
    Private Sub TextBox20_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox20.TextChanged

        If TextBox20.Text <> "" And TextBox19.Text <> "" And TextBox21.Text <> "" Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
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
        ' controlloradiobutton runs in every case, once the radio state has been set.
        controlloradiobutton()

    End Sub

    ''' <summary>
    ''' Applies the same rule as TextBox20_TextChanged when Cognome changes. During loading
    ''' TextBox19 is written after TextBox20, so this run sees the new RagSociale and Cognome but
    ''' the previous Nome.
    ''' </summary>
    Private Sub TextBox19_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox19.TextChanged
        If TextBox20.Text <> "" And TextBox19.Text <> "" And TextBox21.Text <> "" Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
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

        controlloradiobutton()

    End Sub



#End Region

End Class
