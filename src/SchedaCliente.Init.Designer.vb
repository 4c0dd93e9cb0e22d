Partial Class SchedaCliente

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SchedaCliente))
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.DateTimePicker8 = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.NumericUpDown11 = New System.Windows.Forms.NumericUpDown()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.NumericUpDown10 = New System.Windows.Forms.NumericUpDown()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.NumericUpDown9 = New System.Windows.Forms.NumericUpDown()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.NumericUpDownVigne = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownSemi = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownLegumi = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownAgrumi = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownOlivo = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownAgrumi2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownOlive2 = New System.Windows.Forms.NumericUpDown()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.NumericUpDownIntAgru = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownIntOliv = New System.Windows.Forms.NumericUpDown()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.NumericUpDown12 = New System.Windows.Forms.NumericUpDown()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button1s = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker9 = New System.Windows.Forms.DateTimePicker()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Button5s = New System.Windows.Forms.Button()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownVigne, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownSemi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownLegumi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownAgrumi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownOlivo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownAgrumi2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownOlive2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownIntAgru, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownIntOliv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Column13
        '
        Me.Column13.HeaderText = "ID"
        Me.Column13.Name = "Column13"
        Me.Column13.Width = 40
        '
        'Column9
        '
        Me.Column9.HeaderText = "Inserito"
        Me.Column9.Name = "Column9"
        Me.Column9.Width = 80
        '
        'Column10
        '
        Me.Column10.HeaderText = "Operatore"
        Me.Column10.Name = "Column10"
        Me.Column10.Width = 110
        '
        'Column11
        '
        Me.Column11.HeaderText = "Cliente"
        Me.Column11.Name = "Column11"
        Me.Column11.Width = 120
        '
        'Column12
        '
        Me.Column12.HeaderText = "Note"
        Me.Column12.Name = "Column12"
        Me.Column12.Width = 240
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column13, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        Me.DataGridView4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView4.ReadOnly = True
        Me.DataGridView4.RowHeadersVisible = False
        Me.DataGridView4.Location = New System.Drawing.Point(8, 352)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.Size = New System.Drawing.Size(607, 140)
        Me.DataGridView4.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Codice"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 70
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Pacchetto"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 230
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Inizio"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 90
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Modo"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 110
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Location = New System.Drawing.Point(8, 680)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(607, 110)
        Me.DataGridView2.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.HeaderText = "ID"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 40
        '
        'Column3
        '
        Me.Column3.HeaderText = "Descrizione"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 230
        '
        'Column2
        '
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 50
        Me.Column2.Visible = False
        '
        'Column5
        '
        Me.Column5.HeaderText = "Operatore"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 130
        '
        'Column4
        '
        Me.Column4.HeaderText = "Q.tà"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 60
        '
        'Column6
        '
        Me.Column6.HeaderText = "Importo"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 80
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column3, Me.Column2, Me.Column5, Me.Column4, Me.Column6})
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Location = New System.Drawing.Point(6, 47)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(595, 112)
        Me.DataGridView1.TabIndex = 2
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 40
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Data / Ora"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 120
        '
        'Column7
        '
        Me.Column7.HeaderText = "Q.tà"
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 50
        '
        'Column8
        '
        Me.Column8.HeaderText = "Q.tà tot."
        Me.Column8.Name = "Column8"
        Me.Column8.Width = 60
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Prodotto"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 120
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Pagato"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 70
        '
        'Column14
        '
        Me.Column14.HeaderText = "Dovuto"
        Me.Column14.Name = "Column14"
        Me.Column14.Width = 70
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Pagamento"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 80
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.Column7, Me.Column8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.Column14, Me.DataGridViewTextBoxColumn11})
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.Location = New System.Drawing.Point(630, 358)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(610, 130)
        Me.DataGridView3.TabIndex = 3
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 40
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Descrizione"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Width = 200
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "Codice"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 70
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Prezzo"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Width = 70
        '
        'Column15
        '
        Me.Column15.HeaderText = "Anno"
        Me.Column15.Name = "Column15"
        Me.Column15.Width = 50
        '
        'Column16
        '
        Me.Column16.HeaderText = "Bollettino"
        Me.Column16.Name = "Column16"
        Me.Column16.Width = 70
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.Column15, Me.Column16})
        Me.DataGridView5.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView5.ReadOnly = True
        Me.DataGridView5.RowHeadersVisible = False
        Me.DataGridView5.Location = New System.Drawing.Point(630, 684)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.Size = New System.Drawing.Size(610, 100)
        Me.DataGridView5.TabIndex = 4
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 40
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "Codice"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 120
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Contenuto"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 210
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "Importo"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 70
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "Pagato"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 60
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "Spedito"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Width = 60
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21})
        Me.DataGridView6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView6.ReadOnly = True
        Me.DataGridView6.RowHeadersVisible = False
        Me.DataGridView6.Location = New System.Drawing.Point(630, 820)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.Size = New System.Drawing.Size(610, 100)
        Me.DataGridView6.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 15)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "ID:"
        '
        'TextBox35
        '
        Me.TextBox35.ReadOnly = True
        Me.TextBox35.Location = New System.Drawing.Point(35, 10)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(60, 20)
        Me.TextBox35.TabIndex = 7
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(105, 13)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(100, 15)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "Ragione Sociale:"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(205, 10)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(410, 20)
        Me.TextBox18.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Cognome:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(70, 38)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(220, 20)
        Me.TextBox1.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(300, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 15)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Nome:"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(345, 38)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(270, 20)
        Me.TextBox2.TabIndex = 13
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(8, 69)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(90, 15)
        Me.Label35.TabIndex = 14
        Me.Label35.Text = "Codice Fiscale:"
        '
        'TextBox39
        '
        Me.TextBox39.Location = New System.Drawing.Point(100, 66)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Size = New System.Drawing.Size(160, 20)
        Me.TextBox39.TabIndex = 15
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(270, 69)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(45, 15)
        Me.Label44.TabIndex = 16
        Me.Label44.Text = "P. IVA:"
        '
        'TextBox45
        '
        Me.TextBox45.Location = New System.Drawing.Point(318, 66)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(120, 20)
        Me.TextBox45.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(448, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Nato il:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New System.Drawing.Point(500, 66)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(115, 20)
        Me.DateTimePicker1.TabIndex = 19
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButton3)
        Me.Panel3.Controls.Add(Me.RadioButton4)
        Me.Panel3.Location = New System.Drawing.Point(8, 92)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(280, 26)
        Me.Panel3.TabIndex = 20
        '
        'RadioButton3
        '
        Me.RadioButton3.Checked = True
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(3, 4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton3.TabIndex = 21
        Me.RadioButton3.Text = "Privato"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(90, 4)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton4.TabIndex = 22
        Me.RadioButton4.Text = "Ditta"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(300, 97)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(60, 15)
        Me.Label49.TabIndex = 23
        Me.Label49.Text = "Tipologia:"
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(365, 94)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(250, 20)
        Me.TextBox47.TabIndex = 24
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TextBox3)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.TextBox41)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.TextBox42)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.TextBox43)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.TextBox44)
        Me.GroupBox2.Controls.Add(Me.Label43)
        Me.GroupBox2.Controls.Add(Me.DateTimePicker9)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(607, 78)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.Text = "Domicilio"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Città:"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(45, 19)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(250, 20)
        Me.TextBox3.TabIndex = 27
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(305, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(30, 15)
        Me.Label38.TabIndex = 28
        Me.Label38.Text = "Via:"
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(340, 19)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(190, 20)
        Me.TextBox41.TabIndex = 29
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(535, 22)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(25, 15)
        Me.Label39.TabIndex = 30
        Me.Label39.Text = "N.:"
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(560, 19)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(40, 20)
        Me.TextBox42.TabIndex = 31
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(6, 50)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(35, 15)
        Me.Label40.TabIndex = 32
        Me.Label40.Text = "CAP:"
        '
        'TextBox43
        '
        Me.TextBox43.Location = New System.Drawing.Point(45, 47)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(70, 20)
        Me.TextBox43.TabIndex = 33
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(125, 50)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(40, 15)
        Me.Label42.TabIndex = 34
        Me.Label42.Text = "Prov.:"
        '
        'TextBox44
        '
        Me.TextBox44.Location = New System.Drawing.Point(170, 47)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Size = New System.Drawing.Size(40, 20)
        Me.TextBox44.TabIndex = 35
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(230, 50)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(10, 15)
        Me.Label43.TabIndex = 36
        Me.Label43.Text = ""
        '
        'DateTimePicker9
        '
        Me.DateTimePicker9.Visible = False
        Me.DateTimePicker9.Location = New System.Drawing.Point(420, 47)
        Me.DateTimePicker9.Name = "DateTimePicker9"
        Me.DateTimePicker9.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker9.TabIndex = 37
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 209)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 15)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Telefono:"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(70, 206)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(130, 20)
        Me.TextBox5.TabIndex = 39
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(210, 209)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 15)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Cellulare:"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(272, 206)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(130, 20)
        Me.TextBox6.TabIndex = 41
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(412, 209)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(70, 15)
        Me.Label51.TabIndex = 42
        Me.Label51.Text = "Cellulare 2:"
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(485, 206)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(130, 20)
        Me.TextBox48.TabIndex = 43
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(8, 237)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(45, 15)
        Me.Label41.TabIndex = 44
        Me.Label41.Text = "E-mail:"
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(70, 234)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(200, 20)
        Me.TextBox34.TabIndex = 45
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(280, 237)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(35, 15)
        Me.Label53.TabIndex = 46
        Me.Label53.Text = "PEC:"
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(318, 234)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(200, 20)
        Me.TextBox49.TabIndex = 47
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(525, 232)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(90, 24)
        Me.Button19.TabIndex = 48
        Me.Button19.Text = "Scrivi Mail"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 265)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 15)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = "Note:"
        '
        'TextBox9
        '
        Me.TextBox9.Multiline = True
        Me.TextBox9.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox9.Location = New System.Drawing.Point(70, 262)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(545, 60)
        Me.TextBox9.TabIndex = 50
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.NumericUpDown3)
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox3.Controls.Add(Me.PictureBox26)
        Me.GroupBox3.Controls.Add(Me.PictureBox27)
        Me.GroupBox3.Location = New System.Drawing.Point(630, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 80)
        Me.GroupBox3.TabIndex = 51
        Me.GroupBox3.Text = "Terreni"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 22)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(40, 15)
        Me.Label47.TabIndex = 52
        Me.Label47.Text = "Ettari:"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.DecimalPlaces = 2
        Me.NumericUpDown3.Maximum = 100000
        Me.NumericUpDown3.Location = New System.Drawing.Point(60, 19)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(90, 20)
        Me.NumericUpDown3.TabIndex = 53
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 50)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(50, 15)
        Me.Label48.TabIndex = 54
        Me.Label48.Text = "Comuni:"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Maximum = 1000
        Me.NumericUpDown2.Location = New System.Drawing.Point(60, 47)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(90, 20)
        Me.NumericUpDown2.TabIndex = 55
        '
        'PictureBox26
        '
        Me.PictureBox26.Location = New System.Drawing.Point(170, 18)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(28, 28)
        Me.PictureBox26.TabIndex = 56
        Me.PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
        Me.PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox26.TabStop = False
        '
        'PictureBox27
        '
        Me.PictureBox27.Location = New System.Drawing.Point(205, 18)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(28, 28)
        Me.PictureBox27.TabIndex = 57
        Me.PictureBox27.Image = CType(resources.GetObject("PictureBox27.Image"), System.Drawing.Image)
        Me.PictureBox27.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox27.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label50)
        Me.GroupBox4.Controls.Add(Me.NumericUpDown5)
        Me.GroupBox4.Location = New System.Drawing.Point(940, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(145, 80)
        Me.GroupBox4.TabIndex = 58
        Me.GroupBox4.Text = "Biologico"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 22)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(40, 15)
        Me.Label50.TabIndex = 59
        Me.Label50.Text = "Ettari:"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.DecimalPlaces = 2
        Me.NumericUpDown5.Maximum = 100000
        Me.NumericUpDown5.Location = New System.Drawing.Point(50, 19)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(85, 20)
        Me.NumericUpDown5.TabIndex = 60
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label52)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown7)
        Me.GroupBox5.Location = New System.Drawing.Point(1095, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(145, 80)
        Me.GroupBox5.TabIndex = 61
        Me.GroupBox5.Text = "Integrato"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 22)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(40, 15)
        Me.Label52.TabIndex = 62
        Me.Label52.Text = "Ettari:"
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.DecimalPlaces = 2
        Me.NumericUpDown7.Maximum = 100000
        Me.NumericUpDown7.Location = New System.Drawing.Point(50, 19)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(85, 20)
        Me.NumericUpDown7.TabIndex = 63
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(630, 95)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(100, 15)
        Me.Label54.TabIndex = 64
        Me.Label54.Text = "Valore rif. D.U.:"
        '
        'TextBox50
        '
        Me.TextBox50.Location = New System.Drawing.Point(735, 92)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(90, 20)
        Me.TextBox50.TabIndex = 65
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(840, 94)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox8.TabIndex = 66
        Me.CheckBox8.Text = "Mandato"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.AutoCheck = False
        Me.CheckBox11.Location = New System.Drawing.Point(930, 94)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(80, 17)
        Me.CheckBox11.TabIndex = 67
        Me.CheckBox11.Text = "Privacy"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(1020, 90)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(110, 24)
        Me.Button25.TabIndex = 68
        Me.Button25.Text = "Stampa Privacy"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(630, 122)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(28, 28)
        Me.PictureBox4.TabIndex = 69
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabStop = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(665, 128)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(55, 15)
        Me.Label36.TabIndex = 70
        Me.Label36.Text = "Tessera:"
        '
        'TextBox28
        '
        Me.TextBox28.ReadOnly = True
        Me.TextBox28.Location = New System.Drawing.Point(725, 125)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(120, 20)
        Me.TextBox28.TabIndex = 71
        '
        'Button5s
        '
        Me.Button5s.Location = New System.Drawing.Point(850, 123)
        Me.Button5s.Name = "Button5s"
        Me.Button5s.Size = New System.Drawing.Size(110, 24)
        Me.Button5s.TabIndex = 72
        Me.Button5s.Text = "Stampa Tessera"
        Me.Button5s.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(970, 123)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(110, 24)
        Me.Button27.TabIndex = 73
        Me.Button27.Text = "Invia SMS"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Visible = False
        Me.Button41.Location = New System.Drawing.Point(1090, 123)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(60, 24)
        Me.Button41.TabIndex = 74
        Me.Button41.Text = ""
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(630, 160)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 30)
        Me.Button2.TabIndex = 75
        Me.Button2.Text = "Salva"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(756, 160)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(120, 30)
        Me.Button22.TabIndex = 76
        Me.Button22.Text = "Stampa Scheda"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.ForeColor = System.Drawing.Color.Red
        Me.Button11.Location = New System.Drawing.Point(882, 160)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(120, 30)
        Me.Button11.TabIndex = 77
        Me.Button11.Text = "Insoluti"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(1010, 166)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(130, 17)
        Me.CheckBox2.TabIndex = 78
        Me.CheckBox2.Text = "Controlla insoluti"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(630, 203)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(70, 15)
        Me.Label55.TabIndex = 79
        Me.Label55.Text = "Cliente ID:"
        '
        'TextBox51
        '
        Me.TextBox51.ReadOnly = True
        Me.TextBox51.Location = New System.Drawing.Point(705, 200)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(60, 20)
        Me.TextBox51.TabIndex = 80
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(780, 203)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(80, 15)
        Me.Label56.TabIndex = 81
        Me.Label56.Text = "Intestatario:"
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(865, 200)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(370, 21)
        Me.ComboBox6.TabIndex = 82
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label57)
        Me.Panel4.Controls.Add(Me.NumericUpDown4)
        Me.Panel4.Controls.Add(Me.Label58)
        Me.Panel4.Controls.Add(Me.TextBox52)
        Me.Panel4.Controls.Add(Me.Label59)
        Me.Panel4.Controls.Add(Me.TextBox53)
        Me.Panel4.Controls.Add(Me.Button28)
        Me.Panel4.Location = New System.Drawing.Point(630, 228)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(610, 30)
        Me.Panel4.TabIndex = 83
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(3, 7)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(35, 15)
        Me.Label57.TabIndex = 84
        Me.Label57.Text = "Anno:"
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Maximum = 3000
        Me.NumericUpDown4.Minimum = 1900
        Me.NumericUpDown4.Value = 2000
        Me.NumericUpDown4.Location = New System.Drawing.Point(40, 4)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(65, 20)
        Me.NumericUpDown4.TabIndex = 85
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(115, 7)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(90, 15)
        Me.Label58.TabIndex = 86
        Me.Label58.Text = "Valore gruppo:"
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(205, 4)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(90, 20)
        Me.TextBox52.TabIndex = 87
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(305, 7)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(110, 15)
        Me.Label59.TabIndex = 88
        Me.Label59.Text = "Superficie gruppo:"
        '
        'TextBox53
        '
        Me.TextBox53.Location = New System.Drawing.Point(415, 4)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(90, 20)
        Me.TextBox53.TabIndex = 89
        '
        'Button28
        '
        Me.Button28.Visible = False
        Me.Button28.Location = New System.Drawing.Point(515, 2)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(60, 24)
        Me.Button28.TabIndex = 90
        Me.Button28.Text = ""
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Label61)
        Me.Panel5.Controls.Add(Me.Button30)
        Me.Panel5.Controls.Add(Me.PictureBox2)
        Me.Panel5.Controls.Add(Me.Button29)
        Me.Panel5.Controls.Add(Me.RadioButton8)
        Me.Panel5.Controls.Add(Me.RadioButton9)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Location = New System.Drawing.Point(630, 262)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(610, 62)
        Me.Panel5.TabIndex = 91
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(54, 54)
        Me.PictureBox1.TabIndex = 92
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabStop = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(62, 8)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(120, 15)
        Me.Label61.TabIndex = 93
        Me.Label61.Text = "Calcolo Ecoschema"
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(200, 3)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(140, 27)
        Me.Button30.TabIndex = 94
        Me.Button30.Text = "Stampa Foglio D.U."
        Me.Button30.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Visible = False
        Me.PictureBox2.Location = New System.Drawing.Point(350, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(27, 27)
        Me.PictureBox2.TabIndex = 95
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabStop = False
        '
        'Button29
        '
        Me.Button29.Visible = False
        Me.Button29.Location = New System.Drawing.Point(380, 3)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(60, 24)
        Me.Button29.TabIndex = 96
        Me.Button29.Text = ""
        Me.Button29.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.Visible = False
        Me.RadioButton8.Location = New System.Drawing.Point(445, 5)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(20, 17)
        Me.RadioButton8.TabIndex = 97
        Me.RadioButton8.Text = ""
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.Visible = False
        Me.RadioButton9.Location = New System.Drawing.Point(470, 5)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(20, 17)
        Me.RadioButton9.TabIndex = 98
        Me.RadioButton9.Text = ""
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Controls.Add(Me.Panel8)
        Me.Panel6.Controls.Add(Me.Panel9)
        Me.Panel6.Visible = False
        Me.Panel6.Location = New System.Drawing.Point(200, 33)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(400, 26)
        Me.Panel6.TabIndex = 99
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.RadioButton10)
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(130, 26)
        Me.Panel7.TabIndex = 100
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(3, 3)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(20, 17)
        Me.RadioButton10.TabIndex = 101
        Me.RadioButton10.Text = ""
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.RadioButton11)
        Me.Panel8.Location = New System.Drawing.Point(135, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(130, 26)
        Me.Panel8.TabIndex = 102
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(3, 3)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(20, 17)
        Me.RadioButton11.TabIndex = 103
        Me.RadioButton11.Text = ""
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.RadioButton12)
        Me.Panel9.Controls.Add(Me.Panel10)
        Me.Panel9.Location = New System.Drawing.Point(270, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(130, 26)
        Me.Panel9.TabIndex = 104
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(3, 3)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(20, 17)
        Me.RadioButton12.TabIndex = 105
        Me.RadioButton12.Text = ""
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.NumericUpDown6)
        Me.Panel10.Location = New System.Drawing.Point(30, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(90, 26)
        Me.Panel10.TabIndex = 106
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(3, 3)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDown6.TabIndex = 107
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(8, 335)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(200, 15)
        Me.Label33.TabIndex = 108
        Me.Label33.Text = "Appuntamenti"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 500)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(35, 15)
        Me.Label17.TabIndex = 109
        Me.Label17.Text = "Data:"
        '
        'DateTimePicker5
        '
        Me.DateTimePicker5.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker5.Enabled = False
        Me.DateTimePicker5.Location = New System.Drawing.Point(70, 497)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker5.TabIndex = 110
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(180, 500)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 15)
        Me.Label18.TabIndex = 111
        Me.Label18.Text = "Orario:"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Enabled = False
        Me.ComboBox2.Location = New System.Drawing.Point(225, 497)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(70, 21)
        Me.ComboBox2.TabIndex = 112
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(305, 500)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 15)
        Me.Label13.TabIndex = 113
        Me.Label13.Text = "Inserito il:"
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker4.Enabled = False
        Me.DateTimePicker4.Location = New System.Drawing.Point(375, 497)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker4.TabIndex = 114
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Visible = False
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(485, 499)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox1.TabIndex = 115
        Me.CheckBox1.Text = "Fatto"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox12
        '
        Me.TextBox12.Visible = False
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Location = New System.Drawing.Point(545, 497)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(70, 20)
        Me.TextBox12.TabIndex = 116
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 528)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 15)
        Me.Label19.TabIndex = 117
        Me.Label19.Text = "Operatore:"
        '
        'TextBox16
        '
        Me.TextBox16.Enabled = False
        Me.TextBox16.Location = New System.Drawing.Point(70, 525)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(140, 20)
        Me.TextBox16.TabIndex = 118
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(220, 528)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(50, 15)
        Me.Label20.TabIndex = 119
        Me.Label20.Text = "Oggetto:"
        '
        'TextBox15
        '
        Me.TextBox15.Enabled = False
        Me.TextBox15.Location = New System.Drawing.Point(275, 525)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(340, 20)
        Me.TextBox15.TabIndex = 120
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 556)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 15)
        Me.Label21.TabIndex = 121
        Me.Label21.Text = "Dettaglio:"
        '
        'TextBox14
        '
        Me.TextBox14.Enabled = False
        Me.TextBox14.Location = New System.Drawing.Point(70, 553)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(140, 20)
        Me.TextBox14.TabIndex = 122
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(220, 556)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 15)
        Me.Label14.TabIndex = 123
        Me.Label14.Text = "Cliente:"
        '
        'TextBox11
        '
        Me.TextBox11.Enabled = False
        Me.TextBox11.Location = New System.Drawing.Point(275, 553)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(140, 20)
        Me.TextBox11.TabIndex = 124
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(420, 556)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 15)
        Me.Label15.TabIndex = 125
        Me.Label15.Text = "Tipo:"
        '
        'TextBox10
        '
        Me.TextBox10.Enabled = False
        Me.TextBox10.Location = New System.Drawing.Point(455, 553)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(160, 20)
        Me.TextBox10.TabIndex = 126
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 584)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 15)
        Me.Label16.TabIndex = 127
        Me.Label16.Text = "Altro:"
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(70, 581)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(140, 20)
        Me.TextBox4.TabIndex = 128
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(220, 584)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(40, 15)
        Me.Label22.TabIndex = 129
        Me.Label22.Text = "Note:"
        '
        'TextBox26
        '
        Me.TextBox26.Multiline = True
        Me.TextBox26.Enabled = False
        Me.TextBox26.Location = New System.Drawing.Point(275, 581)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(340, 40)
        Me.TextBox26.TabIndex = 130
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(8, 627)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(70, 26)
        Me.Button5.TabIndex = 131
        Me.Button5.Text = "Nuovo"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Enabled = False
        Me.Button9.Location = New System.Drawing.Point(82, 627)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(90, 26)
        Me.Button9.TabIndex = 132
        Me.Button9.Text = "Salva nuovo"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Enabled = False
        Me.Button8.Location = New System.Drawing.Point(176, 627)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(75, 26)
        Me.Button8.TabIndex = 133
        Me.Button8.Text = "Modifica"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Enabled = False
        Me.Button7.Location = New System.Drawing.Point(255, 627)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 26)
        Me.Button7.TabIndex = 134
        Me.Button7.Text = "Duplica"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.Location = New System.Drawing.Point(334, 627)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 26)
        Me.Button3.TabIndex = 135
        Me.Button3.Text = "Elimina"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Visible = False
        Me.Button6.Location = New System.Drawing.Point(413, 627)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 26)
        Me.Button6.TabIndex = 136
        Me.Button6.Text = "Fatto"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(540, 627)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 26)
        Me.Button1.TabIndex = 137
        Me.Button1.Text = "Pulisci"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(8, 662)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(200, 15)
        Me.Label34.TabIndex = 138
        Me.Label34.Text = "Abbonamenti"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(8, 797)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(100, 21)
        Me.ComboBox1.TabIndex = 139
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Location = New System.Drawing.Point(113, 797)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(210, 21)
        Me.ComboBox3.TabIndex = 140
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Visible = False
        Me.ComboBox4.Location = New System.Drawing.Point(328, 797)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(50, 21)
        Me.ComboBox4.TabIndex = 141
        '
        'DateTimePicker6
        '
        Me.DateTimePicker6.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker6.Location = New System.Drawing.Point(383, 797)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker6.TabIndex = 142
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(488, 795)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(60, 25)
        Me.Button4.TabIndex = 143
        Me.Button4.Text = "Esegui"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(552, 795)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(30, 25)
        Me.Button10.TabIndex = 144
        Me.Button10.Text = "?"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Enabled = False
        Me.Button12.Location = New System.Drawing.Point(586, 795)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(30, 25)
        Me.Button12.TabIndex = 145
        Me.Button12.Text = "D"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker3)
        Me.GroupBox1.Controls.Add(Me.Button1s)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.DataGridView1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 828)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(607, 165)
        Me.GroupBox1.TabIndex = 146
        Me.GroupBox1.Text = "Storico"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 15)
        Me.Label8.TabIndex = 147
        Me.Label8.Text = "Dal:"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New System.Drawing.Point(35, 19)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker2.TabIndex = 148
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(145, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 15)
        Me.Label11.TabIndex = 149
        Me.Label11.Text = "Al:"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker3.Location = New System.Drawing.Point(170, 19)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker3.TabIndex = 150
        '
        'Button1s
        '
        Me.Button1s.Location = New System.Drawing.Point(280, 17)
        Me.Button1s.Name = "Button1s"
        Me.Button1s.Size = New System.Drawing.Size(75, 25)
        Me.Button1s.TabIndex = 151
        Me.Button1s.Text = "Mostra"
        Me.Button1s.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(365, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(200, 15)
        Me.Label7.TabIndex = 152
        Me.Label7.Text = ""
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(630, 335)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(200, 15)
        Me.Label12.TabIndex = 153
        Me.Label12.Text = "Situazione incassi"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(830, 335)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(25, 15)
        Me.Label23.TabIndex = 154
        Me.Label23.Text = "Dal:"
        '
        'DateTimePicker8
        '
        Me.DateTimePicker8.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker8.Location = New System.Drawing.Point(860, 332)
        Me.DateTimePicker8.Name = "DateTimePicker8"
        Me.DateTimePicker8.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker8.TabIndex = 155
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(970, 335)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(20, 15)
        Me.Label24.TabIndex = 156
        Me.Label24.Text = "Al:"
        '
        'DateTimePicker7
        '
        Me.DateTimePicker7.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker7.Location = New System.Drawing.Point(995, 332)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker7.TabIndex = 157
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(1105, 330)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(75, 25)
        Me.Button13.TabIndex = 158
        Me.Button13.Text = "Cerca"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(630, 496)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 15)
        Me.Label25.TabIndex = 159
        Me.Label25.Text = ""
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(730, 494)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox5.TabIndex = 160
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(755, 496)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(60, 15)
        Me.Label26.TabIndex = 161
        Me.Label26.Text = "Contanti"
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(850, 494)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox6.TabIndex = 162
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(875, 496)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(60, 15)
        Me.Label32.TabIndex = 163
        Me.Label32.Text = "Assegni"
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(970, 494)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox7.TabIndex = 164
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(995, 496)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(60, 15)
        Me.Label37.TabIndex = 165
        Me.Label37.Text = "Carta"
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(1090, 494)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox8.TabIndex = 166
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(1115, 496)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(60, 15)
        Me.Label45.TabIndex = 167
        Me.Label45.Text = "Totale"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(630, 521)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(90, 15)
        Me.Label28.TabIndex = 168
        Me.Label28.Text = "Pagato:"
        '
        'TextBox13
        '
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Location = New System.Drawing.Point(730, 518)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(110, 20)
        Me.TextBox13.TabIndex = 169
        '
        'TextBox8
        '
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Location = New System.Drawing.Point(850, 518)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(110, 20)
        Me.TextBox8.TabIndex = 170
        '
        'TextBox7
        '
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Location = New System.Drawing.Point(970, 518)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(110, 20)
        Me.TextBox7.TabIndex = 171
        '
        'TextBox17
        '
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Location = New System.Drawing.Point(1090, 518)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(110, 20)
        Me.TextBox17.TabIndex = 172
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(630, 547)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 15)
        Me.Label29.TabIndex = 173
        Me.Label29.Text = "Dovuto:"
        '
        'TextBox21
        '
        Me.TextBox21.ReadOnly = True
        Me.TextBox21.Location = New System.Drawing.Point(730, 544)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(110, 20)
        Me.TextBox21.TabIndex = 174
        '
        'TextBox20
        '
        Me.TextBox20.ReadOnly = True
        Me.TextBox20.Location = New System.Drawing.Point(850, 544)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(110, 20)
        Me.TextBox20.TabIndex = 175
        '
        'TextBox19
        '
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Location = New System.Drawing.Point(970, 544)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(110, 20)
        Me.TextBox19.TabIndex = 176
        '
        'TextBox22
        '
        Me.TextBox22.ReadOnly = True
        Me.TextBox22.Location = New System.Drawing.Point(1090, 544)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(110, 20)
        Me.TextBox22.TabIndex = 177
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(630, 573)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(90, 15)
        Me.Label30.TabIndex = 178
        Me.Label30.Text = "Differenza:"
        '
        'TextBox25
        '
        Me.TextBox25.ReadOnly = True
        Me.TextBox25.Location = New System.Drawing.Point(730, 570)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(110, 20)
        Me.TextBox25.TabIndex = 179
        '
        'TextBox24
        '
        Me.TextBox24.ReadOnly = True
        Me.TextBox24.Location = New System.Drawing.Point(850, 570)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(110, 20)
        Me.TextBox24.TabIndex = 180
        '
        'TextBox23
        '
        Me.TextBox23.ReadOnly = True
        Me.TextBox23.Location = New System.Drawing.Point(970, 570)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(110, 20)
        Me.TextBox23.TabIndex = 181
        '
        'TextBox27
        '
        Me.TextBox27.ReadOnly = True
        Me.TextBox27.Location = New System.Drawing.Point(1090, 570)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(110, 20)
        Me.TextBox27.TabIndex = 182
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(630, 603)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(90, 15)
        Me.Label31.TabIndex = 183
        Me.Label31.Text = "Riga:"
        '
        'TextBox33
        '
        Me.TextBox33.ReadOnly = True
        Me.TextBox33.Location = New System.Drawing.Point(665, 600)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(45, 20)
        Me.TextBox33.TabIndex = 184
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(715, 600)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(60, 20)
        Me.TextBox29.TabIndex = 185
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(780, 600)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(60, 20)
        Me.TextBox30.TabIndex = 186
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(845, 600)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(70, 20)
        Me.TextBox31.TabIndex = 187
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(920, 600)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(70, 20)
        Me.TextBox32.TabIndex = 188
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(995, 602)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(50, 17)
        Me.CheckBox3.TabIndex = 189
        Me.CheckBox3.Text = "CH"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Enabled = False
        Me.Button14.Location = New System.Drawing.Point(1050, 597)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(110, 26)
        Me.Button14.TabIndex = 190
        Me.Button14.Text = "Salva riga"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'PictureBox9
        '
        Me.PictureBox9.Visible = False
        Me.PictureBox9.Location = New System.Drawing.Point(1165, 597)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox9.TabIndex = 191
        '
        'PictureBox10
        '
        Me.PictureBox10.Visible = False
        Me.PictureBox10.Location = New System.Drawing.Point(1180, 597)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox10.TabIndex = 192
        '
        'PictureBox11
        '
        Me.PictureBox11.Visible = False
        Me.PictureBox11.Location = New System.Drawing.Point(1195, 597)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox11.TabIndex = 193
        '
        'PictureBox12
        '
        Me.PictureBox12.Visible = False
        Me.PictureBox12.Location = New System.Drawing.Point(1210, 597)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox12.TabIndex = 194
        '
        'PictureBox13
        '
        Me.PictureBox13.Visible = False
        Me.PictureBox13.Location = New System.Drawing.Point(1225, 597)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox13.TabIndex = 195
        '
        'PictureBox14
        '
        Me.PictureBox14.Visible = False
        Me.PictureBox14.Location = New System.Drawing.Point(1165, 612)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox14.TabIndex = 196
        '
        'PictureBox15
        '
        Me.PictureBox15.Visible = False
        Me.PictureBox15.Location = New System.Drawing.Point(1180, 612)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox15.TabIndex = 197
        '
        'PictureBox16
        '
        Me.PictureBox16.Visible = False
        Me.PictureBox16.Location = New System.Drawing.Point(1195, 612)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox16.TabIndex = 198
        '
        'PictureBox17
        '
        Me.PictureBox17.Visible = False
        Me.PictureBox17.Location = New System.Drawing.Point(1210, 612)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox17.TabIndex = 199
        '
        'PictureBox18
        '
        Me.PictureBox18.Visible = False
        Me.PictureBox18.Location = New System.Drawing.Point(1225, 612)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox18.TabIndex = 200
        '
        'PictureBox19
        '
        Me.PictureBox19.Visible = False
        Me.PictureBox19.Location = New System.Drawing.Point(1165, 627)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox19.TabIndex = 201
        '
        'PictureBox20
        '
        Me.PictureBox20.Visible = False
        Me.PictureBox20.Location = New System.Drawing.Point(1180, 627)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox20.TabIndex = 202
        '
        'PictureBox22
        '
        Me.PictureBox22.Visible = False
        Me.PictureBox22.Location = New System.Drawing.Point(1195, 627)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox22.TabIndex = 203
        '
        'PictureBox24
        '
        Me.PictureBox24.Visible = False
        Me.PictureBox24.Location = New System.Drawing.Point(1210, 627)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox24.TabIndex = 204
        '
        'PictureBox3
        '
        Me.PictureBox3.Visible = False
        Me.PictureBox3.Location = New System.Drawing.Point(1225, 627)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox3.TabIndex = 205
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(630, 662)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(200, 15)
        Me.Label46.TabIndex = 206
        Me.Label46.Text = "Servizi e Bollettini dell'anno"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Maximum = 3000
        Me.NumericUpDown1.Minimum = 1900
        Me.NumericUpDown1.Value = 2000
        Me.NumericUpDown1.Location = New System.Drawing.Point(835, 659)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown1.TabIndex = 207
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Location = New System.Drawing.Point(630, 790)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(280, 21)
        Me.ComboBox5.TabIndex = 208
        '
        'TextBox36
        '
        Me.TextBox36.Location = New System.Drawing.Point(915, 790)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(70, 20)
        Me.TextBox36.TabIndex = 209
        Me.TextBox36.Text = "0,00"
        '
        'TextBox37
        '
        Me.TextBox37.ReadOnly = True
        Me.TextBox37.Location = New System.Drawing.Point(990, 790)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(40, 20)
        Me.TextBox37.TabIndex = 210
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(1035, 788)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(65, 25)
        Me.Button15.TabIndex = 211
        Me.Button15.Text = "Aggiungi"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(1103, 788)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(65, 25)
        Me.Button16.TabIndex = 212
        Me.Button16.Text = "Rimuovi"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(1171, 788)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(69, 25)
        Me.Button17.TabIndex = 213
        Me.Button17.Text = "Importo"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'TextBox38
        '
        Me.TextBox38.ReadOnly = True
        Me.TextBox38.Location = New System.Drawing.Point(630, 927)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(130, 20)
        Me.TextBox38.TabIndex = 214
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.AutoCheck = False
        Me.CheckBox5.Location = New System.Drawing.Point(765, 929)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox5.TabIndex = 215
        Me.CheckBox5.Text = "Pagato"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButton5)
        Me.Panel2.Controls.Add(Me.RadioButton6)
        Me.Panel2.Controls.Add(Me.RadioButton7)
        Me.Panel2.Location = New System.Drawing.Point(825, 925)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(230, 24)
        Me.Panel2.TabIndex = 216
        '
        'RadioButton5
        '
        Me.RadioButton5.Checked = True
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(3, 3)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton5.TabIndex = 217
        Me.RadioButton5.Text = "Contanti"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(78, 3)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton6.TabIndex = 218
        Me.RadioButton6.Text = "Assegni"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(153, 3)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(70, 17)
        Me.RadioButton7.TabIndex = 219
        Me.RadioButton7.Text = "Posta"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'DateTimePicker10
        '
        Me.DateTimePicker10.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker10.Location = New System.Drawing.Point(1060, 927)
        Me.DateTimePicker10.Name = "DateTimePicker10"
        Me.DateTimePicker10.Size = New System.Drawing.Size(100, 20)
        Me.DateTimePicker10.TabIndex = 220
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(630, 953)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(90, 26)
        Me.Button20.TabIndex = 221
        Me.Button20.Text = "Pagato"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(724, 953)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(90, 26)
        Me.Button21.TabIndex = 222
        Me.Button21.Text = "Non pagato"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(818, 953)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(90, 26)
        Me.Button23.TabIndex = 223
        Me.Button23.Text = "Elimina"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(912, 953)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(90, 26)
        Me.Button24.TabIndex = 224
        Me.Button24.Text = "Stampa"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'TextBox40
        '
        Me.TextBox40.ReadOnly = True
        Me.TextBox40.Location = New System.Drawing.Point(1006, 956)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(110, 20)
        Me.TextBox40.TabIndex = 225
        '
        'Button18
        '
        Me.Button18.Visible = False
        Me.Button18.Location = New System.Drawing.Point(1120, 953)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(30, 26)
        Me.Button18.TabIndex = 226
        Me.Button18.Text = ""
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Visible = False
        Me.Button26.Location = New System.Drawing.Point(1155, 953)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(30, 26)
        Me.Button26.TabIndex = 227
        Me.Button26.Text = ""
        Me.Button26.UseVisualStyleBackColor = True
        '
        'TextBox46
        '
        Me.TextBox46.Visible = False
        Me.TextBox46.Location = New System.Drawing.Point(1190, 956)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(45, 20)
        Me.TextBox46.TabIndex = 228
        '
        'CheckBox4
        '
        Me.CheckBox4.Visible = False
        Me.CheckBox4.Location = New System.Drawing.Point(1165, 929)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox4.TabIndex = 229
        Me.CheckBox4.Text = ""
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.Visible = False
        Me.CheckBox6.Location = New System.Drawing.Point(1190, 929)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox6.TabIndex = 230
        Me.CheckBox6.Text = ""
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.Visible = False
        Me.CheckBox7.Location = New System.Drawing.Point(1215, 929)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox7.TabIndex = 231
        Me.CheckBox7.Text = ""
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Visible = False
        Me.Panel1.Location = New System.Drawing.Point(1006, 980)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(120, 24)
        Me.Panel1.TabIndex = 232
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(3, 3)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(20, 17)
        Me.RadioButton1.TabIndex = 233
        Me.RadioButton1.Text = ""
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(40, 3)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(20, 17)
        Me.RadioButton2.TabIndex = 234
        Me.RadioButton2.Text = ""
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Label65)
        Me.Panel11.Controls.Add(Me.NumericUpDownOlivo)
        Me.Panel11.Controls.Add(Me.NumericUpDownOlive2)
        Me.Panel11.Controls.Add(Me.NumericUpDownAgrumi)
        Me.Panel11.Controls.Add(Me.NumericUpDownAgrumi2)
        Me.Panel11.Controls.Add(Me.NumericUpDownLegumi)
        Me.Panel11.Controls.Add(Me.NumericUpDownSemi)
        Me.Panel11.Controls.Add(Me.NumericUpDownVigne)
        Me.Panel11.Controls.Add(Me.Label66)
        Me.Panel11.Controls.Add(Me.NumericUpDownIntOliv)
        Me.Panel11.Controls.Add(Me.NumericUpDownIntAgru)
        Me.Panel11.Controls.Add(Me.Button31)
        Me.Panel11.Location = New System.Drawing.Point(8, 1000)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1232, 60)
        Me.Panel11.TabIndex = 235
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(3, 5)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(200, 15)
        Me.Label65.TabIndex = 236
        Me.Label65.Text = "Fattori biologico (olivo, agrumi <15 / >15, legumi, semi, vigne):"
        '
        'NumericUpDownOlivo
        '
        Me.NumericUpDownOlivo.Location = New System.Drawing.Point(3, 28)
        Me.NumericUpDownOlivo.Name = "NumericUpDownOlivo"
        Me.NumericUpDownOlivo.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownOlivo.TabIndex = 237
        '
        'NumericUpDownOlive2
        '
        Me.NumericUpDownOlive2.Location = New System.Drawing.Point(68, 28)
        Me.NumericUpDownOlive2.Name = "NumericUpDownOlive2"
        Me.NumericUpDownOlive2.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownOlive2.TabIndex = 238
        '
        'NumericUpDownAgrumi
        '
        Me.NumericUpDownAgrumi.Location = New System.Drawing.Point(133, 28)
        Me.NumericUpDownAgrumi.Name = "NumericUpDownAgrumi"
        Me.NumericUpDownAgrumi.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownAgrumi.TabIndex = 239
        '
        'NumericUpDownAgrumi2
        '
        Me.NumericUpDownAgrumi2.Location = New System.Drawing.Point(198, 28)
        Me.NumericUpDownAgrumi2.Name = "NumericUpDownAgrumi2"
        Me.NumericUpDownAgrumi2.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownAgrumi2.TabIndex = 240
        '
        'NumericUpDownLegumi
        '
        Me.NumericUpDownLegumi.Location = New System.Drawing.Point(263, 28)
        Me.NumericUpDownLegumi.Name = "NumericUpDownLegumi"
        Me.NumericUpDownLegumi.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownLegumi.TabIndex = 241
        '
        'NumericUpDownSemi
        '
        Me.NumericUpDownSemi.Location = New System.Drawing.Point(328, 28)
        Me.NumericUpDownSemi.Name = "NumericUpDownSemi"
        Me.NumericUpDownSemi.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownSemi.TabIndex = 242
        '
        'NumericUpDownVigne
        '
        Me.NumericUpDownVigne.Location = New System.Drawing.Point(393, 28)
        Me.NumericUpDownVigne.Name = "NumericUpDownVigne"
        Me.NumericUpDownVigne.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownVigne.TabIndex = 243
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(480, 5)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(150, 15)
        Me.Label66.TabIndex = 244
        Me.Label66.Text = "Fattori integrato (olivo, agrumi):"
        '
        'NumericUpDownIntOliv
        '
        Me.NumericUpDownIntOliv.Location = New System.Drawing.Point(480, 28)
        Me.NumericUpDownIntOliv.Name = "NumericUpDownIntOliv"
        Me.NumericUpDownIntOliv.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownIntOliv.TabIndex = 245
        '
        'NumericUpDownIntAgru
        '
        Me.NumericUpDownIntAgru.Location = New System.Drawing.Point(545, 28)
        Me.NumericUpDownIntAgru.Name = "NumericUpDownIntAgru"
        Me.NumericUpDownIntAgru.Size = New System.Drawing.Size(60, 20)
        Me.NumericUpDownIntAgru.TabIndex = 246
        '
        'Button31
        '
        Me.Button31.Visible = False
        Me.Button31.Location = New System.Drawing.Point(620, 26)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(60, 24)
        Me.Button31.TabIndex = 247
        Me.Button31.Text = ""
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Label68)
        Me.Panel12.Controls.Add(Me.NumericUpDown12)
        Me.Panel12.Controls.Add(Me.Label67)
        Me.Panel12.Controls.Add(Me.TextBox54)
        Me.Panel12.Visible = False
        Me.Panel12.Location = New System.Drawing.Point(8, 1065)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(600, 30)
        Me.Panel12.TabIndex = 248
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(3, 5)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(35, 15)
        Me.Label68.TabIndex = 249
        Me.Label68.Text = "Anno:"
        '
        'NumericUpDown12
        '
        Me.NumericUpDown12.Maximum = 3000
        Me.NumericUpDown12.Minimum = 1900
        Me.NumericUpDown12.Value = 2000
        Me.NumericUpDown12.Location = New System.Drawing.Point(40, 3)
        Me.NumericUpDown12.Name = "NumericUpDown12"
        Me.NumericUpDown12.Size = New System.Drawing.Size(65, 20)
        Me.NumericUpDown12.TabIndex = 250
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(115, 5)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(10, 15)
        Me.Label67.TabIndex = 251
        Me.Label67.Text = ""
        '
        'TextBox54
        '
        Me.TextBox54.Location = New System.Drawing.Point(130, 3)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(200, 20)
        Me.TextBox54.TabIndex = 252
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.Button32)
        Me.Panel13.Visible = False
        Me.Panel13.Location = New System.Drawing.Point(620, 1065)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(300, 30)
        Me.Panel13.TabIndex = 253
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(3, 2)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(75, 24)
        Me.Button32.TabIndex = 254
        Me.Button32.Text = ""
        Me.Button32.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.Visible = False
        Me.CheckBox9.Location = New System.Drawing.Point(930, 1070)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox9.TabIndex = 255
        Me.CheckBox9.Text = ""
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.Visible = False
        Me.CheckBox10.Location = New System.Drawing.Point(955, 1070)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox10.TabIndex = 256
        Me.CheckBox10.Text = ""
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.Visible = False
        Me.CheckBox12.Location = New System.Drawing.Point(980, 1070)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox12.TabIndex = 257
        Me.CheckBox12.Text = ""
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.Visible = False
        Me.CheckBox13.Location = New System.Drawing.Point(1005, 1070)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox13.TabIndex = 258
        Me.CheckBox13.Text = ""
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.Visible = False
        Me.CheckBox14.Location = New System.Drawing.Point(1030, 1070)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox14.TabIndex = 259
        Me.CheckBox14.Text = ""
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.Visible = False
        Me.CheckBox15.Location = New System.Drawing.Point(1055, 1070)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(20, 17)
        Me.CheckBox15.TabIndex = 260
        Me.CheckBox15.Text = ""
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.Visible = False
        Me.Label60.Location = New System.Drawing.Point(1080, 1070)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(10, 15)
        Me.Label60.TabIndex = 261
        Me.Label60.Text = ""
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Visible = False
        Me.NumericUpDown8.Location = New System.Drawing.Point(1095, 1068)
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown8.TabIndex = 262
        '
        'Label62
        '
        Me.Label62.Visible = False
        Me.Label62.Location = New System.Drawing.Point(1140, 1070)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(10, 15)
        Me.Label62.TabIndex = 263
        Me.Label62.Text = ""
        '
        'NumericUpDown9
        '
        Me.NumericUpDown9.Visible = False
        Me.NumericUpDown9.Location = New System.Drawing.Point(1155, 1068)
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown9.TabIndex = 264
        '
        'Label63
        '
        Me.Label63.Visible = False
        Me.Label63.Location = New System.Drawing.Point(1080, 1095)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(10, 15)
        Me.Label63.TabIndex = 265
        Me.Label63.Text = ""
        '
        'NumericUpDown10
        '
        Me.NumericUpDown10.Visible = False
        Me.NumericUpDown10.Location = New System.Drawing.Point(1095, 1093)
        Me.NumericUpDown10.Name = "NumericUpDown10"
        Me.NumericUpDown10.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown10.TabIndex = 266
        '
        'Label64
        '
        Me.Label64.Visible = False
        Me.Label64.Location = New System.Drawing.Point(1140, 1095)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(10, 15)
        Me.Label64.TabIndex = 267
        Me.Label64.Text = ""
        '
        'NumericUpDown11
        '
        Me.NumericUpDown11.Visible = False
        Me.NumericUpDown11.Location = New System.Drawing.Point(1155, 1093)
        Me.NumericUpDown11.Name = "NumericUpDown11"
        Me.NumericUpDown11.Size = New System.Drawing.Size(40, 20)
        Me.NumericUpDown11.TabIndex = 268
        '
        'SchedaCliente
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1250, 1000)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBox35)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.TextBox39)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.TextBox45)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.TextBox47)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.TextBox48)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.TextBox34)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.TextBox49)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.TextBox50)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.TextBox28)
        Me.Controls.Add(Me.Button5s)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Button41)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.TextBox51)
        Me.Controls.Add(Me.Label56)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.DataGridView4)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.DateTimePicker5)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.DateTimePicker4)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBox26)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.DateTimePicker6)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.DateTimePicker8)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.DateTimePicker7)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.DataGridView3)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.Label45)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TextBox21)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.TextBox22)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.TextBox25)
        Me.Controls.Add(Me.TextBox24)
        Me.Controls.Add(Me.TextBox23)
        Me.Controls.Add(Me.TextBox27)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.TextBox33)
        Me.Controls.Add(Me.TextBox29)
        Me.Controls.Add(Me.TextBox30)
        Me.Controls.Add(Me.TextBox31)
        Me.Controls.Add(Me.TextBox32)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.PictureBox17)
        Me.Controls.Add(Me.PictureBox18)
        Me.Controls.Add(Me.PictureBox19)
        Me.Controls.Add(Me.PictureBox20)
        Me.Controls.Add(Me.PictureBox22)
        Me.Controls.Add(Me.PictureBox24)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.DataGridView5)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.TextBox36)
        Me.Controls.Add(Me.TextBox37)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.DataGridView6)
        Me.Controls.Add(Me.TextBox38)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.DateTimePicker10)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.TextBox40)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.TextBox46)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.Panel12)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.Label60)
        Me.Controls.Add(Me.NumericUpDown8)
        Me.Controls.Add(Me.Label62)
        Me.Controls.Add(Me.NumericUpDown9)
        Me.Controls.Add(Me.Label63)
        Me.Controls.Add(Me.NumericUpDown10)
        Me.Controls.Add(Me.Label64)
        Me.Controls.Add(Me.NumericUpDown11)
        Me.Name = "SchedaCliente"
        Me.Text = "Scheda Cliente"
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownVigne, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownSemi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownLegumi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownAgrumi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownOlivo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownAgrumi2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownOlive2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownIntAgru, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownIntOliv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
