Imports System.Data.OleDb
Imports System.IO

Partial Public Class ModRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Four totals rows, one per VAT rate of the main form, one row of grand totals, and the lists
    ''' of customers, codes, units, payments, rates, exemption articles and years with receipts.
    ''' </summary>
    Private Sub ModRicevutaFiscale_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The totals grid gets exactly four rows, indexed 0 to 3. The loop fills one rate into
        ' each row, and RiempicomboIVA later overwrites column 1 of these same four rows, so the
        ' row count has to stay four.
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            ' Choose is 1-based, so i + 1 sends row 0 to IVA1 and row 3 to IVA4. For example, if
            ' IVA2 holds "10", row 1 shows "10%".
            DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text) & "%"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        ' The grand-totals grid has a single row with two amount columns, both starting at zero.
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        ' Each fill routine reopens the shared objConnection when it finds it closed, so these
        ' calls do not depend on one another to open it.
        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        ' The combo is fed the four rates of the main form, the same ones written into the totals
        ' grid above.
        riempiiva(Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text)
        riempiartiva()
        riempianni()
        ARTIVA = 0
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        ' TextBox10 starts at "1". The amount fields start at "0,00", written with a comma as
        ' decimal separator, which matches the key filter on TextBox15 to TextBox17 that accepts
        ' commas only.
        TextBox10.Text = "1"
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
        ' This runs last, so the title and the description limit follow Principale.TextBox7.
        controllomoduloPLUS()
    End Sub

    ''' <summary>
    ''' Only "SI" and "NO" in Principale.TextBox7 change anything; any other value leaves the
    ''' designer's limit and title. Button7_Click reads MaxLength = 36 to pick the print layout, so
    ''' this limit also acts as the mode switch.
    ''' </summary>
    Private Sub controllomoduloPLUS()
        If Principale.TextBox7.Text = "SI" Then
            TextBox11.MaxLength = 200
            Me.Text = "Modifica Ricevuta Fiscale Plus"
        End If
        If Principale.TextBox7.Text = "NO" Then
            TextBox11.MaxLength = 36
            Me.Text = "Modifica Ricevuta Fiscale"
        End If
    End Sub

    ''' <summary>
    ''' Fills the year list with the years that have receipts; choosing one fills the months.
    ''' </summary>
    Private Sub riempianni()
        ' Any runtime error jumps to FINE. The normal path also falls through FINE, where
        ' Err.Number is 0 and nothing is reported.
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox1.Items.Clear()
        ' DISTINCT with ORDER BY lists each year once, in ascending order.
        Dim Rd As OleDbDataReader = New OleDbCommand("SELECT DISTINCT Anno FROM RicevuteFiscali ORDER BY Anno", objConnection).ExecuteReader
        While Rd.Read()
            ComboBox1.Items.Add(Rd(0))
        End While
        Rd.Close()
        ' With no years, the list shows a message and stays disabled.
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.Text = "Selezionare"
            ComboBox1.Enabled = True
        Else
            ComboBox1.Text = "Nessuna Ricevuta Fiscale"
            ComboBox1.Enabled = False
        End If
        ' The month and number lists stay off until a year is picked;
        ' ComboBox1_SelectedIndexChanged_1 then enables the months.
        ComboBox9.Enabled = False
        ComboBox7.Enabled = False
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the customer list from Anagrafica, in the order the other receipt forms use;
    ''' CLIENTE(i) holds the ID of combo item i.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox8.Items.Clear()
        ' The count sizes CLIENTE and the loop, which reads exactly NumClienti rows, so both
        ' queries must see the same table contents.
        Dim RdConta As OleDbDataReader = New OleDbCommand("SELECT count(*) FROM Anagrafica", objConnection).ExecuteReader
        RdConta.Read()
        Dim NumClienti As Integer = RdConta(0)
        RdConta.Close()
        ReDim CLIENTE(NumClienti)
        Dim Rd As OleDbDataReader = New OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome", objConnection).ExecuteReader
        For I As Integer = 0 To NumClienti - 1
            Rd.Read()
            ' A customer with a company name shows as "Name (Surname Given)"; otherwise as
            ' "Surname Given".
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
    ''' This has no error handler, so a failure here propagates to the Load handler.
    ''' </summary>
    Private Sub riempicodici()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox5.Items.Clear()
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT CodInterno FROM Materiale", objConnection).ExecuteReader
        While rd.Read()
            ComboBox5.Items.Add(rd(0))
        End While
        rd.Close()
    End Sub

    Private Sub riempiartiva()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox6.Items.Clear()
        Dim rd As OleDbDataReader = New OleDbCommand("SELECT ARTIVA FROM ARTIVA ", objConnection).ExecuteReader
        While rd.Read()
            ComboBox6.Items.Add(rd(0).ToString)
        End While
        rd.Close()
    End Sub

    ''' <summary>
    ''' "Ricava iva": takes the VAT of the chosen rate out of the price typed.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Text converts to Double under the current culture. For example, "122,00" at rate "22"
        ' gives 122 / 1,22 = 100,00. The result is rounded to 2 decimals, with midpoints rounded
        ' away from zero.
        Dim pro As Double = TextBox12.Text
        Dim IVA As Double = ComboBox3.Text
        TextBox12.Text = Math.Round(pro / (1 + IVA / 100), 2, MidpointRounding.AwayFromZero)
    End Sub

    ''' <summary>
    ''' The partial page counter restarts at 1 for every preview.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        NumPagParziale = 1
        Dim I As Integer

        ' MaxLength 36 is the non-Plus layout: one printed line per row, 20 rows per page, printed
        ' through PrintDocument2.
        If TextBox11.MaxLength = 36 Then
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                ' This acts as a ceiling. 20 rows give Int(1,99) = 1 and 21 rows give Int(2,04) =
                ' 2. The 0,01 offset is smaller than the 0,05 step of one row.
                NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
            End If
            ' Any earlier dialog is disposed before a new one is built for each preview.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument2
            ' An empty Principale.TextBox8 leaves the document's printer unchanged.
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
            End If
            PrintPreviewDialog1.ShowDialog()
        Else
            ' The Plus layout resets the counters that PrintDocument1 advances while printing.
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
                    ' Each row takes Int(length / 35) + 1 lines. For example, 70 characters take 3
                    ' lines and 34 characters take 1.
                    NumeroRighe = NumeroRighe + (Int((DataGridView1.Rows.Item(I).Cells(3).Value.ToString.Length) / 35) + 1)
                Next
                ' If every description fits on one line, a page holds 20 lines; otherwise it holds
                ' 14.
                If NumeroRighe = DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
                ' For example, 30 lines at 14 per page give Int(1 + 2,14 - 0,01) = 3 pages.
                NumPagine = Int(1 + ((CDbl(NumeroRighe) / CDbl(RigheAssegnatePerPagina)) - 0.01))
            End If
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument1
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
            End If
            PrintPreviewDialog1.ShowDialog()
        End If
    End Sub
End Class
