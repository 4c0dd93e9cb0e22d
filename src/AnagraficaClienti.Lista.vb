' Fills DataGridView1 with customers from the Anagrafica table. It builds one WHERE clause from
' the form's radio buttons and check boxes, counts the matches, then reads them in order. Each row
' read can pass through optional per-row filter functions that run their own count query on
' objConnection and return True or False; a row that fails is skipped. Accepted rows are copied
' into the grid, with cells coloured by unpaid bollettini, CAA colour from DataGridViewCAA and a
' missing-services check, and three text boxes receive running counts. ColoriMandati can then
' overwrite and colour column 14 from the Mandati table.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word
Imports System.Math
Imports System.IO

Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

    Private Sub riempilista()
        Dim NumeroTrovati As Integer
        Dim SQLText As String
        ' Any runtime error here, or in a helper called from here that has no handler of its own,
        ' jumps to Lab. Lab is also reached at the normal end, so the Err.Number test separates
        ' the two paths.
        On Error GoTo Lab
        'Setup filters
        Dim VarDopo1 As String = ""
        Dim VarDopo2 As String = ""
        ' " AND 1" is a condition that is always true, so every fragment can be appended to the
        ' SQL whether or not its check box is ticked.
        Dim VarDopo3 As String = " AND 1"
        If CheckBox13.Checked = True Then VarDopo3 = " AND Mandato='NO'"
        Dim VarDopo4 As String = " AND 1"
        If CheckBox16.Checked = True Then VarDopo4 = " AND Revoca='NO'"
        Dim VarDopo5 As String = " AND 1"
        If CheckBox14.Checked = True Then VarDopo5 = " AND Recesso='NO'"
        Dim FiltroCAAA As String = " AND 1"
        ' If CheckBox37 and CheckBox40 are both ticked, the clause gets CAA<>0 AND CAA=0 and
        ' matches no rows.
        If CheckBox37.Checked = True Then FiltroCAAA = " AND CAA<>0"
        Dim FiltroNON_CAAA As String = " AND 1"
        If CheckBox40.Checked = True Then FiltroNON_CAAA = " AND CAA=0"


        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim NameSearch As String = ""
        Dim Estensione As String = ""
        Dim StringProva As String = ""
        Dim Ricerca As String
        ' The placeholder text becomes an empty term, and LIKE '%%' then matches every non-null
        ' value of the searched column.
        If TextBox1.Text = "*Mostra Tutti*" Then
            Ricerca = ""
        Else
            Ricerca = TextBox1.Text
        End If

        ' A Tessera search is handled entirely by ricerca_tessera, and nothing below runs. The
        ' radio checks that follow are separate Ifs, so if more than one were checked, the last
        ' match would win.
        If RadioButton1.Checked = True Then
            NameSearch = "Tessera"
            ricerca_tessera()
            Exit Sub
        End If
        If RadioButton6.Checked = True Then
            NameSearch = "RagioneSociale"
            Estensione = "Cognome,Nome"
        End If
        If RadioButton2.Checked = True Then
            NameSearch = "Cognome"
            Estensione = "Nome"
        End If
        If RadioButton3.Checked = True Then
            NameSearch = "Nome"
            Estensione = "Cognome"
        End If
        ' Phone search wraps two tests in parentheses: VarDopo2 opens them before Tel1 and
        ' StringProva closes them. With 333 this gives "(Tel1 LIKE '%333%' OR Tel2='333') ", so
        ' Tel2 must match exactly while Tel1 matches a substring.
        If RadioButton4.Checked = True Then
            NameSearch = "Tel1"
            VarDopo2 = "("
            StringProva = " OR Tel2='" & Ricerca.Replace("'", "''") & "') "
            Estensione = "Tel2" 'Critico Con il like di cui sotto
        End If
        If RadioButton7.Checked = True Then
            NameSearch = "Tipologia"
            Estensione = "Cognome,Nome"
        End If
        ' Notes search clears Ricerca, so the main test becomes Cognome LIKE '%%'. The real filter
        ' is the AND group over Nota1 to Nota4, built from the term before it was cleared.
        If RadioButton5.Checked = True Then
            NameSearch = "Cognome"
            StringProva = " AND (Nota1 LIKE '%" & Ricerca.Replace("'", "''") & "%' "
            StringProva = StringProva & " OR Nota2 LIKE '%" & Ricerca.Replace("'", "''") & "%' "
            StringProva = StringProva & " OR Nota3 LIKE '%" & Ricerca.Replace("'", "''") & "%' "
            StringProva = StringProva & " OR Nota4 LIKE '%" & Ricerca.Replace("'", "''") & "%') "
            Ricerca = ""
            Estensione = "Nome"
        End If
        If RadioButton14.Checked = True Then
            NameSearch = "CodiceFiscale"
            Estensione = "CodiceFiscale"
        End If
        Dim ORDINAID As String = " AND 1"
        If RadioButton15.Checked = True Then
            NameSearch = "ID"
            Estensione = "ID"
            ' A numeric term adds an exact ID test next to the LIKE on ID. Any other text adds
            ' ID=0.
            If IsNumeric(Ricerca) Then
                ORDINAID = " AND ID=" & Ricerca & " "
            Else
                ORDINAID = " AND ID=0 "
            End If

        End If
        Dim ORDINAID_CAA As String = " AND 1"
        If CheckBoxFCAA.Checked = True Then
            ' CInt on non-numeric combo text raises an error and jumps to Lab before any query
            ' runs.
            ORDINAID_CAA = " AND CAA=" & CInt(ComboBoxFIDCAA.Text) & " "
        End If


        ' Apostrophes are doubled only now, after StringProva has escaped its own copy, so the
        ' text placed into the fragments is not doubled twice.
        Ricerca = Ricerca.Replace("'", "''")
        ' montiamo l'ISTRUZIONE SQL
        SQLText = "SELECT Count(*) FROM Anagrafica WHERE " & VarDopo2 & NameSearch & " LIKE '%" & Ricerca & "%'" & VarDopo1 & " " & StringProva & " and " & FiltroAttivoTOT & VarDopo3 & VarDopo5 & VarDopo4 & ORDINAID & ORDINAID_CAA & FiltroCAAA & FiltroNON_CAAA
        Dim command As OleDb.OleDbCommand = New OleDb.OleDbCommand(SQLText, objConnection)
        ' eseguiamo una query SELECT
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader()
        reader.Read()
        NumeroTrovati = reader.Item(0)
        reader.Close()

        ' The bar's maximum is the SQL count, but Value only grows for rows that pass the per-row
        ' filters, so filtered searches end short of full.
        ProgressBar3.Maximum = NumeroTrovati
        If NumeroTrovati > 1 Then
            Label3.Text = NumeroTrovati & " elementi trovati"
        ElseIf NumeroTrovati = 1 Then
            Label3.Text = NumeroTrovati & " elemento trovato"
        Else
            Label3.Text = "Nessun elemento trovato"
            ' These buttons are only disabled here; this method never re-enables them when a later
            ' search finds rows.
            Button2.Enabled = False
            Button3.Enabled = False
            Button5.Enabled = False
        End If
        Dim MandatoProg As Integer
        Dim TessereProg As Integer
        Dim ConStampe As Integer
        If NumeroTrovati > 0 Then
            ' Ordering is by the searched column, then Estensione. For example, a phone search
            ' orders by Tel1,Tel2, and a CodiceFiscale search repeats the same column.
            SQLText = "SELECT * FROM Anagrafica WHERE " & VarDopo2 & NameSearch & " LIKE '%" & Ricerca & "%'" & VarDopo1 & " " & StringProva & " and " & FiltroAttivoTOT & VarDopo3 & VarDopo5 & VarDopo4 & ORDINAID & ORDINAID_CAA & FiltroCAAA & FiltroNON_CAAA & " ORDER BY " & NameSearch & "," & Estensione
            command = New OleDb.OleDbCommand(SQLText, objConnection)
            reader = command.ExecuteReader()
            ' j is the grid index of the last row written. Writes start at index 0, so they land
            ' on the newly added rows only when DataGridView1 holds no rows before the loop.
            Dim j As Integer = -1
            For i As Integer = 0 To NumeroTrovati - 1
                reader.Read()
                If CheckBox11.Checked = True Then
                    ' reader(0) is the ID passed to each filter. A False result, or for CheckBox20
                    ' a True result, skips the row without touching the grid or the counters.
                    If VerificaFiltroDU(reader(0)) = False Then Continue For
                End If

                If CheckBox41.Checked = True Then
                    If VerificaFiltroNomeCF(reader(0)) = False Then Continue For
                End If
                If CheckBox15.Checked = True Then
                    If VerificaServiziAnno(reader(0)) = False Then Continue For
                End If
                If CheckBox17.Checked = True Then
                    If Not VerificaDifferenzaimportoAnno(reader(0)) Then Continue For
                End If

                If CheckBox20.Checked = True Then
                    ' CheckBox20 drops customers that have a sent letter for the code in
                    ' NumericUpDown9, while CheckBox21 keeps only those. Both run the same query,
                    ' so ticking both leaves nothing.
                    If VerificaInviataCodice(NumericUpDown9.Value, reader(0)) = True Then Continue For
                End If
                If CheckBox21.Checked = True Then
                    If SoloInviataCodice(NumericUpDown9.Value, reader(0)) = False Then Continue For
                End If
                If CheckBox22.Checked = True Then
                    If CercaCFinElencoMDB(reader(4)) = False Then Continue For
                End If
                If CheckBox42.Checked = True Then
                    If NoServizi(reader(0)) = False Then Continue For
                End If

                DataGridView1.Rows.Add(1)

                ProgressBar3.Value += 1
                j = j + 1
                DataGridView1.Rows(j).Cells(0).Value = reader(0)    'id
                DataGridView1.Rows(j).Cells(1).Value = reader(1).ToString
                DataGridView1.Rows(j).Cells(2).Value = reader(2).ToString
                DataGridView1.Rows(j).Cells(3).Value = reader(3).ToString
                DataGridView1.Rows(j).Cells(4).Value = reader(4).ToString 'tessera
                DataGridView1.Rows(j).Cells(6).Value = reader(21).ToString 'tipo anagrafica
                DataGridView1.Rows(j).Cells(7).Value = reader(24).ToString 'codice fiscale
                ' TessereProg counts rows with column 24 filled in, and it is shown later in
                ' TextBox6. Likewise column 25 feeds MandatoProg (TextBox7) and column 18 feeds
                ' ConStampe (TextBox8).
                If reader(24).ToString <> "" Then TessereProg += 1
                DataGridView1.Rows(j).Cells(8).Value = reader(17).ToString 'comune di ricerca
                DataGridView1.Rows(j).Cells(9).Value = reader(12).ToString 'data affidamento
                DataGridView1.Rows(j).Cells(10).Value = reader(13).ToString 'data recesso
                DataGridView1.Rows(j).Cells(11).Value = reader(40).ToString
                ' Rows whose column 40 holds exactly "NO" get a grey background.
                If DataGridView1.Rows(j).Cells(11).Value = "NO" Then
                    DataGridView1.Rows(j).DefaultCellStyle.BackColor = Color.Gray
                End If
                DataGridView1.Rows(j).Cells(12).Value = reader(18).ToString 'codice baia
                If reader(18).ToString <> "" Then ConStampe += 1
                DataGridView1.Rows(j).Cells(13).Value = reader(25).ToString 'partita iva
                DataGridView1.Rows(j).Cells(14).Value = reader(26).ToString & reader(27).ToString & reader(28).ToString & reader(29).ToString 'indirizzo completo
                If Not IsDBNull(reader(47)) Then
                    DataGridView1.Rows(j).Cells(15).Value = reader(47).ToString 'del
                Else
                    DataGridView1.Rows(j).Cells(15).Value = "" 'del
                End If
                If reader(25).ToString <> "" Then MandatoProg += 1
                '@@@@@@@@@@@@@@@            STATO BOLLETTINI 
                If CheckBox8.Checked = True Then
                    ' Unpaid bollettini for this customer are counted and coloured: 0 is lime
                    ' green, 1 is yellow, and 2 or more is red. With CheckBox8 off, the cell shows
                    ' "---" on grey instead.
                    Dim bollstring As String = "SELECT count(*) FROM Bollettini WHERE IDCLiente=" & DataGridView1.Rows(j).Cells(0).Value & " AND Pagato='NO'"
                    Dim bollcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
                    ' eseguiamo una query SELECT
                    Dim bollreader As OleDb.OleDbDataReader = bollcommand.ExecuteReader()
                    bollreader.Read()
                    If bollreader(0) = 0 Then
                        DataGridView1.Rows(j).Cells(5).Value = bollreader(0).ToString
                        DataGridView1.Rows(j).Cells(5).Style.BackColor = Color.LimeGreen
                    End If
                    If bollreader(0) = 1 Then
                        DataGridView1.Rows(j).Cells(5).Value = bollreader(0).ToString
                        DataGridView1.Rows(j).Cells(5).Style.BackColor = Color.Yellow
                    End If
                    If bollreader(0) > 1 Then
                        DataGridView1.Rows(j).Cells(5).Value = bollreader(0).ToString
                        DataGridView1.Rows(j).Cells(5).Style.BackColor = Color.Red
                    End If
                    bollreader.Close()
                Else
                    DataGridView1.Rows(j).Cells(5).Value = "---" 'boll.aperti
                    DataGridView1.Rows(j).Cells(5).Style.BackColor = Color.Gray
                End If
                '@@@@@@@@@@@@@@@            STATO BOLLETTINI 
                Dim VarNumCAA As Integer
                ' Column 46 holds the customer's CAA number, and null is treated as 0. A non-zero
                ' value is looked up in column 0 of DataGridViewCAA, and the ID cell copies the
                ' back colour of column 3 of the first matching row. With no match, the cell keeps
                ' its current colour.
                If Not IsDBNull(reader(46)) Then
                    VarNumCAA = reader(46)
                Else
                    VarNumCAA = 0

                End If

                If VarNumCAA = 0 Then
                    DataGridView1.Rows(j).Cells(0).Style.BackColor = Color.White
                Else
                    For ilintoDGVCAA As Integer = 0 To DataGridViewCAA.RowCount - 1
                        If DataGridViewCAA(0, ilintoDGVCAA).Value = VarNumCAA Then
                            DataGridView1.Rows(j).Cells(0).Style.BackColor = DataGridViewCAA(3, ilintoDGVCAA).Style.BackColor
                            Exit For
                        End If
                    Next
                End If


                ' With a limit of 50 in NumericUpDown4, the loop stops as soon as RowCount exceeds
                ' 49, which means after the 50th accepted row.
                If CheckBox12.Checked = True Then
                    If DataGridView1.RowCount > NumericUpDown4.Value - 1 Then Exit For
                End If

            Next
            reader.Close()
            ' This clears the default selection of the first cell, so no customer looks selected
            ' after loading.
            If DataGridView1.RowCount > 0 Then DataGridView1.Item(0, 0).Selected = False
            ' With CheckBox42 ticked, a second pass marks an ID cell red when the customer has no
            ' ServiziCliente rows for the year before NumericUpDown12. For example, if it shows N,
            ' the query uses Anno=N-1.
            If CheckBox42.Checked = True Then
                For ilinto As Integer = 0 To DataGridView1.RowCount - 1
                    SQLText = "SELECT count(*) FROM ServiziCliente WHERE IDCliente=" & DataGridView1(0, ilinto).Value & " AND Anno=" & NumericUpDown12.Value - 1
                    Dim Servizicommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(SQLText, objConnection)
                    Dim Servizireader As OleDb.OleDbDataReader = Servizicommand.ExecuteReader()
                    Servizireader.Read()
                    Dim NumServizi As Integer = Servizireader(0)
                    Servizireader.Close()
                    Servizicommand.Dispose()
                    If NumServizi = 0 Then
                        DataGridView1(0, ilinto).Style.BackColor = Color.Red
                    End If
                Next
            End If
        End If
        TextBox6.Text = TessereProg
        TextBox7.Text = MandatoProg
        TextBox8.Text = ConStampe
        ' Mandati colouring runs only when there is at least one row, and it covers every row in
        ' the grid.
        If CheckBox36.Checked = True And DataGridView1.RowCount > 0 Then
            'coloriamo le righe che sono mandati nel cdv e non nel mdb
            ColoriMandati(DataGridView1.RowCount)
        End If

