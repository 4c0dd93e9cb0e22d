Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Public Class ImportDB
    ''' <summary>
    ''' The one connection that every database method below shares. It always points at Database.mdb
    ''' in the application's startup folder, not at the path in Principale.TextBox5. Each method
    ''' opens it only if it is closed, and none of the shown methods close it, so it stays open
    ''' across the whole chain of checks.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")
    ''' <summary>
    ''' Two-letter tokens, one for each digit 0 to 9 plus codice0M for the minus sign. They are
    ''' substituted into the stored hardware code to build the expected unlock code. None contains a
    ''' digit or '-', so a later Replace in the chain never rewrites the output of an earlier one.
    ''' Keep it that way if a token is changed.
    ''' </summary>
    Dim codice0A As String = "HX"
    Dim codice0B As String = "VO"
    Dim codice0C As String = "SA"
    Dim codice0D As String = "DU"
    Dim codice0E As String = "KI"
    Dim codice0F As String = "JE"
    Dim codice0G As String = "LO"
    Dim codice0H As String = "ZA"
    Dim codice0I As String = "RU"
    Dim codice0L As String = "CI"
    Dim codice0M As String = "NY"
    ''' <summary>
    ''' A second token set holding the same values rotated by one place: codice1A equals codice0B,
    ''' and so on, up to codice1M, which equals codice0A.
    ''' </summary>
    Dim codice1A As String = "VO"
    Dim codice1B As String = "SA"
    Dim codice1C As String = "DU"
    Dim codice1D As String = "KI"
    Dim codice1E As String = "JE"
    Dim codice1F As String = "LO"
    Dim codice1G As String = "ZA"
    Dim codice1H As String = "RU"
    Dim codice1I As String = "CI"
    Dim codice1L As String = "NY"
    Dim codice1M As String = "HX"
    ''' <summary>
    ''' This is read once, when the form instance is created. A later edit of Principale.TextBox2
    ''' will not show up in the messages below.
    ''' </summary>
    Dim numtel As String = Principale.TextBox2.Text.ToString
    ''' <summary>
    ''' Length of the demo in days, compared with the days elapsed since DatiSoftware.DataInstall.
    ''' The second window check in controlloSecutityDEMO uses the literals 60 and 50 instead, so
    ''' changing this value alone leaves that check as it is.
    ''' </summary>
    Dim durataDEMO As Integer = 60
    ''' <summary>
    ''' Starts at 1. ControlloUtenti sets it to 0 when at least one active user exists, and
    ''' controlloIMPORT runs the PC date check only in that case.
    ''' </summary>
    Dim PRIMO As Integer = 1
    ''' <summary>
    ''' Win32 volume query. The fourth argument receives the volume serial number, and the callers
    ''' pass SFSN there, so after the call SFSN holds the serial of C:\. The string buffers must be
    ''' pre-sized, which is why the callers fill them with 255 spaces.
    ''' </summary>
    Friend Declare Function GetVolumeInformation Lib "kernel32.dll" Alias _
       "GetVolumeInformation" (ByVal lpRootPathName As String, _
   ByVal lpVolumeNameBuffer As String, _
   ByVal nVolumeNameSize As Integer, _
   ByRef lpVolumeSerialNumber As Integer, _
   ByRef lpMaximumComponentLength As Integer, _
   ByRef lpFileSystemFlags As Integer, _
   ByVal lpFileSystemNameBuffer As String, _
   ByVal nFileSystemNameSize As Integer) As Boolean

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        importa()
    End Sub

    Private Sub importa()
        ' Any runtime error jumps to L0. The normal path also falls through to L0, where an
        ' Err.Number of 0 skips the report.
        On Error GoTo L0
        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.Filter = "Text Files (*.mdb)|*.mdb"
        Dim FileChoice As System.Windows.Forms.DialogResult = OpenFileDialog1.ShowDialog()
        ' The chosen path must contain "Database" or "database" exactly. A name such as
        ' "DATABASE.mdb" lands in the cancelled branch.
        If FileChoice = System.Windows.Forms.DialogResult.OK AndAlso OpenFileDialog1.CheckFileExists = True And (OpenFileDialog1.FileName.Contains("Database") Or OpenFileDialog1.FileName.Contains("database")) Then
            If MsgBox("ATTENZIONE !!!" & Chr(13) & "Importando questi dati si sovrascriveranno i dati attualmente in uso." & Chr(13) & "PROCEDERE?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Plain string comparison of the two paths. Picking the file already in use does
                ' nothing, which avoids copying a file onto itself.
                If OpenFileDialog1.FileName <> Principale.TextBox5.Text Then
                    If File.Exists(Principale.TextBox5.Text) Then
                        ' Backs up the current file before it is overwritten. Every "atabase" in
                        ' the path gets the year, month, day, hour, minute and second appended,
                        ' plus "Import", so the copy sits beside the original. Time parts are not
                        ' zero-padded.
                        File.Copy(Principale.TextBox5.Text, (Principale.TextBox5.Text).Replace("atabase", "atabase" & DateAndTime.Today.Year & DateAndTime.Today.Month & DateAndTime.Today.Day & DateAndTime.Now.Hour & DateAndTime.Now.Minute & DateAndTime.Now.Second & "Import"), True)
                    End If
                    ' Overwrite is allowed, so the imported file fully replaces the current one.
                    File.Copy(OpenFileDialog1.FileName, Principale.TextBox5.Text, True)
                    SelUtente.ProteggiPassword(Principale.TextBox5.Text)
                    MsgBox("I dati sono stati importati.", MsgBoxStyle.Information)
                    ' Runs the whole startup check chain against the newly imported data. This
                    ' refreshes the licence state, the menus and the user login.
                    controlloIMPORT()
                Else
                    MsgBox("Il BataDase che si è scelto di importare" & Chr(13) & "è quello attualmente in uso." & Chr(13) & Chr(13) & "Nessuna operazione compiuta.", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Operazione annullata!", MsgBoxStyle.Information)
                Me.Close()
            End If
        Else
            MsgBox("Operazione Annullata!" & Chr(13) & "I dati non sono stati importati.", MsgBoxStyle.Information)
        End If
        Me.Close()
' Reached both after an error and at normal completion. There is no Resume, so after an error the
' method ends here.
L0:
        If Err.Number Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line to Error.log in the startup folder, creating the file if needed.
            ' The line reads "day/month/year Ora:h:m - Error Number: n Line:... in Form name -
            ' Descrizione Tecnica: text". Every handler below writes the same format.
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    Private Sub ImportDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' The order matters. ControlloDB runs first. assegnaDatiHardware then writes this machine's
    ''' drive serial into DatiHardware, and only after that does controlloSecutityDEMO compare it
    ''' with the code stored in DatiSoftware. An imported database from another machine therefore
    ''' shows a mismatch. Each callee handles its own errors and returns normally, so a failure in
    ''' one step does not stop the next.
    ''' </summary>
    Private Sub controlloIMPORT()
        On Error GoTo L0
        ControlloDB()                           'Controllo Database
        assegnaDatiHardware()                   'controllo ID Hardware
        controlloSecutityDEMO()
        controllaSECliente()                    'Controllo SE Cliente o DEMO
        ControlloUtenti()                       'Controllo Utenti inseriti nel Database al fine di renderli attivi nel programma
        ' The date check runs only when ControlloUtenti found active users. It needs rows in
        ' Operazioni, which a fresh database may lack.
        If PRIMO = 0 Then
            controllodataPC()
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    Private Sub controllodataPC()
        On Error GoTo L0
        ' Reuses the shared connection, opening it only if another step has not already done so.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim dataDB As Date
        Dim IdDB As Integer
        ' Sorting by Data descending makes the first row read the most recent operation.
        Dim sqll As String = "SELECT Data,ID FROM Operazioni ORDER BY Data DESC"
        Dim dbcmd As New OleDbCommand(sqll, objConnection)
        Dim datareader As OleDbDataReader = dbcmd.ExecuteReader
        ' When Operazioni is empty, Read returns False and the field access below fails. The
        ' handler at L0 then reports and logs the error.
        datareader.Read()
        dataDB = CDate(datareader(0))
        IdDB = CInt(datareader(1))
        datareader.Close()
        ' A logged operation dated after today suggests the PC clock is behind. The code only
        ' warns and changes nothing.
        If DateTime.Compare(dataDB, DateTime.Today) > 0 Then
            MsgBox("ATTENZIONE!!!" & Chr(13) & "La data impostata sul computer in uso potrebbe non essere corretta." & Chr(13) & DateTime.Today & Chr(13) & "Si prega di controllare al fine di evitare errori.", MsgBoxStyle.Exclamation)
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Stores the volume serial of C:\ as the single DatiHardware row with ID 0. It inserts the row
    ''' when the table is empty and updates it otherwise.
    ''' </summary>
    Private Sub assegnaDatiHardware()
        On Error GoTo L0
        Dim Drive As String
        Dim ID As Integer
        Dim RetValue As Integer
        Dim SN As String = Space(255)
        Dim FSN As String = Space(255)
        Dim SNV, FSF, SFSN As Integer
        Dim sql As String
        Dim objCmd As New OleDbCommand
        Drive = "C:\"
        ' The return value is not checked. If the call fails, SFSN keeps its default 0 and that is
        ' what gets stored.
        RetValue = GetVolumeInformation(Drive, SN, 255, SFSN, SNV, FSF, FSN, 255)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCmd.Connection = objConnection
        sql = "SELECT count(*) FROM DatiHardware"
        Dim dbcmd As New OleDbCommand(sql, objConnection)
        Dim datareader As OleDbDataReader = dbcmd.ExecuteReader
        datareader.Read()
        ' Only the row count decides between INSERT and UPDATE. Both branches target ID 0.
        ID = CInt(datareader(0))
        datareader.Close()
        If ID = 0 Then
            ' The serial is an Integer and can be negative. A serial read as -123 is stored as the
            ' text "-123", and that minus sign is why the token table maps '-'.
            sql = "INSERT INTO DatiHardware (ID,CodiceHD) VALUES (0,'" & CInt(SFSN) & "')"
            Dim sqlcmd As OleDbDataAdapter = New OleDbCommand(sql, objConnection).ExecuteScalar
        Else
            sql = "UPDATE DatiHardware SET CodiceHD=" & CInt(SFSN) & " WHERE ID = 0"
            Dim sqlcmd As OleDbDataAdapter = New OleDbCommand(sql, objConnection).ExecuteScalar
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Requires Database.mdb in the startup folder. If it exists, the method re-enables the
    ''' internal-data and export menus and resets the file attributes to Normal, which clears flags
    ''' such as read-only.
    ''' </summary>
    Private Sub ControlloDB()
        On Error GoTo L0
        If File.Exists(Application.StartupPath & "\Database.mdb") = False Then
            MsgBox("ERRORE 5059" & Chr(13) & "Contattare il fornitore al numero : " & numtel & Chr(13) & "per richiedere assistenza tecnica.")
            ' Closing the form does not end the check chain. controlloIMPORT still calls the
            ' remaining steps after this method returns.
            Me.Close()
        Else
            Principale.DatiInterniToolStripMenuItem1.Enabled = True
            Principale.EsportaToolStripMenuItem.Enabled = True
            File.SetAttributes(Application.StartupPath & "\Database.mdb", IO.FileAttributes.Normal)
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Runs the demo and licence state machine. The method first creates the DatiSoftware row on
    ''' first use. After that it checks that the licence row belongs to this machine and that no
    ''' operation predates the install. It then works out the days since install and compares the
    ''' stored Sblocco with the code derived from the hardware serial. Depending on the result it
    ''' warns about the demo's remaining days, asks for an unlock code, or closes the form.
    ''' </summary>
    Private Sub controlloSecutityDEMO()
        On Error GoTo L0
        Dim Drive As String
        Dim HD As String
        Dim codSblocco As String
        Dim ID As Integer
        Dim countoperazioni As Integer
        Dim RetValue As Integer
        Dim SN As String = Space(255)
        Dim FSN As String = Space(255)
        Dim SNV, FSF, SFSN As Integer
        Dim sql As String
        Dim objCmd As New OleDbCommand
        Drive = "C:\"
        RetValue = GetVolumeInformation(Drive, SN, 255, SFSN, SNV, FSF, FSN, 255)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCmd.Connection = objConnection
        sql = "SELECT count(*) FROM DatiSoftware"
        Dim dbcmd As New OleDbCommand(sql, objConnection)
        Dim datareader As OleDbDataReader = dbcmd.ExecuteReader
        datareader.Read()
        ID = CInt(datareader(0))
        datareader.Close()
        ' With no DatiSoftware row, this is treated as a first install. The demo clock starts
        ' today, with the current serial, a zero unlock code and Licenza -1.
        If ID = 0 Then
            Dim data As Date = DateTime.Now
            sql = "INSERT INTO DatiSoftware (ID,DataInstall,CodiceHD,Sblocco,Licenza) VALUES (0,'" & data.Date & "','" & CInt(SFSN) & "','0000000000',-1)"
            Dim sqlcmd As OleDbDataAdapter = New OleDbCommand(sql, objConnection).ExecuteScalar
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Else
            ' Compares the serial recorded at install with the one assegnaDatiHardware has just
            ' written. A database copied from another machine fails this comparison.
            sql = "SELECT CodiceHD FROM DatiSoftware"
            Dim dbcmd1 As New OleDbCommand(sql, objConnection)
            Dim datareader1 As OleDbDataReader = dbcmd1.ExecuteReader
            datareader1.Read()
            Dim CodiceHDSoft As String = datareader1(0)
            datareader1.Close()
            sql = "SELECT CodiceHD FROM DatiHardware"
            Dim dbcmd2 As New OleDbCommand(sql, objConnection)
            Dim datareader2 As OleDbDataReader = dbcmd2.ExecuteReader
            datareader2.Read()
            HD = datareader2(0)
            datareader2.Close()
            If CodiceHDSoft <> HD Then
                If MsgBox("Il Database in uso non ha un corretto Codice di Sblocco." & Chr(13) & "Si vuole inserire un nuovo Codice di Sblocco", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    sblocco()
                Else
                    ' Me.Close does not leave this method. The checks below still run with the
                    ' mismatched code.
                    Me.Close()
                End If
            End If
            sql = "SELECT Count(*) FROM Operazioni"
            Dim dbcmd3 As New OleDbCommand(sql, objConnection)
            Dim datareader3 As OleDbDataReader = dbcmd3.ExecuteReader
            datareader3.Read()
            countoperazioni = CInt(datareader3(0))
            datareader3.Close()
            ' The comparison only applies when operations exist, because reading the earliest date
            ' from an empty table would fail.
            If countoperazioni > 0 Then
                sql = "SELECT DataInstall FROM DatiSoftware"
                Dim dbcmd4 As New OleDbCommand(sql, objConnection)
                Dim datareader4 As OleDbDataReader = dbcmd4.ExecuteReader
                datareader4.Read()
                Dim datasoft As Date = CDate(datareader4(0))
                datareader4.Close()
                ' The ascending sort makes the first row the earliest operation.
                sql = "SELECT Data FROM Operazioni ORDER BY Data"
                Dim dbcmd5 As New OleDbCommand(sql, objConnection)
                Dim datareader5 As OleDbDataReader = dbcmd5.ExecuteReader
                datareader5.Read()
                Dim dateoper As Date = CDate(datareader5(0))
                datareader5.Close()
                ' An operation older than the install date cannot happen in normal use, so the
                ' database is reported as damaged and the form closes.
                If DateTime.Compare(dateoper.Date, datasoft.Date) < 0 Then
                    MsgBox("Rilevato un grave danneggiamento del DataBase." & Chr(13) & "Contattare il fornitore al numero : " & numtel)
                    Me.Close()
                    Exit Sub
                End If
            End If
            sql = "SELECT DataInstall FROM DatiSoftware"
            Dim dbcmd6 As New OleDbCommand(sql, objConnection)
            Dim datareader6 As OleDbDataReader = dbcmd6.ExecuteReader
            datareader6.Read()
            Dim date1 As Date = CDate(datareader6(0))
            datareader6.Close()
            ' Both sides are truncated to whole days, so Difference.Days counts calendar days
            ' since install. An install 55 days ago gives 55, and with durataDEMO at 60 the
            ' warning below shows 5 days left.
            Dim date2 As Date = DateTime.Now
            date2 = date2.Date
            Dim Difference As TimeSpan = date2.Subtract(date1)
            sql = "SELECT Sblocco FROM DatiSoftware"
            Dim dbcmd7 As New OleDbCommand(sql, objConnection)
            Dim datareader7 As OleDbDataReader = dbcmd7.ExecuteReader
            datareader7.Read()
            codSblocco = datareader7(0)
            datareader7.Close()
            ' Builds the expected unlock code by replacing each digit of HD, then '-', with its
            ' token. HD "-42" becomes codice0M, then codice0E, then codice0C, concatenated.
            Dim Codice As String = HD
            Codice = Replace(Codice, "0", codice0A)
            Codice = Replace(Codice, "1", codice0B)
            Codice = Replace(Codice, "2", codice0C)
            Codice = Replace(Codice, "3", codice0D)
            Codice = Replace(Codice, "4", codice0E)
            Codice = Replace(Codice, "5", codice0F)
            Codice = Replace(Codice, "6", codice0G)
            Codice = Replace(Codice, "7", codice0H)
            Codice = Replace(Codice, "8", codice0I)
            Codice = Replace(Codice, "9", codice0L)
            Codice = Replace(Codice, "-", codice0M)
            ' Normalises the stored "0" to nine zeros. The derived code contains only letters, so
            ' it can never match this value.
            If codSblocco = "0" Then
                codSblocco = "000000000"
            End If
            ' Still inside the demo period and not unlocked: the code-entry menu is hidden and the
            ' method exits. A warning appears only once more than durataDEMO-10 days have passed.
            If Difference.Days < durataDEMO And codSblocco <> Codice Then
                Principale.InserisciCodiceValiditàToolStripMenuItem.Visible = False
                If Difference.Days > durataDEMO - 10 Then
                    MsgBox("La versione Demo si bloccherà tra giorni  " & durataDEMO - Difference.Days & Chr(13) & "Per acquistare il prodotto contattare il fornitore al numero : " & numtel)
                End If
                If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                Exit Sub
            Else
                ' A matching code means the licence is active, so menu item 57 is disabled.
                ' Expired or unlocked states both fall through to the checks below.
                If codSblocco = Codice Then
                    Principale.ToolStripMenuItem57.Enabled = False
                End If
                Principale.InserisciCodiceValiditàToolStripMenuItem.Visible = True
            End If
            ' Sblocco is read again because sblocco() may have changed it earlier in this method.
            sql = "SELECT Sblocco FROM DatiSoftware"
            Dim dbcmd8 As New OleDbCommand(sql, objConnection)
            Dim datareader8 As OleDbDataReader = dbcmd8.ExecuteReader
            datareader8.Read()
            codSblocco = datareader8(0)
            datareader8.Close()
            Dim Codice1 = HD
            Codice1 = Replace(Codice1, "0", codice0A)
            Codice1 = Replace(Codice1, "1", codice0B)
            Codice1 = Replace(Codice1, "2", codice0C)
            Codice1 = Replace(Codice1, "3", codice0D)
            Codice1 = Replace(Codice1, "4", codice0E)
            Codice1 = Replace(Codice1, "5", codice0F)
            Codice1 = Replace(Codice1, "6", codice0G)
            Codice1 = Replace(Codice1, "7", codice0H)
            Codice1 = Replace(Codice1, "8", codice0I)
            Codice1 = Replace(Codice1, "9", codice0L)
            Codice1 = Replace(Codice1, "-", codice0M)
            If codSblocco = "0" Then
                codSblocco = "000000000"
            End If
            If Codice1 <> codSblocco Then
                If MsgBox("Richiesto codice di attivazione valido." & Chr(13) & "Si dispone del codice d'attivazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                    ' The entry form is shown and closed straight away. The value compared
                    ' afterwards is whatever is stored in DatiSoftware.Sblocco when the next query
                    ' runs.
                    InsSbloccoDEMO.MdiParent = Principale
                    InsSbloccoDEMO.Show()
                    InsSbloccoDEMO.Close()
                    If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                    sql = "SELECT Sblocco FROM DatiSoftware"
                    Dim dbcmd9 As New OleDbCommand(sql, objConnection)
                    Dim datareader9 As OleDbDataReader = dbcmd9.ExecuteReader
                    datareader9.Read()
                    Dim sblocco2 As String = datareader9(0)
                    datareader9.Close()
                    If sblocco2 = Codice1 Then
                        MsgBox("Codice Corretto." & Chr(13) & "Demo sbloccata!")
                        ' Licenza -2 marks the unlocked state, in contrast with the -1 written at
                        ' first install.
                        sql = "UPDATE DatiSoftware SET Licenza=-2 WHERE ID=0"
                        Dim sqlcmd As OleDbDataAdapter = New OleDbCommand(sql, objConnection).ExecuteScalar
                        Principale.ToolStripMenuItem57.Enabled = False
                    Else
                        MsgBox("Codice Errato")
                        Principale.ToolStripMenuItem57.Enabled = True
                        Me.Close()
                    End If
                Else
                    MsgBox("Per ottenere il codice di accesso," & Chr(13) & "contattare il fornitore" & Chr(13) & "al numero telefonico : " & numtel)
                    Me.Close()
                    Exit Sub
                End If
            End If
            HD = Codice1
            sql = "SELECT DataInstall FROM DatiSoftware"
            Dim dbcmd10 As New OleDbCommand(sql, objConnection)
            Dim datareader10 As OleDbDataReader = dbcmd10.ExecuteReader
            datareader10.Read()
            Dim date3 As Date = CDate(datareader10(0))
            datareader10.Close()
            date2 = DateTime.Now
            date2 = date2.Date
            Dim Difference1 As TimeSpan = date2.Subtract(date3)
            ' Repeats the demo window check with fixed values of 60 and 50 days. A code that does
            ' not match still inside that window returns here after disabling item 57.
            If Difference1.Days < 60 And Codice1 <> codSblocco Then
                If Difference1.Days > 50 Then
                    MsgBox("La versione Demo si bloccherà tra giorni  " & 60 - Difference1.Days & Chr(13) & "Per acquistare il prodotto contattare il fornitore al numero : " & numtel)
                End If
                Principale.ToolStripMenuItem57.Enabled = False
                Exit Sub
            End If
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the licence is active. It derives the expected code from
    ''' DatiHardware.CodiceHD with the same token substitution and compares it with
    ''' DatiSoftware.Sblocco. A mismatch enables menu item 57. A match disables item 57 and hands
    ''' over to Principale.controlloRinnovo.
    ''' </summary>
    Private Sub controllaSECliente()
        On Error GoTo L0
        Dim HD As String
        Dim sblocco As String
        Dim sql As String
        Dim objCmd As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCmd.Connection = objConnection
        sql = "SELECT Sblocco FROM DatiSoftware"
        Dim dbcmd As New OleDbCommand(sql, objConnection)
        Dim datareader As OleDbDataReader = dbcmd.ExecuteReader
        datareader.Read()
        sblocco = datareader(0)
        datareader.Close()
        sql = "SELECT CodiceHD FROM DatiHardware"
        Dim dbcmd2 As New OleDbCommand(sql, objConnection)
        Dim datareader2 As OleDbDataReader = dbcmd2.ExecuteReader
        datareader2.Read()
        HD = datareader2(0)
        datareader2.Close()

        ' This is the same digit and '-' substitution as in the other methods, written as nested
        ' calls. The innermost Replace handles "0" and the outermost handles "-".
        Dim Codice As String = Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(Replace(HD, "0", codice0A), "1", codice0B), "2", codice0C), "3", codice0D), "4", codice0E), "5", codice0F), "6", codice0G), "7", codice0H), "8", codice0I), "9", codice0L), "-", codice0M)
        ' This method normalises an empty string, whereas controlloSecutityDEMO normalises "0".
        ' Either way the result is nine zeros, which never matches a letter-only code.
        If sblocco = "" Then
            sblocco = "000000000"
        End If
        If Codice <> sblocco Then
            Principale.ToolStripMenuItem57.Enabled = True
        Else
            Principale.ToolStripMenuItem57.Enabled = False
            Principale.controlloRinnovo()
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Unlock step used when the stored hardware codes disagree. It reads back Sblocco and compares
    ''' it with the code derived from the hardware serial. On success it records Licenza -2. In both
    ''' outcomes it re-runs controllaSECliente to refresh the menus.
    ''' </summary>
    Private Sub sblocco()
        On Error GoTo L0
        Dim HD As String
        Dim Codice_di_Sblocco As String
        Dim sql As String
        InsSbloccoDEMO.MdiParent = Principale
        InsSbloccoDEMO.Show()
        InsSbloccoDEMO.Close()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        sql = "SELECT Sblocco FROM DatiSoftware"
        Dim dbcmd As New OleDbCommand(sql, objConnection)
        Dim datareader As OleDbDataReader = dbcmd.ExecuteReader
        datareader.Read()
        Codice_di_Sblocco = datareader(0)
        datareader.Close()
        sql = "SELECT CodiceHD FROM DatiHardware"
        Dim dbcmd2 As New OleDbCommand(sql, objConnection)
        Dim datareader2 As OleDbDataReader = dbcmd2.ExecuteReader
        datareader2.Read()
        HD = datareader2(0)
        datareader2.Close()
        Dim Codice As String = HD
        Codice = Replace(Codice, "0", codice0A)
        Codice = Replace(Codice, "1", codice0B)
        Codice = Replace(Codice, "2", codice0C)
        Codice = Replace(Codice, "3", codice0D)
        Codice = Replace(Codice, "4", codice0E)
        Codice = Replace(Codice, "5", codice0F)
        Codice = Replace(Codice, "6", codice0G)
        Codice = Replace(Codice, "7", codice0H)
        Codice = Replace(Codice, "8", codice0I)
        Codice = Replace(Codice, "9", codice0L)
        Codice = Replace(Codice, "-", codice0M)
        ' An empty stored code ends the method without a message or a menu refresh. The local
        ' reassignment has no effect outside.
        If Codice_di_Sblocco = "" Then
            Codice_di_Sblocco = "000000000"
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Exit Sub
        End If
        If Codice <> Codice_di_Sblocco Then
            MsgBox("Codice Errato!")
            MsgBox("Per ottenere il codice di accesso," & Chr(13) & "contattare il fornitore" & Chr(13) & "al numero telefonico : " & numtel)
            ' Wrong code: controllaSECliente runs again, so item 57 stays enabled for another
            ' attempt.
            controllaSECliente()
        Else
            MsgBox("Codice Corretto." & Chr(13) & "Demo sbloccata!")
            ' OleDb parameters are positional. The single "?" takes the first added parameter
            ' whatever its name, so the order of AddWithValue calls must match the placeholders.
            sql = "UPDATE DatiSoftware SET Sblocco=? , Licenza=-2 WHERE ID=0"
            Dim updCmd As New OleDbCommand(sql, objConnection)
            updCmd.Parameters.AddWithValue("@Sblocco", Codice_di_Sblocco)
            Dim sqlcmd As OleDbDataAdapter = updCmd.ExecuteScalar
            Principale.ToolStripMenuItem57.Enabled = False
            controllaSECliente()
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Sets up the menus from the number of active users. With none, the code forces creation of an
    ''' administrator. With exactly one, it logs that user in automatically and records the start in
    ''' Operazioni. With several, it locks the menus and shows SelUtente for login.
    ''' </summary>
    Private Sub ControlloUtenti()
        On Error GoTo L0
        Dim sql As String
        Dim premi As Integer
        Dim objCmd As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCmd.Connection = objConnection
        ' Only rows whose Attivo column is exactly 'SI' count as active.
        sql = "SELECT count(*) FROM Utente WHERE Attivo='SI'"
        Dim dbcmd As New OleDbCommand(sql, objConnection)
        Dim datareader As OleDbDataReader = dbcmd.ExecuteReader
        datareader.Read()
        premi = CInt(datareader(0))
        datareader.Close()
        ' With no active user, almost every menu is disabled and InsUtente opens. PRIMO stays 1,
        ' so controlloIMPORT skips the date check.
        If premi = 0 Then
            Principale.ToolStripMenuItem48.Enabled = False
            Principale.ToolStripMenuItem49.Enabled = False
            Principale.ToolStripMenuItem47.Enabled = True
            Principale.ToolStripMenuItem50.Enabled = False
            Principale.ToolStripMenuItem51.Enabled = False
            Principale.ToolStripMenuItem52.Enabled = False
            Principale.ToolStripMenuItem53.Enabled = False
            Principale.ToolStripMenuItem57.Enabled = False
            Principale.ElencoUtentiToolStripMenuItem.Enabled = False
            MsgBox("Per prima cosa inserire i dati dell'Utente Amministratore")
            InsUtente.MdiParent = Principale
            InsUtente.Show()
        Else
            PRIMO = 0
        End If
        ' Single-user path. It copies the user's name into Utente2 row 1, enables item 52 only if
        ' inactive users exist, and logs the start.
        If premi = 1 Then
            Principale.ToolStripMenuItem47.Enabled = False
            Principale.ToolStripMenuItem48.Enabled = True
            Principale.ToolStripMenuItem51.Enabled = False
            Principale.ToolStripMenuItem52.Enabled = False
            Principale.ElencoUtentiToolStripMenuItem.Enabled = False
            ' There is no WHERE clause, so the name comes from the first row the query returns.
            sql = "SELECT Nome FROM Utente"
            Dim dbcmd1 As New OleDbCommand(sql, objConnection)
            Dim datareader1 As OleDbDataReader = dbcmd1.ExecuteReader
            datareader1.Read()
            Dim nome As String = datareader1(0)
            datareader1.Close()
            ' Doubling single quotes keeps a name such as O'Neil from breaking the SQL string
            ' literal.
            nome = nome.Replace("'", "''")
            sql = "UPDATE Utente2 SET Nome = '" & nome & "' WHERE ID=1"
            Call New OleDbCommand(sql, objConnection).ExecuteScalar()
            ' premi is reused here for the inactive count. That is why the Exit Sub below is
            ' needed: without it, two or more inactive users would wrongly enter the multi-user
            ' branch.
            sql = "SELECT count(*) FROM Utente WHERE Attivo='NO'"
            Dim dbcmd2 As New OleDbCommand(sql, objConnection)
            Dim datareader2 As OleDbDataReader = dbcmd2.ExecuteReader
            datareader2.Read()
            premi = CInt(datareader2(0))
            datareader2.Close()
            If premi > 0 Then
                Principale.ToolStripMenuItem52.Enabled = True
            End If
            Dim testoOper As String = Principale.TextBox6.Text
            testoOper = testoOper.Replace("'", "''")
            ' The date is concatenated in the current culture's format, and the time is not
            ' zero-padded, so 9:05 is stored as "9:5". The apostrophe in the fixed text is already
            ' doubled for SQL.
            sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','L''Utente Amministratore ha aviato il Software','" & testoOper & "');"
            Call New OleDbCommand(sql, objConnection).ExecuteScalar()
            Exit Sub
        End If
        ' Several active users: everything except item 47 is disabled until SelUtente completes a
        ' login.
        If premi > 1 Then
            Principale.ToolStripMenuItem47.Enabled = True
            Principale.ToolStripMenuItem48.Enabled = False
            Principale.ToolStripMenuItem49.Enabled = False
            Principale.ToolStripMenuItem50.Enabled = False
            Principale.ToolStripMenuItem51.Enabled = False
            Principale.ToolStripMenuItem52.Enabled = False
            Principale.ToolStripMenuItem53.Enabled = False
            Principale.ToolStripMenuItem57.Enabled = False
            Principale.ElencoUtentiToolStripMenuItem.Enabled = False
            Principale.ClientiToolStripMenuItem.Enabled = False
            Principale.MerceToolStripMenuItem.Enabled = False
            Principale.MagazzinoToolStripMenuItem.Enabled = False
            Principale.OrdinazioniToolStripMenuItem.Enabled = False
            Principale.FatturazioneToolStripMenuItem1.Enabled = False
            Principale.DatiInterniToolStripMenuItem.Enabled = False
            Principale.ToolStripMenuItem54.Enabled = False
            SelUtente.MdiParent = Principale
            SelUtente.Show()
        End If
L0:
        ' Any error in the menu or user setup above lands here. The method ends after the report,
        ' leaving any menus changed before the error as they are.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

End Class
