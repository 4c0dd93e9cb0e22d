Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

#Region "Modifiche"
    ' Any edit of the master data marks the card as changed, so closing asks to save it.
    Private Sub TextBox18_TextChanged(sender As Object, e As EventArgs) Handles TextBox18.TextChanged
        ' Modifiche is a form field shared by every handler in this region, and each handler only
        ' sets it to 1. TextChanged and ValueChanged are also raised when code fills these
        ' controls, so loading a card sets the flag too unless it is reset afterwards.
        Modifiche = 1
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox45_TextChanged(sender As Object, e As EventArgs) Handles TextBox45.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox41_TextChanged(sender As Object, e As EventArgs) Handles TextBox41.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox42_TextChanged(sender As Object, e As EventArgs) Handles TextBox42.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox43_TextChanged(sender As Object, e As EventArgs) Handles TextBox43.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox44_TextChanged(sender As Object, e As EventArgs) Handles TextBox44.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Modifiche = 1
    End Sub
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox47_TextChanged(sender As Object, e As EventArgs) Handles TextBox47.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox48_TextChanged(sender As Object, e As EventArgs) Handles TextBox48.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox34_TextChanged(sender As Object, e As EventArgs) Handles TextBox34.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox49_TextChanged(sender As Object, e As EventArgs) Handles TextBox49.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        Modifiche = 1
    End Sub
    Private Sub TextBox39_TextChanged(sender As Object, e As EventArgs) Handles TextBox39.TextChanged
        Modifiche = 1
    End Sub
    Private Sub NumericUpDown3_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown3.ValueChanged
        Modifiche = 1
    End Sub
    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        Modifiche = 1
    End Sub
    Private Sub NumericUpDown5_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown5.ValueChanged
        Modifiche = 1
    End Sub
    Private Sub NumericUpDown7_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown7.ValueChanged
        Modifiche = 1
    End Sub
    Private Sub NumericUpDown9_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown9.ValueChanged
        Modifiche = 1
    End Sub
    Private Sub NumericUpDown10_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown10.ValueChanged
        Modifiche = 1
    End Sub
    Private Sub NumericUpDown11_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown11.ValueChanged
        Modifiche = 1
    End Sub
    ''' <summary>
    ''' CheckedChanged is raised both when RadioButton4 becomes checked and when it becomes
    ''' unchecked, so either change sets the flag.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        Modifiche = 1
    End Sub
#End Region

#Region "Appuntamento fatto"
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' fatto handles its own errors through On Error, so the list below is always emptied and
        ' refilled, even when marking the appointment failed.
        fatto()
        ' The grid is emptied before riempilistaappuntamenti is called, so any rows it shows
        ' afterwards come from that call.
        DataGridView4.Rows.Clear()
        riempilistaappuntamenti()
    End Sub

    ''' <summary>
    ''' Marks the selected appointment as done today and records it in Operazioni.
    ''' </summary>
    Private Sub fatto()
        ' After a successful run, execution falls through into ErrHand as well. There Err.Number
        ' is 0, so the message and the log line appear only after a real error.
        On Error GoTo ErrHand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Access date literals between # are read month first. For example, 5 March is written
        ' 3/5/year, whatever the machine's regional settings.
        Dim dataoggi As String = DateTime.Today.Month & "/" & DateTime.Today.Day & "/" & DateTime.Today.Year
        ' Column 0 of DataGridView4 holds the Scadenzario ID of the appointment. The row used is
        ' the grid's current row, not necessarily the one that was clicked.
        Dim ele As Integer = Int(Me.DataGridView4.CurrentRow.Cells.Item(0).Value.ToString)
        Dim ComandoStringa As String = "UPDATE Scadenzario SET Fatto='S',DataFatto=#" & dataoggi & "# WHERE ID=" & ele
        Dim comandoagg As New OleDb.OleDbDataAdapter
        comandoagg.SelectCommand = New OleDb.OleDbCommand(ComandoStringa, objConnection)
        ' ExecuteScalar runs the UPDATE through the adapter's SelectCommand. The statement returns
        ' no rows, so risultato carries nothing that is used.
        Dim risultato = comandoagg.SelectCommand.ExecuteScalar
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' The four ? markers are filled by position, because OleDb ignores parameter names. The
        ' AddWithValue calls below must therefore stay in column order: Data, Ora, Testo, Utente.
        Dim Comando1 As New OleDb.OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);", objConnection)
        Comando1.Parameters.AddWithValue("@Data", CStr(Now.Date))
        ' Hour and Minute are not zero padded. For example, 9:05 is stored as "9:5".
        Comando1.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
        ' The log text records the card's name fields and TextBox3, together with the date of
        ' DateTimePicker2 and the time chosen in ComboBox2.
        Comando1.Parameters.AddWithValue("@Testo", "Fatta la scadenza: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " Del " & DateTimePicker2.Value.Date & " Ore:" & ComboBox2.Text)
        Comando1.Parameters.AddWithValue("@Utente", Principale.TextBox6.Text)
        Dim risultato1 = Comando1.ExecuteScalar
        MsgBox("La scadenza è stata segnata come fatta.")
ErrHand:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each error adds one line to Error.log in the program folder. The line holds the
            ' day/month/year, the time, the error number, the line from Err.Erl and the
            ' description.
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
#End Region

#Region "SIAN, Ecoschema e Foglio D.U."
    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        AggiornaSian()
    End Sub

    ''' <summary>
    ''' Group value and surface of DatiSian1 for the year in NumericUpDown4 and this customer's tax
    ''' code; "0" on orange when there is no such row.
    ''' </summary>
    Private Sub AggiornaSian()
        ' The connection is opened only when it is closed, and it is left open for the rest of the
        ' form.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' The year is written straight into the SQL as a number. The tax code in TextBox39 goes in
        ' as the only parameter.
        Dim Comando As New OleDb.OleDbCommand("SELECT * FROM DatiSian1 WHERE Anno=" & Me.NumericUpDown4.Value & " AND CUAA=?", objConnection)
        Comando.Parameters.AddWithValue("@CUAA", TextBox39.Text)
        Dim Dr As OleDb.OleDbDataReader = Comando.ExecuteReader
        ' Both boxes go back to white first, so an orange left by a year without data does not
        ' stay once a year with data is chosen.
        Me.TextBox52.BackColor = Color.White
        Me.TextBox53.BackColor = Color.White
        Try
            ' When no row matches, Read returns False and reading Item(3) throws. A DBNull in
            ' column 3 or 4 also throws when it is assigned to Text. Both cases end in the Catch
            ' branch, which shows "0" on orange.
            Dr.Read()
            Me.TextBox52.Text = Dr.Item(3)
            Me.TextBox53.Text = Dr.Item(4)
            Dr.Close()
        Catch ex As Exception
            Dr.Close()
            Me.TextBox52.BackColor = Color.Orange
            Me.TextBox53.BackColor = Color.Orange
            Me.TextBox52.Text = "0"
            Me.TextBox53.Text = "0"
        End Try
        Comando.Dispose()
    End Sub

    Private Sub TextBox52_Leave(sender As Object, e As EventArgs) Handles TextBox52.Leave
        ' Empty text also becomes "0", because IsNumeric of an empty string is False. Whether a
        ' comma counts as the decimal mark follows the current culture.
        If Not IsNumeric(Me.TextBox52.Text) Then
            Me.TextBox52.Text = "0"
        End If
    End Sub

    Private Sub TextBox53_Leave(sender As Object, e As EventArgs) Handles TextBox53.Leave
        If Not IsNumeric(Me.TextBox53.Text) Then
            Me.TextBox53.Text = "0"
        End If
    End Sub

    Private Sub TextBox52_TextChanged(sender As Object, e As EventArgs) Handles TextBox52.TextChanged

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Closing the form first means an instance that is already open is discarded. The one
        ' shown next starts fresh as an MDI child of Principale.
        CalcoloEcoschema.Close()
        CalcoloEcoschema.MdiParent = Principale
        CalcoloEcoschema.Show()
    End Sub

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        ' A new preview dialog is built on each click, and the previous one is disposed. This way
        ' each preview starts with PrintDocument3 and the current printer choice.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument3
        ' An empty TextBox8 on Principale leaves the document's default printer in place.
        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' The D.U. sheet of this customer: name, birthplace and birth date from the tax code,
    ''' residence (Anagrafica ordinals 7, 8-9, 31) and tax code on the ArcImg form.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        Dim Font1 As New Font("Arial", 10)
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' ID is the customer key of this card. It is concatenated into the SQL, and only the first
        ' matching Anagrafica row is read.
        Dim Comando As New OleDb.OleDbCommand("SELECT * FROM Anagrafica WHERE ID=" & ID & "", objConnection)
        Dim Dr As OleDb.OleDbDataReader = Comando.ExecuteReader
        Dr.Read()
        ' The blank D.U. form image fills an 800 by 1000 area. Every DrawString below uses fixed
        ' coordinates placed on that image.
        e.Graphics.DrawImage(ArcImg.PictureBoxDUNO.Image, 0, 0, 800, 1000)
        e.Graphics.DrawString(Me.TextBox2.Text + " " + Me.TextBox1.Text, Font1, System.Drawing.Brushes.Black, 200, 130)
        Dim Residenza(2) As String
        Residenza(0) = Dr.Item(7).ToString
        Residenza(1) = Dr.Item(8).ToString & " " & Dr.Item(9).ToString
        Residenza(2) = Dr.Item(31).ToString
        ' The residence fields are copied into Residenza so the reader can be closed before
        ' RicavaComune runs its queries. RicavaComune does not open objConnection itself and
        ' relies on this method having opened it.
        Dr.Close()
        ' Only a full 16 character tax code is decoded. In the tax code standard, characters 12 to
        ' 15 are the municipality code of birth, and characters 7 to 11 carry the birth date. A
        ' shorter code prints no birthplace and no birth date.
        If Me.TextBox39.Text.Length = 16 Then
            e.Graphics.DrawString(RicavaComune(Me.TextBox39.Text.Substring(11, 4)), Font1, System.Drawing.Brushes.Black, 150, 152)
            e.Graphics.DrawString(RicavaNascita(Me.TextBox39.Text), Font1, System.Drawing.Brushes.Black, 480, 152)
        End If
        e.Graphics.DrawString(Residenza(0), Font1, System.Drawing.Brushes.Black, 165, 177)
        e.Graphics.DrawString(Residenza(1), Font1, System.Drawing.Brushes.Black, 160, 200)
        e.Graphics.DrawString(Residenza(2), Font1, System.Drawing.Brushes.Black, 660, 200)
        e.Graphics.DrawString(Me.TextBox39.Text, Font1, System.Drawing.Brushes.Black, 105, 225)
        ' HasMorePages is never set, so the preview and the print each stop after this one page.
        Font1.Dispose()
    End Sub

    ''' <summary>
    ''' Name of the municipality with this cadastral code in Comuni, or "".
    ''' </summary>
    Private Function RicavaComune(ByVal Codice As String) As String
        ' The count query decides between the two outcomes: 0 matches returns "". Otherwise the
        ' second query reads column 1 of the first matching row, and any further rows with the
        ' same code are ignored.
        Dim Comando As New OleDb.OleDbCommand("SELECT Count(*) FROM Comuni WHERE Codice=?", objConnection)
        Comando.Parameters.AddWithValue("@Codice", Codice)
        Dim Dr As OleDb.OleDbDataReader = Comando.ExecuteReader
        Dr.Read()
        Dim Conto As Integer = Dr.Item(0)
        Dr.Close()
        If Conto > 0 Then
            Dim Comune As New OleDb.OleDbCommand("SELECT * FROM Comuni WHERE Codice=?", objConnection)
            Comune.Parameters.AddWithValue("@Codice", Codice)
            Dim Dr2 As OleDb.OleDbDataReader = Comune.ExecuteReader
            Dr2.Read()
            RicavaComune = Dr2.Item(1)
            Dr2.Close()
        Else
            RicavaComune = ""
        End If
    End Function

    ''' <summary>
    ''' "day/month/year" (two-digit year) read from a tax code, or "" when it cannot be read.
    ''' </summary>
    Function RicavaNascita(ByVal stringa As String)
        ' RicavaNascita has no declared return type, so it returns Object. Callers get either the
        ' date text or "".
        Dim giorno As Integer
        Dim mese As Integer
        Dim anno As Integer
        Try
            ' Int turns the two year digits into a number, so leading zeros are lost. For example,
            ' "05" becomes 5 and the text shows /5, not /05. A non-digit character throws, and the
            ' Catch returns "".
            anno = Int(stringa.Substring(6, 2))
            giorno = Int(stringa.Substring(9, 2))
            'se la data è compresa tra 40 e 75 sono donne 
            If giorno > 39 Then giorno = giorno - 40
            ' The month comes from the letter in character 9, using the twelve letters of the tax
            ' code standard. Any other letter leaves mese at 0, so the result reads, for example,
            ' "10/0/85" rather than "".
            Select Case stringa.Substring(8, 1)
                Case "A"
                    mese = 1
                Case "B"
                    mese = 2
                Case "C"
                    mese = 3
                Case "D"
                    mese = 4
                Case "E"
                    mese = 5
                Case "H"
                    mese = 6
                Case "L"
                    mese = 7
                Case "M"
                    mese = 8
                Case "P"
                    mese = 9
                Case "R"
                    mese = 10
                Case "S"
                    mese = 11
                Case "T"
                    mese = 12
            End Select
            RicavaNascita = giorno & "/" & mese & "/" & anno
        Catch ex As Exception
            RicavaNascita = ""
        End Try
    End Function

    Private Sub NumericUpDown12_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown12.ValueChanged

    End Sub
#End Region

#Region "Servizi dell'anno"
    ' The year reloads what depends on it: the services, the slips and the eco-scheme total.
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ' Values set before the card is shown, for example while it is being filled, return here.
        ' The three reloads therefore run only for changes made on a visible card.
        If Not Me.Visible Then Exit Sub
        riempiserviziCliente()
        riempibollettini()
        CaricaSituazioneSian()
    End Sub

    ' The price proposed for a new service is the one of the service list.
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ' SelectedIndex is -1 when the list has no selection, and nothing is loaded then.
        If ComboBox5.SelectedIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT Prezzo FROM Servizi WHERE ID=?", objConnection)
        ' IDservizi is indexed by position in ComboBox5. It must hold the Servizi IDs in the same
        ' order as the list's items.
        objCmd.Parameters.AddWithValue("?", IDservizi(ComboBox5.SelectedIndex))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        If objReader.Read() Then
            ' A missing list price proposes "0,00". Format writes the decimal mark of the current
            ' culture.
            If IsDBNull(objReader(0)) Then TextBox36.Text = "0,00" Else TextBox36.Text = Format(objReader(0), "0.00")
        End If
        objReader.Close()
        ' Clearing TextBox37 drops any selected customer service. After picking from the list,
        ' Button16 and Button17 report that nothing is selected until a row of DataGridView5 is
        ' clicked again.
        TextBox37.Text = ""
    End Sub

    Private Sub DataGridView5_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        ' RowIndex is -1 for a click on the column header, and nothing is loaded then.
        If e.RowIndex >= 0 And DataGridView5.RowCount > 0 Then
            ' Column 0 holds the ServiziCliente ID used by Button16 and Button17. Appending ""
            ' turns an empty cell into empty text.
            TextBox37.Text = DataGridView5.Item(0, e.RowIndex).Value & ""
            TextBox36.Text = Format(CDbl(DataGridView5.Item(3, e.RowIndex).Value), "0.00")
        End If
    End Sub

    Private Sub DataGridView5_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellContentClick

    End Sub

    Private Sub TextBox36_Leave(sender As Object, e As EventArgs) Handles TextBox36.Leave
        If Not IsNumeric(TextBox36.Text) Then TextBox36.Text = "0,00"
    End Sub

    Private Sub TextBox36_TextChanged(sender As Object, e As EventArgs) Handles TextBox36.TextChanged

    End Sub

    ''' <summary>
    ''' Adds the service chosen in ComboBox5 to this customer for the year in NumericUpDown1, at the
    ''' price in TextBox36, not yet on a slip.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        If ComboBox5.SelectedIndex < 0 Then
            MsgBox("Dati non selezionati", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Not IsNumeric(TextBox36.Text) Then TextBox36.Text = "0,00"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Codice, Descrizione and CodBol are copied from Servizi into the new row. Later changes
        ' to the service list do not alter services already given to the customer.
        Dim objCmd As New OleDb.OleDbCommand("SELECT Codice,Descrizione,CodBol FROM Servizi WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", IDservizi(ComboBox5.SelectedIndex))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim Codice As String = objReader(0).ToString
        Dim Descrizione As String = objReader(1).ToString
        Dim CodBol As String = objReader(2).ToString
        objReader.Close()
        ' IDBollettino=0 marks a service that is not on any slip. Button16 uses this value to
        ' allow deletion, and Button23 writes it back when a slip is removed.
        Dim objCmd2 As New OleDb.OleDbCommand("INSERT INTO ServiziCliente (IDCliente,Anno,Codice,Descrizione,Prezzo,CodBol,IDBollettino) VALUES (?,?,?,?,?,?,0)", objConnection)
        ' Parameters are filled by position, so these six calls follow the column order of the
        ' INSERT.
        objCmd2.Parameters.AddWithValue("?", ID)
        objCmd2.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        objCmd2.Parameters.AddWithValue("?", Codice)
        objCmd2.Parameters.AddWithValue("?", Descrizione)
        ' CDbl reads the price with the current culture. The check above has already replaced
        ' non-numeric text with "0,00".
        objCmd2.Parameters.AddWithValue("?", CDbl(TextBox36.Text))
        objCmd2.Parameters.AddWithValue("?", CodBol)
        objCmd2.ExecuteScalar()
        RegistraOperazione("Aggiunto il servizio " & Descrizione & " (" & NumericUpDown1.Value & ") al cliente: " & TextBox1.Text & " " & TextBox2.Text)
        riempiserviziCliente()
    End Sub

    ''' <summary>
    ''' Removes the service selected in DataGridView5; a service already on a slip stays.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        If TextBox37.Text = "" Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The service is read again from the database, so the slip check uses the stored value and
        ' not what the grid showed.
        Dim objCmd As New OleDb.OleDbCommand("SELECT IDBollettino,Descrizione FROM ServiziCliente WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(TextBox37.Text))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim IDBollettino As Integer = 0
        ' A null IDBollettino counts as 0, meaning not on a slip, so such a service can be
        ' deleted.
        If Not IsDBNull(objReader(0)) Then IDBollettino = objReader(0)
        ' Descrizione is read before the delete, because the confirmation and the log line both
        ' need it.
        Dim Descrizione As String = objReader(1).ToString
        objReader.Close()
        If IDBollettino <> 0 Then
            MsgBox("Impossibile eliminare il servizio perchè è già in un bollettino!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox("Eliminare il servizio " & Descrizione & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim objCmd2 As New OleDb.OleDbCommand("DELETE FROM ServiziCliente WHERE ID=?", objConnection)
            objCmd2.Parameters.AddWithValue("?", CInt(TextBox37.Text))
            objCmd2.ExecuteScalar()
            RegistraOperazione("Eliminato il servizio " & Descrizione & " (" & NumericUpDown1.Value & ") del cliente: " & TextBox1.Text & " " & TextBox2.Text)
            TextBox37.Text = ""
            riempiserviziCliente()
        End If
    End Sub

    ''' <summary>
    ''' Writes the price in TextBox36 on the service selected in DataGridView5.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        If TextBox37.Text = "" Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Not IsNumeric(TextBox36.Text) Then TextBox36.Text = "0,00"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The SET value comes before the WHERE value, so the price parameter must be added first.
        Dim objCmd As New OleDb.OleDbCommand("UPDATE ServiziCliente SET Prezzo=? WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CDbl(TextBox36.Text))
        objCmd.Parameters.AddWithValue("?", CInt(TextBox37.Text))
        objCmd.ExecuteScalar()
        RegistraOperazione("Modificato l'importo di un servizio (" & TextBox36.Text & ") del cliente: " & TextBox1.Text & " " & TextBox2.Text)
        riempiserviziCliente()
    End Sub

    Private Sub RegistraOperazione(Testo As String)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Date and time are written into the SQL as quoted text built from Now. Only the
        ' description and the user, taken from Principale.TextBox6, go in as parameters, in that
        ' order.
        Dim comando As New OleDb.OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);", objConnection)
        comando.Parameters.AddWithValue("?", Testo)
        comando.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        comando.ExecuteScalar()
    End Sub
#End Region

#Region "Bollettini dell'anno"
    ''' <summary>
    ''' Loads the clicked slip: code, paid state and, when paid, payment date and method.
    ''' </summary>
    Private Sub DataGridView6_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellClick
        ' The header row (index -1) and an empty grid are ignored.
        If e.RowIndex < 0 Or DataGridView6.RowCount = 0 Then Exit Sub
        ' Column 1 is the slip code, shown in both TextBox38 and TextBox40. Column 0 is the
        ' Bollettini ID used by every query on the slip.
        TextBox38.Text = DataGridView6.Item(1, e.RowIndex).Value.ToString()
        TextBox40.Text = DataGridView6.Item(1, e.RowIndex).Value.ToString()
        If DataGridView6.Item(4, e.RowIndex).Value.ToString() = "SI" Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCommand3 As New OleDb.OleDbCommand("SELECT ModPag,DataPag FROM Bollettini WHERE ID=?", objConnection)
        objCommand3.Parameters.AddWithValue("?", DataGridView6.Item(0, e.RowIndex).Value)
        Dim objReader3 As OleDb.OleDbDataReader = objCommand3.ExecuteReader()
        objReader3.Read()
        Dim ModPag As String = objReader3(0).ToString()
        ' The payment date is shown only for a slip marked "SI" that has a stored date. Otherwise
        ' DateTimePicker10 keeps its previous value, ready for a new payment.
        If DataGridView6.Item(4, e.RowIndex).Value = "SI" And Not IsDBNull(objReader3(1)) Then
            DateTimePicker10.Value = objReader3(1)
        End If
        objReader3.Close()
        ' Only the three known payment methods select a button. An empty ModPag, as written by
        ' Button21, leaves the previous choice checked.
        If ModPag = "Posta" Then RadioButton7.Checked = True
        If ModPag = "Contanti" Then RadioButton5.Checked = True
        If ModPag = "Assegni" Then RadioButton6.Checked = True
    End Sub

    Private Sub DataGridView6_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellContentClick

    End Sub

    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick

    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton5.CheckedChanged

    End Sub

    Private Sub RadioButton6_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton6.CheckedChanged

    End Sub

    Private Sub RadioButton7_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton7.CheckedChanged

    End Sub

    Private Sub TextBox46_Leave(sender As Object, e As EventArgs) Handles TextBox46.Leave
        If Not IsNumeric(TextBox46.Text) Then TextBox46.Text = "0,00"
    End Sub

    Private Sub TextBox46_TextChanged(sender As Object, e As EventArgs) Handles TextBox46.TextChanged

    End Sub

    Private Function BollettinoSelezionato() As Boolean
        ' Actions take the slip ID from the grid's current row. TextBox38 supplies only the code
        ' shown in messages and in the log.
        If TextBox38.Text = "" Or DataGridView6.CurrentRow Is Nothing Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Records the selected slip as paid on DateTimePicker10 with the method of RadioButton5/6/7.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        If Not BollettinoSelezionato() Then Exit Sub
        ' Contanti is the default. It is used when RadioButton5 or neither of the other two
        ' buttons is checked.
        Dim ModPag As String = "Contanti"
        If RadioButton6.Checked Then ModPag = "Assegni"
        If RadioButton7.Checked Then ModPag = "Posta"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("UPDATE Bollettini SET Pagato='SI',ModPag=?,DataPag=? WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", ModPag)
        ' The date parameter is typed as Date, and .Date drops the time part. For example, 14:30
        ' on a given day is stored as midnight of that day.
        objCmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker10.Value.Date
        objCmd.Parameters.AddWithValue("?", DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value)
        objCmd.ExecuteScalar()
        RegistraOperazione("Pagato il bollettino " & TextBox38.Text & " (" & ModPag & ") del cliente: " & TextBox1.Text & " " & TextBox2.Text)
        CheckBox5.Checked = True
        riempibollettini()
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        If Not BollettinoSelezionato() Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' This reverses Button20 by clearing the method and the date along with the paid flag.
        ' Clicking the slip afterwards shows no payment date and changes no radio button.
        Dim objCmd As New OleDb.OleDbCommand("UPDATE Bollettini SET Pagato='NO',ModPag='',DataPag=Null WHERE ID=?", objConnection)
        objCmd.Parameters.AddWithValue("?", DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value)
        objCmd.ExecuteScalar()
        RegistraOperazione("Non pagato il bollettino " & TextBox38.Text & " del cliente: " & TextBox1.Text & " " & TextBox2.Text)
        CheckBox5.Checked = False
        riempibollettini()
    End Sub

    ''' <summary>
    ''' Deletes the selected slip unless it has been sent, and frees its services.
    ''' </summary>
    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        If Not BollettinoSelezionato() Then Exit Sub
        ' The ID is kept as the grid's own value, so it is passed to both queries with the same
        ' type.
        Dim IDBollettino As Object = DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCommand4 As New OleDb.OleDbCommand("SELECT Spedito FROM Bollettini WHERE ID=?", objConnection)
        objCommand4.Parameters.AddWithValue("?", IDBollettino)
        Dim objReader4 As OleDb.OleDbDataReader = objCommand4.ExecuteReader()
        objReader4.Read()
        Dim Spedito As String = objReader4(0).ToString()
        objReader4.Close()
        ' A slip whose Spedito is "SI" is never deleted. Any other value, including null, lets the
        ' deletion go ahead after confirmation.
        If Spedito = "SI" Then
            MsgBox("Impossibile eliminare il bollettino perchè è già stato spedito!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox("Eliminare il bollettino " & TextBox38.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim objCMD As New OleDb.OleDbCommand("DELETE FROM Bollettini WHERE ID=?", objConnection)
            objCMD.Parameters.AddWithValue("?", IDBollettino)
            objCMD.ExecuteScalar()
            ' Services that pointed to the deleted slip go back to IDBollettino 0. They can then
            ' be deleted again or put on another slip, which is why both grids are reloaded below.
            Dim objCMD4 As New OleDb.OleDbCommand("UPDATE ServiziCliente SET IDBollettino=0 WHERE IDBollettino=?", objConnection)
            objCMD4.Parameters.AddWithValue("?", IDBollettino)
            objCMD4.ExecuteScalar()
            RegistraOperazione("Eliminato il bollettino " & TextBox38.Text & " del cliente: " & TextBox1.Text & " " & TextBox2.Text)
            TextBox38.Text = ""
            TextBox40.Text = ""
            riempiserviziCliente()
            riempibollettini()
        End If
    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        ' The selection check is needed because PrintDocument2_PrintPage reads the grid's current
        ' row.
        If Not BollettinoSelezionato() Then Exit Sub
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument2
        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' The selected slip on the ArcImg "Bollettino Intero" form: payee (ComboBox6), code, amount,
    ''' contents and customer, stamped as paid when it is.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Dim Font1 As New Font("Arial", 10)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Comando As New OleDb.OleDbCommand("SELECT * FROM Bollettini WHERE ID=?", objConnection)
        ' The slip to print is the grid's current row at the moment the preview renders the page.
        Comando.Parameters.AddWithValue("?", DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value)
        Dim Dr As OleDb.OleDbDataReader = Comando.ExecuteReader
        Dr.Read()
        e.Graphics.DrawImage(ArcImg.PictureBox12.Image, 0, 0, 800, 370)
        e.Graphics.DrawString(ComboBox6.Text, Font1, Brushes.Black, 60, 60)
        e.Graphics.DrawString(Dr.Item(1).ToString, Font1, Brushes.Black, 500, 60)
        ' Column 15 is the amount, and a null amount is simply not printed. Column 14 is the
        ' slip's contents, and column 7 its paid flag.
        If Not IsDBNull(Dr.Item(15)) Then e.Graphics.DrawString(Format(Dr.Item(15), "0.00"), Font1, Brushes.Black, 600, 100)
        e.Graphics.DrawString(Dr.Item(14).ToString, Font1, Brushes.Black, 60, 140)
        ' The name and address come from the card's text boxes. Edits on the card that have not
        ' been saved therefore print as they stand.
        e.Graphics.DrawString(TextBox18.Text & " " & TextBox1.Text & " " & TextBox2.Text, Font1, Brushes.Black, 60, 220)
        e.Graphics.DrawString(TextBox41.Text & " " & TextBox42.Text & " - " & TextBox43.Text & " " & TextBox3.Text, Font1, Brushes.Black, 60, 245)
        If Dr.Item(7).ToString = "SI" Then e.Graphics.DrawImage(ArcImg.TimbroPagato.Image, 500, 150, 200, 100)
        Dr.Close()
        Font1.Dispose()
    End Sub
#End Region

#Region "Intestatario"
    ' The payee of the slips is chosen from the list only.
    Private Sub ComboBox6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox6.KeyPress
        ' Marking every key press as handled also blocks Backspace. Arrow keys do not raise
        ' KeyPress, so they still move through the list.
        e.Handled = True
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged

    End Sub

    Private Sub ComboBox6_TextChanged(sender As Object, e As EventArgs) Handles ComboBox6.TextChanged

    End Sub
#End Region

#Region "SMS"
    Private Sub ControlloModuloSMS()
        ' Only the text "0" disables the button. Any other text, including empty, enables it.
        If Principale.TextBoxSMS.Text = "0" Then
            Button27.Enabled = False
        Else
            Button27.Enabled = True
        End If
    End Sub

    ' As the registry's SMS button, for this customer only.
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        ' Sms_Pub.exe is started from the program folder with the argument "Singolo=" followed by
        ' this customer's ID and "|". Shell does not wait, so the card stays usable while it runs.
        If Principale.ControllaFileSMS() = True Then
            Shell(Application.StartupPath & "/Sms_Pub.exe" & " Singolo=" & ID & "|", AppWinStyle.NormalFocus, False)
        Else
            ' When ControllaFileSMS fails, TextBoxSMS is set to "0" on Principale. The button
            ' stays disabled here until that text changes.
            Principale.TextBoxSMS.Text = "0"
            ControlloModuloSMS()
        End If
    End Sub
#End Region

End Class
