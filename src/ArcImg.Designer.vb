<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ArcImg
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArcImg))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ImgDelegaRitiroMerce = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TimbroPagato = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TimbroOmaggio = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBoxA40 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxA41 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxA42 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxA43 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxA44 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxA45 = New System.Windows.Forms.PictureBox()
        Me.PictureBoxECONO = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBoxECOSI = New System.Windows.Forms.PictureBox()
        Me.PictureBoxSOSTPEC = New System.Windows.Forms.PictureBox()
        Me.PictureBoxEcoSem = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDUNO = New System.Windows.Forms.PictureBox()
        Me.PictureBoxSOSTPEChold = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgDelegaRitiroMerce, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimbroPagato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimbroOmaggio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxA40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxA41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxA42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxA43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxA44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxA45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxECONO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxECOSI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxSOSTPEC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxEcoSem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDUNO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxSOSTPEChold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(124, 186)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 17)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "Uso Pat."
        Me.Label8.Visible = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(196, 186)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(20, 16)
        Me.PictureBox7.TabIndex = 43
        Me.PictureBox7.TabStop = False
        Me.PictureBox7.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 228)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 17)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Img Conform"
        Me.Label7.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(112, 228)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(20, 16)
        Me.PictureBox6.TabIndex = 41
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Visible = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(93, 186)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(20, 16)
        Me.PictureBox5.TabIndex = 40
        Me.PictureBox5.TabStop = False
        Me.PictureBox5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 186)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 17)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Img Visita"
        Me.Label6.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(107, 148)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(20, 16)
        Me.PictureBox4.TabIndex = 38
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 148)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 17)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Img Privacy"
        Me.Label5.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(135, 111)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(27, 16)
        Me.PictureBox3.TabIndex = 36
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 111)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 17)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Img Ordinazione"
        Me.Label4.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(128, 69)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(21, 16)
        Me.PictureBox2.TabIndex = 34
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 69)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 17)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Img Preventivo"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 23)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 17)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Img Fattura"
        Me.Label2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(104, 23)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(140, 265)
        Me.PictureBox9.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(21, 16)
        Me.PictureBox9.TabIndex = 50
        Me.PictureBox9.TabStop = False
        Me.PictureBox9.Visible = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(101, 265)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(21, 16)
        Me.PictureBox8.TabIndex = 49
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 265)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 17)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Img Sfondo"
        Me.Label1.Visible = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(116, 295)
        Me.PictureBox10.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(21, 16)
        Me.PictureBox10.TabIndex = 53
        Me.PictureBox10.TabStop = False
        Me.PictureBox10.Visible = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Image = CType(resources.GetObject("PictureBox11.Image"), System.Drawing.Image)
        Me.PictureBox11.Location = New System.Drawing.Point(77, 295)
        Me.PictureBox11.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(21, 16)
        Me.PictureBox11.TabIndex = 52
        Me.PictureBox11.TabStop = False
        Me.PictureBox11.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 295)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 17)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "Allarme"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 334)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 17)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "Delega ritiro merce"
        Me.Label10.Visible = False
        '
        'ImgDelegaRitiroMerce
        '
        Me.ImgDelegaRitiroMerce.Image = CType(resources.GetObject("ImgDelegaRitiroMerce.Image"), System.Drawing.Image)
        Me.ImgDelegaRitiroMerce.Location = New System.Drawing.Point(151, 334)
        Me.ImgDelegaRitiroMerce.Margin = New System.Windows.Forms.Padding(4)
        Me.ImgDelegaRitiroMerce.Name = "ImgDelegaRitiroMerce"
        Me.ImgDelegaRitiroMerce.Size = New System.Drawing.Size(19, 16)
        Me.ImgDelegaRitiroMerce.TabIndex = 54
        Me.ImgDelegaRitiroMerce.TabStop = False
        Me.ImgDelegaRitiroMerce.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 369)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 17)
        Me.Label11.TabIndex = 57
        Me.Label11.Text = "Bollettino Intero"
        Me.Label11.Visible = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Image = CType(resources.GetObject("PictureBox12.Image"), System.Drawing.Image)
        Me.PictureBox12.Location = New System.Drawing.Point(131, 369)
        Me.PictureBox12.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox12.TabIndex = 56
        Me.PictureBox12.TabStop = False
        Me.PictureBox12.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(395, 23)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 17)
        Me.Label12.TabIndex = 59
        Me.Label12.Text = "Timbro Pagato"
        Me.Label12.Visible = False
        '
        'TimbroPagato
        '
        Me.TimbroPagato.Image = CType(resources.GetObject("TimbroPagato.Image"), System.Drawing.Image)
        Me.TimbroPagato.Location = New System.Drawing.Point(504, 23)
        Me.TimbroPagato.Margin = New System.Windows.Forms.Padding(4)
        Me.TimbroPagato.Name = "TimbroPagato"
        Me.TimbroPagato.Size = New System.Drawing.Size(19, 16)
        Me.TimbroPagato.TabIndex = 58
        Me.TimbroPagato.TabStop = False
        Me.TimbroPagato.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(384, 47)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 17)
        Me.Label13.TabIndex = 61
        Me.Label13.Text = "Timbro Omaggio"
        Me.Label13.Visible = False
        '
        'TimbroOmaggio
        '
        Me.TimbroOmaggio.Image = CType(resources.GetObject("TimbroOmaggio.Image"), System.Drawing.Image)
        Me.TimbroOmaggio.Location = New System.Drawing.Point(504, 47)
        Me.TimbroOmaggio.Margin = New System.Windows.Forms.Padding(4)
        Me.TimbroOmaggio.Name = "TimbroOmaggio"
        Me.TimbroOmaggio.Size = New System.Drawing.Size(19, 16)
        Me.TimbroOmaggio.TabIndex = 60
        Me.TimbroOmaggio.TabStop = False
        Me.TimbroOmaggio.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(384, 299)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(129, 17)
        Me.Label14.TabIndex = 63
        Me.Label14.Text = "Mandato agricoltori"
        Me.Label14.Visible = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Image = CType(resources.GetObject("PictureBox13.Image"), System.Drawing.Image)
        Me.PictureBox13.Location = New System.Drawing.Point(533, 299)
        Me.PictureBox13.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox13.TabIndex = 62
        Me.PictureBox13.TabStop = False
        Me.PictureBox13.Visible = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Image = CType(resources.GetObject("PictureBox14.Image"), System.Drawing.Image)
        Me.PictureBox14.Location = New System.Drawing.Point(560, 300)
        Me.PictureBox14.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox14.TabIndex = 64
        Me.PictureBox14.TabStop = False
        Me.PictureBox14.Visible = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(456, 423)
        Me.PictureBox15.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox15.TabIndex = 65
        Me.PictureBox15.TabStop = False
        Me.PictureBox15.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(384, 423)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 17)
        Me.Label15.TabIndex = 66
        Me.Label15.Text = "Recesso"
        Me.Label15.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(384, 451)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 17)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = "Revoca"
        Me.Label16.Visible = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(456, 452)
        Me.PictureBox16.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox16.TabIndex = 68
        Me.PictureBox16.TabStop = False
        Me.PictureBox16.Visible = False
        '
        'PictureBox17
        '
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(533, 330)
        Me.PictureBox17.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox17.TabIndex = 69
        Me.PictureBox17.TabStop = False
        Me.PictureBox17.Visible = False
        '
        'PictureBox18
        '
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(560, 330)
        Me.PictureBox18.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox18.TabIndex = 70
        Me.PictureBox18.TabStop = False
        Me.PictureBox18.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(384, 329)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(114, 17)
        Me.Label17.TabIndex = 71
        Me.Label17.Text = "Mandato canapa"
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(384, 265)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 17)
        Me.Label18.TabIndex = 72
        Me.Label18.Text = "Mandato cia"
        Me.Label18.Visible = False
        '
        'PictureBox19
        '
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(506, 265)
        Me.PictureBox19.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox19.TabIndex = 73
        Me.PictureBox19.TabStop = False
        Me.PictureBox19.Visible = False
        '
        'PictureBox20
        '
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.Location = New System.Drawing.Point(533, 265)
        Me.PictureBox20.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox20.TabIndex = 74
        Me.PictureBox20.TabStop = False
        Me.PictureBox20.Visible = False
        '
        'PictureBox21
        '
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.Location = New System.Drawing.Point(560, 265)
        Me.PictureBox21.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox21.TabIndex = 75
        Me.PictureBox21.TabStop = False
        Me.PictureBox21.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(335, 89)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(163, 17)
        Me.Label19.TabIndex = 77
        Me.Label19.Text = "Lettera Recupero Crediti"
        Me.Label19.Visible = False
        '
        'PictureBox22
        '
        Me.PictureBox22.Image = CType(resources.GetObject("PictureBox22.Image"), System.Drawing.Image)
        Me.PictureBox22.Location = New System.Drawing.Point(504, 90)
        Me.PictureBox22.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox22.TabIndex = 76
        Me.PictureBox22.TabStop = False
        Me.PictureBox22.Visible = False
        '
        'PictureBox23
        '
        Me.PictureBox23.Image = CType(resources.GetObject("PictureBox23.Image"), System.Drawing.Image)
        Me.PictureBox23.Location = New System.Drawing.Point(533, 90)
        Me.PictureBox23.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox23.TabIndex = 78
        Me.PictureBox23.TabStop = False
        Me.PictureBox23.Visible = False
        '
        'PictureBox24
        '
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(483, 452)
        Me.PictureBox24.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(19, 16)
        Me.PictureBox24.TabIndex = 79
        Me.PictureBox24.TabStop = False
        Me.PictureBox24.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(382, 368)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(156, 17)
        Me.Label20.TabIndex = 80
        Me.Label20.Text = "Mandato confagricoltori"
        Me.Label20.Visible = False
        '
        'PictureBoxA40
        '
        Me.PictureBoxA40.Image = CType(resources.GetObject("PictureBoxA40.Image"), System.Drawing.Image)
        Me.PictureBoxA40.Location = New System.Drawing.Point(546, 370)
        Me.PictureBoxA40.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxA40.Name = "PictureBoxA40"
        Me.PictureBoxA40.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxA40.TabIndex = 81
        Me.PictureBoxA40.TabStop = False
        Me.PictureBoxA40.Visible = False
        '
        'PictureBoxA41
        '
        Me.PictureBoxA41.Image = CType(resources.GetObject("PictureBoxA41.Image"), System.Drawing.Image)
        Me.PictureBoxA41.Location = New System.Drawing.Point(573, 370)
        Me.PictureBoxA41.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxA41.Name = "PictureBoxA41"
        Me.PictureBoxA41.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxA41.TabIndex = 82
        Me.PictureBoxA41.TabStop = False
        Me.PictureBoxA41.Visible = False
        '
        'PictureBoxA42
        '
        Me.PictureBoxA42.Image = CType(resources.GetObject("PictureBoxA42.Image"), System.Drawing.Image)
        Me.PictureBoxA42.Location = New System.Drawing.Point(600, 370)
        Me.PictureBoxA42.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxA42.Name = "PictureBoxA42"
        Me.PictureBoxA42.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxA42.TabIndex = 83
        Me.PictureBoxA42.TabStop = False
        Me.PictureBoxA42.Visible = False
        '
        'PictureBoxA43
        '
        Me.PictureBoxA43.Image = CType(resources.GetObject("PictureBoxA43.Image"), System.Drawing.Image)
        Me.PictureBoxA43.Location = New System.Drawing.Point(627, 370)
        Me.PictureBoxA43.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxA43.Name = "PictureBoxA43"
        Me.PictureBoxA43.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxA43.TabIndex = 84
        Me.PictureBoxA43.TabStop = False
        Me.PictureBoxA43.Visible = False
        '
        'PictureBoxA44
        '
        Me.PictureBoxA44.Image = CType(resources.GetObject("PictureBoxA44.Image"), System.Drawing.Image)
        Me.PictureBoxA44.Location = New System.Drawing.Point(654, 370)
        Me.PictureBoxA44.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxA44.Name = "PictureBoxA44"
        Me.PictureBoxA44.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxA44.TabIndex = 85
        Me.PictureBoxA44.TabStop = False
        Me.PictureBoxA44.Visible = False
        '
        'PictureBoxA45
        '
        Me.PictureBoxA45.Image = CType(resources.GetObject("PictureBoxA45.Image"), System.Drawing.Image)
        Me.PictureBoxA45.Location = New System.Drawing.Point(681, 370)
        Me.PictureBoxA45.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxA45.Name = "PictureBoxA45"
        Me.PictureBoxA45.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxA45.TabIndex = 86
        Me.PictureBoxA45.TabStop = False
        Me.PictureBoxA45.Visible = False
        '
        'PictureBoxECONO
        '
        Me.PictureBoxECONO.Image = CType(resources.GetObject("PictureBoxECONO.Image"), System.Drawing.Image)
        Me.PictureBoxECONO.Location = New System.Drawing.Point(531, 135)
        Me.PictureBoxECONO.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxECONO.Name = "PictureBoxECONO"
        Me.PictureBoxECONO.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxECONO.TabIndex = 89
        Me.PictureBoxECONO.TabStop = False
        Me.PictureBoxECONO.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(418, 134)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(76, 17)
        Me.Label21.TabIndex = 88
        Me.Label21.Text = "Ecoschemi"
        Me.Label21.Visible = False
        '
        'PictureBoxECOSI
        '
        Me.PictureBoxECOSI.Image = CType(resources.GetObject("PictureBoxECOSI.Image"), System.Drawing.Image)
        Me.PictureBoxECOSI.Location = New System.Drawing.Point(502, 135)
        Me.PictureBoxECOSI.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxECOSI.Name = "PictureBoxECOSI"
        Me.PictureBoxECOSI.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxECOSI.TabIndex = 87
        Me.PictureBoxECOSI.TabStop = False
        Me.PictureBoxECOSI.Visible = False
        '
        'PictureBoxSOSTPEC
        '
        Me.PictureBoxSOSTPEC.Image = CType(resources.GetObject("PictureBoxSOSTPEC.Image"), System.Drawing.Image)
        Me.PictureBoxSOSTPEC.Location = New System.Drawing.Point(560, 135)
        Me.PictureBoxSOSTPEC.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxSOSTPEC.Name = "PictureBoxSOSTPEC"
        Me.PictureBoxSOSTPEC.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxSOSTPEC.TabIndex = 90
        Me.PictureBoxSOSTPEC.TabStop = False
        Me.PictureBoxSOSTPEC.Visible = False
        '
        'PictureBoxEcoSem
        '
        Me.PictureBoxEcoSem.Image = CType(resources.GetObject("PictureBoxEcoSem.Image"), System.Drawing.Image)
        Me.PictureBoxEcoSem.Location = New System.Drawing.Point(587, 134)
        Me.PictureBoxEcoSem.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxEcoSem.Name = "PictureBoxEcoSem"
        Me.PictureBoxEcoSem.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxEcoSem.TabIndex = 91
        Me.PictureBoxEcoSem.TabStop = False
        Me.PictureBoxEcoSem.Visible = False
        '
        'PictureBoxDUNO
        '
        Me.PictureBoxDUNO.Image = CType(resources.GetObject("PictureBoxDUNO.Image"), System.Drawing.Image)
        Me.PictureBoxDUNO.Location = New System.Drawing.Point(614, 135)
        Me.PictureBoxDUNO.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxDUNO.Name = "PictureBoxDUNO"
        Me.PictureBoxDUNO.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxDUNO.TabIndex = 92
        Me.PictureBoxDUNO.TabStop = False
        Me.PictureBoxDUNO.Visible = False
        '
        'PictureBoxSOSTPEChold
        '
        Me.PictureBoxSOSTPEChold.Image = CType(resources.GetObject("PictureBoxSOSTPEChold.Image"), System.Drawing.Image)
        Me.PictureBoxSOSTPEChold.Location = New System.Drawing.Point(560, 159)
        Me.PictureBoxSOSTPEChold.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxSOSTPEChold.Name = "PictureBoxSOSTPEChold"
        Me.PictureBoxSOSTPEChold.Size = New System.Drawing.Size(19, 16)
        Me.PictureBoxSOSTPEChold.TabIndex = 93
        Me.PictureBoxSOSTPEChold.TabStop = False
        Me.PictureBoxSOSTPEChold.Visible = False
        '
        'ArcImg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 496)
        Me.Controls.Add(Me.PictureBoxSOSTPEChold)
        Me.Controls.Add(Me.PictureBoxDUNO)
        Me.Controls.Add(Me.PictureBoxEcoSem)
        Me.Controls.Add(Me.PictureBoxSOSTPEC)
        Me.Controls.Add(Me.PictureBoxECONO)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.PictureBoxECOSI)
        Me.Controls.Add(Me.PictureBoxA45)
        Me.Controls.Add(Me.PictureBoxA44)
        Me.Controls.Add(Me.PictureBoxA43)
        Me.Controls.Add(Me.PictureBoxA42)
        Me.Controls.Add(Me.PictureBoxA41)
        Me.Controls.Add(Me.PictureBoxA40)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.PictureBox24)
        Me.Controls.Add(Me.PictureBox23)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.PictureBox22)
        Me.Controls.Add(Me.PictureBox21)
        Me.Controls.Add(Me.PictureBox20)
        Me.Controls.Add(Me.PictureBox19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PictureBox18)
        Me.Controls.Add(Me.PictureBox17)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TimbroOmaggio)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TimbroPagato)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ImgDelegaRitiroMerce)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ArcImg"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ArcImg"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgDelegaRitiroMerce, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimbroPagato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimbroOmaggio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxA40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxA41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxA42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxA43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxA44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxA45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxECONO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxECOSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxSOSTPEC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxEcoSem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDUNO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxSOSTPEChold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label8 As Label
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents Label7 As Label
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox9 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents PictureBox11 As PictureBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents ImgDelegaRitiroMerce As PictureBox
    Friend WithEvents Label11 As Label
    Friend WithEvents PictureBox12 As PictureBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TimbroPagato As PictureBox
    Friend WithEvents Label13 As Label
    Friend WithEvents TimbroOmaggio As PictureBox
    Friend WithEvents Label14 As Label
    Friend WithEvents PictureBox13 As PictureBox
    Friend WithEvents PictureBox14 As PictureBox
    Friend WithEvents PictureBox15 As PictureBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents PictureBox16 As PictureBox
    Friend WithEvents PictureBox17 As PictureBox
    Friend WithEvents PictureBox18 As PictureBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents PictureBox19 As PictureBox
    Friend WithEvents PictureBox20 As PictureBox
    Friend WithEvents PictureBox21 As PictureBox
    Friend WithEvents Label19 As Label
    Friend WithEvents PictureBox22 As PictureBox
    Friend WithEvents PictureBox23 As PictureBox
    Friend WithEvents PictureBox24 As PictureBox
    Friend WithEvents Label20 As Label
    Friend WithEvents PictureBoxA40 As PictureBox
    Friend WithEvents PictureBoxA41 As PictureBox
    Friend WithEvents PictureBoxA42 As PictureBox
    Friend WithEvents PictureBoxA43 As PictureBox
    Friend WithEvents PictureBoxA44 As PictureBox
    Friend WithEvents PictureBoxA45 As PictureBox
    Friend WithEvents PictureBoxECONO As PictureBox
    Friend WithEvents Label21 As Label
    Friend WithEvents PictureBoxECOSI As PictureBox
    Friend WithEvents PictureBoxSOSTPEC As PictureBox
    Friend WithEvents PictureBoxEcoSem As PictureBox
    Friend WithEvents PictureBoxDUNO As PictureBox
    Friend WithEvents PictureBoxSOSTPEChold As PictureBox
End Class
