Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' BottoneGenera uses this text as the code of the slip to replace when RadioButton2 is
    ''' checked.
    ''' </summary>
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents DataGridView4 As System.Windows.Forms.DataGridView
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' cercaSituazioneGlob reads this box with CInt as the customer ID, so it must hold a whole
    ''' number before a search.
    ''' </summary>
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents DateTimePicker6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button1s As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown13 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The preview dialog shows whichever PrintDocument is assigned to its Document property at
    ''' that moment. Each of the three documents raises its own PrintPage events, and printing stops
    ''' after the current page unless the handler sets HasMorePages to True.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Assigning a Value outside the Minimum to Maximum range throws ArgumentOutOfRangeException.
    ''' Set Maximum before stepping Value through a count of items.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' FileName is only meaningful after ShowDialog returns DialogResult.OK. If the user cancels,
    ''' the previous name is left in place, or the property stays empty if nothing was ever chosen.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Label71 As System.Windows.Forms.Label

    ''' <summary>
    ''' VB identifiers are case-insensitive, so a local variable or parameter called id or Id inside
    ''' a method hides this field for the whole of that method.
    ''' </summary>
    Private ID As Integer
    Private IDappuntamento As Integer
    ''' <summary>
    ''' These running totals start at 0.0 and hold binary Double values. Repeated sums of amounts
    ''' with cents are not exact, for example 0.1 + 0.2 gives 0.30000000000000004. Round to two
    ''' decimals before you compare two totals or show one.
    ''' </summary>
    Private TOTcontanti As Double
    Private TOTAssegni As Double
    Private TOTCarta As Double
    ''' <summary>
    ''' The totals ending in D add up the amount due (grid column 6), while the matching ones
    ''' without D add up the amount paid (grid column 5).
    ''' </summary>
    Private TOTcontantiD As Double
    Private TOTAssegniD As Double
    Private TOTCartaD As Double

    ''' <summary>
    ''' Builds a filter expression from the customer ID by plain concatenation, so an ID of 42 gives
    ''' "Cliente = 42"; the trailing empty string changes nothing.
    ''' </summary>
    Private Function StringaScadenzario(ByVal IDCliente As Integer) As String
        Return "Cliente = " & IDCliente & ""
    End Function

    ''' <summary>
    ''' Reads StatCli rows for the customer whose ID is in TextBox35, dated from DateTimePicker8 to
    ''' DateTimePicker7 inclusive, into DataGridView3, and writes paid, due and difference totals
    ''' per payment type into the TextBoxes. Both pickers are cut to their date part, so the time of
    ''' day shown in them plays no part in the range.
    ''' </summary>
    Private Sub cercaSituazioneGlob()
        ' The totals are form fields, so they are reset here or a second search would add to the
        ' previous one.
        TOTcontanti = 0
        TOTAssegni = 0
        TOTCarta = 0
        TOTcontantiD = 0
        TOTAssegniD = 0
        TOTCartaD = 0
        Dim DUM1 As Date = DateTimePicker8.Value.Date
        Dim DUM2 As Date = DateTimePicker7.Value.Date
        Dim STRsql As String = ""
        ' The shared connection is opened only when closed and is left open afterwards, so the
        ' other methods of the form find it ready.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Administrators see every row; other users only see rows with CH='S'.
        If Principale.TextBox1.Text = "Amministratore" Then
            STRsql = "SELECT count(*) FROM StatCli WHERE DATA>=? AND DATA<=? AND IDCliente=?"
        Else
            STRsql = "SELECT count(*) FROM StatCli WHERE DATA>=? AND DATA<=? AND CH='S' AND IDCliente=?"
        End If
        Dim objCmd As New OleDb.OleDbCommand(STRsql, objConnection)
        objCmd.Parameters.Add("?", OleDbType.Date).Value = DUM1
        objCmd.Parameters.Add("?", OleDbType.Date).Value = DUM2
        ' CInt throws if TextBox35 holds no number. OleDb binds "?" placeholders by position, not
        ' by name, so these three Adds must stay in the order DATA>=, DATA<=, IDCliente.
        objCmd.Parameters.AddWithValue("?", CInt(TextBox35.Text))
        Dim objRead As OleDb.OleDbDataReader
        objRead = objCmd.ExecuteReader
        objRead.Read()
        ' The count must use the same WHERE clause as the row query below, because the loop reads
        ' exactly Conto rows. With no match, Conto is 0, the grid is left untouched and the total
        ' boxes keep their previous text.
        Dim Conto As Integer = objRead(0)
        objRead.Close()
        If Conto > 0 Then
            ' Adds all Conto rows at once so the loop can fill them by index k; the grid must be
            ' empty beforehand.
            DataGridView3.Rows.Add(Conto)
            If Principale.TextBox1.Text = "Amministratore" Then
                STRsql = "SELECT * FROM StatCli WHERE DATA>=? AND DATA<=? AND IDCliente=?"
            Else
                STRsql = "SELECT * FROM StatCli WHERE DATA>=? AND DATA<=? AND CH='S' AND IDCliente=?"
            End If
            Dim objCmd2 As New OleDb.OleDbCommand(STRsql, objConnection)
            objCmd2.Parameters.Add("?", OleDbType.Date).Value = DUM1
            objCmd2.Parameters.Add("?", OleDbType.Date).Value = DUM2
            objCmd2.Parameters.AddWithValue("?", CInt(TextBox35.Text))
            Dim objRead2 As OleDb.OleDbDataReader
            objRead2 = objCmd2.ExecuteReader
            ' The row query has no ORDER BY, so grid rows follow whatever order the database
            ' returns them in. Each Read moves the reader to the next row, which is written into
            ' grid row k.
            For k = 0 To Conto - 1
                objRead2.Read()
                ' Rows whose column 8 is "N" are shown in blue; the same column drives CheckBox3
                ' when editing.
                If objRead2(8).ToString = "N" Then DataGridView3.Rows(k).DefaultCellStyle.ForeColor = Color.Blue
                ' Fields are read by position (0, 3, 5 to 9, 14 to 16), so this mapping depends on
                ' the column order of the StatCli table.
                DataGridView3.Item(0, k).Value = objRead2(0)
                DataGridView3.Item(1, k).Value = objRead2(5) & " / " & objRead2(6)
                DataGridView3.Item(2, k).Value = objRead2(7)
                DataGridView3.Item(3, k).Value = objRead2(14)
                DataGridView3.Item(4, k).Value = objRead2(3)
                DataGridView3.Item(5, k).Value = objRead2(15)
                DataGridView3.Item(6, k).Value = objRead2(16)
                DataGridView3.Item(7, k).Value = objRead2(9) 'NATURA PAG
                ' Column 5 is the amount paid and column 6 the amount due, each totalled by
                ' payment type; types other than these three are left out of every total.
                Select Case objRead2(9).ToString
                    Case "Contanti"
                        ' The cell value is converted to Double implicitly by late binding before
                        ' it is added.
                        TOTcontanti += DataGridView3.Item(5, k).Value
                    Case "Assegni"
                        TOTAssegni += DataGridView3.Item(5, k).Value
                    Case "Carta"
                        TOTCarta += DataGridView3.Item(5, k).Value
                End Select
                Select Case objRead2(9).ToString
                    Case "Contanti"
                        TOTcontantiD += DataGridView3.Item(6, k).Value
                    Case "Assegni"
                        TOTAssegniD += DataGridView3.Item(6, k).Value
                    Case "Carta"
                        TOTCartaD += DataGridView3.Item(6, k).Value
                End Select
            Next
            objRead2.Close()
            ' For example, two Contanti rows paid 50 and 30 against 100 due give 80 in TextBox13,
            ' 100 in TextBox21 and -20 in TextBox25.
            TextBox13.Text = TOTcontanti
            TextBox8.Text = TOTAssegni
            TextBox7.Text = TOTCarta
            TextBox17.Text = TOTcontanti + TOTAssegni + TOTCarta
            'TOT DOVUTO
            TextBox21.Text = TOTcontantiD
            TextBox20.Text = TOTAssegniD
            TextBox19.Text = TOTCartaD
            TextBox22.Text = TOTcontantiD + TOTAssegniD + TOTCartaD
            '------------------------------------------------
            TextBox25.Text = TOTcontanti - TOTcontantiD
            TextBox24.Text = TOTAssegni - TOTAssegniD
            TextBox23.Text = TOTCarta - TOTCartaD
            TextBox27.Text = TOTcontanti + TOTAssegni + TOTCarta - (TOTcontantiD + TOTAssegniD + TOTCartaD)
        End If
    End Sub

    ''' <summary>
    ''' Fills DataGridView5 with the customer's services of the year in NumericUpDown1: columns 0 ID,
    ''' 1 Descrizione, 2 Codice, 3 Prezzo, 4 Anno, 5 IDBollettino (0 = not yet on a slip).
    ''' </summary>
    Private Sub riempiserviziCliente()
        ' Any run-time error jumps to the errore label, which shows a message and appends a line
        ' to Error.log. After an error, the grid may be left only partly filled.
        On Error GoTo errore
        DataGridView5.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim strSQL As String = "SELECT count(*) FROM ServiziCliente WHERE IDCliente=? AND Anno=?"
        Dim cmd0 As New OleDb.OleDbCommand(strSQL, objConnection)
        ' The form field ID is the customer. NumericUpDown1 is converted to Integer and used as
        ' the year, with the parameters bound in the same order as IDCliente and Anno in the SQL.
        cmd0.Parameters.AddWithValue("?", ID)
        cmd0.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        Dim reader0 As OleDb.OleDbDataReader = cmd0.ExecuteReader()
        reader0.Read()
        Dim NumServizi As Integer = reader0.Item(0)
        reader0.Close()
        If NumServizi > 0 Then
            strSQL = "SELECT ID,Descrizione,Codice,Prezzo,Anno,IDBollettino FROM ServiziCliente WHERE IDCliente=? AND Anno=? ORDER BY ID"
            Dim cmd1 As New OleDb.OleDbCommand(strSQL, objConnection)
            cmd1.Parameters.AddWithValue("?", ID)
            cmd1.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
            Dim reader1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            ' All NumServizi rows are added in one step and then filled by index; the Clear above
            ' guarantees that index 0 is the first of these new rows.
            DataGridView5.Rows.Add(NumServizi)
            For i As Integer = 0 To NumServizi - 1
                reader1.Read()
                DataGridView5.Item(0, i).Value = reader1.Item(0)
                DataGridView5.Item(1, i).Value = reader1.Item(1).ToString
                DataGridView5.Item(2, i).Value = reader1.Item(2).ToString
                DataGridView5.Item(3, i).Value = reader1.Item(3).ToString
                DataGridView5.Item(4, i).Value = reader1.Item(4).ToString
                ' IDBollettino is stored as text, so a service that is not yet on a slip shows
                ' "0".
                DataGridView5.Item(5, i).Value = reader1.Item(5).ToString
            Next
            reader1.Close()
        End If
' Normal execution also falls through to this label. Err.Number is then 0, so nothing is shown or
' logged.
errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & Chr(13) & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Each log line holds day/month/year, hour and minute without zero padding (minute 5
            ' is written as 5), then the error number, Erl, the form name and the description.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills DataGridView6 with the customer's payment slips of the year in NumericUpDown1: columns
    ''' 0 ID, 1 CODBAR, 2 Contenuto, 3 Importo (0 when empty), 4 Pagato, 5 Spedito.
    ''' </summary>
    Private Sub riempibollettini()
        ' Same error handling as riempiserviziCliente: a failure shows a message and appends a
        ' line to Error.log in the application folder.
        On Error GoTo errore
        DataGridView6.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim strSQL As String = "SELECT count(*) FROM Bollettini WHERE IDCliente=? AND Anno=?"
        Dim cmd0 As New OleDb.OleDbCommand(strSQL, objConnection)
        cmd0.Parameters.AddWithValue("?", ID)
        cmd0.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        Dim reader0 As OleDb.OleDbDataReader = cmd0.ExecuteReader()
        reader0.Read()
        Dim NumBollettini As Integer = reader0.Item(0)
        reader0.Close()
        If NumBollettini > 0 Then
            strSQL = "SELECT ID,CODBAR,Contenuto,Importo,Pagato,Spedito FROM Bollettini WHERE IDCliente=? AND Anno=? ORDER BY ID"
            Dim cmd1 As New OleDb.OleDbCommand(strSQL, objConnection)
            cmd1.Parameters.AddWithValue("?", ID)
            cmd1.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
            Dim reader1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            DataGridView6.Rows.Add(NumBollettini)
            For i As Integer = 0 To NumBollettini - 1
                reader1.Read()
                DataGridView6.Item(0, i).Value = reader1.Item(0)
                DataGridView6.Item(1, i).Value = reader1.Item(1).ToString
                DataGridView6.Item(2, i).Value = reader1.Item(2).ToString
                ' A null Importo is shown as the number 0 so that the column always holds a
                ' number.
                If IsDBNull(reader1.Item(3)) Then
                    DataGridView6.Item(3, i).Value = 0
                Else
                    DataGridView6.Item(3, i).Value = reader1.Item(3)
                End If
                DataGridView6.Item(4, i).Value = reader1.Item(4).ToString
                DataGridView6.Item(5, i).Value = reader1.Item(5).ToString
            Next
            reader1.Close()
        End If
errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & Chr(13) & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ControlloModuloSMS()
        ' Only the exact text "0" disables Button27; any other value, including an empty box,
        ' enables it.
        If Principale.TextBoxSMS.Text = "0" Then
            Button27.Enabled = False
        Else
            Button27.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Generates this customer's slip of the year in NumericUpDown1 with the services not yet on a
    ''' slip, as Gestione Bollettini does for each customer: payee ComboBox6, due date
    ''' DateTimePicker9. With RadioButton2 it replaces the slip whose code is in TextBox40, deleted
    ''' by then: it keeps that code and, when CheckBox5 is checked, is born paid on DateTimePicker10
    ''' with the method of RadioButton5/6/7 (what the batch loads from the slip it replaces).
    ''' </summary>
    Private Sub BottoneGenera()
        ' The checks on payee data and on the lock both come before the lock row is set to busy,
        ' so leaving early at either point leaves it as it was.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDbCommand("SELECT count(*) FROM DatiBollettiniM WHERE Intestato=?", objConnection)
        objCmd.Parameters.AddWithValue("?", ComboBox6.Text)
        Dim objReader As OleDbDataReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim conta As Integer = objReader.Item(0)
        objReader.Close()
        If conta = 0 Then
            MsgBox("Prima di poter generare bollettini si devono inserire i 'Dati Bollettini'.", vbCritical)
            Exit Sub
        End If
        ' The TORVALIOPermessi row named GeneraBollettini acts as a shared lock. Any Stato1 other
        ' than 'Free' counts as busy, including a null one only if the database compares it as
        ' unequal.
        objCmd = New OleDbCommand("SELECT count(*) FROM TORVALIOPermessi WHERE Descrizione='GeneraBollettini' AND Stato1<>'Free'", objConnection)
        objReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim occupato As Integer = objReader.Item(0)
        objReader.Close()
        If occupato > 0 Then
            MsgBox("Generazione bollettini in corso su un'altra postazione!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' This marks the lock busy. The UPDATE to 'Free' after the If block runs on every path
        ' that gets past this point and ends normally, including the case with no services to
        ' bill.
        Call New OleDbCommand("UPDATE TORVALIOPermessi SET Stato1='Occupato' WHERE Descrizione='GeneraBollettini'", objConnection).ExecuteScalar()
        Dim Anno As Integer = CInt(NumericUpDown1.Value)
        objCmd = New OleDbCommand("SELECT count(*) FROM ServiziCliente WHERE IDCliente=? AND Anno=? AND IDBollettino=0", objConnection)
        objCmd.Parameters.AddWithValue("?", ID)
        objCmd.Parameters.AddWithValue("?", Anno)
        objReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim contaServizi As Integer = objReader.Item(0)
        objReader.Close()
        ' With no unbilled services for the year, nothing is written; the lock is released and
        ' both grids are reloaded.
        If contaServizi > 0 Then
            Dim CodBar As String
            ' AndAlso skips controlloESISTENZABollettini unless RadioButton2 is checked and
            ' TextBox40 is not empty; the slip code is reused only when that call returns 1.
            Dim Sostituisce As Boolean = (RadioButton2.Checked = True And TextBox40.Text <> "") AndAlso controlloESISTENZABollettini(TextBox40.Text) = 1
            If Sostituisce Then
                CodBar = TextBox40.Text
            Else
                CodBar = generaCODBARBollettini()
            End If
            ' A new slip (one that replaces nothing) is always written as unpaid, whatever
            ' CheckBox5 shows.
            Dim Pagato As Boolean = Sostituisce And CheckBox5.Checked
            objCmd = New OleDbCommand("SELECT Intestato,CC,IBAN FROM DatiBollettiniM WHERE Intestato=?", objConnection)
            objCmd.Parameters.AddWithValue("?", ComboBox6.Text)
            objReader = objCmd.ExecuteReader()
            ' The count above proved that a DatiBollettiniM row exists for this payee, so Read
            ' finds one. If several rows share the name, the first one returned is used.
            objReader.Read()
            Dim Intestato As String = objReader.Item(0).ToString
            Dim CC As String = objReader.Item(1).ToString
            Dim IBAN As String = objReader.Item(2).ToString
            objReader.Close()
            objCmd = New OleDbCommand("SELECT RagioneSociale,Cognome,Nome,ResVia,ResN,CodiceFiscale,Piva,ResCap,ResCitta,ResProvincia,DittaPrivato,IDAgente,NomeAgente FROM Anagrafica WHERE ID=?", objConnection)
            objCmd.Parameters.AddWithValue("?", ID)
            objReader = objCmd.ExecuteReader()
            objReader.Read()
            ' Indexes follow the SELECT list: 0 RagioneSociale, 1 Cognome, 2 Nome, 3 ResVia, 4
            ' ResN, 5 CodiceFiscale, 6 Piva, 7 ResCap, 8 ResCitta, 9 ResProvincia, 10
            ' DittaPrivato, 11 IDAgente, 12 NomeAgente.
            Dim Cliente(12) As String
            For c As Integer = 0 To 12
                ' A null field becomes an empty string through ToString, and leading spaces and
                ' NUL characters are stripped.
                Cliente(c) = objReader.Item(c).ToString.TrimStart(Chr(32), Chr(0))
            Next
            objReader.Close()
            Dim ModPag As String = ""
            ' Each check overwrites the previous result, and if no button is checked ModPag stays
            ' empty; it is written only for a paid slip.
            If RadioButton5.Checked = True Then ModPag = "Contanti"
            If RadioButton6.Checked = True Then ModPag = "Assegni"
            If RadioButton7.Checked = True Then ModPag = "Posta"
            ' The customer is marked active before the slip is written. The ID is an Integer, so
            ' concatenating it gives a plain number in the SQL.
            Call New OleDbCommand("UPDATE Anagrafica SET Attivo='SI' WHERE ID=" & ID, objConnection).ExecuteScalar()
            ' The statement has twelve positional placeholders, filled in this order: CODBAR,
            ' DataGen, DataScad, Pagato, Anno, IDCliente, IDAgente, NomeAgente, Prefisso, IBAN,
            ' ModPag, DataPag. The Adds below must keep that order.
            objCmd = New OleDbCommand("INSERT INTO Bollettini (CODBAR,Generato,DataGen,DataScad,Stampato,Spedito,Pagato,Anno,IDCliente,IDAgente,NomeAgente,Versato,Prefisso,IBAN,ModPag,DataPag) VALUES (?,'SI',?,?,'NO','NO',?,?,?,?,?,'NO',?,?,?,?)", objConnection)
            objCmd.Parameters.AddWithValue("?", CodBar)
            objCmd.Parameters.Add("?", OleDbType.Date).Value = Date.Today
            objCmd.Parameters.Add("?", OleDbType.Date).Value = DateTimePicker9.Value.Date
            If Pagato Then
                objCmd.Parameters.AddWithValue("?", "SI")
            Else
                objCmd.Parameters.AddWithValue("?", "NO")
            End If
            objCmd.Parameters.AddWithValue("?", Anno)
            objCmd.Parameters.AddWithValue("?", ID)
            ' Val of an empty agent ID gives 0, so a customer with no agent still gets a numeric
            ' IDAgente.
            objCmd.Parameters.AddWithValue("?", Val(Cliente(11)))
            objCmd.Parameters.AddWithValue("?", Cliente(12))
            objCmd.Parameters.AddWithValue("?", Principale.PrefBoll.Text)
            objCmd.Parameters.AddWithValue("?", IBAN)
            If Pagato Then
                objCmd.Parameters.AddWithValue("?", ModPag)
                objCmd.Parameters.Add("?", OleDbType.Date).Value = DateTimePicker10.Value.Date
            Else
                objCmd.Parameters.AddWithValue("?", "")
                ' An unpaid slip gets an empty ModPag and a null DataPag; a paid one gets the
                ' chosen method and the date in DateTimePicker10.
                objCmd.Parameters.AddWithValue("?", DBNull.Value)
            End If
            objCmd.ExecuteScalar()
            ' The highest ID in Bollettini is taken as the slip just inserted, and every row
            ' written below is linked to it.
            objReader = New OleDbCommand("SELECT MAX(ID) FROM Bollettini", objConnection).ExecuteReader()
            objReader.Read()
            Dim IDBollettino As Integer = objReader.Item(0)
            objReader.Close()
            ' Each service goes on the slip with its code and year, as AggiungiContenutoMulti writes it.
            objCmd = New OleDbCommand("SELECT ID,Descrizione,CodBol,Prezzo FROM ServiziCliente WHERE IDCliente=? AND Anno=? AND IDBollettino=0 ORDER BY ID", objConnection)
            objCmd.Parameters.AddWithValue("?", ID)
            objCmd.Parameters.AddWithValue("?", Anno)
            objReader = objCmd.ExecuteReader()
            Dim Importo As Double = 0
            Dim Contenuto As String = ""
            ' The query uses the same filter as contaServizi, so exactly that many rows are read.
            ' Each one is linked to the slip and copied into ContenutoBollettini.
            For s As Integer = 0 To contaServizi - 1
                objReader.Read()
                Dim CodiceServizio As String = ""
                ' A service without CodBol gets an empty code. Otherwise the code is CodBol, a
                ' space and the year, so "X1" becomes "X1 " followed by Anno.
                If objReader.Item(2).ToString <> "" Then CodiceServizio = objReader.Item(2).ToString & " " & Anno
                ' Setting IDBollettino takes the service out of the IDBollettino=0 set, so a later
                ' run does not bill it again.
                Dim objCmd2 As New OleDbCommand("UPDATE ServiziCliente SET IDBollettino=? WHERE ID=?", objConnection)
                objCmd2.Parameters.AddWithValue("?", IDBollettino)
                objCmd2.Parameters.AddWithValue("?", objReader.Item(0))
                objCmd2.ExecuteScalar()
                objCmd2 = New OleDbCommand("INSERT INTO ContenutoBollettini (IDBollettino,IDServizio,Codice,Descrizione,Prezzo,NomeServizio) VALUES (?,?,?,?,?,?)", objConnection)
                objCmd2.Parameters.AddWithValue("?", IDBollettino)
                objCmd2.Parameters.AddWithValue("?", objReader.Item(0))
                objCmd2.Parameters.AddWithValue("?", CodiceServizio)
                objCmd2.Parameters.AddWithValue("?", objReader.Item(1).ToString)
                ' The content row stores Val of the price. The slip total below adds only the
                ' prices that IsNumeric accepts.
                objCmd2.Parameters.AddWithValue("?", Val(objReader.Item(3)))
                objCmd2.Parameters.AddWithValue("?", objReader.Item(1).ToString)
                objCmd2.ExecuteScalar()
                If IsNumeric(objReader.Item(3)) Then Importo += CDbl(objReader.Item(3))
                Contenuto &= " - " & CodiceServizio
            Next
            objReader.Close()
            ' The total is rounded to cents, with a value exactly halfway rounded away from zero.
            Importo = Math.Round(Importo, 2, MidpointRounding.AwayFromZero)
            ' Contenuto is built as " - X1 - X2". Trimming the leading space and then the leading
            ' dash leaves " X1 - X2", and the prefix is then placed in front with one more space.
            Contenuto = Contenuto.TrimStart(Chr(32), Chr(0)).TrimStart("-", Chr(0))
            If Principale.PrefBoll.Text <> "" Then Contenuto = Principale.PrefBoll.Text & " " & Contenuto
            ' The comma is removed and the text is padded to ten digits. If CentesimiOK returns
            ' "12,50", the string passed to NumeroInLettere is "0000001250".
            Dim ImportoString As String = GestBollettini.CentesimiOK(Importo.ToString).Replace(",", "").PadLeft(10, "0")
            objCmd = New OleDbCommand("UPDATE Bollettini SET Contenuto=?,Importo=?,CifraLettere=? WHERE ID=?", objConnection)
            objCmd.Parameters.AddWithValue("?", Contenuto)
            objCmd.Parameters.AddWithValue("?", Importo)
            objCmd.Parameters.AddWithValue("?", GestBollettini.NumeroInLettere(ImportoString))
            objCmd.Parameters.AddWithValue("?", IDBollettino)
            objCmd.ExecuteScalar()
            ' Payer as AssegnaCliente writes it: "Company (Cognome Nome)", tax code for a private
            ' customer ("P"), VAT number for a firm.
            Dim Eseguito As String
            ' With no company name, the payer is "Cognome Nome", and the space left when Cognome
            ' is empty is trimmed by TrimStart when the value is written.
            If Cliente(0) = "" Then
                Eseguito = Cliente(1) & " " & Cliente(2)
            ElseIf Cliente(1) = "" And Cliente(2) = "" Then
                Eseguito = Cliente(0)
            Else
                Eseguito = Cliente(0) & " (" & Cliente(1) & " " & Cliente(2) & ")"
            End If
            objCmd = New OleDbCommand("INSERT INTO ClienteBollettini (idbollettino,Eseguito,CoFisc,Indirizzo,Cap,Località) VALUES (?,?,?,?,?,?)", objConnection)
            objCmd.Parameters.AddWithValue("?", IDBollettino)
            objCmd.Parameters.AddWithValue("?", Eseguito.TrimStart(Chr(32), Chr(0)))
            ' Only DittaPrivato "P" selects the tax code; any other value, including empty,
            ' selects the VAT number.
            If Cliente(10) = "P" Then
                objCmd.Parameters.AddWithValue("?", Cliente(5))
            Else
                objCmd.Parameters.AddWithValue("?", Cliente(6))
            End If
            objCmd.Parameters.AddWithValue("?", Cliente(3) & " " & Cliente(4))
            objCmd.Parameters.AddWithValue("?", Cliente(7))
            ' The locality is written as the city followed by the province in brackets.
            objCmd.Parameters.AddWithValue("?", Cliente(8) & " (" & Cliente(9) & ")")
            objCmd.ExecuteScalar()
            ' The payee name and account number are the ones read from DatiBollettiniM for
            ' ComboBox6.
            objCmd = New OleDbCommand("INSERT INTO IntestazioneBollettini (Intestato,CC,IDBollettino) VALUES (?,?,?)", objConnection)
            objCmd.Parameters.AddWithValue("?", Intestato)
            objCmd.Parameters.AddWithValue("?", CC)
            objCmd.Parameters.AddWithValue("?", IDBollettino)
            objCmd.ExecuteScalar()
        End If
        ' The lock is released before the grids are reloaded, so the reloads no longer hold it.
        Call New OleDbCommand("UPDATE TORVALIOPermessi SET Stato1='Free' WHERE Descrizione='GeneraBollettini'", objConnection).ExecuteScalar()
        ' Reloading both grids shows the services now linked to the slip and the new slip row.
        riempiserviziCliente()
        riempibollettini()
    End Sub

    ''' <summary>
    ''' The next free 13-digit slip code starting with 100 whose last digit checks the first 12, as
    ''' Gestione Bollettini numbers its slips.
    ''' </summary>
    Private Function generaCODBARBollettini() As String
        ' The starting candidate when no 13-digit code starting with 100 exists. The first value
        ' that passes the check below is 1000000000009 (1 + 9 = 10).
        Dim ultimocodbar As Long = 1000000000000
        ' Indexes 1 to 13 hold the digits from left to right; index 0 is not used.
        Dim numeri(13) As Integer
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Every code counted here has 13 digits, so the text MAX below is also the numerically
        ' largest code.
        Dim objReader As OleDbDataReader = New OleDbCommand("SELECT count(*) FROM Bollettini WHERE CODBAR LIKE '100%' AND LEN(CODBAR)=13", objConnection).ExecuteReader()
        objReader.Read()
        Dim numBoll As Integer = objReader.Item(0)
        objReader.Close()
        If numBoll > 0 Then
            objReader = New OleDbCommand("SELECT MAX(CODBAR) FROM Bollettini WHERE CODBAR LIKE '100%' AND LEN(CODBAR)=13", objConnection).ExecuteReader()
            objReader.Read()
            ' The CODBAR text is converted to Long implicitly. The loop tests this largest code
            ' itself first and moves past it only if the check fails.
            ultimocodbar = objReader.Item(0)
            objReader.Close()
        End If
        Do
            For j As Integer = 1 To 13
                ' Digit j of the candidate goes into numeri(j), so numeri(1) is the leftmost
                ' digit.
                numeri(j) = Int(ultimocodbar.ToString.Chars(j - 1).ToString)
            Next
            ' EAN-13 style weighting: digits in even positions 2 to 12 count three times, digits
            ' in odd positions 1 to 11 once.
            Dim totale As Integer = (numeri(2) + numeri(4) + numeri(6) + numeri(8) + numeri(10) + numeri(12)) * 3 + numeri(1) + numeri(3) + numeri(5) + numeri(7) + numeri(9) + numeri(11)
            ' The loop stops when the weighted sum plus the last digit is a multiple of 10 and
            ' controlloESISTENZABollettini returns 1 for the candidate; otherwise it tries the
            ' next number.
            If (totale + numeri(13)) Mod 10 = 0 AndAlso controlloESISTENZABollettini(ultimocodbar) = 1 Then Exit Do
            ultimocodbar = ultimocodbar + 1
        Loop
        Return ultimocodbar.ToString
    End Function

    ''' <summary>
    ''' An open Gestione Bollettini shows the slips the batch made.
    ''' </summary>
    Private Sub AGGGestioneBollettini()
        ' Each open GestBollettini window reloads its list; if none is open, nothing happens.
        For Each Finestra As Form In Application.OpenForms
            If TypeOf Finestra Is GestBollettini Then CType(Finestra, GestBollettini).riempilistabollettini()
        Next
    End Sub
End Class
