''' <summary>
''' Prints the card of one customer on a single page. On load it takes the customer number, display
''' name and year from SchedaCliente. Button1 shows a print preview of PrintDocument1, on the
''' printer named in Principale.TextBox8 when one is set. PrintPage draws the first DatiFatture row
''' as a header and then the customer's data. It adds the services of the year in NumericUpDown1
''' when CheckBox1 is ticked, and the appointments when CheckBox2 is ticked, moving Y down after
''' each line.
''' </summary>
Public Class StampaSchedaCliente

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")

    ' The customer is the one of the card that opened this form.
    Private Sub StampaSchedaCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox2.Text = SchedaCliente.TextBox35.Text
        TextBox1.Text = (SchedaCliente.TextBox18.Text & " " & SchedaCliente.TextBox1.Text & " " & SchedaCliente.TextBox2.Text).Trim(" ")
        ' The year can be changed here before printing without affecting the card.
        NumericUpDown1.Value = SchedaCliente.NumericUpDown1.Value
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument1
        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One page: the header of DatiFatture, the customer's Anagrafica data (read by ordinal as the
    ''' card reads them) and, when chosen, the services of the year and the appointments.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Font1 As New Font("Arial", 10)
        Dim Font2 As New Font("Arial", 12, FontStyle.Bold)
        ' Y is the top of the next line, starting 40 hundredths of an inch from the top of the
        ' page.
        Dim Y As Integer = 40
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Comando0 As New OleDb.OleDbCommand("SELECT * FROM DatiFatture", objConnection)
        Dim Dr0 As OleDb.OleDbDataReader = Comando0.ExecuteReader
        ' Only the first DatiFatture row is used; without one, the header is skipped and Y stays
        ' 40.
        If Dr0.Read() Then
            e.Graphics.DrawString(Dr0(1).ToString & " - " & Dr0(2).ToString & " " & Dr0(3).ToString & " - " & Dr0(4).ToString & " " & Dr0(5).ToString, Font1, Brushes.Black, 40, Y)
            Y += 30
        End If
        Dr0.Close()
        e.Graphics.DrawString("Scheda Cliente N° " & TextBox2.Text, Font2, Brushes.Black, 40, Y)
        Y += 35
        Dim Comando As New OleDb.OleDbCommand("SELECT * FROM Anagrafica WHERE ID=?", objConnection)
        ' The customer number in TextBox2 must be numeric, since CInt converts it for each query.
        Comando.Parameters.AddWithValue("?", CInt(TextBox2.Text))
        Dim Dr As OleDb.OleDbDataReader = Comando.ExecuteReader
        Dr.Read()
        Dim Righe As New List(Of String)
        Righe.Add("Ragione Sociale: " & Dr(1).ToString)
        Righe.Add("Cognome e Nome: " & Dr(2).ToString & " " & Dr(3).ToString)
        Righe.Add("Codice Fiscale: " & Dr(4).ToString & "     P. IVA: " & Dr(17).ToString)
        ' The birth date line appears only when that field is not Null.
        If Not IsDBNull(Dr(5)) Then Righe.Add("Data di nascita: " & CDate(Dr(5)).ToShortDateString)
        Righe.Add("Domicilio: " & Dr(13).ToString & " " & Dr(14).ToString & " - " & Dr(15).ToString & " " & Dr(12).ToString & " (" & Dr(32).ToString & ")")
        Righe.Add("Telefono: " & Dr(21).ToString & "     Cellulare: " & Dr(24).ToString & "  " & Dr(25).ToString)
        Righe.Add("E-mail: " & Dr(18).ToString & "     PEC: " & Dr(19).ToString)
        Righe.Add("Tipologia: " & Dr(41).ToString & "     Mandato: " & Dr(42).ToString & "     Attivo: " & Dr(40).ToString)
        Righe.Add("Ettari: " & Dr(34).ToString & "     Bio: " & Dr(38).ToString & "     Integrato: " & Dr(39).ToString & "     Comuni: " & Dr(35).ToString)
        ' The four note fields are joined with no separator.
        Righe.Add("Note: " & Dr(26).ToString & Dr(27).ToString & Dr(28).ToString & Dr(29).ToString)
        Dr.Close()
        ' Each line moves Y by 22, so the nine or ten lines take 198 or 220.
        For Each Riga As String In Righe
            e.Graphics.DrawString(Riga, Font1, Brushes.Black, 40, Y)
            Y += 22
        Next
        If CheckBox1.Checked Then
            Y += 15
            e.Graphics.DrawString("Servizi " & NumericUpDown1.Value, Font2, Brushes.Black, 40, Y)
            Y += 28
            Dim Comando2 As New OleDb.OleDbCommand("SELECT Codice,Descrizione,Prezzo FROM ServiziCliente WHERE IDCliente=? AND Anno=? ORDER BY ID", objConnection)
            Comando2.Parameters.AddWithValue("?", CInt(TextBox2.Text))
            ' Only the services of the year in NumericUpDown1 are listed, in ID order.
            Comando2.Parameters.AddWithValue("?", CInt(NumericUpDown1.Value))
            Dim Dr2 As OleDb.OleDbDataReader = Comando2.ExecuteReader
            While Dr2.Read()
                e.Graphics.DrawString(Dr2(0).ToString & "  " & Dr2(1).ToString, Font1, Brushes.Black, 40, Y)
                ' Prices go at x 600 with two decimals; a Null price prints no amount.
                If Not IsDBNull(Dr2(2)) Then e.Graphics.DrawString("€ " & Format(Dr2(2), "0.00"), Font1, Brushes.Black, 600, Y)
                Y += 22
            End While
            Dr2.Close()
        End If
        If CheckBox2.Checked Then
            Y += 15
            e.Graphics.DrawString("Appuntamenti", Font2, Brushes.Black, 40, Y)
            Y += 28
            Dim Comando3 As New OleDb.OleDbCommand("SELECT Data,Orario,Campo2,Fatto FROM Scadenzario WHERE Cliente=? ORDER BY Data DESC", objConnection)
            Comando3.Parameters.AddWithValue("?", CInt(TextBox2.Text))
            Dim Dr3 As OleDb.OleDbDataReader = Comando3.ExecuteReader
            ' Lines stop once Y reaches 1050, so with many appointments only the newest that fit
            ' are printed.
            While Dr3.Read() And Y < 1050
                Dim Quando As String = ""
                ' ":00" is appended to Orario, e.g. "9" prints as "9:00"; a Null date prints
                ' neither the date nor the time.
                If Not IsDBNull(Dr3(0)) Then Quando = CDate(Dr3(0)).ToShortDateString & " " & Dr3(1).ToString & ":00"
                ' "(fatto)" is added only when Fatto is exactly "S".
                e.Graphics.DrawString(Quando & "  " & Dr3(2).ToString & IIf(Dr3(3).ToString = "S", "  (fatto)", ""), Font1, Brushes.Black, 40, Y)
                Y += 22
            End While
            Dr3.Close()
        End If
        e.HasMorePages = False
    End Sub

End Class
