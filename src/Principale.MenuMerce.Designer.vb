Partial Class Principale
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents MerceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CaricoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaMerceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaricoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpostamentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RicercaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
