' Builds a per-supplier summary of stock movements within a chosen date range. Inbound CARICO
' movements are valued at purchase price and outbound SCARICO movements at sale price, with a
' running net quantity and balance per supplier. The button handler clears the grid, then
' PreparaGriglia creates and zeroes one row per Fornitori record, and only if rows exist
' RiempiGriglia adds the movements into them. Both methods share one OleDb connection, opened on
' demand and closed when the form closes. The two date pickers keep the start date no later than
' the end date.
Imports System.Data.OleDb


Public Class StatisticheMerce

    ''' <summary>
    ''' The database path is read from Principale.TextBox5 once, when this form instance is created,
    ''' so a path changed afterwards is not used by this instance.
    ''' </summary>
    Dim objConnection As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    '############################################################################################################################################################################

    Private Sub StatisticheMerce_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub StatisticheMerce_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closes the connection that PreparaGriglia and RiempiGriglia open lazily.
        objConnection.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DataGridView1.Rows.Clear()
        PreparaGriglia()
        ' RiempiGriglia only adds into existing supplier rows, so with no suppliers there is
        ' nothing to fill.
        If DataGridView1.RowCount > 0 Then RiempiGriglia()

    End Sub

    ''' <summary>
    ''' Counts suppliers first, then adds exactly that many rows in one call and reads the same
    ''' number of records to fill them in order.
    ''' </summary>
    Private Sub PreparaGriglia()
        If objConnection.State = ConnectionState.Closed Then objConnection.Open()
        Dim SqlString As Object = "SELECT Count(*) FROM Fornitori"
        Dim stmt As New OleDbCommand(SqlString, objConnection)
        Dim dr As OleDbDataReader = stmt.ExecuteReader()
        dr.Read()
        Dim num As Integer = dr(0)
        dr.Close()
        If num > 0 Then
            DataGridView1.Rows.Add(num)
            SqlString = "SELECT * FROM Fornitori"
            Dim stmt1 As New OleDbCommand(SqlString, objConnection)
            Dim dr1 As OleDbDataReader = stmt1.ExecuteReader()

            For i = 0 To num - 1
                dr1.Read()
                DataGridView1.Rows(i).Cells(0).Value = dr1(0)
                ' Column 1 shows the second field when it is non-blank after trimming trailing
                ' spaces; otherwise it shows the third and fourth fields joined by a space.
                If dr1(1).ToString.TrimEnd(" ").ToString <> "" Then
                    DataGridView1.Rows(i).Cells(1).Value = dr1(1)
                Else
                    DataGridView1.Rows(i).Cells(1).Value = dr1(2) & " " & dr1(3)
                End If

                'Queste sono le nuove colonne che vanno valorizzate
                DataGridView1.Rows(i).Cells(2).Value = 0
                ' Quantity columns start at integer 0, while value columns start as text "0,00"
                ' written with a comma decimal separator.
                DataGridView1.Rows(i).Cells(4).Value = 0
                DataGridView1.Rows(i).Cells(6).Value = 0

                DataGridView1.Rows(i).Cells(3).Value = "0,00"
                DataGridView1.Rows(i).Cells(5).Value = "0,00"
                DataGridView1.Rows(i).Cells(7).Value = "0,00" 'bilancio

                ' Columns 2-3 (inbound quantity and value) are tinted cyan, and columns 4-5
                ' (outbound) are tinted lime.
                DataGridView1.Rows(i).Cells(2).Style.BackColor = Color.Cyan
                DataGridView1.Rows(i).Cells(3).Style.BackColor = Color.Cyan
                DataGridView1.Rows(i).Cells(4).Style.BackColor = Color.Lime
                DataGridView1.Rows(i).Cells(5).Style.BackColor = Color.Lime
            Next
            dr1.Close()
        End If

    End Sub

    Private Sub RiempiGriglia()
        Dim dataDA As Date = DateTimePicker1.Value.Date
        ' The queries use strict DATA>? AND DATA<?, so each bound is widened by a day to include
        ' both chosen dates. For example, a range from the 10th to the 12th queries DATA>9th and
        ' DATA<13th, which still keeps a movement at 14:00 on the 12th.
        Dim dataAAfter As Date = dataDA.AddDays(-1)
        Dim dataA As Date = DateTimePicker2.Value.Date
        Dim dataADopo As Date = dataA.AddDays(+1)

        Dim clausoleIN As String
        Dim clausoleOUT As String

        Dim articoloTipo As String = ""

        If objConnection.State = ConnectionState.Closed Then objConnection.Open()

        ' Resulting filters: both boxes give AND ( Tipologia='CARICO' OR Tipologia='SCARICO' ),
        ' only CheckBox1 gives AND ( Tipologia='CARICO' ), only CheckBox2 gives AND
        ' Tipologia='SCARICO', and neither adds no type filter.
        If CheckBox1.Checked = True Then
            clausoleIN = " AND ( Tipologia='CARICO' "
        Else
            clausoleIN = ""
        End If

        If CheckBox2.Checked = True Then
            If CheckBox1.Checked = False Then
                clausoleOUT = " AND Tipologia='SCARICO'"
            Else
                clausoleOUT = " OR Tipologia='SCARICO' )"
            End If
        Else
            If CheckBox1.Checked = False Then
                clausoleOUT = ""
            Else
                clausoleOUT = ")"
            End If
        End If

        ' The count uses the same filter and parameters as the data query, so the loop below reads
        ' exactly that many movements.
        Dim SqlString As Object = "SELECT Count(*) FROM Movimenti WHERE DATA>? AND DATA<?" & clausoleIN & " " & clausoleOUT
        Dim stmt As New OleDbCommand(SqlString, objConnection)
        stmt.Parameters.Add("?", OleDbType.Date).Value = dataAAfter
        stmt.Parameters.Add("?", OleDbType.Date).Value = dataADopo
        Dim dr As OleDbDataReader = stmt.ExecuteReader()
        dr.Read()
        Dim num As Integer = dr(0)
        dr.Close()

        Dim nomeFornitore As Integer
        Dim quantita As Integer
        Dim prezzoVendita As Double
        Dim prezzoAcquisto As Double

        Dim totaleCarichiValore As Double
        Dim totaleScarichiValore As Double

        SqlString = "SELECT Merce,Tipologia,Quantita FROM Movimenti WHERE DATA>? AND DATA<?" & clausoleIN & " " & clausoleOUT
        Dim stmt1 As New OleDbCommand(SqlString, objConnection)
        stmt1.Parameters.Add("?", OleDbType.Date).Value = dataAAfter
        stmt1.Parameters.Add("?", OleDbType.Date).Value = dataADopo
        Dim dr1 As OleDbDataReader = stmt1.ExecuteReader()
        ' For each movement, the supplier id is looked up in Merce and the prices in Materiale,
        ' both by the movement's Merce value, before it is placed in a grid row.
        For i = 0 To num - 1
            dr1.Read()
            articoloTipo = dr1(1)
            quantita = dr1(2)

            'in che riga devo inserire il movimento corrente?
            SqlString = "SELECT FornitoreID FROM Merce WHERE ID=?"
            Dim stmt2 As New OleDbCommand(SqlString, objConnection)
            stmt2.Parameters.AddWithValue("?", dr1(0))
            Dim dr2 As OleDbDataReader = stmt2.ExecuteReader()
            dr2.Read()
            nomeFornitore = dr2(0)
            dr2.Close()

            SqlString = "SELECT PrezzoV,PrezzoA FROM Materiale WHERE Merce=?"
            Dim stmt3 As New OleDbCommand(SqlString, objConnection)
            stmt3.Parameters.AddWithValue("?", dr1(0))
            Dim dr3 As OleDbDataReader = stmt3.ExecuteReader()
            dr3.Read()
            prezzoVendita = dr3(0)
            prezzoAcquisto = dr3(1)
            dr3.Close()

            'qui abbiamo il prezzo indipendentemente se è un carico o uno scarico
            'adesso devo vedere in che riga della griglia inserirlo
            Dim posRiga As Integer = -1
            ' Linear scan over column 0; if several rows match, the last one wins, and a movement
            ' with no matching supplier row is skipped.
            For k = 0 To DataGridView1.Rows.Count - 1 Step 1
                If DataGridView1.Rows(k).Cells(0).Value = nomeFornitore Then posRiga = k
            Next
            If posRiga = -1 Then Continue For

            'controlliamo se si tratta di un carico o di uno scarico
            If articoloTipo = "CARICO" And CheckBox1.Checked = True Then
                ' Supplier ids 0 and -1 add nothing, but their row is still recoloured below.
                If nomeFornitore <> "0" And nomeFornitore <> "-1" Then
                    With DataGridView1
                        ' Example: a CARICO of 5 at purchase price 2.50 adds 5 and 12.50 to
                        ' columns 2 and 3, adds 5 to net quantity, and subtracts 12.50 from the
                        ' balance.
                        .Rows(posRiga).Cells(2).Value += quantita
                        .Rows(posRiga).Cells(3).Value += (quantita * prezzoAcquisto)
                        .Rows(posRiga).Cells(6).Value += quantita
                        .Rows(posRiga).Cells(7).Value -= (quantita * prezzoAcquisto)
                    End With

                    totaleCarichiValore = totaleCarichiValore + (quantita * prezzoAcquisto)

                End If
            End If

            If articoloTipo = "SCARICO" And CheckBox2.Checked = True Then
                If nomeFornitore <> "0" And nomeFornitore <> "-1" Then
                    With DataGridView1
                        ' Example: a SCARICO of 3 at sale price 4.00 adds 3 and 12.00 to columns 4
                        ' and 5, subtracts 3 from net quantity, and adds 12.00 to the balance.
                        .Rows(posRiga).Cells(4).Value += quantita
                        .Rows(posRiga).Cells(5).Value += (quantita * prezzoVendita)
                        .Rows(posRiga).Cells(6).Value -= quantita
                        .Rows(posRiga).Cells(7).Value += (quantita * prezzoVendita)
                    End With

                    totaleScarichiValore = totaleScarichiValore + (quantita * prezzoVendita)

                End If

            End If

            ' Colours are recomputed after every movement: red for negative, green for zero or
            ' positive.
            If DataGridView1.Rows(posRiga).Cells(6).Value < 0 Then
                DataGridView1.Rows(posRiga).Cells(6).Style.ForeColor = Color.Red
            Else
                DataGridView1.Rows(posRiga).Cells(6).Style.ForeColor = Color.Green
            End If

            If DataGridView1.Rows(posRiga).Cells(7).Value < 0 Then
                DataGridView1.Rows(posRiga).Cells(7).Style.ForeColor = Color.Red
            Else
                DataGridView1.Rows(posRiga).Cells(7).Style.ForeColor = Color.Green
            End If

        Next

        dr1.Close()

        ' These totals cover only movements that reached a supplier row with an id other than 0 or
        ' -1.
        TextBox1.Text = totaleCarichiValore
        TextBox2.Text = totaleScarichiValore
        TextBox3.Text = totaleScarichiValore - totaleCarichiValore
        ' The test is strictly greater than zero, so a net of exactly zero is shown in red.
        If totaleScarichiValore - totaleCarichiValore > 0 Then
            TextBox3.ForeColor = Color.Green
        Else
            TextBox3.ForeColor = Color.Red
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' Setting the value here raises this handler again, but the condition is then false, so it
        ' stops after one correction.
        If DateTimePicker1.Value.Date > DateTimePicker2.Value.Date Then
            DateTimePicker1.Value = DateTimePicker2.Value
        End If
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        ' Mirror of the start-date rule: the end date is pulled up to the start date instead.
        If DateTimePicker2.Value.Date < DateTimePicker1.Value.Date Then
            DateTimePicker2.Value = DateTimePicker1.Value
        End If
    End Sub
End Class
