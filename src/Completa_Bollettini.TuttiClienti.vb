' Walks every client in Anagrafica and regenerates the bollettino of each client whose services
' include a "D.U." entry, using the form's own loaders and the same generate routine the form
' runs. The handler reads the client IDs on objConnectionSpecial and keeps that reader open for
' the whole loop. Every per-client query, delete and generation step runs on objConnection, which
' is closed and reopened between steps. An existing first bollettino is deleted before
' regeneration, unless it is already marked as sent; in that case the whole batch stops.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Word

Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The clients are counted first, so the progress bar maximum and the loop bound are known
    ''' before the ID reader opens; conta counts only the clients for which BottoneGenera actually
    ''' ran.
    ''' </summary>
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        Dim conta As Integer = 0 : Dim contatore As Integer = 0
        Dim SqlString As String
        Dim presente As Boolean = False
        ' Here objConnectionSpecial serves only the count and the ID list, while the work inside
        ' the loop goes through objConnection.
        If objConnectionSpecial.State = ConnectionState.Closed Then
            objConnectionSpecial.Open()
        End If
        SqlString = "SELECT Count(*) FROM Anagrafica"
        Dim objCommandCount As New OleDbCommand(SqlString, objConnectionSpecial)
        Dim objReaderCount As OleDbDataReader
        objReaderCount = objCommandCount.ExecuteReader()
        objReaderCount.Read()
        ' The count reader is closed before the ID reader is opened on the same connection.
        Dim count As Integer = objReaderCount(0) : objReaderCount.Close()
        ProgressBar1.Value = 0 : ProgressBar1.Maximum = count
        If count > 0 Then
            SqlString = "SELECT ID FROM Anagrafica"
            Dim objCommand As New OleDbCommand(SqlString, objConnectionSpecial)
            Dim objReader As OleDbDataReader
            objReader = objCommand.ExecuteReader()
            ' The loop runs exactly count times and calls Read once per pass, so it depends on the
            ' ID query returning as many rows as the count returned.
            For sp As Integer = 0 To count - 1
                objReader.Read()
                contatore = objReader(0)
                ' AVVIA receives the current client ID, and ShowMostra and the fill routines that
                ' follow then work from the form state it sets.
                AVVIA(contatore)
                If objConnection.State = ConnectionState.Open Then
                    objConnection.Close() : End If
                If objConnection.State = ConnectionState.Closed Then
                    objConnection.Open() : End If
                ShowMostra()
                If objConnection.State = ConnectionState.Open Then
                    objConnection.Close() : End If
                If objConnection.State = ConnectionState.Closed Then
                    objConnection.Open() : End If
                ' Assigning NumericUpDown13+1 and then NumericUpDown13 makes the final assignment
                ' a real change, so ValueChanged is raised even when NumericUpDown1 already held
                ' that value; for example, both at 7 gives 8 and then 7.
                NumericUpDown1.Value = NumericUpDown13.Value + 1
                NumericUpDown1.Value = NumericUpDown13.Value
                riempiserviziCliente()
                presente = False
                ' presente becomes True at the first row whose third column equals "D.U.". Clients
                ' with no such service, or with no service rows at all, are skipped but still
                ' advance the progress bar.
                If DataGridView5.RowCount > 0 Then
                    For scorrimento As Integer = 0 To DataGridView5.RowCount - 1
                        If DataGridView5.Item(2, scorrimento).Value = "D.U." Then
                            presente = True : Exit For
                        End If
                    Next
                Else : presente = False
                End If
                If presente = True Then
                    riempibollettini()
                    Dim saltaScheda As Boolean = False
                    If DataGridView6.RowCount > 0 Then
                        ' Only the first bollettino row is inspected. If its fourth column
                        ' truncates to zero, that bollettino is deleted and regenerated; any other
                        ' value sets saltaScheda and skips the client. When there are no
                        ' bollettino rows, generation goes ahead directly.
                        If Int(DataGridView6.Item(3, 0).Value) = 0 Then
                            If DataGridView6.RowCount <> 0 Then
                                ' The first row's values are copied into the edit fields, so the
                                ' delete step below sees a non-empty TextBox38.
                                TextBox38.Text = DataGridView6.Item(1, 0).Value.ToString()
                                TextBox40.Text = DataGridView6.Item(1, 0).Value.ToString()
                                If DataGridView6.Item(4, 0).Value.ToString() = "SI" Then
                                    CheckBox5.Checked = True
                                Else : CheckBox5.Checked = False
                                End If
                                Dim ModPag As String
                                If objConnection.State = ConnectionState.Closed Then
                                    objConnection.Open()
                                End If
                                Dim SqlString3 As String = "SELECT ModPag,DataPag FROM Bollettini WHERE ID=?"
                                Dim objCommand3 As New OleDbCommand(SqlString3, objConnection)
                                objCommand3.Parameters.AddWithValue("?", DataGridView6.Item(0, 0).Value)
                                Dim objReader3 As OleDbDataReader
                                objReader3 = objCommand3.ExecuteReader()
                                objReader3.Read()
                                ModPag = objReader3(0).ToString()
                                ' The payment date is read only when the fifth column is "SI";
                                ' otherwise DateTimePicker10 keeps its previous value.
                                If DataGridView6.Item(4, 0).Value = "SI" Then
                                    DateTimePicker10.Value = objReader3(1)
                                Else
                                End If
                                objReader3.Close()
                                ' ModPag selects one of three radio buttons; any other value
                                ' leaves the payment buttons as they were.
                                If ModPag = "Posta" Then
                                    RadioButton7.Checked = True
                                Else
                                End If
                                If ModPag = "Contanti" Then
                                    RadioButton5.Checked = True
                                Else
                                End If
                                If ModPag = "Assegni" Then
                                    RadioButton6.Checked = True
                                Else
                                End If
                            End If
                            If DataGridView6.RowCount > 0 And TextBox38.Text <> "" Then
                                If objConnection.State = ConnectionState.Closed Then
                                    objConnection.Open()
                                End If
                                Dim Spedito As String
                                SqlString = "SELECT Spedito FROM Bollettini WHERE ID=?"
                                Dim objCommand4 As New OleDbCommand(SqlString, objConnection)
                                objCommand4.Parameters.AddWithValue("?", DataGridView6.Item(0, 0).Value)
                                Dim objReader4 As OleDbDataReader
                                objReader4 = objCommand4.ExecuteReader()
                                objReader4.Read()
                                Spedito = objReader4(0).ToString()
                                objReader4.Close()
                                ' A bollettino marked as sent is never deleted. The message is
                                ' shown, the ID reader is closed, the view is refreshed and the
                                ' handler returns, so all remaining clients are abandoned and no
                                ' final count is shown.
                                If Spedito = "SI" Then
                                    MsgBox("Impossibile eliminare il bollettino perchè è già stato spedito!", MsgBoxStyle.Critical)
                                    objReader.Close() : AGGGestioneBollettini()
                                    Return
                                Else
                                End If
                                ' The bollettino is deleted and every ServiziCliente row pointing
                                ' at it is reset to IDBollettino 0; both grids are then reloaded
                                ' from the database.
                                SqlString = "DELETE FROM Bollettini WHERE ID=?"
                                Dim objCMD As New OleDbCommand(SqlString, objConnection)
                                objCMD.Parameters.AddWithValue("?", DataGridView6.Item(0, 0).Value)
                                objCMD.ExecuteScalar()
                                SqlString = "UPDATE ServiziCliente SET IDBollettino=0 WHERE IDBollettino=?"
                                Dim objCMD4 As New OleDbCommand(SqlString, objConnection)
                                objCMD4.Parameters.AddWithValue("?", DataGridView6.Item(0, 0).Value)
                                objCMD4.ExecuteScalar()
                                riempiserviziCliente() : riempibollettini()
                            End If
                        Else
                            saltaScheda = True
                        End If
                    End If
                    ' CaricaSituazioneSian runs and RadioButton2 is set. Then the Stato1 flag of
                    ' the GeneraBollettini row in TORVALIOPermessi is set to 'Free' immediately
                    ' before BottoneGenera runs.
                    If saltaScheda = False Then
                        CaricaSituazioneSian() : RadioButton2.Checked = True
                        If objConnection.State = ConnectionState.Open Then
                            objConnection.Close() : End If
                        If objConnection.State = ConnectionState.Closed Then
                            objConnection.Open() : End If
                        SqlString = "UPDATE TORVALIOPermessi SET Stato1='Free' WHERE Descrizione='GeneraBollettini'"
                        Dim objCMD5 As New OleDbCommand(SqlString, objConnection)
                        objCMD5.ExecuteScalar()
                        If objConnection.State = ConnectionState.Open Then
                            objConnection.Close() : End If
                        If objConnection.State = ConnectionState.Closed Then
                            objConnection.Open() : End If
                        BottoneGenera()
                        If objConnection.State = ConnectionState.Open Then
                            objConnection.Close() : End If
                        If objConnection.State = ConnectionState.Closed Then
                            objConnection.Open() : End If
                        conta = conta + 1
                    End If
                End If
                ProgressBar1.Value += 1
                ' Shows the one-based position; for example, the third of 25 clients gives
                ' "(3/25)".
                Label71.Text = "(" & (sp + 1) & "/" & ProgressBar1.Maximum & ")"
            Next
            ' After the loop, the ID reader is closed, the bollettini view is refreshed and conta
            ' is reported.
            objReader.Close() : AGGGestioneBollettini()
            MsgBox(conta & " bollettini generati.")
        Else : MsgBox("Nessuna scheda Cliente.")
        End If
    End Sub

End Class
