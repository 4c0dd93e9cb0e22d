' Stand-in for the WebBrowser control (Internet Explorer inside the form), which under Mono has no
' engine: it loads and shows nothing. Declared in the namespace System.Windows.Forms, it is taken
' by the compiler instead of the framework's WebBrowser, HtmlDocument and HtmlElement, so the SIAN
' forms stay as they are. It holds only the members they call: Navigate, Url, DocumentText,
' ReadyState, DocumentCompleted, Document.GetElementById / Document.All, and an element's
' GetAttribute, SetAttribute and InvokeMember("Click") (a submit button sends its form, a link
' is followed). Pages are fetched over HTTP and shown as plain text; scripts are not run.
' The SIAN portal (any host ending in sian.it) is never called: when the environment variable
' SIAN_DATI names a data file, its addresses are served by the stand-in portal (PortaleSian, in
' this program, on 127.0.0.1); without it, and for any other host, an "unreachable" page is shown.
' Url keeps the portal's address, as the forms read it.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.System.Windows.Forms

    Public Class WebBrowser
        Inherits Control

        Private ReadOnly Vista As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        Private _documento As HtmlDocument
        Private _url As Uri
        Private _testo As String = ""
        Private NumeroNavigazione As Integer

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler

        Public Sub New()
            Controls.Add(Vista)
        End Sub

        <DefaultValue(False)>
        Public Property ScriptErrorsSuppressed As Boolean

        <Browsable(False)>
        Public ReadOnly Property ReadyState As WebBrowserReadyState = WebBrowserReadyState.Uninitialized

        <Browsable(False)>
        Public ReadOnly Property Url As Uri
            Get
                Return _url
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property Document As HtmlDocument
            Get
                Return _documento
            End Get
        End Property

        <Browsable(False)>
        Public Property DocumentText As String
            Get
                Return _testo
            End Get
            Set(ByVal value As String)
                NumeroNavigazione += 1
                ' The text is shown and DocumentCompleted is raised before this setter returns,
                ' even when the handle exists. The real control loads DocumentText asynchronously
                ' and raises the event afterwards.
                Mostra(New Uri("about:blank"), If(value, ""), NumeroNavigazione)
            End Set
        End Property

        Public Sub Navigate(ByVal urlString As String)
            ' An empty or scheme-less string throws UriFormatException here. The real control
            ' sends an empty string to about:blank.
            Naviga(New Uri(urlString), "GET", Nothing)
        End Sub

        Public Sub Navigate(ByVal url As Uri)
            Naviga(url, "GET", Nothing)
        End Sub

        ' Loads a page as the browser does: the call returns at once, and the page, with its
        ' DocumentCompleted, comes after it on the form's thread.
        Friend Sub Naviga(ByVal indirizzo As Uri, ByVal metodo As String, ByVal corpo As String)
            NumeroNavigazione += 1
            Dim numero As Integer = NumeroNavigazione
            _ReadyState = WebBrowserReadyState.Loading
            Dim finale As Uri = indirizzo
            ' The download runs here on the caller's thread, so Navigate blocks until Scarica
            ' finishes. Each hop can wait up to 15 seconds. Only Mostra and DocumentCompleted are
            ' posted to later, whereas the real control fetches in the background and returns at
            ' once.
            Dim pagina As String = Scarica(indirizzo, metodo, corpo, finale)
            If IsHandleCreated Then
                BeginInvoke(New Action(Sub() Mostra(finale, pagina, numero)))
            Else
                Mostra(finale, pagina, numero)
            End If
        End Sub

        Private Sub Mostra(ByVal indirizzo As Uri, ByVal pagina As String, ByVal numero As Integer)
            ' A page overtaken by a later navigation is dropped, as the browser drops it.
            If numero <> NumeroNavigazione Then Exit Sub
            _url = indirizzo
            _testo = pagina
            _documento = New HtmlDocument(Me, pagina)
            Vista.Text = indirizzo.ToString() & vbCrLf & vbCrLf & TestoVisibile(pagina)
            _ReadyState = WebBrowserReadyState.Complete
            RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(indirizzo))
        End Sub

        Private Shared Function TestoVisibile(ByVal pagina As String) As String
            Dim t As String = Regex.Replace(pagina, "<(script|style)[^>]*>.*?</\1>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "<(br|/p|/div|/tr|/h\d|/li|/option|/title)[^>]*>", vbCrLf, RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "<[^>]*>", " ")
            t = Regex.Replace(t, "[ \t]+", " ")
            t = Regex.Replace(t, "\s*\r?\n\s*", vbCrLf)
            Return WebUtility.HtmlDecode(t).Trim()
        End Function

        ' The address the request really goes to, or Nothing when the page may not be fetched.
        Private Shared Function Destinazione(ByVal indirizzo As Uri) As Uri
            If Not (indirizzo.Scheme = Uri.UriSchemeHttp OrElse indirizzo.Scheme = Uri.UriSchemeHttps) Then Return Nothing
            Dim host As String = indirizzo.Host.ToLowerInvariant()
            If Not (host = "sian.it" OrElse host.EndsWith(".sian.it")) Then Return Nothing
            Dim server As String = Global.Principale.PortaleSian.Indirizzo()
            If server = "" Then Return Nothing
            Return New Uri(server & indirizzo.PathAndQuery)
        End Function

        ' Fetches a page, following redirections; finale is the address it ends at.
        Private Shared Function Scarica(ByVal indirizzo As Uri, ByVal metodo As String, ByVal corpo As String, ByRef finale As Uri) As String
            finale = indirizzo
            For salti As Integer = 0 To 10
                Dim verso As Uri = Destinazione(finale)
                If verso Is Nothing Then Return PaginaNonRaggiungibile(finale)
                Try
                    Dim richiesta As HttpWebRequest = CType(WebRequest.Create(verso), HttpWebRequest)
                    richiesta.AllowAutoRedirect = False
                    richiesta.Proxy = Nothing
                    richiesta.Timeout = 15000
                    richiesta.Method = metodo
                    If metodo = "POST" Then
                        Dim dati As Byte() = Encoding.UTF8.GetBytes(If(corpo, ""))
                        richiesta.ContentType = "application/x-www-form-urlencoded"
                        richiesta.ContentLength = dati.Length
                        Using s As Stream = richiesta.GetRequestStream()
                            s.Write(dati, 0, dati.Length)
                        End Using
                    End If
                    Dim risposta As HttpWebResponse
                    Try
                        risposta = CType(richiesta.GetResponse(), HttpWebResponse)
                    Catch ex As WebException When ex.Response IsNot Nothing
                        risposta = CType(ex.Response, HttpWebResponse)
                    End Try
                    Using risposta
                        Dim codice As Integer = CInt(risposta.StatusCode)
                        If codice >= 300 AndAlso codice < 400 AndAlso risposta.Headers("Location") IsNot Nothing Then
                            finale = New Uri(finale, risposta.Headers("Location"))
                            metodo = "GET"
                            corpo = Nothing
                            Continue For
                        End If
                        Using r As New StreamReader(risposta.GetResponseStream(), Encoding.UTF8)
                            Return r.ReadToEnd()
                        End Using
                    End Using
                Catch ex As WebException
                    Return PaginaNonRaggiungibile(finale)
                End Try
            Next
            Return PaginaNonRaggiungibile(finale)
        End Function

        Private Shared Function PaginaNonRaggiungibile(ByVal indirizzo As Uri) As String
            Return "<html><head><title>Impossibile visualizzare la pagina</title></head><body>" &
                "<h1>Impossibile visualizzare la pagina</h1><p>" & WebUtility.HtmlEncode(indirizzo.ToString()) &
                " non è raggiungibile da questa installazione.</p></body></html>"
        End Function

        ' Sends the form that holds a submit button, with the button's own name and value.
        Friend Sub InviaModulo(ByVal pulsante As HtmlElement)
            Dim modulo As HtmlElement = pulsante.Modulo
            If modulo Is Nothing Then Exit Sub
            Dim campi As New List(Of String)
            For Each el As HtmlElement In pulsante.Documento.All
                If el.Modulo IsNot modulo OrElse el.GetAttribute("name") = "" Then Continue For
                Dim valore As String = Nothing
                Select Case el.TagName
                    Case "INPUT"
                        Select Case el.GetAttribute("type").ToLowerInvariant()
                            Case "submit", "image", "button", "reset"
                                If el Is pulsante Then valore = el.GetAttribute("value")
                            Case "checkbox", "radio"
                                If el.HaAttributo("checked") Then valore = If(el.HaAttributo("value"), el.GetAttribute("value"), "on")
                            Case Else
                                valore = el.GetAttribute("value")
                        End Select
                    Case "BUTTON"
                        If el Is pulsante Then valore = el.GetAttribute("value")
                    Case "SELECT"
                        valore = el.ValoreScelto()
                    Case "TEXTAREA"
                        valore = el.GetAttribute("value")
                End Select
                If valore IsNot Nothing Then campi.Add(Uri.EscapeDataString(el.GetAttribute("name")) & "=" & Uri.EscapeDataString(valore))
            Next
            Dim dati As String = String.Join("&", campi)
            Dim azione As Uri = If(modulo.GetAttribute("action") = "", _url, New Uri(_url, modulo.GetAttribute("action")))
            If modulo.GetAttribute("method").ToUpperInvariant() = "POST" Then
                Naviga(azione, "POST", dati)
            Else
                Naviga(New Uri(azione.GetLeftPart(UriPartial.Path) & "?" & dati), "GET", Nothing)
            End If
        End Sub

        Friend Sub SegueCollegamento(ByVal collegamento As HtmlElement)
            If collegamento.GetAttribute("href") <> "" Then Naviga(New Uri(_url, collegamento.GetAttribute("href")), "GET", Nothing)
        End Sub
    End Class

    ' The loaded page, read from its HTML source: its elements in order, each with its attributes.
    Public NotInheritable Class HtmlDocument
        Private ReadOnly Elementi As New List(Of HtmlElement)

        Friend Sub New(ByVal browser As WebBrowser, ByVal pagina As String)
            Dim modulo As HtmlElement = Nothing
            Dim selezione As HtmlElement = Nothing
            For Each m As Match In Regex.Matches(pagina, "<(/?)([a-zA-Z][a-zA-Z0-9]*)((?:\s+[^\s=>/]+(?:\s*=\s*(?:""[^""]*""|'[^']*'|[^\s>]+))?)*)\s*/?>")
                Dim nome As String = m.Groups(2).Value.ToUpperInvariant()
                If m.Groups(1).Value = "/" Then
                    If nome = "FORM" Then modulo = Nothing
                    If nome = "SELECT" Then selezione = Nothing
                    Continue For
                End If
                Dim el As New HtmlElement(browser, Me, nome, modulo, selezione)
                For Each a As Match In Regex.Matches(m.Groups(3).Value, "([^\s=>/]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+)))?")
                    el.Attributi(a.Groups(1).Value) = WebUtility.HtmlDecode(a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value)
                Next
                Elementi.Add(el)
                If nome = "FORM" Then modulo = el
                If nome = "SELECT" Then selezione = el
            Next
        End Sub

        Public ReadOnly Property All As IList(Of HtmlElement)
            Get
                Return Elementi.AsReadOnly()
            End Get
        End Property

        Public Function GetElementById(ByVal id As String) As HtmlElement
            Return Elementi.FirstOrDefault(Function(el) el.GetAttribute("id") = id)
        End Function
    End Class

    Public NotInheritable Class HtmlElement
        Friend ReadOnly Attributi As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly Browser As WebBrowser
        Friend ReadOnly Documento As HtmlDocument
        Friend ReadOnly Modulo As HtmlElement
        Friend ReadOnly Selezione As HtmlElement

        Friend Sub New(ByVal browser As WebBrowser, ByVal documento As HtmlDocument, ByVal tagName As String, ByVal modulo As HtmlElement, ByVal selezione As HtmlElement)
            Me.Browser = browser
            Me.Documento = documento
            Me.TagName = tagName
            Me.Modulo = modulo
            Me.Selezione = selezione
        End Sub

        Public ReadOnly Property TagName As String

        ' As Internet Explorer: "" for an attribute the element lacks, "text" for an input's
        ' missing type.
        Public Function GetAttribute(ByVal attributeName As String) As String
            Dim valore As String = Nothing
            If Attributi.TryGetValue(attributeName, valore) Then Return valore
            If TagName = "INPUT" AndAlso attributeName.ToLowerInvariant() = "type" Then Return "text"
            Return ""
        End Function

        Public Sub SetAttribute(ByVal attributeName As String, ByVal value As String)
            Attributi(attributeName) = value
        End Sub

        Friend Function HaAttributo(ByVal attributeName As String) As Boolean
            Return Attributi.ContainsKey(attributeName)
        End Function

        Friend Function ValoreScelto() As String
            Dim opzioni = Documento.All.Where(Function(el) el.Selezione Is Me AndAlso el.TagName = "OPTION").ToList()
            Dim scelta As HtmlElement = If(opzioni.FirstOrDefault(Function(o) o.HaAttributo("selected")), opzioni.FirstOrDefault())
            Return If(scelta Is Nothing, Nothing, scelta.GetAttribute("value"))
        End Function

        ''' <summary>
        ''' Only "click" has an effect here. Every other method name, and a click on anything but a
        ''' submit button or a link, does nothing and returns Nothing. The real control calls the
        ''' element's DOM method.
        ''' </summary>
        Public Function InvokeMember(ByVal methodName As String, ByVal ParamArray parameter() As Object) As Object
            If methodName.ToLowerInvariant() = "click" Then
                Dim tipo As String = GetAttribute("type").ToLowerInvariant()
                If (TagName = "INPUT" AndAlso (tipo = "submit" OrElse tipo = "image")) OrElse (TagName = "BUTTON" AndAlso tipo <> "button" AndAlso tipo <> "reset") Then
                    Browser.InviaModulo(Me)
                ElseIf TagName = "A" Then
                    Browser.SegueCollegamento(Me)
                End If
            End If
            Return Nothing
        End Function
    End Class
End Namespace
