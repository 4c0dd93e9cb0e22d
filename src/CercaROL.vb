' Searches a MySQL table for records matching optional barcode, description and location filters
' and lists them in a grid. The search button first asks wininet whether an internet connection
' exists, and only then runs CercoROL, which issues a count query and, if it finds rows, a select
' query with the same filters, both given their values by AggiungiParametri. Connection details
' and the table suffix come from text boxes on Principale. Any error is shown in a message box and
' appended to Error.log in the application folder.
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Public Class CercaROL
    ''' <summary>
    ''' The connection string is built once, when this form instance is created, so later edits to
    ''' Principale's connection boxes take effect only for a new instance.
    ''' </summary>
    Dim objConnection2 As New MySqlConnection("Data Source=" & Principale.TextBoxDominioMySql.Text & ";Database=" & Principale.TextBoxDataBaseMySql.Text & ";User=" & Principale.TextBoxUserMySql.Text & ";Password=" & Principale.TextBoxPassMySql.Text & ";Connect Timeout=30;")
    Dim StatoInternet As Integer
    Dim Connessione As Boolean
    Public WithEvents TCP00 As New System.Net.WebClient
    <DllImport("wininet.dll")>
    Private Shared Function InternetGetConnectedState(ByRef Description As Integer, ByVal ReservedValue As Integer) As Boolean
    End Function
    Private Sub ConnessioneInternet()
        ' StatoInternet receives the flags wininet reports, but only the Boolean result decides
        ' whether the search runs.
        Connessione = InternetGetConnectedState(StatoInternet, 0)
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            Call ConnessioneInternet()
            ' The search runs only when the call returns True; anything else closes the form.
            If Connessione = True Then
                Call CercoROL()
            Else
                MsgBox("Nessuna connessione Internet!", vbCritical)
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString() & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The timestamp is day/month/year and hour:minute, with no zero padding.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString() & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End Try
    End Sub
    ''' <summary>
    ''' All four parameters are added every time, whichever filters are active; both queries call
    ''' this, so the names always match the WHERE text built in CercoROL.
    ''' </summary>
    Private Sub AggiungiParametri(ByVal cmd As MySqlCommand)
        cmd.Parameters.AddWithValue("@CodBar", TextBox1.Text)
        cmd.Parameters.AddWithValue("@Desc", TextBox2.Text)
        cmd.Parameters.AddWithValue("@NomeLocale", TextBox3.Text)
        cmd.Parameters.AddWithValue("@TuaLocazione", Principale.TextBoxLocal.Text)
    End Sub
    Private Sub CercoROL()
        DataGridView1.Rows.Clear()
        Dim SqlWhere1 As String = ""
        Dim SqlWhere2 As String = ""
        Dim SqlWhere3 As String = ""
        Dim SqlWhere4 As String = ""
        Dim scelta As Integer
        Dim objDataReader As MySqlDataReader = Nothing
        Dim objCommand As MySqlCommand
        Dim Sql As Object
        Try
            ' The connection is opened for each search and closed when the search ends.
            If objConnection2.State = System.Data.ConnectionState.Closed Then
                objConnection2.Open()
            End If

            ' Only trailing spaces are trimmed for the test; a box holding just spaces adds no
            ' filter, but an active filter compares against the untrimmed text.
            If TextBox1.Text.TrimEnd(" "c) <> "" Then SqlWhere1 = " AND `CodBar`=@CodBar"
            If TextBox2.Text.TrimEnd(" "c) <> "" Then SqlWhere2 = " AND `Desc`=@Desc"
            If TextBox3.Text.TrimEnd(" "c) <> "" Then SqlWhere3 = " AND `NomeLocale`=@NomeLocale"
            ' Unless CheckBox1 is checked, rows whose NomeLocale equals the user's own location
            ' are left out.
            If CheckBox1.Checked = False Then SqlWhere4 = " AND `NomeLocale`<>@TuaLocazione "
            ' The table name is "TAB" plus TextBoxROL's text, with backticks doubled so the text
            ' stays inside the quoted identifier. "WHERE 1" lets every filter start with AND; with
            ' no filters, all rows are counted.
            Sql = "SELECT count(*) FROM `TAB" & Principale.TextBoxROL.Text.Replace("`", "``") & "` WHERE 1 " & SqlWhere1 & " " & SqlWhere2 & " " & SqlWhere3 & " " & SqlWhere4
            objCommand = New MySqlCommand(Sql, objConnection2)
            AggiungiParametri(objCommand)
            objDataReader = objCommand.ExecuteReader()
            objDataReader.Read()
            ' A count of zero skips the second query and shows the "not found" message.
            scelta = objDataReader(0)
            objDataReader.Close()
            If scelta > 0 Then
                Sql = "SELECT * FROM `TAB" & Principale.TextBoxROL.Text.Replace("`", "``") & "` WHERE 1 " & SqlWhere1 & " " & SqlWhere2 & " " & SqlWhere3 & " " & SqlWhere4
                objCommand = New MySqlCommand(Sql, objConnection2)
                AggiungiParametri(objCommand)
                objDataReader = objCommand.ExecuteReader()
                ' The loop reads every row the second query returns; both queries keep the same
                ' WHERE text.
                Dim i As Integer = 0
                While objDataReader.Read()
                    DataGridView1.Rows.Add(1)
                    DataGridView1.Rows(i).Cells(0).Value = objDataReader(0) 'ID
                    DataGridView1.Rows(i).Cells(1).Value = objDataReader(1) 'Qnt
                    DataGridView1.Rows(i).Cells(2).Value = objDataReader(2) 'CodBar
                    DataGridView1.Rows(i).Cells(3).Value = objDataReader(3) 'Desc
                    ' Reader column 5 goes to grid cell 4 and column 4 to cell 5; only the first
                    ' 10 characters of the value's text are kept.
                    DataGridView1.Rows(i).Cells(4).Value = Mid((objDataReader(5)).ToString, 1, 10) 'Data
                    DataGridView1.Rows(i).Cells(5).Value = objDataReader(4) 'Local
                    i += 1
                End While
                objDataReader.Close()
            Else
                MsgBox("Nessun Elemento trovato.", vbInformation)
            End If
        Catch ex As Exception
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString() & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString() & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            ' The reader is closed here on error because the connection is closed in Finally
            ' whether or not the search succeeds.
            If objDataReader IsNot Nothing AndAlso Not objDataReader.IsClosed Then objDataReader.Close()
        Finally
            objConnection2.Close()
        End Try
    End Sub

    Private Sub CercaROL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub


End Class
