' Keeps a per-product quantity in a MySQL table named "TAB" followed by IDRete, with one row per
' barcode and NomeLocale. sincronizzaScarico lowers that quantity by one and sincronizzaCarico
' raises it by one. Each looks up the selected product's barcode in Merce, checks whether a row
' exists, then updates it or inserts a new one. Both share objConnection3, IDRete and NomeLocale,
' which must be set first, and each opens the connection itself and closes it at the end.
Imports MySql.Data.MySqlClient

Partial Public Class SchedaLavoro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by both methods, which only open and close it, so it must already be constructed.
    ''' </summary>
    Private objConnection3 As MySqlConnection
    ''' <summary>
    ''' IDRete selects the target table by name, and NomeLocale is part of the row key together with
    ''' the barcode.
    ''' </summary>
    Private IDRete, NomeLocale As String

    ''' <summary>
    ''' Decrements the stored quantity of the product chosen in ComboBox2, creating the row if it is
    ''' absent.
    ''' </summary>
    Private Sub sincronizzaScarico()
        Dim mysqlread As MySqlDataReader = Nothing
        Try
        ' Opens only when closed, so an open connection is reused, but the Finally block closes it
        ' either way.
        If objConnection3.State = ConnectionState.Closed Then objConnection3.Open()

        ' The ComboBox2 position indexes IDProdotti, so the two must stay aligned, and no
        ' selection gives index -1.
        Dim id = IDProdotti(ComboBox2.SelectedIndex)
        Dim query As Object = "SELECT CODBAR FROM Merce WHERE ID=" & id
        Dim mysqlcomm = New MySqlCommand(query, objConnection3)
        mysqlread = mysqlcomm.ExecuteReader
        mysqlread.Read()
        ' The result of Read is not checked, so Merce must return a row for this ID before the
        ' column is read.
        Dim cb As String = mysqlread.Item(0)
        mysqlread.Close()
        ' A table name cannot be a parameter, so IDRete is joined into the text while the barcode
        ' and NomeLocale are bound.
        query = "SELECT count(*) FROM `TAB" & IDRete & "` WHERE `CodBar`=@cb AND `NomeLocale`=@nome"
        mysqlcomm = New MySqlCommand(query, objConnection3)
        mysqlcomm.Parameters.AddWithValue("@cb", cb)
        mysqlcomm.Parameters.AddWithValue("@nome", NomeLocale)
        mysqlread = mysqlcomm.ExecuteReader
        mysqlread.Read()
        Dim es As Integer = mysqlread.Item(0)
        mysqlread.Close()
        ' Any match counts: with several rows, the SELECT below reads the first one returned and
        ' the UPDATE writes to all of them.
        If es > 0 Then
            'Se esiste prendo la quantità
            query = "SELECT Qt FROM `TAB" & IDRete & "` WHERE `CodBar`=@cb AND `NomeLocale`=@nome"
            mysqlcomm = New MySqlCommand(query, objConnection3)
            mysqlcomm.Parameters.AddWithValue("@cb", cb)
            mysqlcomm.Parameters.AddWithValue("@nome", NomeLocale)
            mysqlread = mysqlcomm.ExecuteReader
            mysqlread.Read()
            Dim n As Integer = mysqlread.Item(0)
            mysqlread.Close()
            'Diminuisco il valore di 1
            Dim q As Integer = n - 1
            ' Example: a stored Qt of 5 is read, becomes 4 in the client, and 4 is written back.
            query = "UPDATE `TAB" & IDRete & "` SET `Qt`=@qt, Data=@data WHERE `CodBar`=@cb AND `NomeLocale`=@nome"
            mysqlcomm = New MySqlCommand(query, objConnection3)
            mysqlcomm.Parameters.AddWithValue("@qt", q)
            ' The date is built as year-month-day without zero padding, so a single-digit month or
            ' day gives a one-digit part.
            mysqlcomm.Parameters.AddWithValue("@data", DateTime.Today.Year.ToString & "-" & DateTime.Today.Month.ToString & "-" & DateTime.Today.Day.ToString)
            mysqlcomm.Parameters.AddWithValue("@cb", cb)
            mysqlcomm.Parameters.AddWithValue("@nome", NomeLocale)
            mysqlcomm.ExecuteScalar()
        Else
            ' A new row starts at Qt 0 and takes ComboBox2's text as its description, and the NULL
            ' leaves the ID to the database.
            query = "INSERT INTO `TAB" & IDRete & "` (`ID`, `Qt`, `CodBar`, `Desc`, `NomeLocale`, `Data`) VALUES "
            query &= "(NULL,'0',@cb,@desc,@nome,@data);"
            mysqlcomm = New MySqlCommand(query, objConnection3)
            mysqlcomm.Parameters.AddWithValue("@cb", cb)
            mysqlcomm.Parameters.AddWithValue("@desc", ComboBox2.Text)
            mysqlcomm.Parameters.AddWithValue("@nome", NomeLocale)
            mysqlcomm.Parameters.AddWithValue("@data", DateTime.Today.Year.ToString & "-" & DateTime.Today.Month.ToString & "-" & DateTime.Today.Day.ToString)
            mysqlcomm.ExecuteScalar()
        End If


        Finally
            ' Closes a reader left open when a step fails between ExecuteReader and Close.
            If mysqlread IsNot Nothing AndAlso Not mysqlread.IsClosed Then mysqlread.Close()
            ' Closes the shared connection on success and on failure alike.
            If objConnection3.State = ConnectionState.Open Then objConnection3.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors sincronizzaScarico but adds one, so Qt 5 becomes 6, and it builds the inserted row
    ''' differently.
    ''' </summary>
    Private Sub sincronizzaCarico()
        Dim mysqlread As MySqlDataReader = Nothing
        Try
        If objConnection3.State = ConnectionState.Closed Then objConnection3.Open()

        Dim id = IDProdotti(ComboBox2.SelectedIndex)
        Dim query As Object = "SELECT CODBAR FROM Merce WHERE ID=" & id
        Dim mysqlcomm = New MySqlCommand(query, objConnection3)
        mysqlread = mysqlcomm.ExecuteReader
        mysqlread.Read()
        Dim cb As String = mysqlread.Item(0)
        mysqlread.Close()
        query = "SELECT count(*) FROM `TAB" & IDRete & "` WHERE `CodBar`=@cb AND `NomeLocale`=@nome"
        mysqlcomm = New MySqlCommand(query, objConnection3)
        mysqlcomm.Parameters.AddWithValue("@cb", cb)
        mysqlcomm.Parameters.AddWithValue("@nome", NomeLocale)
        mysqlread = mysqlcomm.ExecuteReader
        mysqlread.Read()
        Dim es As Integer = mysqlread.Item(0)
        mysqlread.Close()
        If es > 0 Then
            'Se esiste prendo la quantità
            query = "SELECT Qt FROM `TAB" & IDRete & "` WHERE `CodBar`=@cb AND `NomeLocale`=@nome"
            mysqlcomm = New MySqlCommand(query, objConnection3)
            mysqlcomm.Parameters.AddWithValue("@cb", cb)
            mysqlcomm.Parameters.AddWithValue("@nome", NomeLocale)
            mysqlread = mysqlcomm.ExecuteReader
            mysqlread.Read()
            Dim n As Integer = mysqlread.Item(0)
            mysqlread.Close()
            'Aumento il valore di 1
            Dim q As Integer = n + 1
            query = "UPDATE `TAB" & IDRete & "` SET `Qt`=@qt, Data=@data WHERE `CodBar`=@cb AND `NomeLocale`=@nome"
            mysqlcomm = New MySqlCommand(query, objConnection3)
            mysqlcomm.Parameters.AddWithValue("@qt", q)
            mysqlcomm.Parameters.AddWithValue("@data", DateTime.Today.Year.ToString & "-" & DateTime.Today.Month.ToString & "-" & DateTime.Today.Day.ToString)
            mysqlcomm.Parameters.AddWithValue("@cb", cb)
            mysqlcomm.Parameters.AddWithValue("@nome", NomeLocale)
            mysqlcomm.ExecuteScalar()
        Else
            query = "INSERT INTO `TAB" & IDRete & "` (`ID`, `Qt`, `CodBar`, `Desc`, `NomeLocale`, `Data`) VALUES "
            ' A row created here starts at Qt 1.
            query &= "(NULL,'1',@cb,@desc,@nome,@data);"
            mysqlcomm = New MySqlCommand(query, objConnection3)
            mysqlcomm.Parameters.AddWithValue("@cb", cb)
            ' The description comes from column 5 of the grid's current row, not from ComboBox2,
            ' so a current row must exist.
            mysqlcomm.Parameters.AddWithValue("@desc", DataGridView1.Item(5, DataGridView1.CurrentRow.Index).Value.ToString)
            mysqlcomm.Parameters.AddWithValue("@nome", NomeLocale)
            mysqlcomm.Parameters.AddWithValue("@data", DateTime.Today.Year.ToString & "-" & DateTime.Today.Month.ToString & "-" & DateTime.Today.Day.ToString)
            mysqlcomm.ExecuteScalar()
        End If


        Finally
            ' Same cleanup as in sincronizzaScarico.
            If mysqlread IsNot Nothing AndAlso Not mysqlread.IsClosed Then mysqlread.Close()
            If objConnection3.State = ConnectionState.Open Then objConnection3.Close()
        End Try
    End Sub

End Class
