Partial Public Class CaricoMerceConFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IDs of Magazzini and Fornitori in the order of the items of ComboBox1 and ComboBox2.
    ''' </summary>
    Dim MAGAZZINO() As Integer
    ''' <summary>
    ''' FORNITORE is shifted by one against the database rows. Slot 0 holds 0 for "Nessuno", and
    ''' slots 1 onward follow the suppliers, so FORNITORE(i) always matches item i of ComboBox2.
    ''' </summary>
    Dim FORNITORE() As Integer
    ''' <summary>
    ''' Merce.ID of the product the codes name; 0 while the codes name no product (a new one).
    ''' </summary>
    Dim IDMerce As Integer
    ''' <summary>
    ''' Set to True while the code itself writes TextBox1 or TextBox2. Their TextChanged handlers
    ''' then skip cercaMerce, so filling the codes of a found product does not start another search
    ''' on the same text.
    ''' </summary>
    Dim Riempimento As Boolean
    ''' <summary>
    ''' Button3 prints this document, and its PrintPage handler draws the barcode label.
    ''' </summary>
    Friend WithEvents PrintDocument1 As New Printing.PrintDocument

    ''' <summary>
    ''' The order matters. MAGAZZINO and FORNITORE must be filled before any search or load, because
    ''' cercaMerce, giacenza and carica index them by combo position.
    ''' </summary>
    Private Sub CaricoMerceConFattura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These values are copied once, here. sincronizza builds the remote table name and row key
        ' from these copies, while carica rereads Principale.TextBoxROL to decide whether to sync
        ' at all.
        IDRete = Principale.TextBoxROL.Text
        NomeLocale = Principale.TextBoxLocal.Text
        ' This is the only place the remote connection is created. sincronizza opens it when
        ' needed and closes it when done.
        objConnection3 = New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxDominioMySql.Text & ";Database=" & Principale.TextBoxDataBaseMySql.Text & ";User=" & Principale.TextBoxUserMySql.Text & ";Password=" & Principale.TextBoxPassMySql.Text & ";Connect Timeout=30;")
        riempiMagazzini()
        riempiFornitori()
        riempiLista(ComboBox3, "SELECT Nome FROM Misura")
        riempiLista(ComboBox7, "SELECT Nome FROM Misura")
        riempiLista(ComboBox5, "SELECT CodEsterno FROM Materiale WHERE CodEsterno<>''")
        ' The same four rates, in the order IVA1 to IVA4, go into both rate lists. Button9 and
        ' RicIva compare ComboBox6 text against these same four values.
        For Each lista As ComboBox In {ComboBox6, ComboBox8}
            lista.Items.Clear()
            lista.Items.Add(Principale.IVA1.Text)
            lista.Items.Add(Principale.IVA2.Text)
            lista.Items.Add(Principale.IVA3.Text)
            lista.Items.Add(Principale.IVA4.Text)
        Next
        riempicomboclienti()
        ' The picked date becomes Data01 in Table20 and DATA in Movimenti for each load.
        DateTimePicker1.Value = Date.Today
        ' Checking RadioButton1 raises CheckedChanged. That enables TextBox1 for barcode entry and
        ' disables TextBox2.
        RadioButton1.Checked = True
        resetRiga()
    End Sub

    ''' <summary>
    ''' Two queries are used: a count to size the array, then the sorted rows. The loop reads
    ''' exactly that count of rows.
    ''' </summary>
    Private Sub riempiMagazzini()
        On Error GoTo et1
        ComboBox1.Items.Clear()
        ' objConnection is shared by every method of the form and is opened on demand at each use.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Magazzini"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        ' ReDim gives count+1 slots. With 3 warehouses, MAGAZZINO(0..2) hold their IDs in the
        ' order of ComboBox1 items 0 to 2, and slot 3 stays 0.
        ReDim MAGAZZINO(ibb)
        comando = "SELECT ID,Nome FROM Magazzini ORDER BY Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        For i As Integer = 0 To ibb - 1
            dr1.Read()
            ComboBox1.Items.Add(dr1(1).ToString)
            MAGAZZINO(i) = dr1(0)
        Next
        dr1.Close()
        Exit Sub
