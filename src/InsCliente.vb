''' <summary>
''' Collects a new customer's details and, on Button1, stores them through three steps on one shared
''' OLE DB connection. First comes the Anagrafica record, then a loyalty card whose code
''' generaTessera computes, then an audit line in Operazioni. The card is tied to the customer by
''' reading MAX(ID) from Anagrafica right after the insert. Any runtime error during the save jumps
''' to a handler that shows its number and appends a line to Error.log in the startup folder.
''' Whenever the form closes, FormClosing shows AnagraficaClienti again inside Principale.
''' </summary>
Public Class InsCliente

    ''' <summary>
    ''' Built when the form is created from the path in Principale.TextBox5; salvacliente and
    ''' generaTessera each open it if it is closed.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub InsCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("M")
        ComboBox1.Items.Add("F")
        ' M is preselected so the sex column never receives an empty value.
        ComboBox1.SelectedIndex = 0
        DateTimePicker1.Value = Date.Today
        TextBox2.Focus()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salvacliente()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the new customer into Anagrafica, gives it a loyalty card in TessereFidelity (the
    ''' same EAN-13 numbering the customer card uses) and records the insertion in Operazioni.
    ''' </summary>
    Private Sub salvacliente()
        ' Any failure below jumps to errHandler and skips the remaining steps, so a failure after
        ' the Anagrafica insert leaves the customer without a card or log line.
        On Error GoTo errHandler
        ' The note text is split into up to four 250-character pieces for Nota1 to Nota4; pieces
        ' not reached stay empty, and text past 1000 characters is not stored.
        Dim NOTA(3) As String
        NOTA(0) = ""
        NOTA(1) = ""
        NOTA(2) = ""
        NOTA(3) = ""
        For i As Integer = 0 To 3
            ' Example: 600 characters give NOTA(0) the first 250 and NOTA(1) the next 250 (350
            ' left is above 250); then 100 remain, NOTA(2) takes them and the loop stops. Exactly
            ' 250 characters go wholly into NOTA(0) through the Else branch.
            If (TextBox27.Text.Length - 250 * i) > 250 Then
                NOTA(i) = TextBox27.Text.Substring(250 * i, 250)
            Else
                NOTA(i) = TextBox27.Text.Substring(250 * i, (TextBox27.Text.Length - 250 * i))
                Exit For
            End If
        Next
        ' DittaPrivato is P by default and D when RadioButton2 is checked; Mandato likewise
        ' becomes SI or NO from CheckBox1.
        Dim Privato As String = "P"
        If RadioButton2.Checked = True Then Privato = "D"
        Dim Mandato As String = "NO"
        If CheckBox1.Checked Then Mandato = "SI"

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSql As String
        StrSql = "INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale,DataNascita,"
        StrSql = StrSql & "Sesso,ResCitta,ResVia,ResN,ResCap,"
        StrSql = StrSql & "ResStato,DomCitta,DomVia,DomN,DomCap,"
        StrSql = StrSql & "DomStato,Piva,Mail1,Mail2,Tel1,"
        StrSql = StrSql & "Tel2,Fax1,Fax2,Cell1,Cell2,"
        StrSql = StrSql & "Nota1,Nota2,Nota3,Nota4,Data,"
        StrSql = StrSql & "ResProvincia,DomProvincia,DittaPrivato,IDAgente,NomeAgente,"
        StrSql = StrSql & "Ettari,Comuni,EttariBio,EttariInd,Tipologia,"
        StrSql = StrSql & "Mandato,Revoca,Recesso,ValoreRifDU,CAA,Attivo"
        ' OLE DB binds ? by position, not by name, so the 46 parameters added below must follow
        ' the 46 columns listed above in exactly this order.
        StrSql = StrSql & ") VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        Dim comando As New OleDb.OleDbCommand(StrSql, objConnection)
        comando.Parameters.AddWithValue("?", TextBox1.Text)
        comando.Parameters.AddWithValue("?", TextBox2.Text)
        comando.Parameters.AddWithValue("?", TextBox3.Text)
        comando.Parameters.AddWithValue("?", TextBox4.Text)
        ' Only the date part of the birth date is stored.
        comando.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        comando.Parameters.AddWithValue("?", ComboBox1.Text)
        comando.Parameters.AddWithValue("?", TextBox7.Text)
        comando.Parameters.AddWithValue("?", TextBox8.Text)
        comando.Parameters.AddWithValue("?", TextBox9.Text)
        comando.Parameters.AddWithValue("?", TextBox10.Text)
        comando.Parameters.AddWithValue("?", TextBox12.Text)
        comando.Parameters.AddWithValue("?", TextBox13.Text)
        comando.Parameters.AddWithValue("?", TextBox14.Text)
        comando.Parameters.AddWithValue("?", TextBox15.Text)
        comando.Parameters.AddWithValue("?", TextBox16.Text)
        comando.Parameters.AddWithValue("?", TextBox18.Text)
        comando.Parameters.AddWithValue("?", TextBox5.Text)
        comando.Parameters.AddWithValue("?", TextBox25.Text)
        comando.Parameters.AddWithValue("?", TextBox26.Text)
        comando.Parameters.AddWithValue("?", TextBox19.Text)
        comando.Parameters.AddWithValue("?", TextBox20.Text)
        comando.Parameters.AddWithValue("?", TextBox23.Text)
        comando.Parameters.AddWithValue("?", TextBox24.Text)
        comando.Parameters.AddWithValue("?", TextBox21.Text)
        comando.Parameters.AddWithValue("?", TextBox22.Text)
        comando.Parameters.AddWithValue("?", NOTA(0))
        comando.Parameters.AddWithValue("?", NOTA(1))
        comando.Parameters.AddWithValue("?", NOTA(2))
        comando.Parameters.AddWithValue("?", NOTA(3))
        ' The Data column records the insertion day, today.
        comando.Parameters.Add("?", OleDb.OleDbType.Date).Value = Date.Today
        comando.Parameters.AddWithValue("?", TextBox11.Text)
        comando.Parameters.AddWithValue("?", TextBox17.Text)
        comando.Parameters.AddWithValue("?", Privato)
        ' A new customer starts with agent ID 0 and an empty agent name.
        comando.Parameters.AddWithValue("?", 0)
        comando.Parameters.AddWithValue("?", "")
        ' Ettari, EttariBio and EttariInd are passed as text, while Comuni gets the decimal value
        ' itself.
        comando.Parameters.AddWithValue("?", NumericUpDown1.Value.ToString)
        comando.Parameters.AddWithValue("?", NumericUpDown2.Value)
        comando.Parameters.AddWithValue("?", NumericUpDown3.Value.ToString)
        comando.Parameters.AddWithValue("?", NumericUpDown4.Value.ToString)
        comando.Parameters.AddWithValue("?", TextBox6.Text)
        comando.Parameters.AddWithValue("?", Mandato)
        ' Revoca and Recesso start as NO, ValoreRifDU and CAA as 0, and Attivo as SI.
        comando.Parameters.AddWithValue("?", "NO")
        comando.Parameters.AddWithValue("?", "NO")
        comando.Parameters.AddWithValue("?", 0)
        comando.Parameters.AddWithValue("?", 0)
        comando.Parameters.AddWithValue("?", "SI")
        comando.ExecuteScalar()

        ' The new customer's ID is taken as the highest ID in Anagrafica, which matches the row
        ' just inserted only if no other insert happened in between.
        StrSql = "SELECT MAX(ID) FROM Anagrafica"
        Dim comando2 As New OleDb.OleDbCommand(StrSql, objConnection)
        Dim objReader2 As OleDb.OleDbDataReader = comando2.ExecuteReader
        objReader2.Read()
        Dim IDCliente As Integer = objReader2(0)
        objReader2.Close()

        ' The card code is generated only after the customer row exists; the customer ID is stored
        ' with it as text.
        Dim Tessera As String = generaTessera()
        StrSql = "INSERT INTO TessereFidelity (Codice,IDCliente,DataIN,note1,note2,note3,note4) VALUES (?,?,?,'','','','')"
        Dim comando3 As New OleDb.OleDbCommand(StrSql, objConnection)
        comando3.Parameters.AddWithValue("?", Tessera)
        comando3.Parameters.AddWithValue("?", IDCliente.ToString)
        comando3.Parameters.Add("?", OleDb.OleDbType.Date).Value = Date.Today
        comando3.ExecuteScalar()

        ' Date and hour:minute are written into the SQL text with no padding, so 9:05 becomes 9:5;
        ' the message and the user name from Principale.TextBox6 are parameters.
        StrSql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
        Dim comando4 As New OleDb.OleDbCommand(StrSql, objConnection)
        comando4.Parameters.AddWithValue("?", "Inserito il cliente " & TextBox1.Text & " (" & TextBox2.Text & " " & TextBox3.Text & ") ")
        comando4.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        comando4.ExecuteScalar()

        MsgBox("Il cliente è stato inserito.", MsgBoxStyle.Information)
        ' Closing raises FormClosing, which shows the customer registry again.
        Me.Close()
' Reached both by falling through after a successful save, when Err.Number is 0 and nothing is
' reported, and by the jump from On Error.
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Next free EAN-13 card code after the highest one in TessereFidelity, starting from
    ''' 1100000000000, as SchedaCliente.generaTessera numbers them.
    ''' </summary>
    Private Function generaTessera() As String
        ' Numero is indexed 1 to 13, one slot per digit of the candidate code; slot 0 is never
        ' used.
        Dim Numero(13) As Integer
        Dim inizio As Integer
        Dim RisultatoDivisione As Integer
        ' Start value when TessereFidelity is empty; it is itself the first candidate tested.
        Dim NumeroTessera As Long = 1100000000000
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As New OleDb.OleDbCommand("SELECT count(*) FROM TessereFidelity", objConnection)
        Dim objReader As OleDb.OleDbDataReader = comando.ExecuteReader
        objReader.Read()
        Dim CONTA As Integer = objReader(0)
        objReader.Close()
        If CONTA > 0 Then
            Dim comando1 As New OleDb.OleDbCommand("SELECT MAX(Codice) FROM TessereFidelity", objConnection)
            Dim objReader1 As OleDb.OleDbDataReader = comando1.ExecuteReader
            objReader1.Read()
            ' The highest stored code becomes the first candidate; because it already exists, the
            ' existence test rejects it and the search moves on from there.
            NumeroTessera = objReader1(0)
            objReader1.Close()
        End If
        ' Each pass reads the candidate's 13 digits and tests whether the last is the EAN-13 check
        ' digit of the first twelve. A candidate that passes and is absent from the table is
        ' returned; otherwise the next integer is tried.
        Do
            For i As Integer = 1 To 13
                Numero(i) = Int(NumeroTessera.ToString.Chars(i - 1).ToString)
            Next
            ' Digits in odd positions 1 to 11 weigh 1 and those in even positions 2 to 12 weigh 3.
            Dim dispari As Integer = Numero(1) + Numero(3) + Numero(5) + Numero(7) + Numero(9) + Numero(11)
            Dim pari As Integer = Numero(2) + Numero(4) + Numero(6) + Numero(8) + Numero(10) + Numero(12)
            Dim totale As Integer = 3 * pari + dispari
            ' The check digit is the smallest i that makes the weighted sum a multiple of 10.
            ' Example: for 110000000000x, dispari=1, pari=1, totale=4, so i=6 and the first card
            ' is 1100000000006. The next one is 1100000000013: there pari=2 and totale=7, so i=3.
            For i As Integer = 0 To 10
                Math.DivRem(totale + i, 10, RisultatoDivisione)
                If RisultatoDivisione = 0 Then
                    inizio = i
                    Exit For
                End If
            Next
            ' Only a candidate whose last digit equals the computed check digit is looked up in
            ' the table.
            If inizio = Numero(13) Then
                Dim comando2 As New OleDb.OleDbCommand("SELECT count(*) FROM TessereFidelity WHERE Codice=?", objConnection)
                comando2.Parameters.AddWithValue("?", NumeroTessera.ToString)
                Dim objReader2 As OleDb.OleDbDataReader = comando2.ExecuteReader
                objReader2.Read()
                Dim Esiste As Integer = objReader2(0)
                objReader2.Close()
                If Esiste = 0 Then Return NumeroTessera.ToString
            End If
            NumeroTessera = NumeroTessera + 1
        Loop
    End Function

    Private Sub InsCliente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The registry closed itself when this form opened, so it is shown again.
        AnagraficaClienti.MdiParent = Principale
        ' MdiParent is set before Show so the registry opens inside Principale.
        AnagraficaClienti.Show()
    End Sub

End Class
