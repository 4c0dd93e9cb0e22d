' Manages a client's package subscriptions and prints the client's privacy consent letter, all
' through the shared objConnection, which each routine opens if it finds it closed. Assigning a
' subscription copies one Pacchetti row into an Abbonamenti row, plus up to five service rows in
' ABBControlS and five product rows in ABBControlP. Renewing and cancelling act on the
' subscription whose ID is in column 0 of the current DataGridView2 row. Package queries take
' their ID from ComboBox4, whose index follows ComboBox3, which a grid click sets from the row's
' column 2. The consent letter is drawn by PrintDocument1's page handler inside a freshly created
' preview dialog.
Imports System.Data.OleDb
Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

    Private Sub assegnaABB()

        Dim SQL As String = ""

        Dim NumR As Integer = 0

        ' Access reads date literals between # signs month first, so the picker date is rebuilt as
        ' month/day/year; a day of 5 in month 3 gives 3/5 followed by the year.
        Dim DataAzzeramento As String = DateTimePicker6.Value.Date.Month & "/" & DateTimePicker6.Value.Date.Day & "/" & DateTimePicker6.Value.Date.Year

        Dim DataFuoriVigeza As Date

        ' The initial value is never used, because the service loop below runs at least once and
        ' sets it on each pass before the product inserts read it.
        Dim Data1Abb As String = Date.Today.Date

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()


        SQL = "SELECT count(*) FROM Pacchetti WHERE ID=?"

        Dim command As New OleDbCommand(SQL, objConnection)

        ' ComboBox4.SelectedItem is the Pacchetti ID for every query here; a count of zero skips
        ' the whole assignment and writes nothing.
        command.Parameters.AddWithValue("?", ComboBox4.SelectedItem)

        Dim reader As OleDbDataReader = command.ExecuteReader()

        reader.Read()

        NumR = reader(0)

        reader.Close()


        If NumR > 0 Then

            SQL = "SELECT Prezzo FROM Pacchetti WHERE ID = ?"

            Dim command1 As New OleDbCommand(SQL, objConnection)

            command1.Parameters.AddWithValue("?", ComboBox4.SelectedItem)

            ' reader1 stays open until after the insert, because its Prezzo value is bound as the
            ' insert's second parameter.
            Dim reader1 As OleDbDataReader = command1.ExecuteReader()

            reader1.Read()


            SQL = "INSERT INTO Abbonamenti "
            SQL = SQL & " (IDPacchetto,IDCliente,DataInserimento,Prezzo) "
            SQL = SQL & "VALUES"
            ' OleDb parameters are positional, so the package ID must be added before the price;
            ' the client ID and the date are concatenated into the text instead.
            SQL = SQL & " (?,'" & ID & "',#" & DataAzzeramento & "#,?) "

            Dim command2 As OleDbDataAdapter

            command2 = New OleDbDataAdapter(SQL, objConnection)

            command2.SelectCommand.Parameters.AddWithValue("?", ComboBox4.SelectedItem)

            command2.SelectCommand.Parameters.AddWithValue("?", reader1(0))

            ' The statement runs through the adapter's SelectCommand; the scalar result is
            ' discarded and only the insert matters.
            command2.SelectCommand.ExecuteScalar()

            reader1.Close()

            ' The new subscription's ID is taken as the highest ID in Abbonamenti, which assumes
            ' IDs grow and no other row was inserted in between.
            SQL = "SELECT ID,Prezzo FROM Abbonamenti ORDER BY ID DESC"

            Dim command5 As New OleDbCommand(SQL, objConnection)

            Dim reader5 As OleDbDataReader = command5.ExecuteReader()

            reader5.Read()

            Dim IDAbbonamento As Integer = reader5(0)

            reader5.Close()


            ' Five passes, i from 0 to 4, read the slot columns IDServizio1..5 and NumeroS1..5
            ' together with the package's shared Tipo, Durata, Modo and Sconto.
            Dim i As Integer = 0

            Do

                SQL = "SELECT " &
                    "IDServizio" & i + 1 & "," &
                    "Tipo" & "," &
                    "Durata" & "," &
                    "NumeroS" & i + 1 & "," &
                    "Modo" & "," &
                    "Sconto" &
                    " FROM Pacchetti" &
                    " WHERE" &
                    " ID=?"

                Dim command6 As New OleDbCommand(SQL, objConnection)

                command6.Parameters.AddWithValue("?", ComboBox4.SelectedItem)

                Dim reader6 As OleDbDataReader = command6.ExecuteReader()

                reader6.Read()

                ' Durata counts months and 0 means the end date equals the start. AddMonths clamps
                ' to the month's last day, so a start on the 31st with Durata 3 ends on the 30th
                ' when the target month has 30 days.
                If reader6(2) <> 0 Then
                    DataFuoriVigeza = DateTimePicker6.Value.Date.AddMonths(reader6(2))
                    Data1Abb = DataFuoriVigeza.Month & "/" & DataFuoriVigeza.Day & "/" & DataFuoriVigeza.Year
                Else
                    Data1Abb = DataAzzeramento
                End If

                ' An empty service slot is skipped, so a package can yield fewer than five control
                ' rows.
                If reader6(0) <> "" Then

                    SQL = "INSERT INTO ABBControlS "
                    SQL = SQL & " (IDAbbonamento,IDPacchetto,IDServizio,IDCliente,"
                    SQL = SQL & "Tipo,Data1,Data2,"
                    SQL = SQL & "QTA,Modo,Sconto,Usato) "
                    SQL = SQL & "VALUES"
                    ' Bound values follow the reader order 0, 1, 3, 4, 5 (service, Tipo, quantity,
                    ' Modo, Sconto) after the package ID; Durata at index 2 only feeds the end
                    ' date, and Usato starts at 0.
                    SQL = SQL & " (" & IDAbbonamento & ",?,?," & ID & ","
                    SQL = SQL & "?,#" & DataAzzeramento & "#,#" & Data1Abb & "#,"
                    SQL = SQL & "?,?,?,0) "

                    Dim command10 As OleDbDataAdapter

                    command10 = New OleDbDataAdapter(SQL, objConnection)

                    command10.SelectCommand.Parameters.AddWithValue("?", ComboBox4.SelectedItem)
                    command10.SelectCommand.Parameters.AddWithValue("?", reader6(0))
                    command10.SelectCommand.Parameters.AddWithValue("?", reader6(1))
                    command10.SelectCommand.Parameters.AddWithValue("?", reader6(3))
                    command10.SelectCommand.Parameters.AddWithValue("?", reader6(4))
                    command10.SelectCommand.Parameters.AddWithValue("?", reader6(5))

                    command10.SelectCommand.ExecuteScalar()

                End If

                reader6.Close()

                i = i + 1

            Loop Until i > 4


            Dim g As Integer = 0

            Do

                ' Products repeat the service logic without recomputing dates: they reuse Data1Abb
                ' from the last service pass, which comes from the same package's Durata.
                SQL = "SELECT " &
                    "IDProdotto" & g + 1 & "," &
                    "Tipo" & "," &
                    "Durata" & "," &
                    "NumeroP" & g + 1 & "," &
                    "Modo" & "," &
                    "Sconto" &
                    " FROM Pacchetti" &
                    " WHERE" &
                    " ID=?"


                Dim command7 As New OleDbCommand(SQL, objConnection)

                command7.Parameters.AddWithValue("?", ComboBox4.SelectedItem)

                Dim reader7 As OleDbDataReader = command7.ExecuteReader()


                reader7.Read()

                ' As with services, an empty product slot adds no row.
                If reader7(0) <> "" Then

                    SQL = "INSERT INTO ABBControlP "
                    SQL = SQL & " (IDAbbonamento,IDPacchetto,IDProdotto,IDCliente,"
                    SQL = SQL & "Tipo,Data1,Data2,"
                    SQL = SQL & "QTA,Modo,Sconto,Usato) "
                    SQL = SQL & "VALUES"
                    SQL = SQL & " (" & IDAbbonamento & ",?,?," & ID & ","
                    SQL = SQL & "?,#" & DataAzzeramento & "#,#" & Data1Abb & "#,"
                    SQL = SQL & "?,?,?,0) "

                    Dim command11 As OleDbDataAdapter

                    command11 = New OleDbDataAdapter(SQL, objConnection)

                    command11.SelectCommand.Parameters.AddWithValue("?", ComboBox4.SelectedItem)
                    command11.SelectCommand.Parameters.AddWithValue("?", reader7(0))
                    command11.SelectCommand.Parameters.AddWithValue("?", reader7(1))
                    command11.SelectCommand.Parameters.AddWithValue("?", reader7(3))
                    command11.SelectCommand.Parameters.AddWithValue("?", reader7(4))
                    command11.SelectCommand.Parameters.AddWithValue("?", reader7(5))

                    command11.SelectCommand.ExecuteScalar()

                End If

                reader7.Close()

                g = g + 1

            Loop Until g > 4

        End If

    End Sub
    Private Sub cancelaABB()

        Dim SQL As String = ""


        If objConnection.State = ConnectionState.Closed Then objConnection.Open()


        ' The subscription row is removed first, then its service and product control rows linked
        ' by IDAbbonamento; all three take the ID from column 0 of the current grid row.
        SQL = "DELETE * FROM Abbonamenti WHERE ID=?"

        Dim command As New OleDbCommand(SQL, objConnection)

        command.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)

        ' The delete runs through ExecuteReader, and the reader is closed at once so the
        ' connection is free for the next command.
        Dim reader As OleDbDataReader = command.ExecuteReader()

        reader.Close()

        SQL = "DELETE * FROM ABBControlS WHERE IDABBonamento=?"

        Dim command1 As New OleDbCommand(SQL, objConnection)

        command1.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)

        Dim reader1 As OleDbDataReader = command1.ExecuteReader()

        reader1.Close()

        SQL = "DELETE * FROM ABBControlP WHERE IDABBonamento=?"

        Dim command2 As New OleDbCommand(SQL, objConnection)

        command2.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)

        Dim reader2 As OleDbDataReader = command2.ExecuteReader()

        reader2.Close()


    End Sub

    Private Sub rinnovaABB()

        Dim SQL As String = ""

        Dim DataRinnovo As String = DateTimePicker6.Value.Date.Month & "/" & DateTimePicker6.Value.Date.Day & "/" & DateTimePicker6.Value.Date.Year

        Dim DataFuoriVigeza As Date

        Dim DataScadenza As String


        If objConnection.State = ConnectionState.Closed Then objConnection.Open()


        SQL = "UPDATE Abbonamenti SET "
        ' Only the start date is reset here; the package and price stored on the subscription stay
        ' as they were.
        SQL = SQL & " DataInserimento=#" & DataRinnovo & "# WHERE ID=?"

        Dim command As OleDbDataAdapter

        command = New OleDbDataAdapter(SQL, objConnection)

        command.SelectCommand.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)

        command.SelectCommand.ExecuteScalar()


        SQL = "SELECT Durata FROM Pacchetti WHERE ID = ?"

        Dim command3 As New OleDbCommand(SQL, objConnection)

        ' Durata comes from ComboBox4's package, which a grid click aligns with the selected row
        ' through ComboBox3, so the row should be clicked before renewing.
        command3.Parameters.AddWithValue("?", ComboBox4.SelectedItem)

        Dim reader3 As OleDbDataReader = command3.ExecuteReader()

        reader3.Read()

        ' As in assegnaABB, a nonzero Durata adds that many months to the picker date, and zero
        ' makes the end date equal the start.
        If reader3(0) <> 0 Then
            DataFuoriVigeza = DateTimePicker6.Value.Date.AddMonths(reader3(0))
            DataScadenza = DataFuoriVigeza.Month & "/" & DataFuoriVigeza.Day & "/" & DataFuoriVigeza.Year
        Else
            DataScadenza = DataRinnovo
        End If

        reader3.Close()

        SQL = "UPDATE ABBControlS SET "
        ' Subtracting QTA from Usato carries the balance into the new period: Usato 7 with QTA 5
        ' becomes 2, and Usato 3 becomes -2. Product rows below get the same dates and arithmetic.
        SQL = SQL & " Data1=#" & DataRinnovo & "#,Data2=#" & DataScadenza & "#,Usato=(Usato-QTA) WHERE IDAbbonamento=?"

        command = New OleDbDataAdapter(SQL, objConnection)

        command.SelectCommand.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)

        command.SelectCommand.ExecuteScalar()

        SQL = "UPDATE ABBControlP SET "
        SQL = SQL & " Data1=#" & DataRinnovo & "#,Data2=#" & DataScadenza & "#,Usato=(Usato-QTA) WHERE IDAbbonamento=?"

        command = New OleDbDataAdapter(SQL, objConnection)

        command.SelectCommand.Parameters.AddWithValue("?", DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value)

        command.SelectCommand.ExecuteScalar()


    End Sub

    Private Sub DataGridView2_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick

        ' RowIndex is -1 for a header click, which clears COMBOMODIFICA and disables Button12; a
        ' data row sets the flag to 1 and enables the button.
        If e.RowIndex <> -1 Then

            COMBOMODIFICA = 1

            ' Setting ComboBox3 raises its SelectedIndexChanged, which moves ComboBox4 to the same
            ' index.
            ComboBox3.SelectedItem = DataGridView2.Item(2, DataGridView2.CurrentRow.Index).Value

            Button12.Enabled = True

        Else

            COMBOMODIFICA = 0
            Button12.Enabled = False
        End If

    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick


    End Sub


    Private Sub ComboBox3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged

        ' The two combo boxes are matched by index alone, so their lists must have the same length
        ' and order.
        ComboBox4.SelectedIndex = ComboBox3.SelectedIndex

    End Sub

    Private Sub Button22_Click(sender As System.Object, e As System.EventArgs) Handles Button22.Click

        ' The form is closed, attached to Principale as MDI parent and shown again; Button19 and
        ' Button11 follow the same sequence for their forms.
        StampaSchedaCliente.Close()

        StampaSchedaCliente.MdiParent = Principale

        StampaSchedaCliente.Show()

    End Sub

    Private Sub Button25_Click(sender As System.Object, e As System.EventArgs) Handles Button25.Click

        ' CheckBox11 marks an already recorded consent, and salvaprivacy ticks it after a save.
        If CheckBox11.Checked = True Then

            If MsgBox("Il Cliente ha già avuto il consenso informativo." & vbCr &
                      "Stampare un nuovo consenso?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                stampapraivacy()
            End If

        Else
            ' The letter is previewed before the question, and a No answer stores nothing.
            stampapraivacy()

            If MsgBox("Consenso privacy prestato?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                salvaprivacy()
            Else
                MsgBox("Non è stato salvato nessun dato relativo alla privacy.", MsgBoxStyle.Information)
            End If

        End If

    End Sub

    Private Sub salvaprivacy()

        Dim comando As New OleDbCommand

        Dim data As Object = Date.Today.Date

        Dim SQL As String

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        comando.Connection = objConnection

        ' Unlike the # literals elsewhere, this date is stored as quoted day/month/year text, for
        ' example '5/3/2024'. The letter reads back at most its first 10 characters.
        SQL = "INSERT INTO Privacy (Cliente,Data) Values (" & ID & ",'" & data.Day & "/" & data.Month & "/" & data.Year & "')"

        Dim command As OleDbDataAdapter

        command = New OleDbDataAdapter(SQL, objConnection)

        command.SelectCommand.ExecuteScalar()

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' Ticking the box sends the next Button25 click into the reprint question instead of a new
        ' save.
        CheckBox11.Checked = True

    End Sub

    Private Sub stampapraivacy()

        Dim comando As New OleDbCommand

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        comando.Connection = objConnection

        Dim SQL As String = "SELECT count(*) FROM DatiFatture"

        Dim command4 As New OleDbCommand(SQL, objConnection)
        Dim reader4 As OleDbDataReader = command4.ExecuteReader()
        reader4.Read()

        Dim NumR As Integer = reader4(0)

        reader4.Close()

        ' A missing header only triggers a warning and printing goes ahead; the page handler
        ' counts again to decide whether to draw the header.
        If NumR = 0 Then MsgBox("Non sono ancora stati inseriti" & vbCr &
             "i propri dati di intestazione!" & vbCr & vbCr &
             "La stampa non riporterà l'intestazione.", MsgBoxStyle.Exclamation)

        ' Each call disposes the previous preview dialog and builds a new one around
        ' PrintDocument1.
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()

        PrintPreviewDialog1.Document = PrintDocument1

        ' An empty TextBox8 on Principale leaves the document's default printer in place.
        If Principale.TextBox8.Text <> "" Then

            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text

        End If

        ' Showing the preview renders the document, which raises PrintDocument1_PrintPage.
        PrintPreviewDialog1.ShowDialog()

    End Sub

    ''' <summary>
    ''' HasMorePages is never set, so each rendering produces a single page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim fnt As New Drawing.Font("Arial", 10)

        Dim reader3 As OleDb.OleDbDataReader

        Dim SQL As String

        Dim comando As New OleDbCommand

        Dim Provincia As String = ""

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        comando.Connection = objConnection

        SQL = "SELECT count(*) FROM DatiFatture"

        Dim command4 As New OleDbCommand(SQL, objConnection)
        Dim reader4 As OleDbDataReader = command4.ExecuteReader()
        reader4.Read()

        Dim NumR As Integer = reader4(0)

        reader4.Close()

        ' The background image is drawn first, scaled to 800 by 1000, so the text that follows
        ' lies on top of it.
        e.Graphics.DrawImage(ArcImg.PictureBox4.Image, 0, 0, 800, 1000)

        If NumR > 0 Then

            SQL = "SELECT * FROM DatiFatture"

            Dim command3 As New OleDbCommand(SQL, objConnection)

            reader3 = command3.ExecuteReader()

            reader3.Read()

            ' The header comes from the first DatiFatture row, read by column position (1 to 5, 7
            ' and 8); each line sits one font height below the previous one, starting at 10.
            e.Graphics.DrawString(reader3(1), fnt, Brushes.Black, 10, 10)
            e.Graphics.DrawString("Via " & reader3(2) & "N° " & reader3(3), fnt, Brushes.Black, 10, 10 + fnt.GetHeight(e.Graphics))
            e.Graphics.DrawString(reader3(4) & " - " & reader3(5), fnt, Brushes.Black, 10, 10 + 2 * fnt.GetHeight(e.Graphics))
            ' Provincia stays empty when there is no header row, so the place and date line then
            ' begins with a space.
            Provincia = reader3(5).ToString
            e.Graphics.DrawString("Cod.F. " & reader3(7), fnt, Brushes.Black, 10, 10 + 3 * fnt.GetHeight(e.Graphics))
            e.Graphics.DrawString("P.Iva  " & reader3(8), fnt, Brushes.Black, 10, 10 + 4 * fnt.GetHeight(e.Graphics))
            reader3.Close()
        End If

        e.Graphics.DrawString("Sig. " & TextBox2.Text & " " & TextBox1.Text, fnt, Brushes.Black, 540, 120)
        e.Graphics.DrawString("Egr. Sig. " & TextBox2.Text & " " & TextBox1.Text, fnt, Brushes.Black, 60, 210)

        SQL = "SELECT Count(*) FROM Privacy WHERE Cliente=" & ID & ""

        Dim command1 As New OleDbCommand(SQL, objConnection)
        Dim reader2 As OleDbDataReader = command1.ExecuteReader()
        reader2.Read()

        NumR = reader2(0)

        reader2.Close()

        If NumR = 0 Then
            ' With no Privacy record for the client, today's date is printed as day/month/year.
            e.Graphics.DrawString(Provincia & " " & Date.Today.Day & "/" & Date.Today.Month & "/" & Date.Today.Year, fnt, Brushes.Black, 60, 550)
        Else

            SQL = "SELECT Data FROM Privacy WHERE Cliente=" & ID & ""

            Dim command2 As New OleDbCommand(SQL, objConnection)
            Dim reader As OleDbDataReader = command2.ExecuteReader()
            reader.Read()
            ' The stored Data text is cut to at most 10 characters, which drops any trailing time
            ' part; Math.Min keeps shorter values whole instead of throwing.
            e.Graphics.DrawString(Provincia & " " & reader(0).ToString.Substring(0, Math.Min(10, reader(0).ToString.Length)), fnt, Brushes.Black, 60, 550)
            reader.Close()
        End If
    End Sub

    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click

        ScriviMail.Close()

        ScriviMail.MdiParent = Principale

        ScriviMail.Show()


    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click

        InsolutiCliente.Close()

        InsolutiCliente.MdiParent = Principale

        InsolutiCliente.Show()

    End Sub

End Class
