' Holds the state of the Completa_Bollettini form: counters and mode flags, two OleDb connections
' to the same Jet database file, and an integer array sized from contaservizi(). Dispose releases
' the designer components, then the base form.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Diagnostics
Partial Public Class Completa_Bollettini
    Inherits System.Windows.Forms.Form

    Dim chiusura As Int32 = 0
    Dim TESSERA As Integer = 1
    Dim COMBOMODIFICA As Integer = 0
    ''' <summary>
    ''' The database path is read from Principale.TextBox5 when the form instance is created, so
    ''' later edits to that box do not affect an existing form.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    Dim objConnectionSpecial As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' The upper bound contaservizi() + 1 is evaluated once, at construction; if it returns 3, the
    ''' array has indices 0 to 4.
    ''' </summary>
    Dim IDservizi(contaservizi() + 1) As Integer
    Dim modalità As String = ""
    Dim Modifiche As Integer = 0

    'Richiesto da Progettazione Windows Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
