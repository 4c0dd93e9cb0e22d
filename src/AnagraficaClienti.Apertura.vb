' Builds the client registry form when it is first shown and handles its comparison, SMS and
' activation buttons. The Shown handler sets the year pickers, decides which buttons and panels
' are visible, then calls the fill routines for codes, services, mandates and CAA, which fill
' combos and grids from the shared objConnection. Most database routines count the rows of a table
' first and then read exactly that many records, so they rely on the table not changing between
' the two queries. The comparison routine reads an external Access file and matches it against
' Anagrafica by tax code or VAT number, colouring rows by unpaid slips. CheckBox9 and CheckBox10
' only store SQL filter fragments in fields for other queries to use.
Imports System
Imports System.Runtime.CompilerServices
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.Data.OleDb
Imports Microsoft.Office.Interop


Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form


    Private Sub AnagraficaClienti_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown

        ' Most year pickers default to the current year, but NumericUpDown6 and NumericUpDown13
        ' default to the previous one, so those pairs open on a one-year span.
        NumericUpDown1.Value = DateTime.Today.Year
        NumericUpDown2.Value = DateTime.Today.Year
        NumericUpDown6.Value = DateTime.Today.AddYears(-1).Year
        NumericUpDown7.Value = DateTime.Today.Year
        NumericUpDown10.Value = DateTime.Today.Year
        NumericUpDown11.Value = DateTime.Today.Year
        NumericUpDown12.Value = DateTime.Today.Year
        NumericUpDown13.Value = DateTime.Today.Year - 1
        NumericUpDown14.Value = DateTime.Today.Year

        ' ControlloIMP and ControlloModuloSMS only read state and set button visibility or
        ' enabling. They run before the fill routines and do not depend on them.
        ControlloIMP()

        Button8.Visible = False

        ControlloModuloSMS()

        ' Vellavio sets Panel1 from the serial text alone, and the If below then overwrites that
        ' value.
        Vellavio()
        ' This If sets Panel1 in every case, so it decides the final visibility after Vellavio.
        If FeliceVellavio() Or Principale.SERIALC.Text = "-1801551693" Or Principale.SERIALC.Text = "543888983" Then
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If



        ' The four fill routines each open objConnection if it is closed. Only riempiServiziIporto
        ' closes it again, and it runs last.
        RiempiComboCodici()

        RiempiServizi()

        InizializzaMandati()

        RiempiCAA()

        ' Moves columns 13, 12 and 15 to display positions 8, 9 and 1. Only the on-screen order
        ' changes, so code that reads cells by index such as Item(11, ...) still uses the original
        ' column numbers.
        DataGridView1.Columns(13).DisplayIndex = 8
        DataGridView1.Columns(12).DisplayIndex = 9
        DataGridView1.Columns(15).DisplayIndex = 1

        ' AperturaOK is set only after every combo and grid has been filled.
        AperturaOK = 1

        ' Button47 is shown only when the main form's TextBox1 holds exactly "Amministratore", and
        ' the comparison is case-sensitive.
        If Principale.TextBox1.Text = "Amministratore" Then
            Button47.Visible = True
        Else
            Button47.Visible = False
        End If

        riempiServiziIporto()

    End Sub

    'RIEMPI DataGridView2 DATI  SERVIZI
    Private Sub riempiServiziIporto()
        ' A runtime error jumps to gestione. The label is also reached by normal flow, where
        ' Err.Number is 0 and nothing is reported.
        On Error GoTo gestione
        Dim TrovatoServizio As Integer, i As Integer = 0
        DataGridView2.Rows.Clear()
        If (objConnection.State = ConnectionState.Closed) Then objConnection.Open()
        Dim TotServizi As Integer

        ' The count sizes the grid in advance. The loop below then reads exactly TotServizi
        ' records, one per pre-added row.
        Dim objConta As String = "SELECT count(*) FROM Servizi "
        Dim objCmd1 = New OleDbCommand(objConta, objConnection)
        Dim objReader1 = objCmd1.ExecuteReader()
        objReader1.Read()
        TotServizi = objReader1.Item(0)
        ' The service count is shown in Label45 before any row is read, so the label updates even
        ' if the read loop fails.
        Label45.Text = "N° " & TotServizi
        objReader1.Close()

        Dim sql As String
        sql = "SELECT * FROM Servizi "
        Dim objCmd As OleDbCommand
        objCmd = New OleDbCommand(sql, objConnection)

        Dim objReader As OleDbDataReader
        objReader = objCmd.ExecuteReader()

        If TotServizi > 0 Then
            ' Rows.Add(n) appends n empty rows at once. Because the grid was cleared above, row i
            ' lines up with the i-th record read.
            DataGridView2.Rows.Add(TotServizi)
            For i = 0 To TotServizi - 1
                objReader.Read()
                DataGridView2.Rows(i).Cells(0).Value = objReader.Item(0)
                DataGridView2.Rows(i).Cells(1).Value = objReader.Item(1).ToString
                DataGridView2.Rows(i).Cells(2).Value = objReader.Item(2).ToString
                DataGridView2.Rows(i).Cells(3).Value = objReader.Item(3).ToString
                DataGridView2.Rows(i).Cells(4).Value = objReader.Item(4).ToString

            Next i
            objReader.Close()
        End If

        ' The connection is closed here, so later code that uses objConnection must open it again,
        ' as the other routines do.
        If objConnection.State = ConnectionState.Open Then objConnection.Close()
