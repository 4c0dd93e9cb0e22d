' Generates payment slips in bulk from a background worker. The DoWork handler checks the year and
' due date, optionally narrows the run to one service code, and passes a SQL filter fragment to
' GeneraBollettini. For each client with unassigned services in that year, GeneraBollettini
' creates one Bollettini row with a fresh 13-digit check-digit code. It attaches each service
' through sistemabollettinoMultiAGGIUNGI, which recomputes the slip's total, content line and
' amount in words after every addition, and then writes the client and payee rows. Problems are
' collected in TextBolErr and written to a text file in the startup folder at the end.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class GestBollettini
    Inherits System.Windows.Forms.Form

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' TextBolErr is cleared at the start of each run because GeneraBollettini only appends to
        ' it and then writes it to the error file.
        TextBolErr = ""
        If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
        ' Generation needs at least one DatiBollettiniM row for the current payee IntestatoT,
        ' because AssegnaIntestazione later reads that row for every slip; the quote is doubled so
        ' the name fits inside the SQL literal.
        Dim SQL As Object = "SELECT count(*) FROM DatiBollettiniM WHERE Intestato='" & Replace(IntestatoT, "'", "''") & "'"
        Dim objcmd As New OleDbCommand(SQL, objConnectionT1)
        Dim objReader As OleDbDataReader = objcmd.ExecuteReader()
        objReader.Read()
        Dim conta As Integer = objReader.Item(0)
        objReader.Close()
        objcmd.Dispose()
        If conta > 0 Then
            ' And binds tighter than Or here, so this reads as (all-services mode and due year
            ' before NumericUpDown4) or (single-service mode and due year before NumericUpDown5):
            ' a due date that falls before the year being billed aborts the run.
            If RadioButton5.Checked = True And DateTimePicker3.Value.Year < NumericUpDown4.Value Or RadioButton6.Checked = True And DateTimePicker3.Value.Year < NumericUpDown5.Value Then
                MsgBox("Attenzione!!! Controllare la data di scadenza." & vbCrLf & "Operazione annullata.", vbCritical)
                Exit Sub
            End If
            ' RadioButton5 bills every pending service of the year, so GeneraBollettini gets an
            ' empty filter.
            If RadioButton5.Checked = True Then
                If MsgBox("Generare tutti i bollettini per l'anno " & NumericUpDown4.Value & "?", vbYesNo) = vbYes Then

                    GeneraBollettini(NumericUpDown4.Value, "")
                Else
                    ' Declining restores the button caption so the form can start another run.
                    Button1.Text = "Genera"
                End If
            ElseIf RadioButton6.Checked = True Then
                ' TESTOCON only changes the confirmation text; CheckBox22 itself is read again
                ' inside GeneraBollettini to decide which services go on each slip.
                Dim TESTOCON As String = ""
                If CheckBox22.Checked = False Then
                    TESTOCON = "solo per il servizio selezionato,"
                Else
                    TESTOCON = "comprensivi di tutti i servizi presenti,"
                End If
                If MsgBox("Generare tutti i bollettini conteneti il servizio selezionato, " & TESTOCON & " per l'anno " & NumericUpDown5.Value & "?", vbYesNo) = vbYes Then
                    If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()

                    ' The selected service's ID is turned into its Codice, because ServiziCliente
                    ' is filtered by code rather than by service ID.
                    SQL = "SELECT Codice FROM Servizi WHERE ID=" & ServizioSelezionato
                    Dim objcmd2 As New OleDbCommand(SQL, objConnectionT1)
                    Dim objReader2 As OleDbDataReader = objcmd2.ExecuteReader()
                    objReader2.Read()
                    Dim CODIcopy As String = objReader2.Item(0)
                    objReader2.Close()
                    objcmd2.Dispose()
                    ' The filter starts with " And", so it can be appended directly after "anno=N
                    ' " in the WHERE clauses of GeneraBollettini.
                    GeneraBollettini(NumericUpDown5.Value, " And codice='" & Replace(CODIcopy, "'", "''") & "'")
                Else
                    Button1.Text = "Genera"
                End If
            Else
                ' With neither mode selected, nothing is generated and the controls are unlocked
                ' through sbloccaB.
                sbloccaB()
            End If
        Else
            ' Without payee data no IntestazioneBollettini row could be written, so the run is
            ' refused.
            MsgBox("Prima di poter generare bollettini si devono inserire i 'Dati Bollettini'.", vbCritical)
        End If
    End Sub
    ''' <summary>
    ''' servizio is either empty or an extra SQL condition on codice. It always limits which clients
    ''' are selected; it limits which of each client's services go on the slip only when CheckBox22
    ''' is unchecked.
    ''' </summary>
    Sub GeneraBollettini(ByVal anno As Integer, ByVal servizio As String)
        Dim CodBar As String
        Dim ultimoCODBAR As Integer

        ' Dates are built as unpadded day/month/year text; for example, the 5th of March gives
        ' "5/3/" followed by the year, and they are stored in that form in Bollettini.
        Dim DataGen As String = Date.Today.Day & "/" & Date.Today.Month & "/" & Date.Today.Year
        Dim DataSca As String = DateTimePicker3.Value.Day & "/" & DateTimePicker3.Value.Month & "/" & DateTimePicker3.Value.Year

        If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
        If objConnectionGlobal.State = ConnectionState.Closed Then objConnectionGlobal.Open()
        ' conta is the number of distinct clients that still have services with IDBollettino=0 for
        ' the year, and it fixes how many rows the client loop below reads.
        Dim SQL As Object = "SELECT count(*) FROM (SELECT distinct(IDCliente) FROM ServiziCliente WHERE IDBollettino=0 AND anno=" & anno & " " & servizio & ")"
        Dim objcmd As New OleDbCommand(SQL, objConnectionT1)
        Dim objReader As OleDbDataReader = objcmd.ExecuteReader()
        objReader.Read()
        Dim conta As Integer = objReader.Item(0)
        objReader.Close()
        objcmd.Dispose()
        If conta > 0 Then

            SQL = "SELECT IDCliente FROM (SELECT distinct(IDCliente) FROM ServiziCliente WHERE IDBollettino=0 AND anno=" & anno & " " & servizio & ")"
            ' The client list is read on objConnectionGlobal while the per-client work runs on
            ' objConnectionT1 and objConnectionT2, so this reader stays open for the whole loop.
            Dim objcmd4 As New OleDbCommand(SQL, objConnectionGlobal)
            Dim objReader4 As OleDbDataReader = objcmd4.ExecuteReader()
            Dim IDClienteTemp As Integer = 0

            For i = 0 To conta - 1
                ' GeneraStop is checked once per client. Setting it to 1 stops the run after the
                ' current client, leaving slips already created in place, and unlocks the form.
                If GeneraStop = 1 Then
                    objReader4.Close()
                    Timer1.Stop()
                    BackgroundWorker1.WorkerSupportsCancellation = True
                    BackgroundWorker1.CancelAsync()
                    sbloccaB()
                    Exit Sub
                End If
                objReader4.Read()
                IDClienteTemp = objReader4.Item(0)
                If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                ' Every client reached in the loop is marked active, even one that ends up with no
                ' slip.
                SQL = "UPDATE Anagrafica SET Attivo='SI' WHERE ID=" & IDClienteTemp
                Call New OleDbCommand(SQL, objConnectionT1).ExecuteScalar()
                If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                ' With CheckBox22 checked, the service filter is dropped here, so a client picked
                ' for the selected service gets all of their pending services for that year on the
                ' same slip.
                If CheckBox22.Checked = False Then
                    SQL = "SELECT count(*) FROM ServiziCliente WHERE IDCliente=" & IDClienteTemp & " and IDBollettino=0 and Anno=" & anno & " " & servizio
                Else
                    SQL = "SELECT count(*) FROM ServiziCliente WHERE IDCliente=" & IDClienteTemp & " and IDBollettino=0 and Anno=" & anno
                End If
                Dim objcmd2 As New OleDbCommand(SQL, objConnectionT1)
                Dim objReader2 As OleDbDataReader = objcmd2.ExecuteReader()
                objReader2.Read()
                Dim contaServizi As Integer = objReader2.Item(0)
                objReader2.Close()
                If contaServizi > 0 Then
                    ' The barcode is generated before the insert, and geberaCODBARBollettini
                    ' checks that the code is not already used in Bollettini.
                    CodBar = geberaCODBARBollettini()
                    If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                    SQL = "SELECT IDAgente,NomeAgente FROM Anagrafica WHERE ID=" & IDClienteTemp
                    Dim objcmd3 As New OleDbCommand(SQL, objConnectionT1)
                    Dim objReader3 As OleDbDataReader = objcmd3.ExecuteReader()
                    objReader3.Read()
                    Dim IDAgenteTemp As Integer = objReader3.Item(0)
                    Dim AgenteTemp As String = objReader3.Item(1).ToString.Replace("'", "''")
                    objReader3.Close()
                    objcmd3.Dispose()
                    ' The new slip starts as generated but not printed, sent, paid or paid in
                    ' ('NO'), with the prefix from Principale.PrefBoll and the IBAN from
                    ' TextBox28.
                    Dim PRefTemp As String = Principale.PrefBoll.Text.Replace("'", "''")
                    SQL = "INSERT INTO Bollettini (CODBAR,Generato,DataGen,DataScad,Stampato,Spedito,Pagato,Anno,IDCliente,IDAgente,NomeAgente,Versato,Prefisso,IBAN) VALUES (" _
                                              & "'" & CodBar & "'," _
                                              & "'SI'," _
                                              & "'" & DataGen & "'," _
                                              & "'" & DataSca & "'," _
                                              & "'NO'," _
                                              & "'NO'," _
                                              & "'NO'," _
                                              & anno & "," _
                                              & IDClienteTemp & "," _
                                              & IDAgenteTemp & "," _
                                              & "'" & AgenteTemp & "'," _
                                              & "'NO','" & PRefTemp & "'," _
                                              & "'" & TextBox28.Text.Replace("'", "''") & "'" _
                                              & ")"
                    Call New OleDbCommand(SQL, objConnectionT1).ExecuteScalar()
                    ' ultimoCODBAR holds the new slip's Bollettini ID, taken as the highest ID
                    ' right after the insert, not its barcode; every later row for this slip is
                    ' keyed on it.
                    SQL = "SELECT MAX(ID) FROM Bollettini"
                    Dim objcmd6 As New OleDbCommand(SQL, objConnectionT1)
                    Dim objReader6 As OleDbDataReader = objcmd6.ExecuteReader()
                    objReader6.Read()
                    ultimoCODBAR = objReader6.Item(0)
                    objReader6.Close()
                    If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                    If objConnectionT2.State = ConnectionState.Closed Then objConnectionT2.Open()
                    ' The same CheckBox22 choice as in the count above must be used here, because
                    ' contaServizi decides how many rows this reader is asked for.
                    If CheckBox22.Checked = False Then
                        SQL = "SELECT ID,Descrizione,Codice,Prezzo,CodBol,Anno FROM ServiziCliente WHERE IDCliente=" & IDClienteTemp & " and IDBollettino=0 and Anno=" & anno & " " & servizio
                    Else
                        SQL = "SELECT ID,Descrizione,Codice,Prezzo,CodBol,Anno FROM ServiziCliente WHERE IDCliente=" & IDClienteTemp & " and IDBollettino=0 and Anno=" & anno
                    End If
                    Dim objcmd5 As New OleDbCommand(SQL, objConnectionT2)
                    Dim objReader5 As OleDbDataReader = objcmd5.ExecuteReader()
                    Dim ErrImp As Integer = 0
                    ' GeneraProgresso is advanced once for each service handled, whether or not
                    ' attaching it succeeds.
                    For t = 0 To contaServizi - 1
                        objReader5.Read()
                        GeneraProgresso += 1
                        If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                        ' A failing service is taken off the slip again and listed in the error
                        ' file. ErrImp becomes 1 once any service
                        ' succeeds, and only then are the client and payee rows written, once per
                        ' slip.
                        Try
                            SQL = "UPDATE ServiziCliente SET IDBollettino=" & ultimoCODBAR & " WHERE ID=" & objReader5.Item(0)
                            Call New OleDbCommand(SQL, objConnectionT1).ExecuteScalar()

                            If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                            sistemabollettinoMultiAGGIUNGI(objReader5.Item(0), objReader5.Item(1), objReader5.Item(4), objReader5.Item(3), ultimoCODBAR, objReader5.Item(5), IDClienteTemp)
                            ErrImp = 1

                        Catch ex As Exception
                            If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                            SQL = "UPDATE ServiziCliente SET IDBollettino=0 WHERE ID=" & objReader5.Item(0)
                            Call New OleDbCommand(SQL, objConnectionT1).ExecuteScalar()
                            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                            SQL = "DELETE FROM ContenutoBollettini WHERE IDBollettino=" & ultimoCODBAR & " AND IDServizio=" & objReader5.Item(0)
                            Call New OleDbCommand(SQL, objConnection).ExecuteScalar()
                            TextBolErr &= "Servizio ID:" & objReader5.Item(0) & " non inserito nel bollettino per Cliente ID:" & IDClienteTemp & " (" & ex.Message & ")" & vbCrLf
                        End Try
                    Next
                    ' Without ErrImp set, no service was attached, so the empty Bollettini row is
                    ' deleted again and the client is logged as having no slip.
                    If ErrImp = 1 Then
                        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                        SQL = "SELECT * FROM Anagrafica WHERE ID=" & IDClienteTemp
                        Dim objcmd7 As New OleDbCommand(SQL, objConnectionT1)
                        Dim objReader7 As OleDbDataReader = objcmd7.ExecuteReader()
                        objReader7.Read()
                        ' Anagrafica is read with SELECT * and positional indexes, so this call
                        ' depends on the table's column order. Columns 8 and 9 are joined with a
                        ' space as the address, and leading spaces and NUL characters are stripped
                        ' from the three name fields.
                        AssegnaCliente(ultimoCODBAR, objReader7.Item(1).ToString.TrimStart(Chr(32), Chr(0)), objReader7.Item(2).ToString.TrimStart(Chr(32), Chr(0)), objReader7.Item(3).ToString.TrimStart(Chr(32), Chr(0)), objReader7.Item(8) & " " & objReader7.Item(9), objReader7.Item(4), objReader7.Item(17), objReader7.Item(10), objReader7.Item(7), objReader7.Item(31), objReader7.Item(33))
                        objReader7.Close()
                        objcmd7.Dispose()
                        If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                        AssegnaIntestazione(ultimoCODBAR)
                        ErrImp = 0
                    Else
                        If objConnectionT1.State = ConnectionState.Closed Then objConnectionT1.Open()
                        SQL = "DELETE FROM Bollettini WHERE ID=" & ultimoCODBAR
                        Call New OleDbCommand(SQL, objConnectionT1).ExecuteScalar()
                        TextBolErr &= "Bollettino non generato per Cliente ID:" & IDClienteTemp & vbCrLf
                    End If
                Else
                    ' A client counted as having pending services, but with none left after the
                    ' per-client filter, gets no slip and still moves the progress counter one
                    ' step.
                    TextBolErr &= "Bollettino non generato per Cliente ID:" & IDClienteTemp & vbCrLf
                    GeneraProgresso += 1
                End If
            Next
            ' After the loop, the client reader is closed and the user is told the run has
            ' finished, even if some clients ended up in TextBolErr.
            objReader4.Close()
            MsgBox("I bollettini sono stati generati.", vbInformation)
            Try
                Button1.Text = "Genera"
            Catch ex As Exception

            End Try
            ' The error file from a previous run is deleted first, so the file only exists, and is
            ' opened with its default program, when this run logged something.
            If File.Exists(Application.StartupPath & "\TextBollErr.txt") Then File.Delete(Application.StartupPath & "\TextBollErr.txt")
            If Not TextBolErr = "" Then
                File.AppendAllText(Application.StartupPath & "\TextBollErr.txt", TextBolErr)
                System.Diagnostics.Process.Start(Application.StartupPath & "\TextBollErr.txt")
            End If
            PictureBox1.Image = PictureBox1.InitialImage
            IDServizio.Text = ""
        Else
            MsgBox("Nessun Bollettino da generare!", vbExclamation)
        End If
    End Sub
    ''' <summary>
    ''' The payee for a slip is copied from the first DatiBollettiniM row matching IntestatoT.
    ''' Columns 1 and 2 become Intestato and CC, and both are quote-doubled before insertion into
    ''' IntestazioneBollettini.
    ''' </summary>
    Private Sub AssegnaIntestazione(ByVal IDBollettino As Integer)
        Dim Intestato, CC As String
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim SQL As Object = "SELECT * FROM DatiBollettiniM WHERE Intestato='" & Replace(IntestatoT, "'", "''") & "'"
        Dim objcmd As New OleDbCommand(SQL, objConnection)
        Dim objReader As OleDbDataReader = objcmd.ExecuteReader()
        objReader.Read()
        Intestato = objReader.Item(1).ToString
        CC = objReader.Item(2).ToString
        objReader.Close()
        objcmd.Dispose()
        SQL = "INSERT INTO IntestazioneBollettini (Intestato,CC,IDBollettino) VALUES (" _
                                              & "'" & Intestato.Replace("'", "''") & "'," _
                                              & "'" & CC.Replace("'", "''") & "'," _
                                              & "" & IDBollettino & ")"
        Dim objcmd2 As New OleDbCommand(SQL, objConnection)
        objcmd2.ExecuteScalar()
        objcmd2.Dispose()
    End Sub

    ''' <summary>
    ''' DittaPrivato arrives as a type flag and is reused to hold the fiscal identifier: "P" selects
    ''' codfisc, and any other value selects partitaIVA.
    ''' </summary>
    Private Sub AssegnaCliente(ByVal IDbollettino As Integer, ByVal Ragionesociale As String, ByVal Cognome As String, ByVal Nome As String, ByVal indirizzo As String, ByVal codfisc As String, ByVal partitaIVA As String, ByVal cap As String, ByVal località As String, ByVal Prov As String, ByVal DittaPrivato As String)
        Dim IntString As String = ""
        If DittaPrivato = "P" Then
            DittaPrivato = codfisc
        Else
            DittaPrivato = partitaIVA
        End If

        ' The payer name is composed as follows: with no company name it is "Cognome Nome"; with
        ' only a company name it is that name; with both, for example company "Alfa" and person
        ' "Rossi Mario", it becomes "Alfa (Rossi Mario)".
        If Ragionesociale = "" Then
            IntString = Cognome & " " & Nome
        Else
            If Cognome = "" And Nome = "" Then
                IntString = Ragionesociale
            Else
                IntString = Ragionesociale & " (" & Cognome & " " & Nome & ")"
            End If

        End If
        ' Quotes are doubled before trimming; leading spaces and NUL characters are stripped, so
        ' an empty company name and an empty surname do not leave a leading blank.
        IntString = IntString.Replace("'", "''").TrimStart(Chr(32), Chr(0))
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim SQL As Object = "INSERT INTO ClienteBollettini (idbollettino,Eseguito,CoFisc,Indirizzo,Cap,Località) VALUES (" & IDbollettino & ",'" & IntString _
                                              & "','" & DittaPrivato.ToString.Replace("'", "''") & "'," _
                                              & "'" & indirizzo.Replace("'", "''") & "'," _
                                              & "'" & cap.Replace("'", "''") & "'," _
                                              & "'" & località.Replace("'", "''") & " (" & Prov.Replace("'", "''") & ")'" _
                                              & ")"
        Call New OleDbCommand(SQL, objConnection).ExecuteScalar()
    End Sub

    ''' <summary>
    ''' Each call adds one service to the slip and then recomputes the slip's total, amount in words
    ''' and content text from all its ContenutoBollettini rows, so after the last service the
    ''' Bollettini row reflects the whole slip.
    ''' </summary>
    Private Sub sistemabollettinoMultiAGGIUNGI(ByVal IDServizio As Integer, ByVal DescrizioneServizio As String, ByVal CodiceServizio As String, ByVal PrezzoServizio As Double, ByVal IDBollettino As Integer, ByVal Anno As Integer, ByVal IDCLITemp As Integer)
        Dim Importo As Double = 0
        Dim ImportoString, NumeroLettere As String

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        AggiungiContenutoMulti(IDBollettino, IDServizio, DescrizioneServizio, CodiceServizio, PrezzoServizio, Anno)
        Importo = CalcolaImporto(IDBollettino)
        ' Commas are stripped and the string is left-padded with zeros to 10 characters; for
        ' example "1250" (length 4) makes the loop run 0 to 5, six times, giving "0000001250".
        ImportoString = CentesimiOK(Importo.ToString).Replace(",", "")
        If ImportoString.Length < 10 Then
            For x = 0 To (9 - ImportoString.Length)
                ImportoString = "0" & ImportoString
            Next
        End If
        NumeroLettere = NumeroInLettere(ImportoString)
        Dim ContenutoTemp As String
        ' A non-empty Prefisso is placed before the service codes with a space between them.
        If Not Prefisso = "" Then
            ContenutoTemp = Prefisso.Replace("'", "''") & " " & CalcolaContenuto(IDBollettino)
        Else
            ContenutoTemp = CalcolaContenuto(IDBollettino)
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim SQL As Object = "UPDATE Bollettini SET Contenuto='" & ContenutoTemp & "',Importo='" & Importo & "',CifraLettere='" & NumeroLettere & "' WHERE ID=" & IDBollettino
        Call New OleDbCommand(SQL, objConnection).ExecuteScalar()
    End Sub

    ''' <summary>
    ''' Builds the slip's content text from the Codice of each ContenutoBollettini row of the slip.
    ''' </summary>
    Function CalcolaContenuto(ByVal IDBollettino As Integer)
        Dim Contenuto As String = ""
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim SQL As Object = "SELECT count(*) FROM ContenutoBollettini WHERE IDBollettino=" & IDBollettino
        Dim objcmd As New OleDbCommand(SQL, objConnection)
        Dim objReader As OleDbDataReader = objcmd.ExecuteReader()
        objReader.Read()
        Dim totServizi As Integer = objReader.Item(0)
        objReader.Close()
        If totServizi > 0 Then
            SQL = "SELECT Codice FROM ContenutoBollettini WHERE IDBollettino=" & IDBollettino
            Dim objcmd2 As New OleDbCommand(SQL, objConnection)
            Dim objReader2 As OleDbDataReader = objcmd2.ExecuteReader()
            Dim CodiceServizio As String
            For i = 0 To totServizi - 1
                objReader2.Read()
                CodiceServizio = objReader2.Item(0).ToString
                Contenuto &= " - " & CodiceServizio
            Next
            objReader2.Close()
        End If
        ' For codes "AB" and "CD", Contenuto is " - AB - CD". Trimming the leading space and then
        ' the dash leaves " AB - CD", with the space after the dash kept, and quotes are doubled
        ' for the UPDATE that stores it. With no rows the result is empty.
        Return Contenuto.ToString.TrimStart(Chr(32), Chr(0)).TrimStart("-", Chr(0)).Replace("'", "''")
    End Function

    ''' <summary>
    ''' The slip total is the sum of Prezzo over its ContenutoBollettini rows, rounded to 2
    ''' decimals, or to whole units when CheckBox6 is checked.
    ''' </summary>
    Function CalcolaImporto(ByVal IDBollettino As Integer)
        Dim Importo As Double = 0
        Dim RND As Integer = 2
        ' TextBox18 holds a percentage and must contain a number, or the conversion to Double
        ' fails before any query runs.
        Dim PercDiff As Double = TextBox18.Text
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim SQL As Object = "SELECT count(*) FROM ContenutoBollettini WHERE IDBollettino=" & IDBollettino
        Dim objcmd As New OleDbCommand(SQL, objConnection)
        Dim objReader As OleDbDataReader = objcmd.ExecuteReader()
        objReader.Read()
        Dim totServizi As Integer = objReader.Item(0)
        objReader.Close()
        If totServizi > 0 Then

            SQL = "SELECT Prezzo,Descrizione FROM ContenutoBollettini WHERE IDBollettino=" & IDBollettino
            Dim objcmd2 As New OleDbCommand(SQL, objConnection)
            Dim objReader2 As OleDbDataReader = objcmd2.ExecuteReader()

            For i = 0 To totServizi - 1
                objReader2.Read()
                ' With CheckBox11 checked, rows described exactly "Domanda Unica" carry a
                ' surcharge of PercDiff percent; for example, a price of 50 with PercDiff 10 adds
                ' 50/100*10 = 5, giving 55.
                If objReader2.Item(1) = "Domanda Unica" And CheckBox11.Checked = True Then
                    Importo += objReader2.Item(0) + ((objReader2.Item(0) / 100) * PercDiff)
                Else
                    Importo += objReader2.Item(0)
                End If

            Next
            objReader2.Close()
        End If
        If CheckBox6.Checked = True Then
            RND = 0
        End If
        ' AwayFromZero rounds halves outward, so with whole-unit rounding 12.5 becomes 13 rather
        ' than 12.
        Return Math.Round(Importo, RND, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' Inserts one ContenutoBollettini row for a service. A non-empty code is stored with a space
    ''' and the year appended, and the description fills both Descrizione and NomeServizio.
    ''' </summary>
    Private Sub AggiungiContenutoMulti(ByVal IDBollettino As String, ByVal IDServizio As Integer, ByVal DescrizioneServizio As String, ByVal CodiceServizio As String, ByVal PrezzoServizio As Double, ByVal Anno As Integer)
        Dim DescrizioneStringa, CodiceStringa, PrezzoStringa As String
        DescrizioneStringa = Replace(DescrizioneServizio, "'", "''")
        CodiceStringa = Replace(CodiceServizio, "'", "''")
        ' The price is converted to text with the current culture's formatting and stored as a
        ' quoted string.
        PrezzoStringa = PrezzoServizio
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim SQL As String = ""
        If Not CodiceStringa = "" Then
            SQL = "INSERT INTO ContenutoBollettini (IDBollettino,IDServizio,Codice,Descrizione,Prezzo,NomeServizio) VALUES (" & IDBollettino & "," & IDServizio & ",'" & CodiceStringa & " " & Anno & "','" & DescrizioneStringa & "','" & PrezzoStringa & "','" & DescrizioneStringa & "')"
        Else
            SQL = "INSERT INTO ContenutoBollettini (IDBollettino,IDServizio,Codice,Descrizione,Prezzo,NomeServizio) VALUES (" & IDBollettino & "," & IDServizio & ",'','" & DescrizioneStringa & "','" & PrezzoStringa & "','" & DescrizioneStringa & "')"
        End If
        Call New OleDbCommand(SQL, objConnection).ExecuteScalar()

    End Sub
    ''' <summary>
    ''' Returns the first 13-digit code, starting from the highest existing code that begins with
    ''' "100", whose last digit matches the check digit of its first 12 digits and which is not yet
    ''' in Bollettini; with no such codes it starts from 1000000000000.
    ''' </summary>
    Function geberaCODBARBollettini()
        Dim ultimocodbar As Long = 1000000000000
        Dim contatore As Integer
        Dim numeri(13) As Integer

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        Dim SQL As Object = "SELECT count(*) FROM Bollettini WHERE CODBAR LIKE '100%' AND LEN(CODBAR)=13"
        Dim objcmd As New OleDbCommand(SQL, objConnection)
        Dim objReader As OleDbDataReader = objcmd.ExecuteReader()
        objReader.Read()
        Dim numBoll As Object = objReader.Item(0)
        objReader.Close()
        If numBoll > 0 Then
            SQL = "SELECT MAX(CODBAR) FROM Bollettini WHERE CODBAR LIKE '100%' AND LEN(CODBAR)=13"
            Dim objcmd2 As New OleDbCommand(SQL, objConnection)
            Dim objReader2 As OleDbDataReader = objcmd2.ExecuteReader()
            objReader2.Read()
            ultimocodbar = objReader2.Item(0)
            objReader2.Close()
        End If
        Dim i As Integer = 0
        Do
            Dim SommaPari As Integer
            Dim SommaDispari As Integer
            Dim totale As Integer
            Dim UltimationCifra As Integer
            For j = 1 To 13
                numeri(j) = Int(ultimocodbar.ToString.Chars(j - 1).ToString)
            Next
            ' Despite their names, SommaPari adds positions 1, 3, …, 11 with weight 1 and
            ' SommaDispari adds positions 2, 4, …, 12 with weight 3.
            SommaPari = numeri(1) + numeri(3) + numeri(5) + numeri(7) + numeri(9) + numeri(11)
            SommaDispari = numeri(2) + numeri(4) + numeri(6) + numeri(8) + numeri(10) + numeri(12)
            totale = (SommaDispari * 3) + SommaPari

            ' contatore becomes the smallest x from 0 to 9 that makes totale + x a multiple of 10;
            ' for 1000000000000, totale is 1 and x is 9.
            For x = 0 To 10
                Math.DivRem((totale + x), 10, UltimationCifra)
                If UltimationCifra = 0 Then
                    contatore = x
                    Exit For
                End If
            Next

            ' A mismatch or a code already in use moves on to the next number; for example,
            ' starting at 1000000000000, the candidates …0 to …8 fail the check and 1000000000009
            ' passes it.
            If contatore = numeri(13) Then
                If controlloESISTENZABollettini(ultimocodbar) = 1 Then
                    ' Setting i to 3 makes the increment below reach 4 and end the loop; the other
                    ' branches reset i to 0, so the loop continues until a free, valid code is
                    ' found.
                    i = 3
                Else
                    ultimocodbar = ultimocodbar + 1
                    i = 0
                End If
            Else
                ultimocodbar = ultimocodbar + 1
                i = 0
            End If

            i = i + 1
        Loop While i <= 3
        Return ultimocodbar
    End Function

    ''' <summary>
    ''' Returns 1 when the code is not yet in Bollettini and 0 when it is already used, which is the
    ''' opposite of what the name suggests.
    ''' </summary>
    Function controlloESISTENZABollettini(ByVal numero)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim STRSQL As String = "SELECT count(*) FROM Bollettini WHERE CODBAR='" & numero & "'"
        Dim objcmd As New OleDbCommand(STRSQL, objConnection)
        Dim objReader As OleDbDataReader = objcmd.ExecuteReader()
        objReader.Read()
        Dim ConteggistrumentiTEMP As Object = objReader.Item(0)
        objReader.Close()
        If ConteggistrumentiTEMP > 0 Then
            Return 0
        Else
            Return 1
        End If
    End Function

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

End Class
