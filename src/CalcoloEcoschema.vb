''' <summary>
''' Lets the user enter, per category of the year's eco-schemes, the hectares of the customer shown
''' on the calling card, then computes and saves the eco-scheme and redistributive amounts. On load,
''' the customer ID, name and year are copied from the active card. riempicategorie then builds the
''' grid from the categories, overlays the hectares already stored and ends by calling Calcola.
''' Calcola reads only the grid and the year's redistributive row and writes the four total boxes,
''' which Button2 reads back as the values to store. Saving replaces the customer's records for the
''' year and asks the calling card to reload if it shows the same year.
''' </summary>
Public Class CalcoloEcoschema

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' The card (SchedaCliente or Completa_Bollettini) whose eco-scheme icon opened this form.
    ''' </summary>
    Dim Chiamante As Form
    ''' <summary>
    ''' Set to 1 only at the end of Load, so the ValueChanged raised when Load assigns the year does
    ''' not fill the grid early; Load fills it once, after the columns are locked.
    ''' </summary>
    Dim Caricato As Integer = 0

    Private Sub CalcoloEcoschema_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The source is a Completa_Bollettini card if that is the active MDI child; otherwise it
        ' is the SchedaCliente form instance.
        If TypeOf Principale.ActiveMdiChild Is Completa_Bollettini Then
            Dim Scheda As Completa_Bollettini = Principale.ActiveMdiChild
            Chiamante = Scheda
            TextBox2.Text = Scheda.TextBox35.Text
            ' The three parts are joined with spaces and the ends trimmed, so a blank first part
            ' leaves no leading space, e.g. "", "A", "B" gives "A B".
            TextBox1.Text = (Scheda.TextBox18.Text & " " & Scheda.TextBox1.Text & " " & Scheda.TextBox2.Text).Trim(" ")
            NumericUpDown1.Value = Scheda.NumericUpDown1.Value
        Else
            Chiamante = SchedaCliente
            TextBox2.Text = SchedaCliente.TextBox35.Text
            TextBox1.Text = (SchedaCliente.TextBox18.Text & " " & SchedaCliente.TextBox1.Text & " " & SchedaCliente.TextBox2.Text).Trim(" ")
            NumericUpDown1.Value = SchedaCliente.NumericUpDown1.Value
        End If
        ' Columns 0 to 3 hold values read from the database and are locked here; column 4, the
        ' hectares, is the column that Calcola and the save read back.
        For c As Integer = 0 To 3
            DataGridView1.Columns(c).ReadOnly = True
        Next
        Caricato = 1
        riempicategorie()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If Caricato = 1 Then riempicategorie()
    End Sub

    ''' <summary>
    ''' One row per category of the eco-schemes of the year, with the hectares this customer has
    ''' already recorded for it in EcoschemaClienteContenuto.
    ''' </summary>
    Private Sub riempicategorie()
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT CategorieEcoschemi.ID,Ecoschemi.Nome,CategorieEcoschemi.Nome,CategorieEcoschemi.Valore FROM CategorieEcoschemi,Ecoschemi WHERE CategorieEcoschemi.EcoschemaID=Ecoschemi.ID AND Ecoschemi.Anno=? ORDER BY Ecoschemi.Nome,CategorieEcoschemi.Nome", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        While objReader.Read()
            DataGridView1.Rows.Add(1)
            Dim i As Integer = DataGridView1.RowCount - 1
            DataGridView1.Item(0, i).Value = objReader(0)
            DataGridView1.Item(1, i).Value = objReader(1).ToString
            DataGridView1.Item(2, i).Value = objReader(2).ToString
            ' The value is stored as text with two decimals; Calcola turns it back into a number
            ' with CDbl.
            DataGridView1.Item(3, i).Value = Format(objReader(3), "0.00")
            ' Every category starts at 0 hectares; the second query overwrites column 4 only where
            ' the customer has a stored value.
            DataGridView1.Item(4, i).Value = "0"
        End While
        objReader.Close()
        Dim objCmd2 As New OleDb.OleDbCommand("SELECT EcoschemaClienteContenuto.IDCategoria,EcoschemaClienteContenuto.Ettari FROM EcoschemaClienteContenuto,EcoschemaCliente WHERE EcoschemaClienteContenuto.IDEcoschemaCliente=EcoschemaCliente.ID AND EcoschemaCliente.IDCliente=? AND EcoschemaCliente.Anno=?", objConnection)
        ' TextBox2 holds the customer ID copied from the card; CInt raises an error if it is empty
        ' or not a number.
        objCmd2.Parameters.AddWithValue("?", CInt(TextBox2.Text))
        objCmd2.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        Dim objReader2 As OleDb.OleDbDataReader = objCmd2.ExecuteReader()
        While objReader2.Read()
            ' Each stored row is matched by category ID against every grid row; a stored category
            ' that is not among the year's categories finds no row and is not shown.
            For i As Integer = 0 To DataGridView1.RowCount - 1
                If DataGridView1.Item(0, i).Value = objReader2(0) Then DataGridView1.Item(4, i).Value = objReader2(1).ToString
            Next
        End While
        objReader2.Close()
        ' Totals are recomputed so the boxes match the hectares just loaded.
        Calcola()
    End Sub

    ''' <summary>
    ''' Eco-schemes: the sum of hectares times the category value. Redistributive payment: the
    ''' hectares, up to the FMAX of the year's EcoschemiRidistributivo row, times its value.
    ''' </summary>
    Private Sub Calcola()
        Dim Ettari As Double = 0
        Dim Totale As Double = 0
        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' A blank or non-numeric hectare cell is reset to "0" in the grid itself, so the save
            ' later reads only numbers.
            If Not IsNumeric(DataGridView1.Item(4, i).Value) Then DataGridView1.Item(4, i).Value = "0"
            Ettari += CDbl(DataGridView1.Item(4, i).Value)
            ' For example, 2,5 ha at value 100,00 plus 1 ha at 50,00 give Ettari 3,5 and Totale
            ' 300.
            Totale += CDbl(DataGridView1.Item(4, i).Value) * CDbl(DataGridView1.Item(3, i).Value)
        Next
        Dim Ridistributivo As Double = 0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT Valore,FMAX FROM EcoschemiRidistributivo WHERE Anno=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        ' With no row for the year, the redistributive amount stays 0; a null FMAX leaves all
        ' hectares eligible and a null Valore leaves the amount at 0. For example, 3,5 ha with
        ' FMAX 2 and Valore 80 give 2 × 80 = 160.
        If objReader.Read() Then
            Dim Massimo As Double = Ettari
            If Not IsDBNull(objReader(1)) Then Massimo = Math.Min(Ettari, CDbl(objReader(1)))
            If Not IsDBNull(objReader(0)) Then Ridistributivo = Massimo * CDbl(objReader(0))
        End If
        objReader.Close()
        TextBox3.Text = Format(Ettari, "0.00")
        ' Amounts are rounded half away from zero to two decimals; TextBox6 is rounded from the
        ' unrounded sum of both amounts, not from the two rounded boxes.
        TextBox4.Text = Format(Math.Round(Totale, 2, MidpointRounding.AwayFromZero), "0.00")
        TextBox5.Text = Format(Math.Round(Ridistributivo, 2, MidpointRounding.AwayFromZero), "0.00")
        TextBox6.Text = Format(Math.Round(Totale + Ridistributivo, 2, MidpointRounding.AwayFromZero), "0.00")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Calcola()
    End Sub

    ''' <summary>
    ''' Replaces the customer's eco-scheme of the year (EcoschemaCliente and its contents) with the
    ''' one computed here; the card then shows the new total.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Recomputing first makes the boxes read below reflect the grid as edited, including cells
        ' reset to 0.
        Calcola()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT ID FROM EcoschemaCliente WHERE IDCliente=? AND Anno=?", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(TextBox2.Text))
        objCmd.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        ' The IDs of every existing record for the customer and year are collected, and the reader
        ' is closed before the deletes run on the same connection.
        Dim Vecchi As New List(Of Integer)
        While objReader.Read()
            Vecchi.Add(objReader(0))
        End While
        objReader.Close()
        For Each Vecchio As Integer In Vecchi
            ' The content rows are removed before their header row.
            Dim objCmdC As New OleDb.OleDbCommand("DELETE FROM EcoschemaClienteContenuto WHERE IDEcoschemaCliente=?", objConnection)
            objCmdC.Parameters.AddWithValue("?", Vecchio)
            objCmdC.ExecuteScalar()
            Dim objCmdE As New OleDb.OleDbCommand("DELETE FROM EcoschemaCliente WHERE ID=?", objConnection)
            objCmdE.Parameters.AddWithValue("?", Vecchio)
            objCmdE.ExecuteScalar()
        Next
        ' max2 is written as 0 in the new record; Ettari, Totale and Ridistributivo are read back
        ' from the text Calcola formatted.
        Dim objCmd2 As New OleDb.OleDbCommand("INSERT INTO EcoschemaCliente (IDCliente,Anno,Ettari,Totale,Ridistributivo,max2) VALUES (?,?,?,?,?,0)", objConnection)
        objCmd2.Parameters.AddWithValue("?", CInt(TextBox2.Text))
        objCmd2.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
        objCmd2.Parameters.AddWithValue("?", CDbl(TextBox3.Text))
        objCmd2.Parameters.AddWithValue("?", CDbl(TextBox4.Text))
        objCmd2.Parameters.AddWithValue("?", CDbl(TextBox5.Text))
        objCmd2.ExecuteScalar()
        ' The new record's ID is taken as the highest ID in the table.
        Dim objCmd3 As New OleDb.OleDbCommand("SELECT MAX(ID) FROM EcoschemaCliente", objConnection)
        Dim objReader3 As OleDb.OleDbDataReader = objCmd3.ExecuteReader()
        objReader3.Read()
        Dim IDEcoschema As Integer = objReader3(0)
        objReader3.Close()
        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' Only categories with nonzero hectares get a content row; on reload the others fall
            ' back to the 0 set in riempicategorie.
            If CDbl(DataGridView1.Item(4, i).Value) <> 0 Then
                Dim objCmd4 As New OleDb.OleDbCommand("INSERT INTO EcoschemaClienteContenuto (IDEcoschemaCliente,IDCategoria,Ettari) VALUES (?,?,?)", objConnection)
                objCmd4.Parameters.AddWithValue("?", IDEcoschema)
                objCmd4.Parameters.AddWithValue("?", DataGridView1.Item(0, i).Value)
                objCmd4.Parameters.AddWithValue("?", CDbl(DataGridView1.Item(4, i).Value))
                objCmd4.ExecuteScalar()
            End If
        Next
        ' The calling card reloads its situation only if it still shows the same year as this
        ' form.
        If TypeOf Chiamante Is SchedaCliente Then
            If SchedaCliente.NumericUpDown1.Value = NumericUpDown1.Value Then SchedaCliente.CaricaSituazioneSian()
        ElseIf TypeOf Chiamante Is Completa_Bollettini Then
            Dim Scheda As Completa_Bollettini = Chiamante
            If Scheda.NumericUpDown1.Value = NumericUpDown1.Value Then Scheda.CaricaSituazioneSian()
        End If
        MsgBox("Ecoschema salvato.", MsgBoxStyle.Information)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

End Class
