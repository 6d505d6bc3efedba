' Declares the designer side of the main form: its disposal override, its control fields, and the
' form-wide state it shares across its other partial parts. That state is kept in public flags for
' alarm, open and calibration status, serial port and USB activity, blinking indicators and
' unsaved changes, plus constants for connection states and the window title. The tcc array is
' declared with upper bound 11, so it holds twelve control slots, indexed 0 through 11. Every
' Boolean field starts as False and every Integer as 0 until other code sets it.
Imports System
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading.Thread
Imports System.IO.Path
Imports System.IO.Ports
Imports System.Math
Imports System.Reflection
Imports System.Management
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Nevron.GraphicsCore
Imports Nevron.Dom
Imports Nevron.Utility
Imports SollaTra.lib
Imports ZENTATOR_Control.lib

''' -----------------------------------------------------------------------------
''' Module	: frmMain
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Form and routines specific to this application.
''' </summary>
''' -----------------------------------------------------------------------------
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, where disposing is True; a
        ' finalizer-driven call skips managed cleanup.
        If disposing Then
            ' The container can be Nothing if the designer added no components, so it is checked
            ' before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form disposal runs in both cases, so window handles are freed even when
        ' disposing is False.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbomtsTrackCursor As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ApplyChannelNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplyChangesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPercent As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mtsColorJAPAN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrXmit As System.Windows.Forms.Timer
    Friend WithEvents lblCLegend As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TJUSBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtCLegend As System.Windows.Forms.TextBox
    Friend WithEvents txtLogLegend As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents btnChartAxes As System.Windows.Forms.Button
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region

    ''' <summary>
    ''' Not assigned in this part; it stays Nothing until set elsewhere.
    ''' </summary>
    Private ExportImage As SollaTra.lib.ExportGraph
#Region "Form level variables"
#Region "Object variables"
    ' Array of ZENTATOR_Control.lib instances
    Public tcc(11) As ZENTATOR_Control.lib.ZENTATOR_Control
    ''' <summary>
    ''' Private and starting at 0; no code in this part reads or changes it.
    ''' </summary>
    Private count As Integer
    ' Status flags used throughout the application
    Public St_Hi_Al As Boolean
    Public St_Lo_Al As Boolean
    Public St_Open As Boolean
    Public St_NoCal As Boolean
    Public FormTitle As String
    ' Variables for Datalog storage
    Private tblData As DataTable
    ''' <summary>
    ''' Public counter starting at 0, kept separate from the private tblData table above it.
    ''' </summary>
    Public LogCount As Integer
    ' The Shadow selections for each ZENTATOR_Control object to be set to the Datalog DataGridView
    Public DPShadow() As Integer
    ' Connect Combo boxes action controller
    Public CBO_Loaded As Boolean
    ' COM Port Connection Status
    Public Connected As Boolean
    Public Connecting As Boolean
    Public PortAvailable As Boolean
    ' End Variables
    Public BlinkConnect As Boolean
    Public BlinkLog As Boolean

    ''' <summary>
    ''' The three connection-state codes are distinct values 0, 1 and 2, independent of the
    ''' Connected and Connecting flags below.
    ''' </summary>
    Public Const COM_LOSTCONNECT As Integer = 0
    Public Const COM_CONNECTING As Integer = 1
    Public Const COM_CONNECTED As Integer = 2

    ''' <summary>
    ''' The two table constants differ by value (1 and 0), so either can serve as a selector.
    ''' </summary>
    Public Const TBL_C As Integer = 1
    Public Const TBL_F As Integer = 0

    ''' <summary>
    ''' The title ends with a space, so appending a string such as FRM_TITLE_NOFILE leaves a gap
    ''' before the bracketed name.
    ''' </summary>
    Public Const FRM_TITLE_TEMP As String = "ZENTATOR Central - Contoso Instruments, Inc. "
    Public Const FRM_TITLE_NOFILE As String = "[Untitled.csv]"

    ''' <summary>
    ''' Starts as False, so a freshly created form reports no unsaved changes.
    ''' </summary>
    Public ChangesMade As Boolean
    Public sbuf As String

    Public SpEventsOk As Boolean
    Public SpThreadOpen As Boolean
    Public USBThreadOpen As Boolean
    Public USBInsertEvent As Boolean
    Public TickCount As Integer
    Public SPHits As Integer
    Public SPDone As Boolean

    Public ParamRequest As String
#End Region
#End Region
End Class
