' Enforces the demo period, the hardware binding and the renewal validity by reading the
' DatiSoftware, DatiHardware, Operazioni and Statistica tables of an Access database, then
' enabling, disabling or showing menu items of the main form. controlloSecutityDEMO seeds
' DatiSoftware on first run, compares the stored hardware codes, rejects data whose oldest
' operation predates the install date, and then chooses between the trial window and an unlock
' code derived from the hardware code. controllaSECliente checks the same unlock code and calls
' controlloRinnovo only when it matches. controlloRinnovo decodes the newest Statistica entry into
' an expiry date and checks it. The first two methods share the form's objConnection, while
' controlloRinnovo opens and closes its own connection.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Public Class Principale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs its checks in a fixed order: first-run seeding, hardware comparison, operation-date
    ''' consistency, then trial or unlock. Each failing check ends with Exit Sub, so later checks
    ''' run only when earlier ones pass. Outcomes are reported through menu states, TextBoxDEMO and
    ''' ReFunControlli rather than a return value.
    ''' </summary>
    Private Sub controlloSecutityDEMO()
        Dim VolumeNameBuffer As String = Space(255)
        Dim FileSystemNameBuff As String = Space(255)
        Dim SerialNumber As Integer
        Dim MaxFileNameLen As Integer, FileSystemFlags As Integer
        Dim rootpath As String = "C:\"
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim p As Integer = 0
        Dim q As Integer = 0
        Dim Code01 As String
        Dim s As String
        Dim CodiceDEMO As String
        Dim i As Integer
        Dim datainstall As Date
        Dim datainstallg As Date
        Dim DifferenzaGiorni As TimeSpan
        Dim k As Integer
        Dim Codice02 As String
        Dim Codice03 As String

        Dim Miadll As Integer
        ' Win32 volume query on C:\ that fills SerialNumber. The serial is only written to the
        ' database when the DatiSoftware row is first created below.
        Miadll = GetVolumeInformation(rootpath, VolumeNameBuffer, 255, SerialNumber, p, q, FileSystemNameBuff, 255)

        ' The shared connection is opened on demand and left open on exit, because the other
        ' startup checks use it too.
        If objConnection.State = System.Data.ConnectionState.Closed Then
            objConnection.Open()
        End If

        cmd.Connection = objConnection
        Dim SQL As String

        SQL = "SELECT count(*) FROM DatiSoftware"
        Dim cmd5 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim objReader5 As System.Data.OleDb.OleDbDataReader = cmd5.ExecuteReader()
        objReader5.Read()
        Dim NumeroRecSoft As Integer = objReader5(0)
        objReader5.Close()

        ' An empty DatiSoftware table means first launch. One row with ID 0 is created, holding
        ' today's date, the volume serial as CodiceHD, a Sblocco of ten zeros and Licenza -1. The
        ' method then exits, so no other check runs on that launch.
        If NumeroRecSoft = 0 Then
            Dim datainstallg1 As Date
            datainstallg1 = Date.Now

            SQL = "INSERT INTO DatiSoftware (ID,DataInstall,CodiceHD,Sblocco,Licenza) VALUES (0,?,?,'0000000000',-1)"
            Dim command2 As New OleDbCommand(SQL, objConnection)
            command2.Parameters.AddWithValue("?", CStr(datainstallg1.Date))
            command2.Parameters.AddWithValue("?", CStr(SerialNumber))
            ' ExecuteScalar is what executes the INSERT. An INSERT returns no result set, so the
            ' cast value is not used.
            Dim Insert = DirectCast(command2.ExecuteScalar(), OleDbDataAdapter)

            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Exit Sub
        End If

        ' Each reader here keeps only the first row it reads, so DatiSoftware and DatiHardware are
        ' treated as single-row tables.
        SQL = "SELECT CodiceHD FROM DatiSoftware"
        Dim cmd6 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim objReader6 As System.Data.OleDb.OleDbDataReader = cmd6.ExecuteReader()
        objReader6.Read()
        Dim CodiceHardW As String = objReader6(0)
        objReader6.Close()


        SQL = "SELECT CodiceHD FROM DatiHardware"
        Dim cmd4 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim objReader4 As System.Data.OleDb.OleDbDataReader = cmd4.ExecuteReader()
        objReader4.Read()
        Dim CodiceHard As String = objReader4(0)
        objReader4.Close()

        ' The CodiceHD recorded at seeding time is compared with the one in DatiHardware. On a
        ' mismatch, unless SERIALC holds one of two fixed values, the user is told to contact the
        ' supplier and ReFunControlli is set to 1. DatiInterniToolStripMenuItem stays usable while
        ' the other two items are disabled.
        If CodiceHardW <> CodiceHard Then
            If SERIALC.Text <> "543888983" Then
                If SERIALC.Text <> "37662325" Then
                    MsgBox("Rilevata incompatibilità Hardware." & Chr(13) & "Contattare il fornitore al numero : " & numtel)
                    ReFunControlli = 1
                    DatiInterniToolStripMenuItem.Enabled = True
                    DatiInterniToolStripMenuItem1.Enabled = False
                    EsportaToolStripMenuItem.Enabled = False
                    Exit Sub
                End If
            End If
        End If

        'controllo alterazioni Date
        SQL = "SELECT Count(*) FROM Operazioni"
        Dim cmd1 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim objReader1 As System.Data.OleDb.OleDbDataReader = cmd1.ExecuteReader()
        objReader1.Read()
        Dim NumeroRec As Integer = objReader1(0)
        objReader1.Close()

        ' The date check runs only when operations exist, because an empty Operazioni table gives
        ' the reader no row to read.
        If NumeroRec > 0 Then
            SQL = "SELECT DataInstall FROM DatiSoftware"
            Dim cmd7 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
            Dim objReader7 As System.Data.OleDb.OleDbDataReader = cmd7.ExecuteReader()
            objReader7.Read()
            Dim DataInstallDB As Date = objReader7(0)
            objReader7.Close()

            ' Ascending order makes the first row the earliest operation. For example, an install
            ' date of day 10 with an earliest operation on day 2 of the same month is reported as
            ' database damage, and the method stops.
            SQL = "SELECT Data FROM Operazioni ORDER BY Data"
            Dim cmd8 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
            Dim objReader8 As System.Data.OleDb.OleDbDataReader = cmd8.ExecuteReader()
            objReader8.Read()
            Dim DataRagguppata As Date = objReader8(0)
            objReader8.Close()

            If DataRagguppata.Date < DataInstallDB.Date Then
                MsgBox("Rilevato un grave danneggiamento del DataBase." & Chr(13) & "Contattare il fornitore al numero : " & numtel)
                ReFunControlli = 1
                DatiInterniToolStripMenuItem.Enabled = True
                DatiInterniToolStripMenuItem1.Enabled = False

                EsportaToolStripMenuItem.Enabled = False
                Exit Sub
            End If
        End If

        SQL = "SELECT DataInstall FROM DatiSoftware"
        Dim cmd2 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim objReader2 As System.Data.OleDb.OleDbDataReader = cmd2.ExecuteReader()
        objReader2.Read()
        datainstall = objReader2(0)
        objReader2.Close()

        ' Today is truncated to midnight before subtracting the install date, so Days counts whole
        ' calendar days. For example, installing on the 1st and checking on the 31st gives 30.
        datainstallg = Date.Now
        datainstallg = datainstallg.Date
        DifferenzaGiorni = datainstallg.Subtract(datainstall)

        SQL = "SELECT Sblocco FROM DatiSoftware"
        Dim cmd3 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim objReader3 As System.Data.OleDb.OleDbDataReader = cmd3.ExecuteReader()
        objReader3.Read()
        CodiceDEMO = objReader3(0) 'Prendo Sblocco
        objReader3.Close()

        ' The expected unlock code is built by replacing each digit and each hyphen of
        ' DatiHardware.CodiceHD with codice0A through codice0M, one Replace at a time in digit
        ' order. A Sblocco equal to this string counts as unlocked.
        Code01 = CodiceHard

        Code01 = Replace(Code01, "0", codice0A)
        Code01 = Replace(Code01, "1", codice0B)
        Code01 = Replace(Code01, "2", codice0C)
        Code01 = Replace(Code01, "3", codice0D)
        Code01 = Replace(Code01, "4", codice0E)
        Code01 = Replace(Code01, "5", codice0F)
        Code01 = Replace(Code01, "6", codice0G)
        Code01 = Replace(Code01, "7", codice0H)
        Code01 = Replace(Code01, "8", codice0I)
        Code01 = Replace(Code01, "9", codice0L)
        Code01 = Replace(Code01, "-", codice0M)

        ' A stored single "0" is widened to nine zeros before it is compared with Code01.
        If CodiceDEMO = "0" Then
            CodiceDEMO = "000000000"
        End If


        ' Trial branch: less than DurataDEMO days have passed and Sblocco does not match the
        ' unlock code. For example, with DurataDEMO 30, day 20 lands here and day 30 falls to the
        ' Else branch.
        If DifferenzaGiorni.Days < DurataDEMO And CodiceDEMO <> Code01 Then

            ' TextBoxDEMO carries the trial state to the rest of the form: "1" means the trial is
            ' running and "0" means it is over or unlocked.
            TextBoxDEMO.Text = "1"

            InserisciCodiceValiditàToolStripMenuItem.Visible = False

            ' The warning appears during the last ALLERT - 1 days of the trial. With DurataDEMO 30
            ' and ALLERT 5 the threshold is 26, so days 27, 28 and 29 show 3, 2 and 1 days left.
            If DifferenzaGiorni.Days > (DurataDEMO - (ALLERT - 1)) Then
                MsgBox("La versione Demo si bloccherà tra giorni  " & (DurataDEMO - DifferenzaGiorni.Days) & Chr(13) _
                        & "Per acquistare il prodotto contattare il fornitore al numero : " & numtel)
            End If
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            ' During the trial all main working menus and the toolbar are enabled, and the
            ' validity-code entry stays hidden.
            If DifferenzaGiorni.Days < DurataDEMO Then
                ClientiToolStripMenuItem.Enabled = True
                MerceToolStripMenuItem.Enabled = True
                MagazzinoToolStripMenuItem.Enabled = True
                OrdinazioniToolStripMenuItem.Enabled = True
                FatturazioneToolStripMenuItem1.Enabled = True
                ToolStripMenuItem46.Enabled = True
                DatiInterniToolStripMenuItem.Enabled = True
                ToolStrip1.Enabled = True
                InserisciCodiceValiditàToolStripMenuItem.Visible = False
            Else
                ToolStripMenuItem57.Enabled = True
                InserisciCodiceValiditàToolStripMenuItem.Visible = True

            End If

            If CodiceDEMO = Code01 Then
                ToolStripMenuItem57.Enabled = False

            End If


            Exit Sub
        Else
            ' Reached either when the trial has expired or when Sblocco already matches the unlock
            ' code. Only the second case keeps the working menus, which are left as they were.
            TextBoxDEMO.Text = "0"


            ' When the trial is over and the code does not match, every working menu and the
            ' toolbar are disabled, and only ToolStripMenuItem57 is enabled.
            If CodiceDEMO = Code01 Then
                ToolStripMenuItem57.Enabled = False
                InserisciCodiceValiditàToolStripMenuItem.Visible = True
            Else
                ClientiToolStripMenuItem.Enabled = False
                MerceToolStripMenuItem.Enabled = False
                MagazzinoToolStripMenuItem.Enabled = False
                OrdinazioniToolStripMenuItem.Enabled = False
                FatturazioneToolStripMenuItem1.Enabled = False
                ToolStripMenuItem46.Enabled = False
                DatiInterniToolStripMenuItem.Enabled = False
                ToolStrip1.Enabled = False

                ToolStripMenuItem57.Enabled = True

                InserisciCodiceValiditàToolStripMenuItem.Visible = False
            End If


            ' Sblocco is read again and Code01 is rebuilt with the same mapping as above, so the
            ' key check below compares fresh values.
            SQL = "SELECT Sblocco FROM DatiSoftware"
            Dim cmd9 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
            Dim objReader As System.Data.OleDb.OleDbDataReader = cmd9.ExecuteReader()
            objReader.Read()
            CodiceDEMO = objReader(0) 'Prendo Sblocco
            objReader.Close()

            Code01 = CodiceHard

            Code01 = Replace(Code01, "0", codice0A)
            Code01 = Replace(Code01, "1", codice0B)
            Code01 = Replace(Code01, "2", codice0C)
            Code01 = Replace(Code01, "3", codice0D)
            Code01 = Replace(Code01, "4", codice0E)
            Code01 = Replace(Code01, "5", codice0F)
            Code01 = Replace(Code01, "6", codice0G)
            Code01 = Replace(Code01, "7", codice0H)
            Code01 = Replace(Code01, "8", codice0I)
            Code01 = Replace(Code01, "9", codice0L)
            Code01 = Replace(Code01, "-", codice0M)

            If CodiceDEMO = "0" Then
                CodiceDEMO = "000000000"
            End If

            'Verifica chiave
            If Code01 <> CodiceDEMO Then
                If SERIALC.Text <> "543888983" Then
                    If SERIALC.Text <> "37662325" Then

                        If MsgBox("Richiesto codice di attivazione valido." & Chr(13) & "Si dispone del codice d'attivazione?", 4) = vbYes Then
                            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                            ' InsSbloccoDEMO is shown as an MDI child of this form. Sblocco is
                            ' then read back from the table, so the comparison uses whatever is
                            ' stored once the form call returns.
                            InsSbloccoDEMO.MdiParent = Me
                            InsSbloccoDEMO.Show()
                            InsSbloccoDEMO.Close()

                            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
                            SQL = "SELECT Sblocco FROM DatiSoftware"
                            Dim cmd10 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
                            Dim objReader10 As System.Data.OleDb.OleDbDataReader = cmd10.ExecuteReader()
                            objReader10.Read()
                            Dim CodiceDEMOOK As String = objReader10(0) 'Prendo Sblocco
                            objReader10.Close()

                            ' A matching code marks row ID 0 with Licenza -2 and disables
                            ' ToolStripMenuItem57. A wrong code closes the main form.
                            If CodiceDEMOOK = Code01 Then
                                MsgBox("Codice Corretto." & Chr(13) + "Demo sbloccata!")
                                SQL = "UPDATE DatiSoftware SET Licenza=-2 WHERE ID=0"
                                Dim command1 As New OleDbCommand(SQL, objConnection)
                                Dim updateSblocco = DirectCast(command1.ExecuteScalar(), OleDbDataAdapter)

                                ToolStripMenuItem57.Enabled = False

                            Else
                                MsgBox("Codice Errato")
                                ToolStripMenuItem57.Enabled = True
                                Me.Close()
                            End If
                        Else
                            ' Answering No shows the supplier's number and closes the main form.
                            MsgBox("Per ottenere il codice di accesso," & Chr(13) & "contattare il fornitore" & Chr(13) & "al numero telefonico : " & numtel)
                            Me.Close()
                            Exit Sub
                        End If

                    End If
                End If
            End If

            CodiceHard = Code01

        End If

    End Sub

    ''' <summary>
    ''' Checks the unlock code on its own, without the trial-date logic. Licenza is copied into
    ''' NDEMO for use elsewhere on the form. A match enables ServerClientToolStripMenuItem and goes
    ''' on to the renewal check, while a mismatch disables it and enables ToolStripMenuItem57.
    ''' </summary>
    Public Sub controllaSECliente()
        'controllo stato di validità


        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim SQL As String
        Dim CodiceDEMO As String
        Dim CodiceHard As String
        If objConnection.State = System.Data.ConnectionState.Closed Then
            objConnection.Open()
        End If

        cmd.Connection = objConnection

        SQL = "SELECT Sblocco,Licenza FROM DatiSoftware"
        Dim cmd3 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim objReader3 As System.Data.OleDb.OleDbDataReader = cmd3.ExecuteReader()
        objReader3.Read()
        CodiceDEMO = objReader3(0) 'Prendo Sblocco
        NDEMO = objReader3(1)
        objReader3.Close()

        SQL = "SELECT CodiceHD FROM DatiHardware"
        Dim cmd4 As New System.Data.OleDb.OleDbCommand(SQL, objConnection)
        Dim objReader4 As System.Data.OleDb.OleDbDataReader = cmd4.ExecuteReader()
        objReader4.Read()
        CodiceHard = objReader4(0)
        objReader4.Close()

        Dim Code01 As String

        ' The same digit-and-hyphen replacement as in controlloSecutityDEMO, so both methods
        ' expect the same Sblocco.
        Code01 = CodiceHard

        Code01 = Replace(Code01, "0", codice0A)
        Code01 = Replace(Code01, "1", codice0B)
        Code01 = Replace(Code01, "2", codice0C)
        Code01 = Replace(Code01, "3", codice0D)
        Code01 = Replace(Code01, "4", codice0E)
        Code01 = Replace(Code01, "5", codice0F)
        Code01 = Replace(Code01, "6", codice0G)
        Code01 = Replace(Code01, "7", codice0H)
        Code01 = Replace(Code01, "8", codice0I)
        Code01 = Replace(Code01, "9", codice0L)
        Code01 = Replace(Code01, "-", codice0M)

        ' Unlike controlloSecutityDEMO, this method widens an empty Sblocco to nine zeros, not a
        ' stored "0".
        If CodiceDEMO = "" Then
            CodiceDEMO = "000000000"
        End If

        If Code01 <> CodiceDEMO Then
            ToolStripMenuItem57.Enabled = True
            ServerClientToolStripMenuItem.Enabled = False
        Else
            ToolStripMenuItem57.Enabled = False
            ServerClientToolStripMenuItem.Enabled = True

            controlloRinnovo()
        End If
    End Sub

    ''' <summary>
    ''' Validates the renewal code stored in Statistica against an expiry date and the hardware
    ''' code. Rinnovo is set to True or False, and the working menus are toggled to match. It uses
    ''' its own Jet 4.0 connection to Database.mdb in the startup folder, independent of
    ''' objConnection.
    ''' </summary>
    Public Sub controlloRinnovo()
        Dim conrin As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")
        Dim cmd As New System.Data.OleDb.OleDbCommand
        Dim SQL As String
        Dim CodiceHard As String
        Dim CodiceHardRes As String
        Dim primi As String = ""
        Dim secondi As String = ""
        Dim terzi As String = ""
        Dim anno As String = ""
        Dim Data As Date
        Dim mesi As String = ""
        Dim giorni As String = ""
        Dim codice As String = ""
        Dim somma As Integer
        Dim scadenza As Integer
        Dim dataC As Date
        Dim dataI As Date = Date.Today

        If conrin.State = ConnectionState.Closed Then
            conrin.Open()
        End If


        ' The reference date starts as today. If any operation is dated after today, it is moved
        ' to the latest operation date, so the expiry must also exceed the newest recorded
        ' operation. For example, checking on the 5th with an operation dated the 12th uses the
        ' 12th.
        SQL = "SELECT count(*) FROM Operazioni WHERE Data>?"
        Dim cmd2 As New System.Data.OleDb.OleDbCommand(SQL, conrin)
        cmd2.Parameters.Add("?", OleDbType.Date).Value = dataI
        Dim objReader2 As System.Data.OleDb.OleDbDataReader = cmd2.ExecuteReader()
        objReader2.Read()
        Dim dov As String = objReader2(0)
        objReader2.Close()

        If dov > 0 Then
            SQL = "SELECT MAX(Data) FROM Operazioni"
            Dim cmd3 As New System.Data.OleDb.OleDbCommand(SQL, conrin)
            Dim objReader3 As System.Data.OleDb.OleDbDataReader = cmd3.ExecuteReader()
            objReader3.Read()
            dataI = objReader3(0)
            objReader3.Close()
        End If


        SQL = "SELECT CodiceHD FROM DatiHardware"
        Dim cmd4 As New System.Data.OleDb.OleDbCommand(SQL, conrin)
        Dim objReader4 As System.Data.OleDb.OleDbDataReader = cmd4.ExecuteReader()
        objReader4.Read()
        CodiceHard = objReader4(0)
        objReader4.Close()

        SQL = "SELECT count(*) FROM Statistica"
        Dim cmd5 As New System.Data.OleDb.OleDbCommand(SQL, conrin)
        Dim objReader5 As System.Data.OleDb.OleDbDataReader = cmd5.ExecuteReader()
        objReader5.Read()
        Dim CodiceNR As String = objReader5(0)
        objReader5.Close()

        ' With no Statistica rows the user is asked to enter a validity code, and the working
        ' menus are disabled.
        If CodiceNR > 0 Then

            ' Descending ID makes the first row the most recently stored code. Valore1 needs at
            ' least 24 characters for the indexing below.
            SQL = "SELECT Valore1 FROM Statistica Order by ID DESC"
            Dim cmd1 As New System.Data.OleDb.OleDbCommand(SQL, conrin)
            Dim objReader1 As System.Data.OleDb.OleDbDataReader = cmd1.ExecuteReader()
            objReader1.Read()
            Dim CodiceCL As String = objReader1(0)
            objReader1.Close()

            Dim CodiceCRes As String
            ' Characters 20 to 23 form the hardware part of the code. They are decoded back to
            ' digits and hyphens with codice1A through codice1M, the reverse direction of the
            ' codice0 mapping.
            CodiceCRes = CodiceCL(20) & CodiceCL(21) & CodiceCL(22) & CodiceCL(23)
            CodiceCRes = Replace(CodiceCRes, codice1A, "0")
            CodiceCRes = Replace(CodiceCRes, codice1B, "1")
            CodiceCRes = Replace(CodiceCRes, codice1C, "2")
            CodiceCRes = Replace(CodiceCRes, codice1D, "3")
            CodiceCRes = Replace(CodiceCRes, codice1E, "4")
            CodiceCRes = Replace(CodiceCRes, codice1F, "5")
            CodiceCRes = Replace(CodiceCRes, codice1G, "6")
            CodiceCRes = Replace(CodiceCRes, codice1H, "7")
            CodiceCRes = Replace(CodiceCRes, codice1I, "8")
            CodiceCRes = Replace(CodiceCRes, codice1L, "9")
            CodiceCRes = Replace(CodiceCRes, codice1M, "-")

            ' The first 20 characters are decoded the same way. They carry the expiry date and its
            ' checksum.
            CodiceCL = CodiceCL.Substring(0, 20)

            CodiceCL = Replace(CodiceCL, codice1A, "0")
            CodiceCL = Replace(CodiceCL, codice1B, "1")
            CodiceCL = Replace(CodiceCL, codice1C, "2")
            CodiceCL = Replace(CodiceCL, codice1D, "3")
            CodiceCL = Replace(CodiceCL, codice1E, "4")
            CodiceCL = Replace(CodiceCL, codice1F, "5")
            CodiceCL = Replace(CodiceCL, codice1G, "6")
            CodiceCL = Replace(CodiceCL, codice1H, "7")
            CodiceCL = Replace(CodiceCL, codice1I, "8")
            CodiceCL = Replace(CodiceCL, codice1L, "9")
            CodiceCL = Replace(CodiceCL, codice1M, "-")

            ' The expiry date is assembled from scrambled positions 1, 6, 7, 4, 2, 5, 3 and 8,
            ' giving eight characters in day, month, year order.
            codice = codice & CodiceCL(1)
            codice = codice & CodiceCL(6)
            codice = codice & CodiceCL(7)
            codice = codice & CodiceCL(4)
            codice = codice & CodiceCL(2)
            codice = codice & CodiceCL(5)
            codice = codice & CodiceCL(3)
            codice = codice & CodiceCL(8)
            ' The checksum is the sum of those eight digits. It must equal the two-digit number
            ' formed by position 9 followed by position 0. For example, digits summing to 20
            ' require position 9 to be "2" and position 0 to be "0".
            For i = 0 To 7
                somma = somma + Int(codice(i).ToString)
            Next

            giorni = codice(0) & codice(1)
            mesi = codice(2) & codice(3)
            anno = codice(4) & codice(5) & codice(6) & codice(7)
            ' The "dd/mm/yyyy" string is converted to a Date implicitly, so parsing follows the
            ' current culture's date rules.
            Data = giorni & "/" & mesi & "/" & anno

            primi = primi & CodiceCL(9) & CodiceCL(0)
            scadenza = Int(primi)

            ' All three conditions must hold: the checksum matches, the expiry is later than the
            ' reference date, and the decoded hardware part equals characters 3 and 1 of CodiceHD,
            ' in that order.
            If somma = scadenza And Data > dataI And CodiceCRes = CodiceHard(3) & CodiceHard(1) Then
                Rinnovo = True
                ClientiToolStripMenuItem.Enabled = True
                MerceToolStripMenuItem.Enabled = True
                MagazzinoToolStripMenuItem.Enabled = True
                OrdinazioniToolStripMenuItem.Enabled = True
                FatturazioneToolStripMenuItem1.Enabled = True
                ToolStripMenuItem46.Enabled = True
                ToolStrip1.Enabled = True
                DatiInterniToolStripMenuItem.Enabled = True
                InserisciCodiceValiditàToolStripMenuItem.Visible = True
                ' The countdown is measured from today, not from the reference date. Fewer than 15
                ' days left triggers the warning.
                If DateDiff(DateInterval.Day, Date.Today.Date, Data.Date) < 15 Then
                    MsgBox("Attenzione!!! Questo prodotto si bloccherà tra " & DateDiff(DateInterval.Day, Date.Today.Date, Data.Date).ToString & " giorni", MsgBoxStyle.Information)
                End If
            Else
                ' An invalid or expired code disables the working menus. ToolStripMenuItem54 is
                ' enabled and the code entry item is shown, so a new code can be entered.
                Rinnovo = False
                MsgBox("Codice di Validità scaduto.", MsgBoxStyle.Information)
                ClientiToolStripMenuItem.Enabled = False
                MerceToolStripMenuItem.Enabled = False
                MagazzinoToolStripMenuItem.Enabled = False
                OrdinazioniToolStripMenuItem.Enabled = False
                FatturazioneToolStripMenuItem1.Enabled = False
                ToolStripMenuItem46.Enabled = False
                DatiInterniToolStripMenuItem.Enabled = False
                ToolStrip1.Enabled = False
                ToolStripMenuItem54.Enabled = True
                InserisciCodiceValiditàToolStripMenuItem.Visible = True

            End If
        Else
            Rinnovo = False
            MsgBox("Inserire codice di Validità.", MsgBoxStyle.Information)
            ClientiToolStripMenuItem.Enabled = False
            MerceToolStripMenuItem.Enabled = False
            MagazzinoToolStripMenuItem.Enabled = False
            OrdinazioniToolStripMenuItem.Enabled = False
            FatturazioneToolStripMenuItem1.Enabled = False
            ToolStripMenuItem46.Enabled = False
            DatiInterniToolStripMenuItem.Enabled = False
            ToolStrip1.Enabled = False
            ToolStripMenuItem54.Enabled = True
            InserisciCodiceValiditàToolStripMenuItem.Visible = True

        End If
        ' Only this method's own connection is closed here. The shared objConnection is not
        ' touched.
        If conrin.State = ConnectionState.Open Then
            conrin.Close()
        End If

    End Sub

End Class
