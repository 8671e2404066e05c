' Partial Windows Forms class that declares a form's controls and the private state its other
' members work with. The constructor first builds the designer controls through
' InitializeComponent and then calls Form_Initialize_Renamed, so the controls already exist when
' that call runs. Dispose frees the designer's component container before handing off to the base
' form. Option Strict Off allows late binding and implicit narrowing conversions anywhere in this
' class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports aqtdbinterface

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class admsing
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Form_Initialize_Renamed()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when the call comes from finalization, so the managed components
		' container is released only on an explicit dispose; the base form is disposed in both
		' cases.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 is the only control field here without WithEvents, so no Handles clause can bind to
	''' its events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets event handlers attach with Handles clauses; the Public fields can also be
	''' reached from outside the form.
	''' </summary>
	Public WithEvents chkdrop As System.Windows.Forms.CheckBox
	Public WithEvents comabort As System.Windows.Forms.Button
	Public WithEvents comref As System.Windows.Forms.Button
	Public WithEvents comprev As System.Windows.Forms.Button
	Public WithEvents comexit As System.Windows.Forms.Button
	Public WithEvents comrun As System.Windows.Forms.Button
	Public WithEvents comdelcol As System.Windows.Forms.Button
	Public WithEvents frame1 As System.Windows.Forms.Panel
	Public WithEvents txtdesc As System.Windows.Forms.TextBox
	Public WithEvents com As System.Windows.Forms.Button
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents comindadd As System.Windows.Forms.Button
	Public WithEvents lblindfk As System.Windows.Forms.Label
	Public WithEvents lblindcol As System.Windows.Forms.Label
	Friend WithEvents statm As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ec As Syncfusion.Windows.Forms.Edit.EditControl
	Friend WithEvents sctext As System.Windows.Forms.SplitContainer
	Friend WithEvents tsed As System.Windows.Forms.ToolStrip
	Friend WithEvents cmed As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmtb As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mencusttb As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents conged As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mengcopy As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents pnlgrid As System.Windows.Forms.Panel
	Friend WithEvents statline As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents mensaveparm As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menopenparm As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
#End Region 
	
	''' <summary>
	''' The AQTDatabase and AQTDBGroup types come from the imported aqtdbinterface namespace.
	''' </summary>
	Dim db As AQTDatabase
	Dim dbg As AQTDBGroup
	Dim Mode As String
	
	Dim action_type As String
	Dim mode_readonly As Boolean
	Dim maxtxtwidth As Integer
	Dim objtype As String
	Dim comcount As Short
	Public settingup As Boolean
	Dim indexmode As Boolean
	Dim formpict As Panel
	Dim indexdisplay As Boolean
	''' <summary>
	''' In Visual Basic .NET the As clause applies to every name in the list, so both of these are
	''' Boolean.
	''' </summary>
	Dim constraint_display, trigger_display As Boolean
	Dim view_display As Boolean
	
	Dim parentname As String
	Dim fk_tabname As String
	''' <summary>
	''' link_mode, inited and hased are all Boolean under the same shared As clause.
	''' </summary>
	Dim link_mode, inited, hased As Boolean
	Dim modeindex As Short
	Dim slotno As Short
	Dim name_textbox As TextBox
	Dim simple_window As Boolean
	Dim somethingchanged As Boolean
	Dim fkname As String
	Dim help_id As Integer
	
	''' <summary>
	''' Despite their names, before_rowno and before_colno hold grid row and column objects rather
	''' than numbers; before_val keeps a string beside them.
	''' </summary>
	Dim before_rowno As Xceed.Grid.DataRow
	Dim before_colno As Xceed.Grid.Column
	Dim before_val As String
	
	Dim tabind As Short
	Dim frame1_visible As Boolean
	''' <summary>
	''' An upper bound of 4 gives five elements, indexed 0 through 4.
	''' </summary>
	Dim section_xref(4) As Short
	Dim save_filename As String
	Dim linenumbers As Boolean
	Dim toollist As String
	Dim default_toollist As String
	Dim toolbar_id As String
	Dim showcaption As Short
	Dim sggrid_with_focus As Short
	Dim action_no As Short
	''' <summary>
	''' An upper bound of 10 gives eleven string slots, so any index into save_entries must stay
	''' between 0 and 10.
	''' </summary>
	Dim save_entries(10) As String
	Dim save_write_pointer As Short
	Dim save_read_pointer As Short
	Dim adm As admobj
	Dim has_ss As Boolean
	Dim showupdown As Boolean
	Dim statmsgheight As Short
	Dim xg_loading As Boolean
	Dim xg0_visible As Boolean
	
End Class
