' Declares one part of a partial Windows Forms class: a constructor that builds the form through
' InitializeComponent, a Dispose override that releases the designer component container before
' the base form, and fields for the controls and for state used by the class's other parts. Most
' of the state arrays are declared with upper bound 1, giving two slots at indices 0 and 1, while
' compare_obj has upper bound 20 and so holds 21 slots. The fields declared with Dim are Private,
' so only code in other parts of this same class can read them. Nothing here assigns them, so they
' start at their default values.
Option Strict Off
Option Explicit On
#Region "Imports"
Imports Xceed.Editors
Imports Xceed.Grid
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class admcompare
    Inherits System.Windows.Forms.Form
    '**************************************************************************************
    '  admcompare.frm -
    '
    '  purpose:    allows comparison of heterogeneous and homogeneous objects between
    '              tables on different servers or between tables on the same server.
    '**************************************************************************************

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Until InitializeComponent runs, every control field below holds Nothing, so no code in the
    ''' form should touch a control before this constructor finishes.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Owned components are released only when Disposing is True, meaning an explicit Dispose
        ' call. On the finalizer path other managed objects may already have been collected, so
        ' they are left alone.
        If Disposing Then
            ' components can be Nothing if it was never assigned, and this check keeps Dispose
            ' from throwing a NullReferenceException in that case.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call comes last, so the form's handle and child controls are torn down only
        ' after the components the form owns have been disposed.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' WithEvents is what lets Handles clauses in other parts of the class attach to these
    ''' controls. Assigning a new object to such a field moves those handlers to the new object.
    ''' </summary>
    Public WithEvents _comsel_1 As System.Windows.Forms.Button
    Public WithEvents _comsel_0 As System.Windows.Forms.Button
    Public WithEvents txtfilter As System.Windows.Forms.TextBox
    Public WithEvents _txtschema_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtschema_0 As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents frmschema As System.Windows.Forms.Panel
    Public WithEvents txtdbs0 As System.Windows.Forms.TextBox
    Public WithEvents cmbdbs As System.Windows.Forms.ComboBox
    Public WithEvents _optcomp_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optcomp_1 As System.Windows.Forms.RadioButton
    Public WithEvents _txtobj_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtobj_1 As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents frmtab As System.Windows.Forms.GroupBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
    Public WithEvents comcomp As System.Windows.Forms.Button
    Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents comclose As System.Windows.Forms.Button
    Public WithEvents frame1 As System.Windows.Forms.Panel
    Public WithEvents lstobjparm As System.Windows.Forms.CheckedListBox
    Public WithEvents lstcomp As System.Windows.Forms.CheckedListBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblparm As System.Windows.Forms.Label
    Public WithEvents FramePlus2 As System.Windows.Forms.GroupBox
    Public WithEvents txtfname As System.Windows.Forms.TextBox
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mendiff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents fprpt As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mensave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menopen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkschema As System.Windows.Forms.CheckBox
    Friend WithEvents menbatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbresync As System.Windows.Forms.TabPage
    Friend WithEvents gb As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The Xceed grid parts are declared in numbered pairs from 1 to 4, each pair being one DataRow
    ''' template and one ColumnManagerRow.
    ''' </summary>
    Friend WithEvents xglegend As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate4 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow4 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate3 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow3 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate2 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents btnviewresync As System.Windows.Forms.Button
    Friend WithEvents btnselresync As System.Windows.Forms.Button
    Friend WithEvents txtresync As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents optresync3 As System.Windows.Forms.RadioButton
    Friend WithEvents optresync2 As System.Windows.Forms.RadioButton
    Friend WithEvents optresync1 As System.Windows.Forms.RadioButton
    Friend WithEvents gp2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkresyncD As System.Windows.Forms.CheckBox
    Friend WithEvents chkresyncC As System.Windows.Forms.CheckBox
    Friend WithEvents btnnone As System.Windows.Forms.Button
    Friend WithEvents btnall As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbresync As System.Windows.Forms.ComboBox
    Friend WithEvents lblchg As System.Windows.Forms.Label
    Friend WithEvents btnpause As System.Windows.Forms.Button
    Friend WithEvents btngoto As System.Windows.Forms.Button
    Friend WithEvents btngotoR As System.Windows.Forms.Button
#End Region

    '***************************************************************************************
    '
    '   CLASS VARIABLES
    '
    '***************************************************************************************

    ' VARIABLES FOR BOTH HETERO AND HOMO OBJECT COMPARES *****************************
    Dim objname As String
    Dim disp_objname As String
    Dim objname_plural As String
    ' OBJECT adm CLASS INSTANCES - ONE PER DATABASE
    Dim adm(1) As admobj
    ''' <summary>
    ''' A VB array bound is the upper index, not the count, so adm, db, dbg and action_number each
    ''' hold two elements. For example, adm(1) has slots adm(0) and adm(1).
    ''' </summary>
    Dim db(1) As AQTDatabase ' DATABASE CLASS INSTANCES
    Dim dbg(1) As AQTDBGroup  ' DATABASE CLASS COLLECTION TYPE
    Dim action_number(1) As Short 'USED FOR SETTING MENU SELECTION


    ''' <summary>
    ''' The same two-slot layout applies to these four name arrays. Each element starts as Nothing,
    ''' not as an empty string.
    ''' </summary>
    Dim creator(1) As String
    Dim Tname(1) As String
    Dim creator_id(1) As String
    Dim tname_id(1) As String
    ''' <summary>
    ''' Class-level Booleans start as False, so schemamode, has_schema and the flags below read as
    ''' off until other code sets them.
    ''' </summary>
    Dim schemamode As Boolean
    Dim dbname As String
    Dim has_schema As Boolean
    Dim old_dbg As AQTDBGroup
    ''' <summary>
    ''' setting_up and doing_compare are plain fields with no locking, so they can only flag state
    ''' for code running on the form's own thread.
    ''' </summary>
    Dim setting_up As Boolean
    Dim doing_compare As Boolean
    Dim report_file As String
    ' GRID COMPARE VARIABLES
    Dim gridselResults As GridSelection
    Dim gridselDetail As GridSelection
    Dim gridselSub As GridSelection
    Dim gridLoading As Boolean
    Dim xgresultsLoading As Boolean

    ' HOMOGENOUS COMPARISON SPECIFIC VARIABLES  *********************************************************
    Dim objcomp As aqtobjcomp
    ''' <summary>
    ''' A Microsoft.VisualBasic.Collection is indexed from 1, not 0, so its first item is
    ''' compare_objects_list(1), unlike the zero-based arrays around it.
    ''' </summary>
    Dim compare_objects_list As Microsoft.VisualBasic.Collection

    ' heterogenous compare
    Dim compare_obj(20) As admobj

    ''' <summary>
    ''' These two fields are Private, the same access that Dim gives the fields above. Both start as
    ''' Nothing, so code that reads them has to allow for no grid having been chosen yet.
    ''' </summary>
    Private selected_grid As Xceed.Grid.GridControl
    Private selected_gridsel As GridSelection

End Class
