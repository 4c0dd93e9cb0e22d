' Prints a members' register from the rows of DataGridView1, five members per page, and handles
' two small UI events. For each row the page handler writes the name, either a VAT or tax code,
' and the birth date and birthplace read from the tax code. It then adds residence and contacts
' fetched by ID from the Anagrafica table, plus blank fields for admission and exit to be filled
' by hand. Which rows go on which page is kept in class-level counters that persist between
' PrintPage calls. TextAreaPrint does the word-wrapped drawing of each block.
Imports System.IO 'Libreria per scrittura su disco formati di testo'
Imports MySql.Data.MySqlClient
Imports Excel = Microsoft.Office.Interop.Excel 'Libreria per scrittura su formati Excel'
Imports Word = Microsoft.Office.Interop.Word 'Libreria per scrittura su formati Word'
Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once per printed page. The shared counters decide which slice of grid rows it prints,
    ''' and HasMorePages decides whether it is called again.
    ''' </summary>
    Private Sub PrintDocument8_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument8.PrintPage

        Dim Comando As New OleDb.OleDbCommand
        ' Reuses the form-wide connection and opens it only if it is closed. It is left open
        ' afterwards.
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        Comando.Connection = objConnection
        Dim prFont As New Font("Arial", 8)
        Dim prFont1 As New Font("Arial", 10)
        Dim prFont2 As New Font("Arial", 10, FontStyle.Bold)
        Dim prFont3 As New Font("Arial", 42)


        Dim Sql As String


        Dim DatiSoci As String = ""
        Dim Datianagrafici As String = ""
        Dim DatiAmmissione As String = ""
        Dim DatiRecessoEsclusione As String = ""

        ' Pages advance in steps of five rows, and the last page runs to the total row count. With
        ' 12 rows, page 1 covers rows 0-4, page 2 covers rows 5-9 and page 3 covers rows 10-11.
        If NumPagParziale = NumPagine Then
            STARTC = ENDC
            ENDC = NumeroRighe
        Else
            STARTC = ENDC
            ENDC = ENDC + 5
        End If

        For I As Integer = STARTC To ENDC - 1

            ' Prints a row only while the rows already done are fewer than the total.
            If RIGHEfatte - 1 < NumeroRighe - 1 Then
                ' If column 1 is blank after removing spaces, the name is built from columns 2 and
                ' 3. Otherwise column 1 is used alone.
                If DataGridView1.Item(1, I).Value.ToString.Replace(" ", "") = "" Then
                    DatiSoci = DatiSoci & CStr(I + 1) & ") Socio: " & DataGridView1.Item(2, I).Value & " " & DataGridView1.Item(3, I).Value & ";"
                Else
                    DatiSoci = DatiSoci & CStr(I + 1) & ") Socio: " & DataGridView1.Item(1, I).Value & ";"
                End If
                ' Column 8 is printed as P.iva when column 4 is blank, is 11 characters long, or
                ' when column 1 holds a name. In every other case column 4 is treated as a tax
                ' code and decoded.
                If (DataGridView1.Item(4, I).Value.ToString.Replace(" ", "") = "") Or (DataGridView1.Item(4, I).Value.ToString.Length = 11) Or (DataGridView1.Item(1, I).Value.ToString.Replace(" ", "") <> "") Then
                    DatiSoci = DatiSoci & " P.iva: " & DataGridView1.Item(8, I).Value
                Else
                    DatiSoci = DatiSoci & " C.F.: " & DataGridView1.Item(4, I).Value
                    Dim cf As Object
                    ' Any failure while decoding or looking up the code, such as a short string,
                    ' non-numeric digits or no matching Comuni row, drops the birth data for this
                    ' member and printing goes on.
                    Try
                        cf = DataGridView1.Item(4, I).Value
                        ' Follows the Italian tax code layout: characters 7-8 are the two-digit
                        ' year, character 9 is a month letter and characters 10-11 are the day.
                        ' The year is printed as those two digits only.
                        Dim anno As Integer = Int(cf.Substring(6, 2))
                        Dim giorno As Integer = Int(cf.Substring(9, 2))
                        ' Days for women are stored plus 40, so a coded 45 becomes day 5.
                        If giorno > 32 Then
                            giorno = giorno - 40
                        End If
                        Dim mese As Integer
                        ' Only the twelve standard month letters are mapped. Any other letter
                        ' leaves mese at 0.
                        Select Case cf.Substring(8, 1)
                            Case "A"
                                mese = 1
                            Case "B"
                                mese = 2
                            Case "C"
                                mese = 3
                            Case "D"
                                mese = 4
                            Case "E"
                                mese = 5
                            Case "H"
                                mese = 6
                            Case "L"
                                mese = 7
                            Case "M"
                                mese = 8
                            Case "P"
                                mese = 9
                            Case "R"
                                mese = 10
                            Case "S"
                                mese = 11
                            Case "T"
                                mese = 12
                        End Select

                        Datianagrafici &= " Data di Nascita: " & giorno & "/" & mese & "/" & anno & "              "
                        If objConnection.State = ConnectionState.Closed Then
                            objConnection.Open()
                        End If
                        Sql = "SELECT Descrizione FROM Comuni WHERE Codice=?"

                        Dim sqlm As New OleDb.OleDbCommand(Sql, objConnection)
                        ' Characters 12-15 of the tax code are the birthplace code, looked up in
                        ' Comuni. Only the first matching row is read.
                        sqlm.Parameters.AddWithValue("?", cf.Substring(11, 4))
                        Using Pannullo As OleDb.OleDbDataReader = sqlm.ExecuteReader()
                            Pannullo.Read()
                            Datianagrafici = Datianagrafici & " Comune di Nascita: " & Pannullo(0).ToString & vbCrLf
                            Pannullo.Close()
                        End Using
                    Catch ex As Exception

                    End Try
                End If

                Sql = "SELECT * FROM Anagrafica WHERE ID=?"
                Dim sqln As New OleDb.OleDbCommand(Sql, objConnection)
                sqln.Parameters.AddWithValue("?", DataGridView1.Item(0, I).Value)
                ' Fields are read by ordinal position, so the column order of Anagrafica must stay
                ' as this code expects.
                Dim Pannullo1 As OleDb.OleDbDataReader = sqln.ExecuteReader()
                Pannullo1.Read()
                ' A non-empty field 31 is shown in parentheses after the town. Without it, a fixed
                ' abbreviation is added only for one specific town name, compared upper-cased with
                ' trailing spaces trimmed.
                If Pannullo1(31).ToString <> "" Then
                    Datianagrafici = Datianagrafici & "Residenza: " & Pannullo1(8) & "," & Pannullo1(9) & " - " & Pannullo1(10) & " - " & Pannullo1(7) & " (" & Pannullo1(31) & ")"
                Else
                    If Pannullo1(7).ToString.ToUpper.TrimEnd(" ") = "LAMEZIA TERME" Then
                        Datianagrafici = Datianagrafici & "Residenza: " & Pannullo1(8) & "," & Pannullo1(9) & " - " & Pannullo1(10) & " - " & Pannullo1(7) & " (CZ)"
                    Else
                        Datianagrafici = Datianagrafici & "Residenza: " & Pannullo1(8) & "," & Pannullo1(9) & " - " & Pannullo1(10) & " - " & Pannullo1(7)
                    End If
                End If
                Datianagrafici = Datianagrafici & vbCrLf & "Recapiti: "
                If Pannullo1(20).ToString <> "" Then
                    Datianagrafici = Datianagrafici & " Tel:" & Pannullo1(20)
                End If
                ' A second phone number is printed only when it differs from the first. Fields 24
                ' and 25 are handled the same way for mobiles.
                If Pannullo1(21).ToString <> "" And Pannullo1(21).ToString <> Pannullo1(20).ToString Then
                    Datianagrafici = Datianagrafici & " Tel:" & Pannullo1(21)
                End If
                If Pannullo1(24).ToString <> "" Then
                    Datianagrafici = Datianagrafici & " Cel:" & Pannullo1(24)
                End If
                If Pannullo1(25).ToString.Replace(" ", "") <> "" And Pannullo1(25).ToString <> Pannullo1(24).ToString Then
                    Datianagrafici = Datianagrafici & " Cel:" & Pannullo1(25)
                End If
                If Pannullo1(18).ToString.Replace(" ", "") <> "" Then
                    Datianagrafici = Datianagrafici & vbCrLf & "mail:" & Pannullo1(18) & " ;"
                Else
                    ' A missing mail or PEC gets an underscore line so it can be written in by
                    ' hand.
                    Datianagrafici = Datianagrafici & vbCrLf & " mail:__________________________ ;"
                End If
                If Pannullo1(19).ToString.Replace(" ", "") <> "" Then
                    Datianagrafici = Datianagrafici & " PEC:" & Pannullo1(19)
                Else
                    Datianagrafici = Datianagrafici & " PEC:__________________________"
                End If

                ' These blocks are fixed blank form fields and do not depend on the database.
                DatiAmmissione = DatiAmmissione & vbCrLf
                DatiAmmissione = DatiAmmissione & "Ammissione CDA del:________________" & vbCrLf
                DatiAmmissione = DatiAmmissione & vbCrLf
                DatiRecessoEsclusione = DatiRecessoEsclusione & "   Recesso O" & vbCrLf
                DatiRecessoEsclusione = DatiRecessoEsclusione & "Esclusione O         CDA del:_________________" & vbCrLf
                DatiRecessoEsclusione = DatiRecessoEsclusione & "   Decesso O" & vbCrLf
                Pannullo1.Close()

                ' Each member takes a 200-unit slot starting at y=120, shifted up by 1000 for each
                ' earlier page. Row 7 on page 2 lands at 120+1400-1000=520, the third slot. This
                ' call only draws the frame around the slot.
                TextAreaPrint(sender, e, "", "Arial", 10, Brushes.Black, 45, 120 + I * 200 - (NumPagParziale - 1) * 5 * 200 - 2, 750, 120 + I * 200 - (NumPagParziale - 1) * 5 * 200 + 160, 30, 1, 0)
                e.Graphics.DrawString(DatiSoci, prFont2, Brushes.Black, 50, 120 + I * 200 - (NumPagParziale - 1) * 5 * 200)
                TextAreaPrint(sender, e, vbCrLf & Datianagrafici, "Arial", 10, Brushes.Black, 75, 120 + I * 200 - (NumPagParziale - 1) * 5 * 200, 600, 120 + I * 200 - (NumPagParziale - 1) * 5 * 200 + 150, 20, 0, 0)
                TextAreaPrint(sender, e, vbCrLf & DatiAmmissione, "Arial", 10, Brushes.Black, 75, 200 + I * 200 - (NumPagParziale - 1) * 5 * 200, 600, 200 + I * 200 - (NumPagParziale - 1) * 5 * 200 + 150, 20, 0, 0)
                TextAreaPrint(sender, e, vbCrLf & DatiRecessoEsclusione, "Arial", 10, Brushes.Black, 400, 200 + I * 200 - (NumPagParziale - 1) * 5 * 200, 800, 200 + I * 200 - (NumPagParziale - 1) * 5 * 200 + 150, 20, 0, 0)
                ' A large brace is drawn to group the three exit options beside the CDA date line.
                e.Graphics.DrawString("}", prFont3, Brushes.Black, 480, 200 + I * 200 - (NumPagParziale - 1) * 5 * 200 + 10)
                e.Graphics.DrawString(DatiSoci, prFont2, Brushes.Black, 50, 120 + I * 200 - (NumPagParziale - 1) * 5 * 200)

                DatiSoci = ""
                Datianagrafici = ""
                DatiAmmissione = ""
                DatiRecessoEsclusione = ""
                ' Records how far printing has gone, for the guard at the top of the loop.
                RIGHEfatte = I + 1
            End If
        Next

        ' After the last page the counters are reset from the grid, so the next print starts again
        ' from row 0 on page 1.
        If NumPagParziale = NumPagine Then
            e.HasMorePages = False
            STARTC = 0
            ENDC = 0
            NumPagParziale = 1
            NumeroRighe = DataGridView1.Rows.Count
            ' Gives the number of five-row pages, rounded up. For 12 rows, 1+2.39 truncates to 3,
            ' and for 10 rows, 1+1.99 truncates to 2.
            NumPagine = Int(1 + (DataGridView1.Rows.Count / 5 - 0.01))
            RIGHEfatte = 0
            RigaI = 0
        Else
            e.HasMorePages = True
            NumPagParziale = NumPagParziale + 1
        End If
        prFont.Dispose()
        prFont1.Dispose()
        prFont2.Dispose()
        prFont3.Dispose()

    End Sub
    ''' <summary>
    ''' Word-wraps Testo starting at (Xini, Yini), moving down by Interlinea for each line.
    ''' Rettangolo=1 draws a border and Linee=1 draws blue rule lines. Yfin is used only by the
    ''' border.
    ''' </summary>
    Sub TextAreaPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Testo As String, ByVal FontTypeP As String, ByVal FontSizeP As Integer, ByVal PenP As Brush, ByVal Xini As Integer, ByVal Yini As Integer, ByVal Xfin As Integer, ByVal Yfin As Integer, ByVal Interlinea As Integer, ByVal Rettangolo As Integer, ByVal Linee As Integer)
        Dim X1 As Integer
        Dim Y1 As Integer
        X1 = Xini
        Y1 = Yini
        Dim RigaApp As String
        RigaApp = ""

        If Rettangolo = 1 Then
            e.Graphics.DrawLine(Pens.Black, Xini, Yini, Xini, Yfin)
            e.Graphics.DrawLine(Pens.Black, Xini, Yfin, Xfin, Yfin)
            e.Graphics.DrawLine(Pens.Black, Xfin, Yfin, Xfin, Yini)
            e.Graphics.DrawLine(Pens.Black, Xfin, Yini, Xini, Yini)
        End If
        Dim Parole() As String
        ' Inserting a space after each line break makes the split leave the break attached to the
        ' end of the word before it. That word then forces a new line.
        Testo = Testo.Replace(vbCrLf, vbCrLf & " ")
        Parole = Testo.Split(" ")
        Dim NumeroDiParole As Integer = Parole.Length
        Dim LungParola As Integer = 0
        Dim prFont As New Font(FontTypeP, FontSizeP)

        For I As Integer = 0 To NumeroDiParole - 1
            If Linee = 1 Then
                e.Graphics.DrawLine(Pens.Blue, Xini, Y1 + Interlinea, Xfin, Y1 + Interlinea)
            End If

            ' Width is only estimated from the character count. A 10-character word at size 10
            ' counts as 10*10/1.5, about 67 units.
            LungParola = Parole(I).Length * FontSizeP / 1.5
            If X1 + LungParola < Xfin Then
                If Parole(I).Contains(vbCrLf) Then
                    RigaApp = RigaApp & Parole(I).Replace(vbCrLf, "")
                    e.Graphics.DrawString(RigaApp, prFont, PenP, Xini, Y1)
                    Y1 = Y1 + Interlinea
                    X1 = Xini
                    RigaApp = ""
                Else
                    RigaApp = RigaApp & Parole(I) & " "
                    X1 = X1 + LungParola
                End If

            Else
                ' The word does not fit, so the current line is flushed and the word starts the
                ' next line. If it also ends in a break, it is drawn alone and the line advances
                ' again.
                e.Graphics.DrawString(RigaApp, prFont, PenP, Xini, Y1)
                Y1 = Y1 + Interlinea
                X1 = Xini
                RigaApp = Parole(I) & " "
                X1 = X1 + LungParola
                If Parole(I).Contains(vbCrLf) Then
                    e.Graphics.DrawString(Parole(I).Replace(vbCrLf, ""), prFont, PenP, Xini, Y1)
                    Y1 = Y1 + Interlinea
                    X1 = Xini
                    RigaApp = ""
                End If
            End If

        Next
        ' Draws whatever words are left after the final word.
        e.Graphics.DrawString(RigaApp, prFont, PenP, Xini, Y1)
        prFont.Dispose()
    End Sub

    Private Sub DataGridView2_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' Shows columns 1 and 2 of the clicked row joined by " - ". This is the value Button50
        ' later requires.
        TextBox12.Text = DataGridView2.Item(1, DataGridView2.CurrentRow.Index).Value & " - " & DataGridView2.Item(2, DataGridView2.CurrentRow.Index).Value
    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub

    Private Sub Button50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button50.Click

        ' ModImpServ runs only when both text boxes hold a value.
        If TextBox12.Text = "" Or TextBox13.Text = "" Then
            MsgBox("Dati non selezionati", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ModImpServ()
    End Sub

End Class
