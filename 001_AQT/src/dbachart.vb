' Declares the state of a Windows Forms form, dbachart: an Xceed chart control with its toolbar,
' plus list boxes, scroll bars, check boxes, radio buttons, text boxes, buttons, a tool strip with
' a context menu, and a tab page. Beneath the controls sit a database handle, grid and chart
' references, references to a selected series, axis, wall and label, and a set of Boolean flags.
' No methods are declared here, so these fields define no order of calls.
#Region "Imports"

Imports AQTAdv
Imports AqtDbInterface.AdvTool
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Math
Imports Xceed.Chart
Imports Xceed.Grid
Imports Xceed.Editors
Imports Xceed.Chart.Core
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class dbachart
    Inherits System.Windows.Forms.Form


#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Typed as IContainer, the Windows Forms designer convention for holding non-visual
    ''' components. It is Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Each Friend WithEvents field lets methods bind to its events through Handles clauses.
    ''' Assigning a new object to such a field moves those handlers from the old object to the new
    ''' one.
    ''' </summary>
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lstback As System.Windows.Forms.ListBox
    Friend WithEvents gbyHeader As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkwallvis As System.Windows.Forms.CheckBox
    Friend WithEvents comcback As System.Windows.Forms.Button
    Friend WithEvents btnwallbord As System.Windows.Forms.Button
    Friend WithEvents txtdatatime As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnapplyall As System.Windows.Forms.Button
    Friend WithEvents chkgridmaj As System.Windows.Forms.CheckBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents hsbLabelVpos As System.Windows.Forms.HScrollBar
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents hsbLabelHpos As System.Windows.Forms.HScrollBar
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents btnLabelFreq As System.Windows.Forms.Button
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents ConTS As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Customize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menToolbar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstlabel As System.Windows.Forms.ListBox
    Friend WithEvents btnaddH As System.Windows.Forms.Button
    Friend WithEvents btnaddF As System.Windows.Forms.Button
    Friend WithEvents btmlabelrem As System.Windows.Forms.Button
    Friend WithEvents chkLabelBord As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' ToolTip is a non-visual component, so it has no place among the form's visible controls.
    ''' </summary>
    Friend WithEvents tt As System.Windows.Forms.ToolTip
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cmbLightScheme As System.Windows.Forms.ComboBox
    Friend WithEvents hsborient As System.Windows.Forms.HScrollBar
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents gpbmult As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents gpbseries As System.Windows.Forms.GroupBox
    Friend WithEvents gpbData As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rbChartOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rbChartAll As System.Windows.Forms.RadioButton
    Friend WithEvents txtDataNum As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblChartTypeMess As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtnumvals As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tp8 As System.Windows.Forms.TabPage
    Friend WithEvents rbChartTop As System.Windows.Forms.RadioButton
    Friend WithEvents btnxsave As System.Windows.Forms.Button
    Friend WithEvents btnxdel As System.Windows.Forms.Button
    Friend WithEvents btnxadd As System.Windows.Forms.Button
    Friend WithEvents chklabelnull As System.Windows.Forms.CheckBox
    Friend WithEvents txtother As System.Windows.Forms.TextBox
    Friend WithEvents btnvalgo As System.Windows.Forms.Button
    Friend WithEvents cmbdbs As System.Windows.Forms.ComboBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents hsbRotatePie As System.Windows.Forms.HScrollBar
    Friend WithEvents chklabauto As System.Windows.Forms.CheckBox
    Friend WithEvents chkcumm As System.Windows.Forms.CheckBox
    Friend WithEvents mendbs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mendata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtTickEvery As System.Windows.Forms.TextBox
    Friend WithEvents rblab2 As System.Windows.Forms.RadioButton
    Friend WithEvents rblab1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The chart surface (ChartControl) and its companion toolbar (ChartToolbarControl) both come
    ''' from the Xceed Chart library.
    ''' </summary>
    Friend WithEvents xc As Xceed.Chart.ChartControl
    Friend WithEvents xct As Xceed.Chart.ChartToolbarControl
    Friend WithEvents btnedsql As System.Windows.Forms.Button

#End Region

#Region "Set Variables"
    ''' <summary>
    ''' Public, so code outside the form can read or assign the database handle, the tool strip
    ''' button and the grid.
    ''' </summary>
    Public db As AQTDatabase
    Public sbutt As System.Windows.Forms.ToolStripButton
    Public xg As Xceed.Grid.GridControl
    ''' <summary>
    ''' Private chart object of type AQT.AQTChart, kept apart from the Xceed control xc.
    ''' </summary>
    Private chart As AQT.AQTChart
    ''' <summary>
    ''' Two series references of the same type are kept side by side. Both stay Nothing until
    ''' assigned.
    ''' </summary>
    Private selected_series As AQT.AQTChartSeries
    Private selected_seriesL As AQT.AQTChartSeries
    Private SaveFileName As String
    ''' <summary>
    ''' Boolean fields start as False in Visual Basic. Each of these flags therefore reads False
    ''' until code sets it.
    ''' </summary>
    Private readOnlyChart As Boolean
    Private haveloadedlayout As Boolean
    Private chartspec As String
    Private TabLoading As Boolean
    Private HaveLoadedCols As Boolean
    Private loading_series As Boolean
    ''' <summary>
    ''' Both axis and wall selections use Xceed.Chart.Core types, while the label uses
    ''' Xceed.Chart.Standard.ChartLabel. All three start as Nothing.
    ''' </summary>
    Private selected_axis As Xceed.Chart.Core.Axis
    Private selected_wall As Xceed.Chart.Core.ChartWall
    Private selected_label As Xceed.Chart.Standard.ChartLabel
    Private Xaxis As Boolean
    ''' <summary>
    ''' Holds an AQT.query_info. If query_info is a structure, this field starts with default member
    ''' values rather than Nothing.
    ''' </summary>
    Private qinfo As AQT.query_info
    Public button_id As String
    Private loading_form As Boolean

    ''' <summary>
    ''' In a class, Dim at member level declares a Private field. These fields are therefore as
    ''' hidden as the Private ones above.
    ''' </summary>
    Dim default_toollist As String
    Dim toolbar_id As String
    ''' <summary>
    ''' A Short rather than a Boolean, so it starts at 0 and can hold more than two states.
    ''' </summary>
    Dim showcaption As Short
    Dim toollist As String
    Dim parent_butt_id As String
    Dim chart_caption As String
    ''' <summary>
    ''' Both Xceed WinComboBox editors are declared here but are Nothing until created and assigned.
    ''' </summary>
    Dim xgex_colname_combo As Xceed.Editors.WinComboBox
    Dim xgex_colop_combo As Xceed.Editors.WinComboBox
    Dim openexistingchart As Boolean
    ''' <summary>
    ''' This flag and the next both start False.
    ''' </summary>
    Dim drawing_chart As Boolean
    Dim redrawing_chart As Boolean

#End Region

End Class
