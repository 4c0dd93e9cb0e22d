''' <summary>
''' Marks payment slips as paid. riempilista lists the slips in DataGridView1, found either by the
''' code typed or scanned into TextBox1 or by the customer chosen in ComboBox1. ComboBox1's item
''' order matches the Anagrafica IDs held in CLIENTI. Button2 writes the payment date and method for
''' the current row. It then repeats the search recorded in UltimaRicerca, so the grid shows the new
''' state. The connection is opened on first use and reused by every query.
''' </summary>
Public Class SistemaPagamentoBollettini

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim CLIENTI As New List(Of Integer)
    ' 0: the slips last listed are those of the code in TextBox1; 1: those of the customer chosen.
    Dim UltimaRicerca As Integer = 0

    Private Sub SistemaPagamentoBollettini_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DateTimePicker1.Value = Date.Today
        ComboBox2.SelectedIndex = 0
        riempicomboclienti()
    End Sub

    Private Sub SistemaPagamentoBollettini_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TextBox1.Focus()
    End Sub

    ''' <summary>
    ''' The customers, paired with their IDs in CLIENTI.
    ''' </summary>
    Private Sub riempicomboclienti()
        ComboBox1.Items.Clear()
        CLIENTI.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The count sets how many times the loop below calls Read.
        Dim cmd As New OleDb.OleDbCommand("SELECT count(*) FROM Anagrafica", objConnection)
        Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        Dim numero As Integer = Rdr.Item(0)
        Rdr.Close()
        If numero > 0 Then
            Dim cmd1 As New OleDb.OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome,CodiceFiscale FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome", objConnection)
            Dim Rdr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader
            For i As Integer = 0 To numero - 1
                Rdr1.Read()
                ' A customer with a RagioneSociale shows as "RagioneSociale (Cognome Nome)", the
                ' others as "Cognome Nome (CodiceFiscale)".
                If Rdr1.Item(1).ToString <> "" Then
                    ComboBox1.Items.Add(Rdr1.Item(1) & " (" & Rdr1.Item(2) & " " & Rdr1.Item(3) & ")")
                Else
                    ComboBox1.Items.Add(Rdr1.Item(2) & " " & Rdr1.Item(3) & " (" & Rdr1.Item(4) & ")")
                End If
                ' Adding the ID together with its item keeps CLIENTI index-aligned with ComboBox1.
                CLIENTI.Add(Rdr1.Item(0))
            Next
            Rdr1.Close()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        CercaCodice()
    End Sub

    ' A barcode reader ends the code with Enter.
    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps the Enter from being processed further by the text box.
            e.SuppressKeyPress = True
            CercaCodice()
        End If
    End Sub

    Private Sub CercaCodice()
        ' Set before searching, so that a payment made afterwards reloads the list by code.
        UltimaRicerca = 0
        If riempilista("CODBAR=?", TextBox1.Text.Trim) = 0 Then MsgBox("Bollettino non trovato!", MsgBoxStyle.Exclamation)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' With no selection (index -1) nothing is listed and UltimaRicerca is left as it was.
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        UltimaRicerca = 1
        riempilista("IDCliente=?", CLIENTI(ComboBox1.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Lists the slips that meet the condition and returns how many they are.
    ''' </summary>
    Private Function riempilista(ByVal Condizione As String, ByVal Valore As Object) As Integer
        ' Condizione must hold exactly one ? mark, since each query binds one parameter and OleDb
        ' matches parameters by position. The grid is cleared even when nothing matches.
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT count(*) FROM Bollettini WHERE " & Condizione, objConnection)
        cmd.Parameters.AddWithValue("?", Valore)
        Dim Rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Rdr.Read()
        Dim numero As Integer = Rdr.Item(0)
        Rdr.Close()
        If numero > 0 Then
            Dim cmd1 As New OleDb.OleDbCommand("SELECT ID,CODBAR,Anno,Importo,Pagato,DataPag,ModPag FROM Bollettini WHERE " & Condizione & " ORDER BY Anno DESC, ID", objConnection)
            cmd1.Parameters.AddWithValue("?", Valore)
            Dim Rdr1 As OleDb.OleDbDataReader = cmd1.ExecuteReader
            ' Rows are added all at once from the count and then filled by index.
            DataGridView1.Rows.Add(numero)
            For i As Integer = 0 To numero - 1
                Rdr1.Read()
                DataGridView1.Item(0, i).Value = Rdr1.Item(0)
                DataGridView1.Item(1, i).Value = Rdr1.Item(1).ToString
                ' Eseguito comes from the first ClienteBollettini row of the slip; with none,
                ' column 2 stays empty.
                Dim cmd2 As New OleDb.OleDbCommand("SELECT Eseguito FROM ClienteBollettini WHERE idbollettino=?", objConnection)
                cmd2.Parameters.AddWithValue("?", Rdr1.Item(0))
                Dim Rdr2 As OleDb.OleDbDataReader = cmd2.ExecuteReader
                If Rdr2.Read() Then DataGridView1.Item(2, i).Value = Rdr2.Item(0).ToString
                Rdr2.Close()
                DataGridView1.Item(3, i).Value = Rdr1.Item(2).ToString
                ' Shown with two decimals, e.g. 12.5 becomes 12.50 with the culture's decimal
                ' sign; a Null or non-numeric amount leaves the cell empty.
                If IsNumeric(Rdr1.Item(3)) Then DataGridView1.Item(4, i).Value = Format(CDbl(Rdr1.Item(3)), "0.00")
                DataGridView1.Item(5, i).Value = Rdr1.Item(4).ToString
                If IsDate(Rdr1.Item(5)) Then DataGridView1.Item(6, i).Value = Format(CDate(Rdr1.Item(5)), "dd/MM/yyyy")
                DataGridView1.Item(7, i).Value = Rdr1.Item(6).ToString
            Next
            Rdr1.Close()
            ' The first slip becomes current, so Button2 acts on it unless another row is picked.
            DataGridView1.CurrentCell = DataGridView1.Item(1, 0)
        End If
        Return numero
    End Function

    ''' <summary>
    ''' Records the selected slip as paid on DateTimePicker1 with the method of ComboBox2.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Nessun elemento selezionato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim IDBoll As Object = DataGridView1.Item(0, DataGridView1.CurrentRow.Index).Value
        Dim Codice As String = DataGridView1.Item(1, DataGridView1.CurrentRow.Index).Value.ToString
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The Add calls must follow the order of the ? marks: ModPag, DataPag, then ID.
        Dim cmd As New OleDb.OleDbCommand("UPDATE Bollettini SET Pagato='SI',ModPag=?,DataPag=? WHERE ID=?", objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox2.Text)
        ' The Date type together with .Date stores the day without a time part.
        cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = DateTimePicker1.Value.Date
        cmd.Parameters.AddWithValue("?", IDBoll)
        cmd.ExecuteScalar()
        Label5.Text = "Pagato il bollettino " & Codice & " (" & ComboBox2.Text & ")."
        ' A customer search is repeated only while a customer is still chosen. Otherwise the code
        ' search runs again with TextBox1, which is then cleared for the next scan.
        If UltimaRicerca = 1 And ComboBox1.SelectedIndex >= 0 Then
            riempilista("IDCliente=?", CLIENTI(ComboBox1.SelectedIndex))
        Else
            riempilista("CODBAR=?", TextBox1.Text.Trim)
            TextBox1.Text = ""
            TextBox1.Focus()
        End If
    End Sub

End Class
