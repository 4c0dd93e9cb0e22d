''' <summary>
''' Edits one record of the Dipendenti table. On load it reads the ID from the current row of
''' AnagraficaDipendenti's grid, closes that list, and fills the controls through riempicampi.
''' Button1 checks the name fields and calls SalvaModifiche, which writes every control back with a
''' positional UPDATE and then adds an audit row to Operazioni. Both database methods share
''' objConnection and open it only when it is closed, and both send any error to the same message
''' box and Error.log entry. Closing the form reopens the list inside the Principale MDI parent.
''' </summary>
Public Class ModDipendente

    ''' <summary>
    ''' The connection is built when the form is created, from the database path in TextBox5 of
    ''' Principale, so that path must be set before this form is instantiated.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Key of the record being edited. It is set once in the Load handler and used both by the
    ''' SELECT in riempicampi and by the WHERE of the UPDATE.
    ''' </summary>
    Private ID As Integer

    Private Sub ModDipendente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' L'ID è letto dalla riga selezionata della lista prima di chiuderla.
        ID = AnagraficaDipendenti.DataGridView1.Item(0, AnagraficaDipendenti.DataGridView1.CurrentRow.Index).Value
        AnagraficaDipendenti.Close()
        riempicampi()
    End Sub

    Private Sub riempicampi()
        ' Any failure jumps to L0. On success, execution also falls through to L0, where
        ' Err.Number is 0, so nothing is reported.
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' OleDb binds ? markers by position and ignores the "?" name, so this marker takes the
        ' single parameter added next.
        Dim Sql As String = "SELECT * FROM Dipendenti WHERE ID=?"
        Dim MyCommand As New OleDb.OleDbCommand(Sql, objConnection)
        MyCommand.Parameters.AddWithValue("?", ID)
        Dim objread As OleDb.OleDbDataReader = MyCommand.ExecuteReader()
        ' Read is not checked, so if no row has this ID the first field access throws and lands in
        ' the L0 handler.
        objread.Read()
        ' Fields are read by ordinal, so these indexes follow the column order of Dipendenti. Only
        ' Tel1 and Tel2 are read by name.
        TextBox1.Text = objread(1).ToString
        TextBox2.Text = objread(2).ToString
        TextBox3.Text = objread(3).ToString
        TextBox4.Text = objread(4).ToString
        ' A null birth date leaves the picker at its current value, and SalvaModifiche writes that
        ' value back.
        If Not IsDBNull(objread(5)) Then DateTimePicker1.Value = CDate(objread(5))
        ComboBox1.SelectedItem = objread(6).ToString
        TextBox5.Text = objread(7).ToString
        TextBox6.Text = objread(8).ToString
        TextBox7.Text = objread(9).ToString
        TextBox8.Text = objread(10).ToString
        TextBox10.Text = objread(11).ToString
        TextBox11.Text = objread(12).ToString
        TextBox12.Text = objread(13).ToString
        TextBox13.Text = objread(14).ToString
        TextBox14.Text = objread(15).ToString
        TextBox16.Text = objread(16).ToString
        TextBox17.Text = objread(17).ToString
        TextBox18.Text = objread(18).ToString
        TextBox19.Text = objread(19).ToString
        TextBox20.Text = objread("Tel1").ToString
        TextBox21.Text = objread("Tel2").ToString
        TextBox22.Text = objread(22).ToString
        TextBox23.Text = objread(23).ToString
        TextBox24.Text = objread(24).ToString
        TextBox25.Text = objread(25).ToString
        ' Columns 26 to 29 hold the four note pieces that SalvaModifiche splits, so joining them
        ' restores the full text. Column 30 is not read.
        TextBox26.Text = objread(26).ToString & objread(27).ToString & objread(28).ToString & objread(29).ToString
        TextBox9.Text = objread(31).ToString
        TextBox15.Text = objread(32).ToString
        ' Only the exact text "Esterno" selects RadioButton2. Any other value, null included,
        ' selects RadioButton1, which saves as "Interno".
        If objread(33).ToString = "Esterno" Then
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
        End If
        objread.Close()

L0:
        ' Shows the error number, then appends one line with day/month/year, hour:minute, number,
        ' Err.Erl and description to Error.log in the startup folder.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Saving is refused only when TextBox1 (RagioneSociale) is empty and at least one of
        ' TextBox2 and TextBox3 is also empty. A filled TextBox1 alone is enough to save.
        If TextBox1.Text = "" And (TextBox2.Text = "" Or TextBox3.Text = "") Then
            MsgBox("Dati insufficienti per modificare l'Operatore!", MsgBoxStyle.Exclamation)
        Else
            SalvaModifiche()
        End If
    End Sub

    Private Sub SalvaModifiche()
        On Error GoTo L0
        Dim NOTA(3) As String
        NOTA(0) = ""
        NOTA(1) = ""
        NOTA(2) = ""
        NOTA(3) = ""
        ' The note is cut into up to four 250-character pieces for Nota1 to Nota4. For example,
        ' with 600 characters, i=0 and i=1 each take 250, since 600 and 350 exceed 250. Then i=2
        ' takes the last 100 and exits, leaving NOTA(3) empty. Exactly 250 characters go whole
        ' into NOTA(0), and at most 1000 characters are kept.
        For i As Integer = 0 To 3
            If (TextBox26.Text.Length - 250 * i) > 250 Then
                NOTA(i) = TextBox26.Text.Substring(250 * i, 250)
            Else
                NOTA(i) = TextBox26.Text.Substring(250 * i, (TextBox26.Text.Length - 250 * i))
                Exit For
            End If
        Next
        Dim Tipologia As String
        Tipologia = "Interno"
        ' This is the inverse of the load rule: RadioButton2 saves "Esterno" and anything else
        ' saves "Interno".
        If RadioButton2.Checked = True Then Tipologia = "Esterno"

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Sql As String
        ' Each ? binds by position, so the Add calls below must follow this SET order exactly,
        ' with ID last for the WHERE. TextBox9 and TextBox15 go to ResProvincia and DomProvincia,
        ' the columns read from positions 31 and 32.
        Sql = "UPDATE Dipendenti SET RagioneSociale=?,Cognome=?,Nome=?,CodiceFiscale=?,DataNascita=?,Sesso=?,ResCitta=?,ResVia=?,ResN=?,ResCap=?,ResStato=?,DomCitta=?,DomVia=?,DomN=?,DomCap=?,DomStato=?,Piva=?,Mail1=?,Mail2=?,Tel1=?,Tel2=?,Fax1=?,Fax2=?,Cell1=?,Cell2=?,Nota1=?,Nota2=?,Nota3=?,Nota4=?,ResProvincia=?,DomProvincia=?,Tipologia=? WHERE ID=?"
        Dim MyCommand As New OleDb.OleDbCommand(Sql, objConnection)
        MyCommand.Parameters.AddWithValue("?", TextBox1.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox2.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox3.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox4.Text)
        ' The parameter is typed explicitly as Date and the time is stripped, so only the day is
        ' stored.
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
        MyCommand.Parameters.AddWithValue("?", TextBox9.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox15.Text)
        MyCommand.Parameters.AddWithValue("?", Tipologia)
        MyCommand.Parameters.AddWithValue("?", ID)
        MyCommand.ExecuteScalar()

        Dim utente As String
        utente = Principale.TextBox6.Text
        Sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        MyCommand = New OleDb.OleDbCommand(Sql, objConnection)
        ' Data is the date as text and Ora is hour and minute without zero padding, so 9:05 is
        ' stored as "9:5". Utente is the name shown in TextBox6 of Principale.
        MyCommand.Parameters.AddWithValue("?", CStr(Now.Date))
        MyCommand.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        MyCommand.Parameters.AddWithValue("?", "Modificato il dipendente " & TextBox2.Text & " " & TextBox3.Text)
        MyCommand.Parameters.AddWithValue("?", utente)
        MyCommand.ExecuteScalar()
        MsgBox("Operatore salvato.", MsgBoxStyle.Information)
        ' Close is reached only after both statements succeed. After an error the form stays open
        ' with the edits.
        Me.Close()

L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ModDipendente_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' La lista si era chiusa all'apertura di questo form: la si riapre aggiornata.
        AnagraficaDipendenti.MdiParent = Principale
        ' This mirrors the Close in the Load handler: the list is shown again as an MDI child of
        ' Principale, whether or not anything was saved.
        AnagraficaDipendenti.Show()
    End Sub
End Class
