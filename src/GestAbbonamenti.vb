''' <summary>
''' Maintains the Pacchetti table: the grid lists every package, a clicked row loads into the edit
''' controls, and the buttons insert, update, delete or clear. Load groups the five service and five
''' product slots into parallel control arrays walked by index 0-4. Each slot's combo items and ID
''' array are filled together, so SelectedIndex also indexes SERVIZIO or PRODOTTO. colonne and
''' parametri must list the same 27 columns in one order, because OleDb binds ? markers by position.
''' IDPacchetto carries the clicked row to modifica and elimina.
''' </summary>
Public Class GestAbbonamenti

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' IDs of ServiziOLD and of Merce in the order of the items of the service and product
    ''' combos; item 0 "Nessuno" leaves the slot empty ("").
    ''' </summary>
    Dim SERVIZIO() As Integer
    Dim PRODOTTO() As Integer
    ''' <summary>
    ''' Index k in all four arrays is the same slot; CellClick, parametri and cancella rely on that
    ''' pairing.
    ''' </summary>
    Dim ComboServizi(), ComboProdotti() As ComboBox
    Dim NumeroServizi(), NumeroProdotti() As NumericUpDown
    ''' <summary>
    ''' Pacchetti.ID of the package chosen in the list; 0 while none is chosen.
    ''' </summary>
    Dim IDPacchetto As Integer

    ''' <summary>
    ''' The arrays must exist before riempiElenco fills them and before cancella, whose
    ''' SelectedIndex = 0 needs the "Nessuno" item to be present already.
    ''' </summary>
    Private Sub GestAbbonamenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboServizi = New ComboBox() {ComboBox3, ComboBox4, ComboBox5, ComboBox6, ComboBox7}
        NumeroServizi = New NumericUpDown() {NumericUpDown2, NumericUpDown3, NumericUpDown4, NumericUpDown5, NumericUpDown6}
        ComboProdotti = New ComboBox() {ComboBox8, ComboBox9, ComboBox10, ComboBox11, ComboBox12}
        NumeroProdotti = New NumericUpDown() {NumericUpDown7, NumericUpDown8, NumericUpDown9, NumericUpDown10, NumericUpDown11}
        SERVIZIO = riempiElenco("ServiziOLD", "Descrizione", ComboServizi)
        PRODOTTO = riempiElenco("Merce", "Campo1", ComboProdotti)
        cancella()
        riempiGriglia()
    End Sub

    ''' <summary>
    ''' Fills the combos with "Nessuno" and the names of the table's rows; returns their IDs.
    ''' </summary>
    Private Function riempiElenco(ByVal tabella As String, ByVal campo As String, ByVal combo() As ComboBox) As Integer()
        ' The connection is opened here and left open; later methods reuse it through the same
        ' closed-state check.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM " & tabella
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        ' Dim ID(ibb) gives ibb + 1 elements, so index 0 stays unused to match the "Nessuno" item;
        ' with 3 rows, ID(1) to ID(3) line up with combo items 1 to 3.
        Dim ID(ibb) As Integer
        For Each c As ComboBox In combo
            c.Items.Clear()
            c.Items.Add("Nessuno")
        Next
        ' Ordering by the display field sets the combo order, and ID(i) is filled in that same
        ' order, keeping item i and ID(i) the same row.
        comando = "SELECT ID," & campo & " FROM " & tabella & " ORDER BY " & campo
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        ' Each row's name is added to every combo in the group, so all five combos hold identical
        ' lists and one ID array serves them all.
        For i As Integer = 1 To ibb
            dr1.Read()
            ID(i) = dr1(0)
            For Each c As ComboBox In combo
                c.Items.Add(dr1(1).ToString)
            Next
        Next
        dr1.Close()
        Return ID
    End Function

    ''' <summary>
    ''' Column 0 of the grid keeps the package ID, which CellClick reads back to reload the full
    ''' record.
    ''' </summary>
    Private Sub riempiGriglia()
        On Error GoTo et1
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Pacchetti"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        If ibb > 0 Then
            DataGridView1.Rows.Add(ibb)
            comando = "SELECT * FROM Pacchetti ORDER BY ID"
            Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
            Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            ' Pacchetti is read by position: 1 code, 2 description, 3 type, 4 duration, 25 mode,
            ' 26 price, 27 discount.
            For i As Integer = 0 To ibb - 1
                dr1.Read()
                DataGridView1.Rows(i).Cells(0).Value = dr1(0)
                DataGridView1.Rows(i).Cells(1).Value = dr1(1).ToString
                DataGridView1.Rows(i).Cells(2).Value = dr1(2).ToString
                DataGridView1.Rows(i).Cells(3).Value = dr1(3).ToString
                DataGridView1.Rows(i).Cells(4).Value = dr1(4).ToString
                DataGridView1.Rows(i).Cells(5).Value = dr1(25).ToString
                ' Format gives two decimals with the current culture's separator, so 12.5 shows as
                ' 12.50 or 12,50.
                DataGridView1.Rows(i).Cells(6).Value = Format(dr1(26), "0.00")
                DataGridView1.Rows(i).Cells(7).Value = dr1(27).ToString
            Next
            dr1.Close()
        End If
        ' Exit Sub keeps the normal path out of the error handler below.
        Exit Sub
