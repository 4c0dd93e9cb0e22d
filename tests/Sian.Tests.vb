Imports System.IO
Imports System.Threading

' The Sian menu: the portal in the browser, SIAN Plus (titles into DatiSian1) and SIAN D.U.
' (D.U. values into DatiSian2), all against the stand-in portal that SIAN_DATI turns on.
Public Class SianTests
    Implements IDisposable

    ''' <summary>
    ''' Anno is read once per test instance, so the portal file lines and the database queries agree
    ''' on the current campaign, and Anno - 1 always names last year's.
    ''' </summary>
    Private ReadOnly Anno As Integer = Date.Today.Year

    ''' <summary>
    ''' xUnit builds a new instance for each test and disposes it afterwards, so clearing SIAN_DATI
    ''' here means a test that never calls Portale runs with the portal turned off, as the first
    ''' half of SianDUNeedsASessionAndStoresOnlyTheChosenCampaign needs.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("SIAN_DATI", Nothing)
    End Sub

    ' The stand-in portal's data file: lines "CUAA;Anno;ValoreTitoli;SuperficieTitoli;ValoreDU".
    Private Sub Portale(ParamArray righe() As String)
        ' Every call writes the same temp path and overwrites what was there; called with no
        ' lines, it turns the portal on with an empty data file.
        Dim file As String = Path.Combine(Path.GetTempPath(), "sian_dati_test.txt")
        System.IO.File.WriteAllLines(file, righe)
        Environment.SetEnvironmentVariable("SIAN_DATI", file)
    End Sub

    Private Sub Cliente(ByVal cognome As String, ByVal codiceFiscale As String)
        ' RagioneSociale is stored empty and Nome is fixed, so customers differ only by surname
        ' and code; an empty code is still inserted.
        Sql("INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,CodiceFiscale) VALUES ('','" & cognome & "','Mario','" & codiceFiscale & "')")
    End Sub

    ''' <summary>
    ''' Polls every 20 ms until the condition holds or the time runs out, pumping messages so the
    ''' browser and form work can advance; the final Assert evaluates the condition once more, so a
    ''' late success still passes.
    ''' </summary>
    Private Sub Attendi(ByVal condizione As Func(Of Boolean), Optional ByVal secondi As Integer = 20)
        Dim fine As Date = Now.AddSeconds(secondi)
        While Not condizione() AndAlso Now < fine
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Assert.True(condizione(), "tempo scaduto")
    End Sub

    Private Function Apri(ByVal voce As ToolStripMenuItem) As Form
        ' PerformClick runs the menu handler at once; DoEvents lets the new MDI child show and
        ' activate before ActiveMdiChild is read.
        voce.PerformClick()
        Application.DoEvents()
        Return Forms.Principale.ActiveMdiChild
    End Function

    <Fact>
    Public Sub SianWebShowsThePortal()
        Avvia()
        Portale()
        Apri(Forms.Principale.SianWebToolStripMenuItem)
        Dim browser = Forms.Sian.WebBrowser1
        ' Url and DocumentText are read only once the page has fully loaded.
        Attendi(Function() browser.ReadyState = WebBrowserReadyState.Complete)
        Assert.Equal("www.sian.it", browser.Url.Host)
        Assert.Contains("Sistema Informativo Agricolo Nazionale", browser.DocumentText)
    End Sub

    <Fact>
    Public Sub SianPlusStoresTheTitlesOfEveryCustomer()
        Avvia()
        ' The same code has a line for this year and one for last year; amounts use the Italian
        ' form, so "1.500,50" must come back as 1500.5 and "12,34" as 12.34.
        Portale("RSSMRA80A01H501U;" & Anno & ";1.500,50;12,34;", "RSSMRA80A01H501U;" & (Anno - 1) & ";900,00;8,00;")
        Cliente("Rossi", "RSSMRA80A01H501U")
        Cliente("Bianchi", "BNCLCU70B02C351K")
        ' The customer with an empty code is not listed: three customers give two grid rows.
        Cliente("Verdi", "")
        Apri(Forms.Principale.SianPlusToolStripMenuItem)
        Dim plus = Forms.Sian_plus
        Premi(plus.Button1)
        ' The grid is already filled when the button returns, while the stored rows are checked
        ' only after the "Finito." message.
        Assert.Equal(2, plus.DataGridView1.RowCount)
        Attendi(Function() Messaggi.Any(Function(t) t.Contains("Finito.")))
        ' Two rows: the first customer's current year and the second customer's zeros; last year's
        ' portal line is not stored.
        Assert.Equal(2L, Sql("SELECT count(*) FROM DatiSian1"))
        Assert.Equal(1500.5, Sql("SELECT ValoreGruppo FROM DatiSian1 WHERE CUAA='RSSMRA80A01H501U' AND Anno=" & Anno))
        Assert.Equal(12.34, Sql("SELECT SuperficieGruppo FROM DatiSian1 WHERE CUAA='RSSMRA80A01H501U' AND Anno=" & Anno))
        ' A customer with no titles is stored with zeros, so he is not asked for again.
        Assert.Equal(0.0, Sql("SELECT ValoreGruppo + SuperficieGruppo FROM DatiSian1 WHERE CUAA='BNCLCU70B02C351K' AND Anno=" & Anno))
        ' One progress step per listed customer: 2.
        Assert.Equal(2, plus.ProgressBar1.Value)
    End Sub

    <Fact>
    Public Sub SianPlusSkipsStoredCodesAndStoresOnlyTheChosenCampaign()
        Avvia()
        Portale("BNCLCU70B02C351K;" & Anno & ";700,00;5,00;")
        Cliente("Rossi", "RSSMRA80A01H501U")
        Cliente("Bianchi", "BNCLCU70B02C351K")
        ' This row already covers the first customer for last year, so only the second customer is
        ' listed when last year is chosen.
        Sql("INSERT INTO DatiSian1 (CUAA, Anno, ValoreGruppo, SuperficieGruppo) VALUES ('RSSMRA80A01H501U', " & (Anno - 1) & ", 10, 1)")
        Apri(Forms.Principale.SianPlusToolStripMenuItem)
        Dim plus = Forms.Sian_plus
        ' Last year is chosen: Rossi has it already; the portal shows this year's campaign.
        plus.NumericUpDown1.Value = Anno - 1
        Premi(plus.Button1)
        Assert.Equal(1, plus.DataGridView1.RowCount)
        Assert.Equal("BNCLCU70B02C351K", plus.DataGridView1.Item(0, 0).Value)
        Attendi(Function() Messaggi.Any(Function(t) t.Contains("Finito.")))
        ' With the portal answering for a campaign other than the chosen one, TextBox2 shows "Anno
        ' NO" and TextBox4 the year the portal returned, and nothing is added to the pre-inserted
        ' row.
        Assert.Equal("Anno NO", plus.TextBox2.Text)
        Assert.Equal(CStr(Anno), plus.TextBox4.Text)
        Assert.Equal(1L, Sql("SELECT count(*) FROM DatiSian1"))
    End Sub

    <Fact>
    Public Sub SianDUStoresTheValueOfEveryCustomer()
        Avvia()
        ' Both title fields are left empty; only the D.U. value is given.
        Portale("RSSMRA80A01H501U;" & Anno & ";;;2.100,00")
        Cliente("Rossi", "RSSMRA80A01H501U")
        Cliente("Bianchi", "BNCLCU70B02C351K")
        Apri(Forms.Principale.SianDUToolStripMenuItem)
        Dim du = Forms.Sian_plus_DU
        ' The form signs in through SPID as it opens; the session shows in the address.
        Attendi(Function() du.WebBrowser1.Url IsNot Nothing AndAlso du.WebBrowser1.Url.ToString.Contains("SINSESSIONID="))
        Premi(du.Button1)
        Assert.Equal(2, du.DataGridView1.RowCount)
        Attendi(Function() Messaggi.Any(Function(t) t.Contains("Finito.")))
        ' Column 1 shows the portal's text as it came, and "0" for a customer the portal has no
        ' line for.
        Assert.Equal("2.100,00", du.DataGridView1.Item(1, 0).Value)
        Assert.Equal("0", du.DataGridView1.Item(1, 1).Value)
        ' The stored value is the number parsed from "2.100,00", that is 2100.
        Assert.Equal(2100.0, Sql("SELECT Valore FROM DatiSian2 WHERE CUAA='RSSMRA80A01H501U' AND Anno=" & Anno))
        Assert.Equal(0.0, Sql("SELECT Valore FROM DatiSian2 WHERE CUAA='BNCLCU70B02C351K' AND Anno=" & Anno))
        Assert.Equal(2, du.ProgressBar1.Value)
    End Sub

    <Fact>
    Public Sub SianDUNeedsASessionAndStoresOnlyTheChosenCampaign()
        Avvia()
        Cliente("Rossi", "RSSMRA80A01H501U")
        ' Without the portal no session starts, and the process does not start.
        Apri(Forms.Principale.SianDUToolStripMenuItem)
        Dim du = Forms.Sian_plus_DU
        ' With SIAN_DATI unset the address never gets a session, so the wait is on the page load
        ' instead.
        Attendi(Function() du.WebBrowser1.ReadyState = WebBrowserReadyState.Complete)
        Premi(du.Button1)
        Assert.Contains(Messaggi, Function(t) t.Contains("Per avviare il processo è necessario avviare una sessione cliente."))
        ' The process is refused before any customer is listed.
        Assert.Equal(0, du.DataGridView1.RowCount)
        ' The form is closed so the next menu click opens it again and the sign-in runs with the
        ' portal file set.
        du.Close()

        Portale("RSSMRA80A01H501U;" & Anno & ";;;2.100,00")
        Apri(Forms.Principale.SianDUToolStripMenuItem)
        du = Forms.Sian_plus_DU
        Attendi(Function() du.WebBrowser1.Url IsNot Nothing AndAlso du.WebBrowser1.Url.ToString.Contains("SINSESSIONID="))
        ' The portal only has this year, so choosing last year leaves the value as "Anno NO" and
        ' stores nothing.
        du.NumericUpDown1.Value = Anno - 1
        Premi(du.Button1)
        Attendi(Function() Messaggi.Any(Function(t) t.Contains("Finito.")))
        Assert.Equal("Anno NO", du.DataGridView1.Item(1, 0).Value)
        Assert.Equal(0L, Sql("SELECT count(*) FROM DatiSian2"))
    End Sub
End Class
