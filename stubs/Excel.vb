' Stand-in for the Excel automation library (Microsoft.Office.Interop.Excel), which cannot be had
' on this machine. It holds only the members the program calls: open a workbook, list its
' worksheets by name, and read a worksheet's cells (Cells, UsedRange). The .xls and .xlsx files
' are read for real by the ExcelDataReader package; a file it cannot read raises the error Excel
' raises when it cannot open a file.
Imports System.IO
Imports System.IO.Compression
Imports System.Xml

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks()

        Public Sub Quit()
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly aperti As New List(Of Workbook)

        Public Function Open(ByVal Filename As String) As Workbook
            Dim libro As New Workbook(Filename)
            aperti.Add(libro)
            Return libro
        End Function

        Public Sub Close()
            aperti.Clear()
        End Sub
    End Class

    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets()

        Friend Sub New(ByVal percorso As String)
            If Not File.Exists(percorso) Then Throw New FileNotFoundException("Impossibile trovare il file.", percorso)
            Try
                Using flusso As FileStream = File.Open(percorso, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Using lettore As ExcelDataReader.IExcelDataReader = ExcelDataReader.ExcelReaderFactory.CreateReader(flusso)
                        Do
                            Dim righe As New List(Of Object())
                            While lettore.Read()
                                Dim riga(lettore.FieldCount - 1) As Object
                                For c As Integer = 0 To lettore.FieldCount - 1
                                    riga(c) = lettore.GetValue(c)
                                Next
                                righe.Add(riga)
                            End While
                            Worksheets.Aggiungi(New Worksheet(lettore.Name, righe))
                        Loop While lettore.NextResult()
                    End Using
                End Using
            Catch ex As Exception When Not TypeOf ex Is FileNotFoundException
                Throw New System.Runtime.InteropServices.COMException("Formato del file non valido: " & percorso, ex)
            End Try
        End Sub
    End Class

    ' The workbook's worksheets, by position (from 1) or by name, as Excel gives them.
    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly fogli As New List(Of Worksheet)

        Friend Sub Aggiungi(ByVal foglio As Worksheet)
            fogli.Add(foglio)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    For Each f As Worksheet In fogli
                        If String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return f
                    Next
                    Throw New System.Runtime.InteropServices.COMException("Indice non compreso nell'intervallo.")
                End If
                Return fogli(CInt(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return fogli.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Public ReadOnly Property Name As String
        Friend ReadOnly Righe As List(Of Object())

        Friend Sub New(ByVal nome As String, ByVal righe As List(Of Object()))
            Name = nome
            Me.Righe = righe
        End Sub

        ' All the cells of the sheet, from A1: Cells(row, column) is one cell.
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, Integer.MaxValue, Integer.MaxValue)
            End Get
        End Property

        ' From A1 to the last row and column that hold anything.
        Public ReadOnly Property UsedRange As Range
            Get
                Dim colonne As Integer = 0
                For Each r As Object() In Righe
                    colonne = Math.Max(colonne, r.Length)
                Next
                Return New Range(Me, 1, 1, Righe.Count, colonne)
            End Get
        End Property

        Friend Function Valore(ByVal riga As Integer, ByVal colonna As Integer) As Object
            If riga < 1 OrElse riga > Righe.Count Then Return Nothing
            Dim r As Object() = Righe(riga - 1)
            If colonna < 1 OrElse colonna > r.Length Then Return Nothing
            If TypeOf r(colonna - 1) Is DBNull Then Return Nothing
            Return r(colonna - 1)
        End Function
    End Class

    ' A block of cells; Rows.Count and Columns.Count give its size.
    Public Class Range
        Private ReadOnly foglio As Worksheet
        Private ReadOnly riga As Integer, colonna As Integer, numRighe As Integer, numColonne As Integer
        Private ReadOnly contaColonne As Boolean

        Friend Sub New(ByVal foglio As Worksheet, ByVal riga As Integer, ByVal colonna As Integer, ByVal numRighe As Integer, ByVal numColonne As Integer, Optional ByVal contaColonne As Boolean = False)
            Me.foglio = foglio
            Me.riga = riga
            Me.colonna = colonna
            Me.numRighe = numRighe
            Me.numColonne = numColonne
            Me.contaColonne = contaColonne
        End Sub

        Default Public ReadOnly Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Range
            Get
                Return New Range(foglio, riga + CInt(RowIndex) - 1, colonna + If(ColumnIndex Is Nothing, 0, CInt(ColumnIndex) - 1), 1, 1)
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return foglio.Valore(riga, colonna)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(foglio, riga, colonna, numRighe, numColonne, False)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(foglio, riga, colonna, numRighe, numColonne, True)
            End Get
        End Property

        ' The number of rows of Rows, or of columns of Columns.
        Public ReadOnly Property Count As Integer
            Get
                If contaColonne Then Return numColonne
                Return numRighe
            End Get
        End Property
    End Class

End Namespace
