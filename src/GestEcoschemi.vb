''' <summary>
''' Maintains three tables in a Jet/Access database: eco-schemes, each scheme's categories, and
''' yearly redistributive values with an FMAX figure. Each section's riempi routine fills its grid,
''' and clicking a row copies that row's fields into the edit controls. A hidden ID box (TextBox6,
''' TextBox7, TextBox8) decides what saving does: empty means INSERT, filled means UPDATE of that
''' ID. The categories grid follows the scheme whose ID is in TextBox6. One connection is shared by
''' every query; it is opened when found closed and then left open between calls.
''' </summary>
Public Class GestEcoschemi

    ''' <summary>
    ''' The database path is read from the main form's TextBox5 once, when this form is created, so
    ''' a later change there does not affect this form.
    ''' </summary>
    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    Private Sub GestEcoschemi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both year selectors start at the current year, which is also the year the reset buttons
        ' restore.
        NumericUpDown1.Value = DateTime.Today.Year
        NumericUpDown2.Value = DateTime.Today.Year
        riempiEcoschemi()
        riempiRidistributivo()
    End Sub

    ''' <summary>
    ''' Binds the values in order to the "?" placeholders, because OleDb matches parameters by
    ''' position, not by name. For the UPDATE in Button2_Click the order must be Nome, Anno, ID. Any
    ''' result returned by ExecuteScalar is discarded.
    ''' </summary>
    Private Sub Esegui(Sql As String, ParamArray Valori() As Object)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand(Sql, objConnection)
        For Each Valore As Object In Valori
            objCmd.Parameters.AddWithValue("?", Valore)
        Next
        objCmd.ExecuteScalar()
    End Sub

#Region "Ecoschemi"
    Private Sub riempiEcoschemi()
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Newest year first, then by name within a year. Column 0 holds the ID, which the cell
        ' click copies into TextBox6.
        Dim objCmd As New OleDb.OleDbCommand("SELECT ID,Nome,Anno FROM Ecoschemi ORDER BY Anno DESC,Nome", objConnection)
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        While objReader.Read()
            DataGridView1.Rows.Add(objReader(0), objReader(1).ToString, objReader(2).ToString)
        End While
        objReader.Close()
        ' A reloaded list has no selected scheme, so the categories grid is emptied to match.
        DataGridView2.Rows.Clear()
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A click on the header row gives RowIndex -1, and there is no data to copy.
        If e.RowIndex < 0 Then Exit Sub
        TextBox6.Text = DataGridView1.Item(0, e.RowIndex).Value
        TextBox1.Text = DataGridView1.Item(1, e.RowIndex).Value
        NumericUpDown1.Value = DataGridView1.Item(2, e.RowIndex).Value
        ' Must run after TextBox6 is set, because it loads the categories of the ID held there.
        riempiCategorie()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Emptying the ID makes the next save an INSERT.
        TextBox6.Text = ""
        TextBox1.Text = ""
        NumericUpDown1.Value = DateTime.Today.Year
        DataGridView2.Rows.Clear()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If TextBox1.Text = "" Then
            MsgBox("Dati non selezionati", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If TextBox6.Text = "" Then
            Esegui("INSERT INTO Ecoschemi (Nome,Anno) VALUES (?,?)", TextBox1.Text, CInt(NumericUpDown1.Value))
        Else
            Esegui("UPDATE Ecoschemi SET Nome=?,Anno=? WHERE ID=?", TextBox1.Text, CInt(NumericUpDown1.Value), CInt(TextBox6.Text))
        End If
        riempiEcoschemi()
        ' The reset after saving clears the selection, so a second click on save inserts a new row
        ' instead of updating the same one.
        Button1.PerformClick()
    End Sub

    ' An eco-scheme goes with its categories.
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If TextBox6.Text = "" Then Exit Sub
        If MsgBox("Eliminare l'ecoschema " & TextBox1.Text & " e le sue categorie?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        ' Categories are removed before their scheme, so no category row is left pointing at an
        ' EcoschemaID that no longer exists.
        Esegui("DELETE FROM CategorieEcoschemi WHERE EcoschemaID=?", CInt(TextBox6.Text))
        Esegui("DELETE FROM Ecoschemi WHERE ID=?", CInt(TextBox6.Text))
        riempiEcoschemi()
        Button1.PerformClick()
    End Sub
#End Region

#Region "Categorie"
    Private Sub riempiCategorie()
        DataGridView2.Rows.Clear()
        TextBox7.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = "0,00"
        ' The edit fields are cleared even when no scheme is selected; only the query is skipped.
        If TextBox6.Text = "" Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT ID,Nome,Valore FROM CategorieEcoschemi WHERE EcoschemaID=? ORDER BY Nome", objConnection)
        objCmd.Parameters.AddWithValue("?", CInt(TextBox6.Text))
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        While objReader.Read()
            ' Format follows the current culture, so a Valore of 12.5 shows as 12,50 where the
            ' comma is the decimal separator, matching the "0,00" default.
            DataGridView2.Rows.Add(objReader(0), objReader(1).ToString, Format(objReader(2), "0.00"))
        End While
        objReader.Close()
    End Sub

    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If e.RowIndex < 0 Then Exit Sub
        ' TextBox7 holds the selected category's ID, and it alone decides between insert and
        ' update for categories.
        TextBox7.Text = DataGridView2.Item(0, e.RowIndex).Value
        TextBox2.Text = DataGridView2.Item(1, e.RowIndex).Value
        TextBox3.Text = DataGridView2.Item(2, e.RowIndex).Value
    End Sub

    Private Sub TextBox3_Leave(sender As Object, e As EventArgs) Handles TextBox3.Leave
        ' Replacing non-numeric text with zero keeps the later CDbl from failing.
        If Not IsNumeric(TextBox3.Text) Then TextBox3.Text = "0,00"
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        TextBox7.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = "0,00"
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If TextBox6.Text = "" Or TextBox2.Text = "" Then
            MsgBox("Dati non selezionati", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Repeats the Leave check, so the CDbl below always receives numeric text.
        If Not IsNumeric(TextBox3.Text) Then TextBox3.Text = "0,00"
        If TextBox7.Text = "" Then
            ' A new category is linked to the selected scheme through TextBox6. The UPDATE leaves
            ' EcoschemaID unchanged, so a category cannot move to another scheme.
            Esegui("INSERT INTO CategorieEcoschemi (Nome,Valore,EcoschemaID) VALUES (?,?,?)", TextBox2.Text, CDbl(TextBox3.Text), CInt(TextBox6.Text))
        Else
            Esegui("UPDATE CategorieEcoschemi SET Nome=?,Valore=? WHERE ID=?", TextBox2.Text, CDbl(TextBox3.Text), CInt(TextBox7.Text))
        End If
        ' Reloading also clears the category edit fields, so the next save starts as an insert.
        riempiCategorie()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If TextBox7.Text = "" Then Exit Sub
        If MsgBox("Eliminare la categoria " & TextBox2.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Esegui("DELETE FROM CategorieEcoschemi WHERE ID=?", CInt(TextBox7.Text))
        riempiCategorie()
    End Sub
#End Region

#Region "Ridistributivo"
    Private Sub riempiRidistributivo()
        DataGridView3.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objCmd As New OleDb.OleDbCommand("SELECT ID,Anno,Valore,FMAX FROM EcoschemiRidistributivo ORDER BY Anno DESC", objConnection)
        Dim objReader As OleDb.OleDbDataReader = objCmd.ExecuteReader()
        While objReader.Read()
            DataGridView3.Rows.Add(objReader(0), objReader(1).ToString, Format(objReader(2), "0.00"), objReader(3).ToString)
        End While
        objReader.Close()
    End Sub

    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        If e.RowIndex < 0 Then Exit Sub
        TextBox8.Text = DataGridView3.Item(0, e.RowIndex).Value
        NumericUpDown2.Value = DataGridView3.Item(1, e.RowIndex).Value
        TextBox4.Text = DataGridView3.Item(2, e.RowIndex).Value
        ' Grid columns are ID, Anno, Valore, FMAX, and they are copied into TextBox8,
        ' NumericUpDown2, TextBox4 and TextBox5.
        TextBox5.Text = DataGridView3.Item(3, e.RowIndex).Value
    End Sub

    Private Sub TextBox4_Leave(sender As Object, e As EventArgs) Handles TextBox4.Leave
        If Not IsNumeric(TextBox4.Text) Then TextBox4.Text = "0,00"
    End Sub

    Private Sub TextBox5_Leave(sender As Object, e As EventArgs) Handles TextBox5.Leave
        ' 14 is the same FMAX default that the reset button restores.
        If Not IsNumeric(TextBox5.Text) Then TextBox5.Text = "14"
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        TextBox8.Text = ""
        NumericUpDown2.Value = DateTime.Today.Year
        TextBox4.Text = "0,00"
        TextBox5.Text = "14"
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If Not IsNumeric(TextBox4.Text) Then TextBox4.Text = "0,00"
        If Not IsNumeric(TextBox5.Text) Then TextBox5.Text = "14"
        If TextBox8.Text = "" Then
            ' Parameter order is Valore, Anno, FMAX, which differs from the grid's column order,
            ' so it must match this SQL's placeholder order.
            Esegui("INSERT INTO EcoschemiRidistributivo (Valore,Anno,FMAX) VALUES (?,?,?)", CDbl(TextBox4.Text), CInt(NumericUpDown2.Value), CDbl(TextBox5.Text))
        Else
            Esegui("UPDATE EcoschemiRidistributivo SET Valore=?,Anno=?,FMAX=? WHERE ID=?", CDbl(TextBox4.Text), CInt(NumericUpDown2.Value), CDbl(TextBox5.Text), CInt(TextBox8.Text))
        End If
        riempiRidistributivo()
        Button7.PerformClick()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If TextBox8.Text = "" Then Exit Sub
        ' Only the year is shown in the prompt; the row is deleted by the ID held in TextBox8.
        If MsgBox("Eliminare il valore del " & NumericUpDown2.Value & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Esegui("DELETE FROM EcoschemiRidistributivo WHERE ID=?", CInt(TextBox8.Text))
        riempiRidistributivo()
        Button7.PerformClick()
    End Sub
#End Region

End Class
