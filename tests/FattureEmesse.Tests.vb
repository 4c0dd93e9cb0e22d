' Invoices issued (Contabilità › Fatture › Emesse): issued, changed, listed, printed and deleted
' through their menu, as a user does.
Public Class FattureEmesseTests

    ' A customer, a unit, a payment, a product, the company heading and the four VAT rates (the
    ' first is the exempt one).
    Friend Shared Sub DatiDiBase()
        ' Reuses the DDT base data (customers, unit, payment, product C1) and adds the invoice
        ' heading.
        DDTTests.DatiDiBase()
        Sql("INSERT INTO DatiFatture (Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES ('Torvalio','Garibaldi','3','94100','Enna','EN','111','222','Reg. 9','')")
        Sql("INSERT INTO ARTIVA (ARTIVA,Contenuto) VALUES ('Art. 10','Operazione esente')")
        ' The four rate boxes on the main form feed the invoice rate lists, so the rate item "22"
        ' in a line refers to IVA4.
        Forms.Principale.IVA1.Text = "0"
        Forms.Principale.IVA2.Text = "4"
        Forms.Principale.IVA3.Text = "10"
        Forms.Principale.IVA4.Text = "22"
    End Sub

    ' Issues an invoice for the customer at index cliente with lines "quantity|price|rate".
    Friend Shared Sub Emetti(ByVal cliente As Integer, ParamArray righe() As String)
        Forms.Principale.ToolStripMenuItem12.PerformClick()
        Dim f As InsFattura = Forms.InsFattura
        f.ComboBox1.SelectedIndex = cliente
        For Each r In righe
            DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, r)
        Next
        f.ComboBox4.SelectedItem = "Contanti"
        ' TextBox23 is read back from Table01.CampoA2 and from ModFattura's TextBox23.
        f.TextBox23.Text = "77"
        Premi(f.Button6)
    End Sub

    <Fact>
    Public Sub EmettiFatturaConDueAliquoteSalvaTutteLeTabelle()
        Avvia()
        DatiDiBase()
        Forms.Principale.ToolStripMenuItem12.PerformClick()
        Dim f As InsFattura = Forms.InsFattura
        ' The first invoice of the year in the default series is numbered 1.
        Assert.Equal("1", f.TextBox1.Text)
        f.ComboBox1.SelectedIndex = 0
        DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "2|10|22")
        ' Two rates: 2 × 10 at 22 % and 1 × 5 at 0 %.
        DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|5|0")
        ' The discount button is off while the discount box is empty.
        Dim sconto = f.TextBox14.Text
        f.TextBox14.Text = ""
        Assert.False(f.Button9.Enabled)
        ' The original discount value is put back, so the totals below do not depend on the
        ' emptied box.
        f.TextBox14.Text = sconto
        ' The chosen exemption article makes its text ("Operazione esente") the invoice's
        ' Table03.Note1.
        f.ComboBox6.SelectedItem = "Art. 10"
        ' 29,40 = 2 × 10 × 1,22 + 5 = 24,40 + 5,00.
        Assert.Equal("29,40", f.DataGridView3.Rows(0).Cells(1).Value)
        ' Row 3 of the VAT summary belongs to the fourth rate (22 %), whose taxed total is 24,40.
        Assert.Equal("24,40", f.DataGridView2.Rows(3).Cells(3).Value)
        f.ComboBox4.SelectedItem = "Contanti"
        f.TextBox23.Text = "77"
        ' The preview runs before issuing, and the check for "Unexpected error" below covers it as
        ' well.
        Anteprima(f.Button7)
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Fattura Emessa"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' The default series is stored as a single space in Numerazione.
        Dim id = Sql("SELECT ID FROM Fatture WHERE Numero=1 AND Anno=" & Now.Year & " AND Numerazione=' ' AND Pagamento='Contanti'")
        Assert.NotNull(id)
        Assert.Equal("Rossi", Sql("SELECT Cognome FROM ClienteFattura WHERE Fattura=" & id))
        Assert.Equal("Torvalio", Sql("SELECT Nome FROM IntestazioneFattura WHERE Fattura=" & id))
        ' The rate values are copied into IvaFatture for each invoice, so IVA4 holds 22 for this
        ' one.
        Assert.Equal(22.0, Sql("SELECT IVA4 FROM IvaFatture WHERE IDFattura=" & id))
        ' Prez3 keeps the unit price with two decimals, and the rate is stored as the fraction
        ' '0,22'.
        Assert.Equal("10,00", Sql("SELECT Prez3 FROM ContenutoFattura WHERE Fattura=" & id & " AND AliquotaIVA='0,22'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoFattura WHERE Fattura=" & id & " AND AliquotaIVA='0'"))
        Assert.Equal("77", Sql("SELECT CampoA2 FROM Table01 WHERE CampoA1='" & id & "'"))
        Assert.Equal("Operazione esente", Sql("SELECT Note1 FROM Table03 WHERE CODICE='" & id & "'"))
        ' After issuing, the next number (2) is proposed.
        Assert.Equal("2", f.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub NumerazionePerSerieEFatturaSenzaClienteRifiutata()
        Avvia()
        DatiDiBase()
        Emetti(0, "1|8|10")
        Forms.Principale.ToolStripMenuItem12.PerformClick()
        Dim f As InsFattura = Forms.InsFattura
        ' Each series has its own sequence: series "A" starts at 1, while the default series,
        ' which already has invoice 1, proposes 2.
        f.ComboBox7.SelectedItem = "A"
        Assert.Equal("1", f.TextBox1.Text)
        f.ComboBox7.SelectedItem = " "
        Assert.Equal("2", f.TextBox1.Text)
        f.ComboBox1.SelectedIndex = 0
        DDTTests.Riga(f.ComboBox2, f.ComboBox5, f.TextBox10, f.TextBox12, f.ComboBox3, f.Button5, "1|5|4")
        f.ComboBox4.SelectedItem = "Contanti"
        ' Clearing the customer surname field must block issuing even though a customer index is
        ' selected.
        f.TextBox19.Text = ""
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Dati insufficienti per emettere la Fattura!!!"))
        ' Only the invoice issued by Emetti exists; the refused one was not saved.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Fatture"))
    End Sub

    ' Picks the invoice of this year and month with the given number through the year, month and
    ' number lists of ModFattura or DelFattura.
    Friend Shared Sub Scegli(ByVal anno As ComboBox, ByVal mese As ComboBox, ByVal numero As ComboBox, ByVal n As Integer)
        ' The lists hold Integer items, so n is passed as an Integer for SelectedItem to match;
        ' DoEvents lets the form finish loading the chosen invoice.
        anno.SelectedItem = Now.Year
        mese.SelectedItem = Now.Month
        numero.SelectedItem = n
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub EliminaFatturaLaTogliDaTutteLeTabelle()
        Avvia()
        DatiDiBase()
        ' Invoice 1 is Rossi's with two lines; invoice 2 is Agri Srl's with one.
        Emetti(0, "2|10|22", "1|5|4")
        Emetti(1, "1|8|10")
        Forms.Principale.ToolStripMenuItem14.PerformClick()
        Dim f As DelFattura = Forms.DelFattura
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 1)
        Assert.Equal("Rossi", f.TextBox19.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Dim id = Sql("SELECT ID FROM Fatture WHERE Numero=1")
        Anteprima(f.Button7)
        ' The first press is not confirmed, so both invoices remain.
        Premi(f.Button6)
        Assert.Equal(2L, Sql("SELECT count(*) FROM Fatture"))
        RispondiSi = True
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Fattura eliminata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        ' Every table tied to an invoice is keyed by its id: Fattura in most of them, IDFattura in
        ' IvaFatture.
        For Each t In {"Fatture WHERE ID=", "ClienteFattura WHERE Fattura=", "ContenutoFattura WHERE Fattura=", "IntestazioneFattura WHERE Fattura=", "IvaFatture WHERE IDFattura="}
            Assert.Equal(0L, Sql("SELECT count(*) FROM " & t & id))
        Next
        Assert.Equal(0L, Sql("SELECT count(*) FROM Table01 WHERE CampoA1='" & id & "'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Fatture"))
        ' Only the other invoice and its single line are left.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoFattura"))
    End Sub

    <Fact>
    Public Sub ModificaFatturaCaricaESalvaTestataERighe()
        Avvia()
        DatiDiBase()
        Emetti(1, "1|8|10")
        ' Agri Srl is issued first, so Rossi's invoice is number 2.
        Emetti(0, "2|10|22", "1|5|4")
        Forms.Principale.ToolStripMenuItem13.PerformClick()
        Dim f As ModFattura = Forms.ModFattura
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 2)
        Assert.Equal("Rossi", f.TextBox19.Text)
        Assert.Equal("Rossi Mario", f.ComboBox8.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal("77", f.TextBox23.Text)
        f.TextBox1.Text = "3"
        f.TextBox23.Text = "88"
        ' The checkbox is saved as IPC = 1.
        f.CheckBox4.Checked = True
        Anteprima(f.Button7)
        Premi(f.Button6)
        Assert.Contains(Messaggi, Function(m) m.StartsWith("Fattura modificata"))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
        Dim id = Sql("SELECT ID FROM Fatture WHERE Numero=2")
        Assert.Equal(3L, Sql("SELECT Giorno FROM Fatture WHERE ID=" & id))
        Assert.Equal(1L, Sql("SELECT IPC FROM Fatture WHERE ID=" & id))
        Assert.Equal("88", Sql("SELECT CampoA2 FROM Table01 WHERE CampoA1='" & id & "'"))
        Assert.Equal(2L, Sql("SELECT count(*) FROM ContenutoFattura WHERE Fattura=" & id))
        Assert.Equal("10,00", Sql("SELECT Prez3 FROM ContenutoFattura WHERE Fattura=" & id & " AND AliquotaIVA='0,22'"))
        Assert.Equal("Rossi", Sql("SELECT Cognome FROM ClienteFattura WHERE Fattura=" & id))
        ' Rewriting the lines of invoice 2 leaves invoice 1's single line in place.
        Assert.Equal(1L, Sql("SELECT count(*) FROM ContenutoFattura WHERE Fattura<>" & id))
    End Sub

    <Fact>
    Public Sub ListaFattureMostraClientiETotaliERistampaQuellaScelta()
        Avvia()
        DatiDiBase()
        Emetti(0, "2|10|22", "1|5|4")
        Emetti(1, "1|8|10")
        Forms.Principale.ToolStripMenuItem15.PerformClick()
        Dim f As VisualFattura = Forms.VisualFattura
        Assert.Equal(2, f.DataGridView4.RowCount)
        Assert.Equal("Agri Srl", f.DataGridView4.Rows(0).Cells(4).Value)
        ' 8,8 = 1 × 8 × 1,10, shown without fixed decimals.
        Assert.Equal("8,8", f.DataGridView4.Rows(0).Cells(5).Value.ToString)
        Assert.Equal("Rossi Mario", f.DataGridView4.Rows(1).Cells(4).Value)
        ' 29,6 = 2 × 10 × 1,22 + 1 × 5 × 1,04 = 24,4 + 5,2.
        Assert.Equal("29,6", f.DataGridView4.Rows(1).Cells(5).Value.ToString)
        ' Loading row 1 fills the invoice fields and its two lines.
        Chiama(f, "DataGridView4_CellClick", f.DataGridView4, New DataGridViewCellEventArgs(0, 1))
        Assert.Equal("Rossi", f.TextBox19.Text)
        Assert.Equal(2, f.DataGridView1.RowCount)
        Assert.Equal("29,6", f.DataGridView3.Rows(0).Cells(1).Value.ToString)
        Assert.Equal(1, PdfStampati(f.PrintDocument2))
        Anteprima(f.Button7)
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub

    ' A value from the on-line invoices server: MariaDB on this machine with the schema of
    ' src/FattureOnLine.sql and the user fatture.
    Private Shared Function OnLine(ByVal query As String) As Object
        ' Each call opens and disposes its own connection; ExecuteScalar returns the first column
        ' of the first row, or Nothing when no row matches.
        Using c As New MySql.Data.MySqlClient.MySqlConnection("Data Source=127.0.0.1;Database=FattureOnLine;User=fatture;Password=fatture")
            c.Open()
            Using cmd As New MySql.Data.MySqlClient.MySqlCommand(query, c)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    <Fact>
    Public Sub ConFatturePlusLaFatturaEmessaECancellataVaSulServerOnLine()
        ' The server in the program's settings, as Principale.exe.config gives it (README), for
        ' this start only.
        Dim circuito As String = "T" & Now.Ticks
        Dim impostazioni = Global.Principale.My.MySettings.Default
        impostazioni("DominioFatture") = "127.0.0.1"
        impostazioni("DataBaseFatture") = "FattureOnLine"
        impostazioni("UserFatture") = "fatture"
        impostazioni("PassFatture") = "fatture"
        impostazioni("CircuitoFatture") = circuito
        impostazioni("NMaxFatture") = "2"
        impostazioni("NegozioFatture") = "2"
        Try
            Avvia()
        Finally
            ' The settings are changed in memory only for Avvia to read; Reload brings back the
            ' saved values even if Avvia throws, so later tests start without the server.
            impostazioni.Reload()
        End Try
        ' TextBoxFOL shows "1" once the server settings have been picked up.
        Assert.Equal("1", Forms.Principale.TextBoxFOL.Text)
        DatiDiBase()
        ' The state the Fatture Plus check leaves when the module is on.
        Forms.Principale.TextBox7.Text = "SI"
        Emetti(0, "2|10|22", "1|5|0")
        Dim filtro = " WHERE Circuito='" & circuito & "'"
        ' The issued invoice reaches the server as an 'INS' row carrying the shop number from
        ' NegozioFatture and the 22 % rate.
        Dim id = OnLine("SELECT ID FROM Fatture" & filtro & " AND Operazione='INS' AND Numero=1 AND Negozio2='2' AND Negozio1='0' AND iva4=22")
        Assert.NotNull(id)
        Assert.Equal("Rossi", OnLine("SELECT Cognome FROM ClienteFattura" & filtro & " AND Fattura=" & id))
        Assert.Equal(2L, OnLine("SELECT count(*) FROM ContenutoFattura" & filtro & " AND Fattura=" & id))
        ' The server stores the rate as a number (0.22), not as the text '0,22' used locally.
        Assert.Equal(0.22, OnLine("SELECT AliquotaIVA FROM ContenutoFattura" & filtro & " AND Prez3=10"))
        Assert.Equal("77", OnLine("SELECT CampoA2 FROM Table01" & filtro & " AND CampoA1='" & id & "'"))
        ' The server invoice's ARTIVA field holds the id of its Table03 row in this circuit.
        Assert.Equal(OnLine("SELECT ID FROM Table03" & filtro).ToString, OnLine("SELECT ARTIVA FROM Fatture WHERE ID=" & id))

        Forms.Principale.ToolStripMenuItem14.PerformClick()
        Dim f As DelFattura = Forms.DelFattura
        Scegli(f.ComboBox1, f.ComboBox9, f.ComboBox7, 1)
        RispondiSi = True
        Premi(f.Button6)
        ' The deletion is sent to the server as a row marked 'DEL' with the invoice's number and
        ' year.
        Assert.Equal(1L, OnLine("SELECT count(*) FROM Fatture" & filtro & " AND Operazione='DEL' AND Numero=1 AND Anno=" & Now.Year))
        Assert.DoesNotContain(Messaggi, Function(m) m.StartsWith("Unexpected error"))
    End Sub
End Class
