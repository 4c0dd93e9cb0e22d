Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Data.OleDb
Partial Public Class ModRicevutaFiscale
    Inherits System.Windows.Forms.Form

#Region " Codice generato da Progettazione Windows Form "

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below bind to these controls.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox

#End Region
#Region "Connessione e Variabili"
#End Region
#Region "Variabili"
    ''' <summary>
    ''' CLIENTE holds customer IDs parallel to the ComboBox8 items; riempicomboclienti fills it.
    ''' </summary>
    Private CLIENTE() As Integer
    ''' <summary>
    ''' GIORNO keeps its previous value whenever TextBox1 is empty at save time.
    ''' </summary>
    Private GIORNO As Integer
    ''' <summary>
    ''' NumeroRighe and NumPagine are set by caricadatifattura and Button7_Click, which use them to
    ''' size printing.
    ''' </summary>
    Private NumeroRighe As Integer
    Private NumPagine As Integer


#End Region
#Region "Variabili a Numero Intero"
#End Region
#Region "Codice aggiunto dal Progettista"
    ''' <summary>
    ''' The method looks up the receipt's ID from number and year, since every later write is keyed
    ''' on it. It then rewrites the receipt row, the issuer copy and the customer copy, replaces all
    ''' line rows, stores the Table01 and Table03RF values and appends an Operazioni entry.
    ''' </summary>
    Private Sub emettifattura()

        Dim SQLInserimento As String
        Dim NUMFATTURA As Integer
        Dim id As Integer
        Dim numqta As Double
        Dim objcmd1 As New OleDbCommand
        Dim bm2 As String
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        objcmd1.Connection = objConnection
        bm2 = ""
        Dim ogg As DateTime = DateTime.Now.Date
        Dim ggo As Integer = ogg.Day
        Dim mmo As Integer = ogg.Month
        Dim aao As Integer = ogg.Year
        'Codice Aggiorna il Documento
        SQLInserimento = "SELECT ID FROM RicevuteFiscali WHERE Numero=? AND Anno=?"
        ' OleDb binds ? placeholders by position, so the AddWithValue order must match the SQL;
        ' the parameter names are not used for binding.
        Dim objcmd2 As New OleDbCommand(SQLInserimento, objConnection)
        objcmd2.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        objcmd2.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        Dim rs As OleDbDataReader = objcmd2.ExecuteReader()
        rs.Read()
        ' The first matching row's ID becomes NUMFATTURA.
        NUMFATTURA = rs.Item(0)
        rs.Close()
        If TextBox1.Text <> "" Then
            GIORNO = TextBox1.Text
        End If
        ' The parameters below follow this column order, with @ID last for the WHERE clause.
        SQLInserimento = "UPDATE RicevuteFiscali SET Numero=?,Giorno=?,Mese=?,Anno=?,Pagamento=?,ST=?,SIN=?,SIM=? WHERE ID=?"
        Dim objcmdAgg As New OleDbCommand(SQLInserimento, objConnection)
        objcmdAgg.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        objcmdAgg.Parameters.AddWithValue("@Giorno", GIORNO)
        objcmdAgg.Parameters.AddWithValue("@Mese", ComboBox9.Text)
        objcmdAgg.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        objcmdAgg.Parameters.AddWithValue("@Pagamento", ComboBox4.Text)
        objcmdAgg.Parameters.AddWithValue("@ST", TextBox15.Text)
        objcmdAgg.Parameters.AddWithValue("@SIN", TextBox16.Text)
        objcmdAgg.Parameters.AddWithValue("@SIM", TextBox17.Text)
        objcmdAgg.Parameters.AddWithValue("@ID", NUMFATTURA)
        ' ExecuteScalar only runs the statement here; its return value is discarded.
        objcmdAgg.ExecuteScalar()
        Dim bh, bi, WEmail, Wbrand As String
        Dim cf As String
        Dim cd As String
        Dim dataregister As String
        Dim an, a1, a2, a3, a4, a5, a6, a7, a8, a9 As String
        SQLInserimento = "SELECT count(*) FROM DatiFatture"
        Dim objcmd As New OleDbCommand(SQLInserimento, objConnection)
        Dim rs1 As OleDbDataReader = objcmd.ExecuteReader()
        rs1.Read()
        Dim conto As Object = rs1.Item(0)
        rs1.Close()
        ' Issuer data is copied only when DatiFatture holds exactly one row. Otherwise a1 to an
        ' stay Nothing, which concatenates as empty text, so the header fields are written empty.
        If conto = 1 Then
            SQLInserimento = "SELECT * FROM DatiFatture"
            Dim objcmd6 As New OleDbCommand(SQLInserimento, objConnection)
            Dim rs5 As OleDbDataReader = objcmd6.ExecuteReader()
            rs5.Read()
            a1 = rs5.Item(1).ToString
            a2 = rs5.Item(2).ToString
            a3 = rs5.Item(3).ToString
            a4 = rs5.Item(4).ToString
            a5 = rs5.Item(5).ToString
            a6 = rs5.Item(6).ToString
            a7 = rs5.Item(7).ToString
            a8 = rs5.Item(8).ToString
            a9 = rs5.Item(9).ToString
            an = rs5.Item(10).ToString
            ' Doubled single quotes keep each value inside the '...' literals of the concatenated
            ' SQL. For example, D'Amico becomes D''Amico.
            a1 = a1.Replace("'", "''")
            a2 = a2.Replace("'", "''")
            a3 = a3.Replace("'", "''")
            a4 = a4.Replace("'", "''")
            a5 = a5.Replace("'", "''")
            a6 = a6.Replace("'", "''")
            a7 = a7.Replace("'", "''")
            a8 = a8.Replace("'", "''")
            a9 = a9.Replace("'", "''")
            an = an.Replace("'", "''")
            rs5.Close()
        End If
        ' Columns 1 to 10 of DatiFatture fill Nome through Logo, in this order.
        SQLInserimento = "UPDATE IntestazioneRicevutaFiscale SET Nome='" & a1 & "',Via='" & a2 & "',N='" & a3 & "',CAP='" & a4 & "',Citta='" & a5 & "',Stato='" & a6 & "',Piva='" & a7 & "',CF='" & a8 & "',Reg='" & a9 & "',Logo='" & an & "' WHERE Fattura=" & NUMFATTURA & ""
        Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
        ' With no customer selected, the query counts ID 0, which leads into the on-screen branch
        ' unless that ID exists.
        SQLInserimento = "SELECT count(*) FROM Anagrafica WHERE ID=" & If(ComboBox8.SelectedIndex = -1, 0, CLIENTE(ComboBox8.SelectedIndex)) & ""
        Dim objcmd5 As New OleDbCommand(SQLInserimento, objConnection)
        Dim rs3 As OleDbDataReader = objcmd5.ExecuteReader()
        rs3.Read()
        ' Database data is used only for an existing customer with CheckBox2 ticked. The And
        ' evaluates both sides. rs3 stays open until the end of the method.
        If rs3.Item(0) = 1 And CheckBox2.Checked = True Then
            SQLInserimento = "SELECT * FROM Anagrafica WHERE ID=" & CLIENTE(ComboBox8.SelectedIndex) & ""
            Dim objcmd4 As New OleDbCommand(SQLInserimento, objConnection)
            Dim rs2c As OleDbDataReader = objcmd4.ExecuteReader()
            rs2c.Read()
            ' The a variables are reused with a new meaning. Each Anagrafica column position is
            ' written to the field its variable lands in below; for example, column 8 goes through
            ' a6 into Via.
            a1 = rs2c.Item(1).ToString
            a3 = rs2c.Item(3).ToString
            a2 = rs2c.Item(2).ToString
            a6 = rs2c.Item(8).ToString
            a7 = rs2c.Item(9).ToString
            a8 = rs2c.Item(10).ToString
            a5 = rs2c.Item(7).ToString
            a9 = rs2c.Item(17).ToString
            a4 = rs2c.Item(4).ToString
            bm2 = rs2c.Item(31).ToString
            an = rs2c.Item(11).ToString
            a1 = a1.Replace("'", "''")
            a3 = a3.Replace("'", "''")
            a2 = a2.Replace("'", "''")
            a6 = a6.Replace("'", "''")
            a7 = a7.Replace("'", "''")
            a8 = a8.Replace("'", "''")
            a5 = a5.Replace("'", "''")
            a9 = a9.Replace("'", "''")
            a4 = a4.Replace("'", "''")
            bm2 = bm2.Replace("'", "''")
            an = an.Replace("'", "''")
            rs2c.Close()
            ' RadioButton1 stores "R" in Intestazione; otherwise "CN" is stored.
            Dim jk As Object = ""
            If RadioButton1.Checked = True Then
                jk = "R"
            Else
                jk = "CN"
            End If

            SQLInserimento = "UPDATE ClienteRicevutaFiscale SET RagSociale='" & a1 & "',Cognome='" & a3 & "',Nome='" & a2 & "',Via='" & a6 & "',N='" & a7 & "',CAP='" & a8 & "',Città='" & a5 & "',Piva='" & a9 & "',CF='" & a4 & "',Stato='" & an & "',Provincia='" & bm2 & "',Intestazione='" & jk & "' WHERE Fattura=" & NUMFATTURA & ""
            Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
        Else
            MsgBox("La Ricevuta Fiscale sarà emessa con i dati visualizzati del destinatario.", MsgBoxStyle.Exclamation)
            ' Quotes are doubled in the text boxes themselves, copied into the variables, and
            ' halved again after the UPDATE so the form goes back to the typed text.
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
            ' Box to field: TextBox20 RagSociale, 19 Cognome, 21 Nome, 4 Via, 5 N, 7 CAP, 3 Città,
            ' 8 Piva, 9 CF, 18 Stato, 22 Provincia.
            a1 = TextBox20.Text
            a3 = TextBox19.Text
            a2 = TextBox21.Text
            a4 = TextBox4.Text
            a5 = TextBox5.Text
            a6 = TextBox7.Text
            a7 = TextBox3.Text
            a9 = TextBox8.Text
            a8 = TextBox9.Text
            bm2 = TextBox22.Text
            an = TextBox18.Text
            Dim jk As Object = ""
            If RadioButton1.Checked = True Then
                jk = "R"
            Else
                jk = "CN"
            End If
            SQLInserimento = "UPDATE ClienteRicevutaFiscale SET RagSociale='" & a1 & "',Cognome='" & a3 & "',Nome='" & a2 & "',Via='" & a4 & "',N='" & a5 & "',CAP='" & a6 & "',Città='" & a7 & "',Piva='" & a9 & "',CF='" & a8 & "',Stato='" & an & "',Provincia='" & bm2 & "',Intestazione='" & jk & "' WHERE Fattura=" & NUMFATTURA & ""
            Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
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

        ' All existing lines of the receipt are deleted and the grid is reinserted, so rows
        ' removed on screen vanish from the database too.
        SQLInserimento = "DELETE FROM ContenutoRicevutaFiscale WHERE Fattura=" & NUMFATTURA & ""
        Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()

        ' Cells go to fields as follows: 3 Descrizione, 0 Un, 1 Quantità, 4 PrezzoUni, 6
        ' AliquotaIVA, 7 Sconto, 2 CODICE, 9 Prez3.
        For id = 0 To DataGridView1.RowCount - 1
            bh = DataGridView1.Rows(id).Cells(3).Value
            bi = DataGridView1.Rows(id).Cells(0).Value
            WEmail = DataGridView1.Rows(id).Cells(1).Value
            Wbrand = DataGridView1.Rows(id).Cells(2).Value
            cf = DataGridView1.Rows(id).Cells(4).Value
            cd = DataGridView1.Rows(id).Cells(9).Value
            dataregister = DataGridView1.Rows(id).Cells(6).Value
            an = DataGridView1.Rows(id).Cells(7).Value
            a1 = DataGridView1.Rows(id).Cells(2).Value
            bh = bh.Replace("'", "''")
            ' The rate is stored as a fraction: 22 becomes 0,22. The Double is turned into text by
            ' the current culture when concatenated.
            numqta = DataGridView1.Rows(id).Cells(6).Value / 100
            bi = bi.Replace("'", "''")
            WEmail = Replace(WEmail, "'", "''")
            cf = Replace(cf, "'", "''")
            an = Replace(an, "'", "''")
            a1 = Replace(a1, "'", "''")
            cd = Replace(cd, "'", "''")
            SQLInserimento = "INSERT INTO ContenutoRicevutaFiscale (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Prez3) VALUES (" & NUMFATTURA & ",'" & bh & "','" & bi & "','" & WEmail & "','" & cf & "','" & numqta & "','" & an & "','" & a1 & "','" & cd & "')"
            Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
        Next
        'aggiungiamo Spedizione
        SQLInserimento = "SELECT count(CampoA8) FROM Table01 WHERE CampoA7='" & NUMFATTURA & "'"
        ' CampoA7 holds the receipt ID as text. An existing row gets its CampoA8 updated; with
        ' none, one is inserted with TextBox23's value.
        Dim objcmdTable As New OleDbCommand(SQLInserimento, objConnection)
        Dim rst As OleDbDataReader = objcmdTable.ExecuteReader()
        rst.Read()
        Dim contaTab As Integer = rst.Item(0)
        rst.Close()
        If contaTab > 0 Then
            Dim Valorespedizione As String = TextBox23.Text
            Valorespedizione = Valorespedizione.Replace("'", "''")
            SQLInserimento = "UPDATE Table01 SET CampoA8='" & Valorespedizione & "' WHERE CampoA7='" & NUMFATTURA & "'"
            Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
        Else
            Dim Valorespedizione As String = TextBox23.Text

            Valorespedizione = Valorespedizione.ToString.Replace("'", "''")

            SQLInserimento = "INSERT INTO Table01 (CampoA7,CampoA8) VALUES ('" & NUMFATTURA & "','" & Valorespedizione & "')"
            Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
        End If
        ' A visible ComboBox6 saves its text and the note; a hidden one clears both to empty
        ' strings.
        If ComboBox6.Visible = True Then
            Dim WCampoTRF, WNoteTRF As String
            WCampoTRF = ComboBox6.Text.Replace("'", "''")
            WNoteTRF = TextBox13.Text.Replace("'", "''")
            SQLInserimento = "UPDATE Table03RF SET CampoA1='" & WCampoTRF & "', Note1='" & WNoteTRF & "' WHERE CODICE='" & NUMFATTURA & "'"
            Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
        Else
            Dim WCampoTRF, WNoteTRF As String
            WCampoTRF = ""
            WNoteTRF = ""
            SQLInserimento = "UPDATE Table03RF SET CampoA1='" & WCampoTRF & "', Note1='" & WNoteTRF & "' WHERE CODICE='" & NUMFATTURA & "'"
            Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim testoS As String
        testoS = My.Forms.Principale.TextBox6.Text
        testoS = testoS.Replace("'", "''")
        ' The log row stores the date, the time as hour:minute without zero padding (09:05 is
        ' written 9:5), the receipt number and year, and the user taken from Principale.TextBox6.
        SQLInserimento = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Modificata la Ricevuta Fiscale N°" & ComboBox7.Text & " del " & ComboBox1.Text & "','" & testoS & "');"
        Call New OleDbCommand(SQLInserimento, objConnection).ExecuteScalar()
        ' rs3 is closed only here, after every other command on the connection has run.
        rs3.Close()

        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The filter accepts digits, backspace (8) and comma (44), so a decimal must be typed with a
    ''' comma; "." is rejected. TextBox16 and TextBox17 use the same rule.
    ''' </summary>
    Private Sub TextBox15_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox15.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The "0,00" placeholder is cleared on click only if it is still unchanged.
    ''' </summary>
    Private Sub TextBox15_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox15.MouseClick
        If TextBox15.Text = "0,00" Then
            TextBox15.Text = ""
        End If
    End Sub

    Private Sub TextBox16_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox16.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox16_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox16.MouseClick
        If TextBox16.Text = "0,00" Then
            TextBox16.Text = ""
        End If
    End Sub

    Private Sub TextBox17_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox17.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox17_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox17.MouseClick
        If TextBox17.Text = "0,00" Then
            TextBox17.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Swallowing keys means a value can only be chosen from the list.
    ''' </summary>
    Private Sub ComboBox1_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' The "Selezionare" placeholder is skipped. A real year refills the months, blanks and locks
    ''' the number list and empties the form through cancellafattura.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "Selezionare" Then
            ComboBox9.Enabled = True
            riempimesi()
            ComboBox7.Enabled = False
            ComboBox7.Text = ""
            cancellafattura()
        End If
    End Sub
    Private Sub riempimesi()
        On Error GoTo ExitHandler
        Dim objcmd As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        objcmd.Connection = objConnection
        Dim sql As String
        ' The year is concatenated without quotes, so ComboBox1 must hold numeric text.
        sql = "SELECT count(*) FROM (SELECT DISTINCT Mese FROM RicevuteFiscali WHERE Anno=" & ComboBox1.Text & ")"
        Dim objcmd2 As New OleDbCommand(sql, objConnection)
        Dim rs As OleDbDataReader = objcmd2.ExecuteReader()
        rs.Read()
        Dim conta As Integer = rs.Item(0)
        rs.Close()
        ComboBox9.Items.Clear()
        If conta <> 0 Then
            sql = "SELECT Mese FROM (SELECT DISTINCT Mese FROM RicevuteFiscali WHERE Anno=" & ComboBox1.Text & ")"
            Dim objcmd3 As New OleDbCommand(sql, objConnection)
            Dim rs2 As OleDbDataReader = objcmd3.ExecuteReader()
            ' Exactly conta rows are read, matching the count taken above.
            For i = 0 To conta - 1
                rs2.Read()
                ComboBox9.Items.Add(rs2.Item(0))
            Next
            rs2.Close()
            ComboBox9.Text = "Selezionare"
            ComboBox9.Enabled = True
        Else
            ComboBox9.Text = "Nessuna Ricevuta Fiscale"
            ComboBox9.Enabled = False
        End If
ExitHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub riempinumeri()
        On Error GoTo ExitHandler
        Dim objcmd As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        objcmd.Connection = objConnection
        Dim sql As String
        ' Year and month go in unquoted. The count sizes the read loop that follows.
        sql = "SELECT count(*) FROM RicevuteFiscali WHERE Anno=" & ComboBox1.Text & " AND Mese=" & ComboBox9.Text & ""
        Dim objcmd2 As New OleDbCommand(sql, objConnection)
        Dim rs As OleDbDataReader = objcmd2.ExecuteReader()
        rs.Read()
        Dim conta As Integer = rs.Item(0)
        rs.Close()
        ComboBox7.Items.Clear()

        If conta <> 0 Then
            sql = "SELECT Numero FROM RicevuteFiscali WHERE Anno=" & ComboBox1.Text & " AND Mese=" & ComboBox9.Text & ""
            Dim objcmd3 As New OleDbCommand(sql, objConnection)
            Dim rs2 As OleDbDataReader = objcmd3.ExecuteReader()
            For i = 0 To conta - 1
                rs2.Read()
                ComboBox7.Items.Add(rs2.Item(0))
            Next
            rs2.Close()
            ' While months are enabled, selecting index 0 fires ComboBox7_SelectedIndexChanged,
            ' which loads the first receipt at once.
            If ComboBox9.Enabled = True Then
                ComboBox7.SelectedIndex = 0
            Else
                ComboBox7.Text = "Selezionare"
            End If
            ComboBox7.Enabled = True
        Else
            ComboBox7.Text = "Nessuna Ricevuta Fiscale"

            ComboBox7.Enabled = False
        End If
ExitHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox9.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A number list that is already active means a receipt may be shown, so it is cleared before
    ''' the months change.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox7.Enabled = True Then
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

    ''' <summary>
    ''' Picking a number loads that receipt, then enables the customer list.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        caricadatifattura()
        ComboBox8.Enabled = True
        controlloradiobutton()
    End Sub
    Private Sub caricadatifattura()
        riempifattura()
        ' This uses the same 20-rows-per-page ceiling as Button7_Click. For example, 45 rows give
        ' Int(1 + 2,25 - 0,01) = 3 pages.
        NumeroRighe = DataGridView1.RowCount
        NumPagine = Int((1 + (DataGridView1.RowCount / 20 - 0.01)))
        Button6.Enabled = True
    End Sub

    ''' <summary>
    ''' The four rates saved with receipt IDF are read. If no row exists, Item throws, and the Catch
    ''' falls back to FIVA1 to FIVA4 for both the grid and the combo.
    ''' </summary>
    Private Sub RiempicomboIVA(ByVal IDF As Integer)
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim rs As OleDbDataReader = Nothing
        Try
            Dim sql As Object = "SELECT iva1,iva2,iva3,iva4 FROM IvaRicFisc WHERE IDfattura=" & IDF & ""
            Dim objcmd As New OleDbCommand(sql, objConnection)
            rs = objcmd.ExecuteReader()
            rs.Read()
            DataGridView2.Rows(0).Cells(1).Value = rs.Item(0) & "%"
            DataGridView2.Rows(1).Cells(1).Value = rs.Item(1) & "%"
            DataGridView2.Rows(2).Cells(1).Value = rs.Item(2) & "%"
            DataGridView2.Rows(3).Cells(1).Value = rs.Item(3) & "%"
            ' riempiiva gets the same four rates, so the rate choices match the totals grid.
            riempiiva(rs.Item(0), rs.Item(1), rs.Item(2), rs.Item(3))

            rs.Close()
        Catch ex As Exception
            If rs IsNot Nothing Then rs.Close()
            DataGridView2.Rows(0).Cells(1).Value = FIVA1 & "%"
            DataGridView2.Rows(1).Cells(1).Value = FIVA2 & "%"
            DataGridView2.Rows(2).Cells(1).Value = FIVA3 & "%"
            DataGridView2.Rows(3).Cells(1).Value = FIVA4 & "%"
            riempiiva(FIVA1, FIVA2, FIVA3, FIVA4)
        End Try

    End Sub

#End Region
End Class
