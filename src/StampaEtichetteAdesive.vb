''' <summary>
''' Prints adhesive address labels for the customers listed in the registry grid. On load it copies
''' the IDs from column 0 of AnagraficaClienti.DataGridView1, but only when that form is visible.
''' Button1 opens a fresh print preview of PrintDocument1, on the printer named in
''' Principale.TextBox8 when one is set. PrintPage reads each customer by ID and draws up to 24
''' labels per page. Prossimo carries the position from one page to the next.
''' </summary>
Public Class StampaEtichetteAdesive

    Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' IDs of the customers listed in the registry when the form opened, one label each.
    ''' </summary>
    Dim Clienti As New List(Of Object)
    ''' <summary>
    ''' Index in Clienti of the next label; Button1 resets it to 0 and PrintPage resets it after the
    ''' last page.
    ''' </summary>
    Dim Prossimo As Integer = 0

    Private Sub StampaEtichetteAdesive_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Clienti.Clear()
        ' With the registry form hidden, the list stays empty and Button1 refuses to print.
        If AnagraficaClienti.Visible = True Then
            For i As Integer = 0 To AnagraficaClienti.DataGridView1.RowCount - 1
                Clienti.Add(AnagraficaClienti.DataGridView1.Item(0, i).Value)
            Next
        End If
        Label1.Text = "Etichette da stampare: " & Clienti.Count
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Clienti.Count = 0 Then
            MsgBox("L'elenco è vuoto!!!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Prossimo = 0
        If PrintPreviewDialog1 IsNot Nothing Then PrintPreviewDialog1.Dispose()
        PrintPreviewDialog1 = New PrintPreviewDialog()
        PrintPreviewDialog1.Document = PrintDocument1
        If Principale.TextBox8.Text <> "" Then
            PrintPreviewDialog1.Document.PrinterSettings.PrinterName = Principale.TextBox8.Text
        End If
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A sheet of 3 x 8 adhesive labels (A4, hundredths of an inch): name and domicile of each
    ''' listed customer, read by Anagrafica ordinal.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Font1 As New Font("Arial", 9)
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        For Riga As Integer = 0 To 7
            For Colonna As Integer = 0 To 2
                ' Exit For leaves only the column loop; the remaining rows run without drawing.
                If Prossimo >= Clienti.Count Then Exit For
                Dim objCmd As New OleDb.OleDbCommand("SELECT * FROM Anagrafica WHERE ID=?", objConnection)
                objCmd.Parameters.AddWithValue("?", Clienti(Prossimo))
                Dim Dr As OleDb.OleDbDataReader = objCmd.ExecuteReader()
                ' An ID no longer found leaves its label blank but still takes its place.
                If Dr.Read() Then
                    ' X is 15, 290 or 565, and Y runs from 30 to 989 in steps of 137; e.g. row 2,
                    ' column 1 starts at (290, 304).
                    Dim X As Integer = 15 + Colonna * 275
                    Dim Y As Integer = 30 + Riga * 137
                    Dim Nome As String = Dr(1).ToString
                    If Nome.Trim = "" Then Nome = Dr(2).ToString & " " & Dr(3).ToString
                    e.Graphics.DrawString(Nome, Font1, Brushes.Black, X, Y)
                    e.Graphics.DrawString(Dr(13).ToString & " " & Dr(14).ToString, Font1, Brushes.Black, X, Y + 20)
                    e.Graphics.DrawString(Dr(15).ToString & " " & Dr(12).ToString & " (" & Dr(32).ToString & ")", Font1, Brushes.Black, X, Y + 40)
                End If
                Dr.Close()
                Prossimo += 1
            Next
        Next
        If Prossimo < Clienti.Count Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            ' Back to 0 so that printing the document again, e.g. from the preview's print button,
            ' starts from the first label.
            Prossimo = 0
        End If
    End Sub

End Class
