' Partial piece of the dbadata form: it holds grid layout state and the form's lifecycle plumbing.
' The constructor builds the designer controls, attaches the form to the dbamdi MDI container,
' shows that container and then runs Form_Initialize_Renamed. The fields declared here are shared
' state for the form's other methods. Dispose releases designer components before the base form
' cleans up. The WithEvents declarations let handler methods bind to these controls through
' Handles clauses.
#Region "Imports"

Imports aqtdbinterface
Imports aqtdbinterface.modDataOutput
Imports aqtdbinterface.modGlobals
Imports aqtdbinterface.modModifyGrid

'Emporta e disegna i grafici
Imports Excel = Microsoft.Office.Interop.Excel
Imports Xceed.Chart.Standard
Imports Xceed.Chart.GraphicsCore


Imports System.Math

Imports System.Xml.XPath

Imports System.EventArgs
Imports System.Windows.Forms

Imports DAO

Imports Xceed.Grid.Collections
Imports Xceed.Grid.Persistence

Imports System.Management

Imports System.Runtime.Serialization.Formatters.Binary

#End Region


Partial Friend Class dbadata
    Inherits System.Windows.Forms.Form

#Region " Dichiarazioni "

    ''Dichiarazione variabili Generali
    Dim dbadata_refresh As Boolean = False

#End Region

#Region " Dichiarazioni Grid "

    'Dichiarazione variabili utilizzate per inzializzazione Grid
    Dim loading_form As Boolean = True

    '********** Creare qui le variabili di layout per la DataGrid
    '********** Create here the variables for managing the layout of the DataGrid
    Dim key_column(40) As Xceed.Grid.Column
    ''' <summary>
    ''' Both arrays are declared with upper bound 40, so each has 41 slots, indices 0 through 40,
    ''' and any index above 40 raises an out-of-range error.
    ''' </summary>
    Dim ind_name(40) As String

    'Inizializzazione per Spacer Row
    Dim m_spacerRow As New Xceed.Grid.SpacerRow()
    Dim scrolling As Boolean = False

    ' Salvataggio Temporaneo Modifiche
    Dim CloseForm As Boolean = False

    ' Window Openened Name
    Dim windowname As String = "DataDisplay"

    ' Specifica eventuale inserimento di nuova riga
    Dim InsertPasteRows As Boolean = False

#End Region

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor by default. The order
    ''' matters: controls must exist before the form is parented, and the container must be shown
    ''' before the form's own initialization runs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' My.Forms.dbamdi returns the default instance and creates it on first access, so the
        ' parent assigned here and the form shown on the next line are the same object.
        Me.MdiParent = My.Forms.dbamdi
        My.Forms.dbamdi.Show()
        ' This runs last, after InitializeComponent has created every control and the MDI parent
        ' has been set. Its code can therefore rely on both.
        Form_Initialize_Renamed()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only when disposal is requested explicitly. A finalizer call passes
        ' False, and then managed objects such as components must not be touched.
        If Disposing Then
            ' The designer only creates components when the form holds non-visual components, so
            ' it can be Nothing here.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whichever branch was taken above, so the form's window handle and
        ' child controls are always released.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' With WithEvents, event handlers are attached automatically through Handles clauses and move
    ''' along whenever one of these fields is reassigned.
    ''' </summary>
    Public WithEvents comsel As System.Windows.Forms.Button
    Public WithEvents chknew As System.Windows.Forms.CheckBox
    Public WithEvents comrel As System.Windows.Forms.Button
    Public WithEvents cmbrel As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents statinfo1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statinfo2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statinfo3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statinfo4 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statinfo5 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statinfo6 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statinfo7 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statinfo As System.Windows.Forms.StatusStrip
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public WithEvents lblmsg As System.Windows.Forms.Label
    ''' <summary>
    ''' ToolStripMenuItemArray comes from the VB6 compatibility library. It groups menu items so
    ''' that a single handler can serve them all and tell them apart by index.
    ''' </summary>
    Public WithEvents mened As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menfr As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menhcol As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menshowval As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menwin As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents s As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents _menrowu_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menrowu_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menrowu_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menrowu_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menrowu_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents o As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _menfr_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menufc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menufr As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents qv As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menhidecol As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menundoh2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menundoha2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents c As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mensel_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mensel_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mensel_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents q1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menc3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents D As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menfilt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xd As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _menshowval_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menshowval_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menshowval_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menx As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menval As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_7 As System.Windows.Forms.ToolStripMenuItem

End Class