et1:
        ' On any error the user sees a message and one line is appended to Error.log in the
        ' startup folder. The list keeps whatever items were added before the error.
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The product's supplier; item 0 "Nessuno" stands for none (Merce.FornitoreID 0).
    ''' </summary>
    Private Sub riempiFornitori()
        On Error GoTo et1
        ComboBox2.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Fornitori"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        ' Here the count+1 slots are all used: slot 0 for "Nessuno" and slots 1 to count for the
        ' suppliers, read in the sorted order.
        ReDim FORNITORE(ibb)
        ComboBox2.Items.Add("Nessuno")
        FORNITORE(0) = 0
        comando = "SELECT ID,RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        For i As Integer = 1 To ibb
            dr1.Read()
            ' A company shows its RagioneSociale. A supplier with an empty one shows "Cognome
            ' Nome" instead.
            If dr1(1).ToString <> "" Then
                ComboBox2.Items.Add(dr1(1).ToString)
            Else
                ComboBox2.Items.Add(dr1(2).ToString & " " & dr1(3).ToString)
            End If
            FORNITORE(i) = dr1(0)
        Next
        dr1.Close()
        ' Starting on "Nessuno" keeps ComboBox2.SelectedIndex valid when carica reads FORNITORE
        ' with it.
        ComboBox2.SelectedIndex = 0
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills a list with the first column of the query, in reader order.
    ''' </summary>
    Private Sub riempiLista(ByVal lista As ComboBox, ByVal comando As String)
        On Error GoTo et1
        ' Values already in the list are skipped, so repeated names or codes appear once, at their
        ' first position in reader order.
        lista.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        While dr.Read()
            If Not lista.Items.Contains(dr(0).ToString) Then lista.Items.Add(dr(0).ToString)
        End While
        dr.Close()
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    '---------------------------------
    'CARICO MERCE
    '---------------------------------
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        ' One handler serves both radio buttons, so exactly one of the two code boxes is editable
        ' at a time.
        TextBox1.Enabled = RadioButton1.Checked
        TextBox2.Enabled = RadioButton2.Checked
        Button4.Visible = RadioButton2.Checked
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' The search runs on every keystroke. Typing a 13-digit code searches 13 times, and each
        ' partial code that matches nothing leaves IDMerce at 0.
        If Riempimento = False And TextBox1.Text <> "" Then cercaMerce("CODBAR=?", TextBox1.Text)
        ' The label can only be printed for an all-digit code of 12 or 13 characters, the two
        ' lengths PrintPage encodes.
        Button3.Enabled = IsNumeric(TextBox1.Text) And (TextBox1.Text.Length = 13 Or TextBox1.Text.Length = 12)
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If Riempimento = False And TextBox2.Text <> "" Then cercaMerce("CODINT=?", TextBox2.Text)
    End Sub

    ''' <summary>
    ''' A product already in Merce fills its data, which then stay locked; codes of no product
    ''' leave the boxes free for a new one. The load boxes open once a code is given.
    ''' </summary>
    Private Sub cercaMerce(ByVal ricerca As String, ByVal valore As String)
        ' ricerca is a condition fragment with one "?" spliced into the SQL text, and valore is
        ' bound to that "?". A count is taken first so that a missing product never reaches the
        ' row read.
        On Error GoTo et1
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Merce WHERE " & ricerca
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", valore)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim k As Integer = dr(0)
        dr.Close()
        ' Raised before TextBox1 and TextBox2 are overwritten with the found product's codes, so
        ' their TextChanged handlers do not search again.
        Riempimento = True
        If k > 0 Then
            comando = "SELECT * FROM Merce WHERE " & ricerca
            Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
            cmd1.Parameters.AddWithValue("?", valore)
            Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            dr1.Read()
            ' Columns are read by position: 0 ID, 1 barcode, 2 internal code, 3 description, 4
            ' supplier ID. This follows the column order of SELECT * on Merce. When several rows
            ' match, only the first is used.
            IDMerce = dr1(0)
            TextBox1.Text = dr1(1).ToString
            TextBox2.Text = dr1(2).ToString
            TextBox3.Text = dr1(3).ToString
            ' "Nessuno" is the fallback. A supplier ID that no FORNITORE slot matches leaves the
            ' list on it. The comparison is done on the string forms of the two IDs.
            ComboBox2.SelectedIndex = 0
            For i As Integer = 1 To ComboBox2.Items.Count - 1
                If FORNITORE(i).ToString = dr1(4).ToString Then ComboBox2.SelectedIndex = i
            Next
            dr1.Close()
            comando = "SELECT * FROM Materiale WHERE Merce=?"
            Dim cmd2 As New OleDb.OleDbCommand(comando, objConnection)
            cmd2.Parameters.AddWithValue("?", IDMerce)
            Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader()
            ' When the product has no Materiale row, the prices and rate keep whatever the boxes
            ' already held. Positions 4, 3 and 7 land in TextBox4, TextBox9 and ComboBox8.
            If dr2.Read() Then
                TextBox4.Text = Format(dr2(4), "0.00")
                TextBox9.Text = Format(dr2(3), "0.00")
                ComboBox8.Text = dr2(7).ToString
            End If
            dr2.Close()
        Else
            ' The boxes are cleared only when moving away from a found product. Data typed for a
            ' new product survive further edits of its codes.
            If IDMerce <> 0 Then
                TextBox3.Text = ""
                TextBox4.Text = "0,00"
                TextBox9.Text = "0,00"
                ComboBox8.Text = ""
                ComboBox2.SelectedIndex = 0
            End If
            IDMerce = 0
        End If
        Riempimento = False
        ' A product already in Merce gets its data locked. Only a new product (IDMerce 0) can have
        ' its description, prices, supplier and rate typed.
        TextBox3.Enabled = (IDMerce = 0)
        TextBox4.Enabled = (IDMerce = 0)
        TextBox9.Enabled = (IDMerce = 0)
        ComboBox2.Enabled = (IDMerce = 0)
        ComboBox8.Enabled = (IDMerce = 0)
        DateTimePicker1.Enabled = True
        TextBox13.Enabled = True
        ' The stock shown is refreshed for whatever IDMerce the search settled on, including 0.
        giacenza()
        Exit Sub
