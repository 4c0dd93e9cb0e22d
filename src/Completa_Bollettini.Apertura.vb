' Loads one customer's record into the form. AVVIA stores the customer ID in the ID field and sets
' the date pickers to the current month. It then calls a fixed sequence of fillers, which populate
' combo boxes, grids and indicator controls. The database fillers share objConnection: each opens
' it if it is closed and leaves it open. Most of them first run a COUNT(*) query and then read
' exactly that many rows from a second query. Riempilista2 gives each subscription row a status
' colour, based on elapsed time for DURATA packages and on usage against allowance for QUANTITA
' packages.
Imports System.IO
Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    Private Sub AVVIA(ByVal IDn As Integer)
        ' Every later query filters on the ID field, so it must be set before any of the fillers
        ' below run.
        ID = IDn
        TextBox35.Text = ID
        TextBox51.Text = ID
        ' The first day is built as a string such as "01/3/2024" for March 2024. Converting it to
        ' a Date depends on the current culture, which is expected to read it day first.
        DateTimePicker2.Value = "01/" & Date.Today.Month & "/" & Date.Today.Year
        ' DaysInMonth gives the last day of the current month, for example 29 for February 2024
        ' and 30 for April.
        DateTimePicker3.Value = New Date(Date.Today.Year, Date.Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))


        ' Fillers run in this order, and all of them read the ID set above. riempiABBONAMENTI
        ' clears its own grid before refilling, so it can be called again on its own.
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
        ' Modifiche is set to 0 only after every filler has run, so any value it picked up while
        ' the controls were being filled is discarded.
        Modifiche = 0
    End Sub
    ''' <summary>
    ''' Shows or hides four controls as a group. The decision uses the Sblocco value from the
    ''' DatiSoftware row with ID 0, which must exist because drr(0) is read without checking what
    ''' Read returned.
    ''' </summary>
    Private Sub ModuloFidelity()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sSQL As String
        sSQL = "SELECT Sblocco FROM DatiSoftware WHERE ID=0"
        Dim cmdOLD As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim drr As OleDb.OleDbDataReader
        drr = cmdOLD.ExecuteReader
        drr.Read()
        Dim codice As String = drr(0)
        drr.Close()

        ' The '?' placeholder is positional: OleDb binds parameters in the order they are added
        ' and ignores their names.
        sSQL = "SELECT Count(*) FROM Table19 WHERE (CODICE='TF' AND CampoA1='C') and Note2=?"

        Dim cmdOLD2 As New OleDb.OleDbCommand(sSQL, objConnection)
        cmdOLD2.Parameters.AddWithValue("?", codice & "X1X")
        Dim drr2 As OleDb.OleDbDataReader
        drr2 = cmdOLD2.ExecuteReader
        drr2.Read()
        Dim Controllo As Integer = drr2(0)
        drr2.Close()
        ' Shown only when exactly one Table19 row matches, so a count of 2 or more hides the
        ' controls just as 0 does. The fixed literal also shows them.
        If Controllo = 1 Or codice = "0000000000" Then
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
    ''' Shows Button11 only when the customer has at least one Servito row with a negative Insoluto.
    ''' For example, Insoluto -15 gives 15 &gt; 0 and is counted, while 0 or any positive value is
    ''' not.
    ''' </summary>
    Private Sub controlloINSOLUTI()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sSQL As String
        ' IDCliente is compared as quoted text here, so ID is concatenated inside quotes.
        sSQL = "SELECT count(*) FROM Servito WHERE IDCliente='" & ID & "' AND (Insoluto*(-1))>0"
        Dim cmdOLD As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim drr As OleDb.OleDbDataReader
        drr = cmdOLD.ExecuteReader
        drr.Read()
        Dim Insoluti As Integer = drr(0)
        drr.Close()
        If Insoluti > 0 Then
            Button11.Visible = True
        Else
            Button11.Visible = False

        End If

    End Sub
    ''' <summary>
    ''' ComboBox3 holds package descriptions and ComboBox4 holds their IDs at the same indexes.
    ''' Selecting index 0 in both keeps the two lists aligned. With no packages, both stay empty and
    ''' no selection is set.
    ''' </summary>
    Private Sub riempiCOMBOabbonamenti()
        ComboBox3.Items.Clear()
        ComboBox4.Items.Clear()
        ComboBox1.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sSQL As String
        sSQL = "SELECT count(*) FROM Pacchetti"
        Dim cmdOLD As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim drr As OleDb.OleDbDataReader
        drr = cmdOLD.ExecuteReader
        drr.Read()
        Dim Righe As Integer = drr(0)
        drr.Close()

        If Righe > 0 Then
            sSQL = "SELECT ID,Descrizione FROM Pacchetti"
            Dim cmdOLD1 As New OleDb.OleDbCommand(sSQL, objConnection)
            Dim drr1 As OleDb.OleDbDataReader
            drr1 = cmdOLD1.ExecuteReader

            ' Reads exactly the number of rows counted above. If Read finds fewer rows, drr1(1)
            ' throws.
            For i As Integer = 0 To Righe - 1
                drr1.Read()
                ComboBox3.Items.Add(drr1(1).ToString)
                ComboBox4.Items.Add(drr1(0))
            Next
            drr1.Close()
            ComboBox3.SelectedIndex = 0
            ComboBox4.SelectedIndex = 0
        End If
        ' ComboBox1 always gets these three actions, whether or not any packages exist.
        ComboBox1.Items.Add("ASSEGNA")
        ComboBox1.Items.Add("CANCELLA")
        ComboBox1.Items.Add("RINNOVA")
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The grid is cleared first so that calling this again does not duplicate rows.
    ''' </summary>
    Private Sub riempiABBONAMENTI()
        DataGridView2.Rows.Clear()

        Riempilista2()

    End Sub

    ''' <summary>
    ''' Adds one row to DataGridView2 for each of the customer's subscriptions, newest
    ''' DataInserimento first. In Abbonamenti, column 0 is the row's own ID, column 1 is the package
    ''' ID and column 3 is the start date.
    ''' </summary>
    Private Sub Riempilista2()

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sSQL As String
        sSQL = "SELECT count(*) FROM Abbonamenti WHERE IDCliente='" & ID & "'"
        Dim cmdOLD As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim drr As OleDb.OleDbDataReader
        drr = cmdOLD.ExecuteReader
        drr.Read()
        Dim Righe As Integer = drr(0)
        drr.Close()

        If Righe > 0 Then

            sSQL = "SELECT * FROM Abbonamenti WHERE IDCliente='" & ID & "' ORDER BY DataInserimento DESC"
            Dim cmdOLD1 As New OleDb.OleDbCommand(sSQL, objConnection)
            Dim drr1 As OleDb.OleDbDataReader
            drr1 = cmdOLD1.ExecuteReader
            Dim Controllo As Integer

            ' drr1 stays open while the nested package and statistics queries run on the same
            ' connection.
            For i As Integer = 0 To Righe - 1
                drr1.Read()
                sSQL = "SELECT count(*) FROM Pacchetti WHERE ID=" & drr1(1) & ""
                Dim cmdOLD2 As New OleDb.OleDbCommand(sSQL, objConnection)
                Dim drr2 As OleDb.OleDbDataReader
                drr2 = cmdOLD2.ExecuteReader
                drr2.Read()
                Controllo = drr2(0)
                drr2.Close()
                ' A subscription whose package ID no longer matches any Pacchetti row is skipped
                ' and adds no grid row.
                If Controllo > 0 Then
                    sSQL = "SELECT * FROM Pacchetti WHERE ID=" & drr1(1) & ""
                    Dim cmdOLD3 As New OleDb.OleDbCommand(sSQL, objConnection)
                    Dim drr3 As OleDb.OleDbDataReader
                    drr3 = cmdOLD3.ExecuteReader
                    drr3.Read()
                    Dim data As Date = drr1(3)
                    ' Package column 4 is a length in months. For example, a start of 15 January
                    ' plus 3 months ends on 15 April.
                    Dim dataFine As Date = data.AddMonths(drr3(4))
                    ' Package column 3 selects the type. Any value other than DURATA or QUANTITA
                    ' adds no row.
                    Select Case drr3(3).ToString
                        Case "DURATA"
                            DataGridView2.Rows.Add(1)
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = drr1(0)
                            DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = drr3(1)
                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = drr3(2)
                            ' DURATA rows store the Date itself in column 3, while QUANTITA rows
                            ' store a day/month/year string.
                            DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = data
                            DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = drr3(25)
                            ' Green while today is strictly before the end date; red from the end
                            ' date onward.
                            If Date.Today.Date < dataFine Then
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor = Color.Green
                            Else
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor = Color.Red
                            End If

                        Case "QUANTITA"
                            ' Index 0 of every array stays unused. Slots 1 to 5 hold the package's
                            ' five service and five product entries. EsitoRilievi uses 1 to 5 for
                            ' services and 6 to 10 for products.
                            Dim ServArr(5) As String
                            Dim proArr(5) As String
                            Dim QuantitaServArr(5) As Integer
                            Dim QuantitaProArr(5) As Integer
                            Dim ServRilievi(5) As Integer
                            Dim ProRilievi(5) As Integer
                            Dim EsitoRilievi(10) As Integer

                            For e As Integer = 0 To 5
                                ServArr(e) = 0
                                proArr(e) = 0
                                QuantitaServArr(e) = 0
                                QuantitaProArr(e) = 0
                                ServRilievi(e) = 0
                                ProRilievi(e) = 0
                            Next
                            For e As Integer = 0 To 10
                                EsitoRilievi(e) = 0
                            Next
                            ' Package columns 5 to 14 are service ID and allowed quantity pairs,
                            ' and columns 15 to 24 are product ID and quantity pairs, read into
                            ' slots 1 to 5 in order.
                            ServArr(1) = drr3(5)
                            ServArr(2) = drr3(7)
                            ServArr(3) = drr3(9)
                            ServArr(4) = drr3(11)
                            ServArr(5) = drr3(13)

                            proArr(1) = drr3(15)
                            proArr(2) = drr3(17)
                            proArr(3) = drr3(19)
                            proArr(4) = drr3(21)
                            proArr(5) = drr3(23)

                            QuantitaServArr(1) = drr3(6)
                            QuantitaServArr(2) = drr3(8)
                            QuantitaServArr(3) = drr3(10)
                            QuantitaServArr(4) = drr3(12)
                            QuantitaServArr(5) = drr3(14)

                            QuantitaProArr(1) = drr3(16)
                            QuantitaProArr(2) = drr3(18)
                            QuantitaProArr(3) = drr3(20)
                            QuantitaProArr(4) = drr3(22)
                            QuantitaProArr(5) = drr3(24)


                            ' Access reads #...# literals as month/day/year. Filtering Data after
                            ' the day before the start keeps records from the start date on. For
                            ' example, a 5 March 2024 start gives #3/4/2024#.
                            sSQL = "SELECT count(*) FROM StatisticheClienti WHERE (Data>#" & data.AddDays(-1).Month & "/" & data.AddDays(-1).Day & "/" & data.AddDays(-1).Year & "# AND IDPacchetto=? AND IDCliente=?)"
                            Dim cmdOLD35 As New OleDb.OleDbCommand(sSQL, objConnection)
                            cmdOLD35.Parameters.AddWithValue("?", drr3(0).ToString)
                            cmdOLD35.Parameters.AddWithValue("?", CStr(ID))
                            Dim drr35 As OleDb.OleDbDataReader
                            drr35 = cmdOLD35.ExecuteReader
                            drr35.Read()
                            Controllo = drr35(0)
                            drr35.Close()
                            ' With no usage recorded since the start, the else branch adds the row
                            ' in green without summing anything.
                            If Controllo > 0 Then

                                For p As Integer = 1 To 5
                                    sSQL = "SELECT SUM(QTA) FROM StatisticheClienti WHERE Data>#" & data.AddDays(-1).Month & "/" & data.AddDays(-1).Day & "/" & data.AddDays(-1).Year & "# AND IDServizio=? AND IDPacchetto=? AND IDCliente=?"
                                    Dim cmdOLD4 As New OleDb.OleDbCommand(sSQL, objConnection)
                                    cmdOLD4.Parameters.AddWithValue("?", ServArr(p))
                                    cmdOLD4.Parameters.AddWithValue("?", drr3(0).ToString)
                                    cmdOLD4.Parameters.AddWithValue("?", CStr(ID))
                                    Dim drr4 As OleDb.OleDbDataReader
                                    drr4 = cmdOLD4.ExecuteReader
                                    drr4.Read()

                                    ' SUM returns NULL when no row matches, and its ToString is
                                    ' empty, so the slot keeps its 0.
                                    If drr4(0).ToString <> "" Then ServRilievi(p) = drr4(0)
                                    drr4.Close()
                                    sSQL = "SELECT SUM(QTA) FROM StatisticheClienti WHERE Data>#" & data.AddDays(-1).Month & "/" & data.AddDays(-1).Day & "/" & data.AddDays(-1).Year & "# AND IDProdotto=? AND IDPacchetto=? AND IDCliente=?"
                                    Dim cmdOLD5 As New OleDb.OleDbCommand(sSQL, objConnection)
                                    cmdOLD5.Parameters.AddWithValue("?", proArr(p))
                                    cmdOLD5.Parameters.AddWithValue("?", drr3(0).ToString)
                                    cmdOLD5.Parameters.AddWithValue("?", CStr(ID))
                                    Dim drr5 As OleDb.OleDbDataReader
                                    drr5 = cmdOLD5.ExecuteReader
                                    drr5.Read()
                                    If drr5(0).ToString <> "" Then ProRilievi(p) = drr5(0)
                                    drr5.Close()
                                Next
                                For p As Integer = 1 To 5
                                    ' A slot scores 1 once usage reaches or exceeds its allowance,
                                    ' and 0 while usage is still below it. A slot with allowance 0
                                    ' therefore scores 1 even with no usage.
                                    If QuantitaServArr(p) > ServRilievi(p) Then
                                        EsitoRilievi(p) += 0
                                    ElseIf QuantitaServArr(p) < ServRilievi(p) Or QuantitaServArr(p) = ServRilievi(p) Then
                                        EsitoRilievi(p) += 1
                                    End If

                                Next
                                For p As Integer = 1 To 5
                                    If QuantitaProArr(p) > ProRilievi(p) Then
                                        EsitoRilievi(p + 5) += 0
                                    ElseIf QuantitaProArr(p) < ProRilievi(p) Or QuantitaProArr(p) = ProRilievi(p) Then
                                        EsitoRilievi(p + 5) += 1
                                    End If

                                Next
                                ' Counts exhausted slots out of the ten. For example, services
                                ' allowing 10 and 10 with usage 10 and 3, plus eight slots of
                                ' allowance 0, gives 1 + 0 + 8 = 9.
                                Dim EsitoRrilievisigola As Integer = 0
                                For p As Integer = 0 To 10
                                    If EsitoRilievi(p) = 1 Then EsitoRrilievisigola += 1
                                Next
                                DataGridView2.Rows.Add(1)
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = drr1(0)
                                DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = drr3(1)
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = drr3(2)
                                DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = data.Day & "/" & data.Month & "/" & data.Year
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = drr3(25)
                                ' All ten exhausted gives red, none gives green, and anything in
                                ' between, like the 9 above, gives blue.
                                If EsitoRrilievisigola = 10 Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor = Color.Red
                                ElseIf EsitoRrilievisigola = 0 Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor = Color.Green
                                Else
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor = Color.Blue
                                End If

                            Else
                                DataGridView2.Rows.Add(1)
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Style.ForeColor = Color.Green
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = drr1(0)
                                DataGridView2.Item(1, DataGridView2.RowCount - 1).Value = drr3(1)
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = drr3(2)
                                DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = data.Day & "/" & data.Month & "/" & data.Year
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = drr3(25)
                            End If


                    End Select
                    ' drr3 is closed only after the Select Case, so it stays open while the
                    ' StatisticheClienti queries above run.
                    drr3.Close()
                End If
            Next
            drr1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns the Servizi row count boxed as Object. It is the same count that riempiservizi
    ''' computes.
    ''' </summary>
    Public Function contaservizi() As Object
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sSQL As String
        sSQL = "SELECT count(*) FROM Servizi"
        Dim cmdOLD0 As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim drr0 As OleDb.OleDbDataReader
        drr0 = cmdOLD0.ExecuteReader
        drr0.Read()

        Dim Righe As Integer = drr0(0)
        drr0.Close()
        Return Righe
    End Function
    ''' <summary>
    ''' Fills ComboBox5 with service descriptions and IDservizi with their IDs, aligned by index.
    ''' IDservizi must have at least as many slots as Servizi has rows.
    ''' </summary>
    Private Sub riempiservizi()


        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sSQL As String
        sSQL = "SELECT count(*) FROM Servizi"
        Dim cmdOLD0 As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim drr0 As OleDb.OleDbDataReader
        drr0 = cmdOLD0.ExecuteReader
        drr0.Read()

        Dim Righe As Integer = drr0(0)
        drr0.Close()


        If Righe > 0 Then

            ' Zeroes the first Righe slots before they are overwritten with IDs below.
            For i As Integer = 0 To Righe - 1
                IDservizi(i) = 0
            Next

            sSQL = "SELECT ID,Descrizione FROM Servizi"
            Dim cmdOLD1 As New OleDb.OleDbCommand(sSQL, objConnection)
            Dim drr1 As OleDb.OleDbDataReader
            drr1 = cmdOLD1.ExecuteReader

            For i As Integer = 0 To Righe - 1
                drr1.Read()
                ' ComboBox5 is appended to without being cleared, so index i matches IDservizi(i)
                ' only when ComboBox5 starts empty.
                ComboBox5.Items.Add(drr1(1).ToString)

                IDservizi(i) = drr1(0)
            Next
            drr1.Close()


        End If

    End Sub

    ''' <summary>
    ''' Lists 24 hours, from "0:00" to "23:00".
    ''' </summary>
    Private Sub rimpicomboora()
        ComboBox2.Items.Clear()
        For i = 0 To 23
            ComboBox2.Items.Add(i & ":00")

        Next
        ' Sets the edit text to "9:00" rather than choosing a list item by index.
        ComboBox2.SelectedText = "9:00"
    End Sub
    ''' <summary>
    ''' Lists the customer's Scadenzario entries in DataGridView4, ordered by Fatto and then
    ''' Datainserimento. Any runtime error jumps to ErrorDescription.
    ''' </summary>
    Private Sub riempilistaappuntamenti()
        On Error GoTo ErrorDescription
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sSQL As String
        Dim drr As OleDb.OleDbDataReader = Nothing
        ' The WHERE clause comes entirely from StringaScadenzario(ID), and the same text is reused
        ' in the row query so that the count and the rows agree.
        sSQL = "SELECT count(*) FROM Scadenzario WHERE " & StringaScadenzario(ID) & ""
        Dim cmdOLD1 As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim drr1 As OleDb.OleDbDataReader
        drr1 = cmdOLD1.ExecuteReader
        drr1.Read()

        Dim Controllo As Integer = drr1(0)
        drr1.Close()

        If Controllo > 0 Then

            sSQL = "SELECT * FROM Scadenzario WHERE  " & StringaScadenzario(ID) & " ORDER BY Fatto, Datainserimento ASC"
            Dim cmdOLD As New OleDb.OleDbCommand(sSQL, objConnection)
            drr = cmdOLD.ExecuteReader
            ' Values go to row i, while colours go to the last row. The two match only when
            ' DataGridView4 is empty on entry.
            For i As Integer = 0 To Controllo - 1
                drr.Read()
                DataGridView4.Rows.Add(1)

                ' Column 10 is turned into a string and then converted to a Date, so a value that
                ' cannot be parsed raises an error and goes to the handler.
                Dim data As Date = drr(10).ToString
                DataGridView4.Item(0, i).Value = drr(0)
                DataGridView4.Item(1, i).Value = data.Day & "/" & data.Month & "/" & data.Year
                DataGridView4.Item(2, i).Value = drr(3).ToString
                DataGridView4.Item(3, i).Value = drr(13).ToString
                ' Columns 6 to 9 are joined with no separator.
                DataGridView4.Item(4, i).Value = drr(6).ToString & drr(7).ToString & drr(8).ToString & drr(9).ToString

                ' A column 11 value of "S" colours the row blue. Any other value, including an
                ' empty one, colours it red.
                If drr(11).ToString = "S" Then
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
            drr.Close()
        Else
            ' The grid is cleared only when the count is 0. Otherwise rows are added to whatever
            ' it already holds.
            DataGridView4.Rows.Clear()
        End If
        Exit Sub
ErrorDescription:
        ' Closes the reader if the error happened while it was open, so the shared connection is
        ' not left with an open reader.
        If drr IsNot Nothing AndAlso Not drr.IsClosed Then drr.Close()
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
        'La procedura di gestione errori scrive i dettagli dell'errore
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub
    ''' <summary>
    ''' Ticks CheckBox11 on a green background when at least one Privacy row exists for the
    ''' customer, and unticks it on red otherwise.
    ''' </summary>
    Private Sub cotrolloprivacy()
        Dim cmdPriv As New OleDb.OleDbCommand

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        cmdPriv.Connection = objConnection

        Dim sSQL As String

        ' Cliente is compared without quotes, unlike the text IDCliente comparisons in the other
        ' queries.
        sSQL = "SELECT Count(*) FROM Privacy WHERE Cliente=" & ID & ""

        Dim cmdOLD2 As New OleDb.OleDbCommand(sSQL, objConnection)
        Dim drr2 As OleDb.OleDbDataReader
        drr2 = cmdOLD2.ExecuteReader()
        drr2.Read()
        Dim contapriv As Integer = drr2(0)
        drr2.Close()
        If contapriv > 0 Then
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
