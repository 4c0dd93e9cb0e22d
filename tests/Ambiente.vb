Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

' What the tests share: a new empty database beside the program, the main window pointed at it,
' message boxes answered as they show, and a way to press a button or call a form's method.
Friend Module Ambiente
    Public ReadOnly Messaggi As New List(Of String)
    Private WithEvents Chiusore As Timer

    Public ReadOnly Property Forms As Global.Principale.My.MyProject.MyForms
        Get
            Return Global.Principale.My.MyProject.Forms
        End Get
    End Property

    Public Function NuovoDatabase() As String
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf f Is Global.Principale.Principale Then f.Close()
        Next
        Application.DoEvents()
        Dim percorso As String = Path.Combine(Application.StartupPath, "Database.mdb")
        If File.Exists(percorso) Then File.Delete(percorso)
        SqliteConnection.CreateFile(percorso)
        Using c As New SqliteConnection("Data Source=" & percorso & ";Version=3")
            c.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database.sql")), c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Global.Principale.My.MyProject.Forms.Principale.TextBox5.Text = percorso
        Messaggi.Clear()
        If Chiusore Is Nothing Then
            Chiusore = New Timer() With {.Interval = 100}
            Chiusore.Start()
        End If
        Return percorso
    End Function

    Private Sub Chiusore_Tick(sender As Object, e As EventArgs) Handles Chiusore.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim testi = f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(c) c.FieldType Is GetType(String)).Select(Function(c) CStr(c.GetValue(f)))
                Messaggi.Add(String.Join(" ", testi))
                f.Close()
            End If
        Next
    End Sub

    ' Starts the program as a new user meets it: a new database, the main window, the trial, and
    ' the administrator account that the first start asks for. The menus are then enabled.
    Public Sub Avvia(Optional ByVal utente As String = "admin", Optional ByVal password As String = "admin")
        Chiudi()
        NuovoDatabase()
        Forms.Principale.Show()
        Application.DoEvents()
        Dim ins As InsUtente = Forms.InsUtente
        ins.TextBox1.Text = utente
        ins.TextBox3.Text = password
        ins.TextBox4.Text = password
        Premi(ins.Button1)
    End Sub

    ' Closes the main window, so that the next start runs its Load again.
    Public Sub Chiudi()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf f Is Global.Principale.Principale Then f.Close()
        Next
        If Forms.Principale.Visible Then Forms.Principale.Close()
        Forms.Principale = Nothing
    End Sub

    Public Function Sql(ByVal query As String) As Object
        Using c As New SqliteConnection("Data Source=" & Global.Principale.My.MyProject.Forms.Principale.TextBox5.Text & ";Version=3")
            c.Open()
            Using cmd As New SqliteCommand(query, c)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    Public Sub Chiama(ByVal oggetto As Object, ByVal metodo As String, ParamArray argomenti() As Object)
        oggetto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(oggetto, argomenti)
    End Sub

    Public Sub Premi(ByVal pulsante As Button)
        pulsante.PerformClick()
        Application.DoEvents()
    End Sub
End Module
