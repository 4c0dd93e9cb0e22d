' Converts the products and services on the work sheet into loyalty points on the customer's
' fidelity card, and saves the day's takings and a record of what the customer paid. calcolapunti
' reads the two grids into the PA counters, then adds them to the customer's TessereFidelity row;
' if there is none, and the user agrees, generaTessera picks a free card code, which is inserted
' and then credited. SalvaResoconto adds this sale to the running totals, shows them, writes the
' SchedeLavoro row for today, and then calls preparaSERVITO and the other save routines in a fixed
' order.
Imports System
Imports System.Data
Imports System.Data.OleDb

Partial Public Class SchedaLavoro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Point counters PA1 to PA10 are zeroed and filled by calcolapunti and then added to the
    ''' columns PuntiA1 to PuntiA10. PA7, PA8 and PA9 are only ever reset, so they always add zero.
    ''' </summary>
    Dim PA1 As Integer
    Dim PA2 As Integer
    Dim PA3 As Integer
    Dim PA4 As Integer
    Dim PA5 As Integer
    Dim PA6 As Integer
    Dim PA7 As Integer
    Dim PA8 As Integer
    Dim PA9 As Integer
    Dim PA10 As Integer
    ''' <summary>
    ''' Set by generaTessera to the code it has accepted. calcolapunti then reads it for the INSERT
    ''' and for the confirmation message.
    ''' </summary>
    Dim NuovaTesseraFidelity As String

