' Builds a receipt-entry form on top of a Jet database whose file path comes from the main form.
' It fills combo boxes with material codes, VAT rates and customers, and copies the chosen
' customer's record into the text fields. One connection is opened on demand and left open, and
' every database routine shares it. riempicomboclienti must run before riempidaticlienti, because
' it fills the CLIENTE index-to-ID table that the second one reads. Button7_Click works out the
' row and page counts kept in the paging fields, then opens a print preview.
Imports System.Data.OleDb
Partial Public Class InsRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The database path is read from Principale.TextBox5 once, when the form is built. Changing
    ''' that box afterwards does not affect this connection.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Holds one Anagrafica ID per ComboBox1 item, in the same order as the items.
    ''' </summary>
    Dim CLIENTE() As Integer

    ''' <summary>
    ''' Paging state that Button7_Click resets or computes before each print preview.
    ''' </summary>
    Private NumeroRighe As Integer
    Private STARTC As Integer
    Private ENDC As Integer
    Private NumPagine As Integer
    Private RIGHEfatte As Integer
    Private RigaI As Integer
    Private RigheAssegnatePerPagina As Integer

    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' Counts Materiale first, then reads exactly that many CodInterno values into ComboBox5,
    ''' replacing its previous items.
    ''' </summary>
    Private Sub riempicodici()
        On Error GoTo err_riempicodici
        Dim objDR1 As OleDbDataReader = Nothing
        ComboBox5.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM Materiale"
        Dim objCMD As New OleDbCommand(sql, objConnection)
        Dim objDR As OleDbDataReader = objCMD.ExecuteReader
        objDR.Read()
        Dim CONTA As Integer = CInt(objDR(0))
        objDR.Close()
        If CONTA > 0 Then
            sql = "SELECT CodInterno FROM Materiale"
            Dim objCMD1 As New OleDbCommand(sql, objConnection)
            objDR1 = objCMD1.ExecuteReader
            For i As Integer = 0 To CONTA - 1
                objDR1.Read()
                ComboBox5.Items.Add(objDR1(0))
            Next
            objDR1.Close()
        End If

' A successful run also falls through to this label. Err.Number is nonzero only when a jump got
' here, and then the open reader is closed, a message is shown, and a line with date, time, error
' number and Erl is appended to Error.log in the startup folder.
err_riempicodici:
        If Err.Number <> Nothing Then
            If objDR1 IsNot Nothing AndAlso Not objDR1.IsClosed Then objDR1.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub
    ''' <summary>
    ''' Appends the four VAT rates from the main form without clearing first, so each call adds the
    ''' four values again.
    ''' </summary>
    Private Sub riempiiva()
        ComboBox3.Items.Add(My.Forms.Principale.IVA1.Text)
        ComboBox3.Items.Add(My.Forms.Principale.IVA2.Text)
        ComboBox3.Items.Add(My.Forms.Principale.IVA3.Text)
        ComboBox3.Items.Add(My.Forms.Principale.IVA4.Text)
    End Sub
    ''' <summary>
    ''' Sizes CLIENTE from the row count, then adds one display string per customer, sorted by
    ''' business name, surname and first name.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo err_riempicomboclienti
        Dim objDR1 As OleDbDataReader = Nothing
        ComboBox1.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM Anagrafica"
        Dim objCMD As New OleDbCommand(sql, objConnection)
        Dim objDR As OleDbDataReader = objCMD.ExecuteReader
        objDR.Read()
        Dim conta As Integer = CInt(objDR(0))
        objDR.Close()
        ReDim CLIENTE(conta)
        If conta > 0 Then
            sql = "SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome"
            Dim objCMD1 As New OleDbCommand(sql, objConnection)
            objDR1 = objCMD1.ExecuteReader
            For i As Integer = 0 To conta - 1
                objDR1.Read()
                ' With a business name the item reads "Name (Surname First)". Without one it reads
                ' "Surname First".
                If objDR1(1).ToString <> "" Then
                    ComboBox1.Items.Add(objDR1(1) & " (" & objDR1(2) & " " & objDR1(3) & ")")
                Else
                    ComboBox1.Items.Add(objDR1(2) & " " & objDR1(3))
                End If
                ' CLIENTE maps each combo index to its Anagrafica ID, so items and IDs must be
                ' added in the same order.
                CLIENTE(i) = CInt(objDR1(0))
            Next
            objDR1.Close()
        End If

