Partial Public Class ModFatturaR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers bind to these fields with Handles clauses, so renaming or removing
    ''' a field here breaks every Handles clause that names it. Friend access lets other code in the
    ''' same assembly read and change these controls directly.
    ''' </summary>
    Friend WithEvents Label33 As Label
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridView1 As DataGridView
    Dim NumPagParziale As Integer = 1
    Dim RigaI As Integer
    Dim STARTC As Integer
    Dim ENDC As Integer
    Dim RigheAssegnatePerPagina As Integer
    Dim RIGHEfatte As Integer
End Class
