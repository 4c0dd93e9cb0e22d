' Fills the client grid on this form with search results and copies clients in from a second Jet
' database. Each search first runs a Count(*) query on the shared objConnection. It then opens a
' reader on the matching rows and reads exactly that many, fetching each client's Anagrafica row
' by ID and copying chosen columns into fixed grid cells. The birthday searches keep only rows
' whose birth month and day equal DateTimePicker1's. Callers empty the grid with clearlista before
' filling it, and each fill sets Label3 and may disable Buttons 2, 3 and 5, which the selection
' handler otherwise enables for the current row.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An existing row's Index is always below RowCount, so any current row enables the three row
    ''' buttons. They are disabled only through the Catch, when CurrentRow is Nothing and reading
    ''' Index throws.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        Try
            If DataGridView1.CurrentRow.Index <> DataGridView1.RowCount Then
                Button2.Enabled = True
                Button3.Enabled = True
                Button5.Enabled = True
            Else
                Button2.Enabled = False
                Button3.Enabled = False
                Button5.Enabled = False
            End If
        Catch ex As Exception
            Button2.Enabled = False
            Button3.Enabled = False
            Button5.Enabled = False
        End Try
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' The IsNot Nothing test comes first, so a double-click with no current row does nothing
        ' instead of throwing.
        If DataGridView1.CurrentRow IsNot Nothing AndAlso DataGridView1.CurrentRow.Index <> DataGridView1.RowCount Then
            ' The flag on the main form is set before the card is opened. With VB default form
            ' instances, closing a card that is open disposes it, so the next access creates a new
            ' one, which is shown as an MDI child of Principale.
            Principale.TextSchedaCli.Text = "1"
            SchedaCliente.Close()
            SchedaCliente.MdiParent = Principale
            SchedaCliente.Show()
        End If

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The grid must be emptied first because riempilista2 writes into rows by index starting
        ' at 0.
        clearlista()
        riempilista2()
    End Sub
    ''' <summary>
    ''' Lists every client that has at least one Servito row with Insoluto &lt; 0 (an amount still
    ''' owed, as SchedaLavoro records it), with one grid row per client.
    ''' </summary>
    Private Sub riempilista2()
        Dim todate As String
        todate = Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year
        todate = todate.ToString
        ' The shared connection is opened on demand and left open for the readers below.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim stringasql As String

        ' The count decides how many grid rows are pre-added and how many IDs the second reader is
        ' advanced through. Both queries use the same distinct-IDCliente subquery, so the two
        ' agree.
        stringasql = "SELECT Count(*) FROM (SELECT distinct(IDCliente) FROM Servito WHERE Insoluto<0)"
        Dim objCmd As System.Data.OleDb.OleDbCommand

        objCmd = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
        Dim objReader As System.Data.OleDb.OleDbDataReader
        objReader = objCmd.ExecuteReader

        objReader.Read()
        Dim num As Integer
        num = objReader.Item(0)
        objReader.Close()
        If num > 0 Then
            If num > 1 Then
                ' The rows are added in one block of num rows, and the loop below fills them by
                ' index s, which relies on the grid being empty beforehand.
                DataGridView1.Rows.Add(num)
                Label3.Text = num & " elementi trovati"
            ElseIf num = 1 Then
                DataGridView1.Rows.Add(num)
                Label3.Text = num & " elemento trovato"
            Else
                Label3.Text = "Nessun elemento trovato"
                Button2.Enabled = False
                Button3.Enabled = False
                Button5.Enabled = False
            End If
            stringasql = "SELECT IDCliente FROM (SELECT distinct(IDCliente) FROM Servito WHERE Insoluto<0)"
            Dim objCmd6 As System.Data.OleDb.OleDbCommand
            objCmd6 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
            Dim objReader6 As System.Data.OleDb.OleDbDataReader
            objReader6 = objCmd6.ExecuteReader
            ' For each distinct client ID the full Anagrafica row is read. If no Anagrafica row
            ' has that ID, Read returns False and reading Item throws.
            For s = 0 To num - 1
                objReader6.Read()
                Dim cosa As Object
                cosa = objReader6.Item(0)
                ' The ID is concatenated into the SQL text without quotes, which suits a numeric
                ' ID column.
                stringasql = "SELECT * FROM Anagrafica WHERE ID=" & cosa
                Dim objCmd7 As System.Data.OleDb.OleDbCommand
                objCmd7 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
                Dim objReader7 As System.Data.OleDb.OleDbDataReader
                objReader7 = objCmd7.ExecuteReader
                objReader7.Read()
                ' Grid cells 0 to 10 take Anagrafica columns 0 to 4, 21, 24, 17, 12, 13 and 18 in
                ' that order; the card searches use the same mapping.
                DataGridView1.Rows(s).Cells(0).Value = objReader7.Item(0)
                DataGridView1.Rows(s).Cells(1).Value = objReader7.Item(1)
                DataGridView1.Rows(s).Cells(2).Value = objReader7.Item(2)
                DataGridView1.Rows(s).Cells(3).Value = objReader7.Item(3)
                DataGridView1.Rows(s).Cells(4).Value = objReader7.Item(4)
                DataGridView1.Rows(s).Cells(5).Value = objReader7.Item(21)
                DataGridView1.Rows(s).Cells(6).Value = objReader7.Item(24)
                DataGridView1.Rows(s).Cells(7).Value = objReader7.Item(17)
                DataGridView1.Rows(s).Cells(8).Value = objReader7.Item(12)
                DataGridView1.Rows(s).Cells(9).Value = objReader7.Item(13)
                DataGridView1.Rows(s).Cells(10).Value = objReader7.Item(18)
                ' Each per-client reader is closed before the next iteration opens another on the
                ' same connection, while the outer ID reader stays open until the loop ends.
                objReader7.Close()
            Next s
            objReader6.Close()
        End If
        ' When the Err object holds an error number, the user gets a message. A line with date,
        ' time, error number, line and description is also appended to Error.log in the
        ' application startup folder.
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" + DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Label3 is overwritten with the bare row count after riempilista3 has set its own text, so
    ''' three birthdays found shows just 3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        clearlista()
        riempilista3()
        Label3.Text = DataGridView1.RowCount
    End Sub
    ''' <summary>
    ''' Lists clients whose birth month and day equal the picker's, year ignored, among those whose
    ''' selected field contains TextBox1's text. The Tessera option hands over to ricerca_tesseraC
    ''' instead.
    ''' </summary>
    Private Sub riempilista3()
        Dim stringa, stringasql, todate As String
        stringa = ""
        todate = ""
        Dim mydate As DateTime
        mydate = Me.DateTimePicker1.Value.Date
        Dim num As Integer
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim campodascrivere As String
        campodascrivere = ""
        ' With RadioButton1 checked the search goes through fidelity card codes, and nothing below
        ' runs.
        If RadioButton1.Checked Then
            campodascrivere = "Tessera"
            ricerca_tesseraC()
            Exit Sub
        End If
        ' The other options choose the Anagrafica column used in both the WHERE clause and the
        ' ORDER BY.
        If RadioButton2.Checked Then
            campodascrivere = "Cognome"
        End If

        If RadioButton3.Checked Then
            campodascrivere = "Nome"

        End If
        If RadioButton4.Checked = True Then
            campodascrivere = "Tel1"
        End If

        Dim testodacercare As String

        ' The text *Mostra Tutti* becomes an empty search, so the pattern is %% and LIKE accepts
        ' any non-null value of the field.
        If TextBox1.Text = "*Mostra Tutti*" Then
            testodacercare = ""
        Else
            testodacercare = TextBox1.Text
        End If

        ' FiltroAttivoTOT is appended as a further condition after and. The row query below uses
        ' the same WHERE, so num equals the number of rows the reader can return.
        stringasql = "SELECT Count(*) FROM Anagrafica WHERE " & todate & campodascrivere & " LIKE ?" & stringa & "  and " & FiltroAttivoTOT
        Dim objCmd6 As System.Data.OleDb.OleDbCommand
        objCmd6 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
        ' OleDb binds ? placeholders by position, so the @testo name is only a label. The
        ' wildcards make this a contains-search: Ros matches both Rossi and Grosso.
        objCmd6.Parameters.AddWithValue("@testo", "%" & testodacercare & "%")
        Dim objReader6 As System.Data.OleDb.OleDbDataReader
        objReader6 = objCmd6.ExecuteReader
        objReader6.Read()

        num = objReader6.Item(0)
        objReader6.Close()
        If num > 0 Then
            stringasql = "SELECT * FROM Anagrafica WHERE " & todate & campodascrivere & " LIKE ?" & stringa & " and " & FiltroAttivoTOT & " ORDER BY " & campodascrivere & ""

            Dim objCmd2 As System.Data.OleDb.OleDbCommand
            objCmd2 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
            objCmd2.Parameters.AddWithValue("@testo", "%" & testodacercare & "%")
            Dim objReader2 As System.Data.OleDb.OleDbDataReader
            objReader2 = objCmd2.ExecuteReader
            Dim datatrovatasql As Date
            Dim mesetrovatasql, giornotrovatosql As Integer

            ' All num rows are read, but a row reaches the grid only if it passes the optional
            ' CheckBox11 check and the birthday test, so RowCount can end below num.
            For s = 0 To num - 1
                objReader2.Read()
                If CheckBox11.Checked = True Then
                    ' Continue For skips the birthday test and the grid write for any client that
                    ' VerificaFiltroDU rejects, keyed on the row's column 0.
                    If VerificaFiltroDU(objReader2.Item(0)) = False Then Continue For
                End If
                ' Column 5 must hold a date: a DBNull there cannot convert to Date and the
                ' assignment throws.
                datatrovatasql = objReader2.Item(5)
                Dim datastringa As String
                Dim sBufferDate As Date
                ' Example: a birth date of 25 March gives "3/25/1980". Under an Italian culture
                ' TryParse fails, so giornotrovatosql = 3 and mesetrovatasql = 25, and the
                ' comparison below keeps the row when the picker shows 25 March. Whichever branch
                ' runs, giornotrovatosql takes the month and mesetrovatasql the day.
                datastringa = datatrovatasql.Month & "/" & datatrovatasql.Day & "/" & datatrovatasql.Year
                If DateTime.TryParse(datastringa, sBufferDate) = True Then
                    'dd-mm-yyyy format
                    giornotrovatosql = datatrovatasql.Month
                    mesetrovatasql = datatrovatasql.Day
                Else
                    'mm-dd-yyyy format
                    giornotrovatosql = datatrovatasql.Month
                    mesetrovatasql = datatrovatasql.Day
                End If
                ' And evaluates both sides, and both month and day must agree, so a client born 29
                ' February only appears when the picker is on 29 February.
                If mydate.Month = giornotrovatosql And mydate.Day = mesetrovatasql Then
                    ' Each match appends one row and fills the last one. Unlike the other lists,
                    ' cell 10 stays empty, cell 11 takes column 40 and cell 12 takes column 18.
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value = objReader2.Item(0)
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value = objReader2.Item(1).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(2).Value = objReader2.Item(2).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(3).Value = objReader2.Item(3).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4).Value = objReader2.Item(4).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(5).Value = objReader2.Item(21).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(6).Value = objReader2.Item(24).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(7).Value = objReader2.Item(17).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(8).Value = objReader2.Item(12).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(9).Value = objReader2.Item(13).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(11).Value = objReader2.Item(40).ToString
                    ' A column 40 value of exactly NO paints the whole row grey.
                    If DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(11).Value = "NO" Then
                        DataGridView1.Rows(DataGridView1.RowCount - 1).DefaultCellStyle.BackColor = Color.Gray
                    End If
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(12).Value = objReader2.Item(18).ToString
                End If
            Next s
            objReader2.Close()
        End If
        ' The singular or plural wording follows num, the SQL count before filtering, while the
        ' figure shown is the grid's row count. With num above 0 and no birthday match, the label
        ' reads 0 elementi trovati and the buttons are not disabled here.
        If num > 1 Then
            Label3.Text = DataGridView1.RowCount & " elementi trovati"
        ElseIf num = 1 Then
            Label3.Text = DataGridView1.RowCount & " elemento trovato"
        Else
            Label3.Text = "Nessun elemento trovato"
            Button2.Enabled = False
            Button3.Enabled = False
            Button5.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Lists every client whose fidelity card code contains TextBox1's text, with no date filter.
    ''' It adds one grid row per matching card, so a client with two matching cards appears twice.
    ''' </summary>
    Private Sub ricerca_tessera()
        Dim mydate As DateTime
        mydate = Me.DateTimePicker1.Value.Date
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim stringasql As String
        Dim num As Integer


        Dim testodacercare As String

        If TextBox1.Text = "*Mostra Tutti*" Then
            testodacercare = ""
        Else
            testodacercare = TextBox1.Text
        End If

        ' TessereFidelity links card codes to IDCliente; the count bounds how many rows the ID
        ' reader is advanced through.
        stringasql = "SELECT Count(*) FROM TessereFidelity WHERE Codice LIKE ?"
        Dim objCmd5 As System.Data.OleDb.OleDbCommand

        objCmd5 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
        objCmd5.Parameters.AddWithValue("@testo", "%" & testodacercare & "%")
        Dim objReader5 As System.Data.OleDb.OleDbDataReader
        objReader5 = objCmd5.ExecuteReader

        objReader5.Read()
        num = objReader5.Item(0)
        objReader5.Close()
        If num > 0 Then
            stringasql = "SELECT IDCliente FROM TessereFidelity WHERE Codice LIKE ?"
            Dim objCmd2 As System.Data.OleDb.OleDbCommand
            objCmd2 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
            objCmd2.Parameters.AddWithValue("@testo", "%" & testodacercare & "%")
            Dim objReader2 As System.Data.OleDb.OleDbDataReader
            objReader2 = objCmd2.ExecuteReader

            For s = 0 To num - 1
                objReader2.Read()
                ' Each card's client row is fetched by ID and appended to the grid in the same
                ' cell layout as riempilista2.
                stringasql = "SELECT * FROM Anagrafica WHERE ID=" & objReader2.Item(0)
                Dim objCmd4 As System.Data.OleDb.OleDbCommand
                objCmd4 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
                Dim objReader4 As System.Data.OleDb.OleDbDataReader
                objReader4 = objCmd4.ExecuteReader
                objReader4.Read()
                DataGridView1.Rows.Add(1)
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value = objReader4.Item(0)
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value = objReader4.Item(1).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(2).Value = objReader4.Item(2).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(3).Value = objReader4.Item(3).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4).Value = objReader4.Item(4).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(5).Value = objReader4.Item(21).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(6).Value = objReader4.Item(24).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(7).Value = objReader4.Item(17).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(8).Value = objReader4.Item(12).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(9).Value = objReader4.Item(13).ToString
                DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(10).Value = objReader4.Item(18).ToString
                objReader4.Close()
            Next s
            objReader2.Close()
        End If
        ' The wording follows the number of matching cards and the figure shown is the grid's row
        ' count; the two are equal when every card found its client row.
        If num > 1 Then
            Label3.Text = DataGridView1.RowCount & " elementi trovati"
        ElseIf num = 1 Then
            Label3.Text = DataGridView1.RowCount & " elemento trovato"
        Else
            Label3.Text = "Nessun elemento trovato"
            Button2.Enabled = False
            Button3.Enabled = False
            Button5.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' Runs the same card search as ricerca_tessera but keeps only cards whose client has the
    ''' picker's birth month and day. It is the birthday list for the Tessera option of
    ''' riempilista3.
    ''' </summary>
    Private Sub ricerca_tesseraC()
        Dim stringasql As String
        Dim num As Integer

        Dim mydate As DateTime
        mydate = Me.DateTimePicker1.Value.Date
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim testodacercare As String

        If TextBox1.Text = "*Mostra Tutti*" Then
            testodacercare = ""
        Else
            testodacercare = TextBox1.Text
        End If
        stringasql = "SELECT Count(*) FROM TessereFidelity WHERE Codice LIKE ?"
        Dim objCmd5 As System.Data.OleDb.OleDbCommand

        objCmd5 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
        objCmd5.Parameters.AddWithValue("@testo", "%" & testodacercare & "%")
        Dim objReader5 As System.Data.OleDb.OleDbDataReader
        objReader5 = objCmd5.ExecuteReader

        objReader5.Read()
        num = objReader5.Item(0)
        objReader5.Close()
        If num > 0 Then
            stringasql = "SELECT IDCliente FROM TessereFidelity WHERE Codice LIKE ?"
            Dim objCmd2 As System.Data.OleDb.OleDbCommand
            objCmd2 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
            objCmd2.Parameters.AddWithValue("@testo", "%" & testodacercare & "%")
            Dim objReader2 As System.Data.OleDb.OleDbDataReader
            objReader2 = objCmd2.ExecuteReader
            Dim datatrovatasql As Date
            Dim mesetrovatasql, giornotrovatosql As Integer

            ' The client reader is closed after every card, matched or not, so at most the card
            ' reader and one client reader are open at a time.
            For s = 0 To num - 1
                objReader2.Read()
                stringasql = "SELECT * FROM Anagrafica WHERE ID=" & objReader2.Item(0)
                Dim objCmd4 As System.Data.OleDb.OleDbCommand
                objCmd4 = New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
                Dim objReader4 As System.Data.OleDb.OleDbDataReader
                objReader4 = objCmd4.ExecuteReader
                objReader4.Read()
                ' Column 5 is compared with the picker exactly as in riempilista3, with the year
                ' ignored. A picker on 7 June keeps a client born 7 June 1990.
                datatrovatasql = objReader4.Item(5)
                Dim datastringa As String
                Dim sBufferDate As Date
                datastringa = datatrovatasql.Month & "/" & datatrovatasql.Day & "/" & datatrovatasql.Year
                If DateTime.TryParse(datastringa, sBufferDate) = True Then
                    'dd-mm-yyyy format
                    giornotrovatosql = datatrovatasql.Month
                    mesetrovatasql = datatrovatasql.Day
                Else
                    'mm-dd-yyyy format
                    giornotrovatosql = datatrovatasql.Month
                    mesetrovatasql = datatrovatasql.Day
                End If
                If mydate.Month = giornotrovatosql And mydate.Day = mesetrovatasql Then
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(0).Value = objReader4.Item(0)
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(1).Value = objReader4.Item(1).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(2).Value = objReader4.Item(2).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(3).Value = objReader4.Item(3).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(4).Value = objReader4.Item(4).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(5).Value = objReader4.Item(21).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(6).Value = objReader4.Item(24).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(7).Value = objReader4.Item(17).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(8).Value = objReader4.Item(12).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(9).Value = objReader4.Item(13).ToString
                    DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(10).Value = objReader4.Item(18).ToString
                End If
                objReader4.Close()
            Next s
            objReader2.Close()
        End If
        ' As in riempilista3, num counts cards before the birthday filter, so the label can read 0
        ' elementi trovati while the buttons are not disabled here.
        If num > 1 Then
            Label3.Text = DataGridView1.RowCount & " elementi trovati"
        ElseIf num = 1 Then
            Label3.Text = DataGridView1.RowCount & " elemento trovato"
        Else
            Label3.Text = "Nessun elemento trovato"
            Button2.Enabled = False
            Button3.Enabled = False
            Button5.Enabled = False
        End If

    End Sub


    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The import runs only when the text typed in the InputBox equals the constant exactly.
        Dim qual As String = InputBox("Password:", "Password:")
        If qual = "PASSWORD_PLACEHOLDER" Then
            IMP()

        End If
    End Sub
    ''' <summary>
    ''' Copies every Anagrafica row of a separate Jet database into this program's Anagrafica table
    ''' through objConnection, deriving birth date and sex from the fiscal code in source column 6.
    ''' </summary>
    Private Sub IMP()
        ' The Using block disposes the source connection when the import ends or throws;
        ' objConnection stays open afterwards.
        Using new_conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=F:\TORVALIO\PRODOTTI\SOFTWARE\Su Richiesta\Vellavio\Anagperimport.mdb;Persist Security Info=False")
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        If new_conn.State = ConnectionState.Closed Then
            new_conn.Open()
        End If

        ' The source row count fixes how many times the reader is advanced below.
        Dim stringasql As String = "SELECT count(*) FROM Anagrafica"
        Dim objCmd5 As New System.Data.OleDb.OleDbCommand(stringasql, new_conn)
        Dim objReader5 As System.Data.OleDb.OleDbDataReader
        objReader5 = objCmd5.ExecuteReader

        objReader5.Read()
        Dim num As Integer = objReader5.Item(0)
        objReader5.Close()
        If num > 0 Then
            stringasql = "SELECT * FROM Anagrafica"
            Dim objCmd As New System.Data.OleDb.OleDbCommand(stringasql, new_conn)
            Dim objReader As System.Data.OleDb.OleDbDataReader
            objReader = objCmd.ExecuteReader
            For s = 0 To num - 1
                objReader.Read()
                Dim RS, cf, via, res, dom, pr, ck As String
                Dim giorno, mese, anno As Integer
                ' Source columns 1 to 6 are read by position. Doubling each apostrophe keeps a
                ' value such as a street name with an apostrophe valid inside the single-quoted
                ' literals of the INSERT.
                RS = objReader(1).ToString.Replace("'", "''")
                ck = objReader(2).ToString.Replace("'", "''")
                res = objReader(3).ToString.Replace("'", "''")
                pr = objReader(4).ToString.Replace("'", "''")
                via = objReader(5).ToString.Replace("'", "''")
                cf = objReader(6).ToString.Replace("'", "''")
                ' In the Italian fiscal code, offsets 6-7 hold the two-digit birth year, offset 8
                ' a month letter, and offsets 9-10 the birth day plus 40 for women. So giorno
                ' receives the year, mese the day and anno the month. A code shorter than 11
                ' characters or with non-digits there throws here, outside any Try, and the import
                ' stops after the rows already inserted.
                giorno = Int(cf.Substring(6, 2))
                mese = Int(cf.Substring(9, 2))
                ' A day value above 39 marks a woman: 50 becomes day 10 with Sesso DONNA, and
                ' anything lower gives UOMO.
                If mese > 39 Then
                    mese = mese - 40
                    dom = "DONNA"
                Else
                    dom = "UOMO"
                End If
                Dim vedi As String = cf.Substring(8, 1)
                ' The twelve letters A, B, C, D, E, H, L, M, P, R, S and T map to months 1 to 12;
                ' no case assigns anno for any other letter.
                Select Case vedi
                    Case "A"
                        anno = 1
                    Case "B"
                        anno = 2
                    Case "C"
                        anno = 3
                    Case "D"
                        anno = 4
                    Case "E"
                        anno = 5
                    Case "H"
                        anno = 6
                    Case "L"
                        anno = 7
                    Case "M"
                        anno = 8
                    Case "P"
                        anno = 9
                    Case "R"
                        anno = 10
                    Case "S"
                        anno = 11
                    Case "T"
                        anno = 12
                End Select
                Dim finitodavvero As String = ""
                Try
                    Dim sBufferDate As Date
                    ' The string is anno/mese/giorno, for example 12/10/85 for the characters
                    ' 85T50. TryParse reads it as month/day/year in the invariant culture. A value
                    ' that is invalid, such as 2/31/85, makes the row take today's date instead.
                    Dim todate As String = anno & "/" & mese & "/" & giorno

                    If DateTime.TryParse(todate, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, sBufferDate) = True Then
                        ' The checked string itself, not sBufferDate, goes into the Jet # date
                        ' literal, which also reads it as month/day/year.
                        finitodavvero = anno & "/" & mese & "/" & giorno

                    Else
                        ' A birth date the parse rejects is replaced by today's date in
                        ' month/day/year order.
                        finitodavvero = DateTime.Now.Month & "/" & DateTime.Now.Day & "/" & DateTime.Now.Year
                    End If

                Catch ex As Exception
                    finitodavvero = DateTime.Now.Month & "/" & DateTime.Now.Day & "/" & DateTime.Now.Year
                End Try
                ' Residence and domicile both receive the same city, street, province and source
                ' column 2 value, the latter in the Cap fields. The other text fields are empty
                ' strings, DataNascita is the derived date and Data is today's date.
                stringasql = "INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale,DataNascita,Sesso,ResCitta,ResVia,ResN,ResCap,ResStato,DomCitta,DomVia,DomN,DomCap,DomStato,Piva,Mail1,Mail2,Tel1,Tel2,Fax1,Fax2,Cell1,Cell2,Nota1,Nota2,Nota3,Nota4,Data,ResProvincia,DomProvincia) VALUES ('" & RS & "','','','" & cf & "',#" & finitodavvero & "#,'" & dom & "','" & res & "','" & via & "','','" & ck & "','','" & res & "','" & via & "','','" & ck & "','','','','','','','','','','','','','','',#" & Date.Now.Month & "/" & Date.Now.Day & "/" & Date.Now.Year & "#,'" & pr & "','" & pr & "')"
                Dim objCmd4 As New System.Data.OleDb.OleDbCommand(stringasql, objConnection)
                ' ExecuteScalar only runs the INSERT here. Each row is written on its own, so a
                ' failure midway leaves the earlier rows in the table.
                objCmd4.ExecuteScalar()
            Next s
            objReader.Close()
        End If
        End Using

    End Sub
End Class
