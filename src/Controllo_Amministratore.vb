Imports System.Data.OleDb
Public Class Controllo_Amministratore

    ''' <summary>
    ''' Built when the form is created, so Principale.TextBox5 must already hold the database path;
    ''' a later change to it is not picked up.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private Sub Controllo_Amministratore_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Counts active users and acts on the count: zero opens InsUtente, exactly one grants
    ''' administrator menus in Principale, any other count changes nothing.
    ''' </summary>
    Private Sub Controllo_Amministratore_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim objCommand As New System.Data.OleDb.OleDbCommand
        Dim DRVerificaUtenti As OleDbDataReader
        ' Opening only when closed lets the handler run again on a reused instance.
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        objCommand.Connection = objConnection
        Dim SelectUtente = "SELECT count(*) FROM Utente WHERE Attivo='SI'"
        Dim SqlCommandUtente As New OleDbCommand(SelectUtente, objConnection)
        ' count(*) returns exactly one row, so a single Read reaches the value.
        DRVerificaUtenti = SqlCommandUtente.ExecuteReader
        DRVerificaUtenti.Read()
        Dim NumUtenti As Integer = CInt(DRVerificaUtenti.Item(0))
        DRVerificaUtenti.Close()
        ' The connection is closed before branching, so no branch leaves it open.
        objConnection.Close()
        'Verificare se è un utente amministratore 
        If NumUtenti = 0 Then
            ' Setting MdiParent before Show makes InsUtente open inside Principale.
            InsUtente.MdiParent = Principale
            InsUtente.Show()
            Me.Close()
            ' Exit Sub skips the final Close below.
            Exit Sub

        ElseIf NumUtenti = 1 Then
            'Assegnare le autorizzazioni se l'utente è un amministratore
            Principale.TextBox1.Text = "Amministratore"
            Principale.ToolStripMenuItem48.Enabled = True
            Principale.ToolStripMenuItem49.Enabled = True
            Principale.ToolStripMenuItem50.Enabled = True
            Principale.ToolStripMenuItem51.Enabled = True
            Principale.ToolStripMenuItem52.Enabled = True
            Principale.ToolStripMenuItem53.Enabled = True
            Principale.ToolStripMenuItem57.Enabled = True
            Principale.ElencoUtentiToolStripMenuItem.Enabled = True
            ' Item 47 is the one menu turned off for the administrator.
            Principale.ToolStripMenuItem47.Enabled = False
            Principale.ClientiToolStripMenuItem.Enabled = True
            Principale.MerceToolStripMenuItem.Enabled = True
            Principale.MagazzinoToolStripMenuItem.Enabled = True
            Principale.OrdinazioniToolStripMenuItem.Enabled = True
            Principale.FatturazioneToolStripMenuItem1.Enabled = True
            Principale.DatiInterniToolStripMenuItem.Enabled = True
            Principale.ToolStripMenuItem54.Enabled = True
            ' Only some of the enabled items are also made visible.
            Principale.ToolStripMenuItem49.Visible = True
            Principale.ToolStripMenuItem50.Visible = True
            Principale.ElencoUtentiToolStripMenuItem.Visible = True
            Principale.ToolStripMenuItem51.Visible = True
            Principale.ToolStripMenuItem52.Visible = True
            Me.Close()
        End If
        ' Counts above one reach only this Close, leaving Principale untouched.
        Me.Close()

    End Sub
End Class
