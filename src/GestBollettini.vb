' Builds a form over a Jet OLE DB database whose file path is read from Principale.TextBox5 when
' the form is created. It fills the employee and payee combo boxes, loads the surcharge settings
' and the chosen payee's IBAN, and keeps the 'GeneraBollettini' row of TORVALIOPermessi. FixDB
' creates that row as 'Free' if it is missing, and sbloccaB sets it back to 'Free'. The loaders
' open objConnection when it is closed, and only riempicomboIntestazioni closes it again. Two
' shared helpers format amounts for the slips: CentesimiOK fixes the decimals and NumeroInLettere
' spells the euros in words.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Microsoft.Office.Interop

Partial Public Class GestBollettini
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The four connection strings are built once, when the form instance is created, so a later
    ''' change to Principale.TextBox5 does not reach them. The methods shown use only objConnection.
    ''' </summary>
    Dim objConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")
    Dim objConnectionT1 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")
    Dim objConnectionT2 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")
    Dim objConnectionGlobal As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")

    ''' <summary>
    ''' The arrays are sized once, at construction, from the counts plus one. riempicomboagenti
    ''' fills AGENTI so that AGENTI(i) holds the ID of the employee shown at ComboBox3 index i.
    ''' </summary>
    Dim AGENTI(NumeroAgenti() + 1) As Integer
    Dim CLIENTE(NumeroClienti() + 1) As Integer
    Dim SERVIZI(NumeroServizi() + 1) As Integer
    Dim NumPagParziale As Integer = 0
    Dim NumPagParzialeINT As Integer = 0
    Dim NumPagineINT As Integer = 0
    Dim RigheParziali As Integer = 0
    Dim IntestatoT As String = ""
    Dim STARTC As Integer = 0
    Dim ENDC As Integer = 0
    Dim RigheAssegnatePerPagina As Integer = 28
    Dim GeneraProgresso As Integer = 0
    Dim GeneraStop As Integer = 0
    Dim Cerca As Integer = 0
    ''' <summary>
    ''' Single quotes are doubled so the prefix can be placed inside a SQL string literal. The text
    ''' is read once, when the form is created.
    ''' </summary>
    Dim Prefisso As String = Principale.PrefBoll.Text.Replace("'", "''")
    Dim ServizioSelezionato As Integer = 0
    Dim TextBolErr As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Releases the slip generation lock (TORVALIOPermessi row 'GeneraBollettini').
    ''' </summary>
    Public Sub sbloccaB()
        ' Every exception is swallowed, so a failed release gives no message. The connection is
        ' left open afterwards.
        Try
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Dim SQL As Object = "UPDATE TORVALIOPermessi SET Stato1='Free' WHERE Descrizione='GeneraBollettini'"
            Call New OleDbCommand(SQL, objConnection).ExecuteScalar()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds, free, the lock row that the slip generation takes and sbloccaB releases.
    ''' </summary>
    Private Sub FixDB()
        ' Exceptions here are not caught and reach the caller. If the row already exists, nothing
        ' is written, so repeated calls add at most one row.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDbCommand("SELECT count(*) FROM TORVALIOPermessi WHERE Descrizione=?", objConnection)
        cmd.Parameters.AddWithValue("?", "GeneraBollettini")
        Dim Rdr As OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        Dim numero As Integer = Rdr.Item(0)
        ' The count reader is closed before the insert reuses the same connection.
        Rdr.Close()
        If numero = 0 Then
            Dim cmd1 As New OleDbCommand("INSERT INTO TORVALIOPermessi (Descrizione,Stato1) VALUES (?,?)", objConnection)
            cmd1.Parameters.AddWithValue("?", "GeneraBollettini")
            cmd1.Parameters.AddWithValue("?", "Free")
            cmd1.ExecuteScalar()
        End If
    End Sub

    Private Sub riempicomboagenti()
        ' On success, execution also falls through to the errore label. There Err.Number is 0, so
        ' no message is shown and nothing is logged.
        On Error GoTo errore
        ComboBox3.Items.Clear()
        Dim NumAgenti As Integer = 0
        'Apre la connessione
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim strsql As Object = "SELECT count(*) FROM Dipendenti"
        Dim cme As New OleDbCommand(strsql, objConnection)
        Dim dtr As OleDbDataReader = cme.ExecuteReader()
        dtr.Read()
        NumAgenti = dtr(0)
        dtr.Close()
        If NumAgenti > 0 Then
            strsql = "SELECT ID,Cognome,Nome FROM Dipendenti ORDER BY Cognome, Nome"
            Dim cm As New OleDbCommand(strsql, objConnection)
            Dim dtrF As OleDbDataReader = cm.ExecuteReader()
            ' The loop reads exactly the number of rows counted before. Names are added in
            ' surname-then-name order, and the ID at the same index goes into AGENTI, keeping both
            ' lists aligned.
            For i As Integer = 0 To NumAgenti - 1
                dtrF.Read()
                ComboBox3.Items.Add(dtrF(1) & " " & dtrF(2))
                AGENTI(i) = dtrF(0)
            Next
            dtrF.Close()
        End If
