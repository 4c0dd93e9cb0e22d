Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Partial Public Class VisualFatturaR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend WithEvents lets event handlers bind to these controls through Handles clauses, and
    ''' Friend lets other code in the same assembly reach them, as this form does with the controls
    ''' of Principale.
    ''' </summary>
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Load uses four cells per row here, indexes 0 to 3: the rate label sits in Cells(1), and the
    ''' other three cells hold amounts reset to "0,00" both at load and by cancellafattura.
    ''' </summary>
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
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
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    ''' <summary>
    ''' The database path is read from Principale.TextBox5 once, when this form instance is created,
    ''' so changing that text later does not affect this form. Every method shares this connection
    ''' and opens it only when it is closed.
    ''' </summary>
    Private objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    ''' <summary>
    ''' The fill steps run in a fixed order. filtroanno must run before riempiGRIGLIAfatture,
    ''' because the grid filters on ComboBox10.Text. riempiartiva has no handler of its own, so an
    ''' error inside it also lands in gestioneerrori here.
    ''' </summary>
    Private Sub InsFattura_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any error below jumps to gestioneerrori, so the remaining setup steps are skipped and
        ' the form opens only partly filled.
        On Error GoTo gestioneerrori
        ' Each of the four grid rows gets the same three "0,00" amounts. The only per-row
        ' difference is which rate label goes in Cells(1).
        Dim rowX As Integer
        ' Add(4) creates the four rate rows that the loop fills, so the count here must stay equal
        ' to the loop bound 0 To 3.
        DataGridView2.Rows.Add(4)
        For rowX = 0 To 3
            ' Amounts are stored as text with a comma decimal separator, for example "0,00".
            DataGridView2.Rows(rowX).Cells(0).Value = "0,00"
            If rowX = 0 Then
                ' Row N shows the rate from IVA(N+1), so the row order follows IVA1 to IVA4.
                DataGridView2.Rows(rowX).Cells(1).Value = Principale.IVA1.Text & "%"
            End If
            If rowX = 1 Then
                DataGridView2.Rows(rowX).Cells(1).Value = Principale.IVA2.Text & "%"
            End If
            If rowX = 2 Then
                DataGridView2.Rows(rowX).Cells(1).Value = Principale.IVA3.Text & "%"
            End If
            If rowX = 3 Then
                DataGridView2.Rows(rowX).Cells(1).Value = Principale.IVA4.Text & "%"
            End If
            DataGridView2.Rows(rowX).Cells(2).Value = "0,00"
            DataGridView2.Rows(rowX).Cells(3).Value = "0,00"

        Next

        ' This single row holds the two totals, both starting at "0,00".
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        ' After filtroanno, ComboBox10.Text holds a prompt rather than a year, so the grid filled
        ' next lists the invoices of every year.
        riempiartiva()
        riempicombonumerazione()
        filtroanno()
        riempiGRIGLIAfatture()

        ' These defaults come after the database steps, so an error there skips them and leaves
        ' the boxes as they were.
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
        ' This runs after the defaults are set, so it can change the field length and visibility
        ' regardless of them.
        controllomoduloPLUS()

        Exit Sub

gestioneerrori:

        ' The check shows the message and writes the log only when an error is actually pending.
        If Err.Number <> 0 Then

            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")

            ' The date is written without zero padding, for example 5/3 for the fifth of March.
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
    End Sub
    ''' <summary>
    ''' Clearing first lets the series list be rebuilt without duplicates. The list always holds
    ''' five entries: the blank one and A to D.
    ''' </summary>
    Private Sub riempicombonumerazione()
        ComboBox11.Items.Clear()
        ' The blank first entry means no extra series, and it is the one selected by default.
        ComboBox11.Items.Add(" ")
        ComboBox11.Items.Add("A")
        ComboBox11.Items.Add("B")
        ComboBox11.Items.Add("C")
        ComboBox11.Items.Add("D")
        ComboBox11.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Despite its name, this counts the rows of Fornitori. Count(*) always returns exactly one
    ''' row, so a single Read is enough. The Integer result is returned boxed as Object.
    ''' </summary>
    Function NumeroClienti() As Object
        'calcolA il numero di righe della tabella
        Dim eseguita As Data.OleDb.OleDbDataReader
        Dim comando As Data.OleDb.OleDbCommand
        Dim Previsita As Object
        Dim row As Integer = 0


        'apro la connessione al database
        If objConnection.State = 0 Then objConnection.Open()

        'preparo la query sql per la ricerca
        Previsita = "SELECT Count(*) FROM Fornitori"

        'preparo il comando per l'esecuzione della query
        comando = New Data.OleDb.OleDbCommand(Previsita, objConnection)
        'eseguo la query preparata


        eseguita = comando.ExecuteReader()
        ' A new reader is positioned before the first row, so this Read is needed before Item(0)
        ' can be used.
        eseguita.Read()
        ' Item(0) is an Object, and it is converted to Integer implicitly on assignment.
        row = eseguita.Item(0)
        ' The reader is closed so the shared connection can run another command.
        eseguita.Close()

        Return row
    End Function

    Private Sub controllomoduloPLUS()
        ' Only the exact texts "SI" and "NO" are handled. Any other value leaves the length limit,
        ' the series controls and the title as they were.
        If Principale.TextBox7.Text = "SI" Then
            ' Both branches set the same four properties. "SI" allows 200 characters in TextBox11
            ' and shows the series selector, while "NO" allows 36 and hides it.
            TextBox11.MaxLength = 200
            Label33.Visible = True
            ComboBox11.Visible = True
            Me.Text = "Lista Fatture Registrate Plus"
        End If
        If Principale.TextBox7.Text = "NO" Then
            TextBox11.MaxLength = 36
            Label33.Visible = False
            ComboBox11.Visible = False
            Me.Text = "Lista Fatture Registrate"
        End If
    End Sub
    ''' <summary>
    ''' These form-level counters keep their values between calls. NumPagParziale starts at 1 and
    ''' the other fields start at 0.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    Dim NumPagine As Integer
    Dim RigaI As Integer
    Dim STARTC As Integer
    Dim ENDC As Integer
    Dim RigheAssegnatePerPagina As Integer
    Dim RIGHEfatte As Integer
    Dim NumeroRighe As Integer
    Dim GIORNO As Integer
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
    ''' <summary>
    ''' Counts the ARTIVA rows first, then reads that many values into ComboBox6 in whatever order
    ''' the query returns them. Items are added to what ComboBox6 already holds.
    ''' </summary>
    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim ris As String, comm As Object, numreg As Integer
        comm = "SELECT count(*) FROM ARTIVA "
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        ' The double parentheses are just a parenthesised 0, so this reads the first column of the
        ' count result.
        numreg = myReader1.Item((0))
        myReader1.Close()
        comm = "SELECT ARTIVA FROM ARTIVA "
        Dim myCommand As New OleDbCommand(comm, objConnection)
        Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
        ' With zero rows the loop and the Close are both skipped. With three rows, i runs 0 to 2
        ' and Read is called three times.
        If numreg > 0 Then
            For i As Integer = 0 To numreg - 1
                ' The number of reads comes from the earlier count, so the table must have at
                ' least that many rows when this query runs.
                myReader.Read()
                ris = myReader(0).ToString
                ComboBox6.Items.Add(ris)
            Next
            myReader.Close()
        End If
    End Sub

    '---------------------------------
    'CANCELLA TUTTI I DATI NEL DATAGRIDVIEW
    '---------------------------------
    Private Sub cancellafattura()
        ' DataGridView1 loses all its rows, while DataGridView2 and DataGridView3 keep the four
        ' and one rows made at load and only have their values reset. Other code indexes those
        ' fixed rows directly.
        DataGridView1.Rows.Clear()
        ' Cells(1) is left alone, so the rate labels set at load survive a reset.
        For i = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        ' These boxes are emptied to "", not set to "0,00" like the grid cells above.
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
    ''' Fills the year filter (ComboBox10) with the distinct years of the registered invoices.
    ''' </summary>
    Private Sub filtroanno()
        On Error GoTo CentroErrori
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Only invoices with an empty Numerazione are counted. The distinct years are counted
        ' through a subquery, because Jet SQL has no Count(DISTINCT ...).
        Dim comm = "SELECT count(*) FROM (SELECT DISTINCT Anno FROM FattureR WHERE Numerazione='')"
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        Dim numreg As Integer = myReader1.Item(0)
        myReader1.Close()
        ' Clearing before the refill keeps years from repeating when the filter is rebuilt.
        ComboBox10.Items.Clear()
        If numreg <> 0 Then
            ' There is no ORDER BY, so the years appear in whatever order the DISTINCT subquery
            ' returns.
            Dim comm1 = "SELECT Anno FROM (SELECT DISTINCT Anno FROM FattureR WHERE Numerazione='')"
            Dim myCommand As New OleDbCommand(comm1, objConnection)
            Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
            For i As Integer = 0 To numreg - 1
                myReader.Read()
                ' The year is added as the raw database value, and ComboBox10.Text later shows it
                ' as text that IsNumeric accepts.
                ComboBox10.Items.Add(myReader(0))
            Next
            myReader.Close()
            ' The prompt text fails IsNumeric, so riempiGRIGLIAfatture treats it as no year chosen
            ' and lists every year.
            ComboBox10.Text = "Selezionare un Anno."
        Else
            ComboBox10.Text = "Nessuna fattura registrata"
        End If
        Exit Sub
