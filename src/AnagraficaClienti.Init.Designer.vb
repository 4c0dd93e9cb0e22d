Partial Class AnagraficaClienti

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnagraficaClienti))
        Me.Button29 = New System.Windows.Forms.Button()
        Me.OpenFileDialog3 = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar4 = New System.Windows.Forms.ProgressBar()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.PrintDocument6 = New System.Drawing.Printing.PrintDocument()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBoxLuogo = New System.Windows.Forms.TextBox()
        Me.DateTimePickerMandato = New System.Windows.Forms.DateTimePicker()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NumericUpDown10 = New System.Windows.Forms.NumericUpDown()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.OpenFileDialog4 = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar5 = New System.Windows.Forms.ProgressBar()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBoxMandatiIDCli = New System.Windows.Forms.TextBox()
        Me.TextBoxMandatiNote = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.DateTimePickerMandatiOraApp = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerMandatiDataApp = New System.Windows.Forms.DateTimePicker()
        Me.ComboBoxMandatiAppuntamento = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ComboBoxMandatiProblema = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ButtonMandatiSalva = New System.Windows.Forms.Button()
        Me.ComboBoxMandatiFirma = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.DataGridViewMandati = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextBoxMandatiCLi = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDownMandatiAnno = New System.Windows.Forms.NumericUpDown()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.PictureBoxCAATavolozza = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCAAColore = New System.Windows.Forms.PictureBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBoxCAADescriz = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBoxCAAID = New System.Windows.Forms.TextBox()
        Me.TextBoxCAANome = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.DataGridViewCAA = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LabelMandatiCAA = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ComboBoxCAA = New System.Windows.Forms.ComboBox()
        Me.ComboBoxCAAID = New System.Windows.Forms.ComboBox()
        Me.ProgressBarCAA = New System.Windows.Forms.ProgressBar()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBoxCAACli = New System.Windows.Forms.TextBox()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.TextBoxCAACliID = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.TextBoxMandatiNome = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBoxMandatiCAA = New System.Windows.Forms.TextBox()
        Me.TextBoxMandatiID = New System.Windows.Forms.TextBox()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.CheckBoxFCAA = New System.Windows.Forms.CheckBox()
        Me.ComboBoxFCAA = New System.Windows.Forms.ComboBox()
        Me.ComboBoxFIDCAA = New System.Windows.Forms.ComboBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.CheckBox28 = New System.Windows.Forms.CheckBox()
        Me.CheckBox29 = New System.Windows.Forms.CheckBox()
        Me.CheckBox30 = New System.Windows.Forms.CheckBox()
        Me.CheckBox31 = New System.Windows.Forms.CheckBox()
        Me.CheckBox32 = New System.Windows.Forms.CheckBox()
        Me.CheckBox33 = New System.Windows.Forms.CheckBox()
        Me.CheckBox34 = New System.Windows.Forms.CheckBox()
        Me.CheckBox35 = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.CheckBox36 = New System.Windows.Forms.CheckBox()
        Me.ComboBoxMandatiSchedaVideo = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.CheckBox37 = New System.Windows.Forms.CheckBox()
        Me.CheckBox38 = New System.Windows.Forms.CheckBox()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBoxArcCli = New System.Windows.Forms.TextBox()
        Me.TextBoxArcIDCli = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBoxArcArc = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.PrintDocument7 = New System.Drawing.Printing.PrintDocument()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.TextBoxArcFineR = New System.Windows.Forms.TextBox()
        Me.RadioButtonArcFine = New System.Windows.Forms.RadioButton()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBoxArcCliF = New System.Windows.Forms.TextBox()
        Me.TextBoxArcIdCliF = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBoxArcInizioR = New System.Windows.Forms.TextBox()
        Me.RadioButtonArcInizio = New System.Windows.Forms.RadioButton()
        Me.CheckBox39 = New System.Windows.Forms.CheckBox()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.PrintDocument8 = New System.Drawing.Printing.PrintDocument()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.NumericUpDown11 = New System.Windows.Forms.NumericUpDown()
        Me.ProgressBar6 = New System.Windows.Forms.ProgressBar()
        Me.TabPage19 = New System.Windows.Forms.TabPage()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar3 = New System.Windows.Forms.ProgressBar()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.PrintDocument1A = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument1B = New System.Drawing.Printing.PrintDocument()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.PrintDocument5 = New System.Drawing.Printing.PrintDocument()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.NumericUpDown9 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ProgressBar7 = New System.Windows.Forms.ProgressBar()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckBox40 = New System.Windows.Forms.CheckBox()
        Me.CheckBox41 = New System.Windows.Forms.CheckBox()
        Me.TabPage20 = New System.Windows.Forms.TabPage()
        Me.CheckBox42 = New System.Windows.Forms.CheckBox()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.OpenFileDialog5 = New System.Windows.Forms.OpenFileDialog()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.NumericUpDown12 = New System.Windows.Forms.NumericUpDown()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TabPage21 = New System.Windows.Forms.TabPage()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.NumericUpDown14 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown13 = New System.Windows.Forms.NumericUpDown()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.CheckBox43 = New System.Windows.Forms.CheckBox()
        Me.TabPage10.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.TabPage20.SuspendLayout()
        Me.TabPage21.SuspendLayout()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewMandati, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMandatiAnno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCAATavolozza, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCAAColore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewCAA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Column1
        '
        Me.Column1.HeaderText = "ID"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 50
        '
        'Column11
        '
        Me.Column11.HeaderText = "Ragione Sociale"
        Me.Column11.Name = "Column11"
        Me.Column11.Width = 150
        '
        'Column2
        '
        Me.Column2.HeaderText = "Cognome"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 120
        '
        'Column3
        '
        Me.Column3.HeaderText = "Nome"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 110
        '
        'Column8
        '
        Me.Column8.HeaderText = "Codice Fiscale"
        Me.Column8.Name = "Column8"
        Me.Column8.Width = 120
        '
        'Column12
        '
        Me.Column12.HeaderText = "Boll. aperti"
        Me.Column12.Name = "Column12"
        Me.Column12.Width = 60
        '
        'Column6
        '
        Me.Column6.HeaderText = "Telefono"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 90
        '
        'Column7
        '
        Me.Column7.HeaderText = "Cellulare"
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 90
        '
        'Column9
        '
        Me.Column9.HeaderText = "Partita IVA"
        Me.Column9.Name = "Column9"
        Me.Column9.Width = 90
        '
        'Column4
        '
        Me.Column4.HeaderText = "Comune"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 100
        '
        'Column5
        '
        Me.Column5.HeaderText = "Indirizzo"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 120
        '
        'Column13
        '
        Me.Column13.HeaderText = "Attivo"
        Me.Column13.Name = "Column13"
        Me.Column13.Width = 45
        '
        'Column10
        '
        Me.Column10.HeaderText = "E-mail"
        Me.Column10.Name = "Column10"
        Me.Column10.Width = 120
        '
        'Column15
        '
        Me.Column15.HeaderText = "Cellulare 2"
        Me.Column15.Name = "Column15"
        Me.Column15.Width = 90
        '
        'Column16
        '
        Me.Column16.HeaderText = "Note"
        Me.Column16.Name = "Column16"
        Me.Column16.Width = 150
        '
        'Column21
        '
        Me.Column21.HeaderText = "Archivio"
        Me.Column21.Name = "Column21"
        Me.Column21.Width = 70
        '
        'Column23
        '
        Me.Column23.HeaderText = ""
        Me.Column23.Name = "Column23"
        Me.Column23.Width = 50
        Me.Column23.Visible = False
        '
        'Column14
        '
        Me.Column14.HeaderText = ""
        Me.Column14.Name = "Column14"
        Me.Column14.Width = 50
        Me.Column14.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column11, Me.Column2, Me.Column3, Me.Column8, Me.Column12, Me.Column6, Me.Column7, Me.Column9, Me.Column4, Me.Column5, Me.Column13, Me.Column10, Me.Column15, Me.Column16, Me.Column21, Me.Column23, Me.Column14})
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.Location = New System.Drawing.Point(8, 92)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1234, 380)
        Me.DataGridView1.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "Scheda video"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 90
        '
        'Column17
        '
        Me.Column17.HeaderText = "Firmato"
        Me.Column17.Name = "Column17"
        Me.Column17.Width = 80
        '
        'Column18
        '
        Me.Column18.HeaderText = "Problematiche"
        Me.Column18.Name = "Column18"
        Me.Column18.Width = 100
        '
        'Column19
        '
        Me.Column19.HeaderText = "Appuntamento"
        Me.Column19.Name = "Column19"
        Me.Column19.Width = 100
        '
        'Column20
        '
        Me.Column20.HeaderText = "Anno"
        Me.Column20.Name = "Column20"
        Me.Column20.Width = 60
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = ""
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 50
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'DataGridViewMandati
        '
        Me.DataGridViewMandati.AllowUserToAddRows = False
        Me.DataGridViewMandati.AllowUserToDeleteRows = False
        Me.DataGridViewMandati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewMandati.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn15, Me.Column17, Me.Column18, Me.Column19, Me.Column20, Me.DataGridViewTextBoxColumn16})
        Me.DataGridViewMandati.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewMandati.ReadOnly = True
        Me.DataGridViewMandati.RowHeadersVisible = False
        Me.DataGridViewMandati.Location = New System.Drawing.Point(480, 39)
        Me.DataGridViewMandati.Name = "DataGridViewMandati"
        Me.DataGridViewMandati.Size = New System.Drawing.Size(740, 220)
        Me.DataGridViewMandati.TabIndex = 1
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 50
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Nome"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 130
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Descrizione"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 200
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Colore"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Note"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 100
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = ""
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 50
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'DataGridViewCAA
        '
        Me.DataGridViewCAA.AllowUserToAddRows = False
        Me.DataGridViewCAA.AllowUserToDeleteRows = False
        Me.DataGridViewCAA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewCAA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn8})
        Me.DataGridViewCAA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewCAA.ReadOnly = True
        Me.DataGridViewCAA.RowHeadersVisible = False
        Me.DataGridViewCAA.Location = New System.Drawing.Point(10, 10)
        Me.DataGridViewCAA.Name = "DataGridViewCAA"
        Me.DataGridViewCAA.Size = New System.Drawing.Size(560, 250)
        Me.DataGridViewCAA.TabIndex = 2
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 50
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Codice"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 70
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Descrizione"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 200
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Prezzo"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 70
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Cod. Boll."
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 70
        '
        'Column22
        '
        Me.Column22.HeaderText = ""
        Me.Column22.Name = "Column22"
        Me.Column22.Width = 50
        Me.Column22.Visible = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.Column22})
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Location = New System.Drawing.Point(10, 10)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(560, 250)
        Me.DataGridView2.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Ricerca:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(64, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(200, 20)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = "*Mostra Tutti*"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(270, 6)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 25)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "Cerca"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(352, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Cerca per:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButton2)
        Me.Panel2.Controls.Add(Me.RadioButton3)
        Me.Panel2.Controls.Add(Me.RadioButton6)
        Me.Panel2.Controls.Add(Me.RadioButton14)
        Me.Panel2.Controls.Add(Me.RadioButton15)
        Me.Panel2.Controls.Add(Me.RadioButton4)
        Me.Panel2.Controls.Add(Me.RadioButton5)
        Me.Panel2.Controls.Add(Me.RadioButton7)
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Location = New System.Drawing.Point(412, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(560, 50)
        Me.Panel2.TabIndex = 8
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(4, 4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton2.TabIndex = 9
        Me.RadioButton2.Text = "Cognome"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(80, 4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton3.TabIndex = 10
        Me.RadioButton3.Text = "Nome"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(140, 4)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(105, 17)
        Me.RadioButton6.TabIndex = 11
        Me.RadioButton6.Text = "Ragione Sociale"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(250, 4)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(95, 17)
        Me.RadioButton14.TabIndex = 12
        Me.RadioButton14.Text = "Codice Fiscale"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(350, 4)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(40, 17)
        Me.RadioButton15.TabIndex = 13
        Me.RadioButton15.Text = "ID"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(4, 27)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton4.TabIndex = 14
        Me.RadioButton4.Text = "Telefono"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(80, 27)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(50, 17)
        Me.RadioButton5.TabIndex = 15
        Me.RadioButton5.Text = "Note"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(140, 27)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(75, 17)
        Me.RadioButton7.TabIndex = 16
        Me.RadioButton7.Text = "Tipologia"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(250, 27)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton1.TabIndex = 17
        Me.RadioButton1.Text = "Tessera"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(980, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(260, 20)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = ""
        '
        'ProgressBar3
        '
        Me.ProgressBar3.Visible = False
        Me.ProgressBar3.Location = New System.Drawing.Point(980, 30)
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Size = New System.Drawing.Size(260, 16)
        Me.ProgressBar3.TabIndex = 19
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 58)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 27)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Nuovo Cliente"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(107, 58)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 27)
        Me.Button2.TabIndex = 21
        Me.Button2.Text = "Modifica"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(186, 58)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 27)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "Elimina"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(265, 58)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(95, 27)
        Me.Button5.TabIndex = 23
        Me.Button5.Text = "Scheda Cliente"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(364, 58)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 27)
        Me.Button6.TabIndex = 24
        Me.Button6.Text = "Insoluti"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(445, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 15)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Compleanni del:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(532, 61)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker1.TabIndex = 26
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(636, 58)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(85, 27)
        Me.Button7.TabIndex = 27
        Me.Button7.Text = "Compleanni"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(725, 58)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(85, 27)
        Me.Button9.TabIndex = 28
        Me.Button9.Text = "Invia SMS"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Button12)
        Me.Panel3.Controls.Add(Me.Button13)
        Me.Panel3.Location = New System.Drawing.Point(814, 55)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(220, 33)
        Me.Panel3.TabIndex = 29
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 15)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Cliente:"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(52, 3)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(75, 27)
        Me.Button12.TabIndex = 31
        Me.Button12.Text = "Attiva"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(131, 3)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(80, 27)
        Me.Button13.TabIndex = 32
        Me.Button13.Text = "Disattiva"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Visible = False
        Me.Button8.Location = New System.Drawing.Point(1038, 58)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(75, 27)
        Me.Button8.TabIndex = 33
        Me.Button8.Text = "Importa"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Visible = False
        Me.CheckBox1.Location = New System.Drawing.Point(1120, 62)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox1.TabIndex = 34
        Me.CheckBox1.Text = ""
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(1212, 58)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(27, 27)
        Me.PictureBox2.TabIndex = 35
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabStop = False
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage1)
        Me.TabControl2.Controls.Add(Me.TabPage9)
        Me.TabControl2.Controls.Add(Me.TabPage20)
        Me.TabControl2.Controls.Add(Me.TabPage21)
        Me.TabControl2.Controls.Add(Me.TabPage10)
        Me.TabControl2.Controls.Add(Me.TabPage11)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage13)
        Me.TabControl2.Controls.Add(Me.TabPage16)
        Me.TabControl2.Controls.Add(Me.TabPage17)
        Me.TabControl2.Controls.Add(Me.TabPage18)
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabControl2.Controls.Add(Me.TabPage19)
        Me.TabControl2.Location = New System.Drawing.Point(8, 478)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Size = New System.Drawing.Size(1234, 295)
        Me.TabControl2.TabIndex = 36
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CheckBox9)
        Me.TabPage4.Controls.Add(Me.CheckBox10)
        Me.TabPage4.Controls.Add(Me.CheckBox12)
        Me.TabPage4.Controls.Add(Me.NumericUpDown4)
        Me.TabPage4.Controls.Add(Me.CheckBox15)
        Me.TabPage4.Controls.Add(Me.NumericUpDown5)
        Me.TabPage4.Controls.Add(Me.Button22)
        Me.TabPage4.Controls.Add(Me.CheckBox17)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.NumericUpDown6)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.NumericUpDown7)
        Me.TabPage4.Controls.Add(Me.CheckBox41)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.TextBox6)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.TextBox7)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.TextBox8)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.TabIndex = 37
        Me.TabPage4.Text = "Filtri"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.Checked = True
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(10, 10)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox9.TabIndex = 38
        Me.CheckBox9.Text = "Attivi"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.Checked = True
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(80, 10)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox10.TabIndex = 39
        Me.CheckBox10.Text = "Non attivi"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(10, 40)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox12.TabIndex = 40
        Me.CheckBox12.Text = "Limita risultati a"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Maximum = 100000
        Me.NumericUpDown4.Minimum = 1
        Me.NumericUpDown4.Value = 100
        Me.NumericUpDown4.Location = New System.Drawing.Point(125, 38)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown4.TabIndex = 41
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(10, 70)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(175, 17)
        Me.CheckBox15.TabIndex = 42
        Me.CheckBox15.Text = "Con servizi nell'anno"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Maximum = 3000
        Me.NumericUpDown5.Minimum = 1900
        Me.NumericUpDown5.Value = 2000
        Me.NumericUpDown5.Location = New System.Drawing.Point(190, 68)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown5.TabIndex = 43
        '
        'Button22
        '
        Me.Button22.Visible = False
        Me.Button22.Location = New System.Drawing.Point(270, 66)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(75, 23)
        Me.Button22.TabIndex = 44
        Me.Button22.Text = ""
        Me.Button22.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(10, 100)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(215, 17)
        Me.CheckBox17.TabIndex = 45
        Me.CheckBox17.Text = "Importo servizi diverso tra gli anni"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(230, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 15)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "da"
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Maximum = 3000
        Me.NumericUpDown6.Minimum = 1900
        Me.NumericUpDown6.Value = 2000
        Me.NumericUpDown6.Location = New System.Drawing.Point(250, 98)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown6.TabIndex = 47
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(325, 102)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 15)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "a"
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Maximum = 3000
        Me.NumericUpDown7.Minimum = 1900
        Me.NumericUpDown7.Value = 2000
        Me.NumericUpDown7.Location = New System.Drawing.Point(340, 98)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown7.TabIndex = 49
        '
        'CheckBox41
        '
        Me.CheckBox41.AutoSize = True
        Me.CheckBox41.Location = New System.Drawing.Point(10, 130)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(320, 17)
        Me.CheckBox41.TabIndex = 50
        Me.CheckBox41.Text = "Cod. fiscale o P.IVA uguale a Nome o Ragione Sociale"
        Me.CheckBox41.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(480, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 15)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "Tessere:"
        '
        'TextBox6
        '
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Location = New System.Drawing.Point(560, 9)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(60, 20)
        Me.TextBox6.TabIndex = 52
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(480, 42)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 15)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "Mandati:"
        '
        'TextBox7
        '
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Location = New System.Drawing.Point(560, 39)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(60, 20)
        Me.TextBox7.TabIndex = 54
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(480, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 15)
        Me.Label14.TabIndex = 55
        Me.Label14.Text = "Con e-mail:"
        '
        'TextBox8
        '
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Location = New System.Drawing.Point(560, 69)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(60, 20)
        Me.TextBox8.TabIndex = 56
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBox8)
        Me.TabPage3.Controls.Add(Me.CheckBox2)
        Me.TabPage3.Controls.Add(Me.CheckBox3)
        Me.TabPage3.Controls.Add(Me.CheckBox4)
        Me.TabPage3.Controls.Add(Me.CheckBox5)
        Me.TabPage3.Controls.Add(Me.PictureBox1)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.TabIndex = 57
        Me.TabPage3.Text = "Bollettini"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(10, 10)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(220, 17)
        Me.CheckBox8.TabIndex = 58
        Me.CheckBox8.Text = "Mostra bollettini da pagare"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(10, 40)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(200, 17)
        Me.CheckBox2.TabIndex = 59
        Me.CheckBox2.Text = "Solo con importi da pagare"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(10, 70)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(200, 17)
        Me.CheckBox3.TabIndex = 60
        Me.CheckBox3.Text = "Solo con merce da ritirare"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(10, 100)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(330, 17)
        Me.CheckBox4.TabIndex = 61
        Me.CheckBox4.Text = "Mostra bollettini da pagare (ricerca estesa)"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.Visible = False
        Me.CheckBox5.Location = New System.Drawing.Point(400, 10)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox5.TabIndex = 62
        Me.CheckBox5.Text = ""
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(400, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(27, 27)
        Me.PictureBox1.TabIndex = 63
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.CheckBox11)
        Me.TabPage5.Controls.Add(Me.NumericUpDown2)
        Me.TabPage5.Controls.Add(Me.TextBox2)
        Me.TabPage5.Controls.Add(Me.TextBox3)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.TabIndex = 64
        Me.TabPage5.Text = "Domanda Unica"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(10, 10)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(160, 17)
        Me.CheckBox11.TabIndex = 65
        Me.CheckBox11.Text = "Con D.U. nell'anno"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Maximum = 3000
        Me.NumericUpDown2.Minimum = 1900
        Me.NumericUpDown2.Value = 2000
        Me.NumericUpDown2.Location = New System.Drawing.Point(175, 8)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown2.TabIndex = 66
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(250, 8)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(70, 20)
        Me.TextBox2.TabIndex = 67
        Me.TextBox2.Text = "0,00"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(325, 8)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(70, 20)
        Me.TextBox3.TabIndex = 68
        Me.TextBox3.Text = "0,00"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.CheckBox13)
        Me.TabPage6.Controls.Add(Me.CheckBox16)
        Me.TabPage6.Controls.Add(Me.CheckBox14)
        Me.TabPage6.Controls.Add(Me.CheckBox36)
        Me.TabPage6.Controls.Add(Me.Label15)
        Me.TabPage6.Controls.Add(Me.TextBoxLuogo)
        Me.TabPage6.Controls.Add(Me.DateTimePickerMandato)
        Me.TabPage6.Controls.Add(Me.Button16)
        Me.TabPage6.Controls.Add(Me.Button17)
        Me.TabPage6.Controls.Add(Me.Button18)
        Me.TabPage6.Controls.Add(Me.Button26)
        Me.TabPage6.Controls.Add(Me.Button33)
        Me.TabPage6.Controls.Add(Me.Button34)
        Me.TabPage6.Controls.Add(Me.Label11)
        Me.TabPage6.Controls.Add(Me.TextBox4)
        Me.TabPage6.Controls.Add(Me.Button25)
        Me.TabPage6.Controls.Add(Me.TabControl3)
        Me.TabPage6.Controls.Add(Me.Button19)
        Me.TabPage6.Controls.Add(Me.ProgressBar1)
        Me.TabPage6.Controls.Add(Me.Button20)
        Me.TabPage6.Controls.Add(Me.Button21)
        Me.TabPage6.Controls.Add(Me.ProgressBar2)
        Me.TabPage6.Controls.Add(Me.Button23)
        Me.TabPage6.Controls.Add(Me.Button24)
        Me.TabPage6.Controls.Add(Me.Button27)
        Me.TabPage6.Controls.Add(Me.Button29)
        Me.TabPage6.Controls.Add(Me.ProgressBar4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.TabIndex = 69
        Me.TabPage6.Text = "Mandati"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(10, 10)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(130, 17)
        Me.CheckBox13.TabIndex = 70
        Me.CheckBox13.Text = "Senza mandato"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(10, 35)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(130, 17)
        Me.CheckBox16.TabIndex = 71
        Me.CheckBox16.Text = "Senza revoca"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(10, 60)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(130, 17)
        Me.CheckBox14.TabIndex = 72
        Me.CheckBox14.Text = "Senza recesso"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.Location = New System.Drawing.Point(10, 85)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(180, 17)
        Me.CheckBox36.TabIndex = 73
        Me.CheckBox36.Text = "Colora situazione mandati"
        Me.CheckBox36.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(200, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 15)
        Me.Label15.TabIndex = 74
        Me.Label15.Text = "Luogo e data:"
        '
        'TextBoxLuogo
        '
        Me.TextBoxLuogo.Location = New System.Drawing.Point(290, 9)
        Me.TextBoxLuogo.Name = "TextBoxLuogo"
        Me.TextBoxLuogo.Size = New System.Drawing.Size(150, 20)
        Me.TextBoxLuogo.TabIndex = 75
        '
        'DateTimePickerMandato
        '
        Me.DateTimePickerMandato.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerMandato.Location = New System.Drawing.Point(446, 9)
        Me.DateTimePickerMandato.Name = "DateTimePickerMandato"
        Me.DateTimePickerMandato.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePickerMandato.TabIndex = 76
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(200, 40)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(130, 27)
        Me.Button16.TabIndex = 77
        Me.Button16.Text = "Stampa Mandati"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(336, 40)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(130, 27)
        Me.Button17.TabIndex = 78
        Me.Button17.Text = "Stampa Revoca"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(472, 40)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(130, 27)
        Me.Button18.TabIndex = 79
        Me.Button18.Text = "Stampa Recesso"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Visible = False
        Me.Button26.Location = New System.Drawing.Point(608, 40)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(75, 27)
        Me.Button26.TabIndex = 80
        Me.Button26.Text = ""
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Visible = False
        Me.Button33.Location = New System.Drawing.Point(690, 40)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(75, 27)
        Me.Button33.TabIndex = 81
        Me.Button33.Text = ""
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Visible = False
        Me.Button34.Location = New System.Drawing.Point(770, 40)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(75, 27)
        Me.Button34.TabIndex = 82
        Me.Button34.Text = ""
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Visible = False
        Me.Label11.Location = New System.Drawing.Point(200, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(10, 15)
        Me.Label11.TabIndex = 83
        Me.Label11.Text = ""
        '
        'TextBox4
        '
        Me.TextBox4.Visible = False
        Me.TextBox4.Location = New System.Drawing.Point(220, 78)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 20)
        Me.TextBox4.TabIndex = 84
        '
        'Button25
        '
        Me.Button25.Visible = False
        Me.Button25.Location = New System.Drawing.Point(330, 76)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(75, 23)
        Me.Button25.TabIndex = 85
        Me.Button25.Text = ""
        Me.Button25.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage7)
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Visible = False
        Me.TabControl3.Location = New System.Drawing.Point(420, 76)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Size = New System.Drawing.Size(200, 100)
        Me.TabControl3.TabIndex = 86
        '
        'TabPage7
        '
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.TabIndex = 87
        Me.TabPage7.Text = ""
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.TabIndex = 88
        Me.TabPage8.Text = ""
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Visible = False
        Me.Button19.Location = New System.Drawing.Point(630, 76)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(75, 23)
        Me.Button19.TabIndex = 89
        Me.Button19.Text = ""
        Me.Button19.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Visible = False
        Me.ProgressBar1.Location = New System.Drawing.Point(710, 76)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 20)
        Me.ProgressBar1.TabIndex = 90
        '
        'Button20
        '
        Me.Button20.Visible = False
        Me.Button20.Location = New System.Drawing.Point(815, 76)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(75, 23)
        Me.Button20.TabIndex = 91
        Me.Button20.Text = ""
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Visible = False
        Me.Button21.Location = New System.Drawing.Point(895, 76)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(75, 23)
        Me.Button21.TabIndex = 92
        Me.Button21.Text = ""
        Me.Button21.UseVisualStyleBackColor = True
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Visible = False
        Me.ProgressBar2.Location = New System.Drawing.Point(975, 76)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(100, 20)
        Me.ProgressBar2.TabIndex = 93
        '
        'Button23
        '
        Me.Button23.Visible = False
        Me.Button23.Location = New System.Drawing.Point(630, 110)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(75, 23)
        Me.Button23.TabIndex = 94
        Me.Button23.Text = ""
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Visible = False
        Me.Button24.Location = New System.Drawing.Point(710, 110)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(75, 23)
        Me.Button24.TabIndex = 95
        Me.Button24.Text = ""
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Visible = False
        Me.Button27.Location = New System.Drawing.Point(790, 110)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(75, 23)
        Me.Button27.TabIndex = 96
        Me.Button27.Text = ""
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Visible = False
        Me.Button29.Location = New System.Drawing.Point(870, 110)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(75, 23)
        Me.Button29.TabIndex = 97
        Me.Button29.Text = ""
        Me.Button29.UseVisualStyleBackColor = True
        '
        'ProgressBar4
        '
        Me.ProgressBar4.Visible = False
        Me.ProgressBar4.Location = New System.Drawing.Point(950, 110)
        Me.ProgressBar4.Name = "ProgressBar4"
        Me.ProgressBar4.Size = New System.Drawing.Size(100, 20)
        Me.ProgressBar4.TabIndex = 98
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.NumericUpDownMandatiAnno)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.TextBoxMandatiCLi)
        Me.TabPage1.Controls.Add(Me.TextBoxMandatiIDCli)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.TextBoxMandatiCAA)
        Me.TabPage1.Controls.Add(Me.LabelMandatiCAA)
        Me.TabPage1.Controls.Add(Me.TextBoxMandatiID)
        Me.TabPage1.Controls.Add(Me.TextBoxMandatiNome)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.ComboBoxMandatiFirma)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.ComboBoxMandatiProblema)
        Me.TabPage1.Controls.Add(Me.Label33)
        Me.TabPage1.Controls.Add(Me.ComboBoxMandatiSchedaVideo)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.ComboBoxMandatiAppuntamento)
        Me.TabPage1.Controls.Add(Me.DateTimePickerMandatiDataApp)
        Me.TabPage1.Controls.Add(Me.DateTimePickerMandatiOraApp)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.TextBoxMandatiNote)
        Me.TabPage1.Controls.Add(Me.ButtonMandatiSalva)
        Me.TabPage1.Controls.Add(Me.DataGridViewMandati)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.TabIndex = 99
        Me.TabPage1.Text = "Situazione Mandati"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 15)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "Anno:"
        '
        'NumericUpDownMandatiAnno
        '
        Me.NumericUpDownMandatiAnno.Maximum = 3000
        Me.NumericUpDownMandatiAnno.Minimum = 1900
        Me.NumericUpDownMandatiAnno.Value = 2000
        Me.NumericUpDownMandatiAnno.Location = New System.Drawing.Point(50, 9)
        Me.NumericUpDownMandatiAnno.Name = "NumericUpDownMandatiAnno"
        Me.NumericUpDownMandatiAnno.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownMandatiAnno.TabIndex = 101
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(130, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 15)
        Me.Label19.TabIndex = 102
        Me.Label19.Text = "Cliente:"
        '
        'TextBoxMandatiCLi
        '
        Me.TextBoxMandatiCLi.ReadOnly = True
        Me.TextBoxMandatiCLi.Location = New System.Drawing.Point(180, 9)
        Me.TextBoxMandatiCLi.Name = "TextBoxMandatiCLi"
        Me.TextBoxMandatiCLi.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxMandatiCLi.TabIndex = 103
        '
        'TextBoxMandatiIDCli
        '
        Me.TextBoxMandatiIDCli.ReadOnly = True
        Me.TextBoxMandatiIDCli.Location = New System.Drawing.Point(405, 9)
        Me.TextBoxMandatiIDCli.Name = "TextBoxMandatiIDCli"
        Me.TextBoxMandatiIDCli.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxMandatiIDCli.TabIndex = 104
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(465, 12)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 15)
        Me.Label31.TabIndex = 105
        Me.Label31.Text = "CAA:"
        '
        'TextBoxMandatiCAA
        '
        Me.TextBoxMandatiCAA.ReadOnly = True
        Me.TextBoxMandatiCAA.Location = New System.Drawing.Point(500, 9)
        Me.TextBoxMandatiCAA.Name = "TextBoxMandatiCAA"
        Me.TextBoxMandatiCAA.Size = New System.Drawing.Size(130, 20)
        Me.TextBoxMandatiCAA.TabIndex = 106
        '
        'LabelMandatiCAA
        '
        Me.LabelMandatiCAA.AutoSize = True
        Me.LabelMandatiCAA.Location = New System.Drawing.Point(640, 12)
        Me.LabelMandatiCAA.Name = "LabelMandatiCAA"
        Me.LabelMandatiCAA.Size = New System.Drawing.Size(60, 15)
        Me.LabelMandatiCAA.TabIndex = 107
        Me.LabelMandatiCAA.Text = "Mandato:"
        '
        'TextBoxMandatiID
        '
        Me.TextBoxMandatiID.ReadOnly = True
        Me.TextBoxMandatiID.Location = New System.Drawing.Point(700, 9)
        Me.TextBoxMandatiID.Name = "TextBoxMandatiID"
        Me.TextBoxMandatiID.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxMandatiID.TabIndex = 108
        '
        'TextBoxMandatiNome
        '
        Me.TextBoxMandatiNome.Location = New System.Drawing.Point(755, 9)
        Me.TextBoxMandatiNome.Name = "TextBoxMandatiNome"
        Me.TextBoxMandatiNome.Size = New System.Drawing.Size(150, 20)
        Me.TextBoxMandatiNome.TabIndex = 109
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 42)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 15)
        Me.Label20.TabIndex = 110
        Me.Label20.Text = "Firmato:"
        '
        'ComboBoxMandatiFirma
        '
        Me.ComboBoxMandatiFirma.FormattingEnabled = True
        Me.ComboBoxMandatiFirma.Location = New System.Drawing.Point(100, 39)
        Me.ComboBoxMandatiFirma.Name = "ComboBoxMandatiFirma"
        Me.ComboBoxMandatiFirma.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxMandatiFirma.TabIndex = 111
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(170, 42)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 15)
        Me.Label21.TabIndex = 112
        Me.Label21.Text = "Problematiche:"
        '
        'ComboBoxMandatiProblema
        '
        Me.ComboBoxMandatiProblema.FormattingEnabled = True
        Me.ComboBoxMandatiProblema.Location = New System.Drawing.Point(255, 39)
        Me.ComboBoxMandatiProblema.Name = "ComboBoxMandatiProblema"
        Me.ComboBoxMandatiProblema.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxMandatiProblema.TabIndex = 113
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(325, 42)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(75, 15)
        Me.Label33.TabIndex = 114
        Me.Label33.Text = "Scheda video:"
        '
        'ComboBoxMandatiSchedaVideo
        '
        Me.ComboBoxMandatiSchedaVideo.FormattingEnabled = True
        Me.ComboBoxMandatiSchedaVideo.Location = New System.Drawing.Point(405, 39)
        Me.ComboBoxMandatiSchedaVideo.Name = "ComboBoxMandatiSchedaVideo"
        Me.ComboBoxMandatiSchedaVideo.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxMandatiSchedaVideo.TabIndex = 115
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 72)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(85, 15)
        Me.Label22.TabIndex = 116
        Me.Label22.Text = "Appuntamento:"
        '
        'ComboBoxMandatiAppuntamento
        '
        Me.ComboBoxMandatiAppuntamento.FormattingEnabled = True
        Me.ComboBoxMandatiAppuntamento.Location = New System.Drawing.Point(100, 69)
        Me.ComboBoxMandatiAppuntamento.Name = "ComboBoxMandatiAppuntamento"
        Me.ComboBoxMandatiAppuntamento.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxMandatiAppuntamento.TabIndex = 117
        '
        'DateTimePickerMandatiDataApp
        '
        Me.DateTimePickerMandatiDataApp.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePickerMandatiDataApp.Location = New System.Drawing.Point(170, 69)
        Me.DateTimePickerMandatiDataApp.Name = "DateTimePickerMandatiDataApp"
        Me.DateTimePickerMandatiDataApp.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePickerMandatiDataApp.TabIndex = 118
        '
        'DateTimePickerMandatiOraApp
        '
        Me.DateTimePickerMandatiOraApp.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DateTimePickerMandatiOraApp.ShowUpDown = True
        Me.DateTimePickerMandatiOraApp.Location = New System.Drawing.Point(276, 69)
        Me.DateTimePickerMandatiOraApp.Name = "DateTimePickerMandatiOraApp"
        Me.DateTimePickerMandatiOraApp.Size = New System.Drawing.Size(80, 20)
        Me.DateTimePickerMandatiOraApp.TabIndex = 119
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 102)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(35, 15)
        Me.Label23.TabIndex = 120
        Me.Label23.Text = "Note:"
        '
        'TextBoxMandatiNote
        '
        Me.TextBoxMandatiNote.Multiline = True
        Me.TextBoxMandatiNote.Location = New System.Drawing.Point(100, 99)
        Me.TextBoxMandatiNote.Name = "TextBoxMandatiNote"
        Me.TextBoxMandatiNote.Size = New System.Drawing.Size(365, 100)
        Me.TextBoxMandatiNote.TabIndex = 121
        '
        'ButtonMandatiSalva
        '
        Me.ButtonMandatiSalva.Location = New System.Drawing.Point(100, 205)
        Me.ButtonMandatiSalva.Name = "ButtonMandatiSalva"
        Me.ButtonMandatiSalva.Size = New System.Drawing.Size(130, 27)
        Me.ButtonMandatiSalva.TabIndex = 122
        Me.ButtonMandatiSalva.Text = "Salva Mandato"
        Me.ButtonMandatiSalva.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label32)
        Me.TabPage9.Controls.Add(Me.ComboBox1)
        Me.TabPage9.Controls.Add(Me.NumericUpDown9)
        Me.TabPage9.Controls.Add(Me.CheckBox20)
        Me.TabPage9.Controls.Add(Me.CheckBox21)
        Me.TabPage9.Controls.Add(Me.CheckBox18)
        Me.TabPage9.Controls.Add(Me.CheckBox19)
        Me.TabPage9.Controls.Add(Me.NumericUpDown8)
        Me.TabPage9.Controls.Add(Me.Button28)
        Me.TabPage9.Controls.Add(Me.Panel6)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.TabIndex = 123
        Me.TabPage9.Text = "Lettere"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 12)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(80, 15)
        Me.Label32.TabIndex = 124
        Me.Label32.Text = "Codice lettera:"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(95, 9)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(90, 21)
        Me.ComboBox1.TabIndex = 125
        '
        'NumericUpDown9
        '
        Me.NumericUpDown9.Maximum = 100000
        Me.NumericUpDown9.Location = New System.Drawing.Point(190, 9)
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown9.TabIndex = 126
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(10, 40)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(260, 17)
        Me.CheckBox20.TabIndex = 127
        Me.CheckBox20.Text = "Escludi chi ha ricevuto la lettera"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(10, 65)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(260, 17)
        Me.CheckBox21.TabIndex = 128
        Me.CheckBox21.Text = "Solo chi ha ricevuto la lettera"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.Visible = False
        Me.CheckBox18.Location = New System.Drawing.Point(300, 10)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox18.TabIndex = 129
        Me.CheckBox18.Text = ""
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'CheckBox19
        '
        Me.CheckBox19.Visible = False
        Me.CheckBox19.Location = New System.Drawing.Point(300, 35)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox19.TabIndex = 130
        Me.CheckBox19.Text = ""
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Visible = False
        Me.NumericUpDown8.Location = New System.Drawing.Point(330, 35)
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown8.TabIndex = 131
        '
        'Button28
        '
        Me.Button28.Visible = False
        Me.Button28.Location = New System.Drawing.Point(400, 35)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(75, 23)
        Me.Button28.TabIndex = 132
        Me.Button28.Text = ""
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.TextBox5)
        Me.Panel6.Controls.Add(Me.Button30)
        Me.Panel6.Visible = False
        Me.Panel6.Location = New System.Drawing.Point(300, 65)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(200, 40)
        Me.Panel6.TabIndex = 133
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(3, 3)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(100, 20)
        Me.TextBox5.TabIndex = 134
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(110, 3)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(75, 23)
        Me.Button30.TabIndex = 135
        Me.Button30.Text = ""
        Me.Button30.UseVisualStyleBackColor = True
        '
        'TabPage20
        '
        Me.TabPage20.Controls.Add(Me.CheckBox42)
        Me.TabPage20.Controls.Add(Me.Label44)
        Me.TabPage20.Controls.Add(Me.NumericUpDown12)
        Me.TabPage20.Controls.Add(Me.RadioButton8)
        Me.TabPage20.Controls.Add(Me.TextBox25)
        Me.TabPage20.Controls.Add(Me.Button53)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage20.TabIndex = 136
        Me.TabPage20.Text = "Servizi"
        Me.TabPage20.UseVisualStyleBackColor = True
        '
        'CheckBox42
        '
        Me.CheckBox42.AutoSize = True
        Me.CheckBox42.Location = New System.Drawing.Point(10, 10)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(230, 17)
        Me.CheckBox42.TabIndex = 137
        Me.CheckBox42.Text = "Senza servizi nell'anno"
        Me.CheckBox42.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(245, 12)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(35, 15)
        Me.Label44.TabIndex = 138
        Me.Label44.Text = "Anno:"
        '
        'NumericUpDown12
        '
        Me.NumericUpDown12.Maximum = 3000
        Me.NumericUpDown12.Minimum = 1900
        Me.NumericUpDown12.Value = 2000
        Me.NumericUpDown12.Location = New System.Drawing.Point(285, 9)
        Me.NumericUpDown12.Name = "NumericUpDown12"
        Me.NumericUpDown12.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown12.TabIndex = 139
        '
        'RadioButton8
        '
        Me.RadioButton8.Visible = False
        Me.RadioButton8.Location = New System.Drawing.Point(10, 45)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(20, 17)
        Me.RadioButton8.TabIndex = 140
        Me.RadioButton8.Text = ""
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'TextBox25
        '
        Me.TextBox25.Visible = False
        Me.TextBox25.Location = New System.Drawing.Point(40, 43)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(200, 20)
        Me.TextBox25.TabIndex = 141
        '
        'Button53
        '
        Me.Button53.Visible = False
        Me.Button53.Location = New System.Drawing.Point(245, 41)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(75, 23)
        Me.Button53.TabIndex = 142
        Me.Button53.Text = ""
        Me.Button53.UseVisualStyleBackColor = True
        '
        'TabPage21
        '
        Me.TabPage21.Controls.Add(Me.Label46)
        Me.TabPage21.Controls.Add(Me.ComboBox6)
        Me.TabPage21.Controls.Add(Me.ComboBox7)
        Me.TabPage21.Controls.Add(Me.Label48)
        Me.TabPage21.Controls.Add(Me.NumericUpDown13)
        Me.TabPage21.Controls.Add(Me.NumericUpDown14)
        Me.TabPage21.Controls.Add(Me.RadioButton9)
        Me.TabPage21.Controls.Add(Me.RadioButton10)
        Me.TabPage21.Controls.Add(Me.CheckBox43)
        Me.TabPage21.Controls.Add(Me.Button54)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage21.TabIndex = 143
        Me.TabPage21.Text = "Servizi per anno"
        Me.TabPage21.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 12)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(55, 15)
        Me.Label46.TabIndex = 144
        Me.Label46.Text = "Servizio:"
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(70, 9)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(250, 21)
        Me.ComboBox6.TabIndex = 145
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Visible = False
        Me.ComboBox7.Location = New System.Drawing.Point(325, 9)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox7.TabIndex = 146
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 42)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(55, 15)
        Me.Label48.TabIndex = 147
        Me.Label48.Text = "Anni:"
        '
        'NumericUpDown13
        '
        Me.NumericUpDown13.Maximum = 3000
        Me.NumericUpDown13.Minimum = 1900
        Me.NumericUpDown13.Value = 2000
        Me.NumericUpDown13.Location = New System.Drawing.Point(70, 39)
        Me.NumericUpDown13.Name = "NumericUpDown13"
        Me.NumericUpDown13.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown13.TabIndex = 148
        '
        'NumericUpDown14
        '
        Me.NumericUpDown14.Maximum = 3000
        Me.NumericUpDown14.Minimum = 1900
        Me.NumericUpDown14.Value = 2000
        Me.NumericUpDown14.Location = New System.Drawing.Point(150, 39)
        Me.NumericUpDown14.Name = "NumericUpDown14"
        Me.NumericUpDown14.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown14.TabIndex = 149
        '
        'RadioButton9
        '
        Me.RadioButton9.Checked = True
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(10, 70)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(330, 17)
        Me.RadioButton9.TabIndex = 150
        Me.RadioButton9.Text = "Con il servizio nel primo anno e non nel secondo"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(10, 95)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(330, 17)
        Me.RadioButton10.TabIndex = 151
        Me.RadioButton10.Text = "Con il servizio in entrambi gli anni"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'CheckBox43
        '
        Me.CheckBox43.Visible = False
        Me.CheckBox43.Location = New System.Drawing.Point(10, 120)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox43.TabIndex = 152
        Me.CheckBox43.Text = ""
        Me.CheckBox43.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.Location = New System.Drawing.Point(10, 145)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(100, 27)
        Me.Button54.TabIndex = 153
        Me.Button54.Text = "Cerca"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Label6)
        Me.TabPage10.Controls.Add(Me.NumericUpDown1)
        Me.TabPage10.Controls.Add(Me.Button10)
        Me.TabPage10.Controls.Add(Me.Button11)
        Me.TabPage10.Controls.Add(Me.Panel4)
        Me.TabPage10.Controls.Add(Me.Panel1)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.TabIndex = 154
        Me.TabPage10.Text = "Confronto"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 15)
        Me.Label6.TabIndex = 155
        Me.Label6.Text = "Anno:"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Maximum = 3000
        Me.NumericUpDown1.Minimum = 1900
        Me.NumericUpDown1.Value = 2000
        Me.NumericUpDown1.Location = New System.Drawing.Point(50, 9)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown1.TabIndex = 156
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(130, 6)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(140, 27)
        Me.Button10.TabIndex = 157
        Me.Button10.Text = "Confronta elenco"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(275, 6)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(27, 27)
        Me.Button11.TabIndex = 158
        Me.Button11.Text = "?"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.NumericUpDown3)
        Me.Panel4.Controls.Add(Me.Button15)
        Me.Panel4.Controls.Add(Me.Button14)
        Me.Panel4.Location = New System.Drawing.Point(10, 45)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(400, 40)
        Me.Panel4.TabIndex = 159
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 15)
        Me.Label8.TabIndex = 160
        Me.Label8.Text = "Anno bollettini:"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Maximum = 3000
        Me.NumericUpDown3.Minimum = 1900
        Me.NumericUpDown3.Value = 2000
        Me.NumericUpDown3.Location = New System.Drawing.Point(100, 9)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown3.TabIndex = 161
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(176, 6)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(160, 27)
        Me.Button15.TabIndex = 162
        Me.Button15.Text = "Confronta bollettini"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(340, 6)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(27, 27)
        Me.Button14.TabIndex = 163
        Me.Button14.Text = "?"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(420, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(300, 80)
        Me.Panel1.TabIndex = 164
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Panel7)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.TabIndex = 165
        Me.TabPage11.Text = "Elenco file"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.CheckBox22)
        Me.Panel7.Controls.Add(Me.TextBox9)
        Me.Panel7.Controls.Add(Me.Button31)
        Me.Panel7.Controls.Add(Me.Button32)
        Me.Panel7.Location = New System.Drawing.Point(10, 10)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(700, 40)
        Me.Panel7.TabIndex = 166
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(3, 10)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(190, 17)
        Me.CheckBox22.TabIndex = 167
        Me.CheckBox22.Text = "Solo presenti nell'elenco:"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(200, 8)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(400, 20)
        Me.TextBox9.TabIndex = 168
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(606, 6)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(30, 24)
        Me.Button31.TabIndex = 169
        Me.Button31.Text = "..."
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Visible = False
        Me.Button32.Location = New System.Drawing.Point(640, 6)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(30, 24)
        Me.Button32.TabIndex = 170
        Me.Button32.Text = ""
        Me.Button32.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.ComboBoxCAA)
        Me.TabPage2.Controls.Add(Me.ComboBoxCAAID)
        Me.TabPage2.Controls.Add(Me.TabControl1)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.TabIndex = 171
        Me.TabPage2.Text = "Associa CAA"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 12)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(32, 15)
        Me.Label30.TabIndex = 172
        Me.Label30.Text = "CAA:"
        '
        'ComboBoxCAA
        '
        Me.ComboBoxCAA.FormattingEnabled = True
        Me.ComboBoxCAA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCAA.Location = New System.Drawing.Point(50, 9)
        Me.ComboBoxCAA.Name = "ComboBoxCAA"
        Me.ComboBoxCAA.Size = New System.Drawing.Size(220, 21)
        Me.ComboBoxCAA.TabIndex = 173
        '
        'ComboBoxCAAID
        '
        Me.ComboBoxCAAID.FormattingEnabled = True
        Me.ComboBoxCAAID.Visible = False
        Me.ComboBoxCAAID.Location = New System.Drawing.Point(280, 9)
        Me.ComboBoxCAAID.Name = "ComboBoxCAAID"
        Me.ComboBoxCAAID.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxCAAID.TabIndex = 174
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.TabControl1.Location = New System.Drawing.Point(10, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(700, 200)
        Me.TabControl1.TabIndex = 175
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.Label28)
        Me.TabPage14.Controls.Add(Me.TextBox11)
        Me.TabPage14.Controls.Add(Me.Button41)
        Me.TabPage14.Controls.Add(Me.Button42)
        Me.TabPage14.Controls.Add(Me.ProgressBarCAA)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.TabIndex = 176
        Me.TabPage14.Text = "Da elenco file"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 12)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(70, 15)
        Me.Label28.TabIndex = 177
        Me.Label28.Text = "File elenco:"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(85, 9)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(450, 20)
        Me.TextBox11.TabIndex = 178
        '
        'Button41
        '
        Me.Button41.Location = New System.Drawing.Point(540, 7)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(30, 24)
        Me.Button41.TabIndex = 179
        Me.Button41.Text = "..."
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Location = New System.Drawing.Point(10, 40)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(160, 27)
        Me.Button42.TabIndex = 180
        Me.Button42.Text = "Associa elenco alla CAA"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'ProgressBarCAA
        '
        Me.ProgressBarCAA.Location = New System.Drawing.Point(180, 44)
        Me.ProgressBarCAA.Name = "ProgressBarCAA"
        Me.ProgressBarCAA.Size = New System.Drawing.Size(390, 18)
        Me.ProgressBarCAA.TabIndex = 181
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.Panel9)
        Me.TabPage15.Controls.Add(Me.Panel8)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.TabIndex = 182
        Me.TabPage15.Text = "Cliente selezionato"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label29)
        Me.Panel9.Controls.Add(Me.TextBoxCAACli)
        Me.Panel9.Controls.Add(Me.TextBoxCAACliID)
        Me.Panel9.Controls.Add(Me.Button43)
        Me.Panel9.Location = New System.Drawing.Point(10, 10)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(650, 40)
        Me.Panel9.TabIndex = 183
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 12)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(45, 15)
        Me.Label29.TabIndex = 184
        Me.Label29.Text = "Cliente:"
        '
        'TextBoxCAACli
        '
        Me.TextBoxCAACli.ReadOnly = True
        Me.TextBoxCAACli.Location = New System.Drawing.Point(52, 9)
        Me.TextBoxCAACli.Name = "TextBoxCAACli"
        Me.TextBoxCAACli.Size = New System.Drawing.Size(300, 20)
        Me.TextBoxCAACli.TabIndex = 185
        '
        'TextBoxCAACliID
        '
        Me.TextBoxCAACliID.ReadOnly = True
        Me.TextBoxCAACliID.Location = New System.Drawing.Point(356, 9)
        Me.TextBoxCAACliID.Name = "TextBoxCAACliID"
        Me.TextBoxCAACliID.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxCAACliID.TabIndex = 186
        '
        'Button43
        '
        Me.Button43.Location = New System.Drawing.Point(412, 6)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(140, 27)
        Me.Button43.TabIndex = 187
        Me.Button43.Text = "Associa alla CAA"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Button44)
        Me.Panel8.Location = New System.Drawing.Point(10, 55)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(650, 40)
        Me.Panel8.TabIndex = 188
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(412, 6)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(140, 27)
        Me.Button44.TabIndex = 189
        Me.Button44.Text = "Rimuovi dalla CAA"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.DataGridViewCAA)
        Me.TabPage13.Controls.Add(Me.Label24)
        Me.TabPage13.Controls.Add(Me.TextBoxCAAID)
        Me.TabPage13.Controls.Add(Me.Label25)
        Me.TabPage13.Controls.Add(Me.TextBoxCAANome)
        Me.TabPage13.Controls.Add(Me.Label26)
        Me.TabPage13.Controls.Add(Me.TextBoxCAADescriz)
        Me.TabPage13.Controls.Add(Me.Label27)
        Me.TabPage13.Controls.Add(Me.PictureBoxCAAColore)
        Me.TabPage13.Controls.Add(Me.PictureBoxCAATavolozza)
        Me.TabPage13.Controls.Add(Me.Button38)
        Me.TabPage13.Controls.Add(Me.Button39)
        Me.TabPage13.Controls.Add(Me.Button40)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.TabIndex = 190
        Me.TabPage13.Text = "Gestione CAA"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(590, 14)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(20, 15)
        Me.Label24.TabIndex = 191
        Me.Label24.Text = "ID:"
        '
        'TextBoxCAAID
        '
        Me.TextBoxCAAID.ReadOnly = True
        Me.TextBoxCAAID.Location = New System.Drawing.Point(670, 11)
        Me.TextBoxCAAID.Name = "TextBoxCAAID"
        Me.TextBoxCAAID.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxCAAID.TabIndex = 192
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(590, 44)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(38, 15)
        Me.Label25.TabIndex = 193
        Me.Label25.Text = "Nome:"
        '
        'TextBoxCAANome
        '
        Me.TextBoxCAANome.Location = New System.Drawing.Point(670, 41)
        Me.TextBoxCAANome.Name = "TextBoxCAANome"
        Me.TextBoxCAANome.Size = New System.Drawing.Size(200, 20)
        Me.TextBoxCAANome.TabIndex = 194
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(590, 74)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(65, 15)
        Me.Label26.TabIndex = 195
        Me.Label26.Text = "Descrizione:"
        '
        'TextBoxCAADescriz
        '
        Me.TextBoxCAADescriz.Location = New System.Drawing.Point(670, 71)
        Me.TextBoxCAADescriz.Name = "TextBoxCAADescriz"
        Me.TextBoxCAADescriz.Size = New System.Drawing.Size(300, 20)
        Me.TextBoxCAADescriz.TabIndex = 196
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(590, 104)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 15)
        Me.Label27.TabIndex = 197
        Me.Label27.Text = "Colore:"
        '
        'PictureBoxCAAColore
        '
        Me.PictureBoxCAAColore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxCAAColore.Location = New System.Drawing.Point(670, 101)
        Me.PictureBoxCAAColore.Name = "PictureBoxCAAColore"
        Me.PictureBoxCAAColore.Size = New System.Drawing.Size(40, 25)
        Me.PictureBoxCAAColore.TabIndex = 198
        '
        'PictureBoxCAATavolozza
        '
        Me.PictureBoxCAATavolozza.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBoxCAATavolozza.Location = New System.Drawing.Point(720, 101)
        Me.PictureBoxCAATavolozza.Name = "PictureBoxCAATavolozza"
        Me.PictureBoxCAATavolozza.Size = New System.Drawing.Size(250, 100)
        Me.PictureBoxCAATavolozza.TabIndex = 199
        Me.PictureBoxCAATavolozza.Image = CType(resources.GetObject("PictureBoxCAATavolozza.Image"), System.Drawing.Image)
        Me.PictureBoxCAATavolozza.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBoxCAATavolozza.TabStop = False
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(590, 215)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(90, 27)
        Me.Button38.TabIndex = 200
        Me.Button38.Text = "Nuovo"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Location = New System.Drawing.Point(686, 215)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(90, 27)
        Me.Button39.TabIndex = 201
        Me.Button39.Text = "Salva"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(782, 215)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(90, 27)
        Me.Button40.TabIndex = 202
        Me.Button40.Text = "Elimina"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.CheckBoxFCAA)
        Me.TabPage16.Controls.Add(Me.ComboBoxFCAA)
        Me.TabPage16.Controls.Add(Me.ComboBoxFIDCAA)
        Me.TabPage16.Controls.Add(Me.CheckBox37)
        Me.TabPage16.Controls.Add(Me.CheckBox40)
        Me.TabPage16.Controls.Add(Me.Label34)
        Me.TabPage16.Controls.Add(Me.CheckBox6)
        Me.TabPage16.Controls.Add(Me.CheckBox7)
        Me.TabPage16.Controls.Add(Me.CheckBox23)
        Me.TabPage16.Controls.Add(Me.CheckBox24)
        Me.TabPage16.Controls.Add(Me.CheckBox25)
        Me.TabPage16.Controls.Add(Me.CheckBox26)
        Me.TabPage16.Controls.Add(Me.CheckBox27)
        Me.TabPage16.Controls.Add(Me.CheckBox28)
        Me.TabPage16.Controls.Add(Me.CheckBox29)
        Me.TabPage16.Controls.Add(Me.CheckBox30)
        Me.TabPage16.Controls.Add(Me.CheckBox31)
        Me.TabPage16.Controls.Add(Me.CheckBox32)
        Me.TabPage16.Controls.Add(Me.CheckBox33)
        Me.TabPage16.Controls.Add(Me.CheckBox34)
        Me.TabPage16.Controls.Add(Me.CheckBox35)
        Me.TabPage16.Controls.Add(Me.CheckBox38)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.TabIndex = 203
        Me.TabPage16.Text = "CAA e Colonne"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'CheckBoxFCAA
        '
        Me.CheckBoxFCAA.AutoSize = True
        Me.CheckBoxFCAA.Location = New System.Drawing.Point(10, 12)
        Me.CheckBoxFCAA.Name = "CheckBoxFCAA"
        Me.CheckBoxFCAA.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxFCAA.TabIndex = 204
        Me.CheckBoxFCAA.Text = "Solo CAA:"
        Me.CheckBoxFCAA.UseVisualStyleBackColor = True
        '
        'ComboBoxFCAA
        '
        Me.ComboBoxFCAA.FormattingEnabled = True
        Me.ComboBoxFCAA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFCAA.Location = New System.Drawing.Point(95, 9)
        Me.ComboBoxFCAA.Name = "ComboBoxFCAA"
        Me.ComboBoxFCAA.Size = New System.Drawing.Size(220, 21)
        Me.ComboBoxFCAA.TabIndex = 205
        '
        'ComboBoxFIDCAA
        '
        Me.ComboBoxFIDCAA.FormattingEnabled = True
        Me.ComboBoxFIDCAA.Visible = False
        Me.ComboBoxFIDCAA.Location = New System.Drawing.Point(320, 9)
        Me.ComboBoxFIDCAA.Name = "ComboBoxFIDCAA"
        Me.ComboBoxFIDCAA.Size = New System.Drawing.Size(60, 21)
        Me.ComboBoxFIDCAA.TabIndex = 206
        '
        'CheckBox37
        '
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.Location = New System.Drawing.Point(10, 40)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox37.TabIndex = 207
        Me.CheckBox37.Text = "Con CAA"
        Me.CheckBox37.UseVisualStyleBackColor = True
        '
        'CheckBox40
        '
        Me.CheckBox40.AutoSize = True
        Me.CheckBox40.Location = New System.Drawing.Point(110, 40)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(90, 17)
        Me.CheckBox40.TabIndex = 208
        Me.CheckBox40.Text = "Senza CAA"
        Me.CheckBox40.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 75)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 15)
        Me.Label34.TabIndex = 209
        Me.Label34.Text = "Colonne visibili:"
        '
        'CheckBox6
        '
        Me.CheckBox6.Checked = True
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(10, 100)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(40, 17)
        Me.CheckBox6.TabIndex = 210
        Me.CheckBox6.Text = "ID"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.Checked = True
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(90, 100)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(110, 17)
        Me.CheckBox7.TabIndex = 211
        Me.CheckBox7.Text = "Ragione Sociale"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.Checked = True
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Location = New System.Drawing.Point(210, 100)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox23.TabIndex = 212
        Me.CheckBox23.Text = "Cognome"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.Checked = True
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Location = New System.Drawing.Point(300, 100)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox24.TabIndex = 213
        Me.CheckBox24.Text = "Nome"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'CheckBox25
        '
        Me.CheckBox25.Checked = True
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Location = New System.Drawing.Point(370, 100)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(100, 17)
        Me.CheckBox25.TabIndex = 214
        Me.CheckBox25.Text = "Codice Fiscale"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'CheckBox26
        '
        Me.CheckBox26.Checked = True
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.Location = New System.Drawing.Point(480, 100)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox26.TabIndex = 215
        Me.CheckBox26.Text = "Boll. aperti"
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'CheckBox27
        '
        Me.CheckBox27.Checked = True
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.Location = New System.Drawing.Point(580, 100)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox27.TabIndex = 216
        Me.CheckBox27.Text = "Telefono"
        Me.CheckBox27.UseVisualStyleBackColor = True
        '
        'CheckBox28
        '
        Me.CheckBox28.Checked = True
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.Location = New System.Drawing.Point(670, 100)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox28.TabIndex = 217
        Me.CheckBox28.Text = "Cellulare"
        Me.CheckBox28.UseVisualStyleBackColor = True
        '
        'CheckBox29
        '
        Me.CheckBox29.Checked = True
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.Location = New System.Drawing.Point(10, 125)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox29.TabIndex = 218
        Me.CheckBox29.Text = "Partita IVA"
        Me.CheckBox29.UseVisualStyleBackColor = True
        '
        'CheckBox30
        '
        Me.CheckBox30.Checked = True
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.Location = New System.Drawing.Point(90, 125)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox30.TabIndex = 219
        Me.CheckBox30.Text = "Comune"
        Me.CheckBox30.UseVisualStyleBackColor = True
        '
        'CheckBox31
        '
        Me.CheckBox31.Checked = True
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.Location = New System.Drawing.Point(210, 125)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox31.TabIndex = 220
        Me.CheckBox31.Text = "Indirizzo"
        Me.CheckBox31.UseVisualStyleBackColor = True
        '
        'CheckBox32
        '
        Me.CheckBox32.Checked = True
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.Location = New System.Drawing.Point(300, 125)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox32.TabIndex = 221
        Me.CheckBox32.Text = "Attivo"
        Me.CheckBox32.UseVisualStyleBackColor = True
        '
        'CheckBox33
        '
        Me.CheckBox33.Checked = True
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.Location = New System.Drawing.Point(370, 125)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox33.TabIndex = 222
        Me.CheckBox33.Text = "E-mail"
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'CheckBox34
        '
        Me.CheckBox34.Checked = True
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.Location = New System.Drawing.Point(480, 125)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(85, 17)
        Me.CheckBox34.TabIndex = 223
        Me.CheckBox34.Text = "Cellulare 2"
        Me.CheckBox34.UseVisualStyleBackColor = True
        '
        'CheckBox35
        '
        Me.CheckBox35.Checked = True
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.Location = New System.Drawing.Point(580, 125)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox35.TabIndex = 224
        Me.CheckBox35.Text = "Note"
        Me.CheckBox35.UseVisualStyleBackColor = True
        '
        'CheckBox38
        '
        Me.CheckBox38.Checked = True
        Me.CheckBox38.AutoSize = True
        Me.CheckBox38.Location = New System.Drawing.Point(670, 125)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(75, 17)
        Me.CheckBox38.TabIndex = 225
        Me.CheckBox38.Text = "Archivio"
        Me.CheckBox38.UseVisualStyleBackColor = True
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.RadioButtonArcInizio)
        Me.TabPage17.Controls.Add(Me.TextBoxArcCli)
        Me.TabPage17.Controls.Add(Me.TextBoxArcIDCli)
        Me.TabPage17.Controls.Add(Me.Label40)
        Me.TabPage17.Controls.Add(Me.TextBoxArcInizioR)
        Me.TabPage17.Controls.Add(Me.RadioButtonArcFine)
        Me.TabPage17.Controls.Add(Me.TextBoxArcCliF)
        Me.TabPage17.Controls.Add(Me.TextBoxArcIdCliF)
        Me.TabPage17.Controls.Add(Me.Label39)
        Me.TabPage17.Controls.Add(Me.TextBoxArcFineR)
        Me.TabPage17.Controls.Add(Me.CheckBox39)
        Me.TabPage17.Controls.Add(Me.Label35)
        Me.TabPage17.Controls.Add(Me.TextBoxArcArc)
        Me.TabPage17.Controls.Add(Me.Label36)
        Me.TabPage17.Controls.Add(Me.Label37)
        Me.TabPage17.Controls.Add(Me.Button45)
        Me.TabPage17.Controls.Add(Me.Button47)
        Me.TabPage17.Controls.Add(Me.Button48)
        Me.TabPage17.Controls.Add(Me.Panel10)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.TabIndex = 226
        Me.TabPage17.Text = "Archivio"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'RadioButtonArcInizio
        '
        Me.RadioButtonArcInizio.Checked = True
        Me.RadioButtonArcInizio.AutoSize = True
        Me.RadioButtonArcInizio.Location = New System.Drawing.Point(10, 10)
        Me.RadioButtonArcInizio.Name = "RadioButtonArcInizio"
        Me.RadioButtonArcInizio.Size = New System.Drawing.Size(130, 17)
        Me.RadioButtonArcInizio.TabIndex = 227
        Me.RadioButtonArcInizio.Text = "Cliente iniziale:"
        Me.RadioButtonArcInizio.UseVisualStyleBackColor = True
        '
        'TextBoxArcCli
        '
        Me.TextBoxArcCli.ReadOnly = True
        Me.TextBoxArcCli.Location = New System.Drawing.Point(150, 8)
        Me.TextBoxArcCli.Name = "TextBoxArcCli"
        Me.TextBoxArcCli.Size = New System.Drawing.Size(250, 20)
        Me.TextBoxArcCli.TabIndex = 228
        '
        'TextBoxArcIDCli
        '
        Me.TextBoxArcIDCli.ReadOnly = True
        Me.TextBoxArcIDCli.Location = New System.Drawing.Point(405, 8)
        Me.TextBoxArcIDCli.Name = "TextBoxArcIDCli"
        Me.TextBoxArcIDCli.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxArcIDCli.TabIndex = 229
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(460, 11)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(35, 15)
        Me.Label40.TabIndex = 230
        Me.Label40.Text = "Riga:"
        '
        'TextBoxArcInizioR
        '
        Me.TextBoxArcInizioR.ReadOnly = True
        Me.TextBoxArcInizioR.Location = New System.Drawing.Point(500, 8)
        Me.TextBoxArcInizioR.Name = "TextBoxArcInizioR"
        Me.TextBoxArcInizioR.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxArcInizioR.TabIndex = 231
        '
        'RadioButtonArcFine
        '
        Me.RadioButtonArcFine.AutoSize = True
        Me.RadioButtonArcFine.Location = New System.Drawing.Point(10, 38)
        Me.RadioButtonArcFine.Name = "RadioButtonArcFine"
        Me.RadioButtonArcFine.Size = New System.Drawing.Size(130, 17)
        Me.RadioButtonArcFine.TabIndex = 232
        Me.RadioButtonArcFine.Text = "Cliente finale:"
        Me.RadioButtonArcFine.UseVisualStyleBackColor = True
        '
        'TextBoxArcCliF
        '
        Me.TextBoxArcCliF.ReadOnly = True
        Me.TextBoxArcCliF.Location = New System.Drawing.Point(150, 36)
        Me.TextBoxArcCliF.Name = "TextBoxArcCliF"
        Me.TextBoxArcCliF.Size = New System.Drawing.Size(250, 20)
        Me.TextBoxArcCliF.TabIndex = 233
        '
        'TextBoxArcIdCliF
        '
        Me.TextBoxArcIdCliF.ReadOnly = True
        Me.TextBoxArcIdCliF.Location = New System.Drawing.Point(405, 36)
        Me.TextBoxArcIdCliF.Name = "TextBoxArcIdCliF"
        Me.TextBoxArcIdCliF.Size = New System.Drawing.Size(50, 20)
        Me.TextBoxArcIdCliF.TabIndex = 234
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(460, 39)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(35, 15)
        Me.Label39.TabIndex = 235
        Me.Label39.Text = "Riga:"
        '
        'TextBoxArcFineR
        '
        Me.TextBoxArcFineR.ReadOnly = True
        Me.TextBoxArcFineR.Location = New System.Drawing.Point(500, 36)
        Me.TextBoxArcFineR.Name = "TextBoxArcFineR"
        Me.TextBoxArcFineR.Size = New System.Drawing.Size(40, 20)
        Me.TextBoxArcFineR.TabIndex = 236
        '
        'CheckBox39
        '
        Me.CheckBox39.AutoSize = True
        Me.CheckBox39.Location = New System.Drawing.Point(10, 66)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(220, 17)
        Me.CheckBox39.TabIndex = 237
        Me.CheckBox39.Text = "Solo il cliente iniziale"
        Me.CheckBox39.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 96)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(55, 15)
        Me.Label35.TabIndex = 238
        Me.Label35.Text = "Archivio:"
        '
        'TextBoxArcArc
        '
        Me.TextBoxArcArc.Location = New System.Drawing.Point(150, 93)
        Me.TextBoxArcArc.Name = "TextBoxArcArc"
        Me.TextBoxArcArc.Size = New System.Drawing.Size(150, 20)
        Me.TextBoxArcArc.TabIndex = 239
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(310, 96)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(10, 15)
        Me.Label36.TabIndex = 240
        Me.Label36.Text = ""
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(330, 96)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(10, 15)
        Me.Label37.TabIndex = 241
        Me.Label37.Text = ""
        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(10, 125)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(130, 27)
        Me.Button45.TabIndex = 242
        Me.Button45.Text = "Salva Archivio"
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.Location = New System.Drawing.Point(146, 125)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(170, 27)
        Me.Button47.TabIndex = 243
        Me.Button47.Text = "Imposta a tutta l'anagrafica"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(10, 160)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(130, 27)
        Me.Button48.TabIndex = 244
        Me.Button48.Text = "Libro Soci"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label38)
        Me.Panel10.Controls.Add(Me.PictureBox3)
        Me.Panel10.Controls.Add(Me.Button46)
        Me.Panel10.Location = New System.Drawing.Point(600, 8)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(300, 190)
        Me.Panel10.TabIndex = 245
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(3, 3)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(150, 15)
        Me.Label38.TabIndex = 246
        Me.Label38.Text = "Etichette archivio:"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(3, 22)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(290, 120)
        Me.PictureBox3.TabIndex = 247
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabStop = False
        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(3, 150)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(130, 27)
        Me.Button46.TabIndex = 248
        Me.Button46.Text = "Stampa Etichette"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.DataGridView2)
        Me.TabPage18.Controls.Add(Me.Label45)
        Me.TabPage18.Controls.Add(Me.Panel11)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.TabIndex = 249
        Me.TabPage18.Text = "Importi Servizi"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(580, 12)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(100, 15)
        Me.Label45.TabIndex = 250
        Me.Label45.Text = ""
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Label41)
        Me.Panel11.Controls.Add(Me.TextBox12)
        Me.Panel11.Controls.Add(Me.Label42)
        Me.Panel11.Controls.Add(Me.NumericUpDown11)
        Me.Panel11.Controls.Add(Me.TextBox13)
        Me.Panel11.Controls.Add(Me.Button50)
        Me.Panel11.Controls.Add(Me.Button49)
        Me.Panel11.Controls.Add(Me.ProgressBar6)
        Me.Panel11.Location = New System.Drawing.Point(580, 35)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(400, 140)
        Me.Panel11.TabIndex = 251
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(3, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(55, 15)
        Me.Label41.TabIndex = 252
        Me.Label41.Text = "Servizio:"
        '
        'TextBox12
        '
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Location = New System.Drawing.Point(80, 5)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(300, 20)
        Me.TextBox12.TabIndex = 253
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(3, 38)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(35, 15)
        Me.Label42.TabIndex = 254
        Me.Label42.Text = "Anno:"
        '
        'NumericUpDown11
        '
        Me.NumericUpDown11.Maximum = 3000
        Me.NumericUpDown11.Minimum = 1900
        Me.NumericUpDown11.Value = 2000
        Me.NumericUpDown11.Location = New System.Drawing.Point(80, 35)
        Me.NumericUpDown11.Name = "NumericUpDown11"
        Me.NumericUpDown11.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown11.TabIndex = 255
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(80, 65)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(100, 20)
        Me.TextBox13.TabIndex = 256
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(186, 62)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(130, 27)
        Me.Button50.TabIndex = 257
        Me.Button50.Text = "Modifica Importo"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button49
        '
        Me.Button49.Visible = False
        Me.Button49.Location = New System.Drawing.Point(320, 62)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(40, 27)
        Me.Button49.TabIndex = 258
        Me.Button49.Text = ""
        Me.Button49.UseVisualStyleBackColor = True
        '
        'ProgressBar6
        '
        Me.ProgressBar6.Location = New System.Drawing.Point(3, 100)
        Me.ProgressBar6.Name = "ProgressBar6"
        Me.ProgressBar6.Size = New System.Drawing.Size(380, 18)
        Me.ProgressBar6.TabIndex = 259
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label16)
        Me.TabPage12.Controls.Add(Me.ComboBox2)
        Me.TabPage12.Controls.Add(Me.ComboBox3)
        Me.TabPage12.Controls.Add(Me.Label17)
        Me.TabPage12.Controls.Add(Me.NumericUpDown10)
        Me.TabPage12.Controls.Add(Me.Label18)
        Me.TabPage12.Controls.Add(Me.TextBox10)
        Me.TabPage12.Controls.Add(Me.Button35)
        Me.TabPage12.Controls.Add(Me.Button36)
        Me.TabPage12.Controls.Add(Me.Button37)
        Me.TabPage12.Controls.Add(Me.ProgressBar5)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.TabIndex = 260
        Me.TabPage12.Text = "Servizi da file"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(55, 15)
        Me.Label16.TabIndex = 261
        Me.Label16.Text = "Servizio:"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(70, 9)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(250, 21)
        Me.ComboBox2.TabIndex = 262
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Visible = False
        Me.ComboBox3.Location = New System.Drawing.Point(325, 9)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(80, 21)
        Me.ComboBox3.TabIndex = 263
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(35, 15)
        Me.Label17.TabIndex = 264
        Me.Label17.Text = "Anno:"
        '
        'NumericUpDown10
        '
        Me.NumericUpDown10.Maximum = 3000
        Me.NumericUpDown10.Minimum = 1900
        Me.NumericUpDown10.Value = 2000
        Me.NumericUpDown10.Location = New System.Drawing.Point(70, 39)
        Me.NumericUpDown10.Name = "NumericUpDown10"
        Me.NumericUpDown10.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown10.TabIndex = 265
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(10, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(30, 15)
        Me.Label18.TabIndex = 266
        Me.Label18.Text = "File:"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(70, 69)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(400, 20)
        Me.TextBox10.TabIndex = 267
        '
        'Button35
        '
        Me.Button35.Visible = False
        Me.Button35.Location = New System.Drawing.Point(476, 67)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(30, 24)
        Me.Button35.TabIndex = 268
        Me.Button35.Text = ""
        Me.Button35.UseVisualStyleBackColor = True
        '
        'Button36
        '
        Me.Button36.Visible = False
        Me.Button36.Location = New System.Drawing.Point(10, 100)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(75, 27)
        Me.Button36.TabIndex = 269
        Me.Button36.Text = ""
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.Visible = False
        Me.Button37.Location = New System.Drawing.Point(90, 100)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(75, 27)
        Me.Button37.TabIndex = 270
        Me.Button37.Text = ""
        Me.Button37.UseVisualStyleBackColor = True
        '
        'ProgressBar5
        '
        Me.ProgressBar5.Visible = False
        Me.ProgressBar5.Location = New System.Drawing.Point(170, 104)
        Me.ProgressBar5.Name = "ProgressBar5"
        Me.ProgressBar5.Size = New System.Drawing.Size(300, 18)
        Me.ProgressBar5.TabIndex = 271
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.Panel12)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage19.TabIndex = 272
        Me.TabPage19.Text = "CAA da file"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Label43)
        Me.Panel12.Controls.Add(Me.ComboBox4)
        Me.Panel12.Controls.Add(Me.Panel5)
        Me.Panel12.Location = New System.Drawing.Point(10, 10)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(700, 80)
        Me.Panel12.TabIndex = 273
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(3, 12)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(32, 15)
        Me.Label43.TabIndex = 274
        Me.Label43.Text = "CAA:"
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Location = New System.Drawing.Point(40, 9)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(220, 21)
        Me.ComboBox4.TabIndex = 275
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ComboBox5)
        Me.Panel5.Controls.Add(Me.TextBox14)
        Me.Panel5.Controls.Add(Me.Button51)
        Me.Panel5.Controls.Add(Me.Button52)
        Me.Panel5.Controls.Add(Me.ProgressBar7)
        Me.Panel5.Location = New System.Drawing.Point(265, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(420, 70)
        Me.Panel5.TabIndex = 276
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Visible = False
        Me.ComboBox5.Location = New System.Drawing.Point(3, 6)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(60, 21)
        Me.ComboBox5.TabIndex = 277
        '
        'TextBox14
        '
        Me.TextBox14.Visible = False
        Me.TextBox14.Location = New System.Drawing.Point(3, 36)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(200, 20)
        Me.TextBox14.TabIndex = 278
        '
        'Button51
        '
        Me.Button51.Visible = False
        Me.Button51.Location = New System.Drawing.Point(210, 34)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(30, 24)
        Me.Button51.TabIndex = 279
        Me.Button51.Text = ""
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Visible = False
        Me.Button52.Location = New System.Drawing.Point(245, 34)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(75, 24)
        Me.Button52.TabIndex = 280
        Me.Button52.Text = ""
        Me.Button52.UseVisualStyleBackColor = True
        '
        'ProgressBar7
        '
        Me.ProgressBar7.Visible = False
        Me.ProgressBar7.Location = New System.Drawing.Point(70, 8)
        Me.ProgressBar7.Name = "ProgressBar7"
        Me.ProgressBar7.Size = New System.Drawing.Size(150, 18)
        Me.ProgressBar7.TabIndex = 281
        '
        'AnagraficaClienti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1250, 780)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ProgressBar3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.TabControl2)
        Me.Name = "AnagraficaClienti"
        Me.Text = "Anagrafica Clienti"
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewMandati, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMandatiAnno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCAATavolozza, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCAAColore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewCAA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage21.ResumeLayout(False)
        Me.TabPage21.PerformLayout()
        Me.TabPage20.ResumeLayout(False)
        Me.TabPage20.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage19.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage18.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
