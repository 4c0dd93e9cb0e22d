' The shared stock network (Ricerca On Line): join a network, publish the shop's stock, find
' another shop's stock. The server is MariaDB on this machine with the schema of
' src/ReteOnLine.sql (network 1 keeps its stock in TAB1) and the user rete.
Public Class ROLTests

    ' A value from the network server.
    Private Shared Function OnLine(ByVal query As String) As Object
        ' Each call opens its own connection with the same server fields AvviaRete puts in the
        ' main form, so the test reads exactly what the application wrote. ExecuteScalar returns
        ' the first column of the first row, and MySQL returns count(*) as a Long, hence 2L and 0L
        ' in the assertions.
        Using c As New MySql.Data.MySqlClient.MySqlConnection("Data Source=127.0.0.1;Database=ReteOnLine;User=rete;Password=rete")
            c.Open()
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand(query, c)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ' A start with the module on: the server fields the module check fills from Table19, and
    ' (when given) the network and shop it fills from ReteOnLine.
    Private Shared Sub AvviaRete(Optional ByVal locale As String = "")
        ' Without a shop, TextBoxROL stays empty, which is how the join test and the no-network
        ' test start with no network chosen; with a shop, network 1 is chosen for it.
        Avvia()
        Forms.Principale.TextBoxDominioMySql.Text = "127.0.0.1"
        Forms.Principale.TextBoxDataBaseMySql.Text = "ReteOnLine"
        Forms.Principale.TextBoxUserMySql.Text = "rete"
        Forms.Principale.TextBoxPassMySql.Text = "rete"
        Forms.Principale.TextBoxROL.Text = If(locale = "", "", "1")
        Forms.Principale.TextBoxLocal.Text = locale
    End Sub

    ''' <summary>
    ''' DoEvents lets the form's load handlers run before the caller reads or fills its fields; the
    ''' generic type hands back the form with its own controls.
    ''' </summary>
    Private Shared Function Apri(Of T As Form)(ByVal f As T) As T
        f.MdiParent = Forms.Principale
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Carica(ByVal codbar As String, ByVal nome As String, ByVal magazzino As String, ByVal qta As Integer)
        ' The warehouse is created only when Magazzini lacks it, so the second load into Centrale
        ' reuses the one made by the first.
        If Sql("SELECT count(*) FROM Magazzini WHERE Nome='" & magazzino & "'") = 0 Then
            Forms.Principale.InserisciMagazzinoToolStripMenuItem.PerformClick()
            Forms.InsMagazzino.TextBox1.Text = magazzino
            Premi(Forms.InsMagazzino.Button1)
            Forms.InsMagazzino.Close()
        End If
        Forms.Principale.CaricoToolStripMenuItem.PerformClick()
        Dim f As CaricoMerce = Forms.CaricoMerce
        f.TextBox1.Text = codbar
        ' The internal code is filled only when the form left it empty.
        If f.TextBox2.Text = "" Then f.TextBox2.Text = "I" & codbar
        ' Name, prices and combo are filled only while TextBox3 is enabled; otherwise the form's
        ' own values stay, as for the second load of barcode 8001.
        If f.TextBox3.Enabled Then
            f.TextBox3.Text = nome
            f.TextBox4.Text = "1,00"
            f.TextBox9.Text = "2,00"
            f.ComboBox2.SelectedItem = "Nessuno"
        End If
        f.ComboBox1.SelectedItem = magazzino
        f.TextBox13.Text = qta.ToString
        Premi(f.Button1)
        f.Close()
    End Sub

    ' Opens Sincronizza Rete and waits for its worker's closing message.
    Private Shared Sub Sincronizza()
        ' The form gets its MDI parent before Show is handed to Attendi with the worker; the
        ' closing-message check makes any caller fail when the worker ends without finishing.
        Dim f As SincronizzaROL = Forms.SincronizzaROL
        f.MdiParent = Forms.Principale
        Attendi(f.BackgroundWorker1, AddressOf f.Show)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Sincronizzazione Terminata."))
    End Sub

    <Fact>
    Public Sub SelezionaReteJoinsWithNamePasswordAndShop()
        ' Now.Ticks gives each run its own shop name, so rows other runs left on the shared server
        ' never match this run's filters.
        Dim negozio As String = "N" & Now.Ticks
        AvviaRete()
        OnLine("INSERT INTO TABRete (IDRete,Nome,PasswordX,NomeLocale) VALUES (1,'Rete Verde','segreta','" & negozio & "')")
        Dim f As SelROL = Apri(Forms.SelROL)
        f.TextBox1.Text = "Rete Verde"
        f.TextBox2.Text = "sbagliata"
        f.TextBox3.Text = negozio
        Premi(f.Button1)
        ' A wrong password must leave the network unset.
        Assert.Contains(Messaggi, Function(m) m.Contains("Dati incorretti!"))
        Assert.Equal("", Forms.Principale.TextBoxROL.Text)
        f.TextBox2.Text = "segreta"
        Premi(f.Button1)
        Assert.Contains(Messaggi, Function(m) m.Contains("Collegamento Avvenuto."))
        Assert.Equal("1", Forms.Principale.TextBoxROL.Text)
        Assert.Equal(negozio, Forms.Principale.TextBoxLocal.Text)
        ' The local ReteOnLine record with CODICE=0 keeps the joined network: ID 1 from TABRete,
        ' name, password and shop.
        Assert.Equal("1|Rete Verde|segreta|" & negozio, Sql("SELECT ID||'|'||Nome||'|'||PasswordX||'|'||NomeLocale FROM ReteOnLine WHERE CODICE=0"))
        f = Apri(Forms.SelROL)
        ' Reopening the form prefills its three fields from that record.
        Assert.Equal("Rete Verde|segreta|" & negozio, f.TextBox1.Text & "|" & f.TextBox2.Text & "|" & f.TextBox3.Text)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    <Fact>
    Public Sub SincronizzaRetePublishesTheShopsStockInPlaceOfTheOld()
        Dim negozio As String = "N" & Now.Ticks
        AvviaRete(negozio)
        ' A dated row for a barcode the shop no longer has; publishing must remove it.
        OnLine("INSERT INTO TAB1 (Qt,CodBar,`Desc`,NomeLocale,Data) VALUES (9,'vecchio','Vecchio','" & negozio & "','2020-1-1')")
        Carica("8001", "Concime", "Centrale", 10)
        Carica("8001", "Concime", "Nord", 4)
        Carica("8002", "Sementi", "Centrale", 3)
        Sincronizza()
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Sincronizzazione Avviata"))
        Dim filtro = " FROM TAB1 WHERE NomeLocale='" & negozio & "'"
        ' Worked: 8001 has 10 in Centrale and 4 in Nord, published as one row of 14 dated today;
        ' 8002 has 3; the old row is gone, so the shop has 2 rows.
        Assert.Equal(2L, OnLine("SELECT count(*)" & filtro))
        Assert.Equal("14|Concime|" & Today.ToString("yyyy-MM-dd"), OnLine("SELECT concat(Qt,'|',`Desc`,'|',Data)" & filtro & " AND CodBar='8001'"))
        Assert.Equal(3, OnLine("SELECT Qt" & filtro & " AND CodBar='8002'"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' Rows left without a code or without a quantity are skipped, not a stop of the sync.
        Sql("INSERT INTO Table20 (CODICE,CampoA1,CampoN1) VALUES (NULL,'senza codice',5), ('999','senza quantità',NULL)")
        ' Clearing lets the second Sincronizza's check find a closing message from this run only.
        Messaggi.Clear()
        Sincronizza()
        ' Both bad rows were skipped and the sync still finished: 2 rows, and 8002 still at 3.
        Assert.Equal(2L, OnLine("SELECT count(*)" & filtro))
        Assert.Equal(3, OnLine("SELECT Qt" & filtro & " AND CodBar='8002'"))
    End Sub

    <Fact>
    Public Sub CercaNellaReteFindsAnotherShopsStockByBarcodeAndDescription()
        Dim negozio As String = "N" & Now.Ticks
        Dim altro As String = "A" & Now.Ticks
        Dim codbar As String = "C" & Now.Ticks
        AvviaRete(negozio)
        ' The same barcode is on line for another shop (7) and for the user's own shop (2).
        OnLine("INSERT INTO TAB1 (Qt,CodBar,`Desc`,NomeLocale,Data) VALUES (7,'" & codbar & "','Concime " & codbar & "','" & altro & "','2024-3-5'), (2,'" & codbar & "','Concime " & codbar & "','" & negozio & "','2024-3-5')")
        Dim f As CercaROL = Apri(Forms.CercaROL)
        f.TextBox1.Text = codbar
        Premi(f.Button4)
        ' Only the other shop's row appears, so by default the user's own shop is left out; cells
        ' 1 to 5 are quantity, barcode, description, date shown as 05/03/2024, and shop.
        Assert.Equal(1, f.DataGridView1.RowCount)
        Dim riga = f.DataGridView1.Rows(0)
        Assert.Equal("7|" & codbar & "|Concime " & codbar & "|05/03/2024|" & altro, String.Join("|", {riga.Cells(1).Value, riga.Cells(2).Value, riga.Cells(3).Value, riga.Cells(4).Value, riga.Cells(5).Value}))
        f.TextBox1.Text = ""
        ' With the barcode cleared, the full description alone finds the same row.
        f.TextBox2.Text = "Concime " & codbar
        Premi(f.Button4)
        Assert.Equal(1, f.DataGridView1.RowCount)
        Assert.Equal(altro, f.DataGridView1.Rows(0).Cells(5).Value)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    ' The filters: the user's own shop only when asked, the shop filter, and no match.
    <Fact>
    Public Sub CercaNellaReteFiltersByShopAndSaysWhenNothingIsFound()
        Dim negozio As String = "N" & Now.Ticks
        Dim altro As String = "A" & Now.Ticks
        Dim codbar As String = "F" & Now.Ticks
        AvviaRete(negozio)
        OnLine("INSERT INTO TAB1 (Qt,CodBar,`Desc`,NomeLocale,Data) VALUES (7,'" & codbar & "','X','" & altro & "','2024-3-5'), (2,'" & codbar & "','X','" & negozio & "','2024-3-5')")
        Dim f As CercaROL = Apri(Forms.CercaROL)
        f.TextBox1.Text = codbar
        f.CheckBox1.Checked = True
        ' Checking CheckBox1 brings in the own shop, so both rows show.
        Premi(f.Button4)
        Assert.Equal(2, f.DataGridView1.RowCount)
        f.TextBox3.Text = negozio
        ' The shop filter on the own shop keeps only its row of quantity 2.
        Premi(f.Button4)
        Assert.Equal(1, f.DataGridView1.RowCount)
        Assert.Equal(2, f.DataGridView1.Rows(0).Cells(1).Value)
        f.CheckBox1.Checked = False
        ' Unchecking while filtering on the own shop excludes the only candidate, so nothing is
        ' found.
        Premi(f.Button4)
        Assert.Equal(0, f.DataGridView1.RowCount)
        Assert.Contains(Messaggi, Function(m) m.Contains("Nessun Elemento trovato."))
    End Sub

    ' Publishing needs a network; an empty stock leaves the shop with no rows on line.
    <Fact>
    Public Sub SincronizzaReteNeedsANetworkAndEmptiesTheShopWithNoStock()
        ' AvviaRete without a shop leaves no network chosen, which the form reports on opening.
        AvviaRete()
        Apri(Forms.SincronizzaROL)
        Assert.Contains(Messaggi, Function(m) m.Contains("Nessuna Rete Selezionata."))
        Forms.SincronizzaROL.Close()
        Dim negozio As String = "N" & Now.Ticks
        ' The network and shop are then set in the fields directly.
        Forms.Principale.TextBoxROL.Text = "1"
        Forms.Principale.TextBoxLocal.Text = negozio
        OnLine("INSERT INTO TAB1 (Qt,CodBar,`Desc`,NomeLocale,Data) VALUES (9,'vecchio','Vecchio','" & negozio & "','2020-1-1')")
        Sincronizza()
        ' With nothing in stock the shop's old row is still removed, leaving 0 rows on line.
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Nessuna merce in magazzino."))
        Assert.Equal(0L, OnLine("SELECT count(*) FROM TAB1 WHERE NomeLocale='" & negozio & "'"))
    End Sub
End Class
