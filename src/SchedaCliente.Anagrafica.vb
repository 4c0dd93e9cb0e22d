Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

    Private Sub riempicampianagrafica()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSql As String
        StrSql = "SELECT * FROM Anagrafica WHERE ID=" & ID & ""
        Dim objread As OleDb.OleDbDataReader
        Dim Letto As Boolean
        Dim comando As OleDb.OleDbCommand
        comando = New OleDb.OleDbCommand(StrSql, objConnection)
        objread = comando.ExecuteReader
        Letto = objread.Read

        TextBox35.Text = objread(0)

        TextBox18.Text = objread(1).ToString
        TextBox1.Text = objread(2).ToString

        TextBox2.Text = objread(3).ToString
        TextBox3.Text = objread(12).ToString


        DateTimePicker1.Value = CDate(objread(5))

        TextBox5.Text = objread(21).ToString
        TextBox6.Text = objread(24).ToString
        TextBox9.Text = objread(26).ToString & objread(27).ToString & objread(28).ToString & objread(29).ToString
        TextBox34.Text = objread(18).ToString
        If TextBox34.Text = "" Then TextBox34.Text = objread(19).ToString

        TextBox39.Text = objread(4).ToString
        TextBox41.Text = objread(13).ToString
        TextBox42.Text = objread(14).ToString
        TextBox43.Text = objread(15).ToString
        TextBox44.Text = objread(32).ToString
        TextBox45.Text = objread(17).ToString
        TextBox48.Text = objread(25).ToString
        TextBox49.Text = objread(19).ToString
        Try
            TextBox50.Text = objread(45).ToString
        Catch ex As Exception
            TextBox50.Text = "0"
        End Try
        If objread(33) = "P" Then
            RadioButton3.Checked = True
        Else
            RadioButton4.Checked = True
        End If

        If IsNumeric(objread(34)) = True Then
            NumericUpDown3.Value = CDec(objread(34))
        Else
            NumericUpDown3.Value = 0
        End If
        If IsNumeric(objread(35)) = True Then
            NumericUpDown2.Value = CDec(objread(35))
        Else
            NumericUpDown2.Value = 1
        End If
        If IsNumeric(objread(38)) = True Then
            NumericUpDown5.Value = CDec(objread(38))
        Else
            NumericUpDown5.Value = 0
        End If
        If IsNumeric(objread(39)) = True Then
            NumericUpDown7.Value = CDec(objread(39))
        Else
            NumericUpDown7.Value = 0
        End If
        TextBox47.Text = objread(41).ToString
        Dim MANDATO As String
        MANDATO = objread(42).ToString
        If MANDATO = "SI" Then CheckBox8.Checked = True Else CheckBox8.Checked = False
        objread.Close()

        StrSql = "SELECT count(*) FROM TessereFidelity WHERE IDCliente='" & ID.ToString & "'"
        Dim comando1 As OleDb.OleDbCommand
        comando1 = New OleDb.OleDbCommand(StrSql, objConnection)
        Dim objReader1 As OleDb.OleDbDataReader
        Dim Letto1 As Boolean
        objReader1 = comando1.ExecuteReader
        Letto1 = objReader1.Read
        Dim CONTA1 As Object
        CONTA1 = objReader1(0)
        objReader1.Close()
        If CONTA1 > 0 Then
            StrSql = "SELECT Codice FROM TessereFidelity WHERE IDCliente='" & ID.ToString & "'"


            Dim comando3 As OleDb.OleDbCommand
            comando3 = New OleDb.OleDbCommand(StrSql, objConnection)
            Dim objReader3 As OleDb.OleDbDataReader
            Dim Letto3 As Boolean
            objReader3 = comando3.ExecuteReader
            Letto3 = objReader3.Read
            TextBox28.Text = objReader3(0).ToString
            objReader3.Close()
        Else
            generaTessera()
            TESSERA = 0
            Label36.ForeColor = Color.Red

        End If

    End Sub
    ''' <summary>
    ''' Finds the next free fidelity card number. With no cards yet it starts from 1100000000000.
    ''' Otherwise it starts from MAX(Codice) and steps up by one until the number's last digit
    ''' passes the check below and no card already has it. The winning number goes to TextBox28.
    ''' </summary>
    Private Sub generaTessera()
        Dim Numero(13) As Integer
        Dim inizio As Integer
        Dim RisultatoDivisione As Integer
        Dim NumeroTessera As Long
        ' This seed is used only when TessereFidelity is empty. It always fails the check and is
        ' the current maximum, so the loop moves on from it.
        NumeroTessera = 1100000000000
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSql As Object
        Dim Letto As Boolean

        StrSql = "SELECT count(*) FROM TessereFidelity"
        Dim comando As OleDb.OleDbCommand
        comando = New OleDb.OleDbCommand(StrSql, objConnection)
        Dim objReader As OleDb.OleDbDataReader
        objReader = comando.ExecuteReader
        Letto = objReader.Read
        Dim CONTA As Object
        CONTA = objReader(0)
        objReader.Close()
        If CONTA > 0 Then
            StrSql = "SELECT MAX(Codice) FROM TessereFidelity"
            Dim comando1 As OleDb.OleDbCommand
            comando1 = New OleDb.OleDbCommand(StrSql, objConnection)
            Dim objReader1 As OleDb.OleDbDataReader
            Dim Letto1 As Boolean
            objReader1 = comando1.ExecuteReader
            Letto1 = objReader1.Read
            NumeroTessera = objReader1(0)
            objReader1.Close()

        End If
        ' The For counter doubles as a retry flag. Each miss sets loop1 to 0, so Next continues.
        ' Only a hit sets it to 3, so Next ends the loop. The search therefore runs until a number
        ' is accepted.
        For loop1 = 0 To 3

            ' Numero(1) to Numero(13) take the first 13 decimal digits, left to right. Index 0 of
            ' the array stays unused.
            For i As Integer = 1 To 13
                Numero(i) = Int(NumeroTessera.ToString.Chars(i - 1).ToString)

            Next
            Dim pari As Integer
            Dim dispari As Integer
            Dim totale As Integer


            dispari = Numero(1) + Numero(3) + Numero(5) + Numero(7) + Numero(9) + Numero(11)
            pari = Numero(2) + Numero(4) + Numero(6) + Numero(8) + Numero(10) + Numero(12)

            ' Digits in even positions weigh three and digits in odd positions weigh one, and the
            ' 13th digit is left out. For 1100000000006, pari is 1 and dispari is 1, so totale is
            ' 3 + 1 = 4.
            totale = 3 * pari + dispari
            ' inizio becomes the smallest i that brings totale up to a multiple of 10. For totale
            ' 4 that is i = 6, because 4 + 6 = 10. A number is accepted only if this equals its
            ' 13th digit, so 1100000000000 fails and 1100000000006 passes.
            For i As Integer = 0 To 10
                Math.DivRem(totale + i, 10, RisultatoDivisione)
                If RisultatoDivisione = 0 Then
                    inizio = i
                    Exit For
                End If
            Next
            If inizio = Numero(13) Then
                ' controlloESISTENZA returns 1 when the code is free. A valid check digit on a
                ' code already in use still counts as a miss.
                If controlloESISTENZA(NumeroTessera) = 1 Then
                    TextBox28.Text = NumeroTessera
                    loop1 = 3


                Else
                    NumeroTessera = NumeroTessera + 1
                    loop1 = 0
                End If
            Else
                NumeroTessera = NumeroTessera + 1
                loop1 = 0
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns 1 when no TessereFidelity row has this Codice and 0 when at least one does. The
    ''' number is compared as quoted text.
    ''' </summary>
    Public Function controlloESISTENZA(ByVal numero) As Object
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSql As String
        StrSql = "SELECT count(*) FROM TessereFidelity WHERE Codice='" & numero & "'"
        Dim comando As OleDb.OleDbCommand
        comando = New OleDb.OleDbCommand(StrSql, objConnection)
        Dim objReader As OleDb.OleDbDataReader
        Dim Letto As Boolean
        objReader = comando.ExecuteReader
        Letto = objReader.Read

        Dim CONTA As Object
        CONTA = objReader(0)
        objReader.Close()
        If CONTA > 0 Then
            controlloESISTENZA = 0
        Else
            controlloESISTENZA = 1
        End If

    End Function
    ''' <summary>
    ''' Same pattern as controlloESISTENZA, but against Bollettini.CODBAR. It returns 1 for a free
    ''' code and 0 for one in use.
    ''' </summary>
    Public Function controlloESISTENZABollettini(ByVal numero) As Object
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSql As String
        StrSql = "SELECT count(*) FROM Bollettini WHERE CODBAR='" & numero & "'"
        Dim comando As OleDb.OleDbCommand
        comando = New OleDb.OleDbCommand(StrSql, objConnection)
        Dim objReader As OleDb.OleDbDataReader
        Dim Letto As Boolean
        objReader = comando.ExecuteReader
        Letto = objReader.Read

        Dim CONTA As Object
        CONTA = objReader(0)
        objReader.Close()
        If CONTA > 0 Then
            controlloESISTENZABollettini = 0
        Else
            controlloESISTENZABollettini = 1
        End If

    End Function


    ''' <summary>
    ''' Modifiche is reset only after SaveModificheCliente returns. An exception during the save
    ''' leaves it unchanged.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        SaveModificheCliente()
        Modifiche = 0

    End Sub

    ''' <summary>
    ''' The client record is always updated. The card is inserted only when riempicampianagrafica
    ''' had to generate one, which it marks with TESSERA = 0. Setting TESSERA to 1 afterwards stops
    ''' a second save from inserting the same card again.
    ''' </summary>
    Private Sub SaveModificheCliente()
        salvamodificheanagarafica()
        If TESSERA = 0 Then
            salvatessera()
            Label36.ForeColor = Color.Black
            TESSERA = 1
        End If

    End Sub

    ''' <summary>
    ''' Codice is bound from TextBox28, the number shown or generated for this client. The date is
    ''' built month/day/year for the Jet #...# literal, and the four note columns start empty.
    ''' </summary>
    Private Sub salvatessera()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSql As Object
        StrSql = "INSERT INTO TessereFidelity (Codice,IDCliente,DataIN,note1,note2,note3,note4) VALUES "
        StrSql = StrSql & "(?,'" & ID & "',#" & System.DateTime.Today.Month & "/" & System.DateTime.Today.Day & "/" & System.DateTime.Today.Year & "#,'','','','')"
        Dim comando As OleDb.OleDbCommand
        comando = New OleDb.OleDbCommand(StrSql, objConnection)
        comando.Parameters.AddWithValue("?", TextBox28.Text)
        comando.ExecuteScalar()
    End Sub

    ''' <summary>
    ''' Writes every edited field back to this client's Anagrafica row, then appends a row to
    ''' Operazioni naming the client and the user from Principale.TextBox6.
    ''' </summary>
    Private Sub salvamodificheanagarafica()
        Dim StrSql As String
        Dim NOTA(3) As String
        NOTA(0) = ""
        NOTA(1) = ""
        NOTA(2) = ""
        NOTA(3) = ""
        Dim Privato As String
        Privato = "P"
        Dim DataFin As String
        Dim Nascita As String
        Dim Cell1 As String
        Dim Cell2 As String
        Dim Tel1 As String
        Dim Tel2 As String
        Dim Mail1 As String
        Dim Mail2 As String
        Dim CodFiscale As String
        Dim indirizzo As String
        Dim indirizzo2 As String
        Dim CAP As String
        Dim Mandato As String

        ' TextBox9 is split into up to four 250-character parts for Nota1 to Nota4. With 600
        ' characters, the parts are 0–249, 250–499 and then the last 100 characters, after which
        ' the loop exits and NOTA(3) stays "". Text of exactly 250 characters goes whole into
        ' NOTA(0). Anything past the first 1000 characters is not saved.
        For i As Integer = 0 To 3
            If (TextBox9.Text.Length - 250 * i) > 250 Then
                NOTA(i) = TextBox9.Text.Substring(250 * i, 250)

            Else
                NOTA(i) = TextBox9.Text.Substring(250 * i, (TextBox9.Text.Length - 250 * i))
                Exit For
            End If
        Next
        ' The inverse of the load step. RadioButton4 writes "D" and anything else writes "P", so a
        ' stored value other than "P" is saved back as "D".
        If RadioButton4.Checked = True Then Privato = "D"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()


        ' A non-numeric value is replaced on screen as well. "0,00" is then what gets saved as
        ' ValoreRifDU.
        If IsNumeric(TextBox50.Text) = False Then TextBox50.Text = "0,00"

        CodFiscale = TextBox39.Text

        ' The local Cell2 holds TextBox42 and is bound to DomN. The Cell2 column is filled from
        ' TextBox48.
        Cell2 = TextBox42.Text

        indirizzo = TextBox41.Text
        indirizzo2 = TextBox43.Text
        CAP = TextBox44.Text
        Mandato = "NO"
        If CheckBox8.Checked Then Mandato = "SI"



        ' OLE DB binds "?" by position. The 28 parameters below must stay in exactly the order of
        ' this SET list, and the client ID is concatenated into the WHERE clause.
        StrSql = "UPDATE Anagrafica SET RagioneSociale=?,Cognome=?,Nome=?,DomCitta=?,DataNascita=?,Tel2=?,Cell1=?,Cell2=?,Nota1=?,Nota2=?,Nota3=?,Nota4=?,Mail1=?,Mail2=?,Codicefiscale=?,DomVia=?,DomN=?,DomCap=?,DomProvincia=?,DittaPrivato=?,Piva=?,Ettari=?,Comuni=?,EttariBio=?,EttariInd=?,Tipologia=?,Mandato=?,ValoreRifDU=? WHERE ID=" & ID & ""
        Dim comando As OleDb.OleDbCommand
        comando = New OleDb.OleDbCommand(StrSql, objConnection)
        comando.Parameters.AddWithValue("?", TextBox18.Text)
        comando.Parameters.AddWithValue("?", TextBox1.Text)
        comando.Parameters.AddWithValue("?", TextBox2.Text)
        comando.Parameters.AddWithValue("?", TextBox3.Text)
        ' DataNascita is bound with an explicit Date type, so no date text has to be built for Jet
        ' here.
        comando.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        comando.Parameters.AddWithValue("?", TextBox5.Text)
        comando.Parameters.AddWithValue("?", TextBox6.Text)
        comando.Parameters.AddWithValue("?", TextBox48.Text)
        comando.Parameters.AddWithValue("?", NOTA(0))
        comando.Parameters.AddWithValue("?", NOTA(1))
        comando.Parameters.AddWithValue("?", NOTA(2))
        comando.Parameters.AddWithValue("?", NOTA(3))
        comando.Parameters.AddWithValue("?", TextBox34.Text)
        comando.Parameters.AddWithValue("?", TextBox49.Text)
        comando.Parameters.AddWithValue("?", CodFiscale)
        comando.Parameters.AddWithValue("?", indirizzo)
        comando.Parameters.AddWithValue("?", Cell2)
        comando.Parameters.AddWithValue("?", indirizzo2)
        comando.Parameters.AddWithValue("?", CAP)
        comando.Parameters.AddWithValue("?", Privato)
        comando.Parameters.AddWithValue("?", TextBox45.Text)
        ' Ettari, EttariBio and EttariInd are passed as text from their spinners. Comuni is passed
        ' as the decimal value itself.
        comando.Parameters.AddWithValue("?", NumericUpDown3.Value.ToString)
        comando.Parameters.AddWithValue("?", NumericUpDown2.Value)
        comando.Parameters.AddWithValue("?", NumericUpDown5.Value.ToString)
        comando.Parameters.AddWithValue("?", NumericUpDown7.Value.ToString)
        comando.Parameters.AddWithValue("?", TextBox47.Text)
        comando.Parameters.AddWithValue("?", Mandato)
        comando.Parameters.AddWithValue("?", TextBox50.Text)
        comando.ExecuteScalar()

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim utente As String
        utente = Principale.TextBox6.Text

        ' Data is the current date converted to text, and Ora is hour and minute without zero
        ' padding, so 9:05 is stored as "9:5".
        StrSql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
        Dim comando1 As OleDb.OleDbCommand
        comando1 = New OleDb.OleDbCommand(StrSql, objConnection)
        comando1.Parameters.AddWithValue("?", "Modificati, da scheda, i dati del Cliente: " & TextBox1.Text & " " & TextBox2.Text)
        comando1.Parameters.AddWithValue("?", utente)
        comando1.ExecuteScalar()

        MsgBox("I dati del cliente sono stati modificati.")
    End Sub

    Private Sub Button5s_Click(sender As Object, e As EventArgs) Handles Button5s.Click
        stampa()
    End Sub
    ''' <summary>
    ''' Opens StampaTessera as an MDI child of Principale.
    ''' </summary>
    Private Sub stampa()
        StampaTessera.MdiParent = Principale
        StampaTessera.Show()
    End Sub

    Private Sub Button1s_Click(sender As Object, e As EventArgs) Handles Button1s.Click
        Mostra()
    End Sub
    ''' <summary>
    ''' The grid is cleared first because Riempilista adds rows and fills them by index from 0.
    ''' Label7 then reports the final row count.
    ''' </summary>
    Private Sub Mostra()
        DataGridView1.Rows.Clear()

        Riempilista()
        Label7.Text = "Elementi trovati : " & DataGridView1.RowCount
    End Sub
    ''' <summary>
    ''' Loads this client's StatisticheClienti rows within the chosen date range into DataGridView1,
    ''' newest first. It resolves each row's description, price, seller and colour with further
    ''' lookups.
    ''' </summary>
    Private Sub Riempilista()
        Dim StrSql As String
        Dim Nomefile As String
        Dim stringacondizione As String

        stringacondizione = ""

        ' Each end is widened by one day because the query uses strict > and <. Choosing 5 to 7
        ' March gives DATA > 4 March and DATA < 8 March, so both end days are included. The
        ' literals keep only the date part, in month/day/year order for Jet.
        Dim data1 As Date = DateTimePicker2.Value.AddDays(-1)
        Dim data2 As Date = DateTimePicker3.Value.AddDays(+1)

        Dim dataa As String = data1.Month & "/" & data1.Day & "/" & data1.Year
        Dim data_Pr As String = data2.Month & "/" & data2.Day & "/" & data2.Year


        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' Only the user named "Amministratore" in Principale.TextBox1 sees every row. All other
        ' users see only rows whose Checkx is 'NO'.
        If Principale.TextBox1.Text = "Amministratore" Then
            stringacondizione = ""
        Else
            stringacondizione = " AND Checkx='NO'"
        End If

        StrSql = "SELECT count(*) FROM StatisticheClienti WHERE IDCliente='" & ID & "'" & " AND (DATA>" & "#" & dataa & "#" & " AND DATA<" & "#" & data_Pr & "#" & ")" & stringacondizione
        Dim comando As OleDb.OleDbCommand
        comando = New OleDb.OleDbCommand(StrSql, objConnection)
        Dim objReader As OleDb.OleDbDataReader
        Dim Letto As Boolean

        objReader = comando.ExecuteReader
        Letto = objReader.Read
        Dim CONTA As Integer
        CONTA = objReader(0)
        objReader.Close()
        If CONTA > 0 Then
            ' The count query and the row query share the same WHERE clause. The grid is given
            ' CONTA empty rows up front and filled by index in the loop.
            DataGridView1.Rows.Add(CONTA)

            Dim i3 As Integer = 0

            StrSql = "SELECT * FROM StatisticheClienti WHERE IDCliente='" & ID & "'" & " AND (DATA>" & "#" & dataa & "#" & " AND DATA<" & "#" & data_Pr & "#" & ")" & stringacondizione & " ORDER BY DATA DESC"

            Dim comando3 As OleDb.OleDbCommand
            comando3 = New OleDb.OleDbCommand(StrSql, objConnection)
            Dim objReader3 As OleDb.OleDbDataReader
            objReader3 = comando3.ExecuteReader
            ' These readers are declared outside the Try so that Finally can close whichever one
            ' an exception left open.
            Dim objReader2, objReader4, objReader8, objReader7, objReader1 As OleDb.OleDbDataReader
            Try
            For i As Integer = 0 To CONTA - 1
                objReader3.Read()
                DataGridView1.Item(0, i).Value = objReader3(0)
                ' A numeric column 3 marks a service line, and a numeric column 4 marks a product
                ' line. i3 only receives the parsed value and is not used otherwise.
                If Int32.TryParse(objReader3(3).ToString, i3) Then
                    StrSql = "SELECT Descrizione,Prezzo FROM ServiziOLD WHERE ID=" & objReader3(3) & ""
                    Dim comando2 As OleDb.OleDbCommand
                    comando2 = New OleDb.OleDbCommand(StrSql, objConnection)
                    Dim Letto2 As Boolean
                    objReader2 = comando2.ExecuteReader
                    Letto2 = objReader2.Read

                    ' An empty column 6 means the line was not sold through a package. The service
                    ' row is first confirmed to still exist, and objReader2 is read only if it
                    ' does.
                    If objReader3(6).ToString = "" Then
                        StrSql = "SELECT count(*) FROM ServiziOLD WHERE ID=" & objReader3(3) & ""
                        Dim comando5 As OleDb.OleDbCommand
                        comando5 = New OleDb.OleDbCommand(StrSql, objConnection)
                        Dim objReader5 As OleDb.OleDbDataReader
                        Dim Letto5 As Boolean
                        objReader5 = comando5.ExecuteReader
                        Letto5 = objReader5.Read
                        Dim CONTA1 As Integer
                        CONTA1 = objReader5(0)
                        objReader5.Close()
                        If CONTA1 > 0 Then
                            DataGridView1.Item(1, i).Value = objReader2(0).ToString
                            ' Line total = column 8 × (price − discount + discount × column 10 /
                            ' 100), where the discount is the price × column 11 / 100. For price
                            ' 50, column 11 = 20, column 10 = 50 and column 8 = 2: the discount is
                            ' 10, 5 is added back, the unit price is 45 and the total is 90.
                            DataGridView1.Item(5, i).Value = objReader3(8) * (objReader2(1) - (((objReader2(1) / 100) * objReader3(11))) + (((objReader2(1) / 100) * objReader3(11)) / 100) * objReader3(10))
                        Else
                            DataGridView1.Item(1, i).Value = "Servizio rimosso"
                            DataGridView1.Item(5, i).Value = 0
                        End If

                    Else

                        ' Column 6 holds a package ID, and the package's Modo decides the price.
                        ' "ABBOMANENTO" shows 0. "SCONTO" applies the package Sconto: price 40,
                        ' Sconto 25 and quantity 3 give 3 × 30 = 90. Any other Modo leaves cells 1
                        ' and 5 empty. The literals must match the stored Modo text exactly.
                        StrSql = "SELECT Modo,Prezzo,Sconto FROM Pacchetti WHERE ID=" & objReader3(6) & ""
                        Dim comando4 As OleDb.OleDbCommand
                        comando4 = New OleDb.OleDbCommand(StrSql, objConnection)
                        Dim Letto4 As Boolean
                        objReader4 = comando4.ExecuteReader
                        Letto4 = objReader4.Read
                        If Letto2 Then
                        Select Case objReader4(0)
                            Case "ABBOMANENTO"
                                DataGridView1.Item(1, i).Value = objReader2(0).ToString
                                DataGridView1.Item(5, i).Value = 0
                            Case "SCONTO"
                                DataGridView1.Item(1, i).Value = objReader2(0).ToString
                                DataGridView1.Item(5, i).Value = objReader3(8) * (objReader2(1) - ((objReader2(1) / 100) * objReader4(2)))
                        End Select
                        Else
                            DataGridView1.Item(1, i).Value = "Servizio rimosso"
                            DataGridView1.Item(5, i).Value = 0
                        End If

                        objReader4.Close()
                        ' Package lines are drawn green. The administrator colouring below relies
                        ' on this.
                        DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                    End If
                    objReader2.Close()
                    ' Column 8 is shown as the quantity, the same value that multiplies the prices
                    ' above.
                    DataGridView1.Item(4, i).Value = objReader3(8)
                End If
                If Int32.TryParse(objReader3(4).ToString, i3) Then
                    ' Product lines take their description and price from Table20, matching Codice
                    ' as text. The price rules are the same as for services, but there is no
                    ' existence check and no "Servizio rimosso" fallback.
                    StrSql = "SELECT CampoA3,CampoV2 FROM Table20 WHERE Codice='" & objReader3(4).ToString & "'"
                    Dim comando8 As OleDb.OleDbCommand
                    comando8 = New OleDb.OleDbCommand(StrSql, objConnection)
                    Dim Letto8 As Boolean
                    objReader8 = comando8.ExecuteReader
                    Letto8 = objReader8.Read

                    If objReader3(6).ToString = "" Then

                        DataGridView1.Item(1, i).Value = objReader8(0).ToString
                        DataGridView1.Item(5, i).Value = objReader3(8) * (objReader8(1) - ((objReader8(1) / 100) * objReader3(11)) + ((objReader8(1) / 100) * objReader3(11)) / 100 * objReader3(10))


                    Else

                        StrSql = "SELECT Modo,Prezzo,Sconto FROM Pacchetti WHERE ID=" & objReader3(6) & ""
                        Dim comando7 As OleDb.OleDbCommand
                        comando7 = New OleDb.OleDbCommand(StrSql, objConnection)
                        Dim Letto7 As Boolean
                        objReader7 = comando7.ExecuteReader
                        Letto7 = objReader7.Read
                        Select Case objReader7(0)
                            Case "ABBOMANENTO"
                                DataGridView1.Item(1, i).Value = objReader8(0).ToString
                                DataGridView1.Item(5, i).Value = 0
                            Case "SCONTO"
                                DataGridView1.Item(1, i).Value = objReader8(0).ToString
                                DataGridView1.Item(5, i).Value = objReader3(8) * (objReader8(1) - ((objReader8(1) / 100) * objReader7(2)))

                        End Select


                        objReader7.Close()
                        DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                    End If
                    objReader8.Close()
                    DataGridView1.Item(4, i).Value = objReader3(8)

                End If

                ' Column 5 is looked up in Dipendenti, and the result is shown as surname and name
                ' in grid column 3.
                StrSql = "SELECT Cognome, Nome FROM Dipendenti WHERE ID=" & objReader3(5) & ""
                Dim comando1 As OleDb.OleDbCommand
                comando1 = New OleDb.OleDbCommand(StrSql, objConnection)

                objReader1 = comando1.ExecuteReader

                objReader1.Read()
                DataGridView1.Item(3, i).Value = objReader1(0).ToString & " " & objReader1(1).ToString
                objReader1.Close()
                ' Only the administrator gets this colouring, for rows whose column 9 is "SI".
                ' Green package lines turn blue and every other line turns red.
                If Principale.TextBox1.Text = "Amministratore" And objReader3(9).ToString = "SI" Then
                    If DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Green Then
                        DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Blue
                    Else
                        DataGridView1.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                    End If
                End If

            Next i
            Finally
                ' The main reader is always closed. Each inner reader is closed only if it was
                ' ever opened and is still open, so a failure partway through a row leaves no
                ' reader blocking the shared connection.
                objReader3.Close()
                For Each r As OleDb.OleDbDataReader In {objReader2, objReader4, objReader8, objReader7, objReader1}
                    If r IsNot Nothing AndAlso Not r.IsClosed Then r.Close()
                Next
            End Try
        End If
    End Sub

    ''' <summary>
    ''' On every Shown, the statistics grid is filled first. The card picture, label, number and
    ''' print button are then hidden, and the other sections load with the year spinners set to the
    ''' current year.
    ''' </summary>
    Private Sub SchedaCliente_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Mostra()

        PictureBox4.Visible = False
        Label36.Visible = False
        TextBox28.Visible = False
        Button5s.Visible = False

        cercaSituazioneGlob()
        NumericUpDown1.Value = DateTime.Now.Year
        riempiserviziCliente()
        riempibollettini()
        riempicomboIntestazioni()
        ControlloModuloSMS()
        NumericUpDown4.Value = DateTime.Today.Year
        CaricaSituazioneSian()
        CaricaParametriBiologico()
        NumericUpDown12.Value = DateTime.Today.Year

    End Sub


End Class
