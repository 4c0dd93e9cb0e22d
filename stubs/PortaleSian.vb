' Stand-in for the SIAN portal (www.sian.it) and its SPID sign-in service (ig.sian.it), which
' can't be reached from here. A small HTTP server on 127.0.0.1, inside this program, started by
' the stand-in WebBrowser the first time it goes to a sian.it address while the environment
' variable SIAN_DATI names a data file. It serves the pages the SIAN forms read, in the shapes
' their code parses, computed from that file at each request:
'   CUAA;Anno;ValoreTitoli;SuperficieTitoli;ValoreDU
' one line per CUAA and year, numbers written as the portal shows them (1.500,50); an empty field
' means none (no titles, no D.U. application); lines beginning with # are left aside. The portal
' shows the campaign of the current year.
' Pages: the home page (any other address); /titoli/...: the search form of the titles portfolio
' (field cuaa, button desiredTarget) and, once sent, the portfolio with its TOTALI row or "Il
' soggetto non possiede titoli"; /ig/...: the SPID sign-in, which signs in at once and goes back
' to the "state" address with a new SINSESSIONID; /anag11Aziende/index.do and
' /cons10unica/controlliProgress.do (the D.U. of codiceFiscale): inside a session they give
' their page, without one the home page.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class PortaleSian
    Private Shared Server As HttpListener
    Private Shared Radice As String = ""
    Private Shared ReadOnly Sessioni As New HashSet(Of String)
    Private Shared ReadOnly Blocco As New Object
    Private Const Cella As String = "<div style=""text-align:right;white-space:nowrap;"">"

    ' The server's address (http://127.0.0.1:port), started on first use; "" without SIAN_DATI.
    Public Shared Function Indirizzo() As String
        If String.IsNullOrEmpty(Environment.GetEnvironmentVariable("SIAN_DATI")) Then Return ""
        SyncLock Blocco
            If Server Is Nothing Then
                Dim libera As New TcpListener(IPAddress.Loopback, 0)
                libera.Start()
                Dim porta As Integer = CType(libera.LocalEndpoint, IPEndPoint).Port
                libera.Stop()
                Server = New HttpListener()
                Server.Prefixes.Add("http://127.0.0.1:" & porta & "/")
                Server.Start()
                Radice = "http://127.0.0.1:" & porta
                Console.Error.WriteLine("Portale SIAN sostitutivo su " & Radice & " (dati: " & Environment.GetEnvironmentVariable("SIAN_DATI") & ")")
                Dim ascolto As New Thread(AddressOf Ascolta) With {.IsBackground = True}
                ascolto.Start()
            End If
        End SyncLock
        Return Radice
    End Function

    Private Shared Sub Ascolta()
        Do
            Dim contesto As HttpListenerContext
            Try
                contesto = Server.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Try
                Rispondi(contesto)
            Catch ex As Exception
                contesto.Response.StatusCode = 500
            End Try
            contesto.Response.Close()
        Loop
    End Sub

    Private Shared Sub Rispondi(ByVal contesto As HttpListenerContext)
        Dim richiesta As HttpListenerRequest = contesto.Request
        Dim percorso As String = richiesta.Url.AbsolutePath.ToLowerInvariant()
        Dim campi As Dictionary(Of String, String) = LeggiCampi(richiesta.Url.Query.TrimStart("?"c))
        If richiesta.HasEntityBody Then
            Using r As New StreamReader(richiesta.InputStream, Encoding.UTF8)
                For Each c In LeggiCampi(r.ReadToEnd())
                    campi(c.Key) = c.Value
                Next
            End Using
        End If
        Dim pagina As String
        If percorso.StartsWith("/ig/") Then
            Dim sessione As String = CLng((DateTime.UtcNow - New DateTime(1970, 1, 1)).TotalMilliseconds).ToString()
            SyncLock Sessioni
                Sessioni.Add(sessione)
            End SyncLock
            Dim ritorno As String = If(campi.ContainsKey("state"), campi("state"), "https://www.sian.it/")
            contesto.Response.StatusCode = 302
            contesto.Response.AddHeader("Location", ritorno & If(ritorno.Contains("?"), "&", "?") & "SINSESSIONID=" & sessione)
            Exit Sub
        ElseIf percorso.StartsWith("/titoli/") Then
            pagina = If(campi.ContainsKey("cuaa"), PaginaTitoli(campi("cuaa")), PaginaRicercaTitoli())
        ElseIf percorso = "/anag11aziende/index.do" AndAlso InSessione(campi) Then
            pagina = Componi("Anagrafe delle aziende agricole", "<p>Sessione cliente avviata.</p>")
        ElseIf percorso = "/cons10unica/controlliprogress.do" AndAlso InSessione(campi) Then
            pagina = PaginaDomandaUnica(If(campi.ContainsKey("codicefiscale"), campi("codicefiscale"), ""))
        Else
            pagina = Componi("SIAN - Sistema Informativo Agricolo Nazionale",
                "<p>Portale sostitutivo per le prove: i dati vengono da " & WebUtility.HtmlEncode(Environment.GetEnvironmentVariable("SIAN_DATI")) & ".</p>" &
                "<p><a href=""https://ig.sian.it/ig/sp/idps/spid/posteid/authenticate/?state=https://www.sian.it/anag11Aziende/index.do"">Accedi con SPID</a></p>")
        End If
        Dim dati As Byte() = Encoding.UTF8.GetBytes(pagina)
        contesto.Response.ContentType = "text/html; charset=utf-8"
        contesto.Response.ContentLength64 = dati.Length
        contesto.Response.OutputStream.Write(dati, 0, dati.Length)
    End Sub

    ' The fields of a query or form body; names in lower case, "&amp;" taken as "&", the first
    ' of a repeated name kept.
    Private Shared Function LeggiCampi(ByVal testo As String) As Dictionary(Of String, String)
        Dim risultato As New Dictionary(Of String, String)
        For Each parte As String In testo.Split("&"c)
            If parte = "" Then Continue For
            Dim uguale As Integer = parte.IndexOf("="c)
            Dim nome As String = Decodifica(If(uguale < 0, parte, parte.Substring(0, uguale))).ToLowerInvariant()
            If nome.StartsWith("amp;") Then nome = nome.Substring(4)
            If Not risultato.ContainsKey(nome) Then risultato(nome) = If(uguale < 0, "", Decodifica(parte.Substring(uguale + 1)))
        Next
        Return risultato
    End Function

    Private Shared Function Decodifica(ByVal testo As String) As String
        Return Uri.UnescapeDataString(testo.Replace("+", " "))
    End Function

    Private Shared Function InSessione(ByVal campi As Dictionary(Of String, String)) As Boolean
        SyncLock Sessioni
            Return campi.ContainsKey("sinsessionid") AndAlso Sessioni.Contains(campi("sinsessionid"))
        End SyncLock
    End Function

    ' The data file's fields for a CUAA in a year (CUAA, Anno, ValoreTitoli, SuperficieTitoli,
    ' ValoreDU), or Nothing.
    Private Shared Function Dati(ByVal cuaa As String, ByVal anno As Integer) As String()
        Dim file As String = Environment.GetEnvironmentVariable("SIAN_DATI")
        If String.IsNullOrEmpty(file) OrElse Not System.IO.File.Exists(file) Then Return Nothing
        For Each riga As String In System.IO.File.ReadAllLines(file)
            If riga.TrimStart().StartsWith("#") Then Continue For
            Dim c As String() = (riga & ";;;;").Split(";"c).Select(Function(x) x.Trim()).ToArray()
            If c(0).ToUpperInvariant() = cuaa.Trim().ToUpperInvariant() AndAlso c(1) = anno.ToString() Then Return c
        Next
        Return Nothing
    End Function

    Private Shared Function Componi(ByVal titolo As String, ByVal corpo As String) As String
        Return "<html><head><title>" & titolo & "</title></head><body><h1>" & titolo & "</h1>" & vbCrLf & corpo & vbCrLf & "</body></html>"
    End Function

    ' The campaign chooser: the first selected="selected" of the page, with the current year.
    Private Shared Function Campagna() As String
        Dim anno As Integer = Date.Today.Year
        Return "<form name=""campagnaForm"" method=""get"" action=""""><select name=""campagna"">" &
            "<option value=""" & (anno - 1) & """>" & (anno - 1) & "</option>" &
            "<option value=""" & anno & """ selected=""selected"">" & anno & "</option></select></form>" & vbCrLf
    End Function

    Private Shared Function PaginaRicercaTitoli() As String
        Return Componi("Consultazione titoli PAC 2023-2027",
            "<form name=""ricercaForm"" method=""post"" action=""/titoli/pac20152020/start20232027.do"">" &
            "<input type=""hidden"" name=""op"" value=""1"">" &
            "CUAA <input type=""text"" id=""cuaa"" name=""cuaa"" value="""" maxlength=""16"">" &
            "<input type=""submit"" name=""desiredTarget"" value=""Cerca""></form>")
    End Function

    Private Shared Function PaginaTitoli(ByVal cuaa As String) As String
        Dim d As String() = Dati(cuaa, Date.Today.Year)
        Dim corpo As String = Campagna() & "<p>CUAA: " & WebUtility.HtmlEncode(cuaa) & "</p>" & vbCrLf
        If d Is Nothing OrElse (d(2) = "" AndAlso d(3) = "") Then
            corpo &= "<p>Il soggetto non possiede titoli</p>"
        Else
            Dim it As New CultureInfo("it-IT")
            Dim valore, superficie As Double
            Double.TryParse(d(2), NumberStyles.Number, it, valore)
            Double.TryParse(d(3), NumberStyles.Number, it, superficie)
            Dim numero As Integer = CInt(Math.Ceiling(superficie))
            corpo &= "<table><tr><th></th><th>Numero titoli</th><th>Valore unitario medio</th><th>Valore complessivo</th><th>Titoli in affitto</th><th>Superficie (ha)</th></tr>" & vbCrLf &
                "<tr><td>TOTALI:</td><td>" & Cella & numero & "</div></td><td>" & Cella & If(numero = 0, 0, valore / numero).ToString("N2", it) & "</div></td>" &
                "<td>" & Cella & d(2) & "</div></td><td>" & Cella & "0</div></td><td>" & Cella & d(3) & "</div></td></tr></table>"
        End If
        Return Componi("Portafoglio titoli", corpo)
    End Function

    Private Shared Function PaginaDomandaUnica(ByVal cuaa As String) As String
        Dim d As String() = Dati(cuaa, Date.Today.Year)
        Dim corpo As String = Campagna() & "<p>CUAA: " & WebUtility.HtmlEncode(cuaa) & "</p>" & vbCrLf
        If d Is Nothing OrElse d(4) = "" Then
            corpo &= "<p>Nessuna domanda presentata</p>"
        Else
            corpo &= "<table><tr><td>Importo domanda:</td><td>" & Cella & d(4) & "</div></td></tr></table>"
        End If
        Return Componi("Consultazione domanda unica - Controlli", corpo)
    End Function
End Class
