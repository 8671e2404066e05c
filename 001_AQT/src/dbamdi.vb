' Declares the fields, constructor and disposal logic of a Windows Forms form that holds menus,
' dialogs, image lists and a toolbar. The constructor runs three steps in a fixed order: it sets
' the Xceed grid and chart license keys, then builds the controls through InitializeComponent,
' then runs the form's own initialization. Any exception from these steps is caught and shown in a
' message box rather than raised to the caller. Some menu items are declared both singly and
' inside VB6-compatibility ToolStripMenuItemArray groups, which lets event handling address
' related items by index. Dispose releases the components container only on an explicit dispose,
' then always hands off to the base Form.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports Xceed.Grid

#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class dbamdi
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These common dialogs are Public, so other code that holds a reference to this form can show
    ''' them and read the user's choices.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public dlgOpen As System.Windows.Forms.OpenFileDialog
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' A VB6-compatibility control array that collects indexed menu items, such as the _menalign_N
    ''' fields, so one handler can serve the whole group and tell the items apart by index.
    ''' </summary>
    Public WithEvents menalign As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menalignn As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menstate As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mentit As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menconnect As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menexitaqt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfilet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menopt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnereg As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menab As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menwin As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menmoreopt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ss As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The numeric suffix on these fields is the item's index within its matching control array.
    ''' </summary>
    Public WithEvents _menalign_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menalign_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mentit_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _men_tit_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menoptx As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menrt As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _menalignn_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menalignn_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menalignn_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mena As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mentiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensbc As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menrename As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menstate_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menstate_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents hlp As System.Windows.Forms.HelpProvider
    Friend WithEvents menwint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents menopt1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mencas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mentv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menwn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menqs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mengotow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menforum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menemail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imglAQT As System.Windows.Forms.ImageList
    Friend WithEvents menalign2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menalign3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ts3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mensess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrepos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mengoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents psd As System.Windows.Forms.PageSetupDialog
    Friend WithEvents menselclose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menbutD As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menbut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imagedbs As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Unlike the controls above, these fields are declared outside the designer's list and start
    ''' at their language defaults of Nothing, 0 or False until code assigns them.
    ''' </summary>
    Public newtab As dbatab
    Public logoncount As Short
    Private selected_form As System.Windows.Forms.Form
    Private button_selected As System.Windows.Forms.ToolStripButton
    Private keypress_Renamed As Boolean
    Private tbstyle As Short
    Private displaymode As Short
    Private childwindowsmaximized As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor unless it is set to show
    ''' non-user code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()
        MyBase.New()

        Try
            ' The license keys are set before InitializeComponent, so they are already in place
            ' when the Xceed controls are constructed.
            Xceed.Grid.Licenser.LicenseKey = "YOUR-XCEED-GRID-LICENSE-KEY"
            Xceed.Chart.Licenser.LicenseKey = "YOUR-XCEED-CHART-LICENSE-KEY"

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            Dim delete_log As Boolean
            Dim computer As String

            delete_log = False

            computer = "localhost"

            ' This runs last, after InitializeComponent has created every control, so the
            ' initialization can reference them safely.
            Me.MDIForm_Initialize_Renamed()
        Catch excep As Exception
            MsgBox("dbamdi > New: " + excep.Message)
        End Try

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; on the finalizer path the managed
        ' components are left alone because they may already have been finalized.
        If Disposing Then
            ' components can be Nothing when the designer created no container-tracked components,
            ' so the check avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form dispose runs on both paths so that the window handle and the base class
        ' resources are released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
