Imports System.Net.Mail
Imports System.ComponentModel
Imports System.Net.Dns
Imports System.Net.NetworkInformation
Imports MySql.Data.MySqlClient.MySqlConnection
Imports MySql.Data

Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    'Per connessione di pulizia

    Private Sub CercaAGG()
        ' This plain text file's first non-empty line holds the newest published version number.
        ' It uses the same integer form as NumeroV, so the two compare numerically.
        Dim lineInfo As String = "http://aggiornamenti.example/public/Software/PraticheAgricole/V.txt"
        Dim MyWebClient As New System.Net.WebClient
        Dim lines As String()
        Dim Messaggio As Integer
        Try
            ' The download is synchronous. Any failure here, or later in parsing and formatting,
            ' ends in the empty Catch, so the check stays silent when offline or when the file is
            ' malformed.
            Dim downloadedData As Byte() = MyWebClient.DownloadData(New Uri(lineInfo))
            ' The text is decoded as ASCII and split on CR+LF with empty entries dropped, so blank
            ' leading lines are skipped and lines(0) is the first real line.
            lines = System.Text.Encoding.ASCII.GetString(downloadedData).Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            ' Int converts the downloaded text to a number. Only a strictly greater published
            ' number triggers the prompt; equal or lower numbers do nothing.
            If NumeroV < Int(lines(0).ToString) Then
                ' The version shown is built from digits of the number. It is 6 plus the digit at
                ' index 3, which is numeric addition because + mixes an Integer and a String. Then
                ' come the digit at index 4 and the two digits at index 5-6. For 1230105 this
                ' reads 6.1.05. A number shorter than seven digits makes Substring throw, and the
                ' Catch swallows it.
                Messaggio = MsgBox("State utilizzando la versione " & 6 + NumeroV.ToString.Substring(3, 1) & "." & NumeroV.ToString.Substring(4, 1) & "." & NumeroV.ToString.Substring(5, 2) & " " & vbCrLf & "E' disponibile l'aggiornamento alla versione " & 6 + lines(0).Substring(3, 1) & "." & lines(0).Substring(4, 1) & "." & lines(0).Substring(5, 2) & " " & vbCrLf & "Si desidera aggiornare il software ora?", vbYesNo)
                If Messaggio = vbYes Then
                    ' Yes runs the same backup-and-launch path as AutoAGG, which closes this form
                    ' at the end.
                    AggiornaDaMenu()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AutoAGG()
        ' Without the updater executable beside the program, nothing else happens: no backup is
        ' made and the form stays open.
        If (Not System.IO.File.Exists(Application.StartupPath & "/TORVALIOAggiornamenti.exe")) Then
            Dim Messaggio As Integer
            Messaggio = MsgBox("Il supporto per l'aggiornamento automatico non è stato installato.")
            Exit Sub
        End If
        'Tolgo il BACKUP DI DA' ANNI
        If (System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & (DateTime.Today.Year - 1).ToString + DateTime.Today.Month.ToString & ".mdb")) Then
            ' Backup files are named year followed by month without padding. For month 3 of year
            ' Y, the file for year Y-1 and month 3 is deleted here, so monthly copies roll over
            ' after a year.
            System.IO.File.Delete(Application.StartupPath & "\AutoBackup\" & (DateTime.Today.Year - 1).ToString + DateTime.Today.Month.ToString & ".mdb")
        End If
        ' Only the first update in a month copies the database; later updates in the same month
        ' keep the existing copy.
        If (Not System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year.ToString + DateTime.Today.Month.ToString & ".mdb")) Then
            ' CreateDirectory succeeds when the folder already exists, so no separate existence
            ' check is needed.
            System.IO.Directory.CreateDirectory(Application.StartupPath & "\AutoBackup")
            ' TextBox5 holds the path of the database file being copied; TabSMS stores the same
            ' text in the SMS table. Overwrite is True, but the surrounding check already ensures
            ' the target is absent.
            System.IO.File.Copy(TextBox5.Text, Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year.ToString + DateTime.Today.Month.ToString & ".mdb", True)
        End If
        ' The updater is started with the argument "open", and this form is closed right after
        ' without waiting for it.
        Process.Start(Application.StartupPath & "/TORVALIOAggiornamenti.exe", "open")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Update chosen from the "aggiornamento disponibile" prompt: the same steps as AutoAGG.
    ''' </summary>
    Private Sub AggiornaDaMenu()
        AutoAGG()
    End Sub

    Private Sub ControlloNumeroV()
        Dim Messaggio As Integer
        ' State 0 is ConnectionState.Closed, so the shared connection is opened only when closed.
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        ' TABNumeroV keeps one row, ID 0, holding the highest program version that has used this
        ' database. Clients sharing the database compare against it.
        Dim QData As Object, QCampo As OleDb.OleDbCommand
        QData = "SELECT count(*) FROM TABNumeroV"
        QCampo = New OleDb.OleDbCommand(QData, objConnection)
        Dim reader0 As OleDb.OleDbDataReader = QCampo.ExecuteReader()
        reader0.Read()
        Dim Temp = reader0.Item(0)
        reader0.Close()
        ' When the table is empty, this client registers its own version as row 0.
        If Temp = 0 Then
            QData = "INSERT INTO TABNumeroV (ID,NumeroV ) VALUES (0," & NumeroV & ")"
            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(QData, Me.objConnection)
            cmd.ExecuteScalar()
        Else
            QData = "SELECT NumeroV FROM TABNumeroV WHERE ID=0"
            QCampo = New OleDb.OleDbCommand(QData, objConnection)
            Dim reader1 As OleDb.OleDbDataReader = QCampo.ExecuteReader()
            reader1.Read()
            Dim Temp1 = reader1.Item(0)
            reader1.Close()
            ' The stored version is newer than this program, so another client sharing the
            ' database already runs a later version and the user is urged to update.
            If Temp1 > NumeroV Then
                Messaggio = MsgBox("ATTENZIONE!!!" & vbCr & "Si consiglia di aggiornare la versione del software prima di continuare." & vbCr & vbCr & "Aggiornare automaticamente ora?", vbYesNo, "Sincronizzazione Agfgionramenti per uso di rete")
                If Messaggio = vbYes Then
                    ' These steps mirror AutoAGG, except that a missing updater produces a message
                    ' pointing to manual update. Changes to backup naming must be made in both
                    ' places.
                    If (Not System.IO.File.Exists(Application.StartupPath & "/TORVALIOAggiornamenti.exe")) Then
                        Messaggio = MsgBox("Il supporto per l'aggiornamento automatico non è stato installato." & vbCr & "Procedere manualmente dal sito www.fornitore.example")
                    Else
                        'Tolgo il BACKUP DI DA' ANNI
                        If (System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & (DateTime.Today.Year - 1).ToString + DateTime.Today.Month.ToString & ".mdb")) Then
                            System.IO.File.Delete(Application.StartupPath & "\AutoBackup\" & (DateTime.Today.Year - 1).ToString + DateTime.Today.Month.ToString & ".mdb")
                        End If

                        'Mi copio automaticamente il Mese in corso nella cartella di AutoBackup
                        If (Not System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year.ToString + DateTime.Today.Month.ToString & ".mdb")) Then
                            System.IO.Directory.CreateDirectory(Application.StartupPath & "\AutoBackup")
                            System.IO.File.Copy(TextBox5.Text, Application.StartupPath & "\AutoBackup\" & DateTime.Today.Year.ToString + DateTime.Today.Month.ToString & ".mdb", True)
                        End If

                        Process.Start(Application.StartupPath & "/TORVALIOAggiornamenti.exe", "open")
                        Me.Close()
                    End If
                End If
            ElseIf Temp1 < NumeroV Then
                ' This program is newer than the stored number, so it raises the shared value. An
                ' older client starting later will then get the prompt above.
                QData = "UPDATE TABNumeroV SET NumeroV=" & NumeroV & " WHERE ID=0"
                Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(QData, Me.objConnection)
                cmd.ExecuteScalar()
            End If
        End If


        ' Closing and reopening means the method returns with the shared connection open whatever
        ' its earlier state, unless a query threw before this point.
        If (objConnection.State = ConnectionState.Open) Then
            objConnection.Close()
        End If
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
    End Sub

    Private Sub ControlloAllarm()
        ' Any error jumps to ErrorHandler. Normal flow also falls through to that label, where
        ' Err.Number is 0 and the block is skipped.
        On Error GoTo ErrorHandler
        ' This is a separate connection to Database.mdb in the program folder; objConnection is
        ' left alone.
        Dim objConnectionClienti As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;" & "Persist Security Info=False")
        If objConnectionClienti.State = 0 Then
            objConnectionClienti.Open()
        End If

        ' Jet date literals are written month/day/year between # signs. This one is tomorrow, so
        ' Data1 before it means today or earlier.
        Dim controlloSIMPLE As String = "Data1<#" & Month(Date.Today.AddDays(1)) & "/" & Date.Today.AddDays(1).Day & "/" & Year(Date.Today.AddDays(1)) & "#"
        ' This is minutes since midnight plus one. At 14:30 the threshold is 30 + 1 + 840 = 871,
        ' so an alarm set at 14:30 (870) already counts as due.
        Dim controlloDAYTIMEminOra2 As String = "(Min1+(Ora1*60))<" & Int(Date.Now.Minute) + 1 + (Int(Date.Now.Hour) * 60)
        ' Data1 before today means an alarm from an earlier day is overdue whatever its time.
        Dim controlloPRIMA As String = "Data1<#" & Month(Date.Today) & "/" & Date.Today.Day & "/" & Year(Date.Today) & "#"
        ' The query counts active alarms (OK=1) that belong to an earlier day, or that fall on
        ' today or earlier with a time before the next minute.
        Dim QData = "SELECT count(*) FROM Allarme WHERE (OK=1 AND ((" & controlloPRIMA & ") OR (" & controlloSIMPLE & " AND " & controlloDAYTIMEminOra2 & ")))"
        Dim commandAllarm As OleDb.OleDbCommand = New OleDb.OleDbCommand(QData, objConnectionClienti)
        Dim readerAllarm As OleDb.OleDbDataReader = commandAllarm.ExecuteReader()
        readerAllarm.Read()
        ' Any overdue active alarm produces a message and opens the alarm form as an MDI child of
        ' this form.
        If readerAllarm.Item(0) > 0 Then
            MsgBox("ATTENZIONE!!!" & vbCr & "Ci sono degli allarmi che sono scaduti mentre il software non era attivo!", MsgBoxStyle.Information)
            Allarm.MdiParent = Me
            Allarm.Show()
        End If
        readerAllarm.Close()

        ' Data1 after today selects future alarms, which the second count includes whatever their
        ' OK value.
        Dim controlloSIMPLE2 As String = "Data1>#" & Month(Date.Today) & "/" & Date.Today.Day & "/" & Year(Date.Today) & "#"
        ' The second count covers overdue active alarms plus any future alarm. It drives the menu
        ' icon and the timer, not the message above.
        QData = "SELECT count(*) FROM Allarme WHERE ((OK=1 AND ((" & controlloPRIMA & ") OR (" & controlloSIMPLE & " AND " & controlloDAYTIMEminOra2 & "))) OR " & controlloSIMPLE2 & " )"
        Dim commandAllarm2 As OleDb.OleDbCommand = New OleDb.OleDbCommand(QData, objConnectionClienti)
        Dim readerAllarm2 As OleDb.OleDbDataReader = commandAllarm2.ExecuteReader()
        readerAllarm2.Read()
        If readerAllarm2.Item(0) > 0 Then
            AllarmToolStripMenuItem.Image = ArcImg.PictureBox11.Image
            ' While such alarms exist, Timer2 runs with a one-second interval; otherwise it is
            ' stopped.
            Timer2.Interval = 1000
            Timer2.Start()
        Else
            ' With nothing overdue or upcoming, the other image is shown on the alarm menu item.
            AllarmToolStripMenuItem.Image = ArcImg.PictureBox10.Image
            Timer2.Stop()
        End If
        readerAllarm2.Close()
        If objConnectionClienti.State = ConnectionState.Open Then
            objConnectionClienti.Close()
        End If

ErrorHandler:
        ' Cleanup closes only what is still open, because the error may come before or after each
        ' reader or the connection was opened.
        If Err.Number <> 0 Then
            If readerAllarm IsNot Nothing AndAlso Not readerAllarm.IsClosed Then
                readerAllarm.Close()
            End If
            If readerAllarm2 IsNot Nothing AndAlso Not readerAllarm2.IsClosed Then
                readerAllarm2.Close()
            End If
            If objConnectionClienti IsNot Nothing AndAlso objConnectionClienti.State = ConnectionState.Open Then
                objConnectionClienti.Close()
            End If
            ' The user sees the error number, and a line is appended to Error.log in the program
            ' folder with day/month/year, time, error number and description.
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & _
                        "Contattare il Fornitore del Software per segnalare l'errore.")
            'La Log
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbCrLf)
        End If

    End Sub

    Private Sub ConnessioneInternet()
        ' InternetGetConnectedState returns the connected result into Connessione and writes its
        ' state flags into StatoInternet. Callers compare StatoInternet with fixed values.
        Connessione = InternetGetConnectedState(StatoInternet, 0)
    End Sub

    Private Sub AggiornamentoPerAggiornamenti()
        ' This method acts only when the updater executable is missing from the program folder.
        If (Not System.IO.File.Exists(Application.StartupPath & "\TORVALIOAggiornamenti.exe")) Then
            Dim Messaggio As Integer
            '****************************************************************
            'CONTROLLO PRESENZA FILE aggiornamenti in rete internet oppure no
            '****************************************************************
            ConnessioneInternet()
            ' The download starts only when connected and StatoInternet equals one of three listed
            ' values. The SMS checks also accept 86.
            If (Connessione = True And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82)) Then
                'Download degli Aggiornamenti
                '*********************
                If BackgroundWorker2.IsBusy <> True Then
                    ' Start the asynchronous operation.
                    BackgroundWorker2.RunWorkerAsync()
                End If
            Else
                Messaggio = MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Aggiornamenti" & vbCr & "La funzione Aggiornamento sarà inattiva." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0999/123456", MsgBoxStyle.Critical)
                ' Without a usable connection, the software update menu item is disabled for the
                ' rest of the session.
                AggiornamentoSoftwareToolStripMenuItem.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every menu handler here follows one pattern. When controlli() returns 0 the target form
    ''' opens as an MDI child, and any other value shows a database error. ReFunControlli is reset
    ''' to 0 afterwards in both cases.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        If controlli() = 0 Then
            DatiMerce.MdiParent = Me
            DatiMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub DatiFatturazioneToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles DatiFatturazioneToolStripMenuItem.Click
        If controlli() = 0 Then
            DatiFatt.MdiParent = Me
            DatiFatt.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' Both a menu item and a toolbar button are handled here, so they open the same form.
    ''' </summary>
    Private Sub TipoContattoToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click, ToolStripButton2.Click
        If controlli() = 0 Then
            GestServizi.MdiParent = Me
            GestServizi.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub MaterialiToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles MaterialiToolStripMenuItem1.Click
        If controlli() = 0 Then
            GestAbbonamenti.MdiParent = Me
            GestAbbonamenti.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' This menu item opens the fidelity card form; controlloMODULI disables it.
    ''' </summary>
    Private Sub ProdottiToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles ProdottiToolStripMenuItem1.Click
        If controlli() = 0 Then
            TessereFidelity.MdiParent = Me
            TessereFidelity.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub MisureToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles MisureToolStripMenuItem1.Click
        If controlli() = 0 Then
            GestMisura.MdiParent = Me
            GestMisura.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub TipoPagamentoToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles TipoPagamentoToolStripMenuItem.Click
        If controlli() = 0 Then
            GestPagamento.MdiParent = Me
            GestPagamento.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ArtIvaToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ArtIvaToolStripMenuItem.Click
        If controlli() = 0 Then
            GestArtIva.MdiParent = Me
            GestArtIva.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub AnagraficaFornitoriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnagraficaFornitoriToolStripMenuItem.Click
        If controlli() = 0 Then
            AnagraficaFornitori.MdiParent = Me
            AnagraficaFornitori.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub AnagraficaRappresentatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnagraficaRappresentatiToolStripMenuItem.Click
        If controlli() = 0 Then
            AnagraficaRappresentanti.MdiParent = Me
            AnagraficaRappresentanti.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ArchivioSituazioniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivioSituazioniToolStripMenuItem.Click
        If controlli() = 0 Then
            ArchivioSituazioni.MdiParent = Me
            ArchivioSituazioni.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub MenuStrip_MouseEnter(sender As Object, e As EventArgs) Handles MenuStrip.MouseEnter
    End Sub

    Private Sub controlloMODULI()
        ModuloFidelity()
        ' After the fidelity and prima nota module checks, their menu entries are disabled and
        ' their separators hidden here.
        ProdottiToolStripMenuItem1.Enabled = False
        ToolStripSeparator16.Visible = False

        ModuloPrimaNota()
        ToolStripSeparator3.Visible = False
        PrimaNotaToolStripMenuItem.Enabled = False
        ModuloFatturePlus()

        ModuloRicercaOnLine()
        ' ModuloSMS runs last and leaves TextBoxSMS at "1" or "0". ControllaFileSMS later reads
        ' that flag.
        ModuloSMS()
    End Sub

    Private Sub ModuloSMS()
        ' With Resume Next, a failed query does not stop the method. DimReader then keeps its
        ' default 0, and the SMS flag ends up "0".
        On Error Resume Next
        If objConnection.State = 0 Then
            objConnection.Open()
        End If
        'CONTROLLO IL NUMERO DI SBLOCCO DEL CORRECTIVE
        Dim QData As Object, QCampo As OleDb.OleDbCommand
        ' The unlock string comes from row 0 of DatiSoftware.
        QData = "SELECT Sblocco FROM DatiSoftware WHERE ID=0"
        QCampo = New OleDb.OleDbCommand(QData, objConnection)
        Dim readerS As OleDb.OleDbDataReader = QCampo.ExecuteReader()
        readerS.Read()
        Dim StringaSblocco As String = readerS.Item(0)
        readerS.Close()

        ' OleDb parameters are positional, so the name passed to AddWithValue only labels the
        ' single ?. The fixed suffix is appended to the unlock string before the comparison.
        QData = "SELECT Count(*) FROM Table19 WHERE (CODICE='6GR' AND CampoA2='5') and Note2=?"
        QCampo = New OleDb.OleDbCommand(QData, objConnection)
        QCampo.Parameters.AddWithValue("@Note2", StringaSblocco + "ZAK")
        Dim reader0 As OleDb.OleDbDataReader = QCampo.ExecuteReader()
        reader0.Read()
        Dim DimReader As Integer = reader0.Item(0)
        reader0.Close()
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If objConnection.State = 0 Then
            objConnection.Open()
        End If

        ' Exactly one matching row enables SMS; zero or several matching rows leave it off.
        If DimReader = 1 Then
            TextBoxSMS.Text = "1"
            'SISTEMO TABELLA SMS E CONTROLLO ESISTENZA FILE ESTERNI
            'Mi devo collegare a Internet perchè devo cercare il file SMS.
            'SE non c'è il file SMS L'UTENTE STARA' SENZA IL MENU SMS
            If ControllaFileSMSIniziale() = True Then
                ' When the required files are present, TabSMS records the current database path.
                TabSMS()
            Else
                TextBoxSMS.Text = "0"
            End If
        Else
            TextBoxSMS.Text = "0"
        End If

    End Sub

    Private Sub TabSMS()
        ' This local connection shadows the form's objConnection, so the shared connection is
        ' untouched by this method.
        Dim objConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;" & "Persist Security Info=False")
        Try
            If objConnection.State = 0 Then
                objConnection.Open()
            End If
            Dim QData As String, QCampo As OleDb.OleDbCommand
            ' The count only tests that table SMS exists. If it is missing, ExecuteReader throws
            ' and the Catch creates the table.
            QData = "SELECT count(*) FROM SMS"
            QCampo = New OleDb.OleDbCommand(QData, objConnection)
            Dim reader0 As OleDb.OleDbDataReader = QCampo.ExecuteReader()
            reader0.Read()
            Dim Temp = reader0.Item(0)
            reader0.Close()

            ' Only row 0 is updated. If the table exists without that row, nothing is written.
            QData = "UPDATE SMS SET Percorso=? WHERE ID=0"
            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(QData, objConnection)
            cmd.Parameters.AddWithValue("@Percorso", TextBox5.Text)
            cmd.ExecuteScalar()
            If (objConnection.State = ConnectionState.Open) Then
                objConnection.Close()
            End If
        Catch ex As Exception
            If objConnection.State = 0 Then
                objConnection.Open()
            End If
            Dim QData As String
            ' This is Jet DDL; the memo column holds long text such as a file path.
            QData = "create table SMS (ID int primary key, Percorso memo)"
            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(QData, objConnection)
            cmd.ExecuteScalar()

            ' The new table gets its single row, ID 0, with the current database path.
            QData = "INSERT INTO SMS (ID, Percorso) VALUES (0,?)"
            Dim cmd1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(QData, objConnection)
            cmd1.Parameters.AddWithValue("@Percorso", TextBox5.Text)
            cmd1.ExecuteScalar()
            If (objConnection.State = ConnectionState.Open) Then
                objConnection.Close()
            End If
        Finally
            ' Finally closes the connection on every path, including when the Catch itself throws
            ' after reopening it.
            If (objConnection.State = ConnectionState.Open) Then
                objConnection.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The function is declared without a return type, so it returns Object holding a Boolean. It
    ''' checks three files in order and downloads each missing one when online. It returns False at
    ''' the first missing file found offline while SMS is enabled, or on any exception, including a
    ''' failed download.
    ''' </summary>
    Function ControllaFileSMS()
        Try
            If (Not System.IO.File.Exists(Application.StartupPath & "\Sms_Pub.exe")) Then
                'Mi devo collegare a Internet perchè devo cercare il file SMS.
                '****************************************************************
                'CONTROLLO PRESENZA FILE SMS in rete internet oppure no
                '****************************************************************
                ConnessioneInternet()
                ' Four state values are accepted here, one more than in
                ' AggiornamentoPerAggiornamenti.
                If (Connessione = True And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82 Or StatoInternet = 86)) Then
                    'Download del File SMS
                    '*********************
                    downloadSMS1()
                Else
                    ' When TextBoxSMS is "0", a missing file is passed over silently and the
                    ' checks continue, so the function can return True without the file.
                    If TextBoxSMS.Text = "1" Then
                        MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Sms_Pub.exe" & vbCr & "Il menu SMS sarà inattivo." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0999/123456", MsgBoxStyle.Critical)
                        Return False
                    End If
                End If
            End If

            ' The configuration file beside the executable follows the same rule as the executable
            ' above.
            If (Not System.IO.File.Exists(Application.StartupPath & "\Sms_Pub.exe.config")) Then
                '****************************************************************
                'CONTROLLO PRESENZA FILE SMS in rete internet oppure no
                '****************************************************************
                ConnessioneInternet()
                If (Connessione = True And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82 Or StatoInternet = 86)) Then
                    'Download del File SMS
                    '*********************
                    downloadSMS2()
                Else
                    If TextBoxSMS.Text = "1" Then
                        MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Sms_Pub.exe.config" & vbCr & "Il menu SMS sarà inattivo." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0999/123456", MsgBoxStyle.Critical)
                        Return False
                    End If
                End If
            End If

            ' The SMS data file is checked last, with the same online and offline handling.
            If (Not System.IO.File.Exists(Application.StartupPath & "\Dati_SMS.mdb")) Then
                '****************************************************************
                'CONTROLLO PRESENZA FILE Dati_SMS in rete internet oppure no
                '****************************************************************
                ConnessioneInternet()
                If (Connessione = True And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82 Or StatoInternet = 86)) Then
                    'Download del File SMS
                    '*********************
                    downloadSMS3()
                Else
                    If TextBoxSMS.Text = "1" Then
                        MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Dati_SMS.mdb" & vbCr & "Il menu SMS sarà inattivo." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0999/123456", MsgBoxStyle.Critical)
                        Return False
                    End If
                End If
            End If

            ' This line is reached when each file exists, was downloaded, or was skipped because
            ' the SMS flag is off.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches Sms_Pub.exe into the program folder. A failed download reaches the Catch of
    ''' ControllaFileSMS, which then returns False.
    ''' </summary>
    Private Sub downloadSMS1()
        ' A wait cursor is shown during the blocking download. Finally restores the default cursor
        ' even when DownloadFile throws, and the exception still propagates to the caller.
        Cursor.Current = Cursors.WaitCursor
        Try
            SMS001.DownloadFile("https://www.vendor.example/public/Software/Sms_Pub.exe", Application.StartupPath & "\Sms_Pub.exe")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fetches Sms_Pub.exe.config into the program folder. A failed download reaches the Catch of
    ''' ControllaFileSMS, which then returns False.
    ''' </summary>
    Private Sub downloadSMS2()
        ' This follows the same cursor handling as downloadSMS1, for the configuration file.
        Cursor.Current = Cursors.WaitCursor
        Try
            SMS002.DownloadFile("https://www.vendor.example/public/Software/Sms_Pub.exe.config", Application.StartupPath & "\Sms_Pub.exe.config")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fetches Dati_SMS.mdb into the program folder. A failed download reaches the Catch of
    ''' ControllaFileSMS, which then returns False.
    ''' </summary>
    Private Sub downloadSMS3()
        ' This follows the same cursor handling as downloadSMS1, for the data file.
        Cursor.Current = Cursors.WaitCursor
        Try
            SMS003.DownloadFile("http://www.vendor.example/public/Software/Dati_SMS.mdb", Application.StartupPath & "\Dati_SMS.mdb")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
