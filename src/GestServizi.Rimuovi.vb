' Deletes the ServiziCliente rows that match a code, a year and IDBollettino 0, and turns decimal
' strings into a comma form with two decimals. Typing in TextBox13 enables Button17. Its click
' counts the matching rows on the form's shared objConnection, deletes the same rows and reports
' the count. TextBox26 enables Button16 in the same way.
Imports System.Data.OleDb


Partial Public Class GestServizi
    Inherits System.Windows.Forms.Form

    Friend WithEvents NumericUpDown2 As NumericUpDown


    Public Function sistemadecimali(cifra As String)
        cifra = cifra.Replace(".", ",")
        Dim valore = ""
        ' With exactly one comma the value is padded to two decimals, so "12,5" gets "0" and "12,"
        ' gets "00". With no comma or with several commas it gets ",00", so "12" becomes "12,00".
        If UBound(Split(cifra, ",")) = 1 Then
            If cifra.LastIndexOf(",") = cifra.Length - 2 Then
                valore = "0"
            ElseIf cifra.LastIndexOf(",") = cifra.Length - 1 Then
                valore = "00"
            Else
                valore = ""
            End If
        Else
            valore = ",00"
        End If
        Return cifra + valore
    End Function


    Private Sub TextBox26_TextChanged(sender As Object, e As EventArgs) Handles TextBox26.TextChanged
        If TextBox26.Text <> "" Then
            Button16.Enabled = True
        Else
            Button16.Enabled = False
        End If
    End Sub


    Private Sub TextBox13_TextChanged(sender As Object, e As EventArgs) Handles TextBox13.TextChanged
        If TextBox13.Text <> "" Then
            Button17.Enabled = True
        Else
            Button17.Enabled = False
        End If

    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' OleDb binds each ? placeholder by position, so the parameters must be added Codice
        ' first, then Anno. The count must run before the delete, because afterwards the rows are
        ' gone.
        Dim strSQL As Object = "SELECT Count(*) FROM ServiziCliente WHERE Codice=? and Anno=? and IDBollettino=0"
        Dim objCommand As New OleDbCommand(strSQL, objConnection)
        objCommand.Parameters.AddWithValue("@Codice", TextBox13.Text)
        objCommand.Parameters.AddWithValue("@Anno", NumericUpDown2.Value)
        Dim objReader As OleDbDataReader
        objReader = objCommand.ExecuteReader
        Dim recordscount As Integer
        objReader.Read()
        recordscount = objReader.Item(0)
        objReader.Close()
        objCommand.Dispose()
        strSQL = "DELETE * FROM ServiziCliente WHERE Codice=? and Anno=? and IDBollettino=0"
        Dim objCommand1 As New OleDbCommand(strSQL, objConnection)
        objCommand1.Parameters.AddWithValue("@Codice", TextBox13.Text)
        objCommand1.Parameters.AddWithValue("@Anno", NumericUpDown2.Value)
        objCommand1.ExecuteScalar()
        objCommand1.Dispose()
        MsgBox(CStr(recordscount) + "Servizii rimossi")
    End Sub

End Class
