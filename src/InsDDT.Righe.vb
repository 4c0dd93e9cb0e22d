Imports System.Data.OleDb
Imports System.IO

Partial Public Class InsDDT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 when an Esente line is added and back to 0 by cancellafattura; while it is 1,
    ''' choosing a taxed rate no longer hides the exemption fields. Declared as Object, it is
    ''' Nothing until the first of those assignments.
    ''' </summary>
    Dim ARTIVA As Object

    Private Sub InsDDT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A failure in any step below jumps to L0, which reports it; the steps after the failing
        ' one are skipped.
        On Error GoTo L0
        'Creazione tabella Iva
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            If i = 0 Then
                DataGridView2.Rows(i).Cells(1).Value = "Esente"
            ElseIf i = 1 Then
                DataGridView2.Rows(i).Cells(1).Value = "4%"
            ElseIf i = 2 Then
                DataGridView2.Rows(i).Cells(1).Value = "10%"
            ElseIf i = 3 Then
                DataGridView2.Rows(i).Cells(1).Value = "20%"
            End If
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        ' DataGridView3 is a single row of grand totals: cell 0 for discounts and cell 1 for gross
        ' amounts, as aggiornatotali adds them.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"

        ' These fills share objConnection, which the first of them opens; numeroddt then proposes
        ' the next DDT number and today's date.
        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        riempiiva()
        riempiartiva()
        numeroddt()

        ' Price and discount start at 0,00 and quantity at 1; the key filters and Leave checks
        ' below accept the comma as the only decimal separator.
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"

        ' TextBox15 to TextBox17 are written by emettiddt into the ST, SIN and SIM columns of the
        ' DDT header.
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
' Reached after a normal run too; the Err.Number test keeps that case silent.
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the customer list from Anagrafica; CLIENTE(i) holds the ID of combo item i.
    ''' </summary>
    Private Sub riempicomboclienti()
        Dim objCommand As OleDbCommand
        Dim objdatareader As OleDbDataReader
        Dim sSQL As String
        Dim NumeroClienti As Integer
        Dim I As Integer
        On Error GoTo Gestore
        ComboBox1.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The count sizes CLIENTE and fixes how many rows the read loop takes.
        sSQL = "SELECT count(*) FROM Anagrafica"
        objCommand = New OleDbCommand(sSQL, objConnection)
        objdatareader = objCommand.ExecuteReader
        objdatareader.Read()
        NumeroClienti = objdatareader(0)
        objdatareader.Close()
        ' ReDim gives indexes 0 to NumeroClienti, one slot more than there are customers; with no
        ' customers only index 0 exists.
        ReDim CLIENTE(NumeroClienti)
        If NumeroClienti > 0 Then
            sSQL = "SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome"
            objCommand = New OleDbCommand(sSQL, objConnection)
            objdatareader = objCommand.ExecuteReader
            For I = 0 To NumeroClienti - 1
                objdatareader.Read()
                ' Customers with a business name show as RagioneSociale (Cognome Nome); the others
                ' show as Cognome Nome only.
                If objdatareader(1).ToString <> "" Then
                    ComboBox1.Items.Add(objdatareader(1).ToString & " (" & objdatareader(2).ToString & " " & objdatareader(3).ToString & ")")
                Else
                    ComboBox1.Items.Add(objdatareader(2).ToString & " " & objdatareader(3).ToString)
                End If
                CLIENTE(I) = objdatareader(0)
            Next
            objdatareader.Close()
        End If
Gestore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub riempicodici()
        On Error GoTo ErrorHandler
        Dim mycmd As OleDbCommand
        Dim myreader As OleDbDataReader
        Dim NumCodici As Integer
        ComboBox5.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        mycmd = New OleDbCommand("SELECT count(*) FROM Materiale", objConnection)
        myreader = mycmd.ExecuteReader
        myreader.Read()
        NumCodici = myreader.Item(0)
        myreader.Close()
        If NumCodici > 0 Then
            ' No ORDER BY, so the codes appear in the order the database returns them.
            mycmd = New OleDbCommand("SELECT CodInterno FROM Materiale", objConnection)
            myreader = mycmd.ExecuteReader
            For i As Integer = 0 To NumCodici - 1
                myreader.Read()
                ' Picking a code raises ComboBox5_SelectedIndexChanged, which loads its
                ' description and price.
                ComboBox5.Items.Add(myreader.Item(0))
            Next i
            myreader.Close()
        End If
ErrorHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub riempiMisura()
        On Error GoTo errHandler
        ComboBox2.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Same count-then-read pattern as the other fills; the count fixes how many rows the loop
        ' reads.
        Dim cmd As New OleDbCommand("SELECT count(*) FROM Misura ", objConnection)
        Dim myReader As OleDbDataReader = cmd.ExecuteReader()
        myReader.Read()
        Dim numrecord As Integer = myReader.GetValue(0)
        myReader.Close()
        If numrecord > 0 Then
            Dim cmdle As New OleDbCommand("SELECT Nome FROM Misura ", objConnection)
            Dim myReaderle As OleDbDataReader = cmdle.ExecuteReader()
            For numriga = 0 To numrecord - 1
                myReaderle.Read()
                ' Unit names, copied into cell 0 of each line.
                ComboBox2.Items.Add(myReaderle.GetValue(0))
            Next
            myReaderle.Close()
        End If
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub riempiPagamento()
        On Error GoTo errHandler
        ComboBox4.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Payment method names; ComboBox4 discards typed keys, so only these values can be chosen.
        Dim cmd As New OleDbCommand("SELECT count(*) FROM Pagamento ", objConnection)
        Dim myReader As OleDbDataReader = cmd.ExecuteReader()
        myReader.Read()
        Dim numrecord As Integer = myReader.GetValue(0)
        myReader.Close()
        If numrecord > 0 Then
            Dim cmdle As New OleDbCommand("SELECT Nome FROM Pagamento ", objConnection)
            Dim myReaderle As OleDbDataReader = cmdle.ExecuteReader()
            For numriga = 0 To numrecord - 1
                myReaderle.Read()
                ComboBox4.Items.Add(myReaderle.GetValue(0))
            Next
            myReaderle.Close()
        End If
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub riempiiva()
        ' Rates are the bare numbers stored in line cell 6 and matched by rigaiva and Button4; an
        ' Esente line is stored as 0.
        ComboBox3.Items.Add("Esente")
        ComboBox3.Items.Add("4")
        ComboBox3.Items.Add("10")
        ComboBox3.Items.Add("20")
        ' Selecting Esente raises ComboBox3_SelectedIndexChanged, which shows the exemption
        ' fields.
        ComboBox3.SelectedItem = "Esente"
    End Sub

    Private Sub riempiartiva()
        ' This fill has no handler of its own, so a failure here goes to the L0 handler of
        ' InsDDT_Load.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim numreg As Integer
        Dim myCommand1 As New OleDbCommand("SELECT count(*) FROM ARTIVA ", objConnection)
        Dim myReader1 As OleDbDataReader = myCommand1.ExecuteReader
        myReader1.Read()
        numreg = myReader1.Item(0)
        myReader1.Close()
        ComboBox6.Items.Clear()
        If numreg > 0 Then
            Dim myCommand As New OleDbCommand("SELECT ARTIVA FROM ARTIVA ", objConnection)
            Dim myReader As OleDbDataReader = myCommand.ExecuteReader()
            For i As Integer = 0 To numreg - 1
                myReader.Read()
                ' Exemption articles, offered only while Esente is the chosen rate.
                ComboBox6.Items.Add(myReader(0).ToString)
            Next
            myReader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Puts in TextBox1 the next DDT number of the current year (1 when the year has none) and in
    ''' TextBox2 today's date.
    ''' </summary>
    Private Sub numeroddt()
        On Error GoTo errorhandler
        Dim Numero As Integer = 0
        Dim Anno As Integer = DateTime.Now.Date.Year
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Numbering restarts each year: only DDTs whose Anno equals the current year count.
        Dim Cmd As New OleDbCommand("SELECT count(*) FROM DDT WHERE Anno=?", objConnection)
        Cmd.Parameters.AddWithValue("?", Anno)
        Dim Rdr As OleDbDataReader = Cmd.ExecuteReader
        Rdr.Read()
        Dim Conta As Integer = Rdr(0)
        Rdr.Close()
        ' Counting first avoids reading MAX over no rows; with none, Numero stays 0 and the
        ' proposal is 1. Example: DDTs 1 to 7 this year give 8.
        If Conta > 0 Then
            Dim Cmd1 As New OleDbCommand("SELECT max(Numero) FROM DDT WHERE Anno=?", objConnection)
            Cmd1.Parameters.AddWithValue("?", Anno)
            Dim Rdr1 As OleDbDataReader = Cmd1.ExecuteReader
            Rdr1.Read()
            Numero = Rdr1(0)
            Rdr1.Close()
        End If
        TextBox1.Text = Numero + 1
        ' The date goes in as text and emettiddt parses it back with CDate, so both sides use the
        ' current culture's date format.
        TextBox2.Text = DateTime.Now.Date
        ' Exit Sub keeps a normal run out of the handler, which here reports without testing
        ' Err.Number.
        Exit Sub
