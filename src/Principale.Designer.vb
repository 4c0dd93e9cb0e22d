Partial Class Principale
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principale))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ClientiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchedaAttivitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivioSituazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClientiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagraficaDipendentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagraficaFornitoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagraficaRappresentatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModulisticaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.SianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SianWebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SianPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.GestEcoschemiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDamdbToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BiologicoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IntegratoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndennitàCompensativaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestionePagamentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneVersamentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.RubricaTelefonicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScadenzarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InviaEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalendarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MerceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.CaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaMerceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpostamentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicercaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.RitiroMerceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.RiceraOnLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelReteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CercaNellaReteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SincronizzaReteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.StoricoMerceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticheMerceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.MaterialiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProdottiToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MagazzinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserisciMagazzinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaMagazzinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaMagazzinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.InventarioMagazzinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrdinazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovaOrdinazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaOrdinazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaOrdinazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaOrdinazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FatturazioneToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatiFatturazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.FatturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmesseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicevuteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DDTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmettiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancellaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.NumerazioniDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrimaNotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem47 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem48 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem49 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElencoUtentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem51 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem52 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatiInterniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpsioniDiStampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniAvvisiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatiInterniToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatiEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatiFatttureDDTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MisureToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoPagamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArtIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AliquoteIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EsportaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ServerClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AssistenzaRemotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.SfondoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PredefinitoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PersonalizzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.AggiornamentoSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllarmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem55 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem56 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem57 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserisciCodiceValiditàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FattureINS = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxPassMySql = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBoxUserMySql = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxDataBaseMySql = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxDominioMySql = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxLocal = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxROL = New System.Windows.Forms.TextBox()
        Me.TextModuliN = New System.Windows.Forms.TextBox()
        Me.TextModuli = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label20 = New System.Windows.Forms.Label()
        Me.IVA2021 = New System.Windows.Forms.TextBox()
        Me.VARIVA2 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.VARIVA1 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.IVA2123 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TextBoxNMaxFatture = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBoxNegozioFatture = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBoxCircuitoFatture = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBoxPassFatture = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBoxUserFatture = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBoxDataBaseFatture = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBoxDominioFatture = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBoxFOL = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.OrdinazioneINS = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.SERIALC = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.IDUnica = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextCompleanni = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextAutoSaveDB = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextOpzioneCompleanni = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PrefBoll = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.IDIntegrato = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.IDBiologico = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.IDIndennitàCompensativa = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DUBase1 = New System.Windows.Forms.TextBox()
        Me.DUx100_1 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DUBase2 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.DUx100_2 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DUBase3 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.DUx100_3 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.DUBase4 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.DUx100_4 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.DUBase5 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.DUx100_5 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.DUBase6 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.DUx100_6 = New System.Windows.Forms.TextBox()
        Me.DUBase7 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.DUx100_7 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.DUBase8 = New System.Windows.Forms.TextBox()
        Me.DUx100_10 = New System.Windows.Forms.TextBox()
        Me.DUx100_8 = New System.Windows.Forms.TextBox()
        Me.DUBase10 = New System.Windows.Forms.TextBox()
        Me.DUBase9 = New System.Windows.Forms.TextBox()
        Me.DUx100_9 = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DUDa1 = New System.Windows.Forms.TextBox()
        Me.DUA1 = New System.Windows.Forms.TextBox()
        Me.DUDa2 = New System.Windows.Forms.TextBox()
        Me.DUA2 = New System.Windows.Forms.TextBox()
        Me.DUDa3 = New System.Windows.Forms.TextBox()
        Me.DUA3 = New System.Windows.Forms.TextBox()
        Me.DUDa4 = New System.Windows.Forms.TextBox()
        Me.DUA4 = New System.Windows.Forms.TextBox()
        Me.DUDa5 = New System.Windows.Forms.TextBox()
        Me.DUA5 = New System.Windows.Forms.TextBox()
        Me.DUDa6 = New System.Windows.Forms.TextBox()
        Me.DUA6 = New System.Windows.Forms.TextBox()
        Me.DUDa7 = New System.Windows.Forms.TextBox()
        Me.DUA7 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.DUDa8 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.DUA8 = New System.Windows.Forms.TextBox()
        Me.DUDa9 = New System.Windows.Forms.TextBox()
        Me.DUA9 = New System.Windows.Forms.TextBox()
        Me.DUA10 = New System.Windows.Forms.TextBox()
        Me.DUDa10 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.BIOCosto1 = New System.Windows.Forms.TextBox()
        Me.BIODA1 = New System.Windows.Forms.TextBox()
        Me.BIOA1 = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.BIODA2 = New System.Windows.Forms.TextBox()
        Me.BIOCosto2 = New System.Windows.Forms.TextBox()
        Me.BIOA2 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.BIODA3 = New System.Windows.Forms.TextBox()
        Me.BIOA3 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.BIODA4 = New System.Windows.Forms.TextBox()
        Me.BIOCosto3 = New System.Windows.Forms.TextBox()
        Me.BIOA4 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.BIODA5 = New System.Windows.Forms.TextBox()
        Me.BIOA5 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.BIODA6 = New System.Windows.Forms.TextBox()
        Me.BIOCosto4 = New System.Windows.Forms.TextBox()
        Me.BIOA6 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.BIODA7 = New System.Windows.Forms.TextBox()
        Me.BIOA7 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.BIOCosto5 = New System.Windows.Forms.TextBox()
        Me.BIODA8 = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.BIOA8 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.BIODA9 = New System.Windows.Forms.TextBox()
        Me.BIOCosto6 = New System.Windows.Forms.TextBox()
        Me.BIOA9 = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.BIOA10 = New System.Windows.Forms.TextBox()
        Me.BIODA10 = New System.Windows.Forms.TextBox()
        Me.BIOCosto7 = New System.Windows.Forms.TextBox()
        Me.BIOCosto10 = New System.Windows.Forms.TextBox()
        Me.BIOCosto9 = New System.Windows.Forms.TextBox()
        Me.BIOCosto8 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.INTHa = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.INTAnalisi = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ICCosto1 = New System.Windows.Forms.TextBox()
        Me.ICDA1 = New System.Windows.Forms.TextBox()
        Me.ICA1 = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.ICDA2 = New System.Windows.Forms.TextBox()
        Me.ICCosto2 = New System.Windows.Forms.TextBox()
        Me.ICA2 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.ICDA3 = New System.Windows.Forms.TextBox()
        Me.ICA3 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.ICDA4 = New System.Windows.Forms.TextBox()
        Me.ICCosto3 = New System.Windows.Forms.TextBox()
        Me.ICA4 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.ICDA5 = New System.Windows.Forms.TextBox()
        Me.ICA5 = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.ICDA6 = New System.Windows.Forms.TextBox()
        Me.ICCosto4 = New System.Windows.Forms.TextBox()
        Me.ICA6 = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.ICDA7 = New System.Windows.Forms.TextBox()
        Me.ICA7 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.ICCosto5 = New System.Windows.Forms.TextBox()
        Me.ICDA8 = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.ICA8 = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.ICDA9 = New System.Windows.Forms.TextBox()
        Me.ICCosto6 = New System.Windows.Forms.TextBox()
        Me.ICA9 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.ICA10 = New System.Windows.Forms.TextBox()
        Me.ICDA10 = New System.Windows.Forms.TextBox()
        Me.ICCosto7 = New System.Windows.Forms.TextBox()
        Me.ICCosto10 = New System.Windows.Forms.TextBox()
        Me.ICCosto9 = New System.Windows.Forms.TextBox()
        Me.ICCosto8 = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.IVA4 = New System.Windows.Forms.TextBox()
        Me.IVA3 = New System.Windows.Forms.TextBox()
        Me.IVA2 = New System.Windows.Forms.TextBox()
        Me.IVA1 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.TextBoxSMS = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker5 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker6 = New System.ComponentModel.BackgroundWorker()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.TextSchedaCli = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.TextBoxDEMO = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.TextBoxEtAd = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.TextBoxBolInt = New System.Windows.Forms.TextBox()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.TextBoxBollCC = New System.Windows.Forms.TextBox()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.TextBoxBollIBAN = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.SianDUToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackgroundImage = CType(resources.GetObject("MenuStrip.BackgroundImage"), System.Drawing.Image)
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClientiToolStripMenuItem, Me.MerceToolStripMenuItem, Me.MagazzinoToolStripMenuItem, Me.OrdinazioniToolStripMenuItem, Me.FatturazioneToolStripMenuItem1, Me.ToolStripMenuItem46, Me.DatiInterniToolStripMenuItem, Me.ClockToolStripMenuItem, Me.AllarmToolStripMenuItem, Me.ToolStripMenuItem54})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip.Size = New System.Drawing.Size(1685, 35)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'ClientiToolStripMenuItem
        '
        Me.ClientiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SchedaAttivitàToolStripMenuItem, Me.ArchivioSituazioniToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripSeparator10, Me.ClientiToolStripMenuItem1, Me.AnagraficaDipendentiToolStripMenuItem, Me.AnagraficaFornitoriToolStripMenuItem, Me.AnagraficaRappresentatiToolStripMenuItem, Me.ToolStripSeparator24, Me.ModulisticaToolStripMenuItem, Me.ToolStripSeparator31, Me.SianToolStripMenuItem, Me.ToolStripSeparator33, Me.ToolStripMenuItem22, Me.ToolStripMenuItem4, Me.ToolStripSeparator5, Me.SMSToolStripMenuItem, Me.ToolStripSeparator37, Me.RubricaTelefonicaToolStripMenuItem, Me.ScadenzarioToolStripMenuItem, Me.InviaEmailToolStripMenuItem, Me.CalendarioToolStripMenuItem, Me.ToolStripSeparator7, Me.ExitToolStripMenuItem})
        Me.ClientiToolStripMenuItem.Enabled = False
        Me.ClientiToolStripMenuItem.Image = CType(resources.GetObject("ClientiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClientiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ClientiToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ClientiToolStripMenuItem.Name = "ClientiToolStripMenuItem"
        Me.ClientiToolStripMenuItem.Size = New System.Drawing.Size(104, 31)
        Me.ClientiToolStripMenuItem.Text = "&Gestione"
        '
        'SchedaAttivitàToolStripMenuItem
        '
        Me.SchedaAttivitàToolStripMenuItem.Image = CType(resources.GetObject("SchedaAttivitàToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SchedaAttivitàToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SchedaAttivitàToolStripMenuItem.Name = "SchedaAttivitàToolStripMenuItem"
        Me.SchedaAttivitàToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.SchedaAttivitàToolStripMenuItem.Text = "Attività"
        Me.SchedaAttivitàToolStripMenuItem.Visible = False
        '
        'ArchivioSituazioniToolStripMenuItem
        '
        Me.ArchivioSituazioniToolStripMenuItem.Image = CType(resources.GetObject("ArchivioSituazioniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ArchivioSituazioniToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ArchivioSituazioniToolStripMenuItem.Name = "ArchivioSituazioniToolStripMenuItem"
        Me.ArchivioSituazioniToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.ArchivioSituazioniToolStripMenuItem.Text = "Archivio Situazioni"
        Me.ArchivioSituazioniToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(267, 36)
        Me.ToolStripMenuItem1.Text = "Situazioni Vendite"
        Me.ToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(264, 6)
        Me.ToolStripSeparator10.Visible = False
        '
        'ClientiToolStripMenuItem1
        '
        Me.ClientiToolStripMenuItem1.Image = CType(resources.GetObject("ClientiToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ClientiToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ClientiToolStripMenuItem1.ImageTransparentColor = System.Drawing.Color.White
        Me.ClientiToolStripMenuItem1.Name = "ClientiToolStripMenuItem1"
        Me.ClientiToolStripMenuItem1.Size = New System.Drawing.Size(267, 36)
        Me.ClientiToolStripMenuItem1.Text = "Anagrafica Clienti"
        '
        'AnagraficaDipendentiToolStripMenuItem
        '
        Me.AnagraficaDipendentiToolStripMenuItem.Image = CType(resources.GetObject("AnagraficaDipendentiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnagraficaDipendentiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AnagraficaDipendentiToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.AnagraficaDipendentiToolStripMenuItem.Name = "AnagraficaDipendentiToolStripMenuItem"
        Me.AnagraficaDipendentiToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.AnagraficaDipendentiToolStripMenuItem.Text = "Anagrafica Operatori"
        '
        'AnagraficaFornitoriToolStripMenuItem
        '
        Me.AnagraficaFornitoriToolStripMenuItem.Image = CType(resources.GetObject("AnagraficaFornitoriToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnagraficaFornitoriToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AnagraficaFornitoriToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.AnagraficaFornitoriToolStripMenuItem.Name = "AnagraficaFornitoriToolStripMenuItem"
        Me.AnagraficaFornitoriToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.AnagraficaFornitoriToolStripMenuItem.Text = "Anagrafica Fornitori"
        '
        'AnagraficaRappresentatiToolStripMenuItem
        '
        Me.AnagraficaRappresentatiToolStripMenuItem.Image = CType(resources.GetObject("AnagraficaRappresentatiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnagraficaRappresentatiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AnagraficaRappresentatiToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.AnagraficaRappresentatiToolStripMenuItem.Name = "AnagraficaRappresentatiToolStripMenuItem"
        Me.AnagraficaRappresentatiToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.AnagraficaRappresentatiToolStripMenuItem.Text = "Anagrafica Rappresentanti"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(264, 6)
        '
        'ModulisticaToolStripMenuItem
        '
        Me.ModulisticaToolStripMenuItem.Image = CType(resources.GetObject("ModulisticaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModulisticaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ModulisticaToolStripMenuItem.Name = "ModulisticaToolStripMenuItem"
        Me.ModulisticaToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.ModulisticaToolStripMenuItem.Text = "Modulistica"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(264, 6)
        '
        'SianToolStripMenuItem
        '
        Me.SianToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SianWebToolStripMenuItem, Me.SianPlusToolStripMenuItem, Me.SianDUToolStripMenuItem, Me.ToolStripSeparator39, Me.GestEcoschemiToolStripMenuItem})
        Me.SianToolStripMenuItem.Image = CType(resources.GetObject("SianToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SianToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SianToolStripMenuItem.Name = "SianToolStripMenuItem"
        Me.SianToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.SianToolStripMenuItem.Text = "Sian"
        '
        'SianWebToolStripMenuItem
        '
        Me.SianWebToolStripMenuItem.Image = CType(resources.GetObject("SianWebToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SianWebToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SianWebToolStripMenuItem.Name = "SianWebToolStripMenuItem"
        Me.SianWebToolStripMenuItem.Size = New System.Drawing.Size(203, 28)
        Me.SianWebToolStripMenuItem.Text = "Sian Web"
        '
        'SianPlusToolStripMenuItem
        '
        Me.SianPlusToolStripMenuItem.Image = CType(resources.GetObject("SianPlusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SianPlusToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SianPlusToolStripMenuItem.Name = "SianPlusToolStripMenuItem"
        Me.SianPlusToolStripMenuItem.Size = New System.Drawing.Size(203, 28)
        Me.SianPlusToolStripMenuItem.Text = "Sian Plus"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(200, 6)
        '
        'GestEcoschemiToolStripMenuItem
        '
        Me.GestEcoschemiToolStripMenuItem.Image = CType(resources.GetObject("GestEcoschemiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GestEcoschemiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GestEcoschemiToolStripMenuItem.Name = "GestEcoschemiToolStripMenuItem"
        Me.GestEcoschemiToolStripMenuItem.Size = New System.Drawing.Size(203, 28)
        Me.GestEcoschemiToolStripMenuItem.Text = "Gest. Ecoschemi"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(264, 6)
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem25, Me.ToolStripSeparator34, Me.ToolStripMenuItem30, Me.ToolStripSeparator35, Me.ToolStripMenuItem26, Me.BiologicoToolStripMenuItem, Me.IntegratoToolStripMenuItem, Me.IndennitàCompensativaToolStripMenuItem})
        Me.ToolStripMenuItem22.Image = CType(resources.GetObject("ToolStripMenuItem22.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem22.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(267, 36)
        Me.ToolStripMenuItem22.Text = "Servizi"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Image = CType(resources.GetObject("ToolStripMenuItem25.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem25.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(249, 32)
        Me.ToolStripMenuItem25.Text = "Gestione Servizi"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(246, 6)
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Image = CType(resources.GetObject("ToolStripMenuItem30.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem30.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem30.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(249, 32)
        Me.ToolStripMenuItem30.Text = "Dati Societari"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(246, 6)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem28, Me.ToolStripMenuItem29, Me.ImportaDamdbToolStripMenuItem})
        Me.ToolStripMenuItem26.Image = CType(resources.GetObject("ToolStripMenuItem26.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem26.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(249, 32)
        Me.ToolStripMenuItem26.Text = "Domanda Unica"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Image = CType(resources.GetObject("ToolStripMenuItem28.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem28.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(208, 38)
        Me.ToolStripMenuItem28.Text = "Importa da .xls"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Image = CType(resources.GetObject("ToolStripMenuItem29.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem29.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(208, 38)
        Me.ToolStripMenuItem29.Text = "Tabella prezzi"
        '
        'ImportaDamdbToolStripMenuItem
        '
        Me.ImportaDamdbToolStripMenuItem.Image = CType(resources.GetObject("ImportaDamdbToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImportaDamdbToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ImportaDamdbToolStripMenuItem.Name = "ImportaDamdbToolStripMenuItem"
        Me.ImportaDamdbToolStripMenuItem.Size = New System.Drawing.Size(208, 38)
        Me.ImportaDamdbToolStripMenuItem.Text = "Importa da .mdb"
        '
        'BiologicoToolStripMenuItem
        '
        Me.BiologicoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem32, Me.ToolStripMenuItem24})
        Me.BiologicoToolStripMenuItem.Image = CType(resources.GetObject("BiologicoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BiologicoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BiologicoToolStripMenuItem.Name = "BiologicoToolStripMenuItem"
        Me.BiologicoToolStripMenuItem.Size = New System.Drawing.Size(249, 32)
        Me.BiologicoToolStripMenuItem.Text = "Biologico"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Image = CType(resources.GetObject("ToolStripMenuItem32.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem32.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(194, 38)
        Me.ToolStripMenuItem32.Text = "Importa da .xls"
        Me.ToolStripMenuItem32.Visible = False
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Image = CType(resources.GetObject("ToolStripMenuItem24.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem24.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(194, 38)
        Me.ToolStripMenuItem24.Text = "Tabella prezzi"
        '
        'IntegratoToolStripMenuItem
        '
        Me.IntegratoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem33, Me.ToolStripMenuItem27})
        Me.IntegratoToolStripMenuItem.Image = CType(resources.GetObject("IntegratoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IntegratoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.IntegratoToolStripMenuItem.Name = "IntegratoToolStripMenuItem"
        Me.IntegratoToolStripMenuItem.Size = New System.Drawing.Size(249, 32)
        Me.IntegratoToolStripMenuItem.Text = "Integrato"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Image = CType(resources.GetObject("ToolStripMenuItem33.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem33.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(194, 38)
        Me.ToolStripMenuItem33.Text = "Importa da .xls"
        Me.ToolStripMenuItem33.Visible = False
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Image = CType(resources.GetObject("ToolStripMenuItem27.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem27.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(194, 38)
        Me.ToolStripMenuItem27.Text = "Tabella prezzi"
        '
        'IndennitàCompensativaToolStripMenuItem
        '
        Me.IndennitàCompensativaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem34, Me.ToolStripMenuItem31})
        Me.IndennitàCompensativaToolStripMenuItem.Image = CType(resources.GetObject("IndennitàCompensativaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IndennitàCompensativaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.IndennitàCompensativaToolStripMenuItem.Name = "IndennitàCompensativaToolStripMenuItem"
        Me.IndennitàCompensativaToolStripMenuItem.Size = New System.Drawing.Size(249, 32)
        Me.IndennitàCompensativaToolStripMenuItem.Text = "Indennità Compensativa"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Image = CType(resources.GetObject("ToolStripMenuItem34.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem34.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(194, 38)
        Me.ToolStripMenuItem34.Text = "Importa da .xls"
        Me.ToolStripMenuItem34.Visible = False
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Image = CType(resources.GetObject("ToolStripMenuItem31.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem31.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(194, 38)
        Me.ToolStripMenuItem31.Text = "Tabella prezzi"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem20, Me.ToolStripMenuItem21, Me.GestionePagamentiToolStripMenuItem, Me.GestioneVersamentiToolStripMenuItem})
        Me.ToolStripMenuItem4.Image = CType(resources.GetObject("ToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(267, 36)
        Me.ToolStripMenuItem4.Text = "Bollettini"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Image = CType(resources.GetObject("ToolStripMenuItem20.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem20.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(226, 32)
        Me.ToolStripMenuItem20.Text = "Dati Bollettini"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Image = CType(resources.GetObject("ToolStripMenuItem21.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem21.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(226, 32)
        Me.ToolStripMenuItem21.Text = "Gestione Bollettini"
        '
        'GestionePagamentiToolStripMenuItem
        '
        Me.GestionePagamentiToolStripMenuItem.Image = CType(resources.GetObject("GestionePagamentiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GestionePagamentiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GestionePagamentiToolStripMenuItem.Name = "GestionePagamentiToolStripMenuItem"
        Me.GestionePagamentiToolStripMenuItem.Size = New System.Drawing.Size(226, 32)
        Me.GestionePagamentiToolStripMenuItem.Text = "Gestione Pagamenti"
        '
        'GestioneVersamentiToolStripMenuItem
        '
        Me.GestioneVersamentiToolStripMenuItem.Image = CType(resources.GetObject("GestioneVersamentiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GestioneVersamentiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GestioneVersamentiToolStripMenuItem.Name = "GestioneVersamentiToolStripMenuItem"
        Me.GestioneVersamentiToolStripMenuItem.Size = New System.Drawing.Size(226, 32)
        Me.GestioneVersamentiToolStripMenuItem.Text = "Gestione Versamenti"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(264, 6)
        '
        'SMSToolStripMenuItem
        '
        Me.SMSToolStripMenuItem.Image = CType(resources.GetObject("SMSToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SMSToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SMSToolStripMenuItem.Name = "SMSToolStripMenuItem"
        Me.SMSToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.SMSToolStripMenuItem.Text = "Invio SMS"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(264, 6)
        '
        'RubricaTelefonicaToolStripMenuItem
        '
        Me.RubricaTelefonicaToolStripMenuItem.Image = CType(resources.GetObject("RubricaTelefonicaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RubricaTelefonicaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RubricaTelefonicaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.RubricaTelefonicaToolStripMenuItem.Name = "RubricaTelefonicaToolStripMenuItem"
        Me.RubricaTelefonicaToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.RubricaTelefonicaToolStripMenuItem.Text = "Rubrica Telefonica"
        '
        'ScadenzarioToolStripMenuItem
        '
        Me.ScadenzarioToolStripMenuItem.Image = CType(resources.GetObject("ScadenzarioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ScadenzarioToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ScadenzarioToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ScadenzarioToolStripMenuItem.Name = "ScadenzarioToolStripMenuItem"
        Me.ScadenzarioToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.ScadenzarioToolStripMenuItem.Text = "Scadenzario"
        '
        'InviaEmailToolStripMenuItem
        '
        Me.InviaEmailToolStripMenuItem.Image = CType(resources.GetObject("InviaEmailToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InviaEmailToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.InviaEmailToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.InviaEmailToolStripMenuItem.Name = "InviaEmailToolStripMenuItem"
        Me.InviaEmailToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.InviaEmailToolStripMenuItem.Text = "Invia e-mail"
        '
        'CalendarioToolStripMenuItem
        '
        Me.CalendarioToolStripMenuItem.Image = CType(resources.GetObject("CalendarioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalendarioToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CalendarioToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.CalendarioToolStripMenuItem.Name = "CalendarioToolStripMenuItem"
        Me.CalendarioToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.CalendarioToolStripMenuItem.Text = "Calendario"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(264, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExitToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(267, 36)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'MerceToolStripMenuItem
        '
        Me.MerceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem23, Me.ToolStripSeparator26, Me.CaricoToolStripMenuItem, Me.ToolStripMenuItem2, Me.ModificaMerceToolStripMenuItem, Me.ScaricoToolStripMenuItem, Me.SpostamentiToolStripMenuItem, Me.RicercaToolStripMenuItem, Me.ToolStripSeparator17, Me.RitiroMerceToolStripMenuItem, Me.ToolStripSeparator25, Me.ToolStripMenuItem11, Me.ToolStripSeparator23, Me.RiceraOnLineToolStripMenuItem, Me.ToolStripSeparator21, Me.StoricoMerceToolStripMenuItem, Me.StatisticheMerceToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripSeparator14, Me.ToolStripSeparator15, Me.MaterialiToolStripMenuItem1, Me.ToolStripSeparator16, Me.ProdottiToolStripMenuItem1})
        Me.MerceToolStripMenuItem.Enabled = False
        Me.MerceToolStripMenuItem.Image = CType(resources.GetObject("MerceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MerceToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MerceToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.MerceToolStripMenuItem.Name = "MerceToolStripMenuItem"
        Me.MerceToolStripMenuItem.Size = New System.Drawing.Size(149, 31)
        Me.MerceToolStripMenuItem.Text = "&Prodotti/Servizi"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Image = CType(resources.GetObject("ToolStripMenuItem23.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem23.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(237, 36)
        Me.ToolStripMenuItem23.Text = "Situazioni Vendite"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(234, 6)
        '
        'CaricoToolStripMenuItem
        '
        Me.CaricoToolStripMenuItem.Image = CType(resources.GetObject("CaricoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CaricoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CaricoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.CaricoToolStripMenuItem.Name = "CaricoToolStripMenuItem"
        Me.CaricoToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.CaricoToolStripMenuItem.Text = "Carico Prodotti"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem2.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(237, 36)
        Me.ToolStripMenuItem2.Text = "Carico con Fattura"
        '
        'ModificaMerceToolStripMenuItem
        '
        Me.ModificaMerceToolStripMenuItem.Image = CType(resources.GetObject("ModificaMerceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ModificaMerceToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ModificaMerceToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ModificaMerceToolStripMenuItem.Name = "ModificaMerceToolStripMenuItem"
        Me.ModificaMerceToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.ModificaMerceToolStripMenuItem.Text = "Modifica Prodotti"
        '
        'ScaricoToolStripMenuItem
        '
        Me.ScaricoToolStripMenuItem.Image = CType(resources.GetObject("ScaricoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ScaricoToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ScaricoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ScaricoToolStripMenuItem.Name = "ScaricoToolStripMenuItem"
        Me.ScaricoToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.ScaricoToolStripMenuItem.Text = "Scarico Prodotti"
        '
        'SpostamentiToolStripMenuItem
        '
        Me.SpostamentiToolStripMenuItem.Image = CType(resources.GetObject("SpostamentiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SpostamentiToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SpostamentiToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.SpostamentiToolStripMenuItem.Name = "SpostamentiToolStripMenuItem"
        Me.SpostamentiToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.SpostamentiToolStripMenuItem.Text = "Spostamento Prodotti"
        '
        'RicercaToolStripMenuItem
        '
        Me.RicercaToolStripMenuItem.Image = CType(resources.GetObject("RicercaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RicercaToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RicercaToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.RicercaToolStripMenuItem.Name = "RicercaToolStripMenuItem"
        Me.RicercaToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.RicercaToolStripMenuItem.Text = "Ricerca Prodotti"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(234, 6)
        '
        'RitiroMerceToolStripMenuItem
        '
        Me.RitiroMerceToolStripMenuItem.Image = CType(resources.GetObject("RitiroMerceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RitiroMerceToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RitiroMerceToolStripMenuItem.Name = "RitiroMerceToolStripMenuItem"
        Me.RitiroMerceToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.RitiroMerceToolStripMenuItem.Text = "Fogli di Ritiro Merce"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(234, 6)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Image = CType(resources.GetObject("ToolStripMenuItem11.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(237, 36)
        Me.ToolStripMenuItem11.Text = "Vendita"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(234, 6)
        '
        'RiceraOnLineToolStripMenuItem
        '
        Me.RiceraOnLineToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelReteToolStripMenuItem, Me.CercaNellaReteToolStripMenuItem, Me.SincronizzaReteToolStripMenuItem})
        Me.RiceraOnLineToolStripMenuItem.Image = CType(resources.GetObject("RiceraOnLineToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RiceraOnLineToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RiceraOnLineToolStripMenuItem.Name = "RiceraOnLineToolStripMenuItem"
        Me.RiceraOnLineToolStripMenuItem.Size = New System.Drawing.Size(237, 36)
        Me.RiceraOnLineToolStripMenuItem.Text = "Ricerca On Line"
        '
        'SelReteToolStripMenuItem
        '
        Me.SelReteToolStripMenuItem.Image = CType(resources.GetObject("SelReteToolStripMenuItem.Image"), System.Drawing.Image)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
