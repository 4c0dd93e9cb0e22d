Imports System.Drawing.Image
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the connection string reads the main
    ''' window's path box and IDservizi is sized by a database count before any control of this form
    ''' exists.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer added no components, so the check avoids a null
        ' dereference.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always called, even when disposing is False, so the base form still releases its own
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Private chiusura As Integer = 0
    Private TESSERA As Integer = 1
    Private COMBOMODIFICA As Integer = 0
    ''' <summary>
    ''' The path is read from the main window once, at construction. A path changed there later is
    ''' not picked up.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Forms.Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Upper bound is contaservizi()+1, so five services give indices 0 to 6. The size is fixed
    ''' when the form is constructed.
    ''' </summary>
    Dim IDservizi(contaservizi() + 1) As Integer

    Dim modalità As String = ""
    Dim Modifiche As Integer = 0

    ''' <summary>
    ''' Fills DataGridView5 with the customer's services of the year in NumericUpDown1: columns 0 ID,
    ''' 1 Descrizione, 2 Codice, 3 Prezzo, 4 Anno, 5 IDBollettino (0 = not yet on a slip).
    ''' </summary>
    Private Sub riempiserviziCliente()
        ' Any runtime error jumps to errore; rows already added to the grid stay there, partly
        ' filled.
        On Error GoTo errore
        DataGridView5.Rows.Clear()
        ' The connection is opened on demand and not closed here, so later calls on this form
        ' reuse it while it stays open.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' The count is read first so that all grid rows can be added in one call and the read loop
        ' has a fixed bound.
        Dim strSQL As String = "SELECT count(*) FROM ServiziCliente WHERE IDCliente=? AND Anno=?"
        Dim cmd0 As New OleDb.OleDbCommand(strSQL, objConnection)
        ' OleDb binds "?" markers by position, so the two parameters must be added in the same
        ' order as in the WHERE clause.
        cmd0.Parameters.AddWithValue("?", ID)
        cmd0.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        Dim reader0 As OleDb.OleDbDataReader = cmd0.ExecuteReader()
        reader0.Read()
        Dim NumServizi As Integer = reader0.Item(0)
        reader0.Close()
        ' With zero services the grid stays empty and the second query is skipped.
        If NumServizi > 0 Then
            strSQL = "SELECT ID,Descrizione,Codice,Prezzo,Anno,IDBollettino FROM ServiziCliente WHERE IDCliente=? AND Anno=? ORDER BY ID"
            Dim cmd1 As New OleDb.OleDbCommand(strSQL, objConnection)
            cmd1.Parameters.AddWithValue("?", ID)
            cmd1.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
            Dim reader1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            ' Adds NumServizi blank rows at once. With 3 services, rows 0, 1 and 2 exist, and the
            ' loop fills each by index in ID order.
            DataGridView5.Rows.Add(NumServizi)
            For i As Integer = 0 To NumServizi - 1
                reader1.Read()
                DataGridView5.Item(0, i).Value = reader1.Item(0)
                ' ToString turns a DBNull column into an empty string, so empty fields show as
                ' blank text.
                DataGridView5.Item(1, i).Value = reader1.Item(1).ToString
                DataGridView5.Item(2, i).Value = reader1.Item(2).ToString
                DataGridView5.Item(3, i).Value = reader1.Item(3).ToString
                DataGridView5.Item(4, i).Value = reader1.Item(4).ToString
                DataGridView5.Item(5, i).Value = reader1.Item(5).ToString
            Next
            reader1.Close()
        End If
' Reached on normal completion too, so Err.Number distinguishes a real error (non-zero) from
' falling through.
errore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & Chr(13) & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line to Error.log in the startup folder, creating the file if it does
            ' not exist.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills DataGridView6 with the customer's payment slips of the year in NumericUpDown1: columns
    ''' 0 ID, 1 CODBAR, 2 Contenuto, 3 Importo (0 when empty), 4 Pagato, 5 Spedito.
    ''' </summary>
    Private Sub riempibollettini()
        ' Same error handling as riempiserviziCliente: a failure shows a message and is logged,
        ' and the grid may be left partly filled.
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
        ' The count bounds the loop and sets how many rows are added in one call.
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
                ' A null Importo is stored as the number 0 rather than as text. Unlike the other
                ' columns, which go through ToString, column 3 keeps the reader's numeric value,
                ' so totals over it can treat every row as a number.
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

    ''' <summary>
    ''' Saves the edited StatCli row loaded by caricaPERmodifica: TextBox29 Qta, TextBox30 QtaTOT,
    ''' TextBox31 ImportoPagato, TextBox32 PrezzoDovuto, CheckBox3 CH ('S'/'N'); TextBox33 is the ID.
    ''' </summary>
    Private Sub modificaStat()
        ' There is no error handler here, so any exception, including a failed open, reaches the
        ' caller.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim CH As String
        If CheckBox3.Checked = True Then
            CH = "S"
        Else
            CH = "N"
        End If
        ' The five SET values and the ID are positional parameters, added below in exactly this
        ' order.
        Dim sql = "UPDATE StatCli SET Qta=?,QtaTOT=?,ImportoPagato=?,PrezzoDovuto=?,CH=? WHERE ID=?"
        Dim objCmd = New OleDb.OleDbCommand(sql, objConnection)
        ' CDbl uses the current culture and throws on empty or non-numeric text. All four boxes
        ' must hold numbers before the call, which is not the case right after cancMOD.
        objCmd.Parameters.AddWithValue("?", CDbl(TextBox29.Text))
        objCmd.Parameters.AddWithValue("?", CDbl(TextBox30.Text))
        objCmd.Parameters.AddWithValue("?", CDbl(TextBox31.Text))
        objCmd.Parameters.AddWithValue("?", CDbl(TextBox32.Text))
        objCmd.Parameters.AddWithValue("?", CH)
        ' TextBox33 must hold an integer ID. If it matches no row, nothing is updated and no error
        ' is raised.
        objCmd.Parameters.AddWithValue("?", CInt(TextBox33.Text))
        ' Runs the UPDATE. No result is used.
        objCmd.ExecuteScalar()
    End Sub

    ''' <summary>
    ''' Empties the fields that modificaStat reads, leaving the edit area blank for the next row.
    ''' </summary>
    Private Sub cancMOD()
        TextBox29.Text = ""
        TextBox30.Text = ""
        TextBox31.Text = ""
        TextBox32.Text = ""
        TextBox33.Text = ""
        CheckBox3.Checked = False
    End Sub
End Class
