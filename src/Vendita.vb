' Records, prints and updates pickup sheets (FoglioRitiro) for a sale, and hands the sale list
' over to the invoice form, all through one shared OleDb connection to the Jet database whose path
' is in Principale.TextBox5. emettiFoglio writes a sheet row and a matching
' IntestazioneFoglioRitiro header row. The print preview then renders the sheet selected in
' DataGridView2 through PrintPage, whose paging counters live in form fields between calls. Grid
' clicks, the checkbox and the date picker drive status changes. GeneraFattura copies the rows of
' DataGridView1 into InsFattura line by line.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal

Partial Public Class Vendita
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built once when the form is created, so a path typed into Principale.TextBox5 afterwards
    ''' does not affect this form. Each method opens the connection only when it finds it Closed.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Parallel to ComboBox4's items: MAGAZZINO(ComboBox4.SelectedIndex) is the warehouse ID
    ''' written into FoglioRitiro. It must be filled in step with the combo, and index -1 (no
    ''' selection) raises an error.
    ''' </summary>
    Dim MAGAZZINO() As Integer
    ''' <summary>
    ''' Parallel to ComboBox3's items: CLIENTE(ComboBox3.SelectedIndex) is the Anagrafica ID used by
    ''' the sheet, print and client-type queries.
    ''' </summary>
    Dim CLIENTE() As Integer

    ''' <summary>
    ''' Paging state kept across PrintPage calls: total rows, current page (1-based), the
    ''' STARTC..ENDC row window, page count and rows already drawn. Button6 sets it up and the last
    ''' page resets it.
    ''' </summary>
    Dim NumeroRighe As Integer
    Dim NumPagParziale As Integer = 1
    Dim STARTC As Integer
    Dim ENDC As Integer
    Dim NumPagine As Integer
    Dim RIGHEfatte As Integer

    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents ComboBox5 As ComboBox

    Private Sub emettiFoglio()
        Dim strSQL As String
        Dim Dittamittente As String = ""
        Dim Dittadestinatario As String
        Dim Viamittente As String = ""
        Dim Ncivicomittente As String = ""
        Dim Capmittente As String = ""
        Dim Cittàmittente As String = ""
        Dim Provmittente As String = ""
        Dim Telmittente As String = ""
        Dim CFmittente As String = ""
        Dim ProvCliente As String = ""
        Dim PIVAmittente As String = ""
        Dim Contoiban As String = ""
        Dim DittamittenteLUI As String
        Dim LOCAZIONE As String = ""
        Dim GIACENZA As Integer
        strSQL = ""

        Dim INSERIMENTO As Integer = 0
        Try
            ' Int on a non-numeric or empty text raises an error, which the Catch turns into a
            ' message and an exit before anything is written. For example, 10 and 3 give GIACENZA
            ' 7, the value later stored in Quantità.
            GIACENZA = Int(TextBox18.Text) - Int(TextBox13.Text)
            If Int(TextBox22.Text) > Int(TextBox18.Text) - Int(TextBox13.Text) Then
                INSERIMENTO = 1

            Else
                ' Answering No leaves without touching the database.
                Dim d As Integer = MsgBox("Il Magazzino selezionato non ha la quantità desiderata!!" & Chr(13) & "Procedere comunque?", vbYesNo)
                If d = vbYes Then
                    INSERIMENTO = 1
                Else
                    INSERIMENTO = 0
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            Dim b As Integer = MsgBox("Dati insufficienti per l'emissione del Foglio di ritiro!", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try
        If INSERIMENTO = 1 Then
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            ' The count makes sure the client exists before its row is read by ordinal. If the
            ' count is not exactly 1, every client field stays empty and the sheet is still
            ' inserted with blank address data.
            strSQL = "SELECT count(*) FROM Anagrafica WHERE ID=" & CLIENTE(ComboBox3.SelectedIndex) & ""

            Dim MYCOMMAND As OleDb.OleDbCommand
            Dim MYREADER As OleDb.OleDbDataReader


            MYCOMMAND = New OleDb.OleDbCommand(strSQL, objConnection)

            MYREADER = MYCOMMAND.ExecuteReader

            MYREADER.Read()


            If MYREADER(0) = 1 Then

                strSQL = "SELECT * FROM Anagrafica WHERE ID=" & CLIENTE(ComboBox3.SelectedIndex) & ""


                Dim MYCOMMAND3 As OleDb.OleDbCommand
                Dim MYREADER3 As OleDb.OleDbDataReader

                MYCOMMAND3 = New OleDb.OleDbCommand(strSQL, objConnection)

                MYREADER3 = MYCOMMAND3.ExecuteReader

                MYREADER3.Read()

                ' Anagrafica is read by ordinal position, so a change in that table's column order
                ' silently moves values. Single quotes are doubled so the text can go inside the
                ' SQL string literals built below.
                Dittadestinatario = MYREADER3.Item(1).ToString.Replace("'", "''")
                DittamittenteLUI = MYREADER3.Item(2).ToString.Replace("'", "''")
                Dittamittente = MYREADER3.Item(3).ToString.Replace("'", "''")
                Viamittente = MYREADER3.Item(8).ToString.Replace("'", "''")
                Ncivicomittente = MYREADER3.Item(9).ToString.Replace("'", "''")
                Capmittente = MYREADER3.Item(10).ToString.Replace("'", "''")
                Cittàmittente = MYREADER3.Item(7).ToString.Replace("'", "''")
                PIVAmittente = MYREADER3.Item(17).ToString.Replace("'", "''")
                CFmittente = MYREADER3.Item(4).ToString.Replace("'", "''")
                ProvCliente = MYREADER3.Item(31).ToString.Replace("'", "''")
                Provmittente = MYREADER3.Item(11).ToString.Replace("'", "''")

                MYREADER3.Close()

            End If
            Dim datavendita As String
            ' Day/month/year without zero padding, e.g. the ninth of March becomes 9/3/ plus the
            ' year. DataEmissione and DataRitiro start equal, which is the state modificaFoglio
            ' restores when a sheet is marked as not collected.
            datavendita = Date.Today.Day & "/" & Date.Today.Month & "/" & Date.Today.Year

            Dim datavendita2 As String
            datavendita2 = Date.Today.Day & "/" & Date.Today.Month & "/" & Date.Today.Year

            strSQL = "INSERT INTO FoglioRitiro (IDCliente,NomeCliente,CittàCliente,ProvCliente,ViaCliente,NCliente,CapCliente,TelCliente,CFCliente,NomeProdotto,Quantità,IDMagazzino,"
            strSQL = strSQL & "NomeMagazzino,Stato,DataEmissione,DataRitiro) VALUES (" & CLIENTE(ComboBox3.SelectedIndex) & ",'" & ComboBox3.Text.Replace("'", "''") & "',"
            strSQL = strSQL & "'" & Cittàmittente & "','" & ProvCliente & "','" & Viamittente & "','" & Ncivicomittente & "','" & Capmittente & "','" & Telmittente & "','" & CFmittente & "',"
            strSQL = strSQL & "'" & TextBox3.Text.Replace("'", "''") & "'," & GIACENZA & "," & MAGAZZINO(ComboBox4.SelectedIndex) & ",'" & ComboBox4.Text.Replace("'", "''") & "','NON RITIRATO','" & datavendita & "','" & datavendita2 & "')"

            ' ExecuteScalar is used only to run the INSERT; its return value is ignored.
            Call New OleDbCommand(strSQL, objConnection).ExecuteScalar()

            ' The new sheet is taken to be the row with the highest ID, so this relies on IDs
            ' growing and on no other insert into FoglioRitiro in between.
            strSQL = "SELECT MAX(ID) FROM FoglioRitiro"

            Dim MYCOMMAND1 As OleDb.OleDbCommand
            Dim MYREADER1 As OleDb.OleDbDataReader

            MYCOMMAND1 = New OleDb.OleDbCommand(strSQL, objConnection)

            MYREADER1 = MYCOMMAND1.ExecuteReader

            MYREADER1.Read()

            Dim ID As Integer
            ID = MYREADER1(0)
            MYREADER1.Close()

            ' Sender data comes from DatiFatture only when that table holds exactly one row.
            ' Otherwise the header inserted below keeps the client values read above, and Reg and
            ' Logo are written empty.
            strSQL = "SELECT count(*) FROM DatiFatture"


            Dim MYCOMMAND2 As OleDb.OleDbCommand
            Dim MYREADER2 As OleDb.OleDbDataReader

            MYCOMMAND2 = New OleDb.OleDbCommand(strSQL, objConnection)

            MYREADER2 = MYCOMMAND2.ExecuteReader

            MYREADER2.Read()


            ' Kept as Object, so the comparison with 1 below is done by late binding on whatever
            ' type the count comes back as.
            Dim PRESENZADATI As Object
            PRESENZADATI = MYREADER2(0)
            MYREADER2.Close()

            If PRESENZADATI = 1 Then

                strSQL = "SELECT * FROM DatiFatture"


                Dim MYCOMMAND0 As OleDb.OleDbCommand
                Dim MYREADER0 As OleDb.OleDbDataReader

                MYCOMMAND0 = New OleDb.OleDbCommand(strSQL, objConnection)

                MYREADER0 = MYCOMMAND0.ExecuteReader

                MYREADER0.Read()

                Dittamittente = MYREADER0.Item(1).ToString
                Viamittente = MYREADER0.Item(2).ToString
                Ncivicomittente = MYREADER0.Item(3).ToString
                Capmittente = MYREADER0.Item(4).ToString
                Cittàmittente = MYREADER0.Item(5).ToString
                Provmittente = MYREADER0.Item(6).ToString
                PIVAmittente = MYREADER0.Item(7).ToString
                CFmittente = MYREADER0.Item(8).ToString
                Contoiban = MYREADER0.Item(9).ToString
                LOCAZIONE = MYREADER0.Item(10).ToString


                Dittamittente = Dittamittente.Replace("'", "''")
                Viamittente = Viamittente.Replace("'", "''")
                Ncivicomittente = Ncivicomittente.Replace("'", "''")
                Capmittente = Capmittente.Replace("'", "''")
                Cittàmittente = Cittàmittente.Replace("'", "''")
                Provmittente = Provmittente.Replace("'", "''")
                PIVAmittente = PIVAmittente.Replace("'", "''")
                CFmittente = CFmittente.Replace("'", "''")
                Contoiban = Contoiban.Replace("'", "''")
                LOCAZIONE = LOCAZIONE.Replace("'", "''")
                MYREADER0.Close()
            End If

            ' PrintPage reads this row by ordinal, with Nome at 2, Citta at 6 and Logo at 11, so
            ' the column order here and in the table must stay aligned with it.
            strSQL = "INSERT INTO IntestazioneFoglioRitiro (FoglioRitiro,Nome,Via,N,CAP,Citta,Stato,Piva,CF,Reg,Logo) VALUES (" & ID & ",'" & Dittamittente & "','" & Viamittente & "','" & Ncivicomittente & "','" & Capmittente & "','" & Cittàmittente & "','" & Provmittente & "','" & PIVAmittente & "','" & CFmittente & "','" & Contoiban & "','" & LOCAZIONE & "')"

            Call New OleDbCommand(strSQL, objConnection).ExecuteScalar()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page of the sheet selected in DataGridView2. The print framework calls it again
    ''' while HasMorePages is True, and the paging fields carry the row window from one call to the
    ''' next.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Until the handler is switched at the next On Error, failures opening the connection or
        ' drawing the background are skipped and drawing carries on.
        On Error Resume Next
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        Dim drawFont As New Font("Arial", 8)
        Dim sSQL As String

        Dim drawFontheader As New Font("Arial", 10)
        Dim drawFontheaderBold As New Font("Arial", 11, FontStyle.Bold)
        Dim drawFontCaption As New Font("Arial", 18)
        Dim drawFontCaptionBold As New Font("Arial", 18, FontStyle.Bold)
        Dim drawFontheaderBoldSmall As New Font("Arial", 7, FontStyle.Bold)


        Dim drawFontLarge As New Font("Arial", 24, FontStyle.Bold)


        Dim stringa As String
        Dim sedeCittà As String = ""

        ' Full-page background form, scaled to 800 by 1200 before any text is drawn on top.
        e.Graphics.DrawImage(ArcImg.ImgDelegaRitiroMerce.Image, 0, 0, 800, 1200)


        On Error GoTo HandleErr


        'Header Ditta

        sSQL = "SELECT count(*) FROM IntestazioneFoglioRitiro WHERE FoglioRitiro=" & DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value

        Dim CMD1 As OleDb.OleDbCommand
        Dim DTRD1 As OleDb.OleDbDataReader

        CMD1 = New OleDb.OleDbCommand(sSQL, objConnection)
        DTRD1 = CMD1.ExecuteReader

        DTRD1.Read()

        Dim testi As Integer = DTRD1.Item(0)
        DTRD1.Close()

        If testi > 0 Then


            sSQL = "Select * FROM IntestazioneFoglioRitiro Where FoglioRitiro=" & DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value


            Dim cmd As OleDb.OleDbCommand
            Dim dtrd As OleDb.OleDbDataReader

            cmd = New OleDb.OleDbCommand(sSQL, objConnection)
            dtrd = cmd.ExecuteReader

            dtrd.Read()


            Dim LogoM As String
            LogoM = (dtrd.Item(11))

            ' Item(11) is the path stored as Logo. It is drawn only when that file exists, and the
            ' image is disposed right away so the file is not kept open.
            If File.Exists(LogoM) Then
                Dim logoImg As Image = Image.FromFile(LogoM)
                e.Graphics.DrawImage(logoImg, 40, 10, 200, 100)
                logoImg.Dispose()
            End If

            stringa = dtrd.Item(2).ToString

            e.Graphics.DrawString(stringa, drawFontCaptionBold, Brushes.Black, 260, 10)

            stringa = dtrd.Item(3).ToString & "   " & "N° " & dtrd.Item(4).ToString & "CAP " & dtrd.Item(5).ToString & " - " & dtrd.Item(6).ToString & " - " & dtrd.Item(7).ToString

            e.Graphics.DrawString(stringa, drawFontheaderBold, Brushes.Black, 260, 60)

            stringa = "Piva " & dtrd.Item(8).ToString & " - " & "CF " & dtrd.Item(9).ToString

            e.Graphics.DrawString(stringa, drawFontheaderBold, Brushes.Black, 260, 90)

            ' The header's city is saved for the place-and-date line near the bottom of the page.
            sedeCittà = dtrd.Item(6)
            dtrd.Close()

        End If

        ' riquadro Anagrafica destinatario

        sSQL = "SELECT count(*) FROM Anagrafica WHERE ID=" & CLIENTE(ComboBox3.SelectedIndex)

        Dim CMD2 As OleDb.OleDbCommand
        Dim DTRD2 As OleDb.OleDbDataReader


        CMD2 = New OleDb.OleDbCommand(sSQL, objConnection)
        DTRD2 = CMD2.ExecuteReader

        DTRD2.Read()

        Dim testo As Integer = DTRD2.Item(0)
        DTRD2.Close()

        If testo > 0 Then


            sSQL = "SELECT * FROM Anagrafica WHERE ID=" & CLIENTE(ComboBox3.SelectedIndex)


            Dim cmd0 As OleDb.OleDbCommand
            Dim dtrd0 As OleDb.OleDbDataReader

            cmd0 = New OleDb.OleDbCommand(sSQL, objConnection)
            dtrd0 = cmd0.ExecuteReader

            dtrd0.Read()


            ' Column 1 of the grid row is the sheet number shown to the user, as opposed to the ID
            ' in column 0.
            stringa = "la presente Foglio di Ritiro N°" & DataGridView2.Item(1, DataGridView2.CurrentRow.Index).Value & " autorizza il/la Sig." & dtrd0.Item(2).ToString & " " & dtrd0.Item(3).ToString

            e.Graphics.DrawString(stringa, drawFontheaderBold, Brushes.Black, 80, 140)

            stringa = "Residente a " & dtrd0.Item(7) & "in via " & dtrd0.Item(8) & " N° " & dtrd0.Item(9) & " - CAP " & dtrd0.Item(10)
            e.Graphics.DrawString(stringa, drawFontheaderBold, Brushes.Black, 80, 170)

            stringa = "Codice Fiscale " & dtrd0.Item(4) & " - Telefono " & dtrd0.Item(20)

            e.Graphics.DrawString(stringa, drawFontheaderBold, Brushes.Black, 80, 200)

            dtrd0.Close()

        End If

        ' Note e testata della tabella

        sSQL = "Select * FROM FoglioRitiro Where ID=" & DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value


        Dim cmd4 As OleDb.OleDbCommand
        Dim dtrd4 As OleDb.OleDbDataReader

        cmd4 = New OleDb.OleDbCommand(sSQL, objConnection)
        dtrd4 = cmd4.ExecuteReader

        dtrd4.Read()
        stringa = "Al ritiro presso n/s magazzino: " & dtrd4.Item(13).ToString

        e.Graphics.DrawString(stringa, drawFontCaption, Brushes.Black, 100, 300)

        ' A null or non-date value is skipped here, which leaves datatrasm at its default date.
        ' The line is then still printed with that value.
        On Error Resume Next
        Dim datatrasm As Date
        datatrasm = dtrd4.Item(15)

        Dim locdata As String
        locdata = sedeCittà & " , lì " & datatrasm.Day & "/" & datatrasm.Month & "/" & datatrasm.Year
        stringa = locdata
        On Error GoTo HandleErr

        e.Graphics.DrawString(stringa, drawFontheaderBold, Brushes.Black, 100, 730)

        'creazione tabelle e intestazione

        stringa = NumPagParziale & "/" & NumPagine
        ' Page counter in the bottom-right corner, e.g. "1/1" for the single page that Button6
        ' sets up.
        e.Graphics.DrawString(stringa, drawFontheader, Brushes.Black, 700, 1100)

        ' On the last page the window runs up to NumeroRighe. Otherwise it advances by 20 rows,
        ' which is the page size the y offset below assumes.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe

        Else
            STARTC = ENDC
            ENDC = ENDC + 20
        End If

        ' The y position restarts at 420 on each page: 420 + i*25 - (page-1)*500. For example, row
        ' 20 on page 2 gives 420+500-500 = 420. The quantity's x is 700 minus 20 per character, so
        ' "12" starts at 660 and roughly lines up on the right.
        For i = STARTC To ENDC - 1
            If RIGHEfatte - 1 < NumeroRighe - 1 Then

                e.Graphics.DrawString(dtrd4.Item(10).ToString, drawFontLarge, Brushes.Black, 40, 420 + (i * 25) - ((NumPagParziale - 1) * 20 * 25))
                e.Graphics.DrawString(dtrd4.Item(11).ToString, drawFontLarge, Brushes.Black, 700 - (dtrd4.Item(11).ToString.Length * 20), 420 + (i * 25) - ((NumPagParziale - 1) * 20 * 25))
                RIGHEfatte = i + 1
            End If
        Next

        ' After the last page, every paging field goes back to its starting value, so the next
        ' preview or print starts from page 1.
        If NumPagParziale = NumPagine Then
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = 1
            NumPagine = Int(1.04)
            RIGHEfatte = 0

        Else
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
        GoTo FINE
' Both labels lead into the same block. On the normal path Err.Number is 0 and only the cleanup
' runs.
HandleErr:
FINE:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Err.Number.ToString & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
        ' The reader and fonts are released on both the normal and the error path.
        If dtrd4 IsNot Nothing AndAlso Not dtrd4.IsClosed Then dtrd4.Close()
        drawFont.Dispose() : drawFontheader.Dispose() : drawFontheaderBold.Dispose() : drawFontCaption.Dispose() : drawFontCaptionBold.Dispose() : drawFontheaderBoldSmall.Dispose() : drawFontLarge.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up a single page with a single row, then opens a fresh preview dialog each time; the
    ''' old one is disposed first. Nothing happens on an empty grid because PrintPage reads the
    ''' current row.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        If DataGridView2.RowCount > 0 Then
            NumeroRighe = 1
            NumPagine = Int(1.04)
            If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
            PrintPreviewDialog1 = New PrintPreviewDialog
            PrintPreviewDialog1.Document = PrintDocument1

            ' An empty TextBox8 leaves the system default printer in place.
            If Principale.TextBox8.Text <> "" Then
                PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
            End If
            PrintPreviewDialog1.ShowDialog()
        End If

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' The refresh runs after the delete whether or not the user confirmed it.
        eliminaselezionato()
        riempiFogliRitiro()
    End Sub

    Private Sub eliminaselezionato()
        On Error GoTo Handleerr
        ' With no current row, the error goes straight to the handler below before any prompt.
        Dim scelta As Integer = MsgBox("Eliminare Il Foglio di Ritiro N°" & DataGridView2.Item(1, DataGridView2.CurrentRow.Index).Value & "?", vbYesNo)
        If scelta = vbYes Then
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim strSQL As String

            strSQL = "DELETE FROM FoglioRitiro WHERE ID = " & DataGridView2.Item(0, DataGridView2.CurrentRow.Index).Value & ""

            ' Only the FoglioRitiro row is deleted here, by the ID in grid column 0.
            Call New OleDbCommand(strSQL, objConnection).ExecuteScalar()

            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If


            Dim NOMETECNICO As String = Principale.TextBox6.Text
            NOMETECNICO = NOMETECNICO.Replace("'", "''")

            ' Logs the deletion in Operazioni with the time as hour:minute without padding (e.g.
            ' 9:5) and the user name from Principale.TextBox6, whose quotes are doubled for the
            ' SQL literal.
            strSQL = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES ('" & Now.Date & "','" & Now.Hour & ":" & Now.Minute & "','Eliminato il Foglio di Ritiro " & DataGridView2.Item(1, DataGridView2.CurrentRow.Index).Value.ToString.Replace("'", "''") & ") ','" & NOMETECNICO & "');"

            Call New OleDbCommand(strSQL, objConnection).ExecuteScalar()
        End If

' On the normal path execution also reaches this label, and Err.Number 0 skips the report.
Handleerr:
        If Err.Number <> 0 Then
            MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
            File.AppendAllText(Application.StartupPath & "\Error.log", Date.Now.Day.ToString & "/" & Date.Now.Month.ToString & "/" & Date.Now.Year.ToString & " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " & Err.Number & " Line:" & Err.Erl & " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description & vbNewLine)
        End If
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        modificaFoglio()
        riempiFogliRitiro()
    End Sub

    Private Sub modificaFoglio()
        Dim strsql As String

        ' Column 0 holds the sheet ID; its value is converted to Integer here.
        Dim IDFoglio As Integer = DataGridView2.Rows(DataGridView2.CurrentRow.Index).Cells(0).Value
        Dim data As String = DateTimePicker2.Value.Day & "/" & DateTimePicker2.Value.Month & "/" & DateTimePicker2.Value.Year
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim stato As String

        ' Checked marks the sheet as collected on the picker's date. Unchecked sets it back to not
        ' collected and copies DataEmissione into DataRitiro, the same state emettiFoglio creates.
        If CheckBox2.Checked Then
            stato = "RITIRATO"
            strsql = "UPDATE FoglioRitiro SET Stato='" & stato & "',DataRitiro='" & data & "' WHERE ID=" & IDFoglio
        Else

            stato = "NON RITIRATO"
            strsql = "UPDATE FoglioRitiro SET Stato='" & stato & "',DataRitiro=DataEmissione WHERE ID=" & IDFoglio
        End If

        Call New OleDbCommand(strsql, objConnection).ExecuteScalar()

    End Sub

    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If DataGridView2.RowCount <> 0 Then
            ' Column 6 holds Stato. A collected sheet loads its stored collection date into the
            ' picker and shows it; any other value hides the picker.
            If CStr(DataGridView2.Rows(DataGridView2.CurrentRow.Index).Cells(6).Value) = "RITIRATO" Then
                CheckBox2.Checked = True
                Caricadata(DataGridView2.Rows(DataGridView2.CurrentRow.Index).Cells(0).Value)
                DateTimePicker2.Visible = True
            Else
                CheckBox2.Checked = False
                DateTimePicker2.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts the stored DataRitiro of the given sheet into DateTimePicker2. If the value is null or
    ''' not a date, the assignment raises an error.
    ''' </summary>
    Private Sub Caricadata(ByVal IDFoglio As Integer)
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim strSQL As String = "SELECT DataRitiro FROM FoglioRitiro WHERE ID=" & IDFoglio
        Dim cmd As OleDb.OleDbCommand
        Dim dtrd As OleDb.OleDbDataReader
        cmd = New OleDb.OleDbCommand(strSQL, objConnection)
        dtrd = cmd.ExecuteReader
        dtrd.Read()
        DateTimePicker2.Value = dtrd.Item(0)

        dtrd.Close()
    End Sub

    Private Sub DataGridView2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If DataGridView1.RowCount > 0 Then
            ' Invoices are generated only after confirmation and only when the sale list has rows.
            Dim risposta As Integer = MsgBox("Generare una fattura da questa lista di vendita?", vbYesNo)
            If risposta = vbYes Then
                GeneraFattura()
            End If
        Else

            MsgBox("La lista vendita è vuota!!!", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Shows InsFattura as a child of Principale and fills in its client, payment type and one
    ''' invoice line per row of DataGridView1.
    ''' </summary>
    Private Sub GeneraFattura()
        InsFattura.MdiParent = Principale
        InsFattura.Show()

        ' Decrementing i stops the loop from advancing, so it repeats until InsFattura reports
        ' itself Visible.
        For i As Integer = 0 To 3

            If InsFattura.Visible = True Then
                Exit For
            Else

                i = i - 1
            End If
        Next

        ' Copies the index rather than the ID, so InsFattura.ComboBox1 must list the clients in
        ' the same order as ComboBox3.
        InsFattura.ComboBox1.SelectedIndex = ComboBox3.SelectedIndex
        Dim modpag As String = ""
        ' If no option is checked, the payment type stays empty. If more than one is checked, the
        ' last one tested wins.
        If RadioButton3.Checked = True Then
            modpag = "Contanti"
        End If
        If RadioButton4.Checked = True Then
            modpag = "Assegno"
        End If
        If RadioButton5.Checked = True Then
            modpag = "Carta"
        End If
        InsFattura.ComboBox4.Text = modpag
        ' TextBox23 holds the DittaPrivato value loaded when the client was chosen; "D" selects
        ' RadioButton1 and anything else selects RadioButton2.
        If TextBox23.Text = "D" Then
            InsFattura.RadioButton1.Checked = True
        Else
            InsFattura.RadioButton2.Checked = True
        End If

        ' For each row, the product from column 4, the unit "n°" and the quantity from column 2
        ' are set before InserimentoRiga, which must run after them to add the line.
        For i As Integer = 0 To DataGridView1.RowCount - 1
            InsFattura.ComboBox5.SelectedItem = DataGridView1.Item(4, i).Value
            InsFattura.ComboBox2.SelectedItem = "n°"
            InsFattura.TextBox10.Text = DataGridView1.Item(2, i).Value
            InsFattura.InserimentoRiga()
        Next



    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Loads the client's DittaPrivato into TextBox23 for GeneraFattura. If no Anagrafica row
        ' has that ID, Read finds nothing and Item(0) raises an error.
        Dim strSQL As Object = "SELECT DittaPrivato FROM Anagrafica WHERE ID=" & CLIENTE(ComboBox3.SelectedIndex)

        Dim CMD As OleDb.OleDbCommand
        Dim DTRD As OleDb.OleDbDataReader

        CMD = New OleDb.OleDbCommand(strSQL, objConnection)
        DTRD = CMD.ExecuteReader
        DTRD.Read()
        TextBox23.Text = DTRD.Item(0).ToString
        DTRD.Close()
    End Sub

    Private Sub ComboBox5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox5.KeyPress
        ' Swallowing every key press means the value can change only by picking from the list.
        e.Handled = True
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged

        ' The text boxes and RadioButton2 are set before the helpers run, and ComboBox1 is reset
        ' to its first item before calcolagiacenza, so each call sees those values already in
        ' place.
        TextBox1.Text = ""
        TextBox2.Text = ComboBox5.Text
        RadioButton2.Checked = True
        riempicampidamerce2()
        provabottone()

        attivasecondostep()
        ComboBox1.SelectedIndex = 0
        calcolagiacenza()
    End Sub

End Class
