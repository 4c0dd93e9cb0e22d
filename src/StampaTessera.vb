Public Class StampaTessera

    ' The card code and name come from the card (SchedaCliente or Completa_Bollettini) that
    ' opened this form; both show the loyalty code in TextBox28.
    Private Sub StampaTessera_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If TypeOf Principale.ActiveMdiChild Is Completa_Bollettini Then
            Dim Chiamante As Completa_Bollettini = Principale.ActiveMdiChild
            TextBox1.Text = Chiamante.TextBox28.Text
            TextBox2.Text = (Chiamante.TextBox2.Text & " " & Chiamante.TextBox1.Text).Trim(" ")
        Else
            TextBox1.Text = SchedaCliente.TextBox28.Text
            TextBox2.Text = (SchedaCliente.TextBox2.Text & " " & SchedaCliente.TextBox1.Text).Trim(" ")
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text.Length <> 13 Or Not IsNumeric(TextBox1.Text) Then
            MsgBox("Il codice della tessera deve essere di 13 cifre.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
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
    ''' The card (credit-card size, 340 x 215 hundredths of an inch) with the customer's name and
    ''' the EAN-13 bar code of its code, the digits printed under the bars.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim X0 As Integer = 50
        Dim Y0 As Integer = 50
        e.Graphics.DrawRectangle(Pens.Black, X0, Y0, 340, 215)
        e.Graphics.DrawString("Tessera Fidelity", New Font("Arial", 12, FontStyle.Bold), Brushes.Black, X0 + 15, Y0 + 12)
        e.Graphics.DrawString(TextBox2.Text, New Font("Arial", 10), Brushes.Black, X0 + 15, Y0 + 45)
        Dim Barre As String = BarreEAN13(TextBox1.Text)
        Dim Modulo As Integer = 2
        Dim X As Integer = X0 + 75
        For i As Integer = 0 To Barre.Length - 1
            If Barre.Chars(i) = "1"c Then e.Graphics.FillRectangle(Brushes.Black, X + i * Modulo, Y0 + 90, Modulo, 80)
        Next
        e.Graphics.DrawString(TextBox1.Text, New Font("Arial", 10), Brushes.Black, X0 + 105, Y0 + 175)
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' The 95 modules of an EAN-13 symbol (1 = bar): guard, six digits in the L/G sets chosen by
    ''' the first digit, centre guard, six digits in the R set, guard.
    ''' </summary>
    Private Function BarreEAN13(Codice As String) As String
        Dim L() As String = {"0001101", "0011001", "0010011", "0111101", "0100011", "0110001", "0101111", "0111011", "0110111", "0001011"}
        Dim G() As String = {"0100111", "0110011", "0011011", "0100001", "0011101", "0111001", "0000101", "0010001", "0001001", "0010111"}
        Dim R() As String = {"1110010", "1100110", "1101100", "1000010", "1011100", "1001110", "1010000", "1000100", "1001000", "1110100"}
        Dim Parita() As String = {"LLLLLL", "LLGLGG", "LLGGLG", "LLGGGL", "LGLLGG", "LGGLLG", "LGGGLL", "LGLGLG", "LGLGGL", "LGGLGL"}
        Dim Schema As String = Parita(Val(Codice.Chars(0)))
        Dim Barre As String = "101"
        For i As Integer = 1 To 6
            Dim Cifra As Integer = Val(Codice.Chars(i))
            If Schema.Chars(i - 1) = "L"c Then Barre &= L(Cifra) Else Barre &= G(Cifra)
        Next
        Barre &= "01010"
        For i As Integer = 7 To 12
            Barre &= R(Val(Codice.Chars(i)))
        Next
        Barre &= "101"
        Return Barre
    End Function

End Class
