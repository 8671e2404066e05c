Partial Class admtab
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim EditControl1_Config As Syncfusion.Windows.Forms.Edit.Implementation.Config.Config = New Syncfusion.Windows.Forms.Edit.Implementation.Config.Config
        Dim EditControl2_Config As Syncfusion.Windows.Forms.Edit.Implementation.Config.Config = New Syncfusion.Windows.Forms.Edit.Implementation.Config.Config
        Dim EditControl3_Config As Syncfusion.Windows.Forms.Edit.Implementation.Config.Config = New Syncfusion.Windows.Forms.Edit.Implementation.Config.Config
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comdelcol = New System.Windows.Forms.Button
        Me.comdown = New System.Windows.Forms.Button
        Me.comup = New System.Windows.Forms.Button
        Me.frame1 = New System.Windows.Forms.Panel
        Me.frmedit = New System.Windows.Forms.Panel
        Me.comrun = New System.Windows.Forms.Button
        Me.comexit = New System.Windows.Forms.Button
        Me.comprev = New System.Windows.Forms.Button
        Me.comref = New System.Windows.Forms.Button
        Me.comabort = New System.Windows.Forms.Button
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.tsstatmsg = New System.Windows.Forms.ToolStripStatusLabel
        Me.com = New System.Windows.Forms.Button
        Me.txtdesc = New System.Windows.Forms.TextBox
        Me.ss = New System.Windows.Forms.TabControl
        Me._ss_TabPage0 = New System.Windows.Forms.TabPage
        Me.xgcol_0 = New Xceed.Grid.GridControl
        Me.cmr1 = New Xceed.Grid.ColumnManagerRow
        Me.InsertionRow1 = New Xceed.Grid.InsertionRow
        Me._ss_TabPage1 = New System.Windows.Forms.TabPage
        Me.pict_adv = New System.Windows.Forms.Panel
        Me._comsel_0 = New System.Windows.Forms.Button
        Me._ss_TabPage2 = New System.Windows.Forms.TabPage
        Me.xgcol2 = New Xceed.Grid.GridControl
        Me.drt3 = New Xceed.Grid.DataRow
        Me.cmr3 = New Xceed.Grid.ColumnManagerRow
        Me.xgcol1 = New Xceed.Grid.GridControl
        Me.drt2 = New Xceed.Grid.DataRow
        Me.cmr2 = New Xceed.Grid.ColumnManagerRow
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._ss_TabPage3 = New System.Windows.Forms.TabPage
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Label5 = New System.Windows.Forms.Label
        Me.xglist0 = New Xceed.Grid.GridControl
        Me.drt4 = New Xceed.Grid.DataRow
        Me.cmr4 = New Xceed.Grid.ColumnManagerRow
        Me.frm0 = New System.Windows.Forms.Panel
        Me.commod0 = New System.Windows.Forms.Button
        Me.comdel0 = New System.Windows.Forms.Button
        Me.comnew0 = New System.Windows.Forms.Button
        Me.pnl_pk = New System.Windows.Forms.Panel
        Me.xgdet0 = New Xceed.Grid.GridControl
        Me.drt5 = New Xceed.Grid.DataRow
        Me.cmr5 = New Xceed.Grid.ColumnManagerRow
        Me._Label2_1 = New System.Windows.Forms.Label
        Me._ss_TabPage4 = New System.Windows.Forms.TabPage
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer
        Me.xglist1 = New Xceed.Grid.GridControl
        Me.DataRow1 = New Xceed.Grid.DataRow
        Me.cmr14 = New Xceed.Grid.ColumnManagerRow
        Me.frm1 = New System.Windows.Forms.Panel
        Me.commod1 = New System.Windows.Forms.Button
        Me.comdel1 = New System.Windows.Forms.Button
        Me.comnew1 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.xgdet1 = New Xceed.Grid.GridControl
        Me.DataRow2 = New Xceed.Grid.DataRow
        Me.cmr15 = New Xceed.Grid.ColumnManagerRow
        Me.pnl_Indexs = New System.Windows.Forms.Panel
        Me._Label2_0 = New System.Windows.Forms.Label
        Me._ss_TabPage5 = New System.Windows.Forms.TabPage
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me._Label3_0 = New System.Windows.Forms.Label
        Me.xglist2 = New Xceed.Grid.GridControl
        Me.drt8 = New Xceed.Grid.DataRow
        Me.cmr8 = New Xceed.Grid.ColumnManagerRow
        Me.frm2 = New System.Windows.Forms.Panel
        Me.commod2 = New System.Windows.Forms.Button
        Me.comdel2 = New System.Windows.Forms.Button
        Me.comnew2 = New System.Windows.Forms.Button
        Me._Label4_0 = New System.Windows.Forms.Label
        Me.xgdet2 = New Xceed.Grid.GridControl
        Me.drt9 = New Xceed.Grid.DataRow
        Me.cmr9 = New Xceed.Grid.ColumnManagerRow
        Me.pnl_fk = New System.Windows.Forms.Panel
        Me._ss_TabPage6 = New System.Windows.Forms.TabPage
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.frm3 = New System.Windows.Forms.Panel
        Me.comnew3 = New System.Windows.Forms.Button
        Me.comdel3 = New System.Windows.Forms.Button
        Me.commod3 = New System.Windows.Forms.Button
        Me.xglist3 = New Xceed.Grid.GridControl
        Me.drt10 = New Xceed.Grid.DataRow
        Me.cmr10 = New Xceed.Grid.ColumnManagerRow
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.pnl_const = New System.Windows.Forms.Panel
        Me.ec0 = New Syncfusion.Windows.Forms.Edit.EditControl
        Me._Label4_1 = New System.Windows.Forms.Label
        Me._ss_TabPage7 = New System.Windows.Forms.TabPage
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer
        Me._Label3_2 = New System.Windows.Forms.Label
        Me.xglist4 = New Xceed.Grid.GridControl
        Me.drt11 = New Xceed.Grid.DataRow
        Me.cmr11 = New Xceed.Grid.ColumnManagerRow
        Me.frm4 = New System.Windows.Forms.Panel
        Me.comnew4 = New System.Windows.Forms.Button
        Me.comdel4 = New System.Windows.Forms.Button
        Me.commod4 = New System.Windows.Forms.Button
        Me.pnl_Views = New System.Windows.Forms.Panel
        Me._Label4_2 = New System.Windows.Forms.Label
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer
        Me.xgdet3 = New Xceed.Grid.GridControl
        Me.drt12 = New Xceed.Grid.DataRow
        Me.cmr12 = New Xceed.Grid.ColumnManagerRow
        Me.ec1 = New Syncfusion.Windows.Forms.Edit.EditControl
        Me._ss_TabPage8 = New System.Windows.Forms.TabPage
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer
        Me.xglist5 = New Xceed.Grid.GridControl
        Me.drt13 = New Xceed.Grid.DataRow
        Me.cmr13 = New Xceed.Grid.ColumnManagerRow
        Me._Label3_3 = New System.Windows.Forms.Label
        Me.frm5 = New System.Windows.Forms.Panel
        Me.comnew5 = New System.Windows.Forms.Button
        Me.comdel5 = New System.Windows.Forms.Button
        Me.commod5 = New System.Windows.Forms.Button
        Me.pnl_alias = New System.Windows.Forms.Panel
        Me._Label4_3 = New System.Windows.Forms.Label
        Me._ss_TabPage9 = New System.Windows.Forms.TabPage
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.xglist6 = New Xceed.Grid.GridControl
        Me.drt14 = New Xceed.Grid.DataRow
        Me.cmr16 = New Xceed.Grid.ColumnManagerRow
        Me._Label3_4 = New System.Windows.Forms.Label
        Me.frm6 = New System.Windows.Forms.Panel
        Me.comnew6 = New System.Windows.Forms.Button
        Me.comdel6 = New System.Windows.Forms.Button
        Me.commod6 = New System.Windows.Forms.Button
        Me.pnl_Trig = New System.Windows.Forms.Panel
        Me.ec2 = New Syncfusion.Windows.Forms.Edit.EditControl
        Me._Label4_4 = New System.Windows.Forms.Label
        Me._ss_TabPage10 = New System.Windows.Forms.TabPage
        Me.xgauth = New Xceed.Grid.GridControl
        Me.drt15 = New Xceed.Grid.DataRow
        Me.cmr17 = New Xceed.Grid.ColumnManagerRow
        Me.drt0 = New Xceed.Grid.DataRow
        Me.drt6 = New Xceed.Grid.DataRow
        Me.cmr6 = New Xceed.Grid.ColumnManagerRow
        Me.drt7 = New Xceed.Grid.DataRow
        Me.cmr7 = New Xceed.Grid.ColumnManagerRow
        Me.lblselt = New System.Windows.Forms.Label
        Me.lbltitle = New System.Windows.Forms.Label
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label4 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.comsel = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.mencase = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._mencase_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencase_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencase_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencase_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencase_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencase_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mentrans = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._mentrans_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mentrans_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mentrans_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.pict = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menc = New System.Windows.Forms.ToolStripMenuItem
        Me.mene = New System.Windows.Forms.ToolStripMenuItem
        Me.mencasec = New System.Windows.Forms.ToolStripMenuItem
        Me.menedit = New System.Windows.Forms.ToolStripMenuItem
        Me.mencopy = New System.Windows.Forms.ToolStripMenuItem
        Me.menselall = New System.Windows.Forms.ToolStripMenuItem
        Me.mens = New System.Windows.Forms.ToolStripMenuItem
        Me.menprev = New System.Windows.Forms.ToolStripMenuItem
        Me.menrun = New System.Windows.Forms.ToolStripMenuItem
        Me.ment = New System.Windows.Forms.ToolStripMenuItem
        Me.menht = New System.Windows.Forms.ToolStripMenuItem
        Me.menh = New System.Windows.Forms.ToolStripMenuItem
        Me.meneced = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.frame1.SuspendLayout()
        Me.frmedit.SuspendLayout()
        Me.statmsg.SuspendLayout()
        Me.ss.SuspendLayout()
        Me._ss_TabPage0.SuspendLayout()
        CType(Me.xgcol_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InsertionRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage1.SuspendLayout()
        Me.pict_adv.SuspendLayout()
        Me._ss_TabPage2.SuspendLayout()
        CType(Me.xgcol2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgcol1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage3.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.xglist0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm0.SuspendLayout()
        CType(Me.xgdet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage4.SuspendLayout()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        CType(Me.xglist1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm1.SuspendLayout()
        CType(Me.xgdet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage5.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.xglist2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm2.SuspendLayout()
        CType(Me.xgdet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage6.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.frm3.SuspendLayout()
        CType(Me.xglist3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ec0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage7.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.xglist4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm4.SuspendLayout()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        CType(Me.xgdet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ec1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage8.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.xglist5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm5.SuspendLayout()
        Me._ss_TabPage9.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.xglist6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm6.SuspendLayout()
        CType(Me.ec2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._ss_TabPage10.SuspendLayout()
        CType(Me.xgauth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.drt7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mencase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mentrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pict, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'comdelcol
        '
        Me.comdelcol.BackColor = System.Drawing.SystemColors.Control
        Me.comdelcol.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdelcol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdelcol.Location = New System.Drawing.Point(163, 0)
        Me.comdelcol.Name = "comdelcol"
        Me.comdelcol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdelcol.Size = New System.Drawing.Size(88, 25)
        Me.comdelcol.TabIndex = 15
        Me.comdelcol.Text = "Delete column"
        Me.ToolTip1.SetToolTip(Me.comdelcol, "Delete column")
        Me.comdelcol.UseVisualStyleBackColor = True
        Me.comdelcol.Visible = False
        '
        'comdown
        '
        Me.comdown.BackColor = System.Drawing.SystemColors.Control
        Me.comdown.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdown.Location = New System.Drawing.Point(83, 0)
        Me.comdown.Name = "comdown"
        Me.comdown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdown.Size = New System.Drawing.Size(65, 25)
        Me.comdown.TabIndex = 22
        Me.comdown.Text = "Down"
        Me.ToolTip1.SetToolTip(Me.comdown, "Move column down")
        Me.comdown.UseVisualStyleBackColor = True
        Me.comdown.Visible = False
        '
        'comup
        '
        Me.comup.BackColor = System.Drawing.SystemColors.Control
        Me.comup.Cursor = System.Windows.Forms.Cursors.Default
        Me.comup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comup.Location = New System.Drawing.Point(3, 0)
        Me.comup.Name = "comup"
        Me.comup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comup.Size = New System.Drawing.Size(65, 25)
        Me.comup.TabIndex = 21
        Me.comup.Text = "Up"
        Me.ToolTip1.SetToolTip(Me.comup, "Move column up")
        Me.comup.UseVisualStyleBackColor = True
        Me.comup.Visible = False
        '
        'frame1
        '
        Me.frame1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.frame1.BackColor = System.Drawing.Color.Transparent
        Me.frame1.Controls.Add(Me.frmedit)
        Me.frame1.Controls.Add(Me.comrun)
        Me.frame1.Controls.Add(Me.comexit)
        Me.frame1.Controls.Add(Me.comprev)
        Me.frame1.Controls.Add(Me.comref)
        Me.frame1.Controls.Add(Me.comabort)
        Me.frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame1.Location = New System.Drawing.Point(8, 455)
        Me.frame1.Name = "frame1"
        Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame1.Size = New System.Drawing.Size(677, 37)
        Me.frame1.TabIndex = 14
        '
        'frmedit
        '
        Me.frmedit.Controls.Add(Me.comdelcol)
        Me.frmedit.Controls.Add(Me.comdown)
        Me.frmedit.Controls.Add(Me.comup)
        Me.frmedit.Location = New System.Drawing.Point(322, 3)
        Me.frmedit.Name = "frmedit"
        Me.frmedit.Size = New System.Drawing.Size(259, 28)
        Me.frmedit.TabIndex = 23
        '
        'comrun
        '
        Me.comrun.BackColor = System.Drawing.SystemColors.Control
        Me.comrun.Cursor = System.Windows.Forms.Cursors.Default
        Me.comrun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comrun.Location = New System.Drawing.Point(0, 3)
        Me.comrun.Name = "comrun"
        Me.comrun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comrun.Size = New System.Drawing.Size(65, 25)
        Me.comrun.TabIndex = 20
        Me.comrun.TabStop = False
        Me.comrun.Text = "Run "
        Me.comrun.UseVisualStyleBackColor = True
        '
        'comexit
        '
        Me.comexit.BackColor = System.Drawing.SystemColors.Control
        Me.comexit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comexit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comexit.Location = New System.Drawing.Point(587, 3)
        Me.comexit.Name = "comexit"
        Me.comexit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comexit.Size = New System.Drawing.Size(65, 25)
        Me.comexit.TabIndex = 19
        Me.comexit.TabStop = False
        Me.comexit.Text = "Close"
        Me.comexit.UseVisualStyleBackColor = True
        '
        'comprev
        '
        Me.comprev.BackColor = System.Drawing.SystemColors.Control
        Me.comprev.Cursor = System.Windows.Forms.Cursors.Default
        Me.comprev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comprev.Location = New System.Drawing.Point(74, 3)
        Me.comprev.Name = "comprev"
        Me.comprev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comprev.Size = New System.Drawing.Size(77, 25)
        Me.comprev.TabIndex = 18
        Me.comprev.TabStop = False
        Me.comprev.Text = "Preview SQL"
        Me.comprev.UseVisualStyleBackColor = True
        '
        'comref
        '
        Me.comref.BackColor = System.Drawing.SystemColors.Control
        Me.comref.Cursor = System.Windows.Forms.Cursors.Default
        Me.comref.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comref.Location = New System.Drawing.Point(161, 3)
        Me.comref.Name = "comref"
        Me.comref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comref.Size = New System.Drawing.Size(65, 25)
        Me.comref.TabIndex = 17
        Me.comref.TabStop = False
        Me.comref.Text = "Refresh"
        Me.comref.UseVisualStyleBackColor = True
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comabort.Enabled = False
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(241, 3)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(65, 25)
        Me.comabort.TabIndex = 16
        Me.comabort.TabStop = False
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'statmsg
        '
        Me.statmsg.BackColor = System.Drawing.SystemColors.Control
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsstatmsg})
        Me.statmsg.Location = New System.Drawing.Point(0, 495)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(700, 22)
        Me.statmsg.TabIndex = 12
        '
        'tsstatmsg
        '
        Me.tsstatmsg.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Top
        Me.tsstatmsg.Name = "tsstatmsg"
        Me.tsstatmsg.Size = New System.Drawing.Size(685, 17)
        Me.tsstatmsg.Spring = True
        Me.tsstatmsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'com
        '
        Me.com.BackColor = System.Drawing.SystemColors.Control
        Me.com.Cursor = System.Windows.Forms.Cursors.Default
        Me.com.ForeColor = System.Drawing.SystemColors.ControlText
        Me.com.Location = New System.Drawing.Point(422, 36)
        Me.com.Name = "com"
        Me.com.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.com.Size = New System.Drawing.Size(33, 19)
        Me.com.TabIndex = 10
        Me.com.TabStop = False
        Me.com.Text = "..."
        Me.com.UseVisualStyleBackColor = True
        '
        'txtdesc
        '
        Me.txtdesc.AcceptsReturn = True
        Me.txtdesc.BackColor = System.Drawing.SystemColors.Control
        Me.txtdesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdesc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.Location = New System.Drawing.Point(12, 56)
        Me.txtdesc.MaxLength = 0
        Me.txtdesc.Name = "txtdesc"
        Me.txtdesc.ReadOnly = True
        Me.txtdesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdesc.Size = New System.Drawing.Size(617, 13)
        Me.txtdesc.TabIndex = 9
        Me.txtdesc.TabStop = False
        Me.txtdesc.Text = "Text1"
        '
        'ss
        '
        Me.ss.Controls.Add(Me._ss_TabPage0)
        Me.ss.Controls.Add(Me._ss_TabPage1)
        Me.ss.Controls.Add(Me._ss_TabPage2)
        Me.ss.Controls.Add(Me._ss_TabPage3)
        Me.ss.Controls.Add(Me._ss_TabPage4)
        Me.ss.Controls.Add(Me._ss_TabPage5)
        Me.ss.Controls.Add(Me._ss_TabPage6)
        Me.ss.Controls.Add(Me._ss_TabPage7)
        Me.ss.Controls.Add(Me._ss_TabPage8)
        Me.ss.Controls.Add(Me._ss_TabPage9)
        Me.ss.Controls.Add(Me._ss_TabPage10)
        Me.ss.ItemSize = New System.Drawing.Size(42, 18)
        Me.ss.Location = New System.Drawing.Point(8, 75)
        Me.ss.Name = "ss"
        Me.ss.SelectedIndex = 10
        Me.ss.Size = New System.Drawing.Size(677, 374)
        Me.ss.TabIndex = 0
        Me.ss.Tag = "0"
        '
        '_ss_TabPage0
        '
        Me._ss_TabPage0.Controls.Add(Me.xgcol_0)
        Me._ss_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage0.Name = "_ss_TabPage0"
        Me._ss_TabPage0.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage0.TabIndex = 0
        Me._ss_TabPage0.Text = "Columns"
        Me._ss_TabPage0.UseVisualStyleBackColor = True
        '
        'xgcol_0
        '
        Me.xgcol_0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgcol_0.FixedHeaderRows.Add(Me.cmr1)
        Me.xgcol_0.FooterRows.Add(Me.InsertionRow1)
        Me.xgcol_0.Location = New System.Drawing.Point(3, 3)
        Me.xgcol_0.Name = "xgcol_0"
        Me.xgcol_0.SingleClickEdit = True
        Me.xgcol_0.Size = New System.Drawing.Size(663, 342)
        Me.xgcol_0.TabIndex = 8
        '
        '_ss_TabPage1
        '
        Me._ss_TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me._ss_TabPage1.Controls.Add(Me.pict_adv)
        Me._ss_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage1.Name = "_ss_TabPage1"
        Me._ss_TabPage1.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage1.TabIndex = 1
        Me._ss_TabPage1.Text = "General"
        '
        'pict_adv
        '
        Me.pict_adv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pict_adv.BackColor = System.Drawing.SystemColors.Control
        Me.pict_adv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pict_adv.Controls.Add(Me._comsel_0)
        Me.pict_adv.Cursor = System.Windows.Forms.Cursors.Default
        Me.pict_adv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pict_adv.Location = New System.Drawing.Point(3, 3)
        Me.pict_adv.Name = "pict_adv"
        Me.pict_adv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pict_adv.Size = New System.Drawing.Size(663, 342)
        Me.pict_adv.TabIndex = 1
        Me.pict_adv.TabStop = True
        '
        '_comsel_0
        '
        Me._comsel_0.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comsel_0.Location = New System.Drawing.Point(448, 16)
        Me._comsel_0.Name = "_comsel_0"
        Me._comsel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_0.Size = New System.Drawing.Size(33, 17)
        Me._comsel_0.TabIndex = 13
        Me._comsel_0.TabStop = False
        Me._comsel_0.Text = "..."
        Me._comsel_0.UseVisualStyleBackColor = True
        Me._comsel_0.Visible = False
        '
        '_ss_TabPage2
        '
        Me._ss_TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me._ss_TabPage2.Controls.Add(Me.xgcol2)
        Me._ss_TabPage2.Controls.Add(Me.xgcol1)
        Me._ss_TabPage2.Controls.Add(Me.Label7)
        Me._ss_TabPage2.Controls.Add(Me.Label6)
        Me._ss_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage2.Name = "_ss_TabPage2"
        Me._ss_TabPage2.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage2.TabIndex = 2
        Me._ss_TabPage2.Text = "Partitions"
        '
        'xgcol2
        '
        Me.xgcol2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgcol2.DataRowTemplate = Me.drt3
        Me.xgcol2.FixedHeaderRows.Add(Me.cmr3)
        Me.xgcol2.Location = New System.Drawing.Point(11, 200)
        Me.xgcol2.Name = "xgcol2"
        Me.xgcol2.SingleClickEdit = True
        Me.xgcol2.Size = New System.Drawing.Size(591, 121)
        Me.xgcol2.TabIndex = 90
        '
        'xgcol1
        '
        Me.xgcol1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgcol1.DataRowTemplate = Me.drt2
        Me.xgcol1.FixedHeaderRows.Add(Me.cmr2)
        Me.xgcol1.Location = New System.Drawing.Point(11, 30)
        Me.xgcol1.Name = "xgcol1"
        Me.xgcol1.SingleClickEdit = True
        Me.xgcol1.Size = New System.Drawing.Size(591, 131)
        Me.xgcol1.TabIndex = 89
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 180)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(105, 17)
        Me.Label7.TabIndex = 88
        Me.Label7.Text = "Partitioning Values"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(105, 17)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "Columns in Partition"
        '
        '_ss_TabPage3
        '
        Me._ss_TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me._ss_TabPage3.Controls.Add(Me.SplitContainer1)
        Me._ss_TabPage3.Controls.Add(Me._Label2_1)
        Me._ss_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage3.Name = "_ss_TabPage3"
        Me._ss_TabPage3.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage3.TabIndex = 3
        Me._ss_TabPage3.Text = "Primary Key"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.xglist0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.frm0)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnl_pk)
        Me.SplitContainer1.Panel2.Controls.Add(Me.xgdet0)
        Me.SplitContainer1.Size = New System.Drawing.Size(669, 348)
        Me.SplitContainer1.SplitterDistance = 265
        Me.SplitContainer1.TabIndex = 87
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(5, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(97, 17)
        Me.Label5.TabIndex = 84
        Me.Label5.Text = "Primary Key "
        '
        'xglist0
        '
        Me.xglist0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xglist0.DataRowTemplate = Me.drt4
        Me.xglist0.FixedHeaderRows.Add(Me.cmr4)
        Me.xglist0.Location = New System.Drawing.Point(5, 20)
        Me.xglist0.Name = "xglist0"
        Me.xglist0.SingleClickEdit = True
        Me.xglist0.Size = New System.Drawing.Size(250, 247)
        Me.xglist0.TabIndex = 85
        '
        'frm0
        '
        Me.frm0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm0.BackColor = System.Drawing.SystemColors.Control
        Me.frm0.Controls.Add(Me.commod0)
        Me.frm0.Controls.Add(Me.comdel0)
        Me.frm0.Controls.Add(Me.comnew0)
        Me.frm0.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm0.Location = New System.Drawing.Point(8, 293)
        Me.frm0.Name = "frm0"
        Me.frm0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm0.Size = New System.Drawing.Size(250, 41)
        Me.frm0.TabIndex = 76
        '
        'commod0
        '
        Me.commod0.BackColor = System.Drawing.SystemColors.Control
        Me.commod0.Cursor = System.Windows.Forms.Cursors.Default
        Me.commod0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commod0.Location = New System.Drawing.Point(128, 8)
        Me.commod0.Name = "commod0"
        Me.commod0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commod0.Size = New System.Drawing.Size(65, 25)
        Me.commod0.TabIndex = 79
        Me.commod0.Text = "Modify"
        Me.commod0.UseVisualStyleBackColor = True
        Me.commod0.Visible = False
        '
        'comdel0
        '
        Me.comdel0.BackColor = System.Drawing.SystemColors.Control
        Me.comdel0.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdel0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdel0.Location = New System.Drawing.Point(64, 8)
        Me.comdel0.Name = "comdel0"
        Me.comdel0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdel0.Size = New System.Drawing.Size(65, 25)
        Me.comdel0.TabIndex = 78
        Me.comdel0.Text = "Delete"
        Me.comdel0.UseVisualStyleBackColor = True
        Me.comdel0.Visible = False
        '
        'comnew0
        '
        Me.comnew0.BackColor = System.Drawing.SystemColors.Control
        Me.comnew0.Cursor = System.Windows.Forms.Cursors.Default
        Me.comnew0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comnew0.Location = New System.Drawing.Point(0, 8)
        Me.comnew0.Name = "comnew0"
        Me.comnew0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comnew0.Size = New System.Drawing.Size(65, 25)
        Me.comnew0.TabIndex = 77
        Me.comnew0.Text = "New"
        Me.comnew0.UseVisualStyleBackColor = True
        '
        'pnl_pk
        '
        Me.pnl_pk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_pk.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnl_pk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_pk.Location = New System.Drawing.Point(3, 3)
        Me.pnl_pk.Name = "pnl_pk"
        Me.pnl_pk.Size = New System.Drawing.Size(390, 85)
        Me.pnl_pk.TabIndex = 87
        '
        'xgdet0
        '
        Me.xgdet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgdet0.DataRowTemplate = Me.drt5
        Me.xgdet0.FixedHeaderRows.Add(Me.cmr5)
        Me.xgdet0.Location = New System.Drawing.Point(3, 94)
        Me.xgdet0.Name = "xgdet0"
        Me.xgdet0.SingleClickEdit = True
        Me.xgdet0.Size = New System.Drawing.Size(390, 240)
        Me.xgdet0.TabIndex = 86
        '
        '_Label2_1
        '
        Me._Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_1, CType(1, Short))
        Me._Label2_1.Location = New System.Drawing.Point(216, 24)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.Size = New System.Drawing.Size(113, 17)
        Me._Label2_1.TabIndex = 83
        Me._Label2_1.Text = "Details of Primary Key"
        '
        '_ss_TabPage4
        '
        Me._ss_TabPage4.Controls.Add(Me.SplitContainer7)
        Me._ss_TabPage4.Controls.Add(Me._Label2_0)
        Me._ss_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage4.Name = "_ss_TabPage4"
        Me._ss_TabPage4.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage4.TabIndex = 4
        Me._ss_TabPage4.Text = "Indexes"
        Me._ss_TabPage4.UseVisualStyleBackColor = True
        '
        'SplitContainer7
        '
        Me.SplitContainer7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitContainer7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.xglist1)
        Me.SplitContainer7.Panel1.Controls.Add(Me.frm1)
        Me.SplitContainer7.Panel1.Controls.Add(Me.Label8)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.xgdet1)
        Me.SplitContainer7.Panel2.Controls.Add(Me.pnl_Indexs)
        Me.SplitContainer7.Size = New System.Drawing.Size(669, 348)
        Me.SplitContainer7.SplitterDistance = 321
        Me.SplitContainer7.TabIndex = 81
        '
        'xglist1
        '
        Me.xglist1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xglist1.DataRowTemplate = Me.DataRow1
        Me.xglist1.FixedHeaderRows.Add(Me.cmr14)
        Me.xglist1.Location = New System.Drawing.Point(5, 20)
        Me.xglist1.Name = "xglist1"
        Me.xglist1.SingleClickEdit = True
        Me.xglist1.Size = New System.Drawing.Size(309, 267)
        Me.xglist1.TabIndex = 77
        '
        'frm1
        '
        Me.frm1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm1.BackColor = System.Drawing.SystemColors.Control
        Me.frm1.Controls.Add(Me.commod1)
        Me.frm1.Controls.Add(Me.comdel1)
        Me.frm1.Controls.Add(Me.comnew1)
        Me.frm1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm1.Location = New System.Drawing.Point(9, 300)
        Me.frm1.Name = "frm1"
        Me.frm1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm1.Size = New System.Drawing.Size(297, 41)
        Me.frm1.TabIndex = 67
        '
        'commod1
        '
        Me.commod1.BackColor = System.Drawing.SystemColors.Control
        Me.commod1.Cursor = System.Windows.Forms.Cursors.Default
        Me.commod1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commod1.Location = New System.Drawing.Point(133, 8)
        Me.commod1.Name = "commod1"
        Me.commod1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commod1.Size = New System.Drawing.Size(65, 25)
        Me.commod1.TabIndex = 70
        Me.commod1.Text = "Modify"
        Me.commod1.UseVisualStyleBackColor = True
        Me.commod1.Visible = False
        '
        'comdel1
        '
        Me.comdel1.BackColor = System.Drawing.SystemColors.Control
        Me.comdel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdel1.Location = New System.Drawing.Point(64, 8)
        Me.comdel1.Name = "comdel1"
        Me.comdel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdel1.Size = New System.Drawing.Size(65, 25)
        Me.comdel1.TabIndex = 69
        Me.comdel1.Text = "Delete"
        Me.comdel1.UseVisualStyleBackColor = True
        Me.comdel1.Visible = False
        '
        'comnew1
        '
        Me.comnew1.BackColor = System.Drawing.SystemColors.Control
        Me.comnew1.Cursor = System.Windows.Forms.Cursors.Default
        Me.comnew1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comnew1.Location = New System.Drawing.Point(0, 8)
        Me.comnew1.Name = "comnew1"
        Me.comnew1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comnew1.Size = New System.Drawing.Size(65, 25)
        Me.comnew1.TabIndex = 68
        Me.comnew1.Text = "New"
        Me.comnew1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(5, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(225, 17)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "Indexes on Table"
        '
        'xgdet1
        '
        Me.xgdet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgdet1.DataRowTemplate = Me.DataRow2
        Me.xgdet1.FixedHeaderRows.Add(Me.cmr15)
        Me.xgdet1.Location = New System.Drawing.Point(3, 122)
        Me.xgdet1.Name = "xgdet1"
        Me.xgdet1.SingleClickEdit = True
        Me.xgdet1.Size = New System.Drawing.Size(337, 211)
        Me.xgdet1.TabIndex = 78
        '
        'pnl_Indexs
        '
        Me.pnl_Indexs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Indexs.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnl_Indexs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_Indexs.Location = New System.Drawing.Point(3, 3)
        Me.pnl_Indexs.Name = "pnl_Indexs"
        Me.pnl_Indexs.Size = New System.Drawing.Size(334, 113)
        Me.pnl_Indexs.TabIndex = 79
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(248, 24)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(89, 17)
        Me._Label2_0.TabIndex = 74
        Me._Label2_0.Text = "Details of Index"
        '
        '_ss_TabPage5
        '
        Me._ss_TabPage5.Controls.Add(Me.SplitContainer3)
        Me._ss_TabPage5.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage5.Name = "_ss_TabPage5"
        Me._ss_TabPage5.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage5.TabIndex = 5
        Me._ss_TabPage5.Text = "Foreign Keys"
        Me._ss_TabPage5.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me._Label3_0)
        Me.SplitContainer3.Panel1.Controls.Add(Me.xglist2)
        Me.SplitContainer3.Panel1.Controls.Add(Me.frm2)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me._Label4_0)
        Me.SplitContainer3.Panel2.Controls.Add(Me.xgdet2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.pnl_fk)
        Me.SplitContainer3.Size = New System.Drawing.Size(669, 348)
        Me.SplitContainer3.SplitterDistance = 245
        Me.SplitContainer3.TabIndex = 70
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(5, 3)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(225, 17)
        Me._Label3_0.TabIndex = 66
        Me._Label3_0.Text = "Foreign Keys on Table"
        '
        'xglist2
        '
        Me.xglist2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xglist2.DataRowTemplate = Me.drt8
        Me.xglist2.FixedHeaderRows.Add(Me.cmr8)
        Me.xglist2.Location = New System.Drawing.Point(5, 20)
        Me.xglist2.Name = "xglist2"
        Me.xglist2.Size = New System.Drawing.Size(232, 242)
        Me.xglist2.TabIndex = 67
        '
        'frm2
        '
        Me.frm2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm2.BackColor = System.Drawing.SystemColors.Control
        Me.frm2.Controls.Add(Me.commod2)
        Me.frm2.Controls.Add(Me.comdel2)
        Me.frm2.Controls.Add(Me.comnew2)
        Me.frm2.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm2.Location = New System.Drawing.Point(3, 300)
        Me.frm2.Name = "frm2"
        Me.frm2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm2.Size = New System.Drawing.Size(216, 41)
        Me.frm2.TabIndex = 61
        '
        'commod2
        '
        Me.commod2.BackColor = System.Drawing.SystemColors.Control
        Me.commod2.Cursor = System.Windows.Forms.Cursors.Default
        Me.commod2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commod2.Location = New System.Drawing.Point(128, 8)
        Me.commod2.Name = "commod2"
        Me.commod2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commod2.Size = New System.Drawing.Size(65, 25)
        Me.commod2.TabIndex = 64
        Me.commod2.Text = "Modify"
        Me.commod2.UseVisualStyleBackColor = True
        Me.commod2.Visible = False
        '
        'comdel2
        '
        Me.comdel2.BackColor = System.Drawing.SystemColors.Control
        Me.comdel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdel2.Location = New System.Drawing.Point(64, 8)
        Me.comdel2.Name = "comdel2"
        Me.comdel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdel2.Size = New System.Drawing.Size(65, 25)
        Me.comdel2.TabIndex = 63
        Me.comdel2.Text = "Delete"
        Me.comdel2.UseVisualStyleBackColor = True
        Me.comdel2.Visible = False
        '
        'comnew2
        '
        Me.comnew2.BackColor = System.Drawing.SystemColors.Control
        Me.comnew2.Cursor = System.Windows.Forms.Cursors.Default
        Me.comnew2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comnew2.Location = New System.Drawing.Point(0, 8)
        Me.comnew2.Name = "comnew2"
        Me.comnew2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comnew2.Size = New System.Drawing.Size(65, 25)
        Me.comnew2.TabIndex = 62
        Me.comnew2.Text = "New"
        Me.comnew2.UseVisualStyleBackColor = True
        '
        '_Label4_0
        '
        Me._Label4_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label4_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_0, CType(0, Short))
        Me._Label4_0.Location = New System.Drawing.Point(4, 4)
        Me._Label4_0.Name = "_Label4_0"
        Me._Label4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_0.Size = New System.Drawing.Size(129, 17)
        Me._Label4_0.TabIndex = 65
        Me._Label4_0.Text = "Details of Foreign Key"
        '
        'xgdet2
        '
        Me.xgdet2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgdet2.DataRowTemplate = Me.drt9
        Me.xgdet2.FixedHeaderRows.Add(Me.cmr9)
        Me.xgdet2.Location = New System.Drawing.Point(3, 156)
        Me.xgdet2.Name = "xgdet2"
        Me.xgdet2.SingleClickEdit = True
        Me.xgdet2.Size = New System.Drawing.Size(410, 185)
        Me.xgdet2.TabIndex = 68
        '
        'pnl_fk
        '
        Me.pnl_fk.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_fk.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnl_fk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_fk.Location = New System.Drawing.Point(3, 24)
        Me.pnl_fk.Name = "pnl_fk"
        Me.pnl_fk.Size = New System.Drawing.Size(410, 122)
        Me.pnl_fk.TabIndex = 69
        '
        '_ss_TabPage6
        '
        Me._ss_TabPage6.Controls.Add(Me.SplitContainer4)
        Me._ss_TabPage6.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage6.Name = "_ss_TabPage6"
        Me._ss_TabPage6.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage6.TabIndex = 6
        Me._ss_TabPage6.Text = "Constraints"
        Me._ss_TabPage6.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitContainer4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.frm3)
        Me.SplitContainer4.Panel1.Controls.Add(Me.xglist3)
        Me.SplitContainer4.Panel1.Controls.Add(Me._Label3_1)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.pnl_const)
        Me.SplitContainer4.Panel2.Controls.Add(Me.ec0)
        Me.SplitContainer4.Panel2.Controls.Add(Me._Label4_1)
        Me.SplitContainer4.Size = New System.Drawing.Size(669, 348)
        Me.SplitContainer4.SplitterDistance = 257
        Me.SplitContainer4.TabIndex = 60
        '
        'frm3
        '
        Me.frm3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm3.BackColor = System.Drawing.SystemColors.Control
        Me.frm3.Controls.Add(Me.comnew3)
        Me.frm3.Controls.Add(Me.comdel3)
        Me.frm3.Controls.Add(Me.commod3)
        Me.frm3.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm3.Location = New System.Drawing.Point(3, 303)
        Me.frm3.Name = "frm3"
        Me.frm3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm3.Size = New System.Drawing.Size(219, 41)
        Me.frm3.TabIndex = 52
        '
        'comnew3
        '
        Me.comnew3.BackColor = System.Drawing.SystemColors.Control
        Me.comnew3.Cursor = System.Windows.Forms.Cursors.Default
        Me.comnew3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comnew3.Location = New System.Drawing.Point(0, 8)
        Me.comnew3.Name = "comnew3"
        Me.comnew3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comnew3.Size = New System.Drawing.Size(65, 25)
        Me.comnew3.TabIndex = 55
        Me.comnew3.Text = "New"
        Me.comnew3.UseVisualStyleBackColor = True
        '
        'comdel3
        '
        Me.comdel3.BackColor = System.Drawing.SystemColors.Control
        Me.comdel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdel3.Location = New System.Drawing.Point(64, 8)
        Me.comdel3.Name = "comdel3"
        Me.comdel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdel3.Size = New System.Drawing.Size(65, 25)
        Me.comdel3.TabIndex = 54
        Me.comdel3.Text = "Delete"
        Me.comdel3.UseVisualStyleBackColor = True
        Me.comdel3.Visible = False
        '
        'commod3
        '
        Me.commod3.BackColor = System.Drawing.SystemColors.Control
        Me.commod3.Cursor = System.Windows.Forms.Cursors.Default
        Me.commod3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commod3.Location = New System.Drawing.Point(128, 8)
        Me.commod3.Name = "commod3"
        Me.commod3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commod3.Size = New System.Drawing.Size(65, 25)
        Me.commod3.TabIndex = 53
        Me.commod3.Text = "Modify"
        Me.commod3.UseVisualStyleBackColor = True
        Me.commod3.Visible = False
        '
        'xglist3
        '
        Me.xglist3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xglist3.DataRowTemplate = Me.drt10
        Me.xglist3.FixedHeaderRows.Add(Me.cmr10)
        Me.xglist3.Location = New System.Drawing.Point(5, 20)
        Me.xglist3.Name = "xglist3"
        Me.xglist3.SingleClickEdit = True
        Me.xglist3.Size = New System.Drawing.Size(251, 242)
        Me.xglist3.TabIndex = 58
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(5, 3)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(225, 17)
        Me._Label3_1.TabIndex = 56
        Me._Label3_1.Text = "Check Constraints on Table"
        '
        'pnl_const
        '
        Me.pnl_const.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_const.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnl_const.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_const.Location = New System.Drawing.Point(3, 20)
        Me.pnl_const.Name = "pnl_const"
        Me.pnl_const.Size = New System.Drawing.Size(401, 142)
        Me.pnl_const.TabIndex = 60
        '
        'ec0
        '
        Me.ec0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ec0.CodeSnipptSize = New System.Drawing.Size(100, 100)
        Me.ec0.Configurator = EditControl1_Config
        Me.ec0.IndicatorMarginBackColor = System.Drawing.Color.Empty
        Me.ec0.LineNumbersFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ec0.Location = New System.Drawing.Point(3, 168)
        Me.ec0.Name = "ec0"
        Me.ec0.RenderRightToLeft = False
        Me.ec0.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ec0.ShowHorizontalSplitters = False
        Me.ec0.ShowVerticalSplitters = False
        Me.ec0.Size = New System.Drawing.Size(401, 168)
        Me.ec0.StatusBarSettings.CoordsPanel.Width = 140
        Me.ec0.StatusBarSettings.EncodingPanel.Width = 89
        Me.ec0.StatusBarSettings.FileNamePanel.Width = 100
        Me.ec0.StatusBarSettings.InsertPanel.Width = 33
        Me.ec0.StatusBarSettings.Offcie2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ec0.StatusBarSettings.Offcie2010ColorScheme = Syncfusion.Windows.Forms.Office2010Theme.Blue
        Me.ec0.StatusBarSettings.StatusPanel.Width = 70
        Me.ec0.StatusBarSettings.TextPanel.AutoSize = True
        Me.ec0.StatusBarSettings.TextPanel.Width = 6
        Me.ec0.StatusBarSettings.VisualStyle = Syncfusion.Windows.Forms.Tools.Controls.StatusBar.VisualStyle.[Default]
        Me.ec0.TabIndex = 59
        Me.ec0.Text = ""
        Me.ec0.UseXPStyleBorder = True
        Me.ec0.VisualColumn = 1
        '
        '_Label4_1
        '
        Me._Label4_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label4_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_1, CType(1, Short))
        Me._Label4_1.Location = New System.Drawing.Point(3, 3)
        Me._Label4_1.Name = "_Label4_1"
        Me._Label4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_1.Size = New System.Drawing.Size(129, 17)
        Me._Label4_1.TabIndex = 57
        Me._Label4_1.Text = "Details of Check Constraint"
        '
        '_ss_TabPage7
        '
        Me._ss_TabPage7.Controls.Add(Me.SplitContainer5)
        Me._ss_TabPage7.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage7.Name = "_ss_TabPage7"
        Me._ss_TabPage7.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage7.TabIndex = 7
        Me._ss_TabPage7.Text = "Views"
        Me._ss_TabPage7.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        Me.SplitContainer5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitContainer5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me._Label3_2)
        Me.SplitContainer5.Panel1.Controls.Add(Me.xglist4)
        Me.SplitContainer5.Panel1.Controls.Add(Me.frm4)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.pnl_Views)
        Me.SplitContainer5.Panel2.Controls.Add(Me._Label4_2)
        Me.SplitContainer5.Panel2.Controls.Add(Me.SplitContainer8)
        Me.SplitContainer5.Size = New System.Drawing.Size(669, 348)
        Me.SplitContainer5.SplitterDistance = 249
        Me.SplitContainer5.TabIndex = 52
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(5, 3)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(225, 17)
        Me._Label3_2.TabIndex = 47
        Me._Label3_2.Text = "Views on Table"
        '
        'xglist4
        '
        Me.xglist4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xglist4.DataRowTemplate = Me.drt11
        Me.xglist4.FixedHeaderRows.Add(Me.cmr11)
        Me.xglist4.Location = New System.Drawing.Point(5, 20)
        Me.xglist4.Name = "xglist4"
        Me.xglist4.Size = New System.Drawing.Size(236, 241)
        Me.xglist4.TabIndex = 49
        '
        'frm4
        '
        Me.frm4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm4.BackColor = System.Drawing.SystemColors.Control
        Me.frm4.Controls.Add(Me.comnew4)
        Me.frm4.Controls.Add(Me.comdel4)
        Me.frm4.Controls.Add(Me.commod4)
        Me.frm4.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm4.Location = New System.Drawing.Point(6, 300)
        Me.frm4.Name = "frm4"
        Me.frm4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm4.Size = New System.Drawing.Size(218, 41)
        Me.frm4.TabIndex = 43
        '
        'comnew4
        '
        Me.comnew4.BackColor = System.Drawing.SystemColors.Control
        Me.comnew4.Cursor = System.Windows.Forms.Cursors.Default
        Me.comnew4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comnew4.Location = New System.Drawing.Point(0, 8)
        Me.comnew4.Name = "comnew4"
        Me.comnew4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comnew4.Size = New System.Drawing.Size(65, 25)
        Me.comnew4.TabIndex = 46
        Me.comnew4.Text = "New"
        Me.comnew4.UseVisualStyleBackColor = True
        '
        'comdel4
        '
        Me.comdel4.BackColor = System.Drawing.SystemColors.Control
        Me.comdel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdel4.Location = New System.Drawing.Point(64, 8)
        Me.comdel4.Name = "comdel4"
        Me.comdel4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdel4.Size = New System.Drawing.Size(65, 25)
        Me.comdel4.TabIndex = 45
        Me.comdel4.Text = "Delete"
        Me.comdel4.UseVisualStyleBackColor = True
        Me.comdel4.Visible = False
        '
        'commod4
        '
        Me.commod4.BackColor = System.Drawing.SystemColors.Control
        Me.commod4.Cursor = System.Windows.Forms.Cursors.Default
        Me.commod4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commod4.Location = New System.Drawing.Point(128, 8)
        Me.commod4.Name = "commod4"
        Me.commod4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commod4.Size = New System.Drawing.Size(65, 25)
        Me.commod4.TabIndex = 44
        Me.commod4.Text = "Modify"
        Me.commod4.UseVisualStyleBackColor = True
        Me.commod4.Visible = False
        '
        'pnl_Views
        '
        Me.pnl_Views.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Views.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnl_Views.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_Views.Location = New System.Drawing.Point(3, 20)
        Me.pnl_Views.Name = "pnl_Views"
        Me.pnl_Views.Size = New System.Drawing.Size(409, 119)
        Me.pnl_Views.TabIndex = 51
        '
        '_Label4_2
        '
        Me._Label4_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label4_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_2, CType(2, Short))
        Me._Label4_2.Location = New System.Drawing.Point(3, 3)
        Me._Label4_2.Name = "_Label4_2"
        Me._Label4_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_2.Size = New System.Drawing.Size(129, 17)
        Me._Label4_2.TabIndex = 48
        Me._Label4_2.Text = "Details of View"
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer8.Location = New System.Drawing.Point(3, 145)
        Me.SplitContainer8.Name = "SplitContainer8"
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.xgdet3)
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.ec1)
        Me.SplitContainer8.Size = New System.Drawing.Size(406, 166)
        Me.SplitContainer8.SplitterDistance = 135
        Me.SplitContainer8.TabIndex = 52
        '
        'xgdet3
        '
        Me.xgdet3.DataRowTemplate = Me.drt12
        Me.xgdet3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xgdet3.FixedHeaderRows.Add(Me.cmr12)
        Me.xgdet3.Location = New System.Drawing.Point(0, 0)
        Me.xgdet3.Name = "xgdet3"
        Me.xgdet3.Size = New System.Drawing.Size(135, 166)
        Me.xgdet3.TabIndex = 50
        '
        'ec1
        '
        Me.ec1.CodeSnipptSize = New System.Drawing.Size(100, 100)
        Me.ec1.Configurator = EditControl2_Config
        Me.ec1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ec1.IndicatorMarginBackColor = System.Drawing.Color.Empty
        Me.ec1.LineNumbersFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ec1.Location = New System.Drawing.Point(0, 0)
        Me.ec1.Name = "ec1"
        Me.ec1.RenderRightToLeft = False
        Me.ec1.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ec1.Size = New System.Drawing.Size(267, 166)
        Me.ec1.StatusBarSettings.CoordsPanel.Width = 140
        Me.ec1.StatusBarSettings.EncodingPanel.Width = 89
        Me.ec1.StatusBarSettings.FileNamePanel.Width = 100
        Me.ec1.StatusBarSettings.InsertPanel.Width = 33
        Me.ec1.StatusBarSettings.Offcie2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ec1.StatusBarSettings.Offcie2010ColorScheme = Syncfusion.Windows.Forms.Office2010Theme.Blue
        Me.ec1.StatusBarSettings.StatusPanel.Width = 70
        Me.ec1.StatusBarSettings.TextPanel.AutoSize = True
        Me.ec1.StatusBarSettings.TextPanel.Width = 6
        Me.ec1.StatusBarSettings.VisualStyle = Syncfusion.Windows.Forms.Tools.Controls.StatusBar.VisualStyle.[Default]
        Me.ec1.TabIndex = 51
        Me.ec1.Text = ""
        Me.ec1.UseXPStyleBorder = True
        Me.ec1.VisualColumn = 1
        '
        '_ss_TabPage8
        '
        Me._ss_TabPage8.Controls.Add(Me.SplitContainer6)
        Me._ss_TabPage8.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage8.Name = "_ss_TabPage8"
        Me._ss_TabPage8.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage8.TabIndex = 8
        Me._ss_TabPage8.Text = "Aliases"
        Me._ss_TabPage8.UseVisualStyleBackColor = True
        '
        'SplitContainer6
        '
        Me.SplitContainer6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitContainer6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.xglist5)
        Me.SplitContainer6.Panel1.Controls.Add(Me._Label3_3)
        Me.SplitContainer6.Panel1.Controls.Add(Me.frm5)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.pnl_alias)
        Me.SplitContainer6.Panel2.Controls.Add(Me._Label4_3)
        Me.SplitContainer6.Size = New System.Drawing.Size(669, 348)
        Me.SplitContainer6.SplitterDistance = 242
        Me.SplitContainer6.TabIndex = 39
        '
        'xglist5
        '
        Me.xglist5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xglist5.DataRowTemplate = Me.drt13
        Me.xglist5.FixedHeaderRows.Add(Me.cmr13)
        Me.xglist5.Location = New System.Drawing.Point(5, 20)
        Me.xglist5.Name = "xglist5"
        Me.xglist5.Size = New System.Drawing.Size(229, 240)
        Me.xglist5.TabIndex = 38
        '
        '_Label3_3
        '
        Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_3, CType(3, Short))
        Me._Label3_3.Location = New System.Drawing.Point(5, 3)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(225, 17)
        Me._Label3_3.TabIndex = 37
        Me._Label3_3.Text = "Aliases on Table"
        '
        'frm5
        '
        Me.frm5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm5.BackColor = System.Drawing.SystemColors.Control
        Me.frm5.Controls.Add(Me.comnew5)
        Me.frm5.Controls.Add(Me.comdel5)
        Me.frm5.Controls.Add(Me.commod5)
        Me.frm5.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm5.Location = New System.Drawing.Point(6, 303)
        Me.frm5.Name = "frm5"
        Me.frm5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm5.Size = New System.Drawing.Size(216, 41)
        Me.frm5.TabIndex = 33
        '
        'comnew5
        '
        Me.comnew5.BackColor = System.Drawing.SystemColors.Control
        Me.comnew5.Cursor = System.Windows.Forms.Cursors.Default
        Me.comnew5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comnew5.Location = New System.Drawing.Point(0, 8)
        Me.comnew5.Name = "comnew5"
        Me.comnew5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comnew5.Size = New System.Drawing.Size(65, 25)
        Me.comnew5.TabIndex = 36
        Me.comnew5.Text = "New"
        Me.comnew5.UseVisualStyleBackColor = True
        '
        'comdel5
        '
        Me.comdel5.BackColor = System.Drawing.SystemColors.Control
        Me.comdel5.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdel5.Location = New System.Drawing.Point(64, 8)
        Me.comdel5.Name = "comdel5"
        Me.comdel5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdel5.Size = New System.Drawing.Size(65, 25)
        Me.comdel5.TabIndex = 35
        Me.comdel5.Text = "Delete"
        Me.comdel5.UseVisualStyleBackColor = True
        Me.comdel5.Visible = False
        '
        'commod5
        '
        Me.commod5.BackColor = System.Drawing.SystemColors.Control
        Me.commod5.Cursor = System.Windows.Forms.Cursors.Default
        Me.commod5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commod5.Location = New System.Drawing.Point(128, 8)
        Me.commod5.Name = "commod5"
        Me.commod5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commod5.Size = New System.Drawing.Size(65, 25)
        Me.commod5.TabIndex = 34
        Me.commod5.Text = "Modify"
        Me.commod5.UseVisualStyleBackColor = True
        Me.commod5.Visible = False
        '
        'pnl_alias
        '
        Me.pnl_alias.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_alias.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnl_alias.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_alias.Location = New System.Drawing.Point(3, 20)
        Me.pnl_alias.Name = "pnl_alias"
        Me.pnl_alias.Size = New System.Drawing.Size(416, 321)
        Me.pnl_alias.TabIndex = 39
        '
        '_Label4_3
        '
        Me._Label4_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label4_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_3, CType(3, Short))
        Me._Label4_3.Location = New System.Drawing.Point(3, 3)
        Me._Label4_3.Name = "_Label4_3"
        Me._Label4_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_3.Size = New System.Drawing.Size(129, 17)
        Me._Label4_3.TabIndex = 38
        Me._Label4_3.Text = "Details of Alias"
        '
        '_ss_TabPage9
        '
        Me._ss_TabPage9.Controls.Add(Me.SplitContainer2)
        Me._ss_TabPage9.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage9.Name = "_ss_TabPage9"
        Me._ss_TabPage9.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage9.TabIndex = 9
        Me._ss_TabPage9.Text = "Triggers"
        Me._ss_TabPage9.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.xglist6)
        Me.SplitContainer2.Panel1.Controls.Add(Me._Label3_4)
        Me.SplitContainer2.Panel1.Controls.Add(Me.frm6)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.pnl_Trig)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ec2)
        Me.SplitContainer2.Panel2.Controls.Add(Me._Label4_4)
        Me.SplitContainer2.Size = New System.Drawing.Size(669, 348)
        Me.SplitContainer2.SplitterDistance = 259
        Me.SplitContainer2.TabIndex = 31
        '
        'xglist6
        '
        Me.xglist6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xglist6.DataRowTemplate = Me.drt14
        Me.xglist6.FixedHeaderRows.Add(Me.cmr16)
        Me.xglist6.Location = New System.Drawing.Point(5, 20)
        Me.xglist6.Name = "xglist6"
        Me.xglist6.Size = New System.Drawing.Size(246, 272)
        Me.xglist6.TabIndex = 30
        '
        '_Label3_4
        '
        Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_4, CType(4, Short))
        Me._Label3_4.Location = New System.Drawing.Point(5, 3)
        Me._Label3_4.Name = "_Label3_4"
        Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_4.Size = New System.Drawing.Size(225, 17)
        Me._Label3_4.TabIndex = 29
        Me._Label3_4.Text = "Triggers on Table"
        '
        'frm6
        '
        Me.frm6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm6.BackColor = System.Drawing.SystemColors.Control
        Me.frm6.Controls.Add(Me.comnew6)
        Me.frm6.Controls.Add(Me.comdel6)
        Me.frm6.Controls.Add(Me.commod6)
        Me.frm6.Cursor = System.Windows.Forms.Cursors.Default
        Me.frm6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm6.Location = New System.Drawing.Point(6, 300)
        Me.frm6.Name = "frm6"
        Me.frm6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm6.Size = New System.Drawing.Size(219, 41)
        Me.frm6.TabIndex = 25
        '
        'comnew6
        '
        Me.comnew6.BackColor = System.Drawing.SystemColors.Control
        Me.comnew6.Cursor = System.Windows.Forms.Cursors.Default
        Me.comnew6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comnew6.Location = New System.Drawing.Point(0, 8)
        Me.comnew6.Name = "comnew6"
        Me.comnew6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comnew6.Size = New System.Drawing.Size(65, 25)
        Me.comnew6.TabIndex = 28
        Me.comnew6.Text = "New"
        Me.comnew6.UseVisualStyleBackColor = True
        '
        'comdel6
        '
        Me.comdel6.BackColor = System.Drawing.SystemColors.Control
        Me.comdel6.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdel6.Location = New System.Drawing.Point(64, 8)
        Me.comdel6.Name = "comdel6"
        Me.comdel6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdel6.Size = New System.Drawing.Size(65, 25)
        Me.comdel6.TabIndex = 27
        Me.comdel6.Text = "Delete"
        Me.comdel6.UseVisualStyleBackColor = True
        Me.comdel6.Visible = False
        '
        'commod6
        '
        Me.commod6.BackColor = System.Drawing.SystemColors.Control
        Me.commod6.Cursor = System.Windows.Forms.Cursors.Default
        Me.commod6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commod6.Location = New System.Drawing.Point(128, 8)
        Me.commod6.Name = "commod6"
        Me.commod6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commod6.Size = New System.Drawing.Size(65, 25)
        Me.commod6.TabIndex = 26
        Me.commod6.Text = "Modify"
        Me.commod6.UseVisualStyleBackColor = True
        Me.commod6.Visible = False
        '
        'pnl_Trig
        '
        Me.pnl_Trig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Trig.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnl_Trig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_Trig.Location = New System.Drawing.Point(6, 20)
        Me.pnl_Trig.Name = "pnl_Trig"
        Me.pnl_Trig.Size = New System.Drawing.Size(393, 105)
        Me.pnl_Trig.TabIndex = 32
        '
        'ec2
        '
        Me.ec2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ec2.CodeSnipptSize = New System.Drawing.Size(100, 100)
        Me.ec2.Configurator = EditControl3_Config
        Me.ec2.IndicatorMarginBackColor = System.Drawing.Color.Empty
        Me.ec2.LineNumbersFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ec2.Location = New System.Drawing.Point(3, 131)
        Me.ec2.Name = "ec2"
        Me.ec2.RenderRightToLeft = False
        Me.ec2.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ec2.Size = New System.Drawing.Size(396, 210)
        Me.ec2.StatusBarSettings.CoordsPanel.Width = 140
        Me.ec2.StatusBarSettings.EncodingPanel.Width = 89
        Me.ec2.StatusBarSettings.FileNamePanel.Width = 100
        Me.ec2.StatusBarSettings.InsertPanel.Width = 33
        Me.ec2.StatusBarSettings.Offcie2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ec2.StatusBarSettings.Offcie2010ColorScheme = Syncfusion.Windows.Forms.Office2010Theme.Blue
        Me.ec2.StatusBarSettings.StatusPanel.Width = 70
        Me.ec2.StatusBarSettings.TextPanel.AutoSize = True
        Me.ec2.StatusBarSettings.TextPanel.Width = 6
        Me.ec2.StatusBarSettings.VisualStyle = Syncfusion.Windows.Forms.Tools.Controls.StatusBar.VisualStyle.[Default]
        Me.ec2.TabIndex = 31
        Me.ec2.Text = ""
        Me.ec2.UseXPStyleBorder = True
        Me.ec2.VisualColumn = 1
        '
        '_Label4_4
        '
        Me._Label4_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label4_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.SetIndex(Me._Label4_4, CType(4, Short))
        Me._Label4_4.Location = New System.Drawing.Point(3, 3)
        Me._Label4_4.Name = "_Label4_4"
        Me._Label4_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_4.Size = New System.Drawing.Size(129, 17)
        Me._Label4_4.TabIndex = 30
        Me._Label4_4.Text = "Details of Trigger"
        '
        '_ss_TabPage10
        '
        Me._ss_TabPage10.Controls.Add(Me.xgauth)
        Me._ss_TabPage10.Location = New System.Drawing.Point(4, 22)
        Me._ss_TabPage10.Name = "_ss_TabPage10"
        Me._ss_TabPage10.Size = New System.Drawing.Size(669, 348)
        Me._ss_TabPage10.TabIndex = 10
        Me._ss_TabPage10.Text = "Authorities"
        Me._ss_TabPage10.UseVisualStyleBackColor = True
        '
        'xgauth
        '
        Me.xgauth.DataRowTemplate = Me.drt15
        Me.xgauth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xgauth.FixedHeaderRows.Add(Me.cmr17)
        Me.xgauth.Location = New System.Drawing.Point(0, 0)
        Me.xgauth.Name = "xgauth"
        Me.xgauth.Size = New System.Drawing.Size(669, 348)
        Me.xgauth.TabIndex = 22
        '
        'lblselt
        '
        Me.lblselt.AutoSize = True
        Me.lblselt.BackColor = System.Drawing.Color.Transparent
        Me.lblselt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblselt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblselt.Location = New System.Drawing.Point(461, 38)
        Me.lblselt.Name = "lblselt"
        Me.lblselt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblselt.Size = New System.Drawing.Size(39, 13)
        Me.lblselt.TabIndex = 11
        Me.lblselt.Text = "Label1"
        '
        'lbltitle
        '
        Me.lbltitle.BackColor = System.Drawing.Color.Transparent
        Me.lbltitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbltitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbltitle.Location = New System.Drawing.Point(9, 36)
        Me.lbltitle.Name = "lbltitle"
        Me.lbltitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbltitle.Size = New System.Drawing.Size(209, 17)
        Me.lbltitle.TabIndex = 6
        Me.lbltitle.Text = "lbltitle"
        '
        '_mencase_0
        '
        Me.mencase.SetIndex(Me._mencase_0, CType(0, Short))
        Me._mencase_0.Name = "_mencase_0"
        Me._mencase_0.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me._mencase_0.Size = New System.Drawing.Size(273, 22)
        Me._mencase_0.Text = "Lower case"
        '
        '_mencase_1
        '
        Me.mencase.SetIndex(Me._mencase_1, CType(1, Short))
        Me._mencase_1.Name = "_mencase_1"
        Me._mencase_1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me._mencase_1.Size = New System.Drawing.Size(273, 22)
        Me._mencase_1.Text = "Upper case"
        '
        '_mencase_2
        '
        Me.mencase.SetIndex(Me._mencase_2, CType(2, Short))
        Me._mencase_2.Name = "_mencase_2"
        Me._mencase_2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me._mencase_2.Size = New System.Drawing.Size(273, 22)
        Me._mencase_2.Text = "Capitalise"
        '
        '_mencase_3
        '
        Me.mencase.SetIndex(Me._mencase_3, CType(3, Short))
        Me._mencase_3.Name = "_mencase_3"
        Me._mencase_3.Size = New System.Drawing.Size(273, 22)
        Me._mencase_3.Text = "Oracle/DB2 names (with underscores)"
        '
        '_mencase_4
        '
        Me.mencase.SetIndex(Me._mencase_4, CType(4, Short))
        Me._mencase_4.Name = "_mencase_4"
        Me._mencase_4.Size = New System.Drawing.Size(273, 22)
        Me._mencase_4.Text = "SQL Server names (capitalised)"
        '
        '_mencase_5
        '
        Me.mencase.SetIndex(Me._mencase_5, CType(5, Short))
        Me._mencase_5.Name = "_mencase_5"
        Me._mencase_5.Size = New System.Drawing.Size(273, 22)
        Me._mencase_5.Text = "Access names (with blanks)"
        '
        '_mentrans_0
        '
        Me.mentrans.SetIndex(Me._mentrans_0, CType(0, Short))
        Me._mentrans_0.Name = "_mentrans_0"
        Me._mentrans_0.Size = New System.Drawing.Size(169, 22)
        Me._mentrans_0.Text = "Begin &Transaction"
        '
        '_mentrans_1
        '
        Me._mentrans_1.Enabled = False
        Me.mentrans.SetIndex(Me._mentrans_1, CType(1, Short))
        Me._mentrans_1.Name = "_mentrans_1"
        Me._mentrans_1.Size = New System.Drawing.Size(169, 22)
        Me._mentrans_1.Text = "&Commit"
        '
        '_mentrans_2
        '
        Me._mentrans_2.Enabled = False
        Me.mentrans.SetIndex(Me._mentrans_2, CType(2, Short))
        Me._mentrans_2.Name = "_mentrans_2"
        Me._mentrans_2.Size = New System.Drawing.Size(169, 22)
        Me._mentrans_2.Text = "&Rollback"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menc, Me.mene, Me.menedit, Me.mens, Me.ment, Me.menht})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(700, 24)
        Me.MainMenu1.TabIndex = 15
        '
        'menc
        '
        Me.menc.Name = "menc"
        Me.menc.Size = New System.Drawing.Size(48, 20)
        Me.menc.Text = "&Close"
        '
        'mene
        '
        Me.mene.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mencasec})
        Me.mene.Name = "mene"
        Me.mene.Size = New System.Drawing.Size(39, 20)
        Me.mene.Text = "&Edit"
        '
        'mencasec
        '
        Me.mencasec.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mencase_0, Me._mencase_1, Me._mencase_2, Me._mencase_3, Me._mencase_4, Me._mencase_5})
        Me.mencasec.Name = "mencasec"
        Me.mencasec.Size = New System.Drawing.Size(235, 22)
        Me.mencasec.Text = "&Change Table/Column Names"
        '
        'menedit
        '
        Me.menedit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mencopy, Me.menselall})
        Me.menedit.Name = "menedit"
        Me.menedit.Size = New System.Drawing.Size(39, 20)
        Me.menedit.Text = "&Edit"
        Me.menedit.Visible = False
        '
        'mencopy
        '
        Me.mencopy.Name = "mencopy"
        Me.mencopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mencopy.Size = New System.Drawing.Size(164, 22)
        Me.mencopy.Text = "&Copy"
        '
        'menselall
        '
        Me.menselall.Name = "menselall"
        Me.menselall.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.menselall.Size = New System.Drawing.Size(164, 22)
        Me.menselall.Text = "Select All"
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
        'ment
        '
        Me.ment.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mentrans_0, Me._mentrans_1, Me._mentrans_2})
        Me.ment.Name = "ment"
        Me.ment.Size = New System.Drawing.Size(81, 20)
        Me.ment.Text = "&Transaction"
        '
        'menht
        '
        Me.menht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menh})
        Me.menht.Name = "menht"
        Me.menht.Size = New System.Drawing.Size(44, 20)
        Me.menht.Text = "&Help"
        '
        'menh
        '
        Me.menh.Name = "menh"
        Me.menh.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menh.Size = New System.Drawing.Size(118, 22)
        Me.menh.Text = "H&elp"
        '
        'meneced
        '
        Me.meneced.Name = "ContextMenuStrip1"
        Me.meneced.Size = New System.Drawing.Size(61, 4)
        '
        'admtab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comabort
        Me.ClientSize = New System.Drawing.Size(700, 517)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.frame1)
        Me.Controls.Add(Me.com)
        Me.Controls.Add(Me.txtdesc)
        Me.Controls.Add(Me.lblselt)
        Me.Controls.Add(Me.lbltitle)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.ss)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 50)
        Me.Name = "admtab"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.frame1.ResumeLayout(False)
        Me.frmedit.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        Me.ss.ResumeLayout(False)
        Me._ss_TabPage0.ResumeLayout(False)
        CType(Me.xgcol_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InsertionRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage1.ResumeLayout(False)
        Me.pict_adv.ResumeLayout(False)
        Me._ss_TabPage2.ResumeLayout(False)
        CType(Me.xgcol2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgcol1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr2, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.xglist0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm0.ResumeLayout(False)
        CType(Me.xgdet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr5, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage4.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.ResumeLayout(False)
        CType(Me.xglist1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm1.ResumeLayout(False)
        CType(Me.xgdet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataRow2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr15, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage5.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.xglist2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm2.ResumeLayout(False)
        CType(Me.xgdet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr9, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage6.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.frm3.ResumeLayout(False)
        CType(Me.xglist3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ec0, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage7.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.xglist4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm4.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.ResumeLayout(False)
        CType(Me.xgdet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ec1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage8.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        CType(Me.xglist5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm5.ResumeLayout(False)
        Me._ss_TabPage9.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.xglist6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm6.ResumeLayout(False)
        CType(Me.ec2, System.ComponentModel.ISupportInitialize).EndInit()
        Me._ss_TabPage10.ResumeLayout(False)
        CType(Me.xgauth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mencase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mentrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pict, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