#Region "calcolo punti"

    ''' <summary>
    ''' Products (DataGridView5) add to PA4, PA5, PA6 and PA10, and services (DataGridView6) add to
    ''' PA1, PA2, PA3 and PA10. Each row's column 3 has the IVA percentage added to it first. For
    ''' example, a product at 40 with IVA 22 gives 48.8: PA4 gets 4, PA5 gets 1 and PA6 gets 48,
    ''' while PA10 gets nothing because 48 is not above 49.
    ''' </summary>
    Private Sub calcolapunti()
        Dim righe_prodotti As Integer = DataGridView5.RowCount 'PRODOTTI
        Dim righe_servizi As Integer = DataGridView6.RowCount 'SERVIZI
        Dim totale As Double = 0
        Dim sql_punti As String
        Dim controllo As Integer
        Dim ID As Integer
        ' The counters are fields, so they must be cleared here or points from an earlier call
        ' would be credited again.
        PA1 = 0
        PA2 = 0
        PA3 = 0
        PA4 = 0
        PA5 = 0
        PA6 = 0
        PA7 = 0
        PA8 = 0
        PA9 = 0
        PA10 = 0
        'AGGIUNGE PUNTI PRODOTTI
        For intLoop = 0 To righe_prodotti - 1
            totale = DataGridView5(3, intLoop).Value + ((DataGridView5(3, intLoop).Value / 100) * IVA)
            'aggiunge punti 5% --prodotti
            If Int((totale)) > 9 Then
                ' One point per whole 10. For example, a total of 125 gives 12.
                PA4 += Int((totale / 10))
            End If
            If Int((totale)) > 0 Then
                PA5 = PA5 + 1
            End If
            If Int((totale)) > 0 Then
                PA6 = PA6 + Int((totale))
            End If
            If Int((totale)) > 49 Then
                ' One point per whole 50, shared by products and services. For example, a total of
                ' 125 adds 2.
                PA10 += Int((totale / 50))
            End If
        Next
        For intLoop = 0 To righe_servizi - 1
            totale = DataGridView6(3, intLoop).Value + ((DataGridView6(3, intLoop).Value / 100) * IVA)
            'aggiunge punti 20% -- servizi
            If Int((totale)) > 9 Then
                PA1 += Int((totale / 10))
            End If
            If Int((totale)) > 0 Then
                PA2 = PA2 + 1
            End If
            If Int((totale)) > 0 Then
                PA3 += Int((totale))
            End If
            If Int((totale)) > 49 Then
                PA10 += Int((totale / 50))
            End If
        Next

        'vado a vedere se il cliente ha la tessera fidelity
        If objConnection.State = ConnectionState.Closed Then
            Call objConnection.Open()
        End If

        ' Counts rather than selects directly, so that the branch below knows whether a card
        ' exists before reading an ID.
        sql_punti = "SELECT count(*) FROM TessereFidelity WHERE IDCliente='" & ClienteServito & "'"
        Dim selezione_punti As OleDbCommand = New OleDbCommand(sql_punti, objConnection)
        Dim selezione_punti_reader As OleDbDataReader = selezione_punti.ExecuteReader
        selezione_punti_reader.Read()
        controllo = selezione_punti_reader.Item(0)
        selezione_punti_reader.Close()

        If controllo > 0 Then
            'ce la fidelity card
            sql_punti = "SELECT ID FROM TessereFidelity WHERE IDCliente='" & ClienteServito & "'"
            Dim selezione_punti1 As OleDbCommand = New OleDbCommand(sql_punti, objConnection)
            Dim selezione_punti_reader1 As OleDbDataReader = selezione_punti1.ExecuteReader()
            selezione_punti_reader1.Read()
            ' Only the first matching row is read. If a customer has several cards, only that one
            ' is credited.
            ID = selezione_punti_reader1.Item(0)
            selezione_punti_reader1.Close()
            'aggiorna tessera fidelity
            sql_punti = "UPDATE TessereFidelity SET PuntiA1=(PuntiA1+" & PA1 & "),"
            sql_punti = sql_punti & "PuntiA2=(PuntiA2+" & PA2 & "),"
            sql_punti = sql_punti & "PuntiA3=(PuntiA3+" & PA3 & "),"
            sql_punti = sql_punti & "PuntiA4=(PuntiA4+" & PA4 & "),"
            sql_punti = sql_punti & "PuntiA5=(PuntiA5+" & PA5 & "),"
            sql_punti = sql_punti & "PuntiA6=(PuntiA6+" & PA6 & "),"
            sql_punti = sql_punti & "PuntiA7=(PuntiA7+" & PA7 & "),"
            sql_punti = sql_punti & "PuntiA8=(PuntiA8+" & PA8 & "),"
            sql_punti = sql_punti & "PuntiA9=(PuntiA9+" & PA9 & "),"
            sql_punti = sql_punti & "PuntiA10=(PuntiA10+" & PA10 & ") "
            sql_punti = sql_punti & "WHERE ID = " & ID
            ' ExecuteScalar is used only to run the UPDATE, and its result is ignored.
            Call New OleDbCommand(sql_punti, objConnection).ExecuteScalar()
        Else
            ' If the user answers No, the points from this sale are not stored anywhere.
            If MsgBox(TextBox9.Text & " non ha una Fidelity Card." & Chr(13) & "Assegnare una tessera a questo cliente?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Call generaTessera()
                ' Makes sure the connection is open before the INSERT, whatever state
                ' generaTessera left it in.
                If objConnection.State = ConnectionState.Closed Then
                    Call objConnection.Open()
                End If
                'Ora mi inserisce la tessara fedeltà
                sql_punti = "INSERT INTO TessereFidelity (Codice,IDCliente,DataIN,note1,note2,note3,note4) VALUES "
                ' The date is built as month/day/year between # signs, so the database reads it as
                ' a date literal whatever the regional order.
                sql_punti = sql_punti & "('" & NuovaTesseraFidelity & "','" & ClienteServito & "',#" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "#,'','','','')"
                Call New OleDbCommand(sql_punti, objConnection).ExecuteScalar()
                'vado a selezionare la tessera per punti
                sql_punti = "SELECT ID FROM TessereFidelity WHERE IDCliente='" & ClienteServito & "'"
                Dim selezione_punti1 As OleDbCommand = New OleDbCommand(sql_punti, objConnection)
                Dim selezione_punti_reader1 As OleDbDataReader = selezione_punti1.ExecuteReader()
                selezione_punti_reader1.Read()
                ID = selezione_punti_reader1.Item(0)
                selezione_punti_reader1.Close()
                'aggiorna tessera fidelity
                sql_punti = "UPDATE TessereFidelity SET PuntiA1=(PuntiA1+" & PA1 & "),"
                sql_punti = sql_punti & "PuntiA2=(PuntiA2+" & PA2 & "),"
                sql_punti = sql_punti & "PuntiA3=(PuntiA3+" & PA3 & "),"
                sql_punti = sql_punti & "PuntiA4=(PuntiA4+" & PA4 & "),"
                sql_punti = sql_punti & "PuntiA5=(PuntiA5+" & PA5 & "),"
                sql_punti = sql_punti & "PuntiA6=(PuntiA6+" & PA6 & "),"
                sql_punti = sql_punti & "PuntiA7=(PuntiA7+" & PA7 & "),"
                sql_punti = sql_punti & "PuntiA8=(PuntiA8+" & PA8 & "),"
                sql_punti = sql_punti & "PuntiA9=(PuntiA9+" & PA9 & "),"
                sql_punti = sql_punti & "PuntiA10=(PuntiA10+" & PA10 & ") "
                sql_punti = sql_punti & "WHERE ID = " & ID
                Call New OleDbCommand(sql_punti, objConnection).ExecuteScalar()
                MsgBox("La Fidelity Card n°" & NuovaTesseraFidelity & Chr(13) & "è stata assegnata al cliente " & TextBox9.Text & Chr(13) & Chr(13) & "Per stamparla aprire la cheda del cliente.", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    '************************************FUNZONE GENERALE GENERA TESSERA********************************

    Private Sub generaTessera()
        ' Indexes 1 to 13 hold the digits, and index 0 is unused.
        Dim controllo(13) As Integer
        Dim numero As Long = 1100000000000
        Dim dispari As Integer
        Dim pari As Integer
        Dim somma As Integer
        Dim divisore As Integer
        Dim check As Integer
        Dim j As Integer
        'avvio il ciclo delle possibilità massimo sono 3
        For l As Integer = 0 To 3
            'avvio un ciclo per ogni per cifra dell numero
            For i As Integer = 1 To 13
                'estraggo una cifra
                controllo(i) = Int(numero.ToString.Chars(i - 1).ToString)
            Next i
            'ora sommo le Dispara e le Pari
            dispari = controllo(1) + controllo(3) + controllo(5) + controllo(7) + controllo(9) + controllo(11)
            pari = controllo(2) + controllo(4) + controllo(6) + controllo(8) + controllo(10) + controllo(12)
            'ora calcolo la somma della DISPARI + 3 * la PARI
            somma = 3 * pari + dispari
            'ora divido per 10 e vedo qual'é il numero intero da sottrarre e di quanto
            For j = 0 To 10
                Math.DivRem(somma + j, 10, divisore)
                If divisore = 0 Then
                    check = j
                    Exit For
                End If
            Next
            'ora se check è iguale all'utlima cifra del codice posso proseguire altrimenti incremento di linea li in numero
            If check = controllo(13) Then
                'verifico che il numero non sia già usato
                If controlloESISTENZA(numero) = 1 Then
                    NuovaTesseraFidelity = numero
                    Exit For
                Else
                    'incremento numero
                    numero = numero + 1 : l = 0
                End If
            Else
                numero = numero + 1 : l = 0 'reset di l
            End If
        Next 'è come il Whille ma non completo mai tutto il ciclo se poi esce prima di chiudersi il ciclo
    End Sub
    '************************************FUNZIONE DI CONTROLLO ESISTENZA ********************************

    Function controlloESISTENZA(ByVal numero) As Object
        Dim sql As String
        If objConnection.State = ConnectionState.Closed Then
            Call objConnection.Open()
        End If
        sql = "SELECT count(*) FROM TessereFidelity WHERE Codice='" & numero & "'"
        Dim selezione3 As OleDbCommand = New OleDbCommand(sql, objConnection)
        Dim selezione_reader3 As OleDbDataReader = selezione3.ExecuteReader
        selezione_reader3.Read()
        Dim num1 As Object = selezione_reader3.Item(0)
        selezione_reader3.Close()
        If num1 > 0 Then
            Return 0
        Else
            Return 1
        End If
    End Function

#End Region

#Region "Salva resoconto"

    ''' <summary>
    ''' Adds this sale (TextBox15 minus TextBox16) to Incasso and to whichever payment total
    ''' ComboBox5 names. It shows the totals padded to two decimals and then updates today's
    ''' SchedeLavoro row, or inserts one if none exists.
    ''' </summary>
    Private Sub SalvaResoconto()
        Dim Data As String
        Dim tot As String
        Dim miotesto As String
        Dim controllo As Integer
        Dim sql As String
        Data = DateTimePicker1.Value.Month & "/" & DateTimePicker1.Value.Day & "/" & DateTimePicker1.Value.Year
        miotesto = ""
        ' An empty amount becomes zero so that the arithmetic below can convert it.
        If TextBox15.Text = "" Then TextBox15.Text = "0,00"
        Incasso += TextBox15.Text * 1 - TextBox16.Text * 1
        tot = Incasso
        ' Pads the text of the total to two decimals, and treats only a comma as the decimal
        ' separator. For example, "12,5" becomes "12,50" and "12" becomes "12,00".
        If UBound(Split(tot, ",")) = 1 Then
            If tot.LastIndexOf(",") = tot.Length - 2 Then
                miotesto = "0"
            ElseIf tot.LastIndexOf(",") = tot.Length - 1 Then
                miotesto = "00"
            Else
                miotesto = ""
            End If
        Else
            miotesto = ",00"
        End If
        TextBox18.Text = tot & miotesto
        Dim totale As String
        If ComboBox5.Text = "Contanti" Then
            'totale  INCASSATO TIPO CONTANTI
            Contanti += TextBox15.Text * 1 - TextBox16.Text * 1
            totale = Contanti
            If UBound(Split(totale, ",")) = 1 Then
                If totale.LastIndexOf(",") = totale.Length - 2 Then
                    miotesto = "0"
                ElseIf totale.LastIndexOf(",") = totale.Length - 1 Then
                    miotesto = "00"
                Else
                    miotesto = ""
                End If
            Else
                miotesto = ",00"
            End If
            TextBox19.Text = totale & miotesto
        End If
        If ComboBox5.Text = "Carta" Then
            Carta += TextBox15.Text * 1 - TextBox16.Text * 1
            totale = Carta
            If UBound(Split(totale, ",")) = 1 Then
                If totale.LastIndexOf(",") = totale.Length - 2 Then
                    miotesto = "0"
                ElseIf totale.LastIndexOf(",") = totale.Length - 1 Then
                    miotesto = "00"
                Else
                    miotesto = ""
                End If
            Else
                miotesto = ",00"
            End If
            TextBox20.Text = totale & miotesto
        End If
        If ComboBox5.Text = "Assegni" Then
            Assegni += TextBox15.Text * 1 - TextBox16.Text * 1
            totale = Assegni
            If UBound(Split(totale, ",")) = 1 Then
                If totale.LastIndexOf(",") = totale.Length - 2 Then
                    miotesto = "0"
                ElseIf totale.LastIndexOf(",") = totale.Length - 1 Then
                    miotesto = "00"
                Else
                    miotesto = ""
                End If
            Else
                miotesto = ",00"
            End If
            TextBox21.Text = totale & miotesto
        End If
        If objConnection.State = ConnectionState.Closed Then
            Call objConnection.Open()
        End If
        ' The lookup uses the system date while the INSERT uses DateTimePicker1, so the two match
        ' only when the picker shows today.
        sql = "SELECT count(*) FROM SchedeLavoro WHERE Data='" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "'"
        Dim selezione3 As OleDbCommand = New OleDbCommand(sql, objConnection)
        Dim selezione_reader3 As OleDbDataReader = selezione3.ExecuteReader
        selezione_reader3.Read()
        controllo = selezione_reader3.Item(0)
        selezione_reader3.Close()
        If controllo > 0 Then
            'è gia esistente, aggiorna i dati
            sql = "UPDATE SchedeLavoro SET FondoCassa='" & FondoCassa & "',Incasso='" & Incasso & "',Contanti='" & Contanti & "',Carta='" & Carta & "',Assegni='" & Assegni & "' WHERE Data='" & Date.Today.Month & "/" & Date.Today.Day & "/" & Date.Today.Year & "'"
            Call New OleDbCommand(sql, objConnection).ExecuteScalar()
        Else
            'non esiste, cio aggiungiamo alla tabella scheda di lavoro
            'salvo Scheda di Lavoro
            sql = "INSERT INTO SchedeLavoro (Data,FondoCassa,Incasso,Contanti,Carta,Assegni) VALUES ('" & Data & "','" & FondoCassa & "','" & Incasso & "','" & Contanti & "','" & Carta & "','" & Assegni & "')"
            Call New OleDbCommand(sql, objConnection).ExecuteScalar()
        End If


        'salvo SERVITO
        Call preparaSERVITO()
        Call PreparaStatCLIServizi()
        Call PreparaStatCLIProdotti()
        Call sistema_temp()
    End Sub

#End Region

#Region "prepara servito"

    ''' <summary>
    ''' Inserts one Servito row for the current customer with the amount paid, an outstanding
    ''' amount, the payment mode, the picker date and a SI/NO flag in Checkx.
    ''' </summary>
    Private Sub preparaSERVITO()
        Dim sql_query As String = ""
        Dim Servito As Double = 0
        Dim Pagato As Double = 0
        Dim btsNO As String = "NO"
        Dim cont As Integer = 0
        If objConnection.State = ConnectionState.Closed Then
            objConnection.Open()
        End If
        ' When TextBox10 is greater than TextBox15, Pagato is TextBox15 and Insoluto is TextBox15
        ' minus TextBox10. For example, 50 and 30 give Pagato 30 and Insoluto -20. Otherwise
        ' Insoluto is 0 and Pagato is TextBox15 minus TextBox16.
        If TextBox10.Text * 1 - TextBox15.Text * 1 > 0 Then
            Servito = TextBox15.Text * 1 - TextBox10.Text * 1
            Pagato = TextBox15.Text * 1
        Else
            Servito = 0
            Pagato = TextBox15.Text * 1 - TextBox16.Text * 1
        End If
        'controllo se sono venduti prodotti a vincolo
        For intLoop = 0 To DataGridView5.RowCount - 1
            ' Counts the rows in either grid whose column 1 is ticked. A single ticked row is
            ' enough to store "SI" in Checkx.
            If DataGridView5(1, intLoop).Value = True Then cont += 1
        Next
        For intLoop = 0 To DataGridView6.RowCount - 1
            If DataGridView6(1, intLoop).Value = True Then cont += 1
        Next
        If cont > 0 Then
            btsNO = "SI"
        Else
            btsNO = "NO"
        End If
        cont = 0
        sql_query = "INSERT INTO Servito (IDCliente,Pagato,Insoluto,"
        sql_query = sql_query & "ModPagamento,Data,"
        sql_query = sql_query & "Note1,Note2,Note3,Note4,Checkx)"
        sql_query = sql_query & " VALUES ('" & ClienteServito & "','" & Pagato & "','" & Servito & "',"
        sql_query = sql_query & ("'" & ComboBox5.SelectedItem & "',#" & DateTimePicker1.Value.Month & "/" & DateTimePicker1.Value.Day & "/" & DateTimePicker1.Value.Year & "#,")
        sql_query = sql_query & "'','','','','" & btsNO & "')"
        Call New OleDbCommand(sql_query, objConnection).ExecuteScalar()
    End Sub

#End Region

End Class
