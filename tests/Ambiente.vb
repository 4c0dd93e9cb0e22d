Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite

' What the tests share: a new empty database beside the program, the main window pointed at it,
' message boxes closed as they show, and a way to press a button or call a form's method.
Friend Module Ambiente
    Public ReadOnly Messaggi As New List(Of String)
    ' Yes/No questions are closed unanswered (a No for the code) unless a test sets this.
    Public RispondiSi As Boolean
    Friend WithEvents Chiusore As Timer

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
        ' Forms made but never shown (GestBollettini on every exit) keep a connection to the old file.
        For Each campo In GetType(Global.Principale.My.MyProject.MyForms).GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            Dim modulo = TryCast(campo.GetValue(Forms), Form)
            If modulo IsNot Nothing AndAlso Not TypeOf modulo Is Global.Principale.Principale Then
                modulo.Dispose()
                campo.SetValue(Forms, Nothing)
            End If
        Next
        Dim percorso As String = Path.Combine(Application.StartupPath, "Database.mdb")
        If File.Exists(percorso) Then File.Delete(percorso)
        If File.Exists(percorso & "-journal") Then File.Delete(percorso & "-journal")
        SqliteConnection.CreateFile(percorso)
        Using c As New SqliteConnection("Data Source=" & percorso & ";Version=3")
            c.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database.sql")), c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Global.Principale.My.MyProject.Forms.Principale.TextBox5.Text = percorso
        Messaggi.Clear()
        RispondiSi = False
        If Chiusore Is Nothing Then
            Chiusore = New Timer() With {.Interval = 100}
            Chiusore.Start()
        End If
        Return percorso
    End Function

    Private Sub Chiusore_Tick(sender As Object, e As EventArgs) Handles Chiusore.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messaggi.Add(TestoDi(f))
                Dim si As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.DialogResult = DialogResult.Yes OrElse b.Text = "Yes" OrElse b.Text = "Sì")
                If RispondiSi AndAlso si IsNot Nothing Then si.PerformClick() Else f.Close()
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

    Public Const Campi As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ' The text of a message box: its caption and message.
    Public Function TestoDi(ByVal f As Form) As String
        Return String.Join(" ", f.GetType().GetFields(Campi).Where(Function(c) c.FieldType Is GetType(String)).Select(Function(c) CStr(c.GetValue(f))))
    End Function

    ' A new start of the program on the database it already has.
    Public Function Riavvia() As Global.Principale.Principale
        Chiudi()
        Messaggi.Clear()
        Dim p As Global.Principale.Principale = Forms.Principale
        p.Show()
        For k As Integer = 1 To 5
            Application.DoEvents()
        Next
        Return p
    End Function

    ' Runs the action answering Yes to the message boxes whose text holds one of the words, as a
    ' user would; the others are closed and noted as the shared closer does, which waits meanwhile.
    Public Sub ConSi(ByVal azione As Action, ParamArray parole() As String)
        Chiusore.Stop()
        Dim t As New Timer() With {.Interval = 20}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                       Dim testo As String = TestoDi(f)
                                       Messaggi.Add(testo)
                                       If parole.Any(Function(w) testo.Contains(w)) Then
                                           f.GetType().GetMethod("YesClick", Campi).Invoke(f, {f, EventArgs.Empty})
                                       Else
                                           f.Close()
                                       End If
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            t.Stop()
            Chiusore.Start()
        End Try
    End Sub

    ' Runs the action answering its first input box, file dialog or folder dialog with the text, as
    ' a user types it.
    Public Sub Scrivi(ByVal testo As String, ByVal azione As Action)
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "DialogForm" Then
                                       Dim dialogo As Object = f.GetType().GetField("owner", Campi).GetValue(f)
                                       t.Stop()
                                       If TypeOf dialogo Is FolderBrowserDialog Then
                                           CType(dialogo, FolderBrowserDialog).SelectedPath = testo
                                           CType(GetType(FolderBrowserDialog).GetField("okButton", Campi).GetValue(dialogo), Button).PerformClick()
                                       Else
                                           CType(GetType(FileDialog).GetField("fileNameComboBox", Campi).GetValue(dialogo), ComboBox).Text = testo
                                           CType(GetType(FileDialog).GetField("openSaveButton", Campi).GetValue(dialogo), Button).PerformClick()
                                       End If
                                   ElseIf f.Modal AndAlso f.AcceptButton IsNot Nothing AndAlso f.Controls.OfType(Of TextBox).Count = 1 Then
                                       t.Stop()
                                       f.Controls.OfType(Of TextBox).First().Text = testo
                                       f.AcceptButton.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            t.Stop()
        End Try
    End Sub

    ' Runs the action, which starts the worker, and waits for its end. The worker's own message
    ' boxes are answered on their thread, Yes when their text holds one of the words, closed
    ' otherwise; meanwhile this thread paints nothing, as two threads painting at once can crash
    ' Mono's drawing library.
    Public Sub Attendi(ByVal lavoro As ComponentModel.BackgroundWorker, ByVal azione As Action, ParamArray parole() As String)
        Dim fatto As Boolean
        Dim fine As ComponentModel.DoWorkEventHandler = Sub(s, e) fatto = True
        Dim visti As New HashSet(Of Form)
        Dim limite As Date = Now.AddSeconds(30)
        AddHandler lavoro.DoWork, fine
        Try
            azione()
            While lavoro.IsBusy AndAlso Not fatto AndAlso Now < limite
                Threading.Thread.Sleep(20)
                Dim aperte As List(Of Form)
                Try
                    aperte = Application.OpenForms.Cast(Of Form).ToList()
                Catch ex As InvalidOperationException
                    Continue While
                End Try
                For Each f As Form In aperte
                    If f.GetType().Name = "MessageBoxForm" AndAlso f.IsHandleCreated AndAlso f.Visible AndAlso visti.Add(f) Then
                        Dim testo As String = TestoDi(f)
                        Messaggi.Add(testo)
                        Dim box As Form = f
                        If parole.Any(Function(w) testo.Contains(w)) Then
                            box.BeginInvoke(New MethodInvoker(Sub() box.GetType().GetMethod("YesClick", Campi).Invoke(box, {box, EventArgs.Empty})))
                        Else
                            box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
                        End If
                    End If
                Next
            End While
        Finally
            RemoveHandler lavoro.DoWork, fine
        End Try
        While lavoro.IsBusy AndAlso Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Application.DoEvents()
    End Sub

    Public Function Sql(ByVal query As String) As Object
        Using c As New SqliteConnection("Data Source=" & Global.Principale.My.MyProject.Forms.Principale.TextBox5.Text.Replace("\", "/") & ";Version=3")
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

    ' Presses a preview button; the preview is closed once it has drawn its pages.
    Public Sub Anteprima(ByVal pulsante As Button)
        Dim t As New Timer With {.Interval = 1500}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf f Is PrintPreviewDialog Then f.Close()
                               Next
                           End Sub
        t.Start()
        Premi(pulsante)
        t.Stop()
    End Sub

    ' The PDFs the CUPS PDF printer has written so far.
    Private Function Pdf() As Integer
        Dim cartella = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        If Not Directory.Exists(cartella) Then Return 0
        Return Directory.GetFiles(cartella, "*.pdf").Length
    End Function

    ' Prints the document and returns how many PDFs the printer wrote, waiting up to 20 seconds.
    Public Function PdfStampati(ByVal documento As Printing.PrintDocument) As Integer
        Dim prima = Pdf()
        documento.Print()
        Dim limite = Now.AddSeconds(20)
        While Pdf() = prima And Now < limite
            Threading.Thread.Sleep(200)
        End While
        Return Pdf() - prima
    End Function
End Module
