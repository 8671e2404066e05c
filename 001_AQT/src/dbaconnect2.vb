' Declares the controls and private state of a Windows form whose layout is built by
' InitializeComponent in the constructor. It also declares a Dispose override that releases the
' designer's component container before the base form disposes. The WithEvents control fields let
' handlers elsewhere in the partial class bind to the controls. The other fields hold sorter
' objects, flags, message text, and arrays of data source and driver names with a separate count.
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbaconnect2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With Friend WithEvents, any Handles clause in the partial class binds to whatever control
    ''' the field holds, and assigning a new instance to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents lblpurge As AQT.userlabel
    Friend WithEvents lbldeldb As AQT.userlabel
    Friend WithEvents lblodbcmgr As AQT.userlabel
    Friend WithEvents lblconfig As AQT.userlabel
    Friend WithEvents lblnew As AQT.userlabel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtconnname As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlacc As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lstacc As System.Windows.Forms.ListBox
    Friend WithEvents txtacc As System.Windows.Forms.TextBox
    Friend WithEvents comselacc As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtconnacc As System.Windows.Forms.TextBox
    Friend WithEvents lblpurgeacc As AQT.userlabel
    Friend WithEvents chkconn As System.Windows.Forms.CheckBox
    Friend WithEvents lbladv As AQT.userlabel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lbltype As System.Windows.Forms.Label
    Friend WithEvents lblrecdel As AQT.userlabel
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents tshelp As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mennew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsoptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtrecent As System.Windows.Forms.TextBox
    Friend WithEvents btnset As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents menhelp1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menreg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mensite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menforum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menemail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menupd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menabout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mendemo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mendemos As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lbldelacc As AQT.userlabel
    Friend WithEvents lblpanelmsg As System.Windows.Forms.Label
    Friend WithEvents cmrec As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mensortrec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mendesc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pbrec As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtfilterRD As System.Windows.Forms.TextBox
    Friend WithEvents txtfilterR As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents pbfiltR As System.Windows.Forms.PictureBox
    Friend WithEvents mendescr As System.Windows.Forms.ToolStripMenuItem

    Private lvdbs_so As ListViewColumnSorter
    Private lvrecent_so As ListViewColumnSorter
    Private sflags As String
    Private sqldbs As String
    Private SetPwd As Boolean
    Private Const DISPLAY_PWD As String = "--Pwd hidden--" ' used in pwd textbox in advanced pane
    Private signedonok As Boolean
    Private have_had_pwd_locked As Boolean ' set when user has mucked with pwd entry (ie at least attempted to type to make a change

    ''' <summary>
    ''' These arrays are declared without bounds, so they are Nothing until they are sized with
    ''' ReDim or assigned.
    ''' </summary>
    Private datasources() As String
    Private drivernames() As String
    ''' <summary>
    ''' As a Short, this count cannot exceed 32,767.
    ''' </summary>
    Private num_datasources As Short

    ''' <summary>
    ''' At class level, Dim declares a Private field, the same as Private.
    ''' </summary>
    Dim pnl_moving As Panel ' for moving panels away and back when using tts

    ''' <summary>
    ''' The As clause applies to every name in the list, so both filetype and selectiontype are
    ''' Strings.
    ''' </summary>
    Dim filetype, selectiontype As String

    Dim default_msg As String

    ''' <summary>
    ''' This public field has no initializer, so it stays False unless other code sets it.
    ''' </summary>
    Public dbamdi_subform As Boolean

    Private haveshownpanelmsg As Boolean

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The WithEvents control fields are Nothing until InitializeComponent returns, so any setup
    ''' that touches controls must come after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form still disposes even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, and other managed objects
            ' such as the container are left alone.
            If disposing Then
                ' The container is Nothing when the designer created no components that need it,
                ' so this check prevents a NullReferenceException.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' The base Form disposal releases the window handle and the child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
