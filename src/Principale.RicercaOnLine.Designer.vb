Partial Class Principale
    Inherits System.Windows.Forms.Form

    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RiceraOnLineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
