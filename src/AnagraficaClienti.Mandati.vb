' Two workflows on the client form write to the main database through the shared objConnection.
' The first reads codes from the CAA column of table Tabella in an external Jet file opened on its
' own connection. For each code it either sets the CAA of the matching Anagrafica rows or inserts
' a placeholder record. The second saves a Mandati record from the form controls, inserting when
' the ID box is empty or "0" and updating otherwise. It then adds an appointment to Scadenzario
' and a line to Operazioni, through salvaScadenzario after an insert or AggiornaScadenzario after
' an update. All SQL is built by concatenation with single quotes doubled, and objConnection is
' opened on demand and not closed here.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

#Region "Variabili"
#End Region

#Region "Associazione CAA"
    ''' <summary>
    ''' Permette di aggiornare il campo CAA delle anagrafiche a partire
    ''' dai codici salvati in un file esterno
    ''' </summary>
    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button42.Click

        'Chiede conferma del processo di aggiornamento
        If MsgBox("Impostare i CF o Piva dell'elenco file come CAA " & ComboBoxCAA.Text & "?", MsgBoxStyle.YesNo) = vbYes Then


            'Azzera la progress bar
            ProgressBarCAA.Value = 0

            'Controlla la selezione del file
            If TextBox11.Text <> "" Then

                'Recupera l'ID della caa selezionata
                Dim CAAID As Integer = 0

                Try
                    ' Non-numeric or empty text makes the conversion throw; the error is shown
                    ' and the sub leaves without changing anything.
                    CAAID = ComboBoxCAAID.Text
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try


                ' Holds the code read from the current row; it is overwritten on every row that
                ' has a non-null value.
                Dim CF As String = ""

                'Apre il database
                Dim Conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox11.Text & ";Persist Security Info=False")
                ' The Finally closes only the external connection. An exception escaping this
                ' block, rather than the per-row handler, still leaves the sub, so the refresh and
                ' the completion message are skipped.
                Try
                If Conn.State = ConnectionState.Closed Then
                    Conn.Open()
                End If

                'Controlla la connessione con il database
                If objConnection.State = ConnectionState.Closed Then
                    ' Anagrafica is read and written through objConnection while Conn keeps the
                    ' reader on the external file open. Two connections let both work at the same
                    ' time.
                    objConnection.Open()
                End If

                'Recupera il valore massimo della tabella
                Dim selectSql As Object = "Select Count(*) FROM Tabella"
                ' The row count is fetched first because a data reader gives no count, and both
                ' the progress bar maximum and the loop bound need it before reading starts.
                Dim cmd As OleDbCommand = New OleDbCommand(selectSql, Conn)
                Dim dr As OleDbDataReader = cmd.ExecuteReader
                dr.Read()
                ' Count(*) always returns exactly one row, so the result of Read is not checked.
                Dim max As Integer = dr.Item(0)
                dr.Close()

                ' With an empty Tabella the loop is skipped, and the progress bar stays at the 0
                ' set above with its old maximum.
                If max > 0 Then

                    'Imposta i valori della progress bar
                    ProgressBarCAA.Maximum = max

                    ' Only the CAA column is read, and the loop calls Read exactly max times, one
                    ' row per step.
                    selectSql = "Select CAA FROM Tabella"
                    Dim cmd1 As OleDbCommand = New OleDbCommand(selectSql, Conn)
                    Dim dr1 As OleDbDataReader = cmd1.ExecuteReader

                    'Scorre il file
                    For h As Integer = 0 To max - 1

                        'Aggiorna la Progress Bar
                        ProgressBarCAA.Value += 1

                        'Legge i dati
                        dr1.Read()

                        'Controlla la cella
                        If Not IsDBNull(dr1.Item(0)) Then

                            ' Each row has its own handler, so a failing code shows its message
                            ' and the loop goes on with the next row.
                            Try

                                'Recupera i valori
                                CF = dr1.Item(0)

                                'Controlla la rubrica per Codice Fiscale e Partita Iva
                                If CF <> "" Then

                                    'Controlla se esiste nel sistema
                                    selectSql = "Select Count(*) FROM Anagrafica WHERE CodiceFiscale='" & CF.Replace("'", "''") & "' OR Piva='" & CF.Replace("'", "''") & "'"
                                    Dim cmd2 As OleDbCommand = New OleDbCommand(selectSql, objConnection)
                                    Dim dr2 As OleDbDataReader = cmd2.ExecuteReader
                                    dr2.Read()
                                    ' The count includes rows whose CodiceFiscale or Piva equals
                                    ' the code, so a code matching either field counts as
                                    ' existing.
                                    Dim Trovato As Integer = dr2.Item(0)
                                    dr2.Close()

                                    ' With no match a placeholder record is inserted. The code
                                    ' goes into RagioneSociale, Cognome, Nome, CodiceFiscale and
                                    ' Piva, DittaPrivato is 'P', and Mandato, Revoca and Recesso
                                    ' are 'NO'. CAA gets the selected ID.
                                    If Trovato = 0 Then

                                        'Lo aggiunge al database
                                        selectSql = "INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale,DataNascita,"
                                        selectSql = selectSql & "Sesso,ResCitta,ResVia,ResN,ResCap,"
                                        selectSql = selectSql & "ResStato,DomCitta,DomVia,DomN,DomCap,"
                                        selectSql = selectSql & "DomStato,Piva,Mail1,Mail2,Tel1,"
                                        selectSql = selectSql & "Tel2,Fax1,Fax2,Cell1,Cell2,"
                                        selectSql = selectSql & "Nota1,Nota2,Nota3,Nota4,Data,"
                                        selectSql = selectSql & "ResProvincia,DomProvincia,DittaPrivato,IDAgente,NomeAgente,"
                                        selectSql = selectSql & "Ettari,Comuni,EttariBio,EttariInd,Tipologia,"
                                        selectSql = selectSql & "Mandato,Revoca,Recesso,ValoreRifDU,CAA"
                                        ' DataNascita receives today's date as day/month/year
                                        ' text, while the Data column further on uses a
                                        ' #month/day/year# literal, which is the order Jet reads
                                        ' inside # delimiters.
                                        selectSql = selectSql & ") VALUES ('" & CF.Replace("'", "''") & "','" & CF.Replace("'", "''") & "','" & CF.Replace("'", "''") & "','" & CF.Replace("'", "''") & "','" & Date.Today.Date.Day & "/" & Date.Today.Date.Month & "/" & Date.Today.Date.Year & "',"
                                        selectSql = selectSql & "'','','','','',"
                                        selectSql = selectSql & "'','','','','',"
                                        selectSql = selectSql & "'','" & CF.Replace("'", "''") & "','','','',"
                                        selectSql = selectSql & "'','','','','',"
                                        selectSql = selectSql & "'Inserito Automaticamente da Elenco CAA','','','',#" & Date.Today.Date.Month & "/" & Date.Today.Date.Day & "/" & Date.Today.Date.Year & "#,"
                                        selectSql = selectSql & "'','','P',0,'',"
                                        selectSql = selectSql & "'0',0,'0','0','',"
                                        ' CAAID is numeric and is appended without quotes. The
                                        ' VALUES list must stay in the same order as the column
                                        ' list above.
                                        selectSql = selectSql & "'NO','NO','NO','0'," & CAAID & ")"

                                        'Aggiorna il database
                                        Dim da As OleDbDataAdapter = Nothing
                                        Dim ds As DataSet = Nothing
                                        Dim sSQL As String

                                        sSQL = selectSql
                                        ' ExecuteScalar is used only to run the statement; its
                                        ' return value is not read.
                                        da = New OleDbCommand(sSQL, objConnection).ExecuteScalar

                                    Else

                                        'Lo aggiorna 
                                        selectSql = "UPDATE Anagrafica SET CAA=" & CAAID & " WHERE CodiceFiscale='" & CF.Replace("'", "''") & "' OR Piva='" & CF.Replace("'", "''") & "'"

                                        'Aggiorna il database
                                        Dim da As OleDbDataAdapter = Nothing
                                        Dim ds As DataSet = Nothing
                                        Dim sSQL As String

                                        sSQL = selectSql
                                        ' Every Anagrafica row matching the code as tax code or as
                                        ' VAT number gets the same CAA, so duplicated clients are
                                        ' all updated.
                                        da = New OleDbCommand(sSQL, objConnection).ExecuteScalar

                                    End If
                                End If

                            Catch ex As Exception
                                ' A message box appears for every failing row, so many bad rows
                                ' mean many prompts.
                                MsgBox(ex.Message)
                            End Try

                        End If

                    Next

                    ' The reader is closed before the Finally closes its connection.
                    dr1.Close()

                End If

                Finally
                    Conn.Close()
                End Try

                ' TastoRicerca runs before Label3 reads DataGridView1.RowCount, so the label shows
                ' the count of whatever that call leaves in the grid.
                TastoRicerca()

                Label3.Text = DataGridView1.RowCount
                MsgBox("Associazione CAA ultimata.", MsgBoxStyle.Information)

            End If

        End If

    End Sub
