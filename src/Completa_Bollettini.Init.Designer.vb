Partial Class Completa_Bollettini

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.TextBox36 = New System.Windows.Forms.TextBox()
        Me.TextBox37 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DateTimePicker8 = New System.Windows.Forms.DateTimePicker()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DateTimePicker7 = New System.Windows.Forms.DateTimePicker()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.TextBox33 = New System.Windows.Forms.TextBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.DateTimePicker9 = New System.Windows.Forms.DateTimePicker()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.TextBox38 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.NumericUpDown12 = New System.Windows.Forms.NumericUpDown()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TextBox34 = New System.Windows.Forms.TextBox()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.Button5s = New System.Windows.Forms.Button()
        Me.TextBox45 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TextBox39 = New System.Windows.Forms.TextBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox41 = New System.Windows.Forms.TextBox()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox44 = New System.Windows.Forms.TextBox()
        Me.TextBox43 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.NumericUpDownOlivo = New System.Windows.Forms.NumericUpDown()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.NumericUpDownAgrumi = New System.Windows.Forms.NumericUpDown()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.NumericUpDownLegumi = New System.Windows.Forms.NumericUpDown()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.NumericUpDownSemi = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownAgrumi2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownVigne = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownOlive2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown11 = New System.Windows.Forms.NumericUpDown()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.NumericUpDown10 = New System.Windows.Forms.NumericUpDown()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.NumericUpDown9 = New System.Windows.Forms.NumericUpDown()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.NumericUpDownIntAgru = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownIntOliv = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox32 = New System.Windows.Forms.TextBox()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.TextBox29 = New System.Windows.Forms.TextBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.DateTimePicker5 = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker4 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox40 = New System.Windows.Forms.TextBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox35 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.DateTimePicker6 = New System.Windows.Forms.DateTimePicker()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button1s = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.NumericUpDown13 = New System.Windows.Forms.NumericUpDown()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        Me.Column16.HeaderText = "Column16"
        Me.Column16.Name = "Column16"
        Me.Button15.Name = "Button15"
        Me.Button15.Text = "Button15"
        Me.Button15.Location = New System.Drawing.Point(8, 8)
        Me.Button15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button15)
        Me.Button16.Name = "Button16"
        Me.Button16.Text = "Button16"
        Me.Button16.Location = New System.Drawing.Point(173, 8)
        Me.Button16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button16)
        Me.Button17.Name = "Button17"
        Me.Button17.Text = "Button17"
        Me.Button17.Location = New System.Drawing.Point(338, 8)
        Me.Button17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button17)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Location = New System.Drawing.Point(503, 8)
        Me.TextBox36.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox36)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Location = New System.Drawing.Point(668, 8)
        Me.TextBox37.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox37)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Label32"
        Me.Label32.Location = New System.Drawing.Point(833, 8)
        Me.Label32.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label32)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Label34"
        Me.Label34.Location = New System.Drawing.Point(8, 38)
        Me.Label34.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label34)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Location = New System.Drawing.Point(173, 38)
        Me.Panel7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel7)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Label22"
        Me.Label22.Location = New System.Drawing.Point(338, 38)
        Me.Label22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label22)
        Me.DateTimePicker8.Name = "DateTimePicker8"
        Me.DateTimePicker8.Location = New System.Drawing.Point(503, 38)
        Me.DateTimePicker8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker8)
        Me.Button13.Name = "Button13"
        Me.Button13.Text = "Button13"
        Me.Button13.Location = New System.Drawing.Point(668, 38)
        Me.Button13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button13)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Label12"
        Me.Label12.Location = New System.Drawing.Point(833, 38)
        Me.Label12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label12)
        Me.DateTimePicker7.Name = "DateTimePicker7"
        Me.DateTimePicker7.Location = New System.Drawing.Point(8, 68)
        Me.DateTimePicker7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker7)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.Location = New System.Drawing.Point(173, 68)
        Me.DataGridView3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView3)
        Me.DataGridViewTextBoxColumn6.HeaderText = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn7.HeaderText = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.DataGridViewTextBoxColumn9.HeaderText = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn10.HeaderText = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.Column14.HeaderText = "Column14"
        Me.Column14.Name = "Column14"
        Me.DataGridViewTextBoxColumn11.HeaderText = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Location = New System.Drawing.Point(338, 68)
        Me.PictureBox11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox11)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Location = New System.Drawing.Point(503, 68)
        Me.PictureBox14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox14)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Location = New System.Drawing.Point(668, 68)
        Me.PictureBox13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox13)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Location = New System.Drawing.Point(833, 68)
        Me.PictureBox16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox16)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Location = New System.Drawing.Point(8, 98)
        Me.PictureBox15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox15)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Location = New System.Drawing.Point(173, 98)
        Me.PictureBox18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox18)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Location = New System.Drawing.Point(338, 98)
        Me.PictureBox17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox17)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Location = New System.Drawing.Point(503, 98)
        Me.PictureBox20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox20)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Location = New System.Drawing.Point(668, 98)
        Me.PictureBox19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox19)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Location = New System.Drawing.Point(833, 98)
        Me.TextBox33.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox33)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Location = New System.Drawing.Point(8, 128)
        Me.Panel6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(173, 128)
        Me.Panel1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel1)
        Me.Label56.Name = "Label56"
        Me.Label56.Text = "Label56"
        Me.Label56.Location = New System.Drawing.Point(338, 128)
        Me.Label56.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label56)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Location = New System.Drawing.Point(503, 128)
        Me.ComboBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(668, 128)
        Me.Panel3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel3)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Text = "CheckBox15"
        Me.CheckBox15.Location = New System.Drawing.Point(833, 128)
        Me.CheckBox15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox15)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Text = "CheckBox14"
        Me.CheckBox14.Location = New System.Drawing.Point(8, 158)
        Me.CheckBox14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox14)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Text = "CheckBox13"
        Me.CheckBox13.Location = New System.Drawing.Point(173, 158)
        Me.CheckBox13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox13)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Text = "CheckBox12"
        Me.CheckBox12.Location = New System.Drawing.Point(338, 158)
        Me.CheckBox12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox12)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Text = "CheckBox10"
        Me.CheckBox10.Location = New System.Drawing.Point(503, 158)
        Me.CheckBox10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox10)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Text = "CheckBox9"
        Me.CheckBox9.Location = New System.Drawing.Point(668, 158)
        Me.CheckBox9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox9)
        Me.Label46.Name = "Label46"
        Me.Label46.Text = "Label46"
        Me.Label46.Location = New System.Drawing.Point(833, 158)
        Me.Label46.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label46)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Text = "CheckBox6"
        Me.CheckBox6.Location = New System.Drawing.Point(8, 188)
        Me.CheckBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox6)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Location = New System.Drawing.Point(173, 188)
        Me.TextBox46.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox46)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Text = "RadioButton2"
        Me.RadioButton2.Location = New System.Drawing.Point(338, 188)
        Me.RadioButton2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton2)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Text = "CheckBox7"
        Me.CheckBox7.Location = New System.Drawing.Point(503, 188)
        Me.CheckBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox7)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.Location = New System.Drawing.Point(668, 188)
        Me.RadioButton1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton1)
        Me.Button21.Name = "Button21"
        Me.Button21.Text = "Button21"
        Me.Button21.Location = New System.Drawing.Point(833, 188)
        Me.Button21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button21)
        Me.DateTimePicker9.Name = "DateTimePicker9"
        Me.DateTimePicker9.Location = New System.Drawing.Point(8, 218)
        Me.DateTimePicker9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker9)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Label35"
        Me.Label35.Location = New System.Drawing.Point(173, 218)
        Me.Label35.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label35)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.Location = New System.Drawing.Point(338, 218)
        Me.DataGridView6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView6)
        Me.DataGridViewTextBoxColumn16.HeaderText = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn17.HeaderText = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn18.HeaderText = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn19.HeaderText = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn20.HeaderText = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn21.HeaderText = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.Button18.Name = "Button18"
        Me.Button18.Text = "Button18"
        Me.Button18.Location = New System.Drawing.Point(503, 218)
        Me.Button18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button18)
        Me.Button20.Name = "Button20"
        Me.Button20.Text = "Button20"
        Me.Button20.Location = New System.Drawing.Point(668, 218)
        Me.Button20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button20)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Location = New System.Drawing.Point(833, 218)
        Me.TextBox38.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox38)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "Label37"
        Me.Label37.Location = New System.Drawing.Point(8, 248)
        Me.Label37.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label37)
        Me.Button26.Name = "Button26"
        Me.Button26.Text = "Button26"
        Me.Button26.Location = New System.Drawing.Point(173, 248)
        Me.Button26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(338, 248)
        Me.Panel2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel2)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Text = "RadioButton7"
        Me.RadioButton7.Location = New System.Drawing.Point(503, 248)
        Me.RadioButton7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton7)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Text = "RadioButton6"
        Me.RadioButton6.Location = New System.Drawing.Point(668, 248)
        Me.RadioButton6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton6)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Text = "RadioButton5"
        Me.RadioButton5.Location = New System.Drawing.Point(833, 248)
        Me.RadioButton5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton5)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Text = "CheckBox5"
        Me.CheckBox5.Location = New System.Drawing.Point(8, 278)
        Me.CheckBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox5)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "Label45"
        Me.Label45.Location = New System.Drawing.Point(173, 278)
        Me.Label45.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label45)
        Me.DateTimePicker10.Name = "DateTimePicker10"
        Me.DateTimePicker10.Location = New System.Drawing.Point(338, 278)
        Me.DateTimePicker10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(503, 278)
        Me.Panel5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel5)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Location = New System.Drawing.Point(668, 278)
        Me.Panel13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel13)
        Me.Label67.Name = "Label67"
        Me.Label67.Text = "Label67"
        Me.Label67.Location = New System.Drawing.Point(833, 278)
        Me.Label67.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label67)
        Me.Button32.Name = "Button32"
        Me.Button32.Text = "Button32"
        Me.Button32.Location = New System.Drawing.Point(8, 308)
        Me.Button32.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button32)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Location = New System.Drawing.Point(173, 308)
        Me.TextBox54.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox54)
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "Label68"
        Me.Label68.Location = New System.Drawing.Point(338, 308)
        Me.Label68.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label68)
        Me.NumericUpDown12.Name = "NumericUpDown12"
        Me.NumericUpDown12.Location = New System.Drawing.Point(503, 308)
        Me.NumericUpDown12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown12)
        Me.Button30.Name = "Button30"
        Me.Button30.Text = "Button30"
        Me.Button30.Location = New System.Drawing.Point(668, 308)
        Me.Button30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button30)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Label27"
        Me.Label27.Location = New System.Drawing.Point(833, 308)
        Me.Label27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label27)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(8, 338)
        Me.Panel4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel4)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Location = New System.Drawing.Point(173, 338)
        Me.Panel10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel10)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Text = "RadioButton12"
        Me.RadioButton12.Location = New System.Drawing.Point(338, 338)
        Me.RadioButton12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton12)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Text = "RadioButton11"
        Me.RadioButton11.Location = New System.Drawing.Point(503, 338)
        Me.RadioButton11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton11)
        Me.Button29.Name = "Button29"
        Me.Button29.Text = "Button29"
        Me.Button29.Location = New System.Drawing.Point(668, 338)
        Me.Button29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button29)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Text = "RadioButton10"
        Me.RadioButton10.Location = New System.Drawing.Point(833, 338)
        Me.RadioButton10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton10)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Text = "RadioButton8"
        Me.RadioButton8.Location = New System.Drawing.Point(8, 368)
        Me.RadioButton8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton8)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Text = "RadioButton9"
        Me.RadioButton9.Location = New System.Drawing.Point(173, 368)
        Me.RadioButton9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(338, 368)
        Me.PictureBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox1)
        Me.Button28.Name = "Button28"
        Me.Button28.Text = "Button28"
        Me.Button28.Location = New System.Drawing.Point(503, 368)
        Me.Button28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button28)
        Me.Label59.Name = "Label59"
        Me.Label59.Text = "Label59"
        Me.Label59.Location = New System.Drawing.Point(668, 368)
        Me.Label59.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label59)
        Me.Label58.Name = "Label58"
        Me.Label58.Text = "Label58"
        Me.Label58.Location = New System.Drawing.Point(833, 368)
        Me.Label58.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label58)
        Me.Label57.Name = "Label57"
        Me.Label57.Text = "Label57"
        Me.Label57.Location = New System.Drawing.Point(8, 398)
        Me.Label57.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label57)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Location = New System.Drawing.Point(173, 398)
        Me.TextBox53.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox53)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Location = New System.Drawing.Point(338, 398)
        Me.TextBox52.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox52)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Location = New System.Drawing.Point(503, 398)
        Me.NumericUpDown4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown4)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Label9"
        Me.Label9.Location = New System.Drawing.Point(668, 398)
        Me.Label9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label9)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Location = New System.Drawing.Point(833, 398)
        Me.TextBox51.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox51)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(8, 428)
        Me.TextBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox1)
        Me.Label55.Name = "Label55"
        Me.Label55.Text = "Label55"
        Me.Label55.Location = New System.Drawing.Point(173, 428)
        Me.Label55.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label55)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Label2"
        Me.Label2.Location = New System.Drawing.Point(338, 428)
        Me.Label2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label2)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Location = New System.Drawing.Point(503, 428)
        Me.TextBox50.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox50)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Location = New System.Drawing.Point(668, 428)
        Me.TextBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox2)
        Me.Label54.Name = "Label54"
        Me.Label54.Text = "Label54"
        Me.Label54.Location = New System.Drawing.Point(833, 428)
        Me.Label54.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label54)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Label3"
        Me.Label3.Location = New System.Drawing.Point(8, 458)
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label3)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Text = "CheckBox8"
        Me.CheckBox8.Location = New System.Drawing.Point(173, 458)
        Me.CheckBox8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox8)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Location = New System.Drawing.Point(338, 458)
        Me.TextBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox3)
        Me.Button27.Name = "Button27"
        Me.Button27.Text = "Button27"
        Me.Button27.Location = New System.Drawing.Point(503, 458)
        Me.Button27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button27)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Label4"
        Me.Label4.Location = New System.Drawing.Point(668, 458)
        Me.Label4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label4)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Location = New System.Drawing.Point(833, 458)
        Me.TextBox49.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox49)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Label5"
        Me.Label5.Location = New System.Drawing.Point(8, 488)
        Me.Label5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label5)
        Me.Label53.Name = "Label53"
        Me.Label53.Text = "Label53"
        Me.Label53.Location = New System.Drawing.Point(173, 488)
        Me.Label53.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label53)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Location = New System.Drawing.Point(338, 488)
        Me.TextBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox5)
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "Label51"
        Me.Label51.Location = New System.Drawing.Point(503, 488)
        Me.Label51.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label51)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Label6"
        Me.Label6.Location = New System.Drawing.Point(668, 488)
        Me.Label6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label6)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Location = New System.Drawing.Point(833, 488)
        Me.TextBox48.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox48)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Location = New System.Drawing.Point(8, 518)
        Me.TextBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox6)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Label10"
        Me.Label10.Location = New System.Drawing.Point(173, 518)
        Me.Label10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label10)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Location = New System.Drawing.Point(338, 518)
        Me.TextBox9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox9)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Location = New System.Drawing.Point(503, 518)
        Me.TextBox47.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox47)
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "Label41"
        Me.Label41.Location = New System.Drawing.Point(668, 518)
        Me.Label41.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label41)
        Me.Label49.Name = "Label49"
        Me.Label49.Text = "Label49"
        Me.Label49.Location = New System.Drawing.Point(833, 518)
        Me.Label49.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label49)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Location = New System.Drawing.Point(8, 548)
        Me.TextBox34.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox34)
        Me.Button41.Name = "Button41"
        Me.Button41.Text = "Button41"
        Me.Button41.Location = New System.Drawing.Point(173, 548)
        Me.Button41.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button41)
        Me.Button19.Name = "Button19"
        Me.Button19.Text = "Button19"
        Me.Button19.Location = New System.Drawing.Point(338, 548)
        Me.Button19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button19)
        Me.Button22.Name = "Button22"
        Me.Button22.Text = "Button22"
        Me.Button22.Location = New System.Drawing.Point(503, 548)
        Me.Button22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button22)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Location = New System.Drawing.Point(668, 548)
        Me.DateTimePicker1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Location = New System.Drawing.Point(833, 548)
        Me.PictureBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox4)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "Label36"
        Me.Label36.Location = New System.Drawing.Point(8, 578)
        Me.Label36.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label36)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Location = New System.Drawing.Point(173, 578)
        Me.TextBox28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox28)
        Me.Button5s.Name = "Button5s"
        Me.Button5s.Text = "Button5s"
        Me.Button5s.Location = New System.Drawing.Point(338, 578)
        Me.Button5s.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button5s)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Location = New System.Drawing.Point(503, 578)
        Me.TextBox45.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox45)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Location = New System.Drawing.Point(668, 578)
        Me.TextBox18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox18)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Label44"
        Me.Label44.Location = New System.Drawing.Point(833, 578)
        Me.Label44.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label44)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "Label38"
        Me.Label38.Location = New System.Drawing.Point(8, 608)
        Me.Label38.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label38)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Text = "RadioButton3"
        Me.RadioButton3.Location = New System.Drawing.Point(173, 608)
        Me.RadioButton3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton3)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.Location = New System.Drawing.Point(338, 608)
        Me.TextBox39.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox39)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Text = "RadioButton4"
        Me.RadioButton4.Location = New System.Drawing.Point(503, 608)
        Me.RadioButton4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton4)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Label39"
        Me.Label39.Location = New System.Drawing.Point(668, 608)
        Me.Label39.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label39)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Location = New System.Drawing.Point(833, 608)
        Me.TextBox41.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox41)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Location = New System.Drawing.Point(8, 638)
        Me.TextBox42.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox42)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "Label43"
        Me.Label43.Location = New System.Drawing.Point(173, 638)
        Me.Label43.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label43)
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Label40"
        Me.Label40.Location = New System.Drawing.Point(338, 638)
        Me.Label40.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label40)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.Location = New System.Drawing.Point(503, 638)
        Me.TextBox44.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox44)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Location = New System.Drawing.Point(668, 638)
        Me.TextBox43.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox43)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "Label42"
        Me.Label42.Location = New System.Drawing.Point(833, 638)
        Me.Label42.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label42)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Text = "GroupBox5"
        Me.GroupBox5.Location = New System.Drawing.Point(8, 668)
        Me.GroupBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.GroupBox5)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Location = New System.Drawing.Point(173, 668)
        Me.NumericUpDown7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown7)
        Me.Label52.Name = "Label52"
        Me.Label52.Text = "Label52"
        Me.Label52.Location = New System.Drawing.Point(338, 668)
        Me.Label52.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label52)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Text = "GroupBox4"
        Me.GroupBox4.Location = New System.Drawing.Point(503, 668)
        Me.GroupBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.GroupBox4)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Location = New System.Drawing.Point(668, 668)
        Me.Panel11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel11)
        Me.NumericUpDownOlivo.Name = "NumericUpDownOlivo"
        Me.NumericUpDownOlivo.Location = New System.Drawing.Point(833, 668)
        Me.NumericUpDownOlivo.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownOlivo)
        Me.Button31.Name = "Button31"
        Me.Button31.Text = "Button31"
        Me.Button31.Location = New System.Drawing.Point(8, 698)
        Me.Button31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button31)
        Me.NumericUpDownAgrumi.Name = "NumericUpDownAgrumi"
        Me.NumericUpDownAgrumi.Location = New System.Drawing.Point(173, 698)
        Me.NumericUpDownAgrumi.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownAgrumi)
        Me.Label66.Name = "Label66"
        Me.Label66.Text = "Label66"
        Me.Label66.Location = New System.Drawing.Point(338, 698)
        Me.Label66.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label66)
        Me.NumericUpDownLegumi.Name = "NumericUpDownLegumi"
        Me.NumericUpDownLegumi.Location = New System.Drawing.Point(503, 698)
        Me.NumericUpDownLegumi.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownLegumi)
        Me.Label65.Name = "Label65"
        Me.Label65.Text = "Label65"
        Me.Label65.Location = New System.Drawing.Point(668, 698)
        Me.Label65.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label65)
        Me.NumericUpDownSemi.Name = "NumericUpDownSemi"
        Me.NumericUpDownSemi.Location = New System.Drawing.Point(833, 698)
        Me.NumericUpDownSemi.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownSemi)
        Me.NumericUpDownAgrumi2.Name = "NumericUpDownAgrumi2"
        Me.NumericUpDownAgrumi2.Location = New System.Drawing.Point(8, 728)
        Me.NumericUpDownAgrumi2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownAgrumi2)
        Me.NumericUpDownVigne.Name = "NumericUpDownVigne"
        Me.NumericUpDownVigne.Location = New System.Drawing.Point(173, 728)
        Me.NumericUpDownVigne.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownVigne)
        Me.NumericUpDownOlive2.Name = "NumericUpDownOlive2"
        Me.NumericUpDownOlive2.Location = New System.Drawing.Point(338, 728)
        Me.NumericUpDownOlive2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownOlive2)
        Me.NumericUpDown11.Name = "NumericUpDown11"
        Me.NumericUpDown11.Location = New System.Drawing.Point(503, 728)
        Me.NumericUpDown11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown11)
        Me.Label64.Name = "Label64"
        Me.Label64.Text = "Label64"
        Me.Label64.Location = New System.Drawing.Point(668, 728)
        Me.Label64.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label64)
        Me.NumericUpDown10.Name = "NumericUpDown10"
        Me.NumericUpDown10.Location = New System.Drawing.Point(833, 728)
        Me.NumericUpDown10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown10)
        Me.Label63.Name = "Label63"
        Me.Label63.Text = "Label63"
        Me.Label63.Location = New System.Drawing.Point(8, 758)
        Me.Label63.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label63)
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Location = New System.Drawing.Point(173, 758)
        Me.NumericUpDown9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown9)
        Me.Label62.Name = "Label62"
        Me.Label62.Text = "Label62"
        Me.Label62.Location = New System.Drawing.Point(338, 758)
        Me.Label62.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label62)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Location = New System.Drawing.Point(503, 758)
        Me.NumericUpDown6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown6)
        Me.Label60.Name = "Label60"
        Me.Label60.Text = "Label60"
        Me.Label60.Location = New System.Drawing.Point(668, 758)
        Me.Label60.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label60)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Location = New System.Drawing.Point(833, 758)
        Me.NumericUpDown5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "Label50"
        Me.Label50.Location = New System.Drawing.Point(8, 788)
        Me.Label50.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label50)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Text = "GroupBox3"
        Me.GroupBox3.Location = New System.Drawing.Point(173, 788)
        Me.GroupBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.GroupBox3)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Location = New System.Drawing.Point(338, 788)
        Me.Panel12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel12)
        Me.NumericUpDownIntAgru.Name = "NumericUpDownIntAgru"
        Me.NumericUpDownIntAgru.Location = New System.Drawing.Point(503, 788)
        Me.NumericUpDownIntAgru.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownIntAgru)
        Me.NumericUpDownIntOliv.Name = "NumericUpDownIntOliv"
        Me.NumericUpDownIntOliv.Location = New System.Drawing.Point(668, 788)
        Me.NumericUpDownIntOliv.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDownIntOliv)
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Location = New System.Drawing.Point(833, 788)
        Me.NumericUpDown8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown8)
        Me.Label61.Name = "Label61"
        Me.Label61.Text = "Label61"
        Me.Label61.Location = New System.Drawing.Point(8, 818)
        Me.Label61.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label61)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Location = New System.Drawing.Point(173, 818)
        Me.NumericUpDown2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Location = New System.Drawing.Point(338, 818)
        Me.NumericUpDown3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown3)
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "Label47"
        Me.Label47.Location = New System.Drawing.Point(503, 818)
        Me.Label47.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label47)
        Me.Label48.Name = "Label48"
        Me.Label48.Text = "Label48"
        Me.Label48.Location = New System.Drawing.Point(668, 818)
        Me.Label48.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label48)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Location = New System.Drawing.Point(833, 818)
        Me.Panel9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel9)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Label28"
        Me.Label28.Location = New System.Drawing.Point(8, 848)
        Me.Label28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label28)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Label30"
        Me.Label30.Location = New System.Drawing.Point(173, 848)
        Me.Label30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label30)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Text = "CheckBox3"
        Me.CheckBox3.Location = New System.Drawing.Point(338, 848)
        Me.CheckBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox3)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Label31"
        Me.Label31.Location = New System.Drawing.Point(503, 848)
        Me.Label31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label31)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Label29"
        Me.Label29.Location = New System.Drawing.Point(668, 848)
        Me.Label29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label29)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Location = New System.Drawing.Point(833, 848)
        Me.TextBox32.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox32)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Location = New System.Drawing.Point(8, 878)
        Me.TextBox31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox31)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Location = New System.Drawing.Point(173, 878)
        Me.TextBox30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox30)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Location = New System.Drawing.Point(338, 878)
        Me.TextBox29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox29)
        Me.Button14.Name = "Button14"
        Me.Button14.Text = "Button14"
        Me.Button14.Location = New System.Drawing.Point(503, 878)
        Me.Button14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button14)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Location = New System.Drawing.Point(668, 878)
        Me.TextBox17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox17)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Label26"
        Me.Label26.Location = New System.Drawing.Point(833, 878)
        Me.Label26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label26)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Location = New System.Drawing.Point(8, 908)
        Me.TextBox13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox13)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Label25"
        Me.Label25.Location = New System.Drawing.Point(173, 908)
        Me.Label25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label25)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Location = New System.Drawing.Point(338, 908)
        Me.TextBox8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox8)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Label24"
        Me.Label24.Location = New System.Drawing.Point(503, 908)
        Me.Label24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label24)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Label13"
        Me.Label13.Location = New System.Drawing.Point(668, 908)
        Me.Label13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label13)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Location = New System.Drawing.Point(833, 908)
        Me.TextBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox4)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Label14"
        Me.Label14.Location = New System.Drawing.Point(8, 938)
        Me.Label14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label14)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Location = New System.Drawing.Point(173, 938)
        Me.TextBox10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox10)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Label15"
        Me.Label15.Location = New System.Drawing.Point(338, 938)
        Me.Label15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label15)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Location = New System.Drawing.Point(503, 938)
        Me.TextBox11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox11)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Label16"
        Me.Label16.Location = New System.Drawing.Point(668, 938)
        Me.Label16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label16)
        Me.Button6.Name = "Button6"
        Me.Button6.Text = "Button6"
        Me.Button6.Location = New System.Drawing.Point(833, 938)
        Me.Button6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button6)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Location = New System.Drawing.Point(8, 968)
        Me.TextBox12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox12)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.Location = New System.Drawing.Point(173, 968)
        Me.CheckBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox1)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Label33"
        Me.Label33.Location = New System.Drawing.Point(338, 968)
        Me.Label33.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label33)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Location = New System.Drawing.Point(503, 968)
        Me.TextBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox7)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Label20"
        Me.Label20.Location = New System.Drawing.Point(668, 968)
        Me.Label20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label20)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Location = New System.Drawing.Point(833, 968)
        Me.TextBox16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox16)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Label21"
        Me.Label21.Location = New System.Drawing.Point(8, 998)
        Me.Label21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label21)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Label23"
        Me.Label23.Location = New System.Drawing.Point(173, 998)
        Me.Label23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label23)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Location = New System.Drawing.Point(338, 998)
        Me.PictureBox24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox24)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Location = New System.Drawing.Point(503, 998)
        Me.PictureBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox6)
        Me.Button5.Name = "Button5"
        Me.Button5.Text = "Button5"
        Me.Button5.Location = New System.Drawing.Point(668, 998)
        Me.Button5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button5)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Button1"
        Me.Button1.Location = New System.Drawing.Point(833, 998)
        Me.Button1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button1)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "Button3"
        Me.Button3.Location = New System.Drawing.Point(8, 1028)
        Me.Button3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button3)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Location = New System.Drawing.Point(173, 1028)
        Me.TextBox22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox22)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Location = New System.Drawing.Point(338, 1028)
        Me.TextBox21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox21)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Location = New System.Drawing.Point(503, 1028)
        Me.TextBox20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox20)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Location = New System.Drawing.Point(668, 1028)
        Me.TextBox19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox19)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Location = New System.Drawing.Point(833, 1028)
        Me.PictureBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox7)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Location = New System.Drawing.Point(8, 1058)
        Me.TextBox27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox27)
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "Button7"
        Me.Button7.Location = New System.Drawing.Point(173, 1058)
        Me.Button7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button7)
        Me.Button8.Name = "Button8"
        Me.Button8.Text = "Button8"
        Me.Button8.Location = New System.Drawing.Point(338, 1058)
        Me.Button8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button8)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Location = New System.Drawing.Point(503, 1058)
        Me.PictureBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox3)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Location = New System.Drawing.Point(668, 1058)
        Me.TextBox25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox25)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Location = New System.Drawing.Point(833, 1058)
        Me.TextBox24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox24)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Location = New System.Drawing.Point(8, 1088)
        Me.TextBox23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox23)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Location = New System.Drawing.Point(173, 1088)
        Me.PictureBox9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox9)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Location = New System.Drawing.Point(338, 1088)
        Me.PictureBox10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox10)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Location = New System.Drawing.Point(503, 1088)
        Me.TextBox26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox26)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Label17"
        Me.Label17.Location = New System.Drawing.Point(668, 1088)
        Me.Label17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label17)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Location = New System.Drawing.Point(833, 1088)
        Me.ComboBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox2)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Label18"
        Me.Label18.Location = New System.Drawing.Point(8, 1118)
        Me.Label18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label18)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Location = New System.Drawing.Point(173, 1118)
        Me.TextBox14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox14)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Label19"
        Me.Label19.Location = New System.Drawing.Point(338, 1118)
        Me.Label19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label19)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Location = New System.Drawing.Point(503, 1118)
        Me.TextBox15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox15)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Location = New System.Drawing.Point(668, 1118)
        Me.PictureBox8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox8)
        Me.DateTimePicker5.Name = "DateTimePicker5"
        Me.DateTimePicker5.Location = New System.Drawing.Point(833, 1118)
        Me.DateTimePicker5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker5)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Location = New System.Drawing.Point(8, 1148)
        Me.PictureBox12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox12)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Location = New System.Drawing.Point(173, 1148)
        Me.Panel8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel8)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Location = New System.Drawing.Point(338, 1148)
        Me.NumericUpDown1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Location = New System.Drawing.Point(503, 1148)
        Me.ComboBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox5)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.Location = New System.Drawing.Point(668, 1148)
        Me.DataGridView5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView5)
        Me.DataGridViewTextBoxColumn8.HeaderText = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn12.HeaderText = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn13.HeaderText = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn14.HeaderText = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.Column15.HeaderText = "Column15"
        Me.Column15.Name = "Column15"
        Me.Button23.Name = "Button23"
        Me.Button23.Text = "Button23"
        Me.Button23.Location = New System.Drawing.Point(833, 1148)
        Me.Button23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button23)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Text = "CheckBox4"
        Me.CheckBox4.Location = New System.Drawing.Point(8, 1178)
        Me.CheckBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox4)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Location = New System.Drawing.Point(173, 1178)
        Me.DateTimePicker4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker4)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Location = New System.Drawing.Point(338, 1178)
        Me.TextBox40.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox40)
        Me.Button24.Name = "Button24"
        Me.Button24.Text = "Button24"
        Me.Button24.Location = New System.Drawing.Point(503, 1178)
        Me.Button24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button24)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.Location = New System.Drawing.Point(668, 1178)
        Me.DataGridView4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView4)
        Me.Column13.HeaderText = "Column13"
        Me.Column13.Name = "Column13"
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column10.HeaderText = "Column10"
        Me.Column10.Name = "Column10"
        Me.Column11.HeaderText = "Column11"
        Me.Column11.Name = "Column11"
        Me.Column12.HeaderText = "Column12"
        Me.Column12.Name = "Column12"
        Me.Button9.Name = "Button9"
        Me.Button9.Text = "Button9"
        Me.Button9.Location = New System.Drawing.Point(833, 1178)
        Me.Button9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button9)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Text = "CheckBox11"
        Me.CheckBox11.Location = New System.Drawing.Point(8, 1208)
        Me.CheckBox11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox11)
        Me.Button25.Name = "Button25"
        Me.Button25.Text = "Button25"
        Me.Button25.Location = New System.Drawing.Point(173, 1208)
        Me.Button25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button25)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Button2"
        Me.Button2.Location = New System.Drawing.Point(338, 1208)
        Me.Button2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button2)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Label1"
        Me.Label1.Location = New System.Drawing.Point(503, 1208)
        Me.Label1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label1)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Location = New System.Drawing.Point(668, 1208)
        Me.TextBox35.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Text = "GroupBox1"
        Me.GroupBox1.Location = New System.Drawing.Point(833, 1208)
        Me.GroupBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.GroupBox1)
        Me.Button12.Name = "Button12"
        Me.Button12.Text = "Button12"
        Me.Button12.Location = New System.Drawing.Point(8, 1238)
        Me.Button12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button12)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Location = New System.Drawing.Point(173, 1238)
        Me.ComboBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox4)
        Me.DateTimePicker6.Name = "DateTimePicker6"
        Me.DateTimePicker6.Location = New System.Drawing.Point(338, 1238)
        Me.DateTimePicker6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker6)
        Me.Button10.Name = "Button10"
        Me.Button10.Text = "Button10"
        Me.Button10.Location = New System.Drawing.Point(503, 1238)
        Me.Button10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button10)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Location = New System.Drawing.Point(668, 1238)
        Me.ComboBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox3)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Location = New System.Drawing.Point(833, 1238)
        Me.ComboBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox1)
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "Button4"
        Me.Button4.Location = New System.Drawing.Point(8, 1268)
        Me.Button4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button4)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.Location = New System.Drawing.Point(173, 1268)
        Me.DataGridView2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView2)
        Me.DataGridViewTextBoxColumn1.HeaderText = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn2.HeaderText = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn3.HeaderText = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn4.HeaderText = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn5.HeaderText = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "GroupBox2"
        Me.GroupBox2.Location = New System.Drawing.Point(338, 1268)
        Me.GroupBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.GroupBox2)
        Me.Button11.Name = "Button11"
        Me.Button11.Text = "Button11"
        Me.Button11.Location = New System.Drawing.Point(503, 1268)
        Me.Button11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button11)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.Location = New System.Drawing.Point(668, 1268)
        Me.CheckBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Location = New System.Drawing.Point(833, 1268)
        Me.DataGridView1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView1)
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Location = New System.Drawing.Point(8, 1298)
        Me.DateTimePicker2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Location = New System.Drawing.Point(173, 1298)
        Me.DateTimePicker3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker3)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Label11"
        Me.Label11.Location = New System.Drawing.Point(338, 1298)
        Me.Label11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label11)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Label8"
        Me.Label8.Location = New System.Drawing.Point(503, 1298)
        Me.Label8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label8)
        Me.Button1s.Name = "Button1s"
        Me.Button1s.Text = "Button1s"
        Me.Button1s.Location = New System.Drawing.Point(668, 1298)
        Me.Button1s.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button1s)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Label7"
        Me.Label7.Location = New System.Drawing.Point(833, 1298)
        Me.Label7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label7)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Location = New System.Drawing.Point(8, 1328)
        Me.Panel14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel14)
        Me.Button33.Name = "Button33"
        Me.Button33.Text = "Button33"
        Me.Button33.Location = New System.Drawing.Point(173, 1328)
        Me.Button33.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button33)
        Me.NumericUpDown13.Name = "NumericUpDown13"
        Me.NumericUpDown13.Location = New System.Drawing.Point(338, 1328)
        Me.NumericUpDown13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown13)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Location = New System.Drawing.Point(503, 1328)
        Me.ProgressBar1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Label69.Name = "Label69"
        Me.Label69.Text = "Label69"
        Me.Label69.Location = New System.Drawing.Point(668, 1328)
        Me.Label69.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label69)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Location = New System.Drawing.Point(833, 1328)
        Me.Panel15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel15)
        Me.Label71.Name = "Label71"
        Me.Label71.Text = "Label71"
        Me.Label71.Location = New System.Drawing.Point(8, 1358)
        Me.Label71.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label71)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Name = "Completa_Bollettini"
        Me.Text = "Completa Bollettini"
        Me.ResumeLayout(False)
    End Sub

End Class
