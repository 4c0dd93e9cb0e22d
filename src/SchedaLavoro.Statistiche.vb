' Runs the waiting list of a work-sheet form backed by a Jet database over OLE DB. The combo boxes
' are filled with services, products, operators, VAT rates and payment types. A client search
' fills DataGridView2, and a picked client can be added to the waiting list in DataGridView3, with
' each addition and removal logged in Operazioni. Selecting a waiting client fills six statistics
' boxes from Servito, StatisticheClienti and the lookup tables. Two fields carry state between
' steps: CLIENTElista2 passes the client picked in the search grid to Button1, and CLIENTElista3
' passes the waiting client to every statistics query. All queries share objConnection, which each
' method opens if it is closed and leaves open for the next call.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Partial Public Class SchedaLavoro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ID of the client last clicked in DataGridView2. Button1 uses it for the duplicate check and
    ''' writes it into column 0 of the new waiting-list row.
    ''' </summary>
    Private CLIENTElista2 As Integer
    ''' <summary>
    ''' ID of the client selected in DataGridView3. Every statistics query filters on it, so it must
    ''' be set before RiempiStatistiche runs.
    ''' </summary>
    Private CLIENTElista3 As Integer
    ''' <summary>
    ''' Each ID array starts with one slot and is resized by its fill method to upper bound equal to
    ''' the row count. Index i then matches combo item i, and slot 0 matches "Nessuno".
    ''' </summary>
    Private IDServizi(0) As Integer
    Private IDProdotti(0) As Integer
    Private IDOperatori(0) As Integer
    Private Contanti As Double
    Private Carta As Double
    Private Assegni As Double
    ''' <summary>
    ''' The database path is read from Principale.TextBox5 when the form instance is created, so
    ''' later edits to that box do not retarget this connection.
    ''' </summary>
    Private objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Added to the VAT combo as a number rather than a percent string, so the fourth entry is
    ''' formatted differently from the three fixed ones.
    ''' </summary>
    Private IVA2021 As Integer

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Each helper clears its combo before adding items, so calling this again rebuilds the lists
    ''' instead of appending to them.
    ''' </summary>
    Private Sub RiempiCombo()
        RiempoComboServizi()
        RiempoComboProdotti()
        RiempoComboOperatore()
        RiempiIVA()
        RiempiPagamenti()
    End Sub

    ''' <summary>
    ''' Index 0, "Contanti", is the default payment choice.
    ''' </summary>
    Private Sub RiempiPagamenti()
        ComboBox5.Items.Clear()
        ComboBox5.Items.Add("Contanti")
        ComboBox5.Items.Add("Carta")
        ComboBox5.Items.Add("Assegni")
        ComboBox5.SelectedIndex = 0
    End Sub

    Private Sub RiempiIVA()
        ComboBox4.Items.Clear()
        ComboBox4.Items.Add("Esente")
        ComboBox4.Items.Add("4%")
        ComboBox4.Items.Add("10%")
        ComboBox4.Items.Add(IVA2021)
        ComboBox4.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Loads in two passes: the row count is read first so the ID array can be sized before the
    ''' reader loop, which then reads exactly that many rows. For example, 3 services give IDServizi
    ''' an upper bound of 3, and the combo holds "Nessuno" plus 3 descriptions.
    ''' </summary>
    Private Sub RiempoComboServizi()
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("Nessuno")
        ' Slot 0 pairs with the "Nessuno" item and slot i holds the ID of combo item i.
        IDServizi(0) = 0
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM Servizi "
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        Dim count As Integer = CInt(readerCount(0))
        readerCount.Close()
        ' ReDim Preserve keeps the zero in slot 0 while growing the array.
        ReDim Preserve IDServizi(count)
        If count > 0 Then
            sql = "SELECT ID,Descrizione FROM Servizi "
            Dim cmd As New OleDbCommand(sql, objConnection)
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            For i As Integer = 1 To count
                reader.Read()
                ComboBox1.Items.Add(reader(1))
                IDServizi(i) = CInt(reader(0))
            Next
            reader.Close()
        End If
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Uses the same two-pass pattern as the services combo, limited to Table20 rows with
    ''' CampoN2=1. The ID kept for each item is CODICE, and the text shown is CampoA3.
    ''' </summary>
    Private Sub RiempoComboProdotti()
        ComboBox2.Items.Clear()
        ComboBox2.Items.Add("Nessuno")
        IDProdotti(0) = 0
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM Table20 WHERE CampoN2=1"
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        Dim count As Integer = CInt(readerCount(0))
        readerCount.Close()
        ReDim Preserve IDProdotti(count)
        If count > 0 Then
            sql = "SELECT CODICE,CampoA3 FROM Table20 WHERE CampoN2=1"
            Dim cmd As New OleDbCommand(sql, objConnection)
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            For i As Integer = 1 To count
                reader.Read()
                ComboBox2.Items.Add(reader(1))
                IDProdotti(i) = CInt(reader(0))
            Next
            reader.Close()
        End If
        ComboBox2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Uses the same pattern for operators. Each item shows Cognome and Nome joined by a space,
    ''' while IDOperatori holds the matching ID at the same index.
    ''' </summary>
    Private Sub RiempoComboOperatore()
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add("Nessuno")
        IDOperatori(0) = 0
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM Dipendenti "
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        Dim count As Integer = CInt(readerCount(0))
        readerCount.Close()
        ReDim Preserve IDOperatori(count)
        If count > 0 Then
            sql = "SELECT ID,Cognome,Nome FROM Dipendenti "
            Dim cmd As New OleDbCommand(sql, objConnection)
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            For i As Integer = 1 To count
                reader.Read()
                ComboBox3.Items.Add(reader(1) & " " & reader(2))
                IDOperatori(i) = CInt(reader(0))
            Next
            reader.Close()
        End If
        ComboBox3.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills the search grid with clients whose surname or name contains the text in TextBox14.
    ''' When CheckBox3 is unchecked, apertura and filtro wrap the name test in another pair of
    ''' parentheses and add the exclusion, giving "( ( Cognome LIKE ? OR Nome LIKE ?) AND
    ''' RagioneSociale&lt;&gt;'Cliente Occasionale')".
    ''' </summary>
    Private Sub CaricaClienti()
        Dim count As Integer
        Dim filtro As String = ""
        Dim apertura As String = ""
        DataGridView2.Rows.Clear()
        If CheckBox3.Checked Then
            filtro = ""
            apertura = ""
        Else
            filtro = " AND RagioneSociale<>'Cliente Occasionale')"
            apertura = " ( "
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' OLE DB binds "?" placeholders by position, so the two parameters must be added in
        ' placeholder order. The % wildcards turn both tests into substring matches, so an empty
        ' box matches every non-null name.
        Dim sql As Object = "SELECT Count(*) FROM Anagrafica WHERE " & apertura & "( Cognome LIKE ? OR Nome LIKE ?)" & filtro
        Dim cmdCount As New OleDbCommand(CStr(sql), objConnection)
        cmdCount.Parameters.AddWithValue("?", "%" & TextBox14.Text & "%")
        cmdCount.Parameters.AddWithValue("?", "%" & TextBox14.Text & "%")
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        count = CInt(readerCount(0))
        readerCount.Close()
        If count > 0 Then
            ' Rows are pre-created from the count, and the loop fills exactly that many in
            ' surname-then-name order.
            DataGridView2.Rows.Add(count)
            sql = "SELECT * FROM Anagrafica WHERE " & apertura & "( Cognome LIKE ? OR Nome LIKE ?) " & filtro & " ORDER BY Cognome,Nome"
            Dim cmd As New OleDbCommand(CStr(sql), objConnection)
            cmd.Parameters.AddWithValue("?", "%" & TextBox14.Text & "%")
            cmd.Parameters.AddWithValue("?", "%" & TextBox14.Text & "%")
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            For i As Integer = 0 To count - 1
                reader.Read()
                ' Column 0 keeps the record's first field, which the click handler reads back as
                ' the client ID. Column 1 shows the third and fourth fields joined by a space.
                DataGridView2.Rows(i).Cells(0).Value = reader(0)
                DataGridView2.Rows(i).Cells(1).Value = reader(2).ToString() & " " & reader(3).ToString()
            Next
            reader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked row's display name into TextBox1 and its ID into CLIENTElista2, ready for
    ''' Button1.
    ''' </summary>
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If DataGridView2.CurrentRow.Index <> DataGridView2.RowCount Then
            TextBox1.Text = DataGridView2.CurrentRow.Cells(1).Value.ToString()
            CLIENTElista2 = CInt(DataGridView2.CurrentRow.Cells(0).Value)
        End If
    End Sub

    ''' <summary>
    ''' Adds the picked client to the waiting list. If a row with the same ID already sits in column
    ''' 0, it returns silently without adding or logging.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If DataGridView3.RowCount > 0 Then
            For i As Integer = 0 To DataGridView3.RowCount - 1
                If DataGridView3(0, i).Value = CLIENTElista2 Then
                    Exit Sub
                End If
            Next
        End If
        ' An empty TextBox1 means nothing has been picked from the search grid yet.
        If TextBox1.Text <> "" Then
            DataGridView3.Rows.Add(1)
            DataGridView3(0, DataGridView3.RowCount - 1).Value = CLIENTElista2
            DataGridView3(1, DataGridView3.RowCount - 1).Value = TextBox1.Text
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim utente As String = My.Forms.Principale.TextBox6.Text
            ' Date and time are concatenated into the SQL as text, while the message and user are
            ' bound as parameters. The time has no zero padding, so 9 hours and 5 minutes is
            ' stored as "9:5".
            Dim sql As Object = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & CStr(Now.Date) & "','" & CStr(Now.Hour) & ":" & CStr(Now.Minute) & "',?,?);"
            Dim cmdLog As New OleDbCommand(CStr(sql), objConnection)
            cmdLog.Parameters.AddWithValue("?", "Messo in attesa il cliente " & TextBox1.Text)
            cmdLog.Parameters.AddWithValue("?", utente)
            ' ExecuteScalar only runs the INSERT; its return value is ignored.
            cmdLog.ExecuteScalar()
        Else
            MsgBox("Selezionare un cliente.", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Selecting a waiting-list row makes it the current client: the name goes to TextBox8, the ID
    ''' to CLIENTElista3, and then all statistics are recomputed.
    ''' </summary>
    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        If DataGridView3.RowCount > 0 AndAlso DataGridView3.CurrentRow.Index <> DataGridView3.RowCount Then
            TextBox8.Text = DataGridView3.CurrentRow.Cells(1).Value.ToString()
            CLIENTElista3 = CInt(DataGridView3.CurrentRow.Cells(0).Value)
            RiempiStatistiche()
        End If
    End Sub

    ''' <summary>
    ''' Each helper reads CLIENTElista3 and writes its own box, from TextBox2 for ClienteDal through
    ''' TextBox7 for Insoluti.
    ''' </summary>
    Private Sub RiempiStatistiche()
        ClienteDal()
        UltimaVenuta()
        ServizioPiuRichiesto()
        ProdottoPiuRichiesto()
        OperatorePiuRichiesto()
        Insoluti()
    End Sub

    ''' <summary>
    ''' Shows the sum of the non-zero Insoluto amounts for the current client, or "Nessun Insoluto"
    ''' when there are none. The count query runs first so the SUM is only read when rows exist.
    ''' </summary>
    Private Sub Insoluti()
        Dim sql As String
        Dim count As Integer
        Dim suffisso As String = ""
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' IDCliente is compared as a quoted string here and in the other Servito and
        ' StatisticheClienti queries, while Anagrafica's ID is compared unquoted.
        sql = "SELECT count(*) FROM Servito WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND Insoluto<>0"
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        count = CInt(readerCount(0))
        readerCount.Close()
        If count > 0 Then
            sql = "SELECT SUM(Insoluto) FROM Servito WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND Insoluto<>0"
            Dim cmd As New OleDbCommand(sql, objConnection)
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            reader.Read()
            Dim totale As String = reader(0).ToString()
            ' Pads the total to two decimals by looking at the comma. "12,5" has its comma two
            ' characters from the end and becomes "€ 12,50"; "12" has no comma and becomes "€
            ' 12,00"; "12,50" is left unchanged.
            If UBound(Split(totale, ","), 1) = 1 Then
                If totale.LastIndexOf(",") = totale.Length - 2 Then
                    suffisso = "0"
                ElseIf totale.LastIndexOf(",") = totale.Length - 1 Then
                    suffisso = "00"
                Else
                    suffisso = ""
                End If
            Else
                suffisso = ",00"
            End If
            TextBox7.Text = "€ " & totale & suffisso
            reader.Close()
        Else
            TextBox7.Text = "Nessun Insoluto"
        End If
    End Sub

    ''' <summary>
    ''' Finds the operator with the highest total QTA for the current client. It counts the distinct
    ''' non-empty operator IDs, sums QTA for each with a separate query while the ID reader stays
    ''' open, picks the largest, then looks up the name in Dipendenti.
    ''' </summary>
    Private Sub OperatorePiuRichiesto()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM (Select distinct(IDOperatore) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDOperatore<>'')"
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        Dim count As Integer = CInt(readerCount(0))
        readerCount.Close()
        If count > 0 Then
            ' Declared with upper bound count, which is one slot more than the loop fills; the
            ' last slot stays Nothing and is never read.
            Dim ids(count) As String
            Dim quantita(count) As String
            sql = "SELECT distinct(IDOperatore) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDOperatore<>''"
            Dim cmdIds As New OleDbCommand(sql, objConnection)
            Dim readerIds As OleDbDataReader = cmdIds.ExecuteReader()
            Dim massimo, indice, trovati As Integer
            For i As Integer = 0 To count - 1
                readerIds.Read()
                ids(i) = readerIds(0).ToString()
                sql = "SELECT SUM(QTA) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDOperatore='" & ids(i) & "'"
                Dim cmdSum As New OleDbCommand(sql, objConnection)
                Dim readerSum As OleDbDataReader = cmdSum.ExecuteReader()
                readerSum.Read()
                quantita(i) = CStr(readerSum(0))
                readerSum.Close()
            Next
            readerIds.Close()
            massimo = 0
            indice = 0
            ' The strict greater-than keeps the first ID reached on a tie. For example, sums 3, 5,
            ' 5 give indice 1 and massimo 5. If no sum is above zero, indice and massimo both stay
            ' 0.
            For i As Integer = 0 To count - 1
                If CDbl(quantita(i)) > massimo Then
                    ' CInt rounds a fractional sum to an integer using banker's rounding, so 2.5
                    ' is shown as 2.
                    massimo = CInt(quantita(i))
                    indice = i
                End If
            Next
            ' The ID is inserted unquoted, so it is read as a number. A zero count means no
            ' Dipendenti row has that ID, and the box reports the operator as removed.
            sql = "SELECT count(*) FROM Dipendenti WHERE ID=" & ids(indice)
            Dim cmdCheck As New OleDbCommand(sql, objConnection)
            Dim readerCheck As OleDbDataReader = cmdCheck.ExecuteReader()
            readerCheck.Read()
            trovati = CInt(readerCheck(0))
            readerCheck.Close()
            If trovati > 0 Then
                sql = "SELECT Cognome,Nome FROM Dipendenti WHERE ID=" & ids(indice)
                Dim cmdNome As New OleDbCommand(sql, objConnection)
                Dim readerNome As OleDbDataReader = cmdNome.ExecuteReader()
                readerNome.Read()
                ' The result reads as surname, name, then "N°" and the winning quantity.
                TextBox6.Text = readerNome(0).ToString() & " " & readerNome(1).ToString() & " N°" & CStr(massimo)
                readerNome.Close()
                readerIds.Close()
            Else
                TextBox6.Text = "Operatore rimosso."
            End If
        Else
            TextBox6.Text = "Nessuno"
        End If
    End Sub

    ''' <summary>
    ''' Follows the same procedure as OperatorePiuRichiesto, applied to IDServizio and the Servizi
    ''' table. It writes the description and quantity to TextBox4.
    ''' </summary>
    Private Sub ServizioPiuRichiesto()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM (Select distinct(IDServizio) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDServizio<>'')"
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        Dim count As Integer = CInt(readerCount(0))
        readerCount.Close()
        If count > 0 Then
            Dim ids(count) As String
            Dim quantita(count) As String
            sql = "SELECT distinct(IDServizio) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDServizio<>''"
            Dim cmdIds As New OleDbCommand(sql, objConnection)
            Dim readerIds As OleDbDataReader = cmdIds.ExecuteReader()
            Dim massimo, indice, trovati As Integer
            For i As Integer = 0 To count - 1
                readerIds.Read()
                ids(i) = readerIds(0).ToString()
                sql = "SELECT SUM(QTA) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDServizio='" & ids(i) & "'"
                Dim cmdSum As New OleDbCommand(sql, objConnection)
                Dim readerSum As OleDbDataReader = cmdSum.ExecuteReader()
                readerSum.Read()
                quantita(i) = CStr(readerSum(0))
                readerSum.Close()
            Next
            readerIds.Close()
            massimo = 0
            indice = 0
            For i As Integer = 0 To count - 1
                If CDbl(quantita(i)) > massimo Then
                    massimo = CInt(quantita(i))
                    indice = i
                End If
            Next
            sql = "SELECT count(*) FROM Servizi WHERE ID=" & ids(indice)
            Dim cmdCheck As New OleDbCommand(sql, objConnection)
            Dim readerCheck As OleDbDataReader = cmdCheck.ExecuteReader()
            readerCheck.Read()
            trovati = CInt(readerCheck(0))
            readerCheck.Close()
            If trovati > 0 Then
                sql = "SELECT Descrizione FROM Servizi WHERE ID=" & ids(indice)
                Dim cmdDescr As New OleDbCommand(sql, objConnection)
                Dim readerDescr As OleDbDataReader = cmdDescr.ExecuteReader()
                readerDescr.Read()
                TextBox4.Text = readerDescr(0).ToString() & " N°" & CStr(massimo)
                readerDescr.Close()
                readerIds.Close()
            Else
                TextBox4.Text = "Servizio rimosso."
            End If
        Else
            TextBox4.Text = "Nessuno"
        End If
    End Sub

    ''' <summary>
    ''' Follows the same procedure for IDProdotto, but takes the name from Campo1 of Merce and runs
    ''' no separate count query. If the reader finds no row, the product is reported as removed.
    ''' </summary>
    Private Sub ProdottoPiuRichiesto()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM (Select distinct(IDProdotto) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDProdotto<>'')"
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        Dim count As Integer = CInt(readerCount(0))
        readerCount.Close()
        If count > 0 Then
            Dim ids(count) As String
            Dim quantita(count) As String
            sql = "SELECT distinct(IDProdotto) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDProdotto<>''"
            Dim cmdIds As New OleDbCommand(sql, objConnection)
            Dim readerIds As OleDbDataReader = cmdIds.ExecuteReader()
            Dim massimo, indice As Integer
            Dim readerMerce As OleDbDataReader
            For i As Integer = 0 To count - 1
                readerIds.Read()
                ids(i) = readerIds(0).ToString()
                sql = "SELECT SUM(QTA) FROM StatisticheClienti WHERE IDCliente='" & CStr(CLIENTElista3) & "' AND IDProdotto='" & ids(i) & "'"
                Dim cmdSum As New OleDbCommand(sql, objConnection)
                Dim readerSum As OleDbDataReader = cmdSum.ExecuteReader()
                readerSum.Read()
                quantita(i) = CStr(readerSum(0))
                readerSum.Close()
            Next
            readerIds.Close()
            massimo = 0
            indice = 0
            For i As Integer = 0 To count - 1
                If CDbl(quantita(i)) > massimo Then
                    massimo = CInt(quantita(i))
                    indice = i
                End If
            Next
            sql = "SELECT Campo1 FROM Merce WHERE ID=" & ids(indice)
            Dim cmdMerce As New OleDbCommand(sql, objConnection)
            readerMerce = cmdMerce.ExecuteReader()
            If readerMerce.Read() Then
                TextBox5.Text = readerMerce(0).ToString() & " N°" & CStr(massimo)
            Else
                TextBox5.Text = "Prodotto rimosso."
            End If
            readerMerce.Close()
            readerIds.Close()
        Else
            TextBox5.Text = "Nessuno"
        End If
    End Sub

    ''' <summary>
    ''' Shows the client's date from Anagrafica as day/month/year without leading zeros. If the ID
    ''' is not found, TextBox2 is left unchanged.
    ''' </summary>
    Private Sub ClienteDal()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT Count(*) FROM Anagrafica WHERE ID=" & CStr(CLIENTElista3)
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        Dim count As Integer = CInt(readerCount(0))
        readerCount.Close()
        If count > 0 Then
            sql = "SELECT Data FROM Anagrafica WHERE ID=" & CStr(CLIENTElista3)
            Dim cmd As New OleDbCommand(sql, objConnection)
            Dim dataCliente As Date
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            reader.Read()
            ' Only the first ten characters of the stored value are parsed, which drops any time
            ' part. A value that does not parse falls back to today's date.
            If Date.TryParse(Microsoft.VisualBasic.Left(reader(0).ToString(), 10), dataCliente) Then
                TextBox2.Text = CStr(dataCliente.Day) & "/" & CStr(dataCliente.Month) & "/" & CStr(dataCliente.Year)
            Else
                TextBox2.Text = CStr(Date.Today.Day) & "/" & CStr(Date.Today.Month) & "/" & CStr(Date.Today.Year)
            End If
            reader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shows the most recent Data in Servito for the client, or "Prima Volta" when the client has
    ''' no rows there.
    ''' </summary>
    Private Sub UltimaVenuta()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT Count(*) FROM Servito WHERE IDCliente='" & CStr(CLIENTElista3) & "'"
        Dim cmdCount As New OleDbCommand(sql, objConnection)
        Dim readerCount As OleDbDataReader = cmdCount.ExecuteReader()
        readerCount.Read()
        Dim count As Integer = CInt(readerCount(0))
        readerCount.Close()
        If count > 0 Then
            sql = "SELECT Data FROM Servito WHERE IDCliente='" & CStr(CLIENTElista3) & "' ORDER BY Data Desc"
            Dim cmd As New OleDbCommand(sql, objConnection)
            Dim reader As OleDbDataReader = cmd.ExecuteReader()
            reader.Read()
            ' The descending sort puts the latest visit first, and only that row is read; the
            ' first ten characters of its string form are shown.
            TextBox3.Text = Microsoft.VisualBasic.Left(reader(0).ToString(), 10)
            reader.Close()
        Else
            TextBox3.Text = "Prima Volta"
        End If
    End Sub

    ''' <summary>
    ''' The CellClick handlers above handle selection; this handler has no body.
    ''' </summary>
    Private Sub DataGridView3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellContentClick
    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick
    End Sub

    ''' <summary>
    ''' Right-clicking a non-empty waiting list asks for confirmation. The first two tests combine
    ''' with And and the prompt follows with AndAlso, so the question box appears only when both
    ''' tests hold.
    ''' </summary>
    Private Sub DataGridView3_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView3.MouseDown
        If e.Button = MouseButtons.Right And DataGridView3.Rows.Count > 0 AndAlso MsgBox("Rimuovere dalla lista " & DataGridView3.CurrentRow.Cells(1).Value.ToString() & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim utente As String = My.Forms.Principale.TextBox6.Text
            Dim sql As Object = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & CStr(Now.Date) & "','" & CStr(Now.Hour) & ":" & CStr(Now.Minute) & "',?,?);"
            Dim cmdLog As New OleDbCommand(CStr(sql), objConnection)
            cmdLog.Parameters.AddWithValue("?", "Rimosso dall'attesa il cliente " & DataGridView3(1, DataGridView3.CurrentRow.Index).Value.ToString())
            cmdLog.Parameters.AddWithValue("?", utente)
            cmdLog.ExecuteScalar()
            ' Acts on CurrentRow rather than on the row at the mouse coordinates. It then clears
            ' all statistics boxes and TextBox8, so no stale client stays shown.
            DataGridView3.Rows.RemoveAt(DataGridView3.CurrentRow.Index)
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            TextBox5.Text = ""
            TextBox6.Text = ""
            TextBox7.Text = ""
            TextBox8.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' InLavorazione runs first on every click. The waiting row is removed only when a client is
    ''' selected, a service or product is chosen, an operator is chosen, and the stock test passes.
    ''' Because And binds tighter than Or, that test reads (TextBox13 = "--" And no product) Or
    ''' TextBox13 &lt;&gt; "0".
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        InLavorazione()
        If TextBox8.Text <> "" And (ComboBox1.Text <> "Nessuno" Or ComboBox2.Text <> "Nessuno") And ComboBox3.Text <> "Nessuno" And (TextBox13.Text = "--" And ComboBox2.Text = "Nessuno" Or TextBox13.Text <> "0") Then
            DataGridView3.Rows.RemoveAt(DataGridView3.CurrentRow.Index)
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            TextBox5.Text = ""
            TextBox6.Text = ""
            TextBox7.Text = ""
            TextBox8.Text = ""
            ' When a product was used, scarica runs and the count in TextBox13 drops by one. For
            ' example, "1" becomes "0", which triggers the out-of-stock message below.
            If ComboBox2.Text <> "Nessuno" Then
                scarica()
                TextBox13.Text = CStr(Int(TextBox13.Text) - 1)
            End If
        End If
        ' This check runs after the whole block, so the warning also appears on clicks where no
        ' row was removed, as long as the count reads "0".
        If TextBox13.Text = "0" Then
            MsgBox("Prodotto esaurito!", MsgBoxStyle.Exclamation)
        End If
    End Sub

End Class
