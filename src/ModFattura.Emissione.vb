' Lets the user pick an existing invoice through cascading year, month and number lists for a
' chosen numbering series, then writes the edited invoice back to the Access database over one
' shared OleDb connection. Picking a year fills the month list, picking a month fills the number
' list, and picking a number loads the invoice and works out its row and page counts.
' emettifattura looks up the invoice ID first, and every later statement is keyed by that ID. It
' then rewrites the invoice record, its issuer header, its customer block, its line items, a
' Table01 value, some Table03 fields and an Operazioni log entry. Each database step opens
' objConnection only if it is closed and leaves it open for the next step.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Drawing.Printing
Partial Public Class ModFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The connection string is built once, when the form instance is created, from the database
    ''' path in Principale.TextBox5, so a later edit of that text box does not reach this
    ''' connection. Every query in this file runs over it.
    ''' </summary>
    Dim objConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Maps each ComboBox8 position to an Anagrafica ID, so CLIENTE(ComboBox8.SelectedIndex) is the
    ''' customer ID; it needs one entry per ComboBox8 item, in the same order.
    ''' </summary>
    Dim CLIENTE() As Integer
    ''' <summary>
    ''' Day written to Fatture.Giorno; emettifattura replaces it only when TextBox1 is non-empty,
    ''' otherwise the value already held (0 on a fresh form) is written.
    ''' </summary>
    Dim GIORNO As Integer
    ''' <summary>
    ''' Set by caricadatifattura from the grid's row count right after loading.
    ''' </summary>
    Dim NumeroRighe As Integer
    ''' <summary>
    ''' Page count at 20 grid rows per page, computed in caricadatifattura.
    ''' </summary>
    Dim NumPagine As Integer

    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Button6 As Button
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents CheckBox4 As CheckBox

    ''' <summary>
    ''' Saves the invoice identified by ComboBox7 (number), ComboBox1 (year) and ComboBox10
    ''' (numbering), in a fixed order of statements that all depend on the ID found first.
    ''' </summary>
    Private Sub emettifattura()
        Dim select_query As String
        Dim RagSoc, Nom, Cogn, Indirizzo, Civico, CAP, Citt, Stato, Prov, Piva, CF, Mail As String
        ' Every field starts empty, so if DatiFatture does not hold exactly one row the header is
        ' written with blanks.
        RagSoc = "" : Nom = "" : Cogn = "" : Indirizzo = "" : Civico = "" : CAP = "" : Citt = "" : Stato = "" : Prov = "" : Piva = "" : CF = "" : Mail = ""
        Dim SelectCmd As New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        SelectCmd.Connection = objConnection
        Dim myDate As Date = DateTime.Now.Date
        Dim giornoOggi As Integer = myDate.Day
        Dim mese As Integer = myDate.Month
        Dim anno As Integer = myDate.Year
        ' IPC flag: 1 when CheckBox4 is ticked, else 0; it is concatenated into the UPDATE as a
        ' bare number.
        Dim IVACAM As Integer = 0
        If CheckBox4.Checked Then
            IVACAM = 1
        End If
        ' Number, year and numbering together pick the invoice; the first match is read, and if
        ' none exists AddRD(0) throws because the reader has no row.
        select_query = "SELECT ID FROM Fatture WHERE Numero=? AND Anno=? AND Numerazione=?"
        Dim Add As New OleDb.OleDbCommand(select_query, objConnection)
        ' OleDb binds ? placeholders by position, not by name, so these three must be added in the
        ' order Numero, Anno, Numerazione.
        Add.Parameters.AddWithValue("?", ComboBox7.Text)
        Add.Parameters.AddWithValue("?", ComboBox1.Text)
        Add.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim AddRD As OleDb.OleDbDataReader = Add.ExecuteReader
        AddRD.Read()
        Dim IDFattura As Integer = AddRD(0)
        AddRD.Close()
        ' The text converts implicitly to Integer, so a non-numeric entry raises a conversion
        ' error here.
        If TextBox1.Text <> "" Then
            GIORNO = TextBox1.Text
        End If
        ' Positional binding: Numero←ComboBox7, Mese←ComboBox9, Anno←ComboBox1,
        ' Pagamento←ComboBox4, ST/SIN/SIM←TextBox15/16/17. Giorno and IPC are inlined, e.g. GIORNO
        ' 14 and IVACAM 1 give "Giorno=14" and "IPC=1".
        select_query = "UPDATE Fatture SET Numero=?,Giorno=" + GIORNO.ToString + ",Mese=?,Anno=?,Pagamento=?,ST=?,SIN=?,SIM=?,IPC=" + IVACAM.ToString + " WHERE ID=" + IDFattura.ToString + ""
        Dim CmdAggiornaFattura As New OleDb.OleDbCommand(select_query, objConnection)
        CmdAggiornaFattura.Parameters.AddWithValue("?", ComboBox7.Text)
        CmdAggiornaFattura.Parameters.AddWithValue("?", ComboBox9.Text)
        CmdAggiornaFattura.Parameters.AddWithValue("?", ComboBox1.Text)
        CmdAggiornaFattura.Parameters.AddWithValue("?", ComboBox4.Text)
        CmdAggiornaFattura.Parameters.AddWithValue("?", TextBox15.Text)
        CmdAggiornaFattura.Parameters.AddWithValue("?", TextBox16.Text)
        CmdAggiornaFattura.Parameters.AddWithValue("?", TextBox17.Text)
        CmdAggiornaFattura.ExecuteScalar()
        ' Issuer details are copied only when DatiFatture holds exactly one row; with zero or
        ' several rows they stay blank.
        select_query = "SELECT count(*) FROM DatiFatture"
        Dim CmdConta As New OleDb.OleDbCommand(select_query, objConnection)
        Dim RDConta As OleDb.OleDbDataReader = CmdConta.ExecuteReader
        RDConta.Read()
        Dim CONTA1 = RDConta(0)
        RDConta.Close()
        If CONTA1 = 1 Then
            select_query = "SELECT * FROM DatiFatture"
            Dim Cmd As New OleDb.OleDbCommand(select_query, objConnection)
            Dim RD As OleDb.OleDbDataReader = Cmd.ExecuteReader
            RD.Read()
            ' DatiFatture columns by position: 1 name, 2 street, 3 number, 4 CAP, 5 city, 6
            ' country, 7 VAT number, 8 tax code, 9 province, 10 the value later stored in Logo.
            Nom = RD(1).ToString
            Indirizzo = RD(2).ToString
            Civico = RD(3).ToString
            CAP = RD(4).ToString
            Citt = RD(5).ToString
            Stato = RD(6).ToString
            Piva = RD(7).ToString
            CF = RD(8).ToString
            Prov = RD(9).ToString
            Mail = RD(10).ToString
            ' Apostrophes are doubled because these values are concatenated into quoted SQL
            ' literals, e.g. Sant'Anna becomes 'Sant''Anna'.
            Nom = Nom.Replace("'", "''")
            Indirizzo = Indirizzo.Replace("'", "''")
            Civico = Civico.Replace("'", "''")
            CAP = CAP.Replace("'", "''")
            Citt = Citt.Replace("'", "''")
            Stato = Stato.Replace("'", "''")
            Piva = Piva.Replace("'", "''")
            CF = CF.Replace("'", "''")
            Prov = Prov.Replace("'", "''")
            Mail = Mail.Replace("'", "''")
            RD.Close()
        End If
        ' Overwrites the invoice's header row with the issuer data; Mail goes into the Logo column
        ' and Prov into Reg.
        select_query = "UPDATE IntestazioneFattura SET Nome='" + Nom + "',Via='" + Indirizzo + "',N='" + Civico + "',CAP='" + CAP + "',Citta='" + Citt + "',Stato='" + Stato + "',Piva='" + Piva + "',CF='" + CF + "',Reg='" + Prov + "',Logo='" + Mail + "' WHERE Fattura=" + IDFattura.ToString + ""
        Call New OleDb.OleDbCommand(select_query, objConnection).ExecuteScalar()

        ' Needs a customer chosen in ComboBox8, since SelectedIndex -1 is out of range for
        ' CLIENTE. This reader stays open until the end of the method.
        select_query = "SELECT count(*) FROM Anagrafica WHERE ID=" + CLIENTE(ComboBox8.SelectedIndex).ToString + ""
        Dim SelectRDControllo As OleDb.OleDbDataReader
        SelectRDControllo = New OleDb.OleDbCommand(select_query, objConnection).ExecuteReader
        SelectRDControllo.Read()
        ' VB's And evaluates both sides. Registry data is used only when the customer ID exists
        ' exactly once and CheckBox2 is ticked; otherwise the on-screen fields are saved.
        If SelectRDControllo(0) = 1 And CheckBox2.Checked Then
            select_query = "SELECT * FROM Anagrafica WHERE ID=" + CLIENTE(ComboBox8.SelectedIndex).ToString + ""
            Dim Add1 As New OleDb.OleDbCommand(select_query, objConnection)
            Dim AddRD1 As OleDb.OleDbDataReader = Add1.ExecuteReader
            AddRD1.Read()
            ' Anagrafica columns by position: 1 company name, 2 first name, 3 surname, 4 tax code,
            ' 7 city, 8 street, 9 number, 10 CAP, 11 country, 17 VAT number, 31 province.
            RagSoc = AddRD1(1).ToString
            Cogn = AddRD1(3).ToString
            Nom = AddRD1(2).ToString
            Indirizzo = AddRD1(8).ToString
            Civico = AddRD1(9).ToString
            CAP = AddRD1(10).ToString
            Citt = AddRD1(7).ToString
            Piva = AddRD1(17).ToString
            CF = AddRD1(4).ToString
            Prov = AddRD1(31).ToString
            Stato = AddRD1(11).ToString
            RagSoc = RagSoc.Replace("'", "''")
            Cogn = Cogn.Replace("'", "''")
            Nom = Nom.Replace("'", "''")
            Indirizzo = Indirizzo.Replace("'", "''")
            Civico = Civico.Replace("'", "''")
            CAP = CAP.Replace("'", "''")
            Citt = Citt.Replace("'", "''")
            Piva = Piva.Replace("'", "''")
            CF = CF.Replace("'", "''")
            Prov = Prov.Replace("'", "''")
            Stato = Stato.Replace("'", "''")
            AddRD1.Close()
            ' Intestazione stores "R" when RadioButton1 is checked and "CN" otherwise.
            Dim RadValue
            If RadioButton1.Checked Then
                RadValue = "R"
            Else
                RadValue = "CN"
            End If
            select_query = "UPDATE ClienteFattura SET RagSociale='" + RagSoc + "',Cognome='" + Cogn + "',Nome='" + Nom + "',Via='" + Indirizzo + "',N='" + Civico + "',CAP='" + CAP + "',Città='" + Citt + "',Piva='" + Piva + "',CF='" + CF + "',Stato='" + Stato + "',Provincia='" + Prov + "',Intestazione='" & RadValue & "' WHERE Fattura=" + IDFattura.ToString + ""
            Call New OleDb.OleDbCommand(select_query, objConnection).ExecuteScalar()
        Else
            MsgBox("La fattura sarà emessa con i dati visualizzati del destinatario.", MsgBoxStyle.Exclamation)
            ' Quotes are escaped inside the text boxes themselves so their text can be
            ' concatenated into the UPDATE below; the block after the UPDATE undoes it.
            ComboBox1.Text = ComboBox1.Text.Replace("'", "''")
            TextBox8.Text = TextBox8.Text.Replace("'", "''")
            TextBox3.Text = TextBox3.Text.Replace("'", "''")
            TextBox4.Text = TextBox4.Text.Replace("'", "''")
            TextBox5.Text = TextBox5.Text.Replace("'", "''")
            TextBox6.Text = TextBox6.Text.Replace("'", "''")
            TextBox7.Text = TextBox7.Text.Replace("'", "''")
            TextBox9.Text = TextBox9.Text.Replace("'", "''")
            TextBox20.Text = TextBox20.Text.Replace("'", "''")
            TextBox19.Text = TextBox19.Text.Replace("'", "''")
            TextBox21.Text = TextBox21.Text.Replace("'", "''")
            TextBox22.Text = TextBox22.Text.Replace("'", "''")
            TextBox18.Text = TextBox18.Text.Replace("'", "''")
            RagSoc = TextBox20.Text
            Cogn = TextBox19.Text
            Nom = TextBox21.Text
            Indirizzo = TextBox4.Text
            Civico = TextBox5.Text
            CAP = TextBox7.Text
            Citt = TextBox3.Text
            Piva = TextBox8.Text
            CF = TextBox9.Text
            Prov = TextBox22.Text
            Stato = TextBox18.Text
            Dim RadValue
            If RadioButton1.Checked Then
                RadValue = "R"
            Else
                RadValue = "CN"
            End If
            select_query = "UPDATE ClienteFattura SET RagSociale='" + RagSoc + "',Cognome='" + Cogn + "',Nome='" + Nom + "',Via='" + Indirizzo + "',N='" + Civico + "',CAP='" + CAP + "',Città='" + Citt + "',Piva='" + Piva + "',CF='" + CF + "',Stato='" + Stato + "',Provincia='" + Prov + "',Intestazione='" & RadValue & "' WHERE Fattura=" + IDFattura.ToString + ""
            Call New OleDb.OleDbCommand(select_query, objConnection).ExecuteScalar()
            ' Reverses the escaping so the form shows the original text again. The round trip is
            ' exact: L'Aquila → L''Aquila → L'Aquila, and an existing '' becomes '''' and then ''.
            ComboBox1.Text = ComboBox1.Text.Replace("''", "'")
            TextBox8.Text = TextBox8.Text.Replace("''", "'")
            TextBox3.Text = TextBox3.Text.Replace("''", "'")
            TextBox4.Text = TextBox4.Text.Replace("''", "'")
            TextBox5.Text = TextBox5.Text.Replace("''", "'")
            TextBox6.Text = TextBox6.Text.Replace("''", "'")
            TextBox7.Text = TextBox7.Text.Replace("''", "'")
            TextBox9.Text = TextBox9.Text.Replace("''", "'")
            TextBox20.Text = TextBox20.Text.Replace("''", "'")
            TextBox19.Text = TextBox19.Text.Replace("''", "'")
            TextBox21.Text = TextBox21.Text.Replace("''", "'")
            TextBox22.Text = TextBox22.Text.Replace("''", "'")
            TextBox18.Text = TextBox18.Text.Replace("''", "'")
        End If
        ' Line items are replaced wholesale: all saved rows of the invoice are deleted, then one
        ' row is inserted per grid row, so the grid alone defines the saved content.
        select_query = "DELETE FROM ContenutoFattura WHERE Fattura=" + IDFattura.ToString + ""
        Call New OleDb.OleDbCommand(select_query, objConnection).ExecuteScalar()
        ' Grid cells by index: 0 unit, 1 quantity, 2 row code, 3 description, 4 unit price, 6
        ' percentage, 7 code, 9 rate text.
        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim descrizione As String = DataGridView1.Rows(i).Cells(3).Value
            Dim UM As String = DataGridView1.Rows(i).Cells(0).Value
            Dim Q As String = DataGridView1.Rows(i).Cells(1).Value
            Dim CodiceRiga As String = DataGridView1.Rows(i).Cells(2).Value
            Dim PU As String = DataGridView1.Rows(i).Cells(4).Value
            Dim ALIVA As String = DataGridView1.Rows(i).Cells(9).Value
            Dim ScontoTesto As String = DataGridView1.Rows(i).Cells(6).Value
            Dim Codice As String = DataGridView1.Rows(i).Cells(7).Value
            Dim Codice1 As String = DataGridView1.Rows(i).Cells(2).Value
            ' descrizione and UM are called with .ToString, so a Nothing in the description or
            ' unit cell stops the save here; the other text cells fall back to "" through If(x,
            ' "").
            descrizione = descrizione.ToString
            ' Cell 6 holds the VAT rate as a percentage, and AliquotaIVA stores it as a fraction:
            ' 10 becomes 0.1.
            Dim SCO As Double = DataGridView1.Rows(i).Cells(6).Value / 100
            UM = UM.ToString
            ' Positional binding: AliquotaIVA←SCO, Sconto←cell 7, CODICE←cell 2, Prez3←cell 9; the
            ' invoice ID is inlined.
            select_query = "INSERT INTO ContenutoFattura (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Prez3) VALUES (" + IDFattura.ToString + ",?,?,?,?,?,?,?,?)"
            Dim CmdContenuto As New OleDb.OleDbCommand(select_query, objConnection)
            CmdContenuto.Parameters.AddWithValue("?", descrizione)
            CmdContenuto.Parameters.AddWithValue("?", UM)
            CmdContenuto.Parameters.AddWithValue("?", If(Q, ""))
            CmdContenuto.Parameters.AddWithValue("?", If(PU, ""))
            CmdContenuto.Parameters.AddWithValue("?", SCO.ToString)
            CmdContenuto.Parameters.AddWithValue("?", If(Codice, ""))
            CmdContenuto.Parameters.AddWithValue("?", If(Codice1, ""))
            CmdContenuto.Parameters.AddWithValue("?", If(ALIVA, ""))
            CmdContenuto.ExecuteScalar()
        Next
        ' Table01 holds one CampoA2 value per invoice, keyed by the ID as text in CampoA1. The
        ' count chooses between update and insert, so saving again does not add a second row.
        select_query = "SELECT count(CampoA2) FROM Table01 WHERE CampoA1='" + IDFattura.ToString + "'"
        Dim CommandoControlloPuntoC As New OleDb.OleDbCommand(select_query, objConnection)
        Dim DRControlloPuntoC As OleDb.OleDbDataReader = CommandoControlloPuntoC.ExecuteReader
        DRControlloPuntoC.Read()
        Dim Controllo As Integer = DRControlloPuntoC(0)
        DRControlloPuntoC.Close()
        If Controllo > 0 Then
            Dim PuntoSconto As String = TextBox23.Text
            PuntoSconto = PuntoSconto.Replace("'", "''")
            select_query = "UPDATE Table01 SET CampoA2='" + PuntoSconto + "' WHERE CampoA1='" + IDFattura.ToString + "'"
            Call New OleDb.OleDbCommand(select_query, objConnection).ExecuteScalar()
        Else
            Dim CampoA2 As String = TextBox23.Text
            CampoA2 = CampoA2.ToString.Replace("'", "''")
            select_query = "INSERT INTO Table01 (CampoA1,CampoA2) VALUES ('" + IDFattura.ToString + "','" + CampoA2 + "')"
            Call New OleDb.OleDbCommand(select_query, objConnection).ExecuteScalar()
        End If
        ' Table03 is only updated, never inserted, so an invoice without a Table03 row is left
        ' unchanged. When ComboBox6 is hidden, both fields are blanked.
        If ComboBox6.Visible Then
            Dim AreaAgricola As String = ""
            Dim SuperficieSpargimento As String = ""
            AreaAgricola = ComboBox6.Text.Replace("'", "''")
            SuperficieSpargimento = TextBox13.Text.Replace("'", "''")
            select_query = "UPDATE Table03 SET CampoA1='" + AreaAgricola + "', Note1='" + SuperficieSpargimento + "' WHERE CODICE='" + IDFattura.ToString + "'"
            Call New OleDb.OleDbCommand(select_query, objConnection).ExecuteScalar()
        Else
            Dim AreaAgricola As String = ""
            Dim SuperficieSpargimento As String = ""
            select_query = "UPDATE Table03 SET CampoA1='" + AreaAgricola + "', Note1='" + SuperficieSpargimento + "' WHERE CODICE='" + IDFattura.ToString + "'"
            Call New OleDb.OleDbCommand(select_query, objConnection).ExecuteScalar()
        End If
        ' Same open-if-closed guard as at the top, before the log insert.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim NomeOperatore As String = My.Forms.Principale.TextBox6.Text
        ' Date and time are inlined. Now.Date is formatted by the current culture, and minutes are
        ' not zero-padded, so 9:05 is stored as "9:5".
        select_query = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "',?,?);"
        Dim CmdOperazioni As New OleDb.OleDbCommand(select_query, objConnection)
        ' The log text combines the invoice number from ComboBox7 with the year from ComboBox1.
        CmdOperazioni.Parameters.AddWithValue("?", "Modificata la Fattura N°" + ComboBox7.Text + " del " + ComboBox1.Text)
        CmdOperazioni.Parameters.AddWithValue("?", NomeOperatore)
        CmdOperazioni.ExecuteScalar()
        ' The customer-count reader opened before the customer branch is closed only here, after
        ' every other statement.
        SelectRDControllo.Close()
        ' Error report as in the other procedures: a message box plus a line appended to Error.log
        ' in the startup folder with date, time, Err.Number, Err.Erl and Err.Description.
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + Chr(13) + Chr(10) + "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath() + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Lets through only digits, backspace (8) and comma (44), so amounts take a decimal comma; a
    ''' period or minus sign is dropped.
    ''' </summary>
    Private Sub TextBox15_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox15.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the "0,00" placeholder on click so typing starts from an empty field.
    ''' </summary>
    Private Sub TextBox15_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox15.MouseClick
        If TextBox15.Text = "0,00" Then
            TextBox15.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same digit, backspace and comma filter as TextBox15.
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
        If TextBox16.Text = "0,00" Then
            TextBox16.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Same digit, backspace and comma filter as TextBox15.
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
        If TextBox17.Text = "0,00" Then
            TextBox17.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Swallows every key, so the year can only be picked from the list.
    ''' </summary>
    Private Sub ComboBox1_KeyPress1(sender As Object, e As KeyPressEventArgs) Handles ComboBox1.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Year changed: refills the months, then disables and empties the number list before
    ''' cancellafattura, so no number from the previous year stays selectable.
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
    ''' Fills ComboBox9 with the distinct months that have invoices for the chosen year and
    ''' numbering. The count runs first so the loop reads exactly NUM rows.
    ''' </summary>
    Private Sub riempimesi()
        ' Any runtime error jumps to FINE, skipping the remaining steps, and is reported there.
        On Error GoTo FINE
        Dim SelectCmd As New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        SelectCmd.Connection = objConnection
        Dim select_query As String = "SELECT count(*) FROM (SELECT DISTINCT Mese FROM Fatture WHERE Anno=? AND Numerazione=?)"
        Dim ControllaNumeroFatture As New OleDb.OleDbCommand(select_query, objConnection)
        ControllaNumeroFatture.Parameters.AddWithValue("?", ComboBox1.Text)
        ControllaNumeroFatture.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim ControlloNumeroFattureRD As OleDb.OleDbDataReader = ControllaNumeroFatture.ExecuteReader
        ControlloNumeroFattureRD.Read()
        Dim NUM As Integer = ControlloNumeroFattureRD(0)
        ControlloNumeroFattureRD.Close()
        ' Items are cleared only after the count succeeds, so a failed count leaves the previous
        ' list in place.
        ComboBox9.Items.Clear()
        If NUM <> 0 Then
            select_query = "SELECT Mese FROM (SELECT DISTINCT Mese FROM Fatture WHERE Anno=? AND Numerazione=?)"
            Dim mese As New OleDb.OleDbCommand(select_query, objConnection)
            mese.Parameters.AddWithValue("?", ComboBox1.Text)
            mese.Parameters.AddWithValue("?", ComboBox10.Text)
            Dim meseRD As OleDb.OleDbDataReader = mese.ExecuteReader
            For ii = 0 To NUM - 1
                meseRD.Read()
                Me.ComboBox9.Items.Add(meseRD(0))
            Next
            meseRD.Close()
            ComboBox9.Text = "Selezionare"
            ComboBox9.Enabled = True
        Else
            ' With no months the list shows "Nessuna fattura" and is disabled.
            ComboBox9.Text = "Nessuna fattura"
            ComboBox9.Enabled = False
        End If
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + Chr(13) + Chr(10) + "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath() + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Fills ComboBox7 with the invoice numbers for the chosen year, month and numbering, using the
    ''' same count-then-read pattern as riempimesi.
    ''' </summary>
    Private Sub riempinumeri()
        On Error GoTo FINE
        Dim SelectCmd As New OleDb.OleDbCommand
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        SelectCmd.Connection = objConnection
        Dim select_query As String = "SELECT count(*) FROM Fatture WHERE Anno=? AND Mese=? AND Numerazione=?"
        Dim ControllaNumeroFatture As New OleDb.OleDbCommand(select_query, objConnection)
        ControllaNumeroFatture.Parameters.AddWithValue("?", ComboBox1.Text)
        ControllaNumeroFatture.Parameters.AddWithValue("?", ComboBox9.Text)
        ControllaNumeroFatture.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim ControlloNumeroFattureRD As OleDb.OleDbDataReader = ControllaNumeroFatture.ExecuteReader
        ControlloNumeroFattureRD.Read()
        Dim NUM As Integer = ControlloNumeroFattureRD(0)
        ControlloNumeroFattureRD.Close()
        ComboBox7.Items.Clear()
        If NUM <> 0 Then
            select_query = "SELECT Numero FROM Fatture WHERE Anno=? AND Mese=? AND Numerazione=?"
            Dim ListaFatture As New OleDb.OleDbCommand(select_query, objConnection)
            ListaFatture.Parameters.AddWithValue("?", ComboBox1.Text)
            ListaFatture.Parameters.AddWithValue("?", ComboBox9.Text)
            ListaFatture.Parameters.AddWithValue("?", ComboBox10.Text)
            Dim FattureRD As OleDb.OleDbDataReader = ListaFatture.ExecuteReader
            For ii = 0 To NUM - 1
                FattureRD.Read()
                Me.ComboBox7.Items.Add(FattureRD(0))
            Next
            FattureRD.Close()
            ' Setting SelectedIndex to 0 raises ComboBox7.SelectedIndexChanged, which loads the
            ' first invoice at once; with the month list disabled only the placeholder is shown.
            If ComboBox9.Enabled Then
                Me.ComboBox7.SelectedIndex = 0
            Else
                Me.ComboBox7.Text = "Selezionare"
            End If
            Me.ComboBox7.Enabled = True
        Else
            ' With no invoices the number list shows "Nessuna fattura" and is disabled.
            Me.ComboBox7.Text = "Nessuna fattura"
            Me.ComboBox7.Enabled = False
        End If
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" + Err.Number.ToString + " in Form " + Me.Name.ToString + Chr(13) + Chr(10) + "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath() + "\Error.log", DateTime.Now.Day.ToString + "/" + DateTime.Now.Month.ToString + "/" + DateTime.Now.Year.ToString + " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " + Me.Name.ToString + " - Descrizione Tecnica: " + Err.Description + vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Swallows every key, so the month can only be picked from the list.
    ''' </summary>
    Private Sub ComboBox9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox9.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Month changed: cancellafattura runs when a number list was active, and only a real month,
    ''' not the "Selezionare" placeholder, refills the numbers.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        If ComboBox7.Enabled Then
            cancellafattura()
        End If
        If ComboBox9.Text <> "Selezionare" Then
            ComboBox7.Enabled = True
            cancellafattura()
            riempinumeri()
        End If
    End Sub

    ''' <summary>
    ''' Swallows every key, so the number can only be picked from the list.
    ''' </summary>
    Private Sub ComboBox7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox7.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Loads the picked invoice, then enables customer selection, then runs controlloradiobutton.
    ''' </summary>
    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        caricadatifattura()
        ComboBox8.Enabled = True
        controlloradiobutton()
    End Sub
    ''' <summary>
    ''' riempifattura must run first, because the row and page counts are read from the grid it
    ''' fills.
    ''' </summary>
    Private Sub caricadatifattura()
        riempifattura()
        NumeroRighe = DataGridView1.RowCount
        ' Int(1 + rows/20 - 0.01): 20 rows → 1.99 → 1 page, 21 rows → 2.04 → 2 pages, 0 rows →
        ' 0.99 → 0 pages.
        NumPagine = CInt(Int(1 + (DataGridView1.RowCount / 20 - 0.01)))
        Button6.Enabled = True
    End Sub

End Class
