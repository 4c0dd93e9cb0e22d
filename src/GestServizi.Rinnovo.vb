' Renews customer services from one year to another and recomputes the price of the "D.U." service
' from price bands, working against the shared objConnection, which each entry point opens if it
' is closed. The customers who take part are chosen by valido: a single customer ID, the list of
' customers in DataGridView6, or everyone. DataGridView6 is filled by CaricaFile from an Access
' table or an Excel sheet of CUAA codes. For Excel files, RicavaNomeFoglio must run first, because
' CaricaFile opens the sheet named in Foglio. Button16 separately raises the prices of one service
' code and year to whole multiples of 5.
Imports System.IO
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data

Partial Public Class GestServizi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the first worksheet of the chosen Excel file, written by RicavaNomeFoglio and read
    ''' by CaricaFile; it keeps its previous value while .mdb files are loaded.
    ''' </summary>
    Private Foglio As String
    ''' <summary>
    ''' Column layout filled by CaricaFile: 0 customer ID (left empty when no customer has that
    ''' CodiceFiscale), 1 CUAA, 2 ANNO, 3 to 6 RagioneSociale, Cognome, Nome and DomCitta from
    ''' Anagrafica.
    ''' </summary>
    Friend WithEvents DataGridView6 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Takes the customer's reference value and finds the band rows of TabPrezziDomandaUnica it
    ''' falls into. The price is the band's whole fixed part plus the band's percentage of the
    ''' value, rounded to cents; the result is 0 when no band matches.
    ''' </summary>
    Public Function CalcolaPrezzoRinnovo(ByVal IDcli As Integer)
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim strSQL = "SELECT ID,ValoreRifDU,CodiceFiscale FROM Anagrafica WHERE ID=" & IDcli
        Dim Comm As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim drC As OleDb.OleDbDataReader
        drC = Comm.ExecuteReader
        drC.Read()
        Dim Valore As Double = 0
        Dim CodiceFiscale As String = ""
        ' A missing customer row or a non-numeric ValoreRifDU throws on drC(1) and lands in the
        ' empty Catch, leaving Valore at 0.
        Try
            Valore = drC(1)
            If CheckBox9.Checked = True Then
                CodiceFiscale = drC(2)
                ' The DatiSian2 year is the source year NumericUpDown5, the same year Button18
                ' renews from.
                strSQL = "SELECT * FROM DatiSian2 WHERE CUAA='" & CodiceFiscale.Replace("'", "''") & "' and Anno=" & NumericUpDown5.Value & ""
                Dim Coms As New OleDb.OleDbCommand(strSQL, objConnection)
                Dim drF As OleDb.OleDbDataReader = Nothing
                Try
                    drF = Coms.ExecuteReader
                    drF.Read()
                    ' Column 3 overrides the Anagrafica value only when numeric; if CUAA and year
                    ' have no row, drF(3) throws, the outer Catch absorbs it and Valore keeps the
                    ' Anagrafica value.
                    If IsNumeric(drF(3)) = True Then
                        Valore = drF(3)
                    End If
                Finally
                    If drF IsNot Nothing Then drF.Close()
                    Coms.Dispose()
                End Try
            End If
        Catch ex As Exception
        End Try
        drC.Close()
        Comm.Dispose()
        ' Stays 0 when the value falls in none of the bands read below.
        Dim Ritorno As Double = 0
        strSQL = "SELECT * FROM TabPrezziDomandaUnica"
        Comm = New OleDb.OleDbCommand(strSQL, objConnection)
        drC = Comm.ExecuteReader
        drC.Read()
        ' The bounds are widened by one on each side, so with columns 1 and 2 equal to 0 and 1000
        ' any value strictly between -1 and 1001 matches. With fixed part 50 and percentage 2, a
        ' value of 500 gives 50 + 500*2/100 = 60.00.
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        ' Exactly ten rows are read in table order without checking Read's result; when bands
        ' overlap, the last matching row read decides the price.
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        drC.Read()
        If Valore > (Int(drC(1)) - 1) And Valore < (Int(drC(2)) + 1) Then
            Ritorno = Math.Round(Int(drC(3)) + (Valore * (drC(4) * 1) / 100), 2, MidpointRounding.AwayFromZero)
        End If
        ' Int truncates the fixed part, so a fixed part of 50.7 contributes 50, while the
        ' percentage in column 4 is used unchanged.
        drC.Close()
        Comm.Dispose()
        Return Ritorno
    End Function
    ''' <summary>
    ''' True when the customer already has a service with the same code and description in the
    ''' target year NumericUpDown4; Button18 uses it to avoid inserting a renewal twice.
    ''' </summary>
    Public Function EsistenzaRinnovo(ByVal Cod As String, ByVal Desc As String, ByVal IDC As Integer)
        Dim strSQL = "SELECT count(*) FROM ServiziCliente WHERE Codice='" & Cod.Replace("'", "''") & "' and Descrizione='" & Desc.Replace("'", "''") & "' and IDCliente=" & IDC & " and anno=" & NumericUpDown4.Value
        Dim Comm As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim drC As OleDb.OleDbDataReader
        drC = Comm.ExecuteReader
        drC.Read()
        Dim Num As Integer = drC(0)
        drC.Close()
        Comm.Dispose()
        If Num = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Filter used by Button18: RadioButton11 admits one customer, RadioButton13 admits the IDs in
    ''' column 0 of DataGridView6, and with neither checked every customer passes.
    ''' </summary>
    Public Function valido(ByVal IDClie As Integer)
        If RadioButton11.Checked = True Then
            ' The text is converted implicitly for the comparison, so a non-numeric TextBox16
            ' raises a conversion error, which Button18's error handler catches.
            If IDClie = TextBox16.Text Then
                Return True
            Else
                Return False
            End If
        ElseIf RadioButton13.Checked = True Then
            ' Only column 0 is compared; the ANNO column loaded from the file plays no part in the
            ' filter.
            For i As Integer = 0 To DataGridView6.RowCount - 1
                If IDClie = DataGridView6.Item(0, i).Value Then
                    Return True
                End If
            Next
            Return False
        Else
            ' Neither filter option selected, so no customer is excluded.
            Return True
        End If
    End Function

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        TextBox24.Text = TextBox2.Text
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Clears the service entry fields and re-enables TextBox5 and TextBox6, leaving Button3
        ' enabled and Button2 disabled.
        TextBox1.Text = "" : TextBox3.Text = "" : TextBox23.Text = "" : TextBox4.Text = "" : TextBox2.Text = ""
        TextBox5.Text = "" : TextBox24.Text = "" : TextBox6.Text = "" : TextBox5.Enabled = True : TextBox6.Enabled = True
        Button2.Enabled = False : Button3.Enabled = True
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        OpenFileDialog1.Filter = "Access 2003 (*.mdb)|*.mdb|Excel 2003 (*.xls)|*.xls|Excel 2007 (*.xlsx)|*.xlsx|All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            TextBox25.Text = OpenFileDialog1.FileName
            ' Any non-.mdb file is treated as Excel, and its first sheet name must be in Foglio
            ' before CaricaFile opens the sheet.
            If Not TextBox25.Text.ToLower.EndsWith(".mdb") Then RicavaNomeFoglio()
            CaricaFile()
        End If
    End Sub
    ''' <summary>
    ''' Opens the workbook in a hidden Excel instance only to read the name of its first worksheet;
    ''' the Finally closes the workbooks and releases every COM object, so no Excel process is left
    ''' running even when Open fails.
    ''' </summary>
    Private Sub RicavaNomeFoglio()
        Dim xlApp As New Excel.Application()
        Dim xlWorkBooks As Excel.Workbooks = Nothing
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorksheet As Excel.Worksheet = Nothing
        Try
            xlWorkBooks = xlApp.Workbooks
            xlWorkBook = xlWorkBooks.Open(TextBox25.Text)
            For Each xlWorksheet In xlWorkBook.Worksheets
                Foglio = xlWorksheet.Name.ToString
                Exit For
            Next
        Finally
            ' Workbooks.Close closes every workbook of this instance before Quit.
            If xlWorkBooks IsNot Nothing Then xlWorkBooks.Close()
            xlApp.Quit()
            releaseObject(xlWorksheet)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkBooks)
            releaseObject(xlApp)
        End Try
    End Sub
    ''' <summary>
    ''' Releases the COM reference and forces a collection so Excel can exit. A Nothing argument, as
    ''' xlWorksheet is when the loop never ran, makes ReleaseComObject throw, and the Catch absorbs
    ''' that.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged

    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Describes the file layout that CaricaFile expects.
        MsgBox("affinchè i file siano caricabili devono essere, a seconda del formato, strutturati nel seguente modo:" & vbNewLine & _
               "Il file in formato xls o xlsx deve contenere le colonne CUAA e ANNO." & vbNewLine & _
               "Il file in formato mdb deve contenere una tabella chiamata 'Tabella' con colonne CUAA e ANNO.", MsgBoxStyle.Information)
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        ' Columns 3 to 6 hold the Anagrafica details that CaricaFile fills; only their visibility
        ' changes here.
        If CheckBox4.Checked = True Then
            DataGridView6.Columns(3).Visible = True : DataGridView6.Columns(4).Visible = True : DataGridView6.Columns(5).Visible = True : DataGridView6.Columns(6).Visible = True
        Else
            DataGridView6.Columns(3).Visible = False : DataGridView6.Columns(4).Visible = False : DataGridView6.Columns(5).Visible = False : DataGridView6.Columns(6).Visible = False
        End If
    End Sub


    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Keeps TextBox26, the service code that Button16 rounds, in step with TextBox1.
        TextBox26.Text = TextBox1.Text
    End Sub

    ''' <summary>
    ''' For every service with code TextBox26 and year NumericUpDown6, the price is first raised to
    ''' the next whole euro if it has cents. It is then raised to the next multiple of 5.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Arrotondati As Integer = 0, EurUItimiQuattro As Double = 0
        ProgressBar1.Value = 0
        Dim strSQL = "SELECT Count(*) FROM ServiziCliente WHERE Codice='" & TextBox26.Text.Replace("'", "''") & "' and Anno=" & NumericUpDown6.Value & " and IDBollettino=0"
        ' CheckBox10 checked limits the work to rows with IDBollettino 0; unchecked takes every
        ' row of that code and year. The count and the SELECT below use the same condition, so the
        ' loop's NumRec reads match the reader's rows.
        If CheckBox10.Checked = False Then
            strSQL = "SELECT Count(*) FROM ServiziCliente WHERE Codice='" & TextBox26.Text.Replace("'", "''") & "' and Anno=" & NumericUpDown6.Value & ""
        End If
        Dim Comm As New OleDb.OleDbCommand(strSQL, objConnection)
        Dim drC As OleDb.OleDbDataReader
        drC = Comm.ExecuteReader
        drC.Read()
        Dim NumRec As Integer = drC(0)
        drC.Close()
        Comm.Dispose()
        If NumRec > 0 Then
            ProgressBar1.Maximum = NumRec
            Dim PrezzoServ As Double = 0, NuovoValore As Double = 0, Prezzo As String = ""
            Dim UltimoNumero As Integer = 0, IDserv As Integer = 0
            strSQL = "SELECT ID,Prezzo FROM ServiziCliente WHERE Codice='" & TextBox26.Text.Replace("'", "''") & "' and Anno=" & NumericUpDown6.Value & " and IDBollettino=0"
            If CheckBox10.Checked = False Then
                strSQL = "SELECT ID,Prezzo FROM ServiziCliente WHERE Codice='" & TextBox26.Text.Replace("'", "''") & "' and Anno=" & NumericUpDown6.Value & ""
            End If
            Dim Comms As New OleDb.OleDbCommand(strSQL, objConnection)
            Dim drServCl As OleDb.OleDbDataReader
            drServCl = Comms.ExecuteReader
            For j As Integer = 0 To NumRec - 1
                drServCl.Read()
                ProgressBar1.Value += 1
                IDserv = drServCl(0)
                PrezzoServ = drServCl(1)
                Prezzo = sistemadecimali(PrezzoServ)
                ' The last two characters of the sistemadecimali text are treated as the cents.
                ' For 123,45 the cents 45 are not zero, so the whole part 123 plus 1 gives 124.
                If CInt(Int(Prezzo.Substring(Prezzo.Length - 2, 2))) <> 0 Then
                    PrezzoServ = Prezzo.Split(",")(0) * 1 + 1
                    Prezzo = sistemadecimali(PrezzoServ)
                End If
                ' The character four from the end is the units digit of the whole part: in 124,00
                ' it is 4.
                UltimoNumero = Int(Prezzo.Substring(Prezzo.Length - 4, 1))
                If UltimoNumero = 5 Or UltimoNumero = 0 Then
                    NuovoValore = PrezzoServ
                Else
                    ' Counts only the step to a multiple of 5. A price such as 124,30 becomes 125
                    ' through the cents step alone and is not counted, and neither that step nor
                    ' its amount enters EurUItimiQuattro.
                    Arrotondati += 1
                    If UltimoNumero < 5 Then
                        ' Digit 4 adds 1, so 124 becomes 125; in the Else branch digit 7 adds 3,
                        ' so 127 becomes 130.
                        NuovoValore = PrezzoServ + (5 - UltimoNumero)
                        EurUItimiQuattro += 5 - UltimoNumero
                    Else
                        NuovoValore = PrezzoServ + (10 - UltimoNumero)
                        EurUItimiQuattro += 10 - UltimoNumero
                    End If
                End If
                ' Every record is rewritten, including unchanged ones; NuovoValore is turned into
                ' text with the current culture's number format.
                strSQL = "UPDATE ServiziCliente SET Prezzo='" & NuovoValore & "' WHERE ID=" & IDserv
                Dim Comms2 As New OleDb.OleDbCommand(strSQL, objConnection)
                Comms2.ExecuteScalar()
                Comms2.Dispose()
            Next
            drServCl.Close()
            Comms.Dispose()

        End If
        ' NumRec counts every processed record, Arrotondati only those raised to a multiple of 5,
        ' and EurUItimiQuattro only the euros added by that step.
        MsgBox("Importi processati :" & NumRec & " , importi arrotondati :" & Arrotondati & ". Per un aumento totale di € " & sistemadecimali(EurUItimiQuattro))
    End Sub

    ''' <summary>
    ''' Reads the CUAA and ANNO of the chosen file (table Tabella of an .mdb, or the sheet Foglio of an
    ''' .xls/.xlsx, first row = column names) into DataGridView6, with the customer whose CodiceFiscale
    ''' is the CUAA; a CUAA of no customer keeps column 0 empty.
    ''' </summary>
    Private Sub CaricaFile()
        ' Errors jump to ChkErr, which shows a message and appends the error to Error.log in the
        ' program's folder.
        On Error GoTo ChkErr
        DataGridView6.Rows.Clear()
        Dim ElencoCUAA As New List(Of String), ElencoANNO As New List(Of String)
        If TextBox25.Text.ToLower.EndsWith(".mdb") Then
            ' The Access file is read through its own Jet connection, separate from objConnection,
            ' and closed once both lists are filled.
            Dim objConnectionFile As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBox25.Text & ";Persist Security Info=False")
            If objConnectionFile.State = ConnectionState.Closed Then objConnectionFile.Open()
            Dim Comm As New OleDb.OleDbCommand("SELECT CUAA,ANNO FROM Tabella", objConnectionFile)
            Dim drF As OleDb.OleDbDataReader = Comm.ExecuteReader
            While drF.Read()
                ElencoCUAA.Add(drF(0).ToString.Trim)
                ElencoANNO.Add(drF(1).ToString.Trim)
            End While
            drF.Close()
            Comm.Dispose()
            objConnectionFile.Close()
        Else
            Dim xlApp As New Excel.Application()
            Dim xlWorkBook As Excel.Workbook
            xlWorkBook = xlApp.Workbooks.Open(TextBox25.Text)
            ' Foglio comes from RicavaNomeFoglio, so this is the workbook's first sheet.
            Dim xlWorksheet As Excel.Worksheet = xlWorkBook.Worksheets(Foglio)
            Dim Righe As Integer = xlWorksheet.UsedRange.Rows.Count
            Dim Colonne As Integer = xlWorksheet.UsedRange.Columns.Count
            Dim ColCUAA As Integer = 0, ColANNO As Integer = 0
            ' Row 1 is searched for the headers case-insensitively, ignoring spaces at either end;
            ' if a header repeats, the last column with it wins.
            For c As Integer = 1 To Colonne
                If UCase(Trim(CStr(xlWorksheet.Cells(1, c).Value))) = "CUAA" Then ColCUAA = c
                If UCase(Trim(CStr(xlWorksheet.Cells(1, c).Value))) = "ANNO" Then ColANNO = c
            Next
            If ColCUAA > 0 And ColANNO > 0 Then
                For r As Integer = 2 To Righe
                    ' Rows with an empty CUAA are skipped, so the two lists stay the same length
                    ' and index-aligned.
                    If Trim(CStr(xlWorksheet.Cells(r, ColCUAA).Value)) <> "" Then
                        ElencoCUAA.Add(Trim(CStr(xlWorksheet.Cells(r, ColCUAA).Value)))
                        ElencoANNO.Add(Trim(CStr(xlWorksheet.Cells(r, ColANNO).Value)))
                    End If
                Next
            End If
            ' Excel is closed before the missing-column check, so an early exit leaves no open
            ' instance.
            xlApp.Workbooks.Close()
            xlApp.Quit()
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            If ColCUAA = 0 Or ColANNO = 0 Then
                MsgBox("Il file in formato xls o xlsx deve contenere le colonne CUAA e ANNO.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Grid row i matches list entry i because the grid was cleared at the start.
        For i As Integer = 0 To ElencoCUAA.Count - 1
            DataGridView6.Rows.Add()
            DataGridView6.Item(1, i).Value = ElencoCUAA(i)
            DataGridView6.Item(2, i).Value = ElencoANNO(i)
            ' The CUAA is passed as a parameter, and only the first customer with that
            ' CodiceFiscale is shown.
            Dim Comms As New OleDb.OleDbCommand("SELECT ID,RagioneSociale,Cognome,Nome,DomCitta FROM Anagrafica WHERE CodiceFiscale=?", objConnection)
            Comms.Parameters.AddWithValue("?", ElencoCUAA(i))
            Dim drC As OleDb.OleDbDataReader = Comms.ExecuteReader
            If drC.Read() Then
                DataGridView6.Item(0, i).Value = drC(0)
                DataGridView6.Item(3, i).Value = drC(1).ToString
                DataGridView6.Item(4, i).Value = drC(2).ToString
                DataGridView6.Item(5, i).Value = drC(3).ToString
                DataGridView6.Item(6, i).Value = drC(4).ToString
            End If
            drC.Close()
            Comms.Dispose()
        Next
        ' The count is of file rows loaded, including CUAA codes that matched no customer.
        Label19.Text = "Clienti del file: " & ElencoCUAA.Count
        Exit Sub
ChkErr:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description + vbNewLine)
    End Sub

    Private Sub TextBox18_TextChanged(sender As Object, e As EventArgs) Handles TextBox18.TextChanged
        ' The renewal button is usable only once a service code is typed.
        If TextBox18.Text <> "" Then
            Button18.Enabled = True
        Else
            Button18.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Renews the service of code TextBox18 from the year NumericUpDown5 into NumericUpDown4 for the
    ''' customers valido lets through and that do not have it yet; the D.U. price is recomputed by
    ''' CalcolaPrezzoRinnovo, the others keep the price they had.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        On Error GoTo ChkErr
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Selects the services of the source year, NumericUpDown5; the renewals are inserted for
        ' NumericUpDown4.
        Dim strSQL = "SELECT IDCliente,Codice,Descrizione,Prezzo,CodBol FROM ServiziCliente WHERE Codice=? and Anno=?"
        Dim Comm As New OleDb.OleDbCommand(strSQL, objConnection)
        Comm.Parameters.AddWithValue("?", TextBox18.Text)
        Comm.Parameters.AddWithValue("?", NumericUpDown5.Value)
        Dim drServCl As OleDb.OleDbDataReader = Comm.ExecuteReader
        Dim Rinnovati As Integer = 0
        While drServCl.Read()
            Dim IDCliente As Integer = drServCl(0)
            If valido(IDCliente) = True Then
                ' The check runs while the renewals are being inserted, so when the source year
                ' holds the same code and description twice for a customer, only the first is
                ' renewed.
                If EsistenzaRinnovo(drServCl(1).ToString, drServCl(2).ToString, IDCliente) = False Then
                    Dim Prezzo As Object = drServCl(3)
                    ' Only "D.U." gets a new price, computed from the customer's reference value;
                    ' every other service copies its source price.
                    If drServCl(1).ToString = "D.U." Then
                        Prezzo = CalcolaPrezzoRinnovo(IDCliente)
                    End If
                    ' New rows get IDBollettino 0, the value Button16 selects when CheckBox10 is
                    ' checked.
                    strSQL = "INSERT INTO ServiziCliente (IDCliente,Anno,Codice,Descrizione,Prezzo,CodBol,IDBollettino) VALUES (?,?,?,?,?,?,0)"
                    Dim Comms As New OleDb.OleDbCommand(strSQL, objConnection)
                    Comms.Parameters.AddWithValue("?", IDCliente)
                    Comms.Parameters.AddWithValue("?", NumericUpDown4.Value)
                    Comms.Parameters.AddWithValue("?", drServCl(1).ToString)
                    Comms.Parameters.AddWithValue("?", drServCl(2).ToString)
                    Comms.Parameters.AddWithValue("?", Prezzo)
                    Comms.Parameters.AddWithValue("?", drServCl(4).ToString)
                    Comms.ExecuteScalar()
                    Comms.Dispose()
                    Rinnovati += 1
                End If
            End If
        End While
        drServCl.Close()
        Comm.Dispose()
        MsgBox(Rinnovati & " servizi rinnovati per l'anno " & NumericUpDown4.Value & ".", MsgBoxStyle.Information)
        Exit Sub
' Renewals inserted before the error stay in the table, and the count of renewed services is not
' shown.
ChkErr:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description + vbNewLine)
    End Sub
End Class
