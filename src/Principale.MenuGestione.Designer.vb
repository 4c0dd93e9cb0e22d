Partial Class Principale
    Inherits System.Windows.Forms.Form

    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents RitiroMerceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClientiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SchedaAttivitàToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArchivioSituazioniToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents ClientiToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AnagraficaDipendentiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnagraficaFornitoriToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AnagraficaRappresentatiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents RubricaTelefonicaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScadenzarioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InviaEmailToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CalendarioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
End Class