' Reached only through On Error, because Exit Sub ends the normal path first. It shows a message
' and appends one line to Error.log in the same format as the Load handler.
CentroErrori:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.", vbOKOnly)
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    ''' <summary>
    ''' Lists the registered invoices in DataGridView4, newest first, only those of the year in
    ''' ComboBox10 once one is chosen: Anno, Mese, Giorno, supplier's number (NumeroRBis), archive
    ''' number and supplier. An invoice without a ClienteFatturaR row gets the "Nessun Dato"
    ''' placeholder.
    ''' </summary>
    Private Sub riempiGRIGLIAfatture()
        ' Clearing the grid first keeps grid row i equal to the i-th record read below.
        On Error GoTo CentroErrori
        DataGridView4.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim a As String = ""
        ' The year condition is added only for a numeric text. For example, "Nessuna fattura
        ' registrata" adds nothing, so the count and the list cover all years.
        If IsNumeric(ComboBox10.Text) Then a = " AND Anno=?"
        Dim mySQL As String = "SELECT count(*) FROM FattureR WHERE Numerazione=''" & a
        Dim myCommand As New OleDbCommand(mySQL, objConnection)
        ' OLE DB binds ? markers by position and ignores the name. The count command and the list
        ' command therefore each need their own copy of the year parameter.
        If a <> "" Then myCommand.Parameters.AddWithValue("?", CInt(ComboBox10.Text))
        Dim myReader As OleDbDataReader = myCommand.ExecuteReader
        myReader.Read()
        Dim numRows As Integer = myReader(0)
        myReader.Close()

        If numRows <> 0 Then
            ' The column order here fixes the reader indexes used below: ID is 0, Numero 1,
            ' NumeroRBis 2, Giorno 3, Mese 4 and Anno 5. Sorting by Anno and then Numero, both
            ' descending, puts the newest invoices first.
            mySQL = "SELECT ID,Numero,NumeroRBis,Giorno,Mese,Anno FROM FattureR WHERE Numerazione=''" & a & " ORDER BY Anno DESC,Numero DESC"
            Dim myCommand2 As New OleDbCommand(mySQL, objConnection)
            If a <> "" Then myCommand2.Parameters.AddWithValue("?", CInt(ComboBox10.Text))
            Dim myReader2 As OleDbDataReader = myCommand2.ExecuteReader
            ' The loop runs exactly numRows times, the figure from the first count. One grid row
            ' is added for each record read.
            For i As Integer = 0 To numRows - 1
                myReader2.Read()
                DataGridView4.Rows.Add(1)
                ' The grid columns run in the reverse of the query order. Grid cell 0 takes Anno
                ' at index 5, and grid cell 4 takes Numero at index 1.
                DataGridView4.Rows(i).Cells(0).Value = myReader2(5).ToString
                DataGridView4.Rows(i).Cells(1).Value = myReader2(4).ToString
                DataGridView4.Rows(i).Cells(2).Value = myReader2(3).ToString
                DataGridView4.Rows(i).Cells(3).Value = myReader2(2).ToString
                DataGridView4.Rows(i).Cells(4).Value = myReader2(1).ToString
                ' The supplier is looked up by the invoice ID, myReader2(0), while myReader2 stays
                ' open on the same connection.
                mySQL = "SELECT count(*) FROM ClienteFatturaR WHERE Fattura=?"
                Dim myCommand3 As New OleDbCommand(mySQL, objConnection)
                myCommand3.Parameters.AddWithValue("?", myReader2(0))
                Dim myReader3 As OleDbDataReader = myCommand3.ExecuteReader
                myReader3.Read()
                Dim numrows2 As Integer = myReader3(0)
                myReader3.Close()
                ' When several supplier rows match, only the first one read is used.
                If numrows2 > 0 Then
                    mySQL = "SELECT RagSociale,Cognome,Nome,Intestazione FROM ClienteFatturaR WHERE Fattura=?"
                    Dim myCommand4 As New OleDbCommand(mySQL, objConnection)
                    myCommand4.Parameters.AddWithValue("?", myReader2(0))
                    Dim myReader4 As OleDbDataReader = myCommand4.ExecuteReader
                    myReader4.Read()
                    ' A company name is used when Intestazione is "R", or when both surname and
                    ' first name are empty. Otherwise the name is surname, a space, then first
                    ' name, so surname X and first name Y give "X Y".
                    If myReader4(3).ToString = "R" Or (myReader4(1).ToString = "" And myReader4(2).ToString = "") Then
                        DataGridView4.Rows(i).Cells(5).Value = myReader4(0).ToString
                    Else
                        DataGridView4.Rows(i).Cells(5).Value = myReader4(1).ToString & " " & myReader4(2).ToString
                    End If
                    myReader4.Close()
                Else
                    ' A placeholder supplier row is stored with RagSociale "Nessun Dato" and
                    ' Intestazione "R". On the next fill the count finds it, and the check above
                    ' shows the same "Nessun Dato" through RagSociale.
                    DataGridView4.Rows(i).Cells(5).Value = "Nessun Dato"
                    mySQL = "INSERT INTO ClienteFatturaR (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (?,'Nessun Dato','','','','','','','','','','','R')"
                    Dim MyCmd12 As New OleDbCommand(mySQL, objConnection)
                    MyCmd12.Parameters.AddWithValue("?", myReader2(0))
                    ' ExecuteScalar runs the INSERT here. Serie1 is not read afterwards.
                    Dim Serie1 = MyCmd12.ExecuteScalar
                End If
            Next
            myReader2.Close()
        End If
        Exit Sub
' Same handler as in filtroanno. If an error is raised partway through the loop, the grid keeps
' the rows added so far.
CentroErrori:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.", vbOKOnly)
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub
End Class
