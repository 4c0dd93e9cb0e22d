' The settings forms of the Opzioni menu and the company data: each value saved from its form is
' what the program uses after a new start on the same database.
Public Class OpzioniTests

    ''' <summary>
    ''' The company data form writes the same five values into each of the three heading tables
    ''' DatiFatture, DatiDDT and DatiOrdinazione. After a restart, saving again from the other menu
    ''' entry still leaves one row in DatiFatture, and the new name reaches DatiDDT too.
    ''' </summary>
    <Fact>
    Public Sub DatiSocietariGoToEveryDocumentHeaderAndComeBack()
        Avvia()
        ' This test opens the same DatiFatt form through ToolStripMenuItem30 here and through
        ' DatiFatturazioneToolStripMenuItem after the restart.
        Forms.Principale.ToolStripMenuItem30.PerformClick()
        ' PerformClick runs the click handler at once, and DoEvents then handles any window
        ' messages it queued, so the form has finished opening before its boxes are written.
        Application.DoEvents()
        Dim f As DatiFatt = Forms.DatiFatt
        f.TextBox1.Text = "Agri Srl"
        f.TextBox2.Text = "Via Roma"
        f.TextBox3.Text = "12"
        f.TextBox7.Text = "01234567890"
        f.TextBox10.Text = "/tmp/logo.png"
        Premi(f.Button1)
        For Each tabella As String In {"DatiFatture", "DatiDDT", "DatiOrdinazione"}
            ' The || operator joins the five columns with '|', so one scalar compares them all.
            ' The single expected string per table means each table got exactly the same values.
            Assert.Equal("Agri Srl|Via Roma|12|01234567890|/tmp/logo.png", Sql("SELECT Nome||'|'||Via||'|'||N||'|'||Piva||'|'||Logo FROM " & tabella))
        Next

        ' From here the form is filled again from the database on a new start, so the check below
        ' reads what was saved, not what was typed.
        Riavvia()
        Forms.Principale.DatiFatturazioneToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.Equal("Agri Srl", Forms.DatiFatt.TextBox1.Text)
        Forms.DatiFatt.TextBox1.Text = "Agri Spa"
        Premi(Forms.DatiFatt.Button1)
        ' A count of 1 after the second save means the row was overwritten rather than another one
        ' added.
        Assert.Equal(1L, Sql("SELECT count(*) FROM DatiFatture"))
        Assert.Equal("Agri Spa", Sql("SELECT Nome FROM DatiDDT"))
    End Sub

    <Fact>
    Public Sub DatiEmailAreKeptForTheMailForms()
        Avvia()
        Forms.Principale.DatiEmailToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim f As DatiMail = Forms.DatiMail
        f.TextBox1.Text = "ufficio@example.com"
        f.TextBox2.Text = "segreta"
        f.TextBox3.Text = "localhost"
        ' The test sets no SSL control, and the stored row ID=0 reads SSL 'NO'.
        f.NumericUpDown1.Value = 2525
        Premi(f.Button1)
        Assert.Equal("ufficio@example.com|segreta|localhost|2525|NO", Sql("SELECT Mail||'|'||Password||'|'||SMTP||'|'||Porta||'|'||SSL FROM DatiMail WHERE ID=0"))

        Riavvia()
        Forms.Principale.DatiEmailToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Assert.Equal("localhost", Forms.DatiMail.TextBox3.Text)
        ' NumericUpDown.Value is a Decimal, so the expected port is written as a Decimal literal
        ' of the same type.
        Assert.Equal(2525D, Forms.DatiMail.NumericUpDown1.Value)
    End Sub

    <Fact>
    Public Sub PrinterChosenIsThePrinterAfterRestart()
        Avvia()
        Forms.Principale.OpsioniDiStampaToolStripMenuItem.PerformClick()
        Application.DoEvents()
        ' The printer is set through the combo box text, not by picking an item. The name then
        ' shows in Principale.TextBox8 right after saving and again after a restart.
        Forms.OpzioniStampa.ComboBox1.Text = "PDF"
        Premi(Forms.OpzioniStampa.Button1)
        Assert.Equal("PDF", Forms.Principale.TextBox8.Text)

        Riavvia()
        Assert.Equal("PDF", Forms.Principale.TextBox8.Text)
    End Sub

    <Fact>
    Public Sub SystemOptionsAreReadBackAtStart()
        Avvia()
        ' On a new database the birthday option reads "NO" before the options form is ever saved.
        Assert.Equal("NO", Forms.Principale.TextOpzioneCompleanni.Text)
        Forms.Principale.OpzioniAvvisiToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Forms.OpzioniSistema.CheckBox1.Checked = True
        Forms.OpzioniSistema.ComboBox1.Text = "NO"
        Premi(Forms.OpzioniSistema.Button1)
        ' Checking CheckBox1 stores the AvvisoCompleanni option with Stato1 'SI'. After the
        ' restart that option reads "SI" on the main form, and TextAutoSaveDB reads "NO".
        Assert.Equal(1L, Sql("SELECT count(*) FROM TORVALIOOpzioni WHERE Descrizione='AvvisoCompleanni' AND Stato1='SI'"))

        Riavvia()
        Assert.Equal("SI", Forms.Principale.TextOpzioneCompleanni.Text)
        Assert.Equal("NO", Forms.Principale.TextAutoSaveDB.Text)

        ' A customer born yesterday brings no birthday box; one born on this day is listed in it.
        Dim nato = Sub(d As Date, cognome As String) Sql("INSERT INTO Anagrafica (RagioneSociale,Cognome,Nome,DataNascita) VALUES ('','" & cognome & "','Mario','" & d.AddYears(-40).ToString("yyyy-MM-dd") & " 00:00:00')")
        ' The birth date stored is 40 years before the given day, so only the day and month can
        ' match today. Yesterday minus 40 years keeps yesterday's day and month, which lies
        ' outside today's list. Each insert is followed by a restart because the check is made on
        ' the messages shown after a start.
        nato(Today.AddDays(-1), "Bianchi")
        Riavvia()
        Assert.DoesNotContain(Messaggi, Function(m) m.Contains("Compleanni di oggi"))
        nato(Today, "Rossi")
        Riavvia()
        ' The second check also requires that the message naming Rossi Mario does not name
        ' Bianchi, so yesterday's customer is left out even when today's list is not empty.
        Assert.Contains(Messaggi, Function(m) m.Contains("Compleanni di oggi") AndAlso m.Contains("Rossi Mario") AndAlso Not m.Contains("Bianchi"))
    End Sub

    <Fact>
    Public Sub VatRatesAreLoadedIntoIva1To4AfterRestart()
        Avvia()
        Forms.Principale.AliquoteIvaToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim f As AliquoteIva = Forms.AliquoteIva
        ' The four spinners are saved to OpzioniIva row ID=0 and loaded back in the same order
        ' into IVA1 to IVA4.
        f.NumericUpDown1.Value = 4
        f.NumericUpDown2.Value = 5
        f.NumericUpDown3.Value = 10
        f.NumericUpDown4.Value = 22
        Premi(f.Button1)
        Assert.Equal(1L, Sql("SELECT count(*) FROM OpzioniIva WHERE ID=0 AND IVA4=22"))

        Riavvia()
        Dim p = Forms.Principale
        ' Joining the four boxes with '|' checks their order as well as their values in one
        ' assertion.
        Assert.Equal("4|5|10|22", p.IVA1.Text & "|" & p.IVA2.Text & "|" & p.IVA3.Text & "|" & p.IVA4.Text)
    End Sub

    <Fact>
    Public Sub CustomBackgroundIsAppliedAtStartUntilDefaultIsChosen()
        Avvia()
        ' A 7×5 bitmap gives a width, 7, that tells the custom picture apart from the default
        ' background.
        Dim immagine As String = IO.Path.Combine(IO.Path.GetTempPath(), "hB_sfondo.png")
        Using b As New Drawing.Bitmap(7, 5)
            b.Save(immagine, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' Scrivi is given the file path together with the menu click that asks for it.
        Scrivi(immagine, AddressOf Forms.Principale.PersonalizzaToolStripMenuItem.PerformClick)
        Assert.Equal(7, Forms.Principale.BackgroundImage.Width)

        Riavvia()
        Assert.Equal(7, Forms.Principale.BackgroundImage.Width)

        Forms.Principale.PredefinitoToolStripMenuItem.PerformClick()
        Riavvia()
        ' Assert.Same checks reference identity. After choosing the default and restarting, the
        ' background is the very image object held by ArcImg.PictureBox8, not a copy of the custom
        ' file.
        Assert.Same(Forms.ArcImg.PictureBox8.Image, Forms.Principale.BackgroundImage)
    End Sub

    <Fact>
    Public Sub SlipHolderIsLoadedAtStartAndItsPrefixIsKept()
        Avvia()
        Forms.Principale.ToolStripMenuItem20.PerformClick()
        Application.DoEvents()
        Dim f As DatiBoll = Forms.DatiBoll
        f.TextBox1.Text = "Coop Agricola"
        f.TextBox2.Text = "123456"
        f.TextBox3.Text = "CAA"
        f.TextBox4.Text = "IT60X0542811101000000123456"
        ' Button2 is pressed once before Button1 and once after it with a new name, and the grid
        ' ends with two rows. The holder shown on the main form after the restart is the first
        ' one, Coop Agricola, and its prefix CAA is kept in DatiBollettini row ID=0.
        Premi(f.Button2)
        Premi(f.Button1)
        f.TextBox1.Text = "Secondo Ente"
        Premi(f.Button2)
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        Assert.Equal("CAA", Sql("SELECT PrefissoCausale FROM DatiBollettini WHERE ID=0"))

        Riavvia()
        Dim p = Forms.Principale
        Assert.Equal("Coop Agricola|123456|CAA|IT60X0542811101000000123456", p.TextBoxBolInt.Text & "|" & p.TextBoxBollCC.Text & "|" & p.PrefBoll.Text & "|" & p.TextBoxBollIBAN.Text)
    End Sub

    <Fact>
    Public Sub ModulisticaKeepsTheFormsArchive()
        Avvia()
        ' The file name contains a space, and the archive name taken from it drops the extension:
        ' "Delega Ritiro.txt" becomes "Delega Ritiro".
        Dim modulo As String = IO.Path.Combine(IO.Path.GetTempPath(), "Delega Ritiro.txt")
        IO.File.WriteAllText(modulo, "delega")
        Forms.Principale.ModulisticaToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Scrivi(modulo, Sub() Premi(Forms.Modulistica.Button4))
        Assert.Equal("Delega Ritiro", Forms.Modulistica.TextBox1.Text)
        Premi(Forms.Modulistica.Button1)

        Riavvia()
        Forms.Principale.ModulisticaToolStripMenuItem.PerformClick()
        Application.DoEvents()
        Dim f As Modulistica = Forms.Modulistica
        Assert.Equal(1, f.DataGridView1.Rows.Count)
        ' After the restart the archive holds one row, and cell 2 of that row keeps the full path
        ' of the file.
        Assert.Equal(modulo, f.DataGridView1.Rows(0).Cells(2).Value)
        ' Setting the current cell marks which archived form Button3 acts on.
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
        ' Deleting asks first; the box, answered by closing it, is not a yes: the form stays archived.
        Premi(f.Button3)
        Assert.Contains(Messaggi, Function(m) m.Contains("Eliminare Delega Ritiro?"))
        Assert.Equal(1L, Sql("SELECT count(*) FROM Modulistica"))
    End Sub

    <Fact>
    Public Sub WrongValidityCodeIsRefusedAndNotKept()
        Avvia()
        Dim p = Forms.Principale
        ' The test makes the menu item visible itself before clicking it.
        p.InserisciCodiceValiditàToolStripMenuItem.Visible = True
        ' The code "ABC" is refused with "Codice Errato", and no row is written to Statistica.
        Scrivi("ABC", AddressOf p.InserisciCodiceValiditàToolStripMenuItem.PerformClick)
        Application.DoEvents()
        Assert.Contains(Messaggi, Function(m) m.Contains("Codice Errato"))
        Assert.Equal(0L, Sql("SELECT count(*) FROM Statistica"))
    End Sub
End Class
