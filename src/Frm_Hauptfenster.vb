' Partial designer half of the main window form: the constructor builds the controls through
' InitializeComponent, and Dispose frees the designer's component container before handing off to
' the base Form. It also declares event-wired menu, picture, text, timer and checkbox controls,
' public state fields shared with the rest of the class, a report control created with each form
' instance, and a Win32 PostMessage import.
Imports System.Threading
Imports System.Data.SqlClient
Imports IDEALSoftware.VpeEnhanced
Imports System.Data.Common
Imports System.CodeDom.Compiler
Imports Bytescout.BarCode
Imports System.Management
Imports Microsoft.Win32
Imports System.IO.Compression
Imports System.Web.Script.Serialization
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Hauptfenster
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs if disposing the container
        ' throws.
        Try
            ' The container is only disposed on an explicit Dispose call (disposing True) and only
            ' if the designer created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents NachHintenVerschiebenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KompletteHistoryLöschenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PictureBox_Papierkorb As PictureBox
    Friend WithEvents ContextMenuStrip_Buchungszeile As ContextMenuStrip
    Friend WithEvents ZeileLöschenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RabattFürDiesePositionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PositionBearbeitenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TextBox_GastSuche As TextBox
    Friend WithEvents PictureBox_Preise As PictureBox
    Friend WithEvents Timer_Kundenanzeige As System.Windows.Forms.Timer
    Friend WithEvents CheckBox_KeinBelegUnter30 As CheckBox

    ''' <summary>
    ''' Starts at -1, below any valid zero-based index.
    ''' </summary>
    Public AktuellerIndex As Integer = -1
    Public ZeigeHistory As Boolean = False
    ''' <summary>
    ''' Field initializers run before the constructor body, so this control exists before
    ''' InitializeComponent runs.
    ''' </summary>
    Dim Report As New VpeControl
    '##########################################################################
    '########## Systemroutinen #############################################
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" ( _
      ByVal hwnd As IntPtr, _
      ByVal wMsg As Integer, _
      ByVal wParam As IntPtr, _
      ByVal lParam As IntPtr _
    ) As Long

    Private Const LVM_SETICONSPACING As Integer = &H1035

    ''' <summary>
    ''' Public and initially False, so code outside this form can read or set it.
    ''' </summary>
    Public IstInRoutine As Boolean = False
End Class
