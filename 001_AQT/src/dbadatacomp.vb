' Declares the controls of a Windows Forms dialog along with its per-instance state fields. Option
' Strict Off allows implicit narrowing conversions and late binding throughout this part of the
' class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports aqtdbinterface
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class dbadatacomp
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
    ''' <summary>
    ''' ToolTip1 is not WithEvents, so no Handles clause can name it. Being Public, it can also be
    ''' reached from outside the form.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Each control is declared WithEvents, so any handler in the class can name it in a Handles
    ''' clause. Assigning a new object to the field moves those handlers to that object. Friend
    ''' limits access to the same assembly.
    ''' </summary>
    Friend WithEvents chkgendel As System.Windows.Forms.CheckBox
    Friend WithEvents fpsec As System.Windows.Forms.GroupBox
    Friend WithEvents comsepview_2 As System.Windows.Forms.Button
    Friend WithEvents comsepview_1 As System.Windows.Forms.Button
    Friend WithEvents comsepview_0 As System.Windows.Forms.Button
    Friend WithEvents txtgensep_2 As System.Windows.Forms.TextBox
    Friend WithEvents txtgensep_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtgensep_0 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chksep As System.Windows.Forms.CheckBox
    Friend WithEvents lblresync As System.Windows.Forms.Label
    Friend WithEvents cmbshowscript As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents menv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshowD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshowA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mendet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mendet2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menexcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbexcel As System.Windows.Forms.GroupBox
    Friend WithEvents txtxlsheet As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnxlselfile As System.Windows.Forms.Button
    Friend WithEvents txtxlfile As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkxlwrite As System.Windows.Forms.CheckBox
    Friend WithEvents chkxldiff As System.Windows.Forms.CheckBox
    Friend WithEvents cmbxlformat As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents comxlview As System.Windows.Forms.Button
    Friend WithEvents chkseponly As System.Windows.Forms.CheckBox
#End Region

    ''' <summary>
    ''' Both fields are Public, so code outside the form can assign them. db1 and tname1 stay
    ''' Nothing until something sets them.
    ''' </summary>
    Public db1 As AQTDatabase
    Public tname1 As String

	''' <summary>
	''' Short holds only -32768 to 32767, and the field starts at 0.
	''' </summary>
	Private gen_sql_flag As Short
	
	Dim xgtext As String
    ''' <summary>
    ''' These three Short counters also start at 0 when the form is created.
    ''' </summary>
    Dim old_lobfileseq As Short
    Dim lobfileseq1 As Short
    Dim lobfileseq2 As Short

	''' <summary>
	''' These Boolean flags start as False until code assigns them.
	''' </summary>
	Dim doingclick As Boolean
	Dim setting_up As Boolean
	
	Private gridwithfocus As Integer

    Dim running_compare As Boolean

	''' <summary>
	''' In VB.NET the trailing As clause applies to every name in the list, so all four variables
	''' are GridSelection, not only the last one.
	''' </summary>
	Private gridsel_xgcols0, gridsel_xgcols1, gridsel_xg0, gridsel_xg1 As GridSelection

	''' <summary>
	''' This flag also starts as False.
	''' </summary>
	Dim disable_scroll As Boolean
End Class
