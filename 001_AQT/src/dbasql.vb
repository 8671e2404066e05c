' Declares the state held by one Windows Forms window: the menu items, dialogs, tooltip and status
' label the form designer manages, plus plain fields for query text and timing, editor caret and
' selection positions, toolbar layout, grids and keyword lists. Because the class is Partial,
' every field here is shared by all parts of the class and keeps its value for the life of one
' form instance. Reference-typed fields start as Nothing, Booleans as False and numbers as zero
' until assigned. With Option Strict Off, late binding and implicit narrowing conversions are
' allowed, so type mismatches against these fields show up at run time rather than compile time.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' These Public members are reachable only within the assembly, because the enclosing class is
	''' declared Friend.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public dlgOpen As System.Windows.Forms.OpenFileDialog
	Public dlgSave As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these items' events; assigning a new
    ''' object to one of these fields detaches those handlers from the old object and attaches them
    ''' to the new one.
    ''' </summary>
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshowhex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menoraout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menexpl3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menresult As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menproc2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisplayMultipeGridsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrevert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearAllGridsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menSpecial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menref As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrefg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencolg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menchars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencopyR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshortcut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menremc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mentotals As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mensqlmp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stattran As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menlr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrownum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menhidecol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menunhidecol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menhidecolsm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrewrite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menruncur As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mengby As System.Windows.Forms.ToolStripMenuItem
#End Region
    Private lastinsert As String
    Private curr_change_no As Integer
    Private max_change_no As Integer
    Private bypass_hist As Boolean
    Private changed_tablist As Boolean
    ''' <summary>
    ''' histno and slotno are Short, so they hold only -32768 to 32767; assigning 40000 raises an
    ''' OverflowException, since Visual Basic checks integer overflow by default.
    ''' </summary>
    Private histno As Short
    Private ctype_Renamed As String
    Private lstvaltype As String
    Private comvalsclicked As Boolean
    Private tlist As String
    Private slotno As Short
    Private sql_syntax As Boolean
    Private cols_sorted As Short
    Public dbasql_tab As QTab
    Public selected_col As QTabCol
    ''' <summary>
    ''' rownum and colno share the Short range limit, unlike the Integer editor positions below,
    ''' which reach about 2.1 billion.
    ''' </summary>
    Private rownum As Short
    Private colno As Short
    Private debug_pos As Integer
    Private wrapmode As Boolean
    Private linenumbers As Boolean
    Private Splitter As Boolean
    Private listboxesatbot As Boolean
    Public listboxpos As Short
    Public showdata As Boolean
    Private is_modified As Boolean
    Private get_sql_text_partial As Boolean
    Private dbtrans As Boolean
    Private actions_dbg As AQTDBGroup
    Private display_table_mode As Boolean
    Private runningquery As Boolean
    Private dbasql_return_parms As String
    ''' <summary>
    ''' Single keeps about seven significant digits, so large values round; for example 16777217 is
    ''' stored as 16777216.
    ''' </summary>
    Private lastactivate As Single
    ''' <summary>
    ''' These Collection fields are Nothing until code creates them, so calling Add or Count before
    ''' then throws a NullReferenceException; a Visual Basic Collection is indexed from 1.
    ''' </summary>
    Private addedkeywords As Collection
    Private keywords_to_add As Collection
    Private getvals_column_type As String
    Public window_renamed As String
    Public db As AQTDatabase
    Public dbasql_num As Short
    Public dbasql_cmbdbs_changed As Boolean
    Public dbasql_dbadata As dbadata
    Public sbutt As System.Windows.Forms.ToolStripButton
    Public queryname_short As String
    Public queryname As String
    Public querytime As String
    Public querytimemsg As Boolean
    Public query_read_only As Boolean
    ''' <summary>
    ''' Editor positions are stored as separate Integers rather than one structure, so code that
    ''' updates the start line, end line and character offsets must set each one itself to keep them
    ''' consistent.
    ''' </summary>
    Public ed_sline As Integer
    Public edpos As Integer
    Public ed_eline As Integer
    Public ed_lchar As Integer
    Public ed_schar As Integer
    Public ed_lines As Integer
    Public ed_currline As Integer
    Public ed_currchar As Integer
    Public pass_where_sql As String
    Public button_id As String
    Public dbarow_Window_SQL As dbarownew
    Private GridLoading As Boolean
    Private elap As String
    Private qr As AQTQueryReq
    ''' <summary>
    ''' Holding a grid in last_xg keeps that control reachable, and so not collected, until the
    ''' field is cleared or reassigned.
    ''' </summary>
    Private current_xg As Xceed.Grid.GridControl
    Private current_grdSel As GridSelection
    Private last_xg As Xceed.Grid.GridControl
    Private statsqlheight As Integer
    Private show_hex_value As Boolean
    Private IsInitialised As Boolean
    Private toollist As String
    Private default_toollist As String
    Private toolbar_id As String
    Private showcaption As Short
    Private toollist_edit As String
    Private default_toollist_edit As String
    Private toolbar_id_edit As String
    Private showcaption_edit As Short
    Private abortbutton As System.Windows.Forms.ToolStripButton
    Private pausebutton As System.Windows.Forms.ToolStripButton
    Private QB As aqtQB
    Private keywordlist As Collection
    Private contextvals_coltype As Short
    Private contextvals_collen As Integer
    Private doing_manual_context_open As Boolean
    Private opt_enable_rlmode_on_Ctrl_Shift As Boolean
    Private keywordlistIntell As Collection
    Public retrieved_text As String
    Public retrieve_status As Boolean
    Private object_with_focus As Object
    Private ContextType As ShowContextType
    Private prevContextType As ShowContextType
    Private ShowSchemaDialog As Boolean
    Private DisplayFunction As Boolean
    Private EnquoteName As Boolean
    Private ColumnName As String
    ''' <summary>
    ''' A Const is substituted at compile time wherever it is used, so editing this text changes
    ''' every place that compares against or displays it.
    ''' </summary>
    Private Const LSTMENU As String = "Add columns to SQL"
    Private collist_tab As QTab
    Private ecIsModified As Boolean
End Class
