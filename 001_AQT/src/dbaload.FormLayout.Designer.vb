Partial Friend Class dbaload
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.comdown = New System.Windows.Forms.Button
        Me.comup = New System.Windows.Forms.Button
        Me.comreset = New System.Windows.Forms.Button
        Me.Comdef = New System.Windows.Forms.Button
        Me._comabove_2 = New System.Windows.Forms.Button
        Me._comabove_0 = New System.Windows.Forms.Button
        Me.comedit = New System.Windows.Forms.Button
        Me._comload_0 = New System.Windows.Forms.Button
        Me._comload_1 = New System.Windows.Forms.Button
        Me.comrefresh = New System.Windows.Forms.Button
        Me.ss = New System.Windows.Forms.TabControl
        Me._ss_TabPage0 = New System.Windows.Forms.TabPage
        Me.tvsource = New System.Windows.Forms.TreeView
        Me._frm_3 = New System.Windows.Forms.GroupBox
        Me.txtquery = New System.Windows.Forms.TextBox
        Me._cmbdbs_2 = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me._frm_2 = New System.Windows.Forms.GroupBox
        Me._comsel_1 = New System.Windows.Forms.Button
        Me._cmbdbs_1 = New System.Windows.Forms.ComboBox
        Me._cmbtable_1 = New System.Windows.Forms.ComboBox
        Me.chksametab1 = New System.Windows.Forms.CheckBox
        Me.chksametab2 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me._frm_4 = New System.Windows.Forms.GroupBox
        Me.cmbencoding = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me._cmbfile_0 = New System.Windows.Forms.ComboBox
        Me.comviewf = New System.Windows.Forms.Button
        Me.txtdelim = New System.Windows.Forms.TextBox
        Me.chkrowflag = New System.Windows.Forms.CheckBox
        Me.txtsdelim = New System.Windows.Forms.TextBox
        Me._comview_0 = New System.Windows.Forms.Button
        Me._comselfile_0 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me._frm_5 = New System.Windows.Forms.GroupBox
        Me.chkxldates = New System.Windows.Forms.CheckBox
        Me.chkro = New System.Windows.Forms.CheckBox
        Me.chkxlnative = New System.Windows.Forms.CheckBox
        Me.txtecellc = New System.Windows.Forms.TextBox
        Me.txtecellr = New System.Windows.Forms.TextBox
        Me.txtscellc = New System.Windows.Forms.TextBox
        Me.txtscellr = New System.Windows.Forms.TextBox
        Me._comselfile_1 = New System.Windows.Forms.Button
        Me._comview_1 = New System.Windows.Forms.Button
        Me.chkrowflag_xl = New System.Windows.Forms.CheckBox
        Me._cmbfile_1 = New System.Windows.Forms.ComboBox
        Me.cmbsheet = New System.Windows.Forms.ComboBox
        Me.comact = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me._ss_TabPage1 = New System.Windows.Forms.TabPage
        Me.txtmsg = New System.Windows.Forms.TextBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.btnscan = New System.Windows.Forms.Button
        Me.Label29 = New System.Windows.Forms.Label
        Me._comssel_1 = New System.Windows.Forms.Button
        Me._comssel_0 = New System.Windows.Forms.Button
        Me.xgTab = New Xceed.Grid.GridControl
        Me.drtT = New Xceed.Grid.DataRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.btnauto = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.xgSource = New Xceed.Grid.GridControl
        Me.drtS = New Xceed.Grid.DataRow
        Me.ColumnManagerRow2 = New Xceed.Grid.ColumnManagerRow
        Me._ss_TabPage2 = New System.Windows.Forms.TabPage
        Me.gpfunc = New System.Windows.Forms.GroupBox
        Me.txtcolfunc5 = New System.Windows.Forms.TextBox
        Me.txtcoltype5 = New System.Windows.Forms.TextBox
        Me.txtcolfunc4 = New System.Windows.Forms.TextBox
        Me.txtcolfunc3 = New System.Windows.Forms.TextBox
        Me.txtcolfunc2 = New System.Windows.Forms.TextBox
        Me.txtcolfunc1 = New System.Windows.Forms.TextBox
        Me.txtcoltype4 = New System.Windows.Forms.TextBox
        Me.txtcoltype3 = New System.Windows.Forms.TextBox
        Me.txtcoltype2 = New System.Windows.Forms.TextBox
        Me.txtcoltype1 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.FramePlus1 = New System.Windows.Forms.GroupBox
        Me.chkidentity = New System.Windows.Forms.CheckBox
        Me._chkmode_1 = New System.Windows.Forms.CheckBox
        Me.chkscript = New System.Windows.Forms.CheckBox
        Me._chkmode_0 = New System.Windows.Forms.CheckBox
        Me.txtkey = New System.Windows.Forms.TextBox
        Me.comkey = New System.Windows.Forms.Button
        Me.cmbmode = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.frmtab = New System.Windows.Forms.GroupBox
        Me.txtdbname = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtnumrows = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtmapping = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.chkreview = New System.Windows.Forms.CheckBox
        Me.txttspace = New System.Windows.Forms.TextBox
        Me.chkdrop = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.FramePlus3 = New System.Windows.Forms.GroupBox
        Me._optcommit_0 = New System.Windows.Forms.RadioButton
        Me.txtcomm = New System.Windows.Forms.TextBox
        Me._optcommit_1 = New System.Windows.Forms.RadioButton
        Me._optcommit_2 = New System.Windows.Forms.RadioButton
        Me.Label15 = New System.Windows.Forms.Label
        Me.FramePlus2 = New System.Windows.Forms.GroupBox
        Me.chkcommadec = New System.Windows.Forms.CheckBox
        Me.chkdel = New System.Windows.Forms.CheckBox
        Me.txtsrow = New System.Windows.Forms.TextBox
        Me.txtmaxrows = New System.Windows.Forms.TextBox
        Me.chknull = New System.Windows.Forms.CheckBox
        Me.chktodate = New System.Windows.Forms.CheckBox
        Me.chkfblank = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me._ss_TabPage3 = New System.Windows.Forms.TabPage
        Me.FramePlus5 = New System.Windows.Forms.GroupBox
        Me._comviewoutfile_1 = New System.Windows.Forms.Button
        Me.FramePlus6 = New System.Windows.Forms.GroupBox
        Me._optdup_1 = New System.Windows.Forms.RadioButton
        Me._optdupstop_0 = New System.Windows.Forms.RadioButton
        Me._optdup_0 = New System.Windows.Forms.RadioButton
        Me._optdupstop_1 = New System.Windows.Forms.RadioButton
        Me.txtdup = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.FramePlus7 = New System.Windows.Forms.GroupBox
        Me._optotherstop_0 = New System.Windows.Forms.RadioButton
        Me._optotherstop_1 = New System.Windows.Forms.RadioButton
        Me._optother_1 = New System.Windows.Forms.RadioButton
        Me._optother_0 = New System.Windows.Forms.RadioButton
        Me.txterr = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me._comseloutfile_1 = New System.Windows.Forms.Button
        Me._txtoutfile_1 = New System.Windows.Forms.TextBox
        Me._comviewoutfile_2 = New System.Windows.Forms.Button
        Me._comseloutfile_2 = New System.Windows.Forms.Button
        Me._txtoutfile_2 = New System.Windows.Forms.TextBox
        Me._comviewoutfile_0 = New System.Windows.Forms.Button
        Me._comseloutfile_0 = New System.Windows.Forms.Button
        Me._txtoutfile_0 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.framebut = New System.Windows.Forms.Panel
        Me.comexit = New System.Windows.Forms.Button
        Me.comabort = New System.Windows.Forms.Button
        Me.comscript = New System.Windows.Forms.Button
        Me.chkcreate = New System.Windows.Forms.CheckBox
        Me._cmbtable_0 = New System.Windows.Forms.ComboBox
        Me._cmbdbs_0 = New System.Windows.Forms.ComboBox
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._comsel_0 = New System.Windows.Forms.Button
        Me.lblmode = New System.Windows.Forms.Label
        Me.lblwarning = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkmode = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.cmbdbs = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cmbfile = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.comabove = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.comload = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.comsel = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.comselfile = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.comseloutfile = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.comssel = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.comview = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.comviewoutfile = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.optcommit = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optdup = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optdupstop = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optother = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optotherstop = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.txtoutfile = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem
        Me.menopen = New System.Windows.Forms.ToolStripMenuItem
        Me.mensave = New System.Windows.Forms.ToolStripMenuItem
        Me.menviewload = New System.Windows.Forms.ToolStripMenuItem
        Me.x = New System.Windows.Forms.ToolStripSeparator
        Me.menshow = New System.Windows.Forms.ToolStripMenuItem
        Me.menht = New System.Windows.Forms.ToolStripMenuItem
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ss.SuspendLayout()
        Me._ss_TabPage0.SuspendLayout()
        Me._frm_3.SuspendLayout()
        Me._frm_2.SuspendLayout()
        Me._frm_4.SuspendLayout()
        Me._frm_5.SuspendLayout()
        Me._ss_TabPage1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.xgTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drtT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drtS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage2.SuspendLayout()
        Me.gpfunc.SuspendLayout()
        Me.FramePlus1.SuspendLayout()
        Me.frmtab.SuspendLayout()
        Me.FramePlus3.SuspendLayout()
        Me.FramePlus2.SuspendLayout()
        Me._ss_TabPage3.SuspendLayout()
        Me.FramePlus5.SuspendLayout()
        Me.FramePlus6.SuspendLayout()
        Me.FramePlus7.SuspendLayout()
        Me.framebut.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.chkmode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbdbs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comabove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comselfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comseloutfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comssel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comviewoutfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optcommit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optdup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optdupstop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optotherstop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtoutfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'comdown
        '
        Me.comdown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comdown.BackColor = System.Drawing.SystemColors.Control
        Me.comdown.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdown.Location = New System.Drawing.Point(171, 371)
        Me.comdown.Name = "comdown"
        Me.comdown.Size = New System.Drawing.Size(50, 25)
        Me.comdown.TabIndex = 133
        Me.comdown.Text = "Down"
        Me.ToolTip1.SetToolTip(Me.comdown, "Move row down")
        Me.comdown.UseVisualStyleBackColor = True
        '
        'comup
        '
        Me.comup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comup.BackColor = System.Drawing.SystemColors.Control
        Me.comup.Cursor = System.Windows.Forms.Cursors.Default
        Me.comup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comup.Location = New System.Drawing.Point(115, 371)
        Me.comup.Name = "comup"
        Me.comup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comup.Size = New System.Drawing.Size(50, 25)
        Me.comup.TabIndex = 132
        Me.comup.Text = "Up"
        Me.ToolTip1.SetToolTip(Me.comup, "Move row up")
        Me.comup.UseVisualStyleBackColor = True
        '
        'comreset
        '
        Me.comreset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comreset.BackColor = System.Drawing.SystemColors.Control
        Me.comreset.Cursor = System.Windows.Forms.Cursors.Default
        Me.comreset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comreset.Location = New System.Drawing.Point(339, 371)
        Me.comreset.Name = "comreset"
        Me.comreset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comreset.Size = New System.Drawing.Size(50, 25)
        Me.comreset.TabIndex = 84
        Me.comreset.Text = "Reset"
        Me.ToolTip1.SetToolTip(Me.comreset, "Reset columns")
        Me.comreset.UseVisualStyleBackColor = True
        '
        'Comdef
        '
        Me.Comdef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Comdef.BackColor = System.Drawing.SystemColors.Control
        Me.Comdef.Cursor = System.Windows.Forms.Cursors.Default
        Me.Comdef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Comdef.Location = New System.Drawing.Point(283, 371)
        Me.Comdef.Name = "Comdef"
        Me.Comdef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Comdef.Size = New System.Drawing.Size(50, 25)
        Me.Comdef.TabIndex = 62
        Me.Comdef.Text = "Default"
        Me.ToolTip1.SetToolTip(Me.Comdef, "Add extra rows to match columns being loaded")
        Me.Comdef.UseVisualStyleBackColor = True
        '
        '_comabove_2
        '
        Me._comabove_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._comabove_2.BackColor = System.Drawing.SystemColors.Control
        Me._comabove_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comabove_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabove.SetIndex(Me._comabove_2, CType(2, Short))
        Me._comabove_2.Location = New System.Drawing.Point(59, 371)
        Me._comabove_2.Name = "_comabove_2"
        Me._comabove_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comabove_2.Size = New System.Drawing.Size(50, 25)
        Me._comabove_2.TabIndex = 63
        Me._comabove_2.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me._comabove_2, "Delete row")
        Me._comabove_2.UseVisualStyleBackColor = True
        '
        '_comabove_0
        '
        Me._comabove_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._comabove_0.BackColor = System.Drawing.SystemColors.Control
        Me._comabove_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comabove_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabove.SetIndex(Me._comabove_0, CType(0, Short))
        Me._comabove_0.Location = New System.Drawing.Point(3, 371)
        Me._comabove_0.Name = "_comabove_0"
        Me._comabove_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comabove_0.Size = New System.Drawing.Size(50, 25)
        Me._comabove_0.TabIndex = 64
        Me._comabove_0.Text = "Insert"
        Me.ToolTip1.SetToolTip(Me._comabove_0, "Insert a new row")
        Me._comabove_0.UseVisualStyleBackColor = True
        '
        'comedit
        '
        Me.comedit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comedit.BackColor = System.Drawing.SystemColors.Control
        Me.comedit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comedit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comedit.Location = New System.Drawing.Point(227, 371)
        Me.comedit.Name = "comedit"
        Me.comedit.Size = New System.Drawing.Size(50, 25)
        Me.comedit.TabIndex = 135
        Me.comedit.Text = "Edit"
        Me.ToolTip1.SetToolTip(Me.comedit, "Edit Load Specification")
        Me.comedit.UseVisualStyleBackColor = True
        '
        '_comload_0
        '
        Me._comload_0.BackColor = System.Drawing.SystemColors.Control
        Me._comload_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comload_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comload.SetIndex(Me._comload_0, CType(0, Short))
        Me._comload_0.Location = New System.Drawing.Point(2, 3)
        Me._comload_0.Name = "_comload_0"
        Me._comload_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comload_0.Size = New System.Drawing.Size(81, 25)
        Me._comload_0.TabIndex = 0
        Me._comload_0.Text = "Load Data"
        Me.ToolTip1.SetToolTip(Me._comload_0, "Run the Data Loader")
        Me._comload_0.UseVisualStyleBackColor = True
        '
        '_comload_1
        '
        Me._comload_1.BackColor = System.Drawing.SystemColors.Control
        Me._comload_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comload_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comload.SetIndex(Me._comload_1, CType(1, Short))
        Me._comload_1.Location = New System.Drawing.Point(128, 3)
        Me._comload_1.Name = "_comload_1"
        Me._comload_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comload_1.Size = New System.Drawing.Size(81, 25)
        Me._comload_1.TabIndex = 1
        Me._comload_1.Text = "Preview"
        Me.ToolTip1.SetToolTip(Me._comload_1, "Show the data that will be loaded")
        Me._comload_1.UseVisualStyleBackColor = True
        '
        'comrefresh
        '
        Me.comrefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comrefresh.BackColor = System.Drawing.SystemColors.Control
        Me.comrefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.comrefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comrefresh.Location = New System.Drawing.Point(180, 371)
        Me.comrefresh.Name = "comrefresh"
        Me.comrefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comrefresh.Size = New System.Drawing.Size(79, 25)
        Me.comrefresh.TabIndex = 10
        Me.comrefresh.Text = "Refresh Cols"
        Me.ToolTip1.SetToolTip(Me.comrefresh, "Reload columns")
        Me.comrefresh.UseVisualStyleBackColor = True
        '
        'ss
        '
        Me.ss.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ss.Controls.Add(Me._ss_TabPage0)
        Me.ss.Controls.Add(Me._ss_TabPage1)
        Me.ss.Controls.Add(Me._ss_TabPage2)
        Me.ss.Controls.Add(Me._ss_TabPage3)
        Me.ss.ItemSize = New System.Drawing.Size(42, 18)
        Me.ss.Location = New System.Drawing.Point(8, 87)
        Me.ss.Name = "ss"
        Me.ss.SelectedIndex = 3
        Me.ss.Size = New System.Drawing.Size(836, 528)
        Me.ss.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ss, "Show the Load Using Inserts script")
        '
        '_ss_TabPage0
        '
        Me._ss_TabPage0.Controls.Add(Me._frm_4)
        Me._ss_TabPage0.Controls.Add(Me.tvsource)
        Me._ss_TabPage0.Controls.Add(Me._frm_3)
        Me._ss_TabPage0.Controls.Add(Me._frm_2)
        Me._ss_TabPage0.Controls.Add(Me._frm_5)
        Me._ss_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage0.Name = "_ss_TabPage0"
        Me._ss_TabPage0.Size = New System.Drawing.Size(828, 502)
        Me._ss_TabPage0.TabIndex = 0
        Me._ss_TabPage0.Text = "Source"
        '
        'tvsource
        '
        Me.tvsource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvsource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvsource.HideSelection = False
        Me.tvsource.Indent = 16
        Me.tvsource.Location = New System.Drawing.Point(8, 10)
        Me.tvsource.Name = "tvsource"
        Me.tvsource.Size = New System.Drawing.Size(150, 418)
        Me.tvsource.TabIndex = 9
        '
        '_frm_3
        '
        Me._frm_3.BackColor = System.Drawing.SystemColors.Control
        Me._frm_3.Controls.Add(Me.txtquery)
        Me._frm_3.Controls.Add(Me._cmbdbs_2)
        Me._frm_3.Controls.Add(Me.Label12)
        Me._frm_3.Controls.Add(Me.Label17)
        Me._frm_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frm_3.ForeColor = System.Drawing.Color.Blue
        Me._frm_3.Location = New System.Drawing.Point(164, 136)
        Me._frm_3.Name = "_frm_3"
        Me._frm_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frm_3.Size = New System.Drawing.Size(497, 277)
        Me._frm_3.TabIndex = 31
        Me._frm_3.TabStop = False
        Me._frm_3.Tag = "Q"
        Me._frm_3.Text = "Load data from Query"
        '
        'txtquery
        '
        Me.txtquery.AcceptsReturn = True
        Me.txtquery.BackColor = System.Drawing.SystemColors.Window
        Me.txtquery.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtquery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtquery.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtquery.Location = New System.Drawing.Point(16, 40)
        Me.txtquery.MaxLength = 0
        Me.txtquery.Multiline = True
        Me.txtquery.Name = "txtquery"
        Me.txtquery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtquery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtquery.Size = New System.Drawing.Size(473, 195)
        Me.txtquery.TabIndex = 33
        '
        '_cmbdbs_2
        '
        Me._cmbdbs_2.BackColor = System.Drawing.SystemColors.Window
        Me._cmbdbs_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbdbs_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbdbs_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdbs.SetIndex(Me._cmbdbs_2, CType(2, Short))
        Me._cmbdbs_2.Location = New System.Drawing.Point(168, 240)
        Me._cmbdbs_2.Name = "_cmbdbs_2"
        Me._cmbdbs_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbdbs_2.Size = New System.Drawing.Size(193, 21)
        Me._cmbdbs_2.TabIndex = 32
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(24, 244)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(145, 17)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Run query against database"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(16, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(145, 17)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "Query text"
        '
        '_frm_2
        '
        Me._frm_2.BackColor = System.Drawing.SystemColors.Control
        Me._frm_2.Controls.Add(Me._comsel_1)
        Me._frm_2.Controls.Add(Me._cmbdbs_1)
        Me._frm_2.Controls.Add(Me._cmbtable_1)
        Me._frm_2.Controls.Add(Me.chksametab1)
        Me._frm_2.Controls.Add(Me.chksametab2)
        Me._frm_2.Controls.Add(Me.Label2)
        Me._frm_2.Controls.Add(Me.Label18)
        Me._frm_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frm_2.ForeColor = System.Drawing.Color.Blue
        Me._frm_2.Location = New System.Drawing.Point(161, 105)
        Me._frm_2.Name = "_frm_2"
        Me._frm_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frm_2.Size = New System.Drawing.Size(505, 197)
        Me._frm_2.TabIndex = 23
        Me._frm_2.TabStop = False
        Me._frm_2.Tag = "T"
        Me._frm_2.Text = "Load data from Table"
        '
        '_comsel_1
        '
        Me._comsel_1.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comsel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_1, CType(1, Short))
        Me._comsel_1.Location = New System.Drawing.Point(472, 32)
        Me._comsel_1.Name = "_comsel_1"
        Me._comsel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_1.Size = New System.Drawing.Size(25, 19)
        Me._comsel_1.TabIndex = 28
        Me._comsel_1.Text = "..."
        Me._comsel_1.UseVisualStyleBackColor = True
        '
        '_cmbdbs_1
        '
        Me._cmbdbs_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbdbs_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbdbs_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbdbs_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdbs.SetIndex(Me._cmbdbs_1, CType(1, Short))
        Me._cmbdbs_1.Location = New System.Drawing.Point(72, 64)
        Me._cmbdbs_1.Name = "_cmbdbs_1"
        Me._cmbdbs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbdbs_1.Size = New System.Drawing.Size(193, 21)
        Me._cmbdbs_1.TabIndex = 27
        '
        '_cmbtable_1
        '
        Me._cmbtable_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbtable_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbtable_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbtable_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cmbtable_1.Location = New System.Drawing.Point(72, 32)
        Me._cmbtable_1.Name = "_cmbtable_1"
        Me._cmbtable_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbtable_1.Size = New System.Drawing.Size(393, 21)
        Me._cmbtable_1.TabIndex = 26
        '
        'chksametab1
        '
        Me.chksametab1.BackColor = System.Drawing.SystemColors.Control
        Me.chksametab1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksametab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chksametab1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chksametab1.Location = New System.Drawing.Point(8, 96)
        Me.chksametab1.Name = "chksametab1"
        Me.chksametab1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksametab1.Size = New System.Drawing.Size(265, 17)
        Me.chksametab1.TabIndex = 25
        Me.chksametab1.Text = "Use same schema and table name as target table"
        Me.chksametab1.UseVisualStyleBackColor = False
        '
        'chksametab2
        '
        Me.chksametab2.BackColor = System.Drawing.SystemColors.Control
        Me.chksametab2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksametab2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chksametab2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chksametab2.Location = New System.Drawing.Point(8, 120)
        Me.chksametab2.Name = "chksametab2"
        Me.chksametab2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksametab2.Size = New System.Drawing.Size(209, 17)
        Me.chksametab2.TabIndex = 24
        Me.chksametab2.Text = "Use same table name as target table"
        Me.chksametab2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "in Database"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(57, 17)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "Table"
        '
        '_frm_4
        '
        Me._frm_4.BackColor = System.Drawing.SystemColors.Control
        Me._frm_4.Controls.Add(Me.cmbencoding)
        Me._frm_4.Controls.Add(Me.Label31)
        Me._frm_4.Controls.Add(Me._cmbfile_0)
        Me._frm_4.Controls.Add(Me.comviewf)
        Me._frm_4.Controls.Add(Me.txtdelim)
        Me._frm_4.Controls.Add(Me.chkrowflag)
        Me._frm_4.Controls.Add(Me.txtsdelim)
        Me._frm_4.Controls.Add(Me._comview_0)
        Me._frm_4.Controls.Add(Me._comselfile_0)
        Me._frm_4.Controls.Add(Me.Label5)
        Me._frm_4.Controls.Add(Me.Label3)
        Me._frm_4.Controls.Add(Me.Label23)
        Me._frm_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frm_4.ForeColor = System.Drawing.Color.Blue
        Me._frm_4.Location = New System.Drawing.Point(168, 44)
        Me._frm_4.Name = "_frm_4"
        Me._frm_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frm_4.Size = New System.Drawing.Size(497, 169)
        Me._frm_4.TabIndex = 32
        Me._frm_4.TabStop = False
        Me._frm_4.Tag = "F"
        Me._frm_4.Text = "Load data from File"
        '
        'cmbencoding
        '
        Me.cmbencoding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbencoding.FormattingEnabled = True
        Me.cmbencoding.Location = New System.Drawing.Point(82, 135)
        Me.cmbencoding.Name = "cmbencoding"
        Me.cmbencoding.Size = New System.Drawing.Size(191, 21)
        Me.cmbencoding.TabIndex = 24
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(6, 138)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 13)
        Me.Label31.TabIndex = 23
        Me.Label31.Text = "File encoding"
        '
        '_cmbfile_0
        '
        Me._cmbfile_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbfile_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbfile_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbfile_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cmbfile_0.Location = New System.Drawing.Point(8, 40)
        Me._cmbfile_0.Name = "_cmbfile_0"
        Me._cmbfile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbfile_0.Size = New System.Drawing.Size(353, 21)
        Me._cmbfile_0.TabIndex = 19
        '
        'comviewf
        '
        Me.comviewf.BackColor = System.Drawing.SystemColors.Control
        Me.comviewf.Cursor = System.Windows.Forms.Cursors.Default
        Me.comviewf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comviewf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comviewf.Location = New System.Drawing.Point(400, 40)
        Me.comviewf.Name = "comviewf"
        Me.comviewf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comviewf.Size = New System.Drawing.Size(41, 19)
        Me.comviewf.TabIndex = 18
        Me.comviewf.Text = "Edit"
        Me.comviewf.UseVisualStyleBackColor = True
        '
        'txtdelim
        '
        Me.txtdelim.AcceptsReturn = True
        Me.txtdelim.BackColor = System.Drawing.SystemColors.Window
        Me.txtdelim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdelim.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdelim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdelim.Location = New System.Drawing.Point(96, 72)
        Me.txtdelim.MaxLength = 0
        Me.txtdelim.Name = "txtdelim"
        Me.txtdelim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdelim.Size = New System.Drawing.Size(41, 20)
        Me.txtdelim.TabIndex = 17
        '
        'chkrowflag
        '
        Me.chkrowflag.BackColor = System.Drawing.SystemColors.Control
        Me.chkrowflag.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkrowflag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkrowflag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkrowflag.Location = New System.Drawing.Point(8, 104)
        Me.chkrowflag.Name = "chkrowflag"
        Me.chkrowflag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkrowflag.Size = New System.Drawing.Size(161, 17)
        Me.chkrowflag.TabIndex = 16
        Me.chkrowflag.Text = "First line has Column Names"
        Me.chkrowflag.UseVisualStyleBackColor = False
        '
        'txtsdelim
        '
        Me.txtsdelim.AcceptsReturn = True
        Me.txtsdelim.BackColor = System.Drawing.SystemColors.Window
        Me.txtsdelim.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsdelim.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsdelim.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsdelim.Location = New System.Drawing.Point(232, 72)
        Me.txtsdelim.MaxLength = 0
        Me.txtsdelim.Name = "txtsdelim"
        Me.txtsdelim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsdelim.Size = New System.Drawing.Size(41, 20)
        Me.txtsdelim.TabIndex = 15
        '
        '_comview_0
        '
        Me._comview_0.BackColor = System.Drawing.SystemColors.Control
        Me._comview_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comview_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comview_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comview_0.Location = New System.Drawing.Point(448, 40)
        Me._comview_0.Name = "_comview_0"
        Me._comview_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comview_0.Size = New System.Drawing.Size(41, 19)
        Me._comview_0.TabIndex = 14
        Me._comview_0.Text = "View"
        Me._comview_0.UseVisualStyleBackColor = True
        '
        '_comselfile_0
        '
        Me._comselfile_0.BackColor = System.Drawing.SystemColors.Control
        Me._comselfile_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comselfile_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comselfile_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comselfile_0.Location = New System.Drawing.Point(368, 40)
        Me._comselfile_0.Name = "_comselfile_0"
        Me._comselfile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comselfile_0.Size = New System.Drawing.Size(25, 19)
        Me._comselfile_0.TabIndex = 13
        Me._comselfile_0.Text = "..."
        Me._comselfile_0.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(152, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(81, 17)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "String Delimiter"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(89, 17)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Column Delimiter"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(57, 17)
        Me.Label23.TabIndex = 20
        Me.Label23.Text = "File name"
        '
        '_frm_5
        '
        Me._frm_5.BackColor = System.Drawing.SystemColors.Control
        Me._frm_5.Controls.Add(Me.chkxldates)
        Me._frm_5.Controls.Add(Me.chkro)
        Me._frm_5.Controls.Add(Me.chkxlnative)
        Me._frm_5.Controls.Add(Me.txtecellc)
        Me._frm_5.Controls.Add(Me.txtecellr)
        Me._frm_5.Controls.Add(Me.txtscellc)
        Me._frm_5.Controls.Add(Me.txtscellr)
        Me._frm_5.Controls.Add(Me._comselfile_1)
        Me._frm_5.Controls.Add(Me._comview_1)
        Me._frm_5.Controls.Add(Me.chkrowflag_xl)
        Me._frm_5.Controls.Add(Me._cmbfile_1)
        Me._frm_5.Controls.Add(Me.cmbsheet)
        Me._frm_5.Controls.Add(Me.comact)
        Me._frm_5.Controls.Add(Me.Label22)
        Me._frm_5.Controls.Add(Me.Label21)
        Me._frm_5.Controls.Add(Me.Label19)
        Me._frm_5.Controls.Add(Me.Label16)
        Me._frm_5.Controls.Add(Me.Label20)
        Me._frm_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frm_5.ForeColor = System.Drawing.Color.Blue
        Me._frm_5.Location = New System.Drawing.Point(172, 13)
        Me._frm_5.Name = "_frm_5"
        Me._frm_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frm_5.Size = New System.Drawing.Size(497, 229)
        Me._frm_5.TabIndex = 38
        Me._frm_5.TabStop = False
        Me._frm_5.Tag = "X"
        Me._frm_5.Text = "Load data from Excel Worksheet"
        '
        'chkxldates
        '
        Me.chkxldates.AutoSize = True
        Me.chkxldates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkxldates.ForeColor = System.Drawing.Color.Black
        Me.chkxldates.Location = New System.Drawing.Point(8, 193)
        Me.chkxldates.Name = "chkxldates"
        Me.chkxldates.Size = New System.Drawing.Size(189, 17)
        Me.chkxldates.TabIndex = 54
        Me.chkxldates.Text = "Format Date values as yyyy-mm-dd"
        Me.chkxldates.UseVisualStyleBackColor = True
        '
        'chkro
        '
        Me.chkro.AutoSize = True
        Me.chkro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkro.ForeColor = System.Drawing.Color.Black
        Me.chkro.Location = New System.Drawing.Point(8, 169)
        Me.chkro.Name = "chkro"
        Me.chkro.Size = New System.Drawing.Size(171, 17)
        Me.chkro.TabIndex = 53
        Me.chkro.Text = "Open Worksheet as ReadOnly"
        Me.chkro.UseVisualStyleBackColor = True
        '
        'chkxlnative
        '
        Me.chkxlnative.AutoSize = True
        Me.chkxlnative.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkxlnative.ForeColor = System.Drawing.Color.Black
        Me.chkxlnative.Location = New System.Drawing.Point(8, 146)
        Me.chkxlnative.Name = "chkxlnative"
        Me.chkxlnative.Size = New System.Drawing.Size(228, 17)
        Me.chkxlnative.TabIndex = 52
        Me.chkxlnative.Text = "Use Native Excel interface (recommended)"
        Me.chkxlnative.UseVisualStyleBackColor = True
        '
        'txtecellc
        '
        Me.txtecellc.AcceptsReturn = True
        Me.txtecellc.BackColor = System.Drawing.SystemColors.Window
        Me.txtecellc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtecellc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtecellc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtecellc.Location = New System.Drawing.Point(296, 88)
        Me.txtecellc.MaxLength = 0
        Me.txtecellc.Name = "txtecellc"
        Me.txtecellc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtecellc.Size = New System.Drawing.Size(41, 20)
        Me.txtecellc.TabIndex = 44
        '
        'txtecellr
        '
        Me.txtecellr.AcceptsReturn = True
        Me.txtecellr.BackColor = System.Drawing.SystemColors.Window
        Me.txtecellr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtecellr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtecellr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtecellr.Location = New System.Drawing.Point(240, 88)
        Me.txtecellr.MaxLength = 0
        Me.txtecellr.Name = "txtecellr"
        Me.txtecellr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtecellr.Size = New System.Drawing.Size(41, 20)
        Me.txtecellr.TabIndex = 43
        '
        'txtscellc
        '
        Me.txtscellc.AcceptsReturn = True
        Me.txtscellc.BackColor = System.Drawing.SystemColors.Window
        Me.txtscellc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtscellc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtscellc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtscellc.Location = New System.Drawing.Point(168, 88)
        Me.txtscellc.MaxLength = 0
        Me.txtscellc.Name = "txtscellc"
        Me.txtscellc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtscellc.Size = New System.Drawing.Size(33, 20)
        Me.txtscellc.TabIndex = 42
        '
        'txtscellr
        '
        Me.txtscellr.AcceptsReturn = True
        Me.txtscellr.BackColor = System.Drawing.SystemColors.Window
        Me.txtscellr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtscellr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtscellr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtscellr.Location = New System.Drawing.Point(128, 88)
        Me.txtscellr.MaxLength = 0
        Me.txtscellr.Name = "txtscellr"
        Me.txtscellr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtscellr.Size = New System.Drawing.Size(33, 20)
        Me.txtscellr.TabIndex = 41
        '
        '_comselfile_1
        '
        Me._comselfile_1.BackColor = System.Drawing.SystemColors.Control
        Me._comselfile_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comselfile_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comselfile_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comselfile_1.Location = New System.Drawing.Point(416, 24)
        Me._comselfile_1.Name = "_comselfile_1"
        Me._comselfile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comselfile_1.Size = New System.Drawing.Size(27, 19)
        Me._comselfile_1.TabIndex = 46
        Me._comselfile_1.Text = "..."
        Me._comselfile_1.UseVisualStyleBackColor = True
        '
        '_comview_1
        '
        Me._comview_1.BackColor = System.Drawing.SystemColors.Control
        Me._comview_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comview_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comview_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comview_1.Location = New System.Drawing.Point(320, 48)
        Me._comview_1.Name = "_comview_1"
        Me._comview_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comview_1.Size = New System.Drawing.Size(49, 19)
        Me._comview_1.TabIndex = 45
        Me._comview_1.Text = "View"
        Me._comview_1.UseVisualStyleBackColor = True
        '
        'chkrowflag_xl
        '
        Me.chkrowflag_xl.BackColor = System.Drawing.SystemColors.Control
        Me.chkrowflag_xl.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkrowflag_xl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkrowflag_xl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkrowflag_xl.Location = New System.Drawing.Point(8, 120)
        Me.chkrowflag_xl.Name = "chkrowflag_xl"
        Me.chkrowflag_xl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkrowflag_xl.Size = New System.Drawing.Size(202, 20)
        Me.chkrowflag_xl.TabIndex = 39
        Me.chkrowflag_xl.Text = "First Row has Column Names"
        Me.chkrowflag_xl.UseVisualStyleBackColor = False
        '
        '_cmbfile_1
        '
        Me._cmbfile_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbfile_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbfile_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmbfile_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cmbfile_1.Location = New System.Drawing.Point(72, 24)
        Me._cmbfile_1.Name = "_cmbfile_1"
        Me._cmbfile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbfile_1.Size = New System.Drawing.Size(337, 21)
        Me._cmbfile_1.TabIndex = 38
        '
        'cmbsheet
        '
        Me.cmbsheet.BackColor = System.Drawing.SystemColors.Window
        Me.cmbsheet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbsheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbsheet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbsheet.Location = New System.Drawing.Point(72, 48)
        Me.cmbsheet.Name = "cmbsheet"
        Me.cmbsheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbsheet.Size = New System.Drawing.Size(241, 21)
        Me.cmbsheet.Sorted = True
        Me.cmbsheet.TabIndex = 40
        '
        'comact
        '
        Me.comact.BackColor = System.Drawing.SystemColors.Control
        Me.comact.Cursor = System.Windows.Forms.Cursors.Default
        Me.comact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comact.Location = New System.Drawing.Point(408, 152)
        Me.comact.Name = "comact"
        Me.comact.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comact.Size = New System.Drawing.Size(81, 19)
        Me.comact.TabIndex = 37
        Me.comact.Text = "Activate Excel"
        Me.comact.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(121, 17)
        Me.Label22.TabIndex = 51
        Me.Label22.Text = "Worksheet Active Area"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(344, 88)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(61, 17)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "(row,col)"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(216, 88)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(17, 17)
        Me.Label19.TabIndex = 49
        Me.Label19.Text = "to"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(65, 17)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "Worksheet"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(57, 17)
        Me.Label20.TabIndex = 47
        Me.Label20.Text = "Excel File"
        '
        '_ss_TabPage1
        '
        Me._ss_TabPage1.Controls.Add(Me.txtmsg)
        Me._ss_TabPage1.Controls.Add(Me.SplitContainer1)
        Me._ss_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage1.Name = "_ss_TabPage1"
        Me._ss_TabPage1.Size = New System.Drawing.Size(828, 502)
        Me._ss_TabPage1.TabIndex = 1
        Me._ss_TabPage1.Text = "Mapping"
        '
        'txtmsg
        '
        Me.txtmsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtmsg.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.txtmsg.Location = New System.Drawing.Point(10, 413)
        Me.txtmsg.Multiline = True
        Me.txtmsg.Name = "txtmsg"
        Me.txtmsg.Size = New System.Drawing.Size(796, 39)
        Me.txtmsg.TabIndex = 133
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(10, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnscan)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label29)
        Me.SplitContainer1.Panel1.Controls.Add(Me._comssel_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.comrefresh)
        Me.SplitContainer1.Panel1.Controls.Add(Me._comssel_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.xgTab)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnauto)
        Me.SplitContainer1.Panel2.Controls.Add(Me.comedit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label30)
        Me.SplitContainer1.Panel2.Controls.Add(Me.comdown)
        Me.SplitContainer1.Panel2.Controls.Add(Me.comup)
        Me.SplitContainer1.Panel2.Controls.Add(Me.comreset)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Comdef)
        Me.SplitContainer1.Panel2.Controls.Add(Me.xgSource)
        Me.SplitContainer1.Panel2.Controls.Add(Me._comabove_2)
        Me.SplitContainer1.Panel2.Controls.Add(Me._comabove_0)
        Me.SplitContainer1.Size = New System.Drawing.Size(796, 404)
        Me.SplitContainer1.SplitterDistance = 347
        Me.SplitContainer1.TabIndex = 132
        '
        'btnscan
        '
        Me.btnscan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnscan.BackColor = System.Drawing.SystemColors.Control
        Me.btnscan.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnscan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnscan.Location = New System.Drawing.Point(269, 371)
        Me.btnscan.Name = "btnscan"
        Me.btnscan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnscan.Size = New System.Drawing.Size(66, 25)
        Me.btnscan.TabIndex = 132
        Me.btnscan.Text = "Scan"
        Me.ToolTip1.SetToolTip(Me.btnscan, "Reload columns")
        Me.btnscan.UseVisualStyleBackColor = True
        Me.btnscan.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(3, 3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(274, 15)
        Me.Label29.TabIndex = 131
        Me.Label29.Text = "This shows you the columns being loaded"
        '
        '_comssel_1
        '
        Me._comssel_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._comssel_1.BackColor = System.Drawing.SystemColors.Control
        Me._comssel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comssel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comssel.SetIndex(Me._comssel_1, CType(1, Short))
        Me._comssel_1.Location = New System.Drawing.Point(93, 371)
        Me._comssel_1.Name = "_comssel_1"
        Me._comssel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comssel_1.Size = New System.Drawing.Size(81, 25)
        Me._comssel_1.TabIndex = 59
        Me._comssel_1.Text = "DeSelect All"
        Me.ToolTip1.SetToolTip(Me._comssel_1, "Select no columns")
        Me._comssel_1.UseVisualStyleBackColor = True
        '
        '_comssel_0
        '
        Me._comssel_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._comssel_0.BackColor = System.Drawing.SystemColors.Control
        Me._comssel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comssel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comssel.SetIndex(Me._comssel_0, CType(0, Short))
        Me._comssel_0.Location = New System.Drawing.Point(3, 371)
        Me._comssel_0.Name = "_comssel_0"
        Me._comssel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comssel_0.Size = New System.Drawing.Size(81, 25)
        Me._comssel_0.TabIndex = 60
        Me._comssel_0.Text = "Select All"
        Me.ToolTip1.SetToolTip(Me._comssel_0, "Select all columns")
        Me._comssel_0.UseVisualStyleBackColor = True
        '
        'xgTab
        '
        Me.xgTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgTab.DataRowTemplate = Me.drtT
        Me.xgTab.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgTab.Location = New System.Drawing.Point(0, 24)
        Me.xgTab.Name = "xgTab"
        Me.xgTab.Size = New System.Drawing.Size(342, 341)
        Me.xgTab.TabIndex = 130
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.AllowSort = False
        '
        'btnauto
        '
        Me.btnauto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnauto.BackColor = System.Drawing.SystemColors.Control
        Me.btnauto.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnauto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnauto.Location = New System.Drawing.Point(395, 371)
        Me.btnauto.Name = "btnauto"
        Me.btnauto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnauto.Size = New System.Drawing.Size(50, 25)
        Me.btnauto.TabIndex = 136
        Me.btnauto.Text = "Auto"
        Me.ToolTip1.SetToolTip(Me.btnauto, "Auto match columns")
        Me.btnauto.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.Location = New System.Drawing.Point(3, 3)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(261, 15)
        Me.Label30.TabIndex = 134
        Me.Label30.Text = "This specifies the data for your columns"
        '
        'xgSource
        '
        Me.xgSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgSource.DataRowTemplate = Me.drtS
        Me.xgSource.FixedHeaderRows.Add(Me.ColumnManagerRow2)
        Me.xgSource.Location = New System.Drawing.Point(0, 24)
        Me.xgSource.Name = "xgSource"
        Me.xgSource.Size = New System.Drawing.Size(442, 341)
        Me.xgSource.TabIndex = 131
        '
        'ColumnManagerRow2
        '
        Me.ColumnManagerRow2.AllowSort = False
        '
        '_ss_TabPage2
        '
        Me._ss_TabPage2.Controls.Add(Me.gpfunc)
        Me._ss_TabPage2.Controls.Add(Me.FramePlus1)
        Me._ss_TabPage2.Controls.Add(Me.frmtab)
        Me._ss_TabPage2.Controls.Add(Me.FramePlus3)
        Me._ss_TabPage2.Controls.Add(Me.FramePlus2)
        Me._ss_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage2.Name = "_ss_TabPage2"
        Me._ss_TabPage2.Size = New System.Drawing.Size(828, 502)
        Me._ss_TabPage2.TabIndex = 2
        Me._ss_TabPage2.Text = "Options"
        '
        'gpfunc
        '
        Me.gpfunc.Controls.Add(Me.txtcolfunc5)
        Me.gpfunc.Controls.Add(Me.txtcoltype5)
        Me.gpfunc.Controls.Add(Me.txtcolfunc4)
        Me.gpfunc.Controls.Add(Me.txtcolfunc3)
        Me.gpfunc.Controls.Add(Me.txtcolfunc2)
        Me.gpfunc.Controls.Add(Me.txtcolfunc1)
        Me.gpfunc.Controls.Add(Me.txtcoltype4)
        Me.gpfunc.Controls.Add(Me.txtcoltype3)
        Me.gpfunc.Controls.Add(Me.txtcoltype2)
        Me.gpfunc.Controls.Add(Me.txtcoltype1)
        Me.gpfunc.Controls.Add(Me.Label36)
        Me.gpfunc.Controls.Add(Me.Label35)
        Me.gpfunc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gpfunc.ForeColor = System.Drawing.Color.Blue
        Me.gpfunc.Location = New System.Drawing.Point(417, 191)
        Me.gpfunc.Name = "gpfunc"
        Me.gpfunc.Size = New System.Drawing.Size(240, 193)
        Me.gpfunc.TabIndex = 80
        Me.gpfunc.TabStop = False
        Me.gpfunc.Text = "Column Functions"
        '
        'txtcolfunc5
        '
        Me.txtcolfunc5.AcceptsReturn = True
        Me.txtcolfunc5.BackColor = System.Drawing.SystemColors.Window
        Me.txtcolfunc5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcolfunc5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcolfunc5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcolfunc5.Location = New System.Drawing.Point(114, 140)
        Me.txtcolfunc5.MaxLength = 0
        Me.txtcolfunc5.Name = "txtcolfunc5"
        Me.txtcolfunc5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcolfunc5.Size = New System.Drawing.Size(98, 20)
        Me.txtcolfunc5.TabIndex = 9
        '
        'txtcoltype5
        '
        Me.txtcoltype5.AcceptsReturn = True
        Me.txtcoltype5.BackColor = System.Drawing.SystemColors.Window
        Me.txtcoltype5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcoltype5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcoltype5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcoltype5.Location = New System.Drawing.Point(12, 140)
        Me.txtcoltype5.MaxLength = 0
        Me.txtcoltype5.Name = "txtcoltype5"
        Me.txtcoltype5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcoltype5.Size = New System.Drawing.Size(81, 20)
        Me.txtcoltype5.TabIndex = 8
        '
        'txtcolfunc4
        '
        Me.txtcolfunc4.AcceptsReturn = True
        Me.txtcolfunc4.BackColor = System.Drawing.SystemColors.Window
        Me.txtcolfunc4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcolfunc4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcolfunc4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcolfunc4.Location = New System.Drawing.Point(114, 114)
        Me.txtcolfunc4.MaxLength = 0
        Me.txtcolfunc4.Name = "txtcolfunc4"
        Me.txtcolfunc4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcolfunc4.Size = New System.Drawing.Size(98, 20)
        Me.txtcolfunc4.TabIndex = 7
        '
        'txtcolfunc3
        '
        Me.txtcolfunc3.AcceptsReturn = True
        Me.txtcolfunc3.BackColor = System.Drawing.SystemColors.Window
        Me.txtcolfunc3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcolfunc3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcolfunc3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcolfunc3.Location = New System.Drawing.Point(114, 88)
        Me.txtcolfunc3.MaxLength = 0
        Me.txtcolfunc3.Name = "txtcolfunc3"
        Me.txtcolfunc3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcolfunc3.Size = New System.Drawing.Size(98, 20)
        Me.txtcolfunc3.TabIndex = 5
        '
        'txtcolfunc2
        '
        Me.txtcolfunc2.AcceptsReturn = True
        Me.txtcolfunc2.BackColor = System.Drawing.SystemColors.Window
        Me.txtcolfunc2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcolfunc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcolfunc2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcolfunc2.Location = New System.Drawing.Point(114, 62)
        Me.txtcolfunc2.MaxLength = 0
        Me.txtcolfunc2.Name = "txtcolfunc2"
        Me.txtcolfunc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcolfunc2.Size = New System.Drawing.Size(98, 20)
        Me.txtcolfunc2.TabIndex = 3
        '
        'txtcolfunc1
        '
        Me.txtcolfunc1.AcceptsReturn = True
        Me.txtcolfunc1.BackColor = System.Drawing.SystemColors.Window
        Me.txtcolfunc1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcolfunc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcolfunc1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcolfunc1.Location = New System.Drawing.Point(114, 35)
        Me.txtcolfunc1.MaxLength = 0
        Me.txtcolfunc1.Name = "txtcolfunc1"
        Me.txtcolfunc1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcolfunc1.Size = New System.Drawing.Size(98, 20)
        Me.txtcolfunc1.TabIndex = 1
        '
        'txtcoltype4
        '
        Me.txtcoltype4.AcceptsReturn = True
        Me.txtcoltype4.BackColor = System.Drawing.SystemColors.Window
        Me.txtcoltype4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcoltype4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcoltype4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcoltype4.Location = New System.Drawing.Point(12, 114)
        Me.txtcoltype4.MaxLength = 0
        Me.txtcoltype4.Name = "txtcoltype4"
        Me.txtcoltype4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcoltype4.Size = New System.Drawing.Size(81, 20)
        Me.txtcoltype4.TabIndex = 6
        '
        'txtcoltype3
        '
        Me.txtcoltype3.AcceptsReturn = True
        Me.txtcoltype3.BackColor = System.Drawing.SystemColors.Window
        Me.txtcoltype3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcoltype3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcoltype3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcoltype3.Location = New System.Drawing.Point(12, 88)
        Me.txtcoltype3.MaxLength = 0
        Me.txtcoltype3.Name = "txtcoltype3"
        Me.txtcoltype3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcoltype3.Size = New System.Drawing.Size(81, 20)
        Me.txtcoltype3.TabIndex = 4
        '
        'txtcoltype2
        '
        Me.txtcoltype2.AcceptsReturn = True
        Me.txtcoltype2.BackColor = System.Drawing.SystemColors.Window
        Me.txtcoltype2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcoltype2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcoltype2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcoltype2.Location = New System.Drawing.Point(12, 61)
        Me.txtcoltype2.MaxLength = 0
        Me.txtcoltype2.Name = "txtcoltype2"
        Me.txtcoltype2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcoltype2.Size = New System.Drawing.Size(81, 20)
        Me.txtcoltype2.TabIndex = 2
        '
        'txtcoltype1
        '
        Me.txtcoltype1.AcceptsReturn = True
        Me.txtcoltype1.BackColor = System.Drawing.SystemColors.Window
        Me.txtcoltype1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcoltype1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcoltype1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcoltype1.Location = New System.Drawing.Point(12, 36)
        Me.txtcoltype1.MaxLength = 0
        Me.txtcoltype1.Name = "txtcoltype1"
        Me.txtcoltype1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcoltype1.Size = New System.Drawing.Size(81, 20)
        Me.txtcoltype1.TabIndex = 0
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(111, 19)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(48, 13)
        Me.Label36.TabIndex = 1
        Me.Label36.Text = "Function"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(9, 19)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(69, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Column Type"
        '
        'FramePlus1
        '
        Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus1.Controls.Add(Me.chkidentity)
        Me.FramePlus1.Controls.Add(Me._chkmode_1)
        Me.FramePlus1.Controls.Add(Me.chkscript)
        Me.FramePlus1.Controls.Add(Me._chkmode_0)
        Me.FramePlus1.Controls.Add(Me.txtkey)
        Me.FramePlus1.Controls.Add(Me.comkey)
        Me.FramePlus1.Controls.Add(Me.cmbmode)
        Me.FramePlus1.Controls.Add(Me.Label28)
        Me.FramePlus1.Controls.Add(Me.Label27)
        Me.FramePlus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FramePlus1.ForeColor = System.Drawing.Color.Blue
        Me.FramePlus1.Location = New System.Drawing.Point(16, 14)
        Me.FramePlus1.Name = "FramePlus1"
        Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus1.Size = New System.Drawing.Size(396, 170)
        Me.FramePlus1.TabIndex = 50
        Me.FramePlus1.TabStop = False
        Me.FramePlus1.Text = "Load Method"
        '
        'chkidentity
        '
        Me.chkidentity.AutoSize = True
        Me.chkidentity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkidentity.ForeColor = System.Drawing.Color.Black
        Me.chkidentity.Location = New System.Drawing.Point(9, 136)
        Me.chkidentity.Name = "chkidentity"
        Me.chkidentity.Size = New System.Drawing.Size(264, 17)
        Me.chkidentity.TabIndex = 129
        Me.chkidentity.Text = "For Sybase/SQL Server, use IDENTITY_INSERT "
        Me.chkidentity.UseVisualStyleBackColor = True
        '
        '_chkmode_1
        '
        Me._chkmode_1.AutoSize = True
        Me._chkmode_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkmode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkmode_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkmode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkmode.SetIndex(Me._chkmode_1, CType(1, Short))
        Me._chkmode_1.Location = New System.Drawing.Point(8, 112)
        Me._chkmode_1.Name = "_chkmode_1"
        Me._chkmode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkmode_1.Size = New System.Drawing.Size(181, 17)
        Me._chkmode_1.TabIndex = 128
        Me._chkmode_1.Text = "Update using Update statements"
        Me._chkmode_1.UseVisualStyleBackColor = False
        '
        'chkscript
        '
        Me.chkscript.AutoSize = True
        Me.chkscript.BackColor = System.Drawing.SystemColors.Control
        Me.chkscript.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkscript.Enabled = False
        Me.chkscript.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkscript.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkscript.Location = New System.Drawing.Point(216, 96)
        Me.chkscript.Name = "chkscript"
        Me.chkscript.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkscript.Size = New System.Drawing.Size(98, 17)
        Me.chkscript.TabIndex = 126
        Me.chkscript.Text = "Generate script"
        Me.chkscript.UseVisualStyleBackColor = False
        '
        '_chkmode_0
        '
        Me._chkmode_0.AutoSize = True
        Me._chkmode_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkmode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkmode_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkmode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkmode.SetIndex(Me._chkmode_0, CType(0, Short))
        Me._chkmode_0.Location = New System.Drawing.Point(8, 88)
        Me._chkmode_0.Name = "_chkmode_0"
        Me._chkmode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkmode_0.Size = New System.Drawing.Size(161, 17)
        Me._chkmode_0.TabIndex = 125
        Me._chkmode_0.Text = "Load using Insert statements"
        Me._chkmode_0.UseVisualStyleBackColor = False
        '
        'txtkey
        '
        Me.txtkey.AcceptsReturn = True
        Me.txtkey.BackColor = System.Drawing.SystemColors.Window
        Me.txtkey.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtkey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtkey.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtkey.Location = New System.Drawing.Point(120, 56)
        Me.txtkey.MaxLength = 0
        Me.txtkey.Name = "txtkey"
        Me.txtkey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtkey.Size = New System.Drawing.Size(217, 20)
        Me.txtkey.TabIndex = 3
        '
        'comkey
        '
        Me.comkey.BackColor = System.Drawing.SystemColors.Control
        Me.comkey.Cursor = System.Windows.Forms.Cursors.Default
        Me.comkey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comkey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comkey.Location = New System.Drawing.Point(347, 57)
        Me.comkey.Name = "comkey"
        Me.comkey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comkey.Size = New System.Drawing.Size(24, 19)
        Me.comkey.TabIndex = 89
        Me.comkey.Text = "..."
        Me.comkey.UseVisualStyleBackColor = True
        '
        'cmbmode
        '
        Me.cmbmode.BackColor = System.Drawing.SystemColors.Window
        Me.cmbmode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbmode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbmode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbmode.Location = New System.Drawing.Point(120, 24)
        Me.cmbmode.Name = "cmbmode"
        Me.cmbmode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbmode.Size = New System.Drawing.Size(217, 21)
        Me.cmbmode.TabIndex = 2
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.SystemColors.Control
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(113, 17)
        Me.Label28.TabIndex = 124
        Me.Label28.Text = "Mode"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(105, 17)
        Me.Label27.TabIndex = 91
        Me.Label27.Text = "Key (for updating)"
        '
        'frmtab
        '
        Me.frmtab.BackColor = System.Drawing.SystemColors.Control
        Me.frmtab.Controls.Add(Me.txtdbname)
        Me.frmtab.Controls.Add(Me.Label34)
        Me.frmtab.Controls.Add(Me.txtnumrows)
        Me.frmtab.Controls.Add(Me.Label33)
        Me.frmtab.Controls.Add(Me.txtmapping)
        Me.frmtab.Controls.Add(Me.Label32)
        Me.frmtab.Controls.Add(Me.chkreview)
        Me.frmtab.Controls.Add(Me.txttspace)
        Me.frmtab.Controls.Add(Me.chkdrop)
        Me.frmtab.Controls.Add(Me.Label14)
        Me.frmtab.Enabled = False
        Me.frmtab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmtab.ForeColor = System.Drawing.Color.Blue
        Me.frmtab.Location = New System.Drawing.Point(417, 14)
        Me.frmtab.Name = "frmtab"
        Me.frmtab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmtab.Size = New System.Drawing.Size(240, 170)
        Me.frmtab.TabIndex = 60
        Me.frmtab.TabStop = False
        Me.frmtab.Text = "Create Table Options"
        '
        'txtdbname
        '
        Me.txtdbname.AcceptsReturn = True
        Me.txtdbname.BackColor = System.Drawing.SystemColors.Window
        Me.txtdbname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdbname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdbname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdbname.Location = New System.Drawing.Point(85, 86)
        Me.txtdbname.MaxLength = 0
        Me.txtdbname.Name = "txtdbname"
        Me.txtdbname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdbname.Size = New System.Drawing.Size(105, 20)
        Me.txtdbname.TabIndex = 3
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(5, 89)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(74, 13)
        Me.Label34.TabIndex = 88
        Me.Label34.Text = "DB2 z/OS DB"
        '
        'txtnumrows
        '
        Me.txtnumrows.BackColor = System.Drawing.SystemColors.Window
        Me.txtnumrows.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtnumrows.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnumrows.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtnumrows.Location = New System.Drawing.Point(85, 139)
        Me.txtnumrows.MaxLength = 0
        Me.txtnumrows.Name = "txtnumrows"
        Me.txtnumrows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtnumrows.Size = New System.Drawing.Size(68, 20)
        Me.txtnumrows.TabIndex = 5
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(5, 142)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(77, 13)
        Me.Label33.TabIndex = 86
        Me.Label33.Text = "# rows to scan"
        '
        'txtmapping
        '
        Me.txtmapping.AcceptsReturn = True
        Me.txtmapping.BackColor = System.Drawing.SystemColors.Window
        Me.txtmapping.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmapping.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmapping.Location = New System.Drawing.Point(85, 112)
        Me.txtmapping.MaxLength = 0
        Me.txtmapping.Name = "txtmapping"
        Me.txtmapping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmapping.Size = New System.Drawing.Size(149, 20)
        Me.txtmapping.TabIndex = 4
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(5, 116)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(74, 13)
        Me.Label32.TabIndex = 84
        Me.Label32.Text = "Type mapping"
        '
        'chkreview
        '
        Me.chkreview.AutoSize = True
        Me.chkreview.BackColor = System.Drawing.SystemColors.Control
        Me.chkreview.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkreview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkreview.Location = New System.Drawing.Point(8, 16)
        Me.chkreview.Name = "chkreview"
        Me.chkreview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkreview.Size = New System.Drawing.Size(160, 17)
        Me.chkreview.TabIndex = 0
        Me.chkreview.Text = "Review SQL before creating"
        Me.chkreview.UseVisualStyleBackColor = False
        '
        'txttspace
        '
        Me.txttspace.AcceptsReturn = True
        Me.txttspace.BackColor = System.Drawing.SystemColors.Window
        Me.txttspace.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txttspace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttspace.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txttspace.Location = New System.Drawing.Point(85, 63)
        Me.txttspace.MaxLength = 0
        Me.txttspace.Name = "txttspace"
        Me.txttspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txttspace.Size = New System.Drawing.Size(149, 20)
        Me.txttspace.TabIndex = 2
        '
        'chkdrop
        '
        Me.chkdrop.AutoSize = True
        Me.chkdrop.BackColor = System.Drawing.SystemColors.Control
        Me.chkdrop.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkdrop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkdrop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdrop.Location = New System.Drawing.Point(8, 40)
        Me.chkdrop.Name = "chkdrop"
        Me.chkdrop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkdrop.Size = New System.Drawing.Size(149, 17)
        Me.chkdrop.TabIndex = 1
        Me.chkdrop.Text = "Drop table before creating"
        Me.chkdrop.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(5, 65)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(63, 13)
        Me.Label14.TabIndex = 83
        Me.Label14.Text = "Tablespace"
        '
        'FramePlus3
        '
        Me.FramePlus3.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus3.Controls.Add(Me._optcommit_0)
        Me.FramePlus3.Controls.Add(Me.txtcomm)
        Me.FramePlus3.Controls.Add(Me._optcommit_1)
        Me.FramePlus3.Controls.Add(Me._optcommit_2)
        Me.FramePlus3.Controls.Add(Me.Label15)
        Me.FramePlus3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FramePlus3.ForeColor = System.Drawing.Color.Blue
        Me.FramePlus3.Location = New System.Drawing.Point(16, 388)
        Me.FramePlus3.Name = "FramePlus3"
        Me.FramePlus3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus3.Size = New System.Drawing.Size(396, 48)
        Me.FramePlus3.TabIndex = 90
        Me.FramePlus3.TabStop = False
        Me.FramePlus3.Text = "Commit Frequency"
        '
        '_optcommit_0
        '
        Me._optcommit_0.AutoSize = True
        Me._optcommit_0.BackColor = System.Drawing.SystemColors.Control
        Me._optcommit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcommit_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optcommit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcommit.SetIndex(Me._optcommit_0, CType(0, Short))
        Me._optcommit_0.Location = New System.Drawing.Point(16, 16)
        Me._optcommit_0.Name = "_optcommit_0"
        Me._optcommit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcommit_0.Size = New System.Drawing.Size(77, 17)
        Me._optcommit_0.TabIndex = 0
        Me._optcommit_0.TabStop = True
        Me._optcommit_0.Text = "Every Row"
        Me._optcommit_0.UseVisualStyleBackColor = False
        '
        'txtcomm
        '
        Me.txtcomm.AcceptsReturn = True
        Me.txtcomm.BackColor = System.Drawing.SystemColors.Window
        Me.txtcomm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcomm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcomm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcomm.Location = New System.Drawing.Point(265, 15)
        Me.txtcomm.MaxLength = 0
        Me.txtcomm.Name = "txtcomm"
        Me.txtcomm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcomm.Size = New System.Drawing.Size(49, 20)
        Me.txtcomm.TabIndex = 3
        '
        '_optcommit_1
        '
        Me._optcommit_1.AutoSize = True
        Me._optcommit_1.BackColor = System.Drawing.SystemColors.Control
        Me._optcommit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcommit_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optcommit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcommit.SetIndex(Me._optcommit_1, CType(1, Short))
        Me._optcommit_1.Location = New System.Drawing.Point(104, 16)
        Me._optcommit_1.Name = "_optcommit_1"
        Me._optcommit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcommit_1.Size = New System.Drawing.Size(90, 17)
        Me._optcommit_1.TabIndex = 1
        Me._optcommit_1.TabStop = True
        Me._optcommit_1.Text = "Once finished"
        Me._optcommit_1.UseVisualStyleBackColor = False
        '
        '_optcommit_2
        '
        Me._optcommit_2.AutoSize = True
        Me._optcommit_2.BackColor = System.Drawing.SystemColors.Control
        Me._optcommit_2.Checked = True
        Me._optcommit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcommit_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optcommit_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcommit.SetIndex(Me._optcommit_2, CType(2, Short))
        Me._optcommit_2.Location = New System.Drawing.Point(214, 16)
        Me._optcommit_2.Name = "_optcommit_2"
        Me._optcommit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcommit_2.Size = New System.Drawing.Size(52, 17)
        Me._optcommit_2.TabIndex = 2
        Me._optcommit_2.TabStop = True
        Me._optcommit_2.Text = "Every"
        Me._optcommit_2.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(320, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(39, 16)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "rows"
        '
        'FramePlus2
        '
        Me.FramePlus2.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus2.Controls.Add(Me.chkcommadec)
        Me.FramePlus2.Controls.Add(Me.chkdel)
        Me.FramePlus2.Controls.Add(Me.txtsrow)
        Me.FramePlus2.Controls.Add(Me.txtmaxrows)
        Me.FramePlus2.Controls.Add(Me.chknull)
        Me.FramePlus2.Controls.Add(Me.chktodate)
        Me.FramePlus2.Controls.Add(Me.chkfblank)
        Me.FramePlus2.Controls.Add(Me.Label6)
        Me.FramePlus2.Controls.Add(Me.Label13)
        Me.FramePlus2.Controls.Add(Me.Label26)
        Me.FramePlus2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FramePlus2.ForeColor = System.Drawing.Color.Blue
        Me.FramePlus2.Location = New System.Drawing.Point(16, 190)
        Me.FramePlus2.Name = "FramePlus2"
        Me.FramePlus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus2.Size = New System.Drawing.Size(396, 181)
        Me.FramePlus2.TabIndex = 70
        Me.FramePlus2.TabStop = False
        Me.FramePlus2.Text = "General Options"
        '
        'chkcommadec
        '
        Me.chkcommadec.AutoSize = True
        Me.chkcommadec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkcommadec.ForeColor = System.Drawing.Color.Black
        Me.chkcommadec.Location = New System.Drawing.Point(8, 159)
        Me.chkcommadec.Name = "chkcommadec"
        Me.chkcommadec.Size = New System.Drawing.Size(260, 17)
        Me.chkcommadec.TabIndex = 7
        Me.chkcommadec.Text = "Replace commas with fullstops for numeric values"
        Me.chkcommadec.UseVisualStyleBackColor = True
        '
        'chkdel
        '
        Me.chkdel.AutoSize = True
        Me.chkdel.BackColor = System.Drawing.SystemColors.Control
        Me.chkdel.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkdel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkdel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdel.Location = New System.Drawing.Point(8, 112)
        Me.chkdel.Name = "chkdel"
        Me.chkdel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkdel.Size = New System.Drawing.Size(197, 17)
        Me.chkdel.TabIndex = 5
        Me.chkdel.Text = "Delete table contents before loading"
        Me.chkdel.UseVisualStyleBackColor = False
        '
        'txtsrow
        '
        Me.txtsrow.AcceptsReturn = True
        Me.txtsrow.BackColor = System.Drawing.SystemColors.Window
        Me.txtsrow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsrow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsrow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsrow.Location = New System.Drawing.Point(163, 16)
        Me.txtsrow.MaxLength = 0
        Me.txtsrow.Name = "txtsrow"
        Me.txtsrow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsrow.Size = New System.Drawing.Size(105, 20)
        Me.txtsrow.TabIndex = 0
        '
        'txtmaxrows
        '
        Me.txtmaxrows.AcceptsReturn = True
        Me.txtmaxrows.BackColor = System.Drawing.SystemColors.Window
        Me.txtmaxrows.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmaxrows.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmaxrows.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmaxrows.Location = New System.Drawing.Point(163, 36)
        Me.txtmaxrows.MaxLength = 0
        Me.txtmaxrows.Name = "txtmaxrows"
        Me.txtmaxrows.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmaxrows.Size = New System.Drawing.Size(105, 20)
        Me.txtmaxrows.TabIndex = 1
        '
        'chknull
        '
        Me.chknull.AutoSize = True
        Me.chknull.BackColor = System.Drawing.SystemColors.Control
        Me.chknull.Cursor = System.Windows.Forms.Cursors.Default
        Me.chknull.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chknull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chknull.Location = New System.Drawing.Point(8, 64)
        Me.chknull.Name = "chknull"
        Me.chknull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chknull.Size = New System.Drawing.Size(374, 17)
        Me.chknull.TabIndex = 3
        Me.chknull.Text = "When loading from Files and Excel Files, treat zero-length values as NULL"
        Me.chknull.UseVisualStyleBackColor = False
        '
        'chktodate
        '
        Me.chktodate.AutoSize = True
        Me.chktodate.BackColor = System.Drawing.SystemColors.Control
        Me.chktodate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktodate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktodate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktodate.Location = New System.Drawing.Point(8, 136)
        Me.chktodate.Name = "chktodate"
        Me.chktodate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktodate.Size = New System.Drawing.Size(192, 17)
        Me.chktodate.TabIndex = 6
        Me.chktodate.Text = "Use TO_DATE function with Dates"
        Me.chktodate.UseVisualStyleBackColor = False
        '
        'chkfblank
        '
        Me.chkfblank.AutoSize = True
        Me.chkfblank.BackColor = System.Drawing.SystemColors.Control
        Me.chkfblank.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkfblank.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkfblank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkfblank.Location = New System.Drawing.Point(8, 88)
        Me.chkfblank.Name = "chkfblank"
        Me.chkfblank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkfblank.Size = New System.Drawing.Size(296, 17)
        Me.chkfblank.TabIndex = 4
        Me.chkfblank.Text = "Ignore blank lines when loading from Files and Excel Files"
        Me.chkfblank.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(80, 13)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "Start From Row"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(128, 13)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "Maximum rows to process"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(272, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(65, 17)
        Me.Label26.TabIndex = 71
        Me.Label26.Text = "0 for no limit"
        '
        '_ss_TabPage3
        '
        Me._ss_TabPage3.Controls.Add(Me.FramePlus5)
        Me._ss_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage3.Name = "_ss_TabPage3"
        Me._ss_TabPage3.Size = New System.Drawing.Size(828, 502)
        Me._ss_TabPage3.TabIndex = 3
        Me._ss_TabPage3.Text = "Error Handling"
        '
        'FramePlus5
        '
        Me.FramePlus5.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus5.Controls.Add(Me._comviewoutfile_1)
        Me.FramePlus5.Controls.Add(Me.FramePlus6)
        Me.FramePlus5.Controls.Add(Me.FramePlus7)
        Me.FramePlus5.Controls.Add(Me._comseloutfile_1)
        Me.FramePlus5.Controls.Add(Me._txtoutfile_1)
        Me.FramePlus5.Controls.Add(Me._comviewoutfile_2)
        Me.FramePlus5.Controls.Add(Me._comseloutfile_2)
        Me.FramePlus5.Controls.Add(Me._txtoutfile_2)
        Me.FramePlus5.Controls.Add(Me._comviewoutfile_0)
        Me.FramePlus5.Controls.Add(Me._comseloutfile_0)
        Me.FramePlus5.Controls.Add(Me._txtoutfile_0)
        Me.FramePlus5.Controls.Add(Me.Label8)
        Me.FramePlus5.Controls.Add(Me.Label11)
        Me.FramePlus5.Controls.Add(Me.Label10)
        Me.FramePlus5.Controls.Add(Me.Label9)
        Me.FramePlus5.Controls.Add(Me.Label7)
        Me.FramePlus5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FramePlus5.ForeColor = System.Drawing.Color.Blue
        Me.FramePlus5.Location = New System.Drawing.Point(16, 14)
        Me.FramePlus5.Name = "FramePlus5"
        Me.FramePlus5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus5.Size = New System.Drawing.Size(642, 193)
        Me.FramePlus5.TabIndex = 93
        Me.FramePlus5.TabStop = False
        Me.FramePlus5.Text = "Error Handling"
        '
        '_comviewoutfile_1
        '
        Me._comviewoutfile_1.BackColor = System.Drawing.SystemColors.Control
        Me._comviewoutfile_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comviewoutfile_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comviewoutfile_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comviewoutfile.SetIndex(Me._comviewoutfile_1, CType(1, Short))
        Me._comviewoutfile_1.Location = New System.Drawing.Point(544, 160)
        Me._comviewoutfile_1.Name = "_comviewoutfile_1"
        Me._comviewoutfile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comviewoutfile_1.Size = New System.Drawing.Size(49, 19)
        Me._comviewoutfile_1.TabIndex = 110
        Me._comviewoutfile_1.Text = "View"
        Me._comviewoutfile_1.UseVisualStyleBackColor = True
        '
        'FramePlus6
        '
        Me.FramePlus6.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus6.Controls.Add(Me._optdup_1)
        Me.FramePlus6.Controls.Add(Me._optdupstop_0)
        Me.FramePlus6.Controls.Add(Me._optdup_0)
        Me.FramePlus6.Controls.Add(Me._optdupstop_1)
        Me.FramePlus6.Controls.Add(Me.txtdup)
        Me.FramePlus6.Controls.Add(Me.Label25)
        Me.FramePlus6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus6.Location = New System.Drawing.Point(136, 42)
        Me.FramePlus6.Name = "FramePlus6"
        Me.FramePlus6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus6.Size = New System.Drawing.Size(457, 39)
        Me.FramePlus6.TabIndex = 97
        Me.FramePlus6.TabStop = False
        '
        '_optdup_1
        '
        Me._optdup_1.BackColor = System.Drawing.SystemColors.Control
        Me._optdup_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optdup_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optdup_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optdup.SetIndex(Me._optdup_1, CType(1, Short))
        Me._optdup_1.Location = New System.Drawing.Point(374, 16)
        Me._optdup_1.Name = "_optdup_1"
        Me._optdup_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optdup_1.Size = New System.Drawing.Size(69, 17)
        Me._optdup_1.TabIndex = 100
        Me._optdup_1.TabStop = True
        Me._optdup_1.Text = "Rollback"
        Me._optdup_1.UseVisualStyleBackColor = False
        '
        '_optdupstop_0
        '
        Me._optdupstop_0.BackColor = System.Drawing.SystemColors.Control
        Me._optdupstop_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optdupstop_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optdupstop_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optdupstop.SetIndex(Me._optdupstop_0, CType(0, Short))
        Me._optdupstop_0.Location = New System.Drawing.Point(2, 16)
        Me._optdupstop_0.Name = "_optdupstop_0"
        Me._optdupstop_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optdupstop_0.Size = New System.Drawing.Size(75, 17)
        Me._optdupstop_0.TabIndex = 102
        Me._optdupstop_0.TabStop = True
        Me._optdupstop_0.Text = "Continue"
        Me._optdupstop_0.UseVisualStyleBackColor = False
        '
        '_optdup_0
        '
        Me._optdup_0.BackColor = System.Drawing.SystemColors.Control
        Me._optdup_0.Checked = True
        Me._optdup_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optdup_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optdup_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optdup.SetIndex(Me._optdup_0, CType(0, Short))
        Me._optdup_0.Location = New System.Drawing.Point(310, 16)
        Me._optdup_0.Name = "_optdup_0"
        Me._optdup_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optdup_0.Size = New System.Drawing.Size(59, 17)
        Me._optdup_0.TabIndex = 99
        Me._optdup_0.TabStop = True
        Me._optdup_0.Text = "Commit"
        Me._optdup_0.UseVisualStyleBackColor = False
        '
        '_optdupstop_1
        '
        Me._optdupstop_1.BackColor = System.Drawing.SystemColors.Control
        Me._optdupstop_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optdupstop_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optdupstop_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optdupstop.SetIndex(Me._optdupstop_1, CType(1, Short))
        Me._optdupstop_1.Location = New System.Drawing.Point(81, 16)
        Me._optdupstop_1.Name = "_optdupstop_1"
        Me._optdupstop_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optdupstop_1.Size = New System.Drawing.Size(85, 17)
        Me._optdupstop_1.TabIndex = 103
        Me._optdupstop_1.TabStop = True
        Me._optdupstop_1.Text = "Stop after"
        Me._optdupstop_1.UseVisualStyleBackColor = False
        '
        'txtdup
        '
        Me.txtdup.AcceptsReturn = True
        Me.txtdup.BackColor = System.Drawing.SystemColors.Window
        Me.txtdup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdup.Location = New System.Drawing.Point(171, 13)
        Me.txtdup.MaxLength = 0
        Me.txtdup.Name = "txtdup"
        Me.txtdup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdup.Size = New System.Drawing.Size(73, 20)
        Me.txtdup.TabIndex = 98
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(250, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(57, 17)
        Me.Label25.TabIndex = 104
        Me.Label25.Text = "errors and"
        '
        'FramePlus7
        '
        Me.FramePlus7.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus7.Controls.Add(Me._optotherstop_0)
        Me.FramePlus7.Controls.Add(Me._optotherstop_1)
        Me.FramePlus7.Controls.Add(Me._optother_1)
        Me.FramePlus7.Controls.Add(Me._optother_0)
        Me.FramePlus7.Controls.Add(Me.txterr)
        Me.FramePlus7.Controls.Add(Me.Label24)
        Me.FramePlus7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus7.Location = New System.Drawing.Point(136, 115)
        Me.FramePlus7.Name = "FramePlus7"
        Me.FramePlus7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus7.Size = New System.Drawing.Size(457, 39)
        Me.FramePlus7.TabIndex = 111
        Me.FramePlus7.TabStop = False
        '
        '_optotherstop_0
        '
        Me._optotherstop_0.BackColor = System.Drawing.SystemColors.Control
        Me._optotherstop_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optotherstop_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optotherstop_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optotherstop.SetIndex(Me._optotherstop_0, CType(0, Short))
        Me._optotherstop_0.Location = New System.Drawing.Point(6, 16)
        Me._optotherstop_0.Name = "_optotherstop_0"
        Me._optotherstop_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optotherstop_0.Size = New System.Drawing.Size(75, 17)
        Me._optotherstop_0.TabIndex = 117
        Me._optotherstop_0.TabStop = True
        Me._optotherstop_0.Text = "Continue"
        Me._optotherstop_0.UseVisualStyleBackColor = False
        '
        '_optotherstop_1
        '
        Me._optotherstop_1.BackColor = System.Drawing.SystemColors.Control
        Me._optotherstop_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optotherstop_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optotherstop_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optotherstop.SetIndex(Me._optotherstop_1, CType(1, Short))
        Me._optotherstop_1.Location = New System.Drawing.Point(81, 16)
        Me._optotherstop_1.Name = "_optotherstop_1"
        Me._optotherstop_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optotherstop_1.Size = New System.Drawing.Size(81, 17)
        Me._optotherstop_1.TabIndex = 116
        Me._optotherstop_1.TabStop = True
        Me._optotherstop_1.Text = "Stop after"
        Me._optotherstop_1.UseVisualStyleBackColor = False
        '
        '_optother_1
        '
        Me._optother_1.BackColor = System.Drawing.SystemColors.Control
        Me._optother_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optother_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optother_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optother.SetIndex(Me._optother_1, CType(1, Short))
        Me._optother_1.Location = New System.Drawing.Point(374, 16)
        Me._optother_1.Name = "_optother_1"
        Me._optother_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optother_1.Size = New System.Drawing.Size(74, 17)
        Me._optother_1.TabIndex = 114
        Me._optother_1.TabStop = True
        Me._optother_1.Text = "Rollback"
        Me._optother_1.UseVisualStyleBackColor = False
        '
        '_optother_0
        '
        Me._optother_0.BackColor = System.Drawing.SystemColors.Control
        Me._optother_0.Checked = True
        Me._optother_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optother_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optother_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optother.SetIndex(Me._optother_0, CType(0, Short))
        Me._optother_0.Location = New System.Drawing.Point(310, 16)
        Me._optother_0.Name = "_optother_0"
        Me._optother_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optother_0.Size = New System.Drawing.Size(66, 17)
        Me._optother_0.TabIndex = 113
        Me._optother_0.TabStop = True
        Me._optother_0.Text = "Commit"
        Me._optother_0.UseVisualStyleBackColor = False
        '
        'txterr
        '
        Me.txterr.AcceptsReturn = True
        Me.txterr.BackColor = System.Drawing.SystemColors.Window
        Me.txterr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txterr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txterr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txterr.Location = New System.Drawing.Point(171, 13)
        Me.txterr.MaxLength = 0
        Me.txterr.Name = "txterr"
        Me.txterr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txterr.Size = New System.Drawing.Size(73, 20)
        Me.txterr.TabIndex = 112
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(250, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(57, 17)
        Me.Label24.TabIndex = 118
        Me.Label24.Text = "errors and"
        '
        '_comseloutfile_1
        '
        Me._comseloutfile_1.BackColor = System.Drawing.SystemColors.Control
        Me._comseloutfile_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comseloutfile_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comseloutfile_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comseloutfile.SetIndex(Me._comseloutfile_1, CType(1, Short))
        Me._comseloutfile_1.Location = New System.Drawing.Point(512, 160)
        Me._comseloutfile_1.Name = "_comseloutfile_1"
        Me._comseloutfile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comseloutfile_1.Size = New System.Drawing.Size(25, 19)
        Me._comseloutfile_1.TabIndex = 109
        Me._comseloutfile_1.Text = "..."
        Me._comseloutfile_1.UseVisualStyleBackColor = True
        '
        '_txtoutfile_1
        '
        Me._txtoutfile_1.AcceptsReturn = True
        Me._txtoutfile_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtoutfile_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtoutfile_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtoutfile_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtoutfile.SetIndex(Me._txtoutfile_1, CType(1, Short))
        Me._txtoutfile_1.Location = New System.Drawing.Point(136, 160)
        Me._txtoutfile_1.MaxLength = 0
        Me._txtoutfile_1.Name = "_txtoutfile_1"
        Me._txtoutfile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtoutfile_1.Size = New System.Drawing.Size(369, 20)
        Me._txtoutfile_1.TabIndex = 108
        '
        '_comviewoutfile_2
        '
        Me._comviewoutfile_2.BackColor = System.Drawing.SystemColors.Control
        Me._comviewoutfile_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comviewoutfile_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comviewoutfile_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comviewoutfile.SetIndex(Me._comviewoutfile_2, CType(2, Short))
        Me._comviewoutfile_2.Location = New System.Drawing.Point(544, 19)
        Me._comviewoutfile_2.Name = "_comviewoutfile_2"
        Me._comviewoutfile_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comviewoutfile_2.Size = New System.Drawing.Size(49, 19)
        Me._comviewoutfile_2.TabIndex = 107
        Me._comviewoutfile_2.Text = "View"
        Me._comviewoutfile_2.UseVisualStyleBackColor = True
        '
        '_comseloutfile_2
        '
        Me._comseloutfile_2.BackColor = System.Drawing.SystemColors.Control
        Me._comseloutfile_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comseloutfile_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comseloutfile_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comseloutfile.SetIndex(Me._comseloutfile_2, CType(2, Short))
        Me._comseloutfile_2.Location = New System.Drawing.Point(511, 19)
        Me._comseloutfile_2.Name = "_comseloutfile_2"
        Me._comseloutfile_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comseloutfile_2.Size = New System.Drawing.Size(25, 19)
        Me._comseloutfile_2.TabIndex = 106
        Me._comseloutfile_2.Text = "..."
        Me._comseloutfile_2.UseVisualStyleBackColor = True
        '
        '_txtoutfile_2
        '
        Me._txtoutfile_2.AcceptsReturn = True
        Me._txtoutfile_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtoutfile_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtoutfile_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtoutfile_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtoutfile.SetIndex(Me._txtoutfile_2, CType(2, Short))
        Me._txtoutfile_2.Location = New System.Drawing.Point(136, 19)
        Me._txtoutfile_2.MaxLength = 0
        Me._txtoutfile_2.Name = "_txtoutfile_2"
        Me._txtoutfile_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtoutfile_2.Size = New System.Drawing.Size(369, 20)
        Me._txtoutfile_2.TabIndex = 105
        '
        '_comviewoutfile_0
        '
        Me._comviewoutfile_0.BackColor = System.Drawing.SystemColors.Control
        Me._comviewoutfile_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comviewoutfile_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comviewoutfile_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comviewoutfile.SetIndex(Me._comviewoutfile_0, CType(0, Short))
        Me._comviewoutfile_0.Location = New System.Drawing.Point(544, 88)
        Me._comviewoutfile_0.Name = "_comviewoutfile_0"
        Me._comviewoutfile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comviewoutfile_0.Size = New System.Drawing.Size(49, 19)
        Me._comviewoutfile_0.TabIndex = 96
        Me._comviewoutfile_0.Text = "View"
        Me._comviewoutfile_0.UseVisualStyleBackColor = True
        '
        '_comseloutfile_0
        '
        Me._comseloutfile_0.BackColor = System.Drawing.SystemColors.Control
        Me._comseloutfile_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comseloutfile_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comseloutfile_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comseloutfile.SetIndex(Me._comseloutfile_0, CType(0, Short))
        Me._comseloutfile_0.Location = New System.Drawing.Point(512, 88)
        Me._comseloutfile_0.Name = "_comseloutfile_0"
        Me._comseloutfile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comseloutfile_0.Size = New System.Drawing.Size(25, 19)
        Me._comseloutfile_0.TabIndex = 95
        Me._comseloutfile_0.Text = "..."
        Me._comseloutfile_0.UseVisualStyleBackColor = True
        '
        '_txtoutfile_0
        '
        Me._txtoutfile_0.AcceptsReturn = True
        Me._txtoutfile_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtoutfile_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtoutfile_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtoutfile_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtoutfile.SetIndex(Me._txtoutfile_0, CType(0, Short))
        Me._txtoutfile_0.Location = New System.Drawing.Point(136, 88)
        Me._txtoutfile_0.MaxLength = 0
        Me._txtoutfile_0.Name = "_txtoutfile_0"
        Me._txtoutfile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtoutfile_0.Size = New System.Drawing.Size(369, 20)
        Me._txtoutfile_0.TabIndex = 94
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(113, 17)
        Me.Label8.TabIndex = 123
        Me.Label8.Text = "Write Error rows to"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(65, 17)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Other Errors"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(121, 17)
        Me.Label10.TabIndex = 121
        Me.Label10.Text = "Duplicate Row Errors"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(113, 17)
        Me.Label9.TabIndex = 120
        Me.Label9.Text = "Write Error report to"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(113, 17)
        Me.Label7.TabIndex = 119
        Me.Label7.Text = "Write Duplicate rows to"
        '
        'framebut
        '
        Me.framebut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.framebut.BackColor = System.Drawing.Color.Transparent
        Me.framebut.Controls.Add(Me._comload_0)
        Me.framebut.Controls.Add(Me._comload_1)
        Me.framebut.Controls.Add(Me.comexit)
        Me.framebut.Controls.Add(Me.comabort)
        Me.framebut.Controls.Add(Me.comscript)
        Me.framebut.Cursor = System.Windows.Forms.Cursors.Default
        Me.framebut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.framebut.Location = New System.Drawing.Point(113, 617)
        Me.framebut.Name = "framebut"
        Me.framebut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.framebut.Size = New System.Drawing.Size(619, 31)
        Me.framebut.TabIndex = 52
        Me.framebut.Text = "FramePlus1"
        '
        'comexit
        '
        Me.comexit.BackColor = System.Drawing.SystemColors.Control
        Me.comexit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comexit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comexit.Location = New System.Drawing.Point(525, 3)
        Me.comexit.Name = "comexit"
        Me.comexit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comexit.Size = New System.Drawing.Size(81, 25)
        Me.comexit.TabIndex = 4
        Me.comexit.Text = "Close"
        Me.comexit.UseVisualStyleBackColor = True
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comabort.Enabled = False
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(252, 3)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(81, 25)
        Me.comabort.TabIndex = 2
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'comscript
        '
        Me.comscript.BackColor = System.Drawing.SystemColors.Control
        Me.comscript.Cursor = System.Windows.Forms.Cursors.Default
        Me.comscript.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comscript.Location = New System.Drawing.Point(388, 3)
        Me.comscript.Name = "comscript"
        Me.comscript.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comscript.Size = New System.Drawing.Size(81, 25)
        Me.comscript.TabIndex = 3
        Me.comscript.Text = "Show Script"
        Me.comscript.UseVisualStyleBackColor = True
        Me.comscript.Visible = False
        '
        'chkcreate
        '
        Me.chkcreate.BackColor = System.Drawing.Color.Transparent
        Me.chkcreate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkcreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkcreate.Location = New System.Drawing.Point(556, 35)
        Me.chkcreate.Name = "chkcreate"
        Me.chkcreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkcreate.Size = New System.Drawing.Size(113, 17)
        Me.chkcreate.TabIndex = 6
        Me.chkcreate.Text = "Create new table"
        Me.chkcreate.UseVisualStyleBackColor = False
        '
        '_cmbtable_0
        '
        Me._cmbtable_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbtable_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbtable_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._cmbtable_0.Location = New System.Drawing.Point(151, 33)
        Me._cmbtable_0.Name = "_cmbtable_0"
        Me._cmbtable_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbtable_0.Size = New System.Drawing.Size(362, 21)
        Me._cmbtable_0.TabIndex = 4
        '
        '_cmbdbs_0
        '
        Me._cmbdbs_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbdbs_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbdbs_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdbs.SetIndex(Me._cmbdbs_0, CType(0, Short))
        Me._cmbdbs_0.Location = New System.Drawing.Point(151, 57)
        Me._cmbdbs_0.Name = "_cmbdbs_0"
        Me._cmbdbs_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbdbs_0.Size = New System.Drawing.Size(193, 21)
        Me._cmbdbs_0.TabIndex = 9
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 657)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(856, 22)
        Me.statmsg.TabIndex = 6
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(841, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_comsel_0
        '
        Me._comsel_0.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_0, CType(0, Short))
        Me._comsel_0.Location = New System.Drawing.Point(521, 33)
        Me._comsel_0.Name = "_comsel_0"
        Me._comsel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_0.Size = New System.Drawing.Size(25, 19)
        Me._comsel_0.TabIndex = 5
        Me._comsel_0.Text = "..."
        Me._comsel_0.UseVisualStyleBackColor = True
        '
        'lblmode
        '
        Me.lblmode.BackColor = System.Drawing.Color.Transparent
        Me.lblmode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmode.ForeColor = System.Drawing.Color.Blue
        Me.lblmode.Location = New System.Drawing.Point(675, 36)
        Me.lblmode.Name = "lblmode"
        Me.lblmode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblmode.Size = New System.Drawing.Size(105, 17)
        Me.lblmode.TabIndex = 7
        Me.lblmode.Text = "Update mode"
        '
        'lblwarning
        '
        Me.lblwarning.AutoSize = True
        Me.lblwarning.BackColor = System.Drawing.Color.Yellow
        Me.lblwarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblwarning.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblwarning.Location = New System.Drawing.Point(350, 61)
        Me.lblwarning.Name = "lblwarning"
        Me.lblwarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblwarning.Size = New System.Drawing.Size(47, 13)
        Me.lblwarning.TabIndex = 10
        Me.lblwarning.Text = "Warning"
        Me.lblwarning.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(56, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(89, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "in database"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(137, 19)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Load data into table"
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.SystemColors.Control
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menclose, Me.menfile, Me.menht})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(856, 24)
        Me.MainMenu1.TabIndex = 128
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(48, 20)
        Me.menclose.Text = "&Close"
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menopen, Me.mensave, Me.menviewload, Me.x, Me.menshow})
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'menopen
        '
        Me.menopen.Name = "menopen"
        Me.menopen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.menopen.Size = New System.Drawing.Size(220, 22)
        Me.menopen.Text = "Open Load Options"
        '
        'mensave
        '
        Me.mensave.Name = "mensave"
        Me.mensave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mensave.Size = New System.Drawing.Size(220, 22)
        Me.mensave.Text = "Save Load Options"
        '
        'menviewload
        '
        Me.menviewload.Name = "menviewload"
        Me.menviewload.Size = New System.Drawing.Size(220, 22)
        Me.menviewload.Text = "View Load Options"
        '
        'x
        '
        Me.x.Name = "x"
        Me.x.Size = New System.Drawing.Size(217, 6)
        '
        'menshow
        '
        Me.menshow.Name = "menshow"
        Me.menshow.Size = New System.Drawing.Size(220, 22)
        Me.menshow.Text = "Show Load Script"
        Me.menshow.Visible = False
        '
        'menht
        '
        Me.menht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhelp})
        Me.menht.Name = "menht"
        Me.menht.Size = New System.Drawing.Size(44, 20)
        Me.menht.Text = "&Help"
        '
        'menhelp
        '
        Me.menhelp.Name = "menhelp"
        Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhelp.Size = New System.Drawing.Size(118, 22)
        Me.menhelp.Text = "H&elp"
        '
        'dbaload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comabort
        Me.ClientSize = New System.Drawing.Size(856, 679)
        Me.Controls.Add(Me.framebut)
        Me.Controls.Add(Me.chkcreate)
        Me.Controls.Add(Me._cmbtable_0)
        Me.Controls.Add(Me._cmbdbs_0)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.ss)
        Me.Controls.Add(Me._comsel_0)
        Me.Controls.Add(Me.lblmode)
        Me.Controls.Add(Me.lblwarning)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(482, 376)
        Me.Name = "dbaload"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Data Loader"
        Me.ss.ResumeLayout(False)
        Me._ss_TabPage0.ResumeLayout(False)
        Me._frm_3.ResumeLayout(False)
        Me._frm_3.PerformLayout()
        Me._frm_2.ResumeLayout(False)
        Me._frm_4.ResumeLayout(False)
        Me._frm_4.PerformLayout()
        Me._frm_5.ResumeLayout(False)
        Me._frm_5.PerformLayout()
        Me._ss_TabPage1.ResumeLayout(False)
        Me._ss_TabPage1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.xgTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drtT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drtS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage2.ResumeLayout(False)
        Me.gpfunc.ResumeLayout(False)
        Me.gpfunc.PerformLayout()
        Me.FramePlus1.ResumeLayout(False)
        Me.FramePlus1.PerformLayout()
        Me.frmtab.ResumeLayout(False)
        Me.frmtab.PerformLayout()
        Me.FramePlus3.ResumeLayout(False)
        Me.FramePlus3.PerformLayout()
        Me.FramePlus2.ResumeLayout(False)
        Me.FramePlus2.PerformLayout()
        Me._ss_TabPage3.ResumeLayout(False)
        Me.FramePlus5.ResumeLayout(False)
        Me.FramePlus5.PerformLayout()
        Me.FramePlus6.ResumeLayout(False)
        Me.FramePlus6.PerformLayout()
        Me.FramePlus7.ResumeLayout(False)
        Me.FramePlus7.PerformLayout()
        Me.framebut.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.chkmode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbdbs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comabove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comselfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comseloutfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comssel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comviewoutfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optcommit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optdup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optdupstop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optotherstop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtoutfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
