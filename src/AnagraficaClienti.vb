Imports System.Data.Odbc
Imports System.Data.OleDb


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is a WithEvents field, so a Handles clause on a handler binds through this
    ''' field name. Renaming a field breaks those clauses, and assigning a new object to it moves
    ''' the handlers onto the new object. This declaration block is rewritten by the Windows Forms
    ''' designer, so hand edits here may be overwritten.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Radio buttons are mutually exclusive only with siblings in the same parent container. Moving
    ''' one to another panel or tab page changes which options switch each other off.
    ''' </summary>
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents Button10 As System.Windows.Forms.Button
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal. CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes
    ''' 4. Convert explicitly wherever an exact integer matters.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar7 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Column field names are not in display sequence (Column1, Column11, Column2 …). Columns
    ''' should be found by name or by the grid's own index, not by assuming the number in the name.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox40 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox41 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage20 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBox42 As System.Windows.Forms.CheckBox
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog5 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown12 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TabPage21 As System.Windows.Forms.TabPage
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown14 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown13 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox43 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Integer fields start at 0 and are 32-bit. Unless integer overflow checks are disabled for
    ''' the project, arithmetic past 2,147,483,647 raises OverflowException instead of wrapping.
    ''' </summary>
    Private NumeroRighe As Integer
    Private NumPagine As Integer


    ''' <summary>
    ''' Replaces Null with 0 in the CAA and ValoreRifDU columns of Anagrafica, using the shared
    ''' objConnection and leaving it open. Rows that already hold a value are untouched, so running
    ''' it again changes nothing. Any exception is caught and discarded, so a caller cannot tell
    ''' whether either update ran.
    ''' </summary>
    Private Sub FixDatabaseAnagrafica()
        Dim Query As String
        Try
            ' Only a Closed connection is opened; any other state is used as it is.
            If objConnection.State = ConnectionState.Closed Then objConnection.Open()
            Query = "UPDATE Anagrafica Set CAA=0 WHERE IsNull(CAA)"
            ' ExecuteScalar has no useful result for an UPDATE here; it is called only so the
            ' statement runs.
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()

            ' Reached only if the first update did not throw, because an exception jumps straight
            ' to the Catch block.
            Query = "UPDATE Anagrafica Set ValoreRifDU=0 WHERE IsNull(ValoreRifDU)"
            Call New OleDbCommand(Query, objConnection).ExecuteScalar()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sums Prezzo in ServiziCliente for one client in the year from NumericUpDown6 and again in
    ''' the year from NumericUpDown7. Returns True when the two totals, rounded to 2 decimals,
    ''' differ. A year with no services counts as 0, so 100 against no rows gives True.
    ''' </summary>
    Public Function VerificaDifferenzaimportoAnno(IDfiltro As Integer) As Boolean
        Dim ImportoAnno1 As Double = 0
        Dim ImportoAnno2 As Double = 0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim bollstring As String = "SELECT SUM(Prezzo) FROM ServiziCliente WHERE IDCliente=? and Anno=?"
        Dim bollcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
        ' OleDb parameters are positional, so the order of AddWithValue calls must match the order
        ' of the ? marks. The "?" names are ignored.
        bollcommand.Parameters.AddWithValue("?", IDfiltro)
        bollcommand.Parameters.AddWithValue("?", CInt(NumericUpDown6.Value))
        Dim bollreader As OleDb.OleDbDataReader = bollcommand.ExecuteReader()
        ' SUM with no GROUP BY returns exactly one row even when nothing matches, so Read
        ' succeeds. The value is DBNull in that case, which leaves the total at 0.
        bollreader.Read()
        If Not IsDBNull(bollreader(0)) Then ImportoAnno1 = bollreader(0)
        bollreader.Close()

        ' The same SQL text runs again with the second year. The first reader is already closed
        ' before this command runs on the same connection.
        Dim bollcommand2 As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
        bollcommand2.Parameters.AddWithValue("?", IDfiltro)
        bollcommand2.Parameters.AddWithValue("?", CInt(NumericUpDown7.Value))
        Dim bollreader2 As OleDb.OleDbDataReader = bollcommand2.ExecuteReader()
        bollreader2.Read()
        If Not IsDBNull(bollreader2(0)) Then ImportoAnno2 = bollreader2(0)
        bollreader2.Close()

        ' Rounding both sides avoids reporting tiny floating-point differences. For example,
        ' 100.004 and 100.001 both round to 100.00, so the result is False.
        If Math.Round(ImportoAnno1, 2) <> Math.Round(ImportoAnno2, 2) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Opens a separate Jet 4.0 connection to the database file whose path is in TextBox9.Text. It
    ''' counts rows in Tabella whose CUAA equals the given code and returns True when at least one
    ''' is found. The connection is created and closed within each call.
    ''' </summary>
    Public Function CercaCFinElencoMDB(CodiceFiscale As Object) As Boolean
        Dim objConnectionElenco As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox9.Text & ";Persist Security Info=False")
        ' A newly built connection is always Closed, so this line always opens it. A wrong path or
        ' a missing file raises the exception here.
        If objConnectionElenco.State = ConnectionState.Closed Then objConnectionElenco.Open()
        Dim Stringa As String = "SELECT count(*) FROM Tabella WHERE CUAA=?"
        Dim objCmd As New OleDbCommand(Stringa, objConnectionElenco)
        ' Concatenating with an empty string turns the argument into a String, with Nothing or
        ' DBNull becoming an empty string. In that case the query matches only rows whose CUAA is
        ' empty, not rows where it is Null.
        objCmd.Parameters.AddWithValue("?", CodiceFiscale & "")
        Dim objReader As OleDbDataReader = objCmd.ExecuteReader()
        objReader.Read()
        ' count(*) always yields one non-null row, so the implicit conversion to Integer does not
        ' meet DBNull.
        Dim Trovati As Integer = objReader(0)
        objReader.Close()
        objConnectionElenco.Close()
        If Trovati > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True when the client has no ServiziCliente rows for the year shown in
    ''' NumericUpDown12, and False when it has any. It uses the shared objConnection and leaves it
    ''' open.
    ''' </summary>
    Public Function NoServizi(IDfiltro As Integer) As Boolean
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim bollstring As String = "SELECT count(*) FROM ServiziCliente WHERE IDCliente=? and Anno=?"
        Dim bollcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
        bollcommand.Parameters.AddWithValue("?", IDfiltro)
        bollcommand.Parameters.AddWithValue("?", CInt(NumericUpDown12.Value))
        Dim bollreader As OleDb.OleDbDataReader = bollcommand.ExecuteReader()
        bollreader.Read()
        ' count(*) returns 0 rather than Null when no rows match, so this conversion is always
        ' defined.
        Dim NumServizi As Integer = bollreader(0)
        bollreader.Close()
        If NumServizi = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sets a new Prezzo on every ServiziCliente row with the chosen service code and the year in
    ''' NumericUpDown11 whose IDBollettino is 0. It counts matching rows first to size the progress
    ''' bar and to report the total. Any runtime error jumps to errHandler, which shows a message
    ''' and appends a line to Error.log.
    ''' </summary>
    Private Sub ModImpServ()
        On Error GoTo errHandler
        ' The code is the text before the first " - ", so "S01 - Visita" gives "S01". Text without
        ' that separator is used whole.
        Dim CodiceServizio As String = Split(TextBox12.Text, " - ")(0)
        ' Implicit String-to-Double conversion uses the current culture's decimal separator. Empty
        ' or non-numeric text raises an error, which goes to errHandler before anything is
        ' written.
        Dim NuovoImporto As Double = TextBox13.Text
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Stringa As String = "SELECT count(*) FROM ServiziCliente WHERE Codice=? AND Anno=? AND IDBollettino=0"
        Dim objCmd As New OleDbCommand(Stringa, objConnection)
        objCmd.Parameters.AddWithValue("?", CodiceServizio)
        objCmd.Parameters.AddWithValue("?", CInt(NumericUpDown11.Value))
        Dim objReader As OleDbDataReader = objCmd.ExecuteReader()
        objReader.Read()
        Dim NumRec As Integer = objReader(0)
        objReader.Close()
        ' The bar is reset before the count is checked, so a run with 0 matches still leaves it
        ' empty.
        ProgressBar6.Value = 0
        If NumRec > 0 Then
            ' Maximum must be raised before Value is set to NumRec. Setting Value above Maximum
            ' throws ArgumentOutOfRangeException.
            ProgressBar6.Maximum = NumRec
            ' A single UPDATE changes all matching rows at once, so the bar goes from 0 straight
            ' to full with no intermediate steps.
            Stringa = "UPDATE ServiziCliente SET Prezzo=? WHERE Codice=? AND Anno=? AND IDBollettino=0"
            Dim objCmd2 As New OleDbCommand(Stringa, objConnection)
            objCmd2.Parameters.AddWithValue("?", NuovoImporto)
            objCmd2.Parameters.AddWithValue("?", CodiceServizio)
            objCmd2.Parameters.AddWithValue("?", CInt(NumericUpDown11.Value))
            objCmd2.ExecuteScalar()
            ProgressBar6.Value = NumRec
        End If
        ' The message is shown only when no error occurred, because an error jumps past this line.
        ' NumRec is the count taken before the update ran.
        MsgBox("Importi modificati: " & NumRec & " (" & TextBox12.Text & " - anno " & NumericUpDown11.Value & ")", MsgBoxStyle.Information)
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends to Error.log in the application's startup folder, creating the file if it
            ' does not exist. Date and time parts are not zero-padded, so 9:05 is written as
            ' "Ora:9:5". Erl reports the last numbered line label, and this method has none, so it
            ' is 0.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
