Imports MySql.Data.MySqlClient
Imports System.Math
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Data.OleDb
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------Magazzino-------------------------------------------
    Private Sub InserisciMagazzinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InserisciMagazzinoToolStripMenuItem.Click
        ' Each Magazzino and DDT handler opens its form only when controlli() returns 0, with this
        ' window as MDI parent; otherwise it shows the database warning, and ReFunControlli is
        ' reset to 0 on both branches.
        If controlli() = 0 Then
            InsMagazzino.MdiParent = Me
            InsMagazzino.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub
    ''' <summary>
    ''' Same check, for the ModMagazzino form.
    ''' </summary>
    Private Sub ModificaMagazzinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaMagazzinoToolStripMenuItem.Click
        If controlli() = 0 Then
            ModMagazzino.MdiParent = Me
            ModMagazzino.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub
    ''' <summary>
    ''' Same check, for the DelMagazzino form.
    ''' </summary>
    Private Sub CancellaMagazzinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancellaMagazzinoToolStripMenuItem.Click
        If controlli() = 0 Then
            DelMagazzino.MdiParent = Me
            DelMagazzino.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub
    ''' <summary>
    ''' Same check, for the InventarioMagazzini form.
    ''' </summary>
    Private Sub InventarioMagazzinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioMagazzinoToolStripMenuItem.Click
        If controlli() = 0 Then
            InventarioMagazzini.MdiParent = Me
            InventarioMagazzini.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub
    ''' <summary>
    ''' From here on, the handlers open the DDT forms under the same check.
    ''' </summary>
    Private Sub EmettiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmettiToolStripMenuItem.Click
        If controlli() = 0 Then
            InsDDT.MdiParent = Me
            InsDDT.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub
    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        If controlli() = 0 Then
            ModDDT.MdiParent = Me
            ModDDT.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub
    Private Sub CancellaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancellaToolStripMenuItem.Click
        If controlli() = 0 Then
            DelDDT.MdiParent = Me
            DelDDT.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub
    ''' <summary>
    ''' Same check, for the VisualDDT list form.
    ''' </summary>
    Private Sub ListaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListaToolStripMenuItem.Click
        If controlli() = 0 Then
            VisualDDT.MdiParent = Me
            VisualDDT.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub
    '------------------------------------------ASSISTENZA REMOTA-----------------------------------------------
    Private Sub AssistenzaRemotaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssistenzaRemotaToolStripMenuItem.Click, ToolStripButton10.Click
        ' This handles both the menu item and the toolbar button. When the program is missing, a
        ' click only downloads it, and a later click finds it and starts it. Windows accepts both
        ' / and \ in a path, so the check and the saved file refer to the same place.
        If Not System.IO.File.Exists(Application.StartupPath & "/TORVALIOAssistenza.exe") Then
            Try
                Cursor.Current = Cursors.WaitCursor
                ' The download runs on the UI thread and blocks until it ends, with the wait
                ' cursor shown in the meantime.
                TCP00.DownloadFile("https://www.vendor.example/public/Software/TORVALIOAssistenza.exe", Application.StartupPath & "\TORVALIOAssistenza.exe")
                Cursor.Current = Cursors.Default
                TCP00.Dispose()
            Catch ex As Exception
                Cursor.Current = Cursors.Default
                Try
                    ' A failed download can leave a partial file; removing it stops the next click
                    ' from treating it as present and launching it. Errors from the delete are
                    ' ignored.
                    File.Delete(Application.StartupPath & "\TORVALIOAssistenza.exe")
                Catch
                End Try
                MsgBox("Impossibile scaricare il programma per l'assistenza remota.", MsgBoxStyle.Exclamation)
            End Try
        Else
            ' The string open is passed to the started program as its command-line argument.
            System.Diagnostics.Process.Start(Application.StartupPath & "/TORVALIOAssistenza.exe", "open")
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            ' The start is logged in the Operazioni table of the database whose path is in
            ' TextBox5, through a connection of its own.
            Dim DB2 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
            If DB2.State = ConnectionState.Closed Then
                DB2.Open()
            End If
            Dim GG As String = TextBox6.Text
            ' Date and time go into the SQL text, the time without zero padding (9:05 becomes
            ' '9:5'). The doubled apostrophe is the SQL escape for the one in l'assistenza, and
            ' the user name from TextBox6 goes in as the parameter.
            Dim sqlString As String = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Avviato il procedimento per l''assistenza remota',?);"
            Dim objCmd = New OleDbCommand(sqlString, DB2)
            objCmd.Parameters.AddWithValue("?", GG)
            objCmd.ExecuteScalar()
            ' Both connections are closed, so on this path objConnection ends closed, while most
            ' loaders below leave it open.
            If objConnection.State = ConnectionState.Open Then
                objConnection.Close()
            End If
            If DB2.State = ConnectionState.Open Then
                DB2.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' At start-up, when the remote-assistance program is missing and the machine is online,
    ''' BackgroundWorker1 fetches it, as AggiornamentoPerAggiornamenti does for the updater.
    ''' </summary>
    Private Sub AssistenzaRemotaCheck()
        If Not System.IO.File.Exists(Application.StartupPath & "/TORVALIOAssistenza.exe") Then
            ConnessioneInternet()
            ' ConnessioneInternet must run first because it sets Connessione and StatoInternet;
            ' only the three state values listed start the download.
            If Connessione = True And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82) Then
                ' Checking IsBusy avoids the InvalidOperationException that RunWorkerAsync throws
                ' when the worker is already running.
                If BackgroundWorker1.IsBusy <> True Then
                    BackgroundWorker1.RunWorkerAsync()
                End If
            End If
        End If
    End Sub

    '-------------------------------------------------------------------------------------------------------
    Private Sub DatiEmailToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatiEmailToolStripMenuItem.Click
        ' Opens DatiMail under the same database check as the other menu handlers.
        If controlli() = 0 Then
            DatiMail.MdiParent = Me
            DatiMail.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub Principale_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' With Resume Next, an error inside any call below, even one raised deep in a loader,
        ' skips to the next call, so one failing step stops neither the rest nor the final
        ' maximize.
        On Error Resume Next
        AssistenzaRemotaCheck()
        ImpostaIva()
        AggiornamentoPerAggiornamenti()
        ControlloAllarm()
        ControlloNumeroV()
        ControlloOnLine()
        ' CercaAGGxAGG may start BackgroundWorker2, which keeps running while the remaining
        ' loaders execute.
        CercaAGGxAGG()
        CercaAGG()
        CaricaDatiBollettini()
        ' CaricaTABPrezzi already calls CaricaTABDU, and it is called again after TabServiziDU, so
        ' the DU boxes end with the values of the last read.
        CaricaTABPrezzi()
        TabServiziDU()
        CaricaTABDU()
        ' CaricaDatiBollettini has just set PrefBoll from DatiBollettiniM; CaricaPrefisso runs
        ' after it, so when DatiBollettini has rows, its prefix is the one left in the box.
        CaricaPrefisso()
        Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Reads the row with ID=0 of OpzioniIva, columns 1 to 4 into IVA1 to IVA4, skipping column 0.
    ''' There is no Try, so if the row is missing, indexing the reader throws and the error goes to
    ''' the caller.
    ''' </summary>
    Private Sub ImpostaIva()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sqlString As String = "SELECT * FROM OpzioniIva WHERE ID=0"
        Dim objCmd = New OleDbCommand(sqlString, objConnection)
        Dim objDataReader As OleDbDataReader
        objDataReader = objCmd.ExecuteReader
        objDataReader.Read()
        IVA1.Text = objDataReader(1).ToString
        IVA2.Text = objDataReader(2).ToString
        IVA3.Text = objDataReader(3).ToString
        IVA4.Text = objDataReader(4).ToString

        objDataReader.Close()
        ' Closing and reopening leaves objConnection open on exit, the same state the other
        ' loaders here leave it in.
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
    End Sub

    Private Sub CercaAGGxAGG()
        Dim TestoMostra As String = "http://www.vendor.example/public/Software/Vagg.txt"
        Dim Tuffcl As New System.Net.WebClient()

        ' Any failure here, such as no network, an empty file or a non-numeric first line, is
        ' swallowed by the empty Catch: nothing is stored and the update menu stays enabled.
        Try

            Dim Versione = System.Text.Encoding.ASCII.GetString(Tuffcl.DownloadData(New System.Uri(TestoMostra)))
            Dim elenco As String = Versione.ToString
            ' Lines are split on CR LF only, and empty entries are dropped, so blank lines before
            ' the number are skipped.
            Dim righe As String() = elenco.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            ' The first line is the latest update number, compared with NumeroVagg; for example, a
            ' file starting with 12 while NumeroVagg is 10 makes 12 the pending number and starts
            ' BackgroundWorker2.
            If NumeroVagg < Int(righe(0).ToString) Then
                ConnessioneInternet()
                ' This check also accepts state 86, which AssistenzaRemotaCheck does not.
                If Connessione = True And (StatoInternet = 81 Or StatoInternet = 18 Or StatoInternet = 82 Or StatoInternet = 86) Then
                    NumeroVaggInAttesa = Int(righe(0).ToString)
                    If BackgroundWorker2.IsBusy <> True Then
                        ' Start the asynchronous operation.
                        BackgroundWorker2.RunWorkerAsync()
                    End If
                Else
                    MsgBox("ATTENZIONE!!!" & vbCr & "Impossibile trovare il file Aggiornamenti" & vbCr & "La funzione Aggiornamento sarà inattiva." & vbCr & vbCr & "Per risolvere il problema collegare i pc ad internet e riavviare il software." & vbCr & "oppure contattare il fornitore al numero 0123/456789", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                    AggiornamentoSoftwareToolStripMenuItem.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' The number read from Vagg.txt is stored only once BackgroundWorker2 has fetched the updater.
    ' BackgroundWorker2_DoWork swallows its errors, and a failed download leaves no file, so the
    ' file is checked too.
    Private NumeroVaggInAttesa As Integer = 0

    Private Sub BackgroundWorker2_AggiornaNumeroV(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        If e.Error Is Nothing AndAlso Not e.Cancelled AndAlso NumeroVaggInAttesa > 0 AndAlso File.Exists(Application.StartupPath & "\TORVALIOAggiornamenti.exe") Then
            MODVaggDB(NumeroVaggInAttesa)
            ' Clearing the pending number means a later completion of the same worker cannot write
            ' it a second time.
            NumeroVaggInAttesa = 0
        End If
    End Sub

    ''' <summary>
    ''' Writes the new update number into row ID=1 of AggiornamentiV. Being an Integer, the value
    ''' can only put digits and a minus sign into the SQL text. Any error is swallowed, and a
    ''' missing row simply updates nothing.
    ''' </summary>
    Private Sub MODVaggDB(NewNumV As Integer)

        Try
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim sqlString As Object = "UPDATE AggiornamentiV SET Numero=" & NewNumV & " WHERE ID=1"
            Dim objCmd = New OleDbCommand(sqlString, objConnection)
            objCmd.ExecuteScalar()
            If objConnection.State = ConnectionState.Open Then
                objConnection.Close()
            End If
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the bulletin prefix. With no DatiBollettini rows PrefBoll is left untouched, with one
    ''' row it takes that row, and with more it takes the highest ID; for example, IDs 1, 2 and 5
    ''' give the prefix of row 5.
    ''' </summary>
    Private Sub CaricaPrefisso()
        Dim valore As Integer
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Try
            Dim sqlString As String = "SELECT count(*) FROM DatiBollettini"
            Dim objCmd = New OleDbCommand(sqlString, objConnection)
            Dim objDataReader As OleDbDataReader
            objDataReader = objCmd.ExecuteReader
            objDataReader.Read()
            valore = objDataReader(0)
            objDataReader.Close()
            If valore <> 0 Then
                If valore = 1 Then
                    sqlString = "SELECT PrefissoCausale FROM DatiBollettini"
                    Dim objCmd1 = New OleDbCommand(sqlString, objConnection)
                    Dim objDataReader1 As OleDbDataReader
                    objDataReader1 = objCmd1.ExecuteReader
                    objDataReader1.Read()
                    ' Apostrophes are doubled in the text shown, so a prefix a'b appears in the
                    ' box as a''b.
                    PrefBoll.Text = objDataReader1(0).ToString.Replace("'", "''")
                    objDataReader1.Close()
                Else
                    sqlString = "SELECT PrefissoCausale FROM DatiBollettini ORDER BY ID DESC"
                    Dim objCmd11 = New OleDbCommand(sqlString, objConnection)
                    Dim objDataReader11 As OleDbDataReader
                    objDataReader11 = objCmd11.ExecuteReader
                    objDataReader11.Read()
                    PrefBoll.Text = objDataReader11(0).ToString.Replace("'", "''")
                    objDataReader11.Close()
                End If
            End If

        Catch ex As Exception
            ' Inside Catch, Err carries the exception's number and text; the message and the
            ' Error.log line follow the same format as in SalvaSfondo.
            If Err.Number <> 0 Then
                MsgBox("Unexpected error" + Str(Err.Number) + " in Form " + Me.Name.ToString + vbNewLine + "Contattare il Fornitore del Software per segnalare l'errore.")
                Dim logMessage As String = System.DateTime.Now.Day.ToString + "/" + System.DateTime.Now.Month.ToString + "/" + System.DateTime.Now.Year.ToString + " Ora:" & System.DateTime.Now.Hour & ":" & System.DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - " & "Descrizione Tecnica: " & Err.Description & vbCrLf
                File.AppendAllText(Application.StartupPath & "\Error.log", logMessage)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Loads the four price tables one after another, each into its own group of boxes.
    ''' </summary>
    Private Sub CaricaTABPrezzi()
        CaricaTABDU()
        CaricaTABBIO()
        CaricaTABINT()
        CaricaTABIC()
    End Sub
    ''' <summary>
    ''' Reads the first ten rows of TabPrezziIndennitàCompensativa in the order the reader returns
    ''' them, since there is no ORDER BY, with columns 1 to 3 going into the ICDA, ICA and ICCosto
    ''' boxes numbered 1 to 10. Extra rows are ignored. With fewer than ten, the first failed Read
    ''' makes the next access throw to the caller, and the boxes already filled stay filled.
    ''' </summary>
    Sub CaricaTABIC()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sqlString As Object = "SELECT * FROM TabPrezziIndennitàCompensativa"
        Dim objCmd = New OleDbCommand(sqlString, objConnection)
        Dim objDataReader As OleDbDataReader
        objDataReader = objCmd.ExecuteReader
        objDataReader.Read()
        ' Each field is converted to text implicitly, so a NULL value throws here.
        ICDA1.Text = objDataReader(1)
        ICA1.Text = objDataReader(2)
        ICCosto1.Text = objDataReader(3)
        objDataReader.Read()
        ICDA2.Text = objDataReader(1)
        ICA2.Text = objDataReader(2)
        ICCosto2.Text = objDataReader(3)
        objDataReader.Read()
        ICDA3.Text = objDataReader(1)
        ICA3.Text = objDataReader(2)
        ICCosto3.Text = objDataReader(3)
        objDataReader.Read()
        ICDA4.Text = objDataReader(1)
        ICA4.Text = objDataReader(2)
        ICCosto4.Text = objDataReader(3)
        objDataReader.Read()
        ICDA5.Text = objDataReader(1)
        ICA5.Text = objDataReader(2)
        ICCosto5.Text = objDataReader(3)
        objDataReader.Read()
        ICDA6.Text = objDataReader(1)
        ICA6.Text = objDataReader(2)
        ICCosto6.Text = objDataReader(3)
        objDataReader.Read()
        ICDA7.Text = objDataReader(1)
        ICA7.Text = objDataReader(2)
        ICCosto7.Text = objDataReader(3)
        objDataReader.Read()
        ICDA8.Text = objDataReader(1)
        ICA8.Text = objDataReader(2)
        ICCosto8.Text = objDataReader(3)
        objDataReader.Read()
        ICDA9.Text = objDataReader(1)
        ICA9.Text = objDataReader(2)
        ICCosto9.Text = objDataReader(3)
        objDataReader.Read()
        ICDA10.Text = objDataReader(1)
        ICA10.Text = objDataReader(2)
        ICCosto10.Text = objDataReader(3)
        objDataReader.Close()
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
    End Sub
    ''' <summary>
    ''' Only the first row of TabPrezziIntegrato is read: column 1 into INTAnalisi and column 2 into
    ''' INTHa.
    ''' </summary>
    Sub CaricaTABINT()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sqlString As Object = "SELECT * FROM TabPrezziIntegrato"
        Dim objCmd = New OleDbCommand(sqlString, objConnection)
        Dim objDataReader As OleDbDataReader
        objDataReader = objCmd.ExecuteReader
        objDataReader.Read()
        INTAnalisi.Text = objDataReader(1)
        INTHa.Text = objDataReader(2)
        objDataReader.Close()
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
    End Sub
    ''' <summary>
    ''' Same ten-row layout as CaricaTABIC, read from TabPrezziBiologico into the BIO boxes.
    ''' </summary>
    Sub CaricaTABBIO()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sqlString As Object = "SELECT * FROM TabPrezziBiologico"
        Dim objCmd = New OleDbCommand(sqlString, objConnection)
        Dim objDataReader As OleDbDataReader
        objDataReader = objCmd.ExecuteReader
        objDataReader.Read()
        BIODA1.Text = objDataReader(1)
        BIOA1.Text = objDataReader(2)
        BIOCosto1.Text = objDataReader(3)
        objDataReader.Read()
        BIODA2.Text = objDataReader(1)
        BIOA2.Text = objDataReader(2)
        BIOCosto2.Text = objDataReader(3)
        objDataReader.Read()
        BIODA3.Text = objDataReader(1)
        BIOA3.Text = objDataReader(2)
        BIOCosto3.Text = objDataReader(3)
        objDataReader.Read()
        BIODA4.Text = objDataReader(1)
        BIOA4.Text = objDataReader(2)
        BIOCosto4.Text = objDataReader(3)
        objDataReader.Read()
        BIODA5.Text = objDataReader(1)
        BIOA5.Text = objDataReader(2)
        BIOCosto5.Text = objDataReader(3)
        objDataReader.Read()
        BIODA6.Text = objDataReader(1)
        BIOA6.Text = objDataReader(2)
        BIOCosto6.Text = objDataReader(3)
        objDataReader.Read()
        BIODA7.Text = objDataReader(1)
        BIOA7.Text = objDataReader(2)
        BIOCosto7.Text = objDataReader(3)
        objDataReader.Read()
        BIODA8.Text = objDataReader(1)
        BIOA8.Text = objDataReader(2)
        BIOCosto8.Text = objDataReader(3)
        objDataReader.Read()
        BIODA9.Text = objDataReader(1)
        BIOA9.Text = objDataReader(2)
        BIOCosto9.Text = objDataReader(3)
        objDataReader.Read()
        BIODA10.Text = objDataReader(1)
        BIOA10.Text = objDataReader(2)
        BIOCosto10.Text = objDataReader(3)
        objDataReader.Close()
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other loaders, TabPrezziDomandaUnica is read from the database at the path in
    ''' TextBox5, through its own connection. Each of the first ten rows fills four boxes from
    ''' columns 1 to 4, under the same row-count and NULL rules as CaricaTABIC.
    ''' </summary>
    Sub CaricaTABDU()
        Dim DB2 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox5.Text & ";Persist Security Info=False")
        If DB2.State = ConnectionState.Closed Then
            DB2.Open()
        End If
        Dim sqlString As Object = "SELECT * FROM TabPrezziDomandaUnica"
        Dim objCmd = New OleDbCommand(sqlString, DB2)
        Dim objDataReader As OleDbDataReader
        objDataReader = objCmd.ExecuteReader
        objDataReader.Read()
        DUDa1.Text = objDataReader(1)
        DUA1.Text = objDataReader(2)
        DUBase1.Text = objDataReader(3)
        DUx100_1.Text = objDataReader(4)
        objDataReader.Read()
        DUDa2.Text = objDataReader(1)
        DUA2.Text = objDataReader(2)
        DUBase2.Text = objDataReader(3)
        DUx100_2.Text = objDataReader(4)
        objDataReader.Read()
        DUDa3.Text = objDataReader(1)
        DUA3.Text = objDataReader(2)
        DUBase3.Text = objDataReader(3)
        DUx100_3.Text = objDataReader(4)
        objDataReader.Read()
        DUDa4.Text = objDataReader(1)
        DUA4.Text = objDataReader(2)
        DUBase4.Text = objDataReader(3)
        DUx100_4.Text = objDataReader(4)
        objDataReader.Read()
        DUDa5.Text = objDataReader(1)
        DUA5.Text = objDataReader(2)
        DUBase5.Text = objDataReader(3)
        DUx100_5.Text = objDataReader(4)
        objDataReader.Read()
        DUDa6.Text = objDataReader(1)
        DUA6.Text = objDataReader(2)
        DUBase6.Text = objDataReader(3)
        DUx100_6.Text = objDataReader(4)
        objDataReader.Read()
        DUDa7.Text = objDataReader(1)
        DUA7.Text = objDataReader(2)
        DUBase7.Text = objDataReader(3)
        DUx100_7.Text = objDataReader(4)
        objDataReader.Read()
        DUDa8.Text = objDataReader(1)
        DUA8.Text = objDataReader(2)
        DUBase8.Text = objDataReader(3)
        DUx100_8.Text = objDataReader(4)
        objDataReader.Read()
        DUDa9.Text = objDataReader(1)
        DUA9.Text = objDataReader(2)
        DUBase9.Text = objDataReader(3)
        DUx100_9.Text = objDataReader(4)
        objDataReader.Read()
        DUDa10.Text = objDataReader(1)
        DUA10.Text = objDataReader(2)
        DUBase10.Text = objDataReader(3)
        DUx100_10.Text = objDataReader(4)
        objDataReader.Close()
        If DB2.State = ConnectionState.Open Then
            DB2.Close()
        End If
    End Sub

    ''' <summary>
    ''' Takes the first row of DatiBollettiniM: column 3 into PrefBoll, 1 into TextBoxBolInt, 2 into
    ''' TextBoxBollCC and 4 into TextBoxBollIBAN.
    ''' </summary>
    Private Sub CaricaDatiBollettini()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Try
            Dim sqlString As Object = "SELECT * FROM DatiBollettiniM"
            Dim objCmd = New OleDbCommand(sqlString, objConnection)
            Dim objDataReader As OleDbDataReader
            objDataReader = objCmd.ExecuteReader
            objDataReader.Read()
            PrefBoll.Text = objDataReader(3).ToString.Replace("'", "'")
            TextBoxBolInt.Text = objDataReader(1).ToString.Replace("''", "''")
            ' Apostrophes in the CC and IBAN values are doubled in the boxes, as CaricaPrefisso
            ' does for the prefix.
            TextBoxBollCC.Text = objDataReader(2).ToString.Replace("'", "''")
            TextBoxBollIBAN.Text = objDataReader(4).ToString.Replace("'", "''")
            objDataReader.Close()
        Catch ex As Exception
            ' On any error only PrefBoll is cleared; with an empty table the other three boxes
            ' keep their old text.
            PrefBoll.Text = ""
        End Try


        ' The close and reopen sit outside the Try, so the connection is left open whether or not
        ' the read failed.
        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

    End Sub
End Class
