''' <summary>
''' Records an incoming load of goods into a chosen warehouse. Load fills the warehouse and supplier
''' combos together with ID arrays kept in the same order. Typing a barcode or an internal code
''' looks the product up in Merce, fills and locks its data if it is found, and shows its stock.
''' carica creates Merce and Materiale rows for a new product, adds the quantity to the product's
''' Table20 row for the warehouse or creates that row, then writes a movement and an operations log
''' entry. IDMerce carries the found or created product between these steps, and Riempimento keeps
''' the lookup from retriggering itself.
''' </summary>
Public Class CaricoMerce

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' IDs of Magazzini and Fornitori in the order of the items of ComboBox1 and ComboBox2.
    ''' </summary>
    Dim MAGAZZINO() As Integer
    ''' <summary>
    ''' Entry 0 belongs to the "Nessuno" item, so supplier i of the query sits at index i in both
    ''' ComboBox2 and this array.
    ''' </summary>
    Dim FORNITORE() As Integer
    ''' <summary>
    ''' Merce.ID of the product the codes name; 0 while the codes name no product (a new one).
    ''' </summary>
    Dim IDMerce As Integer
    ''' <summary>
    ''' True while code writes into TextBox1 and TextBox2, so their TextChanged handlers skip the
    ''' lookup.
    ''' </summary>
    Dim Riempimento As Boolean

    Private Sub CaricoMerce_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempiMagazzini()
        riempiFornitori()
        DateTimePicker1.Value = Date.Today
        Label11.Text = "Nuovo prodotto"
    End Sub

    Private Sub riempiMagazzini()
        ' Any error jumps to et1, which shows a message and appends a line to Error.log in the
        ' startup folder; the combo may then be left partly filled.
        On Error GoTo et1
        ComboBox1.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Magazzini"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        ' ReDim to the count gives ibb+1 elements; indices 0 to ibb-1 follow the combo items in
        ' name order.
        ReDim MAGAZZINO(ibb)
        comando = "SELECT ID,Nome FROM Magazzini ORDER BY Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        ' The loop reads exactly the counted number of rows, adding each name and its ID at the
        ' same index so that ComboBox1.SelectedIndex maps to MAGAZZINO.
        For i As Integer = 0 To ibb - 1
            dr1.Read()
            ComboBox1.Items.Add(dr1(1).ToString)
            MAGAZZINO(i) = dr1(0)
        Next
        dr1.Close()
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Item 0 "Nessuno" stands for no supplier (Merce.FornitoreID 0).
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
        ReDim FORNITORE(ibb)
        ' "Nessuno" is item 0 and maps to ID 0, so real suppliers start at index 1 in both the
        ' combo and FORNITORE.
        ComboBox2.Items.Add("Nessuno")
        FORNITORE(0) = 0
        comando = "SELECT ID,RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        For i As Integer = 1 To ibb
            dr1.Read()
            ' A supplier with a company name shows it; otherwise the surname and first name are
            ' shown, joined by a space.
            If dr1(1).ToString <> "" Then
                ComboBox2.Items.Add(dr1(1).ToString)
            Else
                ComboBox2.Items.Add(dr1(2).ToString & " " & dr1(3).ToString)
            End If
            FORNITORE(i) = dr1(0)
        Next
        dr1.Close()
        ' The default selection is no supplier.
        ComboBox2.SelectedIndex = 0
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' A non-empty barcode starts a lookup on every change; emptying the box starts no lookup
        ' and leaves the form as it is.
        If Riempimento = False And TextBox1.Text <> "" Then cercaMerce("CODBAR=?", TextBox1.Text)
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        ' The same lookup runs on the internal code.
        If Riempimento = False And TextBox2.Text <> "" Then cercaMerce("CODINT=?", TextBox2.Text)
    End Sub

    ''' <summary>
    ''' A product already in Merce fills its data, which then stay locked (Modifica Prodotti
    ''' changes them); codes of no product leave the boxes free for a new one.
    ''' </summary>
    Private Sub cercaMerce(ByVal ricerca As String, ByVal valore As String)
        On Error GoTo et1
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' ricerca is one of the two fixed conditions passed by the handlers; the typed code is
        ' bound as the parameter, not inserted into the text.
        Dim comando As String = "SELECT count(*) FROM Merce WHERE " & ricerca
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", valore)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim k As Integer = dr(0)
        dr.Close()
        ' The flag is set before the boxes are filled, so writing the stored codes into TextBox1
        ' and TextBox2 below does not start another lookup.
        Riempimento = True
        If k > 0 Then
            ' With several matches, only the first row read is used; the positions read are taken
            ' as ID, CODBAR, CODINT, Campo1 and the supplier ID.
            comando = "SELECT * FROM Merce WHERE " & ricerca
            Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
            cmd1.Parameters.AddWithValue("?", valore)
            Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            dr1.Read()
            IDMerce = dr1(0)
            TextBox1.Text = dr1(1).ToString
            TextBox2.Text = dr1(2).ToString
            TextBox3.Text = dr1(3).ToString
            ' The supplier defaults to Nessuno, then moves to the index whose FORNITORE entry
            ' equals the stored supplier ID, compared as text; an unknown ID stays on Nessuno.
            ComboBox2.SelectedIndex = 0
            For i As Integer = 1 To ComboBox2.Items.Count - 1
                If FORNITORE(i).ToString = dr1(4).ToString Then ComboBox2.SelectedIndex = i
            Next
            dr1.Close()
            comando = "SELECT PrezzoA,PrezzoV FROM Materiale WHERE Merce=?"
            Dim cmd2 As New OleDb.OleDbCommand(comando, objConnection)
            cmd2.Parameters.AddWithValue("?", IDMerce)
            Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader()
            ' Prices come from the first Materiale row linked to the product; with no row, the
            ' boxes keep their current values.
            If dr2.Read() Then
                TextBox4.Text = Format(dr2(0), "0.00")
                TextBox9.Text = Format(dr2(1), "0.00")
            End If
            dr2.Close()
            Label11.Text = "Prodotto presente"
        Else
            ' Fields are cleared only when leaving a found product, so the data typed for a new
            ' product survive further edits of the codes.
            If IDMerce <> 0 Then
                TextBox3.Text = ""
                TextBox4.Text = "0,00"
                TextBox9.Text = "0,00"
                ComboBox2.SelectedIndex = 0
            End If
            IDMerce = 0
            Label11.Text = "Nuovo prodotto"
        End If
        Riempimento = False
        ' A found product's description, prices and supplier are locked; a new product leaves them
        ' editable.
        TextBox3.Enabled = (IDMerce = 0)
        TextBox4.Enabled = (IDMerce = 0)
        TextBox9.Enabled = (IDMerce = 0)
        ComboBox2.Enabled = (IDMerce = 0)
        ' The stock is shown for the product just found, or as 0 for a new one.
        giacenza()
        Exit Sub
et1:
        ' Riempimento is also reset on error; otherwise typing in the code boxes would no longer
        ' start lookups.
        Riempimento = False
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        giacenza()
    End Sub

    ''' <summary>
    ''' The stock of the product in the chosen warehouse: its Table20 rows (CODICE = Merce.ID,
    ''' CampoA4 = Magazzini.ID) sum CampoN1.
    ''' </summary>
    Private Sub giacenza()
        ' Shows 0 when no product is set, no warehouse is chosen, or the sum is null because no
        ' rows match.
        TextBox14.Text = "0"
        If IDMerce = 0 Or ComboBox1.SelectedIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT sum(CampoN1) FROM Table20 WHERE CODICE=? AND CampoA4=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        ' Both keys are passed as strings, matching the CStr values carica writes into Table20.
        cmd.Parameters.AddWithValue("?", CStr(IDMerce))
        cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        If dr(0).ToString <> "" Then TextBox14.Text = dr(0).ToString
        dr.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        carica()
    End Sub

    ''' <summary>
    ''' A new product gets its Merce and Materiale rows; then the quantity is added to its stock
    ''' row of the warehouse in Table20 and a 'CARICO' row goes to Movimenti.
    ''' </summary>
    Private Sub carica()
        On Error GoTo et1
        ' The load needs a description, at least one code, a warehouse, and numeric purchase
        ' price, sale price and quantity.
        If TextBox3.Text.Trim = "" Or (TextBox1.Text.Trim = "" And TextBox2.Text.Trim = "") Or ComboBox1.SelectedIndex < 0 Or Not IsNumeric(TextBox4.Text) Or Not IsNumeric(TextBox9.Text) Or Not IsNumeric(TextBox13.Text) Then
            MsgBox("Dati insufficienti per il carico della merce!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Int rounds down, e.g. 2,7 gives 2 and 0,5 gives 0, which the next check refuses.
        Dim QTA As Integer = Int(TextBox13.Text)
        If QTA <= 0 Then
            MsgBox("Dati insufficienti per il carico della merce!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String
        ' Only a new product creates catalogue rows; for a found product, the locked values on
        ' screen are not written back.
        If IDMerce = 0 Then
            comando = "INSERT INTO Merce (CODBAR,CODINT,Campo1,FornitoreID) VALUES (?,?,?,?)"
            Dim cmdMerce As New OleDb.OleDbCommand(comando, objConnection)
            cmdMerce.Parameters.AddWithValue("?", TextBox1.Text.Trim)
            cmdMerce.Parameters.AddWithValue("?", TextBox2.Text.Trim)
            cmdMerce.Parameters.AddWithValue("?", TextBox3.Text.Trim)
            cmdMerce.Parameters.AddWithValue("?", FORNITORE(ComboBox2.SelectedIndex))
            cmdMerce.ExecuteScalar()
            ' The new product's ID is taken as the highest ID in Merce and kept in IDMerce for the
            ' stock, movement and later lookups.
            comando = "SELECT MAX(ID) FROM Merce"
            Dim cmdID As New OleDb.OleDbCommand(comando, objConnection)
            Dim drID As OleDb.OleDbDataReader = cmdID.ExecuteReader()
            drID.Read()
            IDMerce = drID(0)
            drID.Close()
            ' Materiale receives the description, the internal code, the sale price from TextBox9,
            ' the purchase price from TextBox4 and the barcode as CodEsterno, matching how
            ' cercaMerce reads the prices back.
            comando = "INSERT INTO Materiale (Descrizione,CodInterno,PrezzoV,PrezzoA,CodEsterno,Merce) VALUES (?,?,?,?,?,?)"
            Dim cmdMateriale As New OleDb.OleDbCommand(comando, objConnection)
            cmdMateriale.Parameters.AddWithValue("?", TextBox3.Text.Trim)
            cmdMateriale.Parameters.AddWithValue("?", TextBox2.Text.Trim)
            cmdMateriale.Parameters.AddWithValue("?", CDbl(TextBox9.Text))
            cmdMateriale.Parameters.AddWithValue("?", CDbl(TextBox4.Text))
            cmdMateriale.Parameters.AddWithValue("?", TextBox1.Text.Trim)
            cmdMateriale.Parameters.AddWithValue("?", IDMerce)
            cmdMateriale.ExecuteScalar()
        End If
        ' One Table20 row per product and warehouse holds the stock; an existing row is
        ' incremented, otherwise one is created.
        comando = "SELECT count(*) FROM Table20 WHERE CODICE=? AND CampoA4=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", CStr(IDMerce))
        cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim k As Integer = dr(0)
        dr.Close()
        If k > 0 Then
            ' The ? parameters are positional, so they are added in placeholder order; the
            ' quantity is added and Data01 moves to the load date, e.g. stock 10 plus a load of 5
            ' gives 15.
            comando = "UPDATE Table20 SET CampoN1=CampoN1+?, Data01=? WHERE CODICE=? AND CampoA4=?"
            Dim cmdAgg As New OleDb.OleDbCommand(comando, objConnection)
            cmdAgg.Parameters.AddWithValue("?", QTA)
            cmdAgg.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
            cmdAgg.Parameters.AddWithValue("?", CStr(IDMerce))
            cmdAgg.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
            cmdAgg.ExecuteScalar()
        Else
            ' The new stock row copies the codes and the description, sets CampoN1 to the quantity
            ' and CampoN2 to 1, and stores the purchase price in CampoV1 and the sale price in
            ' CampoV2.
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
        ' Each load writes one movement of type CARICO with the chosen date, regardless of whether
        ' the stock row was updated or created.
        comando = "INSERT INTO Movimenti (DATA,Merce,Tipologia,Quantita) VALUES (?,?,'CARICO',?)"
        Dim cmdMov As New OleDb.OleDbCommand(comando, objConnection)
        cmdMov.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        cmdMov.Parameters.AddWithValue("?", IDMerce)
        cmdMov.Parameters.AddWithValue("?", QTA)
        cmdMov.ExecuteScalar()
        comando = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim cmdLog As New OleDb.OleDbCommand(comando, objConnection)
        ' Date and time are stored as text, with hour and minute unpadded, e.g. 9:5; the user
        ' comes from the main form.
        cmdLog.Parameters.AddWithValue("?", CStr(Now.Date))
        cmdLog.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        cmdLog.Parameters.AddWithValue("?", "Caricati " & QTA & " pz. di " & TextBox3.Text.Trim & " nel Magazzino " & ComboBox1.Text)
        cmdLog.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        cmdLog.ExecuteScalar()
        MsgBox("Carico effettuato.", vbInformation)
        ' After saving, the product exists, so its fields are locked as for a found product and
        ' the stock is read again.
        TextBox13.Text = ""
        Label11.Text = "Prodotto presente"
        TextBox3.Enabled = False
        TextBox4.Enabled = False
        TextBox9.Enabled = False
        ComboBox2.Enabled = False
        giacenza()
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The codes are cleared under Riempimento so no lookup runs; IDMerce and the remaining
        ' fields are then set to the defaults for a new product.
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
        ComboBox2.SelectedIndex = 0
        TextBox3.Enabled = True
        TextBox4.Enabled = True
        TextBox9.Enabled = True
        ComboBox2.Enabled = True
        Label11.Text = "Nuovo prodotto"
    End Sub
End Class
