' Holds the state and designer-built controls of a Windows Forms window: a database object, change
' flags, four separate cross-reference objects, and the menus, tab pages, text boxes and buttons.
' InitializeComponent creates the controls and Dispose releases their container.
Imports Xceed.Grid
Imports Xceed.Grid.Collections

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class admconfig
	Inherits System.Windows.Forms.Form
	Public db As AQTDatabase
	Dim dbg As AQTDBGroup
	''' <summary>
	''' Public, so code outside the form can read or set it; like every Boolean field here it starts
	''' False.
	''' </summary>
	Public somethingchanged As Boolean
	Private filechanged As Boolean
	Dim actionid As Short
	Dim objtype As String
	Dim numparms As Short
	''' <summary>
	''' Starts as Nothing until some code assigns a grid to it.
	''' </summary>
	Dim currentgrid As Xceed.Grid.GridControl

	''' <summary>
	''' Each of the four cross-reference fields gets its own new instance, because field
	''' initializers run after MyBase.New and before InitializeComponent in the constructor.
	''' </summary>
	Private xref_type As New aqtxref
	Private xref_datatype As New aqtxref
	Private xref_special As New aqtxref
	Private xref_comp As New aqtxref
	Dim loading_act As Boolean = False

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The controls declared below exist only after InitializeComponent runs, so none of them
		' may be touched before that call.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are disposed only when Disposing is True, that is on an explicit
		' Dispose rather than from the finalizer. The Nothing check covers a form with no
		' component container.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base Form disposal runs in both cases, after the container, so its own cleanup is
		' never skipped.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets methods attach to these controls' events through Handles clauses. ToolTip1
	''' and dlgSave lack it, so their events could only be wired with AddHandler.
	''' </summary>
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents cmbotype As System.Windows.Forms.ComboBox
	Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage4 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage5 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage6 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage7 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage8 As System.Windows.Forms.TabPage
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents _ss_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents txtquery As System.Windows.Forms.TextBox
	Public WithEvents _ss_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents txtsquery As System.Windows.Forms.TextBox
	Public WithEvents _ss_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents txtddl As System.Windows.Forms.TextBox
	Public WithEvents _ss_TabPage3 As System.Windows.Forms.TabPage
	Public WithEvents ss As System.Windows.Forms.TabControl
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents menexit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mensaveas As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menreload As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menf As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mengen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mencopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Friend WithEvents tsl As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents comdel As System.Windows.Forms.Button
	Friend WithEvents comadd As System.Windows.Forms.Button
	Friend WithEvents comdown As System.Windows.Forms.Button
	Friend WithEvents comup As System.Windows.Forms.Button
#End Region

End Class
