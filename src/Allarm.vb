' Edits five alarm entries kept in the Allarme table of the Jet database next to the executable,
' and updates the main form's alarm indicator when this form closes. On first show, CaricaDati
' fills five groups of controls (date, hour, minute, description and a toggle button) from
' successive rows, and PrimaVolta is then set so that later edits count as user changes. Each
' toggle button's text, OK or NO, is the form's only record of that row's flag. Clicking writes
' the group through OK or clears the flag through NO, and any edit of a group's fields clears its
' flag. All queries share one connection, which each method opens if it is closed; only the
' closing handler closes it.
Imports System.Data.OleDb

Public Class Allarm
    ''' <summary>
    ''' Shared by every query in the form. Each method opens it on demand, and it stays open until
    ''' FormClosing closes it.
    ''' </summary>
    Dim objConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Database.mdb;Persist Security Info=False")

    ''' <summary>
    ''' Stays 0 while CaricaDati assigns control values, so the change handlers fired by that
    ''' loading do not call NO. Without this guard, opening the form would reset every row's OK flag
    ''' to 0.
    ''' </summary>
    Dim PrimaVolta As Integer = 0

    ''' <summary>
    ''' Counts matching alarm rows and switches the menu icon of Principale accordingly. A count
    ''' above zero shows the PictureBox11 image and starts Timer2 at 1000 ms; zero shows
    ''' PictureBox10 and stops Timer2. This also runs when Button6 closes the form.
    ''' </summary>
    Private Sub Allarm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Jet date literals between # signs are written month/day/year here, built from
        ' yesterday's date, so Data1 must be later than yesterday.
        Dim DataString As String = "Data1>#" & Date.Today.AddDays(-1).Month & "/" & Date.Today.AddDays(-1).Day & "/" & Date.Today.AddDays(-1).Year & "#"
        Dim OraString As String = "Ora1>" & DateTime.Now.AddHours(-1).Hour()
        Dim MinString As String = "Min1>" & DateTime.Now.AddMinutes(-1).Minute()
        ' Compares the alarm's time as minutes since midnight with the moment one minute ago. At
        ' 14:30 the right side is 29 + 14*60 = 869, so only times after 14:29 match. Just after
        ' midnight the value becomes 23*60 + 59 = 1439.
        Dim DataOraMinString As String = "(Min1+(Ora1*60))>" & DateTime.Now.AddMinutes(-1).Minute() + (DateTime.Now.AddMinutes(-1).Hour() * 60)
        Dim DataOdierna As String = "Data1>#" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "#"
        ' Matches rows that are enabled (OK=1), dated after yesterday and timed after one minute
        ' ago. It also matches any row dated after today, whatever its flag.
        Dim strSQL = "SELECT count(*) FROM Allarme WHERE ((OK=1 AND ((" & DataString & ") AND (" & DataString & " AND " & DataOraMinString & "))) OR " & DataOdierna & " )"

        Dim cmd As OleDbCommand = New OleDbCommand(strSQL, objConnection)
        Dim reader As OleDbDataReader = cmd.ExecuteReader

        reader.Read()
        ' The single column holds the count, so any matching row turns the indicator on.
        If reader(0) > 0 Then
            Principale.AllarmToolStripMenuItem.Image = My.Forms.ArcImg.PictureBox11.Image
            Principale.Timer2.Interval = 1000
            Principale.Timer2.Start()
        Else
            Principale.AllarmToolStripMenuItem.Image = My.Forms.ArcImg.PictureBox10.Image
            Principale.Timer2.Stop()
        End If

        reader.Close()
        objConnection.Close()
    End Sub

    Private Sub Allarm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' The data is loaded on Shown, not Load, and PrimaVolta is raised only afterwards. Change
    ''' events raised by filling the controls therefore leave the database untouched.
    ''' </summary>
    Private Sub Allarm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Call CaricaDati()
        PrimaVolta = 1

    End Sub

    ''' <summary>
    ''' Reads rows in the order the reader returns them and assigns them to groups 1 to 5. Column 1
    ''' is the date, 2 the hour, 3 the minute, 4 the description and 5 the OK flag; column 0 is not
    ''' read. Each Read result is ignored, so fewer than five rows makes reader access throw.
    ''' </summary>
    Private Sub CaricaDati()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim strSQL = "SELECT * FROM Allarme WHERE 1"
        Dim cmd As OleDbCommand = New OleDbCommand(strSQL, objConnection)
        Dim reader As OleDbDataReader = cmd.ExecuteReader

        reader.Read()
        DateTimePicker1.Value = reader(1)
        NumericUpDown1.Value = reader(2)
        NumericUpDown2.Value = reader(3)
        TextBox2.Text = reader(4).ToString
        ' The flag is compared with 1 and sets both the caption and its colour. The click handlers
        ' later branch on this caption, so the text "OK" and "NO" must stay exactly as written.
        If reader(5) = 1 Then
            Button1.Text = "OK"
            Button1.ForeColor = Color.Green
        Else
            Button1.Text = "NO"
            Button1.ForeColor = Color.Red
        End If

        ' In this group and the following ones, the higher-numbered NumericUpDown holds the hour
        ' and the lower one the minute, unlike group 1.
        reader.Read()
        DateTimePicker2.Value = reader(1)
        NumericUpDown4.Value = reader(2)
        NumericUpDown3.Value = reader(3)
        TextBox3.Text = reader(4).ToString
        If reader(5) = 1 Then
            Button2.Text = "OK"
            Button2.ForeColor = Color.Green
        Else
            Button2.Text = "NO"
            Button2.ForeColor = Color.Red
        End If

        reader.Read()
        DateTimePicker3.Value = reader(1)
        NumericUpDown6.Value = reader(2)
        NumericUpDown5.Value = reader(3)
        TextBox5.Text = reader(4).ToString
        If reader(5) = 1 Then
            Button3.Text = "OK"
            Button3.ForeColor = Color.Green
        Else
            Button3.Text = "NO"
            Button3.ForeColor = Color.Red
        End If

        reader.Read()
        DateTimePicker4.Value = reader(1)
        NumericUpDown8.Value = reader(2)
        NumericUpDown7.Value = reader(3)
        TextBox7.Text = reader(4).ToString
        If reader(5) = 1 Then
            Button4.Text = "OK"
            Button4.ForeColor = Color.Green
        Else
            Button4.Text = "NO"
            Button4.ForeColor = Color.Red
        End If

        reader.Read()
        DateTimePicker5.Value = reader(1)
        NumericUpDown10.Value = reader(2)
        NumericUpDown9.Value = reader(3)
        TextBox9.Text = reader(4).ToString
        If reader(5) = 1 Then
            Button5.Text = "OK"
            Button5.ForeColor = Color.Green
        Else
            Button5.Text = "NO"
            Button5.ForeColor = Color.Red
        End If

        ' Only the reader is closed here; the connection stays open for the OK and NO updates that
        ' follow.
        reader.Close()
    End Sub

    ''' <summary>
    ''' Toggles row 1 based on the caption. "NO" saves the group's date, hour, minute and
    ''' description with OK=1, and "OK" only clears the flag. The caption is updated after the
    ''' database call.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Button1.Text = "NO" Then
            Call OK(1, DateTimePicker1.Value.Date.Month, DateTimePicker1.Value.Date.Day, DateTimePicker1.Value.Date.Year, NumericUpDown1.Value, NumericUpDown2.Value, TextBox2.Text)
            Button1.Text = "OK"
            Button1.ForeColor = Color.Green
        Else
            Call NO(1)
            Button1.Text = "NO"
            Button1.ForeColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Same toggle for row 2, with NumericUpDown4 as the hour and NumericUpDown3 as the minute.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Button2.Text = "NO" Then
            Call OK(2, DateTimePicker2.Value.Date.Month, DateTimePicker2.Value.Date.Day, DateTimePicker2.Value.Date.Year, NumericUpDown4.Value, NumericUpDown3.Value, TextBox3.Text)
            Button2.Text = "OK"
            Button2.ForeColor = Color.Green
        Else
            Call NO(2)
            Button2.Text = "NO"
            Button2.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Button3.Text = "NO" Then
            Call OK(3, DateTimePicker3.Value.Date.Month, DateTimePicker3.Value.Date.Day, DateTimePicker3.Value.Date.Year, NumericUpDown6.Value, NumericUpDown5.Value, TextBox5.Text)
            Button3.Text = "OK"
            Button3.ForeColor = Color.Green
        Else
            Call NO(3)
            Button3.Text = "NO"
            Button3.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Button4.Text = "NO" Then
            Call OK(4, DateTimePicker4.Value.Date.Month, DateTimePicker4.Value.Date.Day, DateTimePicker4.Value.Date.Year, NumericUpDown8.Value, NumericUpDown7.Value, TextBox7.Text)
            Button4.Text = "OK"
            Button4.ForeColor = Color.Green
        Else
            Call NO(4)
            Button4.Text = "NO"
            Button4.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Button5.Text = "NO" Then
            Call OK(5, DateTimePicker5.Value.Date.Month, DateTimePicker5.Value.Date.Day, DateTimePicker5.Value.Date.Year, NumericUpDown10.Value, NumericUpDown9.Value, TextBox9.Text)
            Button5.Text = "OK"
            Button5.ForeColor = Color.Green
        Else
            Call NO(5)
            Button5.Text = "NO"
            Button5.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Writes one whole group back to the database. num is the 1-based group number; the row ID is
    ''' num - 1, so Button3 updates ID=2.
    ''' </summary>
    Private Sub OK(num As Integer, Mese As Integer, Giorno As Integer, Anno As Integer, Ora As Integer, Min As Integer, Desc As String)
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' The date is sent as quoted day/month/year text. Single quotes in the description are
        ' doubled so the text stays inside its SQL literal, for example it's becomes it''s.
        Dim strSQL = "UPDATE Allarme SET Data1='" & Giorno & "/" & Mese & "/" & Anno & "',Ora1=" & Ora & ", Min1=" & Min & ", Descrizione='" & Desc.Replace("'", "''") & "',OK=1 WHERE ID=" & num - 1
        ' ExecuteScalar runs the UPDATE and its return value is discarded. An ID with no row
        ' changes nothing and raises no error.
        Call New OleDbCommand(strSQL, objConnection).ExecuteScalar()

    End Sub

    ''' <summary>
    ''' Clears only the OK flag of row num - 1, leaving its date, time and description as stored.
    ''' </summary>
    Private Sub NO(num As Integer)
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim strSQL = "UPDATE Allarme SET OK=0 WHERE ID=" & num - 1
        Call New OleDbCommand(strSQL, objConnection).ExecuteScalar()

    End Sub

    ''' <summary>
    ''' Closing raises FormClosing, which refreshes the indicator on the main form.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After loading, any edit to group 1 disables its row in the database at once. The user must
    ''' press Button1 again to save the new values with OK=1.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(1)
            Button1.Text = "NO"
            Button1.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(1)
            Button1.Text = "NO"
            Button1.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(1)
            Button1.Text = "NO"
            Button1.ForeColor = Color.Red
        End If
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If PrimaVolta = 1 Then
            Call NO(1)
            Button1.Text = "NO"
            Button1.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' The group 2 handlers follow the same pattern, clearing row ID 1 on any edit after loading.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(2)
            Button2.Text = "NO"
            Button2.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown4_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown4.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(2)
            Button2.Text = "NO"
            Button2.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown3_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown3.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(2)
            Button2.Text = "NO"
            Button2.ForeColor = Color.Red
        End If
    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        If PrimaVolta = 1 Then
            Call NO(2)
            Button2.Text = "NO"
            Button2.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' The group 3 handlers clear row ID 2 on any edit after loading.
    ''' </summary>
    Private Sub DateTimePicker3_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker3.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(3)
            Button3.Text = "NO"
            Button3.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown6_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown6.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(3)
            Button3.Text = "NO"
            Button3.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown5_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown5.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(3)
            Button3.Text = "NO"
            Button3.ForeColor = Color.Red
        End If
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        If PrimaVolta = 1 Then
            Call NO(3)
            Button3.Text = "NO"
            Button3.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' The group 4 handlers clear row ID 3 on any edit after loading.
    ''' </summary>
    Private Sub DateTimePicker4_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker4.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(4)
            Button4.Text = "NO"
            Button4.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown8_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown8.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(4)
            Button4.Text = "NO"
            Button4.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown7_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown7.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(4)
            Button4.Text = "NO"
            Button4.ForeColor = Color.Red
        End If
    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        If PrimaVolta = 1 Then
            Call NO(4)
            Button4.Text = "NO"
            Button4.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' The group 5 handlers clear row ID 4 on any edit after loading.
    ''' </summary>
    Private Sub DateTimePicker5_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker5.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(5)
            Button5.Text = "NO"
            Button5.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown10_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown10.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(5)
            Button5.Text = "NO"
            Button5.ForeColor = Color.Red
        End If
    End Sub

    Private Sub NumericUpDown9_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown9.ValueChanged
        If PrimaVolta = 1 Then
            Call NO(5)
            Button5.Text = "NO"
            Button5.ForeColor = Color.Red
        End If
    End Sub

    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        If PrimaVolta = 1 Then
            Call NO(5)
            Button5.Text = "NO"
            Button5.ForeColor = Color.Red
        End If
    End Sub
End Class
