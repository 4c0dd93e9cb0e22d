''' <summary>
''' Collects a sales representative's details and stores them in the Access database through OleDb.
''' On load, the form fills a supplier drop-down. On confirmation, it inserts the representative and
''' then an entry in the Operazioni log table. Both database routines share one connection field,
''' which each routine opens only if it is closed and then leaves open. An error in either routine
''' shows a message and appends a line to Error.log beside the executable. Whenever the form closes,
''' the representatives list is shown again.
''' </summary>
Public Class InsRappresentante

    ''' <summary>
    ''' The database path is read from the main form's TextBox5 when this form instance is
    ''' constructed, so a later change to that box does not affect this instance.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub InsRappresentante_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.SelectedItem = "UOMO"
        riempicombofornitori()
    End Sub

    Private Sub riempicombofornitori()
        On Error GoTo L0
        ComboBox2.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Sql As String = "SELECT RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome"
        Dim MyCommand As New OleDb.OleDbCommand(Sql, objConnection)
        Dim objread As OleDb.OleDbDataReader = MyCommand.ExecuteReader()
        While objread.Read()
            ' A supplier is listed by company name, or by "surname name" when the company name is
            ' empty.
            If objread(0).ToString <> "" Then
                ComboBox2.Items.Add(objread(0).ToString)
            Else
                ComboBox2.Items.Add(objread(1).ToString & " " & objread(2).ToString)
            End If
        End While
        objread.Close()

' Normal completion also reaches this label, with Err.Number 0, and shows nothing. An error skips
' any remaining reads and lands here.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A company name alone is enough, or else both surname and name are needed. For example, a
        ' surname with no name and no company is rejected.
        If TextBox1.Text = "" And (TextBox2.Text = "" Or TextBox3.Text = "") Then
            MsgBox("Dati insufficienti per inserire il Rappresentante!", MsgBoxStyle.Exclamation)
        Else
            InsNuovo()
        End If
    End Sub

    Private Sub InsNuovo()
        On Error GoTo L0
        Dim NOTA(3) As String
        NOTA(0) = ""
        NOTA(1) = ""
        NOTA(2) = ""
        NOTA(3) = ""
        ' The note is cut into up to four 250-character parts. For example, 600 characters give
        ' 250, 250 and 100, with the last part empty. Anything beyond 1000 characters is dropped,
        ' and an empty note gives four empty parts.
        For i As Integer = 0 To 3
            If (TextBox26.Text.Length - 250 * i) > 250 Then
                NOTA(i) = TextBox26.Text.Substring(250 * i, 250)
            Else
                NOTA(i) = TextBox26.Text.Substring(250 * i, (TextBox26.Text.Length - 250 * i))
                Exit For
            End If
        Next
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Sql As String
        ' OleDb binds the parameters by position, so the order of the Add calls below must follow
        ' this column list exactly.
        Sql = "INSERT INTO Rappresentanti (RagioneSociale,Cognome,Nome,CodiceFiscale,DataNascita,Sesso,ResCitta,ResVia,ResN,ResCap,ResStato,DomCitta,DomVia,DomN,DomCap,DomStato,Piva,Mail1,Mail2,Tel1,Tel2,Fax1,Fax2,Cell1,Cell2,Nota1,Nota2,Nota3,Nota4,Data,ResProvincia,DomProvincia,FornitoreNome) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        Dim MyCommand As New OleDb.OleDbCommand(Sql, objConnection)
        MyCommand.Parameters.AddWithValue("?", TextBox1.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox2.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox3.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox4.Text)
        ' Typing the parameter as Date and taking .Date stores the birth date without a time part.
        MyCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        MyCommand.Parameters.AddWithValue("?", ComboBox1.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox5.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox6.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox7.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox8.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox10.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox11.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox12.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox13.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox14.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox16.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox17.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox18.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox19.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox20.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox21.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox22.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox23.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox24.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox25.Text)
        MyCommand.Parameters.AddWithValue("?", NOTA(0))
        MyCommand.Parameters.AddWithValue("?", NOTA(1))
        MyCommand.Parameters.AddWithValue("?", NOTA(2))
        MyCommand.Parameters.AddWithValue("?", NOTA(3))
        ' The Data column records the day of insertion.
        MyCommand.Parameters.Add("?", OleDb.OleDbType.Date).Value = Now.Date
        MyCommand.Parameters.AddWithValue("?", TextBox9.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox15.Text)
        MyCommand.Parameters.AddWithValue("?", ComboBox2.Text)
        ' The scalar result is ignored, so this call only runs the insert.
        MyCommand.ExecuteScalar()

        Dim utente As String
        utente = Principale.TextBox6.Text
        ' The log row is written only after the insert succeeds. If the insert fails, control
        ' jumps to L0, so no log row is written and the form stays open.
        Sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        MyCommand = New OleDb.OleDbCommand(Sql, objConnection)
        ' The date is stored as text in the current culture's format, and the time is unpadded, so
        ' 9:05 is written as "9:5".
        MyCommand.Parameters.AddWithValue("?", CStr(Now.Date))
        MyCommand.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        MyCommand.Parameters.AddWithValue("?", "Inserito il rappresentante " & TextBox2.Text & " " & TextBox3.Text)
        MyCommand.Parameters.AddWithValue("?", utente)
        MyCommand.ExecuteScalar()
        MsgBox("Rappresentante salvato.", MsgBoxStyle.Information)
        ' Closing raises FormClosing, which shows the list again.
        Me.Close()

L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' This handler runs on every close, including when the user leaves without saving.
    ''' </summary>
    Private Sub InsRappresentante_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' La lista si era chiusa all'apertura di questo form: la si riapre aggiornata.
        AnagraficaRappresentanti.MdiParent = Principale
        AnagraficaRappresentanti.Show()
    End Sub
End Class
