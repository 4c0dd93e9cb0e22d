' Loads the customer card. On form load it works out which customer to show and sets the date
' range to the current month. It then runs a fixed series of fillers that query the shared OleDb
' connection objConnection and write the results into combo boxes, grids and flag controls. Every
' filler reads the customer key from the ID field, so ID must be set before any of them runs. Most
' queries count first and then read: a COUNT(*) sizes a loop that calls Read exactly that many
' times on a second reader. Each method opens the connection if it is closed and leaves it open
' for the next one.
Imports MySql.Data.MySqlClient

Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Customer key used by every query in this class; it is assigned only in the Load handler.
    ''' </summary>
    Private ID As Integer

    ''' <summary>
    ''' The fillers run in a fixed order, and Modifiche is zeroed last, after every one of them has
    ''' written to the controls.
    ''' </summary>
    Private Sub SchedaCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    Dim scelta As String
    scelta = Principale.TextSchedaCli.Text
    ' The customer source comes from the text in Principale.TextSchedaCli. Any value other than
    ' "1" or "2" leaves ID at its existing value, which is 0 on a fresh instance.
    Select Case scelta
        Case "1"
            ' The key is taken from the first cell of the current row in the AnagraficaClienti
            ' grid, and only then is that form closed.
            ID = AnagraficaClienti.DataGridView1.Item(0, AnagraficaClienti.DataGridView1.CurrentRow.Index).Value()
            AnagraficaClienti.Close()

        Case "2"
            ' The text of the box is converted implicitly to the Integer field, so non-numeric
            ' text raises an error here.
            ID = Scadenzario.TextBox10.Text
    End Select

    TextBox35.Text = ID
        TextBox51.Text = ID
        ' The day/month/year string is converted with the current culture, so it yields the first
        ' of the month where the day comes first. For example, on 15 March 2024 it builds
        ' "01/3/2024".
        DateTimePicker2.Value = "01/" & DateTime.Today.Month & "/" & DateTime.Today.Year
        ' The end of the range is built from numeric parts, so no parsing is involved. In February
        ' 2024, DaysInMonth gives 29 and the picker shows 29 February 2024.
        DateTimePicker3.Value = New DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.DaysInMonth(DateTime.Today.Year, DateTime.Today.Month))
        ModuloFidelity()
        riempicampianagrafica()
        cotrolloprivacy()
        riempiservizi()
        rimpicomboora()
        riempiCOMBOabbonamenti()
        riempilistaappuntamenti()
        Mostra()
        riempiABBONAMENTI()
        controlloINSOLUTI()
        Modifiche = 0
    End Sub

    ''' <summary>
    ''' Shows or hides four controls together. The choice depends on two reads: Sblocco from the
    ''' DatiSoftware row with ID 0, then the number of Table19 rows with CODICE 'TF', CampoA1 'C'
    ''' and Note2 equal to that value with "X1X" appended.
    ''' </summary>
    Private Sub ModuloFidelity()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim strSQL As String = "SELECT Sblocco FROM DatiSoftware WHERE ID=0"
        Dim objCommand As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader()
        objReader.Read()
        ' The result of Read is not checked, so the row with ID 0 is expected to exist when
        ' Item(0) is taken.
        Dim chiave As String = objReader.Item(0)
        objReader.Close()

        strSQL = "SELECT Count(*) FROM Table19 WHERE (CODICE='TF' AND CampoA1='C') and Note2=?"
        Dim objCommand2 As New OleDb.OleDbCommand(strSQL, objConnection)
        objCommand2.Parameters.AddWithValue("@Note2", chiave & "X1X")
        Dim objReader2 As OleDb.OleDbDataReader = objCommand2.ExecuteReader()
        objReader2.Read()
        Dim ContaRecord As Integer = objReader2.Item(0)
        objReader2.Close()

        ' Exactly one matching Table19 row, or Sblocco equal to the fixed ten-character literal,
        ' shows the group. Two or more matches hide it, just as zero matches do.
        If ContaRecord = 1 Or chiave = "0000000000" Then
            PictureBox4.Visible = True
            Label36.Visible = True
            TextBox28.Visible = True
            Button5s.Visible = True
        Else
            PictureBox4.Visible = False
            Label36.Visible = False
            TextBox28.Visible = False
            Button5s.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Button11 is shown only when the customer has at least one Servito row whose Insoluto,
    ''' multiplied by -1, is positive, which means a negative Insoluto. For example, -20 gives 20
    ''' &gt; 0 and shows the button, while 0 or 15 do not.
    ''' </summary>
    Private Sub controlloINSOLUTI()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ' IDCliente is compared as quoted text here and in Abbonamenti. Scadenzario and Privacy
        ' compare their customer column with the bare number instead.
        Dim strSQL As String = "SELECT count(*) FROM Servito WHERE IDCliente='" & ID & "' AND (Insoluto*(-1))>0"
        Dim objCommand As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader()
        objReader.Read()
        Dim ContaRecord As Integer = objReader.Item(0)
        objReader.Close()

        If ContaRecord > 0 Then
            Button11.Visible = True
        Else
            Button11.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Fills two parallel combos from Pacchetti: ComboBox3 gets each description and ComboBox4 the
    ''' ID at the same index, so item n of one matches item n of the other. ComboBox1 always gets
    ''' the three action words, even when there are no packages.
    ''' </summary>
    Private Sub riempiCOMBOabbonamenti()
        ComboBox3.Items.Clear()
        ComboBox4.Items.Clear()
        ComboBox1.Items.Clear()

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim strSQL As String = "SELECT count(*) FROM Pacchetti"
        Dim objCommand3 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim objReader3 As OleDb.OleDbDataReader = objCommand3.ExecuteReader()
        objReader3.Read()
        Dim ContaRecord As Integer = objReader3.Item(0)
        objReader3.Close()

        If ContaRecord > 0 Then
            strSQL = "SELECT ID,Descrizione FROM Pacchetti"
            Dim objCommand4 As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim objReader4 As OleDb.OleDbDataReader = objCommand4.ExecuteReader()
            ' The loop runs exactly as many times as the count just read. With zero packages this
            ' block is skipped, ComboBox3 and ComboBox4 stay empty, and SelectedIndex 0 is never
            ' set on an empty list.
            For i = 0 To ContaRecord - 1
                objReader4.Read()
                ComboBox3.Items.Add(objReader4.Item(1).ToString)
                ComboBox4.Items.Add(objReader4.Item(0))
            Next
            objReader4.Close()
            ComboBox3.SelectedIndex = 0
            ComboBox4.SelectedIndex = 0
        End If
        ComboBox1.Items.Add("ASSEGNA")
        ComboBox1.Items.Add("CANCELLA")
        ComboBox1.Items.Add("RINNOVA")
        ComboBox1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' DataGridView2 is cleared first, so Riempilista2 always appends to an empty grid.
    ''' </summary>
    Private Sub riempiABBONAMENTI()
        DataGridView2.Rows.Clear()
        Riempilista2()
    End Sub
    ''' <summary>
    ''' Adds one row per customer subscription, newest first, for packages that still exist in
    ''' Pacchetti. Abbonamenti column 1 holds the package ID and column 3 the start date. Pacchetti
    ''' column 3 is the type, column 4 the length in months, and column 25 the value shown in the
    ''' last grid column. A subscription whose package is missing, or whose type is neither DURATA
    ''' nor QUANTITA, adds no row.
    ''' </summary>
    Private Sub Riempilista2()

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim strSQL As String = "SELECT count(*) FROM Abbonamenti WHERE IDCliente='" & ID & "'"
        Dim cmd0 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim reader0 As OleDb.OleDbDataReader = cmd0.ExecuteReader()
        reader0.Read()
        Dim Abbonamenti As Integer = reader0.Item(0)
        reader0.Close()

        If Abbonamenti > 0 Then
            strSQL = "SELECT * FROM Abbonamenti WHERE IDCliente='" & ID & "' ORDER BY DataInserimento DESC"
            Dim Idccommand As New OleDb.OleDbCommand(strSQL, objConnection)
            ' reader1 stays open through the whole loop while the per-package commands run on the
            ' same connection.
            Dim reader1 As OleDb.OleDbDataReader = Idccommand.ExecuteReader()
            Dim ContaRecord As Integer
            For i = 0 To Abbonamenti - 1
                reader1.Read()
                strSQL = "SELECT count(*) FROM Pacchetti WHERE ID=" & reader1.Item(1) & ""
                Dim Idccommand2 As New OleDb.OleDbCommand(strSQL, objConnection)
                Dim reader2 As OleDb.OleDbDataReader = Idccommand2.ExecuteReader()
                reader2.Read()
                ContaRecord = reader2.Item(0)
                reader2.Close()

                If ContaRecord > 0 Then
                    strSQL = "SELECT * FROM Pacchetti WHERE ID=" & reader1.Item(1) & ""
                    Dim Idccommand3 As New OleDb.OleDbCommand(strSQL, objConnection)
                    Dim reader3 As OleDb.OleDbDataReader = Idccommand3.ExecuteReader()
                    reader3.Read()
                    Dim dataIn As Date = reader1.Item(3)
                    ' The end date is the start plus the package's months. For example, a start of
                    ' 10 January with 6 months gives 10 July.
                    Dim dataOut As Date = dataIn.AddMonths(reader3.Item(4))

                    Select Case reader3.Item(3).ToString

                        Case "DURATA"
                            DataGridView2.Rows.Add(1)
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = reader1.Item(0)
                            DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = reader3.Item(1)
                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = reader3.Item(2)
                            DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = dataIn
                            DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = reader3.Item(25)
                            ' The row is green while today is before the end date and red from the
                            ' end date on. With the example above, 9 July is green and 10 July is
                            ' red.
                            If DateTime.Today.Date < dataOut Then
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor() = Color.Green
                            Else
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor() = Color.Red
                            End If


                        Case "QUANTITA"
                            ' Slot 0 of each array stays unused. Slots 1 to 5 hold the package's
                            ' five services (IDs in Contenuto, allowed quantities in Contenuto3)
                            ' and five products (IDs in Contenuto2, quantities in Contenuto4).
                            ' These are read from alternating Pacchetti columns 5 to 24.
                            Dim Contenuto(5) As String
                            Dim Contenuto2(5) As String
                            Dim Contenuto3(5) As Integer
                            Dim Contenuto4(5) As Integer
                            Dim contenuto5(5) As Integer
                            Dim contenuto6(5) As Integer
                            Dim controlloqta(10) As Integer
                            For x = 0 To 5
                                Contenuto(x) = 0
                                Contenuto2(x) = 0
                                Contenuto3(x) = 0
                                Contenuto4(x) = 0
                                contenuto5(x) = 0
                                contenuto6(x) = 0
                            Next
                            For y = 0 To 10
                                controlloqta(y) = 0
                            Next

                            Contenuto(1) = reader3.Item(5)
                            Contenuto(2) = reader3.Item(7)
                            Contenuto(3) = reader3.Item(9)
                            Contenuto(4) = reader3.Item(11)
                            Contenuto(5) = reader3.Item(13)
                            Contenuto2(1) = reader3.Item(15)
                            Contenuto2(2) = reader3.Item(17)
                            Contenuto2(3) = reader3.Item(19)
                            Contenuto2(4) = reader3.Item(21)
                            Contenuto2(5) = reader3.Item(23)

                            Contenuto3(1) = reader3.Item(6)
                            Contenuto3(2) = reader3.Item(8)
                            Contenuto3(3) = reader3.Item(10)
                            Contenuto3(4) = reader3.Item(12)
                            Contenuto3(5) = reader3.Item(14)
                            Contenuto4(1) = reader3.Item(16)
                            Contenuto4(2) = reader3.Item(18)
                            Contenuto4(3) = reader3.Item(20)
                            Contenuto4(4) = reader3.Item(22)
                            Contenuto4(5) = reader3.Item(24)


                            ' Counts usage records from the start date on: Data must be greater
                            ' than the day before dataIn, written as a #month/day/year# literal.
                            ' For example, a start of 10 January 2024 gives #1/9/2024#.
                            strSQL = "SELECT count(*) FROM StatisticheClienti WHERE (Data>#" & dataIn.AddDays(-1).Month & "/" & dataIn.AddDays(-1).Day & "/" &
                                dataIn.AddDays(-1).Year & "# AND IDPacchetto=? AND IDCliente=?)"
                            Dim Idccommand4 As New OleDb.OleDbCommand(strSQL, objConnection)
                            Idccommand4.Parameters.AddWithValue("@IDPacchetto", reader3.Item(0).ToString)
                            Idccommand4.Parameters.AddWithValue("@IDCliente", CStr(ID))
                            Dim reader4 As OleDb.OleDbDataReader = Idccommand4.ExecuteReader()
                            reader4.Read()
                            Dim ServiziTotali As Integer = reader4.Item(0)
                            reader4.Close()
                            Dim reader5 As OleDb.OleDbDataReader
                            Dim reader6 As OleDb.OleDbDataReader
                            ' Without any usage record, no quantities are summed and the row is
                            ' added in green directly.
                            If ServiziTotali > 0 Then
                                For primo = 1 To 5
                                    strSQL = "SELECT SUM(QTA) FROM StatisticheClienti WHERE Data>#" & dataIn.AddDays(-1).Month & "/" & dataIn.AddDays(-1).Day & "/" &
                                        dataIn.AddDays(-1).Year & "# AND IDServizio=? AND IDPacchetto=? AND IDCliente=?"
                                    Dim Idccommand5 As New OleDb.OleDbCommand(strSQL, objConnection)
                                    Idccommand5.Parameters.AddWithValue("@IDServizio", Contenuto(primo))
                                    Idccommand5.Parameters.AddWithValue("@IDPacchetto", reader3.Item(0).ToString)
                                    Idccommand5.Parameters.AddWithValue("@IDCliente", CStr(ID))
                                    reader5 = Idccommand5.ExecuteReader()
                                    reader5.Read()
                                    ' A SUM over no rows returns NULL, whose text is empty; in
                                    ' that case the used quantity stays 0.
                                    If reader5.Item(0).ToString = "" Then
                                    Else
                                        contenuto5(primo) = reader5.Item(0)
                                    End If
                                    reader5.Close()

                                    strSQL = "SELECT SUM(QTA) FROM StatisticheClienti WHERE Data>#" & dataIn.AddDays(-1).Month & "/" & dataIn.AddDays(-1).Day & "/" &
                                        dataIn.AddDays(-1).Year & "# AND IDProdotto=? AND IDPacchetto=? AND IDCliente=?"
                                    Dim Idccommand6 As New OleDb.OleDbCommand(strSQL, objConnection)
                                    Idccommand6.Parameters.AddWithValue("@IDProdotto", Contenuto2(primo))
                                    Idccommand6.Parameters.AddWithValue("@IDPacchetto", reader3.Item(0).ToString)
                                    Idccommand6.Parameters.AddWithValue("@IDCliente", CStr(ID))
                                    reader6 = Idccommand6.ExecuteReader()
                                    reader6.Read()
                                    If reader6.Item(0).ToString = "" Then
                                    Else
                                        contenuto6(primo) = reader6.Item(0)
                                    End If
                                    reader6.Close()
                                Next
                                ' A slot is marked 1 when the used quantity reaches or exceeds the
                                ' allowed one. Services use slots 1 to 5, products use slots 6 to
                                ' 10, and slot 0 is never marked. A slot with nothing allowed
                                ' counts as used up, because allowed 0 and used 0 gives a mark.
                                For j = 1 To 5
                                    If Contenuto3(j) > contenuto5(j) Then
                                        controlloqta(j) += 0
                                    ElseIf Contenuto3(j) < contenuto5(j) Or Contenuto3(j) = contenuto5(j) Then
                                        controlloqta(j) += 1
                                    End If
                                Next
                                For k = 1 To 5
                                    If Contenuto4(k) > contenuto6(k) Then
                                        controlloqta(k + 5) += 0
                                    ElseIf Contenuto4(k) < contenuto6(k) Or Contenuto4(k) = contenuto6(k) Then
                                        controlloqta(k + 5) += 1
                                    End If
                                Next
                                ' numero counts the used-up slots: all ten gives red, none gives
                                ' green, and anything in between gives blue. For example, take a
                                ' package with two services of 5 each and no other content, used 3
                                ' and 5 times. Its 8 empty slots plus the second service are
                                ' marked, so numero is 9 and the row is blue.
                                Dim numero As Integer = 0
                                For z = 0 To 10
                                    If controlloqta(z) = 1 Then
                                        numero += 1
                                    End If
                                Next
                                DataGridView2.Rows.Add(1)
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = reader1.Item(0)
                                DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = reader3.Item(1)
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = reader3.Item(2)
                                ' The DURATA branch stores the Date itself, but this column gets
                                ' day/month/year text without leading zeros, e.g. 5/3/2024.
                                DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = dataIn.Day & "/" & dataIn.Month & "/" & dataIn.Year
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = reader3.Item(25)
                                If numero = 10 Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor() = Color.Red
                                Else
                                    If numero = 0 Then
                                        DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor() = Color.Green
                                    Else
                                        DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor() = Color.Blue
                                    End If
                                End If
                            Else
                                DataGridView2.Rows.Add(1)
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor() = Color.Green
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = reader1.Item(0)
                                DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = reader3.Item(1)
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = reader3.Item(2)
                                DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = dataIn.Day & "/" & dataIn.Month & "/" & dataIn.Year
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = reader3.Item(25)
                            End If
                    End Select
                    ' reader3 is closed for every package that exists, whatever its type.
                    reader3.Close()
                End If
            Next
            reader1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns the current number of rows in Servizi. The function has no declared type, so the
    ''' Integer comes back as Object.
    ''' </summary>
    Public Function contaservizi()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim strSQL As String = "SELECT count(*) FROM Servizi"
        Dim objCommand As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader()
        objReader.Read()
        Dim ContaRecord As Integer = objReader.Item(0)
        objReader.Close()

        Return ContaRecord
    End Function
    ''' <summary>
    ''' Fills ComboBox5 with service descriptions and IDservizi with their IDs at the same index, so
    ''' item n of the combo maps to IDservizi(n). ComboBox5 is not cleared here, so that match holds
    ''' only when the combo starts empty. IDservizi must have room for as many entries as Servizi
    ''' has rows.
    ''' </summary>
    Private Sub riempiservizi()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim strSQL As String = "SELECT count(*) FROM Servizi"
        Dim objCommand As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader()
        objReader.Read()
        Dim ContaRecord As Integer = objReader.Item(0)
        objReader.Close()

        If ContaRecord > 0 Then
            For i = 0 To ContaRecord - 1
                ' Only the first ContaRecord entries are zeroed; entries past that keep whatever
                ' they held.
                IDservizi(i) = 0
            Next
            strSQL = "SELECT ID,Descrizione FROM Servizi"
            Dim objCommand2 As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim objReader2 As OleDb.OleDbDataReader = objCommand2.ExecuteReader()
            For i = 0 To ContaRecord - 1
                objReader2.Read()
                ComboBox5.Items.Add(objReader2.Item(1).ToString)
                IDservizi(i) = objReader2.Item(0)
            Next
            objReader2.Close()
        End If
    End Sub
    ''' <summary>
    ''' Offers the 24 whole hours from 0:00 to 23:00 without a leading zero, so the default "9:00"
    ''' has the same form as the list item. The default is applied through SelectedText rather than
    ''' through SelectedIndex.
    ''' </summary>
    Private Sub rimpicomboora()
        ComboBox2.Items.Clear()
        For i = 0 To 23
            ComboBox2.Items.Add(i & ":00")
        Next
        ComboBox2.SelectedText = "9:00"
    End Sub
    ''' <summary>
    ''' Lists the customer's Scadenzario entries in DataGridView4, ordered by Fatto and then
    ''' Datainserimento. Any runtime error jumps to errore, where reader1 is closed, a message is
    ''' shown and a line is appended to Error.log. A successful run also falls through to errore;
    ''' there Err.Number is 0, so only the reader check runs.
    ''' </summary>
    Private Sub riempilistaappuntamenti()
        On Error GoTo errore

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim strSQL As String = "SELECT count(*) FROM Scadenzario WHERE Cliente = " & ID & ""
        Dim reader1 As OleDb.OleDbDataReader = Nothing
        Dim cmd0 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim reader0 As OleDb.OleDbDataReader = cmd0.ExecuteReader()
        reader0.Read()
        Dim paz As Integer = reader0.Item(0)
        reader0.Close()

        If paz > 0 Then
            strSQL = "SELECT * FROM Scadenzario WHERE  Cliente = " & ID & " ORDER BY Fatto, Datainserimento ASC"
            Dim Idccommand As New OleDb.OleDbCommand(strSQL, objConnection)
            reader1 = Idccommand.ExecuteReader()
            For i = 0 To paz - 1
                reader1.Read()

                ' Rows are written at index i, which matches the new row only when the grid
                ' started empty. The grid is cleared here only when the customer has no entries.
                DataGridView4.Rows.Add(1)
                ' Column 10 goes through its text and back to Date, and the cell then shows it as
                ' day/month/year. For example, 3 April 2024 shows as 3/4/2024.
                Dim data As Date = reader1.Item(10).ToString
                DataGridView4.Item(0, i).Value = reader1.Item(0)

                DataGridView4.Item(1, i).Value = data.Day & "/" & data.Month & "/" & data.Year
                DataGridView4.Item(2, i).Value = reader1.Item(3).ToString
                DataGridView4.Item(3, i).Value = reader1.Item(13).ToString
                ' Columns 6 to 9 are joined into one cell with no separator.
                DataGridView4.Item(4, i).Value = reader1.Item(6).ToString & reader1.Item(7).ToString & reader1.Item(8).ToString & reader1.Item(9).ToString
                ' Column 11 equal to "S" colours cells 1 to 4 blue; any other value, including
                ' empty, colours them red. Column 0, which holds the key, keeps its default
                ' colour.
                If reader1.Item(11).ToString = "S" Then
                    DataGridView4.Item(1, DataGridView4.Rows.Count - 1).Style.ForeColor = Color.Blue
                    DataGridView4.Item(2, DataGridView4.Rows.Count - 1).Style.ForeColor = Color.Blue
                    DataGridView4.Item(3, DataGridView4.Rows.Count - 1).Style.ForeColor = Color.Blue
                    DataGridView4.Item(4, DataGridView4.Rows.Count - 1).Style.ForeColor = Color.Blue
                Else
                    DataGridView4.Item(1, DataGridView4.Rows.Count - 1).Style.ForeColor = Color.Red
                    DataGridView4.Item(2, DataGridView4.Rows.Count - 1).Style.ForeColor = Color.Red
                    DataGridView4.Item(3, DataGridView4.Rows.Count - 1).Style.ForeColor = Color.Red
                    DataGridView4.Item(4, DataGridView4.Rows.Count - 1).Style.ForeColor = Color.Red
                End If
            Next
            reader1.Close()
        Else
            DataGridView4.Rows.Clear()

        End If
errore:
        If reader1 IsNot Nothing AndAlso Not reader1.IsClosed Then reader1.Close()
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & Chr(13) & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each log line holds the day/month/year and "Ora:" hour:minute without zero padding,
            ' then the error number, Err.Erl, the form name and the description. AppendAllText
            ' creates the file in the program folder if it is absent.
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Shows whether any Privacy row exists for the customer: CheckBox11 is checked on green when
    ''' at least one does, and unchecked on red otherwise.
    ''' </summary>
    Private Sub cotrolloprivacy()
        Dim cmd = New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        cmd.Connection = objConnection
        Dim strSQL As String = "SELECT Count(*) FROM Privacy WHERE Cliente=" & ID & ""
        Dim cmd0 As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim reader0 As OleDb.OleDbDataReader = cmd0.ExecuteReader()
        reader0.Read()
        Dim paz As Integer = reader0.Item(0)
        reader0.Close()

        If paz > 0 Then
            CheckBox11.Checked = True
            CheckBox11.BackColor = Color.Green
        Else
            CheckBox11.Checked = False
            CheckBox11.BackColor = Color.Red
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
    End Sub
End Class
