Partial Friend Class dbagui
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' These fields are set before InitializeComponent, so any handler that runs while the
        ' controls are being built already sees these values.
        comb2 = New Xceed.Editors.WinComboBox()
        colClick = False
        windowname = "QueryBuilder"
        InitializeComponent()
        ' Setting MdiParent makes this window a child of dbamdi, which must be an MDI container or
        ' the assignment throws. Referring to My.Forms.dbamdi creates its default instance if none
        ' exists yet.
        MdiParent = My.Forms.dbamdi
        My.Forms.dbamdi.Show()
        ' This runs only after the controls exist and the parent is set, so the setup code can use
        ' both.
        Form_Initialize_Renamed()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose. On the finalizer path, other
        ' managed objects may already be gone.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call always runs, so the form's own controls are disposed in both cases.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' With WithEvents, Handles clauses attach to whatever control is in the field. Assigning a new
    ''' control moves the handlers onto it.
    ''' </summary>
    Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents statmsgp As System.Windows.Forms.StatusStrip
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents _sstab_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents comjdel As System.Windows.Forms.Button
    Public WithEvents commodjoin As System.Windows.Forms.Button
    Public WithEvents comnewjoin As System.Windows.Forms.Button
    Public WithEvents frmjoin As System.Windows.Forms.Panel
    Public WithEvents comexpnew As System.Windows.Forms.Button
    Public WithEvents comexpr As System.Windows.Forms.Button
    Public WithEvents comdeltab As System.Windows.Forms.Button
    Public WithEvents comnewtab As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _sstab_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents chkdistinct As System.Windows.Forms.CheckBox
    Public WithEvents comselnone As System.Windows.Forms.Button
    Public WithEvents comselall As System.Windows.Forms.Button
    Public WithEvents frmsel As System.Windows.Forms.Panel
    Public WithEvents cmbtabs As System.Windows.Forms.ComboBox
    Public WithEvents lstcols As System.Windows.Forms.CheckedListBox
    Public WithEvents commodcol As System.Windows.Forms.Button
    Public WithEvents comdelcol As System.Windows.Forms.Button
    Public WithEvents comnewcol As System.Windows.Forms.Button
    Public WithEvents frmcols As System.Windows.Forms.Panel
    Public WithEvents _sstab_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents _comgroupexp_1 As System.Windows.Forms.Button
    Public WithEvents _opthaving_1 As System.Windows.Forms.RadioButton
    Public WithEvents _opthaving_0 As System.Windows.Forms.RadioButton
    Public WithEvents frmhaving As System.Windows.Forms.GroupBox
    Public WithEvents chkwnum As System.Windows.Forms.CheckBox
    Public WithEvents comwnew As System.Windows.Forms.Button
    Public WithEvents comwdel As System.Windows.Forms.Button
    Public WithEvents comwmod As System.Windows.Forms.Button
    Public WithEvents txtwhere As System.Windows.Forms.TextBox
    Public WithEvents _sstab_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents vsoff1 As System.Windows.Forms.VScrollBar
    Public WithEvents vsoff0 As System.Windows.Forms.VScrollBar
    Public WithEvents txtoff1 As System.Windows.Forms.TextBox
    Public WithEvents txtoff0 As System.Windows.Forms.TextBox
    Public WithEvents vstabid1 As System.Windows.Forms.VScrollBar
    Public WithEvents txttabid1 As System.Windows.Forms.TextBox
    Public WithEvents _opttabid_4 As System.Windows.Forms.RadioButton
    Public WithEvents vstabid0 As System.Windows.Forms.VScrollBar
    Public WithEvents _opttabid_3 As System.Windows.Forms.RadioButton
    Public WithEvents _opttabid_0 As System.Windows.Forms.RadioButton
    Public WithEvents txttabid0 As System.Windows.Forms.TextBox
    Public WithEvents _opttabid_1 As System.Windows.Forms.RadioButton
    Public WithEvents _opttabid_2 As System.Windows.Forms.RadioButton
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents _fpopt_5 As System.Windows.Forms.GroupBox
    Public WithEvents _comlinb_0 As System.Windows.Forms.Button
    Public WithEvents _comlinb_1 As System.Windows.Forms.Button
    Public WithEvents _optbcol_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optbcol_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optbcol_2 As System.Windows.Forms.RadioButton
    Public WithEvents FramePlus3 As System.Windows.Forms.GroupBox
    Public WithEvents chkbon As System.Windows.Forms.CheckBox
End Class
