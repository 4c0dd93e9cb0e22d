Imports System.Drawing.Image
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Partial Public Class SchedaCliente
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Private chiusura As Integer = 0
    Private TESSERA As Integer = 1
    Private COMBOMODIFICA As Integer = 0
    ''' <summary>
    ''' The path is read from the main window once, at construction. A path changed there later is
    ''' not picked up.
    ''' </summary>
    Dim objConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Forms.Principale.TextBox5.Text & ";Persist Security Info=False")
    ''' <summary>
    ''' Upper bound is contaservizi()+1, so five services give indices 0 to 6. The size is fixed
    ''' when the form is constructed.
    ''' </summary>
    Dim IDservizi(contaservizi() + 1) As Integer

    Dim modalità As String = ""
    Dim Modifiche As Integer = 0

End Class
