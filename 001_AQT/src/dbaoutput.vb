' Declares a Windows Forms dialog: its controls, plus public fields such as db, Tname, sql,
' queryname, numcols and querycols that other code can read or set. The constructor builds the
' base form, then calls InitializeComponent to create the controls. Dispose releases the
' components container. With Option Strict Off, implicit narrowing conversions and late binding
' are allowed in this class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class dbaoutput
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' MyBase.New must run first so the underlying Form exists before InitializeComponent adds
        ' controls to it.
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, not from the finalizer, so managed
        ' components are released only then.
        If Disposing Then
            ' components stays Nothing if no container was ever created, and this check avoids a
            ' NullReferenceException in that case.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Form is disposed whether or not Disposing is True, so its own resources are
        ' freed in both paths.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared without WithEvents, unlike most controls here, so Handles clauses cannot bind to
    ''' this field's events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this partial class attach to the control's
    ''' events, and Public lets other code read the control's state.
    ''' </summary>
    Public WithEvents chklobs As System.Windows.Forms.CheckBox
    Public WithEvents txtblob As System.Windows.Forms.TextBox
    Public WithEvents txtlobdir As System.Windows.Forms.TextBox
    Public WithEvents txtlobprefix As System.Windows.Forms.TextBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents frmlobs As System.Windows.Forms.GroupBox
    Public WithEvents chkreplace As System.Windows.Forms.CheckBox
    Public WithEvents chkheader As System.Windows.Forms.CheckBox
    Public WithEvents chkfilemode As System.Windows.Forms.CheckBox
    Public WithEvents comfile As System.Windows.Forms.Button
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public WithEvents chktunicode As System.Windows.Forms.CheckBox
    Public WithEvents chknew As System.Windows.Forms.CheckBox
    Public WithEvents txtxlpwd As System.Windows.Forms.TextBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents cmbxl As System.Windows.Forms.ComboBox
    Public WithEvents chkxlnative As System.Windows.Forms.CheckBox
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents chkhex00 As System.Windows.Forms.CheckBox
    Public WithEvents comgoto As System.Windows.Forms.Button
    Public WithEvents chkprompt As System.Windows.Forms.CheckBox
    Public WithEvents chklobqual As System.Windows.Forms.CheckBox
    Public WithEvents chkxlpwdo As System.Windows.Forms.CheckBox
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents txtmacro As System.Windows.Forms.TextBox
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents chkspace As System.Windows.Forms.CheckBox
    Public WithEvents grpDL As System.Windows.Forms.GroupBox
    Public WithEvents txtDLdesc As System.Windows.Forms.TextBox
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents txtDLprof As System.Windows.Forms.TextBox
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents txtDLprop As System.Windows.Forms.TextBox
    Public WithEvents txtDLkey As System.Windows.Forms.TextBox
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents cmbDLmode As System.Windows.Forms.ComboBox
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents cmbfile As System.Windows.Forms.ComboBox
#End Region

    ''' <summary>
    ''' These public fields start as Nothing or 0 until other code assigns them.
    ''' </summary>
    Public db As AQTDatabase
    Public Tname As String
    Public sql As String
    Public queryname As String
    Public numcols As Integer

    ''' <summary>
    ''' The shown code assigns none of these, so each starts at its default: False for the Booleans,
    ''' 0 for the Short, and Nothing for the String.
    ''' </summary>
    Private changedsomething As Boolean
    Private setting_up As Boolean
    Private doing_nodeclick As Boolean
    Private html_style_item As Short
    Private default_filename As String

    ''' <summary>
    ''' A VB Collection indexes from 1, and this field is Nothing until assigned.
    ''' </summary>
    Public querycols As Collection

    Private setExcelTypeOnLoad As Boolean = False
End Class
