Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers bind to these fields with Handles clauses, so renaming or removing
    ''' a field here breaks every Handles clause that names it. Friend access lets other code in the
    ''' same assembly read and change these controls directly.
    ''' </summary>
    Friend WithEvents Label33 As Label
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TextBox6 As TextBox
    ''' <summary>
    ''' DataGridView2 has one row per VAT rate, indexed 0 to 3 by where the rate stands among FIVA1
    ''' to FIVA4. riempifattura adds into its cells 0 (net amount), 2 (discount) and 3 (gross
    ''' amount) and leaves cell 1 alone.
    ''' </summary>
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    ''' <summary>
    ''' DataGridView1 has one row per invoice line. Its cells 4, 5, 7 and 8 hold the unit price,
    ''' quantity times price, the discount and the gross amount, which are the cells
    ''' sistemadecimaliMOD pads to two decimals.
    ''' </summary>
    Friend WithEvents DataGridView1 As DataGridView
    ''' <summary>
    ''' These form-level counters keep their values between calls. NumPagParziale starts at 1 and
    ''' the others start at 0.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
    Dim RigaI As Integer
    Dim STARTC As Integer
    Dim ENDC As Integer
    Dim RigheAssegnatePerPagina As Integer
    Dim RIGHEfatte As Integer
    ''' <summary>
    ''' The Intestazione choice is offered only when TextBox20, TextBox19 and TextBox21 are all
    ''' filled. Otherwise the choice is hidden and forced: RadioButton1 if TextBox20 alone has text,
    ''' RadioButton2 if TextBox20 is empty. For example, TextBox20 "A" with TextBox19 "" hides the
    ''' buttons and checks RadioButton1.
    ''' </summary>
    Private Sub controlloradiobutton()
        If TextBox20.Text <> "" And TextBox19.Text <> "" And TextBox21.Text <> "" Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The four rates go into ComboBox3 in argument order and are kept in FIVA1 to FIVA4. The
    ''' Select Case in riempifattura compares each line's rate against FIVA1 to FIVA4, so this order
    ''' decides which DataGridView2 row a rate adds into.
    ''' </summary>
    Private Sub riempiiva(ByVal iva1, ByVal iva2, ByVal iva3, ByVal iva4)
        ComboBox3.Items.Clear()
        ComboBox3.Items.Add(iva1)
        ComboBox3.Items.Add(iva2)
        ComboBox3.Items.Add(iva3)
        ComboBox3.Items.Add(iva4)
        FIVA1 = iva1
        FIVA2 = iva2
        FIVA3 = iva3
        FIVA4 = iva4
    End Sub

    ''' <summary>
    ''' Shows the data of the supplier chosen in ComboBox8 and the heading (Intestazione) stored
    ''' with the registered invoice chosen by number and year.
    ''' </summary>
    Private Sub riempidaticlienti()
        ' Any runtime error jumps to ErrorHandler. On success, control simply falls through to
        ' that label with Err.Number at 0, so nothing is shown or logged.
        On Error GoTo ErrorHandler
        Dim myreader As OleDb.OleDbDataReader
        Dim mycmd As OleDb.OleDbCommand
        Dim comando As String
        Dim IDFATTURA As Integer

        ' The connection is opened only when it is closed and is left open afterwards for the next
        ' query.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        comando = "SELECT * FROM Fornitori WHERE ID=?"
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        ' SelectedIndex picks the matching entry of CLIENTE, so ComboBox8 and CLIENTE must list
        ' suppliers in the same order. An index of -1 raises an error, which the handler catches.
        mycmd.Parameters.AddWithValue("?", CLIENTE(ComboBox8.SelectedIndex))
        myreader = mycmd.ExecuteReader
        ' The result of Read is not checked. If no supplier matches, the Item calls below raise
        ' the error that the handler reports.
        myreader.Read()
        ' These are ordinals into SELECT * on Fornitori, so they follow the table's column order.
        ' Adding or moving a column shifts every mapping here.
        TextBox20.Text = myreader.Item(1).ToString
        TextBox19.Text = myreader.Item(2).ToString
        TextBox21.Text = myreader.Item(3).ToString
        TextBox3.Text = myreader.Item(7).ToString
        TextBox4.Text = myreader.Item(8).ToString
        TextBox5.Text = myreader.Item(9).ToString
        TextBox7.Text = myreader.Item(10).ToString
        TextBox18.Text = myreader.Item(11).ToString
        TextBox8.Text = myreader.Item(17).ToString
        TextBox9.Text = myreader.Item(4).ToString
        ' TextBox6 receives the supplier's ID itself, not a column read from the table.
        TextBox6.Text = CLIENTE(ComboBox8.SelectedIndex)
        TextBox22.Text = myreader.Item(31).ToString
        myreader.Close()

        ' Numerazione='' keeps this lookup on the same invoices riempifattura loads.
        comando = "SELECT ID FROM FattureR WHERE (Numero=? AND Anno=? AND Numerazione='')"
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        ' CInt fails on a non-numeric number or year, and that error goes to the handler.
        mycmd.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        mycmd.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        myreader = mycmd.ExecuteReader
        myreader.Read()
        IDFATTURA = myreader.Item(0)
        myreader.Close()

        comando = "SELECT Intestazione FROM ClienteFatturaR WHERE Fattura=?"
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        mycmd.Parameters.AddWithValue("?", IDFATTURA)
        myreader = mycmd.ExecuteReader
        myreader.Read()
        ' A stored Intestazione of "R" maps to RadioButton1 and any other value maps to
        ' RadioButton2. riempifattura keeps the same rule.
        If myreader.Item(0).ToString = "R" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        myreader.Close()
        ' This call runs after the stored choice is set, so that choice survives only when all
        ' three name fields are filled. With just TextBox20 filled, for instance, a stored non-"R"
        ' value is overridden by RadioButton1.
        controlloradiobutton()
ErrorHandler:
        If Err.Number <> 0 Then
            ' Only a reader that is still open is closed, so the connection can serve later
            ' queries.
            If myreader IsNot Nothing AndAlso Not myreader.IsClosed Then myreader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Date and time are written without zero padding, so an error at 09:05 is logged as
            ' "Ora:9:5".
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Loads the registered invoice chosen by archive number (ComboBox7) and year (ComboBox1):
    ''' header, supplier's number (TextBox24), date, rates, supplier and lines. The lines are added
    ''' to the rate rows of DataGridView2 and to the totals of DataGridView3, which cancellafattura
    ''' has set back to "0,00".
    ''' </summary>
    Private Sub riempifattura()
        ' On Error stays in force for the whole routine, including the line loop. cancellafattura
        ' runs first so that the additions below start from cleared grids.
        On Error GoTo Err_Handler
        cancellafattura()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ComboBox1.Enabled = True

        ' The reads below use the ordinals of this SELECT list. Index 8 is the invoice ID that
        ' keys every following query.
        Dim sql As String = "SELECT Pagamento,ST,SIN,SIM,NumeroRBis,Giorno,Mese,Anno,ID FROM FattureR WHERE (Numero=? AND Anno=? AND Numerazione='')"
        Dim command As New OleDb.OleDbCommand(sql, objConnection)
        command.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        command.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        Dim myDataReader As OleDb.OleDbDataReader = command.ExecuteReader()
        myDataReader.Read()
        ComboBox4.Text = myDataReader(0).ToString
        TextBox15.Text = myDataReader(1).ToString
        TextBox16.Text = myDataReader(2).ToString
        TextBox17.Text = myDataReader(3).ToString
        TextBox24.Text = myDataReader(4).ToString
        ' GIORNO, MESER and ANNOR keep the invoice date at form level, and TextBox1 shows the day.
        GIORNO = myDataReader(5)
        TextBox1.Text = myDataReader(5).ToString
        MESER = myDataReader(6)
        ANNOR = myDataReader(7)
        Dim IDFATTURA As Integer = myDataReader(8)
        myDataReader.Close()
        ' This runs before the line loop, whose rate-to-row mapping compares against FIVA1 to
        ' FIVA4.
        RiempicomboIVA(IDFATTURA)

        sql = "SELECT count(*) FROM ClienteFatturaR WHERE Fattura=?"
        Dim command1 As New OleDb.OleDbCommand(sql, objConnection)
        command1.Parameters.AddWithValue("?", IDFATTURA)
        Dim myDataReader1 As OleDb.OleDbDataReader = command1.ExecuteReader()
        myDataReader1.Read()
        Dim ESISTE As Integer = myDataReader1(0)
        myDataReader1.Close()
        ' When the invoice has no ClienteFatturaR row, a placeholder is inserted with RagSociale
        ' 'Nessun Dato' and Intestazione 'R'. This guarantees that the SELECT below finds a row to
        ' read.
        If ESISTE = 0 Then
            sql = "INSERT INTO ClienteFatturaR (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (?,'Nessun Dato','','','','','','','','','','','R')"
            Dim commandCliente As New OleDb.OleDbCommand(sql, objConnection)
            commandCliente.Parameters.AddWithValue("?", IDFATTURA)
            ' ExecuteScalar is used only to run the INSERT, and its return value is ignored.
            commandCliente.ExecuteScalar()
        End If

        sql = "SELECT RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione FROM ClienteFatturaR WHERE Fattura=?"
        Dim command2 As New OleDb.OleDbCommand(sql, objConnection)
        command2.Parameters.AddWithValue("?", IDFATTURA)
        Dim myDataReader2 As OleDb.OleDbDataReader = command2.ExecuteReader()
        myDataReader2.Read()
        ' The text built here must match an entry of ComboBox8. With both a company name and a
        ' surname the entry reads "A (B C)". With only a surname it reads "B C". Otherwise it is
        ' the company name alone, as with the 'Nessun Dato' placeholder.
        If myDataReader2(0).ToString <> "" And myDataReader2(1).ToString <> "" Then
            ComboBox8.SelectedItem = myDataReader2(0).ToString & " (" & myDataReader2(1).ToString & " " & myDataReader2(2).ToString & ")"
        ElseIf myDataReader2(0).ToString = "" And myDataReader2(1).ToString <> "" Then
            ComboBox8.SelectedItem = myDataReader2(1).ToString & " " & myDataReader2(2).ToString
        Else
            ComboBox8.SelectedItem = myDataReader2(0).ToString
        End If
        ' These ordinals follow this SELECT list, not Fornitori's columns. The same TextBox can
        ' therefore take a differently placed column here than in riempidaticlienti, for example
        ' TextBox3 gets Città at ordinal 6.
        TextBox20.Text = myDataReader2(0).ToString
        TextBox19.Text = myDataReader2(1).ToString
        TextBox21.Text = myDataReader2(2).ToString
        TextBox3.Text = myDataReader2(6).ToString
        TextBox4.Text = myDataReader2(3).ToString
        TextBox5.Text = myDataReader2(4).ToString
        TextBox7.Text = myDataReader2(5).ToString
        TextBox18.Text = myDataReader2(9).ToString
        TextBox8.Text = myDataReader2(7).ToString
        TextBox9.Text = myDataReader2(8).ToString
        TextBox22.Text = myDataReader2(10).ToString
        If myDataReader2(11).ToString = "R" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        myDataReader2.Close()

        ' The lines are counted first so that the loop performs exactly RECORDS reads on the
        ' second query.
        sql = "SELECT count(*) FROM ContenutoFatturaR WHERE Fattura=?"
        Dim command3 As New OleDb.OleDbCommand(sql, objConnection)
        command3.Parameters.AddWithValue("?", IDFATTURA)
        Dim myDataReader3 As OleDb.OleDbDataReader = command3.ExecuteReader()
        myDataReader3.Read()
        Dim RECORDS As Integer = myDataReader3(0)
        myDataReader3.Close()
        If RECORDS > 0 Then
            sql = "SELECT * FROM ContenutoFatturaR WHERE Fattura=?"
            Dim command4 As New OleDb.OleDbCommand(sql, objConnection)
            command4.Parameters.AddWithValue("?", IDFATTURA)
            Dim myDataReader4 As OleDb.OleDbDataReader = command4.ExecuteReader()
            For i As Integer = 0 To RECORDS - 1
                myDataReader4.Read()
                ' The values go through ToString and an implicit conversion to Double, so the
                ' decimal separator follows the current culture.
                Dim prezzo As Double = myDataReader4(9).ToString
                Dim quantita As Double = myDataReader4(4).ToString
                ' The rate is stored as a fraction, and assigning it to an Integer rounds. For
                ' example, 0.22 becomes 22 even though 0.22 * 100 is slightly above 22 in floating
                ' point.
                Dim aliquota As Integer = myDataReader4(6) * 100
                Dim sconto As Double = myDataReader4(7).ToString
                DataGridView1.Rows.Add(1)
                DataGridView1.Rows(i).Cells(0).Value = myDataReader4(3).ToString
                DataGridView1.Rows(i).Cells(1).Value = myDataReader4(4).ToString
                DataGridView1.Rows(i).Cells(2).Value = myDataReader4(8).ToString
                DataGridView1.Rows(i).Cells(3).Value = myDataReader4(2).ToString
                ' Prices round to two decimals away from zero. For example, price 2.5 with
                ' quantity 3 gives 7.5 in cell 5.
                DataGridView1.Rows(i).Cells(4).Value = Math.Round(prezzo, 2, MidpointRounding.AwayFromZero)
                DataGridView1.Rows(i).Cells(5).Value = Math.Round(quantita * prezzo, 2, MidpointRounding.AwayFromZero)
                If aliquota = 0 Then
                    DataGridView1.Rows(i).Cells(6).Value = "0"
                Else
                    DataGridView1.Rows(i).Cells(6).Value = aliquota
                End If
                DataGridView1.Rows(i).Cells(7).Value = myDataReader4(7)
                If sconto <> 0 Then
                    ' With a discount, VAT is charged on the discounted amount. For example, price
                    ' 10, quantity 2, discount 4 and rate 22 give (10 + (10 − 2) × 0.22) × 2 − 4 =
                    ' 19.52, which is net 16 plus VAT 3.52.
                    DataGridView1.Rows(i).Cells(8).Value = Math.Round(((prezzo + (prezzo - sconto / quantita) * aliquota / 100) * quantita) - sconto, 2, MidpointRounding.AwayFromZero)
                Else
                    ' Without a discount, the unit gross is rounded before multiplying by
                    ' quantity. For example, price 10 at 22% rounds to 12.2, and times 3 gives
                    ' 36.6. The product itself is not rounded again.
                    DataGridView1.Rows(i).Cells(8).Value = Math.Round(prezzo + (prezzo * (aliquota / 100)) - sconto, 2, MidpointRounding.AwayFromZero) * quantita
                End If
                DataGridView1.Rows(i).Cells(9).Value = myDataReader4(9).ToString

                ' posiva starts at 0, so a rate equal to none of FIVA1 to FIVA4 adds into row 0.
                ' If two FIVA values are equal, the first matching Case wins.
                Dim posiva As Integer = 0
                Select Case aliquota
                    Case FIVA1
                        posiva = 0
                    Case FIVA2
                        posiva = 1
                    Case FIVA3
                        posiva = 2
                    Case FIVA4
                        posiva = 3
                End Select
                ' Multiplying by 1 turns a cell value into a number, so + adds instead of joining
                ' two strings when both sides hold text such as "0,00".
                DataGridView2.Rows(posiva).Cells(0).Value = (DataGridView2.Rows(posiva).Cells(0).Value + DataGridView1.Rows(i).Cells(5).Value) * 1
                DataGridView2.Rows(posiva).Cells(2).Value = (DataGridView2.Rows(posiva).Cells(2).Value + DataGridView1.Rows(i).Cells(7).Value * 1)
                DataGridView2.Rows(posiva).Cells(3).Value = (DataGridView2.Rows(posiva).Cells(3).Value + DataGridView1.Rows(i).Cells(8).Value) * 1
                ' DataGridView3 row 0 keeps the invoice totals: cell 0 is the discount and cell 1
                ' is the gross amount, summed over all lines.
                DataGridView3.Rows(0).Cells(0).Value = DataGridView3.Rows(0).Cells(0).Value + DataGridView1.Rows(i).Cells(7).Value * 1
                DataGridView3.Rows(0).Cells(1).Value = DataGridView3.Rows(0).Cells(1).Value + DataGridView1.Rows(i).Cells(8).Value * 1
                ' This runs after every line, so the totals are reformatted before the next line
                ' adds into them.
                sistemadecimali()
            Next
            myDataReader4.Close()
        End If
        ' This runs once, after all lines have been added to the grids.
        controlloartiva()

Err_Handler:
        ' Only the header reader is closed here. The message and the log line follow the same
        ' format as riempidaticlienti.
        If Err.Number <> 0 Then
            If myDataReader IsNot Nothing AndAlso Not myDataReader.IsClosed Then myDataReader.Close()
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Pads cells 4, 5, 7 and 8 of the current row to two comma decimals, then the totals grids
    ''' through sistemadecimali (the last row it also pads is padded already).
    ''' </summary>
    Private Sub sistemadecimaliMOD()
        Dim add As Object = ""
        Dim SS As String
        ' Only these four cells hold amounts. The other cells of the row are left as they are.
        For Each c As Integer In New Integer() {4, 5, 7, 8}
            SS = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(c).Value
            ' Exactly one comma means the value already has decimals, so only the missing digits
            ' are added. For example, "12,5" becomes "12,50", "12," becomes "12,00" and "12,345"
            ' is unchanged.
            If UBound(Split(SS, ",")) = 1 Then
                If SS.LastIndexOf(",") = SS.Length - 2 Then
                    add = "0"
                ElseIf SS.LastIndexOf(",") = SS.Length - 1 Then
                    add = "00"
                Else
                    add = ""
                End If
            Else
                ' A value with no comma gets ",00", so "12" becomes "12,00". A value with two or
                ' more commas also gets ",00" appended.
                add = ",00"
            End If
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(c).Value = SS & add
        Next
        ' The totals grids are padded only after all four cells of the current row are done.
        sistemadecimali()
    End Sub

End Class
