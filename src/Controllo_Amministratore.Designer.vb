<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Controllo_Amministratore
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Puà essere modificata nella finestra di progettazione [sviluppo grafico].
    'Non modificarla con l'editor del codice, ad esempio nelle finestre di progettazione grafica.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Controllo_Amministratore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(115, 40)
        Me.Name = "Controllo_Amministratore"
        Me.Text = "Controllo_Amministratore"
        Me.ResumeLayout(False)

    End Sub

End Class
