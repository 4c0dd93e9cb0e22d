<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class GestMisura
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
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestMisura))
        Label3 = New Label()
        Label2 = New Label()
        Label1 = New Label()
        TextBox2 = New TextBox()
        TextBox1 = New TextBox()
        Button3 = New Button()
        Button2 = New Button()
        Button1 = New Button()
        DataGridView1 = New DataGridView()
        Column1 = New DataGridViewTextBoxColumn()
        CType(DataGridView1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Drawing.Point(175, 119)
        Label3.Name = "Label3"
        Label3.Size = New Drawing.Size(41, 13)
        Label3.TabIndex = 35
        Label3.Text = "Inserita"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Drawing.Point(175, 49)
        Label2.Name = "Label2"
        Label2.Size = New Drawing.Size(62, 13)
        Label2.TabIndex = 34
        Label2.Text = "Selezionata"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Drawing.Point(12, 10)
        Label1.Name = "Label1"
        Label1.Size = New Drawing.Size(0, 13)
        Label1.TabIndex = 33
        ' 
        ' TextBox2
        ' 
        TextBox2.Location = New Drawing.Point(173, 135)
        TextBox2.MaxLength = 2
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New Drawing.Size(100, 20)
        TextBox2.TabIndex = 32
        ' 
        ' TextBox1
        ' 
        TextBox1.BackColor = Drawing.SystemColors.ControlLight
        TextBox1.Location = New Drawing.Point(173, 70)
        TextBox1.Name = "TextBox1"
        TextBox1.ReadOnly = True
        TextBox1.Size = New Drawing.Size(100, 20)
        TextBox1.TabIndex = 31
        ' 
        ' Button3
        ' 
        Button3.BackColor = Drawing.Color.Yellow
        Button3.Enabled = False
        Button3.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        Button3.Location = New Drawing.Point(198, 257)
        Button3.Name = "Button3"
        Button3.Size = New Drawing.Size(75, 37)
        Button3.TabIndex = 30
        Button3.Text = "Salva Nuova"
        Button3.UseVisualStyleBackColor = False
        ' 
        ' Button2
        ' 
        Button2.BackColor = Drawing.Color.Lime
        Button2.Enabled = False
        Button2.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        Button2.Location = New Drawing.Point(198, 228)
        Button2.Name = "Button2"
        Button2.Size = New Drawing.Size(75, 23)
        Button2.TabIndex = 29
        Button2.Text = "Modifica"
        Button2.UseVisualStyleBackColor = False
        ' 
        ' Button1
        ' 
        Button1.BackColor = Drawing.Color.Red
        Button1.Enabled = False
        Button1.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        Button1.Location = New Drawing.Point(198, 199)
        Button1.Name = "Button1"
        Button1.Size = New Drawing.Size(75, 23)
        Button1.TabIndex = 28
        Button1.Text = "Elimina"
        Button1.UseVisualStyleBackColor = False
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {Column1})
        DataGridView1.Location = New Drawing.Point(12, 47)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.ReadOnly = True
        DataGridView1.RowHeadersVisible = False
        DataGridView1.Size = New Drawing.Size(155, 247)
        DataGridView1.TabIndex = 27
        ' 
        ' Column1
        ' 
        Column1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column1.HeaderText = "Tipologia"
        Column1.Name = "Column1"
        Column1.ReadOnly = True
        ' 
        ' GestMisura
        ' 
        AutoScaleDimensions = New Drawing.SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        AutoScroll = True
        ClientSize = New Drawing.Size(285, 311)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(TextBox2)
        Controls.Add(TextBox1)
        Controls.Add(Button3)
        Controls.Add(Button2)
        Controls.Add(Button1)
        Controls.Add(DataGridView1)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Drawing.Icon)
        Name = "GestMisura"
        StartPosition = FormStartPosition.Manual
        Text = "Gestione unità di Misura"
        CType(DataGridView1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As DataGridView
End Class
