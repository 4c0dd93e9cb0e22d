' Controls who may use the main MDI form and opens its child forms from the menus and toolbar.
' ControlloUtenti counts active users in the Jet database whose path is in TextBox5, then either
' asks for a first administrator, logs the only user in as administrator, or locks the menus and
' shows the login form. controllodataPC compares the newest date in Operazioni with the computer's
' date, and sblocco compares the stored unlock key with one built from the hardware code. Most
' menu handlers call controlli, open their form as an MDI child only on 0, warn otherwise and then
' reset ReFunControlli. Login and logoff events are appended to Operazioni, and leaving the
' program keeps one monthly copy of Database.mdb.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.IO.IsolatedStorage
Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    Private Sub ControlloUtenti()
        ' A local connection hides the class-level objConnection that the other methods share, so
        ' opening or closing it here leaves the shared one alone; it is closed only at the end of
        ' this method.
        Dim objConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        'conto quanti utenti ci sono se è 0 significa che il DB è appena stato installato se è 1 c'è solo l'utente Amministratore
        'altrimenti è registrato un qualsiasi utente.
        Dim strSQL As String = "SELECT count(*) FROM Utente WHERE Attivo='SI'"
        Dim cmd As New OleDbCommand(strSQL, objConnection)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        dr.Read()
        ' The count picks one of three paths: 0 asks for the first user, 1 logs that user in as
        ' administrator, and 2 or more locks the menus and opens the login form.
        Dim num As Integer = CInt(dr(0))
        dr.Close()
        If num = 0 Then
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            ' With num = 0 neither branch below runs, since 0 is neither 1 nor greater than 1, so
            ' the menus keep whatever state they had when the form was designed.
            MsgBox("Per prima cosa inserire i dati dell'Utente Amministratore")
            InsUtente.MdiParent = Me
            InsUtente.Show()
            ' Primoaccesso records that the program started on an empty user table; PRIMO is set
            ' only in the other case.
            Primoaccesso = 1
        Else
            'altrimenti imposto la variabile in modo che non si entri dentro la form del login
            PRIMO = 0
        End If

        'se il numero di utenti registrati è = 1 quindi c'è solo quello Amministratore non si apre altra finestra
        'altrimenti viene aperta la maschera per il Login
        If num = 1 Then
            'l'utente Amministratore può accedere a qualunque sezione.
            ClientiToolStripMenuItem.Enabled = True
            MerceToolStripMenuItem.Enabled = True
            MagazzinoToolStripMenuItem.Enabled = True
            OrdinazioniToolStripMenuItem.Enabled = True
            FatturazioneToolStripMenuItem1.Enabled = True
            DatiInterniToolStripMenuItem.Enabled = True
            ToolStripMenuItem54.Enabled = True
            ToolStripMenuItem46.Enabled = True
            ToolStripMenuItem48.Enabled = True
            ToolStripMenuItem49.Enabled = True
            ToolStripMenuItem50.Enabled = True
            ToolStripMenuItem51.Enabled = True
            ToolStripMenuItem52.Enabled = True
            ToolStripMenuItem53.Enabled = True
            ToolStripMenuItem57.Enabled = True
            ElencoUtentiToolStripMenuItem.Enabled = True
            ' The login item is disabled because the single user is already treated as logged in.
            ToolStripMenuItem47.Enabled = False

            ' TextBox1 shows the role, while TextBox6 is filled below with the user's name, which
            ' the login and logoff log rows read back.
            TextBox1.Text = "Amministratore"
            ToolStripMenuItem49.Visible = True
            ToolStripMenuItem50.Visible = True
            ElencoUtentiToolStripMenuItem.Visible = True
            ToolStripMenuItem51.Visible = True
            ToolStripMenuItem52.Visible = True
            'in questo caso inserisco lo username relativo all'utente Amministratore cosi da poterlo salvare sul database
            strSQL = "SELECT Nome FROM Utente WHERE Attivo='SI'"
            ' With exactly one active user, the first row read is that user, so no ordering or
            ' filter on the name is needed.
            Dim cmd3 As New OleDbCommand(strSQL, objConnection)
            Dim dr3 As OleDbDataReader = cmd3.ExecuteReader
            dr3.Read()
            Dim userr As String = CStr(dr3(0))
            dr3.Close()
            TextBox6.Text = userr

            'verifico se esiste qualche utente disattivato quindi abilito il pulsante RiattivaUtente
            strSQL = "SELECT count(*) FROM Utente WHERE Attivo='NO'"
            Dim cmd2 As New OleDbCommand(strSQL, objConnection)
            Dim dr2 As OleDbDataReader = cmd2.ExecuteReader
            dr2.Read()
            ' num is reused for the disabled-user count; the outer If / ElseIf has already been
            ' decided, so this doesn't switch to the login branch.
            num = CInt(dr2(0))
            dr2.Close()
            If num > 0 Then
                ' Reactivation is enabled only when at least one user has Attivo = 'NO'; otherwise
                ' the item keeps the enabled state set above.
                ToolStripMenuItem52.Enabled = True
            End If


            '21/12/08
            '##########################################################################################
            'Aggiunta codice per salvataggio evento nel DataBase
            ' (Aggiunta alle ore 19:30)
            '##########################################################################################
            'Vado a salvare sul database che l'utente Amministratore ha effettuato il Login con successo
            'come data ed ora uso quelle relative al Computer in uso.
            '##########################################################################################

            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            Dim user As String = TextBox6.Text

            ' Date and time are joined into the SQL text, not passed as parameters. The time has
            ' no zero padding, so 9 hours and 5 minutes is stored as "9:5". The doubled quote in
            ' L''Utente keeps the apostrophe inside the SQL string literal.
            strSQL = "INSERT INTO " & "Operazioni (Data,Ora,Testo,Utente) VALUES " & "('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','L''Utente Amministratore ha avviato il Software',?);"

            Dim con As New OleDbDataAdapter
            Dim cmdinsert As New OleDbCommand(strSQL, objConnection)
            ' Jet OLE DB binds "?" markers by position, so the name given to the parameter doesn't
            ' matter; only the order in which parameters are added does.
            cmdinsert.Parameters.AddWithValue("@Utente", user)
            con.InsertCommand = cmdinsert
            ' ExecuteScalar runs the INSERT; the adapter only holds the command and takes no part
            ' in running it.
            Dim obj As Object = cmdinsert.ExecuteScalar()
            '##########################################################################################

        ElseIf num > 1 Then
            ' Two or more active users: every section stays locked until a login through SelUtente
            ' enables it, and only the login and disconnect-related items differ from the
            ' lock-down done on logoff.
            ToolStripMenuItem46.Enabled = True
            ToolStripMenuItem48.Enabled = False
            ToolStripMenuItem49.Enabled = False
            ToolStripMenuItem50.Enabled = False
            ToolStripMenuItem51.Enabled = False
            ToolStripMenuItem52.Enabled = False
            ToolStripMenuItem53.Enabled = False
            ToolStripMenuItem57.Enabled = False
            ElencoUtentiToolStripMenuItem.Enabled = False

            ToolStripMenuItem47.Enabled = True

            ClientiToolStripMenuItem.Enabled = False
            MerceToolStripMenuItem.Enabled = False
            MagazzinoToolStripMenuItem.Enabled = False
            OrdinazioniToolStripMenuItem.Enabled = False
            FatturazioneToolStripMenuItem1.Enabled = False
            DatiInterniToolStripMenuItem.Enabled = False
            ToolStripMenuItem54.Enabled = False

            ToolStripMenuItem49.Visible = False
            ToolStripMenuItem50.Visible = False
            ElencoUtentiToolStripMenuItem.Visible = False
            ToolStripMenuItem51.Visible = False
            ToolStripMenuItem52.Visible = False
            ' SelUtente opens as a child of this form, so it appears inside the main window.
            SelUtente.MdiParent = Me
            SelUtente.Show()
        End If
        ' The local connection is closed only here, so an exception in any query above leaves it
        ' open.
        objConnection.Close()
    End Sub

    Private Sub controllodataPC()
        ' Uses the shared class-level objConnection, which this method opens if needed and does
        ' not close.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim strSQL As String = "SELECT count(*) FROM Operazioni"
        Dim cmd3 As New OleDbCommand(strSQL, objConnection)
        Dim dr3 As OleDbDataReader = cmd3.ExecuteReader
        dr3.Read()
        ' num is an Object, so the comparison below is late-bound on whatever type the count comes
        ' back as.
        Dim num As Object = dr3(0)
        dr3.Close()

        'se è già stato effettuato il primo salvataggio dei dati nella tabella lo cerco per eseguire il controllo di data.
        If num > 0 Then
            ' With descending order, the first row read holds the newest stored date, which is the
            ' only row looked at; idData is read but not used further.
            strSQL = "SELECT Data,ID FROM Operazioni ORDER BY Data DESC"
            Dim cmd4 As New OleDbCommand(strSQL, objConnection)
            Dim dr4 As OleDbDataReader = cmd4.ExecuteReader
            dr4.Read()
            Dim data As Date = CDate(dr4(0))
            Dim idData As Integer = CInt(dr4(1))
            dr4.Close()

            'se la data prelevata è maggiore della data attuale visualizza un messaggio
            If data > Date.Today Then
                ' Warns only when the newest logged date is later than today, which points to a
                ' clock set back; a clock set forward raises no warning.
                MsgBox("ATTENZIONE!!!" & Chr(13) & "La data impostata sul computer in uso potrebbe non essere corretta." & Chr(13) & Date.Today & Chr(13) & "Si prega di controllare al fine di evitare errori.", MsgBoxStyle.Exclamation)
            End If
        Else
            ' An empty Operazioni table sets the shared flag, so the next controlli call returns 1
            ' even though the database answers, and that handler then resets the flag to 0.
            ReFunControlli = 1
        End If


    End Sub

    ''' <summary>
    ''' Gate of the menu handlers: 0 when the database in TextBox5 is there and answers, 1 when it
    ''' is not or when a start-up check has set ReFunControlli. The callers set ReFunControlli back
    ''' to 0 afterwards.
    ''' </summary>
    Private Function controlli() As Integer
        If File.Exists(TextBox5.Text) = False Then
            ReFunControlli = 1
        Else
            ' A separate connection keeps this probe apart from the shared objConnection and
            ' closes it again whatever the outcome.
            Dim objConnectionC As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
            Try
                If objConnectionC.State = ConnectionState.Closed Then objConnectionC.Open()
                Dim strSQL As String = "SELECT count(*) FROM Operazioni"
                Dim cmd As New OleDbCommand(strSQL, objConnectionC)
                Dim dr As OleDbDataReader = cmd.ExecuteReader
                dr.Read()
                ' The count itself is not used; the query succeeding is what shows that the file
                ' opens and the Operazioni table can be read.
                Dim num As Integer = CInt(dr(0))
                dr.Close()
            Catch ex As Exception
                ' Any failure, such as a file that is not a Jet database or a missing table, is
                ' turned into the flag instead of being raised to the caller.
                ReFunControlli = 1
            End Try
            If objConnectionC.State = ConnectionState.Open Then objConnectionC.Close()
        End If
        ' The flag is not cleared here, so a value of 1 stays until the calling handler resets it.
        Return CInt(ReFunControlli)
    End Function

    Private Sub EsportaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EsportaToolStripMenuItem.Click, ToolStripButton8.Click
        ' Template for the handlers that follow: check, open the form as an MDI child or warn,
        ' then reset the flag so one failure does not block later clicks.
        If controlli() = 0 Then
            Backup.MdiParent = Me
            Backup.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ' The reset runs on both paths, so a start-up flag from controllodataPC affects only one
        ' click.
        ReFunControlli = 0
    End Sub

    Private Sub ImportaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportaToolStripMenuItem.Click
        ' When IMPORT1 is 0 the usual check runs; any other value opens ImportDB without calling
        ' controlli and without touching ReFunControlli.
        If IMPORT1 = 0 Then
            If controlli() = 0 Then
                ImportDB.MdiParent = Me
                ImportDB.Show()
            Else
                MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
            End If
            ReFunControlli = 0
        Else
            ' This path also opens the form when the database file is missing or unreadable.
            ImportDB.MdiParent = Me
            ImportDB.Show()
        End If
    End Sub

    Private Sub ToolStripMenuItem57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem57.Click
        ' The menu item only forwards to sblocco, which does the key check.
        sblocco()
    End Sub

    'Metodo di sblocco demo
    '--------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub sblocco()
        InsSbloccoDEMO.MdiParent = Me
        InsSbloccoDEMO.Show()
        InsSbloccoDEMO.Close()


        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        'codice relativo al computer del cliente.
        Dim Codice As String
        'codice che contiene la chiave per lo sblocco
        Dim Sblocco As String


        ' Reads the first row of DatiSoftware and of DatiHardware only; an empty table makes
        ' dr.Read return False and the field read that follows raises an error.
        Dim strSQL As String = "SELECT Sblocco FROM DatiSoftware"
        Dim cmd As New OleDbCommand(strSQL, objConnection)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        dr.Read()
        Sblocco = CStr(dr(0))
        dr.Close()

        strSQL = "SELECT CodiceHD FROM DatiHardware"
        Dim cmd2 As New OleDbCommand(strSQL, objConnection)
        Dim dr2 As OleDbDataReader = cmd2.ExecuteReader
        dr2.Read()
        Codice = CStr(dr2(0))
        dr2.Close()

        ' contr starts as the hardware code and is turned, character by character, into the key
        ' the stored unlock code must equal.
        Dim contr As String = Codice

        ' Each digit and the hyphen are replaced by the matching codice0 member. The replacements
        ' run one after another on the growing string, so any digit added by an earlier
        ' replacement is rewritten by a later one; changing the order changes the key.
        contr = Replace(contr, "0", codice0A)
        contr = Replace(contr, "1", codice0B)
        contr = Replace(contr, "2", codice0C)
        contr = Replace(contr, "3", codice0D)
        contr = Replace(contr, "4", codice0E)
        contr = Replace(contr, "5", codice0F)
        contr = Replace(contr, "6", codice0G)
        contr = Replace(contr, "7", codice0H)
        contr = Replace(contr, "8", codice0I)
        contr = Replace(contr, "9", codice0L)
        contr = Replace(contr, "-", codice0M)

        ' An empty stored key leaves the method at once: nothing is compared or written, the menu
        ' item stays enabled and controllaSECliente is not called.
        If Sblocco = "" Then
            Sblocco = "000000000"
            ' The shared connection is left open for later callers.
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Exit Sub
        Else
            ' The comparison is an exact, case-sensitive string match against the built key.
            If contr <> Sblocco Then
                MsgBox("Codice Errato!")
                MsgBox("Per ottenere il codice di accesso," & Chr(13) & "contattare il fornitore" & Chr(13) & "al numero telefonico : " & numtel)
                If objConnection.State = ConnectionState.Closed Then objConnection.Open()

                ' controllaSECliente runs on both the failed and the successful path, but on
                ' failure the unlock item stays enabled so the check can be tried again.
                controllaSECliente()

                Exit Sub
            Else
                MsgBox("Codice Corretto." & Chr(13) & "Demo sbloccata!")

                ' The row with ID 0 receives the key that was just matched and Licenza = -2; the
                ' single "?" is bound by position to the Sblocco parameter.
                strSQL = "UPDATE DatiSoftware SET Sblocco=? , Licenza=-2 WHERE ID=0"

                Dim con As New OleDbDataAdapter
                Dim cmdupdate As New OleDbCommand(strSQL, objConnection)
                cmdupdate.Parameters.AddWithValue("@Sblocco", Sblocco)
                con.InsertCommand = cmdupdate
                Dim obj As Object = cmdupdate.ExecuteScalar()
            End If
        End If


        ' The unlock item is disabled only after a successful match and update.
        ToolStripMenuItem57.Enabled = False

        controllaSECliente()

    End Sub
    '--------------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub ToolStripMenuItem53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem53.Click
        ' Same gate-open-reset pattern as the other handlers.
        If controlli() = 0 Then
            ArchivioOperazioni.MdiParent = Me
            ArchivioOperazioni.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem47.Click
        ' Reopens the login form after a logoff or when nobody is logged in.
        If controlli() = 0 Then
            SelUtente.MdiParent = Me
            SelUtente.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem48.Click
        Dim risp As Object

        risp = MsgBox("Si desidera disconnettere l'UTENTE attualmente in uso?", MsgBoxStyle.YesNo)
        ' Only the Yes answer changes anything; No leaves the session and menus as they are.
        If risp = vbYes Then

            ' Returns the menus to the state of the locked start-up path, with login enabled, but
            ' doesn't open SelUtente; the user picks login from the menu.
            ToolStripMenuItem48.Enabled = False
            ToolStripMenuItem49.Enabled = False
            ToolStripMenuItem50.Enabled = False
            ToolStripMenuItem51.Enabled = False
            ToolStripMenuItem52.Enabled = False
            ToolStripMenuItem53.Enabled = False
            ToolStripMenuItem57.Enabled = False
            ElencoUtentiToolStripMenuItem.Enabled = False

            ToolStripMenuItem47.Enabled = True
            ToolStripMenuItem46.Enabled = True

            ClientiToolStripMenuItem.Enabled = False
            MerceToolStripMenuItem.Enabled = False
            MagazzinoToolStripMenuItem.Enabled = False
            OrdinazioniToolStripMenuItem.Enabled = False
            FatturazioneToolStripMenuItem1.Enabled = False
            DatiInterniToolStripMenuItem.Enabled = False
            ToolStripMenuItem54.Enabled = False

            ' Clearing TextBox1 drops the shown role, but TextBox6 keeps the last user name, which
            ' the log row below reads.
            TextBox1.Text = ""
            ToolStripMenuItem49.Visible = False
            ToolStripMenuItem50.Visible = False
            ToolStripMenuItem51.Visible = False
            ToolStripMenuItem52.Visible = False
            ToolStripMenuItem53.Visible = False
            ElencoUtentiToolStripMenuItem.Visible = False
            ToolStripMenuItem49.Visible = False
            ToolStripMenuItem50.Visible = False
            ElencoUtentiToolStripMenuItem.Visible = False
            ToolStripMenuItem51.Visible = False
            ToolStripMenuItem52.Visible = False

            '21/12/08
            '##########################################################################################
            'Aggiunta codice per salvataggio evento nel DataBase
            ' (Aggiunta alle ore 19:30)
            '##########################################################################################
            'Vado a salvare sul database che l'utente x ha effettuato il logOff
            'come data ed ora uso quelle relative al Computer in uso.
            '##########################################################################################

            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            ' The logoff row goes through its own connection, opened and closed here, while the
            ' shared objConnection is only opened.
            Dim objconnection2 As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")

            If objconnection2.State = ConnectionState.Closed Then
                objconnection2.Open()
            End If

            Dim user As String = TextBox6.Text
            ' Text and user are both "?" markers and are bound in the order added: Testo first,
            ' Utente second.
            Dim strSQL2 = "INSERT INTO " & "Operazioni (Data,Ora,Testo,Utente) VALUES " & "('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
            Dim con2 As New OleDbDataAdapter
            Dim cmdinsert2 As New OleDbCommand(strSQL2, objconnection2)
            ' The message contains the user name, so a name with an apostrophe is stored as
            ' parameter data and does not break the SQL.
            cmdinsert2.Parameters.AddWithValue("@Testo", "L'Utente con username: " & user & " si è disconnesso")
            cmdinsert2.Parameters.AddWithValue("@Utente", user)
            con2.InsertCommand = cmdinsert2
            Dim obj2 As Object = cmdinsert2.ExecuteScalar()
            objconnection2.Close()
            '##########################################################################################

        Else

        End If
    End Sub

    Private Sub ToolStripMenuItem49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem49.Click
        ' User creation goes through the same database gate as the other sections.
        If controlli() = 0 Then
            InsUtente.MdiParent = Me
            InsUtente.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem50.Click
        ' Same pattern, for the user edit form.
        If controlli() = 0 Then
            ModificaUtente.MdiParent = Me
            ModificaUtente.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ElencoUtentiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElencoUtentiToolStripMenuItem.Click
        ' Same pattern, for the user list form.
        If controlli() = 0 Then
            ElencoUtenti.MdiParent = Me
            ElencoUtenti.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem51.Click
        ' Same pattern, for the form that disables users.
        If controlli() = 0 Then
            DisattivaUtente.MdiParent = Me
            DisattivaUtente.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem52.Click
        ' Same pattern, for the form that re-enables users; the menu item is enabled elsewhere
        ' only when a disabled user exists.
        If controlli() = 0 Then
            RiattivaUtente.MdiParent = Me
            RiattivaUtente.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem56.Click
        ' The About form opens without a database check and doesn't touch ReFunControlli.
        About.MdiParent = Me
        About.Show()
    End Sub

    Private Sub ToolStripMenuItem55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem55.Click
        'visualizzazione Manuale utente.
        If File.Exists(Application.StartupPath & "\Manuale.pdf") = False Then
            MsgBox("Manuale non disponibile!", MsgBoxStyle.Critical)
            Exit Sub
        Else
            ' The PDF opens through the shell's association for the .pdf extension; the second
            ' argument is passed to that program as its command line.
            Process.Start(Application.StartupPath & "\Manuale.pdf", "open")
        End If
    End Sub

    Private Sub ClientiToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientiToolStripMenuItem1.Click, ToolStripButton1.Click
        ' Customers open through the menu or toolbar button 1; both events are handled here.
        If controlli() = 0 Then
            AnagraficaClienti.MdiParent = Me
            AnagraficaClienti.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub SchedaAttivitàToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchedaAttivitàToolStripMenuItem.Click
        ' Same gate-open-reset pattern, for the work sheet form.
        If controlli() = 0 Then
            SchedaLavoro.MdiParent = Me
            SchedaLavoro.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub AnagraficaDipendentiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnagraficaDipendentiToolStripMenuItem.Click
        ' Same pattern, for the employee records form.
        If controlli() = 0 Then
            AnagraficaDipendenti.MdiParent = Me
            AnagraficaDipendenti.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub RubricaTelefonicaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RubricaTelefonicaToolStripMenuItem.Click
        ' Same pattern, for the phone book form.
        If controlli() = 0 Then
            RubricaTelefonica.MdiParent = Me
            RubricaTelefonica.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ScadenzarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScadenzarioToolStripMenuItem.Click, ToolStripButton5.Click
        ' Handles both the menu item and toolbar button 5.
        If controlli() = 0 Then
            Scadenzario.MdiParent = Me
            Scadenzario.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub InviaEmailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InviaEmailToolStripMenuItem.Click
        ' Same pattern, for the e-mail form.
        If controlli() = 0 Then
            ScriviMailM.MdiParent = Me
            ScriviMailM.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub CalendarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalendarioToolStripMenuItem.Click
        ' Same pattern, for the calendar form.
        If controlli() = 0 Then
            Calendario.MdiParent = Me
            Calendario.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' Leaving is refused when the database check fails, so the backup steps below never run
        ' against an unreadable database.
        If controlli() = 0 Then

            If MsgBox("Uscire dal programma?", MsgBoxStyle.YesNo) = vbYes Then

                'cancello il backup sul mese corrispondente all'anno precedente
                If System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & CStr(Date.Today.Year - 1) & CStr(Date.Today.Month) & ".mdb") = True Then
                    ' Backup names are year followed by month without padding, e.g. month 3 of
                    ' year Y gives "Y3.mdb" and month 11 gives "Y11.mdb"; deleting last year's
                    ' same-month file keeps about twelve monthly copies.
                    System.IO.File.Delete(Application.StartupPath & "\AutoBackup\" & CStr(Date.Today.Year - 1) & CStr(Date.Today.Month) & ".mdb")
                End If
                'sposto attuale contenuto Autobackup sulle cartelle annuali corrispondenti
                If System.IO.File.Exists(Application.StartupPath & "\AutoBackup\" & CStr(Date.Today.Year) & CStr(Date.Today.Month) & ".mdb") = False Then
                    ' CreateDirectory does nothing if AutoBackup already exists, so the copy that
                    ' follows always has a target folder.
                    System.IO.Directory.CreateDirectory(Application.StartupPath & "\AutoBackup")
                    ' The copy is made only when this month's file is missing, so it captures
                    ' Database.mdb in the program folder at the first confirmed exit of each
                    ' month.
                    System.IO.File.Copy(Application.StartupPath & "\Database.mdb", Application.StartupPath & "\AutoBackup\" & CStr(Date.Today.Year) & CStr(Date.Today.Month) & ".mdb", True)
                End If

                ' Closing the main form happens only after a Yes answer and after both backup
                ' steps.
                Me.Close()

            End If

        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ' The flag is reset even when the user answers No, so the next command starts with a clean
        ' check.
        ReFunControlli = 0
    End Sub

    Private Sub CaricoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaricoToolStripMenuItem.Click, ToolStripButton6.Click
        ' Handles the goods-in menu item and toolbar button 6.
        If controlli() = 0 Then
            CaricoMerce.MdiParent = Me
            CaricoMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ModificaMerceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificaMerceToolStripMenuItem.Click
        ' Same gate-open-reset pattern, for the goods edit form.
        If controlli() = 0 Then
            ModMerce.MdiParent = Me
            ModMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ScaricoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScaricoToolStripMenuItem.Click
        ' Same pattern, for the goods-out form.
        If controlli() = 0 Then
            ScaricoMerce.MdiParent = Me
            ScaricoMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub SpostamentiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpostamentiToolStripMenuItem.Click
        ' Same pattern, for the stock transfer form.
        If controlli() = 0 Then
            SpostaMerce.MdiParent = Me
            SpostaMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub RicercaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RicercaToolStripMenuItem.Click
        ' Same pattern, for the goods search form.
        If controlli() = 0 Then
            RicercaMerce.MdiParent = Me
            RicercaMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

End Class
