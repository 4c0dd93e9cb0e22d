' Maintains the Servizi table of an Access database through a grid plus edit fields, and writes an
' entry to the Operazioni table for every insert, update and delete. On load the form works out
' the standard VAT rate, then riempi fills the grid and riempiiva fills the rate list. Clicking a
' row copies its cells into two sets of text boxes: TextBox1/3/4/23 keep the loaded values, while
' TextBox2/5/6/24 hold the edits that modifica and salva write. Four service IDs held on the main
' window are protected: their description and price cannot change, and the checks in ServizioNOmod
' and ServizioNOmod2 enforce this. After every change the same sequence runs: write, clear the
' fields with cancella, then reload with riempi.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.IO
Partial Public Class GestServizi
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Button17 As System.Windows.Forms.Button

    ''' <summary>
    ''' One connection is shared by every method; each opens it only if it is closed, and none shown
    ''' closes it. Because this is a field initializer, the database path is read from the main
    ''' window when the form is constructed, so the main window must already hold it then.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
#Region "Declarations"

#Region "Declare Constants"

#End Region
#End Region

#Region "Clean Code, Exit Application, Access Database"
    '  *** Dichiarazione Variabili ***
    Dim IVA2021 As Integer
    Private Sub GestServizi_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub GestServizi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oggi As Date
        ' Today's date is taken directly, so the value carries no time part.
        oggi = Date.Today
        Dim dataIva As Date
        ' The cut-off text on the main window is day/month/year, so it is parsed as Italian
        ' whatever the current culture. If it does not parse, dataIva is left as Date.MinValue
        ' and the rate becomes 21.
        Date.TryParse(Principale.IVA2021.Text, Globalization.CultureInfo.GetCultureInfo("it-IT"), Globalization.DateTimeStyles.None, dataIva)
        ' The comparison is strictly greater, so on the cut-off day itself the rate is still 20;
        ' from the next day it is 21.
        If oggi > dataIva Then
            IVA2021 = 21
        Else
            IVA2021 = 20
        End If
        riempi()
        riempiiva()
    End Sub
    ''' <summary>
    ''' The rate list always holds the three fixed rates followed by the standard rate computed on
    ''' load.
    ''' </summary>
    Sub riempiiva()
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("0")
        ComboBox1.Items.Add("4")
        ComboBox1.Items.Add("10")
        ComboBox1.Items.Add(IVA2021)
        ' Index 3 is the fourth item, so the computed standard rate is the default. It was added
        ' as an Integer while the others are strings, which matters to code that compares the
        ' selected item by type.
        ComboBox1.SelectedIndex = 3
    End Sub
    ''' <summary>
    ''' Reloads the grid in two passes: a count query sizes the grid and the row label, then a
    ''' second reader fills exactly that many rows with the first five columns of each record. For
    ''' example, a count of 3 adds rows 0 to 2 and reads three records. With a count of 0 no rows
    ''' are added and the reader is only opened and closed.
    ''' </summary>
    Sub riempi()
        On Error GoTo ChkErr
        ' Existing rows are cleared first, so every call shows only the current table contents.
        DataGridView1.Rows.Clear()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String
        Dim mycmd As OleDbCommand
        Dim num As Integer
        sql = "SELECT count(*) FROM Servizi "
        mycmd = New OleDbCommand(sql, objConnection)
        Dim rs As OleDbDataReader = mycmd.ExecuteReader
        rs.Read()
        num = rs.Item(0)
        Label1.Text = "N° " & num
        rs.Close()
        sql = "SELECT * FROM Servizi "
        mycmd = New OleDbCommand(sql, objConnection)
        rs = mycmd.ExecuteReader
        If num > 0 Then
            ' Rows are added all at once from the count rather than one per record read, so the
            ' grid size is fixed before any data is read.
            DataGridView1.Rows.Add(num)
            For i As Integer = 0 To num - 1
                rs.Read()
                ' Column 0 keeps the raw value, with no ToString. Other methods use it as the
                ' record key for the WHERE ID = ? parameter and for the comparisons against the
                ' protected IDs.
                DataGridView1.Rows(i).Cells(0).Value = rs.Item(0)
                DataGridView1.Rows(i).Cells(1).Value = rs.Item(1).ToString
                DataGridView1.Rows(i).Cells(2).Value = rs.Item(2).ToString
                DataGridView1.Rows(i).Cells(3).Value = rs.Item(3).ToString
                DataGridView1.Rows(i).Cells(4).Value = rs.Item(4).ToString
            Next
        End If
        rs.Close()
        Exit Sub
' Error path shared in style by every data method: show a generic message, then append the error
' number and description, stamped with day/month/year and unpadded hour:minute, to Error.log in
' the program folder.
ChkErr:
        ' The reader is closed here so the shared connection is not left holding an open reader
        ' for the next command.
        If rs IsNot Nothing AndAlso Not rs.IsClosed Then rs.Close()
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description + vbNewLine)
    End Sub

#End Region

    ''' <summary>
    ''' Loads the clicked row into both text-box sets and switches the buttons. For a real row,
    ''' new-record save is disabled and delete and modify are enabled; the placeholder new row
    ''' disables delete and modify.
    ''' </summary>
    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If Not DataGridView1.CurrentRow.IsNewRow Then
            Button3.Enabled = False
            TextBox1.Text = DataGridView1.CurrentRow.Cells(1).Value.ToString()
            TextBox20.Text = TextBox1.Text
            TextBox18.Text = TextBox1.Text
            TextBox3.Text = DataGridView1.CurrentRow.Cells(2).Value.ToString()
            TextBox19.Text = TextBox3.Text
            TextBox21.Text = TextBox3.Text
            TextBox4.Text = DataGridView1.CurrentRow.Cells(3).Value.ToString()
            TextBox2.Text = DataGridView1.CurrentRow.Cells(1).Value.ToString()
            TextBox5.Text = DataGridView1.CurrentRow.Cells(2).Value.ToString()
            TextBox6.Text = DataGridView1.CurrentRow.Cells(3).Value.ToString()
            TextBox15.Text = DataGridView1.CurrentRow.Cells(0).Value.ToString()
            TextBox13.Text = DataGridView1.CurrentRow.Cells(1).Value.ToString()
            TextBox12.Text = DataGridView1.CurrentRow.Cells(2).Value.ToString()
            TextBox23.Text = DataGridView1.CurrentRow.Cells(4).Value.ToString()
            TextBox24.Text = DataGridView1.CurrentRow.Cells(4).Value.ToString()
            Button1.Enabled = True
            Button2.Enabled = True
        Else
            Button1.Enabled = False
            Button2.Enabled = False
        End If
        ' This runs for every click, including on the new row. It compares the row's ID with the
        ' four protected IDs from the main window; a match locks the description and price boxes
        ' and Button4, so those two values cannot be edited for those services.
        If DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDUnica.Text Or DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDBiologico.Text Or DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDIntegrato.Text Or DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDIndennitàCompensativa.Text Then
            TextBox5.Enabled = False
            TextBox6.Enabled = False
            Button4.Enabled = False
        Else
            TextBox5.Enabled = True
            TextBox6.Enabled = True
            Button4.Enabled = True
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub

    ''' <summary>
    ''' Deletes the selected record by its grid ID, but only after the user confirms with Yes. The
    ''' message shows the loaded description and code. After the delete, a history entry is written
    ''' to Operazioni.
    ''' </summary>
    Private Sub elimina()
        On Error GoTo ChkErr

        If MsgBox("Eliminare il servizio " & TextBox3.Text & " (" & TextBox1.Text & ") ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If

            TextBox1.Text = TextBox1.Text.Replace("'", "''")
            Dim sql As String = "DELETE FROM Servizi WHERE ID = ?"
            Dim mycmd As OleDbCommand = New OleDbCommand(sql, objConnection)
            ' The key comes from column 0 of the current row, not from a text box, so it always
            ' targets the row loaded into the grid.
            mycmd.Parameters.AddWithValue("@ID", DataGridView1(0, DataGridView1.CurrentRow.Index).Value)
            mycmd.ExecuteScalar()
            TextBox1.Text = TextBox1.Text.Replace("''", "'")
            If objConnection.State = ConnectionState.Closed Then
                objConnection.Open()
            End If
            Dim Note As String
            ' The user name stored with each history entry is taken from the main window.
            Note = Principale.TextBox6.Text 'Inserimento Testo di Sistema
            sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            mycmd = New OleDbCommand(sql, objConnection)
            ' The date is stored as text in the current culture's short format, and the time as
            ' unpadded hour:minute, so 9:05 is written as "9:5".
            mycmd.Parameters.AddWithValue("@Data", CStr(Now.Date))
            mycmd.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
            mycmd.Parameters.AddWithValue("@Testo", "Eliminato il servizio :" & TextBox3.Text & " COD:" & TextBox1.Text & " Prezzo €" & TextBox4.Text)
            mycmd.Parameters.AddWithValue("@Utente", Note)
            mycmd.ExecuteScalar()

        End If
        Exit Sub
ChkErr:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description + vbNewLine)
    End Sub
    ''' <summary>
    ''' cancella and riempi run even when the user answers No, so the fields are always cleared and
    ''' the grid always reloaded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        elimina()
        cancella()
        riempi()
    End Sub
    ''' <summary>
    ''' Returns False when the selected row is one of the four protected services and its edited
    ''' description or price differs from the loaded one; every other case returns True. For
    ''' example, a protected row loaded with price "100" and TextBox6 set to "120" gives False. The
    ''' comparison is on the text, so "100" against "100,00" also counts as a change. The return
    ''' type is not declared, so the Boolean comes back as Object.
    ''' </summary>
    Public Function ServizioNOmod()

        If DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDUnica.Text And (TextBox5.Text <> TextBox3.Text Or TextBox6.Text <> TextBox4.Text) Then
            Return False

        ElseIf DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDBiologico.Text And (TextBox5.Text <> TextBox3.Text Or TextBox6.Text <> TextBox4.Text) Then
            Return False

        ElseIf DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDIntegrato.Text And (TextBox5.Text <> TextBox3.Text Or TextBox6.Text <> TextBox4.Text) Then
            Return False

        ElseIf DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDIndennitàCompensativa.Text And (TextBox5.Text <> TextBox3.Text Or TextBox6.Text <> TextBox4.Text) Then
            Return False

        Else

            Return True

        End If

    End Function
    ''' <summary>
    ''' For a protected service whose description still matches its fixed name, returns False when
    ''' the code has been changed away from the matching fixed abbreviation. For example, the
    ''' IDUnica row with description "Domanda Unica" and code "DU" gives False, while the same row
    ''' with code "D.U." gives True. Rows whose description differs from the fixed name pass this
    ''' check, but ServizioNOmod already rejects a changed description for these rows.
    ''' </summary>
    Public Function ServizioNOmod2()

        If DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDUnica.Text And TextBox5.Text = "Domanda Unica" And TextBox2.Text <> "D.U." Then
            Return False

        ElseIf DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDIntegrato.Text And TextBox5.Text = "Integrato" And TextBox2.Text <> "INT" Then
            Return False

        ElseIf DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDBiologico.Text And TextBox5.Text = "Biologico" And TextBox2.Text <> "BIO" Then
            Return False

        ElseIf DataGridView1(0, DataGridView1.CurrentRow.Index).Value = Principale.IDIndennitàCompensativa.Text And TextBox5.Text = "Indennità Compensativa" And TextBox2.Text <> "I.C." Then
            Return False

        Else

            Return True

        End If

    End Function
    ''' <summary>
    ''' The checks run in a set order: protected values, protected codes, then unique code. Only
    ''' when all pass are modifica, cancella and riempi called. Each failed check shows its own
    ''' message and leaves the fields as they are.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ServizioNOmod() = False Then
            MsgBox("Non è possibile modificare la Descrizione o il prezzo di questo servizio.", MsgBoxStyle.Exclamation)
            Return
        End If
        If ServizioNOmod2() = False Then
            MsgBox("Non si può rinominare il servizio in 'Domanda Unica'.", MsgBoxStyle.Critical)
            Return
        End If

        If Verifica() = True Then
            If ServizioNOmod() = False Then
                MsgBox("Non è possibile modificare la Descrizione o il prezzo di questo servizio.", MsgBoxStyle.Exclamation)
                Return
            End If
            modifica()
            cancella()
            riempi()
        Else
            MsgBox("Servizio NON modificato." & vbNewLine & "Il codice " & TextBox2.Text & " è già utilizzato.", MsgBoxStyle.Exclamation)

        End If
    End Sub

    ''' <summary>
    ''' Writes the four editable boxes over the record whose ID is in column 0 of the current row.
    ''' The values are read into locals before the error handler is set.
    ''' </summary>
    Private Sub modifica()
        Dim sql As String

        Dim nuovocodice As String = TextBox2.Text
        Dim nuovadescrizione As String = TextBox5.Text
        Dim nuovacost As String = TextBox6.Text
        Dim nuovacod As String = TextBox24.Text


        On Error GoTo ChkErr

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If

        ' OleDb parameters are positional, so the order of the AddWithValue calls must match the
        ' order of the question marks. The parameter names have no effect.
        sql = "UPDATE Servizi SET Codice=?,Descrizione=?,Prezzo=?,CodBol=? WHERE ID = ?"
        Dim mycmd As OleDbCommand = New OleDbCommand(sql, objConnection)
        mycmd.Parameters.AddWithValue("@Codice", nuovocodice)
        mycmd.Parameters.AddWithValue("@Descrizione", nuovadescrizione)
        ' The price is passed as text, so the conversion to the column type is left to the
        ' database and depends on the current culture's number format.
        mycmd.Parameters.AddWithValue("@Prezzo", nuovacost)
        mycmd.Parameters.AddWithValue("@CodBol", nuovacod)
        mycmd.Parameters.AddWithValue("@ID", DataGridView1(0, DataGridView1.CurrentRow.Index).Value)
        mycmd.ExecuteScalar()
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim Note As String
        Note = Principale.TextBox6.Text 'Inserimento Testo di Sistema
        sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
        mycmd = New OleDbCommand(sql, objConnection)
        mycmd.Parameters.AddWithValue("@Data", CStr(Now.Date))
        mycmd.Parameters.AddWithValue("@Ora", Now.Hour & ":" & Now.Minute)
        ' The history text uses the loaded values (TextBox3/1/4), not the new ones, so the entry
        ' names the service as it was before the change.
        mycmd.Parameters.AddWithValue("@Testo", "Modificato il servizio :" & TextBox3.Text & " COD:" & TextBox1.Text & " Prezzo €" & TextBox4.Text)
        mycmd.Parameters.AddWithValue("@Utente", Note)
        mycmd.ExecuteScalar()

        MsgBox("Servizio modificato.", MsgBoxStyle.Information)
        ' Modify stays disabled until another row is clicked, so a second click cannot repeat the
        ' update on the cleared fields.
        Button2.Enabled = False
        Exit Sub

ChkErr:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description + vbNewLine)
    End Sub

    ''' <summary>
    ''' Clears both text-box sets used by the save, modify and delete paths. The ID box TextBox15
    ''' and the other copies filled on click keep their values.
    ''' </summary>
    Private Sub cancella()
        TextBox1.Text = ""
        TextBox3.Text = ""
        TextBox23.Text = ""
        TextBox4.Text = ""
        TextBox2.Text = ""
        TextBox5.Text = ""
        TextBox24.Text = ""
        TextBox6.Text = ""
    End Sub

    ''' <summary>
    ''' Returns True when no other record already uses the code in TextBox2. Excluding the current
    ''' ID means that keeping a record's own code still passes. For example, a code used only by the
    ''' selected row counts 0. This method sets no error handler, so a database error here goes back
    ''' to Button2_Click.
    ''' </summary>
    Private Function Verifica() As Boolean
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim sql As String = "SELECT count(*) FROM Servizi WHERE Codice=? AND ID<>?"
        Dim mycmd As OleDbCommand = New OleDbCommand(sql, objConnection)
        mycmd.Parameters.AddWithValue("?", TextBox2.Text)
        mycmd.Parameters.AddWithValue("?", DataGridView1(0, DataGridView1.CurrentRow.Index).Value)
        Dim rs As OleDbDataReader = mycmd.ExecuteReader
        rs.Read()
        Dim num As Integer = rs.Item(0)
        rs.Close()
        If num > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        salva()
        cancella()
        riempi()
    End Sub

    ''' <summary>
    ''' Inserts a new record from the editable boxes only if no record already has that code;
    ''' otherwise it reports the duplicate and writes nothing. On success it logs the insert and
    ''' disables the save button.
    ''' </summary>
    Private Sub salva()
        On Error GoTo ChkErr

        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' Unlike Verifica, no ID is excluded here, because a new record has no ID yet and any
        ' match is a duplicate.
        Dim sql As String = "SELECT count(*) FROM Servizi WHERE Codice=?"
        Dim mycmd As OleDbCommand = New OleDbCommand(sql, objConnection)
        mycmd.Parameters.AddWithValue("?", TextBox2.Text)
        Dim rs As OleDbDataReader = mycmd.ExecuteReader
        rs.Read()
        Dim num As Integer = rs.Item(0)
        rs.Close()
        If num = 0 Then
            sql = "INSERT INTO Servizi (Codice,Descrizione,Prezzo,CodBol) VALUES (?,?,?,?)"
            mycmd = New OleDbCommand(sql, objConnection)
            mycmd.Parameters.AddWithValue("?", TextBox2.Text)
            mycmd.Parameters.AddWithValue("?", TextBox5.Text)
            mycmd.Parameters.AddWithValue("?", TextBox6.Text)
            mycmd.Parameters.AddWithValue("?", TextBox24.Text)
            mycmd.ExecuteScalar()
            Dim Note As String
            Note = Principale.TextBox6.Text 'Inserimento Testo di Sistema
            sql = "INSERT INTO Operazioni (Data,Ora,Testo,Utente) VALUES (?,?,?,?);"
            mycmd = New OleDbCommand(sql, objConnection)
            mycmd.Parameters.AddWithValue("?", CStr(Now.Date))
            mycmd.Parameters.AddWithValue("?", Now.Hour & ":" & Now.Minute)
            ' The new values are logged here, since there is no earlier state to describe.
            mycmd.Parameters.AddWithValue("?", "Inserito il servizio :" & TextBox5.Text & " COD:" & TextBox2.Text & " Prezzo €" & TextBox6.Text)
            mycmd.Parameters.AddWithValue("?", Note)
            mycmd.ExecuteScalar()
            MsgBox("Servizio salvato.", MsgBoxStyle.Information)
            Button3.Enabled = False
        Else
            MsgBox("Servizio NON salvato." & vbNewLine & "Il codice " & TextBox2.Text & " è già utilizzato.", MsgBoxStyle.Exclamation)
        End If
        Exit Sub

ChkErr:
        MsgBox("Unexpected error" & Str(Err.Number) & " in Form " & Me.Name.ToString & vbNewLine & "Contattare il Fornitore del Software per segnalare l'errore.")
        File.AppendAllText(Application.StartupPath + "\Error.log", Date.Now.Day.ToString + "/" + Date.Now.Month.ToString + "/" + Date.Now.Year.ToString + " Ora:" & Date.Now.Hour & ":" & Date.Now.Minute & " - Error Number: " + Err.Number.ToString + " Line:" + Err.Erl.ToString + " in Form " & Me.Name.ToString & " - Descrizione Tecnica: " & Err.Description + vbNewLine)
    End Sub
End Class
