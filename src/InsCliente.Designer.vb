<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InsCliente
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Name = "InsCliente"
        Me.Text = "Nuovo Cliente"
        Me.ResumeLayout(False)
    End Sub
End Class
