' Stand-in for the Jet/Access OLE DB provider (System.Data.OleDb with
' Provider=Microsoft.Jet.OLEDB.4.0), which neither Mono nor this machine has. Declared in the
' namespace System.Data.OleDb, it is taken by the compiler instead of the framework's classes, so
' the program's files stay as they are. It holds only the members the program calls and hands the
' real work to SQLite (Mono.Data.Sqlite): the file that "Data Source" names is an SQLite database.
' Access SQL is turned into SQLite SQL on the way: #date# literals, COUNTER columns, DELETE *,
' IsNull(), LEN(); dates are stored as 'yyyy-MM-dd HH:mm:ss' text and read back as Date, and
' Italian culture numbers and dates bound to number and date columns are converted as Jet does.
Imports System.Data.Common
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        [Double] = 5
        [Date] = 7
        [Boolean] = 11
        [Decimal] = 14
        BigInt = 20
        VarChar = 200
        VarWChar = 202
        LongVarChar = 201
        [Char] = 129
        WChar = 130
        DBDate = 133
    End Enum

    Public Class OleDbException
        Inherits DbException

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Private _stato As ConnectionState = ConnectionState.Closed
        Friend Sqlite As SqliteConnection
        Private PercorsoFile As String

        Public Property ConnectionString As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property DataSource As String
            Get
                Dim m As Match = Regex.Match(If(ConnectionString, ""), "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
                Return If(m.Success, m.Groups(1).Value.Trim(), "")
            End Get
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return _stato
            End Get
        End Property

        Public Sub Open()
            If _stato = ConnectionState.Open Then Throw New InvalidOperationException("La connessione non è stata chiusa. Lo stato corrente della connessione è aperto.")
            ' As MONO_IOMAP does for the program's own files: "\" separators, and no drive letter.
            Dim percorso As String = Regex.Replace(DataSource, "^[A-Za-z]:", "").Replace("\", IO.Path.DirectorySeparatorChar)
            If Not IO.File.Exists(percorso) Then Throw New OleDbException("Impossibile trovare il file '" & DataSource & "'.", Nothing)
            PercorsoFile = percorso
            Sqlite = New SqliteConnection("Data Source=" & percorso & ";Version=3;DateTimeFormat=ISO8601")
            Sqlite.Open()
            _stato = ConnectionState.Open
            CaricaColonne()
        End Sub

        ' The kind of each column, "D" date, "N" number, "T" text, by "table.column" and by the
        ' column name alone (where the tables agree), so that values given as text reach them as
        ' Jet would convert them. Kept per file and schema version, so that each Open does not read
        ' the whole schema again.
        Private Shared ReadOnly Schemi As New Dictionary(Of String, Tuple(Of Long, Dictionary(Of String, Char)))
        Private Tipi As Dictionary(Of String, Char)
        Friend TabellaCorrente As String

        Friend Function EData(ByVal colonna As String) As Boolean
            Return Tipo(colonna) = "D"c
        End Function

        Friend Function ENumero(ByVal colonna As String) As Boolean
            Return Tipo(colonna) = "N"c
        End Function

        Private Function Tipo(ByVal colonna As String) As Char
            Dim t As Char
            If TabellaCorrente IsNot Nothing AndAlso Tipi.TryGetValue(TabellaCorrente & "." & colonna, t) Then Return t
            If Tipi.TryGetValue(colonna, t) Then Return t
            Return "T"c
        End Function

        Friend Sub CaricaColonne()
            Dim versione As Long
            Using c As New SqliteCommand("PRAGMA schema_version", Sqlite)
                versione = Convert.ToInt64(c.ExecuteScalar())
            End Using
            Dim chiave As String = IO.Path.GetFullPath(PercorsoFile)
            Dim noto As Tuple(Of Long, Dictionary(Of String, Char)) = Nothing
            SyncLock Schemi
                If Schemi.TryGetValue(chiave, noto) AndAlso noto.Item1 = versione Then
                    Tipi = noto.Item2
                    Return
                End If
            End SyncLock
            Tipi = New Dictionary(Of String, Char)(StringComparer.OrdinalIgnoreCase)
            Dim tabelle As New List(Of String)
            Using c As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table'", Sqlite)
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        tabelle.Add(r.GetString(0))
                    End While
                End Using
            End Using
            For Each t As String In tabelle
                Using c As New SqliteCommand("PRAGMA table_info([" & t & "])", Sqlite)
                    Using r As SqliteDataReader = c.ExecuteReader()
                        While r.Read()
                            Dim tipo As String = Convert.ToString(r.GetValue(2)).ToUpperInvariant()
                            Dim k As Char = "T"c
                            If tipo.StartsWith("DATE") Then
                                k = "D"c
                            ElseIf tipo.StartsWith("INT") OrElse tipo.StartsWith("LONG") OrElse tipo.StartsWith("DOUBLE") OrElse tipo.StartsWith("COUNTER") OrElse tipo.StartsWith("SINGLE") OrElse tipo.StartsWith("CURRENCY") OrElse tipo.StartsWith("REAL") OrElse tipo.StartsWith("NUMBER") OrElse tipo.StartsWith("SHORT") OrElse tipo.StartsWith("BYTE") Then
                                k = "N"c
                            End If
                            Dim nome As String = r.GetString(1)
                            Tipi(t & "." & nome) = k
                            Dim prima As Char
                            If Not Tipi.TryGetValue(nome, prima) Then
                                Tipi(nome) = k
                            ElseIf prima <> k Then
                                Tipi(nome) = "T"c
                            End If
                        End While
                    End Using
                End Using
            Next
            SyncLock Schemi
                Schemi(chiave) = Tuple.Create(versione, Tipi)
            End SyncLock
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then
                Sqlite.Close()
                Sqlite.Dispose()
                Sqlite = Nothing
            End If
            _stato = ConnectionState.Closed
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
        Public Property OleDbType As OleDbType

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
            MyBase.Add(p)
            Return p
        End Function

        Public Overloads Function Add(ByVal parameterName As String, ByVal tipo As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, Nothing)
            p.OleDbType = tipo
            MyBase.Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Private Function Prepara() As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader: la proprietà Connection non è stata inizializzata o la connessione è chiusa.")
            Dim sql As String = JetSql.Traduci(CommandText)
            Connection.TabellaCorrente = JetSql.Tabella(sql)
            sql = JetSql.Letterali(sql, Connection)
            Dim c As New SqliteCommand(sql, Connection.Sqlite)
            Dim destinazioni As List(Of String) = JetSql.ColonneDeiParametri(sql)
            For i As Integer = 0 To Parameters.Count - 1
                Dim colonna As String = If(i < destinazioni.Count, destinazioni(i), Nothing)
                c.Parameters.Add(New SqliteParameter() With {.Value = JetSql.Valore(Parameters(i), colonna, Connection)})
            Next
            Return c
        End Function

        Private Shared Function Errore(ByVal ex As Exception) As Exception
            Return New OleDbException(ex.Message, ex)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Using c As SqliteCommand = Prepara()
                    Using r As SqliteDataReader = c.ExecuteReader()
                        Return New OleDbDataReader(r)
                    End Using
                End Using
            Catch ex As SqliteException
                Throw Errore(ex)
            End Try
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Dim n As Integer
                Using c As SqliteCommand = Prepara()
                    n = c.ExecuteNonQuery()
                End Using
                If JetSql.CambiaSchema(CommandText) Then Connection.CaricaColonne()
                Return n
            Catch ex As SqliteException
                Throw Errore(ex)
            End Try
        End Function

        ' A query gives its first value; INSERT, UPDATE, DELETE and DDL give Nothing, as Jet does.
        Public Function ExecuteScalar() As Object
            If Not Regex.IsMatch(CommandText, "^\s*\(*\s*(SELECT|TRANSFORM)\b", RegexOptions.IgnoreCase) Then
                ExecuteNonQuery()
                Return Nothing
            End If
            Dim r As OleDbDataReader = ExecuteReader()
            If r.Read() Then Return r(0)
            Return Nothing
        End Function

        ''' <summary>
        ''' The body is empty, so disposing a command frees nothing. The framework's
        ''' OleDbCommand.Dispose releases the command's own provider resources.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' The rows of a query are read at once, so other commands may run on the connection while
    ' the reader is open, as they may on Jet.
    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly nomi As New List(Of String)
        Private ReadOnly righe As New List(Of Object())
        Private posizione As Integer = -1
        Private chiuso As Boolean

        Friend Sub New(ByVal r As SqliteDataReader)
            Dim date_ As New List(Of Boolean)
            For i As Integer = 0 To r.FieldCount - 1
                nomi.Add(r.GetName(i))
                Dim tipo As String = If(r.GetDataTypeName(i), "").ToUpperInvariant()
                date_.Add(tipo.StartsWith("DATE"))
            Next
            While r.Read()
                Dim riga(r.FieldCount - 1) As Object
                For i As Integer = 0 To r.FieldCount - 1
                    riga(i) = JetSql.Letto(r, i, date_(i))
                Next
                righe.Add(riga)
            End While
        End Sub

        Public Function Read() As Boolean
            If chiuso Then Throw New InvalidOperationException("Tentativo non valido di chiamare Read quando il lettore è chiuso.")
            posizione += 1
            Return posizione < righe.Count
        End Function

        Private Function Riga() As Object()
            If chiuso OrElse posizione < 0 OrElse posizione >= righe.Count Then Throw New InvalidOperationException("Nessun dato presente per la riga/colonna.")
            Return righe(posizione)
        End Function

        Default Public ReadOnly Property Item(ByVal i As Integer) As Object
            Get
                Return Riga()(i)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal nome As String) As Object
            Get
                Return Riga()(GetOrdinal(nome))
            End Get
        End Property

        Public Function GetOrdinal(ByVal nome As String) As Integer
            For i As Integer = 0 To nomi.Count - 1
                If String.Equals(nomi(i), nome, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(nome)
        End Function

        Public ReadOnly Property FieldCount As Integer
            Get
                Return nomi.Count
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return righe.Count > 0
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return chiuso
            End Get
        End Property

        Public Function GetValue(ByVal i As Integer) As Object
            Return Item(i)
        End Function

        ''' <summary>
        ''' CStr turns any value into text, such as a number or a date. The framework's GetString
        ''' throws InvalidCastException when the column does not hold a string.
        ''' </summary>
        Public Function GetString(ByVal i As Integer) As String
            Return CStr(Item(i))
        End Function

        ''' <summary>
        ''' CInt converts whatever the cell holds, rounding a Double and parsing a String. The
        ''' framework's GetInt32 throws InvalidCastException unless the value is already a 32-bit
        ''' integer.
        ''' </summary>
        Public Function GetInt32(ByVal i As Integer) As Integer
            Return CInt(Item(i))
        End Function

        Public Function IsDBNull(ByVal i As Integer) As Boolean
            Return TypeOf Item(i) Is DBNull
        End Function

        Public Sub Close()
            chiuso = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    ''' <summary>
    ''' This adapter only holds its select and insert commands: it has no Fill or Update. The
    ''' framework's adapter uses those methods to move rows between a DataSet and the database.
    ''' </summary>
    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub
    End Class

    ' Access SQL to SQLite SQL, and the conversions of values that Jet makes.
    Friend Module JetSql
        ' The settings the program runs under: Italian, as it expects.
        Private ReadOnly Property Cultura As CultureInfo
            Get
                Return CultureInfo.CurrentCulture
            End Get
        End Property
        Private Const FormatoData As String = "yyyy-MM-dd HH:mm:ss"

        Friend Function CambiaSchema(ByVal sql As String) As Boolean
            Return Regex.IsMatch(sql, "^\s*(CREATE|ALTER|DROP)\b", RegexOptions.IgnoreCase)
        End Function

        ' Outside quoted strings: #date# literals become date text, COUNTER becomes an
        ' autoincrement key, DELETE * loses its star, IsNull(x) and LEN(x) become SQLite's forms.
        Friend Function Traduci(ByVal sql As String) As String
            Dim out As New StringBuilder()
            Dim i As Integer = 0
            While i < sql.Length
                Dim ch As Char = sql(i)
                If ch = "'"c OrElse ch = """"c Then
                    Dim j As Integer = i + 1
                    While j < sql.Length
                        If sql(j) = ch Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = ch Then
                                j += 2
                                Continue While
                            End If
                            Exit While
                        End If
                        j += 1
                    End While
                    Dim testo As String = sql.Substring(i, Math.Min(j + 1, sql.Length) - i)
                    If ch = """"c Then testo = "'" & testo.Substring(1, testo.Length - 2).Replace("''", "'").Replace("""""", """").Replace("'", "''") & "'"
                    out.Append(testo)
                    i = j + 1
                ElseIf ch = "#"c Then
                    Dim j As Integer = sql.IndexOf("#"c, i + 1)
                    If j < 0 Then
                        out.Append(ch)
                        i += 1
                    Else
                        out.Append("'" & DataLetterale(sql.Substring(i + 1, j - i - 1)).ToString(FormatoData, CultureInfo.InvariantCulture) & "'")
                        i = j + 1
                    End If
                Else
                    Dim j As Integer = i
                    While j < sql.Length AndAlso sql(j) <> "'"c AndAlso sql(j) <> """"c AndAlso sql(j) <> "#"c
                        j += 1
                    End While
                    out.Append(Parole(sql.Substring(i, j - i)))
                    i = j
                End If
            End While
            Return out.ToString().TrimEnd().TrimEnd(";"c)
        End Function

        Private Function Parole(ByVal s As String) As String
            s = Regex.Replace(s, "\bCOUNTER(\s+PRIMARY\s+KEY)?", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\bLEN\s*\(", "length(", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\bIsNull\s*\(([^()]*)\)", "(($1) IS NULL)", RegexOptions.IgnoreCase)
            Return s
        End Function

        ' Quoted dates and numbers written in the Italian way and stored into, or compared with, a
        ' date or number column become the values Jet would make of them.
        Friend Function Letterali(ByVal sql As String, ByVal conn As OleDbConnection) As String
            Dim ins As Match = Regex.Match(sql, "^(\s*INSERT\s+INTO\s+[\w\[\]]+\s*\(([^)]*)\)\s*VALUES\s*\()(.*)(\)\s*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If ins.Success Then
                Dim colonne() As String = ins.Groups(2).Value.Split(","c)
                Dim valori As List(Of String) = DividiValori(ins.Groups(3).Value)
                For k As Integer = 0 To Math.Min(colonne.Length, valori.Count) - 1
                    valori(k) = Letterale(colonne(k).Trim().Trim("["c, "]"c), valori(k), conn)
                Next
                Return ins.Groups(1).Value & String.Join(",", valori) & ins.Groups(4).Value
            End If
            Return Regex.Replace(sql, "([\w\]]+)(\s*(?:=|<>|<=|>=|<|>)\s*)('(?:[^']|'')*')", Function(m) m.Groups(1).Value & m.Groups(2).Value & Letterale(m.Groups(1).Value.Trim("["c, "]"c), m.Groups(3).Value, conn))
        End Function

        Private Function Letterale(ByVal colonna As String, ByVal valore As String, ByVal conn As OleDbConnection) As String
            Dim v As String = valore.Trim()
            If v.Length < 2 OrElse Not v.StartsWith("'") OrElse Not v.EndsWith("'") Then Return valore
            Dim testo As String = v.Substring(1, v.Length - 2)
            If conn.EData(colonna) Then
                Dim d As Date
                If Date.TryParse(testo, Cultura, DateTimeStyles.AllowWhiteSpaces, d) Then Return "'" & d.ToString(FormatoData, CultureInfo.InvariantCulture) & "'"
                ' Text that is no date under the settings is read as a literal is: month/day/year.
                Try
                    Return "'" & DataLetterale(testo).ToString(FormatoData, CultureInfo.InvariantCulture) & "'"
                Catch ex As OleDbException
                End Try
            ElseIf conn.ENumero(colonna) Then
                Dim n As Double
                If testo.Trim() = "" Then Return "NULL"
                If Double.TryParse(testo, NumberStyles.Float Or NumberStyles.AllowThousands, Cultura, n) Then Return n.ToString("R", CultureInfo.InvariantCulture)
            End If
            Return valore
        End Function

        ' Jet reads a literal as month/day/year and, when that is no date, as day/month/year.
        Friend Function DataLetterale(ByVal testo As String) As Date
            Dim formati() As String = {"M/d/yyyy", "M/d/yyyy H:m:s", "M/d/yyyy H:m", "M/d/yy", "yyyy-M-d", "yyyy-M-d H:m:s", "yyyy/M/d"}
            Dim d As Date
            If Date.TryParseExact(testo.Trim(), formati, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            If Date.TryParse(testo.Trim(), Cultura, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            Throw New OleDbException("Errore di sintassi nella data dell'espressione della query '#" & testo & "#'.", Nothing)
        End Function

        ' The table a statement writes or first reads.
        Friend Function Tabella(ByVal sql As String) As String
            Dim m As Match = Regex.Match(sql, "^\s*(?:INSERT\s+INTO|UPDATE)\s+\[?(\w+)", RegexOptions.IgnoreCase)
            If Not m.Success Then m = Regex.Match(sql, "\bFROM\s+\[?(\w+)", RegexOptions.IgnoreCase)
            Return If(m.Success, m.Groups(1).Value, Nothing)
        End Function

        ' For each ? of the statement, the column it is compared with or stored into, if any.
        Friend Function ColonneDeiParametri(ByVal sql As String) As List(Of String)
            Dim r As New List(Of String)
            Dim ins As Match = Regex.Match(sql, "^\s*INSERT\s+INTO\s+[\w\[\]]+\s*\(([^)]*)\)\s*VALUES\s*\((.*)\)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If ins.Success Then
                Dim colonne() As String = ins.Groups(1).Value.Split(","c)
                Dim valori As List(Of String) = DividiValori(ins.Groups(2).Value)
                For k As Integer = 0 To valori.Count - 1
                    If valori(k).Trim() = "?" Then r.Add(If(k < colonne.Length, colonne(k).Trim().Trim("["c, "]"c), Nothing))
                Next
                Return r
            End If
            For Each m As Match In Regex.Matches(sql, "(?:([\w\]]+)\s*(?:=|<>|<=|>=|<|>|\bLIKE\b)\s*)?\?", RegexOptions.IgnoreCase)
                r.Add(If(m.Groups(1).Success, m.Groups(1).Value.Trim("["c, "]"c), Nothing))
            Next
            Return r
        End Function

        Private Function DividiValori(ByVal s As String) As List(Of String)
            Dim r As New List(Of String)
            Dim livello As Integer, inStringa As Boolean, inizio As Integer
            For k As Integer = 0 To s.Length - 1
                Dim c As Char = s(k)
                If c = "'"c Then inStringa = Not inStringa
                If inStringa Then Continue For
                If c = "("c Then livello += 1
                If c = ")"c Then livello -= 1
                If c = ","c AndAlso livello = 0 Then
                    r.Add(s.Substring(inizio, k - inizio))
                    inizio = k + 1
                End If
            Next
            r.Add(s.Substring(inizio))
            Return r
        End Function

        ' A value as Jet would store it in the column it goes to.
        Friend Function Valore(ByVal p As OleDbParameter, ByVal colonna As String, ByVal conn As OleDbConnection) As Object
            Dim v As Object = p.Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is Date Then Return CDate(v).ToString(FormatoData, CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            If TypeOf v Is String Then
                Dim s As String = CStr(v)
                Dim data As Boolean = p.OleDbType = OleDbType.Date OrElse p.OleDbType = OleDbType.DBDate OrElse (colonna IsNot Nothing AndAlso conn.EData(colonna))
                Dim numero As Boolean = colonna IsNot Nothing AndAlso conn.ENumero(colonna)
                Dim d As Date
                If data AndAlso Date.TryParse(s, Cultura, DateTimeStyles.AllowWhiteSpaces, d) Then Return d.ToString(FormatoData, CultureInfo.InvariantCulture)
                If numero Then
                    If s.Trim() = "" Then Return DBNull.Value
                    Dim n As Double
                    If Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, Cultura, n) Then Return n
                End If
                Return s
            End If
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
            Return v
        End Function

        ' A stored value as Jet gives it back: dates as Date, whole numbers as Integer.
        Friend Function Letto(ByVal r As SqliteDataReader, ByVal i As Integer, ByVal data As Boolean) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            Dim v As Object
            Try
                v = r.GetValue(i)
            Catch ex As FormatException
                Return r.GetString(i)
            End Try
            If data AndAlso TypeOf v Is String Then
                Dim d As Date
                If Date.TryParseExact(CStr(v), FormatoData, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
                If Date.TryParse(CStr(v), Cultura, DateTimeStyles.None, d) Then Return d
            End If
            If TypeOf v Is Long AndAlso CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue Then Return CInt(v)
            Return v
        End Function
    End Module

End Namespace
