Imports System.Data.OleDb
Imports System.IO

Partial Public Class RevOrdinazione
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Four totals rows, one per VAT rate of the main form, one row of grand totals, and the lists
    ''' of suppliers, codes, units, payments, rates, exemption articles and years with orders.
    ''' </summary>
    Private Sub RevOrdinazione_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Four rows, indexes 0 to 3, one per rate; RiempicomboIVA later writes Cells(1) of exactly
        ' these rows, so they must exist before an order is loaded.
        DataGridView2.Rows.Add(4)
        For i As Integer = 0 To 3
            ' Amounts start as "0,00", with the comma as the decimal separator used throughout the
            ' form.
            DataGridView2.Rows(i).Cells(0).Value = "0,00"
            ' Choose is 1-based, hence i + 1: i = 0 picks IVA1.Text and i = 3 picks IVA4.Text, so
            ' a rate of 22 shows as "22%".
            DataGridView2.Rows(i).Cells(1).Value = Choose(i + 1, Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text) & "%"
            DataGridView2.Rows(i).Cells(2).Value = "0,00"
            DataGridView2.Rows(i).Cells(3).Value = "0,00"
        Next
        DataGridView3.Rows.Add(1)
        DataGridView3.Rows(0).Cells(0).Value = "0,00"
        DataGridView3.Rows(0).Cells(1).Value = "0,00"
        ' riempicomboclienti sizes and fills CLIENTE, which emettifattura indexes with
        ' ComboBox8.SelectedIndex.
        riempicomboclienti()
        riempicodici()
        riempiMisura()
        riempiPagamento()
        ' The main form's rates are used until an order is loaded; RiempicomboIVA then passes the
        ' order's own rates or FIVA1 to FIVA4.
        riempiiva(Principale.IVA1.Text, Principale.IVA2.Text, Principale.IVA3.Text, Principale.IVA4.Text)
        riempiartiva()
        ' riempianni runs last and disables ComboBox9 and ComboBox7, so month and number stay
        ' locked until a year is picked.
        riempianni()
        ARTIVA = 0
        TextBox12.Text = "0,00"
        TextBox14.Text = "0,00"
        TextBox10.Text = "1"
        ' TextBox15 to TextBox17 are saved as ST, SIN and SIM; their MouseClick handlers clear the
        ' "0,00" set here.
        TextBox15.Text = "0,00"
        TextBox16.Text = "0,00"
        TextBox17.Text = "0,00"
    End Sub

    ''' <summary>
    ''' Fills the year list with the years that have orders; choosing one fills the months.
    ''' </summary>
    Private Sub riempianni()
        ' FINE is also reached on a normal exit; the block there reports only when Err.Number is
        ' not 0.
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox1.Items.Clear()
        Dim Rd As OleDbDataReader = New OleDbCommand("SELECT DISTINCT Anno FROM Ordinazioni ORDER BY Anno", objConnection).ExecuteReader
        While Rd.Read()
            ComboBox1.Items.Add(Rd(0))
        End While
        Rd.Close()
        ' With no years the combo is disabled and shows "Nessuna ordinazione" instead of the
        ' "Selezionare" placeholder.
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.Text = "Selezionare"
            ComboBox1.Enabled = True
        Else
            ComboBox1.Text = "Nessuna ordinazione"
            ComboBox1.Enabled = False
        End If
        ComboBox9.Enabled = False
        ComboBox7.Enabled = False
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Fills the supplier list from Fornitori; CLIENTE(i) holds the ID of combo item i.
    ''' </summary>
    Private Sub riempicomboclienti()
        On Error GoTo FINE
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        ComboBox8.Items.Clear()
        Dim RdConta As OleDbDataReader = New OleDbCommand("SELECT count(*) FROM Fornitori", objConnection).ExecuteReader
        RdConta.Read()
        Dim NumFornitori As Integer = RdConta(0)
        RdConta.Close()
        ' ReDim gives NumFornitori + 1 slots: with 3 suppliers CLIENTE(0) to CLIENTE(3) exist and
        ' the loop fills 0 to 2.
        ReDim CLIENTE(NumFornitori)
        Dim Rd As OleDbDataReader = New OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome FROM Fornitori ORDER BY RagioneSociale, Cognome, Nome", objConnection).ExecuteReader
        For I As Integer = 0 To NumFornitori - 1
            Rd.Read()
            ' With company name and surname the item reads "A (B C)"; with no company name, "B C";
            ' with a company name but no surname, "A" alone.
            If Rd(1).ToString <> "" And Rd(2).ToString <> "" Then
                ComboBox8.Items.Add(Rd(1).ToString & " (" & Rd(2).ToString & " " & Rd(3).ToString & ")")
            ElseIf Rd(1).ToString = "" Then
                ComboBox8.Items.Add(Rd(2).ToString & " " & Rd(3).ToString)
            Else
                ComboBox8.Items.Add(Rd(1).ToString)
            End If
            ' The ID goes in at the same index as the combo item just added, so SelectedIndex maps
            ' straight to it.
            CLIENTE(I) = Rd(0)
        Next
        Rd.Close()
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If
    End Sub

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

    Private Sub TextBox20_TextChanged(sender As Object, e As EventArgs) Handles TextBox20.TextChanged, TextBox19.TextChanged
        ' Edits to either TextBox20 or TextBox19, the fields emettifattura saves as RagSociale and
        ' Cognome, re-run controlloradiobutton.
        controlloradiobutton()
    End Sub

    ''' <summary>
    ''' Preview of the order shown: 20 lines a page.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' The print counters are reset on every click, so each preview begins from the same
        ' starting values.
        NumPagParziale = 1
        STARTC = 0
        ENDC = 0
        RIGHEfatte = 0
        ' An empty grid is set to 1 page here, where the formula would give Int(0.99) = 0.
        If DataGridView1.Rows.Count = 0 Then
            NumPagine = 1
            NumeroRighe = 0
        Else
            NumeroRighe = DataGridView1.Rows.Count
            ' 20 rows a page, rounded up: 20 rows give 1 page, 21 give 2.
            NumPagine = Int(1 + (((DataGridView1.Rows.Count) / 20) - 0.01))
        End If
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        PrintPreviewDialog1.Document = Me.PrintDocument1
        ' The printer is overridden only when Principale.TextBox8 holds a name; otherwise the
        ' document's printer settings stay as they are.
        If Not My.Forms.Principale.TextBox8.Text = "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = My.Forms.Principale.TextBox8.Text ' indica la stampante su cui verranno stampati i documenti quando si preme il pulsante stampa
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub
End Class
