Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.IO

Imports System.Object
Imports System.Windows.Forms

Public Class SelROL

    ''' <summary>
    ''' The connection string is built when the form instance is created, so it uses the database
    ''' path in Principale.TextBox5 at that moment; later edits to that box do not reach this
    ''' connection.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' The MySQL settings are also read from Principale's text boxes at form creation, with a 30
    ''' second connect timeout.
    ''' </summary>
    Dim objConnection2 As New MySqlConnection("Data Source=" & Principale.TextBoxDominioMySql.Text & ";Database=" & Principale.TextBoxDataBaseMySql.Text & ";User=" & Principale.TextBoxUserMySql.Text & ";Password=" & Principale.TextBoxPassMySql.Text & ";Connect Timeout=30;")
    Private StatoInternet As Integer
    ''' <summary>
    ''' Set by ConnessioneInternet and read by connetti to decide whether to go on.
    ''' </summary>
    Private Connessione As Boolean
    Public WithEvents TCP00 As New WebClient

    Private Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef Description As Integer, ByVal ReservedValue As Integer) As Boolean

    Private Sub SelROL_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Only the local OLE DB connection is closed here; connetti closes the MySQL connection in its
    ''' own Finally block.
    ''' </summary>
    Private Sub SelROL_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        objConnection.Close()
    End Sub
    ''' <summary>
    ''' Counts the rows first so that an empty ReteOnLine table never reaches Read on an empty
    ''' reader; afterwards only the first row is read.
    ''' </summary>
    Private Sub carica()
        Dim rs As Object
        Dim cmd As OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim NR As Object

        ' carica and connetti share this connection, so it is opened only when it is still closed.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        rs = "SELECT count(*) FROM ReteOnLine"
        cmd = New OleDbCommand(rs, objConnection)
        dr1 = cmd.ExecuteReader()
        dr1.Read()
        NR = dr1(0)
        dr1.Close()

        If NR > 0 Then
            rs = "SELECT * FROM ReteOnLine"
            cmd = New OleDbCommand(rs, objConnection)
            dr1 = cmd.ExecuteReader()
            dr1.Read()
            ' The text boxes are filled from columns 2, 3 and 4 only when column 0 of the first
            ' row is nonzero; a row with 0 there leaves them empty.
            If dr1(0) <> 0 Then
                TextBox1.Text = dr1(2).ToString
                TextBox2.Text = dr1(3).ToString
                TextBox3.Text = dr1(4).ToString
            End If
            dr1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Shown fires after the form is on screen, so the stored values load before the user starts
    ''' typing.
    ''' </summary>
    Private Sub SelROL_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        carica()
        TextBox1.Focus()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        connetti()
    End Sub
    ''' <summary>
    ''' Checks the Internet link, then looks up the typed name, password and local name in the
    ''' remote TABRete table. On a match it copies IDRete to Principale and saves the data in the
    ''' local ReteOnLine row.
    ''' </summary>
    Private Sub connetti()
        Dim dr1 As MySqlDataReader

        Try
            Call ConnessioneInternet()

            If Connessione Then
            Else
                ' Without a connection the form closes and nothing is queried.
                MsgBox("Nessuna connessione Internet!", MsgBoxStyle.Critical)
                Me.Close()
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox("Unexpected error" + Str(Err.Number) + " in Form " + Me.Name.ToString + Chr(13) + Chr(10) + "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line to Error.log in the program folder, with day/month/year,
            ' hour:minute, the error number and its description.
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        End Try

        Try
            Dim rs As String
            Dim NR As Integer
            If objConnection2.State = ConnectionState.Closed Then objConnection2.Open()

            rs = "SELECT count(*) FROM `TABRete` WHERE `Nome`=@Nome AND `PasswordX`=@PasswordX AND `NomeLocale`=@NomeLocale"
            Dim cmd = New MySqlCommand(rs, objConnection2)
            cmd.Parameters.AddWithValue("@Nome", TextBox1.Text)
            cmd.Parameters.AddWithValue("@PasswordX", TextBox2.Text)
            cmd.Parameters.AddWithValue("@NomeLocale", TextBox3.Text)
            dr1 = cmd.ExecuteReader()
            dr1.Read()
            NR = dr1(0)
            dr1.Close()

            ' A count above zero means at least one row matches all three fields.
            If NR > 0 Then
                rs = "SELECT IDRete FROM `TABRete` WHERE `Nome`=@Nome AND `PasswordX`=@PasswordX AND `NomeLocale`=@NomeLocale"
                cmd = New MySqlCommand(rs, objConnection2)
                cmd.Parameters.AddWithValue("@Nome", TextBox1.Text)
                cmd.Parameters.AddWithValue("@PasswordX", TextBox2.Text)
                cmd.Parameters.AddWithValue("@NomeLocale", TextBox3.Text)
                dr1 = cmd.ExecuteReader()
                dr1.Read()
                ' Only the first matching row is read; its IDRete goes to Principale.TextBoxROL.
                Principale.TextBoxROL.Text = dr1(0)
                Principale.TextBoxLocal.Text = TextBox3.Text
                dr1.Close()

                If objConnection.State = ConnectionState.Closed Then
                    objConnection.Open()
                End If
                ' OLE DB matches ? placeholders by position, not by name, so the three parameters
                ' below must stay in the order Nome, PasswordX, NomeLocale. The WHERE clause
                ' updates only rows whose CODICE is 0.
                rs = "UPDATE ReteOnLine SET ID=" & Principale.TextBoxROL.Text & ", " & "Nome=?,PasswordX=?,NomeLocale=?" & " WHERE CODICE=0"
                Dim SelectCommand = New OleDbCommand(rs, objConnection)
                SelectCommand.Parameters.AddWithValue("@Nome", TextBox1.Text)
                SelectCommand.Parameters.AddWithValue("@PasswordX", TextBox2.Text)
                SelectCommand.Parameters.AddWithValue("@NomeLocale", Principale.TextBoxLocal.Text)
                ' Runs the UPDATE; the returned value is not used.
                SelectCommand.ExecuteScalar()
            Else
                MsgBox("Dati incorretti!" & Chr(13) & "Ricontrollare i dati e riprovare la connessione.", MsgBoxStyle.Exclamation)
                ' Exit Sub still runs the Finally block, so the MySQL connection is closed and the
                ' form stays open for another try.
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Unexpected error" + Str(Err.Number) + " in Form " + Me.Name.ToString + Chr(13) + Chr(10) + "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            Exit Sub
        Finally
            ' Runs on every path out of the Try, including errors and Exit Sub, so the reader and
            ' the MySQL connection never stay open.
            If dr1 IsNot Nothing AndAlso Not dr1.IsClosed Then dr1.Close()
            objConnection2.Close()
        End Try

        ' Reached only when the lookup matched and the local UPDATE did not throw.
        MsgBox("Collegamento Avvenuto.")
        Me.Close()
    End Sub
    'CONTROLLO SULLA CONNESSIONE INTERNET
    Private Sub ConnessioneInternet()
        Dim myState As Integer

        ' Connessione holds the API result, and myState receives the connection flags, which are
        ' kept in StatoInternet.
        Connessione = InternetGetConnectedState(myState, 0)
        StatoInternet = myState

    End Sub

End Class
