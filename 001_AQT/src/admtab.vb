' Declares the designer-built parts of a Windows Forms window: buttons, panels, common dialogs,
' two Xceed grids and a Syncfusion edit control, plus the state fields the rest of the class works
' with. The constructor creates every control before it calls Form_Initialize_Renamed, so that
' routine runs against controls that already exist. Dispose frees the designer's component
' container and then hands off to the base form. With Option Strict Off, the class accepts late
' binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms.Edit.Enums
Imports Syncfusion.Windows.Forms.Tools
Imports System.Resources
Imports System.ComponentModel
Imports Xceed.Grid
Imports Xceed.Grid.Core
Imports System.Data.Odbc
Imports Xceed.Editors


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class admtab

    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponents() call
        Form_Initialize_Renamed()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are freed only on an explicit Dispose call, where Disposing is True;
        ' during finalization only the base cleanup runs.
        If Disposing Then
            ' components can be Nothing, so the check avoids calling Dispose on a null reference.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods of this class handle the buttons' events through Handles clauses;
    ''' the dialogs and ToolTip1 lack it, so their events must be wired with AddHandler.
    ''' </summary>
    Public WithEvents comrun As System.Windows.Forms.Button
    Public WithEvents comexit As System.Windows.Forms.Button
    Public WithEvents comprev As System.Windows.Forms.Button
    Public WithEvents comref As System.Windows.Forms.Button
    Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents comdelcol As System.Windows.Forms.Button
    Public WithEvents frame1 As System.Windows.Forms.Panel
    Public dlgOpen As System.Windows.Forms.OpenFileDialog
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents xglist6 As Xceed.Grid.GridControl
    Friend WithEvents drt14 As Xceed.Grid.DataRow
    Friend WithEvents cmr16 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents pnl_Trig As System.Windows.Forms.Panel
    Friend WithEvents ec2 As Syncfusion.Windows.Forms.Edit.EditControl
    Friend WithEvents xgauth As Xceed.Grid.GridControl
    Friend WithEvents drt15 As Xceed.Grid.DataRow
    Friend WithEvents cmr17 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents frmedit As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer8 As System.Windows.Forms.SplitContainer
    Friend WithEvents InsertionRow1 As Xceed.Grid.InsertionRow
#End Region
    Dim db As AQTDatabase
    Dim dbg As AQTDBGroup
    Dim Mode As String
    Dim adm As admobj
    Dim extended_combo_count As Short
    Dim titlepos As Integer
    Dim maxtxtwidth As Integer
    Dim objtype As String
    Public settingup As Boolean
    Dim comm_col As Short
    Dim null_col As Short
    Dim len_col As Short
    Dim type_col As Short
    Dim scale_col As Short
    Dim name_col As Short
    Dim default_col As Short
    ''' <summary>
    ''' A VB array bound of 2 gives three elements, with indexes 0 to 2.
    ''' </summary>
    Dim colobj(2) As admobj
    Dim ed_selected As Short
    Dim modeindex As Short
    Dim name_textbox As TextBox
    Dim somethingchanged As Boolean
    Dim got_auth_data As Boolean
    Dim ADM_TAB As String
    Dim getting_data As Boolean
    Dim copy_from_db As AQTDatabase
    Dim copy_from_diff_entry As Boolean
    Dim copy_adm As admobj
    Dim init_schema As String
    Dim loading_cols As Boolean
    Dim frame1_visible As Boolean
    ''' <summary>
    ''' Declared without bounds, tabvisible is Nothing until it is sized with ReDim or assigned.
    ''' </summary>
    Dim tabvisible() As Boolean
    ''' <summary>
    ''' Both variables in this declaration take the Boolean type.
    ''' </summary>
    Dim loading_data, loading_relobj_list As Boolean
    Dim PartitionList_ComboBox As WinComboBox
    Private gridLoading As Boolean
    ''' <summary>
    ''' values is Nothing until a Dictionary is assigned to it, so any lookup before then fails.
    ''' </summary>
    Dim values As Dictionary(Of String, Object)
    Private rowinsert As Boolean
    Private insertionEdit As Boolean
    Dim NewDatarow As Xceed.Grid.DataRow


End Class
