''' <summary>
''' The saved day situations of the work sheet (Attività): the days of SchedeLavoro with their cash
''' totals and, for the day chosen, the clients served (Servito), what was sold to them
''' (StatisticheClienti) and what the sheet held when it was closed (ContenutoLavoro* tables).
''' </summary>
Public Class ArchivioSituazioni
    ''' <summary>
    ''' Shared by every query of the form: opened on first need, closed in FormClosing, with the
    ''' database path read from Principale.TextBox5 when the form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub ArchivioSituazioni_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Column 0 keeps the SchedeLavoro ID that CaricaGiornata compares to select the day's row,
        ' so it is hidden rather than removed.
        DataGridView1.Columns(0).Visible = False
        CaricaGiornate()
        DateTimePicker1.Value = Date.Today
        ' ValueChanged fires only when the value actually differs, so this call makes sure the day
        ' is loaded even if the picker already held today.
        CaricaGiornata()
    End Sub

    Private Sub ArchivioSituazioni_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
    End Sub

    ''' <summary>
    ''' SchedeLavoro.Data holds the day as month/day/year text.
    ''' </summary>
    Private Function DataScheda(ByVal Data As Date) As String
        ' The result must equal the stored text for the lookup in CaricaGiornata to match; parts
        ' are not zero-padded, so day 5 of month 3 gives 3/5/ followed by the year.
        Return Data.Month & "/" & Data.Day & "/" & Data.Year
    End Function

    Private Function Importo(ByVal Valore As Object) As String
        ' Empty values, as from a null column, give the fixed text 0,00; others get two decimals
        ' with the current culture's separator, so 12.5 shows as 12,50 under an Italian culture.
        If Valore.ToString = "" Then Return "0,00"
        Return Format(CDbl(Valore), "0.00")
    End Function

    ''' <summary>
    ''' Every saved day, the latest first.
    ''' </summary>
    Private Sub CaricaGiornate()
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCommand As New OleDb.OleDbCommand("SELECT ID,Data,FondoCassa,Incasso,Contanti,Carta,Assegni FROM SchedeLavoro ORDER BY ID DESC", objConnection)
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
        While objReader.Read()
            ' Stored month/day/year text is swapped to day/month/year for display, so 3/5/ plus
            ' the year shows as 5/3/; text that does not split into three parts is shown as
            ' stored.
            Dim Parti() As String = Split(objReader.Item(1).ToString, "/")
            Dim Giorno As String = objReader.Item(1).ToString
            If UBound(Parti) = 2 Then Giorno = Parti(1) & "/" & Parti(0) & "/" & Parti(2)
            DataGridView1.Rows.Add(objReader.Item(0), Giorno, Importo(objReader.Item(2)), Importo(objReader.Item(3)), Importo(objReader.Item(4)), Importo(objReader.Item(5)), Importo(objReader.Item(6)))
        End While
        objReader.Close()
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim Giorno As Date
        ' The displayed day/month/year text is parsed with the current culture; on success the
        ' picker moves and ValueChanged reloads that day, while unparsable text changes nothing.
        If Date.TryParse(DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value.ToString, Giorno) Then DateTimePicker1.Value = Giorno
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        CaricaGiornata()
    End Sub

    ''' <summary>
    ''' The first row of the query for the ID, its columns joined by a space; "" for none.
    ''' </summary>
    Private Function Nome(ByVal Query As String, ByVal ID As Object) As String
        ' An empty or 0 ID means no link and returns an empty string without a query. Only the
        ' first row is used, and trimming after each join drops the space a null column would
        ' leave, so columns X and null give X.
        If ID.ToString = "" Or ID.ToString = "0" Then Return ""
        Dim objCommand As New OleDb.OleDbCommand(Query, objConnection)
        objCommand.Parameters.AddWithValue("?", ID.ToString)
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
        Dim Testo As String = ""
        If objReader.Read() Then
            For Conta = 0 To objReader.FieldCount - 1
                Testo = (Testo & " " & objReader.Item(Conta).ToString).Trim
            Next
        End If
        objReader.Close()
        Return Testo
    End Function

    Private Function Cliente(ByVal ID As Object) As String
        Return Nome("SELECT Cognome,Nome FROM Anagrafica WHERE ID=?", ID)
    End Function

    Private Function Servizio(ByVal ID As Object) As String
        Return Nome("SELECT Descrizione FROM Servizi WHERE ID=?", ID)
    End Function

    Private Function Prodotto(ByVal ID As Object) As String
        ' Products are looked up by their CODICE rather than by an ID column.
        Return Nome("SELECT CampoA3 FROM Table20 WHERE CODICE=?", ID)
    End Function

    Private Function Operatore(ByVal ID As Object) As String
        Return Nome("SELECT Cognome,Nome FROM Dipendenti WHERE ID=?", ID)
    End Function

    ''' <summary>
    ''' The situation of the day in DateTimePicker1.
    ''' </summary>
    Private Sub CaricaGiornata()
        DataGridView2.Rows.Clear()
        DataGridView3.Rows.Clear()
        DataGridView4.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' SchedeLavoro is matched on its month/day/year text; with no match the three detail grids
        ' stay empty and only the message is shown.
        Dim objCommand As New OleDb.OleDbCommand("SELECT ID FROM SchedeLavoro WHERE Data=?", objConnection)
        objCommand.Parameters.AddWithValue("?", DataScheda(DateTimePicker1.Value))
        Dim objReader As OleDb.OleDbDataReader = objCommand.ExecuteReader
        If Not objReader.Read() Then
            objReader.Close()
            Label3.Text = "Nessuna situazione salvata per questa data."
            Exit Sub
        End If
        Dim Scheda As Integer = objReader.Item(0)
        objReader.Close()
        Label3.Text = ""
        ' Highlights the day's row in the list by comparing the hidden ID column with the sheet
        ' found.
        For Conta = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Item(0, Conta).Value = Scheda Then DataGridView1.Rows(Conta).Selected = True
        Next

        'clienti serviti
        objCommand = New OleDb.OleDbCommand("SELECT IDCliente,Pagato,Insoluto,ModPagamento FROM Servito WHERE Data=? ORDER BY ID", objConnection)
        ' Servito is filtered by the picker's date value, not by the text form used for
        ' SchedeLavoro.
        objCommand.Parameters.AddWithValue("?", DateTimePicker1.Value.Date)
        objReader = objCommand.ExecuteReader
        While objReader.Read()
            ' Each ID is resolved by a separate lookup query while this reader is still open on
            ' the same connection.
            DataGridView2.Rows.Add(Cliente(objReader.Item(0)), Importo(objReader.Item(1)), Importo(objReader.Item(2)), objReader.Item(3).ToString)
        End While
        objReader.Close()

        'venduto
        objCommand = New OleDb.OleDbCommand("SELECT IDCliente,IDServizio,IDProdotto,IDOperatore FROM StatisticheClienti WHERE SchedaLavoro=? ORDER BY ID", objConnection)
        ' Sales are tied to the sheet by its ID rather than by date.
        objCommand.Parameters.AddWithValue("?", Scheda)
        objReader = objCommand.ExecuteReader
        While objReader.Read()
            DataGridView3.Rows.Add(Cliente(objReader.Item(0)), Servizio(objReader.Item(1)), Prodotto(objReader.Item(2)), Operatore(objReader.Item(3)))
        End While
        objReader.Close()

        'situazione alla chiusura
        objCommand = New OleDb.OleDbCommand("SELECT IDCliente FROM ContenutoLavoroAttesa WHERE SchedaLavoro=? ORDER BY ID", objConnection)
        objCommand.Parameters.AddWithValue("?", Scheda)
        objReader = objCommand.ExecuteReader
        While objReader.Read()
            ' DataGridView4 rows are filled as state, client, service, product, operator and
            ' price; waiting clients fill only the client cell.
            DataGridView4.Rows.Add("In attesa", Cliente(objReader.Item(0)), "", "", "", "")
        End While
        objReader.Close()
        objCommand = New OleDb.OleDbCommand("SELECT IDCliente,IDServizio,IDProdotto,IDOperatore FROM ContenutoLavoroLavorazione WHERE SchedaLavoro=? ORDER BY ID", objConnection)
        objCommand.Parameters.AddWithValue("?", Scheda)
        objReader = objCommand.ExecuteReader
        While objReader.Read()
            DataGridView4.Rows.Add("In lavorazione", Cliente(objReader.Item(0)), Servizio(objReader.Item(1)), Prodotto(objReader.Item(2)), Operatore(objReader.Item(3)), "")
        End While
        objReader.Close()
        objCommand = New OleDb.OleDbCommand("SELECT IDCliente FROM ContenutoLavoroResoconto WHERE SchedaLavoro=?", objConnection)
        objCommand.Parameters.AddWithValue("?", Scheda)
        objReader = objCommand.ExecuteReader
        ' Only the first Resoconto row is read, and its client name is repeated on every service
        ' and product line of that report.
        If objReader.Read() Then
            Dim Servito As String = Cliente(objReader.Item(0))
            objReader.Close()
            objCommand = New OleDb.OleDbCommand("SELECT IDServizio,Prezzo FROM ContenutoLavoroResocontoServizi WHERE SchedaLavoro=? ORDER BY ID", objConnection)
            objCommand.Parameters.AddWithValue("?", Scheda)
            objReader = objCommand.ExecuteReader
            While objReader.Read()
                DataGridView4.Rows.Add("Resoconto", Servito, Servizio(objReader.Item(0)), "", "", Importo(objReader.Item(1)))
            End While
            objReader.Close()
            objCommand = New OleDb.OleDbCommand("SELECT IDProdotto,Prezzo FROM ContenutoLavoroResocontoProdotti WHERE SchedaLavoro=? ORDER BY ID", objConnection)
            objCommand.Parameters.AddWithValue("?", Scheda)
            objReader = objCommand.ExecuteReader
            While objReader.Read()
                DataGridView4.Rows.Add("Resoconto", Servito, "", Prodotto(objReader.Item(0)), "", Importo(objReader.Item(1)))
            End While
        End If
        ' Closes whichever reader is still open: the Resoconto one when it had no row, otherwise
        ' the product reader.
        objReader.Close()
    End Sub

End Class
