Partial Class Principale
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principale))
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(291, 63)
        Me.Label60.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(16, 17)
        Me.Label60.TabIndex = 43
        Me.Label60.Text = "€"
        '
        'BIOA10
        '
        Me.BIOA10.Location = New System.Drawing.Point(160, 347)
        Me.BIOA10.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA10.Name = "BIOA10"
        Me.BIOA10.ReadOnly = True
        Me.BIOA10.Size = New System.Drawing.Size(87, 22)
        Me.BIOA10.TabIndex = 35
        Me.BIOA10.Text = "..."
        Me.BIOA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIODA10
        '
        Me.BIODA10.Location = New System.Drawing.Point(17, 347)
        Me.BIODA10.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA10.Name = "BIODA10"
        Me.BIODA10.Size = New System.Drawing.Size(87, 22)
        Me.BIODA10.TabIndex = 34
        Me.BIODA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOCosto7
        '
        Me.BIOCosto7.Location = New System.Drawing.Point(316, 251)
        Me.BIOCosto7.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto7.Name = "BIOCosto7"
        Me.BIOCosto7.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto7.TabIndex = 25
        Me.BIOCosto7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOCosto10
        '
        Me.BIOCosto10.Location = New System.Drawing.Point(316, 347)
        Me.BIOCosto10.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto10.Name = "BIOCosto10"
        Me.BIOCosto10.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto10.TabIndex = 36
        Me.BIOCosto10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOCosto9
        '
        Me.BIOCosto9.Location = New System.Drawing.Point(316, 315)
        Me.BIOCosto9.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto9.Name = "BIOCosto9"
        Me.BIOCosto9.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto9.TabIndex = 32
        Me.BIOCosto9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOCosto8
        '
        Me.BIOCosto8.Location = New System.Drawing.Point(316, 283)
        Me.BIOCosto8.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto8.Name = "BIOCosto8"
        Me.BIOCosto8.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto8.TabIndex = 28
        Me.BIOCosto8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(336, 27)
        Me.Label62.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(44, 17)
        Me.Label62.TabIndex = 40
        Me.Label62.Text = "Costo"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Controls.Add(Me.Panel6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(605, 412)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Integrato"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.INTHa)
        Me.Panel4.Controls.Add(Me.Label61)
        Me.Panel4.Location = New System.Drawing.Point(8, 81)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(492, 66)
        Me.Panel4.TabIndex = 3
        '
        'INTHa
        '
        Me.INTHa.Location = New System.Drawing.Point(357, 18)
        Me.INTHa.Margin = New System.Windows.Forms.Padding(4)
        Me.INTHa.Name = "INTHa"
        Me.INTHa.Size = New System.Drawing.Size(101, 22)
        Me.INTHa.TabIndex = 1
        Me.INTHa.Text = "0,00"
        Me.INTHa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(19, 22)
        Me.Label61.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(332, 17)
        Me.Label61.TabIndex = 0
        Me.Label61.Text = "Domanda Integrato -      Costo del servizio per Ha €"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.INTAnalisi)
        Me.Panel6.Controls.Add(Me.Label65)
        Me.Panel6.Location = New System.Drawing.Point(8, 7)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(492, 66)
        Me.Panel6.TabIndex = 2
        '
        'INTAnalisi
        '
        Me.INTAnalisi.Location = New System.Drawing.Point(357, 20)
        Me.INTAnalisi.Margin = New System.Windows.Forms.Padding(4)
        Me.INTAnalisi.Name = "INTAnalisi"
        Me.INTAnalisi.Size = New System.Drawing.Size(101, 22)
        Me.INTAnalisi.TabIndex = 1
        Me.INTAnalisi.Text = "0,00"
        Me.INTAnalisi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(19, 23)
        Me.Label65.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(336, 17)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "Analisi sei Terreni - Costo del servizio per comune €"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Size = New System.Drawing.Size(605, 412)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "IndennitàCompensativa"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.ICCosto1)
        Me.Panel7.Controls.Add(Me.ICDA1)
        Me.Panel7.Controls.Add(Me.ICA1)
        Me.Panel7.Controls.Add(Me.Label66)
        Me.Panel7.Controls.Add(Me.ICDA2)
        Me.Panel7.Controls.Add(Me.ICCosto2)
        Me.Panel7.Controls.Add(Me.ICA2)
        Me.Panel7.Controls.Add(Me.Label67)
        Me.Panel7.Controls.Add(Me.ICDA3)
        Me.Panel7.Controls.Add(Me.ICA3)
        Me.Panel7.Controls.Add(Me.Label68)
        Me.Panel7.Controls.Add(Me.ICDA4)
        Me.Panel7.Controls.Add(Me.ICCosto3)
        Me.Panel7.Controls.Add(Me.ICA4)
        Me.Panel7.Controls.Add(Me.Label69)
        Me.Panel7.Controls.Add(Me.ICDA5)
        Me.Panel7.Controls.Add(Me.ICA5)
        Me.Panel7.Controls.Add(Me.Label70)
        Me.Panel7.Controls.Add(Me.ICDA6)
        Me.Panel7.Controls.Add(Me.ICCosto4)
        Me.Panel7.Controls.Add(Me.ICA6)
        Me.Panel7.Controls.Add(Me.Label71)
        Me.Panel7.Controls.Add(Me.ICDA7)
        Me.Panel7.Controls.Add(Me.ICA7)
        Me.Panel7.Controls.Add(Me.Label72)
        Me.Panel7.Controls.Add(Me.Label73)
        Me.Panel7.Controls.Add(Me.ICCosto5)
        Me.Panel7.Controls.Add(Me.ICDA8)
        Me.Panel7.Controls.Add(Me.Label74)
        Me.Panel7.Controls.Add(Me.Label75)
        Me.Panel7.Controls.Add(Me.ICA8)
        Me.Panel7.Controls.Add(Me.Label76)
        Me.Panel7.Controls.Add(Me.ICDA9)
        Me.Panel7.Controls.Add(Me.ICCosto6)
        Me.Panel7.Controls.Add(Me.ICA9)
        Me.Panel7.Controls.Add(Me.Label77)
        Me.Panel7.Controls.Add(Me.ICA10)
        Me.Panel7.Controls.Add(Me.ICDA10)
        Me.Panel7.Controls.Add(Me.ICCosto7)
        Me.Panel7.Controls.Add(Me.ICCosto10)
        Me.Panel7.Controls.Add(Me.ICCosto9)
        Me.Panel7.Controls.Add(Me.ICCosto8)
        Me.Panel7.Controls.Add(Me.Label78)
        Me.Panel7.Location = New System.Drawing.Point(8, 5)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(467, 393)
        Me.Panel7.TabIndex = 58
        '
        'ICCosto1
        '
        Me.ICCosto1.Location = New System.Drawing.Point(316, 59)
        Me.ICCosto1.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto1.Name = "ICCosto1"
        Me.ICCosto1.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto1.TabIndex = 2
        Me.ICCosto1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICDA1
        '
        Me.ICDA1.Location = New System.Drawing.Point(17, 59)
        Me.ICDA1.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA1.Name = "ICDA1"
        Me.ICDA1.ReadOnly = True
        Me.ICDA1.Size = New System.Drawing.Size(87, 22)
        Me.ICDA1.TabIndex = 0
        Me.ICDA1.Text = "0"
        Me.ICDA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICA1
        '
        Me.ICA1.Location = New System.Drawing.Point(160, 59)
        Me.ICA1.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA1.Name = "ICA1"
        Me.ICA1.Size = New System.Drawing.Size(87, 22)
        Me.ICA1.TabIndex = 1
        Me.ICA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(291, 351)
        Me.Label66.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(16, 17)
        Me.Label66.TabIndex = 52
        Me.Label66.Text = "€"
        '
        'ICDA2
        '
        Me.ICDA2.Location = New System.Drawing.Point(17, 91)
        Me.ICDA2.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA2.Name = "ICDA2"
        Me.ICDA2.ReadOnly = True
        Me.ICDA2.Size = New System.Drawing.Size(87, 22)
        Me.ICDA2.TabIndex = 4
        Me.ICDA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICCosto2
        '
        Me.ICCosto2.Location = New System.Drawing.Point(316, 91)
        Me.ICCosto2.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto2.Name = "ICCosto2"
        Me.ICCosto2.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto2.TabIndex = 6
        Me.ICCosto2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICA2
        '
        Me.ICA2.Location = New System.Drawing.Point(160, 91)
        Me.ICA2.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA2.Name = "ICA2"
        Me.ICA2.Size = New System.Drawing.Size(87, 22)
        Me.ICA2.TabIndex = 5
        Me.ICA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(291, 319)
        Me.Label67.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(16, 17)
        Me.Label67.TabIndex = 51
        Me.Label67.Text = "€"
        '
        'ICDA3
        '
        Me.ICDA3.Location = New System.Drawing.Point(17, 123)
        Me.ICDA3.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA3.Name = "ICDA3"
        Me.ICDA3.ReadOnly = True
        Me.ICDA3.Size = New System.Drawing.Size(87, 22)
        Me.ICDA3.TabIndex = 8
        Me.ICDA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICA3
        '
        Me.ICA3.Location = New System.Drawing.Point(160, 123)
        Me.ICA3.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA3.Name = "ICA3"
        Me.ICA3.Size = New System.Drawing.Size(87, 22)
        Me.ICA3.TabIndex = 9
        Me.ICA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(291, 287)
        Me.Label68.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(16, 17)
        Me.Label68.TabIndex = 50
        Me.Label68.Text = "€"
        '
        'ICDA4
        '
        Me.ICDA4.Location = New System.Drawing.Point(17, 155)
        Me.ICDA4.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA4.Name = "ICDA4"
        Me.ICDA4.ReadOnly = True
        Me.ICDA4.Size = New System.Drawing.Size(87, 22)
        Me.ICDA4.TabIndex = 12
        Me.ICDA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICCosto3
        '
        Me.ICCosto3.Location = New System.Drawing.Point(316, 123)
        Me.ICCosto3.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto3.Name = "ICCosto3"
        Me.ICCosto3.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto3.TabIndex = 10
        Me.ICCosto3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICA4
        '
        Me.ICA4.Location = New System.Drawing.Point(160, 155)
        Me.ICA4.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA4.Name = "ICA4"
        Me.ICA4.Size = New System.Drawing.Size(87, 22)
        Me.ICA4.TabIndex = 13
        Me.ICA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(291, 255)
        Me.Label69.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(16, 17)
        Me.Label69.TabIndex = 49
        Me.Label69.Text = "€"
        '
        'ICDA5
        '
        Me.ICDA5.Location = New System.Drawing.Point(17, 187)
        Me.ICDA5.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA5.Name = "ICDA5"
        Me.ICDA5.ReadOnly = True
        Me.ICDA5.Size = New System.Drawing.Size(87, 22)
        Me.ICDA5.TabIndex = 16
        Me.ICDA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICA5
        '
        Me.ICA5.Location = New System.Drawing.Point(160, 187)
        Me.ICA5.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA5.Name = "ICA5"
        Me.ICA5.Size = New System.Drawing.Size(87, 22)
        Me.ICA5.TabIndex = 17
        Me.ICA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(291, 223)
        Me.Label70.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(16, 17)
        Me.Label70.TabIndex = 48
        Me.Label70.Text = "€"
        '
        'ICDA6
        '
        Me.ICDA6.Location = New System.Drawing.Point(17, 219)
        Me.ICDA6.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA6.Name = "ICDA6"
        Me.ICDA6.ReadOnly = True
        Me.ICDA6.Size = New System.Drawing.Size(87, 22)
        Me.ICDA6.TabIndex = 20
        Me.ICDA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICCosto4
        '
        Me.ICCosto4.Location = New System.Drawing.Point(316, 155)
        Me.ICCosto4.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto4.Name = "ICCosto4"
        Me.ICCosto4.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto4.TabIndex = 14
        Me.ICCosto4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICA6
        '
        Me.ICA6.Location = New System.Drawing.Point(160, 219)
        Me.ICA6.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA6.Name = "ICA6"
        Me.ICA6.Size = New System.Drawing.Size(87, 22)
        Me.ICA6.TabIndex = 21
        Me.ICA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(291, 191)
        Me.Label71.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(16, 17)
        Me.Label71.TabIndex = 47
        Me.Label71.Text = "€"
        '
        'ICDA7
        '
        Me.ICDA7.Location = New System.Drawing.Point(17, 251)
        Me.ICDA7.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA7.Name = "ICDA7"
        Me.ICDA7.ReadOnly = True
        Me.ICDA7.Size = New System.Drawing.Size(87, 22)
        Me.ICDA7.TabIndex = 23
        Me.ICDA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICA7
        '
        Me.ICA7.Location = New System.Drawing.Point(160, 251)
        Me.ICA7.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA7.Name = "ICA7"
        Me.ICA7.Size = New System.Drawing.Size(87, 22)
        Me.ICA7.TabIndex = 24
        Me.ICA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(291, 159)
        Me.Label72.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(16, 17)
        Me.Label72.TabIndex = 46
        Me.Label72.Text = "€"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(195, 27)
        Me.Label73.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(17, 17)
        Me.Label73.TabIndex = 39
        Me.Label73.Text = "A"
        '
        'ICCosto5
        '
        Me.ICCosto5.Location = New System.Drawing.Point(316, 187)
        Me.ICCosto5.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto5.Name = "ICCosto5"
        Me.ICCosto5.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto5.TabIndex = 18
        Me.ICCosto5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICDA8
        '
        Me.ICDA8.Location = New System.Drawing.Point(17, 283)
        Me.ICDA8.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA8.Name = "ICDA8"
        Me.ICDA8.ReadOnly = True
        Me.ICDA8.Size = New System.Drawing.Size(87, 22)
        Me.ICDA8.TabIndex = 26
        Me.ICDA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(291, 127)
        Me.Label74.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(16, 17)
        Me.Label74.TabIndex = 45
        Me.Label74.Text = "€"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(47, 27)
        Me.Label75.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(27, 17)
        Me.Label75.TabIndex = 38
        Me.Label75.Text = "DA"
        '
        'ICA8
        '
        Me.ICA8.Location = New System.Drawing.Point(160, 283)
        Me.ICA8.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA8.Name = "ICA8"
        Me.ICA8.Size = New System.Drawing.Size(87, 22)
        Me.ICA8.TabIndex = 27
        Me.ICA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(291, 95)
        Me.Label76.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(16, 17)
        Me.Label76.TabIndex = 44
        Me.Label76.Text = "€"
        '
        'ICDA9
        '
        Me.ICDA9.Location = New System.Drawing.Point(17, 315)
        Me.ICDA9.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA9.Name = "ICDA9"
        Me.ICDA9.ReadOnly = True
        Me.ICDA9.Size = New System.Drawing.Size(87, 22)
        Me.ICDA9.TabIndex = 30
        Me.ICDA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICCosto6
        '
        Me.ICCosto6.Location = New System.Drawing.Point(316, 219)
        Me.ICCosto6.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto6.Name = "ICCosto6"
        Me.ICCosto6.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto6.TabIndex = 21
        Me.ICCosto6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICA9
        '
        Me.ICA9.Location = New System.Drawing.Point(160, 315)
        Me.ICA9.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA9.Name = "ICA9"
        Me.ICA9.Size = New System.Drawing.Size(87, 22)
        Me.ICA9.TabIndex = 31
        Me.ICA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(291, 63)
        Me.Label77.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(16, 17)
        Me.Label77.TabIndex = 43
        Me.Label77.Text = "€"
        '
        'ICA10
        '
        Me.ICA10.Location = New System.Drawing.Point(160, 347)
        Me.ICA10.Margin = New System.Windows.Forms.Padding(4)
        Me.ICA10.Name = "ICA10"
        Me.ICA10.ReadOnly = True
        Me.ICA10.Size = New System.Drawing.Size(87, 22)
        Me.ICA10.TabIndex = 35
        Me.ICA10.Text = "..."
        Me.ICA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICDA10
        '
        Me.ICDA10.Location = New System.Drawing.Point(17, 347)
        Me.ICDA10.Margin = New System.Windows.Forms.Padding(4)
        Me.ICDA10.Name = "ICDA10"
        Me.ICDA10.Size = New System.Drawing.Size(87, 22)
        Me.ICDA10.TabIndex = 34
        Me.ICDA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICCosto7
        '
        Me.ICCosto7.Location = New System.Drawing.Point(316, 251)
        Me.ICCosto7.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto7.Name = "ICCosto7"
        Me.ICCosto7.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto7.TabIndex = 25
        Me.ICCosto7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICCosto10
        '
        Me.ICCosto10.Location = New System.Drawing.Point(316, 347)
        Me.ICCosto10.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto10.Name = "ICCosto10"
        Me.ICCosto10.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto10.TabIndex = 36
        Me.ICCosto10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICCosto9
        '
        Me.ICCosto9.Location = New System.Drawing.Point(316, 315)
        Me.ICCosto9.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto9.Name = "ICCosto9"
        Me.ICCosto9.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto9.TabIndex = 32
        Me.ICCosto9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ICCosto8
        '
        Me.ICCosto8.Location = New System.Drawing.Point(316, 283)
        Me.ICCosto8.Margin = New System.Windows.Forms.Padding(4)
        Me.ICCosto8.Name = "ICCosto8"
        Me.ICCosto8.Size = New System.Drawing.Size(87, 22)
        Me.ICCosto8.TabIndex = 28
        Me.ICCosto8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(336, 27)
        Me.Label78.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(44, 17)
        Me.Label78.TabIndex = 40
        Me.Label78.Text = "Costo"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.IVA4)
        Me.Panel8.Controls.Add(Me.IVA3)
        Me.Panel8.Controls.Add(Me.IVA2)
        Me.Panel8.Controls.Add(Me.IVA1)
        Me.Panel8.Controls.Add(Me.Label79)
        Me.Panel8.Location = New System.Drawing.Point(968, 171)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(84, 165)
        Me.Panel8.TabIndex = 148
        Me.Panel8.Visible = False
        '
        'IVA4
        '
        Me.IVA4.Location = New System.Drawing.Point(8, 124)
        Me.IVA4.Margin = New System.Windows.Forms.Padding(4)
        Me.IVA4.Name = "IVA4"
        Me.IVA4.Size = New System.Drawing.Size(64, 22)
        Me.IVA4.TabIndex = 125
        Me.IVA4.Text = "21"
        Me.IVA4.Visible = False
        '
        'IVA3
        '
        Me.IVA3.Location = New System.Drawing.Point(8, 92)
        Me.IVA3.Margin = New System.Windows.Forms.Padding(4)
        Me.IVA3.Name = "IVA3"
        Me.IVA3.Size = New System.Drawing.Size(64, 22)
        Me.IVA3.TabIndex = 124
        Me.IVA3.Text = "10"
        Me.IVA3.Visible = False
        '
        'IVA2
        '
        Me.IVA2.Location = New System.Drawing.Point(8, 60)
        Me.IVA2.Margin = New System.Windows.Forms.Padding(4)
        Me.IVA2.Name = "IVA2"
        Me.IVA2.Size = New System.Drawing.Size(64, 22)
        Me.IVA2.TabIndex = 123
        Me.IVA2.Text = "4"
        Me.IVA2.Visible = False
        '
        'IVA1
        '
        Me.IVA1.Location = New System.Drawing.Point(8, 28)
        Me.IVA1.Margin = New System.Windows.Forms.Padding(4)
        Me.IVA1.Name = "IVA1"
        Me.IVA1.Size = New System.Drawing.Size(64, 22)
        Me.IVA1.TabIndex = 122
        Me.IVA1.Text = "0"
        Me.IVA1.Visible = False
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(4, 9)
        Me.Label79.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(29, 17)
        Me.Label79.TabIndex = 116
        Me.Label79.Text = "IVA"
        Me.Label79.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(537, 289)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(168, 28)
        Me.Button2.TabIndex = 150
        Me.Button2.Text = "Apri CodiceModuli.vb"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(328, 293)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(196, 21)
        Me.CheckBox3.TabIndex = 149
        Me.CheckBox3.Text = "Attivazione Mod secondari"
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(1073, 145)
        Me.Label80.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(37, 17)
        Me.Label80.TabIndex = 152
        Me.Label80.Text = "SMS"
        Me.Label80.Visible = False
        '
        'TextBoxSMS
        '
        Me.TextBoxSMS.Location = New System.Drawing.Point(1121, 142)
        Me.TextBoxSMS.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxSMS.Name = "TextBoxSMS"
        Me.TextBoxSMS.Size = New System.Drawing.Size(16, 22)
        Me.TextBoxSMS.TabIndex = 151
        Me.TextBoxSMS.Text = "0"
        Me.TextBoxSMS.Visible = False
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(236, 81)
        Me.Label81.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(96, 17)
        Me.Label81.TabIndex = 155
        Me.Label81.Text = "To Scheda Cli"
        Me.Label81.Visible = False
        '
        'TextSchedaCli
        '
        Me.TextSchedaCli.Location = New System.Drawing.Point(343, 78)
        Me.TextSchedaCli.Margin = New System.Windows.Forms.Padding(4)
        Me.TextSchedaCli.Name = "TextSchedaCli"
        Me.TextSchedaCli.Size = New System.Drawing.Size(63, 22)
        Me.TextSchedaCli.TabIndex = 154
        Me.TextSchedaCli.Text = "1"
        Me.TextSchedaCli.Visible = False
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(256, 142)
        Me.Label82.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(49, 17)
        Me.Label82.TabIndex = 158
        Me.Label82.Text = "DEMO"
        Me.Label82.Visible = False
        '
        'TextBoxDEMO
        '
        Me.TextBoxDEMO.Location = New System.Drawing.Point(316, 138)
        Me.TextBoxDEMO.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDEMO.Name = "TextBoxDEMO"
        Me.TextBoxDEMO.Size = New System.Drawing.Size(16, 22)
        Me.TextBoxDEMO.TabIndex = 157
        Me.TextBoxDEMO.Text = "0"
        Me.TextBoxDEMO.Visible = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(1248, 138)
        Me.Label83.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(117, 17)
        Me.Label83.TabIndex = 161
        Me.Label83.Text = "Etichette Adesive"
        Me.Label83.Visible = False
        '
        'TextBoxEtAd
        '
        Me.TextBoxEtAd.Location = New System.Drawing.Point(1373, 135)
        Me.TextBoxEtAd.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxEtAd.Name = "TextBoxEtAd"
        Me.TextBoxEtAd.Size = New System.Drawing.Size(26, 22)
        Me.TextBoxEtAd.TabIndex = 160
        Me.TextBoxEtAd.Visible = False
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(1239, 202)
        Me.Label84.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(126, 17)
        Me.Label84.TabIndex = 164
        Me.Label84.Text = "Intestazione bollet."
        Me.Label84.Visible = False
        '
        'TextBoxBolInt
        '
        Me.TextBoxBolInt.Location = New System.Drawing.Point(1373, 199)
        Me.TextBoxBolInt.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxBolInt.Name = "TextBoxBolInt"
        Me.TextBoxBolInt.Size = New System.Drawing.Size(128, 22)
        Me.TextBoxBolInt.TabIndex = 163
        Me.TextBoxBolInt.Visible = False
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(1301, 234)
        Me.Label85.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(64, 17)
        Me.Label85.TabIndex = 166
        Me.Label85.Text = "cc bollet."
        Me.Label85.Visible = False
        '
        'TextBoxBollCC
        '
        Me.TextBoxBollCC.Location = New System.Drawing.Point(1373, 231)
        Me.TextBoxBollCC.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxBollCC.Name = "TextBoxBollCC"
        Me.TextBoxBollCC.Size = New System.Drawing.Size(128, 22)
        Me.TextBoxBollCC.TabIndex = 165
        Me.TextBoxBollCC.Visible = False
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(1285, 264)
        Me.Label86.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(81, 17)
        Me.Label86.TabIndex = 168
        Me.Label86.Text = "IBAN bollet."
        Me.Label86.Visible = False
        '
        'TextBoxBollIBAN
        '
        Me.TextBoxBollIBAN.Location = New System.Drawing.Point(1373, 261)
        Me.TextBoxBollIBAN.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxBollIBAN.Name = "TextBoxBollIBAN"
        Me.TextBoxBollIBAN.Size = New System.Drawing.Size(128, 22)
        Me.TextBoxBollIBAN.TabIndex = 167
        Me.TextBoxBollIBAN.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(657, 75)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 170
        Me.Button3.Text = "TEST"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'SianDUToolStripMenuItem
        '
        Me.SianDUToolStripMenuItem.Image = CType(resources.GetObject("SianDUToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SianDUToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SianDUToolStripMenuItem.Name = "SianDUToolStripMenuItem"
        Me.SianDUToolStripMenuItem.Size = New System.Drawing.Size(203, 28)
        Me.SianDUToolStripMenuItem.Text = "Sian D.U."
        '
        'Principale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1685, 901)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label86)
        Me.Controls.Add(Me.TextBoxBollIBAN)
        Me.Controls.Add(Me.Label85)
        Me.Controls.Add(Me.TextBoxBollCC)
        Me.Controls.Add(Me.Label84)
        Me.Controls.Add(Me.TextBoxBolInt)
        Me.Controls.Add(Me.Label83)
        Me.Controls.Add(Me.TextBoxEtAd)
        Me.Controls.Add(Me.Label82)
        Me.Controls.Add(Me.TextBoxDEMO)
        Me.Controls.Add(Me.Label81)
        Me.Controls.Add(Me.TextSchedaCli)
        Me.Controls.Add(Me.Label80)
        Me.Controls.Add(Me.TextBoxSMS)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.IDIndennitàCompensativa)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.IDBiologico)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.IDIntegrato)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.PrefBoll)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TextCompleanni)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.IDUnica)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.SERIALC)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.OrdinazioneINS)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.TextBoxNMaxFatture)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TextBoxNegozioFatture)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.TextBoxCircuitoFatture)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.TextBoxPassFatture)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TextBoxUserFatture)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.TextBoxDataBaseFatture)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.TextBoxDominioFatture)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.TextBoxFOL)
        Me.Controls.Add(Me.VARIVA2)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.VARIVA1)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.IVA2123)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.IVA2021)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.TextBoxPassMySql)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBoxUserMySql)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBoxDataBaseMySql)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBoxDominioMySql)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.TextBoxLocal)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TextBoxROL)
        Me.Controls.Add(Me.TextModuliN)
        Me.Controls.Add(Me.TextModuli)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.FattureINS)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Principale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "TORVALIO Pratiche Agricole"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
