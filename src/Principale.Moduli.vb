' Startup and menu routines of the main MDI form, all sharing objConnection. Several routines read
' DatiSoftware.Sblocco, append a fixed suffix and count matching Table19 rows; a count of exactly
' 1 switches a module's menu items or indicator on. A Table19 row with CODICE='NET' stores a
' character-shifted path to another workstation's .mdb file: controlloCLIENT turns it back into
' TextBox5, and the server/client menu item writes or deletes it and restarts the program. Most
' routines finish by closing and reopening objConnection so it is left open. Other members check
' SMS support files, drive a clock and list today's birthdays.
Imports System.IO
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Web.Mail
Imports System.Web
Imports Microsoft.Office.Interop

Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks three SMS support files in a fixed order: Sms_Pub.exe, then Sms_Pub.exe.config, then
    ''' Dati_SMS.mdb. Each file has its own background worker. A missing file with an accepted
    ''' connection starts that worker if it is idle, and the check moves on. A missing file without
    ''' one returns False at once when TextBoxSMS is "1", so later files are not checked. Otherwise
    ''' the file is skipped silently. The result is True even while a worker is still running.
    ''' </summary>
    Public Function ControllaFileSMSIniziale()
        Try


            ' Connessione and StatoInternet are read right after ConnessioneInternet is called, so
            ' the call must come first. The status must be one of the four listed codes; any other
            ' code counts as no connection.
            If Not File.Exists(Application.StartupPath & "\Sms_Pub.exe") Then
                ConnessioneInternet()
                If Connessione And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82 Or StatoInternet = 86) Then
                    ' The IsBusy guard stops a second RunWorkerAsync on a worker that is still
                    ' running. That call would throw, and the Catch would then turn it into False.
                    If Not BackgroundWorker4.IsBusy Then

                        BackgroundWorker4.RunWorkerAsync()
                    End If
                Else
                    ' The message and the False result depend on TextBoxSMS holding exactly "1".
                    ' With any other value, a missing file without a connection is ignored.
                    If TextBoxSMS.Text = "1" Then
                        MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Sms_Pub.exe" & vbCr & "Il menu SMS sarà inattivo." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0123/456789", MsgBoxStyle.Critical)
                        Return False
                    End If
                End If
            End If
            If Not File.Exists(Application.StartupPath & "\Sms_Pub.exe.config") Then
                ConnessioneInternet()
                If Connessione And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82 Or StatoInternet = 86) Then

                    If Not BackgroundWorker5.IsBusy Then
                        BackgroundWorker5.RunWorkerAsync()
                    End If
                Else
                    If TextBoxSMS.Text = "1" Then
                        MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Sms_Pub.exe.config" & vbCr & "Il menu SMS sarà inattivo." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0123/456789", MsgBoxStyle.Critical)
                        Return False
                    End If
                End If
            End If
            If Not File.Exists(Application.StartupPath & "\Dati_SMS.mdb") Then
                ConnessioneInternet()
                If Connessione And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82 Or StatoInternet = 86) Then

                    If Not BackgroundWorker6.IsBusy Then

                        BackgroundWorker6.RunWorkerAsync()
                    End If

                Else
                    If TextBoxSMS.Text = "1" Then
                        MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Dati_SMS.mdb" & vbCr & "Il menu SMS sarà inattivo." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0123/456789", MsgBoxStyle.Critical)
                        Return False
                    End If
                End If
            End If
            ' True is reached when each file either exists, has its worker started, or was missing
            ' while TextBoxSMS was not "1".
            Return True
        Catch ex As Exception
            ' Any exception during the checks, including one from a worker start, yields False.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Under On Error Resume Next, a failing step does not stop the routine. ricerca then stays 0,
    ''' so the routine falls through to the disabled branch.
    ''' </summary>
    Private Sub ModuloRicercaOnLine()
        'ricercaonline
        On Error Resume Next
        If objConnection.State = 0 Then objConnection.Open()
        Dim stringasql As Object
        Dim oleDbCommand1 As OleDbCommand
        Dim oleDbDataReader1 As OleDbDataReader
        Dim stato As String
        ' The single Sblocco value of row ID=0 is the base of the lookup key below. The key is
        ' Sblocco with "MMS" appended.
        stringasql = "SELECT Sblocco FROM DatiSoftware WHERE ID=0"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()
        stato = CType(oleDbDataReader1(0), String)
        oleDbDataReader1.Close()

        ' The key goes in as an OLE DB positional parameter (?). The name given to AddWithValue is
        ' only a label, so parameter order is what counts.
        stringasql = "SELECT Count(*) FROM Table19 WHERE (CODICE='ROL' AND CampoA2='B') and Note2=?"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbCommand1.Parameters.AddWithValue("Note2", stato & "MMS")
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()
        Dim ricerca As Integer
        ricerca = oleDbDataReader1(0)
        oleDbDataReader1.Close()
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If objConnection.State = 0 Then objConnection.Open()
        ' Only a count of exactly 1 enables the module. Zero rows, or two duplicate matching rows,
        ' both lead to the Else branch.
        If ricerca = 1 Then
            ToolStripSeparator17.Visible = True
            RiceraOnLineToolStripMenuItem.Visible = True
            If objConnection.State = 0 Then objConnection.Open()
            stringasql = "SELECT ID,NomeLocale FROM ReteOnLine Where CODICE=0"
            oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
            oleDbDataReader1 = oleDbCommand1.ExecuteReader()
            oleDbDataReader1.Read()
            ' TextBoxROL and TextBoxLocal are filled only when ReteOnLine's first row has a
            ' nonzero ID. Otherwise they keep their previous contents.
            If oleDbDataReader1(0) <> 0 Then
                TextBoxROL.Text = oleDbDataReader1(0)
                TextBoxLocal.Text = oleDbDataReader1(1)
            End If
            oleDbDataReader1.Close()

            ' This repeats the count query's filter, so it reads the single matching row. Its four
            ' columns fill, in order, the domain, database, user and password boxes.
            stringasql = "SELECT CampoA6,CampoA1,CampoA3,CampoA4 FROM Table19 WHERE (CODICE='ROL' AND CampoA2='B') and Note2=?"
            oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
            oleDbCommand1.Parameters.AddWithValue("Note2", stato & "MMS")
            oleDbDataReader1 = oleDbCommand1.ExecuteReader()
            oleDbDataReader1.Read()
            TextBoxDominioMySql.Text = oleDbDataReader1(0).ToString
            TextBoxDataBaseMySql.Text = oleDbDataReader1(1).ToString
            TextBoxUserMySql.Text = oleDbDataReader1(2).ToString
            TextBoxPassMySql.Text = oleDbDataReader1(3).ToString
            oleDbDataReader1.Close()


            If objConnection.State = ConnectionState.Open Then
                objConnection.Close()
            End If
            ' The connection is closed and reopened so that it is left open for the next caller.
            If objConnection.State = 0 Then objConnection.Open()
        Else
            ' Without the module, the menu item stays visible but disabled, and the separator is
            ' still shown.
            ToolStripSeparator17.Visible = True
            RiceraOnLineToolStripMenuItem.Enabled = False
        End If
    End Sub
    'Fine: RicercaOnLine

    Private Sub ModuloFatturePlus()
        ' A failed step leaves FatturePlus at 0, so TextBox7 shows "NO".
        On Error Resume Next
        If objConnection.State = 0 Then objConnection.Open()
        Dim stringasql As String
        Dim oleDbCommand1 As OleDbCommand
        Dim oleDbDataReader1 As OleDbDataReader
        Dim stato As String
        stringasql = "SELECT Sblocco FROM DatiSoftware WHERE ID=0"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()
        stato = oleDbDataReader1(0)
        oleDbDataReader1.Close()

        ' The key is Sblocco with "YLK" appended, matched against Note2 for CODICE='FP' rows with
        ' CampoA1='Q'. Only a count of exactly 1 gives "SI".
        stringasql = "SELECT Count(*) FROM Table19 WHERE (CODICE='FP' AND CampoA1='Q') and Note2=?"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbCommand1.Parameters.AddWithValue("Note2", stato & "YLK")
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()
        Dim FatturePlus As Integer
        FatturePlus = oleDbDataReader1(0)
        oleDbDataReader1.Close()
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If objConnection.State = 0 Then objConnection.Open()
        If FatturePlus = 1 Then
            TextBox7.Text = "SI"
        Else
            TextBox7.Text = "NO"
        End If
    End Sub
    'Fine: FatturePlus

    Private Sub controlloRicevutaFiscale()

        ' Reading a count from RicevuteFiscali only probes whether the table can be queried. The
        ' value read is not used to decide anything.
        If objConnection.State = 0 Then objConnection.Open()

        Try
            Dim ricevute As String
            ricevute = "SELECT count(*) FROM RicevuteFiscali"
            Dim oleDbCommand1 As OleDbCommand
            Dim oleDbDataReader1 As OleDbDataReader
            oleDbCommand1 = New OleDbCommand(ricevute, objConnection)
            oleDbDataReader1 = oleDbCommand1.ExecuteReader()
            oleDbDataReader1.Read()
            Dim cf As String
            cf = oleDbDataReader1(0)
            oleDbDataReader1.Close()
            ' Reaching this line means the query succeeded, so the receipt menu item and its
            ' separator are shown.
            ToolStripMenuItem6.Visible = True
            ToolStripSeparator18.Visible = True


        Catch ex As Exception
            ' Any failure, such as the table not existing, hides both menu entries.
            ToolStripMenuItem6.Visible = False
            ToolStripSeparator18.Visible = False
        End Try

        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        ' After the Try block the connection is closed and reopened, leaving it open whichever
        ' branch ran.
        If objConnection.State = 0 Then objConnection.Open()
    End Sub

    Private Sub ModuloFidelity()
        ' A failed step leaves Fidelity at 0. The menu is then enabled only if stato equals the
        ' ten-zero value.
        On Error Resume Next
        If objConnection.State = 0 Then objConnection.Open()
        Dim stringasql As String
        Dim oleDbCommand1 As OleDbCommand
        Dim oleDbDataReader1 As OleDbDataReader
        Dim stato As String
        stringasql = "SELECT Sblocco FROM DatiSoftware WHERE ID=0"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()
        stato = CType(oleDbDataReader1(0), String)
        oleDbDataReader1.Close()

        ' The key is Sblocco with "X1X" appended, matched against Note2 for CODICE='TF' rows with
        ' CampoA1='C'.
        stringasql = "SELECT Count(*) FROM Table19 WHERE (CODICE='TF' AND CampoA1='C') And Note2=?"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbCommand1.Parameters.AddWithValue("Note2", stato & "X1X")
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()
        Dim Fidelity As Integer
        Fidelity = oleDbDataReader1(0)
        oleDbDataReader1.Close()

        If objConnection.State = 1 Then objConnection.Close()
        If objConnection.State = 0 Then objConnection.Open()

        ' Either exactly one matching row, or Sblocco equal to "0000000000", enables the products
        ' menu and shows its separator.
        If Fidelity = 1 Or stato = "0000000000" Then
            ProdottiToolStripMenuItem1.Enabled = True
            ToolStripSeparator16.Visible = True
        Else
            ProdottiToolStripMenuItem1.Enabled = False
            ToolStripSeparator16.Visible = False
        End If
    End Sub

    Private Sub ModuloPrimaNota()
        On Error Resume Next
        If objConnection.State = 0 Then objConnection.Open()
        Dim stringasql As String
        Dim oleDbCommand1 As OleDbCommand
        Dim oleDbDataReader1 As OleDbDataReader
        Dim stato As String
        stringasql = "SELECT Sblocco FROM DatiSoftware WHERE ID=0"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()
        stato = CType(oleDbDataReader1(0), String)
        oleDbDataReader1.Close()

        ' This check differs from its siblings: it filters on CampoA3='W' and compares Note3, not
        ' Note2. The key is Sblocco with "FR" appended.
        stringasql = "SELECT Count(*) FROM Table19 WHERE (CODICE='PN' AND CampoA3='W') and Note3=?"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbCommand1.Parameters.AddWithValue("Note3", stato & "FR")
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()
        Dim PrimaNota As Integer
        PrimaNota = oleDbDataReader1(0)
        oleDbDataReader1.Close()

        If objConnection.State = 1 Then objConnection.Close()
        If objConnection.State = 0 Then objConnection.Open()

        ' The same two ways to enable apply here: exactly one matching row, or the ten-zero
        ' Sblocco value.
        If PrimaNota = 1 Or stato = "0000000000" Then
            ToolStripSeparator3.Visible = True
            PrimaNotaToolStripMenuItem.Enabled = True
        Else
            ToolStripSeparator3.Visible = False
            PrimaNotaToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The form opens as an MDI child only when controlli() returns 0. Any other result shows a
    ''' database error message.
    ''' </summary>
    Private Sub PrimaNotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaNotaToolStripMenuItem.Click
        If controlli() = 0 Then
            PrimaNota.MdiParent = Me
            PrimaNota.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ' ReFunControlli is reset to 0 after every attempt, whichever branch ran.
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' Sets TextBox5 to the database path this workstation will use, and the window title to client
    ''' or server mode. With no NET row, the local Database.mdb is used.
    ''' </summary>
    Private Sub controlloCLIENT()
        If objConnection.State = 0 Then objConnection.Open()
        Dim ardata As String = "SELECT count(*) FROM Table19 WHERE CODICE='NET'"
        Dim aroledbCommand1 As OleDbCommand = New OleDbCommand(ardata, objConnection)
        Dim aroledbDataReader1 As OleDbDataReader = aroledbCommand1.ExecuteReader()
        aroledbDataReader1.Read()
        Dim cicciop As Integer
        cicciop = aroledbDataReader1(0)
        aroledbDataReader1.Close()

        ' NET rows exist but all have an empty Clan. This sends the flow to the password prompt,
        ' which records a path.
        If cicciop > 0 Then
            ardata = "SELECT count(*) FROM Table19 WHERE CODICE='NET' AND Clan<>''"
            Dim ciccio As OleDbCommand = New OleDbCommand(ardata, objConnection)
            Dim cicci As OleDbDataReader = ciccio.ExecuteReader()
            cicci.Read()
            Dim pasta As Integer
            pasta = CType(cicci(0), Integer)
            cicci.Close()
            If pasta > 0 Then

                ' Only the first NET row's Clan is read. It is decoded by moving each character
                ' back three code points, so a stored "F=_d" becomes "C:\a".
                ardata = "SELECT Clan FROM Table19 WHERE CODICE='NET'"
                Dim oleDbCommand1 As OleDbCommand = New OleDbCommand(ardata, objConnection)
                Dim oleDbDataReader1 As OleDbDataReader = oleDbCommand1.ExecuteReader()
                oleDbDataReader1.Read()
                Dim database As String

                database = oleDbDataReader1(0)
                oleDbDataReader1.Close()

                ' The array has Length+1 slots. Only the first Length are filled and joined into
                ' TextBox5.
                Dim Percorso(database.Length) As String
                Dim dd As Integer
                For dd = 0 To database.Length - 1
                    Percorso(dd) = Chr(Asc(database.Substring(dd, 1)) - 3)
                Next dd

                TextBox5.Text = ""
                For dd = 0 To database.Length - 1
                    TextBox5.Text = TextBox5.Text & Percorso(dd)
                Next dd

                ' The decoded path is used only if the file is reachable. Otherwise the routine
                ' falls back to the local Database.mdb in server mode.
                If File.Exists(TextBox5.Text) Then
                    ' database è un file
                    MsgBox("Client Collegato.", MsgBoxStyle.Information)
                    Me.Text = "TORVALIO PraticheAgricole - modalità Client"
                Else
                    MsgBox("Impossibile trovare il Database del Server remoto." & vbCr & "Il software sarà avviato in modalità Server.", MsgBoxStyle.Critical)
                    TextBox5.Text = Application.StartupPath & "\Database.mdb"
                    Me.Text = "TORVALIO PraticheAgricole - modalità Server"
                End If

            Else

                ' The reply must equal a string built from fixed digits around today's month and
                ' day. The expected answer therefore changes from day to day, and the parts carry
                ' no leading zeros.
                If InputBox("", "Inserire la password", "") = "27" & Date.Today.Month & "1676" & Date.Today.Day Then
                    'Execute openFileDialog
                    OpenFileDialog1.InitialDirectory = "C:\"
                    OpenFileDialog1.Filter = "Text Files (*.mdb)|*.mdb"
                    Dim result As DialogResult = OpenFileDialog1.ShowDialog() ' Show the Dialog

                    ' The chosen file must have "Database" in its full path. Contains is
                    ' case-sensitive, so "database" is rejected.
                    If result = DialogResult.OK AndAlso OpenFileDialog1.FileName.Contains("Database") Then
                        If MsgBox("ATTENZIONE !!!" & vbCr & "Si sta per impostare il percorso di rete del cliente." & vbCr & "PROCEDERE?", CType(MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                            Dim dett As String = ""
                            TextBox5.Text = OpenFileDialog1.FileName
                            Dim ch As Integer
                            For ch = 0 To OpenFileDialog1.FileName.Length - 1
                                ' Encoding adds three to each character code, the reverse of the
                                ' decoding above. For example, "C:\a" is stored as "F=_d".
                                dett = dett & Chr(Asc(OpenFileDialog1.FileName.Substring(ch, 1)) + 3)
                            Next ch
                            ' This updates the existing NET rows rather than inserting one,
                            ' because this branch runs only when NET rows already exist.
                            ardata = "UPDATE Table19 SET Clan=? WHERE CODICE='NET'"
                            Dim comandoClan As OleDbCommand = New OleDbCommand(ardata, objConnection)
                            comandoClan.Parameters.AddWithValue("Clan", dett)
                            comandoClan.ExecuteScalar()

                            MsgBox("Client Collegato.", MsgBoxStyle.Information)
                            Me.Text = "TORVALIO PraticheAgricole - modalità Client"

                        Else
                            MsgBox("Operazione annullata!" & vbCr & "Il software sarà avviato in modalità Server.", MsgBoxStyle.Information)
                            TextBox5.Text = Application.StartupPath & "\Database.mdb"
                            Me.Text = "TORVALIO PraticheAgricole - modalità Server"
                        End If
                    Else
                        MsgBox("Operazione Annullata!" & vbCr & "Collegamento non effettuato." & vbCr & vbCr & "Il software sarà avviato in modalità Server.", MsgBoxStyle.Information)
                        TextBox5.Text = Application.StartupPath & "\Database.mdb"
                        Me.Text = "TORVALIO PraticheAgricole - modalità Server"
                    End If
                Else
                    MsgBox("Password Errata!" & vbCr & "Il software sarà avviato in modalità Server.", MsgBoxStyle.Information)
                    TextBox5.Text = Application.StartupPath & "\Database.mdb"
                    Me.Text = "TORVALIO PraticheAgricole - modalità Server"
                End If
            End If
        Else
            ' No NET row means server mode on the local Database.mdb.
            TextBox5.Text = Application.StartupPath & "\Database.mdb"
            Me.Text = "TORVALIO PraticheAgricole - modalità Server"
        End If
        ' The connection is closed and reopened, leaving it open for later startup steps.
        If objConnection.State = 1 Then objConnection.Close()
        If objConnection.State = 0 Then objConnection.Open()

    End Sub

    ''' <summary>
    ''' Switches this workstation between server mode (no NET row) and client mode (a NET row
    ''' holding the encoded path). Both switches rewrite DataInstall and restart the program.
    ''' </summary>
    Private Sub ServerClientToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerClientToolStripMenuItem.Click
        If objConnection.State = 0 Then objConnection.Open()
        Dim ardata As String = "SELECT count(*) FROM Table19 WHERE CODICE='NET'"
        Dim aroledbCommand1 As OleDbCommand = New OleDbCommand(ardata, objConnection)
        Dim aroledbDataReader1 As OleDbDataReader = aroledbCommand1.ExecuteReader()
        aroledbDataReader1.Read()
        Dim cicciop As Integer
        cicciop = aroledbDataReader1(0)
        aroledbDataReader1.Close()

        If cicciop = 0 Then
            If MsgBox("Questa postazione è attualmente impostata come SERVER." & vbCr & "Si desidera modificarla in modalità CLIENT?", CType(MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                'Execute openFileDialog
                OpenFileDialog1.InitialDirectory = "C:\"
                OpenFileDialog1.Filter = "Text Files (*.mdb)|*.mdb"
                Dim result As DialogResult = OpenFileDialog1.ShowDialog() ' Show the Dialog

                ' The same path rules as in controlloCLIENT apply here: the dialog must return OK
                ' and the path must contain "Database".
                If result = DialogResult.OK AndAlso OpenFileDialog1.FileName.Contains("Database") Then
                    If MsgBox("ATTENZIONE !!!" & vbCr & "Si sta per impostare il percorso di rete del cliente." & vbCr & "PROCEDERE?", CType(MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                        Dim dett As String = ""
                        TextBox5.Text = OpenFileDialog1.FileName
                        Dim con As OleDb.OleDbConnection
                        con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
                        Dim ch As Integer
                        For ch = 0 To OpenFileDialog1.FileName.Length - 1
                            dett = dett & Chr(Asc(OpenFileDialog1.FileName.Substring(ch, 1)) + 3)
                        Next ch
                        ' The NET row goes into the database behind objConnection, while con
                        ' points at the chosen file. The date is read from con before the insert,
                        ' so an empty Operazioni table cancels the setup without marking the
                        ' workstation as a client.
                        If con.State = 0 Then con.Open()
                        ' The date of the first Operazioni row by ID in the chosen database is
                        ' copied into DatiSoftware.DataInstall of the database behind
                        ' objConnection.
                        ardata = "SELECT Data FROM Operazioni ORDER BY ID"
                        Dim aroleDbCommand20 As OleDbCommand = New OleDbCommand(ardata, con)
                        Dim aroleDbDataReader20 As OleDbDataReader = aroleDbCommand20.ExecuteReader()
                        If Not aroleDbDataReader20.Read() Then
                            aroleDbDataReader20.Close()
                            con.Dispose()
                            TextBox5.Text = Application.StartupPath & "\Database.mdb"
                            MsgBox("Operazione Annullata!" & vbCr & "Collegamento non effettuato.", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                        Dim DataDaControllare As Date

                        DataDaControllare = aroleDbDataReader20(0)
                        aroleDbDataReader20.Close()

                        ardata = "INSERT INTO Table19 (Clan,CODICE) VALUES (?,'NET')"
                        Dim comandoClan As OleDbCommand = New OleDbCommand(ardata, objConnection)
                        comandoClan.Parameters.AddWithValue("Clan", dett)
                        comandoClan.ExecuteScalar()

                        If con.State = 1 Then con.Close()
                        con.Dispose()
                        ' The date is written as a month/day/year literal without zero padding.
                        ' For example, month 3 and day 7 give a value starting '3/7/'.
                        ardata = "UPDATE DatiSoftware SET DataInstall='" & DataDaControllare.Month & "/" & DataDaControllare.Day & "/" & DataDaControllare.Year & "' WHERE ID=0"
                        Call New OleDbCommand(ardata, objConnection).ExecuteScalar()

                        MsgBox("Postazione impostata come CLIENT." & vbCr & "Il software sarà riavviato per rendere effettive le modifiche.", MsgBoxStyle.Information)

                        ' The program starts a new instance of its executable and closes this
                        ' form, so the new mode takes effect.
                        Process.Start(Application.StartupPath & "\TORVALIOPraticheAgricole.exe", "open")

                        Me.Close()
                    Else
                        MsgBox("Operazione annullata!", MsgBoxStyle.Information)
                    End If
                Else
                    MsgBox("Operazione Annullata!" & vbCr & "Collegamento non effettuato.", MsgBoxStyle.Information)
                End If
            Else
                MsgBox("Nessuna modifica apportata.", MsgBoxStyle.Information)
            End If
        Else
            ' This branch runs when at least one NET row exists. Each NET row is deleted, which
            ' returns the workstation to server mode on the next start.
            If MsgBox("Questa postazione è attualmente impostata come CLINET." & vbCr & "Si desidera modificarla in modalità SERVER?", CType(MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                ardata = "DELETE FROM Table19 WHERE CODICE='NET'"
                Call New OleDbCommand(ardata, objConnection).ExecuteScalar()

                ' This reads the first Operazioni row by ID, but from objConnection's own
                ' database, not from a chosen file as in the client branch.
                ardata = "SELECT Data FROM Operazioni ORDER BY ID"
                Dim aroleDbCommand20 As OleDbCommand = New OleDbCommand(ardata, objConnection)
                Dim aroleDbDataReader20 As OleDbDataReader = aroleDbCommand20.ExecuteReader()
                aroleDbDataReader20.Read()
                Dim DataDaControllare As Date

                DataDaControllare = aroleDbDataReader20(0)
                aroleDbDataReader20.Close()
                ardata = "UPDATE DatiSoftware SET DataInstall='" & DataDaControllare.Month & "/" & DataDaControllare.Day & "/" & DataDaControllare.Year & "' WHERE ID=0"
                Call New OleDbCommand(ardata, objConnection).ExecuteScalar()

                TextBox5.Text = Application.StartupPath & "\Database.mdb"
                MsgBox("Postazione impostata come SERVER." & vbCr & "Il software sarà riavviato per rendere effettive le modifiche.", MsgBoxStyle.Information)
                Process.Start(Application.StartupPath & "\TORVALIOPraticheAgricole.exe", "open")

                Me.Close()
            Else
                MsgBox("Nessuna modifica apportata.", MsgBoxStyle.Information)
            End If

        End If
        If objConnection.State = 1 Then objConnection.Close()
        If objConnection.State = 0 Then objConnection.Open()

    End Sub

    ''' <summary>
    ''' Each tick pads hour, minute and second to two digits with a leading "0". For example,
    ''' 9:05:07 shows as "09 : 05 : 07".
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim myHour As String
        If Date.Now.Hour < 10 Then
            myHour = "0"
        Else
            myHour = ""
        End If

        Dim myMinute As String
        If Date.Now.Minute < 10 Then
            myMinute = "0"
        Else
            myMinute = ""
        End If

        Dim mySecond As String
        If Date.Now.Second < 10 Then
            mySecond = "0"
        Else
            mySecond = ""
        End If

        ClockToolStripMenuItem.Text = myHour & Date.Now.Hour & " : " & myMinute & Date.Now.Minute & " : " & mySecond & Date.Now.Second

    End Sub

    ''' <summary>
    ''' Clicking toggles the clock. Starting sets a one-second tick. Stopping freezes updates and
    ''' puts the "Orario" label back.
    ''' </summary>
    Private Sub ClockToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClockToolStripMenuItem.Click
        If Timer1.Enabled = False Then
            Timer1.Interval = 1000
            Timer1.Enabled = True
        Else
            Timer1.Enabled = False
            ClockToolStripMenuItem.Text = "Orario"
        End If
    End Sub

    ''' <summary>
    ''' Shows one message listing today's birthdays from Anagrafica, ordered by Cognome, and shows
    ''' nothing when none match.
    ''' </summary>
    Private Sub compleanni()
        Dim con As OleDb.OleDbConnection
        con = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Dim oggi As Date = Date.Now.Date
        Dim DataQ As Date

        Dim DataM As Integer
        Dim DataG As Integer
        ' The header takes the first 10 characters of the current date-time text. Which part of
        ' the date ends up there depends on the culture's date format.
        Dim AnAdesso As String = "Compleanni di oggi " & Date.Now.ToString.Substring(0, 10) & " :" & vbCr & vbCr
        ' The header's length is saved so that, after the loop, any growth of the text shows that
        ' at least one entry was added.
        Dim LunghezzaIntestazione As Integer = AnAdesso.Length
        If objConnection.State = 0 Then objConnection.Open()
        Dim stringasql As Object
        Dim oleDbCommand1 As OleDbCommand
        Dim oleDbDataReader1 As OleDbDataReader
        ' This row count sets how many rows the loop below reads. With an empty table the whole
        ' check is skipped.
        stringasql = "SELECT Count(*) FROM Anagrafica"
        oleDbCommand1 = New OleDbCommand(stringasql, objConnection)
        oleDbDataReader1 = oleDbCommand1.ExecuteReader()
        oleDbDataReader1.Read()

        Dim valore As Integer
        valore = oleDbDataReader1(0)
        oleDbDataReader1.Close()
        If valore > 0 Then

            'Controllo compleanni

            stringasql = "SELECT * FROM Anagrafica" & " ORDER BY Cognome"
            Dim oleDbCommand100 As OleDbCommand = New OleDbCommand(stringasql, objConnection)
            Dim oleDbDataReader100 As OleDbDataReader = oleDbCommand100.ExecuteReader()
            Dim ii As Integer
            ' The loop reads exactly as many rows as the earlier count returned.
            For ii = 0 To valore - 1
                oleDbDataReader100.Read()
                ' Anagrafica columns are read by position: 5 is the date, 1 is the optional prefix
                ' shown in parentheses, and 2 and 3 are the name. Reordering the table's columns
                ' changes what is read. A record with a null date is skipped.
                If IsDBNull(oleDbDataReader100(5)) Then Continue For
                DataQ = CType(oleDbDataReader100(5), Date)
                ' Month and day are compared as stored.
                DataM = DataQ.Month
                DataG = DataQ.Day

                If oggi.Month = DataM And oggi.Day = DataG Then
                    ' A non-blank column 1, after trimming trailing spaces, is shown in
                    ' parentheses before the name. A blank one is left out.
                    If oleDbDataReader100(1).ToString.TrimEnd(" ").Length > 0 Then
                        AnAdesso = AnAdesso & "(" & oleDbDataReader100(1).ToString & ")" & oleDbDataReader100(2).ToString & " " & oleDbDataReader100(3).ToString & vbCr
                    Else
                        AnAdesso = AnAdesso & oleDbDataReader100(2).ToString & " " & oleDbDataReader100(3).ToString & vbCr
                    End If
                End If

            Next ii
            ' The closing greeting is added after this test, so it never causes the message to
            ' appear on its own.
            Dim trovati As Boolean = AnAdesso.Length > LunghezzaIntestazione
            AnAdesso = AnAdesso & vbCr & "Tanti Auguri anche da TORVALIO!"
            If trovati Then
                MsgBox(AnAdesso.ToString, MsgBoxStyle.Information, "Avviso Compleanni")
            End If

            oleDbDataReader100.Close()
        End If
        ' The connection is closed and reopened, leaving it open for the caller.
        If objConnection.State = 1 Then objConnection.Close()
        If objConnection.State = 0 Then objConnection.Open()
    End Sub

    ''' <summary>
    ''' Opens the goods history form under the same controlli() guard and ReFunControlli reset as
    ''' the other menu handlers.
    ''' </summary>
    Private Sub StoricoMerceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StoricoMerceToolStripMenuItem.Click
        If controlli() = 0 Then
            StoricoMerce.MdiParent = Me
            StoricoMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' Opens the goods statistics form under the same controlli() guard. ReFunControlli is reset to
    ''' 0 afterwards.
    ''' </summary>
    Private Sub StatisticheMerceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatisticheMerceToolStripMenuItem.Click
        If controlli() = 0 Then
            StatisticheMerce.MdiParent = Me
            StatisticheMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

End Class