Lab:
        If Err.Number <> 0 Then
            ' The main reader may still be open if the error came from inside the loop, so it is
            ' closed before the message and log entry.
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbCrLf & "Contattare il Fornitore del Software per segnalare l'errore.")
            ' One line is appended to Error.log in the program folder, with day/month/year,
            ' hour:minute, error number, Erl, form name and description.
            File.AppendAllText(Application.StartupPath & "\Error.log", DateTime.Now.Day.ToString & "/" & DateTime.Now.Month.ToString & "/" & DateTime.Now.Year.ToString & " Ora:" & DateTime.Now.Hour & ":" & DateTime.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbCrLf)
        End If

    End Sub
    ''' <summary>
    ''' For each of the first Num grid rows, this reads the customer's Mandati record by IDCli. It
    ''' writes column 7 into grid column 14, replacing the address. The colour follows a priority:
    ''' green if the apertura field is "SI", otherwise red for revoca, otherwise yellow for recesso,
    ''' otherwise white.
    ''' </summary>
    Private Sub ColoriMandati(Num As Integer)
        Dim stringaApertura As String = ""
        Dim stringaRevoca As String = ""
        Dim stringaRecesso As String = ""
        Dim stringaCode As String = ""
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        For il As Integer = 0 To Num - 1
            Dim objReader As OleDb.OleDbDataReader = Nothing
            Try
                Dim strQuery As Object = "SELECT * FROM Mandati WHERE IDCli=" & DataGridView1.Item(0, il).Value
                Dim objCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(strQuery, objConnection)
                ' eseguiamo una query SELECT
                objReader = objCommand.ExecuteReader()
                ' Only the first Mandati record is used. With none, Read returns False and the
                ' item access below throws, which falls into the Catch.
                objReader.Read()
                stringaApertura = objReader(3)
                stringaRevoca = objReader(4)
                stringaRecesso = objReader(5)
                stringaCode = objReader(7)
                DataGridView1.Item(14, il).Value = stringaCode
                DataGridView1.Item(14, il).Style.BackColor = Color.White
                If stringaApertura = "SI" Then
                    DataGridView1.Item(14, il).Style.BackColor = Color.Green
                ElseIf stringaRevoca = "SI" Then
                    DataGridView1.Item(14, il).Style.BackColor = Color.Red
                ElseIf stringaRecesso = "SI" Then
                    DataGridView1.Item(14, il).Style.BackColor = Color.Yellow
                End If
                objReader.Close()
            Catch ex As Exception
                DataGridView1.Item(14, il).Style.BackColor = Color.White
                If objReader IsNot Nothing AndAlso Not objReader.IsClosed Then objReader.Close()
            End Try

        Next
    End Sub
    ''' <summary>
    ''' Returns a boxed Boolean: True when CodiceLettere has at least one row for this customer and
    ''' code with Inviata=1. The caller skips the customer on True.
    ''' </summary>
    Public Function VerificaInviataCodice(Codice As Object, IDCLi As Object) As Object

        Dim bollstring As String = "SELECT count(*) FROM CodiceLettere WHERE IDCLi=" & IDCLi & " and Codice=" & Codice & " AND Inviata=1"
        Dim bollcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
        ' eseguiamo una query SELECT
        Dim bollreader As OleDb.OleDbDataReader = bollcommand.ExecuteReader()
        bollreader.Read()
        Dim NumInviate As Integer = bollreader(0)
        bollreader.Close()
        If NumInviate > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Runs the same count as VerificaInviataCodice, but the caller keeps the customer only on
    ''' True.
    ''' </summary>
    Public Function SoloInviataCodice(Codice As Object, IDCLi As Object) As Object
        'Inviata=1 Eseguiti ritornano 1 record, Inviati=0 non Eseguiti ritornano 0 record
        Dim bollstring As String = "SELECT count(*) FROM CodiceLettere WHERE IDCLi=" & IDCLi & " and Codice=" & Codice & " AND Inviata=1"
        Dim bollcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
        ' eseguiamo una query SELECT
        Dim bollreader As OleDb.OleDbDataReader = bollcommand.ExecuteReader()
        bollreader.Read()
        Dim NumInviate As Integer = bollreader(0)
        bollreader.Close()
        If NumInviate > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True when the customer has any ServiziCliente row for the year in NumericUpDown5.
    ''' </summary>
    Public Function VerificaServiziAnno(IDfiltro As Integer) As Object

        Dim bollstring As String = "SELECT count(*) FROM ServiziCliente WHERE IDCliente=" & IDfiltro & " and Anno=" & NumericUpDown5.Value
        Dim bollcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
        ' eseguiamo una query SELECT
        Dim bollreader As OleDb.OleDbDataReader = bollcommand.ExecuteReader()
        bollreader.Read()
        Dim NumServizi As Integer = bollreader(0)
        bollreader.Close()
        If NumServizi > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True when the customer's CodiceFiscale or Piva is non-empty and equal to RagioneSociale or
    ''' Nome. Empty values are excluded, so two blank fields never count as equal.
    ''' </summary>
    Public Function VerificaFiltroNomeCF(IDfiltro As Integer) As Object
        Dim NumServiziq As Integer = 0
        Dim bollstring As String = "SELECT count(*) FROM Anagrafica WHERE ID=" & IDfiltro & " AND ((CodiceFiscale=RagioneSociale AND CodiceFiscale<>'') OR (CodiceFiscale=Nome AND CodiceFiscale<>'') OR (Piva=RagioneSociale AND Piva<>'') OR (Piva=Nome AND Piva<>''))"
        Dim bollcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
        ' eseguiamo una query SELECT
        Dim bollreader As OleDb.OleDbDataReader = bollcommand.ExecuteReader()
        bollreader.Read()
        NumServiziq = bollreader(0)
        bollreader.Close()
        If NumServiziq > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True when the customer has a 'D.U.' service in the year from NumericUpDown2 whose price lies
    ''' within TextBox2 to TextBox3, both ends inclusive. Text that does not convert to Double
    ''' raises an error, which reaches the caller's handler.
    ''' </summary>
    Public Function VerificaFiltroDU(IDfiltro As Integer) As Object

        Dim DaPrezzo As Double = TextBox2.Text

        Dim APrezzo As Double = TextBox3.Text
        ' Prices are compared in hundredths rounded to whole numbers, so the SQL text holds no
        ' decimal separator whatever the culture. For example, 10 to 20.5 becomes 1000 to 2050,
        ' and a Prezzo of 20.50 matches. Math.Round rounds halves to even, so 12.345 gives 1234.
        DaPrezzo = Round(DaPrezzo * 100, 0)
        APrezzo = Round(APrezzo * 100, 0)
        Dim bollstring As String = "SELECT count(*) FROM ServiziCliente WHERE IDCliente=" & IDfiltro & " and Codice='D.U.' and Anno=" & NumericUpDown2.Value & " and (Prezzo*100)>=" & DaPrezzo & " and (Prezzo*100)<=" & APrezzo & ""
        Dim bollcommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(bollstring, objConnection)
        ' eseguiamo una query SELECT
        Dim bollreader As OleDb.OleDbDataReader = bollcommand.ExecuteReader()
        bollreader.Read()
        Dim NumServizi As Integer = bollreader(0)
        bollreader.Close()
        If NumServizi > 0 Then
            Return True
        Else
            Return False
        End If
    End Function


End Class
