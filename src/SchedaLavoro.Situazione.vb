' Loads the work sheet for the day picked in DateTimePicker1 into the form, and manages the
' summary of the client being served. CaricaSituazione counts the SchedeLavoro rows for that date.
' If one exists, it fills the cash boxes, the waiting grid, the in-progress grid, the
' distinct-client grid and the summary grids; if not, it asks for the opening cash and logs that
' entry to Operazioni. Button4 saves the summary, logs the save and calls cancella, which drops
' the served client's rows and resets the summary controls. stampa prints PrintDocument1 twice,
' and its PrintPage handler draws the summary from those same controls. The database methods share
' objConnection and reopen it if it is closed.
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.VisualBasic.DateAndTime
Partial Public Class SchedaLavoro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ID of the client whose summary is loaded. CaricaSituazione sets it from the first
    ''' ContenutoLavoroResoconto row, and cancella compares column 0 of DataGridView1 and
    ''' DataGridView4 against it.
    ''' </summary>
    Dim ClienteServito As Integer
    ''' <summary>
    ''' VAT value read from the IVA column of the loaded summary row. It is assigned only after
    ''' Totali() has run.
    ''' </summary>
    Dim IVA As Integer
    ''' <summary>
    ''' Discount value read from the SCONTO column of the loaded summary row. Like IVA, it is
    ''' assigned after Totali() has run.
    ''' </summary>
    Dim SCONTO As Integer
    ''' <summary>
    ''' Opening cash for the day. It is read from SchedeLavoro, or parsed from the InputBox when no
    ''' sheet exists for the date; unparsable input leaves it at 0.
    ''' </summary>
    Dim FondoCassa As Double
    ''' <summary>
    ''' Takings value read from the Incasso column of the day's SchedeLavoro row and shown in
    ''' TextBox18.
    ''' </summary>
    Dim Incasso As Double
    ''' <summary>
    ''' Set back to 0 once Button4 has saved and cleared the served client.
    ''' </summary>
    Dim ServitoOccupato As Integer
    ''' <summary>
    ''' Set by stampa to DataGridView1's row count, or to 0 when that grid is empty.
    ''' </summary>
    Dim NumeroRighe As Integer
    ''' <summary>
    ''' Page count worked out by stampa from DataGridView1's rows, at 20 rows per page.
    ''' </summary>
    Dim NumPagine As Integer

    ''' <summary>
    ''' In-progress grid. Even columns hold client, service, product and operator IDs; the odd
    ''' column after each ID holds the matching name or description.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' One row per distinct client found in DataGridView1: column 0 holds the ID, column 1 the
    ''' name.
    ''' </summary>
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Name of the served client, shown and printed as "Cliente". It is also written into the
    ''' Operazioni log text when the client is saved.
    ''' </summary>
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Summary services: ID, a checked flag from Checkx, the description, and the price taken from
    ''' the summary row.
    ''' </summary>
    Friend WithEvents DataGridView5 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Summary products, with the same four columns as DataGridView5 but keyed by the Table20
    ''' CODICE.
    ''' </summary>
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Printed as "Totale €"; cancella resets it to "0,00".
    ''' </summary>
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Printed as "Imponibile €"; cancella resets it to "0,00".
    ''' </summary>
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Printed as the VAT amount; cancella resets it to "0,00".
    ''' </summary>
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Rebuilds the whole day's state from the database. Each block first runs a count(*) and then
    ''' adds exactly that many grid rows before reading the detail rows. Rows are written from index
    ''' 0, so the grids are expected to be empty when this runs.
    ''' </summary>
    Private Sub CaricaSituazione()
        Dim objCommand As OleDbCommand ' Definisce l'oggetto CMD come oggetto Command d'accesso
        Dim Query As String ' Buffer che terra'' le istruzioni SQL
        Dim SchedaLavoro As Integer = 0
        Dim Conto As Integer
        Dim objReader As OleDbDataReader
        Dim Buffer As String = ""
        ' The date is built as month, day and year joined by slashes, without zero padding. For
        ' example, month 3 and day 7 give "3/7/" followed by the year. The same string is compared
        ' against Data in both SchedeLavoro queries.
        Dim DataCorrente As String = DateTimePicker1.Value.Month & "/" & DateTimePicker1.Value.Day & "/" & DateTimePicker1.Value.Year
        If objConnection.State = ConnectionState.Closed Then objConnection.Open() 'Controlla se il DB e'' chiuso, in caso si riapre!!!
        'Verifichiamo se per la data corrente c'e'' una Scheda Lavoro già aperta...
        Query = "SELECT count(*) FROM SchedeLavoro WHERE Data='" & DataCorrente & "'"
        objCommand = New OleDbCommand(Query, objConnection)
        objReader = objCommand.ExecuteReader
        objReader.Read()
        Conto = objReader.Item(0)
        objReader.Close()
        ' A positive count means a sheet already exists for the date, so it is reloaded instead of
        ' being created.
        If Conto > 0 Then
            'Se cio'' avviene, bisogna caricare tutte le informazioni presenti nel database, di sicuro anche il fondo cassa in TextBox17
            Query = "SELECT ID,FondoCassa,Incasso,Contanti,Carta,Assegni FROM SchedeLavoro WHERE Data='" & DataCorrente & "'"
            objCommand = New OleDbCommand(Query, objConnection)
            objReader = objCommand.ExecuteReader
            objReader.Read()
            ' The sheet's ID links every ContenutoLavoro* table queried below through their
            ' SchedaLavoro column.
            SchedaLavoro = objReader.Item(0)
            FondoCassa = objReader.Item(1)
            ' Converting the Double to text with the current culture gives the digits that the
            ' comma checks below pad to two decimals. This relies on the comma being the decimal
            ' separator.
            Buffer = FondoCassa
            ' Exactly one comma means the value has a fractional part. One digit after the comma
            ' gets "0" appended: for example, "12,5" has length 4 and its comma at index 2, so the
            ' box shows "12,50". A trailing comma gets "00", two or more digits get nothing, and a
            ' value with no comma, such as "12", becomes "12,00".
            If UBound(Split(Buffer, ",")) = 1 Then
                If Buffer.LastIndexOf(",") = Buffer.Length - 2 Then
                    Buffer = "0"
                ElseIf Buffer.LastIndexOf(",") = Buffer.Length - 1 Then
                    Buffer = "00"
                Else
                    Buffer = ""
                End If
            Else
                Buffer = ",00"
            End If
            ' FondoCassa is turned into text again here the same way as for Buffer, so the padding
            ' lines up with the digits that were checked.
            TextBox17.Text = FondoCassa & Buffer
            ' The next four amounts go through the same padding as the opening cash, each into its
            ' own text box.
            Incasso = objReader.Item(2)
            Buffer = Incasso
            If UBound(Split(Buffer, ",")) = 1 Then
                If Buffer.LastIndexOf(",") = Buffer.Length - 2 Then
                    Buffer = "0"
                ElseIf Buffer.LastIndexOf(",") = Buffer.Length - 1 Then
                    Buffer = "00"
                Else
                    Buffer = ""
                End If
            Else
                Buffer = ",00"
            End If
            TextBox18.Text = Incasso & Buffer
            Contanti = objReader.Item(3)
            Buffer = Contanti
            If UBound(Split(Buffer, ",")) = 1 Then
                If Buffer.LastIndexOf(",") = Buffer.Length - 2 Then
                    Buffer = "0"
                ElseIf Buffer.LastIndexOf(",") = Buffer.Length - 1 Then
                    Buffer = "00"
                Else
                    Buffer = ""
                End If
            Else
                Buffer = ",00"
            End If
            TextBox19.Text = Contanti & Buffer
            Carta = objReader.Item(4)
            Buffer = Carta
            If UBound(Split(Buffer, ",")) = 1 Then
                If Buffer.LastIndexOf(",") = Buffer.Length - 2 Then
                    Buffer = "0"
                ElseIf Buffer.LastIndexOf(",") = Buffer.Length - 1 Then
                    Buffer = "00"
                Else
                    Buffer = ""
                End If
            Else
                Buffer = ",00"
            End If
            TextBox20.Text = Carta & Buffer
            Assegni = objReader.Item(5)
            Buffer = Assegni
            If UBound(Split(Buffer, ",")) = 1 Then
                If Buffer.LastIndexOf(",") = Buffer.Length - 2 Then
                    Buffer = "0"
                ElseIf Buffer.LastIndexOf(",") = Buffer.Length - 1 Then
                    Buffer = "00"
                Else
                    Buffer = ""
                End If
            Else
                Buffer = ",00"
            End If
            TextBox21.Text = Assegni & Buffer
            objReader.Close()
            'Ora bisogna verificare la lista di attesa...
            Query = "SELECT count(*) FROM ContenutoLavoroAttesa WHERE SchedaLavoro=" & SchedaLavoro & ""
            objCommand = New OleDbCommand(Query, objConnection)
            objReader = objCommand.ExecuteReader
            objReader.Read()
            Conto = objReader.Item(0)
            objReader.Close()
            If Conto > 0 Then
                ' Rows.Add with a count adds that many empty rows at once, so each Conta index
                ' below already exists when it is written.
                DataGridView3.Rows.Add(Conto)
                Query = "SELECT IDCliente FROM ContenutoLavoroAttesa WHERE SchedaLavoro=" & SchedaLavoro & ""
                objCommand = New OleDbCommand(Query, objConnection)
                objReader = objCommand.ExecuteReader
                Try
                ' The loop trusts the earlier count. Each Read advances one row, and the client ID
                ' written to column 0 is then used as the parameter of the name lookup.
                For Conta = 0 To Conto - 1
                    objReader.Read()
                    DataGridView3.Item(0, Conta).Value = objReader.Item(0)
                    Query = "SELECT Cognome,Nome FROM Anagrafica WHERE ID=?"
                    Dim objCommand1 As OleDbCommand = New OleDbCommand(Query, objConnection) ' Definisce l'oggetto CMD come oggetto Command d'accesso
                    ' OleDb binds "?" placeholders by position, not by name, so there is exactly
                    ' one AddWithValue call for the single placeholder.
                    objCommand1.Parameters.AddWithValue("?", DataGridView3.Item(0, Conta).Value)
                    Dim objReader1 As OleDbDataReader
                    objReader1 = objCommand1.ExecuteReader
                    Try
                        objReader1.Read()
                        ' The name is shown as surname, a space and first name.
                        DataGridView3.Item(1, Conta).Value = objReader1.Item(0).ToString & " " & objReader1.Item(1).ToString
                    Finally
                        objReader1.Close()
                    End Try
                Next
                Finally
                    objReader.Close()
                End Try
            End If
            'Ora bisogna verificare lo stato della sezione 1
            Query = "SELECT count(*) FROM ContenutoLavoroLavorazione WHERE SchedaLavoro=" & SchedaLavoro & ""
            objCommand = New OleDbCommand(Query, objConnection)
            objReader = objCommand.ExecuteReader
            objReader.Read()
            Conto = objReader.Item(0)
            objReader.Close()
            If Conto > 0 Then
                DataGridView1.Rows.Add(Conto)
                ' The four IDs go into columns 0, 2, 4 and 6. The odd column after each one is
                ' filled by a lookup: client name, service description, product text and operator
                ' name.
                Query = "SELECT IDCliente,IDServizio,IDProdotto,IDOperatore FROM ContenutoLavoroLavorazione WHERE SchedaLavoro=" & SchedaLavoro & ""
                objCommand = New OleDbCommand(Query, objConnection)
                objReader = objCommand.ExecuteReader
                Try
                For Conta = 0 To Conto - 1
                    objReader.Read()
                    DataGridView1.Item(0, Conta).Value = objReader.Item(0)
                    DataGridView1.Item(2, Conta).Value = objReader.Item(1)
                    DataGridView1.Item(4, Conta).Value = objReader.Item(2)
                    DataGridView1.Item(6, Conta).Value = objReader.Item(3)
                    Query = "SELECT Cognome,Nome FROM Anagrafica WHERE ID=?"
                    Dim objCommand1 As OleDbCommand = New OleDbCommand(Query, objConnection) ' Definisce l'oggetto CMD come oggetto Command d'accesso
                    objCommand1.Parameters.AddWithValue("?", DataGridView1.Item(0, Conta).Value)
                    Dim objReader1 As OleDbDataReader
                    objReader1 = objCommand1.ExecuteReader
                    Try
                        objReader1.Read()
                        DataGridView1.Item(1, Conta).Value = objReader1.Item(0).ToString & " " & objReader1.Item(1).ToString
                    Finally
                        objReader1.Close()
                    End Try
                    ' DataGridView4 keeps one row per client. An empty grid just gets its first
                    ' row; otherwise the existing rows are scanned linearly. For example,
                    ' in-progress rows for clients 5, 7 and 5 leave two rows in DataGridView4, one
                    ' for 5 and one for 7.
                    Dim RiempiGridView4 As Integer = DataGridView4.RowCount
                    If RiempiGridView4 = 0 Then
                        DataGridView4.Rows.Add(1)
                        DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = DataGridView1.Item(0, Conta).Value
                        DataGridView4.Item(1, DataGridView4.RowCount - 1).Value = DataGridView1.Item(1, Conta).Value
                    Else
                        Dim TrovatoClienteGV4 As Integer = 0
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
                    ' A service ID of 0 means the row has no service, so no lookup runs and the
                    ' cell shows "Nessuno".
                    If DataGridView1.Item(2, Conta).Value <> 0 Then
                        Query = "SELECT Descrizione FROM Servizi WHERE ID=?"
                        objCommand1 = New OleDbCommand(Query, objConnection) ' Definisce l'oggetto CMD come oggetto Command d'accesso
                        objCommand1.Parameters.AddWithValue("?", DataGridView1.Item(2, Conta).Value)
                        objReader1 = objCommand1.ExecuteReader
                        Try
                            objReader1.Read()
                            DataGridView1.Item(3, Conta).Value = objReader1.Item(0).ToString
                        Finally
                            objReader1.Close()
                        End Try
                    Else
                        DataGridView1.Item(3, Conta).Value = "Nessuno"
                    End If
                    If DataGridView1.Item(4, Conta).Value <> 0 Then
                        ' Products are looked up in Table20 by CODICE. The ID is passed as text,
                        ' so the parameter is bound as a string.
                        Query = "SELECT CampoA3 FROM Table20 WHERE CODICE=?"
                        objCommand1 = New OleDbCommand(Query, objConnection) ' Definisce l'oggetto CMD come oggetto Command d'accesso
                        objCommand1.Parameters.AddWithValue("?", CStr(DataGridView1.Item(4, Conta).Value))
                        objReader1 = objCommand1.ExecuteReader
                        Try
                            objReader1.Read()
                            DataGridView1.Item(5, Conta).Value = objReader1.Item(0).ToString
                        Finally
                            objReader1.Close()
                        End Try
                    Else
                        DataGridView1.Item(5, Conta).Value = "Nessuno"
                    End If
                    ' The operator's name comes from Dipendenti, not Anagrafica, and this lookup
                    ' has no zero check.
                    Query = "SELECT Cognome,Nome FROM Dipendenti WHERE ID=?"
                    Dim objCommand2 As OleDbCommand = New OleDbCommand(Query, objConnection) ' Definisce l'oggetto CMD come oggetto Command d'accesso
                    objCommand2.Parameters.AddWithValue("?", DataGridView1.Item(6, Conta).Value)
                    Dim objReader2 As OleDbDataReader
                    objReader2 = objCommand2.ExecuteReader
                    Try
                        objReader2.Read()
                        DataGridView1.Item(7, Conta).Value = objReader2.Item(0).ToString & " " & objReader2.Item(1).ToString
                    Finally
                        objReader2.Close()
                    End Try
                Next
                Finally
                    objReader.Close()
                End Try
                'Infine il resoconto...
                Query = "SELECT count(*) FROM ContenutoLavoroResoconto WHERE SchedaLavoro=" & SchedaLavoro & ""
                objCommand = New OleDbCommand(Query, objConnection)
                objReader = objCommand.ExecuteReader
                objReader.Read()
                Conto = objReader.Item(0)
                objReader.Close()
                If Conto > 0 Then
                    ' Only the first summary row is read. This reader stays open through the
                    ' nested queries below so that its IVA and SCONTO columns can still be read
                    ' after Totali().
                    Query = "SELECT IDCliente,IVA,SCONTO FROM ContenutoLavoroResoconto WHERE SchedaLavoro=" & SchedaLavoro & ""
                    objCommand = New OleDbCommand(Query, objConnection)
                    objReader = objCommand.ExecuteReader
                    Try
                    objReader.Read()
                    ' The summary grids are cleared before rows are added, so reloading them does
                    ' not stack copies.
                    DataGridView5.Rows.Clear()
                    DataGridView6.Rows.Clear()
                    ClienteServito = objReader.Item(0)
                    Query = "SELECT Cognome,Nome FROM Anagrafica WHERE ID=" & ClienteServito & ""
                    Dim objCommand1 As OleDbCommand = New OleDbCommand(Query, objConnection)
                    Dim objReader1 As OleDbDataReader
                    objReader1 = objCommand1.ExecuteReader
                    Try
                        objReader1.Read()
                        TextBox9.Text = objReader1.Item(0).ToString & " " & objReader1.Item(1).ToString
                    Finally
                        objReader1.Close()
                    End Try
                    Query = "SELECT count(*) FROM ContenutoLavoroResocontoServizi WHERE SchedaLavoro=" & SchedaLavoro & ""
                    objCommand1 = New OleDbCommand(Query, objConnection)
                    objReader1 = objCommand1.ExecuteReader
                    objReader1.Read()
                    Conto = objReader1.Item(0)
                    objReader1.Close()
                    If Conto > 0 Then
                        DataGridView5.Rows.Add(Conto)
                        ' Price comes from the summary row itself, while Servizi supplies only the
                        ' description. The Prezzo column selected from Servizi is not placed in
                        ' the grid.
                        Query = "SELECT IDServizio,Checkx,Prezzo FROM ContenutoLavoroResocontoServizi WHERE SchedaLavoro=" & SchedaLavoro & ""
                        Dim objCommand2 As OleDbCommand = New OleDbCommand(Query, objConnection)
                        Dim objReader2 As OleDbDataReader = objCommand2.ExecuteReader
                        Dim objReader3 As OleDbDataReader
                        Try
                        For Conta1 = 0 To Conto - 1
                            objReader2.Read()
                            Query = "SELECT Descrizione,Prezzo FROM Servizi WHERE ID=?"
                            Dim objCommand3 As OleDbCommand = New OleDbCommand(Query, objConnection)
                            objCommand3.Parameters.AddWithValue("?", objReader2.Item(0))
                            objReader3 = objCommand3.ExecuteReader
                            Try
                            objReader3.Read()
                            DataGridView5.Item(0, Conta1).Value = objReader2.Item(0)
                            ' Checkx is stored as text, and only the exact value "SI" checks the
                            ' box.
                            If objReader2.Item(1).ToString = "SI" Then
                                DataGridView5.Item(1, Conta1).Value = True
                            Else
                                DataGridView5.Item(1, Conta1).Value = False
                            End If
                            DataGridView5.Item(2, Conta1).Value = objReader3.Item(0)
                            DataGridView5.Item(3, Conta1).Value = objReader2.Item(2)
                            Finally
                                objReader3.Close()
                            End Try
                        Next
                        Finally
                            objReader2.Close()
                        End Try
                    End If
                    Query = "SELECT count(*) FROM ContenutoLavoroResocontoProdotti WHERE SchedaLavoro=" & SchedaLavoro & ""
                    objCommand1 = New OleDbCommand(Query, objConnection)
                    objReader1 = objCommand1.ExecuteReader
                    objReader1.Read()
                    Conto = objReader1.Item(0)
                    objReader1.Close()
                    If Conto > 0 Then
                        DataGridView6.Rows.Add(Conto)
                        Query = "SELECT IDProdotto,Checkx,Prezzo FROM ContenutoLavoroResocontoProdotti WHERE SchedaLavoro=" & SchedaLavoro & ""
                        Dim objCommand2 As OleDbCommand = New OleDbCommand(Query, objConnection)
                        Dim objReader2 As OleDbDataReader = objCommand2.ExecuteReader
                        Dim objReader3 As OleDbDataReader
                        Try
                        For Conta1 = 0 To Conto - 1
                            objReader2.Read()
                            ' Only CampoA3 is used, as the description; the product price comes
                            ' from the summary row.
                            Query = "SELECT CampoA3,CampoV2 FROM Table20 WHERE CODICE=?"
                            Dim objCommand3 As OleDbCommand = New OleDbCommand(Query, objConnection)
                            objCommand3.Parameters.AddWithValue("?", objReader2.Item(0).ToString)
                            objReader3 = objCommand3.ExecuteReader
                            Try
                            objReader3.Read()
                            DataGridView6.Item(0, Conta1).Value = objReader2.Item(0)
                            If objReader2.Item(1).ToString = "SI" Then
                                DataGridView6.Item(1, Conta1).Value = True
                            Else
                                DataGridView6.Item(1, Conta1).Value = False
                            End If
                            DataGridView6.Item(2, Conta1).Value = objReader3.Item(0)
                            DataGridView6.Item(3, Conta1).Value = objReader2.Item(2)
                            Finally
                                objReader3.Close()
                            End Try
                        Next
                        Finally
                            objReader2.Close()
                        End Try
                    End If
                    ' Totali() runs after both grids are filled and before the IVA and SCONTO
                    ' fields are assigned from this row.
                    Totali()
                    IVA = objReader.Item(1)
                    SCONTO = objReader.Item(2)
                    Finally
                        objReader.Close()
                    End Try
                End If
            End If
        Else
            'qui non c'è ancora nessuna Scheda Lavoro aperta, bisogna crearne una nuova.
            Dim ImmissioneFondoCassa As String = InputBox("Inserire il Fondo Cassa odierno").Replace(".", ",") ' Nella variabile inseriamo il valore inserito dall'utente
            If Not Double.TryParse(ImmissioneFondoCassa, FondoCassa) Then
                MsgBox("Valore NON corretto." & Chr(13) & "Il Fondo Cassa sarà impostato a €0.00", vbExclamation)
                FondoCassa = 0
            End If
            TextBox17.Text = FondoCassa
            If objConnection.State = ConnectionState.Closed Then objConnection.Open() 'Controlla se il DB e'' chiuso, in caso si riapre!!!
            Dim Approvato = Principale.TextBox6.Text
            ' Logs the new opening cash to Operazioni. The four values are added in the order of
            ' the column list, because OleDb binds "?" parameters by position.
            Query = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            Dim objCommand1 As OleDbCommand ' Definisce l'oggetto CMD come oggetto Command d'accesso
            objCommand1 = New OleDbCommand(Query, objConnection) ' Crea un nuovo oggetto Command d'accesso
            objCommand1.Parameters.AddWithValue("?", CStr(Now.Date))
            ' Hour and minute are joined without padding, so 9 hours 5 minutes is stored as "9:5".
            objCommand1.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
            objCommand1.Parameters.AddWithValue("?", "Inserito primo fondo cassa di €" & TextBox17.Text)
            objCommand1.Parameters.AddWithValue("?", CStr(Approvato))
            ' ExecuteScalar runs the INSERT; its return value is not read.
            objCommand1.ExecuteScalar() ' Esegue comando senza ritorno
        End If
    End Sub


    ''' <summary>
    ''' Setting the index to 0 and then back raises ComboBox2's selection-change event again, so its
    ''' handling reruns with the same choice. If the saved index is already 0, neither assignment
    ''' changes the index. ComboBox2 needs at least one item, or the assignment of 0 fails.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Dim ItemSelected As Integer = ComboBox2.SelectedIndex
        ComboBox2.SelectedIndex = 0
        ComboBox2.SelectedIndex = ItemSelected
    End Sub

    ''' <summary>
    ''' Order matters here. calcolapunti and SalvaResoconto run first, then the log entry reads
    ''' TextBox9 before cancella clears it. The last step frees ServitoOccupato.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        calcolapunti()
        SalvaResoconto()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Approvato = Principale.TextBox6.Text
        ' Same positional-parameter log entry as for the opening cash, with the served client's
        ' name in the text.
        Dim Query = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        Dim objCommand1 As OleDbCommand ' Definisce l'oggetto CMD come oggetto Command d'accesso
        objCommand1 = New OleDbCommand(Query, objConnection) ' Crea un nuovo oggetto Command d'accesso
        objCommand1.Parameters.AddWithValue("?", CStr(Now.Date))
        objCommand1.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        objCommand1.Parameters.AddWithValue("?", "Salvato Servito cliente " & TextBox9.Text)
        objCommand1.Parameters.AddWithValue("?", CStr(Approvato))
        objCommand1.ExecuteScalar() ' Esegue comando senza ritorno
        MsgBox("Dati salvati.", vbApplicationModal + vbInformation)
        cancella()
        ServitoOccupato = 0
    End Sub

    ''' <summary>
    ''' A single Yes prints two copies: Print is called twice on PrintDocument1. The preview dialog
    ''' is only used to hold the document and is never shown.
    ''' </summary>
    Private Sub stampa()
        Dim Risposta As Integer
        Risposta = MsgBox("Si desidera stampare 2 copie della fattura appena emessa?", vbYesNo)
        If Risposta = vbYes Then
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                ' Page count is the integer part of 1 + rows/20 - 0.01. For example, 20 rows give
                ' 1.99, so 1 page, and 21 rows give 2.04, so 2 pages. An empty grid is handled
                ' above and counts as 1 page.
                NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
            End If
            ' Any earlier preview dialog is disposed before a new one is created for this print.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New PrintPreviewDialog
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.Document.Print()
            PrintPreviewDialog1.Document.Print()
        End If
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The served client's summary: its services and products with their prices, then the
        ' totals and the payment, on one page.
        Dim Carattere As New Font("Arial", 10)
        Dim Titolo As New Font("Arial", 12, FontStyle.Bold)
        ' Coordinates are in the printer graphics' default units of hundredths of an inch. Riga is
        ' the running vertical position, and each printed line moves it down 20.
        Dim Riga As Single = 60
        e.Graphics.DrawString("Cliente: " & TextBox9.Text, Titolo, Brushes.Black, 60, Riga)
        e.Graphics.DrawString("Data: " & DateTimePicker1.Value.ToShortDateString, Carattere, Brushes.Black, 550, Riga)
        Riga += 40
        ' Services and then products each print their description at the left and their price,
        ' formatted to two decimals, at the right.
        For Conta = 0 To DataGridView5.RowCount - 1
            e.Graphics.DrawString(DataGridView5.Item(2, Conta).Value.ToString, Carattere, Brushes.Black, 60, Riga)
            e.Graphics.DrawString("€ " & Format(DataGridView5.Item(3, Conta).Value, "0.00"), Carattere, Brushes.Black, 600, Riga)
            Riga += 20
        Next
        For Conta = 0 To DataGridView6.RowCount - 1
            e.Graphics.DrawString(DataGridView6.Item(2, Conta).Value.ToString, Carattere, Brushes.Black, 60, Riga)
            e.Graphics.DrawString("€ " & Format(DataGridView6.Item(3, Conta).Value, "0.00"), Carattere, Brushes.Black, 600, Riga)
            Riga += 20
        Next
        ' An extra 20 leaves a blank line between the item list and the totals.
        Riga += 20
        e.Graphics.DrawString("Sconto " & NumericUpDown1.Value & "%", Carattere, Brushes.Black, 60, Riga)
        e.Graphics.DrawString("Imponibile € " & TextBox11.Text, Carattere, Brushes.Black, 400, Riga)
        Riga += 20
        e.Graphics.DrawString("IVA " & ComboBox4.Text, Carattere, Brushes.Black, 60, Riga)
        e.Graphics.DrawString("IVA € " & TextBox12.Text, Carattere, Brushes.Black, 400, Riga)
        Riga += 20
        e.Graphics.DrawString("Pagamento: " & ComboBox5.Text, Carattere, Brushes.Black, 60, Riga)
        e.Graphics.DrawString("Totale € " & TextBox10.Text, Titolo, Brushes.Black, 400, Riga)
        ' Everything is drawn on one page whatever the row count, because HasMorePages is always
        ' False.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Removes every row of the served client from DataGridView1 and DataGridView4, then resets the
    ''' summary controls and disables Button4 until a new summary is loaded.
    ''' </summary>
    Private Sub cancella()
        Dim Righe1 As Integer = DataGridView1.RowCount
        Dim Righe4 As Integer = DataGridView4.RowCount
        ' VB array bounds are inclusive, so this array has Righe1 + 1 slots. Only indexes 0 to
        ' Righe1 - 1 are ever flagged.
        Dim CancellaVettore(Righe1) As Integer
        For Conta = 0 To Righe1
            CancellaVettore(Conta) = 0
        Next
        ' Rows are flagged first and removed afterwards, so the grid does not change while it is
        ' being scanned.
        For Conta = 0 To Righe1 - 1
            If DataGridView1.Item(0, Conta).Value = ClienteServito Then
                CancellaVettore(Conta) = 1
            End If
        Next
        ' Removal runs from the last row back to the first, so the indexes still waiting to be
        ' checked keep pointing at the same rows. For example, with four rows flagged at 1 and 3,
        ' index 3 is removed before index 1.
        For Conta = 0 To Righe1 - 1
            If CancellaVettore(Righe1 - 1 - Conta) = 1 Then
                DataGridView1.Rows.RemoveAt(Righe1 - 1 - Conta)
            End If
        Next
        ' Same flag-then-remove-backwards pass for the distinct-client grid.
        Dim CancellaVettore4(Righe4) As Integer
        For Conta = 0 To Righe4
            CancellaVettore4(Conta) = 0
        Next
        For Conta = 0 To Righe4 - 1
            If DataGridView4.Item(0, Conta).Value = ClienteServito Then
                CancellaVettore4(Conta) = 1
            End If
        Next
        For Conta = 0 To Righe4 - 1
            If CancellaVettore4(Righe4 - 1 - Conta) = 1 Then
                DataGridView4.Rows.RemoveAt(Righe4 - 1 - Conta)
            End If
        Next
        TextBox9.Text = ""
        DataGridView5.Rows.Clear()
        DataGridView6.Rows.Clear()
        ' Amount boxes go back to "0,00", matching the comma format used when the sheet is loaded.
        TextBox11.Text = "0,00"
        TextBox12.Text = "0,00"
        TextBox10.Text = "0,00"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        NumericUpDown1.Value = 0
        ComboBox4.SelectedIndex = 0
        ComboBox5.SelectedIndex = 0
        Button4.Enabled = False
    End Sub

End Class
