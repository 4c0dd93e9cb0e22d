' Saves an invoice from this form to a MySQL database and clears an invoice lock flag there. The
' connection settings, circuit, store count, store number and VAT rates all come from controls on
' the Principale form. UpFatturaOnLine runs everything inside one transaction: it inserts the
' header into Fatture, reads back the header's ID, then writes that ID into the customer row, one
' content row per grid line, a Table01 row, and an optional Table03 row. The three name-box
' handlers decide which radio button is checked, and UpFatturaOnLine turns that choice into the
' Intestazione value. SbloccaFattureOnline sets Blocco to '0' for the current circuit, but only if
' that circuit already has rows.
Imports System.IO
Imports System.Windows.Forms.Application
Imports MySql.Data.MySqlClient

Partial Public Class InsFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 0 only after UpFatturaOnLine has committed its transaction.
    ''' </summary>
    Dim Immediata As Integer
    ''' <summary>
    ''' Receives the number parsed by Button11_Click; it stays unchanged when parsing fails.
    ''' </summary>
    Dim NewNum As Integer

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Swallows every keystroke, so the numbering can only change by picking a list item; that item
    ''' becomes the Numerazione of the saved invoice.
    ''' </summary>
    Private Sub ComboBox7_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox7.KeyPress
        e.Handled = True

    End Sub

    ''' <summary>
    ''' Re-runs numerofattura whenever a different numbering is selected.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        numerofattura()
    End Sub

    ''' <summary>
    ''' This check is repeated for TextBox19 and TextBox21, so the outcome never depends on which
    ''' box changed. The choice is offered only when TextBox20, TextBox19 and TextBox21 are all
    ''' filled. If only TextBox20 is filled, the choice is hidden and RadioButton1 is forced
    ''' (Intestazione "R"). If TextBox20 is empty, RadioButton2 is forced (Intestazione "CN").
    ''' </summary>
    Private Sub TextBox20_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox20.TextChanged
        If TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "") Then

            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        Else
            ' Example: TextBox20 "X", TextBox19 "Y", TextBox21 empty gives this branch, so
            ' RadioButton1 ends up checked.
            If TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then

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
        End If
    End Sub

    ''' <summary>
    ''' Same rule as TextBox20_TextChanged; any change to the logic must be made in all three
    ''' handlers.
    ''' </summary>
    Private Sub TextBox19_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox19.TextChanged
        If TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "") Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True

        Else
            If TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then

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
        End If
    End Sub

    ''' <summary>
    ''' Same rule as TextBox20_TextChanged, run when TextBox21 changes.
    ''' </summary>
    Private Sub TextBox21_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox21.TextChanged
        If TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "") Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        Else
            If TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then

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
        End If
    End Sub

    Private Sub Label24_Click(sender As Object, e As System.EventArgs) Handles Label24.Click
    End Sub

    ''' <summary>
    ''' The current number is passed as the second InputBox argument, which is the dialog title, not
    ''' the default answer. A parsed number replaces TextBox1 only if it is larger. For example,
    ''' with TextBox1 at 15, typing 20 sets it to 20, while typing 12 is ignored without any
    ''' message.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As System.EventArgs) Handles Button11.Click
        If Integer.TryParse(InputBox("Numero Fattura", TextBox1.Text), NewNum) = True Then
            ' Int() on a non-numeric TextBox1 raises a conversion error here.
            If NewNum > Int(TextBox1.Text) Then
                TextBox1.Text = NewNum
            End If
        Else
            MsgBox("Immissione errata!", MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' On an empty grid, a click only shows a hint about the entry fields below; rows are never
    ''' added here.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As System.EventArgs) Handles DataGridView1.Click
        If DataGridView1.RowCount = 0 Then
            MsgBox("Per inserire una riga usare gli appositi campi in basso e poi premere il tasto ""inserisci riga"".", MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' Writes the whole invoice as a single unit. Any error leaves the transaction uncommitted and
    ''' is reported through the handler at the end. After the COMMIT, control falls through into
    ''' that same handler, where Err.Number is 0.
    ''' </summary>
    Private Sub UpFatturaOnLine()
        ' Timeout is 30 seconds; a wrong host or credentials fail at Open and go straight to the
        ' handler.
        Dim myConnection As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxDominioFatture.Text & ";Database=" & Principale.TextBoxDataBaseFatture.Text & ";User=" & Principale.TextBoxUserFatture.Text & ";Password=" & Principale.TextBoxPassFatture.Text & ";Connect Timeout=30;")

        ' Any failure from here on jumps to SalvFattONLineErr and skips every later step. Rows
        ' already inserted are rolled back there: the transaction wrapping these commands is left
        ' uncommitted, and closing the connection rolls it back.
        Dim tr As MySqlTransaction = Nothing
        On Error GoTo SalvFattONLineErr
        If myConnection.State = ConnectionState.Closed Then 'open connessionedb
            myConnection.Open()
        End If
        If myConnection.State = ConnectionState.Closed Then 'open connessionedb
            myConnection.Open()
        End If
        ' Opened after the connection is open, and committed only after the last statement
        ' succeeds.
        tr = myConnection.BeginTransaction()

        Dim query As String
        ' Implicit conversion; a non-numeric invoice number fails here, before anything is
        ' inserted.
        Dim IDF As Integer = TextBox1.Text
        ' CDate parses with the current culture; the date is stored as separate day, month and
        ' year columns.
        Dim NewData As Date = CDate(TextBox2.Text)
        Dim g As Integer = NewData.Day
        Dim m As Integer = NewData.Month
        Dim a As Integer = NewData.Year
        Dim Field1 As String
        Dim Field2 As String = ""
        Dim Field21 As String = ""
        ' Builds one NegozioN column per store up to TextBoxNMaxFatture. Only the current store's
        ' column gets its own number; the others get '0'. Example: max 3 and store 2 give
        ' ",Negozio1,Negozio2,Negozio3" and ",'0','2','0'". A store outside 1..max leaves every
        ' column at '0'.
        For a1 As Integer = 1 To Int(Principale.TextBoxNMaxFatture.Text)
            Field2 = Field2 & ",Negozio" & a1
            If a1 = Int(Principale.TextBoxNegozioFatture.Text) Then
                Field21 = Field21 & ",'" & a1 & "'"
            Else
                Field21 = Field21 & ",'0'"
            End If
        Next
        Dim mycommand As MySql.Data.MySqlClient.MySqlCommand

        ' The store columns are spliced in as text while everything else is a parameter;
        ' Operazione is always the literal 'INS'.
        query = "INSERT INTO Fatture (Numero,Giorno,Mese,Anno,Pagamento,ST,SIN,SIM,ARTIVA,Numerazione,Circuito,Operazione" & Field2 & ",iva1,iva2,iva3,iva4) VALUES (@Numero,@Giorno,@Mese,@Anno,@Pagamento,@ST,@SIN,@SIM,@ARTIVA,@Numerazione,@Circuito,'INS'" & Field21 & ",@iva1,@iva2,@iva3,@iva4)"
        mycommand = New MySql.Data.MySqlClient.MySqlCommand(query, myConnection)
        mycommand.Parameters.AddWithValue("@Numero", TextBox1.Text)
        mycommand.Parameters.AddWithValue("@Giorno", g)
        mycommand.Parameters.AddWithValue("@Mese", m)
        mycommand.Parameters.AddWithValue("@Anno", a)
        mycommand.Parameters.AddWithValue("@Pagamento", ComboBox4.Text)
        ' Swaps a decimal comma for a point, e.g. "12,50" becomes "12.50".
        mycommand.Parameters.AddWithValue("@ST", TextBox15.Text.Replace(",", "."))
        mycommand.Parameters.AddWithValue("@SIN", TextBox16.Text.Replace(",", "."))
        mycommand.Parameters.AddWithValue("@SIM", TextBox17.Text.Replace(",", "."))
        mycommand.Parameters.AddWithValue("@ARTIVA", ComboBox6.Text)
        mycommand.Parameters.AddWithValue("@Numerazione", ComboBox7.Text)
        mycommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
        mycommand.Parameters.AddWithValue("@iva1", Principale.IVA1.Text)
        mycommand.Parameters.AddWithValue("@iva2", Principale.IVA2.Text)
        mycommand.Parameters.AddWithValue("@iva3", Principale.IVA3.Text)
        mycommand.Parameters.AddWithValue("@iva4", Principale.IVA4.Text)
        mycommand.ExecuteScalar()

        ' Finds the new header by the same Numero, Anno, Numerazione and Circuito just inserted,
        ' so the result depends on that combination matching the intended row.
        query = "SELECT ID FROM Fatture WHERE Numero=@Numero AND Anno=@Anno AND Numerazione=@Numerazione AND Circuito=@Circuito"
        Dim IDC As Integer
        Dim cmd = New MySqlCommand(query, myConnection)
        cmd.Parameters.AddWithValue("@Numero", TextBox1.Text)
        cmd.Parameters.AddWithValue("@Anno", a)
        cmd.Parameters.AddWithValue("@Numerazione", ComboBox7.Text)
        cmd.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
        Dim reader As MySqlDataReader = cmd.ExecuteReader()
        ' Read's result is not checked; if no row comes back, reader(0) raises an error and
        ' control goes to the handler.
        reader.Read()
        IDC = reader(0)

        ' Must be closed before the next command; MySqlClient allows only one open reader per
        ' connection.
        reader.Close()
        Dim Intestazione = ""
        ' RadioButton1 becomes "R" and anything else becomes "CN"; the TextBox handlers above
        ' decide which one is checked.
        If RadioButton1.Checked = True Then
            Intestazione = "R"
        Else
            Intestazione = "CN"
        End If
        query = "INSERT INTO ClienteFattura (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione,Circuito) VALUES (@Fattura,@RagSociale,@Cognome,@Nome,@Via,@N,@CAP,@Citta,@Piva,@CF,@Stato,@Provincia,@Intestazione,@Circuito)"
        mycommand = New MySql.Data.MySqlClient.MySqlCommand(query, myConnection)
        mycommand.Parameters.AddWithValue("@Fattura", IDC)
        mycommand.Parameters.AddWithValue("@RagSociale", TextBox20.Text)
        mycommand.Parameters.AddWithValue("@Cognome", TextBox19.Text)
        mycommand.Parameters.AddWithValue("@Nome", TextBox21.Text)
        mycommand.Parameters.AddWithValue("@Via", TextBox4.Text)
        mycommand.Parameters.AddWithValue("@N", TextBox5.Text)
        mycommand.Parameters.AddWithValue("@CAP", TextBox7.Text)
        mycommand.Parameters.AddWithValue("@Citta", TextBox3.Text)
        mycommand.Parameters.AddWithValue("@Piva", TextBox8.Text)
        mycommand.Parameters.AddWithValue("@CF", TextBox9.Text)
        mycommand.Parameters.AddWithValue("@Stato", TextBox18.Text)
        mycommand.Parameters.AddWithValue("@Provincia", TextBox22.Text)
        mycommand.Parameters.AddWithValue("@Intestazione", Intestazione)
        mycommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
        mycommand.ExecuteScalar()

        Dim TIVA As String
        Dim QuantInt As String
        Dim Descrizione As String
        Dim PrezzoUni As String
        Dim IVA As String
        Dim Arr1 As Double
        Dim CODICE As String
        Dim Prez3 As String

        ' One ContenutoFattura row per grid row, all tied to IDC; an empty grid saves a header
        ' with no content rows.
        For a2 = 0 To DataGridView1.RowCount - 1
            TIVA = DataGridView1.Rows(a2).Cells(3).Value
            Descrizione = DataGridView1.Rows(a2).Cells(0).Value
            QuantInt = DataGridView1.Rows(a2).Cells(1).Value
            PrezzoUni = DataGridView1.Rows(a2).Cells(2).Value
            IVA = DataGridView1.Rows(a2).Cells(4).Value
            CODICE = DataGridView1.Rows(a2).Cells(7).Value
            Prez3 = DataGridView1.Rows(a2).Cells(9).Value
            Arr1 = DataGridView1.Rows(a2).Cells(6).Value / 100

            ' Parameters are bound by cell index, not by column meaning. Cell 3 goes to
            ' Descrizione, cell 0 to Un, cell 1 to Quantità, cell 4 to PrezzoUni, cell 7 to
            ' Sconto, cell 2 to CODICE and cell 9 to Prez3, so reordering the grid columns changes
            ' what gets stored.
            query = "INSERT INTO ContenutoFattura (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Circuito,Prez3) VALUES (@Fattura,@Descrizione,@Un,@Quantita,@PrezzoUni,@AliquotaIVA,@Sconto,@CODICE,@Circuito,@Prez3)"
            mycommand = New MySql.Data.MySqlClient.MySqlCommand(query, myConnection)
            mycommand.Parameters.AddWithValue("@Fattura", IDC)
            mycommand.Parameters.AddWithValue("@Descrizione", TIVA)
            mycommand.Parameters.AddWithValue("@Un", Descrizione)
            mycommand.Parameters.AddWithValue("@Quantita", QuantInt.Replace(",", "."))
            mycommand.Parameters.AddWithValue("@PrezzoUni", IVA.Replace(",", "."))
            mycommand.Parameters.AddWithValue("@AliquotaIVA", Arr1.ToString.Replace(",", "."))
            mycommand.Parameters.AddWithValue("@Sconto", CODICE.Replace(",", "."))
            mycommand.Parameters.AddWithValue("@CODICE", PrezzoUni)
            mycommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
            mycommand.Parameters.AddWithValue("@Prez3", Prez3.Replace(",", "."))
            mycommand.ExecuteScalar()

        Next

        ' IDDoc takes IDC, the ID of the header saved above.
        query = "SELECT max(ID) FROM Fatture WHERE Circuito=@Circuito"
        Dim IDDoc As Integer
        Dim cmd2 = New MySqlCommand(query, myConnection)
        cmd2.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
        Dim reader2 As MySqlDataReader = cmd2.ExecuteReader()
        reader2.Read()
        IDDoc = IDC

        reader2.Close()

        'inserisco il contenuto della fattura prima pagina per le modifiche
        Field1 = TextBox23.Text
        ' Saves the header ID as text together with TextBox23's contents, keyed by circuit.
        query = "INSERT INTO Table01 (CampoA1,CampoA2,Circuito) VALUES (@CampoA1,@CampoA2,@Circuito)"
        mycommand = New MySql.Data.MySqlClient.MySqlCommand(query, myConnection)
        mycommand.Parameters.AddWithValue("@CampoA1", IDDoc.ToString)
        mycommand.Parameters.AddWithValue("@CampoA2", Field1)
        mycommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
        mycommand.ExecuteScalar()

        ' Runs only while ComboBox6 is visible. It adds a Table03 row keyed by the header ID, then
        ' overwrites Fatture.ARTIVA (first saved as ComboBox6.Text) with that new row's ID.
        If ComboBox6.Visible = True Then
            'aggiorno la tabella ARRIVO e FATTURA
            Dim Arr2 = ""
            Dim Campo1 = ""
            Arr2 = ComboBox6.Text
            ' Turns typographic apostrophes into straight ones, and also changes the text shown in
            ' TextBox13.
            TextBox13.Text = TextBox13.Text.Replace("’", "'")
            Campo1 = TextBox13.Text
            query = "INSERT INTO Table03 (Codice,CampoA1,Note1,Circuito) VALUES (@Codice,@CampoA1,@Note1,@Circuito)"
            mycommand = New MySql.Data.MySqlClient.MySqlCommand(query, myConnection)
            mycommand.Parameters.AddWithValue("@Codice", IDDoc.ToString)
            mycommand.Parameters.AddWithValue("@CampoA1", Arr2)
            mycommand.Parameters.AddWithValue("@Note1", Campo1)
            mycommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
            mycommand.ExecuteScalar()

            ' Looks up by Codice and Circuito; if several Table03 rows share that Codice, only the
            ' first one returned is used.
            query = "SELECT ID FROM Table03 WHERE Codice=@Codice AND Circuito=@Circuito"
            cmd = New MySqlCommand(query, myConnection)
            cmd.Parameters.AddWithValue("@Codice", IDDoc.ToString)
            cmd.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
            reader = cmd.ExecuteReader()
            reader.Read()
            Dim IDR = reader(0)
            reader.Close()
            query = "UPDATE Fatture SET ARTIVA=@ARTIVA WHERE ID=@ID AND Circuito=@Circuito"
            mycommand = New MySql.Data.MySqlClient.MySqlCommand(query, myConnection)
            mycommand.Parameters.AddWithValue("@ARTIVA", IDR.ToString)
            mycommand.Parameters.AddWithValue("@ID", IDDoc)
            mycommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
            mycommand.ExecuteScalar()
        End If

        ' Every insert becomes permanent only here; an error before this line means none of them
        ' are kept.
        tr.Commit()
        If myConnection.State = ConnectionState.Open Then
            myConnection.Close()
        End If
        Immediata = 0

