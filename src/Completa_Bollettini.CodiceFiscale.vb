' Checks a 16-character code against its final check letter, marks the selected schedule row as
' done and logs that action, looks up two yearly values for the code, and draws two printed forms,
' all inside one form that shares the objConnection connection. Many edit handlers only set
' Modifiche to 1, recording that the user changed something. The DatiSian1 lookup, the schedule
' update and both page handlers open objConnection if it is closed. RicavaComune does not open it,
' so it relies on its caller, the PrintDocument3 page handler, having opened it. Printing runs
' from Button30 through the preview dialog to PrintDocument3_PrintPage, which decodes the code in
' TextBox39 with RicavaComune and RicavaNascita.
Imports System.Data.OleDb

Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the character at index 15 equals the letter whose position (A=0 …
    ''' Z=25) is the weighted sum of the first fifteen characters mod 26. It reads indices 0 to 15
    ''' directly, so a string shorter than 16 characters throws rather than returning False. Any
    ''' character outside 0-9 and A-Z, lowercase letters included, adds nothing to either sum. The
    ''' function has no declared return type, so it returns a boxed Boolean as Object.
    ''' </summary>
    Function controlloCODFISC(ByVal stringa As String)
        Dim Somma As Integer = 0
        Dim Somma2 As Integer = 0
        Dim Resto As Integer = 0
        Dim cont As Integer = 1
        Dim ret

        Dim car As Char


        ' The first pass reads the zero-based odd indices 1, 3, …, 13, which is seven characters.
        ' It stops once cont reaches 15.
        Do
            car = stringa(cont)
            ' In this table a digit counts as its own value and a letter counts as its alphabet
            ' position, so "7" and "H" both add 7.
            Select Case car
                Case "0"
                    Somma = Somma + 0
                Case "1"
                    Somma = Somma + 1
                Case "2"
                    Somma = Somma + 2
                Case "3"
                    Somma = Somma + 3
                Case "4"
                    Somma = Somma + 4
                Case "5"
                    Somma = Somma + 5
                Case "6"
                    Somma = Somma + 6
                Case "7"
                    Somma = Somma + 7
                Case "8"
                    Somma = Somma + 8
                Case "9"
                    Somma = Somma + 9
                Case "A"
                    Somma = Somma + 0
                Case "B"
                    Somma = Somma + 1
                Case "C"
                    Somma = Somma + 2
                Case "D"
                    Somma = Somma + 3
                Case "E"
                    Somma = Somma + 4
                Case "F"
                    Somma = Somma + 5
                Case "G"
                    Somma = Somma + 6
                Case "H"
                    Somma = Somma + 7
                Case "I"
                    Somma = Somma + 8
                Case "J"
                    Somma = Somma + 9
                Case "K"
                    Somma = Somma + 10
                Case "L"
                    Somma = Somma + 11
                Case "M"
                    Somma = Somma + 12
                Case "N"
                    Somma = Somma + 13
                Case "O"
                    Somma = Somma + 14
                Case "P"
                    Somma = Somma + 15
                Case "Q"
                    Somma = Somma + 16
                Case "R"
                    Somma = Somma + 17
                Case "S"
                    Somma = Somma + 18
                Case "T"
                    Somma = Somma + 19
                Case "U"
                    Somma = Somma + 20
                Case "V"
                    Somma = Somma + 21
                Case "W"
                    Somma = Somma + 22
                Case "X"
                    Somma = Somma + 23
                Case "Y"
                    Somma = Somma + 24
                Case "Z"
                    Somma = Somma + 25
            End Select
            cont = cont + 2
        Loop Until cont > 13
        ' The second pass reads the even indices 0, 2, …, 14, which is eight characters, and uses
        ' a different, irregular weight table.
        cont = 0
        ' The weights here do not follow character order. For example, "0" and "A" add 1, "1" and
        ' "B" add 0, and "Z" adds 23.
        Do
            Select Case stringa(cont)
                Case "0"
                    Somma2 = Somma2 + 1
                Case "1"
                    Somma2 = Somma2 + 0
                Case "2"
                    Somma2 = Somma2 + 5
                Case "3"
                    Somma2 = Somma2 + 7
                Case "4"
                    Somma2 = Somma2 + 9
                Case "5"
                    Somma2 = Somma2 + 13
                Case "6"
                    Somma2 = Somma2 + 15
                Case "7"
                    Somma2 = Somma2 + 17
                Case "8"
                    Somma2 = Somma2 + 19
                Case "9"
                    Somma2 = Somma2 + 21
                Case "A"
                    Somma2 = Somma2 + 1
                Case "B"
                    Somma2 = Somma2 + 0
                Case "C"
                    Somma2 = Somma2 + 5
                Case "D"
                    Somma2 = Somma2 + 7
                Case "E"
                    Somma2 = Somma2 + 9
                Case "F"
                    Somma2 = Somma2 + 13
                Case "G"
                    Somma2 = Somma2 + 15
                Case "H"
                    Somma2 = Somma2 + 17
                Case "I"
                    Somma2 = Somma2 + 19
                Case "J"
                    Somma2 = Somma2 + 21
                Case "K"
                    Somma2 = Somma2 + 2
                Case "L"
                    Somma2 = Somma2 + 4
                Case "M"
                    Somma2 = Somma2 + 18
                Case "N"
                    Somma2 = Somma2 + 20
                Case "O"
                    Somma2 = Somma2 + 11
                Case "P"
                    Somma2 = Somma2 + 3
                Case "Q"
                    Somma2 = Somma2 + 6
                Case "R"
                    Somma2 = Somma2 + 8
                Case "S"
                    Somma2 = Somma2 + 12
                Case "T"
                    Somma2 = Somma2 + 14
                Case "U"
                    Somma2 = Somma2 + 16
                Case "V"
                    Somma2 = Somma2 + 10
                Case "W"
                    Somma2 = Somma2 + 22
                Case "X"
                    Somma2 = Somma2 + 25
                Case "Y"
                    Somma2 = Somma2 + 24
                Case "Z"
                    Somma2 = Somma2 + 23
            End Select
            cont = cont + 2
        Loop Until cont > 14
        ' Only the remainder is kept. For example, Somma 40 plus Somma2 71 gives 111, and 111 mod
        ' 26 is 7, so the last character must be "H".
        System.Math.DivRem(Somma + Somma2, 26, Resto)
        ' Each case compares index 15 with the letter at position Resto, so remainder 0 expects
        ' "A" and remainder 25 expects "Z".
        Select Case Resto
            Case 0
                'controllo lettera finale
                If stringa(15) = "A" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 1
                If stringa(15) = "B" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 2
                If stringa(15) = "C" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 3
                If stringa(15) = "D" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 4
                If stringa(15) = "E" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 5
                If stringa(15) = "F" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 6
                If stringa(15) = "G" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 7
                If stringa(15) = "H" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 8
                If stringa(15) = "I" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 9
                If stringa(15) = "J" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 10
                If stringa(15) = "K" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 11
                If stringa(15) = "L" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 12
                If stringa(15) = "M" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 13
                If stringa(15) = "N" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 14
                If stringa(15) = "O" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 15
                If stringa(15) = "P" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 16
                If stringa(15) = "Q" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 17
                If stringa(15) = "R" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 18
                If stringa(15) = "S" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 19
                If stringa(15) = "T" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 20
                If stringa(15) = "U" Then
                    ret = True
                Else
                    ret = False
                End If
            Case 21
                If stringa(15) = "V" Then
                    ret = True
                Else
                    ret = False
                End If

            Case 22
                If stringa(15) = "W" Then
                    ret = True
                Else
                    ret = False
                End If

            Case 23
                If stringa(15) = "X" Then
                    ret = True
                Else
                    ret = False
                End If

            Case 24
                If stringa(15) = "Y" Then
                    ret = True
                Else
                    ret = False
                End If

            Case 25
                If stringa(15) = "Z" Then
                    ret = True
                Else
                    ret = False
                End If
            Case Else
                ret = False
        End Select
        ' ret is always assigned by one of the cases above before this point.
        Return ret
    End Function

    ''' <summary>
    ''' This handler and the similar ones below only set Modifiche to 1 whenever the control
    ''' changes. Changes made from code, such as filling the form, also raise these events.
    ''' </summary>
    Private Sub TextBox18_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox18.TextChanged
        Modifiche = 1
    End Sub


    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox45_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox45.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox41_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox41.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox42_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox42.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox43_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox43.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox44_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox44.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        Modifiche = 1
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox47_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox47.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox48_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox48.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox34_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox34.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox49_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox49.TextChanged
        Modifiche = 1
    End Sub

    Private Sub TextBox9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged
        Modifiche = 1
    End Sub

    Private Sub NumericUpDown3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown3.ValueChanged
        Modifiche = 1
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        Modifiche = 1
    End Sub

    Private Sub NumericUpDown5_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown5.ValueChanged
        Modifiche = 1
    End Sub

    Private Sub NumericUpDown7_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown7.ValueChanged
        Modifiche = 1
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Modifiche = 1
    End Sub

    ''' <summary>
    ''' Marks the deadline in the currently selected DataGridView4 row as done.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        fatto()
    End Sub

    ''' <summary>
    ''' Sets Fatto='S' and DataFatto to today's date on the Scadenzario row whose ID is in the first
    ''' cell of DataGridView4's current row. It then writes an Operazioni log entry and closes the
    ''' connection. With On Error GoTo, any failure jumps straight to ErrHand, so the steps after
    ''' it, including the log insert and the close, do not run.
    ''' </summary>
    Private Sub fatto()
        On Error GoTo ErrHand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim ComandoStringa As String
        Dim Comando As OleDbCommand
        Dim comandoagg As OleDbDataAdapter

        Dim dataoggi
        ' The date is built as month/day/year because the value goes inside a #…# literal in the
        ' Jet SQL text below. That kind of literal is read in US order regardless of the machine's
        ' locale.
        dataoggi = DateTime.Today.Month & "/" & DateTime.Today.Day & "/" & DateTime.Today.Year

        Dim ele As Integer
        ' Int converts the cell text to a number and rounds it down. If there is no current row or
        ' the cell is empty, the resulting error goes to ErrHand.
        ele = Int(Me.DataGridView4.CurrentRow.Cells.Item(0).Value.ToString)

        ' ele is a whole number, so concatenating it into the WHERE clause produces a plain
        ' numeric comparison.
        ComandoStringa = "UPDATE Scadenzario SET Fatto='S',DataFatto=#" & dataoggi & "# WHERE ID=" & ele

        Comando = New OleDbCommand(ComandoStringa, objConnection)
        comandoagg = New OleDbDataAdapter
        comandoagg.SelectCommand = Comando
        Dim risultato
        ' The UPDATE runs through ExecuteScalar, and its result is never read. The adapter only
        ' serves to hold the command.
        risultato = comandoagg.SelectCommand.ExecuteScalar


        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim partita_iva As String
        partita_iva = Principale.TextBox6.Text
        Dim Comando1String As String
        ' OleDb binds "?" placeholders by position, so the four AddWithValue calls must stay in
        ' the order Data, Ora, Testo, Utente. Their names are ignored.
        Comando1String = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"

        Dim Comando1 As OleDbCommand
        Dim comandoagg1 As OleDbDataAdapter

        Comando1 = New OleDbCommand(Comando1String, objConnection)
        Comando1.Parameters.AddWithValue("@Data", CStr(Now.Date))
        ' Hour and minute are joined without zero padding, so 9:05 is stored as "9:5".
        Comando1.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
        ' The log text combines the name fields, the date picked in DateTimePicker2 and the time
        ' in ComboBox2.
        Comando1.Parameters.AddWithValue("@Testo", "Fatta la scadenza: " & TextBox1.Text & " " & TextBox2.Text & " " & TextBox3.Text & " Del " & DateTimePicker2.Value.Date & " Ore:" & ComboBox2.Text)
        ' The Utente column receives the text of Principale.TextBox6.
        Comando1.Parameters.AddWithValue("@Utente", partita_iva)
        comandoagg1 = New OleDbDataAdapter
        comandoagg1.SelectCommand = Comando1
        Dim risultato1
        risultato1 = comandoagg1.SelectCommand.ExecuteScalar

        If objConnection.State = ConnectionState.Open Then
            objConnection.Close()
        End If

        MsgBox("La scadenza è stata segnata come fatta.")

' A successful run also reaches this label. Err.Number is 0 then, so nothing is shown or logged.
ErrHand:
        If Err.Number = 0 Then
        Else
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' The log line is appended to Error.log in the application's startup folder.
            ' AppendAllText creates that file if it does not exist.
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub


    Private Sub ComboBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox6.KeyPress
        ' Marking every key press as handled discards typed characters, so ComboBox6 can only be
        ' changed by selecting an item.
        e.Handled = True
    End Sub
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged

    End Sub


    Private Sub ComboBox6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox6.TextChanged

    End Sub

    ''' <summary>
    ''' Changing the year reloads the two DatiSian1 values for that year.
    ''' </summary>
    Private Sub NumericUpDown4_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown4.ValueChanged
        AggiornaSian()
    End Sub

    ''' <summary>
    ''' Reads the first DatiSian1 row for the chosen year and for the code in TextBox39, and shows
    ''' its fourth and fifth columns in TextBox52 and TextBox53. The reader is closed, but the
    ''' connection stays open after this method.
    ''' </summary>
    Private Sub AggiornaSian()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim ComandoStringa As String
        ' The year is concatenated into the SQL text as a number, while the code is passed as the
        ' single positional parameter.
        ComandoStringa = "SELECT * FROM DatiSian1 WHERE Anno=" & Me.NumericUpDown4.Value & " AND CUAA=?"
        Dim Comando As OleDbCommand
        Dim Dr As OleDbDataReader
        Comando = New OleDbCommand(ComandoStringa, objConnection)
        Comando.Parameters.AddWithValue("@CUAA", TextBox39.Text)
        Dr = Comando.ExecuteReader
        ' The colours are reset to white before each lookup, so orange only ever marks the latest
        ' attempt.
        Me.TextBox52.BackColor = Color.White
        Me.TextBox53.BackColor = Color.White
        Try

            ' When no row matches, Read returns False and the following Item call throws. The
            ' Catch then turns both boxes orange and sets them to "0". A null column value that
            ' cannot become text goes the same way.
            Dr.Read()
            Me.TextBox52.Text = Dr.Item(3)
            Me.TextBox53.Text = Dr.Item(4)
        Catch ex As Exception
            Me.TextBox52.BackColor = Color.Orange
            Me.TextBox53.BackColor = Color.Orange
            Me.TextBox52.Text = "0"
            Me.TextBox53.Text = "0"
        Finally
            ' Finally closes the reader on both paths, so the next command on the same connection
            ' can open its own reader.
            Dr.Close()
        End Try
        Comando.Dispose()
    End Sub

    Private Sub Button28_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button28.Click

    End Sub

    ''' <summary>
    ''' Text that IsNumeric rejects, the empty string included, is replaced with "0" when focus
    ''' leaves the box. TextBox53 follows the same rule.
    ''' </summary>
    Private Sub TextBox52_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox52.Leave
        If Not IsNumeric(Me.TextBox52.Text) Then

            Me.TextBox52.Text = "0"
        End If
    End Sub

    Private Sub TextBox53_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox53.Leave
        If Not IsNumeric(Me.TextBox53.Text) Then

            Me.TextBox53.Text = "0"
        End If
    End Sub

    Private Sub TextBox52_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox52.TextChanged

    End Sub

    ''' <summary>
    ''' Calling Close on the default instance disposes it. The next access to CalcoloEcoschema
    ''' therefore creates a new form, which is made an MDI child of Principale and shown fresh.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        CalcoloEcoschema.Close()
        CalcoloEcoschema.MdiParent = Principale
        CalcoloEcoschema.Show()
    End Sub

    Private Sub Button29_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button29.Click

    End Sub

    ''' <summary>
    ''' Draws one page from the Anagrafica row whose key matches ID, over a background image scaled
    ''' to 800 by 1000. HasMorePages is never set, so only one page is printed.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage
        Dim Font1 As New Font("Arial", 10)
        Dim Font2 As New Font("Arial", 8)
        Dim ComandoStringa2 As OleDbCommand = New OleDbCommand()
        Dim ComandoStringa As String
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ComandoStringa2.Connection = objConnection
        ' Read's result is not checked, so this handler expects the row to exist. If it does not,
        ' the later Item calls throw.
        ComandoStringa = "SELECT * FROM Anagrafica WHERE ID=" & ID & ""
        Dim Comando As OleDbCommand
        Comando = New OleDbCommand(ComandoStringa, objConnection)

        Dim Dr As OleDbDataReader
        Dr = Comando.ExecuteReader

        Dr.Read()
        e.Graphics.DrawImage(ArcImg.PictureBoxDUNO.Image, 0, 0, 800, 1000)
        e.Graphics.DrawString(Me.TextBox2.Text + " " + Me.TextBox1.Text, Font1, System.Drawing.Brushes.Black, 200, 130)
        ' Birthplace and birth date are drawn only for a 16-character code, because RicavaComune
        ' and RicavaNascita read fixed positions up to index 14.
        If Me.TextBox39.Text.Length = 16 Then
            ' Substring(11, 4) takes the four characters at indices 11 to 14 as the place code
            ' looked up in Comuni.
            e.Graphics.DrawString(RicavaComune(Me.TextBox39.Text.Substring(11, 4)), Font1, System.Drawing.Brushes.Black, 150, 152)
            e.Graphics.DrawString(RicavaNascita(Me.TextBox39.Text), Font1, System.Drawing.Brushes.Black, 480, 152)
        End If

        ' Columns 7, 8 with 9, and 31 of the Anagrafica row are drawn by position. Reordering the
        ' table's columns would move what appears on the form.
        e.Graphics.DrawString(Dr.Item(7), Font1, System.Drawing.Brushes.Black, 165, 177)
        e.Graphics.DrawString(Dr.Item(8) & " " & Dr.Item(9), Font1, System.Drawing.Brushes.Black, 160, 200)
        e.Graphics.DrawString(Dr.Item(31), Font1, System.Drawing.Brushes.Black, 660, 200)
        e.Graphics.DrawString(Me.TextBox39.Text, Font1, System.Drawing.Brushes.Black, 105, 225)

        Dr.Close()
        Font1.Dispose()
        Font2.Dispose()


    End Sub

    ''' <summary>
    ''' Returns the second column of the first Comuni row whose Codice matches, or "" when the count
    ''' query finds no row. It uses objConnection without opening it, so the connection must already
    ''' be open, as it is when called from PrintDocument3_PrintPage.
    ''' </summary>
    Private Function RicavaComune(ByVal Codice As String) As String
        Dim ComandoStringa As String
        ComandoStringa = "SELECT Count(*) FROM Comuni WHERE Codice=?"
        Dim Conto As Integer
        Dim Comando As OleDbCommand
        Dim Dr As OleDbDataReader
        Comando = New OleDbCommand(ComandoStringa, objConnection)
        Comando.Parameters.AddWithValue("@Codice", Codice)
        Dr = Comando.ExecuteReader
        Dr.Read()
        ' Count(*) always yields exactly one row, so this Read always finds a value.
        Conto = Dr.Item(0)
        Dr.Close()
        If Conto > 0 Then
            'Comune completo
            Dim Comune As OleDbCommand
            Dim Dr2 As OleDbDataReader
            ComandoStringa = "SELECT * FROM Comuni WHERE Codice=?"
            Comune = New OleDbCommand(ComandoStringa, objConnection)
            Comune.Parameters.AddWithValue("@Codice", Codice)
            Dr2 = Comune.ExecuteReader
            Dr2.Read()
            RicavaComune = Dr2.Item(1)
            Dr2.Close()
        Else
            RicavaComune = ""

        End If


    End Function
    ''' <summary>
    ''' Builds a day/month/year string from indices 6 to 10 of the code. The year keeps only its two
    ''' digits. It returns "" when the digit positions do not convert, or when the string is shorter
    ''' than 11 characters.
    ''' </summary>
    Function RicavaNascita(ByVal stringa As String)
        Dim giorno As Integer
        Dim mese As Integer
        Dim anno As Integer
        Try
            'ultime due cifre dell anno 
            anno = Int(stringa.Substring(6, 2))
            'giorno e numero 
            giorno = Int(stringa.Substring(9, 2))
            'se la data è compresa tra 40 e 75 sono donne 
            If giorno > 39 Then giorno = giorno - 40
            'effettivo controllo gestione cifre diventa lettere da numero a lettera


            Select Case stringa.Substring(8, 1)
                ' Only the twelve letters listed are months. Any other letter leaves mese at 0,
                ' which then appears in the result.
                Case "A"
                    mese = 1
                Case "B"
                    mese = 2
                Case "C"
                    mese = 3
                Case "D"
                    mese = 4
                Case "E"
                    mese = 5
                Case "H"
                    mese = 6
                Case "L"
                    mese = 7
                Case "M"
                    mese = 8
                Case "P"
                    mese = 9
                Case "R"
                    mese = 10
                Case "S"
                    mese = 11
                Case "T"
                    mese = 12
            End Select
            ' For example, digits "45" at index 9 become day 5 after subtracting 40, and "C" at
            ' index 8 gives month 3.
            RicavaNascita = giorno & "/" & mese & "/" & anno
        Catch ex As Exception
            RicavaNascita = ""
        End Try
    End Function

    Private Sub Button30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button30.Click
        ' The previous preview dialog is disposed and replaced, so each click starts with a new
        ' dialog tied to PrintDocument3.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument3
        ' The printer is changed only when Principale.TextBox8 holds a name. Otherwise the default
        ' printer is kept.
        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' The selected slip on the ArcImg "Bollettino Intero" form: payee (ComboBox6), code, amount,
    ''' contents and customer, stamped as paid when it is.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' The connection is opened here if needed and stays open after the page is drawn.
        Dim Font1 As New Font("Arial", 10)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Comando As New OleDb.OleDbCommand("SELECT * FROM Bollettini WHERE ID=?", objConnection)
        ' The key is the first cell of DataGridView6's current row, passed as the single
        ' positional parameter. With no current row, this line throws.
        Comando.Parameters.AddWithValue("?", DataGridView6.Item(0, DataGridView6.CurrentRow.Index).Value)
        Dim Dr As OleDb.OleDbDataReader = Comando.ExecuteReader
        Dr.Read()
        e.Graphics.DrawImage(ArcImg.PictureBox12.Image, 0, 0, 800, 370)
        e.Graphics.DrawString(ComboBox6.Text, Font1, Brushes.Black, 60, 60)
        e.Graphics.DrawString(Dr.Item(1).ToString, Font1, Brushes.Black, 500, 60)
        ' Column 15 is printed with two decimals, for example 12.5 becomes "12.50". It is skipped
        ' entirely when the value is null.
        If Not IsDBNull(Dr.Item(15)) Then e.Graphics.DrawString(Format(Dr.Item(15), "0.00"), Font1, Brushes.Black, 600, 100)
        e.Graphics.DrawString(Dr.Item(14).ToString, Font1, Brushes.Black, 60, 140)
        e.Graphics.DrawString(TextBox18.Text & " " & TextBox1.Text & " " & TextBox2.Text, Font1, Brushes.Black, 60, 220)
        e.Graphics.DrawString(TextBox41.Text & " " & TextBox42.Text & " - " & TextBox43.Text & " " & TextBox3.Text, Font1, Brushes.Black, 60, 245)
        ' The paid stamp is drawn only when column 7 is exactly "SI". Any other text, or a null
        ' value, leaves the slip unstamped.
        If Dr.Item(7).ToString = "SI" Then e.Graphics.DrawImage(ArcImg.TimbroPagato.Image, 500, 150, 200, 100)
        Dr.Close()
        Font1.Dispose()
    End Sub

    ''' <summary>
    ''' Like the other numeric fields above, this one only flags the form as modified.
    ''' </summary>
    Private Sub NumericUpDown9_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown9.ValueChanged

        Modifiche = 1
    End Sub

    Private Sub NumericUpDown10_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown10.ValueChanged
        Modifiche = 1
    End Sub


    Private Sub NumericUpDown11_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown11.ValueChanged

        Modifiche = 1
    End Sub

    Private Sub Button31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button31.Click

    End Sub
    Private Sub NumericUpDown12_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown12.ValueChanged

    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click

    End Sub


End Class
