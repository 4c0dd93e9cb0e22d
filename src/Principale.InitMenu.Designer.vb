Partial Class Principale
    Inherits System.Windows.Forms.Form

    Friend WithEvents SelReteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CercaNellaReteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SincronizzaReteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StoricoMerceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatisticheMerceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MaterialiToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProdottiToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MagazzinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserisciMagazzinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaMagazzinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancellaMagazzinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InventarioMagazzinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdinazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuovaOrdinazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaOrdinazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancellaOrdinazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListaOrdinazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FatturazioneToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatiFatturazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FatturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmesseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RicevuteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DDTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmettiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancellaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NumerazioniDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrimaNotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem46 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem48 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElencoUtentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem51 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem52 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem53 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatiInterniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpsioniDiStampaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpzioniAvvisiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatiInterniToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatiEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatiFatttureDDTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MisureToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoPagamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArtIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AliquoteIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EsportaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ServerClientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AssistenzaRemotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SfondoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PredefinitoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PersonalizzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AggiornamentoSoftwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllarmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem54 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem55 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem56 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem57 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserisciCodiceValiditàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents FattureINS As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPassMySql As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserMySql As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDataBaseMySql As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDominioMySql As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLocal As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBoxROL As System.Windows.Forms.TextBox
    Friend WithEvents TextModuliN As System.Windows.Forms.TextBox
    Friend WithEvents TextModuli As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents IVA2021 As System.Windows.Forms.TextBox
    Friend WithEvents VARIVA2 As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents VARIVA1 As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents IVA2123 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents TextBoxNMaxFatture As TextBox
    Friend WithEvents Label27 As Label

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principale))
        Me.SelReteToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelReteToolStripMenuItem.Name = "SelReteToolStripMenuItem"
        Me.SelReteToolStripMenuItem.Size = New System.Drawing.Size(199, 32)
        Me.SelReteToolStripMenuItem.Text = "Seleziona Rete"
        Me.CercaNellaReteToolStripMenuItem.Image = CType(resources.GetObject("CercaNellaReteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CercaNellaReteToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CercaNellaReteToolStripMenuItem.Name = "CercaNellaReteToolStripMenuItem"
        Me.CercaNellaReteToolStripMenuItem.Size = New System.Drawing.Size(199, 32)
        Me.CercaNellaReteToolStripMenuItem.Text = "Cerca nella Rete"
        Me.SincronizzaReteToolStripMenuItem.Image = CType(resources.GetObject("SincronizzaReteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SincronizzaReteToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SincronizzaReteToolStripMenuItem.Name = "SincronizzaReteToolStripMenuItem"
        Me.SincronizzaReteToolStripMenuItem.Size = New System.Drawing.Size(199, 32)
        Me.SincronizzaReteToolStripMenuItem.Text = "Sincronizza Rete"
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(234, 6)
        Me.StoricoMerceToolStripMenuItem.Image = CType(resources.GetObject("StoricoMerceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StoricoMerceToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StoricoMerceToolStripMenuItem.Name = "StoricoMerceToolStripMenuItem"
        Me.StoricoMerceToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.StoricoMerceToolStripMenuItem.Text = "Storico Merce"
        Me.StatisticheMerceToolStripMenuItem.Image = CType(resources.GetObject("StatisticheMerceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StatisticheMerceToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StatisticheMerceToolStripMenuItem.Name = "StatisticheMerceToolStripMenuItem"
        Me.StatisticheMerceToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.StatisticheMerceToolStripMenuItem.Text = "Statistiche Merce"
        Me.ToolStripMenuItem3.Image = CType(resources.GetObject("ToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(237, 36)
        Me.ToolStripMenuItem3.Text = "Scheda Merce"
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(234, 6)
        Me.ToolStripSeparator14.Visible = False
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(234, 6)
        Me.ToolStripSeparator15.Visible = False
        Me.MaterialiToolStripMenuItem1.Image = CType(resources.GetObject("MaterialiToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.MaterialiToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MaterialiToolStripMenuItem1.Name = "MaterialiToolStripMenuItem1"
        Me.MaterialiToolStripMenuItem1.Size = New System.Drawing.Size(237, 36)
        Me.MaterialiToolStripMenuItem1.Text = "Abbonamenti"
        Me.MaterialiToolStripMenuItem1.Visible = False
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(234, 6)
        Me.ToolStripSeparator16.Visible = False
        Me.ProdottiToolStripMenuItem1.Image = CType(resources.GetObject("ProdottiToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ProdottiToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ProdottiToolStripMenuItem1.Name = "ProdottiToolStripMenuItem1"
        Me.ProdottiToolStripMenuItem1.Size = New System.Drawing.Size(237, 36)
        Me.ProdottiToolStripMenuItem1.Text = "Tessere Fidelity"
        Me.ProdottiToolStripMenuItem1.Visible = False
        Me.MagazzinoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InserisciMagazzinoToolStripMenuItem, Me.ModificaMagazzinoToolStripMenuItem, Me.CancellaMagazzinoToolStripMenuItem, Me.ToolStripSeparator11, Me.InventarioMagazzinoToolStripMenuItem})
        Me.MagazzinoToolStripMenuItem.Enabled = False
        Me.MagazzinoToolStripMenuItem.Image = CType(resources.GetObject("MagazzinoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MagazzinoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MagazzinoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.MagazzinoToolStripMenuItem.Name = "MagazzinoToolStripMenuItem"
        Me.MagazzinoToolStripMenuItem.Size = New System.Drawing.Size(119, 31)
        Me.MagazzinoToolStripMenuItem.Text = "M&agazzino"
        Me.InserisciMagazzinoToolStripMenuItem.Image = CType(resources.GetObject("InserisciMagazzinoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InserisciMagazzinoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InserisciMagazzinoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.InserisciMagazzinoToolStripMenuItem.Name = "InserisciMagazzinoToolStripMenuItem"
        Me.InserisciMagazzinoToolStripMenuItem.Size = New System.Drawing.Size(228, 34)
        Me.InserisciMagazzinoToolStripMenuItem.Text = "Inserisci Magazzino"
        Me.ModificaMagazzinoToolStripMenuItem.Image = CType(resources.GetObject("ModificaMagazzinoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaMagazzinoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ModificaMagazzinoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ModificaMagazzinoToolStripMenuItem.Name = "ModificaMagazzinoToolStripMenuItem"
        Me.ModificaMagazzinoToolStripMenuItem.Size = New System.Drawing.Size(228, 34)
        Me.ModificaMagazzinoToolStripMenuItem.Text = "Modifica Magazzino"
        Me.CancellaMagazzinoToolStripMenuItem.Image = CType(resources.GetObject("CancellaMagazzinoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaMagazzinoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CancellaMagazzinoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.CancellaMagazzinoToolStripMenuItem.Name = "CancellaMagazzinoToolStripMenuItem"
        Me.CancellaMagazzinoToolStripMenuItem.Size = New System.Drawing.Size(228, 34)
        Me.CancellaMagazzinoToolStripMenuItem.Text = "Cancella Magazzino"
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(225, 6)
        Me.InventarioMagazzinoToolStripMenuItem.Image = CType(resources.GetObject("InventarioMagazzinoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InventarioMagazzinoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InventarioMagazzinoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.InventarioMagazzinoToolStripMenuItem.Name = "InventarioMagazzinoToolStripMenuItem"
        Me.InventarioMagazzinoToolStripMenuItem.Size = New System.Drawing.Size(228, 34)
        Me.InventarioMagazzinoToolStripMenuItem.Text = "Inventario"
        Me.OrdinazioniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovaOrdinazioneToolStripMenuItem, Me.ModificaOrdinazioneToolStripMenuItem, Me.CancellaOrdinazioneToolStripMenuItem, Me.ListaOrdinazioniToolStripMenuItem})
        Me.OrdinazioniToolStripMenuItem.Enabled = False
        Me.OrdinazioniToolStripMenuItem.Image = CType(resources.GetObject("OrdinazioniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OrdinazioniToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OrdinazioniToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.OrdinazioniToolStripMenuItem.Name = "OrdinazioniToolStripMenuItem"
        Me.OrdinazioniToolStripMenuItem.Size = New System.Drawing.Size(121, 31)
        Me.OrdinazioniToolStripMenuItem.Text = "O&rdinazioni"
        Me.NuovaOrdinazioneToolStripMenuItem.Image = CType(resources.GetObject("NuovaOrdinazioneToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NuovaOrdinazioneToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NuovaOrdinazioneToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.NuovaOrdinazioneToolStripMenuItem.Name = "NuovaOrdinazioneToolStripMenuItem"
        Me.NuovaOrdinazioneToolStripMenuItem.Size = New System.Drawing.Size(239, 34)
        Me.NuovaOrdinazioneToolStripMenuItem.Text = "Nuova Ordinazione"
        Me.ModificaOrdinazioneToolStripMenuItem.Image = CType(resources.GetObject("ModificaOrdinazioneToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaOrdinazioneToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ModificaOrdinazioneToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ModificaOrdinazioneToolStripMenuItem.Name = "ModificaOrdinazioneToolStripMenuItem"
        Me.ModificaOrdinazioneToolStripMenuItem.Size = New System.Drawing.Size(239, 34)
        Me.ModificaOrdinazioneToolStripMenuItem.Text = "Revisione Ordinazione"
        Me.CancellaOrdinazioneToolStripMenuItem.Image = CType(resources.GetObject("CancellaOrdinazioneToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaOrdinazioneToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CancellaOrdinazioneToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.CancellaOrdinazioneToolStripMenuItem.Name = "CancellaOrdinazioneToolStripMenuItem"
        Me.CancellaOrdinazioneToolStripMenuItem.Size = New System.Drawing.Size(239, 34)
        Me.CancellaOrdinazioneToolStripMenuItem.Text = "Cancella Ordinazione"
        Me.ListaOrdinazioniToolStripMenuItem.Image = CType(resources.GetObject("ListaOrdinazioniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ListaOrdinazioniToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ListaOrdinazioniToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ListaOrdinazioniToolStripMenuItem.Name = "ListaOrdinazioniToolStripMenuItem"
        Me.ListaOrdinazioniToolStripMenuItem.Size = New System.Drawing.Size(239, 34)
        Me.ListaOrdinazioniToolStripMenuItem.Text = "Lista Ordinazioni"
        Me.FatturazioneToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatiFatturazioneToolStripMenuItem, Me.ToolStripSeparator13, Me.FatturaToolStripMenuItem, Me.ToolStripSeparator18, Me.ToolStripMenuItem6, Me.ToolStripSeparator4, Me.DDTToolStripMenuItem, Me.ToolStripSeparator36, Me.NumerazioniDateToolStripMenuItem, Me.ToolStripSeparator3, Me.PrimaNotaToolStripMenuItem})
        Me.FatturazioneToolStripMenuItem1.Enabled = False
        Me.FatturazioneToolStripMenuItem1.Image = CType(resources.GetObject("FatturazioneToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.FatturazioneToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FatturazioneToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.White
        Me.FatturazioneToolStripMenuItem1.Name = "FatturazioneToolStripMenuItem1"
        Me.FatturazioneToolStripMenuItem1.Size = New System.Drawing.Size(117, 31)
        Me.FatturazioneToolStripMenuItem1.Text = "&Contabilità"
        Me.DatiFatturazioneToolStripMenuItem.Image = CType(resources.GetObject("DatiFatturazioneToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatiFatturazioneToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiFatturazioneToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DatiFatturazioneToolStripMenuItem.Name = "DatiFatturazioneToolStripMenuItem"
        Me.DatiFatturazioneToolStripMenuItem.Size = New System.Drawing.Size(214, 34)
        Me.DatiFatturazioneToolStripMenuItem.Text = "Dati Societari"
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(211, 6)
        Me.FatturaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmesseToolStripMenuItem, Me.RicevuteToolStripMenuItem})
        Me.FatturaToolStripMenuItem.Image = CType(resources.GetObject("FatturaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FatturaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FatturaToolStripMenuItem.Name = "FatturaToolStripMenuItem"
        Me.FatturaToolStripMenuItem.Size = New System.Drawing.Size(214, 34)
        Me.FatturaToolStripMenuItem.Text = "Fatture"
        Me.EmesseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14, Me.ToolStripMenuItem15})
        Me.EmesseToolStripMenuItem.Image = CType(resources.GetObject("EmesseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EmesseToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EmesseToolStripMenuItem.Name = "EmesseToolStripMenuItem"
        Me.EmesseToolStripMenuItem.Size = New System.Drawing.Size(147, 34)
        Me.EmesseToolStripMenuItem.Text = "Emesse"
        Me.ToolStripMenuItem12.Image = CType(resources.GetObject("ToolStripMenuItem12.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(200, 34)
        Me.ToolStripMenuItem12.Text = "Emetti Fattura"
        Me.ToolStripMenuItem13.Image = CType(resources.GetObject("ToolStripMenuItem13.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem13.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(200, 34)
        Me.ToolStripMenuItem13.Text = "Modifica Fattura"
        Me.ToolStripMenuItem14.Image = CType(resources.GetObject("ToolStripMenuItem14.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem14.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(200, 34)
        Me.ToolStripMenuItem14.Text = "Cancella Fattura"
        Me.ToolStripMenuItem15.Image = CType(resources.GetObject("ToolStripMenuItem15.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem15.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(200, 34)
        Me.ToolStripMenuItem15.Text = "Lista Fatture"
        Me.RicevuteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripMenuItem19})
        Me.RicevuteToolStripMenuItem.Image = CType(resources.GetObject("RicevuteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RicevuteToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RicevuteToolStripMenuItem.Name = "RicevuteToolStripMenuItem"
        Me.RicevuteToolStripMenuItem.Size = New System.Drawing.Size(147, 34)
        Me.RicevuteToolStripMenuItem.Text = "Ricevute"
        Me.ToolStripMenuItem16.Image = CType(resources.GetObject("ToolStripMenuItem16.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem16.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(200, 34)
        Me.ToolStripMenuItem16.Text = "Registra Fattura"
        Me.ToolStripMenuItem17.Image = CType(resources.GetObject("ToolStripMenuItem17.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem17.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(200, 34)
        Me.ToolStripMenuItem17.Text = "Modifica Fattura"
        Me.ToolStripMenuItem18.Image = CType(resources.GetObject("ToolStripMenuItem18.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem18.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(200, 34)
        Me.ToolStripMenuItem18.Text = "Cancella Fattura"
        Me.ToolStripMenuItem19.Image = CType(resources.GetObject("ToolStripMenuItem19.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem19.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(200, 34)
        Me.ToolStripMenuItem19.Text = "Lista Fatture"
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(211, 6)
        Me.ToolStripSeparator18.Visible = False
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10})
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(214, 34)
        Me.ToolStripMenuItem6.Text = "Ricevute Fiscali"
        Me.ToolStripMenuItem6.Visible = False
        Me.ToolStripMenuItem7.Image = CType(resources.GetObject("ToolStripMenuItem7.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(258, 34)
        Me.ToolStripMenuItem7.Text = "Emetti Ricevuta Fiscale"
        Me.ToolStripMenuItem8.Image = CType(resources.GetObject("ToolStripMenuItem8.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(258, 34)
        Me.ToolStripMenuItem8.Text = "Modifica Ricevuta Fiscale"
        Me.ToolStripMenuItem9.Image = CType(resources.GetObject("ToolStripMenuItem9.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(258, 34)
        Me.ToolStripMenuItem9.Text = "Cancella Ricevuta Fiscale"
        Me.ToolStripMenuItem10.Image = CType(resources.GetObject("ToolStripMenuItem10.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(258, 34)
        Me.ToolStripMenuItem10.Text = "Lista Ricevute Fiscali"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(211, 6)
        Me.DDTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmettiToolStripMenuItem, Me.ModificaToolStripMenuItem, Me.CancellaToolStripMenuItem, Me.ListaToolStripMenuItem})
        Me.DDTToolStripMenuItem.Image = CType(resources.GetObject("DDTToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DDTToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DDTToolStripMenuItem.Name = "DDTToolStripMenuItem"
        Me.DDTToolStripMenuItem.Size = New System.Drawing.Size(214, 34)
        Me.DDTToolStripMenuItem.Text = "DDT"
        Me.EmettiToolStripMenuItem.Image = CType(resources.GetObject("EmettiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EmettiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EmettiToolStripMenuItem.Name = "EmettiToolStripMenuItem"
        Me.EmettiToolStripMenuItem.Size = New System.Drawing.Size(146, 32)
        Me.EmettiToolStripMenuItem.Text = "Emetti"
        Me.ModificaToolStripMenuItem.Image = CType(resources.GetObject("ModificaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ModificaToolStripMenuItem.Name = "ModificaToolStripMenuItem"
        Me.ModificaToolStripMenuItem.Size = New System.Drawing.Size(146, 32)
        Me.ModificaToolStripMenuItem.Text = "Modifica"
        Me.CancellaToolStripMenuItem.Image = CType(resources.GetObject("CancellaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancellaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CancellaToolStripMenuItem.Name = "CancellaToolStripMenuItem"
        Me.CancellaToolStripMenuItem.Size = New System.Drawing.Size(146, 32)
        Me.CancellaToolStripMenuItem.Text = "Cancella"
        Me.ListaToolStripMenuItem.Image = CType(resources.GetObject("ListaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ListaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ListaToolStripMenuItem.Name = "ListaToolStripMenuItem"
        Me.ListaToolStripMenuItem.Size = New System.Drawing.Size(146, 32)
        Me.ListaToolStripMenuItem.Text = "Lista"
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(211, 6)
        Me.NumerazioniDateToolStripMenuItem.Image = CType(resources.GetObject("NumerazioniDateToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NumerazioniDateToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NumerazioniDateToolStripMenuItem.Name = "NumerazioniDateToolStripMenuItem"
        Me.NumerazioniDateToolStripMenuItem.Size = New System.Drawing.Size(214, 34)
        Me.NumerazioniDateToolStripMenuItem.Text = "Numerazioni/Date"
        Me.NumerazioniDateToolStripMenuItem.Visible = False
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(211, 6)
        Me.ToolStripSeparator3.Visible = False
        Me.PrimaNotaToolStripMenuItem.Image = CType(resources.GetObject("PrimaNotaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrimaNotaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PrimaNotaToolStripMenuItem.Name = "PrimaNotaToolStripMenuItem"
        Me.PrimaNotaToolStripMenuItem.Size = New System.Drawing.Size(214, 34)
        Me.PrimaNotaToolStripMenuItem.Text = "Prima Nota"
        Me.ToolStripMenuItem46.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem47, Me.ToolStripMenuItem48, Me.ToolStripMenuItem49, Me.ToolStripMenuItem50, Me.ElencoUtentiToolStripMenuItem, Me.ToolStripMenuItem51, Me.ToolStripMenuItem52, Me.ToolStripMenuItem53})
        Me.ToolStripMenuItem46.Enabled = False
        Me.ToolStripMenuItem46.Image = CType(resources.GetObject("ToolStripMenuItem46.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem46.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem46.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        Me.ToolStripMenuItem46.Size = New System.Drawing.Size(96, 31)
        Me.ToolStripMenuItem46.Text = "&Accesso"
        Me.ToolStripMenuItem47.Image = CType(resources.GetObject("ToolStripMenuItem47.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem47.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem47.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        Me.ToolStripMenuItem47.Size = New System.Drawing.Size(238, 32)
        Me.ToolStripMenuItem47.Text = "Accedi"
        Me.ToolStripMenuItem48.Image = CType(resources.GetObject("ToolStripMenuItem48.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem48.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem48.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        Me.ToolStripMenuItem48.Size = New System.Drawing.Size(238, 32)
        Me.ToolStripMenuItem48.Text = "Disconnetti"
        Me.ToolStripMenuItem49.Image = CType(resources.GetObject("ToolStripMenuItem49.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem49.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem49.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Size = New System.Drawing.Size(238, 32)
        Me.ToolStripMenuItem49.Text = "Nuovo Account"
        Me.ToolStripMenuItem49.Visible = False
        Me.ToolStripMenuItem50.Image = CType(resources.GetObject("ToolStripMenuItem50.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem50.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem50.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        Me.ToolStripMenuItem50.Size = New System.Drawing.Size(238, 32)
        Me.ToolStripMenuItem50.Text = "Modifica Dati Account"
        Me.ToolStripMenuItem50.Visible = False
        Me.ElencoUtentiToolStripMenuItem.Image = CType(resources.GetObject("ElencoUtentiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ElencoUtentiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ElencoUtentiToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ElencoUtentiToolStripMenuItem.Name = "ElencoUtentiToolStripMenuItem"
        Me.ElencoUtentiToolStripMenuItem.Size = New System.Drawing.Size(238, 32)
        Me.ElencoUtentiToolStripMenuItem.Text = "Elenco Account"
        Me.ElencoUtentiToolStripMenuItem.Visible = False
        Me.ToolStripMenuItem51.Image = CType(resources.GetObject("ToolStripMenuItem51.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem51.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem51.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        Me.ToolStripMenuItem51.Size = New System.Drawing.Size(238, 32)
        Me.ToolStripMenuItem51.Text = "Disattiva Account"
        Me.ToolStripMenuItem51.Visible = False
        Me.ToolStripMenuItem52.Image = CType(resources.GetObject("ToolStripMenuItem52.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem52.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem52.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        Me.ToolStripMenuItem52.Size = New System.Drawing.Size(238, 32)
        Me.ToolStripMenuItem52.Text = "Riattiva Account"
        Me.ToolStripMenuItem52.Visible = False
        Me.ToolStripMenuItem53.Image = CType(resources.GetObject("ToolStripMenuItem53.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem53.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem53.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(238, 32)
        Me.ToolStripMenuItem53.Text = "Archivio Operazioni"
        Me.ToolStripMenuItem53.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.DatiInterniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpsioniDiStampaToolStripMenuItem, Me.OpzioniAvvisiToolStripMenuItem, Me.ToolStripSeparator19, Me.DatiInterniToolStripMenuItem1, Me.ToolStripSeparator6, Me.DatabaseToolStripMenuItem, Me.ToolStripSeparator9, Me.ServerClientToolStripMenuItem, Me.ToolStripSeparator12, Me.AssistenzaRemotaToolStripMenuItem, Me.ToolStripSeparator20, Me.SfondoToolStripMenuItem, Me.ToolStripSeparator22, Me.AggiornamentoSoftwareToolStripMenuItem})
        Me.DatiInterniToolStripMenuItem.Enabled = False
        Me.DatiInterniToolStripMenuItem.Image = CType(resources.GetObject("DatiInterniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatiInterniToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiInterniToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DatiInterniToolStripMenuItem.Name = "DatiInterniToolStripMenuItem"
        Me.DatiInterniToolStripMenuItem.Size = New System.Drawing.Size(96, 31)
        Me.DatiInterniToolStripMenuItem.Text = "&Opzioni"
        Me.OpsioniDiStampaToolStripMenuItem.Image = CType(resources.GetObject("OpsioniDiStampaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpsioniDiStampaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpsioniDiStampaToolStripMenuItem.Name = "OpsioniDiStampaToolStripMenuItem"
        Me.OpsioniDiStampaToolStripMenuItem.Size = New System.Drawing.Size(216, 32)
        Me.OpsioniDiStampaToolStripMenuItem.Text = "Opzioni di Stampa"
        Me.OpzioniAvvisiToolStripMenuItem.Image = CType(resources.GetObject("OpzioniAvvisiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpzioniAvvisiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpzioniAvvisiToolStripMenuItem.Name = "OpzioniAvvisiToolStripMenuItem"
        Me.OpzioniAvvisiToolStripMenuItem.Size = New System.Drawing.Size(216, 32)
        Me.OpzioniAvvisiToolStripMenuItem.Text = "Opzioni di Sistema"
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(213, 6)
        Me.DatiInterniToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripSeparator2, Me.DatiEmailToolStripMenuItem, Me.ToolStripSeparator8, Me.DatiFatttureDDTToolStripMenuItem})
        Me.DatiInterniToolStripMenuItem1.Image = CType(resources.GetObject("DatiInterniToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.DatiInterniToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiInterniToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.White
        Me.DatiInterniToolStripMenuItem1.Name = "DatiInterniToolStripMenuItem1"
        Me.DatiInterniToolStripMenuItem1.Size = New System.Drawing.Size(216, 32)
        Me.DatiInterniToolStripMenuItem1.Text = "Dati Interni"
        Me.ToolStripMenuItem5.Image = CType(resources.GetObject("ToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(203, 32)
        Me.ToolStripMenuItem5.Text = "Dati Merce"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(200, 6)
        Me.DatiEmailToolStripMenuItem.Image = CType(resources.GetObject("DatiEmailToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatiEmailToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiEmailToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DatiEmailToolStripMenuItem.Name = "DatiEmailToolStripMenuItem"
        Me.DatiEmailToolStripMenuItem.Size = New System.Drawing.Size(203, 32)
        Me.DatiEmailToolStripMenuItem.Text = "Dati e-mail"
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(200, 6)
        Me.DatiFatttureDDTToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MisureToolStripMenuItem1, Me.TipoPagamentoToolStripMenuItem, Me.ArtIvaToolStripMenuItem, Me.AliquoteIvaToolStripMenuItem})
        Me.DatiFatttureDDTToolStripMenuItem.Image = CType(resources.GetObject("DatiFatttureDDTToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatiFatttureDDTToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatiFatttureDDTToolStripMenuItem.Name = "DatiFatttureDDTToolStripMenuItem"
        Me.DatiFatttureDDTToolStripMenuItem.Size = New System.Drawing.Size(203, 32)
        Me.DatiFatttureDDTToolStripMenuItem.Text = "Dati Fatture/DDT"
        Me.MisureToolStripMenuItem1.Image = CType(resources.GetObject("MisureToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.MisureToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MisureToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.White
        Me.MisureToolStripMenuItem1.Name = "MisureToolStripMenuItem1"
        Me.MisureToolStripMenuItem1.Size = New System.Drawing.Size(204, 32)
        Me.MisureToolStripMenuItem1.Text = "Misure"
        Me.TipoPagamentoToolStripMenuItem.Image = CType(resources.GetObject("TipoPagamentoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TipoPagamentoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TipoPagamentoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.TipoPagamentoToolStripMenuItem.Name = "TipoPagamentoToolStripMenuItem"
        Me.TipoPagamentoToolStripMenuItem.Size = New System.Drawing.Size(204, 32)
        Me.TipoPagamentoToolStripMenuItem.Text = "Tipo Pagamento"
        Me.ArtIvaToolStripMenuItem.Image = CType(resources.GetObject("ArtIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ArtIvaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ArtIvaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ArtIvaToolStripMenuItem.Name = "ArtIvaToolStripMenuItem"
        Me.ArtIvaToolStripMenuItem.Size = New System.Drawing.Size(204, 32)
        Me.ArtIvaToolStripMenuItem.Text = "Art Iva"
        Me.AliquoteIvaToolStripMenuItem.Image = CType(resources.GetObject("AliquoteIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AliquoteIvaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AliquoteIvaToolStripMenuItem.Name = "AliquoteIvaToolStripMenuItem"
        Me.AliquoteIvaToolStripMenuItem.Size = New System.Drawing.Size(204, 32)
        Me.AliquoteIvaToolStripMenuItem.Text = "Aliquote Iva"
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(213, 6)
        Me.DatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EsportaToolStripMenuItem, Me.ImportaToolStripMenuItem})
        Me.DatabaseToolStripMenuItem.Image = CType(resources.GetObject("DatabaseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DatabaseToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DatabaseToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DatabaseToolStripMenuItem.Name = "DatabaseToolStripMenuItem"
        Me.DatabaseToolStripMenuItem.Size = New System.Drawing.Size(216, 32)
        Me.DatabaseToolStripMenuItem.Text = "Database"
        Me.EsportaToolStripMenuItem.Image = CType(resources.GetObject("EsportaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EsportaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EsportaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.EsportaToolStripMenuItem.Name = "EsportaToolStripMenuItem"
        Me.EsportaToolStripMenuItem.Size = New System.Drawing.Size(140, 32)
        Me.EsportaToolStripMenuItem.Text = "Esporta"
        Me.ImportaToolStripMenuItem.Image = CType(resources.GetObject("ImportaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ImportaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ImportaToolStripMenuItem.Name = "ImportaToolStripMenuItem"
        Me.ImportaToolStripMenuItem.Size = New System.Drawing.Size(140, 32)
        Me.ImportaToolStripMenuItem.Text = "Importa"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(213, 6)
        Me.ServerClientToolStripMenuItem.Image = CType(resources.GetObject("ServerClientToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ServerClientToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ServerClientToolStripMenuItem.Name = "ServerClientToolStripMenuItem"
        Me.ServerClientToolStripMenuItem.Size = New System.Drawing.Size(216, 32)
        Me.ServerClientToolStripMenuItem.Text = "Server / Client"
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(213, 6)
        Me.AssistenzaRemotaToolStripMenuItem.Image = CType(resources.GetObject("AssistenzaRemotaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AssistenzaRemotaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AssistenzaRemotaToolStripMenuItem.Name = "AssistenzaRemotaToolStripMenuItem"
        Me.AssistenzaRemotaToolStripMenuItem.Size = New System.Drawing.Size(216, 32)
        Me.AssistenzaRemotaToolStripMenuItem.Text = "Assistenza Remota"
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(213, 6)
        Me.SfondoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PredefinitoToolStripMenuItem, Me.PersonalizzaToolStripMenuItem})
        Me.SfondoToolStripMenuItem.Image = CType(resources.GetObject("SfondoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SfondoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SfondoToolStripMenuItem.Name = "SfondoToolStripMenuItem"
        Me.SfondoToolStripMenuItem.Size = New System.Drawing.Size(216, 32)
        Me.SfondoToolStripMenuItem.Text = "Sfondo"
        Me.PredefinitoToolStripMenuItem.Image = CType(resources.GetObject("PredefinitoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PredefinitoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PredefinitoToolStripMenuItem.Name = "PredefinitoToolStripMenuItem"
        Me.PredefinitoToolStripMenuItem.Size = New System.Drawing.Size(197, 32)
        Me.PredefinitoToolStripMenuItem.Text = "Predefinito"
        Me.PersonalizzaToolStripMenuItem.Image = CType(resources.GetObject("PersonalizzaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PersonalizzaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PersonalizzaToolStripMenuItem.Name = "PersonalizzaToolStripMenuItem"
        Me.PersonalizzaToolStripMenuItem.Size = New System.Drawing.Size(197, 32)
        Me.PersonalizzaToolStripMenuItem.Text = "Personalizzato..."
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(213, 6)
        Me.AggiornamentoSoftwareToolStripMenuItem.Image = CType(resources.GetObject("AggiornamentoSoftwareToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AggiornamentoSoftwareToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AggiornamentoSoftwareToolStripMenuItem.Name = "AggiornamentoSoftwareToolStripMenuItem"
        Me.AggiornamentoSoftwareToolStripMenuItem.Size = New System.Drawing.Size(216, 32)
        Me.AggiornamentoSoftwareToolStripMenuItem.Text = "Aggiorna Software"
        Me.ClockToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ClockToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ClockToolStripMenuItem.Name = "ClockToolStripMenuItem"
        Me.ClockToolStripMenuItem.Size = New System.Drawing.Size(68, 31)
        Me.ClockToolStripMenuItem.Text = "Orario"
        Me.AllarmToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.AllarmToolStripMenuItem.Image = CType(resources.GetObject("AllarmToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AllarmToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AllarmToolStripMenuItem.Name = "AllarmToolStripMenuItem"
        Me.AllarmToolStripMenuItem.Size = New System.Drawing.Size(35, 31)
        Me.AllarmToolStripMenuItem.Text = "A"
        Me.AllarmToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.ToolStripMenuItem54.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem55, Me.ToolStripSeparator1, Me.ToolStripMenuItem56, Me.ToolStripMenuItem57, Me.InserisciCodiceValiditàToolStripMenuItem})
        Me.ToolStripMenuItem54.Enabled = False
        Me.ToolStripMenuItem54.Image = CType(resources.GetObject("ToolStripMenuItem54.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem54.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem54.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Size = New System.Drawing.Size(73, 31)
        Me.ToolStripMenuItem54.Text = "I&nfo"
        Me.ToolStripMenuItem55.Image = CType(resources.GetObject("ToolStripMenuItem55.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem55.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem55.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        Me.ToolStripMenuItem55.ShortcutKeyDisplayString = ""
        Me.ToolStripMenuItem55.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem55.Size = New System.Drawing.Size(249, 34)
        Me.ToolStripMenuItem55.Text = "Manuale"
        Me.ToolStripMenuItem55.Visible = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(246, 6)
        Me.ToolStripSeparator1.Visible = False
        Me.ToolStripMenuItem56.Image = CType(resources.GetObject("ToolStripMenuItem56.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem56.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem56.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        Me.ToolStripMenuItem56.Size = New System.Drawing.Size(249, 34)
        Me.ToolStripMenuItem56.Text = "&Informazioni su..."
        Me.ToolStripMenuItem57.Image = CType(resources.GetObject("ToolStripMenuItem57.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem57.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem57.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        Me.ToolStripMenuItem57.Size = New System.Drawing.Size(249, 34)
        Me.ToolStripMenuItem57.Text = "Inserisci Codice Sblocco"
        Me.InserisciCodiceValiditàToolStripMenuItem.Image = CType(resources.GetObject("InserisciCodiceValiditàToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InserisciCodiceValiditàToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InserisciCodiceValiditàToolStripMenuItem.Name = "InserisciCodiceValiditàToolStripMenuItem"
        Me.InserisciCodiceValiditàToolStripMenuItem.Size = New System.Drawing.Size(249, 34)
        Me.InserisciCodiceValiditàToolStripMenuItem.Text = "Inserisci Codice Validità"
        Me.InserisciCodiceValiditàToolStripMenuItem.Visible = False
        Me.StatusStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 876)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip.Size = New System.Drawing.Size(1685, 25)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(44, 20)
        Me.ToolStripStatusLabel.Text = "Stato"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 145)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 17)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "N TEL"
        Me.Label3.Visible = False
        Me.TextBox3.Location = New System.Drawing.Point(77, 142)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(132, 22)
        Me.TextBox3.TabIndex = 23
        Me.TextBox3.Visible = False
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 113)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 17)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "N CELL"
        Me.Label2.Visible = False
        Me.TextBox2.Location = New System.Drawing.Point(77, 110)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(132, 22)
        Me.TextBox2.TabIndex = 21
        Me.TextBox2.Visible = False
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 81)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Set Priv"
        Me.Label1.Visible = False
        Me.TextBox1.Location = New System.Drawing.Point(77, 78)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(132, 22)
        Me.TextBox1.TabIndex = 19
        Me.TextBox1.Visible = False
        Me.Button1.Location = New System.Drawing.Point(1596, 822)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(36, 28)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "K"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        Me.TextBox4.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.ForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.TextBox4.Location = New System.Drawing.Point(1640, 826)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(20, 15)
        Me.TextBox4.TabIndex = 25
        Me.TextBox4.Visible = False
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(449, 81)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 17)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "server"
        Me.Label4.Visible = False
        Me.TextBox5.Location = New System.Drawing.Point(508, 78)
        Me.TextBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(132, 22)
        Me.TextBox5.TabIndex = 28
        Me.TextBox5.Visible = False
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(449, 113)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 17)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "utente2"
        Me.Label5.Visible = False
        Me.TextBox6.Location = New System.Drawing.Point(508, 110)
        Me.TextBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(132, 22)
        Me.TextBox6.TabIndex = 30
        Me.TextBox6.Visible = False
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 244)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 17)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Fatt. Plus"
        Me.Label6.Visible = False
        Me.TextBox7.Location = New System.Drawing.Point(92, 240)
        Me.TextBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(33, 22)
        Me.TextBox7.TabIndex = 33
        Me.TextBox7.Text = "NO"
        Me.TextBox7.Visible = False
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 295)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 17)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "STAMPANTE"
        Me.Label7.Visible = False
        Me.TextBox8.Location = New System.Drawing.Point(121, 292)
        Me.TextBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(128, 22)
        Me.TextBox8.TabIndex = 36
        Me.TextBox8.Visible = False
        Me.PrintDialog1.UseEXDialog = True
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(513, 224)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 17)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "Fatture INS"
        Me.Label9.Visible = False
        Me.FattureINS.Location = New System.Drawing.Point(604, 220)
        Me.FattureINS.Margin = New System.Windows.Forms.Padding(4)
        Me.FattureINS.Name = "FattureINS"
        Me.FattureINS.Size = New System.Drawing.Size(63, 22)
        Me.FattureINS.TabIndex = 41
        Me.FattureINS.Text = "Menu"
        Me.FattureINS.Visible = False
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(103, 562)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(39, 17)
        Me.Label18.TabIndex = 86
        Me.Label18.Text = "Pass"
        Me.Label18.Visible = False
        Me.TextBoxPassMySql.Location = New System.Drawing.Point(153, 559)
        Me.TextBoxPassMySql.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxPassMySql.Name = "TextBoxPassMySql"
        Me.TextBoxPassMySql.Size = New System.Drawing.Size(123, 22)
        Me.TextBoxPassMySql.TabIndex = 85
        Me.TextBoxPassMySql.Visible = False
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(107, 530)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 17)
        Me.Label19.TabIndex = 84
        Me.Label19.Text = "User"
        Me.Label19.Visible = False
        Me.TextBoxUserMySql.Location = New System.Drawing.Point(153, 527)
        Me.TextBoxUserMySql.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxUserMySql.Name = "TextBoxUserMySql"
        Me.TextBoxUserMySql.Size = New System.Drawing.Size(124, 22)
        Me.TextBoxUserMySql.TabIndex = 83
        Me.TextBoxUserMySql.Visible = False
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(73, 498)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 17)
        Me.Label16.TabIndex = 82
        Me.Label16.Text = "DataBase"
        Me.Label16.Visible = False
        Me.TextBoxDataBaseMySql.Location = New System.Drawing.Point(153, 495)
        Me.TextBoxDataBaseMySql.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDataBaseMySql.Name = "TextBoxDataBaseMySql"
        Me.TextBoxDataBaseMySql.Size = New System.Drawing.Size(123, 22)
        Me.TextBoxDataBaseMySql.TabIndex = 81
        Me.TextBoxDataBaseMySql.Visible = False
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(85, 466)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(59, 17)
        Me.Label17.TabIndex = 80
        Me.Label17.Text = "Dominio"
        Me.Label17.Visible = False
        Me.TextBoxDominioMySql.Location = New System.Drawing.Point(152, 463)
        Me.TextBoxDominioMySql.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDominioMySql.Name = "TextBoxDominioMySql"
        Me.TextBoxDominioMySql.Size = New System.Drawing.Size(124, 22)
        Me.TextBoxDominioMySql.TabIndex = 79
        Me.TextBoxDominioMySql.Visible = False
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 434)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 17)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "Local Rete On Line"
        Me.Label14.Visible = False
        Me.TextBoxLocal.Location = New System.Drawing.Point(153, 431)
        Me.TextBoxLocal.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxLocal.Name = "TextBoxLocal"
        Me.TextBoxLocal.Size = New System.Drawing.Size(123, 22)
        Me.TextBoxLocal.TabIndex = 77
        Me.TextBoxLocal.Visible = False
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(33, 402)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 17)
        Me.Label13.TabIndex = 76
        Me.Label13.Text = "ID Rete On Line"
        Me.Label13.Visible = False
        Me.TextBoxROL.Location = New System.Drawing.Point(153, 399)
        Me.TextBoxROL.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxROL.Name = "TextBoxROL"
        Me.TextBoxROL.Size = New System.Drawing.Size(47, 22)
        Me.TextBoxROL.TabIndex = 75
        Me.TextBoxROL.Visible = False
        Me.TextModuliN.Location = New System.Drawing.Point(568, 351)
        Me.TextModuliN.Margin = New System.Windows.Forms.Padding(4)
        Me.TextModuliN.Name = "TextModuliN"
        Me.TextModuliN.Size = New System.Drawing.Size(24, 22)
        Me.TextModuliN.TabIndex = 74
        Me.TextModuliN.Text = "0"
        Me.TextModuliN.Visible = False
        Me.TextModuli.Location = New System.Drawing.Point(208, 351)
        Me.TextModuli.Margin = New System.Windows.Forms.Padding(4)
        Me.TextModuli.Name = "TextModuli"
        Me.TextModuli.Size = New System.Drawing.Size(351, 22)
        Me.TextModuli.TabIndex = 73
        Me.TextModuli.Visible = False
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(37, 354)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(158, 21)
        Me.CheckBox1.TabIndex = 72
        Me.CheckBox1.Text = "AttivazioneModulare"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(88, 635)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(127, 17)
        Me.Label20.TabIndex = 89
        Me.Label20.Text = "Data IVA 20% 21%"
        Me.Label20.Visible = False
        Me.IVA2021.Location = New System.Drawing.Point(92, 655)
        Me.IVA2021.Margin = New System.Windows.Forms.Padding(4)
        Me.IVA2021.Name = "IVA2021"
        Me.IVA2021.Size = New System.Drawing.Size(132, 22)
        Me.IVA2021.TabIndex = 88
        Me.IVA2021.Text = "17/09/2011"
        Me.IVA2021.Visible = False
        Me.VARIVA2.Location = New System.Drawing.Point(385, 715)
        Me.VARIVA2.Margin = New System.Windows.Forms.Padding(4)
        Me.VARIVA2.Name = "VARIVA2"
        Me.VARIVA2.Size = New System.Drawing.Size(41, 22)
        Me.VARIVA2.TabIndex = 103
        Me.VARIVA2.Text = "11"
        Me.VARIVA2.Visible = False
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(300, 695)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(127, 17)
        Me.Label30.TabIndex = 102
        Me.Label30.Text = "Data IVA 10% 11%"
        Me.Label30.Visible = False
        Me.VARIVA1.Location = New System.Drawing.Point(228, 715)
        Me.VARIVA1.Margin = New System.Windows.Forms.Padding(4)
        Me.VARIVA1.Name = "VARIVA1"
        Me.VARIVA1.Size = New System.Drawing.Size(41, 22)
        Me.VARIVA1.TabIndex = 101
        Me.VARIVA1.Text = "23"
        Me.VARIVA1.Visible = False
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(85, 695)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(127, 17)
        Me.Label29.TabIndex = 100
        Me.Label29.Text = "Data IVA 21% 23%"
        Me.Label29.Visible = False
        Me.IVA2123.Location = New System.Drawing.Point(89, 715)
        Me.IVA2123.Margin = New System.Windows.Forms.Padding(4)
        Me.IVA2123.Name = "IVA2123"
        Me.IVA2123.Size = New System.Drawing.Size(132, 22)
        Me.IVA2123.TabIndex = 99
        Me.IVA2123.Text = "11/11/3011"
        Me.IVA2123.Visible = False
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(427, 399)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 17)
        Me.Label28.TabIndex = 119
        Me.Label28.Text = "NMAX"
        Me.Label28.Visible = False
        Me.TextBoxNMaxFatture.Location = New System.Drawing.Point(485, 395)
        Me.TextBoxNMaxFatture.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxNMaxFatture.Name = "TextBoxNMaxFatture"
        Me.TextBoxNMaxFatture.Size = New System.Drawing.Size(21, 22)
        Me.TextBoxNMaxFatture.TabIndex = 118
        Me.TextBoxNMaxFatture.Text = "0"
        Me.TextBoxNMaxFatture.Visible = False
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(296, 591)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 17)
        Me.Label27.TabIndex = 117
    End Sub
End Class