errorhandler:
        MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ModCliente.Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' A page holds 20 lines. Example: 45 lines give Int(1 + 2.25 - 0.01) = 3 pages, 40 lines
        ' give Int(2.99) = 2, and an empty grid still gives one page.
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
        End If
        ' The page and line counters start again from 1 and 0 on each preview.
        NumPagParziale = 1
        STARTC = 0
        ENDC = 0
        RIGHEfatte = 0
        ' The previous preview dialog is disposed and a new one is built for each preview.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog
        PrintPreviewDialog1.Document = PrintDocument1
        ' The printer named in Principale.TextBox8 is used when that box is not empty.
        If My.Forms.Principale.TextBox8.Text <> "" Then PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If MsgBox("Cancellare tutte le righe del DDT?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cancellafattura()
        End If
    End Sub

    ''' <summary>
    ''' Empties the lines, sets the totals back to "0,00" and clears the customer fields.
    ''' </summary>
    Private Sub cancellafattura()
        ' Brings the lines and both total grids back to the state InsDDT_Load leaves them in; the
        ' rate labels in DataGridView2 cell 1 are kept.
        DataGridView1.Rows.Clear()
        For i = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        TextBox20.Text = ""
        TextBox19.Text = ""
        TextBox21.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox7.Text = ""
        TextBox18.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox22.Text = ""
        TextBox23.Text = ""
        ' With no lines left there is no Esente line, so ARTIVA goes back to 0 and the exemption
        ' article can be chosen again.
        ARTIVA = 0
        ComboBox6.Enabled = True
    End Sub

    Private Sub ComboBox4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox4.KeyPress
        ' Discarding every key makes the payment combo selection-only.
        e.Handled = True
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' Emitting needs Button3 enabled, at least one line and a payment; choosing a payment
        ' re-checks the first two.
        If Button3.Enabled = True And DataGridView1.RowCount > 0 Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        On Error GoTo Fine
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' Column 1 becomes the description and column 3 the unit price, by position in SELECT *,
        ' so the column order of Materiale matters.
        Dim mycom As New OleDbCommand("SELECT * FROM Materiale WHERE CodInterno=?", objConnection)
        mycom.Parameters.AddWithValue("?", ComboBox5.Text)
        Dim reader As OleDbDataReader = mycom.ExecuteReader()
        ' When no row matches, Read returns False and reading column 1 raises an error, which goes
        ' to the Fine handler.
        reader.Read()
        TextBox11.Text = reader(1).ToString
        TextBox12.Text = reader(3).ToString
        reader.Close()
Fine:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub TextBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox10.KeyPress
        ' Accepts digits, Backspace (code 8) and the comma (code 44); every other key is
        ' discarded.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox10_Leave(sender As Object, e As EventArgs) Handles TextBox10.Leave
        ' More than one comma gives Split three or more parts. Example: 1,2,3 splits into three
        ' parts, UBound 2, so the quantity is cleared.
        If UBound(Split(TextBox10.Text, ",")) > 1 Then
            TextBox10.Text = ""
            MsgBox("Quantità NON corretta")
        End If
    End Sub

    Private Sub TextBox12_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox12.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox12_Leave(sender As Object, e As EventArgs) Handles TextBox12.Leave
        ' An emptied price falls back to 0,00 before the comma check.
        If TextBox12.Text = "" Then
            TextBox12.Text = "0,00"
        End If
        If UBound(Split(TextBox12.Text, ",")) > 1 Then
            TextBox12.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    Private Sub TextBox12_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox12.MouseClick
        ' Clicking the 0,00 placeholder clears it for typing; Leave puts it back if the field is
        ' left empty.
        If TextBox12.Text = "0,00" Then TextBox12.Text = ""
    End Sub

    Private Sub TextBox14_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox14.KeyPress
        ' The discount follows the same key, empty and comma rules as the price.
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox14_Leave(sender As Object, e As EventArgs) Handles TextBox14.Leave
        If TextBox14.Text = "" Then
            TextBox14.Text = "0,00"
        End If
        If UBound(Split(TextBox14.Text, ",")) > 1 Then
            TextBox14.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If
    End Sub

    Private Sub TextBox14_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox14.MouseClick
        If TextBox14.Text = "0,00" Then TextBox14.Text = ""
    End Sub

    ''' <summary>
    ''' Button5 is enabled when every line field is filled and the discount is not above price
    ''' times quantity; Button4 ("Ricava iva") when a price and a taxed rate are given.
    ''' </summary>
    Private Sub controllariga(sender As Object, e As EventArgs) Handles TextBox10.TextChanged, TextBox11.TextChanged, TextBox12.TextChanged, TextBox14.TextChanged, ComboBox2.SelectedIndexChanged
        ' With Resume Next, a field that does not convert, such as an empty one, leaves its
        ' variable at 0 and the checks go on.
        On Error Resume Next
        ' Multiplying the text by 1 converts it with the current culture, so 2,50 is 2.5 where the
        ' comma is the decimal separator.
        Dim sconto As Double = (TextBox14.Text * 1)
        Dim importo As Double = (TextBox12.Text * 1) * TextBox10.Text
        If TextBox10.Text <> "" And TextBox11.Text <> "" And TextBox12.Text <> "" And TextBox14.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
            ' Example: price 10,00 and quantity 3 give importo 30, so any discount up to 30 keeps
            ' Button5 enabled and 31 disables it.
            If sconto <= importo Then
                Button5.Enabled = True
            Else
                Button5.Enabled = False
            End If
        Else
            Button5.Enabled = False
        End If
        ' Button4 takes VAT out of a gross price, so it needs a price and a rate other than
        ' Esente.
        If TextBox12.Text <> "" And ComboBox3.Text <> "" And ComboBox3.Text <> "Esente" Then
            Button4.Enabled = True
        Else
            Button4.Enabled = False
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' The rate is one of the fields controllariga checks, so the buttons are re-evaluated
        ' first.
        controllariga(sender, e)
        If ComboBox3.Text = "Esente" Then
            ComboBox6.Visible = True
            TextBox13.Visible = True
            Label17.Visible = True
            Label18.Visible = True
        ElseIf ARTIVA <> 1 Then
            ComboBox6.Visible = False
            TextBox13.Visible = False
            Label17.Visible = False
            Label18.Visible = False
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim IVA As Integer
        ' Turns a VAT-inclusive price into the net one; a rate not matched below leaves IVA at 0
        ' and the price unchanged. Example: 12,20 at 20 gives 12,20 / 1,2 = 10,1666, rounded to
        ' 10,17.
        Dim pro As Double = TextBox12.Text
        Select Case ComboBox3.Text
            Case "4"
                IVA = 4
            Case "10"
                IVA = 10
            Case "20"
                IVA = 20
        End Select
        TextBox12.Text = Math.Round(pro / (1 + IVA / 100), 2, MidpointRounding.AwayFromZero)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Same condition as in ComboBox4_SelectedIndexChanged, except that the line count is not
        ' tested because a line is about to be added.
        If Button3.Enabled = True And ComboBox4.Text <> "" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
        ' aggiornatotali reads the last grid row, so it must run after inserisciriga has added the
        ' line, once per line.
        inserisciriga()
        aggiornatotali()
    End Sub

    ''' <summary>
    ''' Adds one line from the entry fields. Cell 6 holds the rate as text, 0 for Esente; cell 8 is
    ''' the gross line total.
    ''' </summary>
    Private Sub inserisciriga()
        ' Cells receive the entry texts; the arithmetic below relies on VB converting those texts
        ' back to numbers in the current culture.
        On Error GoTo errHandler
        DataGridView1.Rows.Add(1)
        Dim riga As DataGridViewRow = DataGridView1.Rows(DataGridView1.Rows.Count - 1)
        Dim segno As Object
        ' A price typed without a comma gets ,00 appended. Example: 12 is stored in cell 4 as
        ' 12,00, while 12,5 stays as typed.
        If UBound(Split(TextBox12.Text, ",")) = 1 Then segno = "" Else segno = ",00"
        riga.Cells(0).Value = ComboBox2.Text
        riga.Cells(1).Value = TextBox10.Text
        riga.Cells(2).Value = ComboBox5.Text
        riga.Cells(3).Value = TextBox11.Text
        riga.Cells(4).Value = TextBox12.Text & segno
        If ComboBox3.Text = "Esente" Then
            ' An Esente line stores rate 0; adding one sets ARTIVA and locks the exemption article
            ' choice for the rest of the document.
            riga.Cells(6).Value = "0"
            ARTIVA = 1
            ComboBox6.Enabled = False
        Else
            riga.Cells(6).Value = ComboBox3.Text
        End If
        If UBound(Split(TextBox14.Text, ",")) = 1 Then segno = "" Else segno = ",00"
        ' The discount passes through a number first, so 0 is stored as 0,00 and 05 as 5,00.
        riga.Cells(7).Value = (TextBox14.Text * 1) & segno
        ' Cell 5 is the net amount, quantity times unit price, before discount and VAT.
        riga.Cells(5).Value = riga.Cells(1).Value * riga.Cells(4).Value
        Dim RIVA As Integer = riga.Cells(6).Value
        ' With a discount, the discount is spread over the quantity before VAT is applied, then
        ' subtracted once in full. Example: price 10, quantity 2, discount 4, rate 20 give (10 +
        ' (10 - 2) * 0,2) * 2 - 4 = 19,20.
        If (1 * TextBox14.Text) <> 0 Then
            Dim PrUn As Double = riga.Cells(4).Value
            Dim Sconto As Double = riga.Cells(7).Value
            Dim RQta As Double = riga.Cells(1).Value
            riga.Cells(8).Value = Math.Round(((PrUn + ((PrUn - Sconto / RQta) * RIVA / 100))) * RQta - Sconto, 2, MidpointRounding.AwayFromZero)
        Else
            ' Without a discount, the gross unit price is rounded to two places before it is
            ' multiplied by the quantity. Example: 10,00 at 4 with quantity 3 gives 10,40 × 3 =
            ' 31,20.
            riga.Cells(8).Value = Math.Round(riga.Cells(4).Value + (riga.Cells(4).Value * (RIVA / 100)) - riga.Cells(7).Value, 2, MidpointRounding.AwayFromZero) * riga.Cells(1).Value
        End If
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' The rate row of DataGridView2 for a line's rate: Esente 0, 4 row 1, 10 row 2, 20 row 3.
    ''' </summary>
    Private Function rigaiva(ByVal aliquota As String) As Integer
        ' Any other text falls through to row 0, the Esente row.
        Select Case aliquota
            Case "4"
                Return 1
            Case "10"
                Return 2
            Case "20"
                Return 3
        End Select
        Return 0
    End Function

    Private Sub aggiornatotali()
        On Error GoTo errHandler
        ' Only the last line is added, to its rate row and to the grand totals; calling this twice
        ' for one line would count it twice.
        Dim ultima As DataGridViewRow = DataGridView1.Rows(DataGridView1.Rows.Count - 1)
        Dim indiceriga As Integer = rigaiva(ultima.Cells(6).Value.ToString)
        ' Cells hold a mix of text and numbers; adding to a number and multiplying by 1 make the
        ' result numeric rather than joined text. Example: 0,00 plus a net of 20 gives 20.
        DataGridView2.Rows(indiceriga).Cells(0).Value = (DataGridView2.Rows(indiceriga).Cells(0).Value + ultima.Cells(5).Value) * 1
        DataGridView2.Rows(indiceriga).Cells(2).Value = DataGridView2.Rows(indiceriga).Cells(2).Value + (ultima.Cells(7).Value * 1)
        DataGridView2.Rows(indiceriga).Cells(3).Value = (DataGridView2.Rows(indiceriga).Cells(3).Value + ultima.Cells(8).Value) * 1
        ' The grand totals sum discounts (cell 0) and gross line totals (cell 1) over all rates.
        DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + ultima.Cells(7).Value * 1
        DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + ultima.Cells(8).Value * 1
errHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Copies the clicked line back into the entry fields, turning rate 0 into Esente; the line
        ' stays in the grid, so adding it again creates a second line.
        If DataGridView1.RowCount <> 0 Then
            Dim riga As DataGridViewRow = DataGridView1.CurrentRow
            ComboBox2.SelectedItem = riga.Cells(0).Value.ToString
            TextBox10.Text = riga.Cells(1).Value.ToString
            ComboBox5.SelectedItem = riga.Cells(2).Value.ToString
            TextBox11.Text = riga.Cells(3).Value.ToString
            TextBox12.Text = riga.Cells(4).Value.ToString
            If riga.Cells(6).Value.ToString = "0" Then ComboBox3.SelectedItem = "Esente" Else ComboBox3.SelectedItem = riga.Cells(6).Value.ToString
            TextBox14.Text = riga.Cells(7).Value.ToString
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' A right click removes the current line after confirmation and takes it off the totals.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        On Error GoTo Errore1
        If e.Button = MouseButtons.Right And DataGridView1.Rows.Count > 0 Then
            If MsgBox("Eliminare la riga selezionata? " & vbNewLine & "Descrizione: " & DataGridView1.CurrentRow.Cells(3).Value, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim riga As DataGridViewRow = DataGridView1.CurrentRow
                ' Subtracting the line's own net, discount and gross undoes what aggiornatotali
                ' added for it; each result is rounded to two places so repeated subtractions
                ' leave no tiny remainders.
                Dim indice As Integer = rigaiva(riga.Cells(6).Value.ToString)
                DataGridView2.Rows(indice).Cells(0).Value = Math.Round(DataGridView2.Rows(indice).Cells(0).Value - riga.Cells(5).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(2).Value = Math.Round(DataGridView2.Rows(indice).Cells(2).Value - riga.Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView2.Rows(indice).Cells(3).Value = Math.Round(DataGridView2.Rows(indice).Cells(3).Value - riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(0).Value = Math.Round(DataGridView3.Rows(0).Cells(0).Value - riga.Cells(7).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView3.Rows(0).Cells(1).Value = Math.Round(DataGridView3.Rows(0).Cells(1).Value - riga.Cells(8).Value, 2, MidpointRounding.AwayFromZero)
                DataGridView1.Rows.RemoveAt(riga.Index)
                ' When the last line goes, every total returns to the 0,00 text and emitting is
                ' disabled.
                If DataGridView1.Rows.Count = 0 Then
                    For i = 0 To 3
                        DataGridView2.Rows(i).Cells(0).Value = "0,00"
                        DataGridView2.Rows(i).Cells(2).Value = "0,00"
                        DataGridView2.Rows(i).Cells(3).Value = "0,00"
                    Next
                    DataGridView3.Rows(0).Cells(0).Value = "0,00"
                    DataGridView3.Rows(0).Cells(1).Value = "0,00"
                    Button6.Enabled = False
                End If
            End If
        End If
Errore1:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub TextBox15_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox15.KeyPress, TextBox16.KeyPress, TextBox17.KeyPress
        ' ST, SIN and SIM share the key filter used for price and discount.
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox15_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox15.MouseClick, TextBox16.MouseClick, TextBox17.MouseClick
        ' sender is late-bound, so one handler clears the placeholder in whichever of the three
        ' boxes was clicked.
        If sender.Text = "0,00" Then sender.Text = ""
    End Sub

    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged, TextBox16.TextChanged

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' A DDT needs at least one line and a customer given either by business name or by both
        ' surname and first name.
        If DataGridView1.RowCount > 0 And (TextBox20.Text <> "" Or (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            emettiddt()
            MsgBox("DDT Emesso")
            ' After saving, the form is emptied and numeroddt proposes the next number, which now
            ' counts the DDT just written.
            cancellafattura()
            numeroddt()
            Button6.Enabled = False
        Else
            MsgBox("Dati insufficienti per emettere il DDT!!!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Saves the DDT: header in DDT, the company heading copied from DatiDDT into IntestazioneDDT,
    ''' the customer shown into ClienteDDT, the lines into ContenutoDDT (rate as a fraction), the
    ''' transport data into Table02 (CampoA1 = DDT ID) and a row in Operazioni.
    ''' </summary>
    Private Sub emettiddt()
        ' Each insert runs on its own; a failure jumps to FINE and skips the rest, and the rows
        ' already written remain.
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The date text set by numeroddt is parsed in the current culture; day, month and year go
        ' into separate columns.
        Dim DataDDT As Date = CDate(TextBox2.Text)
        Dim CmdDDT As New OleDbCommand("INSERT INTO DDT (Numero,Giorno,Mese,Anno,Pagamento,ST,SIN,SIM,nota01) VALUES (?,?,?,?,?,?,?,?,?)", objConnection)
        ' Nine markers bound by position: Numero, Giorno, Mese, Anno, Pagamento, ST, SIN, SIM,
        ' nota01.
        CmdDDT.Parameters.AddWithValue("?", CInt(TextBox1.Text))
        CmdDDT.Parameters.AddWithValue("?", DataDDT.Day)
        CmdDDT.Parameters.AddWithValue("?", DataDDT.Month)
        CmdDDT.Parameters.AddWithValue("?", DataDDT.Year)
        CmdDDT.Parameters.AddWithValue("?", ComboBox4.Text)
        CmdDDT.Parameters.AddWithValue("?", TextBox15.Text)
        CmdDDT.Parameters.AddWithValue("?", TextBox16.Text)
        CmdDDT.Parameters.AddWithValue("?", TextBox17.Text)
        CmdDDT.Parameters.AddWithValue("?", TextBox23.Text)
        CmdDDT.ExecuteScalar()

        ' The new header is found as the highest ID with this number and year; every row written
        ' below points to it through Fattura or CampoA1.
        Dim CmdID As New OleDbCommand("SELECT max(ID) FROM DDT WHERE (Numero=? AND Anno=?)", objConnection)
        CmdID.Parameters.AddWithValue("?", CInt(TextBox1.Text))
        CmdID.Parameters.AddWithValue("?", DataDDT.Year)
        Dim RdID As OleDbDataReader = CmdID.ExecuteReader
        RdID.Read()
        Dim IDDDT As Integer = RdID(0)
        RdID.Close()

        Dim CmdConta As New OleDbCommand("SELECT count(*) FROM DatiDDT", objConnection)
        Dim RDConta As OleDbDataReader = CmdConta.ExecuteReader
        RDConta.Read()
        Dim Conta As Integer = RDConta(0)
        RDConta.Close()
        ' The company heading is copied only when DatiDDT has a row. Only its first row is read;
        ' its columns 1 to 10, by position, fill Nome through Logo, and column 0 is skipped.
        If Conta > 0 Then
            Dim CmdDati As New OleDbCommand("SELECT * FROM DatiDDT", objConnection)
            Dim RD As OleDbDataReader = CmdDati.ExecuteReader
            RD.Read()
            Dim CmdInt As New OleDbCommand("INSERT INTO IntestazioneDDT (Fattura,Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES (?,?,?,?,?,?,?,?,?,?,?)", objConnection)
            CmdInt.Parameters.AddWithValue("?", IDDDT)
            For k As Integer = 1 To 10
                CmdInt.Parameters.AddWithValue("?", RD(k).ToString)
            Next
            ' The reader is closed before the insert runs on the same connection; its values are
            ' already copied into the parameters as text.
            RD.Close()
            CmdInt.ExecuteScalar()
        End If

        Dim RadValue As String
        ' Intestazione is R when RadioButton1 is checked, otherwise CN.
        If RadioButton1.Checked Then RadValue = "R" Else RadValue = "CN"
        ' The customer data comes from the form's text boxes, not from Anagrafica, so the DDT
        ' keeps what was shown when it was emitted.
        Dim CmdCli As New OleDbCommand("INSERT INTO ClienteDDT (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?)", objConnection)
        CmdCli.Parameters.AddWithValue("?", IDDDT)
        CmdCli.Parameters.AddWithValue("?", TextBox20.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox19.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox21.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox4.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox5.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox7.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox3.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox8.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox9.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox18.Text)
        CmdCli.Parameters.AddWithValue("?", TextBox22.Text)
        CmdCli.Parameters.AddWithValue("?", RadValue)
        CmdCli.ExecuteScalar()

        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim riga As DataGridViewRow = DataGridView1.Rows(i)
            ' The rate is stored as a fraction: cell 6 holding 20 gives 0.2, and an Esente line's
            ' 0 gives 0; ToString writes it with the current culture's separator.
            Dim Aliquota As Double = riga.Cells(6).Value / 100
            Dim CmdRiga As New OleDbCommand("INSERT INTO ContenutoDDT (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE) VALUES (?,?,?,?,?,?,?,?)", objConnection)
            CmdRiga.Parameters.AddWithValue("?", IDDDT)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(3).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(0).Value.ToString)
            ' Quantity, price and discount go in as the grid texts, such as 12,00, not as numbers.
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(1).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(4).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", Aliquota.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(7).Value.ToString)
            CmdRiga.Parameters.AddWithValue("?", riga.Cells(2).Value.ToString)
            CmdRiga.ExecuteScalar()
        Next

        ' CampoA1 holds the DDT ID as text; CampoA2 repeats TextBox23, the same value written to
        ' nota01.
        Dim CmdTrasporto As New OleDbCommand("INSERT INTO Table02 (CampoA1,CampoA2,CampoA3,CampoA4,CampoA5,Data01) VALUES (?,?,?,?,?,?)", objConnection)
        CmdTrasporto.Parameters.AddWithValue("?", IDDDT.ToString)
        CmdTrasporto.Parameters.AddWithValue("?", TextBox23.Text)
        CmdTrasporto.Parameters.AddWithValue("?", TextBox26.Text)
        CmdTrasporto.Parameters.AddWithValue("?", TextBox25.Text)
        CmdTrasporto.Parameters.AddWithValue("?", TextBox24.Text)
        CmdTrasporto.Parameters.AddWithValue("?", DateTimePicker1.Value.Date)
        CmdTrasporto.ExecuteScalar()

        ' Date and time are parameters here; the minute is not padded, so 9:05 is written as 9:5.
        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Date)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        CmdOperazioni.Parameters.AddWithValue("?", "Emesso il DDT N°" & TextBox1.Text & " del " & DataDDT.Year)
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