gestione:
        If Err.Number <> 0 Then
            ' The error is shown to the user and appended to Error.log in the startup folder with
            ' a day/month/year timestamp and Err.Erl.
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the CAA grid and three pairs of combos from the CAA table. Each pair gets the name
    ''' (field 1) and the ID (field 0) in the same order, so one index links a name to its ID.
    ''' </summary>
    Private Sub RiempiCAA()
        DataGridViewCAA.Rows.Clear()
        ComboBoxCAA.Items.Clear()
        ComboBoxCAAID.Items.Clear()
        ComboBox4.Items.Clear()
        ComboBox5.Items.Clear()
        ComboBoxFCAA.Items.Clear()
        ComboBoxFIDCAA.Items.Clear()
        If (objConnection.State = ConnectionState.Closed) Then objConnection.Open()

        ' Counts the rows first so the loop knows how many records to read. If CAA is empty, the
        ' grid and combos stay cleared.
        Dim sql1 = "SELECT count(*) FROM CAA "
        Dim objCmd2 = New OleDbCommand(sql1, objConnection)
        Dim objReader2 = objCmd2.ExecuteReader()
        objReader2.Read()
        Dim contaCAA As Integer = objReader2.Item(0)
        objReader2.Close()
        If contaCAA > 0 Then
            sql1 = "SELECT * FROM CAA "
            Dim objCmd3 = New OleDbCommand(sql1, objConnection)
            Dim objReader3 = objCmd3.ExecuteReader()
            For i = 0 To contaCAA - 1
                objReader3.Read()
                ' Rows are added one at a time. The grid was cleared above, so the new row's index
                ' equals i.
                DataGridViewCAA.Rows.Add(1)
                DataGridViewCAA.Item(0, i).Value = objReader3.Item(0)
                DataGridViewCAA.Item(1, i).Value = objReader3.Item(1)
                ComboBoxCAA.Items.Add(objReader3.Item(1))
                ComboBoxCAAID.Items.Add(objReader3.Item(0))
                ComboBox4.Items.Add(objReader3.Item(1))
                ComboBox5.Items.Add(objReader3.Item(0))
                ComboBoxFCAA.Items.Add(objReader3.Item(1))
                ComboBoxFIDCAA.Items.Add(objReader3.Item(0))
                DataGridViewCAA.Item(2, i).Value = objReader3.Item(2)
                ' Field 3 holds a colour stored as an ARGB integer. It becomes the background of
                ' column 3 instead of a cell value.
                DataGridViewCAA.Item(3, i).Style.BackColor = Color.FromArgb(objReader3.Item(3))
                DataGridViewCAA.Item(4, i).Value = objReader3.Item(4)
            Next i
            objReader3.Close()
            ' SelectionStart is the caret position in the combo's edit text and is used here as an
            ' item index. With no text typed it is 0, which selects the first CAA. Only the name
            ' combos get a selection, not the ID combos.
            ComboBoxCAA.SelectedIndex = ComboBoxCAA.SelectionStart
            ComboBoxFCAA.SelectedIndex = ComboBoxFCAA.SelectionStart
            ComboBox4.SelectedIndex = ComboBox4.SelectionStart
        End If

    End Sub

    ''' <summary>
    ''' Resets the mandate year to the current year and gives the four mandate flags NO/SI choices.
    ''' Each flag starts on index 0, "NO".
    ''' </summary>
    Private Sub InizializzaMandati()

        NumericUpDownMandatiAnno.Value = DateTime.Today.Year
        ComboBoxMandatiFirma.Items.Clear()
        ComboBoxMandatiFirma.Items.Add("NO")
        ComboBoxMandatiFirma.Items.Add("SI")
        ComboBoxMandatiFirma.SelectedIndex = ComboBoxMandatiFirma.SelectionStart

        ComboBoxMandatiProblema.Items.Clear()
        ComboBoxMandatiProblema.Items.Add("NO")
        ComboBoxMandatiProblema.Items.Add("SI")
        ComboBoxMandatiProblema.SelectedIndex = ComboBoxMandatiProblema.SelectionStart

        ComboBoxMandatiAppuntamento.Items.Clear()
        ComboBoxMandatiAppuntamento.Items.Add("NO")
        ComboBoxMandatiAppuntamento.Items.Add("SI")
        ComboBoxMandatiAppuntamento.SelectedIndex = ComboBoxMandatiAppuntamento.SelectionStart

        ComboBoxMandatiSchedaVideo.Items.Clear()
        ComboBoxMandatiSchedaVideo.Items.Add("NO")
        ComboBoxMandatiSchedaVideo.Items.Add("SI")
        ComboBoxMandatiSchedaVideo.SelectedIndex = ComboBoxMandatiSchedaVideo.SelectionStart

    End Sub

    ''' <summary>
    ''' Fills two pairs of service combos from Servizi. ComboBox3 (field 0) runs parallel to
    ''' ComboBox2 (field 2), and ComboBox7 (field 1) runs parallel to ComboBox6 (field 2), so the
    ''' same index picks matching values.
    ''' </summary>
    Private Sub RiempiServizi()
        On Error GoTo gestione
        Dim TrovatoServizio As Integer, i As Integer = 0
        ComboBox2.Items.Clear()
        ComboBox3.Items.Clear()
        ComboBox6.Items.Clear()
        ComboBox7.Items.Clear()
        If (objConnection.State = ConnectionState.Closed) Then objConnection.Open()
        Dim TotServizi As Integer

        Dim objConta As String = "SELECT count(*) FROM Servizi "
        Dim objCmd1 = New OleDbCommand(objConta, objConnection)
        Dim objReader1 = objCmd1.ExecuteReader()
        objReader1.Read()
        TotServizi = objReader1.Item(0)
        objReader1.Close()

        Dim sql As String
        sql = "SELECT * FROM Servizi "
        Dim objCmd As OleDbCommand
        objCmd = New OleDbCommand(sql, objConnection)

        Dim objReader As OleDbDataReader
        objReader = objCmd.ExecuteReader()

        ' With no services, the reader is closed without reading and both visible combos are
        ' disabled so nothing can be chosen.
        If TotServizi > 0 Then
            ComboBox2.Enabled = True
            For i = 0 To TotServizi - 1
                objReader.Read()
                ComboBox3.Items.Add(objReader.Item(0))
                ComboBox2.Items.Add(objReader.Item(2).ToString)

                ComboBox7.Items.Add(objReader.Item(1))
                ComboBox6.Items.Add(objReader.Item(2).ToString)
            Next i
            objReader.Close()
            ' Selects the first service in each display combo, using the same
            ' SelectionStart-as-index approach as RiempiCAA.
            ComboBox2.SelectedIndex = ComboBox2.SelectionStart
            ComboBox6.SelectedIndex = ComboBox6.SelectionStart
        Else
            objReader.Close()
            ComboBox2.Enabled = False
            ComboBox6.Enabled = False
        End If
gestione:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Lists each distinct Codice from CodiceLettere once in ComboBox1. The count comes from the
    ''' same DISTINCT subquery, so it matches the number of rows read.
    ''' </summary>
    Private Sub RiempiComboCodici()
        Dim i As Integer
        ComboBox1.Items.Clear()
        If (objConnection.State = ConnectionState.Closed) Then objConnection.Open()

        Dim sql1 = "SELECT Count(*) FROM (Select Distinct(Codice) FROM CodiceLettere)"
        Dim objCmd2 = New OleDbCommand(sql1, objConnection)
        Dim objReader2 = objCmd2.ExecuteReader()
        objReader2.Read()
        Dim contaCodici As Integer = objReader2.Item(0)
        objReader2.Close()
        ' ComboBox1 is disabled when no codes exist, and enabled again on a later call once codes
        ' appear.
        If contaCodici > 0 Then
            ComboBox1.Enabled = True
            sql1 = "SELECT * FROM (Select Distinct(Codice) FROM CodiceLettere)"
            Dim objCmd3 = New OleDbCommand(sql1, objConnection)
            Dim objReader3 = objCmd3.ExecuteReader()
            For i = 0 To contaCodici - 1
                objReader3.Read()
                ComboBox1.Items.Add(objReader3.Item(0))
            Next i
            objReader3.Close()
        Else
            ComboBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when DatiFatture has at least one row and the Reg of the first row read
    ''' equals "CZ101". The query has no ORDER BY, so with several rows the provider's order decides
    ''' which row is tested. There is no As clause, so the result comes back as Object.
    ''' </summary>
    Function FeliceVellavio()
        If (objConnection.State = ConnectionState.Closed) Then objConnection.Open()
        Dim RegFatt As Integer
        'SELEZIONE PARAMETRI FATTURAZIONE
        Dim objConta As String
        'Collegamento con Data.
        objConta = "SELECT Count(*) FROM DatiFatture"
        Dim objCmd As New OleDbCommand(objConta, objConnection)
        Dim objReader As OleDbDataReader
        objReader = objCmd.ExecuteReader()
        objReader.Read()
        RegFatt = objReader(0)
        objReader.Close()
        ' Querying Reg on an empty table would leave the reader with no row, so the count is
        ' checked first and an empty table yields False.
        If RegFatt > 0 Then
            objConta = "SELECT Reg FROM DatiFatture"
            Dim objCmd1 As New OleDbCommand(objConta, objConnection)
            Dim objReader1 As OleDbDataReader
            objReader1 = objCmd1.ExecuteReader()
            objReader1.Read()
            Dim CodReg As Object = objReader1(0).ToString
            objReader1.Close()
            If CodReg = "CZ101" Then
                FeliceVellavio = True
            Else
                FeliceVellavio = False
            End If
        Else
            FeliceVellavio = False
        End If


    End Function
    ''' <summary>
    ''' Hides Panel1 when the main form's serial text equals one of four fixed values and shows it
    ''' otherwise. The comparison is a plain string match.
    ''' </summary>
    Private Sub Vellavio()
        If Principale.SERIALC.Text = "608155026" Or Principale.SERIALC.Text = "-1134842523" Or Principale.SERIALC.Text = "239916890" Or Principale.SERIALC.Text = "1612274944" Then
            Panel1.Visible = False
        Else
            Panel1.Visible = True
        End If


    End Sub


    ''' <summary>
    ''' Button8 is made visible only while Anagrafica has no records. With one or more clients it is
    ''' hidden.
    ''' </summary>
    Private Sub ControlloIMP()
        If (objConnection.State = ConnectionState.Closed) Then objConnection.Open()

        Dim insertTable = "SELECT Count(*) FROM Anagrafica"
        Dim objCmd2 = New OleDbCommand(insertTable, objConnection)
        Dim objReader2 = objCmd2.ExecuteReader()
        objReader2.Read()
        Dim TotCodici As Integer = objReader2.Item(0)
        objReader2.Close()
        If TotCodici > 0 Then
            Button8.Visible = False
        Else
            Button8.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sends the IDs in column 0 of the visible grid to an external program in the startup folder.
    ''' The SMS check on the main form runs first, and a failed check disables the button.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If DataGridView1.RowCount > 0 Then
            If Principale.ControllaFileSMS() = True Then

                Dim elencoIDCliente As String = ""
                ' Every row is included, even rows with ID 0 added by the comparison. IDs 5, 9 and
                ' 0 give "5|9|0|", with a trailing separator.
                For i = 0 To DataGridView1.RowCount - 1
                    elencoIDCliente &= DataGridView1.Item(0, i).Value & "|"
                Next


                ' Shell is called with Wait set to False, so the form continues at once and does
                ' not wait for the program to finish.
                Shell(Application.StartupPath & "/Sms_Pub.exe" & " Singolo=" & elencoIDCliente, AppWinStyle.NormalFocus, False)
            Else
                ' Setting the shared flag to "0" makes ControlloModuloSMS disable Button9, which
                ' keeps the button off until the flag changes.
                Principale.TextBoxSMS.Text = "0"
                ControlloModuloSMS()
            End If
        Else
            MsgBox("L'elenco è vuoto!!!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub ControlloModuloSMS()
        If Principale.TextBoxSMS.Text = "0" Then
            Button9.Enabled = False
        Else
            Button9.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The grid is cleared and refilled only if the user confirms the prompt. Answering No leaves
    ''' the current list as it is.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Selezione Confronto
        If MsgBox("Confronto con file ""Confronto.mdb"" situato in ""c:\TORVALIO\Confronto\"" - Tabella(CodFisc,CognomeNome)", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            clearlista()
            riempilistaConfronto()
        End If


    End Sub

    ''' <summary>
    ''' For each tax code in the external comparison table, checks Anagrafica for a client whose
    ''' CodiceFiscale or Piva matches, and adds grid rows for codes with no client and for clients
    ''' with no Bollettini.
    ''' </summary>
    Private Sub riempilistaConfronto()
        On Error GoTo gestione
        Dim AnnoFiscale As Int32, contaRighe As Int32 = 0, contaRigheGrid As Int32 = -1, ConnConfronto As OleDbConnection
        ' The comparison file uses its own Jet connection at a fixed path. objConnection stays in
        ' use for the Anagrafica and Bollettini lookups.
        ConnConfronto = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=c:\TORVALIO\Confronto\Confronto.mdb;Persist Security Info=False")
        AnnoFiscale = NumericUpDown1.Value
        If (objConnection.State = ConnectionState.Closed) Then objConnection.Open()
        If (ConnConfronto.State = ConnectionState.Closed) Then ConnConfronto.Open()

        '--------------------------------------------------------------------
        Dim sql As String = "SELECT Count(*) FROM Tabella"
        Dim objCmd = New OleDbCommand(sql, ConnConfronto)
        Dim objReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim TotElenco As Int32 = objReader.Item(0)
        objReader.Close()
        '--------------------------------------------------------------------
        If TotElenco > 0 Then
            ' RECUPERO ELENCO COGNOME E NOME E CFISC Per Ricerca
            sql = "SELECT CodFisc,CognomeNome FROM Tabella"
            Dim objCmd1 = New OleDbCommand(sql, ConnConfronto)
            Dim objReader1 = objCmd1.ExecuteReader()
            ' The outer reader on ConnConfronto stays open for the whole loop, while each inner
            ' query opens and closes its own reader on objConnection.
            For i = 0 To TotElenco - 1
                objReader1.Read()
                Dim cfAzienda = objReader1.Item(0)
                ' OleDb binds "?" placeholders by position, not by name, so the same code is
                ' passed twice to test both columns.
                sql = "SELECT count(*) FROM Anagrafica WHERE CodiceFiscale=? OR Piva=?"
                Dim objCmd2 = New OleDbCommand(sql, objConnection)
                objCmd2.Parameters.AddWithValue("@CodiceFiscale", cfAzienda.ToString)
                objCmd2.Parameters.AddWithValue("@Piva", cfAzienda.ToString)
                Dim objReader2 = objCmd2.ExecuteReader()
                objReader2.Read()
                Dim TrovatoCopia As Int32 = objReader2.Item(0)
                objReader2.Close()
                If TrovatoCopia = 0 Then
                    ' A code with no client gets a row with ID 0 and only the name and code from
                    ' the comparison file. contaRigheGrid starts at -1, so the first added row is
                    ' index 0.
                    DataGridView1.Rows.Add(1)
                    contaRigheGrid = contaRigheGrid + 1
                    DataGridView1.Rows(contaRigheGrid).Cells(0).Value = 0 'ID Cliente Azienda
                    DataGridView1.Rows(contaRigheGrid).Cells(1).Value = objReader1.Item(1).ToString 'Nome Cliente
                    DataGridView1.Rows(contaRigheGrid).Cells(4).Value = cfAzienda 'CF

                Else
                    ' When several clients share the code, the first row returned supplies the ID.
                    sql = "SELECT ID FROM Anagrafica WHERE CodiceFiscale=? OR Piva=?"
                    Dim objCmd4 = New OleDbCommand(sql, objConnection)
                    objCmd4.Parameters.AddWithValue("@CodiceFiscale", cfAzienda.ToString)
                    objCmd4.Parameters.AddWithValue("@Piva", cfAzienda.ToString)
                    Dim objReader4 = objCmd4.ExecuteReader()
                    objReader4.Read()
                    Dim IDCliente As Int32 = objReader4.Item(0)
                    objReader4.Close()

                    sql = "SELECT count(*) FROM Bollettini WHERE IDCLiente=" & IDCliente
                    Dim objCmd2b = New OleDbCommand(sql, objConnection)
                    Dim objReader2b = objCmd2b.ExecuteReader()
                    objReader2b.Read()
                    Dim TrovatoBollet As Int32 = objReader2b.Item(0)
                    objReader2b.Close()
                    sql = "SELECT * FROM Anagrafica WHERE ID=" & IDCliente
                    Dim objCmd3 = New OleDbCommand(sql, objConnection)
                    Dim objReader3 = objCmd3.ExecuteReader()
                    objReader3.Read()

                    ' SE VERO = AZIENDA Associata non presente nella lista delle Meccanizzazioni
                    If TrovatoCopia = 0 Or TrovatoBollet = 0 Then
                        DataGridView1.Rows.Add(1)
                        contaRigheGrid = contaRigheGrid + 1
                        DataGridView1.Rows(contaRigheGrid).Cells(0).Value = objReader3.Item(0) 'ID Cliente Azienda
                        DataGridView1.Rows(contaRigheGrid).Cells(1).Value = objReader3.Item(1).ToString 'Nome Cliente
                        DataGridView1.Rows(contaRigheGrid).Cells(2).Value = objReader3.Item(2).ToString ' COLL.
                        DataGridView1.Rows(contaRigheGrid).Cells(3).Value = objReader3.Item(3).ToString ' CAPO CF
                        DataGridView1.Rows(contaRigheGrid).Cells(4).Value = objReader3.Item(4).ToString ' CF
                        DataGridView1.Rows(contaRigheGrid).Cells(6).Value = objReader3.Item(21).ToString ' CAA RIF
                        DataGridView1.Rows(contaRigheGrid).Cells(7).Value = objReader3.Item(24).ToString ' UTE NOME
                        DataGridView1.Rows(contaRigheGrid).Cells(8).Value = objReader3.Item(17).ToString ' CELL1
                        DataGridView1.Rows(contaRigheGrid).Cells(9).Value = objReader3.Item(12).ToString ' LOC
                        DataGridView1.Rows(contaRigheGrid).Cells(10).Value = objReader3.Item(13).ToString ' PROV
                        DataGridView1.Rows(contaRigheGrid).Cells(11).Value = objReader3.Item(18).ToString ' ATTIVO

                        ' Counts this client's slips whose Pagato is 'NO'. The result picks the
                        ' colour of column 5 below.
                        Dim ConsultaBolletPagato As String = "SELECT count(*) FROM Bollettini WHERE IDCLiente=" & DataGridView1.Rows(contaRigheGrid).Cells(0).Value & " AND Pagato='NO'"
                        Dim objCmd7 As New OleDbCommand(ConsultaBolletPagato, objConnection)
                        Dim objReader7 As OleDbDataReader = objCmd7.ExecuteReader()
                        objReader7.Read()
                        ' 0 unpaid gives green, 1 gives yellow, and 2 or more gives red; a count
                        ' of 3, for example, shows "3" on red.
                        If objReader7.Item(0) = 0 Then
                            DataGridView1.Rows(contaRigheGrid).Cells(5).Value = objReader7.Item(0).ToString 'SALDATO
                            DataGridView1.Rows(contaRigheGrid).Cells(5).Style.BackColor = Color.Green
                        End If
                        If objReader7.Item(0) = 1 Then
                            DataGridView1.Rows(contaRigheGrid).Cells(5).Value = objReader7.Item(0).ToString 'SALDATO
                            DataGridView1.Rows(contaRigheGrid).Cells(5).Style.BackColor = Color.Yellow
                        End If
                        If objReader7.Item(0) > 1 Then
                            DataGridView1.Rows(contaRigheGrid).Cells(5).Value = objReader7.Item(0).ToString 'SALDATO
                            DataGridView1.Rows(contaRigheGrid).Cells(5).Style.BackColor = Color.Red
                        End If
                        objReader7.Close()

                    End If
                    objReader3.Close()

                End If
                contaRighe = contaRighe + 1
            Next i
            objReader1.Close()
        End If


gestione:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    Function confrontoPagato(ByVal IDCli As Integer, ByVal CFCli As String)


    End Function


    ''' <summary>
    ''' Only shows the expected location and layout of the comparison file, without starting the
    ''' comparison.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Selezione Confronto
        MsgBox("Confronto con file ""Confronto.mdb"" situato in ""c:\TORVALIO\Confronto\"" - Tabella(CodFisc,CognomeNome)", MsgBoxStyle.Information)

    End Sub

    ''' <summary>
    ''' Stores a SQL fragment instead of filtering the grid. Unchecked excludes rows with
    ''' ATTIVO='SI', while checked puts " 1 ", a condition that is always true. The fragment ends in
    ''' "and", so it is meant to come before another condition.
    ''' </summary>
    Private Sub CheckBox9_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If CheckBox9.Checked = False Then
            FiltroAttivo = " ATTIVO<>'SI' and "
        Else
            FiltroAttivo = " 1 and "
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for inactive clients, without a trailing "and". With both boxes unchecked the
    ''' two fragments join as " ATTIVO&lt;&gt;'SI' and  ATTIVO&lt;&gt;'NO' ".
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox10.CheckedChanged
        If CheckBox10.Checked = False Then
            FiltroNAttivo = " ATTIVO<>'NO' "
        Else
            FiltroNAttivo = " 1 "
        End If
    End Sub


    ''' <summary>
    ''' Any non-numeric entry such as "abc" is replaced by "0,00" when focus leaves. IsNumeric
    ''' follows the current culture, and the replacement uses a comma decimal separator.
    ''' </summary>
    Private Sub TextBox2_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox2.Leave
        If Not IsNumeric(TextBox2.Text) Then TextBox2.Text = "0,00"
    End Sub

    Private Sub TextBox3_Leave(sender As System.Object, e As System.EventArgs) Handles TextBox3.Leave
        If Not IsNumeric(TextBox3.Text) Then TextBox3.Text = "0,00"
    End Sub

    ''' <summary>
    ''' "SI" in column 11 blocks the action. Any other value, including "NO" or blank, leads to
    ''' AttivaCliente("SI") for the current row.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Column 11 holds ATTIVO. With an empty grid there is no client to activate.
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        If DataGridView1.Item(11, DataGridView1.CurrentRow.Index).Value = "SI" Then
            MsgBox("Il Cliente Selezionato è già attivo", MsgBoxStyle.Exclamation)
        Else
            AttivaCliente("SI")
        End If

    End Sub

End Class
