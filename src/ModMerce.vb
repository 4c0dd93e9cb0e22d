''' <summary>
''' Edits products. A grid lists every Merce row with its purchase and sale prices taken from
''' Materiale. Clicking a row loads it into the edit fields and selects its supplier in ComboBox2,
''' and modifica then writes codes, description, supplier and prices across Merce, Materiale and
''' Table20, logs the change in Operazioni and reloads the grid. IDMerce carries the chosen product
''' from the click to the save, and Button1 is enabled only after a row is clicked. Load fills the
''' supplier list before the grid, so the FORNITORE indexes exist before any row can be clicked.
''' </summary>
Public Class ModMerce

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Holds the Fornitori IDs in the order of the items of ComboBox2.
    ''' </summary>
    Dim FORNITORE() As Integer
    ''' <summary>
    ''' Merce.ID of the product chosen in the list; 0 while none is chosen.
    ''' </summary>
    Dim IDMerce As Integer

    Private Sub ModMerce_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempiFornitori()
        riempiGriglia()
    End Sub

    Private Sub riempiGriglia()
        On Error GoTo et1
        ' Rows are counted first and then added in one call, so the reader fills rows 0 to count -
        ' 1 by index; Label1 shows the count, for example "N° 12".
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Merce"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        Label1.Text = "N° " & ibb
        If ibb > 0 Then
            DataGridView1.Rows.Add(ibb)
            comando = "SELECT ID,CODBAR,CODINT,Campo1 FROM Merce ORDER BY Campo1"
            Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
            Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            For i As Integer = 0 To ibb - 1
                dr1.Read()
                DataGridView1.Rows(i).Cells(0).Value = dr1(0)
                DataGridView1.Rows(i).Cells(1).Value = dr1(1).ToString
                DataGridView1.Rows(i).Cells(2).Value = dr1(2).ToString
                DataGridView1.Rows(i).Cells(3).Value = dr1(3).ToString
                ' One extra query per product: only the first Materiale row is used, and with none
                ' the two price cells stay blank.
                comando = "SELECT PrezzoA,PrezzoV FROM Materiale WHERE Merce=?"
                Dim cmd2 As New OleDb.OleDbCommand(comando, objConnection)
                cmd2.Parameters.AddWithValue("?", dr1(0))
                Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader()
                If dr2.Read() Then
                    ' Two decimals with the current culture's separator, so 3.5 shows as 3.50 or
                    ' 3,50; the click handler copies this text into the price boxes.
                    DataGridView1.Rows(i).Cells(4).Value = Format(dr2(0), "0.00")
                    DataGridView1.Rows(i).Cells(5).Value = Format(dr2(1), "0.00")
                End If
                dr2.Close()
            Next
            dr1.Close()
        End If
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
        ' Count + 1 slots: index 0 holds the "Nessuno" entry and suppliers fill 1 to count, so a
        ' combo index is directly a FORNITORE index.
        ReDim FORNITORE(ibb)
        ComboBox2.Items.Add("Nessuno")
        FORNITORE(0) = 0
        comando = "SELECT ID,RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        For i As Integer = 1 To ibb
            dr1.Read()
            ' A supplier with an empty company name is listed as surname, a space and first name.
            If dr1(1).ToString <> "" Then
                ComboBox2.Items.Add(dr1(1).ToString)
            Else
                ComboBox2.Items.Add(dr1(2).ToString & " " & dr1(3).ToString)
            End If
            FORNITORE(i) = dr1(0)
        Next
        dr1.Close()
        ' Starts on "Nessuno", which saves FornitoreID 0.
        ComboBox2.SelectedIndex = 0
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Guards clicks when the grid has no current row, for example when it is empty.
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        IDMerce = DataGridView1.CurrentRow.Cells(0).Value
        TextBox1.Text = DataGridView1.CurrentRow.Cells(1).Value.ToString
        TextBox2.Text = DataGridView1.CurrentRow.Cells(2).Value.ToString
        TextBox3.Text = DataGridView1.CurrentRow.Cells(3).Value.ToString
        ' FormattedValue gives the two-decimal text shown in the grid, which IsNumeric and CDbl in
        ' modifica parse back.
        TextBox4.Text = DataGridView1.CurrentRow.Cells(4).FormattedValue.ToString
        TextBox9.Text = DataGridView1.CurrentRow.Cells(5).FormattedValue.ToString
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The supplier is read from Merce because the grid does not hold it.
        Dim comando As String = "SELECT FornitoreID FROM Merce WHERE ID=?"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        cmd.Parameters.AddWithValue("?", IDMerce)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        ComboBox2.SelectedIndex = 0
        ' Compares IDs as text; when none matches, for example FornitoreID 0 or a supplier no
        ' longer listed, the combo stays on "Nessuno".
        For i As Integer = 1 To ComboBox2.Items.Count - 1
            If FORNITORE(i).ToString = dr(0).ToString Then ComboBox2.SelectedIndex = i
        Next
        dr.Close()
        ' modifica turns this off again after saving, so each save needs a fresh click on a row.
        Button1.Enabled = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        modifica()
    End Sub

    ''' <summary>
    ''' Writes the product's codes, description, prices and supplier to Merce and Materiale, and
    ''' its codes, description and prices to its stock rows in Table20.
    ''' </summary>
    Private Sub modifica()
        On Error GoTo et1
        ' Needs a chosen product, a description, at least one of the two codes and two numeric
        ' prices; an empty description or a price such as "abc" is refused before anything is
        ' written.
        If IDMerce = 0 Or TextBox3.Text.Trim = "" Or (TextBox1.Text.Trim = "" And TextBox2.Text.Trim = "") Or Not IsNumeric(TextBox4.Text) Or Not IsNumeric(TextBox9.Text) Then
            MsgBox("Dati insufficienti per la modifica del prodotto!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The three UPDATEs and the log entry run as separate statements, so an error partway
        ' leaves the earlier ones written and jumps to the handler.
        Dim comando As String = "UPDATE Merce SET CODBAR=?, CODINT=?, Campo1=?, FornitoreID=? WHERE ID=?"
        Dim cmdMerce As New OleDb.OleDbCommand(comando, objConnection)
        cmdMerce.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        cmdMerce.Parameters.AddWithValue("?", TextBox2.Text.Trim)
        cmdMerce.Parameters.AddWithValue("?", TextBox3.Text.Trim)
        ' The combo index picks the supplier ID, and "Nessuno" writes 0.
        cmdMerce.Parameters.AddWithValue("?", FORNITORE(ComboBox2.SelectedIndex))
        cmdMerce.Parameters.AddWithValue("?", IDMerce)
        cmdMerce.ExecuteScalar()
        ' Bound by position: PrezzoV takes TextBox9 and PrezzoA takes TextBox4, matching the grid
        ' columns they were loaded from.
        comando = "UPDATE Materiale SET Descrizione=?, CodInterno=?, PrezzoV=?, PrezzoA=?, CodEsterno=? WHERE Merce=?"
        Dim cmdMateriale As New OleDb.OleDbCommand(comando, objConnection)
        cmdMateriale.Parameters.AddWithValue("?", TextBox3.Text.Trim)
        cmdMateriale.Parameters.AddWithValue("?", TextBox2.Text.Trim)
        cmdMateriale.Parameters.AddWithValue("?", CDbl(TextBox9.Text))
        cmdMateriale.Parameters.AddWithValue("?", CDbl(TextBox4.Text))
        cmdMateriale.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        cmdMateriale.Parameters.AddWithValue("?", IDMerce)
        cmdMateriale.ExecuteScalar()
        ' Stock rows are matched on CODICE against the product ID as text, so IDMerce 42 matches
        ' CODICE "42"; CampoV1 gets the purchase price and CampoV2 the sale price.
        comando = "UPDATE Table20 SET CampoA1=?, CampoA2=?, CampoA3=?, CampoV1=?, CampoV2=? WHERE CODICE=?"
        Dim cmdStock As New OleDb.OleDbCommand(comando, objConnection)
        cmdStock.Parameters.AddWithValue("?", TextBox1.Text.Trim)
        cmdStock.Parameters.AddWithValue("?", TextBox2.Text.Trim)
        cmdStock.Parameters.AddWithValue("?", TextBox3.Text.Trim)
        cmdStock.Parameters.AddWithValue("?", CDbl(TextBox4.Text))
        cmdStock.Parameters.AddWithValue("?", CDbl(TextBox9.Text))
        cmdStock.Parameters.AddWithValue("?", CStr(IDMerce))
        cmdStock.ExecuteScalar()
        comando = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim cmdLog As New OleDb.OleDbCommand(comando, objConnection)
        cmdLog.Parameters.AddWithValue("?", CStr(Now.Date))
        cmdLog.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        cmdLog.Parameters.AddWithValue("?", "Modificato il prodotto " & TextBox3.Text.Trim)
        cmdLog.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        cmdLog.ExecuteScalar()
        MsgBox("Il prodotto è stato modificato.", vbInformation)
        ' Reset together with the button, so no further save can happen until a row is clicked
        ' again; the edit boxes keep their text.
        IDMerce = 0
        Button1.Enabled = False
        riempiGriglia()
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
