' Declares the controls and per-window state of a form that runs as an MDI child of the dbamdi
' window. The constructor builds the designer controls, attaches the form to dbamdi and makes that
' parent visible, and only then runs the form's own initialization routine, so that routine can
' rely on both the controls and the parent existing. Dispose releases the designer component
' container before the base form cleanup runs. The remaining fields hold state for every part of
' this partial class, including three admobj instances, three grid selections with one slot
' tracking whichever grid has focus, and counters for timed refresh.
Option Strict Off

Imports aqtdbinterface.aqtdb
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class admmon
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' The form becomes a child of the dbamdi instance reached through My.Forms, and reading
		' My.Forms.dbamdi creates that default instance if it does not exist yet.
		Me.MdiParent = My.Forms.dbamdi
		' Showing the parent here makes the MDI container visible before this child finishes its
		' own setup.
		My.Forms.dbamdi.Show()
		' Runs last so it can use the controls created by InitializeComponent and the MdiParent
		' assignment above.
		Form_Initialize_Renamed()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose(True) call, not during
		' finalization.
		If Disposing Then
			' The container stays Nothing when the designer added no components that need it, so
			' it is checked first.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Base cleanup runs in both cases, whichever way disposal was triggered.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtfilter As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents picfilter As System.Windows.Forms.Panel
	Public WithEvents _combutt_2 As System.Windows.Forms.Button
	Public WithEvents _combutt_1 As System.Windows.Forms.Button
	Public WithEvents _combutt_0 As System.Windows.Forms.Button
	Public WithEvents lbldesc As System.Windows.Forms.Label
	Public WithEvents picdetx As System.Windows.Forms.PictureBox
	Public WithEvents lstdet As System.Windows.Forms.ComboBox
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	''' <summary>
	''' A ButtonArray lets buttons be addressed by index and have their events handled by one
	''' handler that receives that index.
	''' </summary>
	Public WithEvents combutt As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	''' <summary>
	''' Menu item arrays work like the button array, so one handler can serve several items and tell
	''' them apart by index.
	''' </summary>
	Public WithEvents mencust As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents menprint As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mennew As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menprint_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menprint_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menprint_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mensellall As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mencopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mendet_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mendett As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menitems_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menitemst As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mened As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents monflags As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menref As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents x1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ts As System.Windows.Forms.ToolStrip
	Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents ec As Syncfusion.Windows.Forms.Edit.EditControl
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents pnlbutt As System.Windows.Forms.Panel
	Friend WithEvents conitems As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents cons1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents conc1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents conr As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents conb As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents Panel4 As System.Windows.Forms.Panel
	Friend WithEvents Panel5 As System.Windows.Forms.Panel
	Friend WithEvents Panel6 As System.Windows.Forms.Panel
	Friend WithEvents concust As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mentbcust As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menauto As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menautos As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch these controls
	''' directly.
	''' </summary>
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents statauto As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents statdb As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents stattime As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents congrid As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents conSelectAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents conCopy As System.Windows.Forms.ToolStripMenuItem
#End Region
	Public db As AQTDatabase
	Public dbg As AQTDBGroup
	Public butt As ToolStripButton
	Dim entryno As Short
	Public action_no As String
	Public sbutt As ToolStripButton
	Public admmon_dbs_changed As Boolean
	Dim xgmon_sorting As Boolean
	Dim setting_up_window As Boolean
	Public dbs_closed As Boolean
	Public button_id As String
	Private toollist As String
	Private default_toollist As String
	Private toolbar_id As String
	Dim showcaption As Short
	'individual objects
	Dim adm As admobj
	Dim admbot As admobj
	Dim admdet As admobj
	''' <summary>
	''' Holds the grid that currently has focus, so one command can act on whichever grid the user
	''' is in.
	''' </summary>
	Dim gridwithfocus As Xceed.Grid.GridControl
	Dim ec_hasfocus As Boolean
	Dim actno_being_displayed As Short
	Dim abortbutton As ToolStripButton 'button on admnewmon when during abort process
	''' <summary>
	''' Starts False explicitly, so the flag reads as not loading before any load has begun.
	''' </summary>
	Dim xgmon_loading As Boolean = False
	Dim refresh_interval As Long
	Dim refresh_interval2 As Long
	Dim refresh_count As Long
	Dim auto_secs As Long
	Dim xgmon_gridsel As GridSelection
	Dim xgdet_gridsel As GridSelection
	Dim xgbot_gridsel As GridSelection
	''' <summary>
	''' Refers to whichever of the three selections above belongs to the focused grid, rather than
	''' holding a separate fourth selection.
	''' </summary>
	Dim gridsel_withfocus As GridSelection
End Class
