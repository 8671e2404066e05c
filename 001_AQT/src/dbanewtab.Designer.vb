<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbanewtab
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents comcopy As System.Windows.Forms.Button
    Public WithEvents comcancel As System.Windows.Forms.Button
    Public WithEvents comok As System.Windows.Forms.Button
    Public WithEvents cmbdb As System.Windows.Forms.ComboBox
    Public WithEvents cmbtab As System.Windows.Forms.ComboBox
    Public WithEvents cmbdbs As System.Windows.Forms.ComboBox
    Public WithEvents txtsearch As System.Windows.Forms.TextBox
    Public WithEvents tv As System.Windows.Forms.TreeView
    Public WithEvents tvfav As System.Windows.Forms.TreeView
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblsearch As System.Windows.Forms.Label
    Public WithEvents _sstable_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents comudr As System.Windows.Forms.Button
    Public WithEvents _sstable_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents sstable As System.Windows.Forms.TabControl
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public WithEvents menview As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents _menview_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menview_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menref As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menvt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbanewtab))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comabort = New System.Windows.Forms.Button()
        Me.comcopy = New System.Windows.Forms.Button()
        Me.comcancel = New System.Windows.Forms.Button()
        Me.comok = New System.Windows.Forms.Button()
        Me.sstable = New System.Windows.Forms.TabControl()
        Me._sstable_TabPage0 = New System.Windows.Forms.TabPage()
        Me.sc = New System.Windows.Forms.SplitContainer()
        Me.tvfav = New System.Windows.Forms.TreeView()
        Me.cmbdbs = New System.Windows.Forms.ComboBox()
        Me.cmbdb = New System.Windows.Forms.ComboBox()
        Me.tv = New System.Windows.Forms.TreeView()
        Me.pnlxg = New System.Windows.Forms.Panel()
        Me.xgNewTab = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.cmr1 = New Xceed.Grid.ColumnManagerRow()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbtab = New System.Windows.Forms.ComboBox()
        Me.txtsearch = New System.Windows.Forms.TextBox()
        Me.lblsearch = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._sstable_TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmbseltab = New System.Windows.Forms.ComboBox()
        Me.xgJoins = New Xceed.Grid.GridControl()
        Me.dataRowTemplate2 = New Xceed.Grid.DataRow()
        Me.cmr2 = New Xceed.Grid.ColumnManagerRow()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.comudr = New System.Windows.Forms.Button()
        Me.statmsg = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.menview = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._menview_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menview_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.menvt = New System.Windows.Forms.ToolStripMenuItem()
        Me.menref = New System.Windows.Forms.ToolStripMenuItem()
        Me.tc = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.sstable.SuspendLayout()
        Me._sstable_TabPage0.SuspendLayout()
        Me.sc.Panel1.SuspendLayout()
        Me.sc.Panel2.SuspendLayout()
        Me.sc.SuspendLayout()
        Me.pnlxg.SuspendLayout()
        CType(Me.xgNewTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._sstable_TabPage1.SuspendLayout()
        CType(Me.xgJoins, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statmsg.SuspendLayout()
        CType(Me.menview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.tc.SuspendLayout()
        Me.SuspendLayout()
        '
        'comabort
        '
        Me.comabort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.Enabled = False
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(340, 452)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(67, 25)
        Me.comabort.TabIndex = 10
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'comcopy
        '
        Me.comcopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comcopy.BackColor = System.Drawing.SystemColors.Control
        Me.comcopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcopy.Location = New System.Drawing.Point(149, 452)
        Me.comcopy.Name = "comcopy"
        Me.comcopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcopy.Size = New System.Drawing.Size(111, 25)
        Me.comcopy.TabIndex = 9
        Me.comcopy.Text = "Copy Table Name"
        Me.comcopy.UseVisualStyleBackColor = True
        '
        'comcancel
        '
        Me.comcancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comcancel.BackColor = System.Drawing.SystemColors.Control
        Me.comcancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcancel.Location = New System.Drawing.Point(577, 452)
        Me.comcancel.Name = "comcancel"
        Me.comcancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcancel.Size = New System.Drawing.Size(65, 25)
        Me.comcancel.TabIndex = 6
        Me.comcancel.Text = "Close"
        Me.comcancel.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(8, 452)
        Me.comok.MaximumSize = New System.Drawing.Size(65, 25)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(65, 25)
        Me.comok.TabIndex = 5
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'sstable
        '
        Me.sstable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sstable.Controls.Add(Me._sstable_TabPage0)
        Me.sstable.Controls.Add(Me._sstable_TabPage1)
        Me.sstable.ItemSize = New System.Drawing.Size(42, 18)
        Me.sstable.Location = New System.Drawing.Point(8, 32)
        Me.sstable.Margin = New System.Windows.Forms.Padding(3, 3, 3, 30)
        Me.sstable.Name = "sstable"
        Me.sstable.SelectedIndex = 1
        Me.sstable.Size = New System.Drawing.Size(634, 414)
        Me.sstable.TabIndex = 1
        '
        '_sstable_TabPage0
        '
        Me._sstable_TabPage0.Controls.Add(Me.sc)
        Me._sstable_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._sstable_TabPage0.Name = "_sstable_TabPage0"
        Me._sstable_TabPage0.Size = New System.Drawing.Size(626, 388)
        Me._sstable_TabPage0.TabIndex = 0
        Me._sstable_TabPage0.Text = "Select Table"
        '
        'sc
        '
        Me.sc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sc.Location = New System.Drawing.Point(6, 3)
        Me.sc.Name = "sc"
        '
        'sc.Panel1
        '
        Me.sc.Panel1.Controls.Add(Me.tvfav)
        Me.sc.Panel1.Controls.Add(Me.cmbdbs)
        Me.sc.Panel1.Controls.Add(Me.cmbdb)
        Me.sc.Panel1.Controls.Add(Me.tv)
        '
        'sc.Panel2
        '
        Me.sc.Panel2.Controls.Add(Me.pnlxg)
        Me.sc.Panel2.Controls.Add(Me.cmbtab)
        Me.sc.Panel2.Controls.Add(Me.txtsearch)
        Me.sc.Panel2.Controls.Add(Me.lblsearch)
        Me.sc.Panel2.Controls.Add(Me.Label1)
        Me.sc.Size = New System.Drawing.Size(617, 382)
        Me.sc.SplitterDistance = 205
        Me.sc.TabIndex = 17
        '
        'tvfav
        '
        Me.tvfav.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvfav.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvfav.HideSelection = False
        Me.tvfav.Indent = 12
        Me.tvfav.Location = New System.Drawing.Point(5, 30)
        Me.tvfav.Name = "tvfav"
        Me.tvfav.Size = New System.Drawing.Size(196, 322)
        Me.tvfav.TabIndex = 16
        '
        'cmbdbs
        '
        Me.cmbdbs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbdbs.BackColor = System.Drawing.SystemColors.Window
        Me.cmbdbs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbdbs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdbs.Location = New System.Drawing.Point(5, 358)
        Me.cmbdbs.Name = "cmbdbs"
        Me.cmbdbs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbdbs.Size = New System.Drawing.Size(196, 21)
        Me.cmbdbs.TabIndex = 11
        Me.cmbdbs.Visible = False
        '
        'cmbdb
        '
        Me.cmbdb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbdb.BackColor = System.Drawing.SystemColors.Window
        Me.cmbdb.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbdb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdb.Location = New System.Drawing.Point(5, 3)
        Me.cmbdb.Name = "cmbdb"
        Me.cmbdb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbdb.Size = New System.Drawing.Size(196, 21)
        Me.cmbdb.TabIndex = 13
        '
        'tv
        '
        Me.tv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tv.HideSelection = False
        Me.tv.Indent = 12
        Me.tv.Location = New System.Drawing.Point(5, 30)
        Me.tv.Name = "tv"
        Me.tv.Size = New System.Drawing.Size(196, 322)
        Me.tv.TabIndex = 2
        '
        'pnlxg
        '
        Me.pnlxg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlxg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlxg.Controls.Add(Me.xgNewTab)
        Me.pnlxg.Controls.Add(Me.Label4)
        Me.pnlxg.Location = New System.Drawing.Point(6, 30)
        Me.pnlxg.Name = "pnlxg"
        Me.pnlxg.Size = New System.Drawing.Size(399, 322)
        Me.pnlxg.TabIndex = 13
        '
        'xgNewTab
        '
        Me.xgNewTab.DataRowTemplate = Me.dataRowTemplate1
        Me.xgNewTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xgNewTab.FixedHeaderRows.Add(Me.cmr1)
        Me.xgNewTab.Location = New System.Drawing.Point(0, 0)
        Me.xgNewTab.Name = "xgNewTab"
        Me.xgNewTab.Size = New System.Drawing.Size(397, 320)
        Me.xgNewTab.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(21, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(352, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "AQT is fetching the data - please wait or click on Abort"
        '
        'cmbtab
        '
        Me.cmbtab.BackColor = System.Drawing.SystemColors.Window
        Me.cmbtab.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbtab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbtab.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbtab.Location = New System.Drawing.Point(5, 3)
        Me.cmbtab.Name = "cmbtab"
        Me.cmbtab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbtab.Size = New System.Drawing.Size(213, 21)
        Me.cmbtab.TabIndex = 12
        '
        'txtsearch
        '
        Me.txtsearch.AcceptsReturn = True
        Me.txtsearch.BackColor = System.Drawing.SystemColors.Window
        Me.txtsearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsearch.Location = New System.Drawing.Point(266, 5)
        Me.txtsearch.MaxLength = 0
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsearch.Size = New System.Drawing.Size(73, 20)
        Me.txtsearch.TabIndex = 3
        '
        'lblsearch
        '
        Me.lblsearch.BackColor = System.Drawing.SystemColors.Control
        Me.lblsearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblsearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblsearch.Location = New System.Drawing.Point(345, 6)
        Me.lblsearch.Name = "lblsearch"
        Me.lblsearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblsearch.Size = New System.Drawing.Size(60, 20)
        Me.lblsearch.TabIndex = 4
        Me.lblsearch.Text = "Filter"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(4, 362)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(240, 17)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "You can select multiple items using Ctrl and Shift"
        Me.Label1.Visible = False
        '
        '_sstable_TabPage1
        '
        Me._sstable_TabPage1.Controls.Add(Me.cmbseltab)
        Me._sstable_TabPage1.Controls.Add(Me.xgJoins)
        Me._sstable_TabPage1.Controls.Add(Me.Label2)
        Me._sstable_TabPage1.Controls.Add(Me.Label3)
        Me._sstable_TabPage1.Controls.Add(Me.comudr)
        Me._sstable_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._sstable_TabPage1.Name = "_sstable_TabPage1"
        Me._sstable_TabPage1.Size = New System.Drawing.Size(626, 388)
        Me._sstable_TabPage1.TabIndex = 1
        Me._sstable_TabPage1.Text = "Select Known Relationships"
        '
        'cmbseltab
        '
        Me.cmbseltab.FormattingEnabled = True
        Me.cmbseltab.Location = New System.Drawing.Point(190, 9)
        Me.cmbseltab.Name = "cmbseltab"
        Me.cmbseltab.Size = New System.Drawing.Size(297, 21)
        Me.cmbseltab.TabIndex = 20
        '
        'xgJoins
        '
        Me.xgJoins.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgJoins.DataRowTemplate = Me.dataRowTemplate2
        Me.xgJoins.FixedHeaderRows.Add(Me.cmr2)
        Me.xgJoins.Location = New System.Drawing.Point(11, 36)
        Me.xgJoins.Name = "xgJoins"
        Me.xgJoins.Size = New System.Drawing.Size(622, 253)
        Me.xgJoins.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(5, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(175, 15)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Show the known relationships for "
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(8, 292)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(617, 33)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'comudr
        '
        Me.comudr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comudr.BackColor = System.Drawing.SystemColors.Control
        Me.comudr.Cursor = System.Windows.Forms.Cursors.Default
        Me.comudr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comudr.Location = New System.Drawing.Point(210, 328)
        Me.comudr.Name = "comudr"
        Me.comudr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comudr.Size = New System.Drawing.Size(177, 34)
        Me.comudr.TabIndex = 7
        Me.comudr.Text = "View User-Defined Relationships"
        Me.comudr.UseVisualStyleBackColor = True
        Me.comudr.Visible = False
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 485)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(654, 22)
        Me.statmsg.TabIndex = 0
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(639, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_menview_0
        '
        Me.menview.SetIndex(Me._menview_0, CType(0, Short))
        Me._menview_0.Name = "_menview_0"
        Me._menview_0.Size = New System.Drawing.Size(142, 22)
        Me._menview_0.Text = "Objects"
        '
        '_menview_1
        '
        Me.menview.SetIndex(Me._menview_1, CType(1, Short))
        Me._menview_1.Name = "_menview_1"
        Me._menview_1.Size = New System.Drawing.Size(142, 22)
        Me._menview_1.Text = "Favorites"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menvt})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(654, 24)
        Me.MainMenu1.TabIndex = 11
        '
        'menvt
        '
        Me.menvt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menview_0, Me._menview_1, Me.menref})
        Me.menvt.Name = "menvt"
        Me.menvt.Size = New System.Drawing.Size(41, 20)
        Me.menvt.Text = "View"
        '
        'menref
        '
        Me.menref.Name = "menref"
        Me.menref.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menref.Size = New System.Drawing.Size(142, 22)
        Me.menref.Text = "Refresh"
        '
        'tc
        '
        Me.tc.Controls.Add(Me.TabPage1)
        Me.tc.Controls.Add(Me.TabPage2)
        Me.tc.Location = New System.Drawing.Point(459, 463)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(34, 13)
        Me.tc.TabIndex = 12
        Me.tc.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(26, 0)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(26, 0)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dbanewtab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.comcancel
        Me.ClientSize = New System.Drawing.Size(654, 507)
        Me.Controls.Add(Me.tc)
        Me.Controls.Add(Me.comabort)
        Me.Controls.Add(Me.comcopy)
        Me.Controls.Add(Me.comcancel)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.sstable)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 43)
        Me.Name = "dbanewtab"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.sstable.ResumeLayout(False)
        Me._sstable_TabPage0.ResumeLayout(False)
        Me.sc.Panel1.ResumeLayout(False)
        Me.sc.Panel2.ResumeLayout(False)
        Me.sc.Panel2.PerformLayout()
        Me.sc.ResumeLayout(False)
        Me.pnlxg.ResumeLayout(False)
        Me.pnlxg.PerformLayout()
        CType(Me.xgNewTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._sstable_TabPage1.ResumeLayout(False)
        CType(Me.xgJoins, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.menview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.tc.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents xgNewTab As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents cmr1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents xgJoins As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate2 As Xceed.Grid.DataRow
    Friend WithEvents cmr2 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents cmbseltab As System.Windows.Forms.ComboBox
    Friend WithEvents sc As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlxg As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
#End Region
End Class
