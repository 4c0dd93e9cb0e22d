Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Microsoft.Office.Interop

Partial Public Class GestBollettini
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the database path is read from the
    ''' main form only once, when this form is created. Later edits there are not seen by these
    ''' connections.
    ''' </summary>
    Dim objConnection As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")
    Dim objConnectionT1 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")
    Dim objConnectionT2 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")
    Dim objConnectionGlobal As OleDbConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Principale.TextBox5.Text + ";Persist Security Info=False")

    ''' <summary>
    ''' VB array bounds are upper indices, so each array holds count + 2 elements. The counts are
    ''' read while the form is being constructed.
    ''' </summary>
    Dim AGENTI(NumeroAgenti() + 1) As Integer
    Dim CLIENTE(NumeroClienti() + 1) As Integer
    Dim SERVIZI(NumeroServizi() + 1) As Integer
    Dim NumPagParziale As Integer = 0
    Dim NumPagParzialeINT As Integer = 0
    Dim NumPagineINT As Integer = 0
    Dim RigheParziali As Integer = 0
    Dim IntestatoT As String = ""
    Dim STARTC As Integer = 0
    Dim ENDC As Integer = 0
    Dim RigheAssegnatePerPagina As Integer = 28
    Dim GeneraProgresso As Integer = 0
    Dim GeneraStop As Integer = 0
    Dim Cerca As Integer = 0
    ''' <summary>
    ''' Single quotes are doubled so the prefix can sit inside an SQL string literal. Like the path,
    ''' it is read once at construction.
    ''' </summary>
    Dim Prefisso As String = Principale.PrefBoll.Text.Replace("'", "''")
    Dim ServizioSelezionato As Integer = 0
    Dim TextBolErr As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
