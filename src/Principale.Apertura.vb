' Runs the main form's start-up and close work against the Access file Database.mdb in the program
' folder. Load first fills settings fields and the background, then runs the database, licence and
' user checks, and last loads the options that decide the birthday reminder. VaggDB and
' assegnaDatiHardware share the form-level objConnection, opening it when closed and leaving it
' open. ControlloSfondo and CaricaOpzioni each open and close a connection of their own, so they
' do not depend on that state.
Imports System.Data.OleDb
Imports System.Media
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    Public WithEvents PrefBoll As System.Windows.Forms.TextBox
    Public WithEvents TextBoxBolInt As System.Windows.Forms.TextBox
    Public WithEvents TextBoxBollCC As System.Windows.Forms.TextBox
    Public WithEvents TextBoxBollIBAN As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Runs on every close request of the main form; e is not inspected, so the close reason makes
    ''' no difference.
    ''' </summary>
    Private Sub Principale_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        GestBollettini.sbloccaB()

    End Sub

    Private Sub Principale_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        ControlloMySql()
        ControlloSfondo()

        TextBox2.Text = numcell.ToString
        TextBox3.Text = numtel.ToString
        ' CaricaOpzioni builds its connection string from this text box, so the path must be set
        ' here before it runs.
        TextBox5.Text = Application.StartupPath & "\Database.mdb"

        AggiornaDB()
        controlloCLIENT()
        AggiornaDB()

        ' Holds 0 whenever the update number cannot be read, as VaggDB returns 0 on any failure.
        NumeroVagg = VaggDB()

        controlloRicevutaFiscale()
        controlloMODULI()

        ' ControlloSfondo has already run by this point; with no database it falls back to the
        ' default image instead of failing.
        If IO.File.Exists(Application.StartupPath & "\Database.mdb") = False Then
            MsgBox("Nessun Database rilevato! Per procedere importare un Database adeguato.", MsgBoxStyle.Information)
            DatiInterniToolStripMenuItem.Enabled = True
            DatiInterniToolStripMenuItem1.Enabled = False
            EsportaToolStripMenuItem.Enabled = False
            ' The checks in the Else branch are skipped, but CaricaOpzioni below still runs; its
            ' connection fails and the error is swallowed, so the option boxes keep their previous
            ' text.
            IMPORT1 = 1

        Else

            ControlloDB()

            assegnaDatiHardware()

            controlloSecutityDEMO()
            controllaSECliente()


            ' When Rinnovo is False, or a hardware or date check has set ReFunControlli, the load
            ' stops here. The user check, the PC date check, the options and the birthday reminder
            ' are all skipped, so only the menus those checks left on stay usable.
            If Rinnovo = False Or ReFunControlli = 1 Then
                Exit Sub
            End If

            ControlloUtenti()
            If PRIMO = 0 Then controllodataPC()

        End If


        ' Reached when the file is missing, or when the checks above did not stop the load.
        CaricaOpzioni()

            ' The reminder needs both the Clients menu left enabled by the earlier checks and the
            ' stored option to be exactly "SI".
            If ClientiToolStripMenuItem.Enabled = True And TextOpzioneCompleanni.Text = "SI" Then
                compleanni()
                TextCompleanni.Text = "1"
            End If


    End Sub

    ''' <summary>
    ''' The online invoices (Fatture On Line, TextBoxFOL) stay off unless the MySQL server that
    ''' InsFattura, DelFattura and VisualFattura connect to has been given in the settings
    ''' (Principale.exe.config).
    ''' </summary>
    Private Sub ControlloMySql()
        TextBoxDominioFatture.Text = My.Settings.DominioFatture
        TextBoxDataBaseFatture.Text = My.Settings.DataBaseFatture
        TextBoxUserFatture.Text = My.Settings.UserFatture
        TextBoxPassFatture.Text = My.Settings.PassFatture
        TextBoxCircuitoFatture.Text = My.Settings.CircuitoFatture
        TextBoxNMaxFatture.Text = My.Settings.NMaxFatture
        TextBoxNegozioFatture.Text = My.Settings.NegozioFatture
        ' Only domain, database and user must be present; the password, circuit, maximum and shop
        ' values are not checked. Example: domain and database filled but user empty gives 0, so
        ' TextBoxFOL shows "0".
        If TextBoxDominioFatture.Text = "" Or TextBoxDataBaseFatture.Text = "" Or TextBoxUserFatture.Text = "" Then
            controlloMySqlN = 0
        Else
            controlloMySqlN = 1
        End If
        TextBoxFOL.Text = controlloMySqlN.ToString
    End Sub

    ''' <summary>
    ''' Puts the background chosen in Opzioni › Sfondo behind the MDI area: the image file named
    ''' by the row 'Sfondo' of TORVALIOOpzioni in the Database.mdb of the program folder, or the
    ''' default image ("Img Sfondo" in ArcImg) when the row is empty, missing or its file is gone.
    ''' </summary>
    Private Sub ControlloSfondo()
        Dim Percorso As String = ""
        Dim conSfondo As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")
        Try
            If conSfondo.State = ConnectionState.Closed Then conSfondo.Open()
            Dim cmd As New OleDbCommand("SELECT Stato1 FROM TORVALIOOpzioni WHERE Descrizione=?", conSfondo)
            cmd.Parameters.AddWithValue("?", "Sfondo")
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            ' With no matching row, Read returns False and Percorso stays empty, which leads to
            ' the default image.
            If dr.Read() Then Percorso = dr(0).ToString
            dr.Close()
        Catch ex As Exception
            Percorso = ""
        End Try
        If conSfondo.State = ConnectionState.Open Then conSfondo.Close()
        Try
            ' And evaluates both sides, but IO.File.Exists of an empty string is False anyway, so
            ' an empty path always gets the default.
            If Percorso <> "" And IO.File.Exists(Percorso) Then
                ' Image.FromFile keeps the file open while the image is in use; a file that exists
                ' but is not a valid image throws here and the Catch leaves no background at all.
                Me.BackgroundImage = Image.FromFile(Percorso)
            Else
                Me.BackgroundImage = ArcImg.PictureBox8.Image
            End If
        Catch ex As Exception
            Me.BackgroundImage = Nothing
        End Try
    End Sub

    Private Sub ControlloDB()
        ' Any error jumps to L0; normal completion also falls through to L0 with Err.Number at 0,
        ' so nothing is shown or logged.
        On Error GoTo L0
        If IO.File.Exists(Application.StartupPath & "\Database.mdb") = False Then
            MsgBox("ERRORE 5059" & Chr(13) & "Contattare il fornitore al numero : " & numtel & Chr(13) & "per richiedere assistenza tecnica.")
            Me.Close()
        Else
            DatiInterniToolStripMenuItem1.Enabled = True
            EsportaToolStripMenuItem.Enabled = True
            ' Clears attributes such as read-only so Jet can write to the file.
            IO.File.SetAttributes(Application.StartupPath & "\Database.mdb", IO.FileAttributes.Normal)
        End If
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    ''' <summary>
    ''' Stores the serial of the C: volume as DatiHardware.CodiceHD (row ID 0), the value
    ''' controlloSecutityDEMO compares with DatiSoftware.CodiceHD.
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
        Drive = "C:\"
        RetValue = GetVolumeInformation(Drive, SN, 255, SFSN, SNV, FSF, FSN, 255)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        sql = "SELECT count(*) FROM DatiHardware"
        Dim dbcmd As New OleDbCommand(sql, objConnection)
        Dim datareader As OleDbDataReader = dbcmd.ExecuteReader
        datareader.Read()
        ID = CInt(datareader(0))
        datareader.Close()
        ' The row count picks insert or update, so the serial is always kept in the single row ID
        ' 0.
        If ID = 0 Then
            sql = "INSERT INTO DatiHardware (ID,CodiceHD) VALUES (0,?)"
        Else
            sql = "UPDATE DatiHardware SET CodiceHD=? WHERE ID = 0"
        End If
        Dim sqlcmd As New OleDbCommand(sql, objConnection)
        ' SFSN is an Integer, so the stored text is its signed decimal form. A serial above
        ' 2147483647 is stored with a minus sign.
        sqlcmd.Parameters.AddWithValue("?", CStr(SFSN))
        Dim sqlesegui As OleDbDataAdapter = sqlcmd.ExecuteScalar
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCr & vbLf)
        End If
    End Sub

    Public Function VaggDB() As Integer
        Dim strvagg
        Try
            'APRO CONNESSIONE
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            ' Only row ID 1 is read. A missing row makes objReader(0) throw after Read returns
            ' False, and the Catch then yields 0.
            strvagg = "SELECT Numero FROM AggiornamentiV WHERE ID=1"
            Dim objCommand As New OleDbCommand(strvagg, objConnection)
            Using objReader As OleDbDataReader = objCommand.ExecuteReader()
                objReader.Read()
                Dim Prima As String
                ' The value goes through String to the Integer result by implicit conversion. A
                ' non-numeric value throws and also gives 0.
                Prima = objReader(0)
                VaggDB = Prima
            End Using


        Catch ex As Exception
            VaggDB = 0

        End Try

    End Function

    Private Sub CaricaOpzioni()
        ' This local connection shadows the form-level objConnection, so the shared one is neither
        ' opened nor closed here.
        Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        Try
            Dim SSQL As String
            Dim Prima As String
            'APRO CONNESSIONE

            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            SSQL = "SELECT Stato1 FROM TORVALIOOpzioni WHERE Descrizione='AvvisoCompleanni'"
            Dim objCommand As New OleDbCommand(SSQL, objConnection)
            Dim objReader As OleDbDataReader = objCommand.ExecuteReader()
            objReader.Read()
            ' If the AvvisoCompleanni row is missing, this throws and AutoSaveDB is never read
            ' either, because both reads share one Try.
            Prima = objReader(0)
            objReader.Close()

            TextOpzioneCompleanni.Text = Prima


            SSQL = "SELECT Stato1 FROM TORVALIOOpzioni WHERE Descrizione='AutoSaveDB'"
            Dim objCommand2 As New OleDbCommand(SSQL, objConnection)
            Dim objReader2 As OleDbDataReader = objCommand2.ExecuteReader()
            objReader2.Read()
            Prima = objReader2(0)
            objReader2.Close()

            TextAutoSaveDB.Text = Prima

        Catch ex As Exception
        Finally
            ' Dispose closes the connection whether the reads succeeded or not. Errors are
            ' ignored, leaving the earlier text in both boxes.
            objConnection.Dispose()
        End Try
    End Sub


End Class
