' Holds the form's OleDb connection, filter text fragments and integer counters as instance
' fields, and releases designer components on dispose.
Imports System.Data.OleDb

Partial Public Class AnagraficaClienti
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Forms.Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim FiltroAttivo As String = " 1 and "
    Dim FiltroNAttivo As String = " 1 "
    ''' <summary>
    ''' Joined once at construction, giving " 1 and  1 ". Later changes to either part do not update
    ''' it.
    ''' </summary>
    Dim FiltroAttivoTOT As String = FiltroAttivo & FiltroNAttivo
    Dim NumPagParziale As Integer = 1
    Dim PaginaPari As Integer = 0
    Dim riga As Integer = 0
    Dim RigaI As Integer = 0
    Dim STARTC As Integer = 0
    Dim ENDC As Integer = 0
    Dim RIGHEfatte As Integer = 0
    Dim numBollDaPagLB As Integer = 0
    Dim IDBollDaPagLB As Integer = 0
    Dim IDCliLB As Integer = 0
    Dim Foglio As String = ""
    Dim PaginaCorrente4 As Integer = 0
    Dim AperturaOK As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' This guard skips disposal when no designer components exist.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
