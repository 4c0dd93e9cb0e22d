<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Scadenzario
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Name = "Scadenzario"
        Me.Text = "Scadenzario"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
End Class
