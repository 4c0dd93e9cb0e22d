' Servizi: the services catalogue (Gestione Servizi), the customers' services it rounds, removes
' and renews into a new year, and the four price tables.
Public Class ServiziTests

    ''' <summary>
    ''' The current year: the year renewals copy into and the year rounding and removal work on.
    ''' </summary>
    Private ReadOnly Anno As Integer = Date.Today.Year

    ' Gestione Servizi as the menu opens it.
    Private Function ApriServizi() As GestServizi
        ' Avvia runs first, then the menu's private click handler is invoked by name; DoEvents
        ' lets the form load its catalogue before it is returned.
        Avvia()
        Chiama(Forms.Principale, "TipoContattoToolStripMenuItem1_Click_1", Nothing, EventArgs.Empty)
        Application.DoEvents()
        Return Forms.GestServizi
    End Function

    ' Clicks the catalogue row of the code, as the user does.
    Private Sub Seleziona(ByVal g As GestServizi, ByVal codice As String)
        ' Column 1 holds the code; the cell is made current before the handler runs, as a click
        ' would make it.
        For i As Integer = 0 To g.DataGridView1.RowCount - 1
            If CStr(g.DataGridView1(1, i).Value) = codice Then
                g.DataGridView1.CurrentCell = g.DataGridView1(1, i)
                Chiama(g, "DataGridView1_CellClick", g.DataGridView1, New DataGridViewCellEventArgs(1, i))
                Return
            End If
        Next
        ' A code missing from the grid throws, so a test fails here instead of editing another
        ' row.
        Throw New ArgumentException(codice)
    End Sub

    Private Sub NuovoServizio(ByVal g As GestServizi, ByVal codice As String, ByVal descrizione As String, ByVal prezzo As String)
        ' Button13 readies a new service and Button3 saves it; TextBox24, the bollettino code,
        ' gets the service code, which the saved CodBol reflects.
        Premi(g.Button13)
        g.TextBox2.Text = codice
        g.TextBox5.Text = descrizione
        g.TextBox6.Text = prezzo
        g.TextBox24.Text = codice
        Premi(g.Button3)
    End Sub

    Private Function Cliente(ByVal cuaa As String, Optional ByVal valoreDU As Double = 0) As Long
        ' The same text goes into Nome and CodiceFiscale. ValoreRifDU is written with
        ' InvariantCulture so the SQL gets a decimal point under the comma culture the forms use.
        ' max(ID) is the row just inserted, since nothing else writes Anagrafica meanwhile.
        Sql("INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale,DomCitta,ValoreRifDU) VALUES ('','Rossi','" & cuaa & "','" & cuaa & "','Parma'," & valoreDU.ToString(Globalization.CultureInfo.InvariantCulture) & ")")
        Return Sql("SELECT max(ID) FROM Anagrafica")
    End Function

    Private Sub ServizioCliente(ByVal idCliente As Long, ByVal anno As Integer, ByVal codice As String, ByVal prezzo As String, Optional ByVal idBollettino As Integer = 0)
        ' prezzo goes into the SQL as written, so callers pass a point decimal such as "123.40";
        ' the description is "Servizio " plus the code, and CodBol repeats the code. A non-zero
        ' idBollettino marks a billed service, which the tests below show rounding and removal
        ' leave alone.
        Sql("INSERT INTO ServiziCliente (IDCliente,Anno,Codice,Descrizione,Prezzo,CodBol,IDBollettino) VALUES (" & idCliente & "," & anno & ",'" & codice & "','Servizio " & codice & "'," & prezzo & ",'" & codice & "'," & idBollettino & ")")
    End Sub

    <Fact>
    Public Sub NewServiceIsSavedAndListed()
        Dim g As GestServizi = ApriServizi()
        NuovoServizio(g, "CONS", "Consulenza", "25,50")
        Assert.Contains(Messaggi, Function(m) m.Contains("Servizio salvato."))
        ' The comma price typed in the form is stored as 25.5.
        Assert.Equal(25.5, Sql("SELECT Prezzo FROM Servizi WHERE Codice='CONS' AND Descrizione='Consulenza' AND CodBol='CONS'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Inserito il servizio :Consulenza%'"))
        ' The catalogue starts with four services after Avvia: one added gives N° 5, one added and
        ' deleted gives N° 4.
        Assert.Equal("N° 5", g.Label1.Text)
    End Sub

    <Fact>
    Public Sub ModifiedServiceIsUpdated()
        Dim g As GestServizi = ApriServizi()
        NuovoServizio(g, "CONS", "Consulenza", "25")
        Seleziona(g, "CONS")
        ' Code, description and price change together; no row is left under the old code.
        g.TextBox2.Text = "CON2"
        g.TextBox5.Text = "Consulenza tecnica"
        g.TextBox6.Text = "30"
        Premi(g.Button2)
        Assert.Contains(Messaggi, Function(m) m.Contains("Servizio modificato."))
        Assert.Equal(30.0, Sql("SELECT Prezzo FROM Servizi WHERE Codice='CON2' AND Descrizione='Consulenza tecnica'"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Servizi WHERE Codice='CONS'"))
    End Sub

    <Fact>
    Public Sub DeletedServiceLeavesTheCatalogue()
        Dim g As GestServizi = ApriServizi()
        NuovoServizio(g, "CONS", "Consulenza", "25")
        Seleziona(g, "CONS")
        ' The delete prompt is answered yes through ConSi; its text, with description and code, is
        ' checked next.
        ConSi(Sub() Premi(g.Button1), "Eliminare il servizio")
        Assert.Contains(Messaggi, Function(m) m.Contains("Eliminare il servizio Consulenza (CONS) ?"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Servizi WHERE Codice='CONS'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Eliminato il servizio :Consulenza%'"))
        Assert.Equal("N° 4", g.Label1.Text)
    End Sub

    <Fact>
    Public Sub CoreServicesStayLockedAndCodesStayUnique()
        Dim g As GestServizi = ApriServizi()
        ' D.U. is one of the starting services; its description and price stay disabled and its
        ' code can't be renamed.
        Seleziona(g, "D.U.")
        Assert.False(g.TextBox5.Enabled)
        Assert.False(g.TextBox6.Enabled)
        g.TextBox2.Text = "DU"
        Premi(g.Button2)
        Assert.Contains(Messaggi, Function(m) m.Contains("Non si può rinominare il servizio in 'Domanda Unica'."))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Servizi WHERE Codice='D.U.'"))

        NuovoServizio(g, "CONS", "Consulenza", "25")
        Seleziona(g, "CONS")
        Assert.True(g.TextBox5.Enabled)
        ' INT and BIO are other starting services, so renaming to INT and adding BIO are both
        ' refused, and neither count grows.
        g.TextBox2.Text = "INT"
        Premi(g.Button2)
        Assert.Contains(Messaggi, Function(m) m.Contains("Il codice INT è già utilizzato."))
        NuovoServizio(g, "BIO", "Altro", "1")
        Assert.Contains(Messaggi, Function(m) m.Contains("Servizio NON salvato.") AndAlso m.Contains("Il codice BIO è già utilizzato."))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Servizi WHERE Codice='BIO'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Servizi WHERE Codice='CONS'"))
    End Sub

    <Fact>
    Public Sub RoundingRaisesUnbilledPricesToMultiplesOfFive()
        Dim g As GestServizi = ApriServizi()
        Dim c As Long = Cliente("RSSMRA80A01G337X")
        ' Worked: unbilled 123,40 becomes 125 and 127 becomes 130, while 130 is already a multiple
        ' of five and stays; the billed 121 is not among the three processed and keeps its price.
        ServizioCliente(c, Anno, "D.U.", "123.40")
        ServizioCliente(c, Anno, "D.U.", "127")
        ServizioCliente(c, Anno, "D.U.", "130")
        ServizioCliente(c, Anno, "D.U.", "121", 7)
        Seleziona(g, "D.U.")
        ' NumericUpDown6 chooses the year the rounding applies to.
        g.NumericUpDown6.Value = Anno
        Premi(g.Button16)
        Assert.Contains(Messaggi, Function(m) m.Contains("Importi processati :3 , importi arrotondati :2. Per un aumento totale di € 4,00"))
        ' printf('%g') prints whole prices without decimals, and ordering by price makes the
        ' joined string independent of row order.
        Assert.Equal("121,125,130,130", Sql("SELECT group_concat(printf('%g', Prezzo)) FROM (SELECT Prezzo FROM ServiziCliente ORDER BY Prezzo)"))
    End Sub

    <Fact>
    Public Sub RemovalDeletesOnlyTheUnbilledServicesOfTheYear()
        Dim g As GestServizi = ApriServizi()
        Dim c As Long = Cliente("RSSMRA80A01G337X")
        ' Only BIO 10 and 20 go: 30 is billed, 40 belongs to the year before, and 50 is another
        ' service.
        ServizioCliente(c, Anno, "BIO", "10")
        ServizioCliente(c, Anno, "BIO", "20")
        ServizioCliente(c, Anno, "BIO", "30", 4)
        ServizioCliente(c, Anno - 1, "BIO", "40")
        ServizioCliente(c, Anno, "INT", "50")
        Seleziona(g, "BIO")
        ' NumericUpDown2 is the year removed from.
        g.NumericUpDown2.Value = Anno
        Premi(g.Button17)
        Assert.Contains(Messaggi, Function(m) m.Contains("2Servizii rimossi"))
        Assert.Equal("30,40,50", Sql("SELECT group_concat(printf('%g', Prezzo)) FROM (SELECT Prezzo FROM ServiziCliente ORDER BY Prezzo)"))
    End Sub

    <Fact>
    Public Sub RenewalCopiesTheServiceIntoTheNewYearForAllCustomers()
        Dim g As GestServizi = ApriServizi()
        NuovoServizio(g, "CONS", "Consulenza", "25")
        Dim a As Long = Cliente("AAA"), b As Long = Cliente("BBB")
        ' Last year's CONS for AAA at 25 and BBB at 35; BBB's BIO is not the chosen service and
        ' stays behind.
        ServizioCliente(a, Anno - 1, "CONS", "25")
        ServizioCliente(b, Anno - 1, "CONS", "35")
        ServizioCliente(b, Anno - 1, "BIO", "99")
        Seleziona(g, "CONS")
        ' NumericUpDown5 is the year copied from, NumericUpDown4 the year copied to.
        g.NumericUpDown5.Value = Anno - 1
        g.NumericUpDown4.Value = Anno
        Premi(g.Button18)
        Assert.Contains(Messaggi, Function(m) m.Contains("2 servizi rinnovati per l'anno " & Anno & "."))
        ' The two copies keep each customer's own price (25 + 35 = 60), description and CodBol,
        ' not the catalogue's, and start unbilled with IDBollettino 0.
        Assert.Equal(60.0, Sql("SELECT sum(Prezzo) FROM ServiziCliente WHERE Anno=" & Anno & " AND Codice='CONS' AND Descrizione='Servizio CONS' AND CodBol='CONS' AND IDBollettino=0"))
        Assert.Equal(2L, Sql("SELECT count(*) FROM ServiziCliente WHERE Anno=" & Anno))
    End Sub

    <Fact>
    Public Sub RenewalSkipsCustomersOutsideTheChoiceAndThoseAlreadyRenewed()
        Dim g As GestServizi = ApriServizi()
        NuovoServizio(g, "CONS", "Consulenza", "25")
        Dim a As Long = Cliente("AAA"), b As Long = Cliente("BBB"), c As Long = Cliente("CCC")
        ServizioCliente(a, Anno - 1, "CONS", "25")
        ServizioCliente(b, Anno - 1, "CONS", "35")
        ServizioCliente(c, Anno - 1, "CONS", "45")
        ServizioCliente(c, Anno, "CONS", "45")
        Seleziona(g, "CONS")
        ' RadioButton11 with the customer ID in TextBox16 restricts renewal to BBB; the years stay
        ' as the form sets them, and the new row lands in Anno.
        g.RadioButton11.Checked = True
        g.TextBox16.Text = CStr(b)
        Premi(g.Button18)
        Assert.Contains(Messaggi, Function(m) m.Contains("1 servizi rinnovati"))
        ' CCC's existing row is excluded; among the others only BBB's new row exists.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ServiziCliente WHERE Anno=" & Anno & " AND IDCliente<>" & c))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ServiziCliente WHERE Anno=" & Anno & " AND IDCliente=" & b))

        ' With RadioButton12, BBB (now renewed) and CCC (which already had Anno) are skipped, so
        ' only AAA is copied.
        g.RadioButton12.Checked = True
        Premi(g.Button18)
        Assert.Contains(Messaggi, Function(m) m.Contains("1 servizi rinnovati"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ServiziCliente WHERE Anno=" & Anno & " AND IDCliente=" & c))
        ' AAA, BBB and CCC end with one row each for Anno.
        Assert.Equal(3L, Sql("SELECT count(*) FROM ServiziCliente WHERE Anno=" & Anno))
    End Sub

    ' The customers AAA and CCC are in the file, BBB is not; ZZZ is no customer.
    Private Sub RinnovaDaFile(ByVal file As String)
        ' All three customers get last year's CONS, so only the file decides who is renewed.
        Dim g As GestServizi = ApriServizi()
        NuovoServizio(g, "CONS", "Consulenza", "25")
        Dim a As Long = Cliente("AAA"), b As Long = Cliente("BBB"), c As Long = Cliente("CCC")
        For Each id As Long In {a, b, c}
            ServizioCliente(id, Anno - 1, "CONS", "25")
        Next
        Seleziona(g, "CONS")
        ' RadioButton13 takes the customers from the file in TextBox25.
        g.RadioButton13.Checked = True
        g.TextBox25.Text = file
        ' Spreadsheets need their sheet name found first; the .mdb file is read without it.
        If Not file.EndsWith(".mdb") Then Chiama(g, "RicavaNomeFoglio")
        Chiama(g, "CaricaFile")
        ' The grid gets one row per file row: AAA's carries its year, customer ID in column 0 and
        ' city in column 6, while ZZZ's, row 1, has no ID.
        Assert.Equal(3, g.DataGridView6.RowCount)
        Assert.Equal("AAA|" & Anno - 1 & "|" & a & "|Parma", g.DataGridView6(1, 0).Value & "|" & g.DataGridView6(2, 0).Value & "|" & g.DataGridView6(0, 0).Value & "|" & g.DataGridView6(6, 0).Value)
        Assert.Null(g.DataGridView6(0, 1).Value)
        Premi(g.Button18)
        ' Only AAA and CCC are renewed: BBB isn't in the file and ZZZ has no customer.
        Assert.Contains(Messaggi, Function(m) m.Contains("2 servizi rinnovati"))
        Assert.Equal(a & "," & c, Sql("SELECT group_concat(IDCliente) FROM (SELECT IDCliente FROM ServiziCliente WHERE Anno=" & Anno & " ORDER BY IDCliente)"))
    End Sub

    <Fact>
    Public Sub RenewalForTheCustomersOfAnMdbFile()
        Dim file As String = IO.Path.Combine(Application.StartupPath, "Rinnovo.mdb")
        ' Any old file is removed so CREATE TABLE starts on a new database.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        ' The file gets the .mdb name but is written with Mono.Data.Sqlite, holding a Tabella of
        ' CUAA and ANNO for AAA, ZZZ and CCC.
        Mono.Data.Sqlite.SqliteConnection.CreateFile(file)
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file & ";Version=3")
            c.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand("CREATE TABLE Tabella (ID INTEGER PRIMARY KEY AUTOINCREMENT, CUAA TEXT(255), ANNO LONG); INSERT INTO Tabella (CUAA,ANNO) VALUES ('AAA'," & Anno - 1 & "),('ZZZ'," & Anno - 1 & "),('CCC'," & Anno - 1 & ");", c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        RinnovaDaFile(file)
    End Sub

    <Fact>
    Public Sub RenewalForTheCustomersOfAnXlsFile()
        Dim file As String = IO.Path.Combine(Application.StartupPath, "Rinnovo.xls")
        ' This header row lists ANNO before CUAA and the xlsx one CUAA before ANNO, so the columns
        ' are found by name, not position.
        IO.File.WriteAllBytes(file, FoglioXls("Clienti", {"ANNO", "CUAA"}, {CStr(Anno - 1), "AAA"}, {CStr(Anno - 1), "ZZZ"}, {CStr(Anno - 1), "CCC"}))
        RinnovaDaFile(file)
    End Sub

    <Fact>
    Public Sub RenewalForTheCustomersOfAnXlsxFile()
        Dim file As String = IO.Path.Combine(Application.StartupPath, "Rinnovo.xlsx")
        ' Text cells are inline strings, so the package needs no shared string part; the years are
        ' numeric cells.
        FoglioXlsx(file, "Clienti", "<row r=""1""><c r=""A1"" t=""inlineStr""><is><t>CUAA</t></is></c><c r=""B1"" t=""inlineStr""><is><t>ANNO</t></is></c></row>" &
                   "<row r=""2""><c r=""A2"" t=""inlineStr""><is><t>AAA</t></is></c><c r=""B2""><v>" & Anno - 1 & "</v></c></row>" &
                   "<row r=""3""><c r=""A3"" t=""inlineStr""><is><t>ZZZ</t></is></c><c r=""B3""><v>" & Anno - 1 & "</v></c></row>" &
                   "<row r=""4""><c r=""A4"" t=""inlineStr""><is><t>CCC</t></is></c><c r=""B4""><v>" & Anno - 1 & "</v></c></row>")
        RinnovaDaFile(file)
    End Sub

    <Fact>
    Public Sub FileWithoutTheColumnsIsRefused()
        Dim g As GestServizi = ApriServizi()
        Dim file As String = IO.Path.Combine(Application.StartupPath, "Altro.xls")
        ' A sheet with CODICE and ANNO but no CUAA is refused and fills no rows.
        IO.File.WriteAllBytes(file, FoglioXls("Foglio1", {"CODICE", "ANNO"}, {"AAA", "2020"}))
        g.TextBox25.Text = file
        Chiama(g, "RicavaNomeFoglio")
        Chiama(g, "CaricaFile")
        Assert.Contains(Messaggi, Function(m) m.Contains("Il file in formato xls o xlsx deve contenere le colonne CUAA e ANNO."))
        Assert.Equal(0, g.DataGridView6.RowCount)
    End Sub

    <Fact>
    Public Sub EditedDuPriceTableSetsTheRenewedDuPrice()
        Avvia()
        ' The DU price table opens with 10 rows.
        Forms.Principale.ToolStripMenuItem29.PerformClick()
        Application.DoEvents()
        Dim t As TabellaPrezzi = Forms.TabellaPrezzi
        Assert.Equal(10, t.DataGridView1.RowCount)
        t.DataGridView1(1, 0).Value = "1000"
        t.DataGridView1(2, 0).Value = "5000"
        t.DataGridView1(3, 0).Value = "50"
        t.DataGridView1(4, 0).Value = "1,5"
        Premi(t.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Tabella prezzi salvata."))
        ' Replace drops the ".0" the concatenation gives whole real values, as in 1000.0, so the
        ' string compares with the typed figures.
        Assert.Equal("1000|5000|50|1.5", Sql("SELECT Da||'|'||A||'|'||Base||'|'||Percentuale FROM TabPrezziDomandaUnica ORDER BY ID LIMIT 1").ToString.Replace(".0|", "|"))

        ' GestServizi opens through the handler without a new Avvia, so the saved price table
        ' stays.
        Chiama(Forms.Principale, "TipoContattoToolStripMenuItem1_Click_1", Nothing, EventArgs.Empty)
        Application.DoEvents()
        Dim g As GestServizi = Forms.GestServizi
        ' ValoreRifDU 2000 falls in the 1000–5000 band edited above.
        Dim c As Long = Cliente("AAA", 2000)
        ServizioCliente(c, Anno - 1, "D.U.", "10")
        Seleziona(g, "D.U.")
        Premi(g.Button18)
        ' The renewed price no longer copies last year's 10: 80 matches the base 50 plus 1,5% of
        ' 2000, which is 30.
        Assert.Equal(80.0, Sql("SELECT Prezzo FROM ServiziCliente WHERE Anno=" & Anno & " AND Codice='D.U.'"))
    End Sub

    <Fact>
    Public Sub OtherPriceTablesOpenOnTheirTableAndRefuseWhatIsNoNumber()
        Avvia()
        ' Three more price tables, each from its menu item: row counts 10, 1 and 10, with the
        ' edited column stored as Costo, Ha and Costo.
        Dim voci() As ToolStripMenuItem = {Forms.Principale.ToolStripMenuItem24, Forms.Principale.ToolStripMenuItem27, Forms.Principale.ToolStripMenuItem31}
        Dim tabelle() As String = {"TabPrezziBiologico", "TabPrezziIntegrato", "TabPrezziIndennitàCompensativa"}
        Dim ultime() As String = {"Costo", "Ha", "Costo"}
        Dim righe() As Integer = {10, 1, 10}
        For k As Integer = 0 To 2
            voci(k).PerformClick()
            Application.DoEvents()
            Dim t As TabellaPrezzi = Forms.TabellaPrezzi
            Assert.Equal(righe(k), t.DataGridView1.RowCount)
            ' The Integrato table's last visible column is 2, the others' 3; the column after it
            ' stays hidden.
            Dim col As Integer = If(k = 1, 2, 3)
            Assert.True(t.DataGridView1.Columns(col).Visible)
            Assert.False(t.DataGridView1.Columns(col + 1).Visible)
            t.DataGridView1(col, 0).Value = "12,5"
            Premi(t.Button1)
            Assert.Equal(12.5, Sql("SELECT " & ultime(k) & " FROM " & tabelle(k) & " ORDER BY ID LIMIT 1"))
        Next
        ' The form left open is the last one, the Indennità Compensativa table.
        Dim ic As TabellaPrezzi = Forms.TabellaPrezzi
        ' Clearing keeps the earlier saves' messages out of the check.
        Messaggi.Clear()
        ic.DataGridView1(3, 0).Value = "dodici"
        Premi(ic.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Cifra NON corretta"))
        ' The refused text leaves the stored 12,5.
        Assert.Equal(12.5, Sql("SELECT Costo FROM TabPrezziIndennitàCompensativa ORDER BY ID LIMIT 1"))
    End Sub

    ' An .xls workbook (BIFF8 in a compound file) with one sheet of text cells; the first row
    ' holds the column names.
    Private Shared Function FoglioXls(ByVal nome As String, ParamArray righe()() As String) As Byte()
        ' testi lists each distinct text once in first-seen order; a cell refers to its text by
        ' position in it.
        Dim testi As New List(Of String)
        For Each r As String() In righe
            For Each t As String In r
                If Not testi.Contains(t) Then testi.Add(t)
            Next
        Next
        Dim sst As New IO.MemoryStream(), w As New IO.BinaryWriter(sst)
        ' Total cells, then distinct texts: the renewal file's 4 rows of 2 give 8 and 6.
        w.Write(righe.Sum(Function(r) r.Length)) : w.Write(testi.Count)
        For Each t As String In testi
            ' Each text is a 2-byte length, a zero byte and its ASCII bytes, so texts must be
            ' ASCII for length and byte count to agree.
            w.Write(CUShort(t.Length)) : w.Write(CByte(0)) : w.Write(Text.Encoding.ASCII.GetBytes(t))
        Next
        ' The sheet's records are built on their own because they are placed after the globals, at
        ' an offset that has to be computed.
        Dim foglio As New IO.MemoryStream(), f As New IO.BinaryWriter(foglio)
        Record(f, &H809, Bof(&H10))
        Dim dim_ As New IO.MemoryStream(), d As New IO.BinaryWriter(dim_)
        ' Row range from 0 to the row count and column range from 0 to the first row's width, so
        ' the first row sets the width for all.
        d.Write(0) : d.Write(righe.Length) : d.Write(CUShort(0)) : d.Write(CUShort(righe(0).Length)) : d.Write(CUShort(0))
        Record(f, &H200, dim_.ToArray())
        For i As Integer = 0 To righe.Length - 1
            For j As Integer = 0 To righe(i).Length - 1
                Dim cella As New IO.MemoryStream(), c As New IO.BinaryWriter(cella)
                ' Row, column, the fixed value 15, then the index of the text in testi.
                c.Write(CUShort(i)) : c.Write(CUShort(j)) : c.Write(CUShort(15)) : c.Write(testi.IndexOf(righe(i)(j)))
                Record(f, &HFD, cella.ToArray())
            Next
        Next
        Record(f, &HA, New Byte() {})
        Dim globali As New IO.MemoryStream(), gw As New IO.BinaryWriter(globali)
        Record(gw, &H809, Bof(&H5))
        Record(gw, &H42, BitConverter.GetBytes(CUShort(1200)))
        ' Worked for "Clienti": 4 header bytes, 6 for the offset and two bytes, 2 for the name's
        ' length and a zero byte, plus 7 name bytes, 19 in all.
        Dim lunghezzaFoglio As Integer = 4 + 6 + 2 + nome.Length
        ' The sheet starts after the globals so far (a 20-byte first record and a 6-byte second,
        ' 26), this 19-byte record, the strings record with its 4-byte header, and the 4-byte
        ' empty closing record.
        Dim inizioFoglio As Integer = CInt(globali.Length) + lunghezzaFoglio + (4 + CInt(sst.Length)) + 4
        Dim bs As New IO.MemoryStream(), b As New IO.BinaryWriter(bs)
        ' The same layout counted in lunghezzaFoglio: offset, two zero bytes, name length, a zero
        ' byte, name.
        b.Write(inizioFoglio) : b.Write(CByte(0)) : b.Write(CByte(0)) : b.Write(CByte(nome.Length)) : b.Write(CByte(0)) : b.Write(Text.Encoding.ASCII.GetBytes(nome))
        Record(gw, &H85, bs.ToArray())
        Record(gw, &HFC, sst.ToArray())
        Record(gw, &HA, New Byte() {})
        ' The sheet bytes follow the closing record directly, at inizioFoglio.
        gw.Write(foglio.ToArray())
        Return FileComposto(globali.ToArray())
    End Function

    ''' <summary>
    ''' The 16-byte payload shared by the globals and the sheet; only tipo differs between them.
    ''' </summary>
    Private Shared Function Bof(ByVal tipo As Integer) As Byte()
        Dim m As New IO.MemoryStream(), w As New IO.BinaryWriter(m)
        w.Write(CUShort(&H600)) : w.Write(CUShort(tipo)) : w.Write(CUShort(&HDBB)) : w.Write(CUShort(&H7CC)) : w.Write(0) : w.Write(6)
        Return m.ToArray()
    End Function

    Private Shared Sub Record(ByVal w As IO.BinaryWriter, ByVal id As Integer, ByVal dati As Byte())
        ' Lengths are 2 bytes, so each payload must stay under 65536 bytes.
        w.Write(CUShort(id)) : w.Write(CUShort(dati.Length)) : w.Write(dati)
    End Sub

    ' A compound file (version 3, 512-byte sectors) holding one stream named Workbook: sector 0 is
    ' the FAT, sector 1 the directory, then the stream, padded to 4096 bytes so that it is no
    ' mini stream.
    Private Shared Function FileComposto(ByVal flusso As Byte()) As Byte()
        ' Worked: a 700-byte stream rounds up to 1024, is raised to 4096, and takes 8 sectors.
        Dim lunghezza As Integer = Math.Max(4096, ((flusso.Length + 511) \ 512) * 512)
        Dim settori As Integer = lunghezza \ 512
        Dim m As New IO.MemoryStream(), w As New IO.BinaryWriter(m)
        ' Everything up to and including the 108 filler words comes to exactly 512 bytes, one
        ' header sector.
        w.Write(New Byte() {&HD0, &HCF, &H11, &HE0, &HA1, &HB1, &H1A, &HE1}) : w.Write(New Byte(15) {})
        w.Write(CUShort(&H3E)) : w.Write(CUShort(3)) : w.Write(CUShort(&HFFFE)) : w.Write(CUShort(9)) : w.Write(CUShort(6)) : w.Write(New Byte(5) {})
        w.Write(0) : w.Write(1) : w.Write(1) : w.Write(0) : w.Write(4096) : w.Write(&HFFFFFFFE) : w.Write(0) : w.Write(&HFFFFFFFE) : w.Write(0)
        w.Write(0)
        For i As Integer = 1 To 108 : w.Write(&HFFFFFFFF) : Next
        ' FAT
        w.Write(&HFFFFFFFD) : w.Write(&HFFFFFFFE)
        ' Stream sector i+2 points to i+3 and the last ends the chain: with 8 sectors, 2 points to
        ' 3 and so on up to 9, which ends it.
        For i As Integer = 0 To settori - 1
            w.Write(If(i = settori - 1, &HFFFFFFFE, i + 3))
        Next
        ' The FAT sector is filled to its 128 entries; with 2 taken, the stream must fit in 126
        ' sectors.
        For i As Integer = settori + 2 To 127 : w.Write(&HFFFFFFFF) : Next
        ' directory
        Voce(w, "Root Entry", 5, 1, &HFFFFFFFE, 0)
        ' Root Entry's child 1 is this Workbook entry, starting at sector 2 with the padded length
        ' as its size; the two empty entries fill the directory sector.
        Voce(w, "Workbook", 2, -1, 2, lunghezza)
        Voce(w, "", 0, -1, 0, 0)
        Voce(w, "", 0, -1, 0, 0)
        ' The stream is padded with zeros up to lunghezza, matching the size in its directory
        ' entry.
        w.Write(flusso) : w.Write(New Byte(lunghezza - flusso.Length - 1) {})
        Return m.ToArray()
    End Function

    Private Shared Sub Voce(ByVal w As IO.BinaryWriter, ByVal nome As String, ByVal tipo As Byte, ByVal figlio As Integer, ByVal inizio As Integer, ByVal dimensione As Integer)
        ' Each entry is 128 bytes, so four fill one 512-byte sector; the name goes into 64 bytes
        ' as UTF-16.
        Dim n(63) As Byte
        Text.Encoding.Unicode.GetBytes(nome).CopyTo(n, 0)
        ' The name length counts bytes including a terminating zero: "Workbook" gives 18, an empty
        ' name 0.
        w.Write(n) : w.Write(CUShort(If(nome = "", 0, (nome.Length + 1) * 2))) : w.Write(tipo) : w.Write(CByte(If(tipo = 0, 0, 1)))
        w.Write(-1) : w.Write(-1) : w.Write(figlio)
        w.Write(New Byte(15) {}) : w.Write(0) : w.Write(New Byte(15) {})
        w.Write(inizio) : w.Write(dimensione) : w.Write(0)
    End Sub

    ' An .xlsx workbook with one sheet whose rows are given as sheetData XML.
    Private Shared Sub FoglioXlsx(ByVal file As String, ByVal nome As String, ByVal righe As String)
        ' The parts are written to a folder beside the file, zipped, then the folder is removed; a
        ' left-over folder is deleted first so no stale part goes into the zip.
        Dim cartella As String = file & ".dir"
        If IO.Directory.Exists(cartella) Then IO.Directory.Delete(cartella, True)
        IO.Directory.CreateDirectory(IO.Path.Combine(cartella, "_rels"))
        IO.Directory.CreateDirectory(IO.Path.Combine(cartella, "xl", "_rels"))
        IO.Directory.CreateDirectory(IO.Path.Combine(cartella, "xl", "worksheets"))
        Dim rel As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"
        IO.File.WriteAllText(IO.Path.Combine(cartella, "[Content_Types].xml"), "<?xml version=""1.0"" encoding=""UTF-8""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>")
        IO.File.WriteAllText(IO.Path.Combine(cartella, "_rels", ".rels"), "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""" & rel & "/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
        ' The sheet name goes into the XML as given, and righe is inserted unescaped, so both must
        ' be valid XML.
        IO.File.WriteAllText(IO.Path.Combine(cartella, "xl", "workbook.xml"), "<?xml version=""1.0"" encoding=""UTF-8""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""" & rel & """><sheets><sheet name=""" & nome & """ sheetId=""1"" r:id=""rId1""/></sheets></workbook>")
        IO.File.WriteAllText(IO.Path.Combine(cartella, "xl", "_rels", "workbook.xml.rels"), "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""" & rel & "/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>")
        IO.File.WriteAllText(IO.Path.Combine(cartella, "xl", "worksheets", "sheet1.xml"), "<?xml version=""1.0"" encoding=""UTF-8""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" & righe & "</sheetData></worksheet>")
        ' ZipFile.CreateFromDirectory throws when the archive already exists, so an old file is
        ' deleted first.
        If IO.File.Exists(file) Then IO.File.Delete(file)
        IO.Compression.ZipFile.CreateFromDirectory(cartella, file)
        IO.Directory.Delete(cartella, True)
    End Sub
End Class
