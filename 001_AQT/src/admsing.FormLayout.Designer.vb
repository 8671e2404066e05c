Partial Class admsing
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim config As Syncfusion.Windows.Forms.Edit.Implementation.Config.Config
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(admsing))
        config = New Syncfusion.Windows.Forms.Edit.Implementation.Config.Config
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comprev = New System.Windows.Forms.Button
        Me.comrun = New System.Windows.Forms.Button
        Me.comref = New System.Windows.Forms.Button
        Me.comcolref = New System.Windows.Forms.Button
        Me.comdown = New System.Windows.Forms.Button
        Me.comup = New System.Windows.Forms.Button
        Me.comindrem = New System.Windows.Forms.Button
        Me.comindadd = New System.Windows.Forms.Button
        Me.chkdrop = New System.Windows.Forms.CheckBox
        Me.frame1 = New System.Windows.Forms.Panel
        Me.pnlgrid = New System.Windows.Forms.Panel
        Me.comaddcol = New System.Windows.Forms.Button
        Me.comgdown = New System.Windows.Forms.Button
        Me.comdelcol = New System.Windows.Forms.Button
        Me.comgup = New System.Windows.Forms.Button
        Me.comabort = New System.Windows.Forms.Button
        Me.comexit = New System.Windows.Forms.Button
        Me.txtdesc = New System.Windows.Forms.TextBox
        Me.com = New System.Windows.Forms.Button
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.statm = New System.Windows.Forms.ToolStripStatusLabel
        Me.statline = New System.Windows.Forms.ToolStripStatusLabel
        Me.ss = New System.Windows.Forms.TabControl
        Me._ss_TabPage0 = New System.Windows.Forms.TabPage
        Me._pictsg_0 = New System.Windows.Forms.Panel
        Me.xg0 = New Xceed.Grid.GridControl
        Me.conged = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mengcopy = New System.Windows.Forms.ToolStripMenuItem
        Me.xg0_drt = New Xceed.Grid.DataRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me._lblsg_0 = New System.Windows.Forms.Label
        Me._pict_0 = New System.Windows.Forms.Panel
        Me.pictind = New System.Windows.Forms.Panel
        Me.xgindfk = New Xceed.Grid.GridControl
        Me.DataRow2 = New Xceed.Grid.DataRow
        Me.xgindfk_cmr = New Xceed.Grid.ColumnManagerRow
        Me.xgindcol = New Xceed.Grid.GridControl
        Me.DataRow1 = New Xceed.Grid.DataRow
        Me.xgindcol_cmr = New Xceed.Grid.ColumnManagerRow
        Me.xgcols = New Xceed.Grid.GridControl
        Me.xgcols_drt = New Xceed.Grid.DataRow
        Me.xgcols_cmr = New Xceed.Grid.ColumnManagerRow
        Me.lblindfk = New System.Windows.Forms.Label
        Me.lblindcol = New System.Windows.Forms.Label
        Me.lblind = New System.Windows.Forms.Label
        Me.compk = New System.Windows.Forms.Button
        Me._comsel_0 = New System.Windows.Forms.Button
        Me.picttext = New System.Windows.Forms.Panel
        Me.sctext = New System.Windows.Forms.SplitContainer
        Me.lblvcols = New System.Windows.Forms.Label
        Me.tsed = New System.Windows.Forms.ToolStrip
        Me.cmtb = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mencusttb = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ec = New Syncfusion.Windows.Forms.Edit.EditControl
        Me.cmed = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.lblvt = New System.Windows.Forms.Label
        Me._ss_TabPage1 = New System.Windows.Forms.TabPage
        Me._pict_1 = New System.Windows.Forms.Panel
        Me._pictsg_1 = New System.Windows.Forms.Panel
        Me.xg1 = New Xceed.Grid.GridControl
        Me.xg1_drt = New Xceed.Grid.DataRow
        Me.ColumnManagerRow2 = New Xceed.Grid.ColumnManagerRow
        Me._lblsg_1 = New System.Windows.Forms.Label
        Me._ss_TabPage2 = New System.Windows.Forms.TabPage
        Me._pictsg_2 = New System.Windows.Forms.Panel
        Me.xg2 = New Xceed.Grid.GridControl
        Me.xg2_drt = New Xceed.Grid.DataRow
        Me.ColumnManagerRow3 = New Xceed.Grid.ColumnManagerRow
        Me._lblsg_2 = New System.Windows.Forms.Label
        Me._pict_2 = New System.Windows.Forms.Panel
        Me.lblselt = New System.Windows.Forms.Label
        Me.lbltitle = New System.Windows.Forms.Label
        Me.comsel = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lblsg = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.menbrak = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._menbrak_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._menbrak_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mencase = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._mencase_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencase_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencase_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mencomm = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._mencomm_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencomm_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.menedfind = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._menedfind_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._menedfind_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._menedfind_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mentrans = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._mentrans_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mentrans_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mentrans_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.pict = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.pictsg = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem
        Me.mensaveparm = New System.Windows.Forms.ToolStripMenuItem
        Me.menopenparm = New System.Windows.Forms.ToolStripMenuItem
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem
        Me.mentb = New System.Windows.Forms.ToolStripMenuItem
        Me.menalt = New System.Windows.Forms.ToolStripMenuItem
        Me.menundoE = New System.Windows.Forms.ToolStripMenuItem
        Me.menredoE = New System.Windows.Forms.ToolStripMenuItem
        Me.mens = New System.Windows.Forms.ToolStripMenuItem
        Me.menprev = New System.Windows.Forms.ToolStripMenuItem
        Me.menrun = New System.Windows.Forms.ToolStripMenuItem
        Me.menedit = New System.Windows.Forms.ToolStripMenuItem
        Me.menopen = New System.Windows.Forms.ToolStripMenuItem
        Me.mensave = New System.Windows.Forms.ToolStripMenuItem
        Me.menprint = New System.Windows.Forms.ToolStripMenuItem
        Me.menline = New System.Windows.Forms.ToolStripMenuItem
        Me.x1 = New System.Windows.Forms.ToolStripSeparator
        Me.menundo = New System.Windows.Forms.ToolStripMenuItem
        Me.menredo = New System.Windows.Forms.ToolStripMenuItem
        Me.x2 = New System.Windows.Forms.ToolStripSeparator
        Me.mencut = New System.Windows.Forms.ToolStripMenuItem
        Me.mencopy = New System.Windows.Forms.ToolStripMenuItem
        Me.menpaste = New System.Windows.Forms.ToolStripMenuItem
        Me.hh = New System.Windows.Forms.ToolStripSeparator
        Me.meneditor = New System.Windows.Forms.ToolStripMenuItem
        Me.menclear = New System.Windows.Forms.ToolStripMenuItem
        Me.mensel = New System.Windows.Forms.ToolStripMenuItem
        Me.j = New System.Windows.Forms.ToolStripSeparator
        Me.mengoto = New System.Windows.Forms.ToolStripMenuItem
        Me.sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.menformat = New System.Windows.Forms.ToolStripMenuItem
        Me.menunformat = New System.Windows.Forms.ToolStripMenuItem
        Me.sep3 = New System.Windows.Forms.ToolStripSeparator
        Me.sep5 = New System.Windows.Forms.ToolStripSeparator
        Me.mencommb = New System.Windows.Forms.ToolStripMenuItem
        Me.menuncommb = New System.Windows.Forms.ToolStripMenuItem
        Me.sep4 = New System.Windows.Forms.ToolStripSeparator
        Me.menbook = New System.Windows.Forms.ToolStripMenuItem
        Me.menbookn = New System.Windows.Forms.ToolStripMenuItem
        Me.menbookp = New System.Windows.Forms.ToolStripMenuItem
        Me.xx = New System.Windows.Forms.ToolStripSeparator
        Me.mencaset = New System.Windows.Forms.ToolStripMenuItem
        Me.ment = New System.Windows.Forms.ToolStripMenuItem
        Me.menh = New System.Windows.Forms.ToolStripMenuItem
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.frame1.SuspendLayout()
        Me.pnlgrid.SuspendLayout()
        Me.statmsg.SuspendLayout()
        Me.ss.SuspendLayout()
        Me._ss_TabPage0.SuspendLayout()
        Me._pictsg_0.SuspendLayout()
        CType(Me.xg0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conged.SuspendLayout()
        CType(Me.xg0_drt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._pict_0.SuspendLayout()
        Me.pictind.SuspendLayout()
        CType(Me.xgindfk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgindfk_cmr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgindcol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgindcol_cmr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgcols, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgcols_drt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgcols_cmr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picttext.SuspendLayout()
        Me.sctext.Panel1.SuspendLayout()
        Me.sctext.Panel2.SuspendLayout()
        Me.sctext.SuspendLayout()
        Me.tsed.SuspendLayout()
        Me.cmtb.SuspendLayout()
        CType(Me.ec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage1.SuspendLayout()
        Me._pictsg_1.SuspendLayout()
        CType(Me.xg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xg1_drt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage2.SuspendLayout()
        Me._pictsg_2.SuspendLayout()
        CType(Me.xg2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xg2_drt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblsg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.menbrak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mencase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mencomm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.menedfind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mentrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pict, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictsg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'comprev
        '
        Me.comprev.BackColor = System.Drawing.SystemColors.Control
        Me.comprev.Cursor = System.Windows.Forms.Cursors.Default
        Me.comprev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comprev.Location = New System.Drawing.Point(88, 8)
        Me.comprev.Name = "comprev"
        Me.comprev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comprev.Size = New System.Drawing.Size(81, 25)
        Me.comprev.TabIndex = 47
        Me.comprev.TabStop = False
        Me.comprev.Text = "Preview SQL"
        Me.ToolTip1.SetToolTip(Me.comprev, "View your changes before running them")
        Me.comprev.UseVisualStyleBackColor = True
        '
        'comrun
        '
        Me.comrun.BackColor = System.Drawing.SystemColors.Control
        Me.comrun.Cursor = System.Windows.Forms.Cursors.Default
        Me.comrun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comrun.Location = New System.Drawing.Point(0, 8)
        Me.comrun.Name = "comrun"
        Me.comrun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comrun.Size = New System.Drawing.Size(65, 25)
        Me.comrun.TabIndex = 45
        Me.comrun.TabStop = False
        Me.comrun.Text = "Run "
        Me.ToolTip1.SetToolTip(Me.comrun, "Apply changes to the database")
        Me.comrun.UseVisualStyleBackColor = True
        '
        'comref
        '
        Me.comref.BackColor = System.Drawing.SystemColors.Control
        Me.comref.Cursor = System.Windows.Forms.Cursors.Default
        Me.comref.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comref.Location = New System.Drawing.Point(192, 8)
        Me.comref.Name = "comref"
        Me.comref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comref.Size = New System.Drawing.Size(65, 25)
        Me.comref.TabIndex = 48
        Me.comref.TabStop = False
        Me.comref.Text = "Refresh"
        Me.ToolTip1.SetToolTip(Me.comref, "Reload object from database")
        Me.comref.UseVisualStyleBackColor = True
        '
        'comcolref
        '
        Me.comcolref.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comcolref.BackColor = System.Drawing.SystemColors.Control
        Me.comcolref.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcolref.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcolref.Location = New System.Drawing.Point(3, 217)
        Me.comcolref.Name = "comcolref"
        Me.comcolref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcolref.Size = New System.Drawing.Size(113, 25)
        Me.comcolref.TabIndex = 33
        Me.comcolref.Text = "Load from View Text. Should redo this if you change your View Text"
        Me.ToolTip1.SetToolTip(Me.comcolref, "Populate View Columns from the SQL text")
        Me.comcolref.UseVisualStyleBackColor = True
        '
        'comdown
        '
        Me.comdown.BackColor = System.Drawing.SystemColors.Control
        Me.comdown.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdown.Location = New System.Drawing.Point(192, 109)
        Me.comdown.Name = "comdown"
        Me.comdown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdown.Size = New System.Drawing.Size(25, 25)
        Me.comdown.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.comdown, "Move down")
        Me.comdown.UseVisualStyleBackColor = True
        '
        'comup
        '
        Me.comup.BackColor = System.Drawing.SystemColors.Control
        Me.comup.Cursor = System.Windows.Forms.Cursors.Default
        Me.comup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comup.Location = New System.Drawing.Point(192, 85)
        Me.comup.Name = "comup"
        Me.comup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comup.Size = New System.Drawing.Size(25, 25)
        Me.comup.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.comup, "Move up")
        Me.comup.UseVisualStyleBackColor = True
        '
        'comindrem
        '
        Me.comindrem.BackColor = System.Drawing.SystemColors.Control
        Me.comindrem.Cursor = System.Windows.Forms.Cursors.Default
        Me.comindrem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comindrem.Location = New System.Drawing.Point(192, 40)
        Me.comindrem.Name = "comindrem"
        Me.comindrem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comindrem.Size = New System.Drawing.Size(25, 25)
        Me.comindrem.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.comindrem, "Remove column from index")
        Me.comindrem.UseVisualStyleBackColor = True
        '
        'comindadd
        '
        Me.comindadd.BackColor = System.Drawing.SystemColors.Control
        Me.comindadd.Cursor = System.Windows.Forms.Cursors.Default
        Me.comindadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comindadd.Location = New System.Drawing.Point(192, 14)
        Me.comindadd.Name = "comindadd"
        Me.comindadd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comindadd.Size = New System.Drawing.Size(25, 25)
        Me.comindadd.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.comindadd, "Add column to index")
        Me.comindadd.UseVisualStyleBackColor = True
        '
        'chkdrop
        '
        Me.chkdrop.BackColor = System.Drawing.SystemColors.Control
        Me.chkdrop.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkdrop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdrop.Location = New System.Drawing.Point(409, 34)
        Me.chkdrop.Name = "chkdrop"
        Me.chkdrop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkdrop.Size = New System.Drawing.Size(105, 17)
        Me.chkdrop.TabIndex = 51
        Me.chkdrop.Text = "Replace if exists"
        Me.chkdrop.UseVisualStyleBackColor = True
        '
        'frame1
        '
        Me.frame1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.frame1.BackColor = System.Drawing.SystemColors.Control
        Me.frame1.Controls.Add(Me.pnlgrid)
        Me.frame1.Controls.Add(Me.comabort)
        Me.frame1.Controls.Add(Me.comref)
        Me.frame1.Controls.Add(Me.comprev)
        Me.frame1.Controls.Add(Me.comexit)
        Me.frame1.Controls.Add(Me.comrun)
        Me.frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame1.Location = New System.Drawing.Point(8, 500)
        Me.frame1.Name = "frame1"
        Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame1.Size = New System.Drawing.Size(717, 34)
        Me.frame1.TabIndex = 43
        '
        'pnlgrid
        '
        Me.pnlgrid.Controls.Add(Me.comaddcol)
        Me.pnlgrid.Controls.Add(Me.comgdown)
        Me.pnlgrid.Controls.Add(Me.comdelcol)
        Me.pnlgrid.Controls.Add(Me.comgup)
        Me.pnlgrid.Location = New System.Drawing.Point(361, 8)
        Me.pnlgrid.Name = "pnlgrid"
        Me.pnlgrid.Size = New System.Drawing.Size(276, 26)
        Me.pnlgrid.TabIndex = 53
        '
        'comaddcol
        '
        Me.comaddcol.BackColor = System.Drawing.SystemColors.Control
        Me.comaddcol.Cursor = System.Windows.Forms.Cursors.Default
        Me.comaddcol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comaddcol.Location = New System.Drawing.Point(0, 0)
        Me.comaddcol.Name = "comaddcol"
        Me.comaddcol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comaddcol.Size = New System.Drawing.Size(63, 25)
        Me.comaddcol.TabIndex = 50
        Me.comaddcol.Text = "Add Row"
        Me.comaddcol.UseVisualStyleBackColor = True
        Me.comaddcol.Visible = False
        '
        'comgdown
        '
        Me.comgdown.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.comgdown.BackColor = System.Drawing.SystemColors.Control
        Me.comgdown.Cursor = System.Windows.Forms.Cursors.Default
        Me.comgdown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comgdown.Location = New System.Drawing.Point(207, 0)
        Me.comgdown.Name = "comgdown"
        Me.comgdown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comgdown.Size = New System.Drawing.Size(64, 25)
        Me.comgdown.TabIndex = 52
        Me.comgdown.Text = "Down"
        Me.comgdown.UseVisualStyleBackColor = True
        Me.comgdown.Visible = False
        '
        'comdelcol
        '
        Me.comdelcol.BackColor = System.Drawing.SystemColors.Control
        Me.comdelcol.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdelcol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdelcol.Location = New System.Drawing.Point(69, 0)
        Me.comdelcol.Name = "comdelcol"
        Me.comdelcol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdelcol.Size = New System.Drawing.Size(62, 25)
        Me.comdelcol.TabIndex = 44
        Me.comdelcol.Text = "Del Row"
        Me.comdelcol.UseVisualStyleBackColor = True
        Me.comdelcol.Visible = False
        '
        'comgup
        '
        Me.comgup.BackColor = System.Drawing.SystemColors.Control
        Me.comgup.Cursor = System.Windows.Forms.Cursors.Default
        Me.comgup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comgup.Location = New System.Drawing.Point(136, 0)
        Me.comgup.Name = "comgup"
        Me.comgup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comgup.Size = New System.Drawing.Size(64, 25)
        Me.comgup.TabIndex = 51
        Me.comgup.Text = "Up"
        Me.comgup.UseVisualStyleBackColor = True
        Me.comgup.Visible = False
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comabort.Enabled = False
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(281, 8)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(65, 25)
        Me.comabort.TabIndex = 49
        Me.comabort.TabStop = False
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'comexit
        '
        Me.comexit.BackColor = System.Drawing.SystemColors.Control
        Me.comexit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comexit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comexit.Location = New System.Drawing.Point(643, 9)
        Me.comexit.Name = "comexit"
        Me.comexit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comexit.Size = New System.Drawing.Size(65, 25)
        Me.comexit.TabIndex = 46
        Me.comexit.TabStop = False
        Me.comexit.Text = "Close"
        Me.comexit.UseVisualStyleBackColor = True
        '
        'txtdesc
        '
        Me.txtdesc.AcceptsReturn = True
        Me.txtdesc.BackColor = System.Drawing.SystemColors.Control
        Me.txtdesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.Location = New System.Drawing.Point(8, 52)
        Me.txtdesc.MaxLength = 0
        Me.txtdesc.Name = "txtdesc"
        Me.txtdesc.ReadOnly = True
        Me.txtdesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdesc.Size = New System.Drawing.Size(593, 13)
        Me.txtdesc.TabIndex = 41
        Me.txtdesc.TabStop = False
        Me.txtdesc.Text = "Text1"
        '
        'com
        '
        Me.com.BackColor = System.Drawing.SystemColors.Control
        Me.com.Cursor = System.Windows.Forms.Cursors.Default
        Me.com.ForeColor = System.Drawing.SystemColors.ControlText
        Me.com.Location = New System.Drawing.Point(520, 30)
        Me.com.Name = "com"
        Me.com.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.com.Size = New System.Drawing.Size(33, 20)
        Me.com.TabIndex = 13
        Me.com.TabStop = False
        Me.com.Text = "..."
        Me.com.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.com.UseVisualStyleBackColor = True
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statm, Me.statline})
        Me.statmsg.Location = New System.Drawing.Point(0, 537)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(815, 22)
        Me.statmsg.TabIndex = 0
        '
        'statm
        '
        Me.statm.BackColor = System.Drawing.SystemColors.Control
        Me.statm.Name = "statm"
        Me.statm.Size = New System.Drawing.Size(800, 17)
        Me.statm.Spring = True
        Me.statm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statline
        '
        Me.statline.BackColor = System.Drawing.SystemColors.Control
        Me.statline.Name = "statline"
        Me.statline.Size = New System.Drawing.Size(0, 17)
        '
        'ss
        '
        Me.ss.Controls.Add(Me._ss_TabPage0)
        Me.ss.Controls.Add(Me._ss_TabPage1)
        Me.ss.Controls.Add(Me._ss_TabPage2)
        Me.ss.ItemSize = New System.Drawing.Size(42, 18)
        Me.ss.Location = New System.Drawing.Point(8, 71)
        Me.ss.Name = "ss"
        Me.ss.Padding = New System.Drawing.Point(10, 3)
        Me.ss.SelectedIndex = 0
        Me.ss.Size = New System.Drawing.Size(734, 417)
        Me.ss.TabIndex = 1
        '
        '_ss_TabPage0
        '
        Me._ss_TabPage0.Controls.Add(Me._pictsg_0)
        Me._ss_TabPage0.Controls.Add(Me._pict_0)
        Me._ss_TabPage0.Controls.Add(Me.picttext)
        Me._ss_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage0.Name = "_ss_TabPage0"
        Me._ss_TabPage0.Size = New System.Drawing.Size(726, 391)
        Me._ss_TabPage0.TabIndex = 0
        Me._ss_TabPage0.Text = "Tab 0"
        '
        '_pictsg_0
        '
        Me._pictsg_0.BackColor = System.Drawing.SystemColors.Control
        Me._pictsg_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._pictsg_0.Controls.Add(Me.xg0)
        Me._pictsg_0.Controls.Add(Me._lblsg_0)
        Me._pictsg_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._pictsg_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictsg.SetIndex(Me._pictsg_0, CType(0, Short))
        Me._pictsg_0.Location = New System.Drawing.Point(32, 81)
        Me._pictsg_0.Name = "_pictsg_0"
        Me._pictsg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pictsg_0.Size = New System.Drawing.Size(633, 137)
        Me._pictsg_0.TabIndex = 26
        Me._pictsg_0.TabStop = True
        '
        'xg0
        '
        Me.xg0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.xg0.ContextMenuStrip = Me.conged
        Me.xg0.DataRowTemplate = Me.xg0_drt
        Me.xg0.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xg0.Location = New System.Drawing.Point(10, 17)
        Me.xg0.Name = "xg0"
        Me.xg0.Size = New System.Drawing.Size(615, 110)
        Me.xg0.TabIndex = 29
        '
        'conged
        '
        Me.conged.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mengcopy})
        Me.conged.Name = "conged"
        Me.conged.Size = New System.Drawing.Size(103, 26)
        '
        'mengcopy
        '
        Me.mengcopy.Name = "mengcopy"
        Me.mengcopy.Size = New System.Drawing.Size(102, 22)
        Me.mengcopy.Text = "Copy"
        '
        '_lblsg_0
        '
        Me._lblsg_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblsg_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblsg_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblsg_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblsg.SetIndex(Me._lblsg_0, CType(0, Short))
        Me._lblsg_0.Location = New System.Drawing.Point(8, 0)
        Me._lblsg_0.Name = "_lblsg_0"
        Me._lblsg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblsg_0.Size = New System.Drawing.Size(601, 17)
        Me._lblsg_0.TabIndex = 28
        Me._lblsg_0.Text = "Label1"
        '
        '_pict_0
        '
        Me._pict_0.BackColor = System.Drawing.SystemColors.Control
        Me._pict_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._pict_0.Controls.Add(Me.pictind)
        Me._pict_0.Controls.Add(Me.compk)
        Me._pict_0.Controls.Add(Me._comsel_0)
        Me._pict_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._pict_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pict.SetIndex(Me._pict_0, CType(0, Short))
        Me._pict_0.Location = New System.Drawing.Point(63, 14)
        Me._pict_0.Name = "_pict_0"
        Me._pict_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pict_0.Size = New System.Drawing.Size(639, 209)
        Me._pict_0.TabIndex = 7
        Me._pict_0.TabStop = True
        '
        'pictind
        '
        Me.pictind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.pictind.BackColor = System.Drawing.SystemColors.Control
        Me.pictind.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictind.Controls.Add(Me.comdown)
        Me.pictind.Controls.Add(Me.comup)
        Me.pictind.Controls.Add(Me.xgindfk)
        Me.pictind.Controls.Add(Me.xgindcol)
        Me.pictind.Controls.Add(Me.xgcols)
        Me.pictind.Controls.Add(Me.comindrem)
        Me.pictind.Controls.Add(Me.comindadd)
        Me.pictind.Controls.Add(Me.lblindfk)
        Me.pictind.Controls.Add(Me.lblindcol)
        Me.pictind.Controls.Add(Me.lblind)
        Me.pictind.Cursor = System.Windows.Forms.Cursors.Default
        Me.pictind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictind.Location = New System.Drawing.Point(8, 30)
        Me.pictind.Name = "pictind"
        Me.pictind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pictind.Size = New System.Drawing.Size(621, 149)
        Me.pictind.TabIndex = 17
        Me.pictind.TabStop = True
        '
        'xgindfk
        '
        Me.xgindfk.DataRowTemplate = Me.DataRow2
        Me.xgindfk.FixedHeaderRows.Add(Me.xgindfk_cmr)
        Me.xgindfk.Location = New System.Drawing.Point(418, 18)
        Me.xgindfk.Name = "xgindfk"
        Me.xgindfk.Size = New System.Drawing.Size(195, 122)
        Me.xgindfk.TabIndex = 28
        '
        'xgindcol
        '
        Me.xgindcol.DataRowTemplate = Me.DataRow1
        Me.xgindcol.FixedHeaderRows.Add(Me.xgindcol_cmr)
        Me.xgindcol.Location = New System.Drawing.Point(223, 16)
        Me.xgindcol.Name = "xgindcol"
        Me.xgindcol.Size = New System.Drawing.Size(189, 126)
        Me.xgindcol.TabIndex = 27
        '
        'xgcols
        '
        Me.xgcols.DataRowTemplate = Me.xgcols_drt
        Me.xgcols.FixedHeaderRows.Add(Me.xgcols_cmr)
        Me.xgcols.Location = New System.Drawing.Point(9, 20)
        Me.xgcols.Name = "xgcols"
        Me.xgcols.Size = New System.Drawing.Size(177, 122)
        Me.xgcols.TabIndex = 26
        '
        'lblindfk
        '
        Me.lblindfk.BackColor = System.Drawing.SystemColors.Control
        Me.lblindfk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblindfk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblindfk.Location = New System.Drawing.Point(440, 0)
        Me.lblindfk.Name = "lblindfk"
        Me.lblindfk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblindfk.Size = New System.Drawing.Size(177, 17)
        Me.lblindfk.TabIndex = 25
        Me.lblindfk.Text = "Primary Key of Referenced Table"
        '
        'lblindcol
        '
        Me.lblindcol.BackColor = System.Drawing.SystemColors.Control
        Me.lblindcol.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblindcol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblindcol.Location = New System.Drawing.Point(224, 0)
        Me.lblindcol.Name = "lblindcol"
        Me.lblindcol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblindcol.Size = New System.Drawing.Size(209, 17)
        Me.lblindcol.TabIndex = 24
        Me.lblindcol.Text = "Columns in Key"
        '
        'lblind
        '
        Me.lblind.BackColor = System.Drawing.SystemColors.Control
        Me.lblind.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblind.Location = New System.Drawing.Point(8, 0)
        Me.lblind.Name = "lblind"
        Me.lblind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblind.Size = New System.Drawing.Size(177, 17)
        Me.lblind.TabIndex = 23
        Me.lblind.Text = "Available Columns"
        '
        'compk
        '
        Me.compk.BackColor = System.Drawing.SystemColors.Control
        Me.compk.Cursor = System.Windows.Forms.Cursors.Default
        Me.compk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.compk.Location = New System.Drawing.Point(550, 3)
        Me.compk.Name = "compk"
        Me.compk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.compk.Size = New System.Drawing.Size(73, 21)
        Me.compk.TabIndex = 40
        Me.compk.Text = "Specify Key"
        Me.compk.UseVisualStyleBackColor = True
        Me.compk.Visible = False
        '
        '_comsel_0
        '
        Me._comsel_0.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_0, CType(0, Short))
        Me._comsel_0.Location = New System.Drawing.Point(514, 3)
        Me._comsel_0.Name = "_comsel_0"
        Me._comsel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_0.Size = New System.Drawing.Size(33, 21)
        Me._comsel_0.TabIndex = 15
        Me._comsel_0.TabStop = False
        Me._comsel_0.Text = "..."
        Me._comsel_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me._comsel_0.UseVisualStyleBackColor = True
        Me._comsel_0.Visible = False
        '
        'picttext
        '
        Me.picttext.BackColor = System.Drawing.SystemColors.Control
        Me.picttext.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picttext.Controls.Add(Me.sctext)
        Me.picttext.Cursor = System.Windows.Forms.Cursors.Default
        Me.picttext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picttext.Location = New System.Drawing.Point(8, 136)
        Me.picttext.Name = "picttext"
        Me.picttext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picttext.Size = New System.Drawing.Size(625, 252)
        Me.picttext.TabIndex = 32
        Me.picttext.TabStop = True
        '
        'sctext
        '
        Me.sctext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.sctext.BackColor = System.Drawing.SystemColors.ControlDark
        Me.sctext.Location = New System.Drawing.Point(3, 3)
        Me.sctext.Name = "sctext"
        '
        'sctext.Panel1
        '
        Me.sctext.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.sctext.Panel1.Controls.Add(Me.lblvcols)
        Me.sctext.Panel1.Controls.Add(Me.comcolref)
        '
        'sctext.Panel2
        '
        Me.sctext.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.sctext.Panel2.Controls.Add(Me.tsed)
        Me.sctext.Panel2.Controls.Add(Me.ec)
        Me.sctext.Panel2.Controls.Add(Me.lblvt)
        Me.sctext.Size = New System.Drawing.Size(615, 242)
        Me.sctext.SplitterDistance = 205
        Me.sctext.TabIndex = 44
        '
        'lblvcols
        '
        Me.lblvcols.AutoSize = True
        Me.lblvcols.BackColor = System.Drawing.SystemColors.Control
        Me.lblvcols.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblvcols.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblvcols.Location = New System.Drawing.Point(3, 0)
        Me.lblvcols.Name = "lblvcols"
        Me.lblvcols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblvcols.Size = New System.Drawing.Size(73, 13)
        Me.lblvcols.TabIndex = 35
        Me.lblvcols.Text = "View Columns"
        '
        'tsed
        '
        Me.tsed.ContextMenuStrip = Me.cmtb
        Me.tsed.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2})
        Me.tsed.Location = New System.Drawing.Point(0, 0)
        Me.tsed.Name = "tsed"
        Me.tsed.Size = New System.Drawing.Size(406, 25)
        Me.tsed.TabIndex = 44
        Me.tsed.Text = "ToolStrip1"
        '
        'cmtb
        '
        Me.cmtb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mencusttb})
        Me.cmtb.Name = "cmtb"
        Me.cmtb.Size = New System.Drawing.Size(131, 26)
        '
        'mencusttb
        '
        Me.mencusttb.Name = "mencusttb"
        Me.mencusttb.Size = New System.Drawing.Size(130, 22)
        Me.mencusttb.Text = "Customize"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ec
        '
        Me.ec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ec.CodeSnipptSize = New System.Drawing.Size(100, 100)
        Me.ec.Configurator = config
        Me.ec.ContextMenuStrip = Me.cmed
        Me.ec.IndicatorMarginBackColor = System.Drawing.Color.Empty
        Me.ec.LineNumbersFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ec.Location = New System.Drawing.Point(6, 42)
        Me.ec.Name = "ec"
        Me.ec.RenderRightToLeft = False
        Me.ec.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ec.Size = New System.Drawing.Size(391, 175)
        Me.ec.StatusBarSettings.CoordsPanel.Width = 140
        Me.ec.StatusBarSettings.EncodingPanel.Width = 89
        Me.ec.StatusBarSettings.FileNamePanel.Width = 100
        Me.ec.StatusBarSettings.InsertPanel.Width = 33
        Me.ec.StatusBarSettings.Offcie2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ec.StatusBarSettings.Offcie2010ColorScheme = Syncfusion.Windows.Forms.Office2010Theme.Blue
        Me.ec.StatusBarSettings.StatusPanel.Width = 70
        Me.ec.StatusBarSettings.TextPanel.AutoSize = True
        Me.ec.StatusBarSettings.TextPanel.Width = 6
        Me.ec.StatusBarSettings.VisualStyle = Syncfusion.Windows.Forms.Tools.Controls.StatusBar.VisualStyle.Default
        Me.ec.TabIndex = 43
        Me.ec.Text = "EditControl1"
        Me.ec.UseXPStyleBorder = True
        Me.ec.VisualColumn = 13
        '
        'cmed
        '
        Me.cmed.Name = "cmed"
        Me.cmed.Size = New System.Drawing.Size(61, 4)
        '
        'lblvt
        '
        Me.lblvt.BackColor = System.Drawing.SystemColors.Control
        Me.lblvt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblvt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblvt.Location = New System.Drawing.Point(3, 22)
        Me.lblvt.Name = "lblvt"
        Me.lblvt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblvt.Size = New System.Drawing.Size(169, 17)
        Me.lblvt.TabIndex = 34
        Me.lblvt.Text = "Text"
        '
        '_ss_TabPage1
        '
        Me._ss_TabPage1.Controls.Add(Me._pict_1)
        Me._ss_TabPage1.Controls.Add(Me._pictsg_1)
        Me._ss_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage1.Name = "_ss_TabPage1"
        Me._ss_TabPage1.Size = New System.Drawing.Size(726, 391)
        Me._ss_TabPage1.TabIndex = 1
        Me._ss_TabPage1.Text = "Tab 1"
        '
        '_pict_1
        '
        Me._pict_1.BackColor = System.Drawing.SystemColors.Control
        Me._pict_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._pict_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._pict_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pict.SetIndex(Me._pict_1, CType(1, Short))
        Me._pict_1.Location = New System.Drawing.Point(8, 3)
        Me._pict_1.Name = "_pict_1"
        Me._pict_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pict_1.Size = New System.Drawing.Size(703, 210)
        Me._pict_1.TabIndex = 2
        Me._pict_1.TabStop = True
        Me._pict_1.Visible = False
        '
        '_pictsg_1
        '
        Me._pictsg_1.BackColor = System.Drawing.SystemColors.Control
        Me._pictsg_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._pictsg_1.Controls.Add(Me.xg1)
        Me._pictsg_1.Controls.Add(Me._lblsg_1)
        Me._pictsg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._pictsg_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictsg.SetIndex(Me._pictsg_1, CType(1, Short))
        Me._pictsg_1.Location = New System.Drawing.Point(8, 219)
        Me._pictsg_1.Name = "_pictsg_1"
        Me._pictsg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pictsg_1.Size = New System.Drawing.Size(633, 150)
        Me._pictsg_1.TabIndex = 29
        Me._pictsg_1.TabStop = True
        '
        'xg1
        '
        Me.xg1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.xg1.ContextMenuStrip = Me.conged
        Me.xg1.DataRowTemplate = Me.xg1_drt
        Me.xg1.FixedHeaderRows.Add(Me.ColumnManagerRow2)
        Me.xg1.Location = New System.Drawing.Point(7, 18)
        Me.xg1.Name = "xg1"
        Me.xg1.Size = New System.Drawing.Size(619, 125)
        Me.xg1.TabIndex = 32
        '
        '_lblsg_1
        '
        Me._lblsg_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblsg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblsg_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblsg.SetIndex(Me._lblsg_1, CType(1, Short))
        Me._lblsg_1.Location = New System.Drawing.Point(8, 0)
        Me._lblsg_1.Name = "_lblsg_1"
        Me._lblsg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblsg_1.Size = New System.Drawing.Size(601, 17)
        Me._lblsg_1.TabIndex = 31
        Me._lblsg_1.Text = "Label1"
        '
        '_ss_TabPage2
        '
        Me._ss_TabPage2.Controls.Add(Me._pictsg_2)
        Me._ss_TabPage2.Controls.Add(Me._pict_2)
        Me._ss_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage2.Name = "_ss_TabPage2"
        Me._ss_TabPage2.Size = New System.Drawing.Size(726, 391)
        Me._ss_TabPage2.TabIndex = 2
        Me._ss_TabPage2.Text = "Tab2"
        '
        '_pictsg_2
        '
        Me._pictsg_2.BackColor = System.Drawing.SystemColors.Control
        Me._pictsg_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._pictsg_2.Controls.Add(Me.xg2)
        Me._pictsg_2.Controls.Add(Me._lblsg_2)
        Me._pictsg_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._pictsg_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictsg.SetIndex(Me._pictsg_2, CType(2, Short))
        Me._pictsg_2.Location = New System.Drawing.Point(8, 168)
        Me._pictsg_2.Name = "_pictsg_2"
        Me._pictsg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pictsg_2.Size = New System.Drawing.Size(633, 217)
        Me._pictsg_2.TabIndex = 36
        Me._pictsg_2.TabStop = True
        '
        'xg2
        '
        Me.xg2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.xg2.ContextMenuStrip = Me.conged
        Me.xg2.DataRowTemplate = Me.xg2_drt
        Me.xg2.FixedHeaderRows.Add(Me.ColumnManagerRow3)
        Me.xg2.Location = New System.Drawing.Point(3, 20)
        Me.xg2.Name = "xg2"
        Me.xg2.Size = New System.Drawing.Size(615, 176)
        Me.xg2.TabIndex = 39
        '
        '_lblsg_2
        '
        Me._lblsg_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblsg_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblsg_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblsg.SetIndex(Me._lblsg_2, CType(2, Short))
        Me._lblsg_2.Location = New System.Drawing.Point(0, 0)
        Me._lblsg_2.Name = "_lblsg_2"
        Me._lblsg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblsg_2.Size = New System.Drawing.Size(601, 17)
        Me._lblsg_2.TabIndex = 38
        Me._lblsg_2.Text = "Label1"
        '
        '_pict_2
        '
        Me._pict_2.BackColor = System.Drawing.SystemColors.Control
        Me._pict_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._pict_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._pict_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pict.SetIndex(Me._pict_2, CType(2, Short))
        Me._pict_2.Location = New System.Drawing.Point(8, 3)
        Me._pict_2.Name = "_pict_2"
        Me._pict_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._pict_2.Size = New System.Drawing.Size(633, 159)
        Me._pict_2.TabIndex = 39
        Me._pict_2.TabStop = True
        Me._pict_2.Visible = False
        '
        'lblselt
        '
        Me.lblselt.AutoSize = True
        Me.lblselt.BackColor = System.Drawing.Color.Transparent
        Me.lblselt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblselt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblselt.Location = New System.Drawing.Point(573, 34)
        Me.lblselt.Name = "lblselt"
        Me.lblselt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblselt.Size = New System.Drawing.Size(39, 13)
        Me.lblselt.TabIndex = 14
        Me.lblselt.Text = "Label1"
        '
        'lbltitle
        '
        Me.lbltitle.BackColor = System.Drawing.Color.Transparent
        Me.lbltitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbltitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbltitle.Location = New System.Drawing.Point(9, 32)
        Me.lbltitle.Name = "lbltitle"
        Me.lbltitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbltitle.Size = New System.Drawing.Size(201, 17)
        Me.lbltitle.TabIndex = 16
        Me.lbltitle.Text = "lbltitle"
        '
        '_menbrak_0
        '
        Me.menbrak.SetIndex(Me._menbrak_0, CType(0, Short))
        Me._menbrak_0.Name = "_menbrak_0"
        Me._menbrak_0.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me._menbrak_0.Size = New System.Drawing.Size(272, 22)
        Me._menbrak_0.Tag = "brak"
        Me._menbrak_0.Text = "Find matching bracket"
        '
        '_menbrak_1
        '
        Me.menbrak.SetIndex(Me._menbrak_1, CType(1, Short))
        Me._menbrak_1.Name = "_menbrak_1"
        Me._menbrak_1.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me._menbrak_1.Size = New System.Drawing.Size(272, 22)
        Me._menbrak_1.Tag = "braksel"
        Me._menbrak_1.Text = "Select to matching bracket"
        '
        '_mencase_0
        '
        Me.mencase.SetIndex(Me._mencase_0, CType(0, Short))
        Me._mencase_0.Name = "_mencase_0"
        Me._mencase_0.ShortcutKeys = CType((System.Windows.Forms.Keys.L Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me._mencase_0.Size = New System.Drawing.Size(174, 22)
        Me._mencase_0.Tag = "lcase"
        Me._mencase_0.Text = "Lower case"
        '
        '_mencase_1
        '
        Me.mencase.SetIndex(Me._mencase_1, CType(1, Short))
        Me._mencase_1.Name = "_mencase_1"
        Me._mencase_1.ShortcutKeys = CType((System.Windows.Forms.Keys.U Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me._mencase_1.Size = New System.Drawing.Size(174, 22)
        Me._mencase_1.Tag = "ucase"
        Me._mencase_1.Text = "Upper case"
        '
        '_mencase_2
        '
        Me.mencase.SetIndex(Me._mencase_2, CType(2, Short))
        Me._mencase_2.Name = "_mencase_2"
        Me._mencase_2.ShortcutKeys = CType((System.Windows.Forms.Keys.M Or System.Windows.Forms.Keys.Control), System.Windows.Forms.Keys)
        Me._mencase_2.Size = New System.Drawing.Size(174, 22)
        Me._mencase_2.Tag = "ccase"
        Me._mencase_2.Text = "Capitalize"
        '
        '_mencomm_0
        '
        Me.mencomm.SetIndex(Me._mencomm_0, CType(0, Short))
        Me._mencomm_0.Name = "_mencomm_0"
        Me._mencomm_0.Size = New System.Drawing.Size(272, 22)
        Me._mencomm_0.Tag = "comment"
        Me._mencomm_0.Text = "Comment text"
        '
        '_mencomm_1
        '
        Me.mencomm.SetIndex(Me._mencomm_1, CType(1, Short))
        Me._mencomm_1.Name = "_mencomm_1"
        Me._mencomm_1.Size = New System.Drawing.Size(272, 22)
        Me._mencomm_1.Tag = "uncomment"
        Me._mencomm_1.Text = "UnComment text"
        '
        '_menedfind_0
        '
        Me.menedfind.SetIndex(Me._menedfind_0, CType(0, Short))
        Me._menedfind_0.Name = "_menedfind_0"
        Me._menedfind_0.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me._menedfind_0.Size = New System.Drawing.Size(272, 22)
        Me._menedfind_0.Tag = "find"
        Me._menedfind_0.Text = "&Find"
        '
        '_menedfind_1
        '
        Me.menedfind.SetIndex(Me._menedfind_1, CType(1, Short))
        Me._menedfind_1.Name = "_menedfind_1"
        Me._menedfind_1.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me._menedfind_1.Size = New System.Drawing.Size(272, 22)
        Me._menedfind_1.Tag = "findnext"
        Me._menedfind_1.Text = "&Refind"
        '
        '_menedfind_2
        '
        Me.menedfind.SetIndex(Me._menedfind_2, CType(2, Short))
        Me._menedfind_2.Name = "_menedfind_2"
        Me._menedfind_2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me._menedfind_2.Size = New System.Drawing.Size(272, 22)
        Me._menedfind_2.Tag = "replace"
        Me._menedfind_2.Text = "Replace"
        '
        '_mentrans_0
        '
        Me.mentrans.SetIndex(Me._mentrans_0, CType(0, Short))
        Me._mentrans_0.Name = "_mentrans_0"
        Me._mentrans_0.Size = New System.Drawing.Size(136, 22)
        Me._mentrans_0.Text = "&Begin Trans"
        '
        '_mentrans_1
        '
        Me._mentrans_1.Enabled = False
        Me.mentrans.SetIndex(Me._mentrans_1, CType(1, Short))
        Me._mentrans_1.Name = "_mentrans_1"
        Me._mentrans_1.Size = New System.Drawing.Size(136, 22)
        Me._mentrans_1.Text = "&Commit"
        '
        '_mentrans_2
        '
        Me._mentrans_2.Enabled = False
        Me.mentrans.SetIndex(Me._mentrans_2, CType(2, Short))
        Me._mentrans_2.Name = "_mentrans_2"
        Me._mentrans_2.Size = New System.Drawing.Size(136, 22)
        Me._mentrans_2.Text = "&Rollback"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.mentb, Me.mens, Me.menedit, Me.ment, Me.menh})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(815, 24)
        Me.MainMenu1.TabIndex = 52
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensaveparm, Me.menopenparm, Me.menclose})
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'mensaveparm
        '
        Me.mensaveparm.Name = "mensaveparm"
        Me.mensaveparm.Size = New System.Drawing.Size(178, 22)
        Me.mensaveparm.Text = "Save Parameters"
        '
        'menopenparm
        '
        Me.menopenparm.Name = "menopenparm"
        Me.menopenparm.Size = New System.Drawing.Size(178, 22)
        Me.menopenparm.Text = "Retrieve Parameters"
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(178, 22)
        Me.menclose.Text = "Close"
        '
        'mentb
        '
        Me.mentb.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menalt, Me.menundoE, Me.menredoE})
        Me.mentb.Name = "mentb"
        Me.mentb.Size = New System.Drawing.Size(44, 20)
        Me.mentb.Text = "View"
        '
        'menalt
        '
        Me.menalt.Name = "menalt"
        Me.menalt.Size = New System.Drawing.Size(137, 22)
        Me.menalt.Text = "Alter Object"
        '
        'menundoE
        '
        Me.menundoE.Name = "menundoE"
        Me.menundoE.Size = New System.Drawing.Size(137, 22)
        Me.menundoE.Text = "Undo"
        Me.menundoE.Visible = False
        '
        'menredoE
        '
        Me.menredoE.Name = "menredoE"
        Me.menredoE.Size = New System.Drawing.Size(137, 22)
        Me.menredoE.Text = "Redo"
        Me.menredoE.Visible = False
        '
        'mens
        '
        Me.mens.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menprev, Me.menrun})
        Me.mens.Name = "mens"
        Me.mens.Size = New System.Drawing.Size(49, 20)
        Me.mens.Text = "&Script"
        '
        'menprev
        '
        Me.menprev.Name = "menprev"
        Me.menprev.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.menprev.Size = New System.Drawing.Size(134, 22)
        Me.menprev.Text = "&Preview"
        '
        'menrun
        '
        Me.menrun.Name = "menrun"
        Me.menrun.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menrun.Size = New System.Drawing.Size(134, 22)
        Me.menrun.Text = "&Run"
        '
        'menedit
        '
        Me.menedit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menopen, Me.mensave, Me.menprint, Me.menline, Me.x1, Me.menundo, Me.menredo, Me.x2, Me.mencut, Me.mencopy, Me.menpaste, Me.hh, Me.meneditor, Me.menclear, Me.mensel, Me.j, Me._menedfind_0, Me._menedfind_1, Me._menedfind_2, Me.mengoto, Me.sep1, Me._menbrak_0, Me._menbrak_1, Me.sep2, Me.menformat, Me.menunformat, Me.sep3, Me._mencomm_0, Me._mencomm_1, Me.sep5, Me.mencommb, Me.menuncommb, Me.sep4, Me.menbook, Me.menbookn, Me.menbookp, Me.xx, Me.mencaset})
        Me.menedit.Name = "menedit"
        Me.menedit.Size = New System.Drawing.Size(39, 20)
        Me.menedit.Text = "&Edit"
        Me.menedit.Visible = False
        '
        'menopen
        '
        Me.menopen.Name = "menopen"
        Me.menopen.Size = New System.Drawing.Size(272, 22)
        Me.menopen.Tag = "open"
        Me.menopen.Text = "Open Text"
        '
        'mensave
        '
        Me.mensave.Name = "mensave"
        Me.mensave.Size = New System.Drawing.Size(272, 22)
        Me.mensave.Tag = "save"
        Me.mensave.Text = "Save Text"
        '
        'menprint
        '
        Me.menprint.Name = "menprint"
        Me.menprint.Size = New System.Drawing.Size(272, 22)
        Me.menprint.Tag = "print"
        Me.menprint.Text = "Print"
        '
        'menline
        '
        Me.menline.Name = "menline"
        Me.menline.Size = New System.Drawing.Size(272, 22)
        Me.menline.Tag = "rownum"
        Me.menline.Text = "Line Numbers"
        '
        'x1
        '
        Me.x1.Name = "x1"
        Me.x1.Size = New System.Drawing.Size(269, 6)
        '
        'menundo
        '
        Me.menundo.Name = "menundo"
        Me.menundo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.menundo.Size = New System.Drawing.Size(272, 22)
        Me.menundo.Tag = "undo"
        Me.menundo.Text = "Undo"
        '
        'menredo
        '
        Me.menredo.Name = "menredo"
        Me.menredo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.menredo.Size = New System.Drawing.Size(272, 22)
        Me.menredo.Tag = "redo"
        Me.menredo.Text = "Redo"
        '
        'x2
        '
        Me.x2.Name = "x2"
        Me.x2.Size = New System.Drawing.Size(269, 6)
        '
        'mencut
        '
        Me.mencut.Name = "mencut"
        Me.mencut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mencut.Size = New System.Drawing.Size(272, 22)
        Me.mencut.Tag = "cut"
        Me.mencut.Text = "&Cut"
        '
        'mencopy
        '
        Me.mencopy.Name = "mencopy"
        Me.mencopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mencopy.Size = New System.Drawing.Size(272, 22)
        Me.mencopy.Tag = "copy"
        Me.mencopy.Text = "&Copy"
        '
        'menpaste
        '
        Me.menpaste.Name = "menpaste"
        Me.menpaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.menpaste.Size = New System.Drawing.Size(272, 22)
        Me.menpaste.Tag = "paste"
        Me.menpaste.Text = "&Paste"
        '
        'hh
        '
        Me.hh.Name = "hh"
        Me.hh.Size = New System.Drawing.Size(269, 6)
        '
        'meneditor
        '
        Me.meneditor.Name = "meneditor"
        Me.meneditor.Size = New System.Drawing.Size(272, 22)
        Me.meneditor.Tag = "editfile"
        Me.meneditor.Text = "Edit SQL using editor"
        '
        'menclear
        '
        Me.menclear.Name = "menclear"
        Me.menclear.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.menclear.Size = New System.Drawing.Size(272, 22)
        Me.menclear.Tag = "cancel"
        Me.menclear.Text = "Clear Text"
        '
        'mensel
        '
        Me.mensel.Name = "mensel"
        Me.mensel.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mensel.Size = New System.Drawing.Size(272, 22)
        Me.mensel.Tag = "copyall"
        Me.mensel.Text = "Select all"
        '
        'j
        '
        Me.j.Name = "j"
        Me.j.Size = New System.Drawing.Size(269, 6)
        '
        'mengoto
        '
        Me.mengoto.Name = "mengoto"
        Me.mengoto.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mengoto.Size = New System.Drawing.Size(272, 22)
        Me.mengoto.Tag = "goto"
        Me.mengoto.Text = "Goto Line"
        '
        'sep1
        '
        Me.sep1.Name = "sep1"
        Me.sep1.Size = New System.Drawing.Size(269, 6)
        '
        'sep2
        '
        Me.sep2.Name = "sep2"
        Me.sep2.Size = New System.Drawing.Size(269, 6)
        '
        'menformat
        '
        Me.menformat.Name = "menformat"
        Me.menformat.Size = New System.Drawing.Size(272, 22)
        Me.menformat.Tag = "format"
        Me.menformat.Text = "Format text"
        '
        'menunformat
        '
        Me.menunformat.Name = "menunformat"
        Me.menunformat.Size = New System.Drawing.Size(272, 22)
        Me.menunformat.Tag = "unformat"
        Me.menunformat.Text = "UnFormat text"
        '
        'sep3
        '
        Me.sep3.Name = "sep3"
        Me.sep3.Size = New System.Drawing.Size(269, 6)
        '
        'sep5
        '
        Me.sep5.Name = "sep5"
        Me.sep5.Size = New System.Drawing.Size(269, 6)
        '
        'mencommb
        '
        Me.mencommb.Name = "mencommb"
        Me.mencommb.Size = New System.Drawing.Size(272, 22)
        Me.mencommb.Tag = "commb"
        Me.mencommb.Text = "Comment Block"
        '
        'menuncommb
        '
        Me.menuncommb.Name = "menuncommb"
        Me.menuncommb.Size = New System.Drawing.Size(272, 22)
        Me.menuncommb.Tag = "uncommb"
        Me.menuncommb.Text = "UnComment Block"
        '
        'sep4
        '
        Me.sep4.Name = "sep4"
        Me.sep4.Size = New System.Drawing.Size(269, 6)
        '
        'menbook
        '
        Me.menbook.Name = "menbook"
        Me.menbook.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.menbook.Size = New System.Drawing.Size(272, 22)
        Me.menbook.Tag = "book"
        Me.menbook.Text = "Toggle Bookmark"
        '
        'menbookn
        '
        Me.menbookn.Name = "menbookn"
        Me.menbookn.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.menbookn.Size = New System.Drawing.Size(272, 22)
        Me.menbookn.Tag = "booknext"
        Me.menbookn.Text = "Next Bookmark"
        '
        'menbookp
        '
        Me.menbookp.Name = "menbookp"
        Me.menbookp.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.menbookp.Size = New System.Drawing.Size(272, 22)
        Me.menbookp.Tag = "bookprev"
        Me.menbookp.Text = "Previous Bookmark"
        Me.menbookp.Visible = False
        '
        'xx
        '
        Me.xx.Name = "xx"
        Me.xx.Size = New System.Drawing.Size(269, 6)
        '
        'mencaset
        '
        Me.mencaset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mencase_0, Me._mencase_1, Me._mencase_2})
        Me.mencaset.Name = "mencaset"
        Me.mencaset.Size = New System.Drawing.Size(272, 22)
        Me.mencaset.Text = "Change case"
        '
        'ment
        '
        Me.ment.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mentrans_0, Me._mentrans_1, Me._mentrans_2})
        Me.ment.Name = "ment"
        Me.ment.Size = New System.Drawing.Size(81, 20)
        Me.ment.Text = "&Transaction"
        '
        'menh
        '
        Me.menh.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhelp})
        Me.menh.Name = "menh"
        Me.menh.Size = New System.Drawing.Size(44, 20)
        Me.menh.Text = "&Help"
        '
        'menhelp
        '
        Me.menhelp.Name = "menhelp"
        Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhelp.Size = New System.Drawing.Size(118, 22)
        Me.menhelp.Text = "H&elp"
        '
        'admsing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comabort
        Me.ClientSize = New System.Drawing.Size(815, 559)
        Me.Controls.Add(Me.frame1)
        Me.Controls.Add(Me.txtdesc)
        Me.Controls.Add(Me.chkdrop)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.com)
        Me.Controls.Add(Me.lbltitle)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.ss)
        Me.Controls.Add(Me.lblselt)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 50)
        Me.Name = "admsing"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me.frame1.ResumeLayout(False)
        Me.pnlgrid.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        Me.ss.ResumeLayout(False)
        Me._ss_TabPage0.ResumeLayout(False)
        Me._pictsg_0.ResumeLayout(False)
        CType(Me.xg0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conged.ResumeLayout(False)
        CType(Me.xg0_drt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._pict_0.ResumeLayout(False)
        Me.pictind.ResumeLayout(False)
        CType(Me.xgindfk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataRow2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgindfk_cmr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgindcol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgindcol_cmr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgcols, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgcols_drt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgcols_cmr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picttext.ResumeLayout(False)
        Me.sctext.Panel1.ResumeLayout(False)
        Me.sctext.Panel1.PerformLayout()
        Me.sctext.Panel2.ResumeLayout(False)
        Me.sctext.Panel2.PerformLayout()
        Me.sctext.ResumeLayout(False)
        Me.tsed.ResumeLayout(False)
        Me.tsed.PerformLayout()
        Me.cmtb.ResumeLayout(False)
        CType(Me.ec, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage1.ResumeLayout(False)
        Me._pictsg_1.ResumeLayout(False)
        CType(Me.xg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xg1_drt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage2.ResumeLayout(False)
        Me._pictsg_2.ResumeLayout(False)
        CType(Me.xg2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xg2_drt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblsg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.menbrak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mencase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mencomm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.menedfind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mentrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pict, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictsg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
