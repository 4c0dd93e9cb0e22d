Partial Public Class SchedaLavoro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Column, Button, TextBox and Label fields are used by position and number throughout, not
    ''' by name. In DataGridView1, column 0 holds the client ID, 1 the client text, 2/3 the service
    ''' ID and name, 4/5 the product ID and name, and 6/7 the operator ID and name.
    ''' </summary>
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Button6 As Button
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    Friend WithEvents Column15 As DataGridViewTextBoxColumn
    Friend WithEvents CheckBox4 As CheckBox
    Public WithEvents TCP00 As Net.WebClient

    ''' <summary>
    ''' State is saved on every close, and the close is never cancelled here.
    ''' </summary>
    Private Sub SchedaLavoro_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Nothing is written unless aperta is 1, so closing the form before Shown has finished
        ' loading leaves the stored situation alone. Any database error is reported and logged
        ' inside SalvaSituazione and does not stop the close.
        SalvaSituazione()
    End Sub

    ''' <summary>
    ''' Load runs before Shown, so the VAT rate, the MySQL connection object and the date picker are
    ''' all set before any loading step in Shown reads them.
    ''' </summary>
    Private Sub SchedaLavoro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Aliquota As Date
        ' Today's date is taken directly, so the value carries no time part.
        Aliquota = Date.Today
        Dim DataCambio As Date
        ' The cutover text on the main window is day/month/year, so it is parsed as Italian
        ' whatever the current culture. If it doesn't parse, DataCambio stays Date.MinValue, so
        ' any date compares later and the rate becomes 21.
        DateTime.TryParse(My.Forms.Principale.IVA2021.Text, Globalization.CultureInfo.GetCultureInfo("it-IT"), Globalization.DateTimeStyles.None, DataCambio)
        ' Strictly later: on the cutover day itself the rate stays 20, and 21 applies from the
        ' next day.
        If Aliquota > DataCambio Then
            IVA2021 = 21
        Else
            IVA2021 = 20
        End If
        ' ControllaROL only builds the connection object and does not open it, so a wrong host or
        ' password shows up later, at the first Open.
        ControllaROL()
        ' DateTimePicker1 picks the day's sheet: SchedaCorrente and SalvaSituazione both look up
        ' SchedeLavoro by this date. Changing the picker therefore moves every later save to
        ' another sheet.
        DateTimePicker1.Value = Date.Today.Date
        ' The first column of each grid is hidden rather than removed, so its cells can still be
        ' read by index.
        DataGridView1.Columns(0).Visible = False
        DataGridView2.Columns(0).Visible = False
        DataGridView3.Columns(0).Visible = False
        DataGridView4.Columns(0).Visible = False
        DataGridView5.Columns(0).Visible = False
        DataGridView6.Columns(0).Visible = False
    End Sub

    Private Sub SchedaLavoro_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call CaricaClienti()
        Call RiempiCombo()
        Call CaricaSituazione()
        ' Set to 1 only after all three loading steps have finished; an exception in any of them
        ' leaves it unset.
        aperta = 1
    End Sub


    ''' <summary>
    ''' aperta starts at 0, the Integer default. SalvaSituazione deletes the day's stored rows and
    ''' rewrites them from the grids. Without this guard, a close during loading would replace the
    ''' stored situation with the still-empty grids.
    ''' </summary>
    Dim aperta As Integer

    ''' <summary>
    ''' The network ID, local name and MySQL settings are copied from the main window's text boxes
    ''' each time this runs. The connection string is built by plain concatenation and has a
    ''' 30-second connect timeout.
    ''' </summary>
    Private Sub ControllaROL()
        IDRete = Principale.TextBoxROL.Text
        NomeLocale = Principale.TextBoxLocal.Text
        objConnection3 = New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxDominioMySql.Text & ";Database=" & Principale.TextBoxDataBaseMySql.Text & ";User=" & Principale.TextBoxUserMySql.Text & ";Password=" & Principale.TextBoxPassMySql.Text & ";Connect Timeout=30;")
    End Sub

    Private Sub InLavorazione()
        ' VB's And binds tighter than Or, so the last group reads as (TextBox13 = "--" And no
        ' product) Or TextBox13 <> "0". Its only failing case is TextBox13 reading exactly "0":
        ' "--", "3" or "" all pass. "Nessuno" in a combo means nothing is chosen, so a row needs a
        ' client text, a service or a product, and an operator. And does not short-circuit, so
        ' every part is evaluated.
        If TextBox8.Text <> "" And (ComboBox1.Text <> "Nessuno" Or ComboBox2.Text <> "Nessuno") And ComboBox3.Text <> "Nessuno" And (TextBox13.Text = "--" And ComboBox2.Text = "Nessuno" Or TextBox13.Text <> "0") Then
            ' One row is added, and Conta points at it as the last row of the grid.
            DataGridView1.Rows.Add(1)
            Dim Conta As Integer = DataGridView1.RowCount - 1
            DataGridView1.Item(0, Conta).Value = CLIENTElista3
            DataGridView1.Item(1, Conta).Value = TextBox8.Text
            ' Each ID array is indexed by its combo's SelectedIndex, so it must hold one entry per
            ' combo item, in the same order. A SelectedIndex of -1, from typed text with no item
            ' picked, is out of range for the array and throws.
            DataGridView1.Item(2, Conta).Value = IDServizi(ComboBox1.SelectedIndex)
            DataGridView1.Item(3, Conta).Value = ComboBox1.Text
            DataGridView1.Item(4, Conta).Value = IDProdotti(ComboBox2.SelectedIndex)
            DataGridView1.Item(5, Conta).Value = ComboBox2.Text
            DataGridView1.Item(6, Conta).Value = IDOperatori(ComboBox3.SelectedIndex)
            DataGridView1.Item(7, Conta).Value = ComboBox3.Text
            ' DataGridView4 keeps one row per distinct client ID that has work in progress. A
            ' client added a second time in DataGridView1 adds no second row here. For example,
            ' with client 7 already listed, TrovatoClienteGV4 becomes 1 and nothing is added.
            Dim RiempiGridView4 As Integer = DataGridView4.RowCount
            If RiempiGridView4 = 0 Then
                DataGridView4.Rows.Add(1)
                DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = DataGridView1.Item(0, Conta).Value
                DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = DataGridView1.Item(1, Conta).Value
            Else
                Dim TrovatoClienteGV4 As Integer = 0
                ' The scan does not stop at the first match, because only the flag matters. The =
                ' on two Object cell values uses VB's late-bound comparison.
                For Conta4 = 0 To RiempiGridView4 - 1
                    If DataGridView4.Item(0, Conta4).Value = DataGridView1.Item(0, Conta).Value Then
                        TrovatoClienteGV4 = 1
                    End If
                Next
                If TrovatoClienteGV4 = 0 Then
                    DataGridView4.Rows.Add(1)
                    DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = DataGridView1.Item(0, Conta).Value
                    DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = DataGridView1.Item(1, Conta).Value
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes one piece of the product chosen in ComboBox2 off the first stock row of Table20 that
    ''' still has some, and writes a 'SCARICO' row of 1 to Movimenti.
    ''' </summary>
    Private Sub scarica()
        Dim Query As String
        ' The product ID comes from the same ComboBox2 selection as in InLavorazione. The shared
        ' connection is opened if closed and left open for the later commands.
        Dim IDProdotto As Integer = IDProdotti(ComboBox2.SelectedIndex)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' CODICE is matched as text, and ORDER BY ID takes the oldest stock row that still has a
        ' positive quantity. When no row qualifies, the sub returns before writing anything, so
        ' Movimenti gets a SCARICO only when a quantity was actually reduced.
        Query = "SELECT ID FROM Table20 WHERE CODICE=? AND CampoN1>0 ORDER BY ID"
        Dim objCommand As New OleDb.OleDbCommand(Query, objConnection)
        objCommand.Parameters.AddWithValue("?", CStr(IDProdotto))
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
        If Not objReader.Read() Then
            objReader.Close()
            Exit Sub
        End If
        Dim IDRiga As Integer = objReader.Item(0)
        objReader.Close()
        ' Data01 of the stock row is set to the sheet date, not to the current clock date.
        Query = "UPDATE Table20 SET CampoN1=CampoN1-1, Data01=? WHERE ID=?"
        Dim objCommand1 As New OleDb.OleDbCommand(Query, objConnection)
        objCommand1.Parameters.AddWithValue("?", DateTimePicker1.Value.Date)
        objCommand1.Parameters.AddWithValue("?", IDRiga)
        ' ExecuteScalar runs the UPDATE and INSERT here. Its return value is not used.
        objCommand1.ExecuteScalar()
        Query = "INSERT INTO Movimenti (DATA,Merce,Tipologia,Quantita) VALUES (?,?,'SCARICO',1)"
        Dim objCommand2 As New OleDb.OleDbCommand(Query, objConnection)
        objCommand2.Parameters.AddWithValue("?", DateTimePicker1.Value.Date)
        objCommand2.Parameters.AddWithValue("?", IDProdotto)
        objCommand2.ExecuteScalar()
    End Sub

    ''' <summary>
    ''' Totals of the served client: the prices of DataGridView5 and DataGridView6 less the
    ''' SCONTO percent of NumericUpDown1 give the taxable amount (TextBox11), the IVA of ComboBox4
    ''' on it gives TextBox12, and their sum is the amount due (TextBox10).
    ''' </summary>
    Private Sub Totali()
        Dim Imponibile As Double = 0
        For Conta = 0 To DataGridView5.RowCount - 1
            ' Column 3 of both grids holds the price. The values are added as late-bound Objects
            ' into a Double.
            Imponibile += DataGridView5.Item(3, Conta).Value
        Next
        For Conta = 0 To DataGridView6.RowCount - 1
            Imponibile += DataGridView6.Item(3, Conta).Value
        Next
        ' ComboBox4 index 1 gives 4, index 2 gives 10, and index 3 gives the 20 or 21 chosen at
        ' Load. Index 0, no selection (-1) and any other index give 0.
        Select Case ComboBox4.SelectedIndex
            Case 1
                IVA = 4
            Case 2
                IVA = 10
            Case 3
                IVA = IVA2021
            Case Else
                IVA = 0
        End Select
        ' IVA and SCONTO are class fields. PreparaStatCLIServizi, PreparaStatCLIProdotti and
        ' SalvaSituazione store whatever the last Totali run left in them, so Totali must run
        ' after any price, discount or VAT change for those rows to match.
        SCONTO = NumericUpDown1.Value
        ' The discount is taken off before VAT. Prices of 100 and 50 with SCONTO 10 give 135
        ' taxable; IVA 21 adds 28.35, for a total of 163.35.
        Imponibile = Imponibile - ((Imponibile / 100) * SCONTO)
        Dim Imposta As Double = (Imponibile / 100) * IVA
        ' Format with "0.00" rounds to two places and uses the current culture's decimal
        ' separator.
        TextBox11.Text = Format(Imponibile, "0.00")
        TextBox12.Text = Format(Imposta, "0.00")
        TextBox10.Text = Format(Imponibile + Imposta, "0.00")
    End Sub

    ''' <summary>
    ''' ID of the SchedeLavoro row of the date in DateTimePicker1, 0 when there is none.
    ''' </summary>
    Private Function SchedaCorrente() As Integer
        ' The date is written as month/day/year with no leading zeros and passed as a text
        ' parameter. SalvaSituazione builds the same string, which is what lets both find the same
        ' SchedeLavoro row.
        Dim DataCorrente As String = DateTimePicker1.Value.Month & "/" & DateTimePicker1.Value.Day & "/" & DateTimePicker1.Value.Year
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCommand As New OleDb.OleDbCommand("SELECT ID FROM SchedeLavoro WHERE Data=?", objConnection)
        objCommand.Parameters.AddWithValue("?", DataCorrente)
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
        Dim Scheda As Integer = 0
        ' When several sheets share the date, the first row the reader returns is used.
        If objReader.Read() Then Scheda = objReader.Item(0)
        objReader.Close()
        Return Scheda
    End Function

    ''' <summary>
    ''' Operator of the served client's row in progress whose column (2 service, 4 product) holds
    ''' the ID; "" when none.
    ''' </summary>
    Private Function OperatoreDi(ByVal Colonna As Integer, ByVal ID As Object) As String
        ' The first row in progress for the served client with a matching ID wins. It returns the
        ' operator ID from column 6, not the name in column 7.
        For Conta = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Item(0, Conta).Value = ClienteServito And DataGridView1.Item(Colonna, Conta).Value = ID Then
                Return CStr(DataGridView1.Item(6, Conta).Value)
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' One StatisticheClienti row (QTA 1) for each service of the served client, with its operator,
    ''' the day's sheet, the check of the row, IVA and SCONTO.
    ''' </summary>
    Private Sub PreparaStatCLIServizi()
        ' The sheet is looked up once for the whole loop. When no sheet exists for the date, the
        ' rows are stored with SchedaLavoro 0.
        Dim Scheda As Integer = SchedaCorrente()
        For Conta = 0 To DataGridView5.RowCount - 1
            Dim Checkx As String = "NO"
            ' An unchecked or empty check cell compares as not True and is stored as "NO".
            If DataGridView5.Item(1, Conta).Value = True Then Checkx = "SI"
            Dim Query As String = "INSERT INTO StatisticheClienti (IDCliente,DATA,IDServizio,IDProdotto,IDOperatore,IDPacchetto,SchedaLavoro,QTA,Checkx,IVA,SCONTO) VALUES (?,?,?,?,?,?,?,?,?,?,?)"
            Dim objCommand As New OleDb.OleDbCommand(Query, objConnection)
            objCommand.Parameters.AddWithValue("?", CStr(ClienteServito))
            objCommand.Parameters.AddWithValue("?", DateTimePicker1.Value.Date)
            objCommand.Parameters.AddWithValue("?", CStr(DataGridView5.Item(0, Conta).Value))
            ' Service rows leave IDProdotto and IDPacchetto as empty strings.
            objCommand.Parameters.AddWithValue("?", "")
            objCommand.Parameters.AddWithValue("?", OperatoreDi(2, DataGridView5.Item(0, Conta).Value))
            objCommand.Parameters.AddWithValue("?", "")
            objCommand.Parameters.AddWithValue("?", Scheda)
            ' QTA is always 1, so a service listed twice in DataGridView5 produces two rows, not
            ' one row with QTA 2.
            objCommand.Parameters.AddWithValue("?", 1)
            objCommand.Parameters.AddWithValue("?", Checkx)
            objCommand.Parameters.AddWithValue("?", IVA)
            objCommand.Parameters.AddWithValue("?", SCONTO)
            objCommand.ExecuteScalar()
        Next
    End Sub

    ''' <summary>
    ''' The same for each product of the served client.
    ''' </summary>
    Private Sub PreparaStatCLIProdotti()
        ' This mirrors PreparaStatCLIServizi: IDServizio is left empty, the product ID goes in
        ' IDProdotto, and the operator is matched on column 4 of DataGridView1.
        Dim Scheda As Integer = SchedaCorrente()
        For Conta = 0 To DataGridView6.RowCount - 1
            Dim Checkx As String = "NO"
            If DataGridView6.Item(1, Conta).Value = True Then Checkx = "SI"
            Dim Query As String = "INSERT INTO StatisticheClienti (IDCliente,DATA,IDServizio,IDProdotto,IDOperatore,IDPacchetto,SchedaLavoro,QTA,Checkx,IVA,SCONTO) VALUES (?,?,?,?,?,?,?,?,?,?,?)"
            Dim objCommand As New OleDb.OleDbCommand(Query, objConnection)
            objCommand.Parameters.AddWithValue("?", CStr(ClienteServito))
            objCommand.Parameters.AddWithValue("?", DateTimePicker1.Value.Date)
            objCommand.Parameters.AddWithValue("?", "")
            objCommand.Parameters.AddWithValue("?", CStr(DataGridView6.Item(0, Conta).Value))
            objCommand.Parameters.AddWithValue("?", OperatoreDi(4, DataGridView6.Item(0, Conta).Value))
            objCommand.Parameters.AddWithValue("?", "")
            objCommand.Parameters.AddWithValue("?", Scheda)
            objCommand.Parameters.AddWithValue("?", 1)
            objCommand.Parameters.AddWithValue("?", Checkx)
            objCommand.Parameters.AddWithValue("?", IVA)
            objCommand.Parameters.AddWithValue("?", SCONTO)
            objCommand.ExecuteScalar()
        Next
    End Sub

    ''' <summary>
    ''' The served client leaves the day's saved situation: its rows in progress and its summary
    ''' are removed, so a resumed sheet does not show it again.
    ''' </summary>
    Private Sub sistema_temp()
        Dim Scheda As Integer = SchedaCorrente()
        ' Only the served client's rows in progress are removed. Other clients still being worked
        ' on in the same sheet keep theirs.
        Dim Query As String = "DELETE FROM ContenutoLavoroLavorazione WHERE SchedaLavoro=? AND IDCliente=?"
        Dim objCommand As New OleDb.OleDbCommand(Query, objConnection)
        objCommand.Parameters.AddWithValue("?", Scheda)
        objCommand.Parameters.AddWithValue("?", ClienteServito)
        objCommand.ExecuteNonQuery()
        ' count(*) always returns one row, so reading item 0 without checking Read is fine here.
        Query = "SELECT count(*) FROM ContenutoLavoroResoconto WHERE SchedaLavoro=? AND IDCliente=?"
        Dim objCommand1 As New OleDb.OleDbCommand(Query, objConnection)
        objCommand1.Parameters.AddWithValue("?", Scheda)
        objCommand1.Parameters.AddWithValue("?", ClienteServito)
        Dim objReader As OleDb.OleDbDataReader = objCommand1.ExecuteReader
        objReader.Read()
        Dim Conto As Integer = objReader.Item(0)
        objReader.Close()
        If Conto > 0 Then
            ' The summary tables are cleared for the whole sheet, not filtered by client.
            ' SalvaSituazione writes a summary only for ClienteServito, and the Servizi and
            ' Prodotti tables have no client column, so the sheet is the only key that reaches
            ' them.
            For Each Tabella As String In New String() {"ContenutoLavoroResoconto", "ContenutoLavoroResocontoServizi", "ContenutoLavoroResocontoProdotti"}
                Dim objCommand2 As New OleDb.OleDbCommand("DELETE FROM " & Tabella & " WHERE SchedaLavoro=?", objConnection)
                objCommand2.Parameters.AddWithValue("?", Scheda)
                objCommand2.ExecuteNonQuery()
            Next
        End If
    End Sub

    Private Sub SalvaSituazione()
        ' Any error jumps straight to Gestore and skips the rest. Deletes and inserts already run
        ' are not rolled back, so a failure midway leaves a section deleted but only partly
        ' rewritten.
        On Error GoTo Gestore
        If aperta = 1 Then
            Dim Query As String
            Dim SchedaLavoro As Integer = 0
            Dim Conto As Integer
            ' The date uses the same month/day/year text as SchedaCorrente, so the row created
            ' here is the one the other methods find.
            Dim DataCorrente As String = DateTimePicker1.Value.Month & "/" & DateTimePicker1.Value.Day & "/" & DateTimePicker1.Value.Year
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "SELECT count(*) FROM SchedeLavoro WHERE Data=?"
            Dim objCommand As New OleDb.OleDbCommand(Query, objConnection)
            objCommand.Parameters.AddWithValue("?", DataCorrente)
            Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
            objReader.Read()
            Conto = objReader.Item(0)
            objReader.Close()
            ' A sheet is created only when none exists for the date, with the current FondoCassa,
            ' Incasso, Contanti, Carta and Assegni values. An existing sheet's cash fields are not
            ' touched by this method.
            If Conto = 0 Then
                Query = "INSERT INTO SchedeLavoro (Data,FondoCassa,Incasso,Contanti,Carta,Assegni) VALUES (?,?,?,?,?,?)"
                Dim objCommand1 As New OleDb.OleDbCommand(Query, objConnection)
                objCommand1.Parameters.AddWithValue("?", DataCorrente)
                objCommand1.Parameters.AddWithValue("?", FondoCassa)
                objCommand1.Parameters.AddWithValue("?", Incasso)
                objCommand1.Parameters.AddWithValue("?", Contanti)
                objCommand1.Parameters.AddWithValue("?", Carta)
                objCommand1.Parameters.AddWithValue("?", Assegni)
                objCommand1.ExecuteNonQuery()
            End If
            ' The ID is read again after the possible insert, so the same path works whether the
            ' sheet was new or already there.
            Query = "SELECT ID FROM SchedeLavoro WHERE Data=?"
            Dim objCommand2 As New OleDb.OleDbCommand(Query, objConnection)
            objCommand2.Parameters.AddWithValue("?", DataCorrente)
            objReader = objCommand2.ExecuteReader
            objReader.Read()
            SchedaLavoro = objReader.Item(0)
            objReader.Close()

            'lista di attesa
            Query = "DELETE FROM ContenutoLavoroAttesa WHERE SchedaLavoro=?"
            Dim objCommand3 As New OleDb.OleDbCommand(Query, objConnection)
            objCommand3.Parameters.AddWithValue("?", SchedaLavoro)
            objCommand3.ExecuteNonQuery()
            ' DataGridView3 is the waiting list. Only its column 0, the client ID, is stored.
            For Conta = 0 To DataGridView3.RowCount - 1
                Query = "INSERT INTO ContenutoLavoroAttesa (SchedaLavoro,IDCliente) VALUES (?,?)"
                Dim objCommand4 As New OleDb.OleDbCommand(Query, objConnection)
                objCommand4.Parameters.AddWithValue("?", SchedaLavoro)
                objCommand4.Parameters.AddWithValue("?", DataGridView3.Item(0, Conta).Value)
                objCommand4.ExecuteNonQuery()
            Next

            'sezione 1
            Query = "DELETE FROM ContenutoLavoroLavorazione WHERE SchedaLavoro=?"
            Dim objCommand5 As New OleDb.OleDbCommand(Query, objConnection)
            objCommand5.Parameters.AddWithValue("?", SchedaLavoro)
            objCommand5.ExecuteNonQuery()
            ' Only the ID columns 0, 2, 4 and 6 are stored. The text and name columns are not
            ' saved with the rows in progress.
            For Conta = 0 To DataGridView1.RowCount - 1
                Query = "INSERT INTO ContenutoLavoroLavorazione (SchedaLavoro,IDCliente,IDServizio,IDProdotto,IDOperatore) VALUES (?,?,?,?,?)"
                Dim objCommand6 As New OleDb.OleDbCommand(Query, objConnection)
                objCommand6.Parameters.AddWithValue("?", SchedaLavoro)
                objCommand6.Parameters.AddWithValue("?", DataGridView1.Item(0, Conta).Value)
                objCommand6.Parameters.AddWithValue("?", DataGridView1.Item(2, Conta).Value)
                objCommand6.Parameters.AddWithValue("?", DataGridView1.Item(4, Conta).Value)
                objCommand6.Parameters.AddWithValue("?", DataGridView1.Item(6, Conta).Value)
                objCommand6.ExecuteNonQuery()
            Next

            'resoconto
            Query = "DELETE FROM ContenutoLavoroResoconto WHERE SchedaLavoro=?"
            Dim objCommand7 As New OleDb.OleDbCommand(Query, objConnection)
            objCommand7.Parameters.AddWithValue("?", SchedaLavoro)
            objCommand7.ExecuteNonQuery()
            Query = "DELETE FROM ContenutoLavoroResocontoServizi WHERE SchedaLavoro=?"
            Dim objCommand8 As New OleDb.OleDbCommand(Query, objConnection)
            objCommand8.Parameters.AddWithValue("?", SchedaLavoro)
            objCommand8.ExecuteNonQuery()
            Query = "DELETE FROM ContenutoLavoroResocontoProdotti WHERE SchedaLavoro=?"
            Dim objCommand9 As New OleDb.OleDbCommand(Query, objConnection)
            objCommand9.Parameters.AddWithValue("?", SchedaLavoro)
            objCommand9.ExecuteNonQuery()
            If TextBox9.Text <> "" Then
                Query = "INSERT INTO ContenutoLavoroResoconto (SchedaLavoro,IDCliente,IVA,SCONTO) VALUES (?,?,?,?)"
                Dim objCommand10 As New OleDb.OleDbCommand(Query, objConnection)
                objCommand10.Parameters.AddWithValue("?", SchedaLavoro)
                objCommand10.Parameters.AddWithValue("?", ClienteServito)
                objCommand10.Parameters.AddWithValue("?", IVA)
                objCommand10.Parameters.AddWithValue("?", SCONTO)
                objCommand10.ExecuteNonQuery()
                ' Service and product lines are tied to the sheet only, with no client ID. They
                ' belong to the single ContenutoLavoroResoconto row written just above.
                For Conta1 = 0 To DataGridView5.RowCount - 1
                    Dim Checkx As String = "NO"
                    If DataGridView5.Item(1, Conta1).Value = True Then Checkx = "SI"
                    Query = "INSERT INTO ContenutoLavoroResocontoServizi (SchedaLavoro,IDServizio,Checkx,Prezzo) VALUES (?,?,?,?)"
                    Dim objCommand11 As New OleDb.OleDbCommand(Query, objConnection)
                    objCommand11.Parameters.AddWithValue("?", SchedaLavoro)
                    objCommand11.Parameters.AddWithValue("?", DataGridView5.Item(0, Conta1).Value)
                    objCommand11.Parameters.AddWithValue("?", Checkx)
                    objCommand11.Parameters.AddWithValue("?", DataGridView5.Item(3, Conta1).Value)
                    objCommand11.ExecuteNonQuery()
                Next
                For Conta1 = 0 To DataGridView6.RowCount - 1
                    Dim Checkx As String = "NO"
                    If DataGridView6.Item(1, Conta1).Value = True Then Checkx = "SI"
                    Query = "INSERT INTO ContenutoLavoroResocontoProdotti (SchedaLavoro,IDProdotto,Checkx,Prezzo) VALUES (?,?,?,?)"
                    Dim objCommand12 As New OleDb.OleDbCommand(Query, objConnection)
                    objCommand12.Parameters.AddWithValue("?", SchedaLavoro)
                    objCommand12.Parameters.AddWithValue("?", DataGridView6.Item(0, Conta1).Value)
                    objCommand12.Parameters.AddWithValue("?", Checkx)
                    objCommand12.Parameters.AddWithValue("?", DataGridView6.Item(3, Conta1).Value)
                    objCommand12.ExecuteNonQuery()
                Next
            End If
        End If
' Normal flow also reaches this label. Err.Number is 0 then, so nothing is shown or logged.
Gestore:
        If Err.Number <> 0 Then
            ' Str puts a leading space before a positive number, which separates it from the text
            ' before it.
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' AppendAllText creates Error.log in the program's folder if it is missing. The time
            ' stamp is day/month/year with unpadded hour and minute.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

End Class
