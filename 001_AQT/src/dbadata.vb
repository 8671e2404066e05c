' Declares the state of a Windows Forms form that shows query results in Xceed grids. It holds
' designer-created dialogs, menu items and two grid controls, followed by fields for query text,
' row fetching, layout, filtering, editing and related-record display. Fields are the only members
' declared here. The WithEvents declarations let handlers with Handles clauses bind to the grids
' and menu items. Class-level Dim fields are Private, and because the class is Friend, its Public
' fields are reachable only within the same assembly.
Imports Xceed.Grid.Collections
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports Xceed.Chart
Imports System.xml
Imports Microsoft.Office.Interop
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Container for designer-created components that need disposal along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' A second FontDialog instance, distinct from dlgFont, so each keeps its own selected font and
    ''' settings.
    ''' </summary>
    Public dlgfontFont As System.Windows.Forms.FontDialog
    ''' <summary>
    ''' Menu items are declared WithEvents so their Click handlers can be attached through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents menfixedsplit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menexp2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menexp3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencolexp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencellhigh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshowanother As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Xceed row templates and fixed rows: the column manager, data row template and summary rows
    ''' describe how each grid lays out and totals its rows.
    ''' </summary>
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents SummaryRow1 As Xceed.Grid.SummaryRow
    ''' <summary>
    ''' Second grid, kept separate from xgData with its own templates (dataRowTemplate2,
    ''' ColumnManagerRow2, InsertionRow1, GroupByRow1).
    ''' </summary>
    Friend WithEvents xgRel As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate2 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents InsertionRow1 As Xceed.Grid.InsertionRow
    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents xgData As Xceed.Grid.GridControl
#End Region

    Private group_header_text As String
    ''' <summary>
    ''' Microsoft.VisualBasic.Collection, whose item indexes start at 1 rather than 0.
    ''' </summary>
    Public cellhighlights As Collection
    Public cellhighlight_onlyshow As Boolean
    Public rows_read As Integer
    ''' <summary>
    ''' Short (Int16) limits this value to at most 32767.
    ''' </summary>
    Public dbadata_colnum As Short
    Public db As aqtdatabase 'reference to the database object
    Public dbg As AQTDBGroup 'referecnce to the group object
    Public dbadata_dbname As String 'Name of the db to use - this is set during the login procedure
    ''' <summary>
    ''' Private because it is declared with Dim at class level.
    ''' </summary>
    Dim AddedEditHandlers As Boolean
    Public dbadata_sql As String 'current query text
    Public dbarow_window_open As Boolean 'True if the singleRowEntry window is 'open
    Public dbarow_window As dbarownew 'reference to the single row entry window
    Public showing_filter_window As Boolean
    Public aqtq As aqtdbinterface.aqtquery 'query object
    Public more_rows As Boolean
    Public startrow As Integer
    Public has_filter As Boolean
    Public fetching_data As Boolean 'true if currently fetching more rows when we run out
    Public dbadata_locked As Boolean 'true if the cursor has been locked dow0n (disabling objects)
    Public dbadata_dbsactive As Boolean
    Public dbadata_dbasql As dbasql 'reference to the window to enter a generic SQL statement
    Public dbadata_dbagui As dbagui  'new window to rebuild query object
    Public dbadata_rtime As String 'retrieval time
    Public diagrec As String
    Public datacolno As Integer
    Private queryname As String
    Private querytime As String
    Public upd_mode As Boolean
    Public rowno As Integer
    Public sbutt As System.Windows.Forms.ToolStripButton
    Public sqlsave_entry As String
    Public prev_val As String
    Public wclause As String
    Public twoColourGrid As Boolean
    Private querycols As Collection
    Private querycols_rel As Collection
    Private queryparms_rel As Collection
    Public queryparms As Collection
    Private colno As Short
    ''' <summary>
    ''' Dynamic array that stays Nothing until it is sized with ReDim, so reading it before then
    ''' throws.
    ''' </summary>
    Private hidden_col_nums() As Short
    Public hidden_cols As Collection
    Private pivot_display As Boolean
    ''' <summary>
    ''' Like hidden_col_nums, this array is Nothing until ReDim gives it a size.
    ''' </summary>
    Dim collist_array() As collist_type
    Dim mult_result_sets As Boolean
    Private gridsel As GridSelection
    Private gridselRel As GridSelection
    Private QB As aqtQB
    Private QOpt As QOptions
    Private QBMainQuery As aqtQB
    Private tab As QTab
    Public button_id As String
    Public aqtlic_coll As Collection
    Public groupcals As Collection
    Public groupcalsText As String
    Public groupcalsTxtRow As Boolean
    Public groupcalsShowWhenCollapsed As Boolean
    Dim applyingLayout As Boolean
    Public stylesheet As String
    Public reapply_colwidths_on_refresh As Boolean
    Dim abortbutton As System.Windows.Forms.ToolStripButton
    Dim pausebutton As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A separate Private flag from the Public has_filter; the two names differ only by the
    ''' underscore, so check which one a change should touch.
    ''' </summary>
    Dim hasfilter As Boolean
    Dim oldpanelheight As Integer
    Dim dbadata_retrieved As Boolean
    Dim dbadata_caption As String
    Dim dbadata_elap As String
    Dim qinfo_Renamed As query_info
    Dim m_filterRow As FilterRow
    Dim m_fillingGrid As Boolean
    Dim m_showGridFilter As Boolean
    Dim show_related As Boolean
    ''' <summary>
    ''' Points to another instance of this same form type.
    ''' </summary>
    Dim linked_form As dbadata
    Dim lastrow_key As Integer
    Dim is_retrieved_display As Boolean
    Dim layout_file As String
    Dim layout_fileV8 As String
    Dim default_layout As Boolean
    Dim show_layout As Boolean
    Dim have_applied_layout As Boolean
    Dim sql_done_split As Boolean
    Dim sql_changed_columns As Boolean
    Dim sql_newquery As Boolean
    Dim sql_part1 As String
    Dim sql_part2 As String
    Dim sql_part3 As String
    Dim sql_where As String
    Dim added_keycol As Boolean
    Dim allow_update As Boolean
    Dim sortcoltype As String
    Dim update_sql As String
    Dim srn As Boolean
    Dim ind_num As Short
    Dim got_colinfo As Boolean
    Dim slotno As Short
    Dim got_auto_cols As Boolean
    Dim auto_col_list As String
    Dim save_leftpos As Short
    Dim has_pending_changes As Boolean
    Dim basemsg As String
    Dim key_is_unique As Boolean
    Dim toollist As String
    Dim default_toollist As String
    Dim toolbar_id As String
    Dim showcaption As Short
    Dim sgRangeColPos As Integer
    Dim sgRangeRowPos As Integer
    Dim gridinfo As aqtsqlgridinfo
    Dim do_not_delete As Boolean
    Public grid_varh As Boolean
    ''' <summary>
    ''' Holds a single Xceed cell reference at form level, so its value carries over between calls
    ''' until it is reassigned.
    ''' </summary>
    Dim cell As Xceed.Grid.Cell
    Dim currCellIndex As Integer
    Dim CancelEdit As Boolean
    Dim PasteRows As Boolean
    Dim ShowAllRowsOpt As Boolean
    Dim colClick As Boolean
    Dim FindHighlight As Boolean
    Public num_parms As Short
    Dim RowAdded As Boolean
    ''' <summary>
    ''' Declared without New, so it is Nothing until a dictionary is assigned to it.
    ''' </summary>
    Dim values As Dictionary(Of String, Object)
    Dim rowinsert As Boolean
    ''' <summary>
    ''' Like values, this is Nothing until a TextRow is assigned to it.
    ''' </summary>
    Dim m_textrow As Xceed.Grid.TextRow
    Dim DoingGetMoreRows As Boolean
    Dim HideAllColsWhere As String
End Class
