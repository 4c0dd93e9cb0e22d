Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports System.IO
Imports System.Windows.Forms.ListView
Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the organic-farming boxes for client ID. The fixed values set first are the defaults,
    ''' and the FattoriBiologico row overwrites them by column position: 2 Olivo, 3 Olive2, 4
    ''' Agrumi, 5 Agrumi2, 6 Legumi, 7 Semi, 8 Vigne, 9 IntOliv, 10 IntAgru. The connection is left
    ''' open.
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

        ' Rdr is declared outside the Try so that the Catch can close it.
        Dim Rdr As OleDbDataReader = Nothing
        Try


            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            Dim sql As Object

            sql = "SELECT * FROM FattoriBiologico WHERE IDCliente=" & ID
            Dim cmd As OleDbCommand = New OleDbCommand(sql, objConnection)
            Rdr = cmd.ExecuteReader
            ' If the client has no row, reading Item raises and the Catch closes the reader. A
            ' value the NumericUpDown rejects also lands there, leaving the boxes set so far
            ' loaded and the rest at their defaults.
            Rdr.Read()
            NumericUpDownOlivo.Value = Rdr.Item(2)
            NumericUpDownAgrumi.Value = Rdr.Item(4)
            NumericUpDownLegumi.Value = Rdr.Item(6)
            NumericUpDownSemi.Value = Rdr.Item(7)
            NumericUpDownVigne.Value = Rdr.Item(8)
            NumericUpDownOlive2.Value = Rdr.Item(3)
            NumericUpDownAgrumi2.Value = Rdr.Item(5)
            NumericUpDownIntOliv.Value = Rdr.Item(9)
            NumericUpDownIntAgru.Value = Rdr.Item(10)

            Rdr.Close()
        Catch ex As Exception
            If Rdr IsNot Nothing AndAlso Not Rdr.IsClosed Then Rdr.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Adds the sum of columns 4 and 5 of the first EcoschemaCliente row, for the year in
    ''' NumericUpDown1 and client ID, to TextBox52 when it is numeric. The result is rounded to 2
    ''' decimals away from zero: 10 plus 1.125 and 2 gives 13.125, shown as 13.13.
    ''' </summary>
    Sub CaricaSituazioneSian()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim sql As Object
        'La prima volta ne carichiamo il numero delle osservazioni 

        sql = "SELECT Count(*) FROM EcoschemaCliente Where Anno=" & NumericUpDown1.Value & " AND IDCLiente=" & ID
        Dim cmd As OleDbCommand = New OleDbCommand(sql, objConnection)
        Dim Rdr As OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        ' The count reader is closed before the second command runs on the same connection.
        Dim prov As Integer = Rdr.Item(0)
        Rdr.Close()

        ' With no row for that year, TextBox50 keeps its previous text.
        If prov > 0 Then
            sql = "SELECT * FROM EcoschemaCliente Where Anno=" & NumericUpDown1.Value & " AND IDCLiente=" & ID
            Dim cmd2 As OleDbCommand = New OleDbCommand(sql, objConnection)
            Dim Rdr2 As OleDbDataReader = cmd2.ExecuteReader
            ' The Finally closes Rdr2 even when the sum fails, but the error still propagates to
            ' the caller because there is no Catch.
            Try
            Rdr2.Read()


            If IsNumeric(TextBox52.Text) Then
                TextBox50.Text = Math.Round(TextBox52.Text + (Rdr2.Item(4) + Rdr2.Item(5)), 2, MidpointRounding.AwayFromZero)
            Else
                TextBox50.Text = Math.Round(Rdr2.Item(4) + Rdr2.Item(5), 2, MidpointRounding.AwayFromZero)
            End If

            Finally
                Rdr2.Close()
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Refills ComboBox6 with every Intestato value from DatiBollettiniM. The count read first sets
    ''' how many rows the loop reads, and the result of Read is not checked.
    ''' </summary>
    Private Sub riempicomboIntestazioni()
        ComboBox6.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As Object
        sql = "SELECT count(*) FROM DatiBollettiniM"
        Dim cmd As OleDbCommand = New OleDbCommand(sql, objConnection)
        Dim Rdr As OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        Dim numelementi As Integer = Rdr.Item(0)
        Rdr.Close()
        If numelementi > 0 Then
            sql = "SELECT Intestato FROM DatiBollettiniM"
            Dim cmd1 As OleDbCommand = New OleDbCommand(sql, objConnection)
            Dim Rdr1 As OleDbDataReader = cmd1.ExecuteReader
            For i = 0 To numelementi - 1
                Rdr1.Read()
                ComboBox6.Items.Add(Rdr1.Item(0))
            Next
            Rdr1.Close()
            ' SelectionStart is the caret position in the combo's edit text. When it is 0, the
            ' first loaded item is selected.
            ComboBox6.SelectedIndex = ComboBox6.SelectionStart
        End If
        ' Unlike the other loaders, this one closes the connection. Every other method here opens
        ' it again when it finds it closed.
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Starts a new appointment: the fields are enabled and emptied, only save (Button9) stays
    ''' enabled, and edit and delete are disabled.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        attivacampi()
        cancellacampi()
        Button9.Enabled = True
        Button8.Enabled = False
        Button3.Enabled = False
    End Sub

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

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        cancellacampi()
    End Sub
    ''' <summary>
    ''' Resets the appointment fields, with both dates set to today. TextBox12 and the done
    ''' controls' visibility are left as they are.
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
        DateTimePicker4.Value = Date.Today
        DateTimePicker5.Value = Date.Today

    End Sub
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' An empty time is refused before anything is written, because Orario goes into the INSERT
        ' unquoted.
        If ComboBox2.Text <> "" Then
            salvanuono()
            ' The grid is emptied before the list is reloaded.
            DataGridView4.Rows.Clear()
            riempilistaappuntamenti()

        Else
            MsgBox("Prima di salvare è necessario selezionare un orario.", MsgBoxStyle.Exclamation, Nothing)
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
    ''' Undoes the apostrophe doubling that the Operazioni insert applies to the header boxes
    ''' TextBox1 to TextBox3.
    ''' </summary>
    Private Sub IntestazioneRipristinata()
        TextBox1.Text = TextBox1.Text.Replace("''", "'")
        TextBox2.Text = TextBox2.Text.Replace("''", "'")
        TextBox3.Text = TextBox3.Text.Replace("''", "'")
    End Sub

    ''' <summary>
    ''' Inserts a new Scadenzario row for client ID and then logs it in Operazioni. Apostrophes are
    ''' doubled inside the text boxes themselves and restored right after each INSERT. The Escapati
    ''' and intestEscaped flags tell the error handler which restore is still due, so the user never
    ''' sees doubled quotes.
    ''' </summary>
    Private Sub salvanuono()
        On Error GoTo trappola
        Dim stringasql As String
        Dim Escapati As Boolean = False
        Dim intestEscaped As Boolean = False
        ' Unused slots stay empty, so the unused Nota columns receive ''.
        Dim array(3) As String
        array(0) = ""
        array(1) = ""
        array(2) = ""
        array(3) = ""

        Dim i As Integer = 0
        While i < 4
            ' For 600 characters this gives 0-249, 250-499 and then the last 100. Empty text gives
            ' one empty chunk. Text past 1000 characters is not stored. Quotes are doubled after
            ' splitting, so a stored chunk can be longer than 250.
            If TextBox26.Text.Length - 250 * i > 250 Then

                array(i) = TextBox26.Text.Substring(250 * i, 250).Replace("'", "''")
            Else
                array(i) = TextBox26.Text.Substring(250 * i, TextBox26.Text.Length - 250 * i).Replace("'", "''")
                Exit While


            End If

            i = i + 1

        End While

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        TextBox16.Text = TextBox16.Text.Replace("'", "''")
        TextBox15.Text = TextBox15.Text.Replace("'", "''")
        TextBox14.Text = TextBox14.Text.Replace("'", "''")

        TextBox11.Text = TextBox11.Text.Replace("'", "''")
        TextBox10.Text = TextBox10.Text.Replace("'", "''")
        TextBox4.Text = TextBox4.Text.Replace("'", "''")
        ' The flag is set only after all six boxes are doubled, so the handler restores only text
        ' that was really changed.
        Escapati = True
        Dim datotouno = DateTimePicker4.Value.Date
        ' The # literal is written month/day/year, so the 3rd of month 4 becomes 4/3 followed by
        ' the year.
        Dim dato1 = datotouno.Month & "/" & datotouno.Day & "/" & datotouno.Year
        ' "09:00" becomes 09 and is inserted as a number.
        Dim dato2 = Replace(ComboBox2.Text, ":00", "")
        Dim datotre = DateTimePicker5.Value.Date
        Dim dato3 = datotre.Month & "/" & datotre.Day & "/" & datotre.Year

        ' Data takes the appointment date from DateTimePicker5, and Datainserimento takes
        ' DateTimePicker4. Fatto and Datafatto are not set.
        stringasql = "INSERT INTO Scadenzario (Data,Orario,Campo1,Campo2,Campo3,Nota1,Nota2,Nota3,Nota4,Datainserimento,Campo4,Campo5,Campo6,Cliente) VALUES (#" & dato3 & "#," & dato2 & ",'" & TextBox16.Text & "','" & TextBox15.Text & "','" & TextBox14.Text & "','" & array(0) & "','" & array(1) & "','" & array(2) & "','" & array(3) & "',#" & dato1 & "#,'" & TextBox11.Text & "','" & TextBox10.Text & "','" & TextBox4.Text & "','" & ID & "')"

        Call New OleDbCommand(stringasql, objConnection).ExecuteScalar()

        ApiciRipristinati()
        ' Clearing the flag stops a second restore in the handler, which would turn a typed pair
        ' of apostrophes into one.
        Escapati = False

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim NOME As String
        NOME = Principale.TextBox6.Text

        ' The operator name is doubled only in the local copy, so Principale.TextBox6 is not
        ' altered.
        NOME = NOME.Replace("'", "''")
        TextBox1.Text = TextBox1.Text.Replace("'", "''")
        TextBox2.Text = TextBox2.Text.Replace("'", "''")
        TextBox3.Text = TextBox3.Text.Replace("'", "''")
        intestEscaped = True

        ' Data is the current date as text in the current culture. The date quoted in the message
        ' comes from DateTimePicker2.
        stringasql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Inserito il contatto: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " Del " & DateTimePicker2.Value.Date & " Ore:" & ComboBox2.Text & "','" & NOME & "');"

        Call New OleDbCommand(stringasql, objConnection).ExecuteScalar()
        IntestazioneRipristinata()
        MsgBox("Il Contatto è stato inserito.")

        Exit Sub
' Any error shows its number, appends one line to Error.log in the startup folder, and first
' restores whichever boxes are still doubled. An error after the first INSERT leaves the
' appointment saved without its Operazioni entry.
trappola:
        If Escapati Then ApiciRipristinati()
        If intestEscaped Then IntestazioneRipristinata()
        If Err.Number <> 0 Then

            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(System.Windows.Forms.Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)

        End If

    End Sub


    ''' <summary>
    ''' Inserts a copy of the loaded appointment as a new row. The row it was copied from is not
    ''' changed.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        duplica()

        DataGridView4.Rows.Clear()
        riempilistaappuntamenti()

    End Sub

    ''' <summary>
    ''' Follows the same steps as salvanuono, but also writes Fatto and Datafatto, and logs the
    ''' action as a duplicate.
    ''' </summary>
    Private Sub duplica()
        On Error GoTo trappola
        Dim stringasql As String
        Dim Escapati As Boolean = False
        Dim intestEscaped As Boolean = False
        Dim array(3) As String
        array(0) = ""
        array(1) = ""
        array(2) = ""
        array(3) = ""
        Dim fatto As String
        Dim datafatto As String
        Dim i As Integer = 0

        While i < 4
            If TextBox26.Text.Length - 250 * i > 250 Then

                array(i) = TextBox26.Text.Substring(250 * i, 250).Replace("'", "''")
            Else
                array(i) = TextBox26.Text.Substring(250 * i, TextBox26.Text.Length - 250 * i).Replace("'", "''")
                Exit While

            End If

            i = i + 1

        End While

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ' The copy is marked done only when CheckBox1 is visible, enabled and checked. It then
        ' takes TextBox12's text as its Datafatto literal. Otherwise Fatto is empty and Datafatto
        ' is today, written month/day/year.
        If CheckBox1.Visible = True And CheckBox1.Enabled = True And CheckBox1.Checked = True Then
            fatto = "S"
            datafatto = TextBox12.Text


        Else
            fatto = ""
            datafatto = Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year
            datafatto = datafatto.ToString
        End If

        TextBox16.Text = TextBox16.Text.Replace("'", "''")
        TextBox15.Text = TextBox15.Text.Replace("'", "''")
        TextBox14.Text = TextBox14.Text.Replace("'", "''")

        TextBox11.Text = TextBox11.Text.Replace("'", "''")
        TextBox10.Text = TextBox10.Text.Replace("'", "''")
        TextBox4.Text = TextBox4.Text.Replace("'", "''")
        Escapati = True

        Dim datotouno = DateTimePicker4.Value.Date
        Dim dato1 = datotouno.Month & "/" & datotouno.Day & "/" & datotouno.Year
        Dim dato2 = Replace(ComboBox2.Text, ":00", "")
        Dim datotre = DateTimePicker5.Value.Date
        Dim dato3 = datotre.Month & "/" & datotre.Day & "/" & datotre.Year
        stringasql = "INSERT INTO Scadenzario (Data,Orario,Campo1,Campo2,Campo3,Nota1,Nota2,Nota3,Nota4,Datainserimento,Campo4,Campo5,Campo6,Fatto,Datafatto,Cliente) VALUES (#" & dato3 & "#," & dato2 & ",'" & TextBox16.Text & "','" & TextBox15.Text & "','" & TextBox14.Text & "','" & array(0) & "','" & array(1) & "','" & array(2) & "','" & array(3) & "',#" & dato1 & "#,'" & TextBox11.Text & "','" & TextBox10.Text & "','" & TextBox4.Text & "','" & fatto & "',#" & datafatto & "#,'" & ID & "')"

        Call New OleDbCommand(stringasql, objConnection).ExecuteScalar()

        ' Restoring right after the INSERT and clearing the flag follow the same rule as in
        ' salvanuono.
        ApiciRipristinati()
        Escapati = False

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim NOME As String
        NOME = Principale.TextBox6.Text

        NOME = NOME.Replace("'", "''")
        TextBox1.Text = TextBox1.Text.Replace("'", "''")
        TextBox2.Text = TextBox2.Text.Replace("'", "''")
        TextBox3.Text = TextBox3.Text.Replace("'", "''")
        intestEscaped = True

        stringasql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Duplicato il contatto: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " Del " & DateTimePicker2.Value.Date & " Ore:" & ComboBox2.Text & "','" & NOME & "');"

        Call New OleDbCommand(stringasql, objConnection).ExecuteScalar()

        IntestazioneRipristinata()

        MsgBox("Il contatto è stato duplicato.")
        Exit Sub
trappola:
        If Escapati Then ApiciRipristinati()
        If intestEscaped Then IntestazioneRipristinata()

        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(System.Windows.Forms.Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If

    End Sub


    ''' <summary>
    ''' After the update, the form returns to its idle state: fields emptied and disabled, grid
    ''' reloaded, only Button5 enabled, and the done controls hidden. modifica handles its own
    ''' errors, so this reset runs even when the update failed.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        modifica()
        cancellacampi()
        disattivacampi()
        DataGridView4.Rows.Clear()
        riempilistaappuntamenti()
        Button5.Enabled = True
        Button9.Enabled = False
        Button8.Enabled = False
        Button7.Enabled = False
        Button6.Visible = False
        CheckBox1.Visible = False
        TextBox12.Visible = False

    End Sub


End Class
