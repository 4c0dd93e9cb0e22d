''' <summary>
''' Shows the pieces in stock per product and warehouse, with a total, filtered by the warehouse
''' chosen in ComboBox1. Load fills the warehouse list first, which also selects every warehouse,
''' and only then fills the grid; Button1 refills the grid for the current choice. Both loaders
''' count the rows before reading them, size their storage from that count and then read exactly
''' that many rows. Any failure is shown in a message box and appended to Error.log in the folder of
''' the executable.
''' </summary>
Public Class InventarioMagazzini

    ''' <summary>
    ''' The database path is read from the main form once, when this form is created.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Holds the Magazzini IDs in the order of the items of ComboBox1; item 0 is every warehouse.
    ''' </summary>
    Dim MAGAZZINO() As Integer

    Private Sub InventarioMagazzini_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must run before riempiGriglia, which reads ComboBox1.SelectedIndex and MAGAZZINO.
        riempiMagazzini()
        riempiGriglia()
    End Sub

    Private Sub riempiMagazzini()
        On Error GoTo et1
        ComboBox1.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim comando As String = "SELECT count(*) FROM Magazzini"
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        ' ReDim to the count gives count plus one slots: slot 0 for every warehouse and slots 1 to
        ' count for the IDs read below.
        ReDim MAGAZZINO(ibb)
        ComboBox1.Items.Add("Tutti i Magazzini")
        MAGAZZINO(0) = 0
        ' Names are added in Nome order in the same loop that stores the IDs, so combo item i and
        ' MAGAZZINO(i) stay paired.
        comando = "SELECT ID,Nome FROM Magazzini ORDER BY Nome"
        Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
        Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
        For i As Integer = 1 To ibb
            dr1.Read()
            ComboBox1.Items.Add(dr1(1).ToString)
            MAGAZZINO(i) = dr1(0)
        Next
        dr1.Close()
        ComboBox1.SelectedIndex = 0
        Exit Sub
' Reached only through On Error, since the normal path leaves at Exit Sub.
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        riempiGriglia()
    End Sub

    ''' <summary>
    ''' One row per product and warehouse that holds pieces: the Table20 stock rows (CampoA4 =
    ''' Magazzini.ID, CampoN1 = pieces) of the chosen warehouse or of all.
    ''' </summary>
    Private Sub riempiGriglia()
        On Error GoTo et1
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim filtro As String = ""
        ' Index 0 adds no filter, so the 0 held in MAGAZZINO(0) is never sent to the query.
        If ComboBox1.SelectedIndex > 0 Then filtro = " AND CampoA4=?"
        Dim comando As String = "SELECT count(*) FROM Table20 WHERE CampoN2=1 AND CampoN1<>0" & filtro
        Dim cmd As New OleDb.OleDbCommand(comando, objConnection)
        ' The ID is bound as text; the same parameter is added again to the second command, since
        ' each command carries its own parameters.
        If ComboBox1.SelectedIndex > 0 Then cmd.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim ibb As Integer = dr(0)
        dr.Close()
        Dim totale As Integer = 0
        If ibb > 0 Then
            ' Rows are created up front from the count and then filled by index.
            DataGridView1.Rows.Add(ibb)
            ' Sorted by the warehouse ID, not by its name, then by CampoA3.
            comando = "SELECT CampoA4,CampoA1,CampoA2,CampoA3,CampoN1 FROM Table20 WHERE CampoN2=1 AND CampoN1<>0" & filtro & " ORDER BY CampoA4, CampoA3"
            Dim cmd1 As New OleDb.OleDbCommand(comando, objConnection)
            If ComboBox1.SelectedIndex > 0 Then cmd1.Parameters.AddWithValue("?", CStr(MAGAZZINO(ComboBox1.SelectedIndex)))
            Dim dr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader()
            For i As Integer = 0 To ibb - 1
                dr1.Read()
                comando = "SELECT Nome FROM Magazzini WHERE ID=?"
                Dim cmd2 As New OleDb.OleDbCommand(comando, objConnection)
                cmd2.Parameters.AddWithValue("?", CInt(dr1(0)))
                Dim dr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader()
                ' When no Magazzini row has that ID the warehouse cell stays empty; a non-numeric
                ' CampoA4 makes CInt fail and jumps to et1.
                If dr2.Read() Then DataGridView1.Rows(i).Cells(0).Value = dr2(0).ToString
                dr2.Close()
                DataGridView1.Rows(i).Cells(1).Value = dr1(1).ToString
                DataGridView1.Rows(i).Cells(2).Value = dr1(2).ToString
                DataGridView1.Rows(i).Cells(3).Value = dr1(3).ToString
                DataGridView1.Rows(i).Cells(4).Value = dr1(4)
                ' Negative quantities also pass CampoN1<>0: rows of 5 and -2 pieces give a total
                ' of 3.
                totale = totale + dr1(4)
            Next
            dr1.Close()
        End If
        Label2.Text = "Totale pezzi: " & totale
        Exit Sub
et1:
        If Err.Number Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute() & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
