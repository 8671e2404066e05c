Partial Class admmon
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim componentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(admmon))
        Dim Config1 As Syncfusion.Windows.Forms.Edit.Implementation.Config.Config = New Syncfusion.Windows.Forms.Edit.Implementation.Config.Config
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pictrefr = New System.Windows.Forms.PictureBox
        Me.pictrefB = New System.Windows.Forms.PictureBox
        Me.xgMon = New Xceed.Grid.GridControl
        Me.conitems = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cons1 = New System.Windows.Forms.ToolStripMenuItem
        Me.conc1 = New System.Windows.Forms.ToolStripMenuItem
        Me.conr = New System.Windows.Forms.ToolStripMenuItem
        Me.conb = New System.Windows.Forms.ToolStripMenuItem
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.xgmon_colmgr = New Xceed.Grid.ColumnManagerRow
        Me.picfilter = New System.Windows.Forms.Panel
        Me.txtfilter = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me._combutt_2 = New System.Windows.Forms.Button
        Me._combutt_1 = New System.Windows.Forms.Button
        Me._combutt_0 = New System.Windows.Forms.Button
        Me.lbldesc = New System.Windows.Forms.Label
        Me.dataRowTemplate3 = New Xceed.Grid.DataRow
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow
        Me.ColumnManagerRow3 = New Xceed.Grid.ColumnManagerRow
        Me.xgDet = New Xceed.Grid.GridControl
        Me.congrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.conCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.dataRowTemplate2 = New Xceed.Grid.DataRow
        Me.ColumnManagerRow2 = New Xceed.Grid.ColumnManagerRow
        Me.picdetx = New System.Windows.Forms.PictureBox
        Me.lstdet = New System.Windows.Forms.ComboBox
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.statauto = New System.Windows.Forms.ToolStripStatusLabel
        Me.statdb = New System.Windows.Forms.ToolStripStatusLabel
        Me.stattime = New System.Windows.Forms.ToolStripStatusLabel
        Me.combutt = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.mencust = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._mencust_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencust_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mencust_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mendet_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._menitems_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.menprint = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._menprint_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._menprint_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._menprint_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem
        Me.mennew = New System.Windows.Forms.ToolStripMenuItem
        Me.menp = New System.Windows.Forms.ToolStripMenuItem
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem
        Me.mened = New System.Windows.Forms.ToolStripMenuItem
        Me.mensellall = New System.Windows.Forms.ToolStripMenuItem
        Me.mencopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mendett = New System.Windows.Forms.ToolStripMenuItem
        Me.menitemst = New System.Windows.Forms.ToolStripMenuItem
        Me.menview = New System.Windows.Forms.ToolStripMenuItem
        Me.monflags = New System.Windows.Forms.ToolStripMenuItem
        Me.menref = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.menauto = New System.Windows.Forms.ToolStripMenuItem
        Me.menautos = New System.Windows.Forms.ToolStripMenuItem
        Me.x1 = New System.Windows.Forms.ToolStripSeparator
        Me.mentwo = New System.Windows.Forms.ToolStripMenuItem
        Me.menvarh = New System.Windows.Forms.ToolStripMenuItem
        Me.x = New System.Windows.Forms.ToolStripSeparator
        Me.menright = New System.Windows.Forms.ToolStripMenuItem
        Me.menbot = New System.Windows.Forms.ToolStripMenuItem
        Me.mencustt = New System.Windows.Forms.ToolStripMenuItem
        Me.menopt = New System.Windows.Forms.ToolStripMenuItem
        Me.ts = New System.Windows.Forms.ToolStrip
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlbutt = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.xgBot = New Xceed.Grid.GridControl
        Me.ec = New Syncfusion.Windows.Forms.Edit.EditControl
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lbldescb = New System.Windows.Forms.Label
        Me.picbotx = New System.Windows.Forms.PictureBox
        Me.lstbot = New System.Windows.Forms.ComboBox
        Me.concust = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mentbcust = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pictrefr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictrefB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgMon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.conitems.SuspendLayout()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgmon_colmgr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picfilter.SuspendLayout()
        CType(Me.dataRowTemplate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgDet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.congrid.SuspendLayout()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picdetx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statmsg.SuspendLayout()
        CType(Me.combutt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mencust, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.menprint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlbutt.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.xgBot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.picbotx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.concust.SuspendLayout()
        Me.SuspendLayout()
        '
        'pictrefr
        '
        Me.pictrefr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictrefr.BackColor = System.Drawing.SystemColors.Control
        Me.pictrefr.Cursor = System.Windows.Forms.Cursors.Default
        Me.pictrefr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictrefr.Image = My.Resources.Resources.refresh
        Me.pictrefr.Location = New System.Drawing.Point(373, 8)
        Me.pictrefr.Name = "pictrefr"
        Me.pictrefr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pictrefr.Size = New System.Drawing.Size(17, 17)
        Me.pictrefr.TabIndex = 23
        Me.pictrefr.TabStop = False
        '
        'pictrefB
        '
        Me.pictrefB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pictrefB.BackColor = System.Drawing.SystemColors.Control
        Me.pictrefB.Cursor = System.Windows.Forms.Cursors.Default
        Me.pictrefB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictrefB.Image = My.Resources.Resources.refresh
        Me.pictrefB.Location = New System.Drawing.Point(863, 8)
        Me.pictrefB.Name = "pictrefB"
        Me.pictrefB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pictrefB.Size = New System.Drawing.Size(17, 17)
        Me.pictrefB.TabIndex = 28
        Me.pictrefB.TabStop = False
        '
        'xgMon
        '
        Me.xgMon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xgMon.ContextMenuStrip = Me.conitems
        Me.xgMon.DataRowTemplate = Me.dataRowTemplate1
        Me.xgMon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xgMon.FixedHeaderRows.Add(Me.xgmon_colmgr)
        Me.xgMon.Location = New System.Drawing.Point(0, 30)
        Me.xgMon.Name = "xgMon"
        Me.xgMon.Size = New System.Drawing.Size(487, 218)
        Me.xgMon.TabIndex = 24
        '
        'conitems
        '
        Me.conitems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cons1, Me.conc1, Me.conr, Me.conb})
        Me.conitems.Name = "conitems"
        Me.conitems.Size = New System.Drawing.Size(140, 92)
        '
        'cons1
        '
        Me.cons1.Name = "cons1"
        Me.cons1.Size = New System.Drawing.Size(139, 22)
        Me.cons1.Text = "Select All"
        '
        'conc1
        '
        Me.conc1.Name = "conc1"
        Me.conc1.Size = New System.Drawing.Size(139, 22)
        Me.conc1.Text = "Copy"
        '
        'conr
        '
        Me.conr.Name = "conr"
        Me.conr.Size = New System.Drawing.Size(139, 22)
        Me.conr.Text = "Right Grid"
        '
        'conb
        '
        Me.conb.Name = "conb"
        Me.conb.Size = New System.Drawing.Size(139, 22)
        Me.conb.Text = "Bottom Grid"
        '
        'xgmon_colmgr
        '
        Me.xgmon_colmgr.Height = 17
        '
        'picfilter
        '
        Me.picfilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picfilter.BackColor = System.Drawing.SystemColors.Control
        Me.picfilter.Controls.Add(Me.txtfilter)
        Me.picfilter.Controls.Add(Me.Label2)
        Me.picfilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.picfilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picfilter.Location = New System.Drawing.Point(346, 1)
        Me.picfilter.Name = "picfilter"
        Me.picfilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picfilter.Size = New System.Drawing.Size(141, 24)
        Me.picfilter.TabIndex = 12
        Me.picfilter.TabStop = True
        '
        'txtfilter
        '
        Me.txtfilter.AcceptsReturn = True
        Me.txtfilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtfilter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtfilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfilter.Location = New System.Drawing.Point(36, 2)
        Me.txtfilter.MaxLength = 0
        Me.txtfilter.Name = "txtfilter"
        Me.txtfilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtfilter.Size = New System.Drawing.Size(97, 20)
        Me.txtfilter.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(1, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(30, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Filter"
        '
        '_combutt_2
        '
        Me._combutt_2.BackColor = System.Drawing.SystemColors.Control
        Me._combutt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._combutt_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.combutt.SetIndex(Me._combutt_2, CType(2, Short))
        Me._combutt_2.Location = New System.Drawing.Point(202, 3)
        Me._combutt_2.Name = "_combutt_2"
        Me._combutt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._combutt_2.Size = New System.Drawing.Size(81, 25)
        Me._combutt_2.TabIndex = 26
        Me._combutt_2.UseVisualStyleBackColor = True
        Me._combutt_2.Visible = False
        '
        '_combutt_1
        '
        Me._combutt_1.BackColor = System.Drawing.SystemColors.Control
        Me._combutt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._combutt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.combutt.SetIndex(Me._combutt_1, CType(1, Short))
        Me._combutt_1.Location = New System.Drawing.Point(104, 2)
        Me._combutt_1.Name = "_combutt_1"
        Me._combutt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._combutt_1.Size = New System.Drawing.Size(81, 25)
        Me._combutt_1.TabIndex = 25
        Me._combutt_1.UseVisualStyleBackColor = True
        Me._combutt_1.Visible = False
        '
        '_combutt_0
        '
        Me._combutt_0.BackColor = System.Drawing.SystemColors.Control
        Me._combutt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._combutt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.combutt.SetIndex(Me._combutt_0, CType(0, Short))
        Me._combutt_0.Location = New System.Drawing.Point(3, 2)
        Me._combutt_0.Name = "_combutt_0"
        Me._combutt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._combutt_0.Size = New System.Drawing.Size(81, 25)
        Me._combutt_0.TabIndex = 24
        Me._combutt_0.UseVisualStyleBackColor = True
        Me._combutt_0.Visible = False
        '
        'lbldesc
        '
        Me.lbldesc.AutoSize = True
        Me.lbldesc.BackColor = System.Drawing.SystemColors.Control
        Me.lbldesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldesc.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbldesc.Location = New System.Drawing.Point(146, 7)
        Me.lbldesc.Name = "lbldesc"
        Me.lbldesc.Size = New System.Drawing.Size(36, 13)
        Me.lbldesc.TabIndex = 15
        Me.lbldesc.Text = "Desc"
        '
        'xgDet
        '
        Me.xgDet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xgDet.ContextMenuStrip = Me.congrid
        Me.xgDet.DataRowTemplate = Me.dataRowTemplate2
        Me.xgDet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xgDet.FixedHeaderRows.Add(Me.ColumnManagerRow2)
        Me.xgDet.Location = New System.Drawing.Point(0, 30)
        Me.xgDet.Name = "xgDet"
        Me.xgDet.ReadOnly = False
        Me.xgDet.Size = New System.Drawing.Size(416, 247)
        Me.xgDet.TabIndex = 23
        '
        'congrid
        '
        Me.congrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conSelectAll, Me.conCopy})
        Me.congrid.Name = "congrid"
        Me.congrid.Size = New System.Drawing.Size(123, 48)
        '
        'conSelectAll
        '
        Me.conSelectAll.Name = "conSelectAll"
        Me.conSelectAll.Size = New System.Drawing.Size(122, 22)
        Me.conSelectAll.Text = "Select All"
        '
        'conCopy
        '
        Me.conCopy.Name = "conCopy"
        Me.conCopy.Size = New System.Drawing.Size(122, 22)
        Me.conCopy.Text = "Copy"
        '
        'picdetx
        '
        Me.picdetx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picdetx.BackColor = System.Drawing.SystemColors.Control
        Me.picdetx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picdetx.Cursor = System.Windows.Forms.Cursors.Default
        Me.picdetx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picdetx.Image = CType(componentResourceManager.GetObject("picdetx.Image"), System.Drawing.Image)
        Me.picdetx.Location = New System.Drawing.Point(396, 6)
        Me.picdetx.Name = "picdetx"
        Me.picdetx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picdetx.Size = New System.Drawing.Size(17, 17)
        Me.picdetx.TabIndex = 22
        Me.picdetx.TabStop = False
        '
        'lstdet
        '
        Me.lstdet.BackColor = System.Drawing.SystemColors.Window
        Me.lstdet.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstdet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstdet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstdet.Location = New System.Drawing.Point(3, 3)
        Me.lstdet.Name = "lstdet"
        Me.lstdet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstdet.Size = New System.Drawing.Size(209, 21)
        Me.lstdet.TabIndex = 8
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.statauto, Me.statdb, Me.stattime})
        Me.statmsg.Location = New System.Drawing.Point(0, 579)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(934, 22)
        Me.statmsg.TabIndex = 0
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(907, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statauto
        '
        Me.statauto.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.statauto.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.statauto.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.statauto.Name = "statauto"
        Me.statauto.Size = New System.Drawing.Size(4, 17)
        '
        'statdb
        '
        Me.statdb.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.statdb.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.statdb.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.statdb.Name = "statdb"
        Me.statdb.Size = New System.Drawing.Size(4, 17)
        '
        'stattime
        '
        Me.stattime.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.stattime.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stattime.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stattime.Name = "stattime"
        Me.stattime.Size = New System.Drawing.Size(4, 17)
        '
        '_mencust_0
        '
        Me.mencust.SetIndex(Me._mencust_0, CType(0, Short))
        Me._mencust_0.Name = "_mencust_0"
        Me._mencust_0.Size = New System.Drawing.Size(139, 22)
        Me._mencust_0.Text = "Main grid"
        '
        '_mencust_1
        '
        Me.mencust.SetIndex(Me._mencust_1, CType(1, Short))
        Me._mencust_1.Name = "_mencust_1"
        Me._mencust_1.Size = New System.Drawing.Size(139, 22)
        Me._mencust_1.Text = "Right Grid"
        '
        '_mencust_2
        '
        Me.mencust.SetIndex(Me._mencust_2, CType(2, Short))
        Me._mencust_2.Name = "_mencust_2"
        Me._mencust_2.Size = New System.Drawing.Size(139, 22)
        Me._mencust_2.Text = "Bottom Grid"
        '
        '_mendet_0
        '
        Me._mendet_0.Name = "_mendet_0"
        Me._mendet_0.Size = New System.Drawing.Size(79, 22)
        Me._mendet_0.Text = "x"
        '
        '_menitems_0
        '
        Me._menitems_0.Name = "_menitems_0"
        Me._menitems_0.Size = New System.Drawing.Size(79, 22)
        Me._menitems_0.Text = "x"
        '
        '_menprint_0
        '
        Me.menprint.SetIndex(Me._menprint_0, CType(0, Short))
        Me._menprint_0.Name = "_menprint_0"
        Me._menprint_0.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me._menprint_0.Size = New System.Drawing.Size(194, 22)
        Me._menprint_0.Text = "&Print main grid"
        '
        '_menprint_1
        '
        Me.menprint.SetIndex(Me._menprint_1, CType(1, Short))
        Me._menprint_1.Name = "_menprint_1"
        Me._menprint_1.Size = New System.Drawing.Size(194, 22)
        Me._menprint_1.Text = "Print &right grid"
        '
        '_menprint_2
        '
        Me.menprint.SetIndex(Me._menprint_2, CType(2, Short))
        Me._menprint_2.Name = "_menprint_2"
        Me._menprint_2.Size = New System.Drawing.Size(194, 22)
        Me._menprint_2.Text = "Print &bottom grid"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.mened, Me.menview, Me.mencustt, Me.menopt})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(934, 24)
        Me.MainMenu1.TabIndex = 17
        Me.MainMenu1.Visible = False
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mennew, Me.menp, Me.menclose})
        Me.menfile.MergeAction = System.Windows.Forms.MergeAction.Replace
        Me.menfile.MergeIndex = 1
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'mennew
        '
        Me.mennew.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mennew.MergeIndex = 10
        Me.mennew.Name = "mennew"
        Me.mennew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mennew.Size = New System.Drawing.Size(186, 22)
        Me.mennew.Text = "&New window"
        '
        'menp
        '
        Me.menp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menprint_0, Me._menprint_1, Me._menprint_2})
        Me.menp.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.menp.MergeIndex = 11
        Me.menp.Name = "menp"
        Me.menp.Size = New System.Drawing.Size(186, 22)
        Me.menp.Text = "Print"
        '
        'menclose
        '
        Me.menclose.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.menclose.MergeIndex = 12
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(186, 22)
        Me.menclose.Text = "&Close window"
        '
        'mened
        '
        Me.mened.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensellall, Me.mencopy, Me.mendett, Me.menitemst})
        Me.mened.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mened.MergeIndex = 2
        Me.mened.Name = "mened"
        Me.mened.Size = New System.Drawing.Size(39, 20)
        Me.mened.Text = "&Edit"
        '
        'mensellall
        '
        Me.mensellall.Name = "mensellall"
        Me.mensellall.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mensellall.Size = New System.Drawing.Size(164, 22)
        Me.mensellall.Text = "&Select All"
        '
        'mencopy
        '
        Me.mencopy.Name = "mencopy"
        Me.mencopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mencopy.Size = New System.Drawing.Size(164, 22)
        Me.mencopy.Text = "&Copy"
        '
        'mendett
        '
        Me.mendett.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mendet_0})
        Me.mendett.Name = "mendett"
        Me.mendett.Size = New System.Drawing.Size(164, 22)
        Me.mendett.Text = "&Right grid"
        Me.mendett.Visible = False
        '
        'menitemst
        '
        Me.menitemst.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menitems_0})
        Me.menitemst.Name = "menitemst"
        Me.menitemst.Size = New System.Drawing.Size(164, 22)
        Me.menitemst.Text = "&Bottom grid"
        Me.menitemst.Visible = False
        '
        'menview
        '
        Me.menview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.monflags, Me.menref, Me.ToolStripSeparator1, Me.menauto, Me.menautos, Me.x1, Me.mentwo, Me.menvarh, Me.x, Me.menright, Me.menbot})
        Me.menview.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.menview.MergeIndex = 3
        Me.menview.Name = "menview"
        Me.menview.Size = New System.Drawing.Size(44, 20)
        Me.menview.Text = "&View"
        '
        'monflags
        '
        Me.monflags.Name = "monflags"
        Me.monflags.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.monflags.Size = New System.Drawing.Size(235, 22)
        Me.monflags.Text = "&DB2 Monitor Switches"
        '
        'menref
        '
        Me.menref.Name = "menref"
        Me.menref.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menref.Size = New System.Drawing.Size(235, 22)
        Me.menref.Text = "&Refresh"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(232, 6)
        '
        'menauto
        '
        Me.menauto.Name = "menauto"
        Me.menauto.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.menauto.Size = New System.Drawing.Size(235, 22)
        Me.menauto.Text = "Auto Refresh"
        '
        'menautos
        '
        Me.menautos.Name = "menautos"
        Me.menautos.Size = New System.Drawing.Size(235, 22)
        Me.menautos.Text = "Set Auto-Refresh Period"
        '
        'x1
        '
        Me.x1.Name = "x1"
        Me.x1.Size = New System.Drawing.Size(232, 6)
        '
        'mentwo
        '
        Me.mentwo.Name = "mentwo"
        Me.mentwo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mentwo.Size = New System.Drawing.Size(235, 22)
        Me.mentwo.Text = "&Two-color display"
        '
        'menvarh
        '
        Me.menvarh.Name = "menvarh"
        Me.menvarh.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.menvarh.Size = New System.Drawing.Size(235, 22)
        Me.menvarh.Text = "&Variable Row Height"
        '
        'x
        '
        Me.x.Name = "x"
        Me.x.Size = New System.Drawing.Size(232, 6)
        '
        'menright
        '
        Me.menright.Name = "menright"
        Me.menright.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.menright.Size = New System.Drawing.Size(235, 22)
        Me.menright.Text = "Show Right &Grid"
        '
        'menbot
        '
        Me.menbot.Name = "menbot"
        Me.menbot.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.menbot.Size = New System.Drawing.Size(235, 22)
        Me.menbot.Text = "Show &Bottom Grid"
        '
        'mencustt
        '
        Me.mencustt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mencust_0, Me._mencust_1, Me._mencust_2})
        Me.mencustt.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.mencustt.MergeIndex = 4
        Me.mencustt.Name = "mencustt"
        Me.mencustt.Size = New System.Drawing.Size(75, 20)
        Me.mencustt.Text = "Customize"
        '
        'menopt
        '
        Me.menopt.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.menopt.MergeIndex = 5
        Me.menopt.Name = "menopt"
        Me.menopt.Size = New System.Drawing.Size(61, 20)
        Me.menopt.Text = "&Options"
        '
        'ts
        '
        Me.ts.Location = New System.Drawing.Point(0, 0)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(934, 25)
        Me.ts.TabIndex = 20
        Me.ts.Text = "ts"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel3)
        Me.SplitContainer1.Size = New System.Drawing.Size(911, 279)
        Me.SplitContainer1.SplitterDistance = 489
        Me.SplitContainer1.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.xgMon)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.pnlbutt)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(489, 279)
        Me.Panel1.TabIndex = 27
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Controls.Add(Me.lbldesc)
        Me.Panel6.Controls.Add(Me.picfilter)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(487, 30)
        Me.Panel6.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(11, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "System Monitor"
        '
        'pnlbutt
        '
        Me.pnlbutt.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlbutt.Controls.Add(Me._combutt_2)
        Me.pnlbutt.Controls.Add(Me._combutt_0)
        Me.pnlbutt.Controls.Add(Me._combutt_1)
        Me.pnlbutt.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlbutt.Location = New System.Drawing.Point(0, 248)
        Me.pnlbutt.Name = "pnlbutt"
        Me.pnlbutt.Size = New System.Drawing.Size(487, 29)
        Me.pnlbutt.TabIndex = 26
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.xgDet)
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(418, 279)
        Me.Panel3.TabIndex = 24
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel5.Controls.Add(Me.pictrefr)
        Me.Panel5.Controls.Add(Me.picdetx)
        Me.Panel5.Controls.Add(Me.lstdet)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(416, 30)
        Me.Panel5.TabIndex = 25
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer2.Location = New System.Drawing.Point(11, 64)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer2.Size = New System.Drawing.Size(911, 503)
        Me.SplitContainer2.SplitterDistance = 279
        Me.SplitContainer2.TabIndex = 30
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.xgBot)
        Me.Panel2.Controls.Add(Me.ec)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(911, 220)
        Me.Panel2.TabIndex = 30
        '
        'xgBot
        '
        Me.xgBot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xgBot.ContextMenuStrip = Me.congrid
        Me.xgBot.DataRowTemplate = Me.dataRowTemplate3
        Me.xgBot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xgBot.FixedHeaderRows.Add(Me.ColumnManagerRow3)
        Me.xgBot.Location = New System.Drawing.Point(0, 30)
        Me.xgBot.Name = "xgBot"
        Me.xgBot.Size = New System.Drawing.Size(909, 188)
        Me.xgBot.TabIndex = 28
        '
        'ec
        '
        Me.ec.CodeSnipptSize = New System.Drawing.Size(100, 100)
        Me.ec.Configurator = Config1
        Me.ec.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ec.IndicatorMarginBackColor = System.Drawing.Color.Empty
        Me.ec.LineNumbersFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ec.Location = New System.Drawing.Point(0, 30)
        Me.ec.Name = "ec"
        Me.ec.RenderRightToLeft = False
        Me.ec.ScrollPosition = New System.Drawing.Point(0, 0)
        Me.ec.ShowHorizontalSplitters = False
        Me.ec.ShowVerticalSplitters = False
        Me.ec.Size = New System.Drawing.Size(909, 188)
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
        Me.ec.TabIndex = 29
        Me.ec.Text = ""
        Me.ec.UseXPStyleBorder = True
        Me.ec.VisualColumn = 1
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel4.Controls.Add(Me.pictrefB)
        Me.Panel4.Controls.Add(Me.lbldescb)
        Me.Panel4.Controls.Add(Me.picbotx)
        Me.Panel4.Controls.Add(Me.lstbot)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(909, 30)
        Me.Panel4.TabIndex = 31
        '
        'lbldescb
        '
        Me.lbldescb.AutoSize = True
        Me.lbldescb.BackColor = System.Drawing.SystemColors.Control
        Me.lbldescb.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldescb.ForeColor = System.Drawing.Color.Blue
        Me.lbldescb.Location = New System.Drawing.Point(218, 6)
        Me.lbldescb.Name = "lbldescb"
        Me.lbldescb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbldescb.Size = New System.Drawing.Size(0, 13)
        Me.lbldescb.TabIndex = 27
        '
        'picbotx
        '
        Me.picbotx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picbotx.BackColor = System.Drawing.SystemColors.Control
        Me.picbotx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picbotx.Cursor = System.Windows.Forms.Cursors.Default
        Me.picbotx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picbotx.Image = CType(componentResourceManager.GetObject("picbotx.Image"), System.Drawing.Image)
        Me.picbotx.Location = New System.Drawing.Point(886, 6)
        Me.picbotx.Name = "picbotx"
        Me.picbotx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picbotx.Size = New System.Drawing.Size(17, 17)
        Me.picbotx.TabIndex = 21
        Me.picbotx.TabStop = False
        '
        'lstbot
        '
        Me.lstbot.BackColor = System.Drawing.SystemColors.Window
        Me.lstbot.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstbot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstbot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstbot.Location = New System.Drawing.Point(3, 4)
        Me.lstbot.Name = "lstbot"
        Me.lstbot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstbot.Size = New System.Drawing.Size(209, 21)
        Me.lstbot.TabIndex = 19
        '
        'concust
        '
        Me.concust.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mentbcust})
        Me.concust.Name = "concust"
        Me.concust.Size = New System.Drawing.Size(131, 26)
        '
        'mentbcust
        '
        Me.mentbcust.Name = "mentbcust"
        Me.mentbcust.Size = New System.Drawing.Size(130, 22)
        Me.mentbcust.Text = "Customize"
        '
        'admmon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(934, 601)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "admmon"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = "m"
        CType(Me.pictrefr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictrefB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgMon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.conitems.ResumeLayout(False)
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgmon_colmgr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picfilter.ResumeLayout(False)
        Me.picfilter.PerformLayout()
        CType(Me.dataRowTemplate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgDet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.congrid.ResumeLayout(False)
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picdetx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.combutt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mencust, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.menprint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.pnlbutt.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.xgBot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.picbotx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.concust.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
