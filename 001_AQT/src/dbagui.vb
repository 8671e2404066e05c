Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Data.Odbc
Imports Excel = Microsoft.Office.Interop.Excel
Imports Xceed
Imports Xceed.Grid
Imports Xceed.Chart
Imports aqtdbinterface
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class dbagui
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Public fields of this form are reachable only from code in the same assembly, because the
	''' class itself is Friend.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public dlgOpen As System.Windows.Forms.OpenFileDialog
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Friend WithEvents lblcomm As System.Windows.Forms.Label
	Friend WithEvents btngo As System.Windows.Forms.Button
	Friend WithEvents mentotals As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menrename As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents chkQualCol As System.Windows.Forms.CheckBox
	Friend WithEvents txtfetch As System.Windows.Forms.TextBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents txtinitial As System.Windows.Forms.TextBox
	Friend WithEvents menrownum As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menunprev As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menunnext As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents menunadd As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menunrem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents chktypes As System.Windows.Forms.CheckBox
	Friend WithEvents chkdesc As System.Windows.Forms.CheckBox
	Friend WithEvents chksortcols As System.Windows.Forms.CheckBox
	Friend WithEvents mengby As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mencleargrids As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents xgtabs As Xceed.Grid.GridControl
	Friend WithEvents xgjoins As Xceed.Grid.GridControl
	Friend WithEvents xgcols As Xceed.Grid.GridControl
	Friend WithEvents xgwhere As Xceed.Grid.GridControl

  ' Collection of QB objects. The QB object contains the QBAll instance
  Private QBall As Collection
  ''' <summary>
  ''' Option Strict Off lets an Integer be assigned to this Short field without a cast. A value
  ''' above 32767 or below -32768 then compiles and throws an OverflowException at run time. The
  ''' same holds for querytabnum, dbagui_num and newtab_querytabnum.
  ''' </summary>
  Private QBAll_current As Short
  ''' <summary>
  ''' This String field starts as Nothing, not an empty string, and so do sql, queryname, querytime
  ''' and the other String fields. The VB = operator treats Nothing and "" as equal, but calling a
  ''' member such as Length on Nothing throws.
  ''' </summary>
  Private sql_newsql As String
  Private sql_newtab As QTab
  Private opt_chgtabs As Boolean
  Private querytabnum As Short    ' the tab number tab clicked

  ''' <summary>
  ''' This holds Nothing until a join is selected, so code that reads it has to test for Nothing
  ''' first.
  ''' </summary>
  Private selectedjoin As QJoin    ' selected join when user clicked on join line
  Public dbagui_num As Short    ' number of this form

  Private mousedown_Renamed As Boolean    ' set when MouseDown occurs on sc.splitter2 horizontal divider
  Private mousex As Integer    ' mouse x0 location
  Private mousey As Integer    ' mousey0 location

Private newtab_querytabnum As Short
Public queryname As String
Public querytime As String
Public query_read_only As Boolean
Private sql_syntax As Boolean
  'property to allow public access to datasource form
  Public dbasql_form As dbasql

  'property to allow public access to dbadata form
  Public dbadata_form As dbadata

  'source is either dbarow for row qualification or xg to see if accessing grid values
  Public query_source As String  'queryrow, grid, gridrow

  'Seltab instance of QTab object
  Public dbagui_seltab As QTab

  'instance of a QTabCol object
  Public sql_startjoin As QTabCol

  Public sql_startjoin_txtbox As System.Windows.Forms.Label

  'instance of dbaguitab.
  Public sql_startjoin_form As dbaguitab

  'variables to write logfile
  Private queryinfo_line_coll As Collection

  Public db As AQTDatabase
  Public dbsactive As Boolean    ' true if DBS active

  Public dbname As String    ' database name (either the logical DB name or the current selected database)
  Private sql As String    ' SQL to be entered into txtsql text width
  Public query_sql As String    ' SQL used for query (MUST be same as txtbsql at start of query execution
  ''' <summary>
  ''' This starts False, so a new window counts as unmodified until something sets it.
  ''' </summary>
  Public sql_modified As Boolean    ' true is SQL has been modified
  Public viewowner As String    ' view owner
  Public sbutt As ToolStripButton    ' duplicate toolbar button
  Public coledit As Boolean    ' true if gui invoked from col editor (so same SQL will not be run)

  ' Collection of QB objects
  Private QBs As Collection

  ' Instance of a QB class
  Private QB As aqtQB
  Private Qopt As QOptions

  ' True if control grids are loading their data - used to prevent references to objects prior to
  ' when they have been assigned
  Private xgtabs_loading As Boolean
  ''' <summary>
  ''' There is one flag per control, in the same role as xgtabs_loading above. Each starts False
  ''' until a load sets it.
  ''' </summary>
  Private xgjoins_loading As Boolean
  ''' <summary>
  ''' This field is not declared WithEvents, so no Handles clause can bind to it and its events are
  ''' reached only through AddHandler. A handler added that way stays on the old object if the field
  ''' is later given a new one.
  ''' </summary>
  Private comb2 As Xceed.Editors.WinComboBox

  Private lstcols_loading As Boolean
  Private xgcols_loading As Boolean
  Private xgwhere_loading As Boolean
  ''' <summary>
  ''' These footer rows are plain fields rather than WithEvents, so their events cannot be caught by
  ''' a Handles clause, only by AddHandler.
  ''' </summary>
  Private xgcols_footer As Xceed.Grid.TextRow
  Private xgwhere_footer As Xceed.Grid.TextRow

  ' Button id for processing Click events of array of toolbar buttons
  Public button_id As String

  ' Current grid selected by user
  Private current_xg As Xceed.Grid.GridControl

  ' Current selected item in grid
  Private current_grdSel As GridSelection
  ' True if column clicked - set by ApprExcept_column and reset by End_edit
  Private colClick As Boolean

  ' Instance of a dbarownew form
  Public dbarow_Window_GUI As dbarownew

  Public dbagui_dbadata As dbadata

  ''' <summary>
  ''' This starts False when the form is created.
  ''' </summary>
  Private GridLoading As Boolean

  'True when Data Display is referencing this Query Window and Query Results should 
  'go to this Query Window
  Private DisplayQueryResultsOnThisWindow As Boolean

  ' Indicates to MenRowselC not to call MenrowselC again.  This occurs when
  ' clicking on a row of grid xgTabs as the Select command will automatically
  ' set the checkbox to enabled, which in turn forces a click event back into 
  ' MenRowselC.
  Private changing_checkedstate As Boolean

  '------ toolbar-------------------------------------------------------------
  Private toollist As String    'Contains list of which toolbar buttons are displayed (semicolon delimited)
  ' If include_in_bar = "true" in INI file then the Toolbutton is included in the bar AND force_show="true" the button is shown
  '   in the bar.
  ' If include_in_bar = "false" in INI file then whether it is shown depends on the toollist variable only if
  ' force_show="false" in INI file
  Private default_toollist As String    ' default list of which toolbar buttons are displayed (semicolon delimited) if not specified in user INI file
  Private toolbar_id As String    ' current toolbar button clicked
  '------ end toolbar ----------------------------------------------------------

  'dbagui caption displaying variables
  Private showcaption As Short    ' true if caption to be displayed

  ' Stores width and height user specified in INI file (see "dbagui_width:" for details)
  ' If not specified in INI file, then width is that of grid Conns + 2*border
  Private optsql_gui_width As Integer
  Private optsql_gui_height As Integer

  ' name of window used for dbagui changing window functions so focus goes back to correct window
  Private windowname As String ' '| sould be a reference to the dbagui window so if it is being moved to another window other references are correct
  ''' <summary>
  ''' This is Nothing unless assigned, which is the case for a window that inherits from no other. A
  ''' walk through parent_window ends at the first window whose field is Nothing.
  ''' </summary>
  Public parent_window As dbagui '| referrence to any dbagui windows that this dbagui window is inhereting from
  ''' <summary>
  ''' Like parent_window, this stays Nothing until it is set.
  ''' </summary>
  Public parent_QTab As QTab

End Class
