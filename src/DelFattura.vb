Imports System.Data.OleDb
Imports System.IO

Partial Public Class DelFattura
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Must point to a connection before the form loads. Every loader opens it when closed and
    ''' leaves it open.
    ''' </summary>
    Private objConnection As OleDbConnection
    Dim ARTIVA
    ''' <summary>
    ''' Online invoices are released only when TextBoxFOL is not 0 and neither ModFattura nor
    ''' InsFattura is visible.
    ''' </summary>
    Private Sub DelFattura_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If Principale.TextBoxFOL.Text <> 0 Then
            If ModFattura.Visible = False And InsFattura.Visible = False Then SbloccaFattureOnline()
        End If
    End Sub

    Private Sub InsFattura_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Four rows, one per VAT rate: row i shows rate IVA(i+1). Amounts are strings with a comma
        ' as the decimal separator.
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            Select Case i
                Case 0
                    DataGridView2.Rows(i).Cells(1).Value = Principale.IVA1.Text & "%"
                Case 1
                    DataGridView2.Rows(i).Cells(1).Value = Principale.IVA2.Text & "%"
                Case 2
                    DataGridView2.Rows(i).Cells(1).Value = Principale.IVA3.Text & "%"
                Case 3
                    DataGridView2.Rows(i).Cells(1).Value = Principale.IVA4.Text & "%"
            End Select

            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next

        ' A single totals row.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        riempiiva(Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text)
        riempiartiva()
        ' Must run before riempicombofatture, because the year query filters on ComboBox10.Text.
        ' Index 0 is the single-space entry, so the first year list is for that series.
        riempicombonumerazione()
        riempicombofatture()
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"

        ' "SI" shows the numbering list and allows 200 characters in TextBox11. "NO" hides it and
        ' allows 36. Any other value keeps the designer settings.
        controllomoduloPLUS()
    End Sub
    Private Sub riempicombonumerazione()
        ComboBox10.Items.Clear()
        ' The first entry is a single space, not an empty string, and it is the default series.
        ComboBox10.Items.Add(" ")
        ComboBox10.Items.Add("A")
        ComboBox10.Items.Add("B")
        ComboBox10.Items.Add("C")
        ComboBox10.Items.Add("D")
        ComboBox10.SelectedIndex = 0
    End Sub
    Public Function NumeroClienti()
        Dim Contatore As Integer = 0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comm
        comm = "SELECT Count(*) FROM Anagrafica"
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        ' Count(*) always returns one row, so Read needs no check.
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        Contatore = CInt(myReader1.Item((0)))
        myReader1.Close()
        Return Contatore
    End Function
    Private Sub controllomoduloPLUS()
        If Principale.TextBox7.Text = "SI" Then
            TextBox11.MaxLength = 200
            Label33.Visible = True
            ComboBox10.Visible = True
            Text = "Elimina Fattura Plus"
        End If
        If Principale.TextBox7.Text = "NO" Then
            TextBox11.MaxLength = 36
            Label33.Visible = False
            ComboBox10.Visible = False
            Text = "Elimina Fattura"
        End If
    End Sub
    ''' <summary>
    ''' Items are appended without clearing, so each call adds the full ARTIVA list again.
    ''' </summary>
    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim ris As String, comm As Object, numreg As Integer
        comm = "SELECT count(*) FROM ARTIVA "
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        ' numreg sets how many rows the loop reads from the second query.
        numreg = myReader1.Item((0))
        myReader1.Close()
        comm = "SELECT ARTIVA FROM ARTIVA "
        Dim myCommand As New OleDbCommand(comm, objConnection)
        Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
        If numreg > 0 Then
            For i As Integer = 0 To numreg - 1
                myReader.Read()
                ris = myReader(0).ToString
                ComboBox6.Items.Add(ris)
            Next
            myReader.Close()
        End If
    End Sub
    Private Sub riempicombofatture()
        riempianni()
    End Sub
    Private Sub riempianni()
        ' Any error below shows a message and appends one line to Error.log in the startup folder.
        ' The combos stay as they were when the error happened.
        On Error GoTo CentroErrori
        Dim mySqlCommand As New OleDbCommand()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        mySqlCommand.Connection = objConnection
        ' Counts distinct years for the selected series. The query at 184 uses the same filter, so
        ' the loop below expects exactly numreg rows.
        Dim comm = "SELECT count(*) FROM (SELECT DISTINCT Anno FROM Fatture WHERE Numerazione=?)"
        Dim myCommand1 As New OleDbCommand(comm, objConnection)
        ' OleDb placeholders are positional, so the parameter name "?" only has to follow the
        ' order of the ? marks.
        myCommand1.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        Dim numreg As Integer = myReader1.Item((0))
        myReader1.Close()
        ComboBox1.Items.Clear()
        ' With no years, the three invoice combos are disabled and ComboBox1 shows a notice
        ' instead of a prompt.
        If numreg <> 0 Then
            Dim comm1 = "SELECT Anno FROM (SELECT DISTINCT Anno FROM Fatture WHERE Numerazione=?)"
            Dim myCommand As New OleDbCommand(comm1, objConnection)
            myCommand.Parameters.AddWithValue("?", ComboBox10.Text)
            Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
            For i As Integer = 0 To numreg - 1
                myReader.Read()
                ComboBox1.Items.Add(myReader(0))
            Next
            myReader.Close()
            ComboBox1.Text = "Selezionare un Anno."
            ComboBox1.Enabled = True
            ComboBox9.Enabled = True
            ComboBox7.Enabled = True
        Else
            ComboBox1.Text = "Nessuna fattura emessa"
            ComboBox1.Enabled = False
            ComboBox9.Enabled = False
            ComboBox7.Enabled = False
        End If
        Exit Sub
CentroErrori:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.", vbOKOnly)
        ' Day, month, hour and minute are written without zero padding, so 9:05 is logged as
        ' "9:5". Erl gives 0 here because the procedure has no numbered lines.
        File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub
    Dim NumPagParziale As Integer = 1
    Dim NumPagine As Integer
    Dim RigaI As Integer
    Dim STARTC As Integer
    Dim ENDC As Integer
    Dim RigheAssegnatePerPagina As Integer
    Dim RIGHEfatte As Integer
    Dim NumeroRighe As Integer
    Dim GIORNO As Integer
    Dim FIVA1 As Integer
    Dim FIVA2 As Integer
    Dim FIVA3 As Integer
    Dim FIVA4 As Integer
End Class
