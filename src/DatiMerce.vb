' Shows and edits one record, ID 1 of Table04, in a Jet database whose file path comes from
' Principale.TextBox5. When the form is shown, CaricaDati copies columns 2 to 7 of that row into
' six text boxes. Button1 runs salva, which updates the row if it exists and otherwise inserts
' one, then logs the change in Operazioni. All methods share one connection field, opened on
' demand and closed when the form closes.
Imports System.Data.OleDb
Public Class DatiMerce

    ''' <summary>
    ''' The connection string is built when the form is created, so the path must already be in
    ''' Principale.TextBox5 by then; later changes there do not reach this form.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private Sub DatiMerce_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub DatiMerce_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        objConnection.Close()
    End Sub


    Private Sub DatiMerce_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CaricaDati()
    End Sub
    ''' <summary>
    ''' Counting first means the fields are read only when row 1 exists; otherwise the boxes keep
    ''' their designer values.
    ''' </summary>
    Private Sub CaricaDati()
        If (objConnection.State = ConnectionState.Closed) Then
            objConnection.Open()
        End If

        Dim strEstrattoA As String


        'DA NASCONDERE
        strEstrattoA = "SELECT count(*) FROM Table04 WHERE ID=" & 1 & ""


        Dim command = New OleDbCommand(strEstrattoA, objConnection)
        Dim reader As OleDbDataReader = command.ExecuteReader()
        reader.Read()
        Dim ris As Integer = reader(0)
        reader.Close()
        If ris > 0 Then

            strEstrattoA = "SELECT * FROM Table04 WHERE ID=" & 1 & ""


            Dim command2 = New OleDbCommand(strEstrattoA, objConnection)
            Dim reader2 As OleDbDataReader = command2.ExecuteReader()
            reader2.Read()
            ' Reads by position and skips ordinals 0 and 1, so fields 2 to 7 map to TextBox1 to
            ' TextBox6 in order; reordering the table's columns would shift values between boxes.
            TextBox1.Text = reader2(2).ToString
            TextBox2.Text = reader2(3).ToString
            TextBox3.Text = reader2(4).ToString
            TextBox4.Text = reader2(5).ToString
            TextBox5.Text = reader2(6).ToString
            TextBox6.Text = reader2(7).ToString
            reader2.Close()


        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        salva()
    End Sub
    Private Sub salva()
        If (objConnection.State = ConnectionState.Closed) Then
            objConnection.Open()
        End If

        Dim objCmd As OleDbCommand

        Dim strEstrattoA As String


        'DA NASCONDERE
        strEstrattoA = "SELECT count(*) FROM Table04 WHERE ID=" & 1 & ""

        Dim ris As Integer
        Dim command As New OleDbCommand(strEstrattoA, objConnection)
        Dim reader As OleDbDataReader = command.ExecuteReader()
        reader.Read()
        ris = reader(0)
        reader.Close()
        If ris > 0 Then

            'DA NASCONDERE
            If (objConnection.State = ConnectionState.Closed) Then
                objConnection.Open()
            End If
            ' OleDb binds "?" placeholders by position, not by the @names, so the AddWithValue
            ' order below must match the column order in the SQL.
            strEstrattoA = "UPDATE Table04 SET CampoA1=?,CampoA2=?,CampoA3=?,CampoA4=?,CampoA5=?,CampoA6=? WHERE ID=1"

            objCmd = New OleDbCommand(strEstrattoA, objConnection)
            objCmd.Parameters.AddWithValue("@CampoA1", TextBox1.Text)
            objCmd.Parameters.AddWithValue("@CampoA2", TextBox2.Text)
            objCmd.Parameters.AddWithValue("@CampoA3", TextBox3.Text)
            objCmd.Parameters.AddWithValue("@CampoA4", TextBox4.Text)
            objCmd.Parameters.AddWithValue("@CampoA5", TextBox5.Text)
            objCmd.Parameters.AddWithValue("@CampoA6", TextBox6.Text)
            ' ExecuteScalar only runs the statement here; its return value is ignored.
            objCmd.ExecuteScalar()

        Else
            If (objConnection.State = ConnectionState.Closed) Then
                objConnection.Open()
            End If

            ' The insert supplies no ID, but loading and updating look only for ID 1, so this row
            ' is found later only if the table gives it that ID.
            strEstrattoA = "INSERT INTO Table04 (CampoA1,CampoA2,CampoA3,CampoA4,CampoA5,CampoA6) VALUES (?,?,?,?,?,?)"
            'DA NASCONDERE

            objCmd = New OleDbCommand(strEstrattoA, objConnection)
            objCmd.Parameters.AddWithValue("@CampoA1", TextBox1.Text)
            objCmd.Parameters.AddWithValue("@CampoA2", TextBox2.Text)
            objCmd.Parameters.AddWithValue("@CampoA3", TextBox3.Text)
            objCmd.Parameters.AddWithValue("@CampoA4", TextBox4.Text)
            objCmd.Parameters.AddWithValue("@CampoA5", TextBox5.Text)
            objCmd.Parameters.AddWithValue("@CampoA6", TextBox6.Text)
            objCmd.ExecuteScalar()

        End If
        If (objConnection.State = ConnectionState.Closed) Then
            objConnection.Open()
        End If
        Dim utente As String = Principale.TextBox6.Text
        strEstrattoA = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,'Modificati dati merce',?);"
        objCmd = New OleDbCommand(strEstrattoA, objConnection)
        ' The date is stored as text in the current culture's format.
        objCmd.Parameters.AddWithValue("@Data", CStr(Now.Date))
        ' Minutes are not zero-padded, so 9:05 is stored as "9:5".
        objCmd.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
        objCmd.Parameters.AddWithValue("@Utente", utente)
        objCmd.ExecuteScalar()

    End Sub

End Class
