' Reacts to a form's control events and writes to a MySQL database whose host, schema, user and
' password come from text boxes on Principale. Picking an entry in ComboBox10 calls
' riempicombofatture. Editing TextBox21 shows or hides a picture, a label and two radio buttons,
' then calls controlloradiobutton. SbloccaFattureOnline sets Blocco to '0' for the current
' Circuito if a matching row exists. UpFatturaOnLine inserts a 'DEL' row into Fatture. Each
' database method opens and closes its own connection.
Imports MySql.Data.MySqlClient

Partial Public Class DelFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marking every keystroke as handled blocks typing, so ComboBox10 can only change by choosing
    ''' from its list.
    ''' </summary>
    Private Sub ComboBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox10.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        riempicombofatture()
    End Sub

    Private Sub TextBox21_TextChanged(sender As Object, e As EventArgs) Handles TextBox21.TextChanged
        ' There are three cases. If all three boxes are filled, the controls are shown. If
        ' TextBox20 is filled but one of the other two is empty, they are hidden and RadioButton1
        ' is checked. If TextBox20 is empty, they are hidden and RadioButton2 is checked, whatever
        ' the other two boxes hold.
        If TextBox20.Text <> "" And TextBox19.Text <> "" And TextBox21.Text <> "" Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label28.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label28.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If
        ' This runs after every branch, so controlloradiobutton sees the radio state set above.
        controlloradiobutton()
    End Sub

    Private Sub SbloccaFattureOnline()
        Dim myConnection As MySqlConnection = Nothing
        Try
            myConnection = New MySqlConnection("Data Source=" & Principale.TextBoxDominioFatture.Text & ";" _
                                                   & "Database=" & Principale.TextBoxDataBaseFatture.Text & ";" _
                                                   & "User=" & Principale.TextBoxUserFatture.Text & ";" _
                                                   & "Password=" & Principale.TextBoxPassFatture.Text & ";" _
                                                   & "Connect Timeout=30;")

            ' A new connection starts Closed, so this always opens it.
            If myConnection.State = ConnectionState.Closed Then myConnection.Open()
            Dim CMD As Object = "SELECT count(*) FROM `TABBloccoFatture` WHERE `Circuito`=@Circuito "
            Dim Sql As New MySqlCommand(CMD, myConnection)
            Sql.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
            Dim RdrBlocco As MySqlDataReader
            RdrBlocco = Sql.ExecuteReader()
            RdrBlocco.Read()
            ' count(*) returns exactly one row, and its single value is implicitly converted to
            ' Integer.
            Dim Nrecord As Integer = RdrBlocco.Item(0)
            ' The reader must be closed before the UPDATE runs, because the connector allows only
            ' one open reader per connection.
            RdrBlocco.Close()
            If Nrecord > 0 Then
                CMD = "UPDATE TABBloccoFatture SET Blocco='0' WHERE Circuito=@Circuito"
                Dim adapter As New MySqlDataAdapter(CMD, myConnection)
                adapter.SelectCommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
                ' The adapter only holds the command, and ExecuteScalar is what runs the UPDATE.
                Dim myvalue = adapter.SelectCommand.ExecuteScalar()
            End If

            If myConnection.State = ConnectionState.Open Then myConnection.Close()

        Catch ex As Exception
            MsgBox("Unexpected error" + Str(Err.Number) + " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Any failure above is shown to the user and appended to Error.log in the startup
            ' folder. The log line holds the date, the hour and minute, the error number, Err.Erl
            ' and the description.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" + DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number() & " Line:" & Err.Erl() & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " + Err.Description & vbCrLf)
        Finally
            ' Dispose in Finally releases the connection even when Open or a query throws.
            If myConnection IsNot Nothing Then myConnection.Dispose()
        End Try
    End Sub
    Private Sub UpFatturaOnLine()
        ' There is no Try here, so any exception, including one from Open, passes to the caller.
        Dim myConnection As New MySqlConnection("Data Source=" & Principale.TextBoxDominioFatture.Text & ";" _
                                                   & "Database=" & Principale.TextBoxDataBaseFatture.Text & ";" _
                                                   & "User=" & Principale.TextBoxUserFatture.Text & ";" _
                                                   & "Password=" & Principale.TextBoxPassFatture.Text & ";" _
                                                   & "Connect Timeout=30;")

        If myConnection.State = ConnectionState.Closed Then myConnection.Open()
        ' The implicit conversion of ComboBox1.Text to Integer throws on non-numeric text. The
        ' value is bound as @Anno.
        Dim NumDOC As Integer = ComboBox1.Text

        Dim MyStringFields = ""
        Dim MyStringFields2 = ""
        Dim CMD As Object
        ' Suppose NMax is 3 and Negozio is 2. The loop then builds ",Negozio1,Negozio2,Negozio3"
        ' for the columns and ",'0','2','0'" for the values, so only the current shop's column
        ' holds its own number.
        For i = 1 To Int(Principale.TextBoxNMaxFatture.Text)
            MyStringFields = MyStringFields & ",Negozio" & i

            If i = Int(Principale.TextBoxNegozioFatture.Text) Then
                MyStringFields2 = MyStringFields2 & ",'" & i & "'"
            Else
                MyStringFields2 = MyStringFields2 & ",'0'"
            End If

        Next

        ' Giorno and Mese are fixed at 0 and Operazione at 'DEL'. The shop column and value lists
        ' are spliced in as literal text, while every other value is a parameter.
        CMD = "INSERT INTO Fatture (Numero,Giorno,Mese,Anno,Pagamento,ST,SIN,SIM,ARTIVA,Numerazione,Circuito,Operazione" & MyStringFields & ") VALUES (@Numero,0,0,@Anno,@Pagamento,@ST,@SIN,@SIM,@ARTIVA,@Numerazione,@Circuito,'DEL'" & MyStringFields2 & ")"

        Dim adapter2 As New MySqlDataAdapter(CMD, myConnection)
        adapter2.SelectCommand.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        adapter2.SelectCommand.Parameters.AddWithValue("@Anno", NumDOC)
        adapter2.SelectCommand.Parameters.AddWithValue("@Pagamento", ComboBox4.Text)
        ' Commas become dots so that decimals typed with a comma reach the database with a dot
        ' separator.
        adapter2.SelectCommand.Parameters.AddWithValue("@ST", TextBox15.Text.Replace(",", "."))
        adapter2.SelectCommand.Parameters.AddWithValue("@SIN", TextBox16.Text.Replace(",", "."))
        adapter2.SelectCommand.Parameters.AddWithValue("@SIM", TextBox17.Text.Replace(",", "."))
        adapter2.SelectCommand.Parameters.AddWithValue("@ARTIVA", ComboBox6.Text)
        adapter2.SelectCommand.Parameters.AddWithValue("@Numerazione", ComboBox10.Text)
        adapter2.SelectCommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)

        ' ExecuteScalar is what runs the INSERT here.
        Dim MSG2 = (adapter2.SelectCommand.ExecuteScalar())
        If myConnection.State = ConnectionState.Open Then myConnection.Close()
    End Sub

    Private Sub PrintPreviewDialog1_Load(sender As Object, e As EventArgs) Handles PrintPreviewDialog1.Load

    End Sub
End Class
