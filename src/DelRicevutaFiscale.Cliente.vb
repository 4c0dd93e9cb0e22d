' Handles the customer side of this receipt form and sizes its printout. riempicomboclienti fills
' ComboBox8 with one entry per Anagrafica row and keeps each row's ID in CLIENTE at the same
' index. riempidaticlienti relies on that index match to load the selected customer into the text
' boxes and to choose between the two RadioButtons. Button7_Click works out NumeroRighe and
' NumPagine and then opens a print preview on one of two print documents. STARTC, ENDC,
' RIGHEfatte, RigaI and RigheAssegnatePerPagina are form fields, so their values stay on the form
' after the click.
Partial Public Class DelRicevutaFiscale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds Anagrafica IDs in the same order as the ComboBox8 items, so a combo index maps
    ''' straight to a customer ID.
    ''' </summary>
    Dim CLIENTE() As Integer
    Dim NumeroRighe, STARTC, ENDC, NumPagine, RIGHEfatte, RigaI, RigheAssegnatePerPagina As Integer

    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox

    Private Sub riempicomboclienti()
        Dim objCommand As OleDb.OleDbCommand
        Dim objdatareader As OleDb.OleDbDataReader
        Dim sSQL As String
        Dim NumeroClienti As Integer
        Dim I As Integer
        ' The Gestore label is also reached on normal completion, where Err.Number is 0 and
        ' nothing is reported.
        On Error GoTo Gestore
        ComboBox8.Items.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        sSQL = "SELECT count(*) FROM Anagrafica"
        objCommand = New OleDb.OleDbCommand(sSQL, objConnection)
        objdatareader = objCommand.ExecuteReader
        objdatareader.Read()
        NumeroClienti = objdatareader(0)
        objdatareader.Close()
        ' ReDim takes an upper bound, so this makes NumeroClienti + 1 slots and the last one is
        ' never filled.
        ReDim CLIENTE(NumeroClienti)
        If NumeroClienti > 0 Then
            ' The ORDER BY sets the order of both the combo items and CLIENTE, which keeps the two
            ' aligned.
            sSQL = "SELECT ID,RagioneSociale,Cognome,Nome FROM Anagrafica ORDER BY RagioneSociale, Cognome, Nome"
            objCommand = New OleDb.OleDbCommand(sSQL, objConnection)
            objdatareader = objCommand.ExecuteReader
            ' Reads exactly as many rows as the earlier count returned.
            For I = 0 To NumeroClienti - 1
                objdatareader.Read()
                ' If RagioneSociale is filled, the entry is shown with the surname and name in
                ' brackets; otherwise it is just "Cognome Nome".
                If objdatareader(1).ToString <> "" Then
                    ComboBox8.Items.Add(objdatareader(1).ToString & " (" & objdatareader(2).ToString & " " & objdatareader(3).ToString & ")")
                Else
                    ComboBox8.Items.Add(objdatareader(2).ToString & " " & objdatareader(3).ToString)
                End If
                CLIENTE(I) = objdatareader(0)
            Next
            objdatareader.Close()
        End If
