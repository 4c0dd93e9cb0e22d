' Holds the main window's form-level state: numeric and text settings, two lists of two-letter
' codes, a Jet OLE DB connection to a database file next to the executable, four web clients whose
' events the form can handle, and MySQL connection settings. It also holds the constructor and
' disposal logic.
Imports MySql.Data
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.IO.StreamWriter
Imports System.IO.StreamReader
Imports System.Collections.Comparer
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    Dim NumeroV As Integer = 1000116
    Dim numcell As String = "000/0000000"
    Dim numtel As String = "0000/000000"
    Private controlloMySqlN As Int32 = 0
    Dim NumeroVagg As Integer = 0
    Dim NumeroVAss As Integer = 1000005
    Dim DurataDEMO As Integer = 60
    Dim ALLERT As Integer = 7
    Dim PRIMO As Integer = 1
    Dim Primoaccesso = 0
    Dim ReFunControlli = 0
    Dim IMPORT1 = 0
    ''' <summary>
    ''' The second list holds the same eleven codes as the first, moved along by one place, so the
    ''' code that opens the first list closes the second.
    ''' </summary>
    Dim codice0A As String = "HX"
    Dim codice0B As String = "VO"
    Dim codice0C As String = "SA"
    Dim codice0D As String = "DU"
    Dim codice0E As String = "KI"
    Dim codice0F As String = "JE"
    Dim codice0G As String = "LO"
    Dim codice0H As String = "ZA"
    Dim codice0I As String = "RU"
    Dim codice0L As String = "CI"
    Dim codice0M As String = "NY"
    Dim codice1A As String = "VO"
    Dim codice1B As String = "SA"
    Dim codice1C As String = "DU"
    Dim codice1D As String = "KI"
    Dim codice1E As String = "JE"
    Dim codice1F As String = "LO"
    Dim codice1G As String = "ZA"
    Dim codice1H As String = "RU"
    Dim codice1I As String = "CI"
    Dim codice1L As String = "NY"
    Dim codice1M As String = "HX"

    Private m_ChildFormNumber As Integer = 0
    ''' <summary>
    ''' The connection string is built from Application.StartupPath when the form is created, so
    ''' Database.mdb must sit in the executable's folder; the connection is only created here, not
    ''' opened.
    ''' </summary>
    Dim objConnection As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;" & _
        "Data Source=" & Application.StartupPath & "\Database.mdb;" & _
        "Persist Security Info=False")


    Dim Rinnovo As Boolean = True
    Dim NomeProdotto As String = "TORVALIO PraticheAgricole"
    Dim NDEMO As String = "Demo"

    ''' <summary>
    ''' WithEvents lets methods of this class handle these clients' events through Handles clauses.
    ''' </summary>
    Public WithEvents TCP00 As New System.Net.WebClient
    Public WithEvents SMS001 As New System.Net.WebClient
    Public WithEvents SMS002 As New System.Net.WebClient
    Public WithEvents SMS003 As New System.Net.WebClient

    Dim DBHost_COL As String = "db.example"
    Dim DBNome_COL As String = "controllo_db"
    Dim DBUser_COL As String = "controllo_user"
    Dim DBPass_COL As String = "DB_PASSWORD_PLACEHOLDER"

    ''' <summary>
    ''' InitializeComponent runs first so the designer's controls exist before other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally disposes the base form even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose, and only if the designer
            ' created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
