Partial Friend Class dbasql
    Inherits System.Windows.Forms.Form


#Region "Definiciones"
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 21 entries, indices 0 through 20.
    ''' </summary>
    Dim undo_hist(20) As Hist
    Public specialCharacter As Boolean = False
    Dim showMultipleGrids As Boolean = True
    Public windowname As String = "SQL"
#End Region

#Region "New comandos"
    Public ContextUserList As String = ""

    ''' <summary>
    ''' Starts as True each time a window is constructed.
    ''' </summary>
    Public loading_form As Boolean = True

#End Region

#Region "New autoinsert"
    Dim colClick As Boolean = False
#End Region

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' InitializeComponent has to run first, because the steps below use the controls and fields it
    ''' creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = dbamdi
        ' The parent is shown as well, so the child has a visible container to appear in.
        dbamdi.Show()
        ' The editor defaults are applied after the MDI parent is set, so any layout done there
        ' uses the window's final container.
        Form_Initialize_Renamed()


        ' The context menu handler is attached only after initialization, so it cannot run against
        ' a half-configured editor.
        AddHandler ec.MenuFill, AddressOf cm_FillMenu


    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' When Disposing is False, the call comes from the finalizer, and other managed objects
        ' must not be touched.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base class must be disposed in both cases so the window handle is always released.
        MyBase.Dispose(Disposing)
    End Sub


#End Region

    Public WithEvents timlink As System.Windows.Forms.Timer
    Public WithEvents comwhere As System.Windows.Forms.Button
    Public WithEvents imagesql As System.Windows.Forms.ImageList
    Public WithEvents statsql As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statsql_s As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' VB6 compatibility control arrays group several menu items under one name, and an item's
    ''' index tells the shared handler which one raised the event.
    ''' </summary>
    Public WithEvents menbrak As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mencomm As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mencre As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menfind As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menlistbox As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menrcols As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menrec As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents ment As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mentab As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents mentbcust As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menwind As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents pictb As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Public WithEvents menreconnect As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menget As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menreopen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensaveas As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menanother As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menprint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xd As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menhist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents g5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menedkey As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menloadkey As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xc As System.Windows.Forms.ToolStripSeparator
    Public WithEvents x4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menexit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfilt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menundo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menredo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents b As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mencut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopysel As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpastepos As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents men1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents meneditor As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menclear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menselall As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopyall As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpasteall As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents dd As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _menfind_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menfind_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menfind_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mengoto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menbrak_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menbrak_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents c As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menformat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menunformat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents s1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mencomm_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mencomm_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents a As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mencommb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menuncommb As System.Windows.Forms.ToolStripMenuItem
End Class
