Imports System.Data.OleDb
Public Class Sian_plus_DU

    ''' <summary>
    ''' The path is read from Principale.TextBox5 once, when this form is created, so a later change
    ''' to that box has no effect on this connection.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim HTML01 As String = ""
    Dim pageready As Boolean = False
    Dim CFTemp As String = ""
    Dim Premuto As Boolean = False
    Dim riga As Integer = 0
    Dim SINSESSIONID As String = ""

    Private Sub Sian_plus_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub TabDatiSian1()
        Dim objConnection1 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
        Dim mySQL As String
        Try
            If objConnection1.State = ConnectionState.Closed Then
                objConnection1.Open()
            End If
            ' This count is only a probe for whether DatiSian1 exists: any exception leads into
            ' the Catch, which creates the table.
            mySQL = "SELECT count(ID) FROM DatiSian1"
            Dim objComando1 As OleDbCommand
            Dim objReader1 As OleDbDataReader
            objComando1 = New OleDbCommand(mySQL, objConnection1)
            objReader1 = objComando1.ExecuteReader
            objReader1.Read()
            Dim Giuant As Object = objReader1.Item(0)
            objReader1.Close()
        Catch myerror As Exception
            If objConnection1.State = ConnectionState.Closed Then
                objConnection1.Open()
            End If
            mySQL = "create table DatiSian1 (ID COUNTER primary key, CUAA text(255), Anno int, ValoreGruppo double, SuperficieGruppo double)"
            Dim da1 As OleDbDataAdapter
            da1 = New OleDbDataAdapter
            da1.SelectCommand = New OleDbCommand(mySQL, objConnection1)
            ' ExecuteScalar runs the CREATE TABLE statement here, and its result is ignored.
            Dim Giuant As Object = da1.SelectCommand.ExecuteScalar
        End Try

    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        If WebBrowser1.DocumentText.Contains("Sistema Informativo Agricolo Nazionale") Then
            WebBrowser1.Navigate("https://ig.sian.it/ig/sp/idps/spid/posteid/authenticate/?client_id=YOUR_CLIENT_ID&state=https://www.sian.it:443/anag11Aziende/index.do&redirect_uri=https://ig.sian.it/jam-ig/&authentication_type=/sp/spid/authenticate&scope=&response_type=&nonce=")
        End If

    End Sub

    ' Funzione che attende il completamento totale del caricamento della pagina web ("Completo" è l'ultimo evento del caricamento)
    Private Sub PageWaiter1(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)
        ' DocumentCompleted fires once for each frame, so only the Complete state marks the end of
        ' the whole page.
        If WebBrowser1.ReadyState = WebBrowserReadyState.Complete Then
            ' Valorizziamo a "True" la variabile booleana di controllo indicante che il caricamento è concluso.
            pageready = True
            ' Disabilitiamo l'ascolto dell'evento "DocumentCompleted" da parte della funzione "PageWaiter1".
            RemoveHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter1
        End If
    End Sub

    ' Funzione che attende il completamento del caricamento della pagina web (delimitata dentro l'oggetto webbrowser)
    Private Sub WaitForPage1Load()

        ' Abilitiamo l'ascolto dell'evento "DocumentCompleted" che attiva la funzione "PageWaiter1"
        AddHandler WebBrowser1.DocumentCompleted, AddressOf PageWaiter1
        ' Attendiamo il verificarsi dell'evento "DocumentCompleted" generato quando la pagina è completamente caricata.
        While Pageready = False
            ' DoEvents lets the UI thread handle DocumentCompleted. Without it, PageWaiter1 could
            ' never set the flag and this loop would never end.
            Application.DoEvents()
        End While
        ' The flag is reset so that the next wait starts from False.
        Pageready = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If WebBrowser1.Url.ToString.Contains("SINSESSIONID=") Then
            ' This keeps the text between "SINSESSIONID=" and the next "&". For example,
            ' "index.do?SINSESSIONID=123&x=1" gives "123".
            SINSESSIONID = Split(Split(WebBrowser1.Url.ToString, "SINSESSIONID=")(1), "&")(0)
            AvviaProcesso()
        Else
            MsgBox("Per avviare il processo è necessario avviare una sessione cliente.")
        End If
    End Sub

    Private Sub AvviaProcesso()
        Dim mySQL As String
        Dim objComando2 As OleDbCommand
        Dim objReader2 As OleDbDataReader
        Dim NumRecord As Integer

        Label1.Text = ""
        ProgressBar1.Value = 0

        Try
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If


        ' The count sets the progress bar maximum and the number of times the loop below reads a
        ' row.
        mySQL = "SELECT Count(*) FROM Anagrafica Where CodiceFiscale<>''"
        objComando2 = New OleDbCommand(mySQL, objConnection)
        objReader2 = objComando2.ExecuteReader
        objReader2.Read()
        NumRecord = objReader2.Item(0)
        objReader2.Close()

        If NumRecord > 0 Then
            ProgressBar1.Maximum = NumRecord
            mySQL = "SELECT CodiceFiscale FROM Anagrafica Where CodiceFiscale<>''"
            objComando2 = New OleDbCommand(mySQL, objConnection)
            objReader2 = objComando2.ExecuteReader
            Dim objComando3 As OleDbCommand
            Dim objReader3 As OleDbDataReader
            For i = 0 To NumRecord - 1
                objReader2.Read()
                CFTemp = objReader2.Item(0).ToString
                ' OLE DB "?" parameters are matched by position, so CUAA must be added before
                ' Anno.
                mySQL = "SELECT Count(*) FROM DatiSian2 Where CUAA=? AND Anno=?"
                objComando3 = New OleDbCommand(mySQL, objConnection)
                objComando3.Parameters.AddWithValue("?", CFTemp)
                ' NumericUpDown.Value is a Decimal, so it is converted to match the int Anno
                ' column.
                objComando3.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
                objReader3 = objComando3.ExecuteReader
                objReader3.Read()
                Dim testIST As Integer = objReader3.Item(0)
                objReader3.Close()
                objComando3.Dispose()
                ' Only codes that have no DatiSian2 row for the chosen year are listed.
                If testIST = 0 Then
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CFTemp
                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Value = NumericUpDown1.Value
                End If
            Next
            objReader2.Close()
            objComando2.Dispose()
        End If
        ' AllowUserToAddRows is False, so RowCount equals the number of listed codes, with no
        ' blank new row.
        Label1.Text = DataGridView1.RowCount
        If DataGridView1.RowCount > 0 Then
            ' An interval of 1 makes the first tick come almost at once. The tick then raises it
            ' to 3000 ms.
            Timer1.Interval = 1
            Timer1.Start()
            Timer2.Interval = 1500
            Timer2.Start()
        End If
        Finally
            objConnection.Close()
        End Try
    End Sub

    Private Sub Sian_plus_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        WebBrowser1.ScriptErrorsSuppressed = True
        WebBrowser1.Navigate("https://www.sian.it/anag11Aziende/index.do")
        Label1.Text = ""
        NumericUpDown1.Value = Date.Today.Year
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 3000
        ' Processing stops once riga passes the last grid row, one tick after the last code, so
        ' that Timer2 reads its page first.
        If riga > DataGridView1.RowCount - 1 Then
            Timer2.Stop()
            Timer1.Stop()
            MsgBox("Finito.", MsgBoxStyle.Information)
            Exit Sub
        End If
        CFTemp = DataGridView1.Item(0, riga).Value
        WebBrowser1.Navigate("https://www.sian.it/cons10unica/controlliProgress.do?SINSESSIONID=" & SINSESSIONID & "&amp;codiceFiscale=" & CFTemp & "&amp;idAtto=119472678&amp;tipo=C&amp;idUfficio=13932&amp;caller=consAtto/atto.do?SINSESSIONID=" & SINSESSIONID & "#controlliProgress")
        riga += 1
    End Sub

    ''' <summary>
    ''' Reads the page Timer1 opened for CFTemp, as Sian_plus does for DatiSian1: the D.U. value
    ''' goes into column 1 of its grid row and into DatiSian2, 0 when the client has no application.
    ''' Nothing is stored outside a client session, for a code already stored that year, or when
    ''' the page's campaign is not the row's year ("Anno NO" in the grid).
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Interval = 3000
        ' Timer1 has already moved riga past the row whose page is loaded.
        Dim RigaLetta As Integer = riga - 1
        Dim Valore As String = ""

        If WebBrowser1.DocumentText.Contains("Consultazione domanda unica") Then
            Dim B1 As String() = Split(WebBrowser1.DocumentText, "selected=" & Chr(34) & "selected" & Chr(34))
            Dim Anno As String = B1(1).Substring(1, 4).Replace(" ", "") 'anno
            If WebBrowser1.DocumentText.Contains("Nessuna domanda presentata") Then
                Valore = "0"
            Else
                Valore = Split(Split(Split(WebBrowser1.DocumentText, "Importo domanda:")(1), "<div style=" & Chr(34) & "text-align:right;white-space:nowrap;" & Chr(34) & ">")(1), "<")(0).Replace(" ", "") 'Valore
            End If

            If Anno = DataGridView1.Item(2, RigaLetta).Value Then
                DataGridView1.Item(1, RigaLetta).Value = Valore
                If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                Dim mySQL As String = "SELECT Count(*) FROM DatiSian2 Where CUAA=? AND Anno=?"
                Dim objComando As New OleDbCommand(mySQL, objConnection)
                objComando.Parameters.AddWithValue("?", CFTemp)
                objComando.Parameters.AddWithValue("?", CInt(Anno))
                Dim objReader As OleDbDataReader = objComando.ExecuteReader
                objReader.Read()
                Dim esiste As Integer = objReader.Item(0)
                objReader.Close()
                objComando.Dispose()
                If esiste = 0 Then
                    mySQL = "INSERT INTO DatiSian2 (CUAA, Anno, Valore) VALUES (?,?,?)"
                    objComando = New OleDbCommand(mySQL, objConnection)
                    objComando.Parameters.AddWithValue("?", CFTemp)
                    objComando.Parameters.AddWithValue("?", CInt(Anno))
                    objComando.Parameters.AddWithValue("?", Valore)
                    objComando.ExecuteNonQuery()
                    objComando.Dispose()
                End If
                objConnection.Close()
            Else
                DataGridView1.Item(1, RigaLetta).Value = "Anno NO"
            End If
        End If
        ' As in Sian_plus, the bar advances once per tick, in a session or not.
        ProgressBar1.Value += 1
    End Sub

End Class
