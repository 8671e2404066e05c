' Declares the dbaload form's designer fields and the form-level state its handlers share: two
' AQTDatabase references, arrays for source data, headings, column types and nulls, mapping data,
' mode and change flags, and workbook handles from both Excel interop and Syncfusion XlsIO.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Syncfusion.Windows.Forms.Edit
Imports Syncfusion.Windows.Forms
Imports System.Net.Mail
Imports Microsoft.Office.Interop
Imports Xceed.Grid
Imports Syncfusion.XlsIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class dbaload
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip

	Friend WithEvents Label36 As System.Windows.Forms.Label
	Friend WithEvents Label35 As System.Windows.Forms.Label
#End Region

	Dim db As AQTDatabase
	Dim source_db As AQTDatabase
	Dim filetype As Short
	Dim reloading_combo As Boolean
	Dim full_typelist() As String
	Dim null_list() As String
	Dim do_not_load_tab_cols As Boolean
	Dim source_data() As String
	Dim source_headings() As String
	Dim source_coltype() As String
	Dim source_nulls() As Boolean
	''' <summary>
	''' Short holds at most 32767, which bounds any count kept here and in num_source_cols.
	''' </summary>
	Dim source_data_size As Short
	Dim table_name_changed As Boolean
	Dim setting_up As Boolean
	Dim something_changed As Boolean
	Dim redo_source_data As Boolean
	Dim xw As Excel.Workbook
	Dim xa As Excel.Application
	Dim xs As Excel.Worksheet
	''' <summary>
	''' Typed as Object, so with Option Strict Off its members are bound late, at run time.
	''' </summary>
	Dim lastcell As Object
	Dim num_source_cols As Short
	Dim create_table_mode As Boolean
	Dim scriptfile As String
	Dim mapping_items As Short
	Dim mapping_info() As String
	Dim mapping_changed As Boolean
	Dim doing_xgtab As Boolean
	Dim loading_grid As Boolean
	Dim loading_table_list As Boolean
	Private excelEngine As ExcelEngine
	Private excelFile As IWorkbook
	Private disable_scrolling As Boolean
End Class
