' Prepares a form that works over a Jet database. On load it seeds a four-row VAT grid and a
' one-row totals grid with zero amounts, runs the combo-filling routines and resets several text
' boxes. riempianni opens the shared connection if it is closed, then lists the distinct Anno
' values of the DDT table in ComboBox1, or disables the box when there are none. cancellafattura
' empties the grids and recipient fields. The load handler and riempianni use On Error GoTo, so a
' failure skips their remaining steps and is reported in a message box and in Error.log.
Imports System.Data.OleDb

Partial Public Class ModDDT
    Inherits System.Windows.Forms.Form

    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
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
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' The form's queries share this connection. The database path is read from Principale.TextBox5
    ''' when this form instance is created, so later edits to that text box do not reach an existing
    ''' instance.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    ''' <summary>
    ''' Handles the form's Load event, whatever its name says. On success, execution falls through
    ''' to L0 with Err.Number at 0, so nothing is reported.
    ''' </summary>
    Private Sub InsFattura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo L0
        'Creazione tabella Iva
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            If i = 0 Then
                DataGridView2.Rows(i).Cells(1).Value = "Esente"
            ElseIf i = 1 Then
                DataGridView2.Rows(i).Cells(1).Value = "4%"
            ElseIf i = 2 Then
                DataGridView2.Rows(i).Cells(1).Value = "10%"
            ElseIf i = 3 Then
                DataGridView2.Rows(i).Cells(1).Value = "20%"
            End If
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        ' The totals grid gets a single row with two zero cells.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        ' These run in order. If one raises an error, the ones after it and the text-box resets
        ' below are skipped.
        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        riempiiva()
        riempicombofatture()

        ' Zero amounts are written with a comma as the decimal separator, matching the grid cells.
        ' TextBox10 starts at 1 instead.
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"

        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"

L0:
        ' Reports the error to the user, then appends a line to Error.log in the application's
        ' startup folder. The line holds the time, the error number, the form name and the error
        ' description.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub
    ''' <summary>
    ''' Fills ComboBox1 only through riempianni.
    ''' </summary>
    Private Sub riempicombofatture()
        riempianni()
    End Sub
    Private Sub riempianni()
        On Error GoTo L0
        Dim Query As String
        Dim objCmd As OleDbCommand
        objCmd = New OleDbCommand()

        ' Make sure the connection is open
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ' Set the connection of the command object
        objCmd.Connection = objConnection

        ' Counts the distinct years first, so the next query's rows can be read by a fixed-count
        ' loop and the empty case can be detected.
        Query = "SELECT count(*) FROM (SELECT DISTINCT Anno FROM DDT)"
        Dim CmdCount As New OleDbCommand(Query, objConnection)

        Dim ReadC As OleDbDataReader = CmdCount.ExecuteReader
        ReadC.Read()
        Dim ColonneN As Integer = CInt(ReadC.Item(0))
        ' The count reader is closed before the second reader is opened on the same connection.
        ReadC.Close()

        ' The list is cleared on every call, so calling again replaces the years instead of
        ' duplicating them.
        ComboBox1.Items.Clear()
        ' With zero years, the box shows a message and is disabled, and the second query is never
        ' run.
        If ColonneN <> 0 Then
            Query = "SELECT Anno FROM (SELECT DISTINCT Anno FROM DDT)"
            Dim Cmd As New OleDbCommand(Query, objConnection)
            Dim ReadA As OleDbDataReader = Cmd.ExecuteReader
            ' The loop reads exactly ColonneN rows. For example, if DDT holds three distinct Anno
            ' values, ColonneN is 3 and the loop reads and adds three rows. This relies on the
            ' second query returning the same number of rows as the count.
            For x As Integer = 0 To ColonneN - 1
                ReadA.Read()
                ComboBox1.Items.Add(ReadA.Item(0))
            Next
            ReadA.Close()
            ' The prompt is set as the box's text, and no item is selected.
            ComboBox1.Text = "Selezionare un Anno."
            ComboBox1.Enabled = True
        Else
            ComboBox1.Text = "Nessun DDT emesso"
            ComboBox1.Enabled = False
        End If

L0:
        ' Same reporting as in the load handler. An error here also skips filling or disabling
        ' ComboBox1.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Empties the three grids, so that riempirighefattura can add its rows from index 0, and
    ''' clears the recipient fields.
    ''' </summary>
    Private Sub cancellafattura()
        DataGridView1.Rows.Clear()
        DataGridView2.Rows.Clear()
        DataGridView3.Rows.Clear()
        TextBox20.Text = ""
        TextBox19.Text = ""
        TextBox21.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox7.Text = ""
        TextBox18.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox22.Text = ""
        TextBox23.Text = ""
        ' Button2 is hidden as part of the reset.
        Button2.Visible = False
    End Sub
End Class
