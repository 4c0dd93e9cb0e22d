
' What the customer tests share: the registry opened from the menu, customers added through it,
' its list searched and clicked, buttons pressed on the tab that holds them.
Public MustInherit Class ClientiBase
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the test class for each test, so clearing RisposteNo here
    ''' means every test starts with all confirmations answered Yes, and a No added by one test does
    ''' not reach the next.
    ''' </summary>
    Public Sub New()
        Dialoghi.RisposteNo.Clear()
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test. Ferma stops the dialog-answering timer and starts
    ''' Chiusore, so the answering timer does not keep running between tests.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dialoghi.Ferma()
    End Sub

    ' A user first opens the tab that holds the button, then presses it.
    Protected Sub Premi(ByVal pulsante As Button)
        ' Walks from the button up through all its parents. Each TabPage met on the way becomes
        ' the selected tab of its parent TabControl, so nested tabs are opened from the inside out
        ' before the press. The cast assumes every TabPage sits directly in a TabControl.
        Dim c As Control = pulsante
        While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        Ambiente.Premi(pulsante)
    End Sub

    Protected Function ApriRegistro() As AnagraficaClienti
        ' The registry is opened from the main menu, as a user opens it. DoEvents lets the
        ' messages queued by the click be processed before the instance held in Forms is returned.
        Forms.Principale.ClientiToolStripMenuItem1.PerformClick()
        Application.DoEvents()
        Return Forms.AnagraficaClienti
    End Function

    ' Adds a customer through Nuovo Cliente, as a user does, and returns its ID.
    Protected Function Inserisci(ByVal cognome As String, ByVal nome As String, Optional ByVal cf As String = "", Optional ByVal telefono As String = "", Optional ByVal note As String = "", Optional ByVal nascita As Date = #1/1/1970#, Optional ByVal mandato As Boolean = False) As Long
        ' The registry is opened again on each call, so a test can add several customers in a row.
        ' Pressing Button1 hides the registry and shows the insert form, as the first test
        ' asserts.
        Dim registro = ApriRegistro()
        Premi(registro.Button1)
        Dim ins = Forms.InsCliente
        ins.TextBox2.Text = cognome
        ins.TextBox3.Text = nome
        ins.TextBox4.Text = cf
        ins.TextBox20.Text = telefono
        ins.TextBox27.Text = note
        ' When no birth date is passed, it defaults to 1/1/1970. Only the birthday test passes its
        ' own dates.
        ins.DateTimePicker1.Value = nascita
        ins.CheckBox1.Checked = mandato
        Premi(ins.Button1)
        ' The new ID is read as MAX(ID) after the save. This is the row just added only while IDs
        ' grow with each insert and nothing else writes to Anagrafica in between. On an empty
        ' table MAX gives NULL, and CLng throws.
        Return CLng(Sql("SELECT MAX(ID) FROM Anagrafica"))
    End Function

    Protected Function Cerca(ByVal registro As AnagraficaClienti, ByVal campo As RadioButton, ByVal testo As String) As List(Of String)
        ' The field is chosen before the text is written and before Button4 runs the search, so
        ' the search reads both.
        campo.Checked = True
        registro.TextBox1.Text = testo
        Premi(registro.Button4)
        Dim righe As New List(Of String)
        ' Results are read from column 2, which the tests compare with surnames, in the order the
        ' grid shows them. With zero rows the loop does not run and the list comes back empty,
        ' which Assert.Empty relies on.
        For i = 0 To registro.DataGridView1.RowCount - 1
            righe.Add(CStr(registro.DataGridView1.Item(2, i).Value))
        Next
        Return righe
    End Function

    Protected Sub Seleziona(ByVal registro As AnagraficaClienti, ByVal riga As Integer)
        ' Setting CurrentCell moves the selection to column 1 of the row without any mouse event.
        ' Buttons that act on the current row (edit, delete, activate) read it from here.
        registro.DataGridView1.CurrentCell = registro.DataGridView1.Item(1, riga)
        Application.DoEvents()
    End Sub

    ' A click on a row of the list, which loads the customer into the CAA, mandate and archive tabs.
    Protected Sub Clicca(ByVal registro As AnagraficaClienti, ByVal riga As Integer)
        Seleziona(registro, riga)
        ' The row is selected first, then the form's own DataGridView1_CellClick handler is called
        ' by name. It gets column 1 and the row, the same arguments a click on that cell would
        ' bring.
        Chiama(registro, "DataGridView1_CellClick", registro.DataGridView1, New DataGridViewCellEventArgs(1, riga))
    End Sub

    Protected Function NuovaCAA(ByVal registro As AnagraficaClienti, ByVal nome As String, ByVal colore As Drawing.Color) As Long
        ' Button38 is pressed before the fields are filled and Button39 saves them, the same order
        ' the palette test follows. Here the colour is written straight onto the picture box
        ' instead of being picked from the palette. The ID is again the table's MAX(ID).
        Premi(registro.Button38)
        registro.TextBoxCAANome.Text = nome
        registro.PictureBoxCAAColore.BackColor = colore
        Premi(registro.Button39)
        Return CLng(Sql("SELECT MAX(ID) FROM CAA"))
    End Function

    ' An external list as the program reads it: a database file with one table, Tabella.
    Protected Function Elenco(ByVal colonna As String, ParamArray codici() As String) As String
        ' The file name follows the column: "CAA" gives ElencoCAA.mdb in the start-up folder. Any
        ' old copy is deleted first, so the file holds only the codes of this call. It is created
        ' as an SQLite version 3 database despite the .mdb extension.
        Dim percorso = IO.Path.Combine(Application.StartupPath, "Elenco" & colonna & ".mdb")
        If IO.File.Exists(percorso) Then IO.File.Delete(percorso)
        Mono.Data.Sqlite.SqliteConnection.CreateFile(percorso)
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & percorso & ";Version=3")
            c.Open()
            ' One TEXT(255) column named after the argument. Each code then becomes one row, in
            ' the order passed; with no codes the table stays empty.
            Using cmd As New Mono.Data.Sqlite.SqliteCommand("CREATE TABLE Tabella (" & colonna & " TEXT(255))", c)
                cmd.ExecuteNonQuery()
            End Using
            For Each codice In codici
                Using cmd As New Mono.Data.Sqlite.SqliteCommand("INSERT INTO Tabella VALUES ('" & codice & "')", c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return percorso
    End Function

    ''' <summary>
    ''' Reads column 2 the same way Cerca does, but without running a search. It is used for lists
    ''' filled by other buttons, such as the insolvent, birthday and service lists.
    ''' </summary>
    Protected Function Righe(ByVal registro As AnagraficaClienti) As List(Of String)
        Dim r As New List(Of String)
        For i = 0 To registro.DataGridView1.RowCount - 1
            r.Add(CStr(registro.DataGridView1.Item(2, i).Value))
        Next
        Return r
    End Function

    Protected Function Pagine(ByVal documento As Drawing.Printing.PrintDocument, ByVal stampa As Action) As Integer
        Dim n As Integer
        ' The lambda captures n, so increments made while stampa runs are seen when n is returned.
        ' Each PrintPage raised on this document adds one, whether the page is drawn by a preview
        ' or by printing.
        Dim conta As Drawing.Printing.PrintPageEventHandler = Sub(s, e) n += 1
        AddHandler documento.PrintPage, conta
        stampa()
        ' The handler is removed after the action, so later prints of the same document are not
        ' counted. For example, the mandates test expects 6 pages from choice 1: 3 per customer
        ' times 2 customers.
        RemoveHandler documento.PrintPage, conta
        Return n
    End Function

End Class

' The customer registry (Gestione > Anagrafica Clienti) and the forms it opens, as a user runs them.
Public Class ClientiTests
    Inherits ClientiBase

    <Fact>
    Public Sub NewCustomerIsSavedWithItsCardAndTheRegistryComesBack()
        ' Inizia from Dialoghi starts the answering timer before any form opens, so message boxes
        ' shown by the buttons are answered and recorded.
        Inizia()
        Dim registro = ApriRegistro()
        Premi(registro.Button1)
        Assert.False(registro.Visible)
        Dim ins = Forms.InsCliente
        ins.TextBox2.Text = "Rossi"
        ins.TextBox3.Text = "Mario"
        ins.TextBox4.Text = "RSSMRA80C25H501X"
        ins.TextBox13.Text = "Roma"
        ins.TextBox20.Text = "061234"
        Premi(ins.Button1)
        ' Messaggi(Messaggi.Count - 1) is the text of the last message box the timer answered.
        Assert.Contains("Il cliente è stato inserito.", Messaggi(Messaggi.Count - 1))
        ' Beyond the typed fields, the save is expected to write Attivo 'SI', DittaPrivato 'P' and
        ' CAA 0 by itself.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Anagrafica WHERE Cognome='Rossi' AND Nome='Mario' AND CodiceFiscale='RSSMRA80C25H501X' AND DomCitta='Roma' AND Tel2='061234' AND Attivo='SI' AND DittaPrivato='P' AND CAA=0"))
        Dim id = Sql("SELECT ID FROM Anagrafica WHERE Cognome='Rossi'")
        ' The customer gets a card row with the save. IDCliente is compared as quoted text, so the
        ' ID is concatenated inside quotes.
        Assert.Equal("1100000000006", Sql("SELECT Codice FROM TessereFidelity WHERE IDCliente='" & id & "'"))
        Assert.True(Forms.AnagraficaClienti.Visible)
    End Sub

    <Fact>
    Public Sub SearchFindsCustomersByEachField()
        Inizia()
        Inserisci("Rossi", "Mario", "RSSMRA80C25H501X", "061234", "socio dal 1990")
        Inserisci("Bianchi", "Luca", "BNCLCU75A01F205Y", "029876")
        Dim registro = ApriRegistro()
        ' The two customers were added in the opposite order to the one expected, so the list
        ' comes back sorted by surname, not by insertion.
        Assert.Equal({"Bianchi", "Rossi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
        ' A fragment from the middle of the surname still matches, so the search is by substring,
        ' not by prefix.
        Assert.Equal({"Rossi"}, Cerca(registro, registro.RadioButton2, "oss"))
        Assert.Equal({"Bianchi"}, Cerca(registro, registro.RadioButton3, "Luc"))
        Assert.Equal({"Bianchi"}, Cerca(registro, registro.RadioButton14, "BNCLCU"))
        Assert.Equal({"Rossi"}, Cerca(registro, registro.RadioButton4, "061234"))
        ' Column 6 of the grid shows the phone number searched with RadioButton4.
        Assert.Equal("061234", registro.DataGridView1.Item(6, 0).Value)
        Assert.Equal({"Rossi"}, Cerca(registro, registro.RadioButton5, "1990"))
        Dim idBianchi = Sql("SELECT ID FROM Anagrafica WHERE Cognome='Bianchi'")
        ' The ID read from the database is turned into text to be typed in the search box.
        Assert.Equal({"Bianchi"}, Cerca(registro, registro.RadioButton15, CStr(idBianchi)))
        Assert.Equal({"Bianchi"}, Cerca(registro, registro.RadioButton1, "1100000000013"))
        Assert.Empty(Cerca(registro, registro.RadioButton2, "Verdi"))
        ' With an empty result, Button3 (delete) is expected to be disabled.
        Assert.False(registro.Button3.Enabled)
    End Sub

    <Fact>
    Public Sub EditingACustomerFromTheRegistrySavesItAndRefreshesTheList()
        Inizia()
        Dim id = Inserisci("Rossi", "Mario")
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "Rossi")
        ' Seleziona is enough here because the edit form reads the current row; the CellClick
        ' handler is not needed.
        Seleziona(registro, 0)
        Premi(registro.Button2)
        Dim modifica = Forms.ModCliente
        ' TextBox28 of the edit form shows the ID of the selected customer.
        Assert.Equal(CStr(id), modifica.TextBox28.Text)
        Assert.Equal("Rossi", modifica.TextBox2.Text)
        modifica.TextBox2.Text = "Rossini"
        modifica.TextBox7.Text = "Milano"
        Premi(modifica.Button1)
        Assert.Equal(1L, Sql("SELECT count(*) FROM Anagrafica WHERE ID=" & id & " AND Cognome='Rossini' AND ResCitta='Milano' AND Nome='Mario'"))
        ' The change is logged in Operazioni with the new surname at the start of the text.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Modificati i dati del Cliente: Rossini%'"))
        ' The grid is refreshed by the save itself: row 0 shows the new surname without another
        ' search.
        Assert.Equal("Rossini", registro.DataGridView1.Item(2, 0).Value)
    End Sub

    <Fact>
    Public Sub DeletingACustomerRemovesItAndItsCard()
        Inizia()
        Dim id = Inserisci("Rossi", "Mario")
        Inserisci("Bianchi", "Luca")
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "Rossi")
        Seleziona(registro, 0)
        Premi(registro.Button3)
        ' The confirmation text holds two spaces before the name. It is answered Yes because
        ' RisposteNo is empty.
        Assert.Contains(Messaggi, Function(m) m.Contains("Eliminare  Rossi Mario ?"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Anagrafica WHERE ID=" & id))
        ' The card row goes with the customer; the ID is again compared as quoted text.
        Assert.Equal(0L, Sql("SELECT count(*) FROM TessereFidelity WHERE IDCliente='" & id & "'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Eliminato il cliente %Rossi Mario%'"))
        ' The list was filtered on one surname, so after the delete no row remains.
        Assert.Equal(0, registro.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub ActivatingAndDeactivatingACustomerIsRecordedWithTheRightWords()
        Inizia()
        Dim id = Inserisci("Rossi", "Mario")
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "Rossi")
        Seleziona(registro, 0)
        ' Button12 activates and Button13 deactivates. Activating a customer who is already active
        ' only shows a message.
        Premi(registro.Button12)
        Assert.Contains("Il Cliente Selezionato è già attivo", Messaggi(Messaggi.Count - 1))
        Premi(registro.Button13)
        Assert.Equal("NO", Sql("SELECT Attivo FROM Anagrafica WHERE ID=" & id))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Disattivato il cliente %'"))
        ' The row is selected again before the next press, since the list may be reloaded after
        ' the change.
        Seleziona(registro, 0)
        Premi(registro.Button13)
        Assert.Contains("Il Cliente Selezionato è già NON attivo", Messaggi(Messaggi.Count - 1))
        Premi(registro.Button12)
        Assert.Equal("SI", Sql("SELECT Attivo FROM Anagrafica WHERE ID=" & id))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Operazioni WHERE Testo LIKE 'Attivato il cliente %'"))
        ' With no customer found there is nothing to activate or deactivate.
        Assert.Empty(Cerca(registro, registro.RadioButton2, "Nessuno"))
        Premi(registro.Button12)
        Premi(registro.Button13)
        ' Both presses on an empty list leave the stored state as it was.
        Assert.Equal("SI", Sql("SELECT Attivo FROM Anagrafica WHERE ID=" & id))
    End Sub

    <Fact>
    Public Sub FiltersNarrowTheSearch()
        Inizia()
        Inserisci("Rossi", "Mario", mandato:=True)
        Inserisci("Bianchi", "Luca")
        Inserisci("Verdi", "Anna")
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "Bianchi")
        Seleziona(registro, 0)
        ' One customer is deactivated so the filters below have an inactive one to show or hide.
        Premi(registro.Button13)
        ' With CheckBox10 unchecked, the inactive customer is left out. With CheckBox9 unchecked
        ' instead, only that customer remains.
        registro.CheckBox10.Checked = False
        Assert.Equal({"Rossi", "Verdi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
        registro.CheckBox10.Checked = True
        registro.CheckBox9.Checked = False
        Assert.Equal({"Bianchi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
        registro.CheckBox9.Checked = True
        ' CheckBox13 leaves out the customer inserted with mandato True.
        registro.CheckBox13.Checked = True
        Assert.Equal({"Bianchi", "Verdi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
        ' The same filter gives 2 rows under the phone field too, so "*Mostra Tutti*" lists
        ' everyone whatever field is chosen.
        Assert.Equal(2, Cerca(registro, registro.RadioButton4, "*Mostra Tutti*").Count)
        registro.CheckBox13.Checked = False
        registro.CheckBox12.Checked = True
        ' With CheckBox12 checked and NumericUpDown4 at 2, the third customer inserted is left
        ' out. The first two remain, in surname order.
        registro.NumericUpDown4.Value = 2
        Assert.Equal({"Bianchi", "Rossi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
    End Sub

    <Fact>
    Public Sub InsolventCustomersAreListed()
        Inizia()
        Dim id = Inserisci("Rossi", "Mario")
        Inserisci("Bianchi", "Luca")
        ' A Servito row for the first customer with Insoluto -25 makes that customer the only one
        ' Button6 lists.
        Sql("INSERT INTO Servito (IDCliente, Pagato, Insoluto) VALUES ('" & id & "', 10, -25)")
        Dim registro = ApriRegistro()
        Premi(registro.Button6)
        Assert.Equal({"Rossi"}, Righe(registro))
        ' Label3 gives the count in its singular form for one row.
        Assert.Equal("1 elemento trovato", registro.Label3.Text)
    End Sub

    <Fact>
    Public Sub BirthdaysOfTheChosenDayAreListed()
        Inizia()
        ' VB date literals are month/day/year: 25 March, 5 March and 3 May. The third date swaps
        ' the second's day and month, so matching must use both parts.
        Inserisci("Rossi", "Mario", nascita:=#3/25/1980#)
        Inserisci("Bianchi", "Luca", nascita:=#3/5/1975#)
        Inserisci("Verdi", "Anna", nascita:=#5/3/1990#)
        Dim registro = ApriRegistro()
        registro.TextBox1.Text = "*Mostra Tutti*"
        ' The year is the current one and differs from every birth year, so only day and month are
        ' compared.
        registro.DateTimePicker1.Value = New Date(Date.Today.Year, 3, 25)
        Premi(registro.Button7)
        Assert.Equal({"Rossi"}, Righe(registro))
        registro.DateTimePicker1.Value = New Date(Date.Today.Year, 3, 5)
        Premi(registro.Button7)
        Assert.Equal({"Bianchi"}, Righe(registro))
    End Sub

    <Fact>
    Public Sub CaaIsKeptWithTheColourPickedFromThePalette()
        Inizia()
        Dim id = Inserisci("Rossi", "Mario")
        Dim registro = ApriRegistro()
        Premi(registro.Button38)
        registro.TextBoxCAANome.Text = "CIA Lecce"
        registro.TextBoxCAADescriz.Text = "Confederazione"
        ' A 10x10 bitmap cleared to red serves as the palette, so any point clicked on it is red.
        Dim tavolozza As New Drawing.Bitmap(10, 10)
        Using g = Drawing.Graphics.FromImage(tavolozza)
            g.Clear(Drawing.Color.Red)
        End Using
        registro.PictureBoxCAATavolozza.Image = tavolozza
        ' MouseDown at (5, 5) picks the palette colour. The stored Colore is then checked as Red's
        ' ARGB value.
        Chiama(registro, "PictureBoxCAATavolozza_MouseDown", registro.PictureBoxCAATavolozza, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Premi(registro.Button39)
        Dim caa = Sql("SELECT ID FROM CAA WHERE Nome='CIA Lecce' AND Descrizione='Confederazione'")
        ' Colore is stored as the integer ARGB value, read back as Long.
        Assert.Equal(CLng(Drawing.Color.Red.ToArgb), Sql("SELECT Colore FROM CAA"))
        Assert.Equal("CIA Lecce", registro.ComboBoxCAA.Text)
        ' After the save, the combo shows the new CAA by name and ComboBoxCAAID holds its ID.
        Assert.Equal(CStr(caa), registro.ComboBoxCAAID.Text)
        ' Clicking row 0 of the CAA grid loads that CAA into the fields. The next save then
        ' updates it instead of adding a row, as the count of 1 shows.
        Chiama(registro, "DataGridViewCAA_CellClick", registro.DataGridViewCAA, New DataGridViewCellEventArgs(1, 0))
        Assert.Equal(CStr(caa), registro.TextBoxCAAID.Text)
        registro.TextBoxCAANome.Text = "CIA Bari"
        Premi(registro.Button39)
        Assert.Equal("CIA Bari", Sql("SELECT Nome FROM CAA WHERE ID=" & caa))
        Assert.Equal(1L, Sql("SELECT count(*) FROM CAA"))
        ' Every customer is put in this CAA. Deleting it with Button40 must set their CAA back to
        ' 0.
        Sql("UPDATE Anagrafica SET CAA=" & caa)
        Chiama(registro, "DataGridViewCAA_CellClick", registro.DataGridViewCAA, New DataGridViewCellEventArgs(1, 0))
        Premi(registro.Button40)
        Assert.Equal(0L, Sql("SELECT count(*) FROM CAA"))
        Assert.Equal(0L, Sql("SELECT CAA FROM Anagrafica WHERE ID=" & id))
    End Sub

    <Fact>
    Public Sub CustomerIsAssignedToTheChosenCaaAndRemoved()
        Inizia()
        Dim id = Inserisci("Rossi", "Mario")
        Inserisci("Bianchi", "Luca")
        Dim registro = ApriRegistro()
        NuovaCAA(registro, "CIA", Drawing.Color.Red)
        Dim caa = NuovaCAA(registro, "Coldiretti", Drawing.Color.Blue)
        ' Index 1 is the second CAA created.
        registro.ComboBoxCAA.SelectedIndex = 1
        Cerca(registro, registro.RadioButton2, "Rossi")
        Clicca(registro, 0)
        ' Button43 assigns the clicked customer to the CAA chosen in the combo, after the
        ' confirmation shown below.
        Premi(registro.Button43)
        Assert.Contains(Messaggi, Function(m) m.Contains("Impostare il Cliente Rossi Mario come CAA Coldiretti?"))
        Assert.Equal(caa, Sql("SELECT CAA FROM Anagrafica WHERE ID=" & id))
        ' The customer's row paints column 0 with the CAA's colour.
        Assert.Equal(Drawing.Color.Blue.ToArgb, registro.DataGridView1.Item(0, 0).Style.BackColor.ToArgb)
        ' CheckBox37 keeps only customers that have a CAA. CheckBoxFCAA with ComboBoxFCAA keeps
        ' those of one chosen CAA.
        registro.CheckBox37.Checked = True
        Assert.Equal({"Rossi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
        registro.CheckBox37.Checked = False
        registro.CheckBoxFCAA.Checked = True
        registro.ComboBoxFCAA.SelectedIndex = 1
        Assert.Equal({"Rossi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
        registro.CheckBoxFCAA.Checked = False
        Assert.Equal({"Bianchi", "Rossi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
        ' In surname order the assigned customer is row 1. Button44 removes the assignment,
        ' setting CAA to 0.
        Clicca(registro, 1)
        Premi(registro.Button44)
        Assert.Equal(0L, Sql("SELECT CAA FROM Anagrafica WHERE ID=" & id))
        registro.CheckBox40.Checked = True
        Assert.Equal({"Bianchi", "Rossi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
    End Sub

    <Fact>
    Public Sub CaaIsAssignedFromAListFileAndUnknownCodesBecomeCustomers()
        Inizia()
        Dim id = Inserisci("Rossi", "Mario", "RSSMRA80C25H501X")
        Dim registro = ApriRegistro()
        Dim caa = NuovaCAA(registro, "CIA", Drawing.Color.Red)
        ' TextBox11 takes the path of the list file. Its CAA column holds one code of an existing
        ' customer and one code not in the registry.
        registro.TextBox11.Text = Elenco("CAA", "RSSMRA80C25H501X", "01234567890")
        Premi(registro.Button42)
        Assert.Contains("Associazione CAA ultimata.", Messaggi(Messaggi.Count - 1))
        Assert.Equal(caa, Sql("SELECT CAA FROM Anagrafica WHERE ID=" & id))
        ' The unknown code becomes a new customer, with it as Piva, the chosen CAA and a fixed
        ' note.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Anagrafica WHERE Piva='01234567890' AND CAA=" & caa & " AND Nota1='Inserito Automaticamente da Elenco CAA'"))
        ' The progress bar ends at its maximum once the whole list is processed.
        Assert.Equal(registro.ProgressBarCAA.Maximum, registro.ProgressBarCAA.Value)
    End Sub

    <Fact>
    Public Sub MandateSituationIsSavedWithItsAppointment()
        Inizia()
        Dim id = Inserisci("Rossi", "Mario")
        Dim registro = ApriRegistro()
        NuovaCAA(registro, "CIA", Drawing.Color.Red)
        Cerca(registro, registro.RadioButton2, "Rossi")
        Clicca(registro, 0)
        ' "0" means the customer has no mandate row yet, so the first save inserts.
        Assert.Equal("0", registro.TextBoxMandatiID.Text)
        registro.TextBoxMandatiNome.Text = "Mandato CIA"
        registro.ComboBoxMandatiFirma.Text = "SI"
        registro.ComboBoxMandatiAppuntamento.Text = "SI"
        registro.DateTimePickerMandatiDataApp.Value = New Date(Date.Today.Year, 6, 20)
        ' The hour of this picker is stored in Orario, as 10; the date comes from the other
        ' picker.
        registro.DateTimePickerMandatiOraApp.Value = New Date(Date.Today.Year, 6, 20, 10, 30, 0)
        registro.TextBoxMandatiNote.Text = "Portare i documenti"
        Premi(registro.ButtonMandatiSalva)
        Assert.Contains("Situazione Mandato Inserita.", Messaggi(Messaggi.Count - 1))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Mandati WHERE IDCli=" & id & " AND Firmato='SI' AND Appuntamento='SI' AND Anno=" & Date.Today.Year & " AND Nota='Portare i documenti'"))
        ' Data is matched with LIKE on a year-06-20 prefix, so it is stored as text starting with
        ' the date.
        Assert.Equal(1L, Sql("SELECT count(*) FROM Scadenzario WHERE Cliente=" & id & " AND Campo2='Appuntamento per Mandato CIA' AND Orario=10 AND Fatto='N' AND Data LIKE '" & Date.Today.Year & "-06-20%'"))
        ' Clicking the row again reloads the saved mandate, with a non-zero ID, so the next save
        ' modifies it.
        Clicca(registro, 0)
        Assert.Equal(1, registro.DataGridViewMandati.RowCount)
        Assert.NotEqual("0", registro.TextBoxMandatiID.Text)
        registro.ComboBoxMandatiProblema.Text = "SI"
        Premi(registro.ButtonMandatiSalva)
        Assert.Contains("Situazione Mandato Modificata.", Messaggi(Messaggi.Count - 1))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Mandati"))
        Assert.Equal("SI", Sql("SELECT Problematiche FROM Mandati"))
        ' After the change, one appointment is marked done ('S') and one is still open ('N').
        Assert.Equal(1L, Sql("SELECT count(*) FROM Scadenzario WHERE Fatto='S'"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Scadenzario WHERE Fatto='N'"))
    End Sub

    <Fact>
    Public Sub ArchiveCodeIsSetForOneCustomerOrARange()
        Inizia()
        Inserisci("Rossi", "Mario")
        Inserisci("Bianchi", "Luca")
        Inserisci("Verdi", "Anna")
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "*Mostra Tutti*")
        ' Row 0 is the first customer in surname order. The first Button45 press, made before
        ' RadioButtonArcFine is checked, writes the code on that row alone.
        registro.CheckBox39.Checked = True
        Clicca(registro, 0)
        registro.TextBoxArcArc.Text = "SC-1"
        Premi(registro.Button45)
        Assert.Equal("SC-1", Sql("SELECT Archivio FROM Anagrafica WHERE Cognome='Bianchi'"))
        ' Column 15 of the grid shows the archive code.
        Assert.Equal("SC-1", registro.DataGridView1.Item(15, 0).Value)
        Clicca(registro, 1)
        registro.RadioButtonArcFine.Checked = True
        ' Row 1 was clicked as the start. Checking RadioButtonArcFine makes the next click the
        ' end, so rows 1 and 2 get SC-2 and row 0 keeps SC-1.
        Clicca(registro, 2)
        registro.TextBoxArcArc.Text = "SC-2"
        Premi(registro.Button45)
        Assert.Equal(2L, Sql("SELECT count(*) FROM Anagrafica WHERE Archivio='SC-2'"))
        Assert.Equal("SC-1", Sql("SELECT Archivio FROM Anagrafica WHERE Cognome='Bianchi'"))

        ' A range picked from its end first covers the same rows.
        Clicca(registro, 2)
        registro.RadioButtonArcFine.Checked = True
        ' Start at row 2 and end at row 0 covers all three rows.
        Clicca(registro, 0)
        registro.TextBoxArcArc.Text = "SC-3"
        Premi(registro.Button45)
        Assert.Equal(3L, Sql("SELECT count(*) FROM Anagrafica WHERE Archivio='SC-3'"))
    End Sub

    <Fact>
    Public Sub ArchiveLabelsAndTheMembersRegisterArePrinted()
        Inizia()
        Inserisci("Rossi", "Mario", "RSSMRA80C25H501X")
        Inserisci("Bianchi", "Luca")
        Inserisci("Verdi", "Anna")
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "*Mostra Tutti*")
        ' Button46 prints through PrintDocument7 and Button48 through PrintDocument8. Anteprime at
        ' 2 shows each went through a preview that the timer closed.
        Assert.Equal(2, Pagine(registro.PrintDocument7, Sub() Premi(registro.Button46)))
        Assert.Equal(1, Pagine(registro.PrintDocument8, Sub() Premi(registro.Button48)))
        Assert.Equal(2, Dialoghi.Anteprime)
        ' Any message box saying "Unexpected error" would have been collected into Messaggi.
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("Unexpected error"))
    End Sub

    ' Nothing in the program opens the adhesive labels yet: the form is opened over the listed registry.
    <Fact>
    Public Sub AdhesiveLabelsArePrintedForTheListedCustomers()
        Inizia()
        ' 25 customers give the label form more than one page of labels: 2 are expected.
        For i = 1 To 25
            Inserisci("Cliente" & i, "Nome")
        Next
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "*Mostra Tutti*")
        Dim etichette = Forms.StampaEtichetteAdesive
        ' The label form becomes an MDI child of the main form. Closing the registry is expected
        ' to hide it.
        etichette.MdiParent = Forms.Principale
        etichette.Show()
        Application.DoEvents()
        Assert.Equal("Etichette da stampare: 25", etichette.Label1.Text)
        Assert.Equal(2, Pagine(etichette.PrintDocument1, Sub() Premi(etichette.Button1)))
        registro.Close()
        Assert.False(etichette.Visible)
    End Sub

    <Fact>
    Public Sub MandatesArePrintedForTheListAndMarked()
        Inizia()
        ' A DatiFatture row is inserted before any mandate is printed.
        Sql("INSERT INTO DatiFatture (Nome, Via, N, CAP, Citta) VALUES ('Studio', 'Via Roma', '1', '73100', 'Lecce')")
        Dim id = Inserisci("Rossi", "Mario")
        Inserisci("Bianchi", "Luca")
        ' A customer without a phone number is printed too.
        Sql("UPDATE Anagrafica SET Tel1=NULL, Cell1=NULL WHERE ID=" & id)
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "*Mostra Tutti*")
        registro.TextBoxLuogo.Text = "Lecce"
        Dim documenti = {registro.PrintDocument1A, registro.PrintDocument1, registro.PrintDocument1B, registro.PrintDocument4}
        ' Choices 1 to 4 typed in the InputBox pick these documents in this order. perCliente
        ' holds the pages per customer, multiplied by the 2 listed customers.
        Dim perCliente = {3, 2, 2, 6}
        ' Answering No to marking the mandates as printed keeps Mandato unset through the four
        ' runs.
        Dialoghi.RisposteNo.Add("Impostare i Mandati come stampati?")
        For scelta = 1 To 4
            Dialoghi.InputBoxRisposta = CStr(scelta)
            ' scelta - 1 because the arrays are zero-based.
            Assert.Equal(2 * perCliente(scelta - 1), Pagine(documenti(scelta - 1), Sub() Premi(registro.Button16)))
        Next
        Assert.Equal(0L, Sql("SELECT count(*) FROM Anagrafica WHERE Mandato='SI'"))
        ' With RisposteNo cleared the question is answered Yes, so this print marks both
        ' customers.
        Dialoghi.RisposteNo.Clear()
        Dialoghi.InputBoxRisposta = "1"
        Premi(registro.Button16)
        Assert.Equal(2L, Sql("SELECT count(*) FROM Anagrafica WHERE Mandato='SI'"))
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("Unexpected error"))
    End Sub

    <Fact>
    Public Sub RevocationAndWithdrawalLettersArePrintedAndMarked()
        Inizia()
        Inserisci("Rossi", "Mario")
        Dim registro = ApriRegistro()
        Cerca(registro, registro.RadioButton2, "*Mostra Tutti*")
        ' The revocation takes 2 pages for one customer and sets only Revoca; the withdrawal then
        ' sets Recesso.
        Assert.Equal(2, Pagine(registro.PrintDocument2, Sub() Premi(registro.Button17)))
        Assert.Equal("SI", Sql("SELECT Revoca FROM Anagrafica"))
        Assert.Equal("NO", Sql("SELECT Recesso FROM Anagrafica"))
        Assert.Equal(1, Pagine(registro.PrintDocument3, Sub() Premi(registro.Button18)))
        Assert.Equal("SI", Sql("SELECT Recesso FROM Anagrafica"))
        ' With CheckBox16 checked, the customer just marked is no longer listed.
        registro.CheckBox16.Checked = True
        Assert.Empty(Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
    End Sub

    <Fact>
    Public Sub SearchKeepsOnlyCustomersInTheExternalList()
        Inizia()
        Inserisci("Rossi", "Mario", "RSSMRA80C25H501X")
        Inserisci("Bianchi", "Luca", "BNCLCU75A01F205Y")
        Dim registro = ApriRegistro()
        ' TextBox9 takes a list file keyed by a CUAA column. CheckBox22 keeps only customers whose
        ' code is in it.
        registro.TextBox9.Text = Elenco("CUAA", "BNCLCU75A01F205Y")
        registro.CheckBox22.Checked = True
        Assert.Equal({"Bianchi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
    End Sub

    <Fact>
    Public Sub ServiceAmountIsChangedForTheYearOnSlipFreeRows()
        Inizia()
        Dim anno = Date.Today.Year
        ' Three rows: current year without a slip (IDBollettino 0), current year with a slip, and
        ' previous year. Only the first may change.
        Sql("INSERT INTO ServiziCliente (IDCliente, Anno, Codice, Descrizione, Prezzo, IDBollettino) VALUES (1, " & anno & ", 'D.U.', 'Domanda Unica', 50, 0)")
        Sql("INSERT INTO ServiziCliente (IDCliente, Anno, Codice, Descrizione, Prezzo, IDBollettino) VALUES (2, " & anno & ", 'D.U.', 'Domanda Unica', 50, 7)")
        Sql("INSERT INTO ServiziCliente (IDCliente, Anno, Codice, Descrizione, Prezzo, IDBollettino) VALUES (3, " & anno - 1 & ", 'D.U.', 'Domanda Unica', 50, 0)")
        Dim registro = ApriRegistro()
        Assert.Equal(4, registro.DataGridView2.RowCount)
        Assert.Equal("N° 4", registro.Label45.Text)
        ' Pressing Button50 before a row of DataGridView2 is clicked only shows a message.
        Premi(registro.Button50)
        Assert.Contains("Dati non selezionati", Messaggi(Messaggi.Count - 1))
        Chiama(registro, "DataGridView2_CellClick", registro.DataGridView2, New DataGridViewCellEventArgs(1, 0))
        Assert.Equal("D.U. - Domanda Unica", registro.TextBox12.Text)
        ' The price is typed with a decimal comma and expected back as 60.5.
        registro.TextBox13.Text = "60,50"
        Premi(registro.Button50)
        ' One row is changed: the ones with a slip or of the previous year keep 50.
        Assert.Contains("Importi modificati: 1", Messaggi(Messaggi.Count - 1))
        Assert.Equal(60.5, Sql("SELECT Prezzo FROM ServiziCliente WHERE IDCliente=1"))
        Assert.Equal(50.0, Sql("SELECT Prezzo FROM ServiziCliente WHERE IDCliente=2"))
        Assert.Equal(50.0, Sql("SELECT Prezzo FROM ServiziCliente WHERE IDCliente=3"))
    End Sub

    <Fact>
    Public Sub CustomersAreFoundByTheServiceTheyHadInTwoYears()
        Inizia()
        Dim anno = Date.Today.Year
        Dim rossi = Inserisci("Rossi", "Mario")
        Dim bianchi = Inserisci("Bianchi", "Luca")
        ' The first customer has the service in both years, the second only in the previous year.
        For Each riga In {(rossi, anno - 1), (rossi, anno), (bianchi, anno - 1)}
            Sql("INSERT INTO ServiziCliente (IDCliente, Anno, Codice, Prezzo, IDBollettino) VALUES (" & riga.Item1 & ", " & riga.Item2 & ", 'D.U.', 50, 0)")
        Next
        Dim registro = ApriRegistro()
        ' Choosing item 0 of ComboBox6 fills ComboBox7 with the service code.
        registro.ComboBox6.SelectedIndex = 0
        Assert.Equal("D.U.", registro.ComboBox7.Text)
        ' By default Button54 lists the customer who had the service last year but not this year.
        ' RadioButton10 lists the one who had it in both.
        Premi(registro.Button54)
        Assert.Equal({"Bianchi"}, Righe(registro))
        registro.RadioButton10.Checked = True
        Premi(registro.Button54)
        Assert.Equal({"Rossi"}, Righe(registro))
        ' CheckBox42 applies the default case to the registry search.
        registro.CheckBox42.Checked = True
        Assert.Equal({"Bianchi"}, Cerca(registro, registro.RadioButton2, "*Mostra Tutti*"))
    End Sub

    <Fact>
    Public Sub ToolsRefuseAnEmptyListOrNoSelection()
        Inizia()
        ' Button9 is enabled by TextBoxSMS on the main form being "1". The registry has to be
        ' reopened to see "0", so the value is read when the form opens.
        Forms.Principale.TextBoxSMS.Text = "1"
        Dim registro = ApriRegistro()
        Assert.True(registro.Button9.Enabled)
        Premi(registro.Button9)
        Assert.Contains("L'elenco è vuoto!!!", Messaggi(Messaggi.Count - 1))
        Premi(registro.Button17)
        Assert.Contains("L'elenco è vuoto!!!", Messaggi(Messaggi.Count - 1))
        ' Button45 with no row clicked refuses before writing anything.
        Premi(registro.Button45)
        Assert.Contains("Nessun Elemento Iniziale o Singolo Selezionato.", Messaggi(Messaggi.Count - 1))
        Forms.Principale.TextBoxSMS.Text = "0"
        registro.Close()
        registro = ApriRegistro()
        Assert.False(registro.Button9.Enabled)
    End Sub

End Class

' Answers the program's dialogs as a user would: confirmations with Yes (or No when the text
' contains one of RisposteNo), an InputBox with InputBoxRisposta, and print previews closed once
' their pages are drawn. Texts of the message boxes go into Messaggi as with Ambiente.
Friend Module Dialoghi
    ''' <summary>
    ''' Substrings of message texts to answer No. The list is ReadOnly, so it is cleared, never
    ''' replaced.
    ''' </summary>
    Public ReadOnly RisposteNo As New List(Of String)
    Public InputBoxRisposta As String = ""
    ''' <summary>
    ''' Previews closed since the last Inizia.
    ''' </summary>
    Public Anteprime As Integer
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread's message loop, which a modal dialog keeps
    ''' running. So it can answer a dialog while the button that opened it is still waiting.
    ''' </summary>
    Private WithEvents Risponditore As Timer
    ''' <summary>
    ''' Ticks spent on an undrawn preview. 300 ticks at 30 ms is about 9 seconds.
    ''' </summary>
    Private Attese As Integer

    Public Sub Inizia()
        Ambiente.Avvia()
        Chiusore.Stop()
        ' The timer is created once and reused by every test; the preview count starts again at 0.
        If Risponditore Is Nothing Then Risponditore = New Timer() With {.Interval = 30}
        Anteprime = 0
        Risponditore.Start()
    End Sub

    Public Sub Ferma()
        ' Both are null-checked, since Dispose also runs for a test that never called Inizia.
        If Risponditore IsNot Nothing Then Risponditore.Stop()
        If Chiusore IsNot Nothing Then Chiusore.Start()
    End Sub

    Private Sub Risponditore_Tick(sender As Object, e As EventArgs) Handles Risponditore.Tick
        ' The open forms are copied first, because closing one inside the loop would change
        ' OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim testo = TestoDi(f)
                Messaggi.Add(testo)
                ' No if any RisposteNo text is part of the message, otherwise Yes. Setting
                ' DialogResult closes the modal box.
                f.DialogResult = If(RisposteNo.Any(Function(r) testo.Contains(r)), DialogResult.No, DialogResult.Yes)
            ElseIf TypeOf f Is PrintPreviewDialog Then
                ' The preview is closed once it has drawn its pages (Mono keeps them in page_infos).
                Dim pagine = GetType(PrintPreviewControl).GetField("page_infos", Campi).GetValue(CType(f, PrintPreviewDialog).PrintPreviewControl)
                Attese += 1
                ' The preview closes once it has pages, or after 300 ticks. Attese is shared by
                ' all previews and starts again from 0 at each close.
                If pagine IsNot Nothing OrElse Attese > 300 Then
                    Attese = 0
                    Anteprime += 1
                    f.Close()
                End If
            ElseIf f.Modal AndAlso f.GetType() Is GetType(Form) Then
                For Each c As Control In f.Controls
                    If TypeOf c Is TextBox Then c.Text = InputBoxRisposta
                Next
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub
End Module
