' Declares part of a Windows Forms window class: the controls it holds, data-binding fields for a
' data set, two state fields and two native Windows calls. The controls are WithEvents fields, so
' event handlers attach to them through Handles clauses. GetVolumeInformation reads a drive
' volume's serial number, and InternetGetConnectedState reports whether the machine has an
' internet connection. Both calls are Shared and use no form state, so any member of the class can
' call them.
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Principale
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches its
    ''' Handles-bound handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Label26 As Windows.Forms.Label
    Friend WithEvents TextBoxCircuitoFatture As Windows.Forms.TextBox
    Friend WithEvents Label22 As Windows.Forms.Label
    Friend WithEvents TextBoxPassFatture As Windows.Forms.TextBox
    Friend WithEvents Label23 As Windows.Forms.Label
    Friend WithEvents TextBoxUserFatture As Windows.Forms.TextBox
    Friend WithEvents Label24 As Windows.Forms.Label
    Friend WithEvents TextBoxDataBaseFatture As Windows.Forms.TextBox
    Friend WithEvents Label25 As Windows.Forms.Label
    Friend WithEvents TextBoxDominioFatture As Windows.Forms.TextBox
    Friend WithEvents Label21 As Windows.Forms.Label
    Friend WithEvents TextBoxFOL As Windows.Forms.TextBox
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents OrdinazioneINS As Windows.Forms.TextBox
    Friend WithEvents Label31 As Windows.Forms.Label
    Friend WithEvents SERIALC As Windows.Forms.TextBox
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents TextCompleanni As Windows.Forms.TextBox
    Friend WithEvents Label37 As Windows.Forms.Label
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents Label32 As Windows.Forms.Label
    Friend WithEvents Label33 As Windows.Forms.Label
    Friend WithEvents TabControl1 As Windows.Forms.TabControl
    Friend WithEvents Panel8 As Windows.Forms.Panel
    Friend WithEvents Button2 As Windows.Forms.Button
    Friend WithEvents CheckBox3 As Windows.Forms.CheckBox
    Friend WithEvents Label80 As Label
    Friend WithEvents TextBoxSMS As TextBox
    Friend WithEvents Label81 As Label
    Friend WithEvents TextSchedaCli As TextBox
    Friend WithEvents Label82 As Label
    Friend WithEvents TextBoxDEMO As TextBox
    Friend WithEvents Label83 As Label
    Friend WithEvents TextBoxEtAd As TextBox
    Friend WithEvents Label84 As Label
    Friend WithEvents Label85 As Label
    Friend WithEvents Label86 As Label
    Friend WithEvents SianWebToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SianPlusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator39 As ToolStripSeparator
    Friend WithEvents GestEcoschemiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button3 As Button
    Friend WithEvents SianDUToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' In WinForms binding, the DataView filters or sorts a DataSet table, and the CurrencyManager
    ''' tracks which row the bound controls currently show.
    ''' </summary>
    Dim objDataSet As DataSet
    Dim objDataView As DataView
    Dim objCurrencyManager As CurrencyManager
    Private StatoInternet As Integer
    Private Connessione As Boolean

#Region "DB Master"
#End Region

    ''' <summary>
    ''' Returns True on success. The serial number comes back through the ByRef
    ''' lpVolumeSerialNumber. The root path names a volume, such as a drive root with a trailing
    ''' backslash.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetVolumeInformation")>
    Friend Shared Function GetVolumeInformation(ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Returns True when a connection exists. Description receives the connection-type flags, and
    ''' ReservedValue must be zero.
    ''' </summary>
    <DllImport("wininet.dll", EntryPoint:="InternetGetConnectedState")>
    Private Shared Function InternetGetConnectedState(ByRef Description As Integer, ByVal ReservedValue As Integer) As Boolean
    End Function
End Class
