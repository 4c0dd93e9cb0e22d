' Searches the Anagrafica table by one column chosen with radio buttons, filters each match
' through per-client checks, and loads the results into DataGridView1. All queries share
' objConnection, which is opened only when closed. The per-row helper queries (DaPagare,
' DaRitirare and the Verifica functions) run on that connection while the main reader is still
' open. Clicking a grid row copies that client into the archive and mandate fields and loads its
' Mandati rows. Buttons open the client card or the edit form, or delete the selected client and
' then refill the list.
Imports System.Data.OleDb
Imports System.IO
Imports System.Data
Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a Count(*) query first and then a SELECT * with the same WHERE text. The count sizes
    ''' the grid, the progress bar and the read loop.
    ''' </summary>
    Private Sub riempilistaS()
        Dim TempDB2 As String
        Dim RecordCounter As Integer
        Dim NumeroEle As Integer
        Dim NumeroElenotePreferenze As Integer
        Dim Norecord As Integer
        ' Tel1OK counts shown rows with a non-empty value at reader ordinal 18. It is written to
        ' TextBox8 after the loop.
        Dim Tel1OK As Integer
        ' MailPECOK counts shown rows with a non-empty value at ordinal 25. It is written to
        ' TextBox7.
        Dim MailPECOK As Integer
        Dim objReader As OleDbDataReader = Nothing

        ' Any runtime error jumps to error_handler. The grid fill and the summary textboxes are
        ' then left as far as they got.
        On Error GoTo error_handler
        Dim mystring, mysqlstringa, TempDB, TempDB1 As String
        Dim FiltroAnd, MieiDatiAnd As String
        FiltroAnd = ""
        MieiDatiAnd = ""
        ' " AND 1" is a placeholder, so each optional filter can be concatenated unconditionally.
        ' A checked box swaps it for a real condition.
        Dim Lavorato As String = " AND 1"
        Dim Albergato As String = " AND 1"
        Dim Ricevuto As String = " AND 1"
        ''controllo connessione
        If CheckBox13.Checked = True Then
            Lavorato = " AND Mandato='NO'"
        End If
        If CheckBox16.Checked = True Then
            Albergato = " AND Revoca='NO'"
        End If
        If CheckBox14.Checked = True Then
            Ricevuto = " AND Recesso='NO'"
        End If
        ' Opens the shared connection only if it is closed, so an already open connection is
        ' reused.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        TempDB = ""
        TempDB1 = ""
        ' The placeholder text maps to an empty search term. LIKE '%%' then matches every non-null
        ' value of the chosen column.
        If TextBox1.Text = "*Mostra Tutti*" Then
            TempDB2 = ""

        Else
            TempDB2 = TextBox1.Text
        End If
        Dim Valore As String = ""
        ' Card search goes through ricerca_tessera and returns at once. No query or grid work
        ' below runs in that case.
        If RadioButton1.Checked = True Then
            Valore = "Tessera"
            ricerca_tessera()
            Exit Sub
        End If
        ' Valore is the column name placed directly into both the LIKE condition and the ORDER BY.
        ' When more than one of these buttons is checked, the last matching If wins.
        If RadioButton2.Checked = True Then
            Valore = "Cognome"
        End If
        If RadioButton3.Checked = True Then
            Valore = "Nome"
        End If
        If RadioButton4.Checked = True Then
            Valore = "Tel1"
        End If
        If RadioButton7.Checked = True Then
            Valore = "Tipologia"
        End If
        ' Searches the four note columns instead of a single field. For the text abc, TempDB1
        ' becomes " AND (Nota1 LIKE '%abc%'  OR Nota2 LIKE '%abc%'  OR Nota3 LIKE '%abc%'  OR
        ' Nota4 LIKE '%abc%') ". Clearing TempDB2 turns the main condition into Cognome LIKE '%%'.
        If RadioButton5.Checked = True Then
            Valore = "Cognome"
            ' Single quotes are doubled so an apostrophe in the text stays inside the SQL string
            ' literal.
            TempDB1 = " AND (Nota1 LIKE '%" & TempDB2.Replace("'", "''") & "%' "
            TempDB1 = TempDB1 & " OR Nota2 LIKE '%" & TempDB2.Replace("'", "''") & "%' "
            TempDB1 = TempDB1 & " OR Nota3 LIKE '%" & TempDB2.Replace("'", "''") & "%' "
            TempDB1 = TempDB1 & " OR Nota4 LIKE '%" & TempDB2.Replace("'", "''") & "%') "
            TempDB2 = ""
        End If
        If RadioButton6.Checked = True Then
            Valore = "RagioneSociale"
        End If
        If RadioButton14.Checked = True Then
            Valore = "CodiceFiscale"
        End If

        Dim controllotipo As String = " AND 1"
        If RadioButton15.Checked = True Then
            Valore = "ID"
            ' Val reads the leading number of the text. For example, "12abc" gives 12 and "abc"
            ' gives 0, so the condition becomes ID=0.
            controllotipo = " AND ID=" & Val(TempDB2) & " "
        End If
        ' Escaping happens after the ID branch, so Val above saw the raw text.
        TempDB2 = TempDB2.Replace("'", "''")
        ' With Cognome and Rossi this gives "SELECT Count(*) FROM Anagrafica WHERE Cognome LIKE
        ' '%Rossi%'  and " followed by FiltroAttivoTOT and the four AND fragments. FiltroAttivoTOT
        ' follows " and ", so it must hold a complete condition for the query to parse.
        mystring = _
            "SELECT Count(*) FROM Anagrafica WHERE " & _
            TempDB & Valore & " LIKE '%" & TempDB2 & "%'" & TempDB & " " & TempDB1 & " and " & FiltroAttivoTOT & Lavorato & Ricevuto & Albergato & controllotipo

        Dim objCmdSelect1 As OleDbCommand

        objCmdSelect1 = New OleDbCommand(mystring, objConnection)

        Dim objReader1 As OleDbDataReader

        objReader1 = objCmdSelect1.ExecuteReader()

        ' A Count(*) query returns exactly one row, so one Read makes Item(0) the match count.
        objReader1.Read()
        NumeroEle = objReader1.Item(0)
        objReader1.Close()
        ' The loop below adds 1 per row read, up to NumeroEle times, matching this maximum.
        ProgressBar3.Maximum = NumeroEle
        ' With neither the payment filter (CheckBox2) nor the pickup filter (CheckBox3), every
        ' match gets a grid row added in one batch here. With a filter, rows are added one at a
        ' time in the loop and the label stays empty. Zero matches disables Button2, Button3 and
        ' Button5 in both branches.
        If CheckBox2.Checked = False And CheckBox3.Checked = False Then
            If NumeroEle > 1 Then
                ' Adds NumeroEle empty rows, which the loop fills by index from 0 upward. Any rows
                ' already in the grid would be overwritten from the top.
                DataGridView1.Rows.Add(NumeroEle)
                Label3.Text = NumeroEle & " elementi trovati"
            ElseIf NumeroEle = 1 Then
                DataGridView1.Rows.Add(NumeroEle)
                Label3.Text = NumeroEle & " elemento trovato"
            Else
                Label3.Text = "Nessun elemento trovato"
                Button2.Enabled = False
                Button3.Enabled = False
                Button5.Enabled = False
            End If
        Else
            If NumeroEle > 1 Then


                Label3.Text = ""
            ElseIf NumeroEle = 1 Then

                Label3.Text = ""
            Else
                Label3.Text = ""
                Button2.Enabled = False
                Button3.Enabled = False
                Button5.Enabled = False
            End If

        End If

        If NumeroEle > 0 Then
            ' Same WHERE text as the count query, ordered by the searched column. The rows
            ' therefore arrive in the order the loop writes them.
            mysqlstringa = _
                "SELECT * FROM Anagrafica WHERE " & _
            TempDB & Valore & " LIKE '%" & TempDB2 & "%'" & TempDB & " " & TempDB1 & " and " & FiltroAttivoTOT & Lavorato & Ricevuto & Albergato & " ORDER BY " & Valore & ""
            mysqlstringa = mysqlstringa & ""

            ''indico il comando da eseguire
            Dim objCmdSelect2 As OleDbCommand
            objCmdSelect2 = New OleDbCommand(mysqlstringa, objConnection)

            ''eseguo la query e il datareader "restituisce" il risult.
            objReader = objCmdSelect2.ExecuteReader()
            ''ora nel reader ho il risultato
            ''finchè sono nel ciclo conto il num di record e carico la lista
            RecordCounter = -1
            ' RecordCounter starts at -1 and is incremented before each write, so it always holds
            ' the index of the row being filled.
            Norecord = 0
            NumeroElenotePreferenze = 0
            ' Reads exactly as many rows as the count query returned. The result of Read is not
            ' checked.
            For i As Integer = 0 To ((NumeroEle - 1))
                objReader.Read()
                ProgressBar3.Value += 1
                ' Norecord is reset for each row, and any enabled check can set it to 1 to skip
                ' the row. CheckBox11, 15 and 20 exclude when their helper returns True.
                ' CheckBox17 and 21 exclude when it returns False. Ordinal 0 is passed as the
                ' client ID.
                Norecord = 0
                If CheckBox11.Checked = True Then
                    If VerificaFiltroDU(objReader.Item(0)) = True Then
                        Norecord = 1
                    End If
                End If
                If CheckBox15.Checked = True Then
                    If VerificaServiziAnno(objReader.Item(0)) = True Then
                        Norecord = 1
                    End If
                End If
                If CheckBox17.Checked = True Then
                    If VerificaDifferenzaimportoAnno(objReader.Item(0)) = False Then
                        Norecord = 1
                    End If
                End If
                If CheckBox20.Checked = True Then
                    If VerificaInviataCodice(NumericUpDown9.Value, objReader.Item(0)) = True Then
                        Norecord = 1
                    End If
                End If
                If CheckBox21.Checked = True Then
                    If SoloInviataCodice(NumericUpDown9.Value, objReader.Item(0)) = False Then
                        Norecord = 1
                    End If
                End If


                If Norecord = 0 Then
                    ' In filter mode, a row is added only for clients with an unpaid StatCli entry
                    ' (CheckBox2) or an item still to collect (CheckBox3). Each DaPagare and
                    ' DaRitirare call runs its own query, so one record can cost up to four extra
                    ' queries here and below.
                    If (DaPagare(objReader.Item(0)) = True And CheckBox2.Checked = True) Or (DaRitirare(objReader.Item(0)) = True And CheckBox3.Checked = True) Then
                        DataGridView1.Rows.Add(1)
                    End If
                    If (DaPagare(objReader.Item(0)) = True And CheckBox2.Checked = True) Or ((DaRitirare(objReader.Item(0)) = True And CheckBox3.Checked = True)) Or (CheckBox2.Checked = False And CheckBox3.Checked = False) Then

                        RecordCounter += 1
                        ' Cells are filled from fixed reader ordinals of SELECT *. Changing the
                        ' column order of Anagrafica shifts what each cell shows.
                        DataGridView1.Rows(RecordCounter).Cells(0).Value = objReader.Item(0)
                        DataGridView1.Rows(RecordCounter).Cells(1).Value = objReader.Item(1).ToString
                        DataGridView1.Rows(RecordCounter).Cells(2).Value = objReader.Item(2).ToString
                        DataGridView1.Rows(RecordCounter).Cells(3).Value = objReader.Item(3).ToString
                        DataGridView1.Rows(RecordCounter).Cells(4).Value = objReader.Item(4).ToString


                        DataGridView1.Rows(RecordCounter).Cells(6).Value = objReader.Item(21).ToString

                        DataGridView1.Rows(RecordCounter).Cells(7).Value = objReader.Item(24).ToString
                        ' Counts non-empty values at ordinal 24. The total goes to TextBox6.
                        If objReader.Item(24).ToString <> "" Then
                            NumeroElenotePreferenze = NumeroElenotePreferenze + 1
                        End If

                        DataGridView1.Rows(RecordCounter).Cells(8).Value = objReader.Item(17).ToString
                        DataGridView1.Rows(RecordCounter).Cells(9).Value = objReader.Item(12).ToString
                        DataGridView1.Rows(RecordCounter).Cells(10).Value = objReader.Item(13).ToString
                        DataGridView1.Rows(RecordCounter).Cells(11).Value = objReader.Item(40).ToString
                        ' A row whose ordinal-40 value is "NO" is painted gray as a whole.
                        If DataGridView1.Rows(RecordCounter).Cells(11).Value = "NO" Then
                            DataGridView1.Rows(RecordCounter).DefaultCellStyle.BackColor = Drawing.Color.Gray
                        End If

                        DataGridView1.Rows(RecordCounter).Cells(12).Value = objReader.Item(18).ToString
                        If objReader.Item(18).ToString <> "" Then
                            Tel1OK = Tel1OK + 1
                        End If
                        DataGridView1.Rows(RecordCounter).Cells(13).Value = objReader.Item(25).ToString
                        ''Indi
                        DataGridView1.Rows(RecordCounter).Cells(14).Value = objReader.Item(26).ToString & objReader.Item(27).ToString & objReader.Item(28).ToString & objReader.Item(29).ToString
                        If objReader.Item(25).ToString <> "" Then
                            MailPECOK = MailPECOK + 1
                        End If
                        ' Optional per-client count of Bollettini rows with Pagato='NO'. The
                        ' result sets cell 5 and its colour: 0 is lime green, 1 is yellow, and
                        ' above 1 is red, so 3 shows "3" on red. Unchecked, the cell shows "---"
                        ' on gray.
                        If CheckBox4.Checked = True Then
                            ''comandi bollettino
                            Dim StringaNoteMID As String = "SELECT count(*) FROM Bollettini WHERE IDCLiente=? AND Pagato='NO'"
                            Dim objCmdSelectNoteM As OleDbCommand = New OleDbCommand((StringaNoteMID), objConnection)
                            objCmdSelectNoteM.Parameters.AddWithValue("@IDCLiente", DataGridView1.Rows(RecordCounter).Cells(0).Value)
                            Dim objReaderNoteM As OleDbDataReader
                            objReaderNoteM = objCmdSelectNoteM.ExecuteReader()
                            objReaderNoteM.Read()
                            If objReaderNoteM.Item(0) = 0 Then
                                DataGridView1.Rows(RecordCounter).Cells(5).Value = objReaderNoteM.Item(0).ToString
                                DataGridView1.Rows(RecordCounter).Cells(5).Style.BackColor = Drawing.Color.LimeGreen
                            End If
                            If objReaderNoteM.Item(0) = 1 Then
                                DataGridView1.Rows(RecordCounter).Cells(5).Value = objReaderNoteM.Item(0).ToString
                                DataGridView1.Rows(RecordCounter).Cells(5).Style.BackColor = Drawing.Color.Yellow
                            End If
                            If objReaderNoteM.Item(0) > 1 Then
                                DataGridView1.Rows(RecordCounter).Cells(5).Value = objReaderNoteM.Item(0).ToString
                                DataGridView1.Rows(RecordCounter).Cells(5).Style.BackColor = Drawing.Color.Red
                            End If
                            objReaderNoteM.Close()
                        Else
                            DataGridView1.Rows(RecordCounter).Cells(5).Value = "---"
                            DataGridView1.Rows(RecordCounter).Cells(5).Style.BackColor = Drawing.Color.Gray
                        End If


                        If CheckBox12.Checked = True Then

                            ' Row cap: the loop stops once RowCount exceeds NumericUpDown4 minus
                            ' 1. With a limit of 50 in filter mode, it stops right after the 50th
                            ' row is present.
                            If DataGridView1.RowCount > NumericUpDown4.Value - 1 Then
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            ' Closes the main reader on the normal path. error_handler closes it too if an error
            ' left it open.
            objReader.Close()
        End If


        ' Closing and reopening leaves the shared connection open, with every reader from this
        ' method released.
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The totals are written only when the method completes without an error, because the
        ' error path jumps past these lines.
        TextBox6.Text = NumeroElenotePreferenze
        TextBox7.Text = MailPECOK
        TextBox8.Text = Tel1OK

