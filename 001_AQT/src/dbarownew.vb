' Declares a Windows form's controls, menu items and per-instance state, and manages its lifetime.
' When the form is disposed, the designer component container is released before the base form
' cleans up. The constructor builds every control through InitializeComponent, so any control
' field is Nothing until that call returns. Trace code keyed on aqtTrace is compiled only in DEBUG
' builds, because an undefined constant tests as false in #If.
#If DEBUG Then
#Const aqtTrace = True '<----- ONLY IF WANT TO TRACE
#End If
Option Strict Off
Option Explicit On
Imports Microsoft.office.core
Imports System.math
Imports AQTERR
Imports AQTADMIN
Imports AQTADODB
Imports aqtclass

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class dbarownew
    Inherits System.Windows.Forms.Form

    ' Form used as a datasheet view for a database
    '
    ' Works with rowid if present
    '
    ' HOW DOES IT WORK?
    ' because it is allowing editing of data, all changes are made against
    ' the actual database table

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when the finalizer runs. Managed objects such as the component
        ' container may already be finalized then, so they are touched only on an explicit
        ' Dispose.
        If Disposing Then
            ' The container can be Nothing, and calling Dispose on Nothing would throw a
            ' NullReferenceException inside cleanup.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This always runs, whatever the value of Disposing. The base Form disposes its child
        ' controls and releases the window handle, so it must come after the container is
        ' released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is not WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Buttons are numbered 0 to 5 in the VB6 name_index style and grouped by the comex
    ''' ButtonArray. The order they are declared in here has no effect on layout or index.
    ''' </summary>
    Public WithEvents _comex_0 As System.Windows.Forms.Button
    Public WithEvents _comex_1 As System.Windows.Forms.Button
    Public WithEvents _comex_2 As System.Windows.Forms.Button
    Public WithEvents _comex_3 As System.Windows.Forms.Button
    Public WithEvents _comex_5 As System.Windows.Forms.Button
    Public WithEvents chktdate As System.Windows.Forms.CheckBox
    Public WithEvents _comex_4 As System.Windows.Forms.Button
    Public WithEvents picted As System.Windows.Forms.Panel
    Public WithEvents comclose As System.Windows.Forms.Button
    Public WithEvents comcheck As System.Windows.Forms.Button
    Public dlgOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents comhow As System.Windows.Forms.Button
    Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents comupd As System.Windows.Forms.Button
    Public WithEvents compreview As System.Windows.Forms.Button
    ''' <summary>
    ''' A ButtonArray lets one handler serve every member button and get the clicked button's index
    ''' through GetIndex, so a handler can branch on index rather than on the control.
    ''' </summary>
    Public WithEvents comex As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    ''' <summary>
    ''' The menu arrays group _meninc_0 and _meninc_1, _menmode_0 to _menmode_4, and _menvals_0 to
    ''' _menvals_2, so each has its own index range for handlers.
    ''' </summary>
    Public WithEvents meninc As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menmode As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menvals As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menexit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopy As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The class is Friend, so Public and Friend members here are both reachable only from inside
    ''' this assembly.
    ''' </summary>
    Friend WithEvents menpaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menselall As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators such as xx, x2, x9, p, x and menrunx are declared WithEvents even though they
    ''' carry no commands.
    ''' </summary>
    Friend WithEvents xx As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menextend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menresize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents x2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menvals_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menvals_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menvals_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mendate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents x9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menquotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menstype As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menpk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mensetkey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents p As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _meninc_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _meninc_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrunx As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menrun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents meneditm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menprintd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menprintt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menfirst As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' comprev and comnext are menu items, not buttons, despite the com prefix that other button
    ''' fields use.
    ''' </summary>
    Friend WithEvents comprev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents comnext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menlast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mengoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents x As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menreload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrowt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menmode_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menmode_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menmode_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menmode_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menmode_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menmodet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menbegin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menroll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mentran As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menoptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mentbcust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mentb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents pictbut As System.Windows.Forms.Panel
    Friend WithEvents statmsg As System.Windows.Forms.StatusStrip
    Friend WithEvents statupd As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' The form holds two status strips: statmsg with statupd and stattran, and StatusStrip1 with
    ''' the type, name and third labels.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslType As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssl3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblmsg As System.Windows.Forms.Label
    ''' <summary>
    ''' The cm_ items are separate objects from the main-menu items they mirror. A Handles clause on
    ''' a main-menu item does not fire for its cm_ twin unless that clause also lists the twin.
    ''' </summary>
    Friend WithEvents cmsEdit As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cm_mencut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_mencopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_menpaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_menselall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cm_menextend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_menent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_menresize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cm__menvals_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm__menvals_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm__menvals_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_mendate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_menfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cm_menquotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_menstype As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_menpk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm_mensetkey As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cm__meninc_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cm__meninc_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cm_menrun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stattran As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mensort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' xg is an Xceed Grid control. dataRowTemplate1 and ColumnManagerRow1 are the row objects
    ''' declared alongside it.
    ''' </summary>
    Friend WithEvents xg As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow

    ''' <summary>
    ''' Dim at class level makes a field Private, and each open instance of this form keeps its own
    ''' copy of the state below. maxdatarow is a Short, so it holds at most 32767, while rowno and
    ''' maxrow are Integers.
    ''' </summary>
    Dim maxdatarow As Short
    Dim haverowid As Short
    Dim display_mode As Boolean
    Dim display_mode_only As Boolean
    Dim lstvaltype As String
    Private dbarow_f As System.Windows.Forms.Form
    'UPGRADE_WARNING: Arrays in structure db may need to be initialized before they can be used.
    Public db As AQTDatabase
    Dim dbarow_tabname_quoted As String
    Dim dbarow_dbsactive As Boolean
    Dim dbarow_dbname As String
    Dim dbarow_caption As String
    Dim dbarow_readonly As Boolean
    ''' <summary>
    ''' upmode and upmoden are the only Public mode fields. The other flags in this block can be
    ''' read only inside the class.
    ''' </summary>
    Public upmode As String
    Public upmoden As Short
    Dim aqt_type As String
    Dim rowno As Integer
    Dim maxrow As Integer
    Dim allow_update As Boolean
    Dim has_auto_fields As Boolean
    Dim got_pks As Boolean
    Dim slotno As Short
    Dim oldpanelheight As Integer
    Dim toollist As String
    Dim default_toollist As String
    Dim toolbar_id As String
    Dim showcaption As Short
    Dim buttons_enabled As Boolean
    ''' <summary>
    ''' has_made_changes is Public and starts False, so callers can test it after the form has been
    ''' used.
    ''' </summary>
    Public has_made_changes As Boolean
    Dim qb As aqtQB
    Dim tab As QTab
    Dim beforeval As String
    Private ComboBox As Xceed.Editors.WinComboBox
    Private chkBox As Xceed.Editors.WinCheckBox
    Private Gridloading As Boolean
    ''' <summary>
    ''' acceptsReturn is the only field here with an explicit initializer. The rest start at False,
    ''' zero or Nothing.
    ''' </summary>
    Dim acceptsReturn As Boolean = False
    Private PreviousRow As Xceed.Grid.DataRow
    Private xgdata As Xceed.Grid.GridControl
    Private gridsel As GridSelection
    Private cellEdited As Boolean
    ''' <summary>
    ''' dosql and dosql_parms start as Nothing. The VB = operator treats Nothing as equal to an
    ''' empty string, but a method call on either field before it is assigned would throw.
    ''' </summary>
    Public dosql As String
    Public dosql_parms As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' MyBase.New runs first, then field initializers such as acceptsReturn, and then
        ' InitializeComponent. Because of that order, no control field can be used before
        ' InitializeComponent returns.
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
