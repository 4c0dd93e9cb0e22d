Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.IO
Partial Public Class CaricoMerceConFattura
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the entry controls back into the grid's current row and recomputes that row's line
    ''' total in cell 8. Cell 0 is the unit, 1 the quantity, 2 the ComboBox5 value, 3 the
    ''' description, 6 the VAT rate and 7 the discount. Any runtime error jumps to ErrorHandler,
    ''' which shows a message and appends a line to Error.log, leaving the cells already written in
    ''' place.
    ''' </summary>
    Private Sub modificariga()
        On Error GoTo ErrorHandler
        Dim FirstDec As String
        ' The suffix depends on the comma count of the typed price. With exactly one comma the
        ' text already has decimals, so nothing is added; with none, a rounded 12 becomes "12" &
        ' ",00" = "12,00".
        If UBound(Split(TextBox29.Text, ",")) = 1 Then
            FirstDec = ""
        Else

            FirstDec = ",00"
        End If

        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(0).Value = ComboBox7.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value = TextBox31.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(2).Value = ComboBox5.Text
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(3).Value = TextBox30.Text
        Dim np As Double
        ' TryParse leaves np at 0 when the text can't be parsed, so an unreadable price writes 0
        ' to cells 4 and 9 instead of raising an error.
        Double.TryParse(TextBox29.Text, np)

        ' Cell 4 is the two-decimal copy of the price and cell 9 keeps its three decimals.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value = Math.Round(np, 2, MidpointRounding.AwayFromZero).ToString() & FirstDec

        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value = Math.Round(np, 3, MidpointRounding.AwayFromZero).ToString() & FirstDec
        ' A VAT choice of "0" stores the number 0 in cell 6 and sets ARTIVA to 1; any other choice
        ' is copied into the cell as its text.
        If ComboBox6.Text = "0" Then
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = 0
            ARTIVA = 1
        Else
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value = ComboBox6.Text
        End If
        ' The same comma test as for the price, now run on the discount text, so a discount typed
        ' as 5 is stored as "5,00".
        If UBound(Split(TextBox28.Text, ",")) = 1 Then
            FirstDec = ""
        Else

            FirstDec = ",00"
        End If

        ' Multiplying by 1 makes the discount text convert to a number before the suffix is
        ' appended; text that isn't numeric raises an error and goes to ErrorHandler.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value = 1 * TextBox28.Text & FirstDec
        ' Cell 5 is the quantity times the two-decimal price, read back from the cells just
        ' written, e.g. 3 × 1,23 = 3,69.
        DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(4).Value
        Dim diff As Double
        diff = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(5).Value - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value


        ' Any discount other than zero, also one below 1 such as 0,50, takes this branch.
        If (1 * TextBox28.Text) <> 0 Then
            Dim ppn As Double
            Dim sco As Double
            Dim qt As Double
            Dim iva As Integer
            Dim arr As Double
            ppn = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value
            sco = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value
            qt = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value
            iva = DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value
            arr = Math.Round(((Math.Round(ppn * qt - sco, 2, MidpointRounding.AwayFromZero) * iva) / 100), 2, MidpointRounding.AwayFromZero)
            Dim tot As Double
            ' VAT is applied to the unit price after the discount is spread over the quantity, and
            ' the discount is then taken once from the gross. With ppn 10, qt 2, sco 4 and iva 22
            ' this gives (10 + (10 − 2) × 22 / 100) × 2 − 4 = 11,76 × 2 − 4 = 19,52, i.e. 16 net
            ' plus 3,52 VAT. With qt 0 the Double division doesn't throw and the stored total is
            ' NaN.
            tot = Math.Round(((ppn + ((ppn - (sco / qt)) * iva) / 100) * qt) - sco, 2, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = tot


        Else
            ' Without a discount, the gross unit price is rounded to cents before it is multiplied
            ' by the quantity. For example, np 1,234 with 10% VAT gives 1,3574, which rounds to
            ' 1,36; × 3 that is 4,08, not the 4,07 that rounding the product would give.
            Double.TryParse(TextBox29.Text, np)
            np = Math.Round(np, 3, MidpointRounding.AwayFromZero)
            DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(8).Value = Math.Round(Math.Round(np + DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(9).Value * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(6).Value / 100 - DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(7).Value, 2, MidpointRounding.AwayFromZero) * DataGridView1.Rows(DataGridView1.CurrentRow.Index).Cells(1).Value, 2, MidpointRounding.AwayFromZero)

        End If
' Normal completion also falls through to this label; Err.Number is 0 then, so the block does
' nothing.
ErrorHandler:
        If Err.Number <> 0 Then
            'Display "Unexpected Error" message
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
    End Sub
    ''' <summary>
    ''' Sums the line totals in column 8 of every grid row and rounds to cents only once, at the
    ''' end, before showing the result in TextBox32. It has no error handler, so a cell value that
    ''' can't be converted to Double throws to the caller.
    ''' </summary>
    Private Sub totale()

        Dim sumCell As Double = 0
        For i As Integer = 0 To DataGridView1.RowCount - 1
            sumCell += DataGridView1.Item(8, i).Value
        Next

        sumCell = Math.Round(sumCell, 2, MidpointRounding.AwayFromZero)


        TextBox32.Text = sumCell
    End Sub
    ''' <summary>
    ''' Changing the VAT rate can switch Button6 on or off (it stays off for "Esente") and re-checks
    ''' whether a row can be inserted.
    ''' </summary>
    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        'Selezione Iva in Articolo Incompleto
        Provabottone6()
        Provabottone7()
    End Sub
    ''' <summary>
    ''' Only digits, backspace (code 8) and the comma (code 44) pass as typed keys; any other key
    ''' press is discarded. More than one comma can still be typed, so the Leave handler checks the
    ''' count.
    ''' </summary>
    Private Sub TextBox28_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox28.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' On leaving the field, an empty discount becomes "0,00". Text with two or more commas, e.g.
    ''' "1,2,3", which splits into three parts, is reset to "0,00" with a warning.
    ''' </summary>
    Private Sub TextBox28_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox28.Leave
        If TextBox28.Text = "" Then
            TextBox28.Text = "0,00"
        End If
        If UBound(Split(TextBox28.Text, ",")) > 1 Then
            TextBox28.Text = "0,00"
            MsgBox("Cifra NON corretta")
        End If


    End Sub
    ''' <summary>
    ''' The discount affects both the percentage button (Button9) and the insert-row check, which
    ''' compares the discount with price times quantity.
    ''' </summary>
    Private Sub TextBox28_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged
        Provabottone9()
        Provabottone7()
    End Sub
    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        Provabottone7()
    End Sub
    ''' <summary>
    ''' The same key filter as the discount field: digits, backspace and comma.
    ''' </summary>
    Private Sub TextBox31_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox31.KeyPress
        If Not IsNumeric(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' An empty quantity becomes "0" on leaving, and a quantity with more than one comma is reset
    ''' to "0" with a warning.
    ''' </summary>
    Private Sub TextBox31_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox31.Leave
        If TextBox31.Text = "" Then
            TextBox31.Text = "0"
        End If
        If UBound(Split(TextBox31.Text, ",")) > 1 Then
            TextBox31.Text = "0"
            MsgBox("Quantità NON corretta")
        End If

    End Sub
    Private Sub TextBox31_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox31.TextChanged
        Provabottone7()

    End Sub

    Private Sub TextBox30_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox30.TextChanged
        Provabottone7()
    End Sub

    ''' <summary>
    ''' Registers the invoice only when the grid has rows and either TextBox20 or both TextBox19 and
    ''' TextBox21 are filled. Immediata is set to 1 first, which also makes Emettifattura look up
    ''' the party with ID 0 instead of using a combo selection.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        'Registra fattura
        Immediata = 1
        If DataGridView1.RowCount > 0 And (TextBox20.Text <> "" Or (TextBox19.Text <> "" And TextBox21.Text <> "")) Then
            Emettifattura()
            ' Emettifattura sets Immediata back to 0 only when it got to its end; after an error
            ' the form keeps what was entered.
            If Immediata = 1 Then Exit Sub
            MsgBox("Fattura Registrata")
            ' Clearing happens only after a successful registration, so the next invoice starts
            ' from an empty form with a reloaded supplier list.
            ResetALL()
        Else
            MsgBox("Dati insufficienti per registrare la Fattura!!!", MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <summary>
    ''' Returns the form to an empty invoice: it reloads the supplier list, clears the party fields
    ''' and the grid, recomputes the total and clears the row-entry inputs.
    ''' </summary>
    Private Sub ResetALL()
        riempicomboclienti()
        TextBox27.Text = ""
        TextBox25.Text = ""
        TextBox24.Text = ""
        TextBox23.Text = ""
        TextBox17.Text = ""
        TextBox16.Text = ""
        TextBox20.Text = ""
        TextBox19.Text = ""
        TextBox21.Text = ""
        TextBox22.Text = ""
        TextBox18.Text = ""
        DataGridView1.Rows.Clear()
        ' Runs after the grid is cleared, so TextBox32 shows 0.
        totale()

        ' Clearing the quantity, description and discount fields fires their TextChanged handlers,
        ' which leave the insert-row button disabled.
        resetRiga()
    End Sub

    ''' <summary>
    ''' Computes the next number for an invoice of the year chosen in DateTimePicker2, counting only
    ''' FattureR rows with an empty Numerazione. With no rows yet it returns 0 + 1 = 1; otherwise it
    ''' returns the highest number plus one, so numbers 1, 2 and 5 give 6 and the gap is not reused.
    ''' On an error the handler logs it and the function ends without a Return, so the caller gets
    ''' Nothing.
    ''' </summary>
    Function numerofattura()
        On Error GoTo ErrorHandler

        Dim Fattura As Object
        Dim Dim1 As DateTime = DateTimePicker2.Value.Date
        Dim Annoprec As Integer = Dim1.Year

        Dim mycd As New OleDb.OleDbCommand
        ' State 0 is Closed; the shared connection is opened when needed and left open for later
        ' queries.
        If objConnection.State = 0 Then objConnection.Open()
        mycd.Connection = objConnection

        Dim mytext As String = "SELECT count(*) FROM FattureR WHERE Anno=" & Annoprec & " AND Numerazione=''"
        Dim mycm As New OleDb.OleDbCommand(mytext, objConnection)
        Dim numero As OleDb.OleDbDataReader = mycm.ExecuteReader
        numero.Read()
        Dim Numeroriga As Object
        Numeroriga = numero.Item(0)
        numero.Close()
        If Numeroriga = 0 Then
            Fattura = Numeroriga

        Else


            mytext = "SELECT max(numero) FROM FattureR WHERE Anno=" & Annoprec & " AND Numerazione=''"
            Dim mycm2 As New OleDb.OleDbCommand(mytext, objConnection)
            Dim num As OleDb.OleDbDataReader = mycm2.ExecuteReader
            num.Read()
            Fattura = num.Item(0)
            num.Close()
        End If
        ' Return leaves before ErrorHandler, so the label code runs only after an error.
        Return Fattura + 1
ErrorHandler:
        If Err.Number <> 0 Then
            'Display "Unexpected Error" message
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
    End Function

    ''' <summary>
    ''' Writes the invoice as a series of separate inserts. In order, these are the FattureR header,
    ''' the issuer heading, the four VAT rates, the counterpart's details, one ContenutoFatturaR row
    ''' per grid row, and a line in Operazioni. An error at any step jumps to ErrorHandler; rows
    ''' already inserted stay in place and Immediata keeps its value, which the caller reads as
    ''' failure.
    ''' </summary>
    Private Sub Emettifattura()
        On Error GoTo ErrorHandler

        Dim ragsociale As String
        Dim cognome As String
        Dim nome As String
        Dim via As String
        Dim numcasa As String
        Dim cap As String
        Dim città As String
        Dim piva As String
        Dim stato As String
        Dim provincia As String
        Dim intestazione As String

        Dim RnasF As String = ""
        Dim CoF As String = ""
        Dim NoF As String = ""
        Dim ViaF As String = ""
        Dim NcF As String = ""
        Dim CapF As String = ""
        Dim ciF As String = ""
        Dim CfF As String = ""
        Dim PiF As String = ""
        Dim LdF As String = ""

        If objConnection.State = 0 Then objConnection.Open()
        Dim numeroIniziale = numerofattura()
        If objConnection.State = 0 Then objConnection.Open()
        Dim mytext As String
        ' Fattura holds the invoice number here; after the header insert it is replaced by the
        ' row's ID.
        Dim Fattura As Integer = numerofattura()

        Dim Data As Date = DateTimePicker2.Value
        Dim Dimydt As Integer = Data.Day
        Dim Dimymo As Integer = Data.Month
        Dim Dimyan As Integer = Data.Year

        ' NumeroRBis comes from TextBox34 with apostrophes doubled, so the text stays inside its
        ' SQL quotes, e.g. A'B becomes 'A''B'.
        mytext = "INSERT INTO FattureR (Numero,NumeroRBis,Giorno,Mese,Anno,Pagamento,ST,SIN,SIM,ARTIVA,Numerazione) VALUES (" & Fattura & ",'" & TextBox34.Text.Replace("'", "''") & "'," & Dimydt & "," & Dimymo & "," & Dimyan & ",'',0,0,0,'','')"
        Dim NewCmd As OleDb.OleDbCommand
        NewCmd = New OleDb.OleDbCommand(mytext, objConnection)
        NewCmd.ExecuteScalar()

        ' The new row is found by number, year and empty Numerazione. From here on, Fattura holds
        ' its ID, which is the key written into every child table below.
        mytext = "SELECT ID FROM FattureR WHERE Numero=" & Fattura & " AND Anno=" & Dimyan & " AND Numerazione=''"
        Dim mycm As New OleDb.OleDbCommand(mytext, objConnection)
        Dim lfattura As OleDb.OleDbDataReader = mycm.ExecuteReader
        lfattura.Read()
        Fattura = lfattura(0)
        lfattura.Close()
        mytext = "SELECT count(*) FROM DatiFatture"
        Dim mycm1 As New OleDb.OleDbCommand(mytext, objConnection)
        Dim Ldat As OleDb.OleDbDataReader = mycm1.ExecuteReader
        Ldat.Read()
        Dim DatiF As Object
        DatiF = Ldat.Item(0)
        Ldat.Close()
        ' Issuer data is copied only when DatiFatture has exactly one row. With none or several
        ' rows, all ten fields stay empty strings and the heading row is still inserted.
        If DatiF = 1 Then
            mytext = "SELECT * FROM DatiFatture"
            Dim mycm550 As New OleDb.OleDbCommand(mytext, objConnection)
            Dim Ldat550 As OleDb.OleDbDataReader = mycm550.ExecuteReader
            Ldat550.Read()
            RnasF = Ldat550(1).ToString
            CoF = Ldat550(2).ToString
            NoF = Ldat550(3).ToString
            ViaF = Ldat550(4).ToString
            NcF = Ldat550(5).ToString
            CapF = Ldat550(6).ToString
            ciF = Ldat550(7).ToString
            CfF = Ldat550(8).ToString
            PiF = Ldat550(9).ToString
            LdF = Ldat550(10).ToString
            RnasF = RnasF.Replace("'", "''")
            CoF = CoF.Replace("'", "''")
            NoF = NoF.Replace("'", "''")
            ViaF = ViaF.Replace("'", "''")
            NcF = NcF.Replace("'", "''")
            CapF = CapF.Replace("'", "''")
            ciF = ciF.Replace("'", "''")
            CfF = CfF.Replace("'", "''")
            PiF = PiF.Replace("'", "''")
            LdF = LdF.Replace("'", "''")


            Ldat550.Close()
        End If
        mytext = "INSERT INTO IntestazioneFatturaR (Fattura,Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES (" & Fattura & ",'" & RnasF & "','" & CoF & "','" & NoF & "','" & ViaF & "','" & NcF & "','" & CapF & "','" & ciF & "','" & CfF & "','" & PiF & "','" & LdF & "')"
        Dim NewCmd661 As OleDb.OleDbCommand
        NewCmd661 = New OleDb.OleDbCommand(mytext, objConnection)
        NewCmd661.ExecuteScalar()

        ' The four rates are taken as text from the main form and placed unquoted, so each must
        ' read as a numeric literal to the database.
        mytext = "INSERT INTO IvaFattureR (IDFattura,IVA1,IVA2,IVA3,IVA4) VALUES (" & Fattura & "," & My.Forms.Principale.IVA1.Text & "," & My.Forms.Principale.IVA2.Text & "," & My.Forms.Principale.IVA3.Text & "," & My.Forms.Principale.IVA4.Text & ")"
        Dim NewCmd7 As OleDb.OleDbCommand
        NewCmd7 = New OleDb.OleDbCommand(mytext, objConnection)
        NewCmd7.ExecuteScalar()

        Dim PideCL As String = ""
        ' Immediata is 1 when this is called from Button8_Click, so PideCL becomes "0"; otherwise
        ' the ID stored in CLIENTE at the selected ComboBox1 index is used.
        If Immediata = 0 Then
            PideCL = CLIENTE(ComboBox1.SelectedIndex)
        Else
            PideCL = 0
        End If
        mytext = "SELECT count(*) FROM Anagrafica WHERE ID=" & PideCL & "" & ""
        Dim mycm2 As New OleDb.OleDbCommand(mytext, objConnection)
        Dim Ldat2 As OleDb.OleDbDataReader = mycm2.ExecuteReader
        Ldat2.Read()
        ' When exactly one Anagrafica row has that ID, its stored fields become the counterpart
        ' data; otherwise the values typed on the form are used.
        If Ldat2.Item(0) = 1 Then
            mytext = "SELECT * FROM Anagrafica WHERE ID=" & PideCL & "" & ""
            Dim mycm3 As New OleDb.OleDbCommand(mytext, objConnection)
            Dim Ldat3 As OleDb.OleDbDataReader = mycm3.ExecuteReader
            Ldat3.Read()
            ragsociale = Ldat3(1).ToString
            cognome = Ldat3(2).ToString
            nome = Ldat3(3).ToString
            via = Ldat3(8).ToString
            numcasa = Ldat3(9).ToString
            cap = Ldat3(10).ToString
            città = Ldat3(7).ToString
            piva = Ldat3(17).ToString
            stato = Ldat3(4).ToString
            provincia = Ldat3(31).ToString
            intestazione = Ldat3(11).ToString
            nome = nome.Replace("'", "''")
            ragsociale = ragsociale.Replace("'", "''")
            cognome = cognome.Replace("'", "''")
            via = via.Replace("'", "''")
            numcasa = numcasa.Replace("'", "''")
            cap = cap.Replace("'", "''")
            città = città.Replace("'", "''")
            piva = piva.Replace("'", "''")
            stato = stato.Replace("'", "''")
            provincia = provincia.Replace("'", "''")
            intestazione = intestazione.Replace("'", "''")
            Ldat3.Close()
            Dim fra As Object = ""
            ' Gets "R" when RadioButton1 is checked, and also in the Button8 path when TextBox20
            ' holds text; otherwise it gets "CN".
            If RadioButton1.Checked = True Then
                fra = "R"
            Else
                fra = "CN"
                If Immediata = 1 And TextBox20.Text <> "" Then
                    fra = "R"
                End If
            End If
            ' This changes the visible field: apostrophes in TextBox20 become backticks and stay
            ' so on the form.
            TextBox20.Text = TextBox20.Text.Replace("'", "`")
            mytext = "INSERT INTO ClienteFatturaR (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (" & Fattura & ",'" & ragsociale & "','" & cognome & "','" & nome & "','" & via & "','" & numcasa & "','" & cap & "','" & città & "','" & piva & "','" & stato & "','" & intestazione & "','" & provincia & "','" & fra & "')"
            Dim NewCmd64 As OleDb.OleDbCommand
            NewCmd64 = New OleDb.OleDbCommand(mytext, objConnection)
            NewCmd64.ExecuteScalar()

        Else
            ' PideCL "0" compares as the number 0, so in the Button8 path this warning appears
            ' whenever Anagrafica has no row with ID 0.
            If PideCL = 0 Then
                MsgBox("I Dati del Fornitore sono stati rimossi dal DataBase!" & vbCr & "La fattura sarà registrata con i dati visualizzati.", MsgBoxStyle.Exclamation)

            End If
            ' The form fields are doubled in place only to build the statement, and are turned
            ' back right after the insert below.
            ComboBox4.Text = ComboBox4.Text.Replace("'", "''")
            TextBox27.Text = TextBox27.Text.Replace("'", "''")
            TextBox25.Text = TextBox25.Text.Replace("'", "''")
            TextBox24.Text = TextBox24.Text.Replace("'", "''")
            TextBox23.Text = TextBox23.Text.Replace("'", "''")
            TextBox17.Text = TextBox17.Text.Replace("'", "''")
            TextBox16.Text = TextBox16.Text.Replace("'", "''")
            TextBox20.Text = TextBox20.Text.Replace("'", "''")
            TextBox19.Text = TextBox19.Text.Replace("'", "''")
            TextBox21.Text = TextBox21.Text.Replace("'", "''")
            TextBox22.Text = TextBox22.Text.Replace("'", "''")
            TextBox18.Text = TextBox18.Text.Replace("'", "''")


            Dim fra2 As Object = ""
            ' In this branch the "R"/"CN" choice comes from RadioButton3 instead of RadioButton1.
            If RadioButton3.Checked = True Then
                fra2 = "R"
            Else
                fra2 = "CN"
            End If


            mytext = "INSERT INTO ClienteFatturaR (Fattura,RagSociale,Cognome,Nome,Via,N,CAP,Città,Piva,CF,Stato,Provincia,Intestazione) VALUES (" & Fattura & ",'" & TextBox20.Text & "','" & TextBox19.Text & "','" & TextBox21.Text & "','" & TextBox24.Text & "','" & TextBox23.Text & "','" & TextBox17.Text & "','" & TextBox25.Text & "','" & TextBox27.Text & "','" & TextBox16.Text & "','" & TextBox18.Text & "','" & TextBox22.Text & "','" & fra2 & "')"
            Dim NewCmd64 As OleDb.OleDbCommand
            NewCmd64 = New OleDb.OleDbCommand(mytext, objConnection)
            NewCmd64.ExecuteScalar()

            ComboBox4.Text = ComboBox4.Text.Replace("''", "'")
            TextBox27.Text = TextBox27.Text.Replace("''", "'")
            TextBox25.Text = TextBox25.Text.Replace("''", "'")
            TextBox24.Text = TextBox24.Text.Replace("''", "'")
            TextBox23.Text = TextBox23.Text.Replace("''", "'")
            TextBox17.Text = TextBox17.Text.Replace("''", "'")
            TextBox16.Text = TextBox16.Text.Replace("''", "'")
            TextBox20.Text = TextBox20.Text.Replace("''", "'")
            TextBox19.Text = TextBox19.Text.Replace("''", "'")
            TextBox21.Text = TextBox21.Text.Replace("''", "'")
            TextBox22.Text = TextBox22.Text.Replace("''", "'")
            TextBox18.Text = TextBox18.Text.Replace("''", "'")
        End If

        ' Inserts one ContenutoFatturaR row per grid row using positional ? parameters. OleDb
        ' ignores the parameter names, so the AddWithValue order must match the column list. Cells
        ' map as 3 description, 0 unit, 1 quantity, 4 two-decimal price, 7 discount, 2 CODICE and
        ' 9 Prez3; cells 5 and 8 aren't stored.
        For j As Integer = 0 To DataGridView1.RowCount - 1
            Dim Descrizione As String = DataGridView1.Rows(j).Cells(3).Value
            Dim UM As String = DataGridView1.Rows(j).Cells(0).Value
            Dim Quantità As String = DataGridView1.Rows(j).Cells(1).Value
            Dim Prezzo As String = DataGridView1.Rows(j).Cells(2).Value
            Dim PrezUni As String = DataGridView1.Rows(j).Cells(4).Value
            Dim ppn As String = DataGridView1.Rows(j).Cells(9).Value
            Dim iva As String = DataGridView1.Rows(j).Cells(6).Value
            Dim sco As String = DataGridView1.Rows(j).Cells(7).Value
            Dim IVAperc As Double
            ' The rate is stored as a fraction, so 22 becomes 0.22, turned into text by CStr in
            ' the current culture.
            IVAperc = DataGridView1.Rows(j).Cells(6).Value / 100
            mytext = "INSERT INTO ContenutoFatturaR (Fattura,Descrizione,Un,Quantità,PrezzoUni,AliquotaIVA,Sconto,CODICE,Prez3) VALUES (?,?,?,?,?,?,?,?,?)"
            Dim NewCmd6 As OleDb.OleDbCommand
            NewCmd6 = New OleDb.OleDbCommand(mytext, objConnection)
            NewCmd6.Parameters.AddWithValue("@Fattura", Fattura)
            ' If(x, "") stores an empty string for a cell that holds Nothing.
            NewCmd6.Parameters.AddWithValue("@Descrizione", If(Descrizione, ""))
            NewCmd6.Parameters.AddWithValue("@Un", If(UM, ""))
            NewCmd6.Parameters.AddWithValue("@Quantita", If(Quantità, ""))
            NewCmd6.Parameters.AddWithValue("@PrezzoUni", If(PrezUni, ""))
            NewCmd6.Parameters.AddWithValue("@AliquotaIVA", CStr(IVAperc))
            NewCmd6.Parameters.AddWithValue("@Sconto", If(sco, ""))
            NewCmd6.Parameters.AddWithValue("@CODICE", If(Prezzo, ""))
            NewCmd6.Parameters.AddWithValue("@Prez3", If(ppn, ""))
            NewCmd6.ExecuteScalar()
        Next
        If objConnection.State = 0 Then objConnection.Open()
        Dim Utente As String
        Utente = My.Forms.Principale.TextBox6.Text
        Utente = Utente.Replace("'", "''")
        ' The time is written without padding, so 9:05 is stored as "9:5".
        mytext = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Registrata la Fattura N°" + TextBox34.Text.Replace("'", "''") + " del " + DateTimePicker2.Value.ToShortDateString & "','" & Utente & "');"
        Dim NewCmd4 As OleDb.OleDbCommand
        NewCmd4 = New OleDb.OleDbCommand(mytext, objConnection)
        NewCmd4.ExecuteScalar()
        Ldat2.Close()
        ' Reached only when every step succeeded; Button8_Click reads the 0 as success.
        Immediata = 0

ErrorHandler:
        If Err.Number <> 0 Then
            'Display "Unexpected Error" message
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)

        End If
    End Sub


    ''' <summary>
    ''' Set to 1 by modificariga when a row's VAT choice is "0".
    ''' </summary>
    Dim ARTIVA As Object
    ''' <summary>
    ''' Supplier IDs filled by riempicomboclienti, each at the same index as its matching ComboBox4
    ''' entry.
    ''' </summary>
    Dim CLIENTE() As Integer
    ''' <summary>
    ''' Set to 1 by Button8_Click before registering and back to 0 at the end of Emettifattura; it
    ''' also selects which party ID Emettifattura looks up.
    ''' </summary>
    Dim Immediata As Integer

    ''' <summary>
    ''' Enables the VAT button only when a price and a rate are given and the rate isn't "Esente".
    ''' </summary>
    Private Sub Provabottone6()
        'TASTO RICAVA IVA
        If TextBox29.Text <> "" And ComboBox6.Text <> "" And ComboBox6.Text <> "Esente" Then
            Button6.Enabled = True
        Else
            Button6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables the insert-row button only when all six inputs hold text and the discount doesn't
    ''' exceed price × quantity. For example, price 10 and quantity 2 allow a discount up to 20,
    ''' while 25 disables the button. Text that can't be parsed counts as 0 through TryParse.
    ''' </summary>
    Private Sub Provabottone7()
        'TASTO INSERISCI RIGA
        Dim sconto As Double
        Dim prezzo As Double
        Dim quantita As Double
        Double.TryParse(TextBox28.Text, sconto)
        Double.TryParse(TextBox29.Text, prezzo)
        Double.TryParse(TextBox31.Text, quantita)
        Dim costoriga As Double = prezzo * quantita
        If TextBox31.Text <> "" And TextBox30.Text <> "" And TextBox29.Text <> "" And TextBox28.Text <> "" And ComboBox7.Text <> "" And ComboBox6.Text <> "" Then
            If sconto <= costoriga Then
                Button7.Enabled = True
            Else
                Button7.Enabled = False
            End If
        Else
            Button7.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Button9 needs text in the discount, price and quantity fields.
    ''' </summary>
    Private Sub Provabottone9()
        'TASTO CALCOLA %
        If TextBox28.Text <> "" And TextBox29.Text <> "" And TextBox31.Text <> "" Then
            Button9.Enabled = True
        Else
            Button9.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Empties the row-entry inputs; the handlers fired by the text changes re-evaluate the
    ''' buttons.
    ''' </summary>
    Private Sub resetRiga()
        TextBox31.Text = ""
        TextBox30.Text = ""
        TextBox29.Text = ""
        TextBox28.Text = ""
        ComboBox7.Text = ""
        ComboBox6.Text = ""
    End Sub

    ''' <summary>
    ''' Reloads ComboBox4 from Fornitori sorted by RagioneSociale, Cognome and Nome, and stores each
    ''' ID in CLIENTE at the same index as its entry.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo ErrorHandler
        Dim mycmd As OleDb.OleDbCommand
        Dim myreader As OleDb.OleDbDataReader
        Dim comando As String
        Dim NumFornitori As Integer
        ComboBox4.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        comando = "SELECT count(*) FROM Fornitori"
        mycmd = New OleDb.OleDbCommand(comando, objConnection)
        myreader = mycmd.ExecuteReader
        myreader.Read()
        NumFornitori = myreader.Item(0)
        myreader.Close()
        ' ReDim sets the upper bound to NumFornitori, so the array has one slot more than there
        ' are suppliers; with 0 suppliers it holds one slot and the combo stays empty.
        ReDim CLIENTE(NumFornitori)
        If NumFornitori > 0 Then
            comando = "SELECT ID,RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome"
            mycmd = New OleDb.OleDbCommand(comando, objConnection)
            myreader = mycmd.ExecuteReader
            For i As Integer = 0 To NumFornitori - 1
                myreader.Read()
                ' Company plus surname gives "Company (Surname Name)", and no company gives
                ' "Surname Name". A missing surname gives the company alone, even when a first
                ' name is present.
                If myreader.Item(1).ToString <> "" And myreader.Item(2).ToString <> "" Then
                    ComboBox4.Items.Add(myreader.Item(1).ToString & " (" & myreader.Item(2).ToString & " " & myreader.Item(3).ToString & ")")
                ElseIf myreader.Item(1).ToString = "" And myreader.Item(2).ToString <> "" Then
                    ComboBox4.Items.Add(myreader.Item(2).ToString & " " & myreader.Item(3).ToString)
                Else
                    ComboBox4.Items.Add(myreader.Item(1).ToString)
                End If
                ' Index i pairs the ID with the entry just added, which is how a combo selection
                ' maps back to a supplier ID.
                CLIENTE(i) = myreader.Item(0)
            Next i
            myreader.Close()
        End If
ErrorHandler:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

End Class
