' Shows a customer's subscription status and the takings recorded for that customer between two
' dates, and lets a chosen taking be edited. Button12 reads every ABBControlS and ABBControlP row
' for the subscription selected in DataGridView2, looks up each item's name in ServiziOLD or
' Merce, and shows the result in one message box. cercaSituazioneGlob fills DataGridView3 from
' StatCli and builds per-payment-type totals in the six form-level fields, then writes them to the
' text boxes. Clicking a grid row loads it into the edit boxes through caricaPERmodifica. Button14
' saves through modificaStat and cancMOD, rebuilds the grid and may open ScaricoMerce.
Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reset at the start of cercaSituazioneGlob and summed row by row; the plain names take grid
    ''' column 5 and the D names take column 6, which the "TOT DOVUTO" section shows as amounts due.
    ''' </summary>
    Dim TOTcontanti, TOTAssegni, TOTCarta, TOTcontantiD, TOTAssegniD, TOTCartaD As Double

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        'Situazione abbonamento selezionato
        'Controllo se ho tutto saldato senza fare conti
        'versione 16 del 15/3/22
        Dim Risultato, RisultatoP As Integer
        Dim query, DETTAGLI As String
        ' Holds column 2 of the last row read from either table and is later used as the pacchetti
        ' ID, so the package shown is the one on the last ABBControlP row if any, otherwise the
        ' last ABBControlS row.
        Dim DatAbb As Integer
        Dim objCmd As OleDb.OleDbCommand
        Dim varRisultato As OleDb.OleDbDataReader
        ' Starting at 0 makes the pacchetti lookup skip when neither table returns a row.
        DatAbb = 0
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        DETTAGLI = "Situazione dettagliata:" & vbCr & vbCr
        'PRI--------------------------------------------------
        query = "SELECT count(*) FROM ABBControlS WHERE IDCliente=" & ID & " AND IDAbbonamento=?"
        objCmd = New OleDb.OleDbCommand(query, objConnection)
        objCmd.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)
        varRisultato = objCmd.ExecuteReader
        varRisultato.Read()
        Risultato = varRisultato.Item(0)
        varRisultato.Close()
        If Risultato > 0 Then
            'qui se si nella tabella AbbControl
            query = "SELECT * FROM ABBControlS WHERE IDCliente=" & ID & " AND IDAbbonamento=?"
            objCmd = New OleDb.OleDbCommand(query, objConnection)
            objCmd.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)
            varRisultato = objCmd.ExecuteReader
            ' K runs 0 to Risultato - 1, so a count of 0 never reaches here and a count of 3 reads
            ' three rows.
            For K = 0 To Risultato - 1
                varRisultato.Read()
                DatAbb = varRisultato.Item(2)
                ' Column 3 of the ABBControlS row is the ServiziOLD ID, and column 2 of that
                ' ServiziOLD row is the text placed in the message.
                query = "SELECT * FROM ServiziOLD WHERE ID=" & varRisultato.Item(3)
                Dim objCmdA As OleDb.OleDbCommand
                Dim varRisultatoA As OleDb.OleDbDataReader
                objCmdA = New OleDb.OleDbCommand(query, objConnection)
                varRisultatoA = objCmdA.ExecuteReader
                varRisultatoA.Read()
                ' DURATA rows show the end date in column 7; QUANTITA rows show column 8 minus
                ' column 11, e.g. 10 and 3 give "Ancora n° 7". Column 9 then picks "pagato" or the
                ' discount percent from column 10, and any other value in either column adds no
                ' line.
                Select Case varRisultato.Item(5) 'TIPO SERVIZIO
                    Case "DURATA"
                        Select Case varRisultato.Item(9) 'TIPO ABBONAMENTO
                            Case "ABBONAMENTO"
                                DETTAGLI &= varRisultatoA.Item(2).ToString & " fino al " & varRisultato.Item(7) & " pagato" & vbCr
                            Case "SCONTO"
                                DETTAGLI &= varRisultatoA.Item(2).ToString & " fino al " & varRisultato.Item(7) & " sconto del " & varRisultato.Item(10) & "%" & vbCr
                        End Select
                    Case "QUANTITA"
                        Select Case varRisultato.Item(9) 'TIPO ABBONAMENTO 16/05/2018 campo N.A.
                            Case "ABBONAMENTO"
                                DETTAGLI &= varRisultatoA.Item(2).ToString & " Ancora n° " & (varRisultato.Item(8) - varRisultato.Item(11)) & " pagato" & vbCr
                            Case "SCONTO"
                                DETTAGLI &= varRisultatoA.Item(2).ToString & " Ancora n° " & (varRisultato.Item(8) - varRisultato.Item(11)) & " sconto del " & varRisultato.Item(10) & "%" & vbCr
                        End Select
                End Select
                varRisultatoA.Close()
            Next
            varRisultato.Close()
        End If

        ' Blank line between the ABBControlS section and the ABBControlP section.
        DETTAGLI &= vbCr
        'SECO-------------------------------------------------------------
        query = "SELECT count(*) FROM ABBControlP WHERE IDCliente=" & ID & " AND IDAbbonamento=?"
        objCmd = New OleDb.OleDbCommand(query, objConnection)
        objCmd.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)
        varRisultato = objCmd.ExecuteReader
        varRisultato.Read()
        RisultatoP = varRisultato.Item(0)
        varRisultato.Close()
        If RisultatoP > 0 Then
            'qui se si nella tabella AbbControl
            query = "SELECT * FROM ABBControlP WHERE IDCliente=" & ID & " AND IDAbbonamento=?"
            objCmd = New OleDb.OleDbCommand(query, objConnection)
            objCmd.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)
            varRisultato = objCmd.ExecuteReader
            For K = 0 To RisultatoP - 1
                varRisultato.Read()
                DatAbb = varRisultato.Item(2)
                ' Same layout as the section above, except that the name comes from column 3 of
                ' the Merce row.
                query = "SELECT * FROM Merce WHERE ID=" & varRisultato.Item(3)
                Dim objCmdA As OleDb.OleDbCommand
                Dim varRisultatoA As OleDb.OleDbDataReader
                objCmdA = New OleDb.OleDbCommand(query, objConnection)
                varRisultatoA = objCmdA.ExecuteReader
                varRisultatoA.Read()
                Select Case varRisultato.Item(5) 'TIPO SERVIZIO
                    Case "DURATA"
                        Select Case varRisultato.Item(9) 'TIPO ABBONAMENTO
                            Case "ABBONAMENTO"
                                DETTAGLI &= varRisultatoA.Item(3).ToString & " fino al " & varRisultato.Item(7) & " pagato" & vbCr
                            Case "SCONTO"
                                DETTAGLI &= varRisultatoA.Item(3).ToString & " fino al " & varRisultato.Item(7) & " sconto del " & varRisultato.Item(10) & "%" & vbCr
                        End Select
                    Case "QUANTITA"
                        Select Case varRisultato.Item(9) 'TIPO ABBONAMENTO 16/05/2018 campo N.A.
                            Case "ABBONAMENTO"
                                DETTAGLI &= varRisultatoA.Item(3).ToString & " Ancora n° " & (varRisultato.Item(8) - varRisultato.Item(11)) & " pagato" & vbCr
                            Case "SCONTO"
                                DETTAGLI &= varRisultatoA.Item(3).ToString & " Ancora n° " & (varRisultato.Item(8) - varRisultato.Item(11)) & " sconto del " & varRisultato.Item(10) & "%" & vbCr
                        End Select
                End Select
                varRisultatoA.Close()
            Next
            varRisultato.Close()
        End If
        'qui effettua PACCHETTI -------------------------
        If DatAbb <> 0 Then
            ' Modo decides the last line: SCONTO shows the Sconto percent, and any other value
            ' shows Prezzo.
            query = "SELECT Modo,Prezzo,Sconto FROM pacchetti WHERE ID=" & DatAbb
            Dim objCmdC As OleDb.OleDbCommand
            Dim varRisultatoC As OleDb.OleDbDataReader
            objCmdC = New OleDb.OleDbCommand(query, objConnection)
            varRisultatoC = objCmdC.ExecuteReader
            varRisultatoC.Read()
            If varRisultatoC.Item(0).ToString = "SCONTO" Then
                DETTAGLI &= "Sconto " & varRisultatoC.Item(2) & "%" & vbCr
            Else
                DETTAGLI &= "Prezzo €" & varRisultatoC.Item(1) & vbCr
            End If
            varRisultatoC.Close()
        End If
        ' "Nessun elemento" appears only when both counts are zero; otherwise the accumulated
        ' details are shown, even if no case added a line.
        If Risultato = 0 And RisultatoP = 0 Then
            MsgBox("Nessun elemento trovato!", MsgBoxStyle.Information)
        Else
            MsgBox(DETTAGLI, MsgBoxStyle.Information)
        End If

    End Sub
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        ' Every tick or untick of CheckBox2 reruns controlloINSOLUTI.
        controlloINSOLUTI()
    End Sub
    Private Sub DateTimePicker8_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker8.ValueChanged
        ' DateTimePicker8 is the start and DateTimePicker7 the end; only dates are compared, and
        ' moving the start past the end snaps it back to the end's value.
        If DateTimePicker8.Value.Date > DateTimePicker7.Value.Date Then
            DateTimePicker8.Value = DateTimePicker7.Value
        End If
    End Sub
    Private Sub DateTimePicker7_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker7.ValueChanged
        ' Mirror of the rule above: moving the end before the start snaps it to the start.
        If DateTimePicker7.Value.Date < DateTimePicker8.Value.Date Then
            DateTimePicker7.Value = DateTimePicker8.Value
        End If
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        'VERSIONE 29 del 6/12/20
        'CERCA GLOBALE INCASSI PRODOTTI
        DataGridView3.Rows.Clear()
        ' The grid is emptied first because cercaSituazioneGlob adds rows and fills them by index
        ' from 0.
        cercaSituazioneGlob()
    End Sub
    Private Sub cercaSituazioneGlob()
        TOTcontanti = 0
        TOTAssegni = 0
        TOTCarta = 0
        TOTcontantiD = 0
        TOTAssegniD = 0
        TOTCartaD = 0
        Dim valoreDT As Date = DateTimePicker8.Value 'DUM1
        ' The literal is written month first for the #...# date syntax, so the fifth of March
        ' becomes 3/5 followed by the year.
        Dim DUM1 As String = valoreDT.Month & "/" & valoreDT.Day & "/" & valoreDT.Year
        valoreDT = DateTimePicker7.Value 'DUM2
        Dim DUM2 As String = valoreDT.Month & "/" & valoreDT.Day & "/" & valoreDT.Year
        Dim STRsql As String = ""
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Only when Principale.TextBox1 reads "Amministratore" are all rows counted; otherwise
        ' only rows with CH='S'.
        If Principale.TextBox1.Text = "Amministratore" Then
            STRsql = "SELECT count(*) FROM StatCli WHERE DATA>=#" & DUM1 & "# AND DATA<=#" & DUM2 & "# AND IDCliente=?"
        Else
            STRsql = "SELECT count(*) FROM StatCli WHERE DATA>=#" & DUM1 & "# AND DATA<=#" & DUM2 & "# AND CH='S' AND IDCliente=?"
        End If
        Dim objCmd As New OleDb.OleDbCommand(STRsql, objConnection)
        ' The client ID comes from TextBox35, and CInt throws if the box does not hold a number.
        objCmd.Parameters.AddWithValue("?", CInt(TextBox35.Text))
        Dim objRead As OleDb.OleDbDataReader
        objRead = objCmd.ExecuteReader
        objRead.Read()
        Dim Conto As Integer = objRead(0)
        objRead.Close()
        ' With no rows the totals text boxes keep whatever they showed before.
        If Conto > 0 Then
            ' Adds Conto blank rows in one call; the loop fills them by position k, which lines up
            ' only because the grid was cleared beforehand.
            DataGridView3.Rows.Add(Conto)
            If Principale.TextBox1.Text = "Amministratore" Then
                STRsql = "SELECT * FROM StatCli WHERE DATA>=#" & DUM1 & "# AND DATA<=#" & DUM2 & "# AND IDCliente=?"
            Else
                STRsql = "SELECT * FROM StatCli WHERE DATA>=#" & DUM1 & "# AND DATA<=#" & DUM2 & "# AND CH='S' AND IDCliente=?"
            End If
            Dim objCmd2 As New OleDb.OleDbCommand(STRsql, objConnection)
            objCmd2.Parameters.AddWithValue("?", CInt(TextBox35.Text))
            Dim objRead2 As OleDb.OleDbDataReader
            objRead2 = objCmd2.ExecuteReader
            For k = 0 To Conto - 1
                objRead2.Read()
                ' Rows whose field 8 is "N" are drawn in blue; the same field sets CheckBox3 in
                ' caricaPERmodifica.
                If objRead2(8).ToString = "N" Then DataGridView3.Rows(k).DefaultCellStyle.ForeColor = Color.Blue
                DataGridView3.Item(0, k).Value = objRead2(0)
                ' Fields 5 and 6 are joined with " / " into one cell.
                DataGridView3.Item(1, k).Value = objRead2(5) & " / " & objRead2(6)
                DataGridView3.Item(2, k).Value = objRead2(7)
                DataGridView3.Item(3, k).Value = objRead2(14)
                DataGridView3.Item(4, k).Value = objRead2(3)
                DataGridView3.Item(5, k).Value = objRead2(15)
                DataGridView3.Item(6, k).Value = objRead2(16)
                DataGridView3.Item(7, k).Value = objRead2(9) 'NATURA PAG
                ' Field 9 is the payment type; rows with any type other than the three listed stay
                ' in the grid but add to no total.
                Select Case objRead2(9).ToString
                    Case "Contanti"
                        ' The value is read back from the grid cell and converted implicitly to
                        ' Double when summed.
                        TOTcontanti += DataGridView3.Item(5, k).Value
                    Case "Assegni"
                        TOTAssegni += DataGridView3.Item(5, k).Value
                    Case "Carta"
                        TOTCarta += DataGridView3.Item(5, k).Value
                End Select
                Select Case objRead2(9).ToString
                    Case "Contanti"
                        TOTcontantiD += DataGridView3.Item(6, k).Value
                    Case "Assegni"
                        TOTAssegniD += DataGridView3.Item(6, k).Value
                    Case "Carta"
                        TOTCartaD += DataGridView3.Item(6, k).Value
                End Select
            Next
            objRead2.Close()
            TextBox13.Text = TOTcontanti
            TextBox8.Text = TOTAssegni
            TextBox7.Text = TOTCarta
            ' The overall total is the sum of the three per-type totals.
            TextBox17.Text = TOTcontanti + TOTAssegni + TOTCarta
            'TOT DOVUTO
            TextBox21.Text = TOTcontantiD
            TextBox20.Text = TOTAssegniD
            TextBox19.Text = TOTCartaD
            TextBox22.Text = TOTcontantiD + TOTAssegniD + TOTCartaD
            '------------------------------------------------
            TextBox25.Text = TOTcontanti - TOTcontantiD
            TextBox24.Text = TOTAssegni - TOTAssegniD
            TextBox23.Text = TOTCarta - TOTCartaD
            TextBox27.Text = TOTcontanti + TOTAssegni + TOTCarta - (TOTcontantiD + TOTAssegniD + TOTCartaD)
        End If
    End Sub

    Private Sub DataGridView3_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGridView3.MouseClick
        ' Any runtime error jumps to errore; a normal run also falls through to that label, so the
        ' Err.Number test decides whether to report.
        On Error GoTo errore
        ' Only a left click on a non-empty grid loads the row and enables Button14.
        If e.Button = Windows.Forms.MouseButtons.Left And DataGridView3.Rows.Count > 0 Then
            caricaPERmodifica()
            Button14.Enabled = True
        End If