' Reached both by falling through after success and by the On Error jump. Err.Number tells the two
' apart.
error_handler:
        If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()

        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends a line to Error.log in the program folder with day/month/year, hour:minute,
            ' error number, Erl, form name and description.
            File.AppendAllText(Application.StartupPath + "\Error.log", (DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" + DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf))
        End If

    End Sub




    ''' <summary>
    ''' Counts this client's StatCli rows where PrezzoDovuto is greater than ImportoPagato, and
    ''' returns True when there is at least one. The return type is not declared, so callers get a
    ''' boxed Boolean and compare it with = True.
    ''' </summary>
    Function DaPagare(ByVal IDCliente As Integer)
        Dim mystringaARc As String
        ' The ID parameter is an Integer, so the value passed in is converted to a number before
        ' it is joined into the query text.
        mystringaARc = "SELECT count(*) FROM StatCli WHERE IDCliente=" & IDCliente & " AND PrezzoDovuto>ImportoPagato"
        Dim objCmdSelectEleArc As OleDbCommand
        objCmdSelectEleArc = New OleDbCommand((mystringaARc), objConnection)
        Dim objReaderEleArc As OleDbDataReader
        objReaderEleArc = objCmdSelectEleArc.ExecuteReader()
        objReaderEleArc.Read()
        Dim QuantiDaPagare As Integer = objReaderEleArc.Item(0)
        objReaderEleArc.Close()

        If QuantiDaPagare > 0 Then
            DaPagare = True
        Else
            DaPagare = False
        End If

    End Function

    ''' <summary>
    ''' Same pattern as DaPagare, but counts rows where QtaTOT is greater than Qta. The local name
    ''' QuantiDaPagare is reused for that count.
    ''' </summary>
    Function DaRitirare(ByVal IDCliente As Integer)
        Dim mystringaARc As String
        mystringaARc = "SELECT count(*) FROM StatCli WHERE IDCliente=" & IDCliente & " AND QtaTOT>Qta"
        Dim objCmdSelectEleArc As OleDbCommand
        objCmdSelectEleArc = New OleDbCommand((mystringaARc), objConnection)
        Dim objReaderEleArc As OleDbDataReader
        objReaderEleArc = objCmdSelectEleArc.ExecuteReader()
        objReaderEleArc.Read()
        Dim QuantiDaPagare As Integer = objReaderEleArc.Item(0)
        objReaderEleArc.Close()

        If QuantiDaPagare > 0 Then
            DaRitirare = True
        Else
            DaRitirare = False
        End If

    End Function

    ''' <summary>
    ''' Sets Principale.TextSchedaCli to "1" before Show, so the value is already in place when
    ''' SchedaCliente opens as an MDI child of Principale.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Principale.TextSchedaCli.Text = "1"
        SchedaCliente.MdiParent = Principale
        SchedaCliente.Show()
    End Sub

    ''' <summary>
    ''' Uses the grid's CurrentRow rather than e.RowIndex. It fills the client fields, then the
    ''' archive start or end fields, then this year's mandate form, then the full mandate history
    ''' grid.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.RowCount > 0 Then
            ' The mandate grid is cleared first, so the history loop below can address rows by
            ' index starting at 0.
            DataGridViewMandati.Rows.Clear()
            TextBoxCAACliID.Text = DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value
            ' Joins columns 1 to 3 with spaces and trims the outer spaces. Empty parts, as in "",
            ' "Rossi" and "", give " Rossi ", which becomes "Rossi".
            TextBoxCAACli.Text = CType(DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value, String).ToString.Trim(" ")

            ''ARCHIVIO
            If RadioButtonArcInizio.Checked = True Then
                TextBoxArcIDCli.Text = DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value
                TextBoxArcCli.Text = CType(DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value, String).ToString.Trim(" ")

                TextBoxArcInizioR.Text = DataGridView1.CurrentRow.Index
                ' TextBoxArcArc is updated only when column 15 is not DBNull. Otherwise it keeps
                ' its previous text.
                If IsDBNull(DataGridView1.Item(15, DataGridView1.CurrentRow.Index).Value) = False Then
                    TextBoxArcArc.Text = DataGridView1.Item(15, DataGridView1.CurrentRow.Index).Value
                End If
            Else
                TextBoxArcIdCliF.Text = DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value
                TextBoxArcCliF.Text = CType(DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value, String).ToString.Trim(" ")

                TextBoxArcFineR.Text = DataGridView1.CurrentRow.Index
                If IsDBNull(DataGridView1.Item(15, DataGridView1.CurrentRow.Index).Value) = False Then
                    TextBoxArcArc.Text = DataGridView1.Item(15, DataGridView1.CurrentRow.Index).Value
                End If

            End If


            ''guardo se ha già un mandato registrato nell'anno attuale e lo carico
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()

            ''Mandati
            Dim IDCliSelezionato As Object = DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value
            Dim mystringaARc As String
            ' The year is taken from NumericUpDownMandatiAnno and written into the text, while the
            ' client ID goes in as a positional ? parameter.
            mystringaARc = "SELECT Count(*) FROM Mandati WHERE IDCli=? AND Anno=" & NumericUpDownMandatiAnno.Value
            Dim objCmdSelectEleArc As OleDbCommand
            objCmdSelectEleArc = New OleDbCommand((mystringaARc), objConnection)
            objCmdSelectEleArc.Parameters.AddWithValue("@IDCli", IDCliSelezionato)
            Dim objReaderEleArc As OleDbDataReader
            objReaderEleArc = objCmdSelectEleArc.ExecuteReader()
            objReaderEleArc.Read()
            Dim NumeroCertificazioniCli As Integer = objReaderEleArc.Item(0)
            objReaderEleArc.Close()
            ' With a mandate for that year, only the first row read fills the form. Ordinal 6
            ' feeds both the date picker and the time picker.
            If NumeroCertificazioniCli > 0 Then
                mystringaARc = "SELECT * FROM Mandati WHERE IDCli=? AND Anno=" & NumericUpDownMandatiAnno.Value
                Dim objCmdSelectCAA As OleDbCommand
                objCmdSelectCAA = New OleDbCommand((mystringaARc), objConnection)
                objCmdSelectCAA.Parameters.AddWithValue("@IDCli", IDCliSelezionato)
                Dim objReaderCas As OleDbDataReader
                objReaderCas = objCmdSelectCAA.ExecuteReader()

                ' Finally closes the reader even when an assignment fails. There is no error
                ' handler in this sub, so such an exception leaves the click handler.
                Try
                objReaderCas.Read()
                TextBoxMandatiCAA.Text = ComboBoxCAA.Text
                TextBoxMandatiID.Text = objReaderCas.Item(0)
                TextBoxMandatiNome.Text = objReaderCas.Item(1)
                TextBoxMandatiCLi.Text = TextBoxCAACli.Text
                TextBoxMandatiIDCli.Text = TextBoxCAACliID.Text
                ComboBoxMandatiFirma.Text = objReaderCas.Item(3)
                ComboBoxMandatiProblema.Text = objReaderCas.Item(4)
                ComboBoxMandatiAppuntamento.Text = objReaderCas.Item(5)
                ComboBoxMandatiSchedaVideo.Text = objReaderCas.Item(9)
                DateTimePickerMandatiDataApp.Value = objReaderCas.Item(6)
                DateTimePickerMandatiOraApp.Value = objReaderCas.Item(6)
                TextBoxMandatiNote.Text = objReaderCas.Item(7)


                Finally
                objReaderCas.Close()
                End Try

            Else
                TextBoxMandatiCAA.Text = ComboBoxCAA.Text
                ' With no mandate for that year, the form gets ID "0", "NO" in every combo box,
                ' today's date and the current time.
                TextBoxMandatiID.Text = "0"
                TextBoxMandatiCLi.Text = TextBoxCAACli.Text
                TextBoxMandatiIDCli.Text = TextBoxCAACliID.Text
                ComboBoxMandatiFirma.Text = "NO"
                ComboBoxMandatiProblema.Text = "NO"
                ComboBoxMandatiAppuntamento.Text = "NO"
                ComboBoxMandatiSchedaVideo.Text = "NO"
                DateTimePickerMandatiDataApp.Value = Date.Today.Date
                ' Builds a date-time string from today plus hour:minute:second, which is converted
                ' back to a Date using the current culture.
                DateTimePickerMandatiOraApp.Value = Date.Today.Date & " " & DateTime.Now.Hour & ":" & DateTime.Now.Minute & ":" & DateTime.Now.Second
                TextBoxMandatiNote.Text = ""

            End If


            ' Counts every mandate for the client, then reads exactly that many rows, newest year
            ' first, into DataGridViewMandati.
            mystringaARc = "SELECT Count(*) FROM Mandati WHERE IDCli=?"
            Dim objCmdSelectEleArcM As OleDbCommand
            objCmdSelectEleArcM = New OleDbCommand((mystringaARc), objConnection)
            objCmdSelectEleArcM.Parameters.AddWithValue("@IDCli", IDCliSelezionato)
            Dim objReaderEleArcM As OleDbDataReader
            objReaderEleArcM = objCmdSelectEleArcM.ExecuteReader()
            objReaderEleArcM.Read()
            Dim Totaledocumenti As Integer = objReaderEleArcM.Item(0)
            objReaderEleArcM.Close()

            If Totaledocumenti > 0 Then
                mystringaARc = "SELECT * FROM Mandati WHERE IDCli=? ORDER BY ANNO DESC"
                Dim objCmdSelectM As OleDbCommand
                objCmdSelectM = New OleDbCommand((mystringaARc), objConnection)
                objCmdSelectM.Parameters.AddWithValue("@IDCli", IDCliSelezionato)
                Dim objReaderM As OleDbDataReader
                objReaderM = objCmdSelectM.ExecuteReader()
                For X As Integer = 0 To ((Totaledocumenti - 1))
                    objReaderM.Read()
                    DataGridViewMandati.Rows.Add(1)
                    ' Reader ordinals 0, 9, 3, 4, 5 and 8 go to grid columns 0 to 5, in that
                    ' order.
                    DataGridViewMandati.Item(0, X).Value = objReaderM.Item(0)
                    DataGridViewMandati.Item(1, X).Value = objReaderM.Item(9)
                    DataGridViewMandati.Item(2, X).Value = objReaderM.Item(3)
                    DataGridViewMandati.Item(3, X).Value = objReaderM.Item(4)
                    DataGridViewMandati.Item(4, X).Value = objReaderM.Item(5)
                    DataGridViewMandati.Item(5, X).Value = objReaderM.Item(8)
                Next

                objReaderM.Close()
            End If

        End If
    End Sub

    Private Sub DataGridView1_CellContentDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentDoubleClick

        ' The client card opens, and this form closes, only when the current row index is -1 or
        ' lower.
        If DataGridView1.CurrentRow.Index <= -1 Then

            Principale.TextSchedaCli.Text = "1"
            SchedaCliente.MdiParent = Principale
            SchedaCliente.Show()
            Me.Close()
        End If

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        eliminaselezionato()
    End Sub

    ''' <summary>
    ''' Asks for confirmation with the client's name fields. It then deletes the Anagrafica row and
    ''' its TessereFidelity rows, logs the deletion in Operazioni, and refills the list.
    ''' </summary>
    Private Sub eliminaselezionato()
        On Error GoTo error_handler
        If MsgBox("Eliminare " & DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value & " " & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ''controllo connessione
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim mystring As String
            mystring = "DELETE FROM Anagrafica WHERE ID = ?"
            Dim da As OleDbDataAdapter
            Dim objCmdSelectn1 As OleDbCommand
            Dim selCMD1 As String = mystring
            objCmdSelectn1 = New OleDbCommand(selCMD1, objConnection)
            ' The ID is passed as the raw cell value here, but as a string for TessereFidelity
            ' below.
            objCmdSelectn1.Parameters.AddWithValue("@ID", DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value)
            da = New OleDbDataAdapter()
            da.SelectCommand = objCmdSelectn1
            ' ExecuteScalar simply runs the DELETE and its result is ignored. The adapter only
            ' carries the command.
            da.SelectCommand.ExecuteScalar()

            mystring = "DELETE FROM TessereFidelity WHERE IDCLIENTE = ?"
            Dim da2 As OleDbDataAdapter
            Dim objCmdSelectTess As OleDbCommand
            Dim selCMD2 As String = mystring
            objCmdSelectTess = New OleDbCommand(selCMD2, objConnection)
            objCmdSelectTess.Parameters.AddWithValue("@IDCLIENTE", DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value.ToString)
            da2 = New OleDbDataAdapter()
            da2.SelectCommand = objCmdSelectTess
            da2.SelectCommand.ExecuteScalar()


            ''registro evento
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()

            Dim ConOperatore As String = Principale.TextBox6.Text
            ConOperatore = ConOperatore.Replace("'", "''")
            ' The log text reads the name cells of the row just deleted. clearlista must therefore
            ' stay after this insert. Ora is written unpadded, so 9:05 becomes "9:5". Quotes in
            ' the names and in the operator are doubled.
            mystring = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Eliminato il cliente " & DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value.ToString.Replace("'", "''") & " " & " (" & DataGridView1.Item(2, DataGridView1.CurrentRow.Index).Value.ToString.Replace("'", "''") & " " & DataGridView1.Item(3, DataGridView1.CurrentRow.Index).Value.ToString.Replace("'", "''") & ") ','" & ConOperatore & "');"
            Dim daOP As OleDbDataAdapter
            Dim objCmdSelectn1OP As OleDbCommand
            Dim selCMD1OP As String = mystring
            objCmdSelectn1OP = New OleDbCommand(selCMD1OP, objConnection)
            daOP = New OleDbDataAdapter()
            daOP.SelectCommand = objCmdSelectn1OP
            daOP.SelectCommand.ExecuteScalar()
            ' Empties the list and refills it with riempilista, not with riempilistaS from this
            ' file.
            clearlista()

            riempilista()
        End If

' Answering No also lands here, with Err.Number at 0, so nothing is shown or logged.
error_handler:

        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath + "\Error.log", (DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" + DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf))
        End If
    End Sub


    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        modificacliente()
    End Sub

    ''' <summary>
    ''' Opens ModCliente as an MDI child of Principale. No client value is passed from here.
    ''' </summary>
    Private Sub modificacliente()
        ModCliente.MdiParent = Principale
        ModCliente.Show()

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
