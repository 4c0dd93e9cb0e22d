Partial Class Principale
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents DUA2 As System.Windows.Forms.TextBox
    Friend WithEvents DUA1 As System.Windows.Forms.TextBox
    Friend WithEvents IVA4 As System.Windows.Forms.TextBox
    Friend WithEvents IVA3 As System.Windows.Forms.TextBox
    Friend WithEvents IVA2 As System.Windows.Forms.TextBox
    Friend WithEvents IVA1 As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker5 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker6 As System.ComponentModel.BackgroundWorker
    Friend WithEvents SMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImportaDamdbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IDUnica As System.Windows.Forms.TextBox
    Friend WithEvents IDIntegrato As System.Windows.Forms.TextBox
    Friend WithEvents IDBiologico As System.Windows.Forms.TextBox
    Friend WithEvents IDIndennitàCompensativa As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxNegozioFatture As System.Windows.Forms.TextBox
End Class
