' Declares a designer-managed Windows Forms dialog class: its constructor builds the controls,
' Dispose releases them, and the fields hold the controls plus private state for the form's other
' code. Controls declared WithEvents can be wired to handlers through Handles clauses. The text
' boxes, check boxes, buttons, panels, common dialogs and status strip are only referenced here.
Imports VB = Microsoft.VisualBasic
Imports sc = System.ComponentModel
Imports System.Management
Imports System.Data.OleDb
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class dbasign
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' InitializeComponent must run before any control field is read, because every control
		' field stays Nothing until that call creates and assigns it.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose, so managed components are released then
		' and never during finalization.
		If Disposing Then
			' components stays Nothing when the form holds no non-visual components, so this check
			' prevents a NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths, letting Form release its own handle and child
		' controls.
		MyBase.Dispose(Disposing)
	End Sub
#End Region
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' The numeric suffixes 0 to 2 index three radio buttons meant to be read as one option set.
	''' </summary>
	Public WithEvents _optstype_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optstype_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optstype_0 As System.Windows.Forms.RadioButton
	Public WithEvents comcancel As System.Windows.Forms.Button
	Public dlgOpen As System.Windows.Forms.OpenFileDialog
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Public dlgFont As System.Windows.Forms.FontDialog
	Public dlgColor As System.Windows.Forms.ColorDialog
	Public dlgPrint As System.Windows.Forms.PrintDialog
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents comhelp As System.Windows.Forms.Button
	Public WithEvents comexit As System.Windows.Forms.Button
	Public WithEvents comsign As System.Windows.Forms.Button
	Public WithEvents fpok As System.Windows.Forms.Panel
	Public WithEvents txtsys As System.Windows.Forms.TextBox
	Public WithEvents comoptions As System.Windows.Forms.Button
	Public WithEvents txtuid As System.Windows.Forms.TextBox
	Public WithEvents txtpass As System.Windows.Forms.TextBox
	Public WithEvents chkrpass As System.Windows.Forms.CheckBox
	Public WithEvents lbldirect As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents fpsign As System.Windows.Forms.GroupBox
	Public WithEvents comset As System.Windows.Forms.Button
	Public WithEvents txtrecent As System.Windows.Forms.TextBox
	Public WithEvents chkprompt2 As System.Windows.Forms.CheckBox
	Public WithEvents chkshowpw As System.Windows.Forms.CheckBox
	Public WithEvents chkprompt As System.Windows.Forms.CheckBox
	Public WithEvents cmboracleuser As System.Windows.Forms.ComboBox
	Friend WithEvents fpnew As System.Windows.Forms.Panel
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents panconn As System.Windows.Forms.Panel
	Friend WithEvents chksetpwd As System.Windows.Forms.CheckBox
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

	Dim sflags As String 'Contains the sflags with the x & p indicators
	Dim sqldbs As String

	' Do NOT Scroll to top of scroll line the list of connections
	Dim do_not_scroll_on_change As Boolean
	Dim pwd_checked As Short
	Dim have_had_pwd_locked As Boolean

	Dim filetype As String
	''' <summary>
	''' Starts as True, while every other Boolean field here defaults to False.
	''' </summary>
	Dim showing_admin_buttons As Boolean = True
	Dim showing_advanced As Boolean
	Dim fpmore_height As Integer
	''' <summary>
	''' Both arrays are Nothing until assigned, so code must check or size them before indexing.
	''' </summary>
	Dim datasources() As String
	Dim drivernames() As String
	''' <summary>
	''' Short holds at most 32767, the largest count this field can record.
	''' </summary>
	Dim num_datasources As Short
	Dim signedonok As Boolean
	''' <summary>
	''' Class-level Dim is already Private, so lvdbs_so and lvrecent_so have the same access.
	''' </summary>
	Private lvdbs_so As ListViewColumnSorter
	Dim lvrecent_so As ListViewColumnSorter
	Dim SetPwd As Boolean
End Class
