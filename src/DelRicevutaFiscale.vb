Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Partial Public Class DelRicevutaFiscale
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents ComboBox5 As ComboBox
    ''' <summary>
    ''' Load gives DataGridView3 a single row whose two cells both start as the text "0,00".
    ''' </summary>
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox12 As TextBox
    ''' <summary>
    ''' controllomoduloPLUS sets this box's MaxLength to 200 or 36, depending on
    ''' Principale.TextBox7.
    ''' </summary>
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents ComboBox7 As ComboBox
    ''' <summary>
    ''' riempianni fills this box with the distinct Anno values from RicevuteFiscali. It enables the
    ''' box, together with ComboBox9 and ComboBox7, only when at least one year exists; otherwise
    ''' all three are disabled.
    ''' </summary>
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TextBox6 As TextBox
    ''' <summary>
    ''' Load gives this grid four rows. Cells 0, 2 and 3 of each row start as the text "0,00", and
    ''' cell 1 holds the rate text with "%" appended, for example "22" becoming "22%".
    ''' </summary>
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column15 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Label24 As Label
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Button3 As Button
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents PrintDocument2 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog

    ''' <summary>
    ''' The connection string is built when the form instance is created, so Principale.TextBox5
    ''' must already hold the database file path by then. Every query method in this form shares
    ''' this one connection through the Jet 4.0 OLE DB provider.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim ARTIVA
    ''' <summary>
    ''' riempiiva fills these four fields with whole-number copies of the rates IVA1 to IVA4, so a
    ''' rate text "22" is stored as 22.
    ''' </summary>
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer

    ''' <summary>
    ''' Seeds the two summary grids with zero amounts, then loads each lookup list from the
    ''' database. It then sets TextBox10 to "1" and TextBox12, TextBox14 and TextBox15 to TextBox17
    ''' to "0,00". The amounts are stored as text with a comma decimal separator, not as numbers.
    ''' </summary>
    Private Sub InsFattura_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rows 0 to 3 line up with the four rates IVA1 to IVA4, one row per rate, so the row index
        ' picks the rate in the Select Case below.
        DataGridView2.Rows.Add(4)
        For I = 0 To 3 Step 1
            DataGridView2.Rows.Item(I).Cells(0).Value = "0,00"
            Select Case I
                Case 0
                    DataGridView2.Rows.Item(I).Cells(1).Value = Principale.IVA1.Text & "%"
                Case 1
                    DataGridView2.Rows.Item(I).Cells(1).Value = Principale.IVA2.Text & "%"
                Case 2
                    DataGridView2.Rows.Item(I).Cells(1).Value = Principale.IVA3.Text & "%"
                Case 3
                    DataGridView2.Rows.Item(I).Cells(1).Value = Principale.IVA4.Text & "%"
            End Select
            DataGridView2.Rows.Item(I).Cells(2).Value = "0,00"
            DataGridView2.Rows.Item(I).Cells(3).Value = "0,00"
        Next I

        DataGridView3.Rows.Add(1)
        DataGridView3.Rows.Item(0).Cells(0).Value = "0,00"
        DataGridView3.Rows.Item(0).Cells(1).Value = "0,00"
        ' riempicodici, riempiMisura, riempiPagamento, riempiartiva and riempianni each open
        ' objConnection if it is closed and leave it open afterwards, so later calls reuse the
        ' same open connection.
        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        ' The rates are passed as the raw text of Principale's boxes; riempiiva converts them to
        ' Integer.
        riempiiva(Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text)
        riempiartiva()
        riempicombofatture()
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
        ' This runs last so that its window title and description limit win over anything set
        ' earlier in loading.
        controllomoduloPLUS()
    End Sub

    ''' <summary>
    ''' Returns the number of rows in Anagrafica as read from the single column of a Count(*) query.
    ''' For example, a table with 12 rows returns 12. No return type is declared, so the caller
    ''' receives the value as Object.
    ''' </summary>
    Function NumeroClienti()
        Dim numero As Integer = 0
        ' The connection is opened on demand and left open for the next caller.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Sql As Object
        Sql = "SELECT Count(*) FROM Anagrafica"
        Dim objCommand As New OleDbCommand(Sql, objConnection)
        Dim objReader As OleDbDataReader = objCommand.ExecuteReader()
        objReader.Read()
        ' The count column is converted to Integer on assignment before the reader is closed.
        numero = objReader(0)
        objReader.Close()
        NumeroClienti = numero
    End Function

    Private Sub controllomoduloPLUS()
        ' Only the exact texts "SI" and "NO" are handled; any other value changes neither the
        ' description limit nor the title.
        If Principale.TextBox7.Text = "SI" Then
            TextBox11.MaxLength = 200
            Me.Text = "Elimina Ricevuta Fiscale Plus"
        End If
        If Principale.TextBox7.Text = "NO" Then
            TextBox11.MaxLength = 36
            Me.Text = "Elimina Ricevuta Fiscale"
        End If
    End Sub

    ''' <summary>
    ''' Adds every ARTIVA value from the ARTIVA table to ComboBox6 in the order the reader returns
    ''' them. Unlike riempicodici, this method does not clear the list first, so calling it again
    ''' appends a second copy of the values.
    ''' </summary>
    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Sql As Object
        Dim riga As String
        ' The count is read first and then bounds the read loop, so the list query must return the
        ' same rows as the count.
        Sql = "SELECT count(*) FROM ARTIVA "
        Dim objCommand5 As New OleDbCommand(Sql, objConnection)
        Dim objReader5 As OleDbDataReader = objCommand5.ExecuteReader()
        objReader5.Read()
        Dim riga1 As Integer = objReader5(0)
        objReader5.Close()

        Sql = "SELECT ARTIVA FROM ARTIVA "
        Dim objCommand2 As New OleDbCommand(Sql, objConnection)
        Dim objReader2 As OleDbDataReader = objCommand2.ExecuteReader()
        ' With no rows the loop is skipped and ComboBox6 keeps whatever items it already had.
        If riga1 > 0 Then
            For I = 0 To riga1 - 1
                objReader2.Read()
                ' ToString stores each value as text, so a numeric 22 becomes the item "22".
                riga = objReader2(0).ToString
                ComboBox6.Items.Add(riga)
            Next
        End If
        objReader2.Close()
    End Sub

    ''' <summary>
    ''' Delegates entirely to riempianni.
    ''' </summary>
    Private Sub riempicombofatture()
        riempianni()
    End Sub

    ''' <summary>
    ''' Counts the distinct years, reads that many rows into ComboBox1, and then switches the three
    ''' year-related combo boxes on or off depending on whether any year was found.
    ''' </summary>
    Private Sub riempianni()
        ' Any error jumps to errore; normal flow also falls through to that label, so Err.Number
        ' <> 0 is what marks a failure.
        On Error GoTo errore
        Dim objCommand As New OleDbCommand
        Dim Sql As String
        Dim riga As Integer
        Dim objreader3 As OleDbDataReader = Nothing
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCommand.Connection = objConnection
        ' Counting over a DISTINCT subquery gives the number of separate years; the list query
        ' below uses the same subquery so the loop reads exactly that many rows.
        Sql = "SELECT count(*) FROM (SELECT DISTINCT Anno FROM RicevuteFiscali)"
        Dim objCommand1 As New OleDbCommand(Sql, objConnection)
        Dim objReader1 As OleDbDataReader = objCommand1.ExecuteReader()
        objReader1.Read()
        riga = objReader1(0)
        objReader1.Close()
        ' Clearing first means calling this again does not duplicate years.
        ComboBox1.Items.Clear()
        If riga <> 0 Then
            Sql = "SELECT Anno FROM (SELECT DISTINCT Anno FROM RicevuteFiscali)"
            Dim objCommand3 As New OleDbCommand(Sql, objConnection)
            objreader3 = objCommand3.ExecuteReader()
            ' Reads exactly riga rows; each year is added as the raw database value rather than as
            ' text.
            For I = 0 To riga - 1
                objreader3.Read()
                ComboBox1.Items.Add(objreader3(0))
            Next
            objreader3.Close()
            ' Setting Text shows a prompt in the box while leaving every year unselected.
            ComboBox1.Text = "Selezionare un Anno."
            ComboBox1.Enabled = True
            ComboBox9.Enabled = True
            ComboBox7.Enabled = True
        Else
            ComboBox1.Text = "Nessuna ricevuta fiscale emessa"
            ComboBox1.Enabled = False
            ComboBox9.Enabled = False
            ComboBox7.Enabled = False
        End If
