Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Net.Mail
Imports Microsoft.Office.Interop.Word
Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads the client whose key is in ID into the form's controls, reading the Anagrafica row by
    ''' column position rather than by name, then shows or creates the client's fidelity card code.
    ''' Because fields are read by index, the column order of Anagrafica must match these positions,
    ''' and salvamodificheanagarafica writes the same fields back by name.
    ''' </summary>
    Private Sub riempicampianagrafica()
        ' State 0 is ConnectionState.Closed, so the shared connection is opened only when needed
        ' and is left open afterwards for the other methods.
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        Dim Query As String = "SELECT * FROM Anagrafica WHERE ID=" & ID & ""
        Dim objAdapter As OleDbCommand
        objAdapter = New OleDbCommand(Query, objConnection)
        Dim dr As OleDb.OleDbDataReader = objAdapter.ExecuteReader
        ' Only the first row is read; ID is the table key, so at most one row is expected.
        dr.Read()

        TextBox35.Text = dr(0)
        TextBox18.Text = dr(1).ToString
        TextBox1.Text = dr(2).ToString
        TextBox2.Text = dr(3).ToString
        TextBox3.Text = dr(12).ToString
        DateTimePicker1.Value = dr(5)
        TextBox5.Text = dr(21).ToString
        TextBox6.Text = dr(24).ToString
        ' Columns 26 to 29 are concatenated into one text box; on save the text is split back into
        ' up to four pieces of 250 characters for Nota1 to Nota4.
        TextBox9.Text = dr(26).ToString + dr(27).ToString + dr(28).ToString + dr(29).ToString

        ' If the first mail column is empty, the second one is shown instead, so TextBox34 and
        ' TextBox49 can both end up holding column 19.
        TextBox34.Text = dr(18).ToString
        If TextBox34.Text = "" Then
            TextBox34.Text = dr(19).ToString
        End If
        TextBox39.Text = dr(4).ToString
        TextBox41.Text = dr(13).ToString
        TextBox42.Text = dr(14).ToString
        TextBox43.Text = dr(15).ToString
        TextBox44.Text = dr(32).ToString
        TextBox45.Text = dr(17).ToString
        TextBox48.Text = dr(25).ToString
        TextBox49.Text = dr(19).ToString
        ' Column 45 may not exist in every table layout; reading a missing ordinal throws, and the
        ' box then gets "0".
        Try
            TextBox50.Text = dr(45).ToString
        Catch ex As Exception
            TextBox50.Text = "0"
        End Try

        ' Only the value "P" selects RadioButton3; any other value, including an empty one,
        ' selects RadioButton4, which is saved back as "D".
        If dr(33) = "P" Then
            RadioButton3.Checked = True
        Else : RadioButton4.Checked = True
        End If

        ' Non-numeric or empty numeric columns fall back to a default so the NumericUpDown is
        ' never given text; only column 35 defaults to 1, the others to 0.
        If IsNumeric(dr(34)) Then
            NumericUpDown3.Value = dr(34)
        Else
            NumericUpDown3.Value = 0
        End If


        If IsNumeric(dr(35)) Then
            NumericUpDown2.Value = dr(35)
        Else
            NumericUpDown2.Value = 1
        End If

        If IsNumeric(dr(38)) Then
            NumericUpDown5.Value = dr(38)
        Else
            NumericUpDown5.Value = 0
        End If

        If IsNumeric(dr(39)) Then
            NumericUpDown7.Value = dr(39)
        Else
            NumericUpDown7.Value = 0
        End If
        TextBox47.Text = dr(41).ToString
        ' Only the exact text "SI" ticks the box, and saving writes "SI" or "NO" back to Mandato.
        If dr(42).ToString = "SI" Then
            CheckBox8.Checked = True
        Else : CheckBox8.Checked = False
        End If
        dr.Close()


        ' IDCliente is compared as text here, unlike Anagrafica's numeric ID.
        Query = "SELECT count(*) FROM TessereFidelity WHERE IDCliente='" & ID.ToString & "'"
        Dim dd = New OleDbCommand(Query, objConnection)
        Dim dddr As OleDb.OleDbDataReader = dd.ExecuteReader
        dddr.Read()
        Dim kk
        kk = dddr.Item(0)
        dddr.Close()
        ' With at least one card the first code returned is shown; with none, a new code is
        ' generated and TESSERA = 0 plus a red label mark it as not yet stored, so
        ' SaveModificheCliente will insert it.
        If kk > 0 Then
            Query = "SELECT Codice FROM TessereFidelity WHERE IDCliente='" & ID.ToString & "'"
            Dim t = New OleDbCommand(Query, objConnection)
            Dim tr As OleDb.OleDbDataReader = t.ExecuteReader
            tr.Read()

            TextBox28.Text = tr(0).ToString
            tr.Close()
        Else
            Call generaTessera()
            TESSERA = 0
            Label36.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Finds the next free card code: starting from the highest stored code, or from 1100000000000
    ''' when the table is empty, it counts upward until a 13-digit number has a correct check digit
    ''' and is not already in TessereFidelity, then puts it in TextBox28.
    ''' </summary>
    Private Sub generaTessera()
        Dim checkdigit As Integer
        Dim cd As Integer

        Dim somma1 As Integer
        Dim somma2 As Integer
        Dim somma3 As Integer
        Dim m As Integer
        Dim num As Long
        Dim num1 As Long = 1100000000000
        ' Indexes 1 to 13 hold the digits from left to right; index 0 is not used.
        Dim cf(13) As Integer
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        Dim ggg
        ggg = "SELECT count(*) FROM TessereFidelity"
        Dim vvv = New OleDbCommand(ggg, objConnection)
        Dim rrr As OleDb.OleDbDataReader = vvv.ExecuteReader
        rrr.Read()
        Dim kkr = rrr.Item(0)
        rrr.Close()
        ' MAX(Codice) is converted to Long, so the stored codes must be numeric text of at least
        ' 13 digits for the digit loop below.
        If kkr > 0 Then
            ggg = "SELECT MAX(Codice) FROM TessereFidelity"
            Dim vvvv = New OleDbCommand(ggg, objConnection)
            Dim rrrr As OleDb.OleDbDataReader = vvvv.ExecuteReader
            rrrr.Read()
            num1 = rrrr.Item(0)
            rrrr.Close()
        End If

        ' The loop bound is driven by hand: each rejected number sets n back to 0 so the loop
        ' keeps going, and success sets n to 3 so Next ends it.
        For n As Integer = 0 To 3
            num = num1
            For r As Integer = 1 To 13
                cf(r) = Int(num.ToString.Chars(r - 1).ToString())
            Next

            ' Digits in odd positions 1 to 11 are added with weight 1 and those in even positions
            ' 2 to 12 with weight 3; the check digit is the smallest i from 0 to 9 that makes the
            ' total plus i a multiple of 10.
            somma1 = cf(1) + cf(3) + cf(5) + cf(7) + cf(9) + cf(11)
            somma2 = cf(2) + cf(4) + cf(6) + cf(8) + cf(10) + cf(12)
            somma3 = 3 * somma2 + somma1

            ' Example: for 1100000000000, somma1 = 1 and somma2 = 1, so somma3 = 4, and i = 6
            ' gives 10, so cd = 6; the last digit is 0, so the number is rejected and counting
            ' goes on until 1100000000006, whose last digit matches.
            For i As Integer = 0 To 10
                Math.DivRem(somma3 + i, 10, m)
                If m = 0 Then
                    cd = i

                    Exit For
                End If
            Next
            checkdigit = cd


            If checkdigit = cf(13) Then
                ' controlloESISTENZA returns 1 when the code is not yet used, so 1 means the
                ' number can be taken.
                If controlloESISTENZA(num) = 1 Then
                    TextBox28.Text = num
                    n = 3
                Else : num1 = num1 + 1
                    n = 0
                End If
            Else
                num1 = num1 + 1
                n = 0

            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns 1 when no card in TessereFidelity has this code and 0 when at least one does; the
    ''' value is compared as quoted text.
    ''' </summary>
    Function controlloESISTENZA(ByVal numero)
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        Dim rigaSQL As String
        ' The number is turned into text and any single quote is doubled before it is placed
        ' inside the quoted literal.
        rigaSQL = "SELECT count(*) FROM TessereFidelity WHERE Codice='" & Replace(numero & "", "'", "''") & "'"
        Dim valoreDiRitorno
        Dim vvv = New OleDbCommand(rigaSQL, objConnection)
        Dim rrr As OleDb.OleDbDataReader = vvv.ExecuteReader
        rrr.Read()
        valoreDiRitorno = rrr.Item(0)
        rrr.Close()
        ' Any count above zero, including duplicates, gives 0.
        If valoreDiRitorno > 0 Then
            controlloESISTENZA = 0
        Else : controlloESISTENZA = 1
        End If
    End Function
    ''' <summary>
    ''' Same check as controlloESISTENZA but against the CODBAR column of Bollettini: 1 when the
    ''' barcode is not present, 0 when it is.
    ''' </summary>
    Function controlloESISTENZABollettini(ByVal numero)
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        Dim rigaSQL As String
        rigaSQL = "SELECT count(*) FROM Bollettini WHERE CODBAR='" & Replace(numero & "", "'", "''") & "'"
        Dim valoreDiRitorno
        Dim vvv = New OleDbCommand(rigaSQL, objConnection)
        Dim rrr As OleDb.OleDbDataReader = vvv.ExecuteReader
        rrr.Read()
        valoreDiRitorno = rrr.Item(0)
        rrr.Close()
        If valoreDiRitorno > 0 Then
            controlloESISTENZABollettini = 0
        Else : controlloESISTENZABollettini = 1
        End If
    End Function

    ''' <summary>
    ''' Saves the client and then sets Modifiche to 0 to record that the form holds no pending
    ''' changes.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        SaveModificheCliente()
        Modifiche = 0

    End Sub
    ''' <summary>
    ''' Updates the client record first; a card code generated on load is inserted only once, after
    ''' which TESSERA = 1 and the black label stop it from being inserted again.
    ''' </summary>
    Private Sub SaveModificheCliente()
        Call salvamodificheanagarafica()
        If TESSERA = 0 Then
            Call salvatessera()
            Label36.ForeColor = Color.Black
            TESSERA = 1
        End If
    End Sub
    ''' <summary>
    ''' Inserts the code shown in TextBox28 as a card for the current client, dated today, with the
    ''' four note columns empty.
    ''' </summary>
    Private Sub salvatessera()
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        Dim query

        query = "INSERT INTO TessereFidelity (Codice,IDCliente,DataIN,note1,note2,note3,note4) VALUES "

        ' The date is built as month/day/year between # signs, the date literal form Access
        ' expects whatever the local culture.
        query &= ("('" & TextBox28.Text.Replace("'", "''") & "','" & ID & "'" & ",#" & System.DateTime.Today.Month & "/" & System.DateTime.Today.Day & "/" & System.DateTime.Today.Year & "#" & ",'','','','')")

        Dim objAdapter As OleDbCommand
        objAdapter = New OleDbCommand(query, objConnection)
        objAdapter.ExecuteScalar()

    End Sub
    ''' <summary>
    ''' Writes the form's fields back to the Anagrafica row of the current client, adds a log row to
    ''' Operazioni naming the user from Principale, and tells the user when done.
    ''' </summary>
    Private Sub salvamodificheanagarafica()
        Dim note(3), datainizio, Query, DittaSocPriv As String
        Dim Nch1, Nch2, Nch3, Nch4 As String
        Dim nominoteIN As String


        note(0) = ""
        note(1) = ""
        note(2) = ""
        note(3) = ""
        DittaSocPriv = "P"
        'Switch nome note
        For z As Integer = 0 To 3
            ' Example: 600 characters give note(0) = 0–249, note(1) = 250–499 and note(2) =
            ' 500–599, leaving note(3) empty; text of exactly 250 characters goes whole into
            ' note(0), and anything past 1000 characters is not stored.
            If TextBox9.Text.Length - (250 * z) > 250 Then
                note(z) = TextBox9.Text.Substring(250 * z, 250).Replace("'", "''")

            Else
                note(z) = TextBox9.Text.Substring(250 * z, (TextBox9.Text.Length - (250 * z))).Replace("'", "''")
                Exit For
            End If
        Next
        ' RadioButton4 stores "D"; otherwise the value stays "P", matching how
        ' riempicampianagrafica reads column 33.
        If RadioButton4.Checked = True Then
            DittaSocPriv = "D"
        End If


        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        ' These text boxes are escaped in place so the UPDATE below can use their Text directly;
        ' the escaping is undone after the command runs, so this order must be kept.
        TextBox1.Text = TextBox1.Text.Replace("'", "''")
        TextBox18.Text = TextBox18.Text.Replace("'", "''")
        TextBox2.Text = TextBox2.Text.Replace("'", "''")
        TextBox3.Text = TextBox3.Text.Replace("'", "''")

        ' Only the date part of the picker is used, written month/day/year for the #...# literal.
        datainizio = DateTimePicker1.Value.Date.Month & "/" & DateTimePicker1.Value.Date.Day & "/" & DateTimePicker1.Value.Date.Year
        TextBox5.Text = TextBox5.Text.Replace("'", "''")
        TextBox6.Text = TextBox6.Text.Replace("'", "''")
        TextBox34.Text = TextBox34.Text.Replace("'", "''")

        ' A non-numeric value is replaced by "0,00" both in the box and in ValoreRifDU.
        If IsNumeric(TextBox50.Text) = False Then
            TextBox50.Text = "0,00"
        End If
        Nch1 = TextBox39.Text.Replace("'", "''")
        Nch2 = TextBox42.Text.Replace("'", "''")
        Nch3 = TextBox41.Text.Replace("'", "''")
        Nch4 = TextBox43.Text.Replace("'", "''")
        nominoteIN = TextBox44.Text.Replace("'", "''")

        ' Mandato is stored as the text "SI" or "NO", the same values read back on load.
        Dim Mandato As String = "NO"
        If CheckBox8.Checked = True Then
            Mandato = "SI"
        End If

        ' Ettari, EttariBio and EttariInd are written as quoted text while Comuni is written as a
        ' bare number, and the row is chosen by the numeric ID.
        Query = "UPDATE Anagrafica SET RagioneSociale='" & TextBox18.Text & "',Cognome='" & TextBox1.Text & "',Nome='" & TextBox2.Text & "',DomCitta='" & TextBox3.Text & "',DataNascita=#" & datainizio & "#,Tel2='" & TextBox5.Text & "',Cell1='" & TextBox6.Text & "',Cell2='" & TextBox48.Text.Replace("'", "''") & "',Nota1='" & note(0) & "',Nota2='" & note(1) & "',Nota3='" & note(2) & "',Nota4='" & note(3) & "',Mail1='" & TextBox34.Text & "',Mail2='" & TextBox49.Text.Replace("'", "''") & "',Codicefiscale='" & Nch1 & "',DomVia='" & Nch3 & "',DomN='" & Nch2 & "',DomCap='" & Nch4 & "',DomProvincia='" & nominoteIN & "',DittaPrivato='" & DittaSocPriv & "',Piva='" & TextBox45.Text.Replace("'", "''") & "',Ettari='" & NumericUpDown3.Value & "',Comuni=" & NumericUpDown2.Value & ",EttariBio='" & NumericUpDown5.Value & "',EttariInd='" & NumericUpDown7.Value & "',Tipologia='" & TextBox29.Text.Replace("'", "''") & "',Mandato='" & Mandato & "',ValoreRifDU='" & TextBox50.Text & "' WHERE ID=" & ID & ""

        Dim objCommand As New OleDbCommand(Query, objConnection)
        objCommand.ExecuteScalar()


        ' Turns each doubled quote back into a single one, so the user sees the text as typed.
        TextBox1.Text = TextBox1.Text.Replace("''", "'")
        TextBox18.Text = TextBox18.Text.Replace("''", "'")
        TextBox2.Text = TextBox2.Text.Replace("''", "'")
        TextBox3.Text = TextBox3.Text.Replace("''", "'")
        TextBox5.Text = TextBox5.Text.Replace("''", "'")
        TextBox6.Text = TextBox6.Text.Replace("''", "'")
        TextBox34.Text = TextBox34.Text.Replace("''", "'")


        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        ' The user name comes from a text box on the main form Principale and is escaped before
        ' being stored.
        Dim nUTENTE As String = Principale.TextBox6.Text
        nUTENTE = nUTENTE.Replace("'", "''")
        TextBox1.Text = TextBox1.Text.Replace("'", "''")
        TextBox2.Text = TextBox2.Text.Replace("'", "''")
        ' Date is stored as text and the time as hour:minute without zero padding, for example 9:5
        ' for five past nine.
        Query = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Modificati, da scheda, i dati del Cliente: " & TextBox1.Text & " " & TextBox2.Text & "','" & nUTENTE & "');"
        Dim objCommand22 As New OleDbCommand(Query, objConnection)
        objCommand22.ExecuteScalar()
        ' Undoes the second escaping of the name boxes done just before the log insert.
        TextBox1.Text = TextBox1.Text.Replace("''", "'")
        TextBox2.Text = TextBox2.Text.Replace("''", "'")

        MsgBox("I dati del cliente sono stati modificati.")
    End Sub

    Private Sub Button5s_Click(sender As Object, e As EventArgs) Handles Button5s.Click
        Call stampa()
    End Sub
    ''' <summary>
    ''' Shows the StampaTessera form as an MDI child of Principale.
    ''' </summary>
    Private Sub stampa()
        StampaTessera.MdiParent = Principale
        StampaTessera.Show()
    End Sub

    Private Sub Button1s_Click(sender As Object, e As EventArgs) Handles Button1s.Click
        Call Mostra()
    End Sub
    ''' <summary>
    ''' Rebuilds the history grid from scratch and shows how many rows were found.
    ''' </summary>
    Private Sub Mostra()
        DataGridView1.Rows.Clear()
        Call Riempilista()
        Label7.Text = "Elementi trovati : " & DataGridView1.RowCount
    End Sub
    ''' <summary>
    ''' Fills DataGridView1 with the current client's StatisticheClienti rows between the two
    ''' pickers, newest first, resolving each row's item name, price and employee through separate
    ''' lookups.
    ''' </summary>
    Private Sub Riempilista()
        Dim query As String
        Dim datainizioN, datafineN, CheckX As String
        Dim datafinale1 As Date
        Dim datafinale2 As Date
        CheckX = ""
        ' The range is widened by one day on each side because the query uses strict > and <, so
        ' both picked days are included.
        datafinale1 = DateTimePicker2.Value.AddDays(-1)
        datafinale2 = DateTimePicker3.Value.AddDays(1)
        datainizioN = datafinale1.Month & "/" & datafinale1.Day & "/" & datafinale1.Year
        datafineN = datafinale2.Month & "/" & datafinale2.Day & "/" & datafinale2.Year

        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        ' Only the "Amministratore" user sees every row; other users see only rows whose Checkx is
        ' 'NO'.
        If Principale.TextBox1.Text = "Amministratore" Then
            CheckX = ""
        Else
            CheckX = " AND Checkx='NO'"
        End If

        query = "SELECT count(*) FROM StatisticheClienti WHERE IDCliente='" & ID & "' AND (DATA>#" & datainizioN & "# AND DATA<#" & datafineN & "#)" & CheckX
        Dim dd = New OleDbCommand(query, objConnection)
        Dim ddr As OleDb.OleDbDataReader = dd.ExecuteReader
        ddr.Read()
        Dim kk As Integer = ddr.Item(0)
        ddr.Close()
        ' Rows are added in bulk from the count, and then exactly that many rows are read, so the
        ' count and the SELECT must use the same filter.
        If kk > 0 Then
            DataGridView1.Rows.Add(kk)
            Dim pp As Integer = 0

            query = "SELECT * FROM StatisticheClienti WHERE IDCliente='" & ID & "' AND (DATA>#" & datainizioN & "# AND DATA<#" & datafineN & "#)" & CheckX & " ORDER BY DATA DESC"
            Dim x = New OleDbCommand(query, objConnection)
            Dim xr As OleDb.OleDbDataReader = x.ExecuteReader
            Dim jjr, kr, zr, kkkr, yr As OleDb.OleDbDataReader
            Try
            For i As Integer = 0 To kk - 1
                xr.Read()
                DataGridView1.Item(0, i).Value = xr.Item(0)
                ' A numeric value in column 3 points to a ServiziOLD service and one in column 4
                ' to a Table20 item; if both are numeric, the second lookup overwrites the name
                ' and price.
                If Integer.TryParse(xr(3).ToString, pp) Then
                    query = "SELECT Descrizione,Prezzo FROM ServiziOLD WHERE ID=" & xr(3) & ""
                    Dim jj = New OleDbCommand(query, objConnection)
                    jjr = jj.ExecuteReader
                    jjr.Read()
                    ' An empty column 6 means the row is not part of a package, so the price is
                    ' computed from the row's own percentages.
                    If xr(6).ToString = "" Then
                        query = "SELECT count(*) FROM ServiziOLD WHERE ID=" & xr(3) & ""
                        Dim v = New OleDbCommand(query, objConnection)
                        Dim vr As OleDb.OleDbDataReader = v.ExecuteReader
                        vr.Read()
                        Dim vvvv As Integer = vr(0)
                        vr.Close()
                        If vvvv > 0 Then
                            DataGridView1.Item(1, i).Value = jjr(0).ToString
                            ' Price is column 8 × (P − P×c11/100 + (P×c11/100)×c10/100); for
                            ' example P = 100, c11 = 20, c10 = 50 and column 8 = 2 give (100 − 20
                            ' + 10) × 2 = 180.
                            DataGridView1.Item(5, i).Value = xr(8) * ((jjr(1) - ((jjr(1) / 100) * xr(11))) + (((jjr(1) / 100) * xr(11) / 100) * xr(10)))
                        Else
                            DataGridView1.Item(1, i).Value = "Servizio rimosso"
                            DataGridView1.Item(5, i).Value = 0
                        End If


                    Else
                        ' Package rows are priced by the package's Modo: "ABBOMANENTO" gives 0 and
                        ' "SCONTO" gives column 8 × (P − P×Sconto/100); any other Modo leaves name
                        ' and price empty.
                        query = "SELECT Modo,Prezzo,Sconto FROM Pacchetti WHERE ID=" & xr(6) & ""
                        Dim k = New OleDbCommand(query, objConnection)
                        kr = k.ExecuteReader
                        kr.Read()
                        If Not jjr.HasRows Then
                            DataGridView1.Item(1, i).Value = "Servizio rimosso"
                            DataGridView1.Item(5, i).Value = 0
                        Else
                        Select Case kr(0)
                            Case "ABBOMANENTO"
                                DataGridView1.Item(1, i).Value = jjr(0).ToString
                                DataGridView1.Item(5, i).Value = 0
                            Case "SCONTO"
                                DataGridView1.Item(1, i).Value = jjr(0).ToString
                                DataGridView1.Item(5, i).Value = xr(8) * (jjr(1) - ((jjr(1) / 100) * kr(2)))
                        End Select
                        End If
                        kr.Close()
                        ' Green marks a row that belongs to a package, and the admin colouring
                        ' below relies on it.
                        DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                    End If

                    jjr.Close()
                    DataGridView1.Item(4, i).Value = xr(8)
                End If

                If Integer.TryParse(xr(4).ToString, pp) Then
                    query = "SELECT CampoA3,CampoV2 FROM Table20 WHERE Codice='" & xr(4).ToString & "'"
                    Dim z = New OleDbCommand(query, objConnection)
                    zr = z.ExecuteReader
                    zr.Read()
                    ' Same pricing rules as the service branch, using CampoV2 of Table20 as the
                    ' base price.
                    If xr(6).ToString = "" Then
                        DataGridView1.Item(1, i).Value = zr(0).ToString
                        DataGridView1.Item(5, i).Value = xr(8) * ((zr(1) - ((zr(1) / 100) * xr(11))) + (((zr(1) / 100) * xr(11) / 100) * xr(10)))
                    Else
                        query = "SELECT Modo,Prezzo,Sconto FROM Pacchetti WHERE ID=" & xr(6) & ""
                        Dim kkk = New OleDbCommand(query, objConnection)
                        kkkr = kkk.ExecuteReader
                        kkkr.Read()
                        Select Case kkkr(0)
                            Case "ABBOMANENTO"
                                DataGridView1.Item(1, i).Value = zr(0).ToString
                                DataGridView1.Item(5, i).Value = 0
                            Case "SCONTO"
                                DataGridView1.Item(1, i).Value = zr(0).ToString
                                DataGridView1.Item(5, i).Value = xr(8) * (zr(1) - ((zr(1) / 100) * kkkr(2)))
                        End Select
                        kkkr.Close()
                        DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                    End If

                    zr.Close()
                    DataGridView1.Item(4, i).Value = xr(8)
                End If
                ' Column 5 holds the employee's ID, shown in grid column 3 as surname and name.
                query = "SELECT Cognome, Nome FROM Dipendenti WHERE ID=" & xr(5) & ""
                Dim y = New OleDbCommand(query, objConnection)
                yr = y.ExecuteReader
                yr.Read()
                DataGridView1.Item(3, i).Value = yr(0).ToString & " " & yr(1).ToString

                yr.Close()
                ' For the administrator, rows with column 9 equal to "SI" are recoloured: blue if
                ' they were green, red otherwise.
                If Principale.TextBox1.Text = "Amministratore" And xr(9).ToString = "SI" Then
                    If DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Green Then
                        DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Blue

                    Else
                        DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    End If

                End If
            Next
            Finally
                xr.Close()
                ' Any lookup reader still open after an exception is closed; readers never created
                ' are still Nothing and are skipped.
                For Each r As OleDb.OleDbDataReader In {jjr, kr, zr, kkkr, yr}
                    If r IsNot Nothing AndAlso Not r.IsClosed Then r.Close()
                Next
            End Try
        End If

    End Sub

    ''' <summary>
    ''' When the form is first shown, it loads the client's data and then sets NumericUpDown13 to
    ''' last year.
    ''' </summary>
    Private Sub SchedaCliente_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ShowMostra()
        NumericUpDown13.Value = System.DateTime.Today.Year - 1
    End Sub
    ''' <summary>
    ''' Does nothing when ID is 0; for any other ID it fills the grid, hides the card controls and
    ''' runs each loader in turn, setting the year selectors to the current year along the way.
    ''' </summary>
    Private Sub ShowMostra()
        If ID <> 0 Then
            Call Mostra()
            PictureBox4.Visible = False
            Label36.Visible = False
            TextBox28.Visible = False
            Button5s.Visible = False
            Call cercaSituazioneGlob()
            NumericUpDown1.Value = System.DateTime.Now.Year
            Call riempiserviziCliente()
            Call riempibollettini()
            Call riempicomboIntestazioni()
            Call ControlloModuloSMS()
            NumericUpDown4.Value = System.DateTime.Today.Year
            Call CaricaSituazioneSian()
            Call CaricaParametriBiologico()
            NumericUpDown12.Value = System.DateTime.Today.Year

        End If
    End Sub


End Class
