''' <summary>
''' Edits one of four price tables, chosen by Tabella before the form loads. Load sets the title,
''' caption and headers, and fills Campi with the table's value columns. riempi then loads every row
''' into DataGridView1. Button1 checks the cells, writes each row back with an UPDATE built from
''' Campi, and reloads the grid. The length of Campi decides how many grid cells are shown, read and
''' written.
''' </summary>
Public Class TabellaPrezzi
    ''' <summary>
    ''' The price table shown: TabPrezziDomandaUnica, TabPrezziBiologico, TabPrezziIntegrato or
    ''' TabPrezziIndennitàCompensativa. The Servizi menu sets it before showing the form.
    ''' </summary>
    Friend Tabella As String = "TabPrezziDomandaUnica"
    ''' <summary>
    ''' The columns of Tabella after ID, in the order of the grid's columns 1 to 4.
    ''' </summary>
    Dim Campi() As String
    ''' <summary>
    ''' One connection per form, opened on first use by riempi or Button1 and left open.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub TabellaPrezzi_Load(sender As Object, e As EventArgs) Handles Me.Load
        Select Case Tabella
            Case "TabPrezziDomandaUnica"
                Me.Text = "Tabella prezzi Domanda Unica"
                Label1.Text = "Fasce di valore: Base € + % del valore"
                Campi = {"Da", "A", "Base", "Percentuale"}
            Case "TabPrezziBiologico"
                Me.Text = "Tabella prezzi Biologico"
                Label1.Text = "Fasce di prezzo"
                Campi = {"Da", "A", "Costo"}
                Column4.HeaderText = "Costo €"
            Case "TabPrezziIntegrato"
                Me.Text = "Tabella prezzi Integrato"
                Label1.Text = "Costo del servizio"
                Campi = {"Analisi", "Ha"}
                Column2.HeaderText = "Analisi dei Terreni - per comune €"
                Column3.HeaderText = "Domanda Integrato - per Ha €"
            Case "TabPrezziIndennitàCompensativa"
                Me.Text = "Tabella prezzi Indennità Compensativa"
                Label1.Text = "Fasce di prezzo"
                Campi = {"Da", "A", "Costo"}
                Column4.HeaderText = "Costo €"
        End Select
        ' Only Column4 and Column5 are toggled here. A three-field table shows Column4, and a
        ' four-field table shows both.
        Column4.Visible = Campi.Length > 2
        Column5.Visible = Campi.Length > 3
        riempi()
    End Sub

    Sub riempi()
        On Error GoTo ChkErr
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' SELECT * is read by position: cell c gets field c. The table's columns after ID must
        ' therefore follow Campi's order.
        Dim sql As String = "SELECT * FROM " & Tabella & " ORDER BY ID"
        Dim mycmd As New OleDb.OleDbCommand(sql, objConnection)
        Dim rs As OleDb.OleDbDataReader = mycmd.ExecuteReader
        Dim i As Integer = 0
        While rs.Read()
            DataGridView1.Rows.Add()
            DataGridView1.Rows(i).Cells(0).Value = rs.Item(0)
            For c As Integer = 1 To Campi.Length
                ' ToString turns a null field into an empty cell. Button1 then rejects that cell
                ' because it is not a number.
                DataGridView1.Rows(i).Cells(c).Value = rs.Item(c).ToString
            Next
            i += 1
        End While
        rs.Close()
        Exit Sub
ChkErr:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description + vbNewLine)
    End Sub

    ''' <summary>
    ''' Every row is written back by its ID; nothing is written while a cell is not a number.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error GoTo ChkErr
        ' EndEdit commits the cell still being edited, so its typed value is checked and saved
        ' too.
        DataGridView1.EndEdit()
        For i As Integer = 0 To DataGridView1.RowCount - 1
            For c As Integer = 1 To Campi.Length
                ' Any empty or non-numeric cell stops the whole save before any UPDATE runs, so no
                ' table is left partly written.
                If IsNumeric(DataGridView1.Rows(i).Cells(c).Value) = False Then
                    MsgBox("Cifra NON corretta", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Next
        Next
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' For DomandaUnica this builds UPDATE TabPrezziDomandaUnica SET
        ' Da=?,A=?,Base=?,Percentuale=? WHERE ID=?. OLE DB parameters are positional, so the
        ' values below are added in Campi's order, with the ID last.
        Dim sql As String = "UPDATE " & Tabella & " SET " & String.Join("=?,", Campi) & "=? WHERE ID=?"
        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim mycmd As New OleDb.OleDbCommand(sql, objConnection)
            For c As Integer = 1 To Campi.Length
                ' CDbl converts using the current culture, so with a comma decimal separator the
                ' text 12,5 is read as 12.5.
                mycmd.Parameters.AddWithValue("?", CDbl(DataGridView1.Rows(i).Cells(c).Value))
            Next
            mycmd.Parameters.AddWithValue("?", DataGridView1.Rows(i).Cells(0).Value)
            mycmd.ExecuteScalar()
        Next
        MsgBox("Tabella prezzi salvata.", MsgBoxStyle.Information)
        ' Reloading shows the values as they were stored.
        riempi()
        Exit Sub
ChkErr:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        IO.File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description + vbNewLine)
    End Sub
End Class
