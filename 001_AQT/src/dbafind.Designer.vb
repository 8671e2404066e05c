<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbafind
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnclose = New System.Windows.Forms.Button()
        Me.comsearch = New System.Windows.Forms.Button()
        Me.btnpause = New System.Windows.Forms.Button()
        Me.comabort = New System.Windows.Forms.Button()
        Me.chkclear = New System.Windows.Forms.CheckBox()
        Me.sc = New System.Windows.Forms.SplitContainer()
        Me.xgtables = New Xceed.Grid.GridControl()
        Me.xgtab_drt = New Xceed.Grid.DataRow()
        Me.xgtab_colmgr = New Xceed.Grid.ColumnManagerRow()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.rband = New System.Windows.Forms.RadioButton()
        Me.rbor = New System.Windows.Forms.RadioButton()
        Me.txts3 = New System.Windows.Forms.TextBox()
        Me.txts2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txts1 = New System.Windows.Forms.TextBox()
        Me.chkcase = New System.Windows.Forms.CheckBox()
        Me.lsttypes = New System.Windows.Forms.CheckedListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.comsearchtype = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.commore = New System.Windows.Forms.Button()
        Me.txtfilter = New System.Windows.Forms.TextBox()
        Me.lblfilt = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtsearch = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mensavelist = New System.Windows.Forms.ToolStripMenuItem()
        Me.menopenlist = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mensel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menselA = New System.Windows.Forms.ToolStripMenuItem()
        Me.menselN = New System.Windows.Forms.ToolStripMenuItem()
        Me.menviewH = New System.Windows.Forms.ToolStripMenuItem()
        Me.menshowsel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menshowsearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.menshow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menshowa = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mensql = New System.Windows.Forms.ToolStripMenuItem()
        Me.mencols = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelpT = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.tc = New System.Windows.Forms.TabControl()
        Me.stat = New System.Windows.Forms.StatusStrip()
        Me.statmsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.congrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mencopygrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menrow0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menrow1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menrow2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menrow3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menrow4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.men0 = New System.Windows.Forms.ToolStripSeparator()
        Me.menselall = New System.Windows.Forms.ToolStripMenuItem()
        Me.menselcol = New System.Windows.Forms.ToolStripMenuItem()
        Me.menselrow = New System.Windows.Forms.ToolStripMenuItem()
        Me.menview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mencopyc = New System.Windows.Forms.ToolStripMenuItem()
        Me.men1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mennum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mentot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menref = New System.Windows.Forms.ToolStripMenuItem()
        Me.menrename = New System.Windows.Forms.ToolStripMenuItem()
        Me.menprint = New System.Windows.Forms.ToolStripMenuItem()
        Me.statm = New System.Windows.Forms.StatusStrip()
        Me.statmain = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel2.SuspendLayout()
        Me.sc.Panel1.SuspendLayout()
        Me.sc.Panel2.SuspendLayout()
        Me.sc.SuspendLayout()
        CType(Me.xgtables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgtab_drt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgtab_colmgr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.stat.SuspendLayout()
        Me.congrid.SuspendLayout()
        Me.statm.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnclose)
        Me.Panel2.Controls.Add(Me.comsearch)
        Me.Panel2.Controls.Add(Me.btnpause)
        Me.Panel2.Controls.Add(Me.comabort)
        Me.Panel2.Controls.Add(Me.chkclear)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 401)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(937, 39)
        Me.Panel2.TabIndex = 3
        '
        'btnclose
        '
        Me.btnclose.Location = New System.Drawing.Point(854, 6)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(71, 30)
        Me.btnclose.TabIndex = 53
        Me.btnclose.Text = "Close"
        Me.btnclose.UseVisualStyleBackColor = True
        '
        'comsearch
        '
        Me.comsearch.Enabled = False
        Me.comsearch.Location = New System.Drawing.Point(36, 3)
        Me.comsearch.Name = "comsearch"
        Me.comsearch.Size = New System.Drawing.Size(67, 30)
        Me.comsearch.TabIndex = 40
        Me.comsearch.Text = "Search"
        Me.comsearch.UseVisualStyleBackColor = True
        '
        'btnpause
        '
        Me.btnpause.Enabled = False
        Me.btnpause.Location = New System.Drawing.Point(175, 3)
        Me.btnpause.Name = "btnpause"
        Me.btnpause.Size = New System.Drawing.Size(65, 30)
        Me.btnpause.TabIndex = 52
        Me.btnpause.Text = "Pause"
        Me.btnpause.UseVisualStyleBackColor = True
        '
        'comabort
        '
        Me.comabort.Enabled = False
        Me.comabort.Location = New System.Drawing.Point(324, 3)
        Me.comabort.Name = "comabort"
        Me.comabort.Size = New System.Drawing.Size(71, 30)
        Me.comabort.TabIndex = 41
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'chkclear
        '
        Me.chkclear.AutoSize = True
        Me.chkclear.Checked = True
        Me.chkclear.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkclear.Location = New System.Drawing.Point(469, 11)
        Me.chkclear.Name = "chkclear"
        Me.chkclear.Size = New System.Drawing.Size(147, 17)
        Me.chkclear.TabIndex = 44
        Me.chkclear.Text = "Clear results when search"
        Me.chkclear.UseVisualStyleBackColor = True
        '
        'sc
        '
        Me.sc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sc.Location = New System.Drawing.Point(0, 0)
        Me.sc.Name = "sc"
        Me.sc.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sc.Panel1
        '
        Me.sc.Panel1.Controls.Add(Me.xgtables)
        Me.sc.Panel1.Controls.Add(Me.Panel1)
        Me.sc.Panel1.Controls.Add(Me.MenuStrip1)
        '
        'sc.Panel2
        '
        Me.sc.Panel2.Controls.Add(Me.tc)
        Me.sc.Size = New System.Drawing.Size(937, 401)
        Me.sc.SplitterDistance = 282
        Me.sc.TabIndex = 0
        '
        'xgtables
        '
        Me.xgtables.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xgtables.DataRowTemplate = Me.xgtab_drt
        Me.xgtables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xgtables.FixedHeaderRows.Add(Me.xgtab_colmgr)
        Me.xgtables.Location = New System.Drawing.Point(0, 211)
        Me.xgtables.Name = "xgtables"
        Me.xgtables.RowSelectorPane.Visible = True
        Me.xgtables.Size = New System.Drawing.Size(937, 71)
        Me.xgtables.TabIndex = 37
        Me.xgtables.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.rband)
        Me.Panel1.Controls.Add(Me.rbor)
        Me.Panel1.Controls.Add(Me.txts3)
        Me.Panel1.Controls.Add(Me.txts2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txts1)
        Me.Panel1.Controls.Add(Me.chkcase)
        Me.Panel1.Controls.Add(Me.lsttypes)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.comsearchtype)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.commore)
        Me.Panel1.Controls.Add(Me.txtfilter)
        Me.Panel1.Controls.Add(Me.lblfilt)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtsearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(937, 187)
        Me.Panel1.TabIndex = 41
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(516, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 13)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "Show rows meeting"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "also for"
        '
        'rband
        '
        Me.rband.AutoSize = True
        Me.rband.Location = New System.Drawing.Point(621, 62)
        Me.rband.Name = "rband"
        Me.rband.Size = New System.Drawing.Size(127, 17)
        Me.rband.TabIndex = 54
        Me.rband.Text = "ALL conditions (AND)"
        Me.rband.UseVisualStyleBackColor = True
        '
        'rbor
        '
        Me.rbor.AutoSize = True
        Me.rbor.Checked = True
        Me.rbor.Location = New System.Drawing.Point(621, 39)
        Me.rbor.Name = "rbor"
        Me.rbor.Size = New System.Drawing.Size(118, 17)
        Me.rbor.TabIndex = 55
        Me.rbor.TabStop = True
        Me.rbor.Text = "ANY condition (OR)"
        Me.rbor.UseVisualStyleBackColor = True
        '
        'txts3
        '
        Me.txts3.Location = New System.Drawing.Point(379, 46)
        Me.txts3.Name = "txts3"
        Me.txts3.Size = New System.Drawing.Size(129, 20)
        Me.txts3.TabIndex = 58
        '
        'txts2
        '
        Me.txts2.Location = New System.Drawing.Point(227, 44)
        Me.txts2.Name = "txts2"
        Me.txts2.Size = New System.Drawing.Size(129, 20)
        Me.txts2.TabIndex = 57
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 53
        '
        'txts1
        '
        Me.txts1.Location = New System.Drawing.Point(81, 44)
        Me.txts1.Name = "txts1"
        Me.txts1.Size = New System.Drawing.Size(129, 20)
        Me.txts1.TabIndex = 56
        '
        'chkcase
        '
        Me.chkcase.AutoSize = True
        Me.chkcase.Location = New System.Drawing.Point(379, 13)
        Me.chkcase.Name = "chkcase"
        Me.chkcase.Size = New System.Drawing.Size(82, 17)
        Me.chkcase.TabIndex = 51
        Me.chkcase.Text = "Ignore case"
        Me.chkcase.UseVisualStyleBackColor = True
        '
        'lsttypes
        '
        Me.lsttypes.FormattingEnabled = True
        Me.lsttypes.Location = New System.Drawing.Point(346, 80)
        Me.lsttypes.Name = "lsttypes"
        Me.lsttypes.Size = New System.Drawing.Size(162, 94)
        Me.lsttypes.TabIndex = 49
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(229, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 13)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Search Column Types"
        '
        'comsearchtype
        '
        Me.comsearchtype.FormattingEnabled = True
        Me.comsearchtype.Location = New System.Drawing.Point(81, 80)
        Me.comsearchtype.Name = "comsearchtype"
        Me.comsearchtype.Size = New System.Drawing.Size(129, 21)
        Me.comsearchtype.TabIndex = 47
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Search type"
        '
        'commore
        '
        Me.commore.Location = New System.Drawing.Point(276, 13)
        Me.commore.Name = "commore"
        Me.commore.Size = New System.Drawing.Size(34, 20)
        Me.commore.TabIndex = 45
        Me.commore.Text = ">>>"
        Me.commore.UseVisualStyleBackColor = True
        '
        'txtfilter
        '
        Me.txtfilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtfilter.Location = New System.Drawing.Point(840, 12)
        Me.txtfilter.Name = "txtfilter"
        Me.txtfilter.Size = New System.Drawing.Size(84, 20)
        Me.txtfilter.TabIndex = 43
        '
        'lblfilt
        '
        Me.lblfilt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblfilt.AutoSize = True
        Me.lblfilt.Location = New System.Drawing.Point(805, 13)
        Me.lblfilt.Name = "lblfilt"
        Me.lblfilt.Size = New System.Drawing.Size(29, 13)
        Me.lblfilt.TabIndex = 42
        Me.lblfilt.Text = "Filter"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Search for"
        '
        'txtsearch
        '
        Me.txtsearch.Location = New System.Drawing.Point(81, 13)
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.Size = New System.Drawing.Size(189, 20)
        Me.txtsearch.TabIndex = 38
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.mensel, Me.menviewH, Me.menhelpT})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(937, 24)
        Me.MenuStrip1.TabIndex = 42
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensavelist, Me.menopenlist, Me.ToolStripSeparator5, Me.menclose})
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'mensavelist
        '
        Me.mensavelist.Name = "mensavelist"
        Me.mensavelist.Size = New System.Drawing.Size(212, 22)
        Me.mensavelist.Text = "&Save list of selected tables"
        '
        'menopenlist
        '
        Me.menopenlist.Name = "menopenlist"
        Me.menopenlist.Size = New System.Drawing.Size(212, 22)
        Me.menopenlist.Text = "&Load list of selected tables"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(209, 6)
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(212, 22)
        Me.menclose.Text = "&Close"
        '
        'mensel
        '
        Me.mensel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menselA, Me.menselN})
        Me.mensel.Name = "mensel"
        Me.mensel.Size = New System.Drawing.Size(50, 20)
        Me.mensel.Text = "&Select"
        '
        'menselA
        '
        Me.menselA.Name = "menselA"
        Me.menselA.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.menselA.Size = New System.Drawing.Size(180, 22)
        Me.menselA.Text = "Select &All"
        '
        'menselN
        '
        Me.menselN.Name = "menselN"
        Me.menselN.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.menselN.Size = New System.Drawing.Size(180, 22)
        Me.menselN.Text = "Select &None"
        '
        'menviewH
        '
        Me.menviewH.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menshowsel, Me.menshowsearch, Me.menshow, Me.ToolStripSeparator3, Me.menshowa, Me.ToolStripSeparator4, Me.mensql, Me.mencols})
        Me.menviewH.Name = "menviewH"
        Me.menviewH.Size = New System.Drawing.Size(44, 20)
        Me.menviewH.Text = "&View"
        '
        'menshowsel
        '
        Me.menshowsel.Name = "menshowsel"
        Me.menshowsel.Size = New System.Drawing.Size(214, 22)
        Me.menshowsel.Text = "&Only show selected tables"
        '
        'menshowsearch
        '
        Me.menshowsearch.Name = "menshowsearch"
        Me.menshowsearch.Size = New System.Drawing.Size(214, 22)
        Me.menshowsearch.Text = "Only show &searched tables"
        '
        'menshow
        '
        Me.menshow.Name = "menshow"
        Me.menshow.Size = New System.Drawing.Size(214, 22)
        Me.menshow.Text = "Only show &matched tables"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(211, 6)
        '
        'menshowa
        '
        Me.menshowa.Name = "menshowa"
        Me.menshowa.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.menshowa.Size = New System.Drawing.Size(214, 22)
        Me.menshowa.Text = "Show &all tables"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(211, 6)
        '
        'mensql
        '
        Me.mensql.Enabled = False
        Me.mensql.Name = "mensql"
        Me.mensql.Size = New System.Drawing.Size(214, 22)
        Me.mensql.Text = "Show Search S&QL"
        '
        'mencols
        '
        Me.mencols.Enabled = False
        Me.mencols.Name = "mencols"
        Me.mencols.Size = New System.Drawing.Size(214, 22)
        Me.mencols.Text = "Show &Columns Searched"
        '
        'menhelpT
        '
        Me.menhelpT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhelp})
        Me.menhelpT.Name = "menhelpT"
        Me.menhelpT.Size = New System.Drawing.Size(44, 20)
        Me.menhelpT.Text = "&Help"
        '
        'menhelp
        '
        Me.menhelp.Name = "menhelp"
        Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhelp.Size = New System.Drawing.Size(118, 22)
        Me.menhelp.Text = "&Help"
        '
        'tc
        '
        Me.tc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc.Location = New System.Drawing.Point(0, 0)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(937, 115)
        Me.tc.TabIndex = 0
        '
        'stat
        '
        Me.stat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statmsg})
        Me.stat.Location = New System.Drawing.Point(0, 462)
        Me.stat.Name = "stat"
        Me.stat.Size = New System.Drawing.Size(937, 22)
        Me.stat.TabIndex = 1
        Me.stat.Text = "StatusStrip1"
        '
        'statmsg
        '
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(922, 17)
        Me.statmsg.Spring = True
        Me.statmsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'congrid
        '
        Me.congrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mencopygrid, Me.ToolStripSeparator2, Me.menrow0, Me.menrow1, Me.menrow2, Me.menrow3, Me.menrow4, Me.men0, Me.menselall, Me.menselcol, Me.menselrow, Me.menview, Me.mencopyc, Me.men1, Me.mennum, Me.mentot, Me.ToolStripSeparator1, Me.menref, Me.menrename, Me.menprint})
        Me.congrid.Name = "congrid"
        Me.congrid.Size = New System.Drawing.Size(230, 380)
        '
        'mencopygrid
        '
        Me.mencopygrid.Name = "mencopygrid"
        Me.mencopygrid.Size = New System.Drawing.Size(229, 22)
        Me.mencopygrid.Tag = "copyg"
        Me.mencopygrid.Text = "Copy to Data Display window"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(226, 6)
        '
        'menrow0
        '
        Me.menrow0.Name = "menrow0"
        Me.menrow0.Size = New System.Drawing.Size(229, 22)
        Me.menrow0.Tag = "rows"
        Me.menrow0.Text = "Show Row Detail"
        '
        'menrow1
        '
        Me.menrow1.Name = "menrow1"
        Me.menrow1.Size = New System.Drawing.Size(229, 22)
        Me.menrow1.Tag = "rowu"
        Me.menrow1.Text = "Update Row"
        '
        'menrow2
        '
        Me.menrow2.Name = "menrow2"
        Me.menrow2.Size = New System.Drawing.Size(229, 22)
        Me.menrow2.Tag = "rowd"
        Me.menrow2.Text = "Delete Row"
        '
        'menrow3
        '
        Me.menrow3.Name = "menrow3"
        Me.menrow3.Size = New System.Drawing.Size(229, 22)
        Me.menrow3.Tag = "rowdup"
        Me.menrow3.Text = "Insert a row just like this one"
        '
        'menrow4
        '
        Me.menrow4.Name = "menrow4"
        Me.menrow4.Size = New System.Drawing.Size(229, 22)
        Me.menrow4.Tag = "rowi"
        Me.menrow4.Text = "Insert new row"
        '
        'men0
        '
        Me.men0.Name = "men0"
        Me.men0.Size = New System.Drawing.Size(226, 6)
        '
        'menselall
        '
        Me.menselall.Name = "menselall"
        Me.menselall.Size = New System.Drawing.Size(229, 22)
        Me.menselall.Tag = "sel"
        Me.menselall.Text = "Select All"
        '
        'menselcol
        '
        Me.menselcol.Name = "menselcol"
        Me.menselcol.Size = New System.Drawing.Size(229, 22)
        Me.menselcol.Tag = "selc"
        Me.menselcol.Text = "Select Column"
        '
        'menselrow
        '
        Me.menselrow.Name = "menselrow"
        Me.menselrow.Size = New System.Drawing.Size(229, 22)
        Me.menselrow.Tag = "selr"
        Me.menselrow.Text = "Select Row"
        '
        'menview
        '
        Me.menview.Name = "menview"
        Me.menview.Size = New System.Drawing.Size(229, 22)
        Me.menview.Tag = "view"
        Me.menview.Text = "View"
        '
        'mencopyc
        '
        Me.mencopyc.Name = "mencopyc"
        Me.mencopyc.Size = New System.Drawing.Size(229, 22)
        Me.mencopyc.Tag = "copyc"
        Me.mencopyc.Text = "Copy Cell"
        '
        'men1
        '
        Me.men1.Name = "men1"
        Me.men1.Size = New System.Drawing.Size(226, 6)
        '
        'mennum
        '
        Me.mennum.Name = "mennum"
        Me.mennum.Size = New System.Drawing.Size(229, 22)
        Me.mennum.Tag = "num"
        Me.mennum.Text = "Show Row Numbers"
        '
        'mentot
        '
        Me.mentot.Name = "mentot"
        Me.mentot.Size = New System.Drawing.Size(229, 22)
        Me.mentot.Tag = "tot"
        Me.mentot.Text = "Show Totals"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(226, 6)
        '
        'menref
        '
        Me.menref.Name = "menref"
        Me.menref.Size = New System.Drawing.Size(229, 22)
        Me.menref.Tag = "ref"
        Me.menref.Text = "Refresh Grid"
        '
        'menrename
        '
        Me.menrename.Name = "menrename"
        Me.menrename.Size = New System.Drawing.Size(229, 22)
        Me.menrename.Tag = "ren"
        Me.menrename.Text = "Rename tab"
        '
        'menprint
        '
        Me.menprint.Name = "menprint"
        Me.menprint.Size = New System.Drawing.Size(229, 22)
        Me.menprint.Tag = "prt"
        Me.menprint.Text = "Print"
        '
        'statm
        '
        Me.statm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statmain})
        Me.statm.Location = New System.Drawing.Point(0, 440)
        Me.statm.Name = "statm"
        Me.statm.Size = New System.Drawing.Size(937, 22)
        Me.statm.TabIndex = 2
        Me.statm.Text = "StatusStrip1"
        '
        'statmain
        '
        Me.statmain.Name = "statmain"
        Me.statmain.Size = New System.Drawing.Size(922, 17)
        Me.statmain.Spring = True
        Me.statmain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dbafind
        '
        Me.AcceptButton = Me.comsearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(937, 484)
        Me.Controls.Add(Me.sc)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.statm)
        Me.Controls.Add(Me.stat)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "dbafind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Find Text"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.sc.Panel1.ResumeLayout(False)
        Me.sc.Panel1.PerformLayout()
        Me.sc.Panel2.ResumeLayout(False)
        Me.sc.ResumeLayout(False)
        CType(Me.xgtables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgtab_drt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgtab_colmgr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.stat.ResumeLayout(False)
        Me.stat.PerformLayout()
        Me.congrid.ResumeLayout(False)
        Me.statm.ResumeLayout(False)
        Me.statm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sc As System.Windows.Forms.SplitContainer
    Friend WithEvents comsearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtsearch As System.Windows.Forms.TextBox
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents stat As System.Windows.Forms.StatusStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents comabort As System.Windows.Forms.Button
    Friend WithEvents statmsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mensel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menselA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menselN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtfilter As System.Windows.Forms.TextBox
    Friend WithEvents lblfilt As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkclear As System.Windows.Forms.CheckBox
    Friend WithEvents congrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mencopygrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menrow0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrow1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrow2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrow3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrow4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents men0 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menselall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menselcol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menselrow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencopyc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents men1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mennum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mentot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menref As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menprint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents commore As System.Windows.Forms.Button
    Friend WithEvents lsttypes As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents comsearchtype As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkcase As System.Windows.Forms.CheckBox
    Friend WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menviewH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshowa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnpause As System.Windows.Forms.Button
    Friend WithEvents menshowsel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menshowsearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents statm As System.Windows.Forms.StatusStrip
    Friend WithEvents statmain As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mensavelist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menopenlist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mensql As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mencols As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents xgtables As Xceed.Grid.GridControl
    Private WithEvents xgtab_drt As Xceed.Grid.DataRow
    Private WithEvents xgtab_colmgr As Xceed.Grid.ColumnManagerRow
    Friend WithEvents rbor As System.Windows.Forms.RadioButton
    Friend WithEvents rband As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txts3 As System.Windows.Forms.TextBox
    Friend WithEvents txts2 As System.Windows.Forms.TextBox
    Friend WithEvents txts1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents menhelpT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnclose As System.Windows.Forms.Button
End Class
