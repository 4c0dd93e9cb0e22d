Partial Class AnagraficaClienti

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.SuspendLayout()
        Me.Button29.Name = "Button29"
        Me.Button29.Text = "Button29"
        Me.Button29.Location = New System.Drawing.Point(8, 8)
        Me.Button29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button29)
        Me.ProgressBar4.Name = "ProgressBar4"
        Me.ProgressBar4.Location = New System.Drawing.Point(173, 8)
        Me.ProgressBar4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar4)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Text = "TabPage10"
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Text = "TabPage11"
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Label12"
        Me.Label12.Location = New System.Drawing.Point(338, 8)
        Me.Label12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label12)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Label13"
        Me.Label13.Location = New System.Drawing.Point(503, 8)
        Me.Label13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label13)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Label14"
        Me.Label14.Location = New System.Drawing.Point(668, 8)
        Me.Label14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label14)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Location = New System.Drawing.Point(833, 8)
        Me.TextBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox6)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Location = New System.Drawing.Point(8, 38)
        Me.TextBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox7)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Location = New System.Drawing.Point(173, 38)
        Me.TextBox8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox8)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Location = New System.Drawing.Point(338, 38)
        Me.Panel7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel7)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Text = "CheckBox22"
        Me.CheckBox22.Location = New System.Drawing.Point(503, 38)
        Me.CheckBox22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox22)
        Me.Button32.Name = "Button32"
        Me.Button32.Text = "Button32"
        Me.Button32.Location = New System.Drawing.Point(668, 38)
        Me.Button32.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button32)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Location = New System.Drawing.Point(833, 38)
        Me.TextBox9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox9)
        Me.Button31.Name = "Button31"
        Me.Button31.Text = "Button31"
        Me.Button31.Location = New System.Drawing.Point(8, 68)
        Me.Button31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button31)
        Me.Button33.Name = "Button33"
        Me.Button33.Text = "Button33"
        Me.Button33.Location = New System.Drawing.Point(173, 68)
        Me.Button33.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button33)
        Me.Button34.Name = "Button34"
        Me.Button34.Text = "Button34"
        Me.Button34.Location = New System.Drawing.Point(338, 68)
        Me.Button34.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button34)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Label15"
        Me.Label15.Location = New System.Drawing.Point(503, 68)
        Me.Label15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label15)
        Me.TextBoxLuogo.Name = "TextBoxLuogo"
        Me.TextBoxLuogo.Location = New System.Drawing.Point(668, 68)
        Me.TextBoxLuogo.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxLuogo)
        Me.DateTimePickerMandato.Name = "DateTimePickerMandato"
        Me.DateTimePickerMandato.Location = New System.Drawing.Point(833, 68)
        Me.DateTimePickerMandato.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePickerMandato)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Text = "TabPage12"
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Label17"
        Me.Label17.Location = New System.Drawing.Point(8, 98)
        Me.Label17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label17)
        Me.NumericUpDown10.Name = "NumericUpDown10"
        Me.NumericUpDown10.Location = New System.Drawing.Point(173, 98)
        Me.NumericUpDown10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown10)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Location = New System.Drawing.Point(338, 98)
        Me.ComboBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox3)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Location = New System.Drawing.Point(503, 98)
        Me.ComboBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox2)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Label16"
        Me.Label16.Location = New System.Drawing.Point(668, 98)
        Me.Label16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label16)
        Me.Button37.Name = "Button37"
        Me.Button37.Text = "Button37"
        Me.Button37.Location = New System.Drawing.Point(833, 98)
        Me.Button37.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button37)
        Me.Button36.Name = "Button36"
        Me.Button36.Text = "Button36"
        Me.Button36.Location = New System.Drawing.Point(8, 128)
        Me.Button36.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button36)
        Me.Button35.Name = "Button35"
        Me.Button35.Text = "Button35"
        Me.Button35.Location = New System.Drawing.Point(173, 128)
        Me.Button35.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button35)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Location = New System.Drawing.Point(338, 128)
        Me.TextBox10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox10)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Label18"
        Me.Label18.Location = New System.Drawing.Point(503, 128)
        Me.Label18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label18)
        Me.ProgressBar5.Name = "ProgressBar5"
        Me.ProgressBar5.Location = New System.Drawing.Point(668, 128)
        Me.ProgressBar5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "TabPage1"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "TabPage2"
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TextBoxMandatiIDCli.Name = "TextBoxMandatiIDCli"
        Me.TextBoxMandatiIDCli.Location = New System.Drawing.Point(833, 128)
        Me.TextBoxMandatiIDCli.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxMandatiIDCli)
        Me.TextBoxMandatiNote.Name = "TextBoxMandatiNote"
        Me.TextBoxMandatiNote.Location = New System.Drawing.Point(8, 158)
        Me.TextBoxMandatiNote.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxMandatiNote)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Label23"
        Me.Label23.Location = New System.Drawing.Point(173, 158)
        Me.Label23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label23)
        Me.DateTimePickerMandatiOraApp.Name = "DateTimePickerMandatiOraApp"
        Me.DateTimePickerMandatiOraApp.Location = New System.Drawing.Point(338, 158)
        Me.DateTimePickerMandatiOraApp.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePickerMandatiOraApp)
        Me.DateTimePickerMandatiDataApp.Name = "DateTimePickerMandatiDataApp"
        Me.DateTimePickerMandatiDataApp.Location = New System.Drawing.Point(503, 158)
        Me.DateTimePickerMandatiDataApp.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePickerMandatiDataApp)
        Me.ComboBoxMandatiAppuntamento.Name = "ComboBoxMandatiAppuntamento"
        Me.ComboBoxMandatiAppuntamento.Location = New System.Drawing.Point(668, 158)
        Me.ComboBoxMandatiAppuntamento.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBoxMandatiAppuntamento)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Label22"
        Me.Label22.Location = New System.Drawing.Point(833, 158)
        Me.Label22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label22)
        Me.ComboBoxMandatiProblema.Name = "ComboBoxMandatiProblema"
        Me.ComboBoxMandatiProblema.Location = New System.Drawing.Point(8, 188)
        Me.ComboBoxMandatiProblema.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBoxMandatiProblema)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Label21"
        Me.Label21.Location = New System.Drawing.Point(173, 188)
        Me.Label21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label21)
        Me.ButtonMandatiSalva.Name = "ButtonMandatiSalva"
        Me.ButtonMandatiSalva.Text = "ButtonMandatiSalva"
        Me.ButtonMandatiSalva.Location = New System.Drawing.Point(338, 188)
        Me.ButtonMandatiSalva.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ButtonMandatiSalva)
        Me.ComboBoxMandatiFirma.Name = "ComboBoxMandatiFirma"
        Me.ComboBoxMandatiFirma.Location = New System.Drawing.Point(503, 188)
        Me.ComboBoxMandatiFirma.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBoxMandatiFirma)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Label20"
        Me.Label20.Location = New System.Drawing.Point(668, 188)
        Me.Label20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label20)
        Me.DataGridViewMandati.Name = "DataGridViewMandati"
        Me.DataGridViewMandati.AllowUserToAddRows = False
        Me.DataGridViewMandati.Location = New System.Drawing.Point(833, 188)
        Me.DataGridViewMandati.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridViewMandati)
        Me.DataGridViewTextBoxColumn1.HeaderText = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn15.HeaderText = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.Column17.HeaderText = "Column17"
        Me.Column17.Name = "Column17"
        Me.Column18.HeaderText = "Column18"
        Me.Column18.Name = "Column18"
        Me.Column19.HeaderText = "Column19"
        Me.Column19.Name = "Column19"
        Me.Column20.HeaderText = "Column20"
        Me.Column20.Name = "Column20"
        Me.DataGridViewTextBoxColumn16.HeaderText = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.TextBoxMandatiCLi.Name = "TextBoxMandatiCLi"
        Me.TextBoxMandatiCLi.Location = New System.Drawing.Point(8, 218)
        Me.TextBoxMandatiCLi.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxMandatiCLi)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Label19"
        Me.Label19.Location = New System.Drawing.Point(173, 218)
        Me.Label19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label19)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Label5"
        Me.Label5.Location = New System.Drawing.Point(338, 218)
        Me.Label5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label5)
        Me.NumericUpDownMandatiAnno.Name = "NumericUpDownMandatiAnno"
        Me.NumericUpDownMandatiAnno.Location = New System.Drawing.Point(503, 218)
        Me.NumericUpDownMandatiAnno.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownMandatiAnno)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Text = "TabPage13"
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.Button40.Name = "Button40"
        Me.Button40.Text = "Button40"
        Me.Button40.Location = New System.Drawing.Point(668, 218)
        Me.Button40.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button40)
        Me.Button39.Name = "Button39"
        Me.Button39.Text = "Button39"
        Me.Button39.Location = New System.Drawing.Point(833, 218)
        Me.Button39.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button39)
        Me.Button38.Name = "Button38"
        Me.Button38.Text = "Button38"
        Me.Button38.Location = New System.Drawing.Point(8, 248)
        Me.Button38.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button38)
        Me.PictureBoxCAATavolozza.Name = "PictureBoxCAATavolozza"
        Me.PictureBoxCAATavolozza.Location = New System.Drawing.Point(173, 248)
        Me.PictureBoxCAATavolozza.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBoxCAATavolozza)
        Me.PictureBoxCAAColore.Name = "PictureBoxCAAColore"
        Me.PictureBoxCAAColore.Location = New System.Drawing.Point(338, 248)
        Me.PictureBoxCAAColore.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBoxCAAColore)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Label27"
        Me.Label27.Location = New System.Drawing.Point(503, 248)
        Me.Label27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label27)
        Me.TextBoxCAADescriz.Name = "TextBoxCAADescriz"
        Me.TextBoxCAADescriz.Location = New System.Drawing.Point(668, 248)
        Me.TextBoxCAADescriz.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxCAADescriz)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Label26"
        Me.Label26.Location = New System.Drawing.Point(833, 248)
        Me.Label26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label26)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Label25"
        Me.Label25.Location = New System.Drawing.Point(8, 278)
        Me.Label25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label25)
        Me.TextBoxCAAID.Name = "TextBoxCAAID"
        Me.TextBoxCAAID.Location = New System.Drawing.Point(173, 278)
        Me.TextBoxCAAID.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxCAAID)
        Me.TextBoxCAANome.Name = "TextBoxCAANome"
        Me.TextBoxCAANome.Location = New System.Drawing.Point(338, 278)
        Me.TextBoxCAANome.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxCAANome)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Label24"
        Me.Label24.Location = New System.Drawing.Point(503, 278)
        Me.Label24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label24)
        Me.DataGridViewCAA.Name = "DataGridViewCAA"
        Me.DataGridViewCAA.AllowUserToAddRows = False
        Me.DataGridViewCAA.Location = New System.Drawing.Point(668, 278)
        Me.DataGridViewCAA.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridViewCAA)
        Me.DataGridViewTextBoxColumn2.HeaderText = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn3.HeaderText = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn4.HeaderText = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn5.HeaderText = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn6.HeaderText = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn8.HeaderText = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.LabelMandatiCAA.Name = "LabelMandatiCAA"
        Me.LabelMandatiCAA.Text = "LabelMandatiCAA"
        Me.LabelMandatiCAA.Location = New System.Drawing.Point(833, 278)
        Me.LabelMandatiCAA.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.LabelMandatiCAA)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Location = New System.Drawing.Point(8, 308)
        Me.TabControl1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TabControl1)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Text = "TabPage14"
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Text = "TabPage15"
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.Button42.Name = "Button42"
        Me.Button42.Text = "Button42"
        Me.Button42.Location = New System.Drawing.Point(173, 308)
        Me.Button42.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button42)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Location = New System.Drawing.Point(338, 308)
        Me.TextBox11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox11)
        Me.Button41.Name = "Button41"
        Me.Button41.Text = "Button41"
        Me.Button41.Location = New System.Drawing.Point(503, 308)
        Me.Button41.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button41)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Label28"
        Me.Label28.Location = New System.Drawing.Point(668, 308)
        Me.Label28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label28)
        Me.ComboBoxCAA.Name = "ComboBoxCAA"
        Me.ComboBoxCAA.Location = New System.Drawing.Point(833, 308)
        Me.ComboBoxCAA.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBoxCAA)
        Me.ComboBoxCAAID.Name = "ComboBoxCAAID"
        Me.ComboBoxCAAID.Location = New System.Drawing.Point(8, 338)
        Me.ComboBoxCAAID.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBoxCAAID)
        Me.ProgressBarCAA.Name = "ProgressBarCAA"
        Me.ProgressBarCAA.Location = New System.Drawing.Point(173, 338)
        Me.ProgressBarCAA.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBarCAA)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Location = New System.Drawing.Point(338, 338)
        Me.Panel9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel9)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Label29"
        Me.Label29.Location = New System.Drawing.Point(503, 338)
        Me.Label29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label29)
        Me.TextBoxCAACli.Name = "TextBoxCAACli"
        Me.TextBoxCAACli.Location = New System.Drawing.Point(668, 338)
        Me.TextBoxCAACli.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxCAACli)
        Me.Button43.Name = "Button43"
        Me.Button43.Text = "Button43"
        Me.Button43.Location = New System.Drawing.Point(833, 338)
        Me.Button43.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button43)
        Me.TextBoxCAACliID.Name = "TextBoxCAACliID"
        Me.TextBoxCAACliID.Location = New System.Drawing.Point(8, 368)
        Me.TextBoxCAACliID.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxCAACliID)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Label30"
        Me.Label30.Location = New System.Drawing.Point(173, 368)
        Me.Label30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label30)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Location = New System.Drawing.Point(338, 368)
        Me.Panel8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel8)
        Me.Button44.Name = "Button44"
        Me.Button44.Text = "Button44"
        Me.Button44.Location = New System.Drawing.Point(503, 368)
        Me.Button44.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button44)
        Me.TextBoxMandatiNome.Name = "TextBoxMandatiNome"
        Me.TextBoxMandatiNome.Location = New System.Drawing.Point(668, 368)
        Me.TextBoxMandatiNome.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxMandatiNome)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Label31"
        Me.Label31.Location = New System.Drawing.Point(833, 368)
        Me.Label31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label31)
        Me.TextBoxMandatiCAA.Name = "TextBoxMandatiCAA"
        Me.TextBoxMandatiCAA.Location = New System.Drawing.Point(8, 398)
        Me.TextBoxMandatiCAA.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxMandatiCAA)
        Me.TextBoxMandatiID.Name = "TextBoxMandatiID"
        Me.TextBoxMandatiID.Location = New System.Drawing.Point(173, 398)
        Me.TextBoxMandatiID.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxMandatiID)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Text = "TabPage16"
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.CheckBoxFCAA.Name = "CheckBoxFCAA"
        Me.CheckBoxFCAA.Text = "CheckBoxFCAA"
        Me.CheckBoxFCAA.Location = New System.Drawing.Point(338, 398)
        Me.CheckBoxFCAA.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBoxFCAA)
        Me.ComboBoxFCAA.Name = "ComboBoxFCAA"
        Me.ComboBoxFCAA.Location = New System.Drawing.Point(503, 398)
        Me.ComboBoxFCAA.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBoxFCAA)
        Me.ComboBoxFIDCAA.Name = "ComboBoxFIDCAA"
        Me.ComboBoxFIDCAA.Location = New System.Drawing.Point(668, 398)
        Me.ComboBoxFIDCAA.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBoxFIDCAA)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Text = "CheckBox6"
        Me.CheckBox6.Location = New System.Drawing.Point(833, 398)
        Me.CheckBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox6)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Text = "CheckBox7"
        Me.CheckBox7.Location = New System.Drawing.Point(8, 428)
        Me.CheckBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox7)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Text = "CheckBox23"
        Me.CheckBox23.Location = New System.Drawing.Point(173, 428)
        Me.CheckBox23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox23)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Text = "CheckBox24"
        Me.CheckBox24.Location = New System.Drawing.Point(338, 428)
        Me.CheckBox24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox24)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Text = "CheckBox25"
        Me.CheckBox25.Location = New System.Drawing.Point(503, 428)
        Me.CheckBox25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox25)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Text = "CheckBox26"
        Me.CheckBox26.Location = New System.Drawing.Point(668, 428)
        Me.CheckBox26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox26)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Text = "CheckBox27"
        Me.CheckBox27.Location = New System.Drawing.Point(833, 428)
        Me.CheckBox27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox27)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Text = "CheckBox28"
        Me.CheckBox28.Location = New System.Drawing.Point(8, 458)
        Me.CheckBox28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox28)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Text = "CheckBox29"
        Me.CheckBox29.Location = New System.Drawing.Point(173, 458)
        Me.CheckBox29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox29)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Text = "CheckBox30"
        Me.CheckBox30.Location = New System.Drawing.Point(338, 458)
        Me.CheckBox30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox30)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Text = "CheckBox31"
        Me.CheckBox31.Location = New System.Drawing.Point(503, 458)
        Me.CheckBox31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox31)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Text = "CheckBox32"
        Me.CheckBox32.Location = New System.Drawing.Point(668, 458)
        Me.CheckBox32.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox32)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Text = "CheckBox33"
        Me.CheckBox33.Location = New System.Drawing.Point(833, 458)
        Me.CheckBox33.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox33)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Text = "CheckBox34"
        Me.CheckBox34.Location = New System.Drawing.Point(8, 488)
        Me.CheckBox34.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox34)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Text = "CheckBox35"
        Me.CheckBox35.Location = New System.Drawing.Point(173, 488)
        Me.CheckBox35.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox35)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Label32"
        Me.Label32.Location = New System.Drawing.Point(338, 488)
        Me.Label32.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label32)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Text = "CheckBox36"
        Me.CheckBox36.Location = New System.Drawing.Point(503, 488)
        Me.CheckBox36.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox36)
        Me.ComboBoxMandatiSchedaVideo.Name = "ComboBoxMandatiSchedaVideo"
        Me.ComboBoxMandatiSchedaVideo.Location = New System.Drawing.Point(668, 488)
        Me.ComboBoxMandatiSchedaVideo.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBoxMandatiSchedaVideo)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Label33"
        Me.Label33.Location = New System.Drawing.Point(833, 488)
        Me.Label33.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label33)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Label34"
        Me.Label34.Location = New System.Drawing.Point(8, 518)
        Me.Label34.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label34)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Text = "CheckBox37"
        Me.CheckBox37.Location = New System.Drawing.Point(173, 518)
        Me.CheckBox37.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox37)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Text = "CheckBox38"
        Me.CheckBox38.Location = New System.Drawing.Point(338, 518)
        Me.CheckBox38.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox38)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Text = "TabPage17"
        Me.TabControl1.Controls.Add(Me.TabPage17)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Label35"
        Me.Label35.Location = New System.Drawing.Point(503, 518)
        Me.Label35.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label35)
        Me.TextBoxArcCli.Name = "TextBoxArcCli"
        Me.TextBoxArcCli.Location = New System.Drawing.Point(668, 518)
        Me.TextBoxArcCli.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxArcCli)
        Me.TextBoxArcIDCli.Name = "TextBoxArcIDCli"
        Me.TextBoxArcIDCli.Location = New System.Drawing.Point(833, 518)
        Me.TextBoxArcIDCli.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxArcIDCli)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Label36"
        Me.Label36.Location = New System.Drawing.Point(8, 548)
        Me.Label36.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label36)
        Me.TextBoxArcArc.Name = "TextBoxArcArc"
        Me.TextBoxArcArc.Location = New System.Drawing.Point(173, 548)
        Me.TextBoxArcArc.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxArcArc)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Label37"
        Me.Label37.Location = New System.Drawing.Point(338, 548)
        Me.Label37.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label37)
        Me.Button45.Name = "Button45"
        Me.Button45.Text = "Button45"
        Me.Button45.Location = New System.Drawing.Point(503, 548)
        Me.Button45.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button45)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Location = New System.Drawing.Point(668, 548)
        Me.Panel10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel10)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Location = New System.Drawing.Point(833, 548)
        Me.PictureBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox3)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Label38"
        Me.Label38.Location = New System.Drawing.Point(8, 578)
        Me.Label38.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label38)
        Me.Button46.Name = "Button46"
        Me.Button46.Text = "Button46"
        Me.Button46.Location = New System.Drawing.Point(173, 578)
        Me.Button46.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button46)
        Me.Button47.Name = "Button47"
        Me.Button47.Text = "Button47"
        Me.Button47.Location = New System.Drawing.Point(338, 578)
        Me.Button47.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button47)
        Me.TextBoxArcFineR.Name = "TextBoxArcFineR"
        Me.TextBoxArcFineR.Location = New System.Drawing.Point(503, 578)
        Me.TextBoxArcFineR.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxArcFineR)
        Me.RadioButtonArcFine.Name = "RadioButtonArcFine"
        Me.RadioButtonArcFine.Text = "RadioButtonArcFine"
        Me.RadioButtonArcFine.Location = New System.Drawing.Point(668, 578)
        Me.RadioButtonArcFine.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButtonArcFine)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Label39"
        Me.Label39.Location = New System.Drawing.Point(833, 578)
        Me.Label39.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label39)
        Me.TextBoxArcCliF.Name = "TextBoxArcCliF"
        Me.TextBoxArcCliF.Location = New System.Drawing.Point(8, 608)
        Me.TextBoxArcCliF.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxArcCliF)
        Me.TextBoxArcIdCliF.Name = "TextBoxArcIdCliF"
        Me.TextBoxArcIdCliF.Location = New System.Drawing.Point(173, 608)
        Me.TextBoxArcIdCliF.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxArcIdCliF)
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Label40"
        Me.Label40.Location = New System.Drawing.Point(338, 608)
        Me.Label40.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label40)
        Me.TextBoxArcInizioR.Name = "TextBoxArcInizioR"
        Me.TextBoxArcInizioR.Location = New System.Drawing.Point(503, 608)
        Me.TextBoxArcInizioR.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBoxArcInizioR)
        Me.RadioButtonArcInizio.Name = "RadioButtonArcInizio"
        Me.RadioButtonArcInizio.Text = "RadioButtonArcInizio"
        Me.RadioButtonArcInizio.Location = New System.Drawing.Point(668, 608)
        Me.RadioButtonArcInizio.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButtonArcInizio)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Text = "CheckBox39"
        Me.CheckBox39.Location = New System.Drawing.Point(833, 608)
        Me.CheckBox39.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox39)
        Me.Button48.Name = "Button48"
        Me.Button48.Text = "Button48"
        Me.Button48.Location = New System.Drawing.Point(8, 638)
        Me.Button48.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button48)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Text = "TabPage18"
        Me.TabControl1.Controls.Add(Me.TabPage18)
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "Label41"
        Me.Label41.Location = New System.Drawing.Point(173, 638)
        Me.Label41.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label41)
        Me.Button50.Name = "Button50"
        Me.Button50.Text = "Button50"
        Me.Button50.Location = New System.Drawing.Point(338, 638)
        Me.Button50.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button50)
        Me.Button49.Name = "Button49"
        Me.Button49.Text = "Button49"
        Me.Button49.Location = New System.Drawing.Point(503, 638)
        Me.Button49.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button49)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Location = New System.Drawing.Point(668, 638)
        Me.TextBox13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox13)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Location = New System.Drawing.Point(833, 638)
        Me.TextBox12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox12)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.Location = New System.Drawing.Point(8, 668)
        Me.DataGridView2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView2)
        Me.DataGridViewTextBoxColumn7.HeaderText = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn9.HeaderText = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn10.HeaderText = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn11.HeaderText = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn12.HeaderText = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.Column22.HeaderText = "Column22"
        Me.Column22.Name = "Column22"
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Location = New System.Drawing.Point(173, 668)
        Me.Panel11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel11)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "Label42"
        Me.Label42.Location = New System.Drawing.Point(338, 668)
        Me.Label42.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label42)
        Me.NumericUpDown11.Name = "NumericUpDown11"
        Me.NumericUpDown11.Location = New System.Drawing.Point(503, 668)
        Me.NumericUpDown11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown11)
        Me.ProgressBar6.Name = "ProgressBar6"
        Me.ProgressBar6.Location = New System.Drawing.Point(668, 668)
        Me.ProgressBar6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar6)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Text = "TabPage19"
        Me.TabControl1.Controls.Add(Me.TabPage19)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Location = New System.Drawing.Point(833, 668)
        Me.Panel12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel12)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "Label43"
        Me.Label43.Location = New System.Drawing.Point(8, 698)
        Me.Label43.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label43)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Location = New System.Drawing.Point(173, 698)
        Me.ComboBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox4)
        Me.Button16.Name = "Button16"
        Me.Button16.Text = "Button16"
        Me.Button16.Location = New System.Drawing.Point(338, 698)
        Me.Button16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button16)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Text = "CheckBox13"
        Me.CheckBox13.Location = New System.Drawing.Point(503, 698)
        Me.CheckBox13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox13)
        Me.Button18.Name = "Button18"
        Me.Button18.Text = "Button18"
        Me.Button18.Location = New System.Drawing.Point(668, 698)
        Me.Button18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button18)
        Me.Button17.Name = "Button17"
        Me.Button17.Text = "Button17"
        Me.Button17.Location = New System.Drawing.Point(833, 698)
        Me.Button17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button17)
        Me.Button19.Name = "Button19"
        Me.Button19.Text = "Button19"
        Me.Button19.Location = New System.Drawing.Point(8, 728)
        Me.Button19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button19)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Location = New System.Drawing.Point(173, 728)
        Me.ProgressBar1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar1)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Text = "CheckBox14"
        Me.CheckBox14.Location = New System.Drawing.Point(338, 728)
        Me.CheckBox14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox14)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "TabPage6"
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.Button20.Name = "Button20"
        Me.Button20.Text = "Button20"
        Me.Button20.Location = New System.Drawing.Point(503, 728)
        Me.Button20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button20)
        Me.Button21.Name = "Button21"
        Me.Button21.Text = "Button21"
        Me.Button21.Location = New System.Drawing.Point(668, 728)
        Me.Button21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button21)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Location = New System.Drawing.Point(833, 728)
        Me.ProgressBar2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar2)
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Location = New System.Drawing.Point(8, 758)
        Me.ProgressBar3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar3)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Text = "RadioButton14"
        Me.RadioButton14.Location = New System.Drawing.Point(173, 758)
        Me.RadioButton14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton14)
        Me.Button22.Name = "Button22"
        Me.Button22.Text = "Button22"
        Me.Button22.Location = New System.Drawing.Point(338, 758)
        Me.Button22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button22)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Location = New System.Drawing.Point(503, 758)
        Me.NumericUpDown5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Text = "CheckBox15"
        Me.CheckBox15.Location = New System.Drawing.Point(668, 758)
        Me.CheckBox15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox15)
        Me.Button23.Name = "Button23"
        Me.Button23.Text = "Button23"
        Me.Button23.Location = New System.Drawing.Point(833, 758)
        Me.Button23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button23)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Text = "CheckBox16"
        Me.CheckBox16.Location = New System.Drawing.Point(8, 788)
        Me.CheckBox16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox16)
        Me.Button24.Name = "Button24"
        Me.Button24.Text = "Button24"
        Me.Button24.Location = New System.Drawing.Point(173, 788)
        Me.Button24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button24)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Text = "RadioButton15"
        Me.RadioButton15.Location = New System.Drawing.Point(338, 788)
        Me.RadioButton15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton15)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Label10"
        Me.Label10.Location = New System.Drawing.Point(503, 788)
        Me.Label10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label10)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Label9"
        Me.Label9.Location = New System.Drawing.Point(668, 788)
        Me.Label9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label9)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Location = New System.Drawing.Point(833, 788)
        Me.NumericUpDown7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown7)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Location = New System.Drawing.Point(8, 818)
        Me.NumericUpDown6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown6)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Text = "CheckBox17"
        Me.CheckBox17.Location = New System.Drawing.Point(173, 818)
        Me.CheckBox17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox17)
        Me.Button25.Name = "Button25"
        Me.Button25.Text = "Button25"
        Me.Button25.Location = New System.Drawing.Point(338, 818)
        Me.Button25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button25)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Location = New System.Drawing.Point(503, 818)
        Me.TextBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox4)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Label11"
        Me.Label11.Location = New System.Drawing.Point(668, 818)
        Me.Label11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label11)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.Location = New System.Drawing.Point(833, 818)
        Me.TabControl3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TabControl3)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "TabPage7"
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Text = "TabPage8"
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.Button26.Name = "Button26"
        Me.Button26.Text = "Button26"
        Me.Button26.Location = New System.Drawing.Point(8, 848)
        Me.Button26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button26)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Text = "CheckBox18"
        Me.CheckBox18.Location = New System.Drawing.Point(173, 848)
        Me.CheckBox18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox18)
        Me.Button27.Name = "Button27"
        Me.Button27.Text = "Button27"
        Me.Button27.Location = New System.Drawing.Point(338, 848)
        Me.Button27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button27)
        Me.Button28.Name = "Button28"
        Me.Button28.Text = "Button28"
        Me.Button28.Location = New System.Drawing.Point(503, 848)
        Me.Button28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button28)
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Location = New System.Drawing.Point(668, 848)
        Me.NumericUpDown8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown8)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Text = "CheckBox19"
        Me.CheckBox19.Location = New System.Drawing.Point(833, 848)
        Me.CheckBox19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox19)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Text = "TabPage9"
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Location = New System.Drawing.Point(8, 878)
        Me.NumericUpDown9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown9)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Text = "CheckBox20"
        Me.CheckBox20.Location = New System.Drawing.Point(173, 878)
        Me.CheckBox20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox20)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Location = New System.Drawing.Point(338, 878)
        Me.ComboBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox1)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Text = "CheckBox21"
        Me.CheckBox21.Location = New System.Drawing.Point(503, 878)
        Me.CheckBox21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox21)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Location = New System.Drawing.Point(668, 878)
        Me.Panel6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel6)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Location = New System.Drawing.Point(833, 878)
        Me.TextBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox5)
        Me.Button30.Name = "Button30"
        Me.Button30.Text = "Button30"
        Me.Button30.Location = New System.Drawing.Point(8, 908)
        Me.Button30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button30)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Button1"
        Me.Button1.Location = New System.Drawing.Point(173, 908)
        Me.Button1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button1)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Button2"
        Me.Button2.Location = New System.Drawing.Point(338, 908)
        Me.Button2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button2)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "Button3"
        Me.Button3.Location = New System.Drawing.Point(503, 908)
        Me.Button3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Location = New System.Drawing.Point(668, 908)
        Me.DataGridView1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView1)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.Location = New System.Drawing.Point(833, 908)
        Me.RadioButton1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton1)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Text = "RadioButton2"
        Me.RadioButton2.Location = New System.Drawing.Point(8, 938)
        Me.RadioButton2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(173, 938)
        Me.TextBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox1)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Label1"
        Me.Label1.Location = New System.Drawing.Point(338, 938)
        Me.Label1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label1)
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "Button4"
        Me.Button4.Location = New System.Drawing.Point(503, 938)
        Me.Button4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button4)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Label2"
        Me.Label2.Location = New System.Drawing.Point(668, 938)
        Me.Label2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label2)
        Me.Button5.Name = "Button5"
        Me.Button5.Text = "Button5"
        Me.Button5.Location = New System.Drawing.Point(833, 938)
        Me.Button5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button5)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Label3"
        Me.Label3.Location = New System.Drawing.Point(8, 968)
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label3)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Text = "RadioButton3"
        Me.RadioButton3.Location = New System.Drawing.Point(173, 968)
        Me.RadioButton3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton3)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Text = "RadioButton4"
        Me.RadioButton4.Location = New System.Drawing.Point(338, 968)
        Me.RadioButton4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton4)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Label4"
        Me.Label4.Location = New System.Drawing.Point(503, 968)
        Me.Label4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label4)
        Me.Button6.Name = "Button6"
        Me.Button6.Text = "Button6"
        Me.Button6.Location = New System.Drawing.Point(668, 968)
        Me.Button6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button6)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.Location = New System.Drawing.Point(833, 968)
        Me.CheckBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox1)
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "Button7"
        Me.Button7.Location = New System.Drawing.Point(8, 998)
        Me.Button7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button7)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Location = New System.Drawing.Point(173, 998)
        Me.DateTimePicker1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Location = New System.Drawing.Point(338, 998)
        Me.PictureBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox2)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Text = "RadioButton5"
        Me.RadioButton5.Location = New System.Drawing.Point(503, 998)
        Me.RadioButton5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton5)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.Location = New System.Drawing.Point(668, 998)
        Me.CheckBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox2)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Text = "CheckBox3"
        Me.CheckBox3.Location = New System.Drawing.Point(833, 998)
        Me.CheckBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox3)
        Me.Button8.Name = "Button8"
        Me.Button8.Text = "Button8"
        Me.Button8.Location = New System.Drawing.Point(8, 1028)
        Me.Button8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button8)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Text = "RadioButton6"
        Me.RadioButton6.Location = New System.Drawing.Point(173, 1028)
        Me.RadioButton6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton6)
        Me.Button9.Name = "Button9"
        Me.Button9.Text = "Button9"
        Me.Button9.Location = New System.Drawing.Point(338, 1028)
        Me.Button9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button9)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Text = "RadioButton7"
        Me.RadioButton7.Location = New System.Drawing.Point(503, 1028)
        Me.RadioButton7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton7)
        Me.Button10.Name = "Button10"
        Me.Button10.Text = "Button10"
        Me.Button10.Location = New System.Drawing.Point(668, 1028)
        Me.Button10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button10)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Location = New System.Drawing.Point(833, 1028)
        Me.NumericUpDown1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Label6"
        Me.Label6.Location = New System.Drawing.Point(8, 1058)
        Me.Label6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label6)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Text = "CheckBox4"
        Me.CheckBox4.Location = New System.Drawing.Point(173, 1058)
        Me.CheckBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(338, 1058)
        Me.Panel1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel1)
        Me.Button11.Name = "Button11"
        Me.Button11.Text = "Button11"
        Me.Button11.Location = New System.Drawing.Point(503, 1058)
        Me.Button11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button11)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(668, 1058)
        Me.Panel2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel2)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Location = New System.Drawing.Point(833, 1058)
        Me.TabControl2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TabControl2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "TabPage3"
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Text = "CheckBox8"
        Me.CheckBox8.Location = New System.Drawing.Point(8, 1088)
        Me.CheckBox8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(173, 1088)
        Me.PictureBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox1)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Text = "CheckBox5"
        Me.CheckBox5.Location = New System.Drawing.Point(338, 1088)
        Me.CheckBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox5)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "TabPage4"
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Text = "CheckBox10"
        Me.CheckBox10.Location = New System.Drawing.Point(503, 1088)
        Me.CheckBox10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox10)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Text = "CheckBox9"
        Me.CheckBox9.Location = New System.Drawing.Point(668, 1088)
        Me.CheckBox9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox9)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "TabPage5"
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Location = New System.Drawing.Point(833, 1088)
        Me.TextBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox3)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Location = New System.Drawing.Point(8, 1118)
        Me.TextBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox2)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Text = "CheckBox11"
        Me.CheckBox11.Location = New System.Drawing.Point(173, 1118)
        Me.CheckBox11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox11)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Location = New System.Drawing.Point(338, 1118)
        Me.NumericUpDown2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(503, 1118)
        Me.Panel3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel3)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Label7"
        Me.Label7.Location = New System.Drawing.Point(668, 1118)
        Me.Label7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label7)
        Me.Button13.Name = "Button13"
        Me.Button13.Text = "Button13"
        Me.Button13.Location = New System.Drawing.Point(833, 1118)
        Me.Button13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button13)
        Me.Button12.Name = "Button12"
        Me.Button12.Text = "Button12"
        Me.Button12.Location = New System.Drawing.Point(8, 1148)
        Me.Button12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button12)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(173, 1148)
        Me.Panel4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel4)
        Me.Button14.Name = "Button14"
        Me.Button14.Text = "Button14"
        Me.Button14.Location = New System.Drawing.Point(338, 1148)
        Me.Button14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button14)
        Me.Button15.Name = "Button15"
        Me.Button15.Text = "Button15"
        Me.Button15.Location = New System.Drawing.Point(503, 1148)
        Me.Button15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button15)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Label8"
        Me.Label8.Location = New System.Drawing.Point(668, 1148)
        Me.Label8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label8)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Location = New System.Drawing.Point(833, 1148)
        Me.NumericUpDown3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown3)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Location = New System.Drawing.Point(8, 1178)
        Me.NumericUpDown4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown4)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Text = "CheckBox12"
        Me.CheckBox12.Location = New System.Drawing.Point(173, 1178)
        Me.CheckBox12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox12)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(338, 1178)
        Me.Panel5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel5)
        Me.Button51.Name = "Button51"
        Me.Button51.Text = "Button51"
        Me.Button51.Location = New System.Drawing.Point(503, 1178)
        Me.Button51.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button51)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Location = New System.Drawing.Point(668, 1178)
        Me.TextBox14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox14)
        Me.Button52.Name = "Button52"
        Me.Button52.Text = "Button52"
        Me.Button52.Location = New System.Drawing.Point(833, 1178)
        Me.Button52.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button52)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Location = New System.Drawing.Point(8, 1208)
        Me.ComboBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox5)
        Me.ProgressBar7.Name = "ProgressBar7"
        Me.ProgressBar7.Location = New System.Drawing.Point(173, 1208)
        Me.ProgressBar7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar7)
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column11.HeaderText = "Column11"
        Me.Column11.Name = "Column11"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.Column12.HeaderText = "Column12"
        Me.Column12.Name = "Column12"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column13.HeaderText = "Column13"
        Me.Column13.Name = "Column13"
        Me.Column10.HeaderText = "Column10"
        Me.Column10.Name = "Column10"
        Me.Column15.HeaderText = "Column15"
        Me.Column15.Name = "Column15"
        Me.Column16.HeaderText = "Column16"
        Me.Column16.Name = "Column16"
        Me.Column21.HeaderText = "Column21"
        Me.Column21.Name = "Column21"
        Me.Column23.HeaderText = "Column23"
        Me.Column23.Name = "Column23"
        Me.Column14.HeaderText = "Column14"
        Me.Column14.Name = "Column14"
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Text = "CheckBox40"
        Me.CheckBox40.Location = New System.Drawing.Point(338, 1208)
        Me.CheckBox40.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox40)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Text = "CheckBox41"
        Me.CheckBox41.Location = New System.Drawing.Point(503, 1208)
        Me.CheckBox41.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox41)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Text = "TabPage20"
        Me.TabControl1.Controls.Add(Me.TabPage20)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Text = "CheckBox42"
        Me.CheckBox42.Location = New System.Drawing.Point(668, 1208)
        Me.CheckBox42.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox42)
        Me.Button53.Name = "Button53"
        Me.Button53.Text = "Button53"
        Me.Button53.Location = New System.Drawing.Point(833, 1208)
        Me.Button53.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button53)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Location = New System.Drawing.Point(8, 1238)
        Me.TextBox25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox25)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Text = "RadioButton8"
        Me.RadioButton8.Location = New System.Drawing.Point(173, 1238)
        Me.RadioButton8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton8)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Label44"
        Me.Label44.Location = New System.Drawing.Point(338, 1238)
        Me.Label44.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label44)
        Me.NumericUpDown12.Name = "NumericUpDown12"
        Me.NumericUpDown12.Location = New System.Drawing.Point(503, 1238)
        Me.NumericUpDown12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown12)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Label45"
        Me.Label45.Location = New System.Drawing.Point(668, 1238)
        Me.Label45.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label45)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Text = "TabPage21"
        Me.TabControl1.Controls.Add(Me.TabPage21)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Text = "RadioButton10"
        Me.RadioButton10.Location = New System.Drawing.Point(833, 1238)
        Me.RadioButton10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton10)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Text = "RadioButton9"
        Me.RadioButton9.Location = New System.Drawing.Point(8, 1268)
        Me.RadioButton9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton9)
        Me.Button54.Name = "Button54"
        Me.Button54.Text = "Button54"
        Me.Button54.Location = New System.Drawing.Point(173, 1268)
        Me.Button54.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button54)
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "Label48"
        Me.Label48.Location = New System.Drawing.Point(338, 1268)
        Me.Label48.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label48)
        Me.NumericUpDown14.Name = "NumericUpDown14"
        Me.NumericUpDown14.Location = New System.Drawing.Point(503, 1268)
        Me.NumericUpDown14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown14)
        Me.NumericUpDown13.Name = "NumericUpDown13"
        Me.NumericUpDown13.Location = New System.Drawing.Point(668, 1268)
        Me.NumericUpDown13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown13)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Location = New System.Drawing.Point(833, 1268)
        Me.ComboBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox6)
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "Label46"
        Me.Label46.Location = New System.Drawing.Point(8, 1298)
        Me.Label46.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label46)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Location = New System.Drawing.Point(173, 1298)
        Me.ComboBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox7)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Text = "CheckBox43"
        Me.CheckBox43.Location = New System.Drawing.Point(338, 1298)
        Me.CheckBox43.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox43)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Name = "AnagraficaClienti"
        Me.Text = "Anagrafica Clienti"
        Me.ResumeLayout(False)
    End Sub

End Class
