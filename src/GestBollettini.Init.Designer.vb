Partial Class GestBollettini

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Pagam = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.TextBox30 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.ProgressBar4 = New System.Windows.Forms.ProgressBar()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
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
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument()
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
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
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
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.IDBollettino = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.IDServizio = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DateTimePicker10 = New System.Windows.Forms.DateTimePicker()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Location = New System.Drawing.Point(8, 8)
        Me.DateTimePicker2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Label9"
        Me.Label9.Location = New System.Drawing.Point(173, 8)
        Me.Label9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label9)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Location = New System.Drawing.Point(338, 8)
        Me.DateTimePicker1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Button26.Name = "Button26"
        Me.Button26.Text = "Button26"
        Me.Button26.Location = New System.Drawing.Point(503, 8)
        Me.Button26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button26)
        Me.Button2.Name = "Button2"
        Me.Button2.Text = "Button2"
        Me.Button2.Location = New System.Drawing.Point(668, 8)
        Me.Button2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button2)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Location = New System.Drawing.Point(833, 8)
        Me.TextBox17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox17)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Label14"
        Me.Label14.Location = New System.Drawing.Point(8, 38)
        Me.Label14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label14)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Location = New System.Drawing.Point(173, 38)
        Me.TextBox11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox11)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Label13"
        Me.Label13.Location = New System.Drawing.Point(338, 38)
        Me.Label13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label13)
        Me.Button8.Name = "Button8"
        Me.Button8.Text = "Button8"
        Me.Button8.Location = New System.Drawing.Point(503, 38)
        Me.Button8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button8)
        Me.Pagam.Name = "Pagam"
        Me.Pagam.Location = New System.Drawing.Point(668, 38)
        Me.Pagam.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Pagam)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Label15"
        Me.Label15.Location = New System.Drawing.Point(833, 38)
        Me.Label15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label15)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Location = New System.Drawing.Point(8, 68)
        Me.DateTimePicker3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker3)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Text = "CheckBox6"
        Me.CheckBox6.Location = New System.Drawing.Point(173, 68)
        Me.CheckBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox6)
        Me.Button9.Name = "Button9"
        Me.Button9.Text = "Button9"
        Me.Button9.Location = New System.Drawing.Point(338, 68)
        Me.Button9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button9)
        Me.Button10.Name = "Button10"
        Me.Button10.Text = "Button10"
        Me.Button10.Location = New System.Drawing.Point(503, 68)
        Me.Button10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button10)
        Me.Button11.Name = "Button11"
        Me.Button11.Text = "Button11"
        Me.Button11.Location = New System.Drawing.Point(668, 68)
        Me.Button11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button11)
        Me.Button12.Name = "Button12"
        Me.Button12.Text = "Button12"
        Me.Button12.Location = New System.Drawing.Point(833, 68)
        Me.Button12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button12)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Location = New System.Drawing.Point(8, 98)
        Me.Panel3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Location = New System.Drawing.Point(173, 98)
        Me.Panel4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel4)
        Me.Button13.Name = "Button13"
        Me.Button13.Text = "Button13"
        Me.Button13.Location = New System.Drawing.Point(338, 98)
        Me.Button13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button13)
        Me.Button14.Name = "Button14"
        Me.Button14.Text = "Button14"
        Me.Button14.Location = New System.Drawing.Point(503, 98)
        Me.Button14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button14)
        Me.Button15.Name = "Button15"
        Me.Button15.Text = "Button15"
        Me.Button15.Location = New System.Drawing.Point(668, 98)
        Me.Button15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button15)
        Me.Button16.Name = "Button16"
        Me.Button16.Text = "Button16"
        Me.Button16.Location = New System.Drawing.Point(833, 98)
        Me.Button16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button16)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Location = New System.Drawing.Point(8, 128)
        Me.Panel5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel5)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Location = New System.Drawing.Point(173, 128)
        Me.Panel6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel6)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Label17"
        Me.Label17.Location = New System.Drawing.Point(338, 128)
        Me.Label17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label17)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Text = "CheckBox7"
        Me.CheckBox7.Location = New System.Drawing.Point(503, 128)
        Me.CheckBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox7)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Text = "CheckBox8"
        Me.CheckBox8.Location = New System.Drawing.Point(668, 128)
        Me.CheckBox8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox8)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Label16"
        Me.Label16.Location = New System.Drawing.Point(833, 128)
        Me.Label16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label16)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Location = New System.Drawing.Point(8, 158)
        Me.TextBox19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox19)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Label18"
        Me.Label18.Location = New System.Drawing.Point(173, 158)
        Me.Label18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label18)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Text = "CheckBox9"
        Me.CheckBox9.Location = New System.Drawing.Point(338, 158)
        Me.CheckBox9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox9)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Text = "CheckBox10"
        Me.CheckBox10.Location = New System.Drawing.Point(503, 158)
        Me.CheckBox10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox10)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Location = New System.Drawing.Point(668, 158)
        Me.PictureBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox6)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Location = New System.Drawing.Point(833, 158)
        Me.Panel7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel7)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 188)
        Me.ProgressBar1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Label19"
        Me.Label19.Location = New System.Drawing.Point(173, 188)
        Me.Label19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label19)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Location = New System.Drawing.Point(338, 188)
        Me.TextBox12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox12)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Label20"
        Me.Label20.Location = New System.Drawing.Point(503, 188)
        Me.Label20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label20)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Label21"
        Me.Label21.Location = New System.Drawing.Point(668, 188)
        Me.Label21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label21)
        Me.Button18.Name = "Button18"
        Me.Button18.Text = "Button18"
        Me.Button18.Location = New System.Drawing.Point(833, 188)
        Me.Button18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button18)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Label22"
        Me.Label22.Location = New System.Drawing.Point(8, 218)
        Me.Label22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label22)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Location = New System.Drawing.Point(173, 218)
        Me.TextBox18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox18)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Text = "CheckBox11"
        Me.CheckBox11.Location = New System.Drawing.Point(338, 218)
        Me.CheckBox11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox11)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Location = New System.Drawing.Point(503, 218)
        Me.ComboBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox3)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Text = "RadioButton4"
        Me.RadioButton4.Location = New System.Drawing.Point(668, 218)
        Me.RadioButton4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton4)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Label23"
        Me.Label23.Location = New System.Drawing.Point(833, 218)
        Me.Label23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label23)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Text = "CheckBox12"
        Me.CheckBox12.Location = New System.Drawing.Point(8, 248)
        Me.CheckBox12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox12)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Text = "CheckBox13"
        Me.CheckBox13.Location = New System.Drawing.Point(173, 248)
        Me.CheckBox13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox13)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Text = "CheckBox14"
        Me.CheckBox14.Location = New System.Drawing.Point(338, 248)
        Me.CheckBox14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox14)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Location = New System.Drawing.Point(503, 248)
        Me.TextBox20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox20)
        Me.DataGridViewTextBoxColumn1.HeaderText = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn3.HeaderText = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn4.HeaderText = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.Button28.Name = "Button28"
        Me.Button28.Text = "Button28"
        Me.Button28.Location = New System.Drawing.Point(668, 248)
        Me.Button28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button28)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Text = "RadioButton17"
        Me.RadioButton17.Location = New System.Drawing.Point(833, 248)
        Me.RadioButton17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton17)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Text = "RadioButton16"
        Me.RadioButton16.Location = New System.Drawing.Point(8, 278)
        Me.RadioButton16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Location = New System.Drawing.Point(173, 278)
        Me.TabControl1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TabControl1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "TabPage1"
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "TabPage2"
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Text = "CheckBox27"
        Me.CheckBox27.Location = New System.Drawing.Point(338, 278)
        Me.CheckBox27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox27)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Label32"
        Me.Label32.Location = New System.Drawing.Point(503, 278)
        Me.Label32.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label32)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Location = New System.Drawing.Point(668, 278)
        Me.ComboBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox4)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Location = New System.Drawing.Point(833, 278)
        Me.ComboBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox5)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Label33"
        Me.Label33.Location = New System.Drawing.Point(8, 308)
        Me.Label33.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label33)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Location = New System.Drawing.Point(173, 308)
        Me.Panel14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel14)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Location = New System.Drawing.Point(338, 308)
        Me.TextBox30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox30)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Label34"
        Me.Label34.Location = New System.Drawing.Point(503, 308)
        Me.Label34.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label34)
        Me.Button29.Name = "Button29"
        Me.Button29.Text = "Button29"
        Me.Button29.Location = New System.Drawing.Point(668, 308)
        Me.Button29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button29)
        Me.Button30.Name = "Button30"
        Me.Button30.Text = "Button30"
        Me.Button30.Location = New System.Drawing.Point(833, 308)
        Me.Button30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button30)
        Me.ProgressBar4.Name = "ProgressBar4"
        Me.ProgressBar4.Location = New System.Drawing.Point(8, 338)
        Me.ProgressBar4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar4)
        Me.Button31.Name = "Button31"
        Me.Button31.Text = "Button31"
        Me.Button31.Location = New System.Drawing.Point(173, 338)
        Me.Button31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button31)
        Me.Button32.Name = "Button32"
        Me.Button32.Text = "Button32"
        Me.Button32.Location = New System.Drawing.Point(338, 338)
        Me.Button32.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button32)
        Me.DataGridViewTextBoxColumn16.HeaderText = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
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
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column10.HeaderText = "Column10"
        Me.Column10.Name = "Column10"
        Me.Column11.HeaderText = "Column11"
        Me.Column11.Name = "Column11"
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "TabPage3"
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.Button33.Name = "Button33"
        Me.Button33.Text = "Button33"
        Me.Button33.Location = New System.Drawing.Point(503, 338)
        Me.Button33.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button33)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Location = New System.Drawing.Point(668, 338)
        Me.TextBox31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox31)
        Me.Button34.Name = "Button34"
        Me.Button34.Text = "Button34"
        Me.Button34.Location = New System.Drawing.Point(833, 338)
        Me.Button34.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button34)
        Me.DataGridViewTextBoxColumn5.HeaderText = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn6.HeaderText = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Location = New System.Drawing.Point(8, 368)
        Me.Panel8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel8)
        Me.Button19.Name = "Button19"
        Me.Button19.Text = "Button19"
        Me.Button19.Location = New System.Drawing.Point(173, 368)
        Me.Button19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button19)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Text = "CheckBox15"
        Me.CheckBox15.Location = New System.Drawing.Point(338, 368)
        Me.CheckBox15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox15)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Location = New System.Drawing.Point(503, 368)
        Me.TextBox23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox23)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Text = "CheckBox16"
        Me.CheckBox16.Location = New System.Drawing.Point(668, 368)
        Me.CheckBox16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox16)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Location = New System.Drawing.Point(833, 368)
        Me.TextBox24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox24)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Label24"
        Me.Label24.Location = New System.Drawing.Point(8, 398)
        Me.Label24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label24)
        Me.Button17.Name = "Button17"
        Me.Button17.Text = "Button17"
        Me.Button17.Location = New System.Drawing.Point(173, 398)
        Me.Button17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button17)
        Me.Button36.Name = "Button36"
        Me.Button36.Text = "Button36"
        Me.Button36.Location = New System.Drawing.Point(338, 398)
        Me.Button36.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button36)
        Me.Button20.Name = "Button20"
        Me.Button20.Text = "Button20"
        Me.Button20.Location = New System.Drawing.Point(503, 398)
        Me.Button20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button20)
        Me.Button21.Name = "Button21"
        Me.Button21.Text = "Button21"
        Me.Button21.Location = New System.Drawing.Point(668, 398)
        Me.Button21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button21)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Text = "CheckBox17"
        Me.CheckBox17.Location = New System.Drawing.Point(833, 398)
        Me.CheckBox17.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox17)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Text = "CheckBox19"
        Me.CheckBox19.Location = New System.Drawing.Point(8, 428)
        Me.CheckBox19.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox19)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Text = "CheckBox18"
        Me.CheckBox18.Location = New System.Drawing.Point(173, 428)
        Me.CheckBox18.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox18)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Label25"
        Me.Label25.Location = New System.Drawing.Point(338, 428)
        Me.Label25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label25)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Location = New System.Drawing.Point(503, 428)
        Me.TextBox25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox25)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Location = New System.Drawing.Point(668, 428)
        Me.PictureBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox7)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Location = New System.Drawing.Point(833, 428)
        Me.TextBox26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox26)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Label26"
        Me.Label26.Location = New System.Drawing.Point(8, 458)
        Me.Label26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label26)
        Me.Button23.Name = "Button23"
        Me.Button23.Text = "Button23"
        Me.Button23.Location = New System.Drawing.Point(173, 458)
        Me.Button23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button23)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Location = New System.Drawing.Point(338, 458)
        Me.TextBox27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox27)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "Label27"
        Me.Label27.Location = New System.Drawing.Point(503, 458)
        Me.Label27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label27)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Label28"
        Me.Label28.Location = New System.Drawing.Point(668, 458)
        Me.Label28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label28)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Text = "CheckBox20"
        Me.CheckBox20.Location = New System.Drawing.Point(833, 458)
        Me.CheckBox20.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox20)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Text = "CheckBox21"
        Me.CheckBox21.Location = New System.Drawing.Point(8, 488)
        Me.CheckBox21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox21)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Text = "CheckBox22"
        Me.CheckBox22.Location = New System.Drawing.Point(173, 488)
        Me.CheckBox22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox22)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Text = "CheckBox23"
        Me.CheckBox23.Location = New System.Drawing.Point(338, 488)
        Me.CheckBox23.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox23)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Location = New System.Drawing.Point(503, 488)
        Me.ProgressBar2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar2)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Location = New System.Drawing.Point(668, 488)
        Me.TextBox28.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox28)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Label29"
        Me.Label29.Location = New System.Drawing.Point(833, 488)
        Me.Label29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label29)
        Me.Button24.Name = "Button24"
        Me.Button24.Text = "Button24"
        Me.Button24.Location = New System.Drawing.Point(8, 518)
        Me.Button24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button24)
        Me.Button25.Name = "Button25"
        Me.Button25.Text = "Button25"
        Me.Button25.Location = New System.Drawing.Point(173, 518)
        Me.Button25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button25)
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Location = New System.Drawing.Point(338, 518)
        Me.ProgressBar3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ProgressBar3)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Text = "CheckBox24"
        Me.CheckBox24.Location = New System.Drawing.Point(503, 518)
        Me.CheckBox24.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox24)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Location = New System.Drawing.Point(668, 518)
        Me.Panel9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel9)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Location = New System.Drawing.Point(833, 518)
        Me.NumericUpDown2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Text = "CheckBox25"
        Me.CheckBox25.Location = New System.Drawing.Point(8, 548)
        Me.CheckBox25.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox25)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Location = New System.Drawing.Point(173, 548)
        Me.NumericUpDown3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown3)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Text = "CheckBox26"
        Me.CheckBox26.Location = New System.Drawing.Point(338, 548)
        Me.CheckBox26.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox26)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Label30"
        Me.Label30.Location = New System.Drawing.Point(503, 548)
        Me.Label30.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label30)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Location = New System.Drawing.Point(668, 548)
        Me.Panel10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel10)
        Me.Button27.Name = "Button27"
        Me.Button27.Text = "Button27"
        Me.Button27.Location = New System.Drawing.Point(833, 548)
        Me.Button27.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button27)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Location = New System.Drawing.Point(8, 578)
        Me.PictureBox9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox9)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Text = "RadioButton8"
        Me.RadioButton8.Location = New System.Drawing.Point(173, 578)
        Me.RadioButton8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton8)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Location = New System.Drawing.Point(338, 578)
        Me.PictureBox10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox10)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Text = "RadioButton7"
        Me.RadioButton7.Location = New System.Drawing.Point(503, 578)
        Me.RadioButton7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton7)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Location = New System.Drawing.Point(668, 578)
        Me.PictureBox11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox11)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Text = "RadioButton9"
        Me.RadioButton9.Location = New System.Drawing.Point(833, 578)
        Me.RadioButton9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton9)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Location = New System.Drawing.Point(8, 608)
        Me.PictureBox12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox12)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Text = "RadioButton10"
        Me.RadioButton10.Location = New System.Drawing.Point(173, 608)
        Me.RadioButton10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton10)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Location = New System.Drawing.Point(338, 608)
        Me.PictureBox13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox13)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Text = "RadioButton11"
        Me.RadioButton11.Location = New System.Drawing.Point(503, 608)
        Me.RadioButton11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton11)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Location = New System.Drawing.Point(668, 608)
        Me.PictureBox14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox14)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Text = "RadioButton12"
        Me.RadioButton12.Location = New System.Drawing.Point(833, 608)
        Me.RadioButton12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton12)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Label31"
        Me.Label31.Location = New System.Drawing.Point(8, 638)
        Me.Label31.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label31)
        Me.DateTimePicker4.Name = "DateTimePicker4"
        Me.DateTimePicker4.Location = New System.Drawing.Point(173, 638)
        Me.DateTimePicker4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker4)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Text = "RadioButton13"
        Me.RadioButton13.Location = New System.Drawing.Point(338, 638)
        Me.RadioButton13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton13)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Text = "RadioButton14"
        Me.RadioButton14.Location = New System.Drawing.Point(503, 638)
        Me.RadioButton14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton14)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Location = New System.Drawing.Point(668, 638)
        Me.Panel11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel11)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Location = New System.Drawing.Point(833, 638)
        Me.TextBox29.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox29)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Text = "RadioButton15"
        Me.RadioButton15.Location = New System.Drawing.Point(8, 668)
        Me.RadioButton15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton15)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Location = New System.Drawing.Point(173, 668)
        Me.Panel12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel12)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Location = New System.Drawing.Point(338, 668)
        Me.Panel13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel13)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.Location = New System.Drawing.Point(503, 668)
        Me.DataGridView6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Location = New System.Drawing.Point(668, 668)
        Me.PictureBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox1)
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "Button4"
        Me.Button4.Location = New System.Drawing.Point(833, 668)
        Me.Button4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.Location = New System.Drawing.Point(8, 698)
        Me.RadioButton1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton1)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(173, 698)
        Me.TextBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox1)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Text = "RadioButton2"
        Me.RadioButton2.Location = New System.Drawing.Point(338, 698)
        Me.RadioButton2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton2)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Location = New System.Drawing.Point(503, 698)
        Me.TextBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox2)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Text = "RadioButton3"
        Me.RadioButton3.Location = New System.Drawing.Point(668, 698)
        Me.RadioButton3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton3)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Location = New System.Drawing.Point(833, 698)
        Me.TextBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox3)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.Location = New System.Drawing.Point(8, 728)
        Me.CheckBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox1)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Location = New System.Drawing.Point(173, 728)
        Me.NumericUpDown1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Location = New System.Drawing.Point(338, 728)
        Me.TextBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox4)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.Location = New System.Drawing.Point(503, 728)
        Me.CheckBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox2)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Text = "CheckBox3"
        Me.CheckBox3.Location = New System.Drawing.Point(668, 728)
        Me.CheckBox3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.Location = New System.Drawing.Point(833, 728)
        Me.DataGridView1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DataGridView1)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Text = "RadioButton5"
        Me.RadioButton5.Location = New System.Drawing.Point(8, 758)
        Me.RadioButton5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton5)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Text = "RadioButton6"
        Me.RadioButton6.Location = New System.Drawing.Point(173, 758)
        Me.RadioButton6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.RadioButton6)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Location = New System.Drawing.Point(338, 758)
        Me.ComboBox1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox1)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Location = New System.Drawing.Point(503, 758)
        Me.NumericUpDown4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown4)
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Button1"
        Me.Button1.Location = New System.Drawing.Point(668, 758)
        Me.Button1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button1)
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Location = New System.Drawing.Point(833, 758)
        Me.NumericUpDown5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.Button22.Name = "Button22"
        Me.Button22.Text = "Button22"
        Me.Button22.Location = New System.Drawing.Point(8, 788)
        Me.Button22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button22)
        Me.Button3.Name = "Button3"
        Me.Button3.Text = "Button3"
        Me.Button3.Location = New System.Drawing.Point(173, 788)
        Me.Button3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Location = New System.Drawing.Point(338, 788)
        Me.PictureBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox4)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Label1"
        Me.Label1.Location = New System.Drawing.Point(503, 788)
        Me.Label1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label1)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Label2"
        Me.Label2.Location = New System.Drawing.Point(668, 788)
        Me.Label2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label2)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Label3"
        Me.Label3.Location = New System.Drawing.Point(833, 788)
        Me.Label3.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label3)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Label4"
        Me.Label4.Location = New System.Drawing.Point(8, 818)
        Me.Label4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label4)
        Me.Button5.Name = "Button5"
        Me.Button5.Text = "Button5"
        Me.Button5.Location = New System.Drawing.Point(173, 818)
        Me.Button5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button5)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Location = New System.Drawing.Point(338, 818)
        Me.TextBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox5)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Location = New System.Drawing.Point(503, 818)
        Me.TextBox6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox6)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Location = New System.Drawing.Point(668, 818)
        Me.TextBox7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox7)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Location = New System.Drawing.Point(833, 818)
        Me.TextBox8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox8)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Location = New System.Drawing.Point(8, 848)
        Me.Panel1.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Location = New System.Drawing.Point(173, 848)
        Me.Panel2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Panel2)
        Me.IDBollettino.Name = "IDBollettino"
        Me.IDBollettino.Location = New System.Drawing.Point(338, 848)
        Me.IDBollettino.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.IDBollettino)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Location = New System.Drawing.Point(503, 848)
        Me.TextBox9.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox9)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Location = New System.Drawing.Point(668, 848)
        Me.TextBox10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox10)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Location = New System.Drawing.Point(833, 848)
        Me.ComboBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.ComboBox2)
        Me.IDServizio.Name = "IDServizio"
        Me.IDServizio.Location = New System.Drawing.Point(8, 878)
        Me.IDServizio.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.IDServizio)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Location = New System.Drawing.Point(173, 878)
        Me.TextBox13.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox13)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Location = New System.Drawing.Point(338, 878)
        Me.TextBox14.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox14)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Location = New System.Drawing.Point(503, 878)
        Me.TextBox15.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox15)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Location = New System.Drawing.Point(668, 878)
        Me.TextBox16.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox16)
        Me.Button6.Name = "Button6"
        Me.Button6.Text = "Button6"
        Me.Button6.Location = New System.Drawing.Point(833, 878)
        Me.Button6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button6)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Label5"
        Me.Label5.Location = New System.Drawing.Point(8, 908)
        Me.Label5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label5)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Label6"
        Me.Label6.Location = New System.Drawing.Point(173, 908)
        Me.Label6.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label6)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Label7"
        Me.Label7.Location = New System.Drawing.Point(338, 908)
        Me.Label7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label7)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Label8"
        Me.Label8.Location = New System.Drawing.Point(503, 908)
        Me.Label8.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Location = New System.Drawing.Point(668, 908)
        Me.PictureBox2.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.PictureBox2)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Location = New System.Drawing.Point(833, 908)
        Me.TextBox21.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox21)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Location = New System.Drawing.Point(8, 938)
        Me.TextBox22.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.TextBox22)
        Me.Button7.Name = "Button7"
        Me.Button7.Text = "Button7"
        Me.Button7.Location = New System.Drawing.Point(173, 938)
        Me.Button7.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Button7)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Label10"
        Me.Label10.Location = New System.Drawing.Point(338, 938)
        Me.Label10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label10)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Label11"
        Me.Label11.Location = New System.Drawing.Point(503, 938)
        Me.Label11.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label11)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Label12"
        Me.Label12.Location = New System.Drawing.Point(668, 938)
        Me.Label12.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.Label12)
        Me.DateTimePicker10.Name = "DateTimePicker10"
        Me.DateTimePicker10.Location = New System.Drawing.Point(833, 938)
        Me.DateTimePicker10.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.DateTimePicker10)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Text = "CheckBox4"
        Me.CheckBox4.Location = New System.Drawing.Point(8, 968)
        Me.CheckBox4.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox4)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Text = "CheckBox5"
        Me.CheckBox5.Location = New System.Drawing.Point(173, 968)
        Me.CheckBox5.Size = New System.Drawing.Size(160, 24)
        Me.Controls.Add(Me.CheckBox5)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Name = "GestBollettini"
        Me.Text = "Gestione Bollettini"
        Me.ResumeLayout(False)
    End Sub

End Class
