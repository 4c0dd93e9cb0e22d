Imports System.Data.OleDb
Imports System.IO

Partial Public Class DelFattura
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' The database of the main form. Every loader opens it when closed and leaves it open.
    ''' </summary>
    Private objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim ARTIVA
    ''' <summary>
    ''' Online invoices are released only when TextBoxFOL is not 0 and neither ModFattura nor
    ''' InsFattura is visible.
    ''' </summary>
    Private Sub DelFattura_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The text is compared with the number 0, so it is converted to a number first: "0" and
        ' "00" both count as zero and skip the release.
        If Principale.TextBoxFOL.Text <> 0 Then
            If ModFattura.Visible = False And InsFattura.Visible = False Then SbloccaFattureOnline()
        End If
    End Sub

    ''' <summary>
    ''' Handles MyBase.Load, so it runs when this form is first shown. Each filler below opens the
    ''' shared connection only if it is closed, so their order does not depend on which one opens
    ''' it.
    ''' </summary>
    Private Sub InsFattura_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Four rows, one per VAT rate: row i shows rate IVA(i+1). Amounts are strings with a comma
        ' as the decimal separator.
        DataGridView2.Rows.Add(4)
        ' Columns 0, 2 and 3 of each row start at zero, and only column 1 differs. For example,
        ' with IVA1 = 22, row 0 reads "22%".
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            Select Case i
                Case 0
                    DataGridView2.Rows(i).Cells(1).Value = Principale.IVA1.Text & "%"
                Case 1
                    DataGridView2.Rows(i).Cells(1).Value = Principale.IVA2.Text & "%"
                Case 2
                    DataGridView2.Rows(i).Cells(1).Value = Principale.IVA3.Text & "%"
                Case 3
                    DataGridView2.Rows(i).Cells(1).Value = Principale.IVA4.Text & "%"
            End Select

            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next

        ' A single totals row.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        ' This call also rebuilds CLIENTE, which riempidaticlienti indexes with
        ' ComboBox8.SelectedIndex, so it must run before any customer can be chosen.
        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        ' The main form's four rates seed ComboBox3 and FIVA1 to FIVA4. RiempicomboIVA falls back
        ' to these when an invoice's own rates cannot be read.
        riempiiva(Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text)
        riempiartiva()
        ' Must run before riempicombofatture, because the year query filters on ComboBox10.Text.
        ' Index 0 is the single-space entry, so the first year list is for that series.
        riempicombonumerazione()
        riempicombofatture()
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"

        ' "SI" shows the numbering list and allows 200 characters in TextBox11. "NO" hides it and
        ' allows 36. Any other value keeps the designer settings.
        controllomoduloPLUS()
    End Sub
    ''' <summary>
    ''' Because the list is cleared first, repeated calls leave exactly five entries, and each call
    ''' selects the blank series again.
    ''' </summary>
    Private Sub riempicombonumerazione()
        ComboBox10.Items.Clear()
        ' The first entry is a single space, not an empty string, and it is the default series.
        ComboBox10.Items.Add(" ")
        ComboBox10.Items.Add("A")
        ComboBox10.Items.Add("B")
        ComboBox10.Items.Add("C")
        ComboBox10.Items.Add("D")
        ComboBox10.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Returns the row count of Anagrafica. The reader is closed before returning, so the shared
    ''' connection can run the next command.
    ''' </summary>
    Public Function NumeroClienti()
        Dim Contatore As Integer = 0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comm
        comm = "SELECT Count(*) FROM Anagrafica"
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        ' Count(*) always returns one row, so Read needs no check.
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        Contatore = CInt(myReader1.Item((0)))
        myReader1.Close()
        Return Contatore
    End Function
    Private Sub controllomoduloPLUS()
        If Principale.TextBox7.Text = "SI" Then
            TextBox11.MaxLength = 200
            Label33.Visible = True
            ComboBox10.Visible = True
            ' Text is the form's own caption, so the title shows which variant is active.
            Text = "Elimina Fattura Plus"
        End If
        If Principale.TextBox7.Text = "NO" Then
            TextBox11.MaxLength = 36
            Label33.Visible = False
            ComboBox10.Visible = False
            Text = "Elimina Fattura"
        End If
    End Sub
    ''' <summary>
    ''' Items are appended without clearing, so each call adds the full ARTIVA list again.
    ''' </summary>
    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim ris As String, comm As Object, numreg As Integer
        comm = "SELECT count(*) FROM ARTIVA "
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        ' numreg sets how many rows the loop reads from the second query.
        numreg = myReader1.Item((0))
        myReader1.Close()
        comm = "SELECT ARTIVA FROM ARTIVA "
        Dim myCommand As New OleDbCommand(comm, objConnection)
        Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
        ' The loop calls Read once per counted row, so the number of items added equals the count
        ' from the first query. With zero rows, the reader is opened and closed without reading.
        If numreg > 0 Then
            For i As Integer = 0 To numreg - 1
                myReader.Read()
                ris = myReader(0).ToString
                ComboBox6.Items.Add(ris)
            Next
        End If
        myReader.Close()
    End Sub
    ''' <summary>
    ''' Only delegates to riempianni, so refreshing the invoice choice means rebuilding the year
    ''' list for the current series.
    ''' </summary>
    Private Sub riempicombofatture()
        riempianni()
    End Sub
    Private Sub riempianni()
        ' Any error below shows a message and appends one line to Error.log in the startup folder.
        ' The combos stay as they were when the error happened.
        On Error GoTo CentroErrori
        Dim mySqlCommand As New OleDbCommand()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        mySqlCommand.Connection = objConnection
        ' Counts distinct years for the selected series. The query at 184 uses the same filter, so
        ' the loop below expects exactly numreg rows.
        Dim comm = "SELECT count(*) FROM (SELECT DISTINCT Anno FROM Fatture WHERE Numerazione=?)"
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        ' OleDb placeholders are positional, so the parameter name "?" only has to follow the
        ' order of the ? marks.
        myCommand1.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        Dim numreg As Integer = myReader1.Item((0))
        myReader1.Close()
        ' Clearing before the branch means that switching to a series with no invoices leaves none
        ' of the previous series' years in the list.
        ComboBox1.Items.Clear()
        ' With no years, the three invoice combos are disabled and ComboBox1 shows a notice
        ' instead of a prompt.
        If numreg <> 0 Then
            Dim comm1 = "SELECT Anno FROM (SELECT DISTINCT Anno FROM Fatture WHERE Numerazione=?)"
            Dim myCommand As New OleDbCommand(comm1, objConnection)
            myCommand.Parameters.AddWithValue("?", ComboBox10.Text)
            Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
            For i As Integer = 0 To numreg - 1
                myReader.Read()
                ' Items are the raw Anno values, in the order the DISTINCT subquery returns them;
                ' no ORDER BY is given.
                ComboBox1.Items.Add(myReader(0))
            Next
            myReader.Close()
            ComboBox1.Text = "Selezionare un Anno."
            ComboBox1.Enabled = True
            ComboBox9.Enabled = True
            ComboBox7.Enabled = True
        Else
            ComboBox1.Text = "Nessuna fattura emessa"
            ComboBox1.Enabled = False
            ComboBox9.Enabled = False
            ComboBox7.Enabled = False
        End If
        Exit Sub
CentroErrori:
        ' Str puts a leading space before a non-negative number, so error 5 reads "Unexpected
        ' error 5" with one space.
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.", vbOKOnly)
        ' Day, month, hour and minute are written without zero padding, so 9:05 is logged as
        ' "9:5". Erl gives 0 here because the procedure has no numbered lines.
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub
    Dim NumPagParziale As Integer = 1
    Dim NumPagine As Integer
    Dim RigaI As Integer
    Dim STARTC As Integer
    Dim ENDC As Integer
    Dim RigheAssegnatePerPagina As Integer
    Dim RIGHEfatte As Integer
    Dim NumeroRighe As Integer
    Dim GIORNO As Integer
    ''' <summary>
    ''' FIVA1 to FIVA4 hold the four rates last passed to riempiiva. RiempicomboIVA reuses them when
    ''' an invoice's rates cannot be read.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
    ''' <summary>
    ''' CLIENTE(i) holds the Anagrafica ID of the customer at index i of ComboBox8, as filled by
    ''' riempicomboclienti.
    ''' </summary>
    Dim CLIENTE() As Integer

    ''' <summary>
    ''' Empties the three grids, so that riempirighefattura can add its rows from index 0, and
    ''' clears the customer fields.
    ''' </summary>
    Private Sub cancellafattura()
        ' Rows.Clear also removes the four rate rows and the totals row created in the Load
        ' handler.
        DataGridView1.Rows.Clear()
        DataGridView2.Rows.Clear()
        DataGridView3.Rows.Clear()
        TextBox20.Text = ""
        TextBox19.Text = ""
        TextBox21.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox7.Text = ""
        TextBox18.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox22.Text = ""
        TextBox23.Text = ""
    End Sub

    ''' <summary>
    ''' Takes the four VAT rates stored for the invoice. When they cannot be read, the rates
    ''' already in FIVA1 to FIVA4 are kept.
    ''' </summary>
    Private Sub RiempicomboIVA(ByVal IDF As Integer)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim rs As OleDbDataReader = Nothing
        Try
            Dim sql As String = "SELECT iva1,iva2,iva3,iva4 FROM IvaFatture WHERE IDfattura=?"
            Dim objcmd As New OleDbCommand(sql, objConnection)
            objcmd.Parameters.AddWithValue("?", IDF)
            rs = objcmd.ExecuteReader()
            ' When the invoice has no IvaFatture row, Read returns False and reading Item throws,
            ' so the Catch branch supplies the fallback.
            rs.Read()
            ' A DBNull rate throws inside riempiiva when it is stored into an Integer field.
            ' Because riempiiva clears ComboBox3 first, the fallback call still leaves exactly
            ' four items.
            riempiiva(rs.Item(0), rs.Item(1), rs.Item(2), rs.Item(3))
            rs.Close()
        Catch ex As Exception
            ' The reader is closed on failure too, so the shared connection can run the next
            ' command.
            If rs IsNot Nothing Then rs.Close()
            riempiiva(FIVA1, FIVA2, FIVA3, FIVA4)
        End Try
    End Sub

    ''' <summary>
    ''' The parameters are untyped, so callers may pass text from the main form or values from the
    ''' database. ComboBox3 shows them as passed, while FIVA1 to FIVA4, being Integer, hold whole
    ''' numbers converted from them; a value that cannot convert throws after ComboBox3 is filled.
    ''' </summary>
    Private Sub riempiiva(ByVal iva1, ByVal iva2, ByVal iva3, ByVal iva4)
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add(iva1)
        ComboBox3.Items.Add(iva2)
        ComboBox3.Items.Add(iva3)
        ComboBox3.Items.Add(iva4)
        FIVA1 = iva1
        FIVA2 = iva2
        FIVA3 = iva3
        FIVA4 = iva4
    End Sub

    Private Sub riempicomboclienti()
        ' Gestore is also reached by falling through after a normal run. Err.Number is then 0, so
        ' no message is shown.
        On Error GoTo Gestore
        Dim objCommand As OleDbCommand
        Dim objdatareader As OleDbDataReader
        Dim sSQL As String
        Dim NumClienti As Integer
        ' ComboBox8 is cleared first, so its item indexes line up with CLIENTE from 0.
        ComboBox8.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        sSQL = "SELECT count(*) FROM Anagrafica"
        objCommand = New OleDbCommand(sSQL, objConnection)
        objdatareader = objCommand.ExecuteReader
        objdatareader.Read()
        NumClienti = objdatareader(0)
        objdatareader.Close()
        ' ReDim without Preserve zeroes the array and gives it NumClienti + 1 slots. For example,
        ' 3 customers give indexes 0 to 3, and index 3 stays 0.
        ReDim CLIENTE(NumClienti)
        If NumClienti > 0 Then
            sSQL = "SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome"
            objCommand = New OleDbCommand(sSQL, objConnection)
            objdatareader = objCommand.ExecuteReader
            For I As Integer = 0 To NumClienti - 1
                objdatareader.Read()
                ' When RagioneSociale is empty the entry is just "Cognome Nome". Otherwise surname
                ' and name follow in brackets, so "Alfa" with Cognome "B" and Nome "C" gives "Alfa
                ' (B C)".
                If objdatareader(1).ToString <> "" Then
                    ComboBox8.Items.Add(objdatareader(1).ToString & " (" & objdatareader(2).ToString & " " & objdatareader(3).ToString & ")")
                Else
                    ComboBox8.Items.Add(objdatareader(2).ToString & " " & objdatareader(3).ToString)
                End If
                CLIENTE(I) = objdatareader(0)
            Next
            objdatareader.Close()
        End If
Gestore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Shows the data of the customer chosen in ComboBox8 and the heading (Intestazione) stored
    ''' with the invoice chosen by number, year and numbering.
    ''' </summary>
    Private Sub riempidaticlienti()
        ' Any error jumps to Gestore and leaves the fields filled so far. This includes
        ' SelectedIndex -1 indexing CLIENTE, or CInt on a prompt such as "Selezionare un Anno.".
        On Error GoTo Gestore
        Dim objCommand As OleDbCommand
        Dim objdatareader As OleDbDataReader
        Dim sSQL As String
        Dim codice As Integer
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        sSQL = "SELECT * FROM Anagrafica WHERE ID=?"
        objCommand = New OleDbCommand(sSQL, objConnection)
        objCommand.Parameters.AddWithValue("?", CLIENTE(ComboBox8.SelectedIndex))
        objdatareader = objCommand.ExecuteReader
        objdatareader.Read()
        ' Columns are read by position from SELECT *, so these indexes depend on the column order
        ' of Anagrafica; for example, column 31 feeds TextBox22.
        TextBox20.Text = objdatareader(1).ToString
        TextBox19.Text = objdatareader(2).ToString
        TextBox21.Text = objdatareader(3).ToString
        TextBox3.Text = objdatareader(7).ToString
        TextBox4.Text = objdatareader(8).ToString
        TextBox5.Text = objdatareader(9).ToString
        TextBox7.Text = objdatareader(10).ToString
        TextBox18.Text = objdatareader(11).ToString
        TextBox8.Text = objdatareader(17).ToString
        TextBox9.Text = objdatareader(4).ToString
        TextBox6.Text = CLIENTE(ComboBox8.SelectedIndex)
        TextBox22.Text = objdatareader(31).ToString
        objdatareader.Close()

        ' The invoice is found by number, year and series from the three combos, and only the
        ' first ID read is used.
        sSQL = "SELECT ID FROM Fatture WHERE (Numero=? AND Anno=? AND Numerazione=?)"
        objCommand = New OleDbCommand(sSQL, objConnection)
        objCommand.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        objCommand.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        objCommand.Parameters.AddWithValue("?", ComboBox10.Text)
        objdatareader = objCommand.ExecuteReader
        objdatareader.Read()
        codice = objdatareader(0)
        objdatareader.Close()

        sSQL = "SELECT Intestazione FROM ClienteFattura WHERE Fattura=?"
        objCommand = New OleDbCommand(sSQL, objConnection)
        objCommand.Parameters.AddWithValue("?", codice)
        objdatareader = objCommand.ExecuteReader
        objdatareader.Read()
        ' Only the exact value "R" selects RadioButton1. Any other value, including an empty or
        ' null field, selects RadioButton2.
        If objdatareader(0).ToString = "R" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        objdatareader.Close()
        ' Reached only when every query above succeeded, because an error skips straight to
        ' Gestore.
        controlloradiobutton()
Gestore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The three list fillers differ only in the combo, column and table they pass to riempilista.
    ''' </summary>
    Private Sub riempicodici()
        riempilista(ComboBox5, "CodInterno", "Materiale")
    End Sub

    Private Sub riempiMisura()
        riempilista(ComboBox2, "Nome", "Misura")
    End Sub

    Private Sub riempiPagamento()
        riempilista(ComboBox4, "Nome", "Pagamento")
    End Sub

    ''' <summary>
    ''' Fills a list with one column of a table: the rows are counted first and then exactly that
    ''' many values are read. With an empty table the list stays empty.
    ''' </summary>
    Private Sub riempilista(ByVal lista As ComboBox, ByVal colonna As String, ByVal tabella As String)
        On Error GoTo errorhandler
        lista.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Table and column names are joined into the SQL text because OleDb parameters bind
        ' values, not identifiers. The shown callers pass fixed names.
        Dim Cmd As New OleDbCommand("SELECT count(*) FROM " & tabella, objConnection)
        Dim Rdr As OleDbDataReader = Cmd.ExecuteReader
        Rdr.Read()
        Dim conta As Integer = Rdr(0)
        Rdr.Close()
        If conta > 0 Then
            Dim Cmd1 As New OleDbCommand("SELECT " & colonna & " FROM " & tabella, objConnection)
            Dim Rdr1 As OleDbDataReader = Cmd1.ExecuteReader
            For i As Integer = 0 To conta - 1
                Rdr1.Read()
                ' Items are the raw column values, added in the order the table returns them.
                lista.Items.Add(Rdr1(0))
            Next
            Rdr1.Close()
        End If
        ' Exit Sub keeps the normal path out of errorhandler, which has no Err.Number check and
        ' would otherwise always show the message.
        Exit Sub
