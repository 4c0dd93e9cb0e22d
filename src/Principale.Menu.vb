Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------Voci senza azione propria-------------------------------------------
    ' Menu parents that only open their drop-down, and the hidden developer controls.
    Private Sub ClientiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClientiToolStripMenuItem.Click
    End Sub

    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
    End Sub

    Private Sub SianToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SianToolStripMenuItem.Click
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
    End Sub

    ''' <summary>
    ''' PrefBoll's text changes run nothing here, so code that fills it at run time has no side
    ''' effect through this handler.
    ''' </summary>
    Private Sub PrefBoll_TextChanged(sender As Object, e As EventArgs) Handles PrefBoll.TextChanged
    End Sub

    '----------------------------------------------------------------------Barra degli strumenti-------------------------------------------
    ' Each toolbar button is on only while its menu twin and the section that holds it are on,
    ' so that with nobody logged in the toolbar opens nothing.
    Private Sub SezioneToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles ClientiToolStripMenuItem.EnabledChanged, MerceToolStripMenuItem.EnabledChanged, FatturazioneToolStripMenuItem1.EnabledChanged, DatiInterniToolStripMenuItem.EnabledChanged, EsportaToolStripMenuItem.EnabledChanged, AggiornamentoSoftwareToolStripMenuItem.EnabledChanged
        ' All eleven buttons are recomputed whichever listed item raised the event, so the order
        ' in which the licence checks flip the menus does not matter. Items missing from Handles,
        ' such as MagazzinoToolStripMenuItem and OrdinazioniToolStripMenuItem, never trigger this
        ' recompute.
        ToolStripButton1.Enabled = ClientiToolStripMenuItem.Enabled
        ToolStripButton2.Enabled = ClientiToolStripMenuItem.Enabled
        ToolStripButton3.Enabled = ClientiToolStripMenuItem.Enabled
        ToolStripButton4.Enabled = ClientiToolStripMenuItem.Enabled
        ToolStripButton5.Enabled = ClientiToolStripMenuItem.Enabled
        ' Buttons 6 and 7 follow MerceToolStripMenuItem. Button 7 opens Vendita through its shared
        ' handler below.
        ToolStripButton6.Enabled = MerceToolStripMenuItem.Enabled
        ToolStripButton7.Enabled = MerceToolStripMenuItem.Enabled
        ToolStripButton9.Enabled = FatturazioneToolStripMenuItem1.Enabled
        ' Button 8 needs both items enabled. After a hardware mismatch the start-up check leaves
        ' DatiInterniToolStripMenuItem on and EsportaToolStripMenuItem off, so button 10 turns on
        ' while button 8 stays off.
        ToolStripButton8.Enabled = DatiInterniToolStripMenuItem.Enabled And EsportaToolStripMenuItem.Enabled
        ToolStripButton10.Enabled = DatiInterniToolStripMenuItem.Enabled
        ' Button 11 shares AggiornamentoSoftwareToolStripMenuItem's click handler, so it is gated
        ' by that item as well.
        ToolStripButton11.Enabled = DatiInterniToolStripMenuItem.Enabled And AggiornamentoSoftwareToolStripMenuItem.Enabled
    End Sub

    '----------------------------------------------------------------------Sian-------------------------------------------
    Private Sub SianWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SianWebToolStripMenuItem.Click
        ' Every form-opening handler in this file follows the same pattern. The form is shown as a
        ' child of this window only when controlli() returns 0. Any other value shows the database
        ' warning and opens nothing.
        If controlli() = 0 Then
            Sian.MdiParent = Me
            Sian.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ' ReFunControlli returns to 0 on both branches, so each click starts from 0 whatever the
        ' previous result was. The start-up checks set it to 1 on failure.
        ReFunControlli = 0
    End Sub

    Private Sub SianPlusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SianPlusToolStripMenuItem.Click
        If controlli() = 0 Then
            ' Sian_plus is a separate form from Sian, so each entry opens its own window.
            Sian_plus.MdiParent = Me
            Sian_plus.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub SianDUToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SianDUToolStripMenuItem.Click
        If controlli() = 0 Then
            ' No shared helper exists. Changing the guard pattern means editing every handler in
            ' this file one by one.
            Sian_plus_DU.MdiParent = Me
            Sian_plus_DU.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    '----------------------------------------------------------------------Bollettini-------------------------------------------
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click, ToolStripButton3.Click
        ' This handler is also bound to ToolStripButton3, which follows ClientiToolStripMenuItem's
        ' enabled state. The toolbar can therefore open GestBollettini only while that menu is
        ' enabled.
        If controlli() = 0 Then
            GestBollettini.MdiParent = Me
            GestBollettini.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub GestionePagamentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestionePagamentiToolStripMenuItem.Click, ToolStripButton4.Click
        ' ToolStripButton4 shares this handler and is also gated by ClientiToolStripMenuItem.
        If controlli() = 0 Then
            SistemaPagamentoBollettini.MdiParent = Me
            SistemaPagamentoBollettini.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub GestioneVersamentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestioneVersamentiToolStripMenuItem.Click
        ' No toolbar button is bound here, so only the menu entry opens GestVersamenti.
        If controlli() = 0 Then
            GestVersamenti.MdiParent = Me
            GestVersamenti.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    '----------------------------------------------------------------------Prodotti/Servizi-------------------------------------------
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        If controlli() = 0 Then
            ' The form is named by its class, which in Visual Basic means its default instance. A
            ' second click while the window is open shows that same window instead of creating a
            ' new one.
            CaricoMerceConFattura.MdiParent = Me
            CaricoMerceConFattura.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        If controlli() = 0 Then
            ' Only the menu entry opens SchedaMerce. No toolbar button shares this handler.
            SchedaMerce.MdiParent = Me
            SchedaMerce.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' ToolStripButton7 shares this handler and follows MerceToolStripMenuItem's enabled state.
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click, ToolStripButton7.Click
        If controlli() = 0 Then
            Vendita.MdiParent = Me
            Vendita.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ' Ricerca On Line: the menu is shown only when the module is enabled (ModuloRicercaOnLine).
    Private Sub SelReteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelReteToolStripMenuItem.Click
        ' Hiding the menu hides these items, but each click still runs the controlli() guard.
        If controlli() = 0 Then
            SelROL.MdiParent = Me
            SelROL.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub CercaNellaReteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CercaNellaReteToolStripMenuItem.Click
        ' CercaROL goes through the same guard and reset as the other network entries.
        If controlli() = 0 Then
            CercaROL.MdiParent = Me
            CercaROL.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub SincronizzaReteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SincronizzaReteToolStripMenuItem.Click
        ' SincronizzaROL is opened the same way. No toolbar button reaches it.
        If controlli() = 0 Then
            SincronizzaROL.MdiParent = Me
            SincronizzaROL.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    '----------------------------------------------------------------------Ordinazioni-------------------------------------------
    Private Sub NuovaOrdinazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaOrdinazioneToolStripMenuItem.Click
        ' Inserting, revising, deleting and listing orders each use a separate form, and each
        ' handler repeats the guard.
        If controlli() = 0 Then
            InsOrdinazione.MdiParent = Me
            InsOrdinazione.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ModificaOrdinazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaOrdinazioneToolStripMenuItem.Click
        If controlli() = 0 Then
            ' MdiParent is set before Show, so the window appears inside this one from the start.
            RevOrdinazione.MdiParent = Me
            RevOrdinazione.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub CancellaOrdinazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancellaOrdinazioneToolStripMenuItem.Click
        If controlli() = 0 Then
            ' DelOrdinazione opens only after the check passes.
            DelOrdinazione.MdiParent = Me
            DelOrdinazione.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ListaOrdinazioniToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListaOrdinazioniToolStripMenuItem.Click
        If controlli() = 0 Then
            ' VisualOrdinazione follows the same order: check, parent, show, reset.
            VisualOrdinazione.MdiParent = Me
            VisualOrdinazione.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    '----------------------------------------------------------------------Fatture Emesse-------------------------------------------
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click, ToolStripButton9.Click
        ' ToolStripButton9 shares this handler and follows FatturazioneToolStripMenuItem1, so
        ' issued invoices can also be entered from the toolbar.
        If controlli() = 0 Then
            InsFattura.MdiParent = Me
            InsFattura.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        If controlli() = 0 Then
            ' ModFattura has no toolbar binding and opens only from the menu.
            ModFattura.MdiParent = Me
            ModFattura.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        If controlli() = 0 Then
            ' DelFattura is guarded like the rest.
            DelFattura.MdiParent = Me
            DelFattura.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        If controlli() = 0 Then
            ' VisualFattura completes the four issued-invoice entries.
            VisualFattura.MdiParent = Me
            VisualFattura.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    '----------------------------------------------------------------------Fatture Ricevute-------------------------------------------
    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
        ' The received-invoice handlers mirror the issued-invoice ones one for one, using the
        ' forms ending in R. Keep the two groups in step when changing either.
        If controlli() = 0 Then
            InsFatturaR.MdiParent = Me
            InsFatturaR.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        If controlli() = 0 Then
            ' ModFatturaR is opened the same way as ModFattura.
            ModFatturaR.MdiParent = Me
            ModFatturaR.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click
        If controlli() = 0 Then
            ' DelFatturaR follows the same pattern.
            DelFatturaR.MdiParent = Me
            DelFatturaR.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        If controlli() = 0 Then
            ' VisualFatturaR has no toolbar binding.
            VisualFatturaR.MdiParent = Me
            VisualFatturaR.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    '----------------------------------------------------------------------Ricevute Fiscali-------------------------------------------
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        ' The four receipt handlers repeat the pattern with their own forms and no toolbar
        ' buttons.
        If controlli() = 0 Then
            InsRicevutaFiscale.MdiParent = Me
            InsRicevutaFiscale.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        If controlli() = 0 Then
            ' ModRicevutaFiscale opens only after controlli() returns 0.
            ModRicevutaFiscale.MdiParent = Me
            ModRicevutaFiscale.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        If controlli() = 0 Then
            ' DelRicevutaFiscale follows the same pattern.
            DelRicevutaFiscale.MdiParent = Me
            DelRicevutaFiscale.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        If controlli() = 0 Then
            ' VisualRicevutaFiscale follows the same pattern.
            VisualRicevutaFiscale.MdiParent = Me
            VisualRicevutaFiscale.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    Private Sub NumerazioniDateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NumerazioniDateToolStripMenuItem.Click
        ' NumerazioniDateContabilità is reached from the menu only, behind the same guard.
        If controlli() = 0 Then
            NumerazioniDateContabilità.MdiParent = Me
            NumerazioniDateContabilità.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    '----------------------------------------------------------------------Allarmi, Aggiornamenti, SMS-------------------------------------------
    Private Sub AllarmToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllarmToolStripMenuItem.Click
        ' This handler only opens Allarm. It neither stops Timer2 nor resets the item's icon.
        If controlli() = 0 Then
            Allarm.MdiParent = Me
            Allarm.Show()
        Else
            MsgBox("Problema al DataBase!", MsgBoxStyle.Exclamation)
        End If
        ReFunControlli = 0
    End Sub

    ''' <summary>
    ''' While alarms are pending (Timer2 started by ControlloAllarm or by closing Allarm) the alarm
    ''' item switches between its two icons every tick.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Is compares the two Image objects by reference, not by content. Any image other than
        ' PictureBox11's, such as the starting one, is replaced by PictureBox11's on the first
        ' tick. Ticks then alternate between 10 and 11.
        If AllarmToolStripMenuItem.Image Is ArcImg.PictureBox11.Image Then
            AllarmToolStripMenuItem.Image = ArcImg.PictureBox10.Image
        Else
            AllarmToolStripMenuItem.Image = ArcImg.PictureBox11.Image
        End If
    End Sub

    Private Sub AggiornamentoSoftwareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornamentoSoftwareToolStripMenuItem.Click, ToolStripButton11.Click
        ' Unlike the form entries, this path runs no controlli() check before AggiornaDaMenu.
        AggiornaDaMenu()
    End Sub

    ''' <summary>
    ''' "1" from ModuloSMS (module enabled and its files present) shows the Invio SMS item; "0"
    ''' hides it.
    ''' </summary>
    Private Sub TextBoxSMS_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSMS.TextChanged
        ' Only the exact text "1" shows the item. Any other text, including empty, hides both the
        ' item and its separator, so no separator is left standing alone.
        If TextBoxSMS.Text = "1" Then
            SMSToolStripMenuItem.Visible = True
            ToolStripSeparator37.Visible = True
        Else
            SMSToolStripMenuItem.Visible = False
            ToolStripSeparator37.Visible = False
        End If
    End Sub

    '----------------------------------------------------------------------Download in background-------------------------------------------
    ' Each worker fetches one file from the vendor's server into the program folder; a failed
    ' download leaves no file, so the next start looks for it again.
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' A new client is created on each run, and any exception is swallowed, so the worker
        ' always finishes without reporting an error.
        Dim Scarica As New System.Net.WebClient
        Try
            ' The file is written into the program's startup folder under its fixed name.
            Scarica.DownloadFile("https://www.vendor.example/public/Software/TORVALIOAssistenza.exe", Application.StartupPath & "\TORVALIOAssistenza.exe")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Dim Scarica As New System.Net.WebClient
        Try
            Scarica.DownloadFile("https://www.vendor.example/public/Software/TORVALIOAggiornamenti.exe", Application.StartupPath & "\TORVALIOAggiornamenti.exe")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BackgroundWorker4_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker4.DoWork
        Try
            ' This uses the SMS001 field rather than a local client, so it shares that object with
            ' any other code using it.
            SMS001.DownloadFile("https://www.vendor.example/public/Software/Sms_Pub.exe", Application.StartupPath & "\Sms_Pub.exe")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BackgroundWorker5_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker5.DoWork
        Try
            ' The program file, its config and the data file each have their own worker, so one
            ' can fail while the others still arrive.
            SMS002.DownloadFile("https://www.vendor.example/public/Software/Sms_Pub.exe.config", Application.StartupPath & "\Sms_Pub.exe.config")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BackgroundWorker6_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker6.DoWork
        Try
            ' The data file is fetched over plain http, unlike the other downloads.
            SMS003.DownloadFile("http://www.vendor.example/public/Software/Dati_SMS.mdb", Application.StartupPath & "\Dati_SMS.mdb")
        Catch ex As Exception
        End Try
    End Sub

    '----------------------------------------------------------------------Informazioni su-------------------------------------------
    ''' <summary>
    ''' Product name and version as this program states them (NomeProdotto, NumeroV), read by About.
    ''' The version is written as CercaAGG writes it: 1000116 gives 6.1.16.
    ''' </summary>
    Friend ReadOnly Property NomeSoftware As String
        Get
            ' NomeProdotto is returned unchanged.
            Return NomeProdotto
        End Get
    End Property

    Friend ReadOnly Property VersioneSoftware As String
        Get
            ' NumeroV must have at least seven digits, or Substring throws. The first three digits
            ' are ignored. The fourth is added numerically to 6, and the last two are kept as
            ' text. For example, 1020305 gives "6.3.05" with its leading zero, and a fourth digit
            ' of 2 gives major version 8.
            Return 6 + NumeroV.ToString.Substring(3, 1) & "." & NumeroV.ToString.Substring(4, 1) & "." & NumeroV.ToString.Substring(5, 2)
        End Get
    End Property
End Class
