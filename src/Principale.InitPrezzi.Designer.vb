Partial Class Principale
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principale))
        Me.Label27.Text = "N° Negozio"
        Me.Label27.Visible = False
        Me.TextBoxNegozioFatture.AcceptsReturn = True
        Me.TextBoxNegozioFatture.Location = New System.Drawing.Point(384, 587)
        Me.TextBoxNegozioFatture.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxNegozioFatture.Name = "TextBoxNegozioFatture"
        Me.TextBoxNegozioFatture.Size = New System.Drawing.Size(123, 22)
        Me.TextBoxNegozioFatture.TabIndex = 116
        Me.TextBoxNegozioFatture.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(321, 431)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(55, 17)
        Me.Label26.TabIndex = 115
        Me.Label26.Text = "Circuito"
        Me.Label26.Visible = False
        '
        'TextBoxCircuitoFatture
        '
        Me.TextBoxCircuitoFatture.AcceptsReturn = True
        Me.TextBoxCircuitoFatture.Location = New System.Drawing.Point(384, 427)
        Me.TextBoxCircuitoFatture.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxCircuitoFatture.Name = "TextBoxCircuitoFatture"
        Me.TextBoxCircuitoFatture.Size = New System.Drawing.Size(123, 22)
        Me.TextBoxCircuitoFatture.TabIndex = 114
        Me.TextBoxCircuitoFatture.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(335, 559)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 17)
        Me.Label22.TabIndex = 113
        Me.Label22.Text = "Pass"
        Me.Label22.Visible = False
        '
        'TextBoxPassFatture
        '
        Me.TextBoxPassFatture.AcceptsReturn = True
        Me.TextBoxPassFatture.Location = New System.Drawing.Point(385, 555)
        Me.TextBoxPassFatture.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxPassFatture.Name = "TextBoxPassFatture"
        Me.TextBoxPassFatture.Size = New System.Drawing.Size(123, 22)
        Me.TextBoxPassFatture.TabIndex = 112
        Me.TextBoxPassFatture.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(339, 527)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(38, 17)
        Me.Label23.TabIndex = 111
        Me.Label23.Text = "User"
        Me.Label23.Visible = False
        '
        'TextBoxUserFatture
        '
        Me.TextBoxUserFatture.Location = New System.Drawing.Point(385, 523)
        Me.TextBoxUserFatture.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxUserFatture.Name = "TextBoxUserFatture"
        Me.TextBoxUserFatture.Size = New System.Drawing.Size(124, 22)
        Me.TextBoxUserFatture.TabIndex = 110
        Me.TextBoxUserFatture.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(305, 495)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(70, 17)
        Me.Label24.TabIndex = 109
        Me.Label24.Text = "DataBase"
        Me.Label24.Visible = False
        '
        'TextBoxDataBaseFatture
        '
        Me.TextBoxDataBaseFatture.Location = New System.Drawing.Point(385, 491)
        Me.TextBoxDataBaseFatture.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDataBaseFatture.Name = "TextBoxDataBaseFatture"
        Me.TextBoxDataBaseFatture.Size = New System.Drawing.Size(123, 22)
        Me.TextBoxDataBaseFatture.TabIndex = 108
        Me.TextBoxDataBaseFatture.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(317, 463)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(59, 17)
        Me.Label25.TabIndex = 107
        Me.Label25.Text = "Dominio"
        Me.Label25.Visible = False
        '
        'TextBoxDominioFatture
        '
        Me.TextBoxDominioFatture.Location = New System.Drawing.Point(384, 459)
        Me.TextBoxDominioFatture.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxDominioFatture.Name = "TextBoxDominioFatture"
        Me.TextBoxDominioFatture.Size = New System.Drawing.Size(124, 22)
        Me.TextBoxDominioFatture.TabIndex = 106
        Me.TextBoxDominioFatture.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(333, 399)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 17)
        Me.Label21.TabIndex = 105
        Me.Label21.Text = "FOL"
        Me.Label21.Visible = False
        '
        'TextBoxFOL
        '
        Me.TextBoxFOL.Location = New System.Drawing.Point(384, 395)
        Me.TextBoxFOL.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxFOL.Name = "TextBoxFOL"
        Me.TextBoxFOL.Size = New System.Drawing.Size(21, 22)
        Me.TextBoxFOL.TabIndex = 104
        Me.TextBoxFOL.Text = "0"
        Me.TextBoxFOL.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(1467, 369)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(106, 17)
        Me.Label15.TabIndex = 121
        Me.Label15.Text = "Ordinazioni INS"
        Me.Label15.Visible = False
        '
        'OrdinazioneINS
        '
        Me.OrdinazioneINS.Location = New System.Drawing.Point(1581, 366)
        Me.OrdinazioneINS.Margin = New System.Windows.Forms.Padding(4)
        Me.OrdinazioneINS.Name = "OrdinazioneINS"
        Me.OrdinazioneINS.Size = New System.Drawing.Size(63, 22)
        Me.OrdinazioneINS.TabIndex = 120
        Me.OrdinazioneINS.Text = "Menu"
        Me.OrdinazioneINS.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(748, 90)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(65, 17)
        Me.Label31.TabIndex = 124
        Me.Label31.Text = "SERIALC"
        Me.Label31.Visible = False
        '
        'SERIALC
        '
        Me.SERIALC.Location = New System.Drawing.Point(752, 110)
        Me.SERIALC.Margin = New System.Windows.Forms.Padding(4)
        Me.SERIALC.Name = "SERIALC"
        Me.SERIALC.Size = New System.Drawing.Size(132, 22)
        Me.SERIALC.TabIndex = 123
        Me.SERIALC.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(780, 219)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 17)
        Me.Label8.TabIndex = 127
        Me.Label8.Text = "ID D.U."
        Me.Label8.Visible = False
        '
        'IDUnica
        '
        Me.IDUnica.Location = New System.Drawing.Point(847, 215)
        Me.IDUnica.Margin = New System.Windows.Forms.Padding(4)
        Me.IDUnica.Name = "IDUnica"
        Me.IDUnica.Size = New System.Drawing.Size(49, 22)
        Me.IDUnica.TabIndex = 126
        Me.IDUnica.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.BackgroundImage = CType(resources.GetObject("ToolStrip1.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator38, Me.ToolStripButton12, Me.ToolStripSeparator27, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator28, Me.ToolStripButton5, Me.ToolStripSeparator29, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripSeparator30, Me.ToolStripButton9, Me.ToolStripSeparator32, Me.ToolStripButton8, Me.ToolStripButton10, Me.ToolStripButton11})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 35)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1685, 27)
        Me.ToolStrip1.TabIndex = 129
        Me.ToolStrip1.Text = "Menu Rapido"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton1.Text = "Anagrafica Clienti"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton12.Text = "ToolStripButton12"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton2.Text = "Gestione Servizi"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton3.Text = "Gestione Bollettini"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton4.Text = "Sistema Pagamenti"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton5.Text = "Scadenzario"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton6.Text = "Carico Prodotti"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton7.Text = "Vendita"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton9.Text = "Emetti Fattura"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton8.Text = "Salva Copia Database"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton10.Text = "Assistenza Remota"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton11.Text = "Aggiorna Software"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(1031, 110)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 17)
        Me.Label11.TabIndex = 132
        Me.Label11.Text = "Compleanni"
        Me.Label11.Visible = False
        '
        'TextCompleanni
        '
        Me.TextCompleanni.Location = New System.Drawing.Point(1121, 106)
        Me.TextCompleanni.Margin = New System.Windows.Forms.Padding(4)
        Me.TextCompleanni.Name = "TextCompleanni"
        Me.TextCompleanni.Size = New System.Drawing.Size(16, 22)
        Me.TextCompleanni.TabIndex = 131
        Me.TextCompleanni.Text = "0"
        Me.TextCompleanni.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(1356, 555)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(60, 17)
        Me.Label37.TabIndex = 134
        Me.Label37.Text = "Opzioni:"
        Me.Label37.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.TextAutoSaveDB)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.TextOpzioneCompleanni)
        Me.Panel1.Location = New System.Drawing.Point(1352, 575)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(316, 206)
        Me.Panel1.TabIndex = 133
        Me.Panel1.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(4, 41)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(96, 17)
        Me.Label38.TabIndex = 117
        Me.Label38.Text = "Auto Save DB"
        Me.Label38.Visible = False
        '
        'TextAutoSaveDB
        '
        Me.TextAutoSaveDB.Location = New System.Drawing.Point(112, 37)
        Me.TextAutoSaveDB.Margin = New System.Windows.Forms.Padding(4)
        Me.TextAutoSaveDB.Name = "TextAutoSaveDB"
        Me.TextAutoSaveDB.Size = New System.Drawing.Size(55, 22)
        Me.TextAutoSaveDB.TabIndex = 116
        Me.TextAutoSaveDB.Text = "Mese"
        Me.TextAutoSaveDB.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(4, 9)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(82, 17)
        Me.Label36.TabIndex = 115
        Me.Label36.Text = "Compleanni"
        Me.Label36.Visible = False
        '
        'TextOpzioneCompleanni
        '
        Me.TextOpzioneCompleanni.Location = New System.Drawing.Point(95, 5)
        Me.TextOpzioneCompleanni.Margin = New System.Windows.Forms.Padding(4)
        Me.TextOpzioneCompleanni.Name = "TextOpzioneCompleanni"
        Me.TextOpzioneCompleanni.Size = New System.Drawing.Size(33, 22)
        Me.TextOpzioneCompleanni.TabIndex = 114
        Me.TextOpzioneCompleanni.Text = "NO"
        Me.TextOpzioneCompleanni.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(1285, 108)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 17)
        Me.Label10.TabIndex = 137
        Me.Label10.Text = "Pref. bollet."
        Me.Label10.Visible = False
        '
        'PrefBoll
        '
        Me.PrefBoll.Location = New System.Drawing.Point(1373, 105)
        Me.PrefBoll.Margin = New System.Windows.Forms.Padding(4)
        Me.PrefBoll.Name = "PrefBoll"
        Me.PrefBoll.Size = New System.Drawing.Size(128, 22)
        Me.PrefBoll.TabIndex = 136
        Me.PrefBoll.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(787, 251)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 17)
        Me.Label12.TabIndex = 140
        Me.Label12.Text = "ID INT"
        Me.Label12.Visible = False
        '
        'IDIntegrato
        '
        Me.IDIntegrato.Location = New System.Drawing.Point(847, 247)
        Me.IDIntegrato.Margin = New System.Windows.Forms.Padding(4)
        Me.IDIntegrato.Name = "IDIntegrato"
        Me.IDIntegrato.Size = New System.Drawing.Size(49, 22)
        Me.IDIntegrato.TabIndex = 139
        Me.IDIntegrato.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(787, 283)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(48, 17)
        Me.Label32.TabIndex = 142
        Me.Label32.Text = "ID BIO"
        Me.Label32.Visible = False
        '
        'IDBiologico
        '
        Me.IDBiologico.Location = New System.Drawing.Point(847, 279)
        Me.IDBiologico.Margin = New System.Windows.Forms.Padding(4)
        Me.IDBiologico.Name = "IDBiologico"
        Me.IDBiologico.Size = New System.Drawing.Size(49, 22)
        Me.IDBiologico.TabIndex = 141
        Me.IDBiologico.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(789, 315)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(45, 17)
        Me.Label33.TabIndex = 144
        Me.Label33.Text = "ID I.C."
        Me.Label33.Visible = False
        '
        'IDIndennitàCompensativa
        '
        Me.IDIndennitàCompensativa.Location = New System.Drawing.Point(847, 311)
        Me.IDIndennitàCompensativa.Margin = New System.Windows.Forms.Padding(4)
        Me.IDIndennitàCompensativa.Name = "IDIndennitàCompensativa"
        Me.IDIndennitàCompensativa.Size = New System.Drawing.Size(49, 22)
        Me.IDIndennitàCompensativa.TabIndex = 143
        Me.IDIndennitàCompensativa.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(716, 354)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(613, 441)
        Me.TabControl1.TabIndex = 146
        Me.TabControl1.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(605, 412)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "D.U."
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.DUBase1)
        Me.Panel2.Controls.Add(Me.DUx100_1)
        Me.Panel2.Controls.Add(Me.Label34)
        Me.Panel2.Controls.Add(Me.DUBase2)
        Me.Panel2.Controls.Add(Me.Label35)
        Me.Panel2.Controls.Add(Me.DUx100_2)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.DUBase3)
        Me.Panel2.Controls.Add(Me.Label40)
        Me.Panel2.Controls.Add(Me.DUx100_3)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.DUBase4)
        Me.Panel2.Controls.Add(Me.Label42)
        Me.Panel2.Controls.Add(Me.DUx100_4)
        Me.Panel2.Controls.Add(Me.Label43)
        Me.Panel2.Controls.Add(Me.DUBase5)
        Me.Panel2.Controls.Add(Me.Label44)
        Me.Panel2.Controls.Add(Me.DUx100_5)
        Me.Panel2.Controls.Add(Me.Label45)
        Me.Panel2.Controls.Add(Me.DUBase6)
        Me.Panel2.Controls.Add(Me.Label46)
        Me.Panel2.Controls.Add(Me.DUx100_6)
        Me.Panel2.Controls.Add(Me.DUBase7)
        Me.Panel2.Controls.Add(Me.Label47)
        Me.Panel2.Controls.Add(Me.DUx100_7)
        Me.Panel2.Controls.Add(Me.Label48)
        Me.Panel2.Controls.Add(Me.DUBase8)
        Me.Panel2.Controls.Add(Me.DUx100_10)
        Me.Panel2.Controls.Add(Me.DUx100_8)
        Me.Panel2.Controls.Add(Me.DUBase10)
        Me.Panel2.Controls.Add(Me.DUBase9)
        Me.Panel2.Controls.Add(Me.DUx100_9)
        Me.Panel2.Location = New System.Drawing.Point(296, 9)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(295, 393)
        Me.Panel2.TabIndex = 56
        '
        'DUBase1
        '
        Me.DUBase1.Location = New System.Drawing.Point(40, 62)
        Me.DUBase1.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase1.Name = "DUBase1"
        Me.DUBase1.Size = New System.Drawing.Size(87, 22)
        Me.DUBase1.TabIndex = 2
        Me.DUBase1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUx100_1
        '
        Me.DUx100_1.Location = New System.Drawing.Point(180, 62)
        Me.DUx100_1.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_1.Name = "DUx100_1"
        Me.DUx100_1.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_1.TabIndex = 3
        Me.DUx100_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(15, 353)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(16, 17)
        Me.Label34.TabIndex = 52
        Me.Label34.Text = "€"
        '
        'DUBase2
        '
        Me.DUBase2.Location = New System.Drawing.Point(40, 94)
        Me.DUBase2.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase2.Name = "DUBase2"
        Me.DUBase2.Size = New System.Drawing.Size(87, 22)
        Me.DUBase2.TabIndex = 6
        Me.DUBase2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(15, 321)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(16, 17)
        Me.Label35.TabIndex = 51
        Me.Label35.Text = "€"
        '
        'DUx100_2
        '
        Me.DUx100_2.Location = New System.Drawing.Point(180, 94)
        Me.DUx100_2.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_2.Name = "DUx100_2"
        Me.DUx100_2.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_2.TabIndex = 7
        Me.DUx100_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(15, 289)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(16, 17)
        Me.Label39.TabIndex = 50
        Me.Label39.Text = "€"
        '
        'DUBase3
        '
        Me.DUBase3.Location = New System.Drawing.Point(40, 126)
        Me.DUBase3.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase3.Name = "DUBase3"
        Me.DUBase3.Size = New System.Drawing.Size(87, 22)
        Me.DUBase3.TabIndex = 10
        Me.DUBase3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(15, 257)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(16, 17)
        Me.Label40.TabIndex = 49
        Me.Label40.Text = "€"
        '
        'DUx100_3
        '
        Me.DUx100_3.Location = New System.Drawing.Point(180, 126)
        Me.DUx100_3.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_3.Name = "DUx100_3"
        Me.DUx100_3.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_3.TabIndex = 11
        Me.DUx100_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(15, 225)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(16, 17)
        Me.Label41.TabIndex = 48
        Me.Label41.Text = "€"
        '
        'DUBase4
        '
        Me.DUBase4.Location = New System.Drawing.Point(40, 158)
        Me.DUBase4.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase4.Name = "DUBase4"
        Me.DUBase4.Size = New System.Drawing.Size(87, 22)
        Me.DUBase4.TabIndex = 14
        Me.DUBase4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(15, 193)
        Me.Label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(16, 17)
        Me.Label42.TabIndex = 47
        Me.Label42.Text = "€"
        '
        'DUx100_4
        '
        Me.DUx100_4.Location = New System.Drawing.Point(180, 158)
        Me.DUx100_4.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_4.Name = "DUx100_4"
        Me.DUx100_4.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_4.TabIndex = 15
        Me.DUx100_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(15, 161)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(16, 17)
        Me.Label43.TabIndex = 46
        Me.Label43.Text = "€"
        '
        'DUBase5
        '
        Me.DUBase5.Location = New System.Drawing.Point(40, 190)
        Me.DUBase5.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase5.Name = "DUBase5"
        Me.DUBase5.Size = New System.Drawing.Size(87, 22)
        Me.DUBase5.TabIndex = 18
        Me.DUBase5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(15, 129)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(16, 17)
        Me.Label44.TabIndex = 45
        Me.Label44.Text = "€"
        '
        'DUx100_5
        '
        Me.DUx100_5.Location = New System.Drawing.Point(180, 190)
        Me.DUx100_5.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_5.Name = "DUx100_5"
        Me.DUx100_5.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_5.TabIndex = 19
        Me.DUx100_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(15, 97)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(16, 17)
        Me.Label45.TabIndex = 44
        Me.Label45.Text = "€"
        '
        'DUBase6
        '
        Me.DUBase6.Location = New System.Drawing.Point(40, 222)
        Me.DUBase6.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase6.Name = "DUBase6"
        Me.DUBase6.Size = New System.Drawing.Size(87, 22)
        Me.DUBase6.TabIndex = 21
        Me.DUBase6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(15, 65)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(16, 17)
        Me.Label46.TabIndex = 43
        Me.Label46.Text = "€"
        '
        'DUx100_6
        '
        Me.DUx100_6.Location = New System.Drawing.Point(180, 222)
        Me.DUx100_6.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_6.Name = "DUx100_6"
        Me.DUx100_6.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_6.TabIndex = 22
        Me.DUx100_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUBase7
        '
        Me.DUBase7.Location = New System.Drawing.Point(40, 254)
        Me.DUBase7.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase7.Name = "DUBase7"
        Me.DUBase7.Size = New System.Drawing.Size(87, 22)
        Me.DUBase7.TabIndex = 25
        Me.DUBase7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(195, 30)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(55, 17)
        Me.Label47.TabIndex = 41
        Me.Label47.Text = "+ % del"
        '
        'DUx100_7
        '
        Me.DUx100_7.Location = New System.Drawing.Point(180, 254)
        Me.DUx100_7.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_7.Name = "DUx100_7"
        Me.DUx100_7.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_7.TabIndex = 25
        Me.DUx100_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(60, 30)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(40, 17)
        Me.Label48.TabIndex = 40
        Me.Label48.Text = "Base"
        '
        'DUBase8
        '
        Me.DUBase8.Location = New System.Drawing.Point(40, 286)
        Me.DUBase8.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase8.Name = "DUBase8"
        Me.DUBase8.Size = New System.Drawing.Size(87, 22)
        Me.DUBase8.TabIndex = 28
        Me.DUBase8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUx100_10
        '
        Me.DUx100_10.Location = New System.Drawing.Point(180, 350)
        Me.DUx100_10.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_10.Name = "DUx100_10"
        Me.DUx100_10.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_10.TabIndex = 37
        Me.DUx100_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUx100_8
        '
        Me.DUx100_8.Location = New System.Drawing.Point(180, 286)
        Me.DUx100_8.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_8.Name = "DUx100_8"
        Me.DUx100_8.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_8.TabIndex = 29
        Me.DUx100_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUBase10
        '
        Me.DUBase10.Location = New System.Drawing.Point(40, 350)
        Me.DUBase10.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase10.Name = "DUBase10"
        Me.DUBase10.Size = New System.Drawing.Size(87, 22)
        Me.DUBase10.TabIndex = 36
        Me.DUBase10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUBase9
        '
        Me.DUBase9.Location = New System.Drawing.Point(40, 318)
        Me.DUBase9.Margin = New System.Windows.Forms.Padding(4)
        Me.DUBase9.Name = "DUBase9"
        Me.DUBase9.Size = New System.Drawing.Size(87, 22)
        Me.DUBase9.TabIndex = 32
        Me.DUBase9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUx100_9
        '
        Me.DUx100_9.Location = New System.Drawing.Point(180, 318)
        Me.DUx100_9.Margin = New System.Windows.Forms.Padding(4)
        Me.DUx100_9.Name = "DUx100_9"
        Me.DUx100_9.Size = New System.Drawing.Size(87, 22)
        Me.DUx100_9.TabIndex = 33
        Me.DUx100_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.DUDa1)
        Me.Panel3.Controls.Add(Me.DUA1)
        Me.Panel3.Controls.Add(Me.DUDa2)
        Me.Panel3.Controls.Add(Me.DUA2)
        Me.Panel3.Controls.Add(Me.DUDa3)
        Me.Panel3.Controls.Add(Me.DUA3)
        Me.Panel3.Controls.Add(Me.DUDa4)
        Me.Panel3.Controls.Add(Me.DUA4)
        Me.Panel3.Controls.Add(Me.DUDa5)
        Me.Panel3.Controls.Add(Me.DUA5)
        Me.Panel3.Controls.Add(Me.DUDa6)
        Me.Panel3.Controls.Add(Me.DUA6)
        Me.Panel3.Controls.Add(Me.DUDa7)
        Me.Panel3.Controls.Add(Me.DUA7)
        Me.Panel3.Controls.Add(Me.Label49)
        Me.Panel3.Controls.Add(Me.DUDa8)
        Me.Panel3.Controls.Add(Me.Label50)
        Me.Panel3.Controls.Add(Me.DUA8)
        Me.Panel3.Controls.Add(Me.DUDa9)
        Me.Panel3.Controls.Add(Me.DUA9)
        Me.Panel3.Controls.Add(Me.DUA10)
        Me.Panel3.Controls.Add(Me.DUDa10)
        Me.Panel3.Location = New System.Drawing.Point(11, 9)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(276, 393)
        Me.Panel3.TabIndex = 55
        '
        'DUDa1
        '
        Me.DUDa1.Location = New System.Drawing.Point(17, 59)
        Me.DUDa1.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa1.Name = "DUDa1"
        Me.DUDa1.ReadOnly = True
        Me.DUDa1.Size = New System.Drawing.Size(87, 22)
        Me.DUDa1.TabIndex = 0
        Me.DUDa1.Text = "0"
        Me.DUDa1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA1
        '
        Me.DUA1.Location = New System.Drawing.Point(160, 59)
        Me.DUA1.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA1.Name = "DUA1"
        Me.DUA1.Size = New System.Drawing.Size(87, 22)
        Me.DUA1.TabIndex = 1
        Me.DUA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUDa2
        '
        Me.DUDa2.Location = New System.Drawing.Point(17, 91)
        Me.DUDa2.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa2.Name = "DUDa2"
        Me.DUDa2.ReadOnly = True
        Me.DUDa2.Size = New System.Drawing.Size(87, 22)
        Me.DUDa2.TabIndex = 4
        Me.DUDa2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA2
        '
        Me.DUA2.Location = New System.Drawing.Point(160, 91)
        Me.DUA2.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA2.Name = "DUA2"
        Me.DUA2.Size = New System.Drawing.Size(87, 22)
        Me.DUA2.TabIndex = 5
        Me.DUA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUDa3
        '
        Me.DUDa3.Location = New System.Drawing.Point(17, 123)
        Me.DUDa3.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa3.Name = "DUDa3"
        Me.DUDa3.ReadOnly = True
        Me.DUDa3.Size = New System.Drawing.Size(87, 22)
        Me.DUDa3.TabIndex = 8
        Me.DUDa3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA3
        '
        Me.DUA3.Location = New System.Drawing.Point(160, 123)
        Me.DUA3.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA3.Name = "DUA3"
        Me.DUA3.Size = New System.Drawing.Size(87, 22)
        Me.DUA3.TabIndex = 9
        Me.DUA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUDa4
        '
        Me.DUDa4.Location = New System.Drawing.Point(17, 155)
        Me.DUDa4.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa4.Name = "DUDa4"
        Me.DUDa4.ReadOnly = True
        Me.DUDa4.Size = New System.Drawing.Size(87, 22)
        Me.DUDa4.TabIndex = 12
        Me.DUDa4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA4
        '
        Me.DUA4.Location = New System.Drawing.Point(160, 155)
        Me.DUA4.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA4.Name = "DUA4"
        Me.DUA4.Size = New System.Drawing.Size(87, 22)
        Me.DUA4.TabIndex = 13
        Me.DUA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUDa5
        '
        Me.DUDa5.Location = New System.Drawing.Point(17, 187)
        Me.DUDa5.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa5.Name = "DUDa5"
        Me.DUDa5.ReadOnly = True
        Me.DUDa5.Size = New System.Drawing.Size(87, 22)
        Me.DUDa5.TabIndex = 16
        Me.DUDa5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA5
        '
        Me.DUA5.Location = New System.Drawing.Point(160, 187)
        Me.DUA5.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA5.Name = "DUA5"
        Me.DUA5.Size = New System.Drawing.Size(87, 22)
        Me.DUA5.TabIndex = 17
        Me.DUA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUDa6
        '
        Me.DUDa6.Location = New System.Drawing.Point(17, 219)
        Me.DUDa6.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa6.Name = "DUDa6"
        Me.DUDa6.ReadOnly = True
        Me.DUDa6.Size = New System.Drawing.Size(87, 22)
        Me.DUDa6.TabIndex = 20
        Me.DUDa6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA6
        '
        Me.DUA6.Location = New System.Drawing.Point(160, 219)
        Me.DUA6.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA6.Name = "DUA6"
        Me.DUA6.Size = New System.Drawing.Size(87, 22)
        Me.DUA6.TabIndex = 21
        Me.DUA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUDa7
        '
        Me.DUDa7.Location = New System.Drawing.Point(17, 251)
        Me.DUDa7.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa7.Name = "DUDa7"
        Me.DUDa7.ReadOnly = True
        Me.DUDa7.Size = New System.Drawing.Size(87, 22)
        Me.DUDa7.TabIndex = 23
        Me.DUDa7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA7
        '
        Me.DUA7.Location = New System.Drawing.Point(160, 251)
        Me.DUA7.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA7.Name = "DUA7"
        Me.DUA7.Size = New System.Drawing.Size(87, 22)
        Me.DUA7.TabIndex = 24
        Me.DUA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(195, 27)
        Me.Label49.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(17, 17)
        Me.Label49.TabIndex = 39
        Me.Label49.Text = "A"
        '
        'DUDa8
        '
        Me.DUDa8.Location = New System.Drawing.Point(17, 283)
        Me.DUDa8.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa8.Name = "DUDa8"
        Me.DUDa8.ReadOnly = True
        Me.DUDa8.Size = New System.Drawing.Size(87, 22)
        Me.DUDa8.TabIndex = 26
        Me.DUDa8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(47, 27)
        Me.Label50.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(27, 17)
        Me.Label50.TabIndex = 38
        Me.Label50.Text = "DA"
        '
        'DUA8
        '
        Me.DUA8.Location = New System.Drawing.Point(160, 283)
        Me.DUA8.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA8.Name = "DUA8"
        Me.DUA8.Size = New System.Drawing.Size(87, 22)
        Me.DUA8.TabIndex = 27
        Me.DUA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUDa9
        '
        Me.DUDa9.Location = New System.Drawing.Point(17, 315)
        Me.DUDa9.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa9.Name = "DUDa9"
        Me.DUDa9.ReadOnly = True
        Me.DUDa9.Size = New System.Drawing.Size(87, 22)
        Me.DUDa9.TabIndex = 30
        Me.DUDa9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA9
        '
        Me.DUA9.Location = New System.Drawing.Point(160, 315)
        Me.DUA9.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA9.Name = "DUA9"
        Me.DUA9.Size = New System.Drawing.Size(87, 22)
        Me.DUA9.TabIndex = 31
        Me.DUA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUA10
        '
        Me.DUA10.Location = New System.Drawing.Point(160, 347)
        Me.DUA10.Margin = New System.Windows.Forms.Padding(4)
        Me.DUA10.Name = "DUA10"
        Me.DUA10.ReadOnly = True
        Me.DUA10.Size = New System.Drawing.Size(87, 22)
        Me.DUA10.TabIndex = 35
        Me.DUA10.Text = "..."
        Me.DUA10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DUDa10
        '
        Me.DUDa10.Location = New System.Drawing.Point(17, 347)
        Me.DUDa10.Margin = New System.Windows.Forms.Padding(4)
        Me.DUDa10.Name = "DUDa10"
        Me.DUDa10.Size = New System.Drawing.Size(87, 22)
        Me.DUDa10.TabIndex = 34
        Me.DUDa10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(605, 412)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Biologico"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.BIOCosto1)
        Me.Panel5.Controls.Add(Me.BIODA1)
        Me.Panel5.Controls.Add(Me.BIOA1)
        Me.Panel5.Controls.Add(Me.Label51)
        Me.Panel5.Controls.Add(Me.BIODA2)
        Me.Panel5.Controls.Add(Me.BIOCosto2)
        Me.Panel5.Controls.Add(Me.BIOA2)
        Me.Panel5.Controls.Add(Me.Label52)
        Me.Panel5.Controls.Add(Me.BIODA3)
        Me.Panel5.Controls.Add(Me.BIOA3)
        Me.Panel5.Controls.Add(Me.Label53)
        Me.Panel5.Controls.Add(Me.BIODA4)
        Me.Panel5.Controls.Add(Me.BIOCosto3)
        Me.Panel5.Controls.Add(Me.BIOA4)
        Me.Panel5.Controls.Add(Me.Label54)
        Me.Panel5.Controls.Add(Me.BIODA5)
        Me.Panel5.Controls.Add(Me.BIOA5)
        Me.Panel5.Controls.Add(Me.Label55)
        Me.Panel5.Controls.Add(Me.BIODA6)
        Me.Panel5.Controls.Add(Me.BIOCosto4)
        Me.Panel5.Controls.Add(Me.BIOA6)
        Me.Panel5.Controls.Add(Me.Label56)
        Me.Panel5.Controls.Add(Me.BIODA7)
        Me.Panel5.Controls.Add(Me.BIOA7)
        Me.Panel5.Controls.Add(Me.Label57)
        Me.Panel5.Controls.Add(Me.Label63)
        Me.Panel5.Controls.Add(Me.BIOCosto5)
        Me.Panel5.Controls.Add(Me.BIODA8)
        Me.Panel5.Controls.Add(Me.Label58)
        Me.Panel5.Controls.Add(Me.Label64)
        Me.Panel5.Controls.Add(Me.BIOA8)
        Me.Panel5.Controls.Add(Me.Label59)
        Me.Panel5.Controls.Add(Me.BIODA9)
        Me.Panel5.Controls.Add(Me.BIOCosto6)
        Me.Panel5.Controls.Add(Me.BIOA9)
        Me.Panel5.Controls.Add(Me.Label60)
        Me.Panel5.Controls.Add(Me.BIOA10)
        Me.Panel5.Controls.Add(Me.BIODA10)
        Me.Panel5.Controls.Add(Me.BIOCosto7)
        Me.Panel5.Controls.Add(Me.BIOCosto10)
        Me.Panel5.Controls.Add(Me.BIOCosto9)
        Me.Panel5.Controls.Add(Me.BIOCosto8)
        Me.Panel5.Controls.Add(Me.Label62)
        Me.Panel5.Location = New System.Drawing.Point(11, 7)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(467, 393)
        Me.Panel5.TabIndex = 57
        '
        'BIOCosto1
        '
        Me.BIOCosto1.Location = New System.Drawing.Point(316, 59)
        Me.BIOCosto1.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto1.Name = "BIOCosto1"
        Me.BIOCosto1.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto1.TabIndex = 2
        Me.BIOCosto1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIODA1
        '
        Me.BIODA1.Location = New System.Drawing.Point(17, 59)
        Me.BIODA1.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA1.Name = "BIODA1"
        Me.BIODA1.ReadOnly = True
        Me.BIODA1.Size = New System.Drawing.Size(87, 22)
        Me.BIODA1.TabIndex = 0
        Me.BIODA1.Text = "0"
        Me.BIODA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOA1
        '
        Me.BIOA1.Location = New System.Drawing.Point(160, 59)
        Me.BIOA1.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA1.Name = "BIOA1"
        Me.BIOA1.Size = New System.Drawing.Size(87, 22)
        Me.BIOA1.TabIndex = 1
        Me.BIOA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(291, 351)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(16, 17)
        Me.Label51.TabIndex = 52
        Me.Label51.Text = "€"
        '
        'BIODA2
        '
        Me.BIODA2.Location = New System.Drawing.Point(17, 91)
        Me.BIODA2.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA2.Name = "BIODA2"
        Me.BIODA2.ReadOnly = True
        Me.BIODA2.Size = New System.Drawing.Size(87, 22)
        Me.BIODA2.TabIndex = 4
        Me.BIODA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOCosto2
        '
        Me.BIOCosto2.Location = New System.Drawing.Point(316, 91)
        Me.BIOCosto2.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto2.Name = "BIOCosto2"
        Me.BIOCosto2.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto2.TabIndex = 6
        Me.BIOCosto2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOA2
        '
        Me.BIOA2.Location = New System.Drawing.Point(160, 91)
        Me.BIOA2.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA2.Name = "BIOA2"
        Me.BIOA2.Size = New System.Drawing.Size(87, 22)
        Me.BIOA2.TabIndex = 5
        Me.BIOA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(291, 319)
        Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(16, 17)
        Me.Label52.TabIndex = 51
        Me.Label52.Text = "€"
        '
        'BIODA3
        '
        Me.BIODA3.Location = New System.Drawing.Point(17, 123)
        Me.BIODA3.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA3.Name = "BIODA3"
        Me.BIODA3.ReadOnly = True
        Me.BIODA3.Size = New System.Drawing.Size(87, 22)
        Me.BIODA3.TabIndex = 8
        Me.BIODA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOA3
        '
        Me.BIOA3.Location = New System.Drawing.Point(160, 123)
        Me.BIOA3.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA3.Name = "BIOA3"
        Me.BIOA3.Size = New System.Drawing.Size(87, 22)
        Me.BIOA3.TabIndex = 9
        Me.BIOA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(291, 287)
        Me.Label53.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(16, 17)
        Me.Label53.TabIndex = 50
        Me.Label53.Text = "€"
        '
        'BIODA4
        '
        Me.BIODA4.Location = New System.Drawing.Point(17, 155)
        Me.BIODA4.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA4.Name = "BIODA4"
        Me.BIODA4.ReadOnly = True
        Me.BIODA4.Size = New System.Drawing.Size(87, 22)
        Me.BIODA4.TabIndex = 12
        Me.BIODA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOCosto3
        '
        Me.BIOCosto3.Location = New System.Drawing.Point(316, 123)
        Me.BIOCosto3.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto3.Name = "BIOCosto3"
        Me.BIOCosto3.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto3.TabIndex = 10
        Me.BIOCosto3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOA4
        '
        Me.BIOA4.Location = New System.Drawing.Point(160, 155)
        Me.BIOA4.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA4.Name = "BIOA4"
        Me.BIOA4.Size = New System.Drawing.Size(87, 22)
        Me.BIOA4.TabIndex = 13
        Me.BIOA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(291, 255)
        Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(16, 17)
        Me.Label54.TabIndex = 49
        Me.Label54.Text = "€"
        '
        'BIODA5
        '
        Me.BIODA5.Location = New System.Drawing.Point(17, 187)
        Me.BIODA5.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA5.Name = "BIODA5"
        Me.BIODA5.ReadOnly = True
        Me.BIODA5.Size = New System.Drawing.Size(87, 22)
        Me.BIODA5.TabIndex = 16
        Me.BIODA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOA5
        '
        Me.BIOA5.Location = New System.Drawing.Point(160, 187)
        Me.BIOA5.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA5.Name = "BIOA5"
        Me.BIOA5.Size = New System.Drawing.Size(87, 22)
        Me.BIOA5.TabIndex = 17
        Me.BIOA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(291, 223)
        Me.Label55.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(16, 17)
        Me.Label55.TabIndex = 48
        Me.Label55.Text = "€"
        '
        'BIODA6
        '
        Me.BIODA6.Location = New System.Drawing.Point(17, 219)
        Me.BIODA6.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA6.Name = "BIODA6"
        Me.BIODA6.ReadOnly = True
        Me.BIODA6.Size = New System.Drawing.Size(87, 22)
        Me.BIODA6.TabIndex = 20
        Me.BIODA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOCosto4
        '
        Me.BIOCosto4.Location = New System.Drawing.Point(316, 155)
        Me.BIOCosto4.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto4.Name = "BIOCosto4"
        Me.BIOCosto4.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto4.TabIndex = 14
        Me.BIOCosto4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOA6
        '
        Me.BIOA6.Location = New System.Drawing.Point(160, 219)
        Me.BIOA6.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA6.Name = "BIOA6"
        Me.BIOA6.Size = New System.Drawing.Size(87, 22)
        Me.BIOA6.TabIndex = 21
        Me.BIOA6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(291, 191)
        Me.Label56.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(16, 17)
        Me.Label56.TabIndex = 47
        Me.Label56.Text = "€"
        '
        'BIODA7
        '
        Me.BIODA7.Location = New System.Drawing.Point(17, 251)
        Me.BIODA7.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA7.Name = "BIODA7"
        Me.BIODA7.ReadOnly = True
        Me.BIODA7.Size = New System.Drawing.Size(87, 22)
        Me.BIODA7.TabIndex = 23
        Me.BIODA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOA7
        '
        Me.BIOA7.Location = New System.Drawing.Point(160, 251)
        Me.BIOA7.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA7.Name = "BIOA7"
        Me.BIOA7.Size = New System.Drawing.Size(87, 22)
        Me.BIOA7.TabIndex = 24
        Me.BIOA7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(291, 159)
        Me.Label57.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(16, 17)
        Me.Label57.TabIndex = 46
        Me.Label57.Text = "€"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(195, 27)
        Me.Label63.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(17, 17)
        Me.Label63.TabIndex = 39
        Me.Label63.Text = "A"
        '
        'BIOCosto5
        '
        Me.BIOCosto5.Location = New System.Drawing.Point(316, 187)
        Me.BIOCosto5.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto5.Name = "BIOCosto5"
        Me.BIOCosto5.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto5.TabIndex = 18
        Me.BIOCosto5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIODA8
        '
        Me.BIODA8.Location = New System.Drawing.Point(17, 283)
        Me.BIODA8.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA8.Name = "BIODA8"
        Me.BIODA8.ReadOnly = True
        Me.BIODA8.Size = New System.Drawing.Size(87, 22)
        Me.BIODA8.TabIndex = 26
        Me.BIODA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(291, 127)
        Me.Label58.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(16, 17)
        Me.Label58.TabIndex = 45
        Me.Label58.Text = "€"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(47, 27)
        Me.Label64.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(27, 17)
        Me.Label64.TabIndex = 38
        Me.Label64.Text = "DA"
        '
        'BIOA8
        '
        Me.BIOA8.Location = New System.Drawing.Point(160, 283)
        Me.BIOA8.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA8.Name = "BIOA8"
        Me.BIOA8.Size = New System.Drawing.Size(87, 22)
        Me.BIOA8.TabIndex = 27
        Me.BIOA8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(291, 95)
        Me.Label59.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(16, 17)
        Me.Label59.TabIndex = 44
        Me.Label59.Text = "€"
        '
        'BIODA9
        '
        Me.BIODA9.Location = New System.Drawing.Point(17, 315)
        Me.BIODA9.Margin = New System.Windows.Forms.Padding(4)
        Me.BIODA9.Name = "BIODA9"
        Me.BIODA9.ReadOnly = True
        Me.BIODA9.Size = New System.Drawing.Size(87, 22)
        Me.BIODA9.TabIndex = 30
        Me.BIODA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOCosto6
        '
        Me.BIOCosto6.Location = New System.Drawing.Point(316, 219)
        Me.BIOCosto6.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOCosto6.Name = "BIOCosto6"
        Me.BIOCosto6.Size = New System.Drawing.Size(87, 22)
        Me.BIOCosto6.TabIndex = 21
        Me.BIOCosto6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BIOA9
        '
        Me.BIOA9.Location = New System.Drawing.Point(160, 315)
        Me.BIOA9.Margin = New System.Windows.Forms.Padding(4)
        Me.BIOA9.Name = "BIOA9"
        Me.BIOA9.Size = New System.Drawing.Size(87, 22)
        Me.BIOA9.TabIndex = 31
        Me.BIOA9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    End Sub

End Class
