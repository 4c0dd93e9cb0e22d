''' <summary>
''' Moves a quantity of a product from one warehouse to another. cercaMerce finds the product by bar
''' code (TextBox1) or internal code (TextBox2), fills both codes and the description, and sets
''' IDMerce. giacenza then shows in TextBox14 that product's stock in the source warehouse of
''' ComboBox1. sposta checks the input against that stock, lowers the source row in Table20, and
''' raises or creates the destination row. It also records a movement in Movimenti and a line in
''' Operazioni. Riempimento keeps code written into the boxes from starting another search, and
''' Button2 resets the form.
''' </summary>
Public Class SpostaMerce

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Holds the Magazzini IDs in the order of the items of ComboBox1 and of ComboBox3.
    ''' </summary>
    Dim MAGAZZINO() As Integer
    ''' <summary>
    ''' Merce.ID of the product the codes name; 0 while they name none.
    ''' </summary>
    Dim IDMerce As Integer
    ''' <summary>
    ''' True while code writes the code boxes. The TextChanged handlers search only while it is
    ''' False, so cercaMerce filling TextBox1 and TextBox2 does not start a new search.
    ''' </summary>
    Dim Riempimento As Boolean

    Private Sub SpostaMerce_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempiMagazzini()
        DateTimePicker1.Value = Date.Today
    End Sub

    Private Sub riempiMagazzini()
        ' Errors jump to et1, which shows the error number and appends a line to Error.log; Exit
        ' Sub keeps a normal run from reaching it.
        On Error GoTo et1
        ComboBox1.Items.Clear()
        ComboBox3.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Magazzini"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        ' ReDim MAGAZZINO(ibb) makes ibb+1 elements, but only indices 0 to ibb-1 are filled: three
        ' warehouses give MAGAZZINO(0..3) with element 3 left at 0.
        ReDim MAGAZZINO(ibb)
        comando = "SELECT ID,Nome FROM Magazzini ORDER BY Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        ' Both combos get the same names in the same order, so one MAGAZZINO index serves either
        ' combo.
        For i As Integer = 0 To ibb - 1
            dr1.Read()
            ComboBox1.Items.Add(dr1(1).ToString)
            ComboBox3.Items.Add(dr1(1).ToString)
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

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Each change of the text runs a search, so typing a code letter by letter can show
        ' "Prodotto non trovato" while the code is still partial.
        If Riempimento = False And TextBox1.Text <> "" Then cercaMerce("CODBAR=?", TextBox1.Text)
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If Riempimento = False And TextBox2.Text <> "" Then cercaMerce("CODINT=?", TextBox2.Text)
    End Sub

    Private Sub cercaMerce(ByVal ricerca As String, ByVal valore As String)
        On Error GoTo et1
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Merce WHERE " & ricerca
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", valore)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim k As Integer = dr(0)
        dr.Close()
        ' Raised before the code boxes are written so their handlers skip the search. It is
        ' lowered afterwards, and also at et1, so an error does not leave searches switched off.
        Riempimento = True
        If k > 0 Then
            comando = "SELECT * FROM Merce WHERE " & ricerca
            Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
            cmd1.Parameters.AddWithValue("?", valore)
            Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            dr1.Read()
            IDMerce = dr1(0)
            ' Writing both codes fills the other box, e.g. a bar code typed in TextBox1 brings the
            ' internal code into TextBox2; with several matches, the first row read is used.
            TextBox1.Text = dr1(1).ToString
            TextBox2.Text = dr1(2).ToString
            TextBox3.Text = dr1(3).ToString
            dr1.Close()
            Label9.Text = ""
        Else
            ' On no match the typed codes are kept and only the description is cleared; IDMerce 0
            ' makes giacenza show 0 and sposta refuse.
            IDMerce = 0
            TextBox3.Text = ""
            Label9.Text = "Prodotto non trovato"
        End If
        Riempimento = False
        ' giacenza runs after every search, so TextBox14 follows the product shown.
        giacenza()
        Exit Sub
et1:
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
    ''' The stock of the product in the chosen warehouse (Table20: CODICE = Merce.ID, CampoA4 =
    ''' Magazzini.ID, CampoN1 = pieces).
    ''' </summary>
    Private Sub giacenza()
        ' Set to 0 first, so no product, no source warehouse or a Null sum all leave 0.
        TextBox14.Text = "0"
        If IDMerce = 0 Or ComboBox1.SelectedIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT sum(CampoN1) FROM Table20 WHERE CODICE=? AND CampoA4=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        ' Both keys are bound as strings made from the integer IDs, in the order CODICE, CampoA4.
        cmd.Parameters.AddWithValue("?", CStr(IDMerce))
        cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        ' The sum over no rows is Null, whose text is empty, so TextBox14 keeps 0.
        If dr(0).ToString <> "" Then TextBox14.Text = dr(0).ToString
        dr.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        sposta()
    End Sub

    ''' <summary>
    ''' Takes the quantity off the product's stock row of the first warehouse and adds it to its
    ''' row of the second (made when missing), with a 'SPOSTAMENTO' row in Movimenti.
    ''' </summary>
    Private Sub sposta()
        On Error GoTo et1
        ' Checks run in order: product, both warehouses and a numeric quantity; then a positive
        ' quantity, different warehouses and enough stock.
        If IDMerce = 0 Or ComboBox1.SelectedIndex < 0 Or ComboBox3.SelectedIndex < 0 Or Not IsNumeric(TextBox13.Text) Then
            MsgBox("Dati insufficienti per lo spostamento della merce!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Int truncates, e.g. "2.7" gives 2 and "0.5" gives 0, which the next check rejects.
        Dim QTA As Integer = Int(TextBox13.Text)
        If QTA <= 0 Then
            MsgBox("Dati insufficienti per lo spostamento della merce!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If ComboBox1.SelectedIndex = ComboBox3.SelectedIndex Then
            MsgBox("Il Magazzino di destinazione deve essere diverso da quello di partenza!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The stock is the value giacenza last put in TextBox14: with 10 in stock, quantities 1 to
        ' 10 pass and 11 stops.
        If QTA > Int(TextBox14.Text) Then
            MsgBox("Il Magazzino selezionato non ha la quantità desiderata!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Every Table20 row of the product in the source warehouse is lowered by QTA, and Data01
        ' takes the chosen date.
        Dim comando As String = "UPDATE Table20 SET CampoN1=CampoN1-?, Data01=? WHERE CODICE=? AND CampoA4=?"
        Dim cmdAgg As New OleDb.OleDbCommand(comando, objConnection)
        cmdAgg.Parameters.AddWithValue("?", QTA)
        cmdAgg.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        cmdAgg.Parameters.AddWithValue("?", CStr(IDMerce))
        cmdAgg.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
        cmdAgg.ExecuteScalar()
        ' The number of destination rows decides between update and insert.
        comando = "SELECT count(*) FROM Table20 WHERE CODICE=? AND CampoA4=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", CStr(IDMerce))
        cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox3.SelectedIndex)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim k As Integer = dr(0)
        dr.Close()
        If k > 0 Then
            comando = "UPDATE Table20 SET CampoN1=CampoN1+?, Data01=? WHERE CODICE=? AND CampoA4=?"
            Dim cmdAgg1 As New OleDb.OleDbCommand(comando, objConnection)
            cmdAgg1.Parameters.AddWithValue("?", QTA)
            cmdAgg1.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
            cmdAgg1.Parameters.AddWithValue("?", CStr(IDMerce))
            cmdAgg1.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox3.SelectedIndex)))
            cmdAgg1.ExecuteScalar()
        Else
            ' The new row copies codes, description and prices from the row of the first warehouse.
            comando = "SELECT CampoA1,CampoA2,CampoA3,CampoV1,CampoV2 FROM Table20 WHERE CODICE=? AND CampoA4=?"
            Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
            cmd1.Parameters.AddWithValue("?", CStr(IDMerce))
            cmd1.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
            Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            ' The source row is read for its values; dr1 stays open until after the insert,
            ' because its fields are bound as parameters.
            dr1.Read()
            ' CampoN2 of a new row is always 1; the parameters must follow the column list, with
            ' the date last.
            comando = "INSERT INTO Table20 (CODICE,CampoA1,CampoA2,CampoA3,CampoA4,CampoN1,CampoN2,CampoV1,CampoV2,Data01) VALUES (?,?,?,?,?,?,1,?,?,?)"
            Dim cmdIns As New OleDb.OleDbCommand(comando, objConnection)
            cmdIns.Parameters.AddWithValue("?", CStr(IDMerce))
            cmdIns.Parameters.AddWithValue("?", dr1(0).ToString)
            cmdIns.Parameters.AddWithValue("?", dr1(1).ToString)
            cmdIns.Parameters.AddWithValue("?", dr1(2).ToString)
            cmdIns.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox3.SelectedIndex)))
            cmdIns.Parameters.AddWithValue("?", QTA)
            ' The prices are bound as their stored values, not as text.
            cmdIns.Parameters.AddWithValue("?", dr1(3))
            cmdIns.Parameters.AddWithValue("?", dr1(4))
            cmdIns.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
            cmdIns.ExecuteScalar()
            dr1.Close()
        End If
        ' Movimenti gets one row per move with the product ID and the quantity, but not the
        ' warehouses.
        comando = "INSERT INTO Movimenti (DATA,Merce,Tipologia,Quantita) VALUES (?,?,'SPOSTAMENTO',?)"
        Dim cmdMov As New OleDb.OleDbCommand(comando, objConnection)
        cmdMov.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        cmdMov.Parameters.AddWithValue("?", IDMerce)
        cmdMov.Parameters.AddWithValue("?", QTA)
        cmdMov.ExecuteScalar()
        comando = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim cmdLog As New OleDb.OleDbCommand(comando, objConnection)
        cmdLog.Parameters.AddWithValue("?", CStr(Now.Date))
        ' Hour and minute are not padded, e.g. 9:05 is stored as "9:5".
        cmdLog.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        cmdLog.Parameters.AddWithValue("?", "Spostati " & QTA & " pz. di " & TextBox3.Text & " dal Magazzino " & ComboBox1.Text & " al Magazzino " & ComboBox3.Text)
        ' The user is the one in Principale.TextBox6.
        cmdLog.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        cmdLog.ExecuteScalar()
        MsgBox("Spostamento effettuato.", vbInformation)
        ' Product and warehouses stay chosen, and giacenza then shows the lowered source stock.
        TextBox13.Text = ""
        giacenza()
        Exit Sub
et1:
        ' Statements executed before an error stay in the database; et1 only reports and logs.
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Raising Riempimento stops the clearing of TextBox1 and TextBox2 from starting searches.
        Riempimento = True
        TextBox1.Text = ""
        TextBox2.Text = ""
        Riempimento = False
        IDMerce = 0
        TextBox3.Text = ""
        TextBox13.Text = ""
        TextBox14.Text = "0"
        Label9.Text = ""
    End Sub
End Class