errore:
        If Err.Number <> 0 Then
            ' Closes the list reader only if it was opened and is still open. An open reader would
            ' block further commands on the shared connection.
            If objreader3 IsNot Nothing AndAlso Not objreader3.IsClosed Then objreader3.Close()
            ' Str puts a leading space before a positive number, so error 5 is shown as
            ' "Unexpected error 5".
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.", , )
            ' Err.Erl is 0 here because no statement carries a numeric line label; the day, month,
            ' hour and minute are written without zero padding.
            File.AppendAllText(Application.StartupPath & "\Error.log", System.DateTime.Now.Day.ToString & "/" & System.DateTime.Now.Month.ToString & "/" & System.DateTime.Now.Year.ToString & " Ora:" & System.DateTime.Now.Hour & ":" & System.DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Clears ComboBox5, counts the rows in Materiale, and then reads that many CodInterno values
    ''' into the list. The error block below follows the same pattern as in riempianni.
    ''' </summary>
    Private Sub riempicodici()
        On Error GoTo errore
        Dim objReader2 As OleDbDataReader = Nothing
        ' Clearing first keeps a repeated call from duplicating codes.
        ComboBox5.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Sql As String
        Sql = "SELECT count(*) FROM Materiale"
        Dim objCommand1 As New OleDbCommand(Sql, objConnection)
        Dim objReader1 As OleDbDataReader = objCommand1.ExecuteReader()
        objReader1.Read()
        Dim numero As Integer
        numero = objReader1(0)
        objReader1.Close()
        ' With an empty Materiale table the list query is skipped and ComboBox5 stays empty.
        If numero > 0 Then
            Sql = "SELECT CodInterno FROM Materiale"
            Dim objCommand2 As New OleDbCommand(Sql, objConnection)
            objReader2 = objCommand2.ExecuteReader()
            ' For example, with 3 rows the loop runs from 0 to 2 and reads three codes.
            For I = 0 To numero - 1 Step 1
                objReader2.Read()
                ComboBox5.Items.Add(objReader2(0))
            Next
            objReader2.Close()
        End If
errore:
        If Err.Number <> 0 Then
            If objReader2 IsNot Nothing AndAlso Not objReader2.IsClosed Then objReader2.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.", , )
            File.AppendAllText(Application.StartupPath & "\Error.log", System.DateTime.Now.Day.ToString & "/" & System.DateTime.Now.Month.ToString & "/" & System.DateTime.Now.Year.ToString & " Ora:" & System.DateTime.Now.Hour & ":" & System.DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' The parameters have no declared type, so they arrive as Object. Each one is added to
    ''' ComboBox3 unchanged and then converted when it is assigned to an Integer field.
    ''' </summary>
    Private Sub riempiiva(ByVal iva1, ByVal iva2, ByVal iva3, ByVal iva4)
        ' The four rates are added in order, so item index 0 to 3 matches IVA1 to IVA4.
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add(iva1)
        ComboBox3.Items.Add(iva2)
        ComboBox3.Items.Add(iva3)
        ComboBox3.Items.Add(iva4)
        ' FIVA1 to FIVA4 are Integer, so each rate text must convert to a whole number; text that
        ' is not numeric raises an error, and this method has no handler.
        FIVA1 = iva1
        FIVA2 = iva2
        FIVA3 = iva3
        FIVA4 = iva4
    End Sub

    ''' <summary>
    ''' NumPagParziale begins at 1, and GIORNO begins at the Integer default of 0.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    Dim GIORNO As Integer

    ''' <summary>
    ''' Rebuilds ComboBox2 from the Nome column of Misura, using a count query first to bound the
    ''' read loop in the same way as riempicodici.
    ''' </summary>
    Private Sub riempiMisura()
        On Error GoTo errhand
        Dim objrs As OleDbDataReader = Nothing
        ComboBox2.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Stringa0 As String = "SELECT count(*) FROM Misura "
        Dim mycmd0 As New OleDbCommand(Stringa0, objConnection)
        Dim objrs0 As OleDbDataReader = mycmd0.ExecuteReader
        objrs0.Read()
        ' CInt turns the count into an Integer, so 3 rows gives CONTA = 3.
        Dim CONTA = CInt(objrs0.Item(0))
        objrs0.Close()

        If CONTA > 0 Then
            Dim Stringa As String = "SELECT Nome FROM Misura "
            Dim mycmd As New OleDbCommand(Stringa, objConnection)
            objrs = mycmd.ExecuteReader
            ' With CONTA = 3 the loop runs from 0 to 2; the If above keeps CONTA = 0 from reaching
            ' this loop.
            For X1 As Integer = 0 To CInt(CONTA - 1)
                objrs.Read()
                ComboBox2.Items.Add(objrs.Item(0))
            Next
            objrs.Close()
        End If


' Reached both after success and after an error; only a nonzero Err.Number triggers the reporting
' below.
errhand:
        If Err.Number() <> 0 Then
            If objrs IsNot Nothing AndAlso Not objrs.IsClosed Then objrs.Close()
            ' Unlike riempianni, the number is joined with ToString, so error 5 appears as
            ' "Unexpected error5" with no space.
            MsgBox("Unexpected error" & Err.Number().ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' AppendAllText creates Error.log in the application's startup folder if it does not
            ' exist yet. Each failure then adds one line containing day/month/year, hour:minute,
            ' the error number and the description.
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ComboBox4 from the Nome column of Pagamento. It works step for step like
    ''' riempiMisura: clear the list, count the rows, read that many rows, and report any error.
    ''' </summary>
    Private Sub riempiPagamento()
        On Error GoTo errhand
        Dim objrs As OleDbDataReader = Nothing
        ComboBox4.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Stringa0 As String = "SELECT count(*) FROM Pagamento "
        Dim mycmd0 As New OleDbCommand(Stringa0, objConnection)
        Dim objrs0 As OleDbDataReader = mycmd0.ExecuteReader
        objrs0.Read()
        Dim CONTA = CInt(objrs0.Item(0))
        objrs0.Close()

        ' With an empty Pagamento table, the list query is skipped and ComboBox4 is left empty,
        ' because it was cleared above.
        If CONTA > 0 Then
            Dim Stringa As String = "SELECT Nome FROM Pagamento "
            Dim mycmd As New OleDbCommand(Stringa, objConnection)
            objrs = mycmd.ExecuteReader
            ' Each Read advances one row; the count fixes how many times the loop reads, so with 4
            ' rows it reads 4 names.
            For X1 As Integer = 0 To CInt(CONTA - 1)
                objrs.Read()
                ComboBox4.Items.Add(objrs.Item(0))
            Next
            objrs.Close()
        End If


' As in riempiMisura, this label is reached both on normal completion and after an error.
errhand:
        If Err.Number() <> 0 Then
            ' Only the list reader is closed here, and only when it was opened and is still open,
            ' so the shared connection can run the next query.
            If objrs IsNot Nothing AndAlso Not objrs.IsClosed Then objrs.Close()
            MsgBox("Unexpected error" & Err.Number().ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The log line uses vbCrLf as its terminator, so each entry ends up on its own line in
            ' Error.log.
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

End Class