et1:
        ' A non-zero Err.Number converts to True, so the handler acts only after a real error.
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        ' IDPacchetto stays set after this click and is the key used by modifica and elimina.
        IDPacchetto = DataGridView1.CurrentRow.Cells(0).Value
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The single ? marker is bound by position from the parameter added next.
        Dim comando As String = "SELECT * FROM Pacchetti WHERE ID=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", IDPacchetto)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        TextBox1.Text = dr(1).ToString
        TextBox2.Text = dr(2).ToString
        ComboBox1.SelectedItem = dr(3).ToString
        ' The stored duration must fall within NumericUpDown1's Minimum and Maximum, since Value
        ' rejects anything outside that range.
        NumericUpDown1.Value = dr(4)
        ' Services are ID/quantity pairs at 5-14, products at 15-24.
        For k As Integer = 0 To 4
            ComboServizi(k).SelectedIndex = 0
            ' IDs are compared as text because parametri stores them with CStr; with no match the
            ' slot stays on "Nessuno". For k = 2 the service ID and quantity are columns 9 and 10,
            ' and the product pair is columns 19 and 20.
            For i As Integer = 1 To SERVIZIO.Length - 1
                If SERVIZIO(i).ToString = dr(5 + k * 2).ToString Then ComboServizi(k).SelectedIndex = i
            Next
            NumeroServizi(k).Value = dr(6 + k * 2)
            ComboProdotti(k).SelectedIndex = 0
            For i As Integer = 1 To PRODOTTO.Length - 1
                If PRODOTTO(i).ToString = dr(15 + k * 2).ToString Then ComboProdotti(k).SelectedIndex = i
            Next
            NumeroProdotti(k).Value = dr(16 + k * 2)
        Next
        ComboBox2.SelectedItem = dr(25).ToString
        TextBox3.Text = Format(dr(26), "0.00")
        TextBox4.Text = dr(27).ToString
        dr.Close()
        ' Modify and delete become usable only once a package is loaded; cancella disables them
        ' again.
        Button2.Enabled = True
        Button3.Enabled = True
    End Sub

    ''' <summary>
    ''' Binds the package's columns in table order from Codice to Sconto, as both the INSERT and
    ''' the UPDATE list them.
    ''' </summary>
    Private Sub parametri(ByVal cmd As OleDb.OleDbCommand)
        ' The order here must match colonne: four header values, five service pairs, five product
        ' pairs, then Modo, Prezzo and Sconto, which makes 27 parameters in all.
        cmd.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        cmd.Parameters.AddWithValue("?", TextBox2.Text.Trim)
        cmd.Parameters.AddWithValue("?", ComboBox1.Text)
        cmd.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        For k As Integer = 0 To 4
            If ComboServizi(k).SelectedIndex > 0 Then
                ' The slot's SelectedIndex picks the ID from SERVIZIO, stored as text; index 3
                ' stores SERVIZIO(3).
                cmd.Parameters.AddWithValue("?", CStr(SERVIZIO(ComboServizi(k).SelectedIndex)))
                cmd.Parameters.AddWithValue("?", CInt(NumeroServizi(k).Value))
            Else
                ' A slot left on "Nessuno" is saved as an empty ID with quantity 0, which
                ' CellClick maps back to index 0.
                cmd.Parameters.AddWithValue("?", "")
                cmd.Parameters.AddWithValue("?", 0)
            End If
        Next
        For k As Integer = 0 To 4
            If ComboProdotti(k).SelectedIndex > 0 Then
                cmd.Parameters.AddWithValue("?", CStr(PRODOTTO(ComboProdotti(k).SelectedIndex)))
                cmd.Parameters.AddWithValue("?", CInt(NumeroProdotti(k).Value))
            Else
                cmd.Parameters.AddWithValue("?", "")
                cmd.Parameters.AddWithValue("?", 0)
            End If
        Next
        cmd.Parameters.AddWithValue("?", ComboBox2.Text)
        ' datiSufficienti has already required IsNumeric on both boxes before these conversions
        ' run.
        cmd.Parameters.AddWithValue("?", CDbl(TextBox3.Text))
        cmd.Parameters.AddWithValue("?", CDbl(TextBox4.Text))
    End Sub

    ''' <summary>
    ''' Builds the shared column list, beginning
    ''' "Codice,Descrizione,Tipo,Durata,IDServizio1,NumeroS1,…". salva uses it as written, and
    ''' modifica turns each comma into an assignment.
    ''' </summary>
    Private Function colonne() As String
        Dim elenco As String = "Codice,Descrizione,Tipo,Durata"
        For k As Integer = 1 To 5
            elenco = elenco & ",IDServizio" & k & ",NumeroS" & k
        Next
        For k As Integer = 1 To 5
            elenco = elenco & ",IDProdotto" & k & ",NumeroP" & k
        Next
        Return elenco & ",Modo,Prezzo,Sconto"
    End Function

    Private Function datiSufficienti() As Boolean
        ' Only code, description, price and discount are checked; duration and slots always have
        ' values from their controls.
        If TextBox1.Text.Trim = "" Or TextBox2.Text.Trim = "" Or Not IsNumeric(TextBox3.Text) Or Not IsNumeric(TextBox4.Text) Then
            MsgBox("Dati insufficienti per il pacchetto!", MsgBoxStyle.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salva()
    End Sub

    Private Sub salva()
        On Error GoTo et1
        If datiSufficienti() = False Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Codice must be unique when inserting; modifica does no such check.
        Dim comando As String = "SELECT count(*) FROM Pacchetti WHERE Codice=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        If ibb > 0 Then
            MsgBox("Il pacchetto è già presente.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' One "?" plus 26 repeats gives 27 markers, one for each name from colonne and each value
        ' from parametri; adding a column means changing all three.
        comando = "INSERT INTO Pacchetti (" & colonne() & ") VALUES (?" & String.Concat(Enumerable.Repeat(",?", 26)) & ")"
        Dim cmdInserisci As New OleDb.OleDbCommand(comando, objConnection)
        parametri(cmdInserisci)
        ' ExecuteScalar just runs the INSERT here; its result is not used.
        cmdInserisci.ExecuteScalar()
        MsgBox("Pacchetto salvato.", vbInformation)
        cancella()
        riempiGriglia()
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        modifica()
    End Sub

    Private Sub modifica()
        On Error GoTo et1
        If datiSufficienti() = False Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Replace turns "Codice,Descrizione" into "Codice=?,Descrizione=?", and the appended "=?"
        ' completes the last column, giving "…,Sconto=? WHERE ID=?".
        Dim comando As String = "UPDATE Pacchetti SET " & colonne().Replace(",", "=?,") & "=? WHERE ID=?"
        Dim cmdModifica As New OleDb.OleDbCommand(comando, objConnection)
        parametri(cmdModifica)
        ' The WHERE marker is last in the statement, so its value is added after the 27 from
        ' parametri.
        cmdModifica.Parameters.AddWithValue("?", IDPacchetto)
        cmdModifica.ExecuteScalar()
        MsgBox("Il pacchetto è stato modificato.", vbInformation)
        cancella()
        riempiGriglia()
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        elimina()
    End Sub

    Private Sub elimina()
        On Error GoTo et1
        ' Deletes the row keyed by IDPacchetto; Button3 is enabled only after a row click has set
        ' it.
        If (MsgBox("Eliminare il pacchetto " & TextBox1.Text & " ?", MsgBoxStyle.YesNo)) = vbYes Then
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim comando As String = "DELETE FROM Pacchetti WHERE ID=?"
            Dim cmdElimina As New OleDb.OleDbCommand(comando, objConnection)
            cmdElimina.Parameters.AddWithValue("?", IDPacchetto)
            cmdElimina.ExecuteScalar()
            cancella()
            riempiGriglia()
        End If
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        cancella()
    End Sub

    ''' <summary>
    ''' Returns the form to a new-package state: IDPacchetto 0, empty text, slots on "Nessuno" with
    ''' 0 quantities. ComboBox1 and ComboBox2 need at least one item, or SelectedIndex = 0 raises an
    ''' error.
    ''' </summary>
    Private Sub cancella()
        IDPacchetto = 0
        TextBox1.Text = ""
        TextBox2.Text = ""
        ' "0,00" is written with a comma as the decimal separator.
        TextBox3.Text = "0,00"
        TextBox4.Text = "0"
        ComboBox1.SelectedIndex = 0
        ComboBox2.SelectedIndex = 0
        NumericUpDown1.Value = 0
        For k As Integer = 0 To 4
            ComboServizi(k).SelectedIndex = 0
            NumeroServizi(k).Value = 0
            ComboProdotti(k).SelectedIndex = 0
            NumeroProdotti(k).Value = 0
        Next
        Button2.Enabled = False
        Button3.Enabled = False
    End Sub
End Class