SalvFattONLineErr:
        ' Zero on the success path, which also reaches this label, so the message and log entry
        ' appear only after an error.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends to Error.log in the startup folder. Fields are unpadded, so minute 5 is
            ' written as "5". Erl gives 0 unless the failing statement has a numeric line label.
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
        ' Runs on both paths; closing an already closed connection has no effect.
        myConnection.Close()

    End Sub
    ''' <summary>
    ''' Clears the lock flag for the current circuit. If the circuit has no TABBloccoFatture rows,
    ''' nothing is inserted or changed.
    ''' </summary>
    Private Sub SbloccaFattureOnline()
        Dim myConnection As New MySql.Data.MySqlClient.MySqlConnection("Data Source=" & Principale.TextBoxDominioFatture.Text & ";Database=" & Principale.TextBoxDataBaseFatture.Text & ";User=" & Principale.TextBoxUserFatture.Text & ";Password=" & Principale.TextBoxPassFatture.Text & ";Connect Timeout=30;")

        Try
            If myConnection.State = ConnectionState.Closed Then 'open connessionedb
                myConnection.Open()
            End If
            Dim query As String
            Dim cmd2 As MySqlCommand
            Dim reader As MySqlDataReader
            'controllo se esiste
            query = "SELECT count(*) FROM `TABBloccoFatture` WHERE `Circuito`=@Circuito "
            cmd2 = New MySqlCommand(query, myConnection)
            cmd2.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
            reader = cmd2.ExecuteReader()
            reader.Read()
            ' count(*) comes back as a 64-bit value and is narrowed to Integer here.
            Dim CountTua As Integer = reader(0)
            reader.Close()
            If CountTua > 0 Then
                ' Clears Blocco on every row for the circuit, not just on one.
                query = "UPDATE TABBloccoFatture SET Blocco='0' WHERE Circuito=@Circuito"
                Dim mycommand As MySql.Data.MySqlClient.MySqlCommand
                mycommand = New MySql.Data.MySqlClient.MySqlCommand(query, myConnection)
                mycommand.Parameters.AddWithValue("@Circuito", Principale.TextBoxCircuitoFatture.Text)
                mycommand.ExecuteScalar()
            End If
            If myConnection.State = ConnectionState.Open Then
                myConnection.Close()
            End If
        Catch ex As Exception
            ' Same message and log format as UpFatturaOnLine, used for any exception raised inside
            ' the Try.
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
            myConnection.Close()
        End Try

    End Sub

End Class
