Imports System.IO
Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form

    Dim CLIENTE() As Integer
    Dim GIORNO As Integer
    Dim NumeroRighe, NumPagine As Integer
    Dim MESER, ANNOR As Integer
    ''' <summary>
    ''' Saves the edits to an invoice already shown on the form, in a fixed order. It finds the
    ''' invoice ID, updates the FattureR row, rewrites the header from DatiFatture and the recipient
    ''' from Fornitori or from the form fields, replaces all content lines, then appends a row to
    ''' Operazioni. Any run-time error jumps to the Err label, which closes the first reader and
    ''' logs the error. The statements that already ran stay applied.
    ''' </summary>
    Private Sub emettifattura()
        On Error GoTo Err

        Dim DATARAGSOC As String = ""
        Dim DATACOGN As String = ""
        Dim DATANOME As String = ""
        Dim DATAVIA As String = ""
        Dim DATANCIVICO As String = ""
        Dim DATACAP As String = ""
        Dim DATACITTA As String = ""
        Dim DATASTATO As String = ""
        Dim DATAPIVA As String = ""
        Dim DATACF As String = ""
        Dim DATAREG As String = ""
        Dim DATALOGO As String = ""
        Dim DATAPROV As String = ""
        Dim IDFATTURA As Integer


        Dim comando As New System.Data.OleDb.OleDbCommand
        Dim sql As String

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        comando.Connection = objConnection
        Dim data As Date = Date.Now.Date
        Dim giornoOggi = data.Day
        Dim mese = data.Month
        Dim anno = data.Year

        Dim adapter As System.Data.OleDb.OleDbDataAdapter
        ' Only rows with an empty Numerazione are searched. ComboBox7 and ComboBox1 are pasted in
        ' unquoted, so both must hold plain numbers for the query to parse.
        sql = "SELECT ID FROM FattureR WHERE Numero=" & ComboBox7.Text & " AND Anno=" & ComboBox1.Text & " AND Numerazione=''"


        Dim command As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
        Dim myDataReader As OleDb.OleDbDataReader = command.ExecuteReader()
        myDataReader.Read()

        ' When no invoice matches, Read returns False and this access raises an error, so control
        ' goes straight to Err and nothing is updated.
        IDFATTURA = myDataReader(0)

        myDataReader.Close()
        'AGGIORNA TABELLA FATTURE

        If TextBox1.Text <> "" Then
            ' The text is converted to Integer implicitly, and non-numeric text raises an error.
            ' When the box is empty, GIORNO keeps whatever value the field already held.
            GIORNO = TextBox1.Text

        End If

        ' Numero, Giorno, Mese, Anno and the ID are concatenated in. The ? markers are OleDb
        ' positional parameters, bound by order and not by name. The AddWithValue calls below must
        ' therefore stay in the order NumeroRBis, Pagamento, ST, SIN, SIM.
        sql = "UPDATE FattureR SET Numero=" & ComboBox7.Text & ",NumeroRBis=? ,Giorno=" & GIORNO & ",Mese=" & MESER & ",Anno=" & ANNOR & ",Pagamento=?,ST=?,SIN=?,SIM=? WHERE ID=" & IDFATTURA & ""
        Dim commandFattura As New System.Data.OleDb.OleDbCommand(sql, objConnection)
        commandFattura.Parameters.AddWithValue("@NumeroRBis", TextBox24.Text)
        commandFattura.Parameters.AddWithValue("@Pagamento", ComboBox4.Text)
        commandFattura.Parameters.AddWithValue("@ST", TextBox15.Text)
        commandFattura.Parameters.AddWithValue("@SIN", TextBox16.Text)
        commandFattura.Parameters.AddWithValue("@SIM", TextBox17.Text)
        ' ExecuteScalar runs the UPDATE. A statement that returns no rows yields Nothing, and that
        ' is what is stored in adapter here and in the later calls.
        adapter = commandFattura.ExecuteScalar()
        'AGGIORNA TABELLA INTESTAZIONE FATTURE

        sql = "SELECT count(*) FROM DatiFatture"
        Dim command1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
        Dim myDataReader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
        myDataReader1.Read()

        ' The row count decides where the header comes from. Only a table with exactly one row is
        ' read below.
        Dim ESISTE = myDataReader1(0)

        myDataReader1.Close()

        'AGGIORNA TABELLA DESTINATARIO FATTURE

        If ESISTE = 1 Then
            sql = "SELECT * FROM DatiFatture"
            Dim command2 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
            Dim myDataReader2 As OleDb.OleDbDataReader = command2.ExecuteReader()
            myDataReader2.Read()

            ' The columns are read by position, starting at 1, so ordinal 0 is never used.
            ' Reordering the DatiFatture columns would shift every field. With zero or several
            ' rows, these variables keep their empty initial values and the header is written with
            ' empty strings.
            DATANOME = myDataReader2(1).ToString
            DATAVIA = myDataReader2(2).ToString
            DATANCIVICO = myDataReader2(3).ToString
            DATACAP = myDataReader2(4).ToString
            DATACITTA = myDataReader2(5).ToString
            DATASTATO = myDataReader2(6).ToString
            DATAPIVA = myDataReader2(7).ToString
            DATACF = myDataReader2(8).ToString
            DATAREG = myDataReader2(9).ToString
            DATALOGO = myDataReader2(10).ToString

            ' Each single quote is doubled so that the value can sit inside the quoted literals of
            ' the UPDATE below. For example, D'Amico becomes D''Amico.
            DATANOME = DATANOME.Replace("'", "''")
            DATAVIA = DATAVIA.Replace("'", "''")
            DATANCIVICO = DATANCIVICO.Replace("'", "''")
            DATACAP = DATACAP.Replace("'", "''")
            DATACITTA = DATACITTA.Replace("'", "''")
            DATASTATO = DATASTATO.Replace("'", "''")
            DATAPIVA = DATAPIVA.Replace("'", "''")
            DATACF = DATACF.Replace("'", "''")
            DATAREG = DATAREG.Replace("'", "''")
            DATALOGO = DATALOGO.Replace("'", "''")

            myDataReader2.Close()

        End If
        sql = "UPDATE IntestazioneFatturaR SET Nome='" & DATANOME & "',Via='" & DATAVIA & "',N='" & DATANCIVICO & "',CAP='" & DATACAP & "',Citta='" & DATACITTA & "',Stato='" & DATASTATO & "',Piva='" & DATAPIVA & "',CF='" & DATACF & "',Reg='" & DATAREG & "',Logo='" & DATALOGO & "' WHERE Fattura=" & IDFATTURA & ""
        adapter = New System.Data.OleDb.OleDbCommand(sql, objConnection).ExecuteScalar()

        'AGGIORNA TABELLA CLIENTE FATTURE

        sql = "SELECT count(*) FROM Fornitori WHERE ID=" & CLIENTE(ComboBox8.SelectedIndex) & ""
        ' CLIENTE maps the position of the selected ComboBox8 entry to a Fornitori ID. With no
        ' selection, SelectedIndex is -1 and the array access raises an error that goes to Err.
        Dim command3 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
        Dim myDataReader3 As OleDb.OleDbDataReader = command3.ExecuteReader()
        myDataReader3.Read()

        Dim ESISTE1 = myDataReader3(0)
        myDataReader3.Close()


        ' The stored supplier record is copied only when exactly one row matches and CheckBox2 is
        ' ticked. In every other case the recipient is taken from what the form currently shows.
        If ESISTE1 = 1 And CheckBox2.Checked = True Then
            sql = "SELECT * FROM Fornitori WHERE ID=" & CLIENTE(ComboBox8.SelectedIndex) & ""
            Dim command2 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
            Dim myDataReader2 As OleDb.OleDbDataReader = command2.ExecuteReader()
            myDataReader2.Read()

            ' These are positional reads from Fornitori and are not sequential. City is 7, street
            ' 8, house number 9, postcode 10, country 11, VAT number 17 and province 31. Any
            ' change to the table layout must be mirrored here.
            DATARAGSOC = myDataReader2(1).ToString
            DATACOGN = myDataReader2(2).ToString
            DATANOME = myDataReader2(3).ToString
            DATAVIA = myDataReader2(8).ToString
            DATANCIVICO = myDataReader2(9).ToString
            DATACAP = myDataReader2(10).ToString
            DATACITTA = myDataReader2(7).ToString
            DATAPIVA = myDataReader2(17).ToString
            DATACF = myDataReader2(4).ToString
            DATAPROV = myDataReader2(31).ToString
            DATASTATO = myDataReader2(11).ToString

            DATARAGSOC = DATARAGSOC.Replace("'", "''")
            DATACOGN = DATACOGN.Replace("'", "''")
            DATANOME = DATANOME.Replace("'", "''")
            DATAVIA = DATAVIA.Replace("'", "''")
            DATANCIVICO = DATANCIVICO.Replace("'", "''")
            DATACAP = DATACAP.Replace("'", "''")
            DATACITTA = DATACITTA.Replace("'", "''")
            DATAPIVA = DATAPIVA.Replace("'", "''")
            DATACF = DATACF.Replace("'", "''")
            DATAPROV = DATAPROV.Replace("'", "''")
            DATASTATO = DATASTATO.Replace("'", "''")
            myDataReader2.Close()

            ' RadioButton1 decides the Intestazione code: "R" when checked, "CN" otherwise. The
            ' same rule is repeated in the Else branch.
            Dim TIR As Object = ""
            If RadioButton1.Checked = True Then
                TIR = "R"
            Else
                TIR = "CN"
            End If

            sql = "UPDATE ClienteFatturaR SET RagSociale='" & DATARAGSOC & "',Cognome='" & DATACOGN & "',Nome='" & DATANOME & "',Via='" & DATAVIA & "',N='" & DATANCIVICO & "',CAP='" & DATACAP & "',Città='" & DATACITTA & "',Piva='" & DATAPIVA & "',CF='" & DATACF & "',Stato='" & DATASTATO & "',Provincia='" & DATAPROV & "',Intestazione='" & TIR & "' WHERE Fattura=" & IDFATTURA & ""
            adapter = New System.Data.OleDb.OleDbCommand(sql, objConnection).ExecuteScalar()
        Else
            ' The user is warned before the on-screen recipient fields overwrite the stored
            ' recipient.
            MsgBox("La fattura sarà registrata con i dati visualizzati del destinatario.", MsgBoxStyle.Exclamation)
            ' The quotes are doubled inside the controls themselves. The values are then copied
            ' from the controls, and the Replace calls after the UPDATE turn each pair back into
            ' one quote so that the form shows the original text again.
            ComboBox1.Text = ComboBox1.Text.Replace("'", "''")
            TextBox8.Text = TextBox8.Text.Replace("'", "''")
            TextBox3.Text = TextBox3.Text.Replace("'", "''")
            TextBox4.Text = TextBox4.Text.Replace("'", "''")
            TextBox5.Text = TextBox5.Text.Replace("'", "''")
            TextBox6.Text = TextBox6.Text.Replace("'", "''")
            TextBox7.Text = TextBox7.Text.Replace("'", "''")
            TextBox9.Text = TextBox9.Text.Replace("'", "''")
            TextBox20.Text = TextBox20.Text.Replace("'", "''")
            TextBox19.Text = TextBox19.Text.Replace("'", "''")
            TextBox21.Text = TextBox21.Text.Replace("'", "''")
            TextBox22.Text = TextBox22.Text.Replace("'", "''")
            TextBox18.Text = TextBox18.Text.Replace("'", "''")

            ' The mapping from text boxes to columns is not in numeric order. TextBox20 holds the
            ' company name, TextBox19 the surname, TextBox21 the first name, TextBox3 the city,
            ' TextBox8 the VAT number and TextBox22 the province.
            DATARAGSOC = TextBox20.Text
            DATACOGN = TextBox19.Text
            DATANOME = TextBox21.Text
            DATAVIA = TextBox4.Text
            DATANCIVICO = TextBox5.Text
            DATACAP = TextBox7.Text
            DATACITTA = TextBox3.Text
            DATAPIVA = TextBox8.Text
            DATACF = TextBox9.Text
            DATAPROV = TextBox22.Text
            DATASTATO = TextBox18.Text
            Dim TIR As Object = ""
            If RadioButton1.Checked = True Then
                TIR = "R"
            Else
                TIR = "CN"
            End If
            sql = "UPDATE ClienteFatturaR SET RagSociale='" & DATARAGSOC & "',Cognome='" & DATACOGN & "',Nome='" & DATANOME & "',Via='" & DATAVIA & "',N='" & DATANCIVICO & "',CAP='" & DATACAP & "',Città='" & DATACITTA & "',Piva='" & DATAPIVA & "',CF='" & DATACF & "',Stato='" & DATASTATO & "',Provincia='" & DATAPROV & "',Intestazione='" & TIR & "' WHERE Fattura=" & IDFATTURA & ""
            adapter = New System.Data.OleDb.OleDbCommand(sql, objConnection).ExecuteScalar()
            ' This undoes the doubling done before the UPDATE. It runs only when the UPDATE
            ' succeeded, because an error jumps to Err first.
            ComboBox1.Text = ComboBox1.Text.Replace("''", "'")
            TextBox8.Text = TextBox8.Text.Replace("''", "'")
            TextBox3.Text = TextBox3.Text.Replace("''", "'")
            TextBox4.Text = TextBox4.Text.Replace("''", "'")
            TextBox5.Text = TextBox5.Text.Replace("''", "'")
            TextBox6.Text = TextBox6.Text.Replace("''", "'")
            TextBox7.Text = TextBox7.Text.Replace("''", "'")
            TextBox9.Text = TextBox9.Text.Replace("''", "'")
            TextBox20.Text = TextBox20.Text.Replace("''", "'")
            TextBox19.Text = TextBox19.Text.Replace("''", "'")
            TextBox21.Text = TextBox21.Text.Replace("''", "'")
            TextBox22.Text = TextBox22.Text.Replace("''", "'")
            TextBox18.Text = TextBox18.Text.Replace("''", "'")
        End If
        'AGGIORNA TABELLA CONTENUTO FATTURE
        ' Every line's INSERT is built before the old lines are deleted, so a line that cannot be
        ' read (an empty cell) stops the save while the stored lines are still there.
        Dim DESCRIZIONE, CODICE, UNITA, PREZZOU, QUANTITA, IVA, PREZTOT As String
        ' SCONTO is written to the AliquotaIVA column, while TMPSCONTO, the text of cell 7, is
        ' written to Sconto.
        Dim SCONTO As Double
        Dim TMPSCONTO As String
        Dim righe As New List(Of String)

        ' The grid columns are read by index: 0 unit, 1 quantity, 2 code, 3 description, 4 unit
        ' price, 6 VAT, 7 discount and 9 line total. Cells 5 and 8 are not saved.
        For i = 0 To DataGridView1.RowCount - 1
            DESCRIZIONE = DataGridView1.Rows(i).Cells(3).Value
            UNITA = DataGridView1.Rows(i).Cells(0).Value
            QUANTITA = DataGridView1.Rows(i).Cells(1).Value
            PREZZOU = DataGridView1.Rows(i).Cells(4).Value
            PREZTOT = DataGridView1.Rows(i).Cells(9).Value
            IVA = DataGridView1.Rows(i).Cells(6).Value
            TMPSCONTO = DataGridView1.Rows(i).Cells(7).Value
            CODICE = DataGridView1.Rows(i).Cells(2).Value

            DESCRIZIONE = DESCRIZIONE.Replace("'", "''")
            ' Cell 6 is divided by 100, so 22 becomes 0.22. Concatenated into the SQL string, the
            ' Double uses the current culture's decimal separator.
            SCONTO = DataGridView1.Rows(i).Cells(6).Value / 100
            UNITA = UNITA.Replace("'", "''")
            CODICE = Replace(CODICE, "'", "''")
            QUANTITA = Replace(QUANTITA, "'", "''")
            PREZZOU = Replace(PREZZOU, "'", "''")
            TMPSCONTO = Replace(TMPSCONTO, "'", "''")
            PREZTOT = Replace(PREZTOT, "'", "''")
            ' Every value, including the numeric ones, goes in as a quoted text literal. Access
            ' must therefore convert them according to the types of the ContenutoFatturaR columns.
            sql = "INSERT INTO ContenutoFatturaR (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Prez3) VALUES (" & IDFATTURA & ",'" & DESCRIZIONE & "','" & UNITA & "','" & QUANTITA & "','" & PREZZOU & "','" & SCONTO & "','" & TMPSCONTO & "','" & CODICE & "','" & PREZTOT & "')"
            righe.Add(sql)
        Next
        'CANCELLA CONTENUTO FATTURA PRIMA DI REINSERIRLO
        sql = "DELETE FROM ContenutoFatturaR WHERE Fattura=" & IDFATTURA & ""
        adapter = New System.Data.OleDb.OleDbCommand(sql, objConnection).ExecuteScalar()
        ' The prepared INSERTs run one command per row, in grid order. With an empty grid only the
        ' DELETE has effect, and the invoice is left with no content lines.
        For Each sql In righe
            adapter = New System.Data.OleDb.OleDbCommand(sql, objConnection).ExecuteScalar()
        Next
        'REGISTRAZIONE FATTURA

        If objConnection.State = ConnectionState.Closed Then
            ' The connection is checked again before writing to the operations log.
            objConnection.Open()
        End If
        ' The user name recorded in the log is read from another form, Principale, and gets its
        ' quotes doubled for the literal.
        Dim VUTENTE As String = Principale.TextBox6.Text
        VUTENTE = VUTENTE.Replace("'", "''")
        ' Date and time go in as text. Hour and minute are not zero-padded, so 9 hours 5 minutes
        ' is written as 9:5. The description embeds the invoice number and the ComboBox1 text.
        sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Modificata la Fattura (R) N°" & ComboBox7.Text & " del " & ComboBox1.Text & "','" & VUTENTE & "');"
        adapter = New System.Data.OleDb.OleDbCommand(sql, objConnection).ExecuteScalar()
        ' On the normal path, execution falls through into the Err label below.
        myDataReader3.Close()
Err:
        ' The Err label is also reached on success. Err.Number is then 0 and the block is skipped.
        If Err.Number <> 0 Then
            ' Only the first reader is tracked here. The other readers opened in this method are
            ' not closed on the error path.
            If myDataReader IsNot Nothing AndAlso Not myDataReader.IsClosed Then myDataReader.Close()
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each failure appends one line to Error.log in the application folder. The line holds
            ' the day/month/year, an unpadded hour:minute, the error number, Erl, the form name
            ' and the description.
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
    End Sub

    Private Sub TextBox15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox15.KeyPress
        ' Only digits, Backspace (code 8) and the comma (code 44) are let through. The comma is
        ' the decimal separator used by the "0,00" default. Every other key is swallowed.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox15_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox15.MouseClick
        ' Clicking clears the "0,00" placeholder so that typing starts from an empty box. Any
        ' other content is left untouched.
        If TextBox15.Text = "0,00" Then
            TextBox15.Text = ""
        End If
    End Sub

    Private Sub TextBox16_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox16.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox16_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox16.MouseClick
        If TextBox16.Text = "0,00" Then
            TextBox16.Text = ""
        End If
    End Sub

    Private Sub TextBox17_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox17.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox17_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox17.MouseClick
        If TextBox17.Text = "0,00" Then
            TextBox17.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Swallowing every key stops free typing, so the year can only change by picking an item from
    ''' the list.
    ''' </summary>
    Private Sub ComboBox1_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The "Selezionare" prompt is ignored. A real year refills the months, empties and disables
    ''' the invoice-number list and calls cancellafattura, so no stale invoice from another year
    ''' stays on screen.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "Selezionare" Then
            ComboBox9.Enabled = True
            riempimesi()
            ComboBox7.Enabled = False
            ComboBox7.Text = ""
            cancellafattura()
        End If

    End Sub
    ''' <summary>
    ''' Loads into ComboBox9 the distinct months of the selected year that have invoices with an
    ''' empty Numerazione. It shows "Nessuna fattura" and disables the list when there are none.
    ''' </summary>
    Private Sub riempimesi()
        On Error GoTo Err
        Dim comando As New System.Data.OleDb.OleDbCommand
        Dim sql As String

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        comando.Connection = objConnection

        ' The count is taken first because the loop below reads exactly that many rows. Both
        ' queries use the same filter, so the numbers agree.
        sql = "SELECT count(*) FROM (SELECT DISTINCT Mese FROM FattureR WHERE Anno=" & ComboBox1.Text & " AND Numerazione='')"
        Dim command1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
        Dim myDataReader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
        myDataReader1.Read()
        Dim RECORDS As Integer = myDataReader1(0)
        myDataReader1.Close()
        ComboBox9.Items.Clear()
        If RECORDS <> 0 Then
            sql = "SELECT Mese FROM (SELECT DISTINCT Mese FROM FattureR WHERE Anno=" & ComboBox1.Text & " AND Numerazione='')"
            Dim command1A As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
            Dim myDataReader1A As OleDb.OleDbDataReader = command1A.ExecuteReader()
            For i = 0 To RECORDS - 1
                myDataReader1A.Read()
                ComboBox9.Items.Add(myDataReader1A(0))
            Next
            myDataReader1A.Close()
            ComboBox9.Text = "Selezionare"
            ComboBox9.Enabled = True
        Else
            ComboBox9.Text = "Nessuna fattura"
            ComboBox9.Enabled = False
        End If

Err:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Fills ComboBox7 with the invoice numbers for the chosen year and month, using the same
    ''' count-then-read pattern as riempimesi.
    ''' </summary>
    Private Sub riempinumeri()
        On Error GoTo Err
        Dim comando As New System.Data.OleDb.OleDbCommand
        Dim sql As String

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        comando.Connection = objConnection

        ' Year and month are pasted in unquoted, so this query only parses after a numeric month
        ' has been chosen in ComboBox9.
        sql = "SELECT count(*) FROM FattureR WHERE Anno=" & ComboBox1.Text & " AND Mese=" & ComboBox9.Text & " AND Numerazione=''"
        Dim command1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
        Dim myDataReader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
        myDataReader1.Read()
        Dim RECORDS As Integer = myDataReader1(0)
        myDataReader1.Close()
        ComboBox7.Items.Clear()
        If RECORDS <> 0 Then
            sql = "SELECT Numero FROM FattureR WHERE Anno=" & ComboBox1.Text & " AND Mese=" & ComboBox9.Text & " AND Numerazione=''"

            Dim command1A As OleDb.OleDbCommand = New OleDb.OleDbCommand(sql, objConnection)
            Dim myDataReader1A As OleDb.OleDbDataReader = command1A.ExecuteReader()
            For i = 0 To RECORDS - 1
                myDataReader1A.Read()
                ComboBox7.Items.Add(myDataReader1A(0))

            Next

            myDataReader1A.Close()
            ' When the month list is enabled, the first number is selected. This raises
            ' ComboBox7_SelectedIndexChanged and loads that invoice immediately. Otherwise only
            ' the prompt text is shown.
            If ComboBox9.Enabled = True Then
                ComboBox7.SelectedIndex = 0
            Else

                ComboBox7.Text = "Selezionare"
            End If

            ComboBox7.Enabled = True
        Else
            ComboBox7.Text = "Nessuna fattura"
            ComboBox7.Enabled = False
        End If

Err:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + vbCrLf + "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox9.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' cancellafattura is called when the number list is already enabled, and again when a real
    ''' month is picked, before the numbers are refilled.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox7.Enabled Then
            cancellafattura()
        End If
        If ComboBox9.Text <> "Selezionare" Then
            ComboBox7.Enabled = True
            cancellafattura()
            riempinumeri()
        End If

    End Sub

    Private Sub ComboBox7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox7.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        ' The invoice data is loaded before the date picker is set, because the picker's value is
        ' built from TextBox1.
        caricadatifattura()
        ComboBox8.Enabled = True
        ' The string is assembled as day/month/year from TextBox1, ComboBox9 and ComboBox1, then
        ' converted to Date using the current culture. A malformed or empty day raises an
        ' exception here, since this handler has no error trap.
        DateTimePicker1.Value = TextBox1.Text & "/" & ComboBox9.Text & "/" & ComboBox1.Text
        controlloradiobutton()

    End Sub
    ''' <summary>
    ''' Loads the invoice through riempifattura and then derives the page count used elsewhere in
    ''' the form from the number of grid rows.
    ''' </summary>
    Private Sub caricadatifattura()
        riempifattura()


        NumeroRighe = DataGridView1.RowCount

        ' Pages hold 20 rows. Int floors the result: 20 rows give Int(1.99) = 1, 21 give Int(2.04)
        ' = 2, 40 give Int(2.99) = 2. An empty grid gives Int(0.99) = 0.
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
        Button6.Enabled = True
    End Sub
    ''' <summary>
    ''' Shows the four VAT rates stored for invoice IDF in the first four rows of DataGridView2,
    ''' with a "%" suffix, and passes the same rates to riempiiva. DataGridView2 must already have
    ''' at least four rows.
    ''' </summary>
    Private Sub RiempicomboIVA(IDF As Integer)
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim myDataReaderiva As OleDb.OleDbDataReader = Nothing
        Try


            Dim sqliva As Object = "SELECT iva1,iva2,iva3,iva4 FROM IvaFattureR WHERE IDfattura=" & IDF & ""
            Dim commandiva As OleDb.OleDbCommand = New OleDb.OleDbCommand(sqliva, objConnection)
            myDataReaderiva = commandiva.ExecuteReader()
            ' With no IvaFattureR row, Read returns False and the next access throws. Control then
            ' moves to the Catch block.
            myDataReaderiva.Read()
            DataGridView2.Rows(0).Cells(1).Value = myDataReaderiva(0) & "%"
            DataGridView2.Rows(1).Cells(1).Value = myDataReaderiva(1) & "%"
            DataGridView2.Rows(2).Cells(1).Value = myDataReaderiva(2) & "%"
            DataGridView2.Rows(3).Cells(1).Value = myDataReaderiva(3) & "%"
            riempiiva(myDataReaderiva(0), myDataReaderiva(1), myDataReaderiva(2), myDataReaderiva(3))
            myDataReaderiva.Close()

        Catch ex As Exception
            ' Any failure, including a missing row, falls back to FIVA1–FIVA4. The reader is
            ' closed first so that the connection can run later commands.
            If myDataReaderiva IsNot Nothing Then myDataReaderiva.Close()

            DataGridView2.Rows(0).Cells(1).Value = FIVA1 & "%"
            DataGridView2.Rows(1).Cells(1).Value = FIVA2 & "%"
            DataGridView2.Rows(2).Cells(1).Value = FIVA3 & "%"
            DataGridView2.Rows(3).Cells(1).Value = FIVA4 & "%"
            riempiiva(FIVA1, FIVA2, FIVA3, FIVA4)


        End Try


    End Sub

End Class
