' Shows a per-client summary for one article, looked up by barcode or internal code, covering its
' StatCli records dated after the day before the chosen date. A button click runs storico. It
' finds the article in Merce and counts the distinct clients with records for it. It then adds
' that many grid rows at once and fills each with the client's record ID, name, summed quantities
' and amounts. All queries share one OleDbConnection field, which is opened on first use and left
' open between searches.
Option Explicit On
Imports System.Data.OleDb
Public Class SchedaMerce

    ''' <summary>
    ''' The database path is read from Principale.TextBox5 only once, when this form is created, so
    ''' a path changed later is not seen by an existing instance.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Private Sub StoricoMerce_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Column 0 receives the StatCli ID filled in by storico and is kept out of view.
        DataGridView1.Columns(0).Visible = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        storico()
    End Sub
    Private Sub storico()
        Dim str As String
        ' Builds a month/day/year Jet literal for the day before the picked date, so DATA > it
        ' still keeps records of the picked day itself; picking day 10 gives day 9, and AddDays
        ' rolls the first of a month back to the previous month's last day.
        Dim dat = New String() {DateTimePicker1.Value.AddDays(-1).Month.ToString, "/", DateTimePicker1.Value.AddDays(-1).Day.ToString, "/", DateTimePicker1.Value.AddDays(-1).Year.ToString}
        Dim data As String = String.Concat(dat)

        DataGridView1.Rows.Clear()

        ' Opened only when closed, so repeated clicks reuse the same open connection.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Dim text1, text2 As Object
        text1 = TextBox1.Text
        text2 = TextBox2.Text
        Dim ricercaMerce As String
        Dim ricercaValore As Object
        ' The radio button chooses both the column and the source box: barcode from TextBox1,
        ' otherwise internal code from TextBox2, bound to the single ? placeholder.
        If RadioButton1.Checked = True Then
            ricercaMerce = "CODBAR=?"
            ricercaValore = text1
        Else
            ricercaMerce = "CODINT=?"
            ricercaValore = text2
        End If
        ''CERCA ID e NomeMerce della merce voluta
        str = "SELECT count(*) FROM Merce WHERE " & ricercaMerce
        Dim acmd As OleDbCommand = New OleDbCommand(str, objConnection)
        acmd.Parameters.AddWithValue("@codice", ricercaValore)
        Dim myReader3 As OleDbDataReader = acmd.ExecuteReader()
        myReader3.Read()
        Dim k As Integer = myReader3.Item(0)
        myReader3.Close()
        ' With no matching article nothing else runs, leaving the grid empty and TextBox3
        ' unchanged.
        If k > 0 Then
            str = "SELECT * FROM Merce WHERE " & ricercaMerce
            Dim acmdiduscita As OleDbCommand = New OleDbCommand(str, objConnection)
            acmdiduscita.Parameters.AddWithValue("@codice", ricercaValore)
            Dim myReaderiduscita As OleDbDataReader = acmdiduscita.ExecuteReader()
            ' Only the first matching article is used, with column 0 taken as its ID and column 3
            ' as its name.
            myReaderiduscita.Read()
            Dim IDM As Object = myReaderiduscita.Item(0) 'ID ARTICOLO
            Dim NOMEM As Object = myReaderiduscita.Item(3).ToString 'NOME ARTICOLO
            TextBox3.Text = NOMEM
            myReaderiduscita.Close()
            str = "SELECT count(*) FROM (SELECT distinct(IDCliente) FROM StatCli WHERE IDMerce=" & IDM & " AND DATA>#" & data & "#)"
            Dim acmdd As OleDbCommand = New OleDbCommand(str, objConnection)
            Dim myReaderr As OleDbDataReader = acmdd.ExecuteReader()
            myReaderr.Read()
            Dim vb2 As Integer = myReaderr.Item(0)
            myReaderr.Close()
            If vb2 > 0 Then
                ' Rows.Add with an integer adds that many empty rows, one per distinct client,
                ' which the loop fills by index jk.
                DataGridView1.Rows.Add(vb2)
                str = "SELECT IDCliente FROM (SELECT distinct(IDCliente) FROM StatCli WHERE IDMerce=" & IDM & " AND DATA>#" & data & "#)"
                Dim acmddd As OleDbCommand = New OleDbCommand(str, objConnection)
                Dim myReaderrr As OleDbDataReader = acmddd.ExecuteReader()
                ' This Read positions on the first client; inside the loop the current ID is used
                ' before the next Read advances, so each pass handles one client in order.
                myReaderrr.Read()
                Dim vb22 As Integer = myReaderrr.Item(0)
                For jk As Integer = 0 To vb2 - 1
                    str = "SELECT IDCliente,ID,NomeCli FROM StatCli WHERE IDCliente=" & myReaderrr.Item(0) & " AND IDMerce=" & IDM & " AND DATA>#" & data & "#"
                    Dim acc As OleDbCommand = New OleDbCommand(str, objConnection)
                    Dim f3 As OleDbDataReader = acc.ExecuteReader()
                    f3.Read()
                    myReaderrr.Read()
                    ' Cell 0 gets the StatCli ID of the first record found for this client, and
                    ' cell 1 gets its NomeCli.
                    DataGridView1.Rows(jk).Cells(0).Value = f3(1)
                    DataGridView1.Rows(jk).Cells(1).Value = f3(2).ToString
                    str = "SELECT SUM(Qta),SUM(QtaTOT),SUM(ImportoPagato),SUM(PrezzoDovuto) FROM StatCli WHERE  IDMerce=" & IDM & " AND IDCliente=" & f3(0) & " AND DATA>#" & data & "#"
                    Dim acc2 As OleDbCommand = New OleDbCommand(str, objConnection)
                    Dim f4 As OleDbDataReader = acc2.ExecuteReader()
                    f4.Read()
                    DataGridView1.Rows(jk).Cells(2).Value = f4(0)
                    DataGridView1.Rows(jk).Cells(3).Value = f4(1)
                    ' Pending quantity is SUM(QtaTOT) minus SUM(Qta); sums of 5 and 3 give 2,
                    ' which is positive and so turns red.
                    DataGridView1.Rows(jk).Cells(4).Value = f4(1) - f4(0)
                    If DataGridView1.Rows(jk).Cells(4).Value > 0 Then
                        DataGridView1.Rows(jk).Cells(4).Style.ForeColor = Color.Red
                    End If
                    DataGridView1.Rows(jk).Cells(5).Value = f4(2)
                    DataGridView1.Rows(jk).Cells(6).Value = f4(3)
                    ' Outstanding amount is PrezzoDovuto minus ImportoPagato, rounded to two
                    ' decimals with halves away from zero; 120.5 due and 100 paid gives 20.5,
                    ' shown in red.
                    DataGridView1.Rows(jk).Cells(7).Value = Math.Round(f4(3) - f4(2), 2, MidpointRounding.AwayFromZero)
                    If DataGridView1.Rows(jk).Cells(7).Value > 0 Then
                        DataGridView1.Rows(jk).Cells(7).Style.ForeColor = Color.Red
                    End If
                    f4.Close()
                    f3.Close()
                Next
                myReaderrr.Close()
            End If
        End If
    End Sub

End Class
