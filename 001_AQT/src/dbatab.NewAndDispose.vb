' Builds and tears down the dbatab form as a child window of the dbamdi MDI container, and
' declares its per-instance state flags, timer, status strip and menu items. On construction,
' InitializeComponent creates the controls first. The form then attaches itself to dbamdi and
' shows that parent before Form_Initialize_Renamed runs, so that routine works on a form whose
' controls exist and whose parent is set. Disposal releases the components container only on an
' explicit dispose, and always passes the call on to the base Form.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms

Partial Friend Class dbatab
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Starts True from this initializer and is set True again at the top of New, so it reads True
	''' throughout InitializeComponent and Form_Initialize_Renamed.
	''' </summary>
	Dim loading_form As Boolean = True
	Dim already_doing_resize As Boolean = False
	Dim grid_sorting As Boolean = False
    ''' <summary>
    ''' A Visual Basic Collection, whose indexes start at 1 rather than 0; each form instance
    ''' creates its own.
    ''' </summary>
    Dim ExplorerHistory As New Collection
    Dim oldpanelheight As Integer = 0
    Dim windowname As String = "DatabaseExplorer"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' Field initializers run before the constructor body, so this assignment confirms the
        ' flag's value rather than changing it.
        loading_form = True

        'This call is required by the Windows Form Designer
        InitializeComponent()
        'Set mdi parent 
        Me.MdiParent = dbamdi
        ' Shows the parent after attaching to it, so the MDI window is visible by the time
        ' initialization continues.
        dbamdi.Show()

        ' Must stay last, because it relies on the controls from InitializeComponent and on the
        ' parent set above.
        Form_Initialize_Renamed()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when the call comes from the finalizer; managed components must not
        ' be touched then.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not Disposing is True, so the base Form always releases its own
        ' resources.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses.
    ''' </summary>
    Public WithEvents timdbs As System.Windows.Forms.Timer
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' The VB6 compatibility ToolStripMenuItemArray groups menu items under one name by index, so a
    ''' single handler can serve every item in the group.
    ''' </summary>
    Public WithEvents mencreate As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menedfind As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mentile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menexit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menreconn As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menreconna As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menprintm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menprintr As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfilet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menscol As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menediot As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mendbex As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfav As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menquery As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menadmin As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents cs As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menreftv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menrefm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menreft As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xt As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mentbcust As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfavadd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfavmult As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfavd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents fo As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menfavp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfavt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mendisp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentabfilt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentable As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensql As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menqueryb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencompare As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencomps As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencomp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mendatacomp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menddl As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mengensource As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menmon As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents s5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menopenres As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mendbms As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menrunproc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menexport As System.Windows.Forms.ToolStripMenuItem

End Class
