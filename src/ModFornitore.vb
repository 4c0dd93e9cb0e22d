''' <summary>
''' Edits one supplier row in the Fornitori table of the Access database whose path the main form
''' shows. On load, the record ID comes either from the supplier list or from ModDDT, and
''' riempicampi copies that row into the text boxes. Button1 checks the names and hands over to
''' SalvaModifiche, which writes every field back, appends an entry to Operazioni and closes the
''' form. Both methods share the connection field, opened on first use and then kept open. Closing
''' reopens the supplier list only when that list was the opener.
''' </summary>
Public Class ModFornitore

    ''' <summary>
    ''' Built when the form is created, so it uses the database path shown on the main form at that
    ''' moment.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Fornitori.ID of the record being edited: set in Load before riempicampi runs, then used
    ''' again as the WHERE key when saving.
    ''' </summary>
    Private ID As Integer

    ''' <summary>
    ''' Set in Load and read in FormClosing to decide whether the supplier list must be shown again.
    ''' </summary>
    Private DaElenco As Boolean

    Private Sub ModFornitore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Aperto da AnagraficaFornitori (figlio MDI): l'ID è letto dalla riga selezionata della
        ' lista prima di chiuderla. Aperto da ModDDT ("Modifica Dati Fornitore", senza MdiParent):
        ' l'ID è quello del fornitore selezionato nel DDT.
        DaElenco = Me.MdiParent IsNot Nothing
        If DaElenco Then
            ID = AnagraficaFornitori.DataGridView1.Item(0, AnagraficaFornitori.DataGridView1.CurrentRow.Index).Value
            AnagraficaFornitori.Close()
        Else
            ' The text box value is converted implicitly to Integer.
            ID = ModDDT.TextBox6.Text
        End If
        riempicampi()
    End Sub

    Private Sub riempicampi()
        ' Columns are read by position, so the mapping depends on the column order of Fornitori,
        ' while the UPDATE in SalvaModifiche names its columns; columns 5, 6 and 30 are not shown,
        ' and columns 26 to 29 are joined into one box, the reverse of the 250-character split
        ' made when saving.
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Sql As String = "SELECT * FROM Fornitori WHERE ID=?"
        Dim MyCommand As New OleDb.OleDbCommand(Sql, objConnection)
        MyCommand.Parameters.AddWithValue("?", ID)
        Dim objread As OleDb.OleDbDataReader = MyCommand.ExecuteReader()
        ' With no matching row, Read returns False and the first column access raises an error,
        ' which jumps to the handler below.
        objread.Read()
        TextBox1.Text = objread(1).ToString
        TextBox2.Text = objread(2).ToString
        TextBox3.Text = objread(3).ToString
        TextBox4.Text = objread(4).ToString
        TextBox5.Text = objread(7).ToString
        TextBox6.Text = objread(8).ToString
        TextBox7.Text = objread(9).ToString
        TextBox8.Text = objread(10).ToString
        TextBox10.Text = objread(11).ToString
        TextBox17.Text = objread(17).ToString
        TextBox18.Text = objread(18).ToString
        TextBox19.Text = objread(19).ToString
        TextBox20.Text = objread(20).ToString
        TextBox21.Text = objread(21).ToString
        TextBox22.Text = objread(22).ToString
        TextBox23.Text = objread(23).ToString
        TextBox24.Text = objread(24).ToString
        TextBox25.Text = objread(25).ToString
        TextBox26.Text = objread(26).ToString & objread(27).ToString & objread(28).ToString & objread(29).ToString
        TextBox9.Text = objread(31).ToString
        objread.Close()

' Also reached after success, with Err.Number 0, so the message and the Error.log line
' (day/month/year and unpadded hour:minute) appear only after an error.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Saving needs either a company name in TextBox1 or both surname and first name in
        ' TextBox2 and TextBox3; a surname alone with no company name is refused.
        If TextBox1.Text = "" And (TextBox2.Text = "" Or TextBox3.Text = "") Then
            MsgBox("Dati insufficienti per modificare il Fornitore!", MsgBoxStyle.Exclamation)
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
        ' Splits the note into 250-character slices for Nota1 to Nota4: 600 characters give slices
        ' of 250, 250 and 100 and leave NOTA(3) empty, exactly 250 fill only NOTA(0), an empty
        ' note gives four empty strings, and characters past 1000 are not stored.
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
        ' OleDb binds "?" by position, so the Add calls below must follow this column order
        ' exactly, 23 values and then the ID.
        Sql = "UPDATE Fornitori SET RagioneSociale=?,Cognome=?,Nome=?,CodiceFiscale=?,ResCitta=?,ResVia=?,ResN=?,ResCap=?,ResStato=?,Piva=?,Mail1=?,Mail2=?,Tel1=?,Tel2=?,Fax1=?,Fax2=?,Cell1=?,Cell2=?,Nota1=?,Nota2=?,Nota3=?,Nota4=?,ResProvincia=? WHERE ID=?"
        Dim MyCommand As New OleDb.OleDbCommand(Sql, objConnection)
        MyCommand.Parameters.AddWithValue("?", TextBox1.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox2.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox3.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox4.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox5.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox6.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox7.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox8.Text)
        MyCommand.Parameters.AddWithValue("?", TextBox10.Text)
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
        MyCommand.Parameters.AddWithValue("?", ID)
        MyCommand.ExecuteScalar()

        Dim utente As String
        utente = Principale.TextBox6.Text
        ' Ora is built as hour:minute without padding, so 9:05 is written as 9:5; Data is the date
        ' as text in the current culture.
        Sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        MyCommand = New OleDb.OleDbCommand(Sql, objConnection)
        MyCommand.Parameters.AddWithValue("?", CStr(Now.Date))
        MyCommand.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        MyCommand.Parameters.AddWithValue("?", "Modificato il fornitore " & TextBox2.Text & " " & TextBox3.Text)
        MyCommand.Parameters.AddWithValue("?", utente)
        MyCommand.ExecuteScalar()
        MsgBox("Fornitore salvato.", MsgBoxStyle.Information)
        ' Closing raises FormClosing, which reopens the list when needed; after an error this line
        ' is skipped and the form stays open with the edits.
        Me.Close()

L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ModFornitore_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' La lista si era chiusa all'apertura di questo form: la si riapre aggiornata.
        If DaElenco Then
            ' The default instance was closed in Load, so referring to it here gives a fresh
            ' instance, which is attached to the main form before being shown.
            AnagraficaFornitori.MdiParent = Principale
            AnagraficaFornitori.Show()
        End If
    End Sub
End Class