errorhandler:
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    ''' <summary>
    ''' Fills the month list with the distinct months that have invoices for the chosen year and
    ''' numbering.
    ''' </summary>
    Private Sub riempimesi()
        ' FINE is reached by fall-through as well, and the Err.Number test keeps a normal run
        ' silent.
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim select_query As String = "SELECT count(*) FROM (SELECT DISTINCT Mese FROM Fatture WHERE Anno=? AND Numerazione=?)"
        Dim ControllaNumeroFatture As New OleDbCommand(select_query, objConnection)
        ' The year text from ComboBox1 and the series from ComboBox10 bind both queries in the
        ' same order, so the count and the list cover the same months.
        ControllaNumeroFatture.Parameters.AddWithValue("?", ComboBox1.Text)
        ControllaNumeroFatture.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim ControlloNumeroFattureRD As OleDbDataReader = ControllaNumeroFatture.ExecuteReader
        ControlloNumeroFattureRD.Read()
        Dim NUM As Integer = ControlloNumeroFattureRD(0)
        ControlloNumeroFattureRD.Close()
        ' The month list is cleared whether or not months are found, so a year with no invoices
        ' shows only the notice.
        ComboBox9.Items.Clear()
        If NUM <> 0 Then
            select_query = "SELECT Mese FROM (SELECT DISTINCT Mese FROM Fatture WHERE Anno=? AND Numerazione=?)"
            Dim mese As New OleDbCommand(select_query, objConnection)
            mese.Parameters.AddWithValue("?", ComboBox1.Text)
            mese.Parameters.AddWithValue("?", ComboBox10.Text)
            Dim meseRD As OleDbDataReader = mese.ExecuteReader
            For ii = 0 To NUM - 1
                meseRD.Read()
                ComboBox9.Items.Add(meseRD(0))
            Next
            meseRD.Close()
            ComboBox9.Text = "Selezionare"
            ComboBox9.Enabled = True
        Else
            ComboBox9.Text = "Nessuna fattura"
            ComboBox9.Enabled = False
        End If
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + Chr(13) + Chr(10) + "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath() + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbNewLine)
        End If
    End Sub
End Class
