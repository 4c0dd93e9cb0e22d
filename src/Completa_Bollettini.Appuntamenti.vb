Imports Microsoft.Office.Interop
Imports System.Data.OleDb

Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts the nine controls at fixed defaults. If the query finds no FattoriBiologico row for
    ''' the client, reading a column raises an error, the Catch swallows it, and the defaults stay.
    ''' </summary>
    Private Sub CaricaParametriBiologico()
        NumericUpDownOlivo.Value = 18
        NumericUpDownAgrumi.Value = 28
        NumericUpDownLegumi.Value = 20
        NumericUpDownSemi.Value = 20
        NumericUpDownVigne.Value = 20
        NumericUpDownOlive2.Value = 20
        NumericUpDownAgrumi2.Value = 25
        NumericUpDownIntOliv.Value = 10
        NumericUpDownIntAgru.Value = 10

        ' The reader is declared outside the Try so that the Catch can close it when a read or
        ' assignment fails partway.
        Dim objReader As OleDbDataReader = Nothing
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim str As Object
            str = "SELECT * FROM FattoriBiologico WHERE IDCliente=" & ID
            Dim objCmd As New OleDbCommand(str, objConnection)
            objReader = objCmd.ExecuteReader()
            objReader.Read()

            ' The column indexes follow the table's column order: 2 Olivo, 3 Olive2, 4 Agrumi, 5
            ' Agrumi2, 6 Legumi, 7 Semi, 8 Vigne, 9 IntOliv, 10 IntAgru. A failure partway keeps
            ' the controls already set from the row and the defaults for the rest.
            NumericUpDownOlivo.Value = objReader.Item(2)
            NumericUpDownAgrumi.Value = objReader.Item(4)
            NumericUpDownLegumi.Value = objReader.Item(6)
            NumericUpDownSemi.Value = objReader.Item(7)
            NumericUpDownVigne.Value = objReader.Item(8)
            NumericUpDownOlive2.Value = objReader.Item(3)
            NumericUpDownAgrumi2.Value = objReader.Item(5)
            NumericUpDownIntOliv.Value = objReader.Item(9)
            NumericUpDownIntAgru.Value = objReader.Item(10)

            objReader.Close()
        Catch ex As Exception
            If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Counts the client's EcoschemaCliente rows for the year in NumericUpDown1 first. With no row,
    ''' TextBox50 is left unchanged.
    ''' </summary>
    Public Sub CaricaSituazioneSian()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim str As Object
        str = "SELECT Count(*) FROM EcoschemaCliente Where Anno=" & NumericUpDown1.Value & " AND IDCLiente=" & ID
        Dim objCmd As New OleDbCommand(str, objConnection)
        Dim objReader As OleDbDataReader
        objReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim Numero As Integer = objReader.Item(0)
        objReader.Close()

        If Numero > 0 Then

            str = "SELECT * FROM EcoschemaCliente Where Anno=" & NumericUpDown1.Value & " AND IDCLiente=" & ID
            objCmd = New OleDbCommand(str, objConnection)
            objReader = objCmd.ExecuteReader()
            Try
            objReader.Read()
            ' Adds columns 4 and 5 of the first matching row to TextBox52 when that box holds a
            ' number. For example, 10 + (3.125 + 2) = 15.125, which rounds away from zero to
            ' 15.13. Otherwise only the two columns are summed.
            If IsNumeric(TextBox52.Text) Then
                TextBox50.Text = Math.Round(TextBox52.Text + (objReader.Item(4) + objReader.Item(5)), 2, MidpointRounding.AwayFromZero)
            Else
                TextBox50.Text = Math.Round(objReader.Item(4) + objReader.Item(5), 2, MidpointRounding.AwayFromZero)
            End If
            Finally
                objReader.Close()
            End Try


        End If

    End Sub

    ''' <summary>
    ''' Fills ComboBox6 with every Intestato from DatiBollettiniM. It closes the shared connection
    ''' at the end, and the other methods reopen it only when they find it Closed.
    ''' </summary>
    Private Sub riempicomboIntestazioni()
        ComboBox6.Items.Clear()

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim str As Object
        str = "SELECT count(*) FROM DatiBollettiniM"
        Dim objCmd As New OleDbCommand(str, objConnection)
        Dim objReader As OleDbDataReader
        objReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim numero As Integer = objReader.Item(0)
        objReader.Close()

        ' The count taken first sets how many rows the loop reads. With no rows, the combo stays
        ' empty and no index is set.
        If numero > 0 Then

            str = "SELECT Intestato FROM DatiBollettiniM"

            Dim objCmd2 As New OleDbCommand(str, objConnection)
            Dim objReader2 As OleDbDataReader

            objReader2 = objCmd2.ExecuteReader()
            For intCount As Integer = 0 To (numero - 1) Step 1
                objReader2.Read()
                ComboBox6.Items.Add(objReader2.Item(0))
            Next
            objReader2.Close()

            ' The selected index is taken from ComboBox6.SelectionStart, the caret position in the
            ' combo's edit text.
            ComboBox6.SelectedIndex() = ComboBox6.SelectionStart
        End If

        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

    End Sub

    ''' <summary>
    ''' Enables the same appointment controls that disattivacampi disables.
    ''' </summary>
    Private Sub attivacampi()
        TextBox16.Enabled = True
        TextBox15.Enabled = True
        TextBox14.Enabled = True
        TextBox11.Enabled = True
        TextBox10.Enabled = True
        TextBox4.Enabled = True
        TextBox26.Enabled = True
        ComboBox2.Enabled = True
        CheckBox1.Enabled = True
        DateTimePicker4.Enabled = True
        DateTimePicker5.Enabled = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        cancellacampi()
    End Sub
    ''' <summary>
    ''' Resets the appointment fields to blank and both dates to today. It does not touch TextBox12
    ''' or IDappuntamento.
    ''' </summary>
    Private Sub cancellacampi()
        TextBox16.Text = ""
        TextBox15.Text = ""
        TextBox14.Text = ""
        TextBox4.Text = ""
        TextBox11.Text = ""
        TextBox10.Text = ""
        TextBox26.Text = ""
        ComboBox2.Text = ""
        CheckBox1.Checked = False
        DateTimePicker4.Value = DateTime.Today
        DateTimePicker5.Value = DateTime.Today

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' An hour must be chosen because salvanuono writes Orario unquoted into the INSERT, and an
        ' empty value would leave a gap in the VALUES list.
        If ComboBox2.Text <> "" Then
            salvanuono()
            ' Runs even when salvanuono hits an error, because its handler returns normally. The
            ' grid rows are cleared first, so riempilistaappuntamenti starts from an empty grid.
            DataGridView4.Rows.Clear()
            riempilistaappuntamenti()
        Else
            MsgBox("Prima di salvare è necessario selezionare un orario.", vbExclamation + vbOKOnly)
        End If
    End Sub

    ' Takes back the apostrophes doubled for the appointment's INSERT in the six boxes.
    Private Sub ApiciRipristinati()
        TextBox16.Text = TextBox16.Text.Replace("''", "'")
        TextBox15.Text = TextBox15.Text.Replace("''", "'")
        TextBox14.Text = TextBox14.Text.Replace("''", "'")
        TextBox11.Text = TextBox11.Text.Replace("''", "'")
        TextBox10.Text = TextBox10.Text.Replace("''", "'")
        TextBox4.Text = TextBox4.Text.Replace("''", "'")
    End Sub

    ''' <summary>
    ''' Reverses the doubling of apostrophes in TextBox1 to TextBox3 done before the Operazioni
    ''' INSERT. For example, "D''Angelo" becomes "D'Angelo" again.
    ''' </summary>
    Private Sub IntestazioneRipristinata()
        TextBox1.Text = TextBox1.Text.Replace("''", "'")
        TextBox2.Text = TextBox2.Text.Replace("''", "'")
        TextBox3.Text = TextBox3.Text.Replace("''", "'")
    End Sub

    ''' <summary>
    ''' Inserts a new Scadenzario row from the form fields and then writes a log row to Operazioni.
    ''' Fatto and DataFatto are not set here.
    ''' </summary>
    Private Sub salvanuono()

        On Error GoTo salvanuono_Error

        Dim str, Reperibilita As String
        Dim Escapati As Boolean = False
        Dim intestEscaped As Boolean = False

        ' Splits TextBox26 into four 250-character pieces in the same way as modifica, doubling
        ' apostrophes in each piece.
        Dim appo(3) As String
        appo(0) = ""
        appo(1) = ""
        appo(2) = ""
        appo(3) = ""
        Dim j As Integer
        For j = 0 To 3
            If TextBox26.Text.Length - 250 * j > 250 Then
                appo(j) = TextBox26.Text.Substring(250 * j, 250).Replace("'", "''")
            Else
                appo(j) = TextBox26.Text.Substring(250 * j, TextBox26.Text.Length - 250 * j).Replace("'", "''")
                Exit For
            End If
        Next

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ' The boxes are escaped in place because the SQL text is built from their Text. Escapati
        ' records that they must be restored, both after the INSERT and in the handler.
        TextBox16.Text = TextBox16.Text.Replace("'", "''")
        TextBox15.Text = TextBox15.Text.Replace("'", "''")
        TextBox14.Text = TextBox14.Text.Replace("'", "''")
        TextBox11.Text = TextBox11.Text.Replace("'", "''")
        TextBox10.Text = TextBox10.Text.Replace("'", "''")
        TextBox4.Text = TextBox4.Text.Replace("'", "''")
        Escapati = True
        Dim DataApp As Object
        ' DataApp comes from DateTimePicker4 and is stored as Datainserimento. DataFine comes from
        ' DateTimePicker5 and is stored as Data. Both are written month/day/year for Access date
        ' literals.
        Dim tempo As Date = DateTimePicker4.Value.Date
        DataApp = tempo.Month & "/" & tempo.Day & "/" & tempo.Year

        Dim Orario As Object
        ' Every ":00" is removed, so "9:00" becomes 9, which goes into Orario as a bare number.
        Orario = Replace(ComboBox2.Text, ":00", "")
        Dim DataFine As Object
        Dim tempofine As Date = DateTimePicker5.Value.Date
        DataFine = tempofine.Month & "/" & tempofine.Day & "/" & tempofine.Year

        str = "INSERT INTO Scadenzario (Data,Orario,Campo1,Campo2,Campo3,Nota1,Nota2,Nota3,Nota4,Datainserimento,Campo4,Campo5,Campo6,Cliente) " & _
                "VALUES (#" & DataFine & "#," & Orario & ",'" & TextBox16.Text & "','" & TextBox15.Text & "','" & TextBox14.Text & "','" & appo(0) & "','" & appo(1) & "','" & appo(2) & "','" & appo(3) & "',#" & DataApp & "#,'" & TextBox11.Text & "','" & TextBox10.Text & "','" & TextBox4.Text & "','" & ID & "')"

        Dim objCmd As New OleDbCommand(str, objConnection)
        objCmd.ExecuteScalar()
        ' The boxes are restored right after the INSERT, so the user sees the original text even
        ' if the log step fails.
        ApiciRipristinati()
        Escapati = False
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim Utente As String
        ' The user name is read from TextBox6 on the default instance of the Principale form.
        Utente = Principale.TextBox6.Text
        Utente = Utente.Replace("'", "''")

        TextBox1.Text = TextBox1.Text.Replace("'", "''")
        TextBox2.Text = TextBox2.Text.Replace("'", "''")
        TextBox3.Text = TextBox3.Text.Replace("'", "''")
        intestEscaped = True

        ' The log date text comes from DateTimePicker2, while the stored Data comes from
        ' DateTimePicker5. Ora is hour and minute without padding, so 9:05 is logged as "9:5".
        str = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Inserito il contatto: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " " & "Del " & DateTimePicker2.Value.Date & " Ore:" & ComboBox2.Text.Replace("'", "''") & "','" & Utente & "');"
        objCmd = New OleDbCommand(str, objConnection)
        objCmd.ExecuteScalar()
        IntestazioneRipristinata()

        MsgBox("Il Contatto è stato inserito.")
        ' Leaves before the label so the handler runs only after an error.
        Exit Sub

salvanuono_Error:
        ' The flags keep the restore from running on text that was never escaped. Replacing "''"
        ' there would change text the user typed.
        If Escapati Then ApiciRipristinati()
        If intestEscaped Then IntestazioneRipristinata()
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & System.Environment.NewLine)


    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Grid refresh happens whether or not the insert succeeded.
        duplica()
        DataGridView4.Rows.Clear()
        riempilistaappuntamenti()
    End Sub
    ''' <summary>
    ''' Like salvanuono, but it also writes Fatto and Datafatto, so a copy of a completed
    ''' appointment keeps its done state and date.
    ''' </summary>
    Private Sub duplica()

        On Error GoTo salvanuono_Error

        Dim Fatto As String
        Dim Datafatto As String
        Dim str, Reperibilita As String
        Dim Escapati As Boolean = False
        Dim intestEscaped As Boolean = False

        Dim appo(3) As String
        appo(0) = ""
        appo(1) = ""
        appo(2) = ""
        appo(3) = ""
        Dim j As Integer
        For j = 0 To 3
            If TextBox26.Text.Length - 250 * j > 250 Then
                appo(j) = TextBox26.Text.Substring(250 * j, 250).Replace("'", "''")
            Else
                appo(j) = TextBox26.Text.Substring(250 * j, TextBox26.Text.Length - 250 * j).Replace("'", "''")
                Exit For
            End If
        Next

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ' The done state is copied only when CheckBox1 is visible, enabled and checked.
        ' riempidatiappuntamento shows it only for records with Fatto "S", and disattivacampi
        ' disables it.
        If CheckBox1.Visible And CheckBox1.Enabled And CheckBox1.Checked Then
            Fatto = "S"
            ' TextBox12 holds the date that riempidatiappuntamento loaded. It goes inside #...# as
            ' typed, without reformatting.
            Datafatto = TextBox12.Text
        Else
            ' A copy that is not done gets an empty Fatto and today's date as Datafatto, written
            ' month first.
            Fatto = ""
            Datafatto = Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year
        End If

        TextBox16.Text = TextBox16.Text.Replace("'", "''")
        TextBox15.Text = TextBox15.Text.Replace("'", "''")
        TextBox14.Text = TextBox14.Text.Replace("'", "''")
        TextBox11.Text = TextBox11.Text.Replace("'", "''")
        TextBox10.Text = TextBox10.Text.Replace("'", "''")
        TextBox4.Text = TextBox4.Text.Replace("'", "''")
        Escapati = True
        Dim DataApp As Object
        Dim tempo As Date = DateTimePicker4.Value.Date
        DataApp = tempo.Month & "/" & tempo.Day & "/" & tempo.Year

        Dim Orario As Object
        Orario = Replace(ComboBox2.Text, ":00", "")
        Dim DataFine As Object
        Dim tempofine As Date = DateTimePicker5.Value.Date
        DataFine = tempofine.Month & "/" & tempofine.Day & "/" & tempofine.Year

        str = "INSERT INTO Scadenzario (Data,Orario,Campo1,Campo2,Campo3,Nota1,Nota2,Nota3,Nota4,Datainserimento,Campo4,Campo5,Campo6,Fatto,Datafatto,Cliente) " & _
                "VALUES (#" & DataFine & "#," & Orario & ",'" & TextBox16.Text & "','" & TextBox15.Text & "','" & TextBox14.Text & "','" & appo(0) & "','" & appo(1) & "','" & appo(2) & "','" & appo(3) & "',#" & DataApp & "#,'" & TextBox11.Text & "','" & TextBox10.Text & "','" & TextBox4.Text & "','" & Fatto & "',#" & Datafatto & "#,'" & ID & "')"

        Dim objCmd As New OleDbCommand(str, objConnection)
        ' The same escape, insert and restore order as in salvanuono. The shared handler label
        ' undoes only what its flags mark.
        objCmd.ExecuteScalar()
        ApiciRipristinati()
        Escapati = False
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim Utente As String
        Utente = Principale.TextBox6.Text
        Utente = Utente.Replace("'", "''")

        TextBox1.Text = TextBox1.Text.Replace("'", "''")
        TextBox2.Text = TextBox2.Text.Replace("'", "''")
        TextBox3.Text = TextBox3.Text.Replace("'", "''")
        intestEscaped = True

        ' The log text reads "Duplicato" rather than "Inserito". Apart from that, the fields and
        ' their sources match the log row in salvanuono.
        str = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Duplicato il contatto: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " " & "Del " & DateTimePicker2.Value.Date & " Ore:" & ComboBox2.Text.Replace("'", "''") & "','" & Utente & "');"
        objCmd = New OleDbCommand(str, objConnection)
        objCmd.ExecuteScalar()
        IntestazioneRipristinata()

        MsgBox("Il contatto è stato duplicato.")
        Exit Sub

salvanuono_Error:
        If Escapati Then ApiciRipristinati()
        If intestEscaped Then IntestazioneRipristinata()
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & System.Environment.NewLine)


    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
    End Sub

End Class
