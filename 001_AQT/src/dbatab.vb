' Declares the state of a Windows Forms form: file, font, color and print dialogs, menu items, two
' Xceed chart controls, database and configuration-object references, and a large set of flags,
' counters and strings. The class is Friend, so its Public fields are reachable only from code in
' this assembly.
Imports DAOSP
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.ToolStripMenuItem
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Styles
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.XlsIO
Imports Xceed.Chart
Imports Xceed.Chart.Core
Imports Xceed.Chart.Standard
Imports Xceed.Chart.Utilities
Imports Xceed.Grid
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class dbatab
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public fields of a Friend class are visible only inside this assembly, so any code there can
    ''' read or replace these dialogs directly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public dlgOpen As System.Windows.Forms.OpenFileDialog
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to these items, and assigning a
    ''' different object to the field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents mend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menloadM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencompM As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Both charts have the ChartControl type, so either one can be stored in selected_chart.
    ''' </summary>
    Friend WithEvents xctab As Xceed.Chart.ChartControl
    Friend WithEvents xcdata As Xceed.Chart.ChartControl
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menenv As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region " Declarations "
    ''' <summary>
    ''' A Dim at class level is Private, the same access as the fields declared with Private here.
    ''' </summary>
    Dim gridclicked As String


    Public db As AQTDatabase
    Public db_group As AQTDBGroup

    Dim detail1_id As String
    Dim detail2 As String
    Dim detail3 As String
    Dim detail2_id As String
    Public detail1 As String

    ''' <summary>
    ''' Boolean fields start False and Short fields start 0 until assigned, so every flag and
    ''' counter below begins cleared.
    ''' </summary>
    Dim gotfocus_Renamed As Boolean
    Public switchdb As String
    Public selectednode As TreeNode
    Private selectedobjtype_node As TreeNode
    Public datamaxcol As Short
    Dim current_objtype As String  'This is also the tv_objtype
    Private search_string As String
    Public sbutt As System.Windows.Forms.ToolStripButton
    Public button_id As String
    Dim disp_tabcont As Boolean
    Dim menu2_tabtype As Boolean
    Dim blnDbatab_load As Boolean
    Dim do_not_do_filter As Boolean
    Dim has_tb2_items As Boolean
    Dim show_adm As Boolean
    Dim showpref As Boolean
    Dim flexdata_queryno As Short
    Dim doing_rowcolchange As Boolean
    Dim txtfilter_hasfocus As Boolean
    Dim changing_filter As Boolean
    Dim changing_filterS As Boolean
    Public fav_displayed As Boolean
    Dim fav_rebuild As Boolean
    Dim explorer_displayed As Boolean
    Dim objsearch_displayed As Boolean
    Dim middle_grid_has_schema_name As Boolean
    Dim xgtab_display As Short
    Dim old_xgtab_display As Short
    Public middle_grid_display_type As Short
    Dim query_displayed As Boolean
    Dim loading_grid As Boolean
    ''' <summary>
    ''' These Cell references stay Nothing until assigned, so any code that reads them must allow
    ''' for that.
    ''' </summary>
    Private xgtab_cell As Xceed.Grid.Cell
    Private xgdata_cell As Xceed.Grid.Cell

#End Region

#Region " Globals "

    Private tv_objtype As String
    Private tv_refreshing As Boolean
    Private tv_reloading As Boolean

    Public ObjTree As AQTCfgObjTree
    Public ObjList As AQTCfgObjList
    Public ObjListEntry As AQTCfgObjListEntry
    Private ObjDetail As AQTCfjObjDetail
    Private ObjDetailR As AQTCfjObjDetail
    Private ObjDetailEntry As AQTCfgObjDetailEntry

    Private xgtab_objtype As String
    Private xgdata_objtype As String
    Private menu2_otype As String
    Public Tname As String
    Public creator As String
    Public fullname As String
    Public tname_id As String
    Public creator_id As String
    Public tname_id2 As String
    Private cmbtab_Visible As Boolean

    Dim selected_node As TreeNode

    Private toollist As String  'toollist for dbatab = toollist 
    Private default_toollist As String
    Private toolbar_id As String
    Private showcaption As Short
    Private toollist_admin As String
    Private default_toollist_admin As String
    Private toolbar_id_admin As String
    Private showcaption_admin As Short
    Private dropdown_style_admin As Short
    Private toollist_exp As String
    Private toolbar_id_exp As String


#End Region


#Region " Required for xgrid"
    Dim donotgetdata As Boolean
    Private xgtab_gridsel As GridSelection
    Private xgdata_gridsel As GridSelection


#End Region

#Region " toolstrip "
    Private tsexp_has_items As Boolean
#End Region

    ''' <summary>
    ''' Unlike the menu items, these buttons are not declared WithEvents, so no Handles clause can
    ''' name them and their handlers have to be attached with AddHandler.
    ''' </summary>
    Private abortbutton As ToolStripButton
    Dim pausebutton As ToolStripButton


    ''' <summary>
    ''' Holds a ChartControl reference, so it can point at xctab, xcdata or any other chart of that
    ''' type, and it is Nothing until assigned.
    ''' </summary>
    Dim selected_chart As Xceed.Chart.ChartControl

    Dim xcchart_showing_system_chart As Boolean
    Private Chart_not_found As String

End Class
