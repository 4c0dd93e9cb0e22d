' Stand-in for the Excel automation library (Microsoft.Office.Interop.Excel), which cannot be had
' on this machine. It holds only the members the program calls: open a workbook and list its
' worksheets by name. An .xlsx workbook is read for real (its sheet names come from
' xl/workbook.xml inside the zip package); any other file raises the error Excel raises when it
' cannot open a file.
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
        Public ReadOnly Property Worksheets As New List(Of Worksheet)

        Friend Sub New(ByVal percorso As String)
            If Not File.Exists(percorso) Then Throw New FileNotFoundException("Impossibile trovare il file.", percorso)
            Try
                Using zip As ZipArchive = ZipFile.OpenRead(percorso)
                    Dim voce As ZipArchiveEntry = zip.GetEntry("xl/workbook.xml")
                    Dim doc As New XmlDocument()
                    Using s As Stream = voce.Open()
                        doc.Load(s)
                    End Using
                    For Each nodo As XmlNode In doc.GetElementsByTagName("sheet")
                        Worksheets.Add(New Worksheet(nodo.Attributes("name").Value))
                    Next
                End Using
            Catch ex As Exception When Not TypeOf ex Is FileNotFoundException
                Throw New System.Runtime.InteropServices.COMException("Formato del file non valido: " & percorso, ex)
            End Try
        End Sub
    End Class

    Public Class Worksheet
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal nome As String)
            Name = nome
        End Sub
    End Class

End Namespace