et1:
        ' Clearing the flag on the error path keeps later typing in the code boxes searching.
        Riempimento = False
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress, ComboBox2.KeyPress
        ' Typing is swallowed, so the warehouse and supplier can only be picked from their lists.
        e.Handled = True
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        giacenza()
        provaCarica()
    End Sub

    ''' <summary>
    ''' The stock of the product in the chosen warehouse: its Table20 rows (CODICE = Merce.ID,
    ''' CampoA4 = Magazzini.ID) sum CampoN1.
    ''' </summary>
    Private Sub giacenza()
        ' Shows "0" for a new product or no warehouse. Both keys are sent as strings, as carica
        ' writes them. A SUM over no rows comes back empty, so "0" stays.
        TextBox14.Text = "0"
        If IDMerce = 0 Or ComboBox1.SelectedIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT sum(CampoN1) FROM Table20 WHERE CODICE=? AND CampoA4=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", CStr(IDMerce))
        cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        If dr(0).ToString <> "" Then TextBox14.Text = dr(0).ToString
        dr.Close()
    End Sub

    Private Sub TextBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4.KeyPress, TextBox9.KeyPress, TextBox13.KeyPress
        ' Only digits, backspace (code 8) and comma (code 44) pass, so decimals must be typed with
        ' a comma.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox13_TextChanged(sender As Object, e As EventArgs) Handles TextBox13.TextChanged
        provaCarica()
    End Sub

    Private Sub provaCarica()
        'TASTO CARICA MERCE
        Button1.Enabled = IsNumeric(TextBox13.Text) And ComboBox1.SelectedIndex >= 0
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        carica()
    End Sub

    ''' <summary>
    ''' A new product gets its Merce and Materiale rows; then the quantity is added to its stock
    ''' row of the warehouse in Table20, a 'CARICO' row goes to Movimenti and, with a network
    ''' chosen, to the on-line network. With "Riporta su fattura" the goods fill the invoice line.
    ''' </summary>
    Private Sub carica()
        On Error GoTo et1
        ' A load needs a description, at least one of the two codes, a warehouse and numeric
        ' prices and quantity.
        If TextBox3.Text.Trim = "" Or (TextBox1.Text.Trim = "" And TextBox2.Text.Trim = "") Or ComboBox1.SelectedIndex < 0 Or Not IsNumeric(TextBox4.Text) Or Not IsNumeric(TextBox9.Text) Or Not IsNumeric(TextBox13.Text) Then
            MsgBox("Dati insufficienti per il carico della merce!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Int truncates toward negative infinity: "2,5" gives 2, and "0,5" gives 0, which the next
        ' test rejects.
        Dim QTA As Integer = Int(TextBox13.Text)
        If QTA <= 0 Then
            MsgBox("Dati insufficienti per il carico della merce!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String
        ' A new product gets a Merce row, then a Materiale row carrying the new ID. After this
        ' block IDMerce is no longer 0.
        If IDMerce = 0 Then
            comando = "INSERT INTO Merce (CODBAR,CODINT,Campo1,FornitoreID) VALUES (?,?,?,?)"
            Dim cmdMerce As New OleDb.OleDbCommand(comando, objConnection)
            cmdMerce.Parameters.AddWithValue("?", TextBox1.Text.Trim)
            cmdMerce.Parameters.AddWithValue("?", TextBox2.Text.Trim)
            cmdMerce.Parameters.AddWithValue("?", TextBox3.Text.Trim)
            cmdMerce.Parameters.AddWithValue("?", FORNITORE(ComboBox2.SelectedIndex))
            cmdMerce.ExecuteScalar()
            ' The new ID is taken as the highest ID in Merce, read right after the insert on the
            ' same connection.
            comando = "SELECT MAX(ID) FROM Merce"
            Dim cmdID As New OleDb.OleDbCommand(comando, objConnection)
            Dim drID As OleDb.OleDbDataReader = cmdID.ExecuteReader()
            drID.Read()
            IDMerce = drID(0)
            drID.Close()
            comando = "INSERT INTO Materiale (Descrizione,CodInterno,PrezzoV,PrezzoA,CodEsterno,Merce,IVAconsigliata) VALUES (?,?,?,?,?,?,?)"
            Dim cmdMateriale As New OleDb.OleDbCommand(comando, objConnection)
            cmdMateriale.Parameters.AddWithValue("?", TextBox3.Text.Trim)
            cmdMateriale.Parameters.AddWithValue("?", TextBox2.Text.Trim)
            ' TextBox9 is stored as PrezzoV and TextBox4 as PrezzoA. cercaMerce reads them back by
            ' position into the same two boxes.
            cmdMateriale.Parameters.AddWithValue("?", CDbl(TextBox9.Text))
            cmdMateriale.Parameters.AddWithValue("?", CDbl(TextBox4.Text))
            cmdMateriale.Parameters.AddWithValue("?", TextBox1.Text.Trim)
            cmdMateriale.Parameters.AddWithValue("?", IDMerce)
            cmdMateriale.Parameters.AddWithValue("?", ComboBox8.Text)
            cmdMateriale.ExecuteScalar()
            ' The new external code joins ComboBox5 at once, so the invoice line can pick it
            ' without reloading the list.
            If TextBox1.Text.Trim <> "" Then ComboBox5.Items.Add(TextBox1.Text.Trim)
        End If
        ' Each product and warehouse pair has at most one stock row that this code writes. An
        ' existing row is increased, otherwise a new row is created.
        comando = "SELECT count(*) FROM Table20 WHERE CODICE=? AND CampoA4=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", CStr(IDMerce))
        cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim k As Integer = dr(0)
        dr.Close()
        If k > 0 Then
            ' The quantity is added inside SQL, so the current stock is never read here. The
            ' parameters bind by position: QTA, date, product, warehouse.
            comando = "UPDATE Table20 SET CampoN1=CampoN1+?, Data01=? WHERE CODICE=? AND CampoA4=?"
            Dim cmdAgg As New OleDb.OleDbCommand(comando, objConnection)
            cmdAgg.Parameters.AddWithValue("?", QTA)
            cmdAgg.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
            cmdAgg.Parameters.AddWithValue("?", CStr(IDMerce))
            cmdAgg.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
            cmdAgg.ExecuteScalar()
        Else
            ' A new stock row starts with CampoN1 equal to the loaded quantity and CampoN2 fixed
            ' at 1. It also stores the codes, the description and the two prices from TextBox4 and
            ' TextBox9.
            comando = "INSERT INTO Table20 (CODICE,CampoA1,CampoA2,CampoA3,CampoA4,CampoN1,CampoN2,CampoV1,CampoV2,Data01) VALUES (?,?,?,?,?,?,1,?,?,?)"
            Dim cmdIns As New OleDb.OleDbCommand(comando, objConnection)
            cmdIns.Parameters.AddWithValue("?", CStr(IDMerce))
            cmdIns.Parameters.AddWithValue("?", TextBox1.Text.Trim)
            cmdIns.Parameters.AddWithValue("?", TextBox2.Text.Trim)
            cmdIns.Parameters.AddWithValue("?", TextBox3.Text.Trim)
            cmdIns.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
            cmdIns.Parameters.AddWithValue("?", QTA)
            cmdIns.Parameters.AddWithValue("?", CDbl(TextBox4.Text))
            cmdIns.Parameters.AddWithValue("?", CDbl(TextBox9.Text))
            cmdIns.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
            cmdIns.ExecuteScalar()
        End If
        ' Each successful load adds one CARICO movement with the picked date and the whole
        ' quantity.
        comando = "INSERT INTO Movimenti (DATA,Merce,Tipologia,Quantita) VALUES (?,?,'CARICO',?)"
        Dim cmdMov As New OleDb.OleDbCommand(comando, objConnection)
        cmdMov.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        cmdMov.Parameters.AddWithValue("?", IDMerce)
        cmdMov.Parameters.AddWithValue("?", QTA)
        cmdMov.ExecuteScalar()
        comando = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim cmdLog As New OleDb.OleDbCommand(comando, objConnection)
        cmdLog.Parameters.AddWithValue("?", CStr(Now.Date))
        ' Hour and minute are joined without zero padding, so 9:05 is written as "9:5".
        cmdLog.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        cmdLog.Parameters.AddWithValue("?", "Caricati " & QTA & " pz. di " & TextBox3.Text.Trim & " nel Magazzino " & ComboBox1.Text)
        cmdLog.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        cmdLog.ExecuteScalar()
        ' The remote rows are keyed by barcode, so loads of goods with only an internal code are
        ' not synced.
        If Principale.TextBoxROL.Text.TrimEnd(" ") <> "" And TextBox1.Text <> "" Then sincronizza()
        ' With "Riporta su fattura" checked, the load fills the invoice line. The unit comes from
        ' ComboBox3, the barcode goes to ComboBox5, and the description, the TextBox4 price and
        ' the quantity follow.
        If CheckBox2.Checked = True Then
            ComboBox7.Text = ComboBox3.Text
            ComboBox5.Text = TextBox1.Text.Trim
            TextBox30.Text = TextBox3.Text.Trim
            TextBox29.Text = TextBox4.Text
            TextBox31.Text = QTA
            If TextBox28.Text = "" Then TextBox28.Text = "0,00"
        End If
        MsgBox("Carico effettuato.", vbInformation)
        ' Clearing the quantity disables Button1 through TextChanged and provaCarica, so the same
        ' load is not repeated by a second click.
        TextBox13.Text = ""
        ' The product now exists in Merce, so its data are locked just as a search for it would
        ' lock them.
        TextBox3.Enabled = False
        TextBox4.Enabled = False
        TextBox9.Enabled = False
        ComboBox2.Enabled = False
        ComboBox8.Enabled = False
        giacenza()
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Riempimento stops the two code boxes from searching while they are cleared.
        Riempimento = True
        TextBox1.Text = ""
        TextBox2.Text = ""
        Riempimento = False
        IDMerce = 0
        TextBox3.Text = ""
        TextBox4.Text = "0,00"
        TextBox9.Text = "0,00"
        TextBox13.Text = ""
        TextBox14.Text = "0"
        ComboBox8.Text = ""
        ComboBox2.SelectedIndex = 0
        ' The load fields stay disabled until the next search of a code enables them again.
        TextBox3.Enabled = False
        TextBox4.Enabled = False
        TextBox9.Enabled = False
        ComboBox2.Enabled = False
        TextBox13.Enabled = False
        DateTimePicker1.Enabled = False
    End Sub

    '---------------------------------
    'GENERA CODICE A BARRE
    '---------------------------------
    ''' <summary>
    ''' The next free in-store code, EAN-13 ("200" and 9 digits) or UPC ("2" and 10 digits), with
    ''' its check digit: one more than the highest such code in Merce.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        On Error GoTo et1
        ' By default the code is EAN-13 with prefix "200". RadioButton5 switches to a 12-digit UPC
        ' with prefix "2".
        Dim prefisso As String = "200"
        Dim lunghezza As Integer = 13
        If RadioButton5.Checked = True Then
            prefisso = "2"
            lunghezza = 12
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' MAX works on text here. Since every candidate has the same prefix and length, the text
        ' order matches the numeric order.
        Dim cmd As New OleDb.OleDbCommand("SELECT MAX(CODBAR) FROM Merce WHERE CODBAR LIKE ? AND LEN(CODBAR)=?", objConnection)
        cmd.Parameters.AddWithValue("?", prefisso & "%")
        cmd.Parameters.AddWithValue("?", lunghezza)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ultimo As String = dr(0).ToString
        dr.Close()
        ' With no code yet, the body is the prefix padded with zeros to length − 1 digits:
        ' "200000000000" for EAN, "20000000000" for UPC.
        Dim corpo As Long = CLng(prefisso.PadRight(lunghezza - 1, "0"c))
        ' The last character of the highest code is its check digit, so only the digits before it
        ' are kept. For "2000000000053" the body is 200000000005, which becomes 200000000006.
        If ultimo <> "" Then corpo = CLng(ultimo.Substring(0, lunghezza - 1))
        corpo = corpo + 1
        ' The flag keeps TextChanged from searching Merce for the generated code.
        Riempimento = True
        TextBox1.Text = corpo.ToString & cifraControllo(corpo.ToString)
        Riempimento = False
        Button3.Enabled = True
        Exit Sub
et1:
        Riempimento = False
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Check digit of EAN/UPC: counted from the right, digits weigh 3 and 1 in turn.
    ''' </summary>
    Private Function cifraControllo(ByVal corpo As String) As String
        ' Weights run from the right, so any body length works. Body "200000000001": i=0 gives 1 ×
        ' 3 and i=11 gives 2 × 1, a sum of 5, so the check digit is 5 and the code is
        ' "2000000000015".
        Dim somma As Integer = 0
        For i As Integer = 0 To corpo.Length - 1
            Dim cifra As Integer = Val(corpo.Chars(corpo.Length - 1 - i))
            If i Mod 2 = 0 Then somma = somma + cifra * 3 Else somma = somma + cifra
        Next
        ' The outer Mod turns a sum that is already a multiple of 10 into check digit 0 instead of
        ' 10.
        Return ((10 - somma Mod 10) Mod 10).ToString
    End Function

    '---------------------------------
    'STAMPA EAN-13
    '---------------------------------
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' When Principale names a printer it is used, otherwise the default printer. Print then
        ' raises PrintPage once.
        If Not My.Forms.Principale.TextBox8.Text = "" Then
            PrintDocument1.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
        End If
        PrintDocument1.Print()
    End Sub

    ''' <summary>
    ''' The label: the model's name, the EAN-13 bars of TextBox1 (a 12-digit UPC is printed as
    ''' its EAN-13 with a leading 0) and the digits under them.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim codice As String = TextBox1.Text
        ' A 12-digit UPC becomes 13 digits with a leading 0. The first digit then selects the
        ' all-L row of Parita, so the bars match the UPC's.
        If codice.Length = 12 Then codice = "0" & codice
        ' Each table gives a 7-module pattern per digit 0 to 9, where "1" is a bar. L or G encode
        ' the left six digits and R the right six.
        Dim L() As String = {"0001101", "0011001", "0010011", "0111101", "0100011", "0110001", "0101111", "0111011", "0110111", "0001011"}
        Dim G() As String = {"0100111", "0110011", "0011011", "0100001", "0011101", "0111001", "0000101", "0010001", "0001001", "0010111"}
        Dim R() As String = {"1110010", "1100110", "1101100", "1000010", "1011100", "1001110", "1010000", "1000100", "1001000", "1110100"}
        ' The first digit gets no bars of its own. Its value picks, from this row, the L or G
        ' pattern of each of the next six digits.
        Dim Parita() As String = {"LLLLLL", "LLGLGG", "LLGGLG", "LLGGGL", "LGLLGG", "LGGLLG", "LGGGLL", "LGLGLG", "LGLGGL", "LGGLGL"}
        ' The start guard, 6 × 7 left modules, centre guard "01010", 6 × 7 right modules and end
        ' guard give 95 modules in all.
        Dim barre As String = "101"
        Dim primo As Integer = Val(codice.Chars(0))
        For i As Integer = 1 To 6
            If Parita(primo).Chars(i - 1) = "L"c Then barre = barre & L(Val(codice.Chars(i))) Else barre = barre & G(Val(codice.Chars(i)))
        Next
        barre = barre & "01010"
        For i As Integer = 7 To 12
            barre = barre & R(Val(codice.Chars(i)))
        Next
        barre = barre & "101"
        Dim font As New Font("Arial", 10)
        e.Graphics.DrawString(TextBox3.Text, font, Brushes.Black, 40, 40)
        For i As Integer = 0 To barre.Length - 1
            ' Each module is 2 units wide and 60 high from x = 50, so the 95 modules span 190
            ' units. Only the "1" modules are filled.
            If barre.Chars(i) = "1"c Then e.Graphics.FillRectangle(Brushes.Black, 50 + i * 2, 60, 2, 60)
        Next
        ' The digits are printed as 1 + 6 + 6 under the bars, matching the left and right halves
        ' of the encoding.
        e.Graphics.DrawString(codice.Substring(0, 1) & "  " & codice.Substring(1, 6) & "  " & codice.Substring(7, 6), font, Brushes.Black, 40, 122)
        e.HasMorePages = False
    End Sub

    '---------------------------------
    'FATTURA
    '---------------------------------
    ''' <summary>
    ''' The supplier chosen fills the invoice's supplier boxes from Fornitori.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        On Error GoTo et1
        ' The supplier ID comes from CLIENTE at the list position. The fields are read by column
        ' position in the order of SELECT * on Fornitori.
        If ComboBox4.SelectedIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT * FROM Fornitori WHERE ID=?", objConnection)
        cmd.Parameters.AddWithValue("?", CLIENTE(ComboBox4.SelectedIndex))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        TextBox20.Text = dr(1).ToString
        TextBox19.Text = dr(2).ToString
        TextBox21.Text = dr(3).ToString
        TextBox16.Text = dr(4).ToString
        TextBox25.Text = dr(7).ToString
        TextBox24.Text = dr(8).ToString
        TextBox23.Text = dr(9).ToString
        TextBox17.Text = dr(10).ToString
        TextBox18.Text = dr(11).ToString
        TextBox27.Text = dr(17).ToString
        TextBox22.Text = dr(31).ToString
        dr.Close()
        ' A non-empty column 1 selects RadioButton3, otherwise RadioButton4.
        If TextBox20.Text <> "" Then RadioButton3.Checked = True Else RadioButton4.Checked = True
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox7.KeyPress, ComboBox6.KeyPress, ComboBox4.KeyPress
        ' The unit, rate and invoice supplier lists accept no typing, only picks from their items.
        e.Handled = True
    End Sub

    Private Sub TextBox29_TextChanged(sender As Object, e As EventArgs) Handles TextBox29.TextChanged
        ' Each change of the line price re-evaluates the three invoice buttons.
        Provabottone6()
        Provabottone7()
        Provabottone9()
    End Sub

    Private Sub TextBox29_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox29.KeyPress
        ' Same key filter as the load boxes: digits, backspace and comma only.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' RicIva disables Button6 after it runs, so VAT is stripped from the typed price only
        ' once.
        RicIva()
    End Sub

    ''' <summary>
    ''' "Inserisci riga": a new grid row with the same cells and formulas as modificariga, then the
    ''' total.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        On Error GoTo ErrorHandler
        ' The new row becomes the current one before modificariga runs, just as a clicked row does
        ' before Button10.
        DataGridView1.Rows.Add(1)
        DataGridView1.CurrentCell = DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(0)
        modificariga()
        totale()
        resetRiga()
        ' Hiding Button10 ends any pending edit of a clicked row. The label below is also reached
        ' on success, with Err.Number 0.
        Button10.Visible = False
ErrorHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    '---------------------------------
    'TRASPORTA I DATI DAL DATAGRID ALLE CASELLE DI TESTO
    '---------------------------------
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.RowCount <> 0 Then
            ' The clicked row is copied back by cell index: 0 unit, 1 quantity, 3 description, 9
            ' price, 6 rate, 7 into TextBox28. Writing TextBox29 runs its TextChanged handler.
            ComboBox7.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value.ToString
            TextBox31.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value.ToString
            TextBox30.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value.ToString
            TextBox29.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value.ToString
            ComboBox6.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value.ToString
            TextBox28.Text = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value.ToString
            ' Button10 stays visible until an update, a deletion or an insert hides it.
            Button10.Visible = True
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' The same three steps as an insert, but applied to the row made current by the click.
        modificariga()
        totale()
        resetRiga()
        Button10.Visible = False
    End Sub

    ''' <summary>
    ''' A right click deletes the selected row after confirmation.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        ' The row removed is the current row, the one last selected, which may differ from the row
        ' under the pointer.
        If e.Button = Windows.Forms.MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " & vbNewLine & "Descrizione: " & DataGridView1.CurrentRow.Cells(3).Value, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)
                ' The total is recomputed at once, so it never counts a deleted row.
                totale()
            End If
            Button10.Visible = False
        End If
    End Sub

End Class
