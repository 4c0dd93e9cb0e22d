Imports System.Data.OleDb
Imports System.IO

Partial Public Class ModFattura
    Inherits System.Windows.Forms.Form

    Private Sub ModFattura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Order matters here. The customer and lookup lists are filled first, then
        ' riempicombonumerazione, whose selection of the blank series loads the years. The three
        ' amount boxes start at "0,00", the exact text their MouseClick handlers clear on the
        ' first click.
        riempicomboclienti()
        riempiartiva()
        riempiPagamento()
        riempicombonumerazione()
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
        controllomoduloPLUS()
    End Sub

    Private Sub controllomoduloPLUS()
        ' Only the exact values "SI" and "NO" change anything. "SI" shows the series selector and
        ' the Plus title, and any other value leaves the designer settings.
        If Principale.TextBox7.Text = "SI" Then
            Label33.Visible = True
            ComboBox10.Visible = True
            Text = "Modifica Fattura Plus"
        End If
        If Principale.TextBox7.Text = "NO" Then
            Label33.Visible = False
            ComboBox10.Visible = False
            Text = "Modifica Fattura"
        End If
    End Sub

    ''' <summary>
    ''' The numbering series: a single space (the default) or A to D; choosing one fills the years.
    ''' </summary>
    Private Sub riempicombonumerazione()
        ComboBox10.Items.Clear()
        ComboBox10.Items.Add(" ")
        ComboBox10.Items.Add("A")
        ComboBox10.Items.Add("B")
        ComboBox10.Items.Add("C")
        ComboBox10.Items.Add("D")
        ' Setting the index raises ComboBox10_SelectedIndexChanged, so the year list for the blank
        ' series is already loaded during Load.
        ComboBox10.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' One handler serves ComboBox10 and ComboBox4. Typed keys are discarded, so the series and the
    ''' payment can only come from their lists.
    ''' </summary>
    Private Sub ComboBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox10.KeyPress, ComboBox4.KeyPress
        e.Handled = True
    End Sub

    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        ' cancellafattura runs before the year list is rebuilt for the new series, so no year from
        ' the previous series remains.
        cancellafattura()
        riempianni()
    End Sub

    ''' <summary>
    ''' Fills the year list with the years that have invoices of the chosen numbering.
    ''' </summary>
    Private Sub riempianni()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ' The year, month and number lists are all emptied, because a new series invalidates every
        ' choice below it.
        ComboBox1.Items.Clear()
        ComboBox9.Items.Clear()
        ComboBox7.Items.Clear()
        Dim Cmd As New OleDbCommand("SELECT DISTINCT Anno FROM Fatture WHERE Numerazione=? ORDER BY Anno", objConnection)
        Cmd.Parameters.AddWithValue("?", ComboBox10.Text)
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        While Rd.Read()
            ComboBox1.Items.Add(Rd(0))
        End While
        Rd.Close()
        If ComboBox1.Items.Count > 0 Then
            ' The placeholder text is ignored by ComboBox1_SelectedIndexChanged_1, which reacts
            ' only to a real year.
            ComboBox1.Text = "Selezionare"
            ComboBox1.Enabled = True
        Else
            ComboBox1.Text = "Nessuna fattura emessa"
            ComboBox1.Enabled = False
        End If
        ComboBox9.Text = ""
        ComboBox9.Enabled = False
        ComboBox7.Text = ""
        ComboBox7.Enabled = False
        ' Months and numbers stay disabled until a year is chosen, and Button6 stays off until
        ' caricadatifattura enables it once an invoice is loaded.
        Button6.Enabled = False
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the customer list from Anagrafica (in the order the other invoice forms use);
    ''' CLIENTE(i) holds the ID of combo item i.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox8.Items.Clear()
        Dim RdConta As OleDbDataReader = New OleDbCommand("SELECT count(*) FROM Anagrafica", objConnection).ExecuteReader
        RdConta.Read()
        Dim NumClienti As Integer = RdConta(0)
        RdConta.Close()
        ' ReDim takes the upper bound, so the array has NumClienti + 1 slots. Only slots 0 to
        ' NumClienti - 1 are filled.
        ReDim CLIENTE(NumClienti)
        Dim Rd As OleDbDataReader = New OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome", objConnection).ExecuteReader
        ' Exactly NumClienti rows are read without checking Read, so this relies on the count
        ' taken just above. CLIENTE(I) is filled in the same step as combo item I, which keeps
        ' each index aligned with its ID.
        For I As Integer = 0 To NumClienti - 1
            Rd.Read()
            ' With a non-empty RagioneSociale the item reads "RagioneSociale (Cognome Nome)".
            ' Otherwise it reads just "Cognome Nome".
            If Rd(1).ToString <> "" Then
                ComboBox8.Items.Add(Rd(1).ToString & " (" & Rd(2).ToString & " " & Rd(3).ToString & ")")
            Else
                ComboBox8.Items.Add(Rd(2).ToString & " " & Rd(3).ToString)
            End If
            CLIENTE(I) = Rd(0)
        Next
        Rd.Close()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Neither this method nor riempiPagamento has an error handler, so a failure here propagates
    ''' out of the Load handler.
    ''' </summary>
    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox6.Items.Clear()
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT ARTIVA FROM ARTIVA ", objConnection).ExecuteReader
        While rd.Read()
            ComboBox6.Items.Add(rd(0).ToString)
        End While
        rd.Close()
    End Sub

    Private Sub riempiPagamento()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox4.Items.Clear()
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT Nome FROM Pagamento ", objConnection).ExecuteReader
        While rd.Read()
            ComboBox4.Items.Add(rd(0).ToString)
        End While
        rd.Close()
    End Sub

    ''' <summary>
    ''' A customer chosen in ComboBox8 is shown in the customer fields.
    ''' </summary>
    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        On Error GoTo FINE
        ' SelectedIndex is -1 after the list is cleared or when nothing is chosen. Leaving early
        ' keeps CLIENTE from being indexed with -1.
        If ComboBox8.SelectedIndex = -1 Then Exit Sub
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim Cmd As New OleDbCommand("SELECT * FROM Anagrafica WHERE ID=?", objConnection)
        Cmd.Parameters.AddWithValue("?", CLIENTE(ComboBox8.SelectedIndex))
        Dim Rd As OleDbDataReader = Cmd.ExecuteReader
        Rd.Read()
        ' Anagrafica fields are read by ordinal, so these positions follow its column order.
        ' TextBox6 receives the customer ID taken from CLIENTE.
        TextBox20.Text = Rd(1).ToString
        TextBox19.Text = Rd(2).ToString
        TextBox21.Text = Rd(3).ToString
        TextBox3.Text = Rd(7).ToString
        TextBox4.Text = Rd(8).ToString
        TextBox5.Text = Rd(9).ToString
        TextBox7.Text = Rd(10).ToString
        TextBox18.Text = Rd(11).ToString
        TextBox8.Text = Rd(17).ToString
        TextBox9.Text = Rd(4).ToString
        TextBox6.Text = CLIENTE(ComboBox8.SelectedIndex)
        TextBox22.Text = Rd(31).ToString
        Rd.Close()
        controlloradiobutton()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves TextBox20, TextBox19 and TextBox21, so any edit to those fields reruns
    ''' controlloradiobutton.
    ''' </summary>
    Private Sub TextBox20_TextChanged(sender As Object, e As EventArgs) Handles TextBox20.TextChanged, TextBox19.TextChanged, TextBox21.TextChanged
        controlloradiobutton()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PrintDialog1 = New PrintDialog
        PrintDialog1.ShowDialog()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        emettifattura()
        MsgBox("Fattura modificata")
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        NumPagParziale = 1
        Dim I As Integer

        ' Without the Plus module, each grid row counts as one printed line at 20 per page, and
        ' PrintDocument2 is used. For example, 45 rows give Int(1 + 2.25 - 0.01) = 3 pages, and 40
        ' rows give Int(2.99) = 2.
        If Principale.TextBox7.Text <> "SI" Then
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
            End If
            ' The previous preview dialog is disposed and a new one is built on every click.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument2
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
            End If
            PrintPreviewDialog1.ShowDialog()
        Else
            ' On the Plus path, STARTC, ENDC, RIGHEfatte and RigaI are reset to 0 before each
            ' preview, and PrintDocument1 is used.
            STARTC = 0
            ENDC = 0
            RIGHEfatte = 0
            RigaI = 0
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = 0
                For I = 0 To DataGridView1.Rows.Count - 1
                    ' Each row counts as Int(length of the cell-3 description / 35) + 1 lines. A
                    ' 70-character description takes 3 lines, and a 34-character one takes 1.
                    NumeroRighe = NumeroRighe + (Int((DataGridView1.Rows.Item(I).Cells(3).Value.ToString.Length) / 35) + 1)
                Next
                ' When every row fits on one line, the total equals the row count and 20 lines per
                ' page apply. As soon as any row wraps, only 14 apply. For example, rows of 1, 3
                ' and 1 lines total 5, not 3, so 14 per page applies and Int(1 + 5/14 - 0.01) = 1
                ' page.
                If NumeroRighe = DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
                NumPagine = Int(1 + ((CDbl(NumeroRighe) / CDbl(RigheAssegnatePerPagina)) - 0.01))
            End If
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument1
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
            End If
            PrintPreviewDialog1.ShowDialog()
        End If
    End Sub
End Class
