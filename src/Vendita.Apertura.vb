Partial Public Class Vendita

    Private Sub Vendita_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempicomboclienti()
        riempimagazzini()
        riempicombocodici()
        caricaDIPENDENTI()
        riempiFogliRitiro()
    End Sub

    ''' <summary>
    ''' The customers in the order and with the names of InsFattura's list, so that GeneraFattura
    ''' can pass the position; CLIENTE(i) holds the Anagrafica ID of item i.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo ErrHandler
        Dim objDataReader As OleDb.OleDbDataReader
        Dim NumClienti As Integer
        ComboBox3.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objDataReader = New OleDb.OleDbCommand("SELECT count(*) FROM Anagrafica", objConnection).ExecuteReader
        objDataReader.Read()
        NumClienti = objDataReader(0)
        objDataReader.Close()
        ReDim CLIENTE(NumClienti)
        If NumClienti > 0 Then
            objDataReader = New OleDb.OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome", objConnection).ExecuteReader
            For I As Integer = 0 To NumClienti - 1
                objDataReader.Read()
                If objDataReader(1).ToString <> "" Then
                    ComboBox3.Items.Add(objDataReader(1).ToString & " (" & objDataReader(2).ToString & " " & objDataReader(3).ToString & ")")
                Else
                    ComboBox3.Items.Add(objDataReader(2).ToString & " " & objDataReader(3).ToString)
                End If
                CLIENTE(I) = objDataReader(0)
            Next
            objDataReader.Close()
        End If
ErrHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' The warehouses, by name, in the sale list (ComboBox1) and in the slip (ComboBox4): both
    ''' hold the same items, so MAGAZZINO(i) is the Magazzini ID of item i of either.
    ''' </summary>
    Private Sub riempimagazzini()
        On Error GoTo ErrHandler
        ComboBox1.Items.Clear()
        ComboBox4.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT count(*) FROM Magazzini", objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim NumMagazzini As Integer = dr(0)
        dr.Close()
        ReDim MAGAZZINO(NumMagazzini)
        Dim cmd1 As New OleDb.OleDbCommand("SELECT ID,Nome FROM Magazzini ORDER BY Nome", objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        For i As Integer = 0 To NumMagazzini - 1
            dr1.Read()
            ComboBox1.Items.Add(dr1(1).ToString)
            ComboBox4.Items.Add(dr1(1).ToString)
            MAGAZZINO(i) = dr1(0)
        Next
        dr1.Close()
ErrHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' The sellers in ComboBox2: the employees of the kinds ticked, "Interno" (CheckBox3) and
    ''' "Esterno" (CheckBox4).
    ''' </summary>
    Private Sub caricaDIPENDENTI()
        On Error GoTo ErrHandler
        ComboBox2.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT Cognome,Nome FROM Dipendenti WHERE Tipologia=? OR Tipologia=? ORDER BY Cognome,Nome", objConnection)
        cmd.Parameters.AddWithValue("?", If(CheckBox3.Checked, "Interno", ""))
        cmd.Parameters.AddWithValue("?", If(CheckBox4.Checked, "Esterno", ""))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        While dr.Read()
            ComboBox2.Items.Add(dr(0).ToString & " " & dr(1).ToString)
        End While
        dr.Close()
ErrHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' The product of the internal code in TextBox2: its Merce ID (Table20.CODICE) goes to the
    ''' hidden TextBox15, its name to TextBox3, and the prices of its Materiale row, the one
    ''' InsFattura takes by the same code, to TextBox4 and TextBox9.
    ''' </summary>
    Private Sub riempicampidamerce2()
        On Error GoTo ErrHandler
        TextBox15.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = "0,00"
        TextBox9.Text = "0,00"
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT * FROM Merce WHERE CODINT=?", objConnection)
        cmd.Parameters.AddWithValue("?", TextBox2.Text)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        If dr.Read() Then
            TextBox15.Text = dr(0).ToString
            TextBox3.Text = dr(3).ToString
        End If
        dr.Close()
        Dim cmd1 As New OleDb.OleDbCommand("SELECT PrezzoA,PrezzoV FROM Materiale WHERE CodInterno=?", objConnection)
        cmd1.Parameters.AddWithValue("?", TextBox2.Text)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        If dr1.Read() Then
            TextBox4.Text = Format(dr1(0), "0.00")
            TextBox9.Text = Format(dr1(1), "0.00")
        End If
        dr1.Close()
ErrHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    Private Sub provabottone()
        'TASTO AGGIUNGI ALLA LISTA VENDITA
        If TextBox15.Text <> "" And IsNumeric(TextBox18.Text) Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
        'TASTO EMETTI FOGLIO DI RITIRO
        If TextBox15.Text <> "" And ComboBox3.SelectedIndex >= 0 And ComboBox4.SelectedIndex >= 0 Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Once a product is chosen, its warehouses and quantities can be given.
    ''' </summary>
    Private Sub attivasecondostep()
        ComboBox1.Enabled = True
        TextBox18.Enabled = True
        TextBox13.Enabled = True
        ComboBox4.Enabled = True
    End Sub

    ''' <summary>
    ''' The stock of the chosen product in the sale warehouse (TextBox14) and in the pick-up
    ''' warehouse of the slip (TextBox22), which emettiFoglio weighs against the quantity left to
    ''' collect.
    ''' </summary>
    Private Sub calcolagiacenza()
        TextBox14.Text = giacenza(ComboBox1.SelectedIndex)
        TextBox22.Text = giacenza(ComboBox4.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The pieces of the product (Table20.CODICE = Merce.ID) in the warehouse of item indice of the
    ''' warehouse lists (Table20.CampoA4 = Magazzini.ID); "0" with no product or warehouse.
    ''' </summary>
    Private Function giacenza(ByVal indice As Integer) As String
        giacenza = "0"
        If TextBox15.Text = "" Or indice < 0 Then Exit Function
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT sum(CampoN1) FROM Table20 WHERE CODICE=? AND CampoA4=?", objConnection)
        cmd.Parameters.AddWithValue("?", TextBox15.Text)
        cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(indice)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        If dr(0).ToString <> "" Then giacenza = dr(0).ToString
        dr.Close()
    End Function

    ''' <summary>
    ''' The pick-up slips of the customer chosen in ComboBox3, the one PrintDocument1 prints them
    ''' for. Columns 0 and 1 hold the ID (also the slip number), column 6 the state.
    ''' </summary>
    Private Sub riempiFogliRitiro()
        On Error GoTo ErrHandler
        DataGridView2.Rows.Clear()
        If ComboBox3.SelectedIndex < 0 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT ID,NomeProdotto,Quantità,NomeMagazzino,DataEmissione,Stato,DataRitiro FROM FoglioRitiro WHERE IDCliente=? ORDER BY ID", objConnection)
        cmd.Parameters.AddWithValue("?", CLIENTE(ComboBox3.SelectedIndex))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        Dim i As Integer = 0
        While dr.Read()
            DataGridView2.Rows.Add(1)
            DataGridView2.Item(0, i).Value = dr(0)
            DataGridView2.Item(1, i).Value = dr(0)
            DataGridView2.Item(2, i).Value = dr(1).ToString
            DataGridView2.Item(3, i).Value = dr(2).ToString
            DataGridView2.Item(4, i).Value = dr(3).ToString
            DataGridView2.Item(5, i).Value = Format(dr(4), "dd/MM/yyyy")
            DataGridView2.Item(6, i).Value = dr(5).ToString
            If dr(5).ToString = "RITIRATO" Then DataGridView2.Item(7, i).Value = Format(dr(6), "dd/MM/yyyy")
            i = i + 1
        End While
        dr.Close()
ErrHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    Private Sub ComboBox3_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedValueChanged
        riempiFogliRitiro()
        provabottone()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        calcolagiacenza()
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        calcolagiacenza()
        provabottone()
    End Sub

    Private Sub TextBox18_TextChanged(sender As Object, e As EventArgs) Handles TextBox18.TextChanged
        provabottone()
    End Sub

    ''' <summary>
    ''' Adds the chosen product to the sale list: column 2 the quantity sold and column 4 the code,
    ''' which GeneraFattura passes on to InsFattura.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DataGridView1.Rows.Add(1)
        Dim riga As Integer = DataGridView1.Rows.Count - 1
        DataGridView1.Item(0, riga).Value = TextBox15.Text
        DataGridView1.Item(1, riga).Value = TextBox3.Text
        DataGridView1.Item(2, riga).Value = TextBox18.Text
        DataGridView1.Item(3, riga).Value = TextBox9.Text
        DataGridView1.Item(4, riga).Value = TextBox2.Text
    End Sub

    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        If e.Button = MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " & vbNewLine & "Descrizione: " & DataGridView1.CurrentRow.Cells(1).Value, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)
            End If
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        emettiFoglio()
        riempiFogliRitiro()
    End Sub

End Class
