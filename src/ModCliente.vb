''' <summary>
''' Edits one customer of the Anagrafica table and saves the changes. Load fills ComboBox2 with
''' every customer and keeps their IDs in IDClienti at the same index; choosing an item runs
''' riempicampi, which copies the row into the controls. Button1 runs salvamodifiche, which writes
''' every control back in one UPDATE, logs the change in Operazioni, refreshes AnagraficaClienti
''' when it is visible and closes the form. TextBox28 holds the ID of the loaded customer and is the
''' key of the UPDATE.
''' </summary>
Public Class ModCliente

    ''' <summary>
    ''' The database path is read from the main form when this form is created; each method opens
    ''' the connection only when it is closed.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' ComboBox2 item i is the customer whose Anagrafica ID is IDClienti(i).
    ''' </summary>
    Dim IDClienti As New List(Of Integer)

    Private Sub ModCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("M")
        ComboBox1.Items.Add("F")
        ' Setting SelectedIndex below raises ComboBox2_SelectedIndexChanged, which loads the
        ' fields of that customer.
        riempiclienti()
        ' From the registry the customer is the one selected in its list; from the documents the
        ' customer is chosen in ComboBox2.
        Dim IDScelto As Integer = 0
        If AnagraficaClienti.Visible = True Then
            If AnagraficaClienti.DataGridView1.RowCount > 0 And Not AnagraficaClienti.DataGridView1.CurrentRow Is Nothing Then
                IDScelto = AnagraficaClienti.DataGridView1.Item(0, AnagraficaClienti.DataGridView1.CurrentRow.Index).Value
            End If
        End If
        ' With no usable selection IDScelto stays 0; when the ID is not in the list the first
        ' customer is shown instead.
        If IDClienti.IndexOf(IDScelto) >= 0 Then
            ComboBox2.SelectedIndex = IDClienti.IndexOf(IDScelto)
        ElseIf ComboBox2.Items.Count > 0 Then
            ComboBox2.SelectedIndex = 0
        End If
    End Sub

    Private Sub riempiclienti()
        ComboBox2.Items.Clear()
        IDClienti.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As New OleDb.OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY Cognome,Nome,RagioneSociale", objConnection)
        Dim objReader As OleDb.OleDbDataReader = comando.ExecuteReader
        While objReader.Read()
            ' The ID and the display text are added in the same loop, so ComboBox2 must stay
            ' unsorted for IDClienti to match it.
            IDClienti.Add(objReader(0))
            ' Shown as surname, first name and company name; Trim drops the outer blanks when
            ' parts are empty.
            ComboBox2.Items.Add((objReader(2).ToString & " " & objReader(3).ToString & " " & objReader(1).ToString).Trim(" "))
        End While
        objReader.Close()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedIndex >= 0 Then
            riempicampi(IDClienti(ComboBox2.SelectedIndex))
        End If
    End Sub

    Private Sub ComboBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox2.KeyPress
        ' Typed characters are discarded, so typing cannot alter the combo text.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Loads the Anagrafica row by ordinal, as the customer card does.
    ''' </summary>
    Private Sub riempicampi(IDCliente As Integer)
        On Error GoTo errHandler
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As New OleDb.OleDbCommand("SELECT * FROM Anagrafica WHERE ID=?", objConnection)
        comando.Parameters.AddWithValue("?", IDCliente)
        Dim objread As OleDb.OleDbDataReader = comando.ExecuteReader
        ' If no row matches, the first field access raises an error and control passes to
        ' errHandler, leaving the fields partly unchanged.
        objread.Read()
        ' TextBox28 keeps the ID; salvamodifiche uses it as the key and Button1 treats an empty
        ' value as no customer.
        TextBox28.Text = objread(0)
        TextBox1.Text = objread(1).ToString
        TextBox2.Text = objread(2).ToString
        TextBox3.Text = objread(3).ToString
        TextBox4.Text = objread(4).ToString
        If IsDBNull(objread(5)) Then
            DateTimePicker1.Value = Date.Today
        Else
            DateTimePicker1.Value = CDate(objread(5))
        End If
        ComboBox1.Text = objread(6).ToString
        TextBox7.Text = objread(7).ToString
        TextBox8.Text = objread(8).ToString
        TextBox9.Text = objread(9).ToString
        TextBox10.Text = objread(10).ToString
        TextBox12.Text = objread(11).ToString
        TextBox13.Text = objread(12).ToString
        TextBox14.Text = objread(13).ToString
        TextBox15.Text = objread(14).ToString
        TextBox16.Text = objread(15).ToString
        TextBox18.Text = objread(16).ToString
        TextBox5.Text = objread(17).ToString
        TextBox25.Text = objread(18).ToString
        TextBox26.Text = objread(19).ToString
        ' These two are read by name, but the ordinals around them must still match the table's
        ' column order.
        TextBox19.Text = objread("Tel1").ToString
        TextBox20.Text = objread("Tel2").ToString
        TextBox23.Text = objread(22).ToString
        TextBox24.Text = objread(23).ToString
        TextBox21.Text = objread(24).ToString
        TextBox22.Text = objread(25).ToString
        ' The four note columns are joined into one box; salvamodifiche splits the text back into
        ' parts of 250 characters.
        TextBox27.Text = objread(26).ToString & objread(27).ToString & objread(28).ToString & objread(29).ToString
        TextBox11.Text = objread(31).ToString
        TextBox17.Text = objread(32).ToString
        ' Only "D" selects RadioButton2; any other value, null included, selects RadioButton1, and
        ' saving writes back "D" or "P".
        If objread(33).ToString = "D" Then
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
        End If
        ' Values that are not numeric fall back to 0, except NumericUpDown2, which falls back to
        ' 1.
        If IsNumeric(objread(34)) = True Then NumericUpDown1.Value = CDec(objread(34)) Else NumericUpDown1.Value = 0
        If IsNumeric(objread(35)) = True Then NumericUpDown2.Value = CDec(objread(35)) Else NumericUpDown2.Value = 1
        If IsNumeric(objread(38)) = True Then NumericUpDown3.Value = CDec(objread(38)) Else NumericUpDown3.Value = 0
        If IsNumeric(objread(39)) = True Then NumericUpDown4.Value = CDec(objread(39)) Else NumericUpDown4.Value = 0
        TextBox6.Text = objread(41).ToString
        ' Only "SI" checks the box; saving writes back "SI" or "NO".
        If objread(42).ToString = "SI" Then CheckBox1.Checked = True Else CheckBox1.Checked = False
        objread.Close()
' Also reached when the load succeeds; Err.Number is then 0 and nothing is reported.
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox28.Text = "" Then
            MsgBox("Nessun cliente selezionato.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        salvamodifiche()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub salvamodifiche()
        On Error GoTo errHandler
        Dim NOTA(3) As String
        NOTA(0) = ""
        NOTA(1) = ""
        NOTA(2) = ""
        NOTA(3) = ""
        For i As Integer = 0 To 3
            ' Each part holds at most 250 characters: 600 characters give parts 0-249, 250-499 and
            ' 500-599 and an empty fourth; text of exactly 250 fills only the first part, and
            ' characters beyond 1000 are not saved.
            If (TextBox27.Text.Length - 250 * i) > 250 Then
                NOTA(i) = TextBox27.Text.Substring(250 * i, 250)
            Else
                NOTA(i) = TextBox27.Text.Substring(250 * i, (TextBox27.Text.Length - 250 * i))
                Exit For
            End If
        Next
        Dim Privato As String = "P"
        If RadioButton2.Checked = True Then Privato = "D"
        Dim Mandato As String = "NO"
        If CheckBox1.Checked Then Mandato = "SI"

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim StrSql As String
        ' OLE DB binds the unnamed placeholders by position, so the 39 values added below must
        ' follow this column order exactly, with the ID last for the WHERE clause.
        StrSql = "UPDATE Anagrafica SET RagioneSociale=?,Cognome=?,Nome=?,CodiceFiscale=?,DataNascita=?,"
        StrSql = StrSql & "Sesso=?,ResCitta=?,ResVia=?,ResN=?,ResCap=?,"
        StrSql = StrSql & "ResStato=?,DomCitta=?,DomVia=?,DomN=?,DomCap=?,"
        StrSql = StrSql & "DomStato=?,Piva=?,Mail1=?,Mail2=?,Tel1=?,"
        StrSql = StrSql & "Tel2=?,Fax1=?,Fax2=?,Cell1=?,Cell2=?,"
        StrSql = StrSql & "Nota1=?,Nota2=?,Nota3=?,Nota4=?,"
        StrSql = StrSql & "ResProvincia=?,DomProvincia=?,DittaPrivato=?,"
        StrSql = StrSql & "Ettari=?,Comuni=?,EttariBio=?,EttariInd=?,Tipologia=?,Mandato=? WHERE ID=?"
        Dim comando As New OleDb.OleDbCommand(StrSql, objConnection)
        comando.Parameters.AddWithValue("?", TextBox1.Text)
        comando.Parameters.AddWithValue("?", TextBox2.Text)
        comando.Parameters.AddWithValue("?", TextBox3.Text)
        comando.Parameters.AddWithValue("?", TextBox4.Text)
        ' Typed as a date and stripped of the time of day.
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
        comando.Parameters.AddWithValue("?", TextBox11.Text)
        comando.Parameters.AddWithValue("?", TextBox17.Text)
        comando.Parameters.AddWithValue("?", Privato)
        ' Ettari, EttariBio and EttariInd receive the numeric values as text, while Comuni
        ' receives the Decimal of NumericUpDown2.
        comando.Parameters.AddWithValue("?", NumericUpDown1.Value.ToString)
        comando.Parameters.AddWithValue("?", NumericUpDown2.Value)
        comando.Parameters.AddWithValue("?", NumericUpDown3.Value.ToString)
        comando.Parameters.AddWithValue("?", NumericUpDown4.Value.ToString)
        comando.Parameters.AddWithValue("?", TextBox6.Text)
        comando.Parameters.AddWithValue("?", Mandato)
        comando.Parameters.AddWithValue("?", CInt(TextBox28.Text))
        comando.ExecuteScalar()

        ' Each change is logged with the date, the hour and minute, and the user name taken from
        ' the main form.
        StrSql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
        Dim comando1 As New OleDb.OleDbCommand(StrSql, objConnection)
        comando1.Parameters.AddWithValue("?", "Modificati i dati del Cliente: " & TextBox2.Text & " " & TextBox3.Text)
        comando1.Parameters.AddWithValue("?", Principale.TextBox6.Text)
        comando1.ExecuteScalar()

        MsgBox("I dati del cliente sono stati modificati.")
        ' The registry list is searched again, so it shows the saved data.
        If AnagraficaClienti.Visible = True Then
            AnagraficaClienti.Button4.PerformClick()
        End If
        ' After Close the code still falls into errHandler, where Err.Number is 0 on success.
        Me.Close()
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

End Class
