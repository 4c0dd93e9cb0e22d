Imports System.Data.OleDb
Imports System.IO

Partial Public Class DelDDT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the years are filled on load; months and numbers are filled later by the selection
    ''' handlers, and each level clears the levels below it.
    ''' </summary>
    Private Sub DelDDT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        riempianni()
    End Sub

    ''' <summary>
    ''' Fills the year list with the years that have DDTs; with none, the lists are disabled.
    ''' </summary>
    Private Sub riempianni()
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The distinct years are counted first, so the loop below reads exactly that many rows
        ' without checking Read.
        Dim CmdCount As New OleDbCommand("SELECT count(*) FROM (SELECT DISTINCT Anno FROM DDT)", objConnection)
        Dim ReadC As OleDbDataReader = CmdCount.ExecuteReader
        ReadC.Read()
        Dim ColonneN As Integer = CInt(ReadC.Item(0))
        ReadC.Close()
        ComboBox1.Items.Clear()
        ComboBox9.Items.Clear()
        ComboBox7.Items.Clear()
        ' With no DDT at all, all three lists end up disabled, and ComboBox1 shows a message
        ' instead of a year.
        If ColonneN <> 0 Then
            Dim Cmd As New OleDbCommand("SELECT Anno FROM (SELECT DISTINCT Anno FROM DDT)", objConnection)
            Dim ReadA As OleDbDataReader = Cmd.ExecuteReader
            For x As Integer = 0 To ColonneN - 1
                ReadA.Read()
                ComboBox1.Items.Add(ReadA.Item(0))
            Next
            ReadA.Close()
            ' The prompt is only shown text, not an item, so SelectedIndex stays -1 until the user
            ' picks a year.
            ComboBox1.Text = "Selezionare un Anno."
            ComboBox1.Enabled = True
        Else
            ComboBox1.Text = "Nessun DDT emesso"
            ComboBox1.Enabled = False
        End If
        ' The month and number lists are emptied and locked until a year is chosen, which triggers
        ' riempimesi.
        ComboBox9.Text = ""
        ComboBox9.Enabled = False
        ComboBox7.Text = ""
        ComboBox7.Enabled = False
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the month list (ComboBox9) with the months of the year in ComboBox1 that have DDTs.
    ''' </summary>
    Private Sub riempimesi()
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox9.Items.Clear()
        Dim cmd As New OleDbCommand("SELECT DISTINCT Mese FROM DDT WHERE Anno=? ORDER BY Mese", objConnection)
        ' ComboBox1.Text holds the selected year, because the text follows the selection.
        cmd.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        While dr.Read()
            ComboBox9.Items.Add(dr(0))
        End While
        dr.Close()
        ' As with the year list, "Selezionare" is not an item, so ComboBox9_SelectedIndexChanged
        ' fires only on a real choice.
        ComboBox9.Text = "Selezionare"
        ComboBox9.Enabled = True
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the number list (ComboBox7) with the DDTs of the chosen year and month.
    ''' </summary>
    Private Sub riempinumeri()
        On Error GoTo L0
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox7.Items.Clear()
        ' The parameters are positional, so the year must be added before the month to match
        ' Anno=? AND Mese=?.
        Dim cmd As New OleDbCommand("SELECT Numero FROM DDT WHERE Anno=? AND Mese=? ORDER BY Numero", objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox1.Text)
        cmd.Parameters.AddWithValue("?", ComboBox9.Text)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        While dr.Read()
            ComboBox7.Items.Add(dr(0))
        End While
        dr.Close()
        ComboBox7.Text = "Selezionare"
        ComboBox7.Enabled = True
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The -1 guard ignores changes that leave nothing selected.
        If ComboBox1.SelectedIndex <> -1 Then
            cancelladdt()
            riempimesi()
            ' A new year makes the old numbers invalid, so the number list stays empty and
            ' disabled until a month is picked.
            ComboBox7.Items.Clear()
            ComboBox7.Text = ""
            ComboBox7.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Discarding every key stops typing in the month and number lists, so their values can only
    ''' come from their items.
    ''' </summary>
    Private Sub ComboBox9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox9.KeyPress, ComboBox7.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox9.SelectedIndex <> -1 Then
            cancelladdt()
            riempinumeri()
        End If
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        If ComboBox7.SelectedIndex <> -1 Then
            riempiddt()
            ' NumeroRighe and NumPagine use 20 lines per page: 20 lines give Int(1 + 0,99) = 1
            ' page, and 21 lines give Int(1 + 1,04) = 2 pages.
            NumeroRighe = DataGridView1.RowCount
            NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
            Button6.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Empties the lines, the totals and the recipient and transport fields.
    ''' </summary>
    Private Sub cancelladdt()
        DataGridView1.Rows.Clear()
        DataGridView3.Rows.Clear()
        For Each casella As TextBox In {TextBox20, TextBox19, TextBox21, TextBox3, TextBox4, TextBox5, TextBox7, TextBox8, TextBox9, TextBox22, TextBox23, TextBox24, TextBox25, TextBox26}
            casella.Text = ""
        Next
        ' The totals reset to "0,00", with a comma as the decimal separator.
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
        ComboBox4.Text = ""
        ComboBox6.Text = ""
        ' Delete stays disabled until a DDT has been loaded by ComboBox7_SelectedIndexChanged.
        Button6.Enabled = False
    End Sub

    ''' <summary>
    ''' Loads the DDT chosen by number and year: header (day in GIORNO), recipient, lines with their
    ''' totals (rate 0 shown as "0", as the print reads it) and the transport data of Table02.
    ''' </summary>
    Private Sub riempiddt()
        On Error GoTo L0
        cancelladdt()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The DDT is found by number and year only; the month in ComboBox9 is not part of the
        ' filter.
        Dim cmd As New OleDbCommand("SELECT ID,Giorno,Pagamento,ST,SIN,SIM,nota01 FROM DDT WHERE (Numero=? AND Anno=?)", objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        ' The result of Read is not checked; if no DDT matches, dr(0) raises an error and control
        ' jumps to L0.
        dr.Read()
        Dim IDDDT As Integer = dr(0)
        ' The day is kept in the form field GIORNO, outside this method.
        GIORNO = dr(1)
        ComboBox4.Text = dr(2).ToString
        TextBox15.Text = dr(3).ToString
        TextBox16.Text = dr(4).ToString
        TextBox17.Text = dr(5).ToString
        ' TextBox23 gets nota01 here, but it is overwritten with CampoA2 when Table02 has a row
        ' for this DDT.
        TextBox23.Text = dr(6).ToString
        dr.Close()

        riempidaticlienti()

        Dim cmdRighe As New OleDbCommand("SELECT * FROM ContenutoDDT WHERE Fattura=?", objConnection)
        cmdRighe.Parameters.AddWithValue("?", IDDDT)
        Dim dr2 As OleDbDataReader = cmdRighe.ExecuteReader()
        ' DataGridView3 gets a single totals row set to 0. Cell 0 adds up the discounts and cell 1
        ' adds up the gross amounts.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = 0
        DataGridView3.Rows(0).Cells(1).Value = 0
        While dr2.Read()
            Dim prezzo As Double = dr2(5).ToString
            Dim quantita As Double = dr2(4).ToString
            Dim sconto As Double = dr2(7).ToString
            Dim aliquota As Double = dr2(6).ToString
            ' The rate is stored as a fraction and shown as a percentage, so 0,22 becomes 22.
            aliquota = Math.Round(aliquota * 100, 2)
            Dim lordo As Double
            If sconto <> 0 Then
                ' With a discount, the amount is (price × qty − discount) × (1 + rate/100), spread
                ' per unit. Example: price 50, qty 4, discount 20, rate 10 → (50 + 45 × 0,10) × 4
                ' − 20 = 198, which equals 180 × 1,10.
                lordo = Math.Round((prezzo + (prezzo - sconto / quantita) * aliquota / 100) * quantita - sconto, 2, MidpointRounding.AwayFromZero)
            Else
                ' Without a discount, the gross unit price is rounded before it is multiplied by
                ' the quantity, and the product is not rounded again. Example: 12,50 at 22% →
                ' 15,25 × 3 = 45,75.
                lordo = Math.Round(prezzo + prezzo * aliquota / 100 - sconto, 2, MidpointRounding.AwayFromZero) * quantita
            End If
            ' The grid columns get the code, quantity, description, unit, rounded unit price,
            ' quantity × price, the rate as text, the discount and the gross amount.
            DataGridView1.Rows.Add(dr2(3).ToString, dr2(4).ToString, dr2(8).ToString, dr2(2).ToString, Math.Round(prezzo, 2, MidpointRounding.AwayFromZero), Math.Round(quantita * prezzo, 2, MidpointRounding.AwayFromZero), aliquota.ToString, sconto, lordo)
            ' The cells hold Objects, so this + is late-bound and adds the running totals
            ' numerically.
            DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + sconto
            DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + lordo
        End While
        dr2.Close()

        Dim cmdTrasporto As New OleDbCommand("SELECT CampoA2,CampoA3,CampoA4,CampoA5,Data01 FROM Table02 WHERE CampoA1=?", objConnection)
        ' Table02.CampoA1 is compared as text, so the ID is passed as a string.
        cmdTrasporto.Parameters.AddWithValue("?", IDDDT.ToString)
        Dim dr3 As OleDbDataReader = cmdTrasporto.ExecuteReader()
        If dr3.Read() Then
            TextBox23.Text = dr3(0).ToString
            TextBox26.Text = dr3(1).ToString
            TextBox25.Text = dr3(2).ToString
            TextBox24.Text = dr3(3).ToString
            Dim DataTrasporto As Date
            ' The date picker changes only when Data01 parses as a date; otherwise it keeps its
            ' previous value.
            If Date.TryParse(dr3(4).ToString, DataTrasporto) Then DateTimePicker1.Value = DataTrasporto
        End If
        dr3.Close()
L0:
        If Err.Number <> 0 Then
            ' Only the header reader dr is closed here; dr2 and dr3 are not touched.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' An empty grid is set to 1 page by hand, because the formula would give Int(0,99) = 0.
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            NumPagine = Int(1 + ((DataGridView1.Rows.Count / 20) - 0.01))
        End If
        ' The page and row counters are reset before every preview so that printing starts again
        ' from page 1.
        NumPagParziale = 1
        STARTC = 0
        ENDC = 0
        RIGHEfatte = 0
        ' A new dialog is made for each preview, and the previous one is disposed first.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog
        PrintPreviewDialog1.Document = PrintDocument1
        ' An empty Principale.TextBox8 leaves the document's printer unchanged.
        If My.Forms.Principale.TextBox8.Text <> "" Then PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
        PrintPreviewDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deletes the chosen DDT after confirmation from DDT, ClienteDDT, ContenutoDDT,
    ''' IntestazioneDDT and Table02, and records it in Operazioni.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        On Error GoTo L0
        ' Any answer other than Yes leaves the DDT untouched.
        If MsgBox("Cancellare il DDT N°" & ComboBox7.Text & " del " & ComboBox1.Text & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim cmd As New OleDbCommand("SELECT ID FROM DDT WHERE (Numero=? AND Anno=?)", objConnection)
        cmd.Parameters.AddWithValue("?", ComboBox7.Text)
        cmd.Parameters.AddWithValue("?", ComboBox1.Text)
        Dim dr As OleDbDataReader = cmd.ExecuteReader()
        dr.Read()
        Dim IDDDT As Integer = dr(0)
        dr.Close()
        ' Each row is deleted by the ID found above, in separate statements with no transaction,
        ' so an error partway through keeps the deletions already done.
        For Each Query As String In {"DELETE FROM DDT WHERE ID=?", "DELETE FROM ClienteDDT WHERE Fattura=?", "DELETE FROM ContenutoDDT WHERE Fattura=?", "DELETE FROM IntestazioneDDT WHERE Fattura=?"}
            Dim CmdCancella As New OleDbCommand(Query, objConnection)
            CmdCancella.Parameters.AddWithValue("?", IDDDT)
            CmdCancella.ExecuteScalar()
        Next
        Dim CmdTable02 As New OleDbCommand("DELETE FROM Table02 WHERE CampoA1=?", objConnection)
        CmdTable02.Parameters.AddWithValue("?", IDDDT.ToString)
        CmdTable02.ExecuteScalar()

        Dim CmdOperazioni As New OleDbCommand("INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?)", objConnection)
        CmdOperazioni.Parameters.AddWithValue("?", Now.Date)
        ' The time is written as hour:minute without padding, so 9:05 is stored as "9:5".
        CmdOperazioni.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
        CmdOperazioni.Parameters.AddWithValue("?", "Cancellato il DDT N°" & ComboBox7.Text & " del " & ComboBox1.Text)
        CmdOperazioni.Parameters.AddWithValue("?", My.Forms.Principale.TextBox6.Text)
        CmdOperazioni.ExecuteScalar()
        MsgBox("DDT cancellato")
        ' The years are reloaded, so a year disappears from the list once its last DDT has been
        ' deleted.
        cancelladdt()
        riempianni()
L0:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
End Class
