Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Net


Public Class SincronizzaROL
    ''' <summary>
    ''' These connection strings are built from the main form's fields when this form is created, so
    ''' later edits there are not picked up.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim objConnection2 As New MySqlConnection("Data Source=" & Principale.TextBoxDominioMySql.Text & ";Database=" & Principale.TextBoxDataBaseMySql.Text & ";User=" & Principale.TextBoxUserMySql.Text & ";Password=" & Principale.TextBoxPassMySql.Text & ";Connect Timeout=30;")

    Dim StatoInternet As Integer
    Dim Connessione As Boolean
    Dim transazione As MySqlTransaction
    'dicharo le var che vengono settate dal form pricipale
    Dim IDRete As String = Principale.TextBoxROL.Text
    Dim NomeLocale As String = Principale.TextBoxLocal.Text


    <DllImport("wininet.dll")>
    Private Shared Function InternetGetConnectedState(ByRef Description As Integer, ByVal ReservedValue As Integer) As Boolean
    End Function
    Public WithEvents TCP00 As New WebClient

    Private Sub SincronizzaROL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub SincronizzaROL_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        '********************controllo se è state selezionata una rete da cui prendere la merce*************************
        If Principale.TextBoxROL.Text.TrimEnd(" ") <> "" Then
            '***************************************************************************************************************
            sincronizza()
        Else
            MsgBox("Nessuna Rete Selezionata.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

    End Sub

    Private Sub ConnessioneInternet()
        Connessione = InternetGetConnectedState(StatoInternet, 0)
    End Sub
    Private Sub sincronizza()
        'controllo che il backgroundWorker non sia in cosa
        If Not BackgroundWorker1.IsBusy Then
            ConnessioneInternet()
            ' The return value of the call decides whether the machine counts as connected,
            ' whatever the flag combination.
            If Connessione = True Then
                MsgBox("Sincronizzazione Avviata")
                ' The work keeps running after Close below, and DoWork reports the outcome with
                ' its own message boxes; an error that stops it is shown by RunWorkerCompleted.
                Me.BackgroundWorker1.RunWorkerAsync()
                Me.Close()
            Else
                MsgBox("Nessuna connessione Internet!", MsgBoxStyle.Critical)
                Me.Close()
            End If
        Else
            MsgBox("Il processo di Sincronizzaizone è in esecuzione.", MsgBoxStyle.Information)
        End If
      
    End Sub
    Private Sub azzeraOnLine()
        If objConnection2.State = ConnectionState.Closed Then objConnection2.Open()
        Dim comando As Object
        ' The table name cannot be a parameter, so backticks in IDRete are doubled to keep it
        ' inside the quoted identifier.
        comando = "DELETE FROM `TAB" & IDRete.Replace("`", "``") & "` WHERE `NomeLocale`=@NomeLocale"
        Dim AdapterTarget As MySqlDataAdapter
        AdapterTarget = New MySqlDataAdapter(comando, objConnection2)
        Dim esegui As Object
        esegui = New MySqlCommand(comando, objConnection2, transazione)
        esegui.Parameters.AddWithValue("@NomeLocale", NomeLocale)
        esegui.ExecuteScalar()
    End Sub
    ''' <summary>
    ''' Riempie il database MySql con i prodotto di magazzino dell'utente
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RiempiOnLine()
        Dim comando, QTTotale As Object
        ' Holds indices 0 to 500000, so more than 500001 distinct codes makes the fill loop throw.
        Dim CodiciProdotti(500000)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        If objConnection2.State = ConnectionState.Closed Then objConnection2.Open()
        '-----------------------------
        'SELEZIONO TUTTI I CODICI DEL  MAGAZZENO NON RIPETUTI
        '-----------------------------
        comando = "SELECT Count(*) FROM (SELECT distinct(CODICE) FROM Table20)"
        Dim cmd1 As New OleDbCommand(comando, objConnection)
        Dim contenitore As OleDbDataReader
        contenitore = cmd1.ExecuteReader()
        contenitore.Read()
        Dim quantiCodici As Integer
        quantiCodici = contenitore(0)
        contenitore.Close()

        If quantiCodici > 0 Then
            '-----------------------------------------------------
            ' messo questo riempimento array per creare una copia dela tabella che sto leggendo,così non legbbero la tabella Table20
            '----------------------------------------------------------------------------------------------------------
            comando = "SELECT distinct(CODICE) FROM Table20"
            Dim cmd As New OleDbCommand(comando, objConnection)
            Dim contenitore2 As OleDbDataReader
            contenitore2 = cmd.ExecuteReader()
            Dim contcodici As Integer = 0
            While contcodici < quantiCodici 'ciclo dove riempio l'array con codici da elaborare
                contenitore2.Read()
                CodiciProdotti(contcodici) = contenitore2(0)
                contcodici = contcodici + 1
            End While
            contenitore2.Close()

            '-----------------------END COPIA TABELLA----------------------

            contcodici = 0

            While contcodici < quantiCodici
                comando = "SELECT * FROM Table20 WHERE CODICE=?"
                Dim cmd2 As New OleDbCommand(comando, objConnection)
                cmd2.Parameters.AddWithValue("?", CodiciProdotti(contcodici))
                Dim contenitore4 As OleDbDataReader
                contenitore4 = cmd2.ExecuteReader()
                ' Only the first row for a code is read, so with several rows per code the barcode
                ' and description come from whichever row Jet returns first.
                Dim trovato As Boolean = contenitore4.Read()


                comando = "SELECT sum(CampoN1) FROM Table20 WHERE CODICE=?"
                Dim cmd3 As New OleDbCommand(comando, objConnection)
                cmd3.Parameters.AddWithValue("?", CodiciProdotti(contcodici))
                Dim contenitore3 As OleDbDataReader
                contenitore3 = cmd3.ExecuteReader()
                contenitore3.Read()
                ' Adds up every row of the code, e.g. rows of 3, -1 and 5 give 8.
                QTTotale = contenitore3(0) 'QTTotale è la quantita totale di un prodotto a magazzino
                contenitore3.Close()
                cmd3.Dispose()

                Dim CodBar As String = If(trovato, contenitore4(2).ToString, "") 'variabile che memorizza il codice a bare del prosotto a magazzino
                Dim DescProdotto As String = If(trovato, contenitore4(4).ToString, "") 'variabile che memorizza la descrizione del prosotto a magazzino
                contenitore4.Close()
                cmd2.Dispose()
                '----------------------------------------------------------------------------------------


                If trovato AndAlso Not IsDBNull(QTTotale) AndAlso QTTotale <> 0 Then
                    'inserisco nella TAB il nuovo prodotto letto dalla tabella Table20
                    comando = "INSERT INTO `TAB" & IDRete.Replace("`", "``") & "` (`ID`, `Qt`, `CodBar`, `Desc`, `NomeLocale`, `Data`) VALUES "
                    ' Month and day are not zero-padded, so month 3 is written as "-3-".
                    comando = comando & "(NULL,@Qt,@CodBar,@Desc,@NomeLocale,'" & Date.Today.Year.ToString & "-" & Date.Today.Month.ToString & "-" & Date.Today.Day.ToString & "');"
                    Dim AdapterTarget As MySqlDataAdapter
                    AdapterTarget = New MySqlDataAdapter(comando, objConnection2)
                    Dim esegui As Object
                    esegui = New MySqlCommand(comando, objConnection2, transazione)
                    esegui.Parameters.AddWithValue("@Qt", CStr(QTTotale))
                    esegui.Parameters.AddWithValue("@CodBar", CodBar)
                    esegui.Parameters.AddWithValue("@Desc", DescProdotto)
                    esegui.Parameters.AddWithValue("@NomeLocale", NomeLocale)
                    esegui.ExecuteScalar()
                End If
                contcodici = contcodici + 1
            End While
        Else
            ' At this point azzeraOnLine has already run, so this shop ends up with no rows
            ' online.
            MsgBox("Nessuna merce in magazzino.", MsgBoxStyle.Information)
            Exit Sub
        End If
    End Sub


    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' This shop's rows are deleted before the refill inside one transaction, so a failure
        ' inside RiempiOnLine rolls back to the previous online rows.
        Try
            If objConnection2.State = ConnectionState.Closed Then objConnection2.Open()
            transazione = objConnection2.BeginTransaction()
            azzeraOnLine()
            RiempiOnLine()
            transazione.Commit()
            MsgBox("Sincronizzazione Terminata.")
        Catch
            Try
                transazione.Rollback()
            Catch
            End Try
            Throw
        Finally
            objConnection.Close()
            objConnection2.Close()
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Error IsNot Nothing Then
            MsgBox("Errore durante la sincronizzazione: " & e.Error.Message, MsgBoxStyle.Critical)
        End If
    End Sub


End Class
