Partial Class GestBollettini
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IDBollettino = New System.Windows.Forms.TextBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Pagam = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.IDServizio = New System.Windows.Forms.TextBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.ProgressBar3 = New System.Windows.Forms.ProgressBar()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.ProgressBar4 = New System.Windows.Forms.ProgressBar()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(5, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(1170, 630)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.DataGridView6)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.Button11)
        Me.TabPage1.Controls.Add(Me.Button12)
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.Button22)
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1162, 604)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Gestione Bollettini"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.DateTimePicker3)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.ComboBox4)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.TextBox28)
        Me.TabPage2.Controls.Add(Me.CheckBox11)
        Me.TabPage2.Controls.Add(Me.TextBox18)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.CheckBox6)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.ProgressBar1)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.PictureBox1)
        Me.TabPage2.Controls.Add(Me.Panel13)
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1162, 604)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Genera Bollettini"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.RadioButton3)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Controls.Add(Me.ComboBox3)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.NumericUpDown1)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.TextBox4)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1150, 62)
        Me.Panel1.TabIndex = 3
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(8, 6)
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(75, 22)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.Text = "Cliente:"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(85, 6)
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(330, 21)
        Me.ComboBox2.TabIndex = 5
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(430, 6)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(70, 22)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.Text = "Codice:"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(500, 6)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(130, 20)
        Me.TextBox2.TabIndex = 7
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(645, 6)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(75, 22)
        Me.RadioButton3.TabIndex = 8
        Me.RadioButton3.Text = "Servizio:"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(720, 6)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(120, 20)
        Me.TextBox3.TabIndex = 9
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(8, 32)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(75, 22)
        Me.RadioButton4.TabIndex = 10
        Me.RadioButton4.Text = "Agente:"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(85, 32)
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(330, 21)
        Me.ComboBox3.TabIndex = 11
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(430, 32)
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(65, 22)
        Me.CheckBox1.TabIndex = 12
        Me.CheckBox1.Text = "Anno:"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(500, 32)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown1.TabIndex = 13
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(860, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 26)
        Me.Button4.TabIndex = 14
        Me.Button4.Text = "Cerca"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(990, 10)
        Me.Label24.AutoSize = True
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(60, 13)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "Trovati:"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(1050, 6)
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(80, 20)
        Me.TextBox4.TabIndex = 16
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16, Me.Column1, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.Column2, Me.Column4, Me.Column3, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11})
        Me.DataGridView6.Location = New System.Drawing.Point(5, 72)
        Me.DataGridView6.ReadOnly = True
        Me.DataGridView6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView6.RowHeadersVisible = False
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.Size = New System.Drawing.Size(1150, 215)
        Me.DataGridView6.TabIndex = 17
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.IDBollettino)
        Me.Panel2.Controls.Add(Me.CheckBox4)
        Me.Panel2.Controls.Add(Me.CheckBox5)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBox5)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TextBox6)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TextBox9)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.TextBox10)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.TextBox7)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.TextBox8)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.TextBox16)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.TextBox13)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.TextBox14)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.TextBox15)
        Me.Panel2.Location = New System.Drawing.Point(5, 293)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(560, 268)
        Me.Panel2.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 7)
        Me.Label1.AutoSize = True
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "ID:"
        '
        'IDBollettino
        '
        Me.IDBollettino.Location = New System.Drawing.Point(95, 4)
        Me.IDBollettino.ReadOnly = True
        Me.IDBollettino.Name = "IDBollettino"
        Me.IDBollettino.Size = New System.Drawing.Size(80, 20)
        Me.IDBollettino.TabIndex = 20
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(200, 4)
        Me.CheckBox4.AutoCheck = False
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(100, 22)
        Me.CheckBox4.TabIndex = 21
        Me.CheckBox4.Text = "Stampato"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(310, 4)
        Me.CheckBox5.AutoCheck = False
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(100, 22)
        Me.CheckBox5.TabIndex = 22
        Me.CheckBox5.Text = "Spedito"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 31)
        Me.Label2.AutoSize = True
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Codice:"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(95, 28)
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(150, 20)
        Me.TextBox5.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 55)
        Me.Label3.AutoSize = True
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Eseguito da:"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(95, 52)
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(450, 20)
        Me.TextBox6.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 79)
        Me.Label6.AutoSize = True
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Indirizzo:"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(95, 76)
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(450, 20)
        Me.TextBox9.TabIndex = 28
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 103)
        Me.Label7.AutoSize = True
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Località:"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(95, 100)
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(450, 20)
        Me.TextBox10.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 127)
        Me.Label4.AutoSize = True
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Importo:"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(95, 124)
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(150, 20)
        Me.TextBox7.TabIndex = 32
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 151)
        Me.Label5.AutoSize = True
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "In lettere:"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(95, 148)
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(450, 20)
        Me.TextBox8.TabIndex = 34
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 175)
        Me.Label12.AutoSize = True
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 13)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Causale:"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(95, 172)
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(450, 20)
        Me.TextBox16.TabIndex = 36
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 199)
        Me.Label8.AutoSize = True
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Intestato a:"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(95, 196)
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(450, 20)
        Me.TextBox13.TabIndex = 38
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 223)
        Me.Label10.AutoSize = True
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 13)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "C/C:"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(95, 220)
        Me.TextBox14.ReadOnly = True
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(150, 20)
        Me.TextBox14.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(255, 223)
        Me.Label11.AutoSize = True
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "IBAN:"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(295, 220)
        Me.TextBox15.ReadOnly = True
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(250, 20)
        Me.TextBox15.TabIndex = 42
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        Me.DataGridView1.Location = New System.Drawing.Point(575, 293)
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(580, 140)
        Me.DataGridView1.TabIndex = 43
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.Pagam)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.DateTimePicker10)
        Me.Panel4.Controls.Add(Me.Label33)
        Me.Panel4.Controls.Add(Me.ComboBox5)
        Me.Panel4.Controls.Add(Me.Button7)
        Me.Panel4.Controls.Add(Me.Button8)
        Me.Panel4.Controls.Add(Me.Button5)
        Me.Panel4.Controls.Add(Me.Button6)
        Me.Panel4.Controls.Add(Me.Button9)
        Me.Panel4.Controls.Add(Me.Button10)
        Me.Panel4.Location = New System.Drawing.Point(575, 439)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(580, 122)
        Me.Panel4.TabIndex = 44
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 9)
        Me.Label14.AutoSize = True
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 45
        Me.Label14.Text = "Pagato:"
        '
        'Pagam
        '
        Me.Pagam.Location = New System.Drawing.Point(80, 6)
        Me.Pagam.ReadOnly = True
        Me.Pagam.Name = "Pagam"
        Me.Pagam.Size = New System.Drawing.Size(220, 20)
        Me.Pagam.TabIndex = 46
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 37)
        Me.Label13.AutoSize = True
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Data pag.:"
        '
        'DateTimePicker10
        '
        Me.DateTimePicker10.Location = New System.Drawing.Point(80, 33)
        Me.DateTimePicker10.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker10.Name = "DateTimePicker10"
        Me.DateTimePicker10.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker10.TabIndex = 48
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(200, 37)
        Me.Label33.AutoSize = True
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(70, 13)
        Me.Label33.TabIndex = 49
        Me.Label33.Text = "Mod. pag.:"
        '
        'ComboBox5
        '
        Me.ComboBox5.Location = New System.Drawing.Point(270, 33)
        Me.ComboBox5.Items.AddRange(New Object() {"Contanti", "Assegni", "Posta"})
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(110, 21)
        Me.ComboBox5.TabIndex = 50
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(390, 31)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(90, 26)
        Me.Button7.TabIndex = 51
        Me.Button7.Text = "Pagato"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(485, 31)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(90, 26)
        Me.Button8.TabIndex = 52
        Me.Button8.Text = "Non pagato"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(6, 64)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(110, 26)
        Me.Button5.TabIndex = 53
        Me.Button5.Text = "Stampato"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(120, 64)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(110, 26)
        Me.Button6.TabIndex = 54
        Me.Button6.Text = "Spedito"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(234, 64)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(110, 26)
        Me.Button9.TabIndex = 55
        Me.Button9.Text = "Versato"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(348, 64)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(110, 26)
        Me.Button10.TabIndex = 56
        Me.Button10.Text = "Elimina"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(5, 568)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(140, 28)
        Me.Button11.TabIndex = 57
        Me.Button11.Text = "Stampa bollettini"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(150, 568)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(140, 28)
        Me.Button12.TabIndex = 58
        Me.Button12.Text = "Stampa elenco"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(295, 568)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(140, 28)
        Me.Button13.TabIndex = 59
        Me.Button13.Text = "Invia SMS"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(855, 568)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(145, 28)
        Me.Button3.TabIndex = 60
        Me.Button3.Text = "Sistema Pagamenti"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(1005, 568)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(150, 28)
        Me.Button22.TabIndex = 61
        Me.Button22.Text = "Gestione Versamenti"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButton5)
        Me.Panel3.Controls.Add(Me.NumericUpDown4)
        Me.Panel3.Controls.Add(Me.RadioButton6)
        Me.Panel3.Controls.Add(Me.ComboBox1)
        Me.Panel3.Controls.Add(Me.Label16)
        Me.Panel3.Controls.Add(Me.NumericUpDown5)
        Me.Panel3.Controls.Add(Me.IDServizio)
        Me.Panel3.Controls.Add(Me.CheckBox22)
        Me.Panel3.Location = New System.Drawing.Point(10, 10)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(700, 105)
        Me.Panel3.TabIndex = 62
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(10, 8)
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(200, 22)
        Me.RadioButton5.TabIndex = 63
        Me.RadioButton5.Text = "Tutti i servizi dell'anno:"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(215, 8)
        Me.NumericUpDown4.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.NumericUpDown4.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDown4.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown4.TabIndex = 64
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(10, 38)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(200, 22)
        Me.RadioButton6.TabIndex = 65
        Me.RadioButton6.Text = "Solo il servizio:"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(215, 38)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(300, 21)
        Me.ComboBox1.TabIndex = 66
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(525, 41)
        Me.Label16.AutoSize = True
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = "Anno:"
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(570, 38)
        Me.NumericUpDown5.Enabled = False
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.NumericUpDown5.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDown5.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDown5.TabIndex = 68
        '
        'IDServizio
        '
        Me.IDServizio.Location = New System.Drawing.Point(645, 38)
        Me.IDServizio.Visible = False
        Me.IDServizio.ReadOnly = True
        Me.IDServizio.Name = "IDServizio"
        Me.IDServizio.Size = New System.Drawing.Size(40, 20)
        Me.IDServizio.TabIndex = 69
        '
        'CheckBox22
        '
        Me.CheckBox22.Location = New System.Drawing.Point(215, 68)
        Me.CheckBox22.Enabled = False
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(420, 22)
        Me.CheckBox22.TabIndex = 70
        Me.CheckBox22.Text = "Mettere sul bollettino tutti i servizi del cliente dell'anno"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(10, 133)
        Me.Label15.AutoSize = True
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 71
        Me.Label15.Text = "Scadenza:"
        '
        'DateTimePicker3
        '
        Me.DateTimePicker3.Location = New System.Drawing.Point(110, 130)
        Me.DateTimePicker3.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(110, 20)
        Me.DateTimePicker3.TabIndex = 72
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(10, 163)
        Me.Label32.AutoSize = True
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(90, 13)
        Me.Label32.TabIndex = 73
        Me.Label32.Text = "Intestato a:"
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(110, 160)
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(400, 21)
        Me.ComboBox4.TabIndex = 74
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(10, 193)
        Me.Label29.AutoSize = True
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 13)
        Me.Label29.TabIndex = 75
        Me.Label29.Text = "IBAN:"
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(110, 190)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(300, 20)
        Me.TextBox28.TabIndex = 76
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(10, 220)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(220, 22)
        Me.CheckBox11.TabIndex = 77
        Me.CheckBox11.Text = "Rincaro sulla Domanda Unica:"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(235, 221)
        Me.TextBox18.Text = "0"
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(60, 20)
        Me.TextBox18.TabIndex = 78
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(300, 224)
        Me.Label22.AutoSize = True
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(15, 13)
        Me.Label22.TabIndex = 79
        Me.Label22.Text = "%"
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(10, 250)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(220, 22)
        Me.CheckBox6.TabIndex = 80
        Me.CheckBox6.Text = "Arrotonda all'euro"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 290)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(150, 30)
        Me.Button1.TabIndex = 81
        Me.Button1.Text = "Genera"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(170, 293)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(400, 24)
        Me.ProgressBar1.TabIndex = 82
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(580, 298)
        Me.Label19.AutoSize = True
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(120, 13)
        Me.Label19.TabIndex = 83
        Me.Label19.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(720, 290)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.TabIndex = 84
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.TextBox1)
        Me.Panel13.Controls.Add(Me.CheckBox2)
        Me.Panel13.Controls.Add(Me.CheckBox3)
        Me.Panel13.Controls.Add(Me.PictureBox4)
        Me.Panel13.Controls.Add(Me.PictureBox2)
        Me.Panel13.Controls.Add(Me.TextBox21)
        Me.Panel13.Controls.Add(Me.TextBox22)
        Me.Panel13.Controls.Add(Me.DateTimePicker2)
        Me.Panel13.Controls.Add(Me.Label9)
        Me.Panel13.Controls.Add(Me.DateTimePicker1)
        Me.Panel13.Controls.Add(Me.Button26)
        Me.Panel13.Controls.Add(Me.Button2)
        Me.Panel13.Controls.Add(Me.TextBox17)
        Me.Panel13.Controls.Add(Me.TextBox11)
        Me.Panel13.Controls.Add(Me.Button14)
        Me.Panel13.Controls.Add(Me.Button15)
        Me.Panel13.Controls.Add(Me.Button16)
        Me.Panel13.Controls.Add(Me.Panel5)
        Me.Panel13.Controls.Add(Me.Panel6)
        Me.Panel13.Controls.Add(Me.Label17)
        Me.Panel13.Controls.Add(Me.CheckBox7)
        Me.Panel13.Controls.Add(Me.CheckBox8)
        Me.Panel13.Controls.Add(Me.TextBox19)
        Me.Panel13.Controls.Add(Me.Label18)
        Me.Panel13.Controls.Add(Me.CheckBox9)
        Me.Panel13.Controls.Add(Me.CheckBox10)
        Me.Panel13.Controls.Add(Me.PictureBox6)
        Me.Panel13.Controls.Add(Me.Panel7)
        Me.Panel13.Controls.Add(Me.TextBox12)
        Me.Panel13.Controls.Add(Me.Label20)
        Me.Panel13.Controls.Add(Me.Label21)
        Me.Panel13.Controls.Add(Me.Button18)
        Me.Panel13.Controls.Add(Me.Label23)
        Me.Panel13.Controls.Add(Me.CheckBox12)
        Me.Panel13.Controls.Add(Me.CheckBox13)
        Me.Panel13.Controls.Add(Me.CheckBox14)
        Me.Panel13.Controls.Add(Me.TextBox20)
        Me.Panel13.Controls.Add(Me.Panel8)
        Me.Panel13.Controls.Add(Me.Button19)
        Me.Panel13.Controls.Add(Me.CheckBox15)
        Me.Panel13.Controls.Add(Me.TextBox23)
        Me.Panel13.Controls.Add(Me.CheckBox16)
        Me.Panel13.Controls.Add(Me.TextBox24)
        Me.Panel13.Controls.Add(Me.Button17)
        Me.Panel13.Controls.Add(Me.Button36)
        Me.Panel13.Controls.Add(Me.Button20)
        Me.Panel13.Controls.Add(Me.Button21)
        Me.Panel13.Controls.Add(Me.CheckBox17)
        Me.Panel13.Controls.Add(Me.CheckBox19)
        Me.Panel13.Controls.Add(Me.CheckBox18)
        Me.Panel13.Controls.Add(Me.Label25)
        Me.Panel13.Controls.Add(Me.TextBox25)
        Me.Panel13.Controls.Add(Me.PictureBox7)
        Me.Panel13.Controls.Add(Me.TextBox26)
        Me.Panel13.Controls.Add(Me.Label26)
        Me.Panel13.Controls.Add(Me.Button23)
        Me.Panel13.Controls.Add(Me.TextBox27)
        Me.Panel13.Controls.Add(Me.Label27)
        Me.Panel13.Controls.Add(Me.Label28)
        Me.Panel13.Controls.Add(Me.CheckBox20)
        Me.Panel13.Controls.Add(Me.CheckBox21)
        Me.Panel13.Controls.Add(Me.CheckBox23)
        Me.Panel13.Controls.Add(Me.ProgressBar2)
        Me.Panel13.Controls.Add(Me.Button24)
        Me.Panel13.Controls.Add(Me.Button25)
        Me.Panel13.Controls.Add(Me.ProgressBar3)
        Me.Panel13.Controls.Add(Me.CheckBox24)
        Me.Panel13.Controls.Add(Me.Panel9)
        Me.Panel13.Controls.Add(Me.NumericUpDown2)
        Me.Panel13.Controls.Add(Me.CheckBox25)
        Me.Panel13.Controls.Add(Me.NumericUpDown3)
        Me.Panel13.Controls.Add(Me.CheckBox26)
        Me.Panel13.Controls.Add(Me.Label30)
        Me.Panel13.Controls.Add(Me.Panel10)
        Me.Panel13.Controls.Add(Me.Button27)
        Me.Panel13.Controls.Add(Me.PictureBox9)
        Me.Panel13.Controls.Add(Me.RadioButton8)
        Me.Panel13.Controls.Add(Me.PictureBox10)
        Me.Panel13.Controls.Add(Me.RadioButton7)
        Me.Panel13.Controls.Add(Me.PictureBox11)
        Me.Panel13.Controls.Add(Me.RadioButton9)
        Me.Panel13.Controls.Add(Me.PictureBox12)
        Me.Panel13.Controls.Add(Me.RadioButton10)
        Me.Panel13.Controls.Add(Me.PictureBox13)
        Me.Panel13.Controls.Add(Me.RadioButton11)
        Me.Panel13.Controls.Add(Me.PictureBox14)
        Me.Panel13.Controls.Add(Me.RadioButton12)
        Me.Panel13.Controls.Add(Me.Label31)
        Me.Panel13.Controls.Add(Me.DateTimePicker4)
        Me.Panel13.Controls.Add(Me.RadioButton13)
        Me.Panel13.Controls.Add(Me.RadioButton14)
        Me.Panel13.Controls.Add(Me.Panel11)
        Me.Panel13.Controls.Add(Me.TextBox29)
        Me.Panel13.Controls.Add(Me.RadioButton15)
        Me.Panel13.Controls.Add(Me.Panel12)
        Me.Panel13.Controls.Add(Me.Button28)
        Me.Panel13.Controls.Add(Me.RadioButton17)
        Me.Panel13.Controls.Add(Me.RadioButton16)
        Me.Panel13.Controls.Add(Me.CheckBox27)
        Me.Panel13.Controls.Add(Me.Panel14)
        Me.Panel13.Controls.Add(Me.TextBox30)
        Me.Panel13.Controls.Add(Me.Label34)
        Me.Panel13.Controls.Add(Me.Button29)
        Me.Panel13.Controls.Add(Me.Button30)
        Me.Panel13.Controls.Add(Me.ProgressBar4)
        Me.Panel13.Controls.Add(Me.Button31)
        Me.Panel13.Controls.Add(Me.Button32)
        Me.Panel13.Location = New System.Drawing.Point(760, 10)
        Me.Panel13.Visible = False
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(10, 10)
        Me.Panel13.TabIndex = 85
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(5, 5)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(85, 22)
        Me.TextBox1.TabIndex = 86
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(95, 5)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox2.TabIndex = 87
        Me.CheckBox2.Text = ""
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(185, 5)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox3.TabIndex = 88
        Me.CheckBox3.Text = ""
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(275, 5)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox4.TabIndex = 89
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(365, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox2.TabIndex = 90
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(5, 31)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(85, 22)
        Me.TextBox21.TabIndex = 91
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(95, 31)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(85, 22)
        Me.TextBox22.TabIndex = 92
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(185, 31)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(85, 22)
        Me.DateTimePicker2.TabIndex = 93
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(275, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 22)
        Me.Label9.TabIndex = 94
        Me.Label9.Text = ""
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(365, 31)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(85, 22)
        Me.DateTimePicker1.TabIndex = 95
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(5, 57)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(85, 22)
        Me.Button26.TabIndex = 96
        Me.Button26.Text = ""
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(95, 57)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(85, 22)
        Me.Button2.TabIndex = 97
        Me.Button2.Text = ""
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(185, 57)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(85, 22)
        Me.TextBox17.TabIndex = 98
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(275, 57)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(85, 22)
        Me.TextBox11.TabIndex = 99
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(365, 57)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(85, 22)
        Me.Button14.TabIndex = 100
        Me.Button14.Text = ""
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(5, 83)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(85, 22)
        Me.Button15.TabIndex = 101
        Me.Button15.Text = ""
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(95, 83)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(85, 22)
        Me.Button16.TabIndex = 102
        Me.Button16.Text = ""
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Location = New System.Drawing.Point(185, 83)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(85, 22)
        Me.Panel5.TabIndex = 103
        '
        'Panel6
        '
        Me.Panel6.Location = New System.Drawing.Point(275, 83)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(85, 22)
        Me.Panel6.TabIndex = 104
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(365, 83)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(85, 22)
        Me.Label17.TabIndex = 105
        Me.Label17.Text = ""
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(5, 109)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox7.TabIndex = 106
        Me.CheckBox7.Text = ""
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(95, 109)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox8.TabIndex = 107
        Me.CheckBox8.Text = ""
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(185, 109)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(85, 22)
        Me.TextBox19.TabIndex = 108
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(275, 109)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 22)
        Me.Label18.TabIndex = 109
        Me.Label18.Text = ""
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(365, 109)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox9.TabIndex = 110
        Me.CheckBox9.Text = ""
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(5, 135)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox10.TabIndex = 111
        Me.CheckBox10.Text = ""
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(95, 135)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox6.TabIndex = 112
        '
        'Panel7
        '
        Me.Panel7.Location = New System.Drawing.Point(185, 135)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(85, 22)
        Me.Panel7.TabIndex = 113
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(275, 135)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(85, 22)
        Me.TextBox12.TabIndex = 114
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(365, 135)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 22)
        Me.Label20.TabIndex = 115
        Me.Label20.Text = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(5, 161)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(85, 22)
        Me.Label21.TabIndex = 116
        Me.Label21.Text = ""
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(95, 161)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(85, 22)
        Me.Button18.TabIndex = 117
        Me.Button18.Text = ""
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(185, 161)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(85, 22)
        Me.Label23.TabIndex = 118
        Me.Label23.Text = ""
        '
        'CheckBox12
        '
        Me.CheckBox12.Location = New System.Drawing.Point(275, 161)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox12.TabIndex = 119
        Me.CheckBox12.Text = ""
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.Location = New System.Drawing.Point(365, 161)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox13.TabIndex = 120
        Me.CheckBox13.Text = ""
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.Location = New System.Drawing.Point(5, 187)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox14.TabIndex = 121
        Me.CheckBox14.Text = ""
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(95, 187)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(85, 22)
        Me.TextBox20.TabIndex = 122
        '
        'Panel8
        '
        Me.Panel8.Location = New System.Drawing.Point(185, 187)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(85, 22)
        Me.Panel8.TabIndex = 123
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(275, 187)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(85, 22)
        Me.Button19.TabIndex = 124
        Me.Button19.Text = ""
        Me.Button19.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.Location = New System.Drawing.Point(365, 187)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox15.TabIndex = 125
        Me.CheckBox15.Text = ""
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(5, 213)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(85, 22)
        Me.TextBox23.TabIndex = 126
        '
        'CheckBox16
        '
        Me.CheckBox16.Location = New System.Drawing.Point(95, 213)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox16.TabIndex = 127
        Me.CheckBox16.Text = ""
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(185, 213)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(85, 22)
        Me.TextBox24.TabIndex = 128
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(275, 213)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(85, 22)
        Me.Button17.TabIndex = 129
        Me.Button17.Text = ""
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(365, 213)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(85, 22)
        Me.Button36.TabIndex = 130
        Me.Button36.Text = ""
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(5, 239)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(85, 22)
        Me.Button20.TabIndex = 131
        Me.Button20.Text = ""
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(95, 239)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(85, 22)
        Me.Button21.TabIndex = 132
        Me.Button21.Text = ""
        Me.Button21.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.Location = New System.Drawing.Point(185, 239)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox17.TabIndex = 133
        Me.CheckBox17.Text = ""
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox19
        '
        Me.CheckBox19.Location = New System.Drawing.Point(275, 239)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox19.TabIndex = 134
        Me.CheckBox19.Text = ""
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.Location = New System.Drawing.Point(365, 239)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox18.TabIndex = 135
        Me.CheckBox18.Text = ""
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(5, 265)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(85, 22)
        Me.Label25.TabIndex = 136
        Me.Label25.Text = ""
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(95, 265)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(85, 22)
        Me.TextBox25.TabIndex = 137
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(185, 265)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox7.TabIndex = 138
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(275, 265)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(85, 22)
        Me.TextBox26.TabIndex = 139
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(365, 265)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(85, 22)
        Me.Label26.TabIndex = 140
        Me.Label26.Text = ""
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(5, 291)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(85, 22)
        Me.Button23.TabIndex = 141
        Me.Button23.Text = ""
        Me.Button23.UseVisualStyleBackColor = True
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(95, 291)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(85, 22)
        Me.TextBox27.TabIndex = 142
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(185, 291)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(85, 22)
        Me.Label27.TabIndex = 143
        Me.Label27.Text = ""
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(275, 291)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(85, 22)
        Me.Label28.TabIndex = 144
        Me.Label28.Text = ""
        '
        'CheckBox20
        '
        Me.CheckBox20.Location = New System.Drawing.Point(365, 291)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox20.TabIndex = 145
        Me.CheckBox20.Text = ""
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.Location = New System.Drawing.Point(5, 317)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox21.TabIndex = 146
        Me.CheckBox21.Text = ""
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.Location = New System.Drawing.Point(95, 317)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox23.TabIndex = 147
        Me.CheckBox23.Text = ""
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(185, 317)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(85, 22)
        Me.ProgressBar2.TabIndex = 148
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(275, 317)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(85, 22)
        Me.Button24.TabIndex = 149
        Me.Button24.Text = ""
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(365, 317)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(85, 22)
        Me.Button25.TabIndex = 150
        Me.Button25.Text = ""
        Me.Button25.UseVisualStyleBackColor = True
        '
        'ProgressBar3
        '
        Me.ProgressBar3.Location = New System.Drawing.Point(5, 343)
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Size = New System.Drawing.Size(85, 22)
        Me.ProgressBar3.TabIndex = 151
        '
        'CheckBox24
        '
        Me.CheckBox24.Location = New System.Drawing.Point(95, 343)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox24.TabIndex = 152
        Me.CheckBox24.Text = ""
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Location = New System.Drawing.Point(185, 343)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(85, 22)
        Me.Panel9.TabIndex = 153
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(275, 343)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDown2.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(85, 22)
        Me.NumericUpDown2.TabIndex = 154
        '
        'CheckBox25
        '
        Me.CheckBox25.Location = New System.Drawing.Point(365, 343)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox25.TabIndex = 155
        Me.CheckBox25.Text = ""
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(5, 369)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(85, 22)
        Me.NumericUpDown3.TabIndex = 156
        '
        'CheckBox26
        '
        Me.CheckBox26.Location = New System.Drawing.Point(95, 369)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox26.TabIndex = 157
        Me.CheckBox26.Text = ""
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(185, 369)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(85, 22)
        Me.Label30.TabIndex = 158
        Me.Label30.Text = ""
        '
        'Panel10
        '
        Me.Panel10.Location = New System.Drawing.Point(275, 369)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(85, 22)
        Me.Panel10.TabIndex = 159
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(365, 369)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(85, 22)
        Me.Button27.TabIndex = 160
        Me.Button27.Text = ""
        Me.Button27.UseVisualStyleBackColor = True
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(5, 395)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox9.TabIndex = 161
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(95, 395)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton8.TabIndex = 162
        Me.RadioButton8.Text = ""
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(185, 395)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox10.TabIndex = 163
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(275, 395)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton7.TabIndex = 164
        Me.RadioButton7.Text = ""
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(365, 395)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox11.TabIndex = 165
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(5, 421)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton9.TabIndex = 166
        Me.RadioButton9.Text = ""
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(95, 421)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox12.TabIndex = 167
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(185, 421)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton10.TabIndex = 168
        Me.RadioButton10.Text = ""
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(275, 421)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox13.TabIndex = 169
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(365, 421)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton11.TabIndex = 170
        Me.RadioButton11.Text = ""
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(5, 447)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(85, 22)
        Me.PictureBox14.TabIndex = 171
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(95, 447)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton12.TabIndex = 172
        Me.RadioButton12.Text = ""
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(185, 447)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(85, 22)
        Me.Label31.TabIndex = 173
        Me.Label31.Text = ""
        '
        'DateTimePicker4
        '
        Me.DateTimePicker4.Location = New System.Drawing.Point(275, 447)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Size = New System.Drawing.Size(85, 22)
        Me.DateTimePicker4.TabIndex = 174
        '
        'RadioButton13
        '
        Me.RadioButton13.Location = New System.Drawing.Point(365, 447)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton13.TabIndex = 175
        Me.RadioButton13.Text = ""
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.Location = New System.Drawing.Point(5, 473)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton14.TabIndex = 176
        Me.RadioButton14.Text = ""
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.Location = New System.Drawing.Point(95, 473)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(85, 22)
        Me.Panel11.TabIndex = 177
        '
        'TextBox29
        '
        Me.TextBox29.Location = New System.Drawing.Point(185, 473)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(85, 22)
        Me.TextBox29.TabIndex = 178
        '
        'RadioButton15
        '
        Me.RadioButton15.Location = New System.Drawing.Point(275, 473)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton15.TabIndex = 179
        Me.RadioButton15.Text = ""
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.Location = New System.Drawing.Point(365, 473)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(85, 22)
        Me.Panel12.TabIndex = 180
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(5, 499)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(85, 22)
        Me.Button28.TabIndex = 181
        Me.Button28.Text = ""
        Me.Button28.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.Location = New System.Drawing.Point(95, 499)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton17.TabIndex = 182
        Me.RadioButton17.Text = ""
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.Location = New System.Drawing.Point(185, 499)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton16.TabIndex = 183
        Me.RadioButton16.Text = ""
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'CheckBox27
        '
        Me.CheckBox27.Location = New System.Drawing.Point(275, 499)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(85, 22)
        Me.CheckBox27.TabIndex = 184
        Me.CheckBox27.Text = ""
        Me.CheckBox27.UseVisualStyleBackColor = True
        '
        'Panel14
        '
        Me.Panel14.Location = New System.Drawing.Point(365, 499)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(85, 22)
        Me.Panel14.TabIndex = 185
        '
        'TextBox30
        '
        Me.TextBox30.Location = New System.Drawing.Point(5, 525)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(85, 22)
        Me.TextBox30.TabIndex = 186
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(95, 525)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(85, 22)
        Me.Label34.TabIndex = 187
        Me.Label34.Text = ""
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(185, 525)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(85, 22)
        Me.Button29.TabIndex = 188
        Me.Button29.Text = ""
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(275, 525)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(85, 22)
        Me.Button30.TabIndex = 189
        Me.Button30.Text = ""
        Me.Button30.UseVisualStyleBackColor = True
        '
        'ProgressBar4
        '
        Me.ProgressBar4.Location = New System.Drawing.Point(365, 525)
        Me.ProgressBar4.Name = "ProgressBar4"
        Me.ProgressBar4.Size = New System.Drawing.Size(85, 22)
        Me.ProgressBar4.TabIndex = 190
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(5, 551)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(85, 22)
        Me.Button31.TabIndex = 191
        Me.Button31.Text = ""
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(95, 551)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(85, 22)
        Me.Button32.TabIndex = 192
        Me.Button32.Text = ""
        Me.Button32.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TextBox31)
        Me.TabPage3.Controls.Add(Me.Button33)
        Me.TabPage3.Controls.Add(Me.Button34)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1162, 604)
        Me.TabPage3.TabIndex = 193
        Me.TabPage3.Text = ""
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(10, 10)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(140, 22)
        Me.TextBox31.TabIndex = 194
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(160, 10)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(140, 22)
        Me.Button33.TabIndex = 195
        Me.Button33.Text = ""
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(310, 10)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(140, 22)
        Me.Button34.TabIndex = 196
        Me.Button34.Text = ""
        Me.Button34.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 50
        '
        'Column1
        '
        Me.Column1.HeaderText = "Codice"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 100
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "Cliente"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 200
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.HeaderText = "Anno"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 50
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "Contenuto"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 150
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "Importo"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 70
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.HeaderText = "Scadenza"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Width = 80
        '
        'Column2
        '
        Me.Column2.HeaderText = "Stampato"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 60
        '
        'Column4
        '
        Me.Column4.HeaderText = "Generato il"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 80
        '
        'Column3
        '
        Me.Column3.HeaderText = "Spedito"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 60
        '
        'Column5
        '
        Me.Column5.HeaderText = "Pagato"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 50
        '
        'Column6
        '
        Me.Column6.HeaderText = "Data pag."
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 80
        '
        'Column7
        '
        Me.Column7.HeaderText = "Mod. pag."
        Me.Column7.Name = "Column7"
        Me.Column7.Width = 70
        '
        'Column8
        '
        Me.Column8.HeaderText = "Versato"
        Me.Column8.Name = "Column8"
        Me.Column8.Width = 55
        '
        'Column9
        '
        Me.Column9.HeaderText = "Agente"
        Me.Column9.Name = "Column9"
        Me.Column9.Width = 120
        '
        'Column10
        '
        Me.Column10.HeaderText = "Intestato a"
        Me.Column10.Name = "Column10"
        Me.Column10.Width = 150
        '
        'Column11
        '
        Me.Column11.HeaderText = "ID Cliente"
        Me.Column11.Name = "Column11"
        Me.Column11.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Codice"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 110
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Descrizione"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 250
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Prezzo"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 80
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "ID Servizio"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 70
        '
        'BackgroundWorker1
        '
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'PrintDocument1
        '
        '
        'PrintDocument2
        '
        '
        'PrintDocument3
        '
        '
        'PrintDocument4
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(800, 600)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'GestBollettini
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1180, 640)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "GestBollettini"
        Me.Text = "Gestione Bollettini"
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
