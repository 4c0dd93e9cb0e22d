' Edits an existing order in the Ordinazioni tables. The order is picked through a cascade of
' combo boxes: year, then month, then number. Choosing a year in ComboBox1 runs riempimesi to fill
' ComboBox9. Choosing a month runs riempinumeri to fill ComboBox7. Choosing a number loads the
' order through caricadatifattura. emettifattura finds the order ID from number and year, then
' rewrites the header, sender, recipient, line rows and Table01 entry from the form, and appends
' an Operazioni log row. Every method shares the objConnection field: each opens it if it is
' closed, and none closes it.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class RevOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the supplier IDs looked up by ComboBox8.SelectedIndex when reading Fornitori.
    ''' </summary>
    Dim CLIENTE() As Integer
    ''' <summary>
    ''' Day written to Ordinazioni.Giorno; emettifattura replaces it only when TextBox1 has text,
    ''' otherwise the value already held is written back.
    ''' </summary>
    Dim GIORNO As Integer
    ''' <summary>
    ''' Set by caricadatifattura to the grid's row count; emettifattura declares a local of the same
    ''' name, so its DatiOrdinazione count does not change this field.
    ''' </summary>
    Dim NumeroRighe As Integer
    ''' <summary>
    ''' Number of 20-row pages for the loaded order, computed in caricadatifattura.
    ''' </summary>
    Dim NumPagine As Integer

    Friend WithEvents TextBox6 As TextBox
    ''' <summary>
    ''' Year selector; typing is blocked by its KeyPress handler, so only listed years can be
    ''' chosen.
    ''' </summary>
    Friend WithEvents ComboBox1 As ComboBox
    ''' <summary>
    ''' When checked, emettifattura stores "SI" in Ordinazioni.Confermato, otherwise "NO".
    ''' </summary>
    Friend WithEvents CheckBox4 As CheckBox
    ''' <summary>
    ''' Optional day override: when not empty, its text becomes GIORNO before the Ordinazioni
    ''' update.
    ''' </summary>
    Friend WithEvents TextBox1 As TextBox
    ''' <summary>
    ''' When checked and the selected supplier exists in Fornitori, the recipient data is copied
    ''' from that table instead of from the on-screen fields.
    ''' </summary>
    Friend WithEvents CheckBox5 As CheckBox

    ''' <summary>
    ''' The order ID (FATTURA2) must be resolved first, because every later UPDATE, DELETE and
    ''' INSERT is keyed on it. The steps then go header, sender, recipient, lines, Table01, log.
    ''' </summary>
    Private Sub emettifattura()
        'in caso di modifiche sicurarsi che siano riportate anche in "modificafattura"

        Dim RAGSOCIALE As String = ""
        Dim COGNOME As String = ""
        Dim NOME As String = ""
        Dim VIA As String = ""
        Dim N As String = ""
        Dim CAP As String = ""
        Dim PIVA As String = ""
        Dim CF As String = ""
        Dim REGIONE As String = ""
        Dim STATO As String = ""
        Dim PROVINCIA As String = ""
        Dim LOGO As String = ""

        Dim CITTA As String = ""

        Dim objCmd As New OleDbCommand
        ' The connection is left open at the end so later calls on this form reuse it.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCmd.Connection = objConnection

        Dim vSQL As String
        'ACQUISISCE IL NUMERO DI FATTURA
        Dim OGGI As Date = Date.Now.Date
        'distribuisce in variabili DATA della Fattura
        Dim giorno2 As Integer = OGGI.Day
        Dim mese2 As Integer = OGGI.Month
        Dim anno2 As Integer = OGGI.Year

        Dim CONFERMA As String = "NO"
        ' Confermato is stored as the text "SI" or "NO", not as a boolean.
        If CheckBox4.Checked Then CONFERMA = "SI"


        Dim FATTURA2 As Integer
        ' Numero and Anno come straight from the combo text; if no order matches, Read returns
        ' False and reading Item(0) raises an error.
        vSQL = "SELECT ID FROM Ordinazioni WHERE Numero=? AND Anno=?"
        Dim objCmd22 As New OleDbCommand(vSQL, objConnection) ' crea la riga sopra
        objCmd22.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        objCmd22.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        Dim objReader22 As OleDbDataReader = objCmd22.ExecuteReader
        objReader22.Read()
        FATTURA2 = objReader22.Item(0)
        objReader22.Close()

        ' Implicit text-to-Integer conversion: "7" gives 7, while non-numeric text raises a
        ' conversion error.
        If TextBox1.Text <> "" Then GIORNO = TextBox1.Text
        'quando esiste già la fattura
        vSQL = "UPDATE Ordinazioni SET Numero=?,Giorno=?,Mese=?,Anno=?,Pagamento=?,ST=?,SIN=?,SIM=?,Validita=?,Confermato=? WHERE ID=?"
        ' The adapter only serves as a holder for its SelectCommand; ExecuteScalar runs the UPDATE
        ' and its return value is discarded.
        Dim objCmd3 As New OleDbDataAdapter(vSQL, objConnection)
        objCmd3.SelectCommand.Parameters.AddWithValue("@Numero", ComboBox7.Text)
        objCmd3.SelectCommand.Parameters.AddWithValue("@Giorno", GIORNO)
        objCmd3.SelectCommand.Parameters.AddWithValue("@Mese", ComboBox9.Text)
        objCmd3.SelectCommand.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        objCmd3.SelectCommand.Parameters.AddWithValue("@Pagamento", ComboBox4.Text)
        objCmd3.SelectCommand.Parameters.AddWithValue("@ST", TextBox15.Text)
        objCmd3.SelectCommand.Parameters.AddWithValue("@SIN", TextBox16.Text)
        objCmd3.SelectCommand.Parameters.AddWithValue("@SIM", TextBox17.Text)
        objCmd3.SelectCommand.Parameters.AddWithValue("@Validita", TextBox23.Text)
        objCmd3.SelectCommand.Parameters.AddWithValue("@Confermato", CONFERMA)
        objCmd3.SelectCommand.Parameters.AddWithValue("@ID", FATTURA2)
        objCmd3.SelectCommand.ExecuteScalar()

        'EMISSIONE FATTURA
        'FINORA SI PRODUCE SOLO LA FATTURA DELLA 'SOCIETA'

        'inserisce dati della tabella interm IF PIU TARDI
        vSQL = "SELECT count(*) FROM DatiOrdinazione"
        Dim objCmd55 As New OleDbCommand(vSQL, objConnection)
        Dim objReader55 As OleDbDataReader = objCmd55.ExecuteReader
        objReader55.Read()
        Dim NumeroRighe As Object = objReader55.Item(0)
        objReader55.Close()

        ' With zero or several rows (e.g. a count of 2), every sender field stays "" and the
        ' UPDATE below blanks the stored sender header.
        If NumeroRighe = 1 Then
            vSQL = "SELECT * FROM DatiOrdinazione"
            Dim objCmd5 As New OleDbCommand(vSQL, objConnection)
            Dim objReader5 As OleDbDataReader = objCmd5.ExecuteReader
            objReader5.Read()
            ' Columns are read by position 1 to 10, skipping column 0, so reordering
            ' DatiOrdinazione columns changes what lands in each field.
            NOME = objReader5.Item(1).ToString
            VIA = objReader5.Item(2).ToString
            N = objReader5.Item(3).ToString
            CAP = objReader5.Item(4).ToString
            CITTA = objReader5.Item(5).ToString
            STATO = objReader5.Item(6).ToString
            PIVA = objReader5.Item(7).ToString
            CF = objReader5.Item(8).ToString
            REGIONE = objReader5.Item(9).ToString
            LOGO = objReader5.Item(10).ToString
            objReader5.Close()
        End If

        ' Writes the sender block against the same Fattura ID, whether it was just read or left
        ' empty.
        vSQL = "UPDATE IntestazioneOrdinazione SET Nome=?,Via=?,N=?,CAP=?,Citta=?,Stato=?,Piva=?,CF=?,Reg=?,Logo=? WHERE Fattura=?" 'inserisce i dati Mittente
        Dim objCmd77 As New OleDbDataAdapter(vSQL, objConnection)
        objCmd77.SelectCommand.Parameters.AddWithValue("@Nome", NOME)
        objCmd77.SelectCommand.Parameters.AddWithValue("@Via", VIA)
        objCmd77.SelectCommand.Parameters.AddWithValue("@N", N)
        objCmd77.SelectCommand.Parameters.AddWithValue("@CAP", CAP)
        objCmd77.SelectCommand.Parameters.AddWithValue("@Citta", CITTA)
        objCmd77.SelectCommand.Parameters.AddWithValue("@Stato", STATO)
        objCmd77.SelectCommand.Parameters.AddWithValue("@Piva", PIVA)
        objCmd77.SelectCommand.Parameters.AddWithValue("@CF", CF)
        objCmd77.SelectCommand.Parameters.AddWithValue("@Reg", REGIONE)
        objCmd77.SelectCommand.Parameters.AddWithValue("@Logo", LOGO)
        objCmd77.SelectCommand.Parameters.AddWithValue("@Fattura", FATTURA2)
        objCmd77.SelectCommand.ExecuteScalar()

        'controlla se il cliente è nella tabella clienti
        vSQL = "SELECT count(*) FROM Fornitori WHERE ID=" & CLIENTE(ComboBox8.SelectedIndex) & ""
        Dim objCmd6 As New OleDbCommand(vSQL, objConnection)
        Dim objReader6 As OleDbDataReader = objCmd6.ExecuteReader
        objReader6.Read()
        Dim ESISTECLIENTE As Object = objReader6.Item(0)
        objReader6.Close()
        'se il cliente è nella tabella Clienti...altrimenti niente!
        If ESISTECLIENTE = 1 And CheckBox5.Checked = True Then
            vSQL = "SELECT * FROM Fornitori WHERE ID=" & CLIENTE(ComboBox8.SelectedIndex) & ""
            Dim objCmd4 As New OleDbCommand(vSQL, objConnection)
            Dim objReader4 As OleDbDataReader = objCmd4.ExecuteReader
            objReader4.Read()
            ' Fornitori is read by column position and not in order (e.g. 7 for city, 17 for VAT
            ' number, 31 for province), so these ordinals must follow that table's layout.
            RAGSOCIALE = objReader4.Item(1).ToString
            COGNOME = objReader4.Item(2).ToString ' cognome
            NOME = objReader4.Item(3).ToString
            VIA = objReader4.Item(8).ToString
            N = objReader4.Item(9).ToString
            CAP = objReader4.Item(10).ToString
            CITTA = objReader4.Item(7).ToString

            PIVA = objReader4.Item(17).ToString
            CF = objReader4.Item(4).ToString
            PROVINCIA = objReader4.Item(31).ToString
            STATO = objReader4.Item(11).ToString
            objReader4.Close()


            'AGGIORNA Cliente. Set Ragsociale approva inserimento numerico iva
            Dim Op As Object = ""
            ' Intestazione stores "R" when RadioButton1 is checked and "CN" otherwise.
            If RadioButton1.Checked = True Then
                Op = "R"
            Else
                Op = "CN"
            End If
            vSQL = "UPDATE ClienteOrdinazione SET RagSociale=?,Cognome=?,Nome=?,Via=?,N=?,CAP=?,Città=?,Piva=?,CF=?,Stato=?,Provincia=?,Intestazione=? WHERE Fattura=?" 'modifica i dati del cliente
            Dim objCmd7 As New OleDbDataAdapter(vSQL, objConnection)
            objCmd7.SelectCommand.Parameters.AddWithValue("@RagSociale", RAGSOCIALE)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Cognome", COGNOME)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Nome", NOME)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Via", VIA)
            objCmd7.SelectCommand.Parameters.AddWithValue("@N", N)
            objCmd7.SelectCommand.Parameters.AddWithValue("@CAP", CAP)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Citta", CITTA)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Piva", PIVA)
            objCmd7.SelectCommand.Parameters.AddWithValue("@CF", CF)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Stato", STATO)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Provincia", PROVINCIA)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Intestazione", Op)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Fattura", FATTURA2)
            objCmd7.SelectCommand.ExecuteScalar()

        Else
            ' Warns the user that the recipient shown in the text boxes, not Fornitori data, will
            ' be saved.
            MsgBox("L'Ordinazione sarà emessa con i dati visualizzati del destinatario.", vbExclamation)

            ' Same fields as the Fornitori branch, taken from the form so both branches feed an
            ' identical UPDATE.
            RAGSOCIALE = TextBox20.Text
            COGNOME = TextBox19.Text
            NOME = TextBox21.Text
            VIA = TextBox4.Text
            N = TextBox5.Text
            CAP = TextBox7.Text
            CITTA = TextBox3.Text
            PIVA = TextBox8.Text
            CF = TextBox9.Text
            PROVINCIA = TextBox22.Text
            STATO = TextBox18.Text
            'aggiorna ClienteOrdinazione dato che non c'è nella tabella Clienti

            'AGGIORNA Cliente. Set Ragsociale approva inserimento numerico iva
            Dim Op As Object = ""
            If RadioButton1.Checked = True Then
                Op = "R"
            Else
                Op = "CN"
            End If

            vSQL = "UPDATE ClienteOrdinazione SET RagSociale=?,Cognome=?,Nome=?,Via=?,N=?,CAP=?,Città=?,Piva=?,CF=?,Stato=?,Provincia=?,Intestazione=? WHERE Fattura=?" 'modifica i dati del cliente
            Dim objCmd7 As New OleDbDataAdapter(vSQL, objConnection)
            objCmd7.SelectCommand.Parameters.AddWithValue("@RagSociale", RAGSOCIALE)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Cognome", COGNOME)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Nome", NOME)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Via", VIA)
            objCmd7.SelectCommand.Parameters.AddWithValue("@N", N)
            objCmd7.SelectCommand.Parameters.AddWithValue("@CAP", CAP)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Citta", CITTA)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Piva", PIVA)
            objCmd7.SelectCommand.Parameters.AddWithValue("@CF", CF)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Stato", STATO)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Provincia", PROVINCIA)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Intestazione", Op)
            objCmd7.SelectCommand.Parameters.AddWithValue("@Fattura", FATTURA2)
            objCmd7.SelectCommand.ExecuteScalar()

        End If

        'CREA LA FATTURA

        'svuota la tabella contenuto ordinazione
        vSQL = "DELETE FROM ContenutoOrdinazione WHERE Fattura=?"
        Dim objCmd7b As New OleDbDataAdapter(vSQL, objConnection)
        objCmd7b.SelectCommand.Parameters.AddWithValue("@Fattura", FATTURA2)
        objCmd7b.SelectCommand.ExecuteScalar()

        For AKSI As Integer = 0 To DataGridView1.RowCount - 1
            ' Grid cells are mapped into table columns as bound below: cell 3 goes to Descrizione,
            ' cell 0 to Un, cell 1 to Quantità, cell 4 to PrezzoUni, cell 2 to CODICE and cell 9
            ' to Prez3.
            Dim CODART As String = DataGridView1.Rows(AKSI).Cells(3).Value
            Dim DESCRIZIONE As String = DataGridView1.Rows(AKSI).Cells(0).Value
            Dim MISURA As String = DataGridView1.Rows(AKSI).Cells(1).Value
            Dim QTA As String = DataGridView1.Rows(AKSI).Cells(2).Value
            Dim DIS As String = DataGridView1.Rows(AKSI).Cells(4).Value
            Dim PREZZO2 As String = DataGridView1.Rows(AKSI).Cells(9).Value
            Dim ALIQUOTA As String = DataGridView1.Rows(AKSI).Cells(6).Value
            Dim SCONTO As String = DataGridView1.Rows(AKSI).Cells(7).Value
            Dim PREZZOCORRETTO As String = DataGridView1.Rows(AKSI).Cells(2).Value
            ' The rate in cell 6 is turned into a fraction: 22 becomes 0.22. CStr then formats it
            ' with the current culture, e.g. "0,22" where comma is the decimal separator.
            Dim IVAA As Double = DataGridView1.Rows(AKSI).Cells(6).Value / 100

            vSQL = "INSERT INTO ContenutoOrdinazione (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Prez3) VALUES (?,?,?,?,?,?,?,?,?)"

            Dim objCmd7a As New OleDbDataAdapter(vSQL, objConnection)
            objCmd7a.SelectCommand.Parameters.AddWithValue("@Fattura", FATTURA2)
            objCmd7a.SelectCommand.Parameters.AddWithValue("@Descrizione", CODART)
            objCmd7a.SelectCommand.Parameters.AddWithValue("@Un", DESCRIZIONE)
            ' If(x, "") turns an empty (Nothing) cell into an empty string, so no parameter is
            ' bound as null.
            objCmd7a.SelectCommand.Parameters.AddWithValue("@Quantita", If(MISURA, ""))
            objCmd7a.SelectCommand.Parameters.AddWithValue("@PrezzoUni", If(DIS, ""))
            objCmd7a.SelectCommand.Parameters.AddWithValue("@AliquotaIVA", CStr(IVAA))
            objCmd7a.SelectCommand.Parameters.AddWithValue("@Sconto", If(SCONTO, ""))
            objCmd7a.SelectCommand.Parameters.AddWithValue("@CODICE", If(PREZZOCORRETTO, ""))
            objCmd7a.SelectCommand.Parameters.AddWithValue("@Prez3", If(PREZZO2, ""))
            objCmd7a.SelectCommand.ExecuteScalar()

        Next

        ' Table01 links an order ID, stored as text in CampoA3, to the validity text in CampoA4.
        ' The count picks between UPDATE and INSERT, so an existing row is updated rather than
        ' duplicated.
        vSQL = "SELECT count(CampoA4) FROM Table01 WHERE CampoA3=?"
        Dim objCmd8 As New OleDbCommand(vSQL, objConnection)
        objCmd8.Parameters.AddWithValue("@CampoA3", FATTURA2.ToString)
        Dim objReader8 As OleDbDataReader = objCmd8.ExecuteReader
        objReader8.Read()
        Dim EXIST1 As Integer = objReader8.Item(0)
        objReader8.Close()
        If EXIST1 > 0 Then
            ' The same TextBox23 text also went into Ordinazioni.Validita above.
            Dim XX As String = TextBox23.Text

            vSQL = "UPDATE Table01 SET CampoA4=? WHERE CampoA3=?"

            Dim objCmd111 As New OleDbDataAdapter(vSQL, objConnection)
            objCmd111.SelectCommand.Parameters.AddWithValue("@CampoA4", XX)
            objCmd111.SelectCommand.Parameters.AddWithValue("@CampoA3", FATTURA2.ToString)
            objCmd111.SelectCommand.ExecuteScalar()
        Else

            Dim XX As String = TextBox23.Text
            vSQL = "INSERT INTO Table01 (CampoA3,CampoA4) VALUES (?,?)"

            Dim objCmd1111 As New OleDbDataAdapter(vSQL, objConnection)
            objCmd1111.SelectCommand.Parameters.AddWithValue("@CampoA3", FATTURA2.ToString)
            objCmd1111.SelectCommand.Parameters.AddWithValue("@CampoA4", XX)
            objCmd1111.SelectCommand.ExecuteScalar()
        End If

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' The user recorded in the log is read from TextBox6 on the Principale form.
        Dim U As String = My.Forms.Principale.TextBox6.Text
        vSQL = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        'REGISTRO
        Dim objCmd66 As New OleDbDataAdapter(vSQL, objConnection)
        ' Data uses the culture's date string, and Ora is not zero-padded: 9:05 is stored as
        ' "9:5".
        objCmd66.SelectCommand.Parameters.AddWithValue("@Data", CStr(Now.Date))
        objCmd66.SelectCommand.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
        objCmd66.SelectCommand.Parameters.AddWithValue("@Testo", "Modificata l'Ordinazione N°" & ComboBox7.Text & " del " & ComboBox1.Text)
        objCmd66.SelectCommand.Parameters.AddWithValue("@Utente", U)
        objCmd66.SelectCommand.ExecuteScalar()


        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf &
        "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends one line per error, with day/month/year, hour:minute, error number, Erl and
            ' description, to Error.log in the startup folder.
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Accepts digits (IsNumeric on the character), backspace (code 8) and comma (code 44); a
    ''' period, minus sign or letter is swallowed by setting Handled.
    ''' </summary>
    Private Sub TextBox15_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox15.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox15_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox15.MouseClick
        ' Clears the "0,00" placeholder on click so the user starts typing into an empty box; any
        ' other value is kept.
        If TextBox15.Text = "0,00" Then TextBox15.Text = ""
    End Sub

    ''' <summary>
    ''' Same filter as TextBox15: digits, backspace and comma only.
    ''' </summary>
    Private Sub TextBox16_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox16.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same placeholder clearing as TextBox15.
    ''' </summary>
    Private Sub TextBox16_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox16.MouseClick
        If TextBox16.Text = "0,00" Then TextBox16.Text = ""
    End Sub

    ''' <summary>
    ''' Same filter as TextBox15: digits, backspace and comma only.
    ''' </summary>
    Private Sub TextBox17_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox17.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same placeholder clearing as TextBox15.
    ''' </summary>
    Private Sub TextBox17_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox17.MouseClick
        If TextBox17.Text = "0,00" Then TextBox17.Text = ""
    End Sub

    ''' <summary>
    ''' Blocks typing so the year can only come from the list.
    ''' </summary>
    Private Sub ComboBox1_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Any real year resets the cascade: the months are refilled, the number box is emptied and
    ''' disabled, and the loaded order is cleared. The "Selezionare" prompt does nothing.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text <> "Selezionare" Then
            ComboBox9.Enabled = True
            riempimesi()
            ComboBox7.Enabled = False
            ComboBox7.Text = ""

            cancellafattura()

        End If
    End Sub

    ''' <summary>
    ''' Counts the distinct months first and then reads exactly that many rows from a second query,
    ''' so the count bounds the fill loop.
    ''' </summary>
    Private Sub riempimesi()
        On Error GoTo ErrorHandler
        Dim objCmd As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCmd.Connection = objConnection

        Dim vSQL As String

        ' Access SQL has no COUNT(DISTINCT ...), so the distinct months are counted through a
        ' derived table.
        vSQL = "SELECT count(*) FROM (SELECT DISTINCT Mese FROM Ordinazioni WHERE Anno=?)"
        Dim objCmd3 As New OleDbCommand(vSQL, objConnection)
        objCmd3.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        Dim objReader3 As OleDbDataReader = objCmd3.ExecuteReader
        objReader3.Read()
        Dim NUME As Integer = objReader3.Item(0)
        objReader3.Close()
        ' The list is cleared before filling; with no orders for the year it shows "Nessuna
        ' ordinazione" and is disabled.
        ComboBox9.Items.Clear()
        If NUME <> 0 Then


            vSQL = "SELECT Mese FROM (SELECT DISTINCT Mese FROM Ordinazioni WHERE Anno=?)"
            Dim objCmd1 As New OleDbCommand(vSQL, objConnection)
            objCmd1.Parameters.AddWithValue("@Anno", ComboBox1.Text)
            Dim objReader1 As OleDbDataReader = objCmd1.ExecuteReader

            ' Read's result is not checked; the loop relies on both queries returning the same
            ' number of months.
            For i As Integer = 0 To NUME - 1

                objReader1.Read()
                ComboBox9.Items.Add(objReader1.Item(0))
            Next
            objReader1.Close()
            ComboBox9.Text = "Selezionare"
            ComboBox9.Enabled = True
        Else
            ComboBox9.Text = "Nessuna ordinazione"
            ComboBox9.Enabled = False
        End If
' The label is reached both after normal completion and after an error; Err.Number is 0 in the
' first case, so the message and log run only after a failure.
ErrorHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf &
        "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
    End Sub

    ''' <summary>
    ''' Fills ComboBox7 with the order numbers for the chosen year and month, using the same
    ''' count-then-read pattern as riempimesi.
    ''' </summary>
    Private Sub riempinumeri()
        On Error GoTo ErrorHandler
        Dim objCmd As New OleDbCommand
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCmd.Connection = objConnection

        Dim vSQL As String

        vSQL = "SELECT count(*) FROM Ordinazioni WHERE Anno=? AND Mese=?"
        Dim objCmd3 As New OleDbCommand(vSQL, objConnection)
        objCmd3.Parameters.AddWithValue("@Anno", ComboBox1.Text)
        objCmd3.Parameters.AddWithValue("@Mese", ComboBox9.Text)
        Dim objReader3 As OleDbDataReader = objCmd3.ExecuteReader
        objReader3.Read()
        Dim NUME As Integer = objReader3.Item(0)
        objReader3.Close()
        ComboBox7.Items.Clear()
        If NUME <> 0 Then
            vSQL = "SELECT Numero FROM Ordinazioni WHERE Anno=? AND Mese=?"
            Dim objCmd1 As New OleDbCommand(vSQL, objConnection)
            objCmd1.Parameters.AddWithValue("@Anno", ComboBox1.Text)
            objCmd1.Parameters.AddWithValue("@Mese", ComboBox9.Text)
            Dim objReader1 As OleDbDataReader = objCmd1.ExecuteReader
            For i As Integer = 0 To NUME - 1
                objReader1.Read()
                ComboBox7.Items.Add(objReader1.Item(0))
            Next
            objReader1.Close()

            ' Setting SelectedIndex to 0 raises ComboBox7_SelectedIndexChanged, so the first order
            ' of the month is loaded at once.
            If ComboBox9.Enabled = True Then
                ComboBox7.SelectedIndex = 0
            Else
                ComboBox7.Text = "Selezionare"
            End If
            ComboBox7.Enabled = True
        Else
            ComboBox7.Text = "Nessuna ordinazione"
            ComboBox7.Enabled = False
        End If
ErrorHandler:
        ' Same error report and log line as in riempimesi.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf &
        "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
    End Sub

    Private Sub ComboBox9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox9.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A month change clears the displayed order when a number was active, and again when a real
    ''' month is chosen, before the numbers are refilled.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox7.Enabled = True Then
            cancellafattura()
        End If

        If ComboBox9.Text <> "Selezionare" Then
            ComboBox7.Enabled = True
            cancellafattura()
            riempinumeri()
        End If

    End Sub

    ''' <summary>
    ''' Blocks typing so only listed order numbers can be chosen.
    ''' </summary>
    Private Sub ComboBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox7.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Loading an order also enables the supplier combo box and runs controlloradiobutton
    ''' afterwards.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        caricadatifattura()
        ComboBox8.Enabled = True
        controlloradiobutton()
    End Sub
    Private Sub caricadatifattura()
        riempifattura()
        NumeroRighe = DataGridView1.RowCount
        ' Pages hold 20 rows; subtracting 0.01 keeps exact multiples from adding a page. For
        ' example, 40 rows gives Int(2.99) = 2, 41 rows gives Int(3.04) = 3, and 0 rows gives 0.
        NumPagine = Int(1 + (DataGridView1.RowCount / 20 - 0.01))
        Button6.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the four VAT rates of order IDF with a "%" suffix in column 1 of DataGridView2 rows 0
    ''' to 3, and passes them to riempiiva. Any failure, including no matching row, falls back to
    ''' FIVA1 to FIVA4.
    ''' </summary>
    Private Sub RiempicomboIVA(IDF As Integer)

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim objReader As OleDbDataReader = Nothing
        Try
            ' IDF is an Integer concatenated into the SQL text.
            Dim vSQL As Object = "SELECT iva1,iva2,iva3,iva4 FROM IvaOrdinazioni WHERE IDfattura=" & IDF & ""
            Dim objCmd As New OleDbCommand(vSQL, objConnection) ' crea la riga sopra
            objReader = objCmd.ExecuteReader
            ' With no row, Read returns False and the Item access below throws, which sends
            ' control to the fallback in Catch.
            objReader.Read()
            DataGridView2.Rows(0).Cells(1).Value = objReader.Item(0) & "%"
            DataGridView2.Rows(1).Cells(1).Value = objReader.Item(1) & "%"
            DataGridView2.Rows(2).Cells(1).Value = objReader.Item(2) & "%"
            DataGridView2.Rows(3).Cells(1).Value = objReader.Item(3) & "%"
            riempiiva(objReader.Item(0), objReader.Item(1), objReader.Item(2), objReader.Item(3))
            objReader.Close()

        Catch ex As Exception
            ' The reader is closed before falling back, because an open DataReader blocks other
            ' commands on the shared connection.
            If objReader IsNot Nothing Then objReader.Close()
            DataGridView2.Rows(0).Cells(1).Value = FIVA1 & "%"
            DataGridView2.Rows(1).Cells(1).Value = FIVA2 & "%"
            DataGridView2.Rows(2).Cells(1).Value = FIVA3 & "%"
            DataGridView2.Rows(3).Cells(1).Value = FIVA4 & "%"
            riempiiva(FIVA1, FIVA2, FIVA3, FIVA4)
        End Try
    End Sub

End Class
