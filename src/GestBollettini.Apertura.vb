' Loads the form's lookup data when the form opens and tidies up when it closes. On Shown it sets
' the year spinners to the current year, then fills the client and service combo boxes from OleDb
' queries on the shared objConnection. Each row's ID goes into CLIENTE or SERVIZI at the same
' index as its combo item, so a selected index maps straight to a record ID. The Numero* helpers
' each return a row count for one table. Closing is refused while BackgroundWorker1 is busy;
' otherwise the print objects are disposed, the related forms are closed and sbloccaB runs.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class GestBollettini
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control fields declared WithEvents so the Handles clauses elsewhere in the class can bind to
    ''' their events.
    ''' </summary>
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar4 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ' Variabile per la connessione a Database

    Public Function NumeroAgenti()
        ' Returns the row count of Dipendenti; with no As clause the function returns Object,
        ' holding the Integer. The shared connection is opened only if it is Closed and is left
        ' open afterwards.
        Dim ris As Integer = 0

        'Apre la connessione
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Count(*) always yields exactly one row, so a single Read is enough.
        Dim strsql As Object = "SELECT Count(*) FROM Dipendenti"
        Dim cme As New OleDbCommand(strsql, objConnection)
        Dim dtr As OleDbDataReader = cme.ExecuteReader()
        dtr.Read()
        ris = dtr(0)
        ' The reader must be closed before another command runs on the same OleDb connection,
        ' which allows only one open reader at a time.
        dtr.Close()

        Return ris
    End Function

    ''' <summary>
    ''' Cancelling the close while the worker runs keeps the form and its controls alive until
    ''' bollettini generation ends.
    ''' </summary>
    Private Sub GestBollettini_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If BackgroundWorker1.IsBusy Then
            MsgBox("Attendere la fine della generazione bollettini!", MsgBoxStyle.Exclamation)
            e.Cancel = True
        Else
            PrintDocument1.Dispose()
            PrintDocument2.Dispose()
            PrintPreviewDialog1.Dispose()
            ' The related forms are closed only if they are currently shown.
            If SistemaPagamentoBollettini.Visible Then SistemaPagamentoBollettini.Close()
            If GestVersamenti.Visible Then GestVersamenti.Close()
            sbloccaB()
        End If
    End Sub

    Private Sub GestBollettini_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Load fires before Shown, so FixDB runs before any of the combo and list queries in
        ' GestBollettini_Shown.
        FixDB()
    End Sub

    ''' <summary>
    ''' Same pattern as NumeroAgenti, counting rows in Anagrafica.
    ''' </summary>
    Public Function NumeroClienti()
        Dim ris As Integer = 0

        'Apre la connessione
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim strsql As Object = "SELECT Count(*) FROM Anagrafica"
        Dim cme As New OleDbCommand(strsql, objConnection)
        Dim dtr As OleDbDataReader = cme.ExecuteReader()
        dtr.Read()
        ris = dtr(0)
        dtr.Close()

        Return ris
    End Function

    ''' <summary>
    ''' Same pattern as NumeroAgenti, counting rows in Servizi.
    ''' </summary>
    Public Function NumeroServizi()
        Dim ris As Integer = 0

        'Apre la connessione
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim strsql As Object = "SELECT Count(*) FROM Servizi"
        Dim cme As New OleDbCommand(strsql, objConnection)
        Dim dtr As OleDbDataReader = cme.ExecuteReader()
        dtr.Read()
        ris = dtr(0)
        dtr.Close()

        Return ris
    End Function

    ''' <summary>
    ''' Counts clients first, then reads exactly that many rows, so combo item i and CLIENTE(i)
    ''' describe the same record. With 3 clients, items 0 to 2 pair with CLIENTE(0) to CLIENTE(2).
    ''' With zero clients the combo stays empty and CLIENTE is left as it was.
    ''' </summary>
    Private Sub riempicomboclienti()
        ' Any runtime error jumps to errore. The label is also reached on success, and there
        ' Err.Number is 0, so the handler does nothing.
        On Error GoTo errore
        ComboBox2.Items.Clear()
        Dim NumClienti As Integer = 0
        Dim dtrF As OleDbDataReader = Nothing
        'Apre la connessione
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim strsql As Object = "SELECT count(*) FROM Anagrafica"
        Dim cme As New OleDbCommand(strsql, objConnection)
        Dim dtr As OleDbDataReader = cme.ExecuteReader()
        dtr.Read()
        NumClienti = dtr(0)
        dtr.Close()
        If NumClienti > 0 Then
            strsql = "SELECT ID,RagioneSociale,Cognome,Nome,CodiceFiscale,piva FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome"
            Dim cm As New OleDbCommand(strsql, objConnection)
            dtrF = cm.ExecuteReader()
            ' The loop trusts the earlier count rather than the return value of Read; if fewer
            ' rows come back, accessing a field raises an error that lands in the handler.
            For i As Integer = 0 To NumClienti - 1
                dtrF.Read()
                ' A company is shown as "RagioneSociale (Cognome Nome) (piva)", and a person
                ' without one as "Cognome Nome (CodiceFiscale)".
                If dtrF(1).ToString <> "" Then
                    ComboBox2.Items.Add(dtrF(1) & " (" & dtrF(2) & " " & dtrF(3) & ")" & " (" & dtrF(5) & ")")
                Else
                    ComboBox2.Items.Add(dtrF(2) & " " & dtrF(3) & " (" & dtrF(4) & ")")
                End If
                CLIENTE(i) = dtrF(0)
            Next
            dtrF.Close()
        End If
errore:
        If Err.Number Then
            ' Closing any reader left open frees the shared connection for later queries.
            If dtrF IsNot Nothing AndAlso Not dtrF.IsClosed Then dtrF.Close()
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString() & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim oggi As Date = Date.Now
            ' Appends one line to Error.log in the startup folder. Fields are not zero-padded, so
            ' 5 March at 9:05 is written as 5/3/… Ora:9:5.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", oggi.Day.ToString & "/" & oggi.Month.ToString & "/" & oggi.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors riempicomboclienti for services: items read "Descrizione (Codice)", sorted by
    ''' description, with each ID stored in SERVIZI at the matching index.
    ''' </summary>
    Private Sub riempicomboservizi()
        On Error GoTo errore
        ComboBox1.Items.Clear()
        Dim NumServizi As Integer = 0
        Dim dtrF As OleDbDataReader = Nothing
        'Apre la connessione
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim strsql As Object = "SELECT count(*) FROM Servizi"
        Dim cme As New OleDbCommand(strsql, objConnection)
        Dim dtr As OleDbDataReader = cme.ExecuteReader()
        dtr.Read()
        NumServizi = dtr(0)
        dtr.Close()
        If NumServizi > 0 Then
            strsql = "SELECT ID,Codice,Descrizione FROM Servizi ORDER BY Descrizione"
            Dim cm As New OleDbCommand(strsql, objConnection)
            dtrF = cm.ExecuteReader()
            For i As Integer = 0 To NumServizi - 1
                dtrF.Read()
                ComboBox1.Items.Add(dtrF(2) & " (" & dtrF(1) & ")")
                SERVIZI(i) = dtrF(0)
            Next
            dtrF.Close()
        End If
errore:
        If Err.Number Then
            If dtrF IsNot Nothing AndAlso Not dtrF.IsClosed Then dtrF.Close()
            MsgBox("Unexpected error" & Str$(Err.Number) & " in Form " & Me.Name.ToString() & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            Dim oggi As Date = Date.Now
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", oggi.Day.ToString & "/" & oggi.Month.ToString & "/" & oggi.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Empties the bollettini grid; only its rows are removed, so the columns stay defined.
    ''' </summary>
    Private Sub clearlistabollettini()
        DataGridView6.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Empties the services grid, keeping its columns.
    ''' </summary>
    Private Sub clearlistaservizi()
        DataGridView1.Rows.Clear()
    End Sub


    ''' <summary>
    ''' Setting Value outside a NumericUpDown's Minimum–Maximum range throws, so each spinner's
    ''' range must include the current year. The combos are then filled one after another on the
    ''' same shared connection, and the bollettini list is loaded last.
    ''' </summary>
    Private Sub GestBollettini_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        NumericUpDown1.Value = Date.Now.Year
        NumericUpDown4.Value = Date.Now.Year
        NumericUpDown5.Value = Date.Now.Year
        NumericUpDown2.Value = Date.Now.Year
        riempicomboclienti()
        riempicomboagenti()
        riempicomboservizi()
        riempicomboIntestazioni()
        caricaRincaro()
        ControlloModuloSMS()
        CaricaIBAN()
        riempilistabollettini()
    End Sub
End Class