errore:
        If Err.Number Then
            ' Any failure in this method shows the error number to the user and appends a line to
            ' Error.log in the application folder.
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString() & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim oggi As Date = Date.Now
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", oggi.Day.ToString & "/" & oggi.Month.ToString & "/" & oggi.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other loaders, this one has no error handling and closes the connection when it
    ''' finishes.
    ''' </summary>
    Private Sub riempicomboIntestazioni()
        ComboBox4.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As Object
        sql = "SELECT count(*) FROM DatiBollettiniM"
        Dim cmd As OleDbCommand = New OleDbCommand(sql, objConnection)
        Dim Rdr As OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        Dim numelementi As Integer = Rdr.Item(0)
        Rdr.Close()
        If numelementi > 0 Then
            sql = "SELECT Intestato FROM DatiBollettiniM"
            Dim cmd1 As OleDbCommand = New OleDbCommand(sql, objConnection)
            Dim Rdr1 As OleDbDataReader = cmd1.ExecuteReader
            For i = 0 To numelementi - 1
                Rdr1.Read()
                ComboBox4.Items.Add(Rdr1.Item(0))
            Next
            Rdr1.Close()
            ' This selects the item whose index equals the combo's SelectionStart value.
            ComboBox4.SelectedIndex = ComboBox4.SelectionStart
        End If
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
    End Sub

    ''' <summary>
    ''' The surcharge on the "Domanda Unica" rows kept in the Rincaro row 0: percentage into
    ''' TextBox18, DomandaUnica 'SI' checks CheckBox11.
    ''' </summary>
    Private Sub caricaRincaro()
        ' Only row ID 0 is read. If that row is missing, TextBox18 and CheckBox11 keep their
        ' current values.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDbCommand("SELECT Percentuale,DomandaUnica FROM Rincaro WHERE ID=0", objConnection)
        Dim Rdr As OleDbDataReader = cmd.ExecuteReader
        If Rdr.Read() Then
            ' A non-numeric percentage leaves TextBox18 unchanged. The checkbox is ticked only
            ' when DomandaUnica is exactly "SI".
            If IsNumeric(Rdr.Item(0)) Then TextBox18.Text = Rdr.Item(0).ToString
            CheckBox11.Checked = (Rdr.Item(1).ToString = "SI")
        End If
        Rdr.Close()
        ' The percentage can be edited only while the surcharge is switched on.
        TextBox18.Enabled = CheckBox11.Checked
    End Sub

    Private Sub ControlloModuloSMS()
        ' The SMS button stays enabled for any value of TextBoxSMS other than exactly "0".
        If Principale.TextBoxSMS.Text = "0" Then
            Button13.Enabled = False
        Else
            Button13.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Puts into TextBox28 the IBAN of the DatiBollettiniM row chosen in the payee list.
    ''' </summary>
    Private Sub CaricaIBAN()
        ' The count comes first, so a payee with no row leaves TextBox28 unchanged instead of
        ' failing on an empty read.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim sql As String = "SELECT count(*) FROM DatiBollettiniM WHERE Intestato=?"
        Dim cmd As OleDbCommand = New OleDbCommand(sql, objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox4.Text)
        Dim Rdr As OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        Dim numelementi As Integer = Rdr.Item(0)
        Rdr.Close()
        If numelementi > 0 Then
            sql = "SELECT IBAN FROM DatiBollettiniM WHERE Intestato=?"
            Dim cmd1 As OleDbCommand = New OleDbCommand(sql, objConnection)
            cmd1.Parameters.AddWithValue("?", ComboBox4.Text)
            Dim Rdr1 As OleDbDataReader = cmd1.ExecuteReader
            ' If several rows share the same Intestato, the first row the reader returns is used.
            ' The query has no ORDER BY.
            Rdr1.Read()
            TextBox28.Text = Rdr1.Item(0).ToString
            Rdr1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the amount with a comma and exactly two decimals, e.g. "12.5" gives "12,50" and "7"
    ''' gives "7,00".
    ''' </summary>
    Shared Function CentesimiOK(ByVal cifra As String) As String
        cifra = cifra.Replace(".", ",")
        Dim valore = ""
        ' With one separator, the number of digits after it decides what is padded. For "12,5" the
        ' comma sits at Length-2, so "0" is added and the result is "12,50". With no separator,
        ' UBound is 0 and ",00" is appended, so "7" becomes "7,00".
        If UBound(Split(cifra, ",")) = 1 Then
            If cifra.LastIndexOf(",") = cifra.Length - 2 Then
                valore = "0"
            ElseIf cifra.LastIndexOf(",") = cifra.Length - 1 Then
                valore = "00"
            Else
                ' Two or more decimals are returned as they are, for example "1,234".
                valore = ""
            End If
        Else
            valore = ",00"
        End If
        Return cifra + valore
    End Function

    ''' <summary>
    ''' Takes the amount in cents, zero padded (e.g. "0000012350" for 123,50) and returns it as
    ''' printed on a payment slip: euros in Italian words, a slash and the cents in figures, e.g.
    ''' "CENTOVENTITRE/50".
    ''' </summary>
    Shared Function NumeroInLettere(ByVal ImportoString As String) As String
        Dim Unita() As String = {"", "uno", "due", "tre", "quattro", "cinque", "sei", "sette", "otto", "nove", "dieci", "undici", "dodici", "tredici", "quattordici", "quindici", "sedici", "diciassette", "diciotto", "diciannove"}
        Dim Decine() As String = {"", "", "venti", "trenta", "quaranta", "cinquanta", "sessanta", "settanta", "ottanta", "novanta"}
        ' The last two characters are always the cents. For "0000012350", Euro is 123 and
        ' Centesimi is "50". An input shorter than three characters leaves no euro digits, and
        ' CLng fails.
        Dim Euro As Long = CLng(ImportoString.Substring(0, ImportoString.Length - 2))
        Dim Centesimi As String = ImportoString.Substring(ImportoString.Length - 2, 2)
        Dim Lettere As String = ""
        If Euro = 0 Then
            Lettere = "zero"
        Else
            ' The euros are split into millions, thousands and units. For 2345678 the groups are
            ' {2, 345, 678}, which give "duemilioni", "trecentoquarantacinquemila" and
            ' "seicentosettantotto", joined with no spaces.
            Dim Gruppi() As Long = {Euro \ 1000000, (Euro \ 1000) Mod 1000, Euro Mod 1000}
            For g As Integer = 0 To 2
                Dim n As Integer = Gruppi(g)
                ' Empty groups add nothing. For example, 1000005 gives "unmilione" followed by
                ' "cinque".
                If n = 0 Then Continue For
                Dim Centinaia As Integer = n \ 100
                Dim Resto As Integer = n Mod 100
                Dim TestoDecine As String
                ' Remainders under 20 come straight from Unita, and 0 maps to "", so 100 gives
                ' just "cento". For 78, Decine gives "settanta", it is trimmed to "settant", and
                ' "otto" is added.
                If Resto < 20 Then
                    TestoDecine = Unita(Resto)
                Else
                    TestoDecine = Decine(Resto \ 10)
                    ' ventuno, ventotto: the tens lose their last vowel before uno and otto.
                    If Resto Mod 10 = 1 Or Resto Mod 10 = 8 Then TestoDecine = TestoDecine.Substring(0, TestoDecine.Length - 1)
                    TestoDecine &= Unita(Resto Mod 10)
                End If
                Dim Testo As String = ""
                If Centinaia > 0 Then
                    If Centinaia = 1 Then
                        Testo = "cento"
                    Else
                        Testo = Unita(Centinaia) & "cento"
                    End If
                    ' centotto, centottanta
                    If TestoDecine.StartsWith("ott") Then Testo = Testo.Substring(0, Testo.Length - 1)
                End If
                Testo &= TestoDecine
                If g = 0 Then
                    ' A group equal to 1 replaces the whole text, giving "unmilione" or "mille"
                    ' instead of "unomilioni" or "unomila". For example, 1001 gives "milleuno".
                    If n = 1 Then
                        Testo = "unmilione"
                    Else
                        Testo &= "milioni"
                    End If
                ElseIf g = 1 Then
                    If n = 1 Then
                        Testo = "mille"
                    Else
                        Testo &= "mila"
                    End If
                End If
                Lettere &= Testo
            Next
        End If
        ' Only the euros are spelled in words. The cents stay as two figures after the slash, and
        ' the whole result is uppercased, for example "CENTOVENTITRE/50".
        Return Lettere.ToUpper & "/" & Centesimi
    End Function
End Class