err_riempicomboclienti:
        If Err.Number <> Nothing Then
            If objDR1 IsNot Nothing AndAlso Not objDR1.IsClosed Then objDR1.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub
    ''' <summary>
    ''' Looks up the selected customer through CLIENTE, so a SelectedIndex of -1 goes to the error
    ''' handler. Fields are read by column position, so they depend on the column order of
    ''' Anagrafica.
    ''' </summary>
    Private Sub riempidaticlienti()
        On Error GoTo err_riempidaticlienti
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String
        sql = "SELECT * FROM Anagrafica WHERE ID=" & CLIENTE(Me.ComboBox1.SelectedIndex) & ""
        Dim objComand As New OleDbCommand(sql, objConnection)
        Dim objDRs = objComand.ExecuteReader
        objDRs.Read()
        Me.TextBox20.Text = objDRs(1).ToString    'Ragione Sociale
        Me.TextBox19.Text = objDRs(2).ToString    'Cognome
        Me.TextBox21.Text = objDRs(3).ToString    'Nome
        Me.TextBox3.Text = objDRs(7).ToString     'cf
        Me.TextBox4.Text = objDRs(8).ToString     'piva
        Me.TextBox5.Text = objDRs(9).ToString     'provincia
        Me.TextBox7.Text = objDRs(10).ToString      'citta
        Me.TextBox18.Text = objDRs(11).ToString   'cap
        Me.TextBox8.Text = objDRs(17).ToString    'telefono
        Me.TextBox9.Text = objDRs(4).ToString     'codice cliente
        Me.TextBox6.Text = Me.CLIENTE(Me.ComboBox1.SelectedIndex) 'id contatore cliente
        Me.TextBox22.Text = objDRs(31).ToString
        objDRs.Close()
        ' With a business name plus both surname and first name, the radio-button choice is shown.
        ' With a business name but a missing surname or first name, it is hidden and RadioButton1
        ' is forced. In every other case it is hidden and RadioButton2 is forced.
        If TextBox20.Text <> "" And (TextBox19.Text <> "" And TextBox21.Text <> "") Then
            PictureBox3.Visible = True
            Label28.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf TextBox20.Text <> "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label28.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label28.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If
err_riempidaticlienti:
        If Err.Number <> Nothing Then
            If objDRs IsNot Nothing AndAlso Not objDRs.IsClosed Then objDRs.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            IO.File.AppendAllText(Application.StartupPath + "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' A MaxLength of 36 on TextBox11 selects the simple layout, which is PrintDocument2 at 20 rows
    ''' per page. Any other value selects PrintDocument1, where long descriptions wrap.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If Me.TextBox11.MaxLength = 36 Then
            If Me.DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = Me.DataGridView1.Rows.Count
                ' Subtracting 0.01 keeps exact multiples from adding a page. For example, 20 rows
                ' gives Int(1.99) = 1, and 21 rows gives Int(2.04) = 2.
                NumPagine = Int(1 + ((Me.DataGridView1.Rows.Count) / 20 - 0.01))
            End If
            ' The previous preview dialog is disposed and a new one is created on every click.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New PrintPreviewDialog
            PrintPreviewDialog1.Document = PrintDocument2
            ' If the main form names a printer, it overrides the default printer.
            If My.Forms.Principale.TextBox8.Text <> "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
            End If
            PrintPreviewDialog1.ShowDialog()
        Else
            ' The wrapped-layout counters restart at zero, so each preview begins from the first
            ' row.
            STARTC = 0
            ENDC = 0
            RIGHEfatte = 0
            RigaI = 0
            If Me.DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = 0
                For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
                    ' Each row takes Int(length/35)+1 printed lines of column 3. For example,
                    ' length 34 gives 1 line, length 35 gives 2 lines, and length 70 gives 3
                    ' lines.
                    NumeroRighe += Int((Me.DataGridView1.Rows(i).Cells(3).Value.ToString.Length / 35)) + 1
                Next
                ' When every row fits on one line, a page holds 20 rows. If any row wraps, the
                ' capacity drops to 14. For example, lengths 10 and 40 give 3 lines across 2 rows,
                ' so 14 lines per page and Int(1+3/14-0.01) = 1 page.
                If NumeroRighe = Me.DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
                NumPagine = Int(1 + ((NumeroRighe) / (RigheAssegnatePerPagina) - 0.01))
            End If
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New PrintPreviewDialog
            PrintPreviewDialog1.Document = PrintDocument1
            If My.Forms.Principale.TextBox8.Text <> "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text
            End If
            PrintPreviewDialog1.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Starts at 1, and Button7_Click does not reset it.
    ''' </summary>
    Dim NumPagParziale As Integer = 1
End Class