Gestore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' Appends a line with the date, time, error number, Erl and description to Error.log
            ' in the startup folder, after the message box.
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub
    Private Sub riempidaticlienti()
        Dim objCommand As OleDb.OleDbCommand
        Dim sSQL As String
        Dim objdatareader As OleDb.OleDbDataReader
        Dim codice As Integer
        Dim objCommand4, objCommand7 As OleDb.OleDbCommand
        Dim objdatareader4, objdatareader7 As OleDb.OleDbDataReader
        On Error GoTo Gestore
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Uses the combo index to look up the ID in CLIENTE, so it needs riempicomboclienti to
        ' have run first and an item to be selected.
        sSQL = "SELECT * FROM Anagrafica WHERE ID=" & CLIENTE(ComboBox8.SelectedIndex) & ""
        objCommand = New OleDb.OleDbCommand(sSQL, objConnection)
        objdatareader = objCommand.ExecuteReader
        objdatareader.Read()
        ' The fields are read by column position in SELECT * order, so changing the table's column
        ' order would change what lands in each box.
        TextBox20.Text = objdatareader(1).ToString
        TextBox19.Text = objdatareader(2).ToString
        TextBox21.Text = objdatareader(3).ToString
        TextBox3.Text = objdatareader(7).ToString
        TextBox4.Text = objdatareader(8).ToString
        TextBox5.Text = objdatareader(9).ToString
        TextBox7.Text = objdatareader(10).ToString
        TextBox18.Text = objdatareader(11).ToString
        TextBox8.Text = objdatareader(17).ToString
        TextBox9.Text = objdatareader(4).ToString
        TextBox6.Text = CLIENTE(ComboBox8.SelectedIndex)
        TextBox22.Text = objdatareader(31).ToString
        objdatareader.Close()

        sSQL = "SELECT ID FROM RicevuteFiscali WHERE (Numero=? AND Anno=?)"
        objCommand4 = New OleDb.OleDbCommand(sSQL, objConnection)
        ' ComboBox7 and ComboBox1 give the receipt Numero and Anno. CInt raises an error if either
        ' one is not numeric, and that error goes to Gestore.
        objCommand4.Parameters.AddWithValue("?", CInt(ComboBox7.Text))
        objCommand4.Parameters.AddWithValue("?", CInt(ComboBox1.Text))
        objdatareader4 = objCommand4.ExecuteReader
        objdatareader4.Read()
        codice = objdatareader4(0)
        objdatareader4.Close()

        sSQL = "SELECT Intestazione FROM ClienteRicevutaFiscale WHERE Fattura=" & codice & ""
        objCommand7 = New OleDb.OleDbCommand(sSQL, objConnection)
        objdatareader7 = objCommand7.ExecuteReader
        objdatareader7.Read()
        ' A stored Intestazione of "R" selects RadioButton1; any other value selects RadioButton2.
        If objdatareader7(0).ToString = "R" Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        objdatareader7.Close()

        ' The choice is shown only when TextBox20, TextBox19 and TextBox21 all have text. When
        ' TextBox20 has text but either of the others is empty, the choice is hidden and forced to
        ' RadioButton1. When TextBox20 is empty, it is hidden and forced to RadioButton2. In both
        ' hidden cases this overrides the stored Intestazione.
        If Not TextBox20.Text = "" And (Not TextBox19.Text = "" And Not TextBox21.Text = "") Then
            PictureBox3.Visible = True
            Label29.Visible = True
            RadioButton1.Visible = True
            RadioButton2.Visible = True
        ElseIf Not TextBox20.Text = "" And (TextBox19.Text = "" Or TextBox21.Text = "") Then
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton1.Checked = True
        Else
            PictureBox3.Visible = False
            Label29.Visible = False
            RadioButton1.Visible = False
            RadioButton2.Visible = False
            RadioButton2.Checked = True
        End If
Gestore:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            System.IO.File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim I As Integer

        ' TextBox11.MaxLength decides the layout: 36 selects PrintDocument2 with a fixed 20 rows
        ' per page, and any other value selects PrintDocument1 with rows that wrap.
        If TextBox11.MaxLength = 36 Then
            If DataGridView1.Rows.Count = 0 Then
                NumPagine = 1
                NumeroRighe = 0
            Else
                NumeroRighe = DataGridView1.Rows.Count
                ' Subtracting 0.01 stops an exact multiple from adding a page. For example, 40
                ' rows gives Int(1 + 2 - 0.01) = 2 pages, while 45 rows gives Int(1 + 2.25 - 0.01)
                ' = 3.
                NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
            End If
            ' The previous preview dialog is disposed before a new one is built, so each click
            ' uses a fresh dialog bound to the right document.
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Document = Me.PrintDocument2
            ' If a printer name is set on the Principale form, it replaces the default printer for
            ' this document.
            If Not My.Forms.Principale.TextBox8.Text = "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
            End If
            PrintPreviewDialog1.ShowDialog()
        Else
            ' Sets the paging counters back to zero, so each preview starts from the first row.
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
                    ' Each row takes one printed line per 35 characters of column 3, plus one. For
                    ' example, an 80-character description gives Int(80 / 35) + 1 = 3 lines.
                    NumeroRighe = NumeroRighe + (Int((DataGridView1.Rows.Item(I).Cells(3).Value.ToString.Length) / 35) + 1)
                Next
                ' If the total equals the row count, no description wraps and a page holds 20
                ' lines; otherwise it holds 14.
                If NumeroRighe = DataGridView1.Rows.Count Then
                    RigheAssegnatePerPagina = 20
                Else
                    RigheAssegnatePerPagina = 14
                End If
                ' The 0.01 is subtracted here as above. For example, 30 wrapped lines at 14 per
                ' page gives Int(1 + 2.142 - 0.01) = 3 pages.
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
