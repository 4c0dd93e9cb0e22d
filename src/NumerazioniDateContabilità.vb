' Lists invoice or DDT rows from an Access database opened through Jet OLE DB, and lets the user
' pick one row and rewrite its number, day, month and, for invoices, its numbering letter. The
' radio buttons set the shared Documento and ClienteDocumento table names, and ricerca fills
' DataGridView4 from those tables. A cell click copies the row into the text boxes and the M
' fields. Button1 then runs controllovalori, which calls GiàEsistente and NumeroAnno, before
' modifica writes an UPDATE keyed on IDM. One connection serves every query; it is opened when
' first needed and closed when the form closes.
Imports System.Data.OleDb
Public Class NumerazioniDateContabilità
    ''' <summary>
    ''' The path is read from Principale.TextBox5 when this form instance is built, so a path
    ''' changed later is not seen by this instance.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";" & "Persist Security Info=False")
    ''' <summary>
    ''' Documento and ClienteDocumento are pasted into the SQL as table names. Both stay empty until
    ''' a radio button is checked.
    ''' </summary>
    Dim Documento As String = ""
    Dim ClienteDocumento As String = ""
    ''' <summary>
    ''' These hold the month, day, number and letter as they were when the row was clicked. They are
    ''' used only in the confirmation message, while the text boxes carry the new values.
    ''' </summary>
    Dim MeseM As String = ""
    Dim GiornoM As String = ""
    Dim NumeroM As String = ""
    Dim NumerazioneM As String = ""
    ''' <summary>
    ''' ID of the selected row. Zero means nothing is selected, and each radio switch resets it to
    ''' zero, so Button1 refuses to act until a row of the new table is clicked.
    ''' </summary>
    Dim IDM As Integer = 0
    Private Sub NumerazioniDateContabilità_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub NumerazioniDateContabilità_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        objConnection.Close()
    End Sub

    ''' <summary>
    ''' Sets the visibility of the numbering controls before the combo is filled. It then defaults
    ''' the year filter to the current year.
    ''' </summary>
    Private Sub NumerazioniDateContabilità_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        controllomoduloPLUS()
        riempicombonumerazione()
        NumericUpDown1.Value = Date.Today.Year
    End Sub

    ''' <summary>
    ''' The blank entry at index 0 means "no letter". controllovalori accepts exactly these five
    ''' values, plus an empty string, which it turns into " ".
    ''' </summary>
    Private Sub riempicombonumerazione()
        ComboBox7.Items.Clear()
        ComboBox7.Items.Add(" ")
        ComboBox7.Items.Add("A")
        ComboBox7.Items.Add("B")
        ComboBox7.Items.Add("C")
        ComboBox7.Items.Add("D")
        ComboBox7.SelectedIndex = 0
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ricerca()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            Documento = "Fatture"
            ClienteDocumento = "ClienteFattura"
            IDM = 0
            ricerca()
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            Documento = "DDT"
            ClienteDocumento = "ClienteDDT"
            IDM = 0
            ricerca()
        End If
    End Sub
    ''' <summary>
    ''' Each filter that is off becomes the literal 1, so the WHERE clause always has two operands
    ''' around AND. For example, with year 2024 on and the letter filter off for invoices, the query
    ''' is "SELECT Count(*) FROM Fatture WHERE  ANNO=2024 AND 1".
    ''' </summary>
    Public Sub ricerca()
        DataGridView4.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim a As String
        If CheckBox1.Checked = True Then
            a = " ANNO=" & NumericUpDown1.Value
        Else
            a = "1"
        End If
        Dim g As String
        ' The letter filter applies only to invoices. For DDT it is ignored even when CheckBox2 is
        ' checked.
        If (CheckBox2.Checked = True And RadioButton1.Checked = True) Then
            g = " Numerazione=?"
        Else
            g = "1"
        End If
        Dim mySQL = "SELECT Count(*) FROM " & Documento & " WHERE " & a & " AND " & g
        Dim myCommand As New OleDbCommand(mySQL, objConnection)
        If g <> "1" Then
            myCommand.Parameters.AddWithValue("@Numerazione", ComboBox7.Text)
        End If
        ' The count is read first so the loop below knows how many rows to read. The second query
        ' uses the same WHERE clause, so it returns the same rows.
        Dim myReader As OleDbDataReader = myCommand.ExecuteReader
        Dim numRows As Integer
        myReader.Read()
        numRows = myReader(0)
        myReader.Close()

        If numRows <> 0 Then
            mySQL = "SELECT * FROM " & Documento & " WHERE " & a & " AND " & g & " ORDER BY Anno DESC,Numero DESC"
            Dim myCommand2 As New OleDbCommand(mySQL, objConnection)
            If g <> "1" Then
                myCommand2.Parameters.AddWithValue("@Numerazione", ComboBox7.Text)
            End If
            Dim myReader2 As OleDbDataReader = myCommand2.ExecuteReader
            ' Grid columns 1 to 4 take fields 4, 3, 2 and 1 of each row. CellClick and
            ' controllovalori read these columns back as year, month, day and number. Column 5
            ' takes field 10 only for invoices.
            For i As Integer = 0 To numRows - 1
                myReader2.Read()
                DataGridView4.Rows.Add(1)
                DataGridView4.Rows(i).Cells(0).Value = myReader2(0).ToString
                DataGridView4.Rows(i).Cells(1).Value = myReader2(4).ToString
                DataGridView4.Rows(i).Cells(2).Value = myReader2(3).ToString
                DataGridView4.Rows(i).Cells(3).Value = myReader2(2).ToString
                DataGridView4.Rows(i).Cells(4).Value = myReader2(1).ToString
                If RadioButton2.Checked = False Then
                    DataGridView4.Rows(i).Cells(5).Value = myReader2(10).ToString
                Else
                    DataGridView4.Rows(i).Cells(5).Value = ""
                End If
                ' The client row is found by the document ID in column Fattura, for both the
                ' invoice and the DDT client table.
                mySQL = "SELECT count(*) FROM " & ClienteDocumento & " WHERE Fattura = " & myReader2(0) & ""
                Dim myCommand3 As New OleDbCommand(mySQL, objConnection)
                Dim myReader3 As OleDbDataReader = myCommand3.ExecuteReader
                Dim numrows2 As Integer
                myReader3.Read()
                numrows2 = myReader3(0)
                myReader3.Close()
                If numrows2 > 0 Then
                    mySQL = "SELECT * FROM " & ClienteDocumento & " WHERE Fattura = " & myReader2(0) & ""
                    Dim myCommand4 As New OleDbCommand(mySQL, objConnection)
                    Dim myReader4 As OleDbDataReader = myCommand4.ExecuteReader
                    myReader4.Read()
                    ' Field 1 is shown when field 12 is "R" or when fields 2 and 3 are both empty.
                    ' Otherwise fields 2 and 3 are shown, joined by a space.
                    If myReader4(12) = "R" Or (myReader4(2).ToString = "" And myReader4(3).ToString = "") Then
                        DataGridView4.Rows(i).Cells(6).Value = myReader4(1).ToString
                    Else
                        DataGridView4.Rows(i).Cells(6).Value = (myReader4(2).ToString & " " & myReader4(3).ToString)
                    End If
                    myReader4.Close()
                Else
                    ' When no client row exists, a placeholder row with 'Nessun Dato' and
                    ' Intestazione 'R' is inserted. Later searches then find that row and show
                    ' field 1 through the "R" branch. ExecuteScalar only runs the INSERT; its
                    ' result is ignored.
                    DataGridView4.Rows(i).Cells(6).Value = "Nessun Dato"
                    mySQL = "INSERT INTO " & ClienteDocumento & " (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (" & myReader2(0) & ",'Nessun Dato','','','','','','','','','','','R')"
                    Dim MyCmd12 As New OleDbDataAdapter(mySQL, objConnection)
                    Dim Serie1 = MyCmd12.SelectCommand.ExecuteScalar
                End If
            Next
            myReader2.Close()
        End If

    End Sub

    ''' <summary>
    ''' Fills the edit boxes from the clicked row. TextBox1 holds the year, which is used in the
    ''' checks and the message but is never written by modifica.
    ''' </summary>
    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        IDM = DataGridView4(0, DataGridView4.CurrentRow.Index).Value
        TextBox1.Text = DataGridView4(1, DataGridView4.CurrentRow.Index).Value
        TextBox2.Text = DataGridView4(2, DataGridView4.CurrentRow.Index).Value
        MeseM = TextBox2.Text
        TextBox3.Text = DataGridView4(3, DataGridView4.CurrentRow.Index).Value
        GiornoM = TextBox3.Text
        TextBox4.Text = DataGridView4(4, DataGridView4.CurrentRow.Index).Value
        NumeroM = TextBox4.Text
        TextBox5.Text = DataGridView4(5, DataGridView4.CurrentRow.Index).Value
        NumerazioneM = TextBox5.Text
        TextBox6.Text = DataGridView4(6, DataGridView4.CurrentRow.Index).Value
    End Sub
    Private Sub DataGridView4_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellContentClick

    End Sub

    ''' <summary>
    ''' Steps run in this order: validate, confirm, update, then re-run ricerca so the grid shows
    ''' the new values. After that, the grids of VisualFattura and VisualDDT are refreshed if those
    ''' forms are visible.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If (IDM <> 0) Then
            If controllovalori() = True Then
                If MsgBox("Modificare " & Documento & " N°" & NumeroM & " " & NumerazioneM & " del " & GiornoM & "/" & MeseM & "/" & TextBox1.Text & " con i nuovi dati selezionati?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    modifica()
                    ricerca()
                    If VisualFattura.Visible = True Then
                        VisualFattura.riempiGRIGLIAfatture()
                    End If
                    If VisualDDT.Visible = True Then
                        VisualDDT.riempiGRIGLIAfatture()
                    End If
                End If
            Else
                MsgBox("Le modifiche richieste non sono possibili.", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Nessun elemento selezionato!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Any value of Principale.TextBox7 other than "SI" or "NO" leaves these controls as the
    ''' designer set them.
    ''' </summary>
    Private Sub controllomoduloPLUS()
        If Principale.TextBox7.Text = "SI" Then
            CheckBox2.Visible = True
            ComboBox7.Visible = True
            TextBox5.Visible = True
            DataGridView4.Columns(5).Visible = True
        End If
        If Principale.TextBox7.Text = "NO" Then
            CheckBox2.Visible = False
            ComboBox7.Visible = False
            TextBox5.Visible = False
            DataGridView4.Columns(5).Visible = False
        End If
    End Sub
    ''' <summary>
    ''' OleDb binds parameters by position, so they are added in the same order as the ? marks. For
    ''' invoices, Numerazione sits between Mese and ID in both the SQL and the parameter list. Anno
    ''' is not updated.
    ''' </summary>
    Private Sub modifica()
        Dim MySql
        Dim a = ""
        If RadioButton1.Checked Then
            a = ", Numerazione=?"
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        MySql = "UPDATE " & Documento & " SET Numero=?,Giorno=?,Mese=?" & a & " WHERE ID=?"
        Dim MyCmd10 As OleDbDataAdapter = New OleDbDataAdapter(MySql, objConnection)
        MyCmd10.SelectCommand.Parameters.AddWithValue("@Numero", TextBox4.Text)
        MyCmd10.SelectCommand.Parameters.AddWithValue("@Giorno", TextBox3.Text)
        MyCmd10.SelectCommand.Parameters.AddWithValue("@Mese", TextBox2.Text)
        If RadioButton1.Checked Then
            MyCmd10.SelectCommand.Parameters.AddWithValue("@Numerazione", TextBox5.Text)
        End If
        MyCmd10.SelectCommand.Parameters.AddWithValue("@ID", IDM)
        Dim Sommae2 = MyCmd10.SelectCommand.ExecuteScalar
    End Sub


    ''' <summary>
    ''' The date is built as day/month/year and parsed by CDate using the current culture. An
    ''' impossible date such as "31/2/2024" throws, and the Catch returns False. Any database error
    ''' raised by the helper checks also ends in False and the generic message. An empty TextBox5 is
    ''' changed to " " here, and modifica writes that value.
    ''' </summary>
    Public Function controllovalori()
        Try
            Dim ok As Date
            ok = CDate(TextBox3.Text & "/" & TextBox2.Text & "/" & TextBox1.Text)
            If TextBox5.Text = "" Or TextBox5.Text = " " Or TextBox5.Text = "A" Or TextBox5.Text = "B" Or TextBox5.Text = "C" Or TextBox5.Text = "D" Then
                If TextBox5.Text = "" Then
                    TextBox5.Text = " "
                End If
            Else
                Return False
            End If
            If Not IsNumeric(TextBox4.Text) Then
                Return False
            End If

            If GiàEsistente() = True Then
                MsgBox("Impossibile modificare! Esiste già un documento con le stesse caratteristiche!", MsgBoxStyle.Exclamation)
                Return False
            End If
            If NumeroAnno() = True Then
                MsgBox("Impossibile modificare! Esiste già un documento dell'anno " & TextBox1.Text & " con con il numero " & TextBox4.Text & "!", MsgBoxStyle.Exclamation)
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True when another row (ID&lt;&gt;IDM) has the same number, day, month and year, and
    ''' for invoices the same letter. Its conditions include all of those in NumeroAnno, so any row
    ''' it finds would also make NumeroAnno return True. It runs first so the more specific message
    ''' is shown.
    ''' </summary>
    Public Function GiàEsistente()
        Dim a = ""
        If RadioButton1.Checked Then
            a = " AND  Numerazione=?"
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim MySql = "SELECT Count(*) FROM " & Documento & " WHERE Numero=? AND Giorno=? AND Mese=? AND Anno=? " & a & " AND ID<>?"
        Dim myCommand25 As New OleDbCommand(MySql, objConnection)
        myCommand25.Parameters.AddWithValue("@Numero", TextBox4.Text)
        myCommand25.Parameters.AddWithValue("@Giorno", TextBox3.Text)
        myCommand25.Parameters.AddWithValue("@Mese", TextBox2.Text)
        myCommand25.Parameters.AddWithValue("@Anno", TextBox1.Text)
        If RadioButton1.Checked Then
            myCommand25.Parameters.AddWithValue("@Numerazione", TextBox5.Text)
        End If
        myCommand25.Parameters.AddWithValue("@ID", IDM)
        Dim myReader25 As OleDbDataReader = myCommand25.ExecuteReader
        myReader25.Read()
        If myReader25(0) > 0 Then
            myReader25.Close()
            Return True
        Else
            myReader25.Close()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Keeps the number unique within a year, and for invoices within a year and letter. For
    ''' example, setting number 5 in 2024 with letter "A" returns True if another 2024 row already
    ''' has number 5 and letter "A".
    ''' </summary>
    Public Function NumeroAnno()
        Dim a = ""
        If RadioButton1.Checked Then
            a = " AND Numerazione=?"
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim MySql = "SELECT Count(*) FROM " & Documento & " WHERE Numero=? AND Anno=? " & a & " AND ID<>?"
        Dim myCommand25 As New OleDbCommand(MySql, objConnection)
        myCommand25.Parameters.AddWithValue("@Numero", TextBox4.Text)
        myCommand25.Parameters.AddWithValue("@Anno", TextBox1.Text)
        If RadioButton1.Checked Then
            myCommand25.Parameters.AddWithValue("@Numerazione", TextBox5.Text)
        End If
        myCommand25.Parameters.AddWithValue("@ID", IDM)
        Dim myReader25 As OleDbDataReader = myCommand25.ExecuteReader
        myReader25.Read()
        If myReader25(0) > 0 Then
            myReader25.Close()
            Return True
        Else
            myReader25.Close()
            Return False
        End If
    End Function

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged

    End Sub
End Class