errore:
        If Err.Number <> Nothing Then
            MsgBox("Unexpected error" & CStr(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line to Error.log in the application folder with day/month/year,
            ' hour:minute, error number, Erl and description.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & CStr(Err.Number) & " Line:" & CStr(Err.Erl) & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub
    Private Sub caricaPERmodifica()
        ' The StatCli ID from grid column 0 goes into TextBox33, which Button14 checks for
        ' non-empty before saving.
        TextBox33.Text = DataGridView3.Item(0, DataGridView3.CurrentRow.Index).Value
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql = "SELECT * FROM StatCli WHERE ID=?"
        Dim objCmd = New OleDb.OleDbCommand(sql, objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(TextBox33.Text))
        Dim objRead = objCmd.ExecuteReader
        objRead.Read()
        ' Fields 7, 14, 15 and 16 are the same ones shown in grid columns 2, 3, 5 and 6.
        TextBox29.Text = objRead(7) 'Qta
        TextBox30.Text = objRead(14)
        TextBox31.Text = objRead(15)
        TextBox32.Text = objRead(16)
        ' Field 8 set to "S" ticks CheckBox3; any other value, including empty, clears it.
        If objRead(8).ToString = "S" Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If
        objRead.Close()
    End Sub
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        If TextBox33.Text <> "" Then
            ' Both quantities and the product are captured before saving and reloading, because
            ' the reload rebuilds the grid from the database.
            Dim qta As Integer = DataGridView3.Item(2, DataGridView3.CurrentRow.Index).Value
            ' qtaAtt is the edited quantity; if it exceeds the grid's quantity, the difference is
            ' offered for unloading, e.g. 5 raised to 8 offers 3.
            Dim qtaAtt As Integer = CInt(TextBox29.Text)
            Dim prodotto = DataGridView3.Item(4, DataGridView3.CurrentRow.Index).Value
            ' Saving runs before the grid is cleared and rebuilt, so the reload shows the stored
            ' values.
            modificaStat()
            cancMOD()
            ' Button14 stays disabled until another row is clicked.
            Button14.Enabled = False
            DataGridView3.Rows.Clear()
            cercaSituazioneGlob()
            If qtaAtt > qta Then
                If MsgBox("Scaricare ora la Q.tà " & qtaAtt - qta & " del prodotto " & prodotto & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The form is closed and shown again as an MDI child of Principale, so it
                    ' opens afresh each time the user answers Yes.
                    ScaricoMerce.Close()
                    ScaricoMerce.MdiParent = Principale
                    ScaricoMerce.Show()
                End If
            End If
        End If
    End Sub

End Class