#End Region

#Region "Gestione Mandati"
    ''' <summary>
    ''' CLng on the client ID, and on the record ID when updating, throws on non-numeric text. No
    ''' handler here catches it, so nothing is written in that case.
    ''' </summary>
    Private Sub ButtonMandatiSalva_Click(sender As Object, e As EventArgs) Handles ButtonMandatiSalva.Click

        If MsgBox("Salvare la situazione del Mandato?", MsgBoxStyle.YesNo) = vbYes Then

            'Controlla la connessione con il database
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            ' An empty or "0" ID box marks a new mandate; any other value is taken as the ID of
            ' the row to update.
            If TextBoxMandatiID.Text = "0" Or TextBoxMandatiID.Text = "" Then

                'Lo aggiunge al database
                Dim selectSql = "INSERT INTO Mandati (Nome, IDCli, Firmato, Problematiche, Appuntamento, DataAppuntamento, Nota,Anno,SchedaVideo)"
                selectSql = selectSql & " VALUES "
                ' DataAppuntamento is stored as text. It joins the first ten characters of the
                ' date picker's culture-formatted date with the time picker's unpadded hour,
                ' minute and second, so 9 h 5 min 0 s gives "9:5:0". Anno is the date picker's
                ' year.
                selectSql = selectSql & "('" & TextBoxMandatiNome.Text.Replace("'", "''") & "'," & CLng(TextBoxMandatiIDCli.Text) & ",'" & ComboBoxMandatiFirma.Text.Replace("'", "''") & "','" & ComboBoxMandatiProblema.Text.Replace("'", "''") & "','" & ComboBoxMandatiAppuntamento.Text.Replace("'", "''") & "','" & DateTimePickerMandatiDataApp.Value.Date.ToString.Substring(0, 10) & " " & DateTimePickerMandatiOraApp.Value.Hour & ":" & DateTimePickerMandatiOraApp.Value.Minute & ":" & DateTimePickerMandatiOraApp.Value.Second & "', '" & TextBoxMandatiNote.Text.Replace("'", "''") & "'," & DateTimePickerMandatiDataApp.Value.Year & ",'" & ComboBoxMandatiSchedaVideo.Text.Replace("'", "''") & "')"


                'Scrive sul database
                Dim da As OleDbDataAdapter = Nothing
                Dim ds As DataSet = Nothing
                Dim sSQL As String

                sSQL = selectSql
                ' The mandate is written before the calendar entry, so a failure inside
                ' salvaScadenzario leaves the Mandati row in place.
                da = New OleDbCommand(sSQL, objConnection).ExecuteScalar

                'Scrive sullo scadenzario
                salvaScadenzario()

                MsgBox("Situazione Mandato Inserita.", MsgBoxStyle.Information)

            Else


                'Lo aggiorna

                Dim selectSql = "UPDATE Mandati SET Nome='" & TextBoxMandatiNome.Text.Replace("'", "''") & "', IDCli=" & CLng(TextBoxMandatiIDCli.Text) & ", Firmato='" & ComboBoxMandatiFirma.Text.Replace("'", "''") & "',"
                ' The appointment date and time text is built exactly as in the insert branch.
                selectSql = selectSql & " Problematiche='" & ComboBoxMandatiProblema.Text.Replace("'", "''") & "', Appuntamento='" & ComboBoxMandatiAppuntamento.Text.Replace("'", "''") & "', DataAppuntamento='" & DateTimePickerMandatiDataApp.Value.Date.ToString.Substring(0, 10) & " " & DateTimePickerMandatiOraApp.Value.Hour & ":" & DateTimePickerMandatiOraApp.Value.Minute & ":" & DateTimePickerMandatiOraApp.Value.Second & "',"
                selectSql = selectSql & " Nota='" & TextBoxMandatiNote.Text.Replace("'", "''") & "',Anno=" & DateTimePickerMandatiDataApp.Value.Year & ", SchedaVideo='" & ComboBoxMandatiSchedaVideo.Text.Replace("'", "''") & "' "
                ' Only the row whose ID equals the ID box is changed.
                selectSql = selectSql & " WHERE ID=" & CLng(TextBoxMandatiID.Text)


                'Scrive sul database
                Dim da As OleDbDataAdapter = Nothing
                Dim ds As DataSet = Nothing
                Dim sSQL As String

                sSQL = selectSql
                ' After an update, AggiornaScadenzario may close the previous open appointment
                ' before adding the new one.
                da = New OleDbCommand(sSQL, objConnection).ExecuteScalar

                'Aggiorna sullo scadenzario
                AggiornaScadenzario()

                MsgBox("Situazione Mandato Modificata.", MsgBoxStyle.Information)

            End If

        End If

    End Sub
    ''' <summary>
    ''' The Scadenzario and Operazioni inserts are the same as in salvaScadenzario. The difference
    ''' is that this method first looks for open appointments for the same client and mandate label
    ''' and offers to mark them done. Its log text also reads "Aggiornata".
    ''' </summary>
    Private Sub AggiornaScadenzario()

        ' Any runtime error below jumps to errorHandler. Statements already executed stay in the
        ' database.
        On Error GoTo errorHandler

        Dim Nota As String = TextBoxMandatiNote.Text
        ' Mexar has four elements, indices 0 to 3, one for each of Nota1 to Nota4. Unused pieces
        ' stay empty strings.
        Dim Mexar(3) As String
        Mexar(0) = ""
        Mexar(1) = ""
        Mexar(2) = ""
        Mexar(3) = ""
        Dim I As Integer = 0

        Do While I <> 4
            ' Splits the note into at most four 250-character pieces for Nota1 to Nota4. A
            ' 600-character note gives pieces of 250, 250 and 100 characters and leaves Nota4
            ' empty. A note of exactly 250 characters gives one piece, and an empty note gives one
            ' empty piece. Anything past 1000 characters is dropped, and each piece is escaped
            ' after the split, so the lengths do not count the doubled quotes.
            If Nota.Length - 250 * I > 250 Then
                Mexar(I) = Nota.Substring(250 * I, 250).Replace("'", "''")
            Else
                Mexar(I) = Nota.Substring(250 * I, Nota.Length - 250 * I).Replace("'", "''")
                Exit Do
            End If
            I = I + 1
        Loop

        'Controlla la connessione con il database
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ' Month/day/year order for the #-delimited Jet literal in the Scadenzario insert.
        Dim DataInserimento As Object = Date.Today.Date.Month & "/" & Date.Today.Date.Day & "/" & Date.Today.Date.Year
        ' Hour is an integer, so Replace turns it into plain text such as "9" and finds no ":00".
        ' Orario receives the bare hour unquoted.
        Dim OraInserimento As Object = Replace(DateTimePickerMandatiOraApp.Value.Hour, ":00", "")
        Dim DataAppuntamento As Object = DateTimePickerMandatiDataApp.Value.Date.Month & "/" & DateTimePickerMandatiDataApp.Value.Date.Day & "/" & DateTimePickerMandatiDataApp.Value.Date.Year

        'Controlla se c'è un altro appuntamento segnato come ancora aperto
        Dim selectSql As String
        ' An appointment counts as open when Fatto is 'N' and both its Campo2 label and its
        ' Cliente value, compared as text to the client ID box, match.
        selectSql = "Select count(*) FROM Scadenzario WHERE Campo2='Appuntamento per Mandato " & TextBoxMandatiCAA.Text.Replace("'", "''") & "' AND Cliente='" & TextBoxMandatiIDCli.Text.Replace("'", "''") & "' AND Fatto='N'"
        Dim cmd As OleDbCommand = New OleDbCommand(selectSql, objConnection)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        dr.Read()
        Dim Trovato As Integer = dr.Item(0)
        dr.Close()

        ' On Yes every matching open row is marked Fatto='S'. On No they stay open and a new
        ' appointment is still added, so several open entries can coexist.
        If Trovato > 0 Then

            If MsgBox("E' già presente una appuntamento non concluso." & vbCrLf & "Segnare il precedente appuntamento come conlcuso?", MsgBoxStyle.YesNo) = vbYes Then

                'Aggiorna lo scadenzario precedente
                selectSql = "UPDATE Scadenzario SET Fatto='S',DataFatto='" & Date.Today.Date & "' WHERE  Campo2='Appuntamento per Mandato " & TextBoxMandatiCAA.Text.Replace("'", "''") & "' AND Cliente='" & TextBoxMandatiIDCli.Text.Replace("'", "''") & "' AND Fatto='N'"

                ' DataFatto receives today's date as culture-formatted text in quotes, unlike the
                ' # literals used for the insert.
                Call New OleDbCommand(selectSql, objConnection).ExecuteScalar()

            End If

        End If

        'Aggiorna lo scadenzario
        selectSql = "INSERT INTO Scadenzario (Data,Orario,Campo1,Campo2,Campo3,Nota1,Nota2,Nota3,Nota4,Datainserimento,Campo4,Campo5,Campo6,Cliente) VALUES (#" & DataAppuntamento & "#," & OraInserimento & ",'" & Principale.TextBox6.Text.Replace("'", "''") & "','Appuntamento per Mandato " & TextBoxMandatiCAA.Text.Replace("'", "''") & "','','" & Mexar(0) & "','" & Mexar(1) & "','" & Mexar(2) & "','" & Mexar(3) & "',#" & DataInserimento & "#,'" & TextBoxMandatiCLi.Text.Replace("'", "''") & "','Mandato CAA','','" & TextBoxMandatiIDCli.Text.Replace("'", "''") & "')"

        'Lo aggiunge allo scadenzario
        Dim da As OleDbDataAdapter = Nothing
        Dim ds As DataSet = Nothing
        Dim sSQL As String

        sSQL = selectSql
        ' The new appointment takes Data from the date picker and Campo1 from the user name in
        ' Principale.TextBox6. Campo4 holds the client name, Campo5 'Mandato CAA', and Cliente the
        ' client ID.
        da = New OleDbCommand(sSQL, objConnection).ExecuteScalar

        ' The connection is checked again before the log insert.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim Utente As String = Principale.TextBox6.Text
        Utente = Utente.Replace("'", "''")

        ' The log time is hour and minute without padding, so 14 h 7 min is written as "14:7". The
        ' text records the client and the appointment's date and hour.
        selectSql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Aggiornata situazione Mandato: " & TextBoxMandatiCLi.Text.Replace("'", "''") & " per il " & DateTimePickerMandatiDataApp.Value.Date & " Ore:" & DateTimePickerMandatiOraApp.Value.Hour & "','" & Utente & "');"

        sSQL = selectSql
        da = New OleDbCommand(sSQL, objConnection).ExecuteScalar

ExitHandler:
        Exit Sub

errorHandler:
        ' The error number and form name are shown, and a line with the date, time, error number
        ' and description is appended to Error.log in the application's startup folder.
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & ControlChars.CrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & System.Environment.NewLine)
        ' Resume clears the error and leaves through Exit Sub; nothing already written is undone.
        Resume ExitHandler

    End Sub
    ''' <summary>
    ''' Used after a new mandate: it always inserts a fresh appointment and an "Inserita" log line
    ''' without checking for open appointments.
    ''' </summary>
    Private Sub salvaScadenzario()

        On Error GoTo errorHandler

        Dim Nota As String = TextBoxMandatiNote.Text
        Dim Mexar(3) As String
        Mexar(0) = ""
        Mexar(1) = ""
        Mexar(2) = ""
        Mexar(3) = ""
        Dim I As Integer = 0

        Do While I <> 4
            ' The note is split into the same four 250-character pieces as in AggiornaScadenzario.
            If Nota.Length - 250 * I > 250 Then
                Mexar(I) = Nota.Substring(250 * I, 250).Replace("'", "''")
            Else
                Mexar(I) = Nota.Substring(250 * I, Nota.Length - 250 * I).Replace("'", "''")
                Exit Do
            End If
            I = I + 1
        Loop

        'Controlla la connessione con il database
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim DataInserimento As Object = Date.Today.Date.Month & "/" & Date.Today.Date.Day & "/" & Date.Today.Date.Year
        ' The same bare-hour value as in AggiornaScadenzario.
        Dim OraInserimento As Object = Replace(DateTimePickerMandatiOraApp.Value.Hour, ":00", "")
        Dim DataAppuntamento As Object = DateTimePickerMandatiDataApp.Value.Date.Month & "/" & DateTimePickerMandatiDataApp.Value.Date.Day & "/" & DateTimePickerMandatiDataApp.Value.Date.Year

        ' Same columns and value layout as the insert in AggiornaScadenzario, so the two must be
        ' changed together.
        Dim selectSql As String = "INSERT INTO Scadenzario (Data,Orario,Campo1,Campo2,Campo3,Nota1,Nota2,Nota3,Nota4,Datainserimento,Campo4,Campo5,Campo6,Cliente) VALUES (#" & DataAppuntamento & "#," & OraInserimento & ",'" & Principale.TextBox6.Text.Replace("'", "''") & "','Appuntamento per Mandato " & TextBoxMandatiCAA.Text.Replace("'", "''") & "','','" & Mexar(0) & "','" & Mexar(1) & "','" & Mexar(2) & "','" & Mexar(3) & "',#" & DataInserimento & "#,'" & TextBoxMandatiCLi.Text.Replace("'", "''") & "','Mandato CAA','','" & TextBoxMandatiIDCli.Text.Replace("'", "''") & "')"

        'Lo aggiunge allo scadenzario
        Dim da As OleDbDataAdapter = Nothing
        Dim ds As DataSet = Nothing
        Dim sSQL As String

        sSQL = selectSql
        da = New OleDbCommand(sSQL, objConnection).ExecuteScalar

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim Utente As String = Principale.TextBox6.Text
        Utente = Utente.Replace("'", "''")

        ' Same Operazioni format as in AggiornaScadenzario, with "Inserita" in place of
        ' "Aggiornata".
        selectSql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Inserita situazione Mandato: " & TextBoxMandatiCLi.Text.Replace("'", "''") & " per il " & DateTimePickerMandatiDataApp.Value.Date & " Ore:" & DateTimePickerMandatiOraApp.Value.Hour & "','" & Utente & "');"

        sSQL = selectSql
        da = New OleDbCommand(sSQL, objConnection).ExecuteScalar

ExitHandler:
        Exit Sub

errorHandler:
        ' Same logging handler as in AggiornaScadenzario.
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & ControlChars.CrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & System.Environment.NewLine)
        Resume ExitHandler

    End Sub

#End Region

End Class
