Partial Class dbachart
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbachart))
        Me.sc = New System.Windows.Forms.SplitContainer()
        Me.tc = New System.Windows.Forms.TabControl()
        Me.tp1 = New System.Windows.Forms.TabPage()
        Me.gbyLabel = New System.Windows.Forms.GroupBox()
        Me.chklabelnull = New System.Windows.Forms.CheckBox()
        Me.lstlabels = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.chkScaling = New System.Windows.Forms.CheckBox()
        Me.gbyData = New System.Windows.Forms.GroupBox()
        Me.lstdata = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.tp2 = New System.Windows.Forms.TabPage()
        Me.chkcumm = New System.Windows.Forms.CheckBox()
        Me.gpbmult = New System.Windows.Forms.GroupBox()
        Me.lststacked = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.lstcharttype = New System.Windows.Forms.ListBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.chk3d = New System.Windows.Forms.CheckBox()
        Me.chkhoriz = New System.Windows.Forms.CheckBox()
        Me.lblChartTypeMess = New System.Windows.Forms.Label()
        Me.tp3 = New System.Windows.Forms.TabPage()
        Me.pnlPie = New System.Windows.Forms.Panel()
        Me.gpbPie = New System.Windows.Forms.GroupBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.hsbRotatePie = New System.Windows.Forms.HScrollBar()
        Me.cmbPieStyle = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.gpbseries = New System.Windows.Forms.GroupBox()
        Me.chkdatanull = New System.Windows.Forms.CheckBox()
        Me.lstSeries = New System.Windows.Forms.ListBox()
        Me.btnup = New System.Windows.Forms.Button()
        Me.btndown = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtstitle = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cmbseriestype = New System.Windows.Forms.ComboBox()
        Me.chkshadow = New System.Windows.Forms.CheckBox()
        Me.chkSecondAxis = New System.Windows.Forms.CheckBox()
        Me.pnlArea = New System.Windows.Forms.Panel()
        Me.gpbArea = New System.Windows.Forms.GroupBox()
        Me.chkAreaDropLines = New System.Windows.Forms.CheckBox()
        Me.btnAreaBorder = New System.Windows.Forms.Button()
        Me.btnAreaColor = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.hsbAreaDepth = New System.Windows.Forms.HScrollBar()
        Me.pnlPoint = New System.Windows.Forms.Panel()
        Me.gpbPoint = New System.Windows.Forms.GroupBox()
        Me.cmbzaxis = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ckbPoint = New System.Windows.Forms.CheckBox()
        Me.gpbPointProp = New System.Windows.Forms.GroupBox()
        Me.btnPointsBorder = New System.Windows.Forms.Button()
        Me.btnPointsColor = New System.Windows.Forms.Button()
        Me.hsbPointsSize = New System.Windows.Forms.HScrollBar()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cmbPointType = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.btnapplyall = New System.Windows.Forms.Button()
        Me.pnlLine = New System.Windows.Forms.Panel()
        Me.gpbPoints = New System.Windows.Forms.GroupBox()
        Me.btnPointBorder = New System.Windows.Forms.Button()
        Me.btnPointcolor = New System.Windows.Forms.Button()
        Me.hsbPointStyle = New System.Windows.Forms.HScrollBar()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbPointStyle = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkShowPoints = New System.Windows.Forms.CheckBox()
        Me.gpbLines = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.hsbBorderWidth = New System.Windows.Forms.HScrollBar()
        Me.btnBorder = New System.Windows.Forms.Button()
        Me.btnLineFill = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.hsbLineDepth = New System.Windows.Forms.HScrollBar()
        Me.cmbLineStyle = New System.Windows.Forms.ComboBox()
        Me.PnlBar = New System.Windows.Forms.Panel()
        Me.gpbBars = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnBarFill = New System.Windows.Forms.Button()
        Me.hsbDepth = New System.Windows.Forms.HScrollBar()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbBarStyle = New System.Windows.Forms.ComboBox()
        Me.hsbBarWidth = New System.Windows.Forms.HScrollBar()
        Me.btnBarBorder = New System.Windows.Forms.Button()
        Me.tp6 = New System.Windows.Forms.TabPage()
        Me.lstseriesL = New System.Windows.Forms.ListBox()
        Me.gbLabels = New System.Windows.Forms.GroupBox()
        Me.txtlabelNum = New System.Windows.Forms.NumericUpDown()
        Me.cmbLabelDisplay2 = New System.Windows.Forms.ComboBox()
        Me.cmbLabelDisplay = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.chkShowLabel = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbAlignment = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tp4 = New System.Windows.Forms.TabPage()
        Me.gpbLegendLabels = New System.Windows.Forms.GroupBox()
        Me.cmbLegendDisplay2 = New System.Windows.Forms.ComboBox()
        Me.cmbLegendDisplay1 = New System.Windows.Forms.ComboBox()
        Me.chkShowLegend = New System.Windows.Forms.CheckBox()
        Me.gpbLegendLayout = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbRowsCols = New System.Windows.Forms.ComboBox()
        Me.hsbVer = New System.Windows.Forms.HScrollBar()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.hsbTrans = New System.Windows.Forms.HScrollBar()
        Me.hsbHor = New System.Windows.Forms.HScrollBar()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbLegendPlace = New System.Windows.Forms.ComboBox()
        Me.nudRow = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.gpbLegendTitles = New System.Windows.Forms.GroupBox()
        Me.txtFooter = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tp7 = New System.Windows.Forms.TabPage()
        Me.gbyScaleDate = New System.Windows.Forms.GroupBox()
        Me.ckbMonthStep = New System.Windows.Forms.CheckBox()
        Me.txtMonthStep = New System.Windows.Forms.NumericUpDown()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.cmbDateFormat = New System.Windows.Forms.ComboBox()
        Me.lstAxes = New System.Windows.Forms.ListBox()
        Me.gpbYAxis = New System.Windows.Forms.GroupBox()
        Me.chkgridmaj = New System.Windows.Forms.CheckBox()
        Me.hsbtitlepos = New System.Windows.Forms.HScrollBar()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtaxistit = New System.Windows.Forms.TextBox()
        Me.cmbXLabels = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.btnYaxisTitle1 = New System.Windows.Forms.Button()
        Me.btnYAxisText1 = New System.Windows.Forms.Button()
        Me.gpbAxesScaling = New System.Windows.Forms.GroupBox()
        Me.rblab2 = New System.Windows.Forms.RadioButton()
        Me.rblab1 = New System.Windows.Forms.RadioButton()
        Me.txtTickEvery = New System.Windows.Forms.TextBox()
        Me.btnLabelFreq = New System.Windows.Forms.Button()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.commax = New System.Windows.Forms.Button()
        Me.commin = New System.Windows.Forms.Button()
        Me.txtTickCount = New System.Windows.Forms.NumericUpDown()
        Me.btnMax = New System.Windows.Forms.Button()
        Me.btnMin = New System.Windows.Forms.Button()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.ckbMax = New System.Windows.Forms.CheckBox()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.ckbMin = New System.Windows.Forms.CheckBox()
        Me.tp8 = New System.Windows.Forms.TabPage()
        Me.gpbExc = New System.Windows.Forms.GroupBox()
        Me.btnxdel = New System.Windows.Forms.Button()
        Me.btnxadd = New System.Windows.Forms.Button()
        Me.btnxsave = New System.Windows.Forms.Button()
        Me.xgex = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.comabort = New System.Windows.Forms.Button()
        Me.comchart = New System.Windows.Forms.Button()
        Me.gbysource = New System.Windows.Forms.GroupBox()
        Me.btnedsql = New System.Windows.Forms.Button()
        Me.cmbdbs = New System.Windows.Forms.ComboBox()
        Me.txtnumvals = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtdatatime = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtsource = New System.Windows.Forms.TextBox()
        Me.optsource2 = New System.Windows.Forms.RadioButton()
        Me.optsource1 = New System.Windows.Forms.RadioButton()
        Me.gpbData = New System.Windows.Forms.GroupBox()
        Me.btnvalgo = New System.Windows.Forms.Button()
        Me.txtother = New System.Windows.Forms.TextBox()
        Me.rbChartTop = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDataNum = New System.Windows.Forms.TextBox()
        Me.rbChartOnly = New System.Windows.Forms.RadioButton()
        Me.chkother = New System.Windows.Forms.CheckBox()
        Me.rbChartAll = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tp5 = New System.Windows.Forms.TabPage()
        Me.gbyHeader = New System.Windows.Forms.GroupBox()
        Me.chklabauto = New System.Windows.Forms.CheckBox()
        Me.hsborient = New System.Windows.Forms.HScrollBar()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.chkLabelBord = New System.Windows.Forms.CheckBox()
        Me.btmlabelrem = New System.Windows.Forms.Button()
        Me.btnaddF = New System.Windows.Forms.Button()
        Me.btnaddH = New System.Windows.Forms.Button()
        Me.lstlabel = New System.Windows.Forms.ListBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.hsbLabelHpos = New System.Windows.Forms.HScrollBar()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.hsbLabelVpos = New System.Windows.Forms.HScrollBar()
        Me.txtChartLabel = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.btnLbelProp = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cmbLightScheme = New System.Windows.Forms.ComboBox()
        Me.btnwallbord = New System.Windows.Forms.Button()
        Me.chkwallvis = New System.Windows.Forms.CheckBox()
        Me.lstback = New System.Windows.Forms.ListBox()
        Me.comcback = New System.Windows.Forms.Button()
        Me.xct = New Xceed.Chart.ChartToolbarControl()
        Me.xc = New Xceed.Chart.ChartControl()
        Me.lblmsg = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mendbs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mensave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menload = New System.Windows.Forms.ToolStripMenuItem()
        Me.menopenchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.menscript = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveChartAsImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menprint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem()
        Me.menview = New System.Windows.Forms.ToolStripMenuItem()
        Me.menpanel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mendata = New System.Windows.Forms.ToolStripMenuItem()
        Me.menchart = New System.Windows.Forms.ToolStripMenuItem()
        Me.menlocked = New System.Windows.Forms.ToolStripMenuItem()
        Me.menref = New System.Windows.Forms.ToolStripMenuItem()
        Me.menced = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.stat = New System.Windows.Forms.StatusStrip()
        Me.statmsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ts = New System.Windows.Forms.ToolStrip()
        Me.ConTS = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Customize = New System.Windows.Forms.ToolStripMenuItem()
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.sc.Panel1.SuspendLayout()
        Me.sc.Panel2.SuspendLayout()
        Me.sc.SuspendLayout()
        Me.tc.SuspendLayout()
        Me.tp1.SuspendLayout()
        Me.gbyLabel.SuspendLayout()
        Me.gbyData.SuspendLayout()
        Me.tp2.SuspendLayout()
        Me.gpbmult.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tp3.SuspendLayout()
        Me.pnlPie.SuspendLayout()
        Me.gpbPie.SuspendLayout()
        Me.gpbseries.SuspendLayout()
        Me.pnlArea.SuspendLayout()
        Me.gpbArea.SuspendLayout()
        Me.pnlPoint.SuspendLayout()
        Me.gpbPoint.SuspendLayout()
        Me.gpbPointProp.SuspendLayout()
        Me.pnlLine.SuspendLayout()
        Me.gpbPoints.SuspendLayout()
        Me.gpbLines.SuspendLayout()
        Me.PnlBar.SuspendLayout()
        Me.gpbBars.SuspendLayout()
        Me.tp6.SuspendLayout()
        Me.gbLabels.SuspendLayout()
        CType(Me.txtlabelNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp4.SuspendLayout()
        Me.gpbLegendLabels.SuspendLayout()
        Me.gpbLegendLayout.SuspendLayout()
        CType(Me.nudRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpbLegendTitles.SuspendLayout()
        Me.tp7.SuspendLayout()
        Me.gbyScaleDate.SuspendLayout()
        CType(Me.txtMonthStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpbYAxis.SuspendLayout()
        Me.gpbAxesScaling.SuspendLayout()
        CType(Me.txtTickCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp8.SuspendLayout()
        Me.gpbExc.SuspendLayout()
        CType(Me.xgex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbysource.SuspendLayout()
        Me.gpbData.SuspendLayout()
        Me.tp5.SuspendLayout()
        Me.gbyHeader.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.stat.SuspendLayout()
        Me.ConTS.SuspendLayout()
        Me.SuspendLayout()
        '
        'sc
        '
        Me.sc.Location = New System.Drawing.Point(0, 43)
        Me.sc.Name = "sc"
        '
        'sc.Panel1
        '
        Me.sc.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.sc.Panel1.Controls.Add(Me.tc)
        '
        'sc.Panel2
        '
        Me.sc.Panel2.BackColor = System.Drawing.Color.Azure
        Me.sc.Panel2.Controls.Add(Me.xct)
        Me.sc.Panel2.Controls.Add(Me.xc)
        Me.sc.Panel2.Controls.Add(Me.lblmsg)
        Me.sc.Size = New System.Drawing.Size(874, 675)
        Me.sc.SplitterDistance = 301
        Me.sc.TabIndex = 0
        '
        'tc
        '
        Me.tc.Controls.Add(Me.tp1)
        Me.tc.Controls.Add(Me.tp2)
        Me.tc.Controls.Add(Me.tp3)
        Me.tc.Controls.Add(Me.tp6)
        Me.tc.Controls.Add(Me.tp4)
        Me.tc.Controls.Add(Me.tp7)
        Me.tc.Controls.Add(Me.tp8)
        Me.tc.Controls.Add(Me.tp5)
        Me.tc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc.Location = New System.Drawing.Point(0, 0)
        Me.tc.Multiline = True
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(301, 675)
        Me.tc.TabIndex = 9
        '
        'tp1
        '
        Me.tp1.Controls.Add(Me.gbyLabel)
        Me.tp1.Controls.Add(Me.gbyData)
        Me.tp1.Location = New System.Drawing.Point(4, 40)
        Me.tp1.Name = "tp1"
        Me.tp1.Padding = New System.Windows.Forms.Padding(3)
        Me.tp1.Size = New System.Drawing.Size(293, 631)
        Me.tp1.TabIndex = 0
        Me.tp1.Text = "Columns"
        Me.tp1.ToolTipText = "Select the data you are to chart"
        Me.tp1.UseVisualStyleBackColor = True
        '
        'gbyLabel
        '
        Me.gbyLabel.BackColor = System.Drawing.Color.Transparent
        Me.gbyLabel.Controls.Add(Me.chklabelnull)
        Me.gbyLabel.Controls.Add(Me.lstlabels)
        Me.gbyLabel.Controls.Add(Me.Label7)
        Me.gbyLabel.Controls.Add(Me.Label41)
        Me.gbyLabel.Controls.Add(Me.Label32)
        Me.gbyLabel.Controls.Add(Me.chkScaling)
        Me.gbyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbyLabel.Location = New System.Drawing.Point(10, 239)
        Me.gbyLabel.Name = "gbyLabel"
        Me.gbyLabel.Size = New System.Drawing.Size(260, 285)
        Me.gbyLabel.TabIndex = 20
        Me.gbyLabel.TabStop = False
        Me.gbyLabel.Text = "Label Column"
        '
        'chklabelnull
        '
        Me.chklabelnull.AutoSize = True
        Me.chklabelnull.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklabelnull.Location = New System.Drawing.Point(6, 182)
        Me.chklabelnull.Name = "chklabelnull"
        Me.chklabelnull.Size = New System.Drawing.Size(126, 17)
        Me.chklabelnull.TabIndex = 10
        Me.chklabelnull.Text = "Include NULL values"
        Me.chklabelnull.UseVisualStyleBackColor = True
        '
        'lstlabels
        '
        Me.lstlabels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstlabels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstlabels.FormattingEnabled = True
        Me.lstlabels.Location = New System.Drawing.Point(6, 19)
        Me.lstlabels.Name = "lstlabels"
        Me.lstlabels.Size = New System.Drawing.Size(241, 121)
        Me.lstlabels.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(217, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "This column identifies the values in the Chart"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Blue
        Me.Label41.Location = New System.Drawing.Point(3, 266)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(231, 13)
        Me.Label41.TabIndex = 18
        Me.Label41.Text = "Further details can be specified on the Axes tab"
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(3, 225)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(248, 32)
        Me.Label32.TabIndex = 17
        Me.Label32.Text = "Use this when the Label Column is numeric or date. Available for Line, Area and P" & _
            "oint charts."
        '
        'chkScaling
        '
        Me.chkScaling.AutoSize = True
        Me.chkScaling.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkScaling.Location = New System.Drawing.Point(6, 205)
        Me.chkScaling.Name = "chkScaling"
        Me.chkScaling.Size = New System.Drawing.Size(193, 17)
        Me.chkScaling.TabIndex = 16
        Me.chkScaling.Text = "Use this column to Scale the X Axis"
        Me.chkScaling.UseVisualStyleBackColor = True
        '
        'gbyData
        '
        Me.gbyData.BackColor = System.Drawing.Color.Transparent
        Me.gbyData.Controls.Add(Me.lstdata)
        Me.gbyData.Controls.Add(Me.Label6)
        Me.gbyData.Controls.Add(Me.Label34)
        Me.gbyData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbyData.Location = New System.Drawing.Point(10, 17)
        Me.gbyData.Name = "gbyData"
        Me.gbyData.Size = New System.Drawing.Size(260, 205)
        Me.gbyData.TabIndex = 19
        Me.gbyData.TabStop = False
        Me.gbyData.Text = "Data Columns"
        '
        'lstdata
        '
        Me.lstdata.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstdata.CheckOnClick = True
        Me.lstdata.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstdata.FormattingEnabled = True
        Me.lstdata.Location = New System.Drawing.Point(6, 20)
        Me.lstdata.Name = "lstdata"
        Me.lstdata.Size = New System.Drawing.Size(241, 124)
        Me.lstdata.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(245, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "There will one Series in the Chart for each of these"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.Location = New System.Drawing.Point(6, 179)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(237, 13)
        Me.Label34.TabIndex = 15
        Me.Label34.Text = "Further details can be specified on the Series tab"
        '
        'tp2
        '
        Me.tp2.Controls.Add(Me.chkcumm)
        Me.tp2.Controls.Add(Me.gpbmult)
        Me.tp2.Controls.Add(Me.GroupBox2)
        Me.tp2.Controls.Add(Me.lblChartTypeMess)
        Me.tp2.Location = New System.Drawing.Point(4, 40)
        Me.tp2.Name = "tp2"
        Me.tp2.Padding = New System.Windows.Forms.Padding(3)
        Me.tp2.Size = New System.Drawing.Size(293, 631)
        Me.tp2.TabIndex = 1
        Me.tp2.Text = "Chart Type"
        Me.tp2.ToolTipText = "Select the Chart Type"
        Me.tp2.UseVisualStyleBackColor = True
        '
        'chkcumm
        '
        Me.chkcumm.AutoSize = True
        Me.chkcumm.Location = New System.Drawing.Point(10, 488)
        Me.chkcumm.Name = "chkcumm"
        Me.chkcumm.Size = New System.Drawing.Size(120, 17)
        Me.chkcumm.TabIndex = 16
        Me.chkcumm.Text = "Cummulative values"
        Me.chkcumm.UseVisualStyleBackColor = True
        '
        'gpbmult
        '
        Me.gpbmult.Controls.Add(Me.lststacked)
        Me.gpbmult.Location = New System.Drawing.Point(10, 336)
        Me.gpbmult.Name = "gpbmult"
        Me.gpbmult.Size = New System.Drawing.Size(260, 128)
        Me.gpbmult.TabIndex = 15
        Me.gpbmult.TabStop = False
        Me.gpbmult.Text = "How to display multiple Series"
        '
        'lststacked
        '
        Me.lststacked.FormattingEnabled = True
        Me.lststacked.Location = New System.Drawing.Point(6, 19)
        Me.lststacked.Name = "lststacked"
        Me.lststacked.Size = New System.Drawing.Size(239, 95)
        Me.lststacked.TabIndex = 7
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Controls.Add(Me.lstcharttype)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.chk3d)
        Me.GroupBox2.Controls.Add(Me.chkhoriz)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(260, 259)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Chart Type"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.ForeColor = System.Drawing.Color.Blue
        Me.Label50.Location = New System.Drawing.Point(3, 232)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(241, 13)
        Me.Label50.TabIndex = 14
        Me.Label50.Text = "You can specify more properties on the Series tab"
        '
        'lstcharttype
        '
        Me.lstcharttype.FormattingEnabled = True
        Me.lstcharttype.Location = New System.Drawing.Point(6, 19)
        Me.lstcharttype.Name = "lstcharttype"
        Me.lstcharttype.Size = New System.Drawing.Size(239, 121)
        Me.lstcharttype.TabIndex = 5
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(3, 168)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(241, 29)
        Me.Label36.TabIndex = 13
        Me.Label36.Text = "* This requires advanced graphics that may not be available on some PCs"
        '
        'chk3d
        '
        Me.chk3d.AutoSize = True
        Me.chk3d.Location = New System.Drawing.Point(6, 148)
        Me.chk3d.Name = "chk3d"
        Me.chk3d.Size = New System.Drawing.Size(129, 17)
        Me.chk3d.TabIndex = 11
        Me.chk3d.Text = "3-Dimensional chart*?"
        Me.chk3d.UseVisualStyleBackColor = True
        '
        'chkhoriz
        '
        Me.chkhoriz.AutoSize = True
        Me.chkhoriz.Location = New System.Drawing.Point(6, 206)
        Me.chkhoriz.Name = "chkhoriz"
        Me.chkhoriz.Size = New System.Drawing.Size(79, 17)
        Me.chkhoriz.TabIndex = 8
        Me.chkhoriz.Text = "Horizontal?"
        Me.chkhoriz.UseVisualStyleBackColor = True
        '
        'lblChartTypeMess
        '
        Me.lblChartTypeMess.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblChartTypeMess.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChartTypeMess.ForeColor = System.Drawing.Color.Black
        Me.lblChartTypeMess.Location = New System.Drawing.Point(11, 276)
        Me.lblChartTypeMess.Name = "lblChartTypeMess"
        Me.lblChartTypeMess.Size = New System.Drawing.Size(257, 48)
        Me.lblChartTypeMess.TabIndex = 12
        '
        'tp3
        '
        Me.tp3.Controls.Add(Me.pnlPie)
        Me.tp3.Controls.Add(Me.gpbseries)
        Me.tp3.Controls.Add(Me.pnlArea)
        Me.tp3.Controls.Add(Me.pnlPoint)
        Me.tp3.Controls.Add(Me.btnapplyall)
        Me.tp3.Controls.Add(Me.pnlLine)
        Me.tp3.Controls.Add(Me.PnlBar)
        Me.tp3.Location = New System.Drawing.Point(4, 40)
        Me.tp3.Name = "tp3"
        Me.tp3.Padding = New System.Windows.Forms.Padding(3)
        Me.tp3.Size = New System.Drawing.Size(293, 631)
        Me.tp3.TabIndex = 2
        Me.tp3.Text = "Series"
        Me.tp3.ToolTipText = "Select the properties of the Data Series"
        Me.tp3.UseVisualStyleBackColor = True
        '
        'pnlPie
        '
        Me.pnlPie.Controls.Add(Me.gpbPie)
        Me.pnlPie.Location = New System.Drawing.Point(10, 204)
        Me.pnlPie.Name = "pnlPie"
        Me.pnlPie.Size = New System.Drawing.Size(269, 152)
        Me.pnlPie.TabIndex = 3
        Me.pnlPie.Visible = False
        '
        'gpbPie
        '
        Me.gpbPie.Controls.Add(Me.Label52)
        Me.gpbPie.Controls.Add(Me.hsbRotatePie)
        Me.gpbPie.Controls.Add(Me.cmbPieStyle)
        Me.gpbPie.Controls.Add(Me.Label18)
        Me.gpbPie.Location = New System.Drawing.Point(3, 3)
        Me.gpbPie.Name = "gpbPie"
        Me.gpbPie.Size = New System.Drawing.Size(260, 131)
        Me.gpbPie.TabIndex = 3
        Me.gpbPie.TabStop = False
        Me.gpbPie.Text = "Pie Properties"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 66)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(57, 13)
        Me.Label52.TabIndex = 3
        Me.Label52.Text = "Rotate Pie"
        '
        'hsbRotatePie
        '
        Me.hsbRotatePie.Location = New System.Drawing.Point(9, 87)
        Me.hsbRotatePie.Maximum = 370
        Me.hsbRotatePie.Name = "hsbRotatePie"
        Me.hsbRotatePie.Size = New System.Drawing.Size(224, 17)
        Me.hsbRotatePie.TabIndex = 2
        '
        'cmbPieStyle
        '
        Me.cmbPieStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPieStyle.FormattingEnabled = True
        Me.cmbPieStyle.Items.AddRange(New Object() {"Pie", "Toros", "Smooth Edge Pie"})
        Me.cmbPieStyle.Location = New System.Drawing.Point(8, 33)
        Me.cmbPieStyle.Name = "cmbPieStyle"
        Me.cmbPieStyle.Size = New System.Drawing.Size(225, 21)
        Me.cmbPieStyle.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(5, 17)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Pie Style"
        '
        'gpbseries
        '
        Me.gpbseries.Controls.Add(Me.chkdatanull)
        Me.gpbseries.Controls.Add(Me.lstSeries)
        Me.gpbseries.Controls.Add(Me.btnup)
        Me.gpbseries.Controls.Add(Me.btndown)
        Me.gpbseries.Controls.Add(Me.Label8)
        Me.gpbseries.Controls.Add(Me.txtstitle)
        Me.gpbseries.Controls.Add(Me.Label37)
        Me.gpbseries.Controls.Add(Me.cmbseriestype)
        Me.gpbseries.Controls.Add(Me.chkshadow)
        Me.gpbseries.Controls.Add(Me.chkSecondAxis)
        Me.gpbseries.Location = New System.Drawing.Point(10, 9)
        Me.gpbseries.Name = "gpbseries"
        Me.gpbseries.Size = New System.Drawing.Size(260, 212)
        Me.gpbseries.TabIndex = 22
        Me.gpbseries.TabStop = False
        Me.gpbseries.Text = "Series"
        '
        'chkdatanull
        '
        Me.chkdatanull.AutoSize = True
        Me.chkdatanull.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkdatanull.Location = New System.Drawing.Point(11, 184)
        Me.chkdatanull.Name = "chkdatanull"
        Me.chkdatanull.Size = New System.Drawing.Size(234, 17)
        Me.chkdatanull.TabIndex = 12
        Me.chkdatanull.Text = "Include NULL values (will be displayed as 0)"
        Me.chkdatanull.UseVisualStyleBackColor = True
        '
        'lstSeries
        '
        Me.lstSeries.FormattingEnabled = True
        Me.lstSeries.Location = New System.Drawing.Point(11, 23)
        Me.lstSeries.Name = "lstSeries"
        Me.lstSeries.Size = New System.Drawing.Size(192, 56)
        Me.lstSeries.TabIndex = 0
        '
        'btnup
        '
        Me.btnup.Enabled = False
        Me.btnup.Location = New System.Drawing.Point(208, 23)
        Me.btnup.Name = "btnup"
        Me.btnup.Size = New System.Drawing.Size(47, 22)
        Me.btnup.TabIndex = 14
        Me.btnup.Text = "Up"
        Me.btnup.UseVisualStyleBackColor = True
        '
        'btndown
        '
        Me.btndown.Enabled = False
        Me.btndown.Location = New System.Drawing.Point(209, 54)
        Me.btndown.Name = "btndown"
        Me.btndown.Size = New System.Drawing.Size(47, 22)
        Me.btndown.TabIndex = 15
        Me.btndown.Text = "Down"
        Me.btndown.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 92)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Title"
        '
        'txtstitle
        '
        Me.txtstitle.Location = New System.Drawing.Point(41, 89)
        Me.txtstitle.Name = "txtstitle"
        Me.txtstitle.Size = New System.Drawing.Size(162, 20)
        Me.txtstitle.TabIndex = 2
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(8, 117)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(31, 13)
        Me.Label37.TabIndex = 16
        Me.Label37.Text = "Type"
        '
        'cmbseriestype
        '
        Me.cmbseriestype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbseriestype.FormattingEnabled = True
        Me.cmbseriestype.Location = New System.Drawing.Point(41, 114)
        Me.cmbseriestype.Name = "cmbseriestype"
        Me.cmbseriestype.Size = New System.Drawing.Size(162, 21)
        Me.cmbseriestype.TabIndex = 17
        '
        'chkshadow
        '
        Me.chkshadow.AutoSize = True
        Me.chkshadow.Location = New System.Drawing.Point(11, 164)
        Me.chkshadow.Name = "chkshadow"
        Me.chkshadow.Size = New System.Drawing.Size(167, 17)
        Me.chkshadow.TabIndex = 19
        Me.chkshadow.Text = "Show Shadow (2D chart only)"
        Me.chkshadow.UseVisualStyleBackColor = True
        '
        'chkSecondAxis
        '
        Me.chkSecondAxis.AutoSize = True
        Me.chkSecondAxis.Location = New System.Drawing.Point(11, 141)
        Me.chkSecondAxis.Name = "chkSecondAxis"
        Me.chkSecondAxis.Size = New System.Drawing.Size(95, 17)
        Me.chkSecondAxis.TabIndex = 18
        Me.chkSecondAxis.Text = "Use Right Axis"
        Me.chkSecondAxis.UseVisualStyleBackColor = True
        '
        'pnlArea
        '
        Me.pnlArea.Controls.Add(Me.gpbArea)
        Me.pnlArea.Location = New System.Drawing.Point(16, 273)
        Me.pnlArea.Name = "pnlArea"
        Me.pnlArea.Size = New System.Drawing.Size(279, 196)
        Me.pnlArea.TabIndex = 20
        Me.pnlArea.Visible = False
        '
        'gpbArea
        '
        Me.gpbArea.Controls.Add(Me.chkAreaDropLines)
        Me.gpbArea.Controls.Add(Me.btnAreaBorder)
        Me.gpbArea.Controls.Add(Me.btnAreaColor)
        Me.gpbArea.Controls.Add(Me.Label39)
        Me.gpbArea.Controls.Add(Me.hsbAreaDepth)
        Me.gpbArea.Location = New System.Drawing.Point(0, 0)
        Me.gpbArea.Name = "gpbArea"
        Me.gpbArea.Size = New System.Drawing.Size(260, 187)
        Me.gpbArea.TabIndex = 0
        Me.gpbArea.TabStop = False
        Me.gpbArea.Text = "Area Properties"
        '
        'chkAreaDropLines
        '
        Me.chkAreaDropLines.AutoSize = True
        Me.chkAreaDropLines.Location = New System.Drawing.Point(13, 138)
        Me.chkAreaDropLines.Name = "chkAreaDropLines"
        Me.chkAreaDropLines.Size = New System.Drawing.Size(77, 17)
        Me.chkAreaDropLines.TabIndex = 4
        Me.chkAreaDropLines.Text = "Drop Lines"
        Me.chkAreaDropLines.UseVisualStyleBackColor = True
        '
        'btnAreaBorder
        '
        Me.btnAreaBorder.Location = New System.Drawing.Point(13, 104)
        Me.btnAreaBorder.Name = "btnAreaBorder"
        Me.btnAreaBorder.Size = New System.Drawing.Size(113, 23)
        Me.btnAreaBorder.TabIndex = 3
        Me.btnAreaBorder.Text = "Area Border"
        Me.btnAreaBorder.UseVisualStyleBackColor = True
        '
        'btnAreaColor
        '
        Me.btnAreaColor.Location = New System.Drawing.Point(12, 75)
        Me.btnAreaColor.Name = "btnAreaColor"
        Me.btnAreaColor.Size = New System.Drawing.Size(112, 23)
        Me.btnAreaColor.TabIndex = 2
        Me.btnAreaColor.Text = "Area Color"
        Me.btnAreaColor.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(11, 19)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(133, 13)
        Me.Label39.TabIndex = 1
        Me.Label39.Text = "Area Depth (3D chart only)"
        '
        'hsbAreaDepth
        '
        Me.hsbAreaDepth.Location = New System.Drawing.Point(12, 39)
        Me.hsbAreaDepth.Name = "hsbAreaDepth"
        Me.hsbAreaDepth.Size = New System.Drawing.Size(222, 17)
        Me.hsbAreaDepth.TabIndex = 0
        '
        'pnlPoint
        '
        Me.pnlPoint.Controls.Add(Me.gpbPoint)
        Me.pnlPoint.Controls.Add(Me.gpbPointProp)
        Me.pnlPoint.Location = New System.Drawing.Point(57, 216)
        Me.pnlPoint.Name = "pnlPoint"
        Me.pnlPoint.Size = New System.Drawing.Size(273, 300)
        Me.pnlPoint.TabIndex = 18
        Me.pnlPoint.Visible = False
        '
        'gpbPoint
        '
        Me.gpbPoint.Controls.Add(Me.cmbzaxis)
        Me.gpbPoint.Controls.Add(Me.Label42)
        Me.gpbPoint.Controls.Add(Me.ckbPoint)
        Me.gpbPoint.Location = New System.Drawing.Point(0, 190)
        Me.gpbPoint.Name = "gpbPoint"
        Me.gpbPoint.Size = New System.Drawing.Size(260, 100)
        Me.gpbPoint.TabIndex = 0
        Me.gpbPoint.TabStop = False
        Me.gpbPoint.Text = "Z Axis"
        '
        'cmbzaxis
        '
        Me.cmbzaxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbzaxis.FormattingEnabled = True
        Me.cmbzaxis.Location = New System.Drawing.Point(9, 61)
        Me.cmbzaxis.Name = "cmbzaxis"
        Me.cmbzaxis.Size = New System.Drawing.Size(217, 21)
        Me.cmbzaxis.TabIndex = 4
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(5, 44)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(101, 13)
        Me.Label42.TabIndex = 3
        Me.Label42.Text = "ZAxis Scale Column"
        '
        'ckbPoint
        '
        Me.ckbPoint.AutoSize = True
        Me.ckbPoint.Location = New System.Drawing.Point(8, 19)
        Me.ckbPoint.Name = "ckbPoint"
        Me.ckbPoint.Size = New System.Drawing.Size(156, 17)
        Me.ckbPoint.TabIndex = 0
        Me.ckbPoint.Text = "Scale Z axis (3D chart only)"
        Me.ckbPoint.UseVisualStyleBackColor = True
        '
        'gpbPointProp
        '
        Me.gpbPointProp.Controls.Add(Me.btnPointsBorder)
        Me.gpbPointProp.Controls.Add(Me.btnPointsColor)
        Me.gpbPointProp.Controls.Add(Me.hsbPointsSize)
        Me.gpbPointProp.Controls.Add(Me.Label43)
        Me.gpbPointProp.Controls.Add(Me.cmbPointType)
        Me.gpbPointProp.Controls.Add(Me.Label44)
        Me.gpbPointProp.Location = New System.Drawing.Point(0, 0)
        Me.gpbPointProp.Name = "gpbPointProp"
        Me.gpbPointProp.Size = New System.Drawing.Size(260, 183)
        Me.gpbPointProp.TabIndex = 5
        Me.gpbPointProp.TabStop = False
        Me.gpbPointProp.Text = "Point Properties"
        '
        'btnPointsBorder
        '
        Me.btnPointsBorder.Location = New System.Drawing.Point(8, 146)
        Me.btnPointsBorder.Name = "btnPointsBorder"
        Me.btnPointsBorder.Size = New System.Drawing.Size(114, 23)
        Me.btnPointsBorder.TabIndex = 6
        Me.btnPointsBorder.Text = "Point Border"
        Me.btnPointsBorder.UseVisualStyleBackColor = True
        '
        'btnPointsColor
        '
        Me.btnPointsColor.Location = New System.Drawing.Point(8, 117)
        Me.btnPointsColor.Name = "btnPointsColor"
        Me.btnPointsColor.Size = New System.Drawing.Size(114, 23)
        Me.btnPointsColor.TabIndex = 5
        Me.btnPointsColor.Text = "Point Color"
        Me.btnPointsColor.UseVisualStyleBackColor = True
        '
        'hsbPointsSize
        '
        Me.hsbPointsSize.Location = New System.Drawing.Point(8, 88)
        Me.hsbPointsSize.Name = "hsbPointsSize"
        Me.hsbPointsSize.Size = New System.Drawing.Size(222, 17)
        Me.hsbPointsSize.TabIndex = 4
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 69)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(54, 13)
        Me.Label43.TabIndex = 3
        Me.Label43.Text = "Point Size"
        '
        'cmbPointType
        '
        Me.cmbPointType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPointType.FormattingEnabled = True
        Me.cmbPointType.Items.AddRange(New Object() {"Bar", "Cylinder", "Cone", "Inverted Cone", "Pyramid", "Inverted Pyramid", "Sphere", "Ellipse", "Cross", "Diagonal Cross", "Star"})
        Me.cmbPointType.Location = New System.Drawing.Point(9, 40)
        Me.cmbPointType.Name = "cmbPointType"
        Me.cmbPointType.Size = New System.Drawing.Size(221, 21)
        Me.cmbPointType.TabIndex = 2
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(4, 22)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(57, 13)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "Point Style"
        '
        'btnapplyall
        '
        Me.btnapplyall.Location = New System.Drawing.Point(14, 554)
        Me.btnapplyall.Name = "btnapplyall"
        Me.btnapplyall.Size = New System.Drawing.Size(203, 27)
        Me.btnapplyall.TabIndex = 21
        Me.btnapplyall.Text = "Apply these properties to all series"
        Me.btnapplyall.UseVisualStyleBackColor = True
        '
        'pnlLine
        '
        Me.pnlLine.Controls.Add(Me.gpbPoints)
        Me.pnlLine.Controls.Add(Me.gpbLines)
        Me.pnlLine.Location = New System.Drawing.Point(106, 230)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(273, 318)
        Me.pnlLine.TabIndex = 6
        Me.pnlLine.Visible = False
        '
        'gpbPoints
        '
        Me.gpbPoints.Controls.Add(Me.btnPointBorder)
        Me.gpbPoints.Controls.Add(Me.btnPointcolor)
        Me.gpbPoints.Controls.Add(Me.hsbPointStyle)
        Me.gpbPoints.Controls.Add(Me.Label16)
        Me.gpbPoints.Controls.Add(Me.cmbPointStyle)
        Me.gpbPoints.Controls.Add(Me.Label15)
        Me.gpbPoints.Controls.Add(Me.chkShowPoints)
        Me.gpbPoints.Location = New System.Drawing.Point(0, 176)
        Me.gpbPoints.Name = "gpbPoints"
        Me.gpbPoints.Size = New System.Drawing.Size(260, 133)
        Me.gpbPoints.TabIndex = 4
        Me.gpbPoints.TabStop = False
        Me.gpbPoints.Text = "Point Properties"
        '
        'btnPointBorder
        '
        Me.btnPointBorder.Location = New System.Drawing.Point(165, 100)
        Me.btnPointBorder.Name = "btnPointBorder"
        Me.btnPointBorder.Size = New System.Drawing.Size(74, 23)
        Me.btnPointBorder.TabIndex = 6
        Me.btnPointBorder.Text = "Point Border"
        Me.btnPointBorder.UseVisualStyleBackColor = True
        '
        'btnPointcolor
        '
        Me.btnPointcolor.Location = New System.Drawing.Point(8, 98)
        Me.btnPointcolor.Name = "btnPointcolor"
        Me.btnPointcolor.Size = New System.Drawing.Size(74, 23)
        Me.btnPointcolor.TabIndex = 5
        Me.btnPointcolor.Text = "Point Color"
        Me.btnPointcolor.UseVisualStyleBackColor = True
        '
        'hsbPointStyle
        '
        Me.hsbPointStyle.Location = New System.Drawing.Point(69, 69)
        Me.hsbPointStyle.Name = "hsbPointStyle"
        Me.hsbPointStyle.Size = New System.Drawing.Size(170, 19)
        Me.hsbPointStyle.TabIndex = 4
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 66)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Point Size"
        '
        'cmbPointStyle
        '
        Me.cmbPointStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPointStyle.FormattingEnabled = True
        Me.cmbPointStyle.Items.AddRange(New Object() {"Bar", "Cylinder", "Cone", "Inverted Cone", "Pyramid", "Inverted Pyramid", "Sphere", "Ellipse", "Cross", "Diagonal Cross", "Star"})
        Me.cmbPointStyle.Location = New System.Drawing.Point(73, 37)
        Me.cmbPointStyle.Name = "cmbPointStyle"
        Me.cmbPointStyle.Size = New System.Drawing.Size(166, 21)
        Me.cmbPointStyle.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(4, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Point Style"
        '
        'chkShowPoints
        '
        Me.chkShowPoints.AutoSize = True
        Me.chkShowPoints.Location = New System.Drawing.Point(10, 16)
        Me.chkShowPoints.Name = "chkShowPoints"
        Me.chkShowPoints.Size = New System.Drawing.Size(85, 17)
        Me.chkShowPoints.TabIndex = 0
        Me.chkShowPoints.Text = "Show Points"
        Me.chkShowPoints.UseVisualStyleBackColor = True
        '
        'gpbLines
        '
        Me.gpbLines.Controls.Add(Me.Label47)
        Me.gpbLines.Controls.Add(Me.Label38)
        Me.gpbLines.Controls.Add(Me.hsbBorderWidth)
        Me.gpbLines.Controls.Add(Me.btnBorder)
        Me.gpbLines.Controls.Add(Me.btnLineFill)
        Me.gpbLines.Controls.Add(Me.Label14)
        Me.gpbLines.Controls.Add(Me.Label13)
        Me.gpbLines.Controls.Add(Me.hsbLineDepth)
        Me.gpbLines.Controls.Add(Me.cmbLineStyle)
        Me.gpbLines.Location = New System.Drawing.Point(0, 0)
        Me.gpbLines.Name = "gpbLines"
        Me.gpbLines.Size = New System.Drawing.Size(260, 167)
        Me.gpbLines.TabIndex = 3
        Me.gpbLines.TabStop = False
        Me.gpbLines.Text = "Line Properties"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(7, 146)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(77, 13)
        Me.Label47.TabIndex = 11
        Me.Label47.Text = "* 3D chart only"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(4, 46)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(58, 13)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = "Line Width"
        '
        'hsbBorderWidth
        '
        Me.hsbBorderWidth.Location = New System.Drawing.Point(75, 46)
        Me.hsbBorderWidth.Minimum = 1
        Me.hsbBorderWidth.Name = "hsbBorderWidth"
        Me.hsbBorderWidth.Size = New System.Drawing.Size(155, 18)
        Me.hsbBorderWidth.TabIndex = 9
        Me.hsbBorderWidth.Value = 1
        '
        'btnBorder
        '
        Me.btnBorder.Location = New System.Drawing.Point(7, 117)
        Me.btnBorder.Name = "btnBorder"
        Me.btnBorder.Size = New System.Drawing.Size(88, 23)
        Me.btnBorder.TabIndex = 7
        Me.btnBorder.Text = "Line Color"
        Me.btnBorder.UseVisualStyleBackColor = True
        '
        'btnLineFill
        '
        Me.btnLineFill.Location = New System.Drawing.Point(143, 117)
        Me.btnLineFill.Name = "btnLineFill"
        Me.btnLineFill.Size = New System.Drawing.Size(87, 23)
        Me.btnLineFill.TabIndex = 3
        Me.btnLineFill.Text = "Line Fill Color*"
        Me.btnLineFill.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Line Depth*"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Line Style"
        '
        'hsbLineDepth
        '
        Me.hsbLineDepth.Location = New System.Drawing.Point(75, 82)
        Me.hsbLineDepth.Name = "hsbLineDepth"
        Me.hsbLineDepth.Size = New System.Drawing.Size(155, 17)
        Me.hsbLineDepth.TabIndex = 5
        '
        'cmbLineStyle
        '
        Me.cmbLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLineStyle.FormattingEnabled = True
        Me.cmbLineStyle.Items.AddRange(New Object() {"Line", "Tape", "Tube", "Ellipsoid"})
        Me.cmbLineStyle.Location = New System.Drawing.Point(75, 16)
        Me.cmbLineStyle.Name = "cmbLineStyle"
        Me.cmbLineStyle.Size = New System.Drawing.Size(155, 21)
        Me.cmbLineStyle.TabIndex = 1
        '
        'PnlBar
        '
        Me.PnlBar.Controls.Add(Me.gpbBars)
        Me.PnlBar.Location = New System.Drawing.Point(13, 212)
        Me.PnlBar.Name = "PnlBar"
        Me.PnlBar.Size = New System.Drawing.Size(272, 204)
        Me.PnlBar.TabIndex = 5
        Me.PnlBar.Visible = False
        '
        'gpbBars
        '
        Me.gpbBars.Controls.Add(Me.Label17)
        Me.gpbBars.Controls.Add(Me.btnBarFill)
        Me.gpbBars.Controls.Add(Me.hsbDepth)
        Me.gpbBars.Controls.Add(Me.Label11)
        Me.gpbBars.Controls.Add(Me.Label12)
        Me.gpbBars.Controls.Add(Me.cmbBarStyle)
        Me.gpbBars.Controls.Add(Me.hsbBarWidth)
        Me.gpbBars.Controls.Add(Me.btnBarBorder)
        Me.gpbBars.Location = New System.Drawing.Point(0, 0)
        Me.gpbBars.Name = "gpbBars"
        Me.gpbBars.Size = New System.Drawing.Size(260, 187)
        Me.gpbBars.TabIndex = 3
        Me.gpbBars.TabStop = False
        Me.gpbBars.Text = "Bar Properties"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 113)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(127, 13)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Bar Depth (3D chart only)"
        '
        'btnBarFill
        '
        Me.btnBarFill.Location = New System.Drawing.Point(8, 161)
        Me.btnBarFill.Name = "btnBarFill"
        Me.btnBarFill.Size = New System.Drawing.Size(113, 23)
        Me.btnBarFill.TabIndex = 2
        Me.btnBarFill.Text = "Bar Fill Colour"
        Me.btnBarFill.UseVisualStyleBackColor = True
        '
        'hsbDepth
        '
        Me.hsbDepth.Location = New System.Drawing.Point(9, 130)
        Me.hsbDepth.Name = "hsbDepth"
        Me.hsbDepth.Size = New System.Drawing.Size(161, 17)
        Me.hsbDepth.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Bar Style"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Bar Width"
        '
        'cmbBarStyle
        '
        Me.cmbBarStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBarStyle.FormattingEnabled = True
        Me.cmbBarStyle.Items.AddRange(New Object() {"Bar", "Cylinder", "Cone", "Inverted Cone", "Pyramid", "Inverted Pyramid", "Ellipsoid", "Smooth Edge Bar", "Cut Edge Bar"})
        Me.cmbBarStyle.Location = New System.Drawing.Point(9, 36)
        Me.cmbBarStyle.Name = "cmbBarStyle"
        Me.cmbBarStyle.Size = New System.Drawing.Size(158, 21)
        Me.cmbBarStyle.TabIndex = 1
        '
        'hsbBarWidth
        '
        Me.hsbBarWidth.Location = New System.Drawing.Point(9, 84)
        Me.hsbBarWidth.Minimum = 1
        Me.hsbBarWidth.Name = "hsbBarWidth"
        Me.hsbBarWidth.Size = New System.Drawing.Size(158, 17)
        Me.hsbBarWidth.TabIndex = 4
        Me.hsbBarWidth.Value = 1
        '
        'btnBarBorder
        '
        Me.btnBarBorder.Location = New System.Drawing.Point(7, 190)
        Me.btnBarBorder.Name = "btnBarBorder"
        Me.btnBarBorder.Size = New System.Drawing.Size(113, 23)
        Me.btnBarBorder.TabIndex = 3
        Me.btnBarBorder.Text = "Bar Border"
        Me.btnBarBorder.UseVisualStyleBackColor = True
        '
        'tp6
        '
        Me.tp6.Controls.Add(Me.lstseriesL)
        Me.tp6.Controls.Add(Me.gbLabels)
        Me.tp6.Location = New System.Drawing.Point(4, 40)
        Me.tp6.Name = "tp6"
        Me.tp6.Padding = New System.Windows.Forms.Padding(3)
        Me.tp6.Size = New System.Drawing.Size(293, 631)
        Me.tp6.TabIndex = 5
        Me.tp6.Text = "Labels"
        Me.tp6.ToolTipText = "Set the properties of the Data Labels"
        Me.tp6.UseVisualStyleBackColor = True
        '
        'lstseriesL
        '
        Me.lstseriesL.FormattingEnabled = True
        Me.lstseriesL.Location = New System.Drawing.Point(10, 15)
        Me.lstseriesL.Name = "lstseriesL"
        Me.lstseriesL.Size = New System.Drawing.Size(260, 108)
        Me.lstseriesL.TabIndex = 6
        '
        'gbLabels
        '
        Me.gbLabels.Controls.Add(Me.txtlabelNum)
        Me.gbLabels.Controls.Add(Me.cmbLabelDisplay2)
        Me.gbLabels.Controls.Add(Me.cmbLabelDisplay)
        Me.gbLabels.Controls.Add(Me.Label19)
        Me.gbLabels.Controls.Add(Me.chkShowLabel)
        Me.gbLabels.Controls.Add(Me.Label10)
        Me.gbLabels.Controls.Add(Me.cmbAlignment)
        Me.gbLabels.Controls.Add(Me.Label9)
        Me.gbLabels.Location = New System.Drawing.Point(10, 140)
        Me.gbLabels.Name = "gbLabels"
        Me.gbLabels.Size = New System.Drawing.Size(260, 197)
        Me.gbLabels.TabIndex = 5
        Me.gbLabels.TabStop = False
        Me.gbLabels.Text = "Labels"
        '
        'txtlabelNum
        '
        Me.txtlabelNum.Location = New System.Drawing.Point(10, 164)
        Me.txtlabelNum.Name = "txtlabelNum"
        Me.txtlabelNum.Size = New System.Drawing.Size(120, 20)
        Me.txtlabelNum.TabIndex = 15
        '
        'cmbLabelDisplay2
        '
        Me.cmbLabelDisplay2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLabelDisplay2.FormattingEnabled = True
        Me.cmbLabelDisplay2.Items.AddRange(New Object() {"", "Label", "Value", "Percent"})
        Me.cmbLabelDisplay2.Location = New System.Drawing.Point(127, 113)
        Me.cmbLabelDisplay2.Name = "cmbLabelDisplay2"
        Me.cmbLabelDisplay2.Size = New System.Drawing.Size(110, 21)
        Me.cmbLabelDisplay2.TabIndex = 8
        '
        'cmbLabelDisplay
        '
        Me.cmbLabelDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLabelDisplay.FormattingEnabled = True
        Me.cmbLabelDisplay.Items.AddRange(New Object() {"Label", "Value", "Percent"})
        Me.cmbLabelDisplay.Location = New System.Drawing.Point(8, 113)
        Me.cmbLabelDisplay.Name = "cmbLabelDisplay"
        Me.cmbLabelDisplay.Size = New System.Drawing.Size(113, 21)
        Me.cmbLabelDisplay.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 97)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 13)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Display"
        '
        'chkShowLabel
        '
        Me.chkShowLabel.AutoSize = True
        Me.chkShowLabel.Location = New System.Drawing.Point(9, 23)
        Me.chkShowLabel.Name = "chkShowLabel"
        Me.chkShowLabel.Size = New System.Drawing.Size(87, 17)
        Me.chkShowLabel.TabIndex = 5
        Me.chkShowLabel.Text = "Show Labels"
        Me.chkShowLabel.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Draw Every"
        '
        'cmbAlignment
        '
        Me.cmbAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlignment.FormattingEnabled = True
        Me.cmbAlignment.Items.AddRange(New Object() {"Top", "Center", "Bottom"})
        Me.cmbAlignment.Location = New System.Drawing.Point(9, 63)
        Me.cmbAlignment.Name = "cmbAlignment"
        Me.cmbAlignment.Size = New System.Drawing.Size(225, 21)
        Me.cmbAlignment.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Vertical Alignment"
        '
        'tp4
        '
        Me.tp4.Controls.Add(Me.gpbLegendLabels)
        Me.tp4.Controls.Add(Me.chkShowLegend)
        Me.tp4.Controls.Add(Me.gpbLegendLayout)
        Me.tp4.Controls.Add(Me.gpbLegendTitles)
        Me.tp4.Location = New System.Drawing.Point(4, 40)
        Me.tp4.Name = "tp4"
        Me.tp4.Padding = New System.Windows.Forms.Padding(3)
        Me.tp4.Size = New System.Drawing.Size(293, 631)
        Me.tp4.TabIndex = 3
        Me.tp4.Text = "Legend"
        Me.tp4.ToolTipText = "Set the properties of the Legend"
        Me.tp4.UseVisualStyleBackColor = True
        '
        'gpbLegendLabels
        '
        Me.gpbLegendLabels.Controls.Add(Me.cmbLegendDisplay2)
        Me.gpbLegendLabels.Controls.Add(Me.cmbLegendDisplay1)
        Me.gpbLegendLabels.Location = New System.Drawing.Point(10, 40)
        Me.gpbLegendLabels.Name = "gpbLegendLabels"
        Me.gpbLegendLabels.Size = New System.Drawing.Size(260, 58)
        Me.gpbLegendLabels.TabIndex = 13
        Me.gpbLegendLabels.TabStop = False
        Me.gpbLegendLabels.Text = "Display (for pie graph only)"
        '
        'cmbLegendDisplay2
        '
        Me.cmbLegendDisplay2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLegendDisplay2.FormattingEnabled = True
        Me.cmbLegendDisplay2.Items.AddRange(New Object() {"", "Label", "Value", "Percent"})
        Me.cmbLegendDisplay2.Location = New System.Drawing.Point(138, 22)
        Me.cmbLegendDisplay2.Name = "cmbLegendDisplay2"
        Me.cmbLegendDisplay2.Size = New System.Drawing.Size(110, 21)
        Me.cmbLegendDisplay2.TabIndex = 11
        '
        'cmbLegendDisplay1
        '
        Me.cmbLegendDisplay1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLegendDisplay1.FormattingEnabled = True
        Me.cmbLegendDisplay1.Items.AddRange(New Object() {"Label", "Value", "Percent"})
        Me.cmbLegendDisplay1.Location = New System.Drawing.Point(8, 22)
        Me.cmbLegendDisplay1.Name = "cmbLegendDisplay1"
        Me.cmbLegendDisplay1.Size = New System.Drawing.Size(113, 21)
        Me.cmbLegendDisplay1.TabIndex = 10
        '
        'chkShowLegend
        '
        Me.chkShowLegend.AutoSize = True
        Me.chkShowLegend.Location = New System.Drawing.Point(11, 17)
        Me.chkShowLegend.Name = "chkShowLegend"
        Me.chkShowLegend.Size = New System.Drawing.Size(92, 17)
        Me.chkShowLegend.TabIndex = 12
        Me.chkShowLegend.Text = "Show Legend"
        Me.chkShowLegend.UseVisualStyleBackColor = True
        '
        'gpbLegendLayout
        '
        Me.gpbLegendLayout.Controls.Add(Me.Label23)
        Me.gpbLegendLayout.Controls.Add(Me.cmbRowsCols)
        Me.gpbLegendLayout.Controls.Add(Me.hsbVer)
        Me.gpbLegendLayout.Controls.Add(Me.Label26)
        Me.gpbLegendLayout.Controls.Add(Me.Label28)
        Me.gpbLegendLayout.Controls.Add(Me.hsbTrans)
        Me.gpbLegendLayout.Controls.Add(Me.hsbHor)
        Me.gpbLegendLayout.Controls.Add(Me.Label27)
        Me.gpbLegendLayout.Controls.Add(Me.Label21)
        Me.gpbLegendLayout.Controls.Add(Me.cmbLegendPlace)
        Me.gpbLegendLayout.Controls.Add(Me.nudRow)
        Me.gpbLegendLayout.Controls.Add(Me.Label22)
        Me.gpbLegendLayout.Location = New System.Drawing.Point(10, 115)
        Me.gpbLegendLayout.Name = "gpbLegendLayout"
        Me.gpbLegendLayout.Size = New System.Drawing.Size(263, 227)
        Me.gpbLegendLayout.TabIndex = 11
        Me.gpbLegendLayout.TabStop = False
        Me.gpbLegendLayout.Text = "Layout"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(7, 123)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(59, 13)
        Me.Label23.TabIndex = 13
        Me.Label23.Text = "Rows/Cols"
        '
        'cmbRowsCols
        '
        Me.cmbRowsCols.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRowsCols.FormattingEnabled = True
        Me.cmbRowsCols.Items.AddRange(New Object() {"Rows only", "Cols only", "Rows fixed"})
        Me.cmbRowsCols.Location = New System.Drawing.Point(128, 115)
        Me.cmbRowsCols.Name = "cmbRowsCols"
        Me.cmbRowsCols.Size = New System.Drawing.Size(121, 21)
        Me.cmbRowsCols.TabIndex = 12
        '
        'hsbVer
        '
        Me.hsbVer.Location = New System.Drawing.Point(92, 58)
        Me.hsbVer.Name = "hsbVer"
        Me.hsbVer.Size = New System.Drawing.Size(157, 18)
        Me.hsbVer.TabIndex = 11
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(7, 195)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 13)
        Me.Label26.TabIndex = 10
        Me.Label26.Text = "Transparency"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(7, 58)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(82, 13)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "Vertical Position"
        '
        'hsbTrans
        '
        Me.hsbTrans.Location = New System.Drawing.Point(96, 195)
        Me.hsbTrans.Name = "hsbTrans"
        Me.hsbTrans.Size = New System.Drawing.Size(153, 18)
        Me.hsbTrans.TabIndex = 9
        '
        'hsbHor
        '
        Me.hsbHor.Location = New System.Drawing.Point(92, 88)
        Me.hsbHor.Name = "hsbHor"
        Me.hsbHor.Size = New System.Drawing.Size(157, 18)
        Me.hsbHor.TabIndex = 9
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 88)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 13)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "Horiz Position"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(57, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Placement"
        '
        'cmbLegendPlace
        '
        Me.cmbLegendPlace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLegendPlace.FormattingEnabled = True
        Me.cmbLegendPlace.Items.AddRange(New Object() {"Top", "Bottom", "Left", "Right", "Top right", "Top left"})
        Me.cmbLegendPlace.Location = New System.Drawing.Point(92, 20)
        Me.cmbLegendPlace.Name = "cmbLegendPlace"
        Me.cmbLegendPlace.Size = New System.Drawing.Size(157, 21)
        Me.cmbLegendPlace.TabIndex = 3
        '
        'nudRow
        '
        Me.nudRow.Enabled = False
        Me.nudRow.Location = New System.Drawing.Point(173, 152)
        Me.nudRow.Name = "nudRow"
        Me.nudRow.Size = New System.Drawing.Size(76, 20)
        Me.nudRow.TabIndex = 4
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 154)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(139, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Row Count (for Rows Fixed)"
        '
        'gpbLegendTitles
        '
        Me.gpbLegendTitles.Controls.Add(Me.txtFooter)
        Me.gpbLegendTitles.Controls.Add(Me.Label25)
        Me.gpbLegendTitles.Controls.Add(Me.txtHeader)
        Me.gpbLegendTitles.Controls.Add(Me.Label24)
        Me.gpbLegendTitles.Location = New System.Drawing.Point(10, 358)
        Me.gpbLegendTitles.Name = "gpbLegendTitles"
        Me.gpbLegendTitles.Size = New System.Drawing.Size(263, 85)
        Me.gpbLegendTitles.TabIndex = 8
        Me.gpbLegendTitles.TabStop = False
        Me.gpbLegendTitles.Text = "Titles"
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(92, 49)
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(160, 20)
        Me.txtFooter.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(3, 49)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(76, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Legend Footer"
        '
        'txtHeader
        '
        Me.txtHeader.Location = New System.Drawing.Point(92, 22)
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(160, 20)
        Me.txtHeader.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(81, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Legend Header"
        '
        'tp7
        '
        Me.tp7.Controls.Add(Me.gbyScaleDate)
        Me.tp7.Controls.Add(Me.lstAxes)
        Me.tp7.Controls.Add(Me.gpbYAxis)
        Me.tp7.Controls.Add(Me.gpbAxesScaling)
        Me.tp7.Location = New System.Drawing.Point(4, 40)
        Me.tp7.Name = "tp7"
        Me.tp7.Size = New System.Drawing.Size(293, 631)
        Me.tp7.TabIndex = 6
        Me.tp7.Text = "Axes"
        Me.tp7.ToolTipText = "Set the properties of the Axes"
        Me.tp7.UseVisualStyleBackColor = True
        '
        'gbyScaleDate
        '
        Me.gbyScaleDate.Controls.Add(Me.ckbMonthStep)
        Me.gbyScaleDate.Controls.Add(Me.txtMonthStep)
        Me.gbyScaleDate.Controls.Add(Me.Label35)
        Me.gbyScaleDate.Controls.Add(Me.cmbDateFormat)
        Me.gbyScaleDate.Location = New System.Drawing.Point(10, 485)
        Me.gbyScaleDate.Name = "gbyScaleDate"
        Me.gbyScaleDate.Size = New System.Drawing.Size(260, 87)
        Me.gbyScaleDate.TabIndex = 4
        Me.gbyScaleDate.TabStop = False
        Me.gbyScaleDate.Text = "Scaling Options for a Date column"
        '
        'ckbMonthStep
        '
        Me.ckbMonthStep.AutoSize = True
        Me.ckbMonthStep.Location = New System.Drawing.Point(12, 19)
        Me.ckbMonthStep.Name = "ckbMonthStep"
        Me.ckbMonthStep.Size = New System.Drawing.Size(120, 17)
        Me.ckbMonthStep.TabIndex = 10
        Me.ckbMonthStep.Text = "Use Month intervals"
        Me.ckbMonthStep.UseVisualStyleBackColor = True
        '
        'txtMonthStep
        '
        Me.txtMonthStep.Location = New System.Drawing.Point(168, 23)
        Me.txtMonthStep.Name = "txtMonthStep"
        Me.txtMonthStep.Size = New System.Drawing.Size(55, 20)
        Me.txtMonthStep.TabIndex = 11
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(9, 52)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(65, 13)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "Date Format"
        '
        'cmbDateFormat
        '
        Me.cmbDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDateFormat.FormattingEnabled = True
        Me.cmbDateFormat.Items.AddRange(New Object() {"Date", "Long Date", "Datetime"})
        Me.cmbDateFormat.Location = New System.Drawing.Point(94, 49)
        Me.cmbDateFormat.Name = "cmbDateFormat"
        Me.cmbDateFormat.Size = New System.Drawing.Size(129, 21)
        Me.cmbDateFormat.TabIndex = 7
        '
        'lstAxes
        '
        Me.lstAxes.FormattingEnabled = True
        Me.lstAxes.Location = New System.Drawing.Point(10, 15)
        Me.lstAxes.Name = "lstAxes"
        Me.lstAxes.Size = New System.Drawing.Size(260, 82)
        Me.lstAxes.TabIndex = 3
        '
        'gpbYAxis
        '
        Me.gpbYAxis.Controls.Add(Me.chkgridmaj)
        Me.gpbYAxis.Controls.Add(Me.hsbtitlepos)
        Me.gpbYAxis.Controls.Add(Me.Label46)
        Me.gpbYAxis.Controls.Add(Me.Label29)
        Me.gpbYAxis.Controls.Add(Me.txtaxistit)
        Me.gpbYAxis.Controls.Add(Me.cmbXLabels)
        Me.gpbYAxis.Controls.Add(Me.Label45)
        Me.gpbYAxis.Controls.Add(Me.btnYaxisTitle1)
        Me.gpbYAxis.Controls.Add(Me.btnYAxisText1)
        Me.gpbYAxis.Location = New System.Drawing.Point(10, 103)
        Me.gpbYAxis.Name = "gpbYAxis"
        Me.gpbYAxis.Size = New System.Drawing.Size(260, 132)
        Me.gpbYAxis.TabIndex = 2
        Me.gpbYAxis.TabStop = False
        Me.gpbYAxis.Text = "Axis Properties"
        '
        'chkgridmaj
        '
        Me.chkgridmaj.AutoSize = True
        Me.chkgridmaj.Location = New System.Drawing.Point(9, 108)
        Me.chkgridmaj.Name = "chkgridmaj"
        Me.chkgridmaj.Size = New System.Drawing.Size(103, 17)
        Me.chkgridmaj.TabIndex = 0
        Me.chkgridmaj.Text = "Show Grid Lines"
        Me.chkgridmaj.UseVisualStyleBackColor = True
        '
        'hsbtitlepos
        '
        Me.hsbtitlepos.Location = New System.Drawing.Point(56, 50)
        Me.hsbtitlepos.Maximum = 150
        Me.hsbtitlepos.Minimum = 40
        Me.hsbtitlepos.Name = "hsbtitlepos"
        Me.hsbtitlepos.Size = New System.Drawing.Size(184, 20)
        Me.hsbtitlepos.TabIndex = 15
        Me.hsbtitlepos.Value = 50
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(6, 50)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(44, 13)
        Me.Label46.TabIndex = 14
        Me.Label46.Text = "Position"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 84)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(38, 13)
        Me.Label29.TabIndex = 13
        Me.Label29.Text = "Labels"
        '
        'txtaxistit
        '
        Me.txtaxistit.Location = New System.Drawing.Point(56, 19)
        Me.txtaxistit.Name = "txtaxistit"
        Me.txtaxistit.Size = New System.Drawing.Size(123, 20)
        Me.txtaxistit.TabIndex = 5
        '
        'cmbXLabels
        '
        Me.cmbXLabels.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbXLabels.FormattingEnabled = True
        Me.cmbXLabels.Items.AddRange(New Object() {"Horizontal", "Vertical", "Tilted Ascending", "Tilted Descending", "Staggered 1", "Staggered 2"})
        Me.cmbXLabels.Location = New System.Drawing.Point(56, 81)
        Me.cmbXLabels.Name = "cmbXLabels"
        Me.cmbXLabels.Size = New System.Drawing.Size(123, 21)
        Me.cmbXLabels.TabIndex = 12
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 25)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(27, 13)
        Me.Label45.TabIndex = 4
        Me.Label45.Text = "Title"
        '
        'btnYaxisTitle1
        '
        Me.btnYaxisTitle1.Location = New System.Drawing.Point(185, 17)
        Me.btnYaxisTitle1.Name = "btnYaxisTitle1"
        Me.btnYaxisTitle1.Size = New System.Drawing.Size(55, 23)
        Me.btnYaxisTitle1.TabIndex = 1
        Me.btnYaxisTitle1.Text = "Format"
        Me.btnYaxisTitle1.UseVisualStyleBackColor = True
        '
        'btnYAxisText1
        '
        Me.btnYAxisText1.Location = New System.Drawing.Point(188, 79)
        Me.btnYAxisText1.Name = "btnYAxisText1"
        Me.btnYAxisText1.Size = New System.Drawing.Size(55, 23)
        Me.btnYAxisText1.TabIndex = 0
        Me.btnYAxisText1.Text = "Format"
        Me.btnYAxisText1.UseVisualStyleBackColor = True
        '
        'gpbAxesScaling
        '
        Me.gpbAxesScaling.Controls.Add(Me.rblab2)
        Me.gpbAxesScaling.Controls.Add(Me.rblab1)
        Me.gpbAxesScaling.Controls.Add(Me.txtTickEvery)
        Me.gpbAxesScaling.Controls.Add(Me.btnLabelFreq)
        Me.gpbAxesScaling.Controls.Add(Me.Label40)
        Me.gpbAxesScaling.Controls.Add(Me.commax)
        Me.gpbAxesScaling.Controls.Add(Me.commin)
        Me.gpbAxesScaling.Controls.Add(Me.txtTickCount)
        Me.gpbAxesScaling.Controls.Add(Me.btnMax)
        Me.gpbAxesScaling.Controls.Add(Me.btnMin)
        Me.gpbAxesScaling.Controls.Add(Me.txtMax)
        Me.gpbAxesScaling.Controls.Add(Me.ckbMax)
        Me.gpbAxesScaling.Controls.Add(Me.txtMin)
        Me.gpbAxesScaling.Controls.Add(Me.ckbMin)
        Me.gpbAxesScaling.Location = New System.Drawing.Point(10, 241)
        Me.gpbAxesScaling.Name = "gpbAxesScaling"
        Me.gpbAxesScaling.Size = New System.Drawing.Size(260, 238)
        Me.gpbAxesScaling.TabIndex = 1
        Me.gpbAxesScaling.TabStop = False
        Me.gpbAxesScaling.Text = "Scales"
        '
        'rblab2
        '
        Me.rblab2.AutoSize = True
        Me.rblab2.Location = New System.Drawing.Point(9, 201)
        Me.rblab2.Name = "rblab2"
        Me.rblab2.Size = New System.Drawing.Size(76, 17)
        Me.rblab2.TabIndex = 19
        Me.rblab2.TabStop = True
        Me.rblab2.Text = "Tick Every"
        Me.rblab2.UseVisualStyleBackColor = True
        '
        'rblab1
        '
        Me.rblab1.AutoSize = True
        Me.rblab1.Location = New System.Drawing.Point(9, 178)
        Me.rblab1.Name = "rblab1"
        Me.rblab1.Size = New System.Drawing.Size(99, 17)
        Me.rblab1.TabIndex = 18
        Me.rblab1.TabStop = True
        Me.rblab1.Text = "Tick Frequency"
        Me.rblab1.UseVisualStyleBackColor = True
        '
        'txtTickEvery
        '
        Me.txtTickEvery.Location = New System.Drawing.Point(119, 204)
        Me.txtTickEvery.Name = "txtTickEvery"
        Me.txtTickEvery.Size = New System.Drawing.Size(60, 20)
        Me.txtTickEvery.TabIndex = 17
        '
        'btnLabelFreq
        '
        Me.btnLabelFreq.Location = New System.Drawing.Point(188, 193)
        Me.btnLabelFreq.Name = "btnLabelFreq"
        Me.btnLabelFreq.Size = New System.Drawing.Size(33, 20)
        Me.btnLabelFreq.TabIndex = 15
        Me.btnLabelFreq.Text = "Go"
        Me.btnLabelFreq.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(8, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(239, 34)
        Me.Label40.TabIndex = 14
        Me.Label40.Text = "This applies for a Y Axis, or X Axis with Scaling selected (see the Columns tab)"
        '
        'commax
        '
        Me.commax.Location = New System.Drawing.Point(133, 140)
        Me.commax.Name = "commax"
        Me.commax.Size = New System.Drawing.Size(33, 20)
        Me.commax.TabIndex = 13
        Me.commax.Text = "Go"
        Me.commax.UseVisualStyleBackColor = True
        '
        'commin
        '
        Me.commin.Location = New System.Drawing.Point(133, 82)
        Me.commin.Name = "commin"
        Me.commin.Size = New System.Drawing.Size(33, 20)
        Me.commin.TabIndex = 12
        Me.commin.Text = "Go"
        Me.commin.UseVisualStyleBackColor = True
        '
        'txtTickCount
        '
        Me.txtTickCount.Location = New System.Drawing.Point(119, 178)
        Me.txtTickCount.Name = "txtTickCount"
        Me.txtTickCount.Size = New System.Drawing.Size(60, 20)
        Me.txtTickCount.TabIndex = 5
        '
        'btnMax
        '
        Me.btnMax.Location = New System.Drawing.Point(168, 140)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.Size = New System.Drawing.Size(75, 20)
        Me.btnMax.TabIndex = 9
        Me.btnMax.Text = "Select Date"
        Me.btnMax.UseVisualStyleBackColor = True
        '
        'btnMin
        '
        Me.btnMin.Location = New System.Drawing.Point(168, 81)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(75, 21)
        Me.btnMin.TabIndex = 8
        Me.btnMin.Text = "Select Date"
        Me.btnMin.UseVisualStyleBackColor = True
        '
        'txtMax
        '
        Me.txtMax.Location = New System.Drawing.Point(11, 140)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(121, 20)
        Me.txtMax.TabIndex = 3
        '
        'ckbMax
        '
        Me.ckbMax.AutoSize = True
        Me.ckbMax.Location = New System.Drawing.Point(11, 117)
        Me.ckbMax.Name = "ckbMax"
        Me.ckbMax.Size = New System.Drawing.Size(71, 17)
        Me.ckbMax.TabIndex = 2
        Me.ckbMax.Text = "Auto Max"
        Me.ckbMax.UseVisualStyleBackColor = True
        '
        'txtMin
        '
        Me.txtMin.Location = New System.Drawing.Point(11, 82)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(121, 20)
        Me.txtMin.TabIndex = 1
        '
        'ckbMin
        '
        Me.ckbMin.AutoSize = True
        Me.ckbMin.Location = New System.Drawing.Point(11, 59)
        Me.ckbMin.Name = "ckbMin"
        Me.ckbMin.Size = New System.Drawing.Size(68, 17)
        Me.ckbMin.TabIndex = 0
        Me.ckbMin.Text = "Auto Min"
        Me.ckbMin.UseVisualStyleBackColor = True
        '
        'tp8
        '
        Me.tp8.Controls.Add(Me.gpbExc)
        Me.tp8.Controls.Add(Me.Label5)
        Me.tp8.Controls.Add(Me.comabort)
        Me.tp8.Controls.Add(Me.comchart)
        Me.tp8.Controls.Add(Me.gbysource)
        Me.tp8.Controls.Add(Me.gpbData)
        Me.tp8.Location = New System.Drawing.Point(4, 40)
        Me.tp8.Name = "tp8"
        Me.tp8.Padding = New System.Windows.Forms.Padding(3)
        Me.tp8.Size = New System.Drawing.Size(293, 631)
        Me.tp8.TabIndex = 7
        Me.tp8.Text = "Data"
        Me.tp8.UseVisualStyleBackColor = True
        '
        'gpbExc
        '
        Me.gpbExc.Controls.Add(Me.btnxdel)
        Me.gpbExc.Controls.Add(Me.btnxadd)
        Me.gpbExc.Controls.Add(Me.btnxsave)
        Me.gpbExc.Controls.Add(Me.xgex)
        Me.gpbExc.Location = New System.Drawing.Point(13, 400)
        Me.gpbExc.Name = "gpbExc"
        Me.gpbExc.Size = New System.Drawing.Size(264, 150)
        Me.gpbExc.TabIndex = 13
        Me.gpbExc.TabStop = False
        Me.gpbExc.Text = "Exclude data values where..."
        '
        'btnxdel
        '
        Me.btnxdel.Location = New System.Drawing.Point(100, 118)
        Me.btnxdel.Name = "btnxdel"
        Me.btnxdel.Size = New System.Drawing.Size(52, 23)
        Me.btnxdel.TabIndex = 17
        Me.btnxdel.Text = "Delete"
        Me.btnxdel.UseVisualStyleBackColor = True
        '
        'btnxadd
        '
        Me.btnxadd.Location = New System.Drawing.Point(7, 118)
        Me.btnxadd.Name = "btnxadd"
        Me.btnxadd.Size = New System.Drawing.Size(52, 23)
        Me.btnxadd.TabIndex = 16
        Me.btnxadd.Text = "Add"
        Me.btnxadd.UseVisualStyleBackColor = True
        '
        'btnxsave
        '
        Me.btnxsave.Location = New System.Drawing.Point(198, 118)
        Me.btnxsave.Name = "btnxsave"
        Me.btnxsave.Size = New System.Drawing.Size(52, 23)
        Me.btnxsave.TabIndex = 15
        Me.btnxsave.Text = "Save"
        Me.btnxsave.UseVisualStyleBackColor = True
        '
        'xgex
        '
        Me.xgex.DataRowTemplate = Me.dataRowTemplate1
        Me.xgex.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgex.Location = New System.Drawing.Point(10, 19)
        Me.xgex.Name = "xgex"
        Me.xgex.ScrollBars = Xceed.Grid.GridScrollBars.Vertical
        Me.xgex.SingleClickEdit = True
        Me.xgex.Size = New System.Drawing.Size(240, 93)
        Me.xgex.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(10, 599)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(184, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Click on this if your data has changed"
        '
        'comabort
        '
        Me.comabort.Enabled = False
        Me.comabort.Location = New System.Drawing.Point(183, 565)
        Me.comabort.Name = "comabort"
        Me.comabort.Size = New System.Drawing.Size(96, 31)
        Me.comabort.TabIndex = 9
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        Me.comabort.Visible = False
        '
        'comchart
        '
        Me.comchart.Location = New System.Drawing.Point(13, 565)
        Me.comchart.Name = "comchart"
        Me.comchart.Size = New System.Drawing.Size(96, 31)
        Me.comchart.TabIndex = 2
        Me.comchart.Text = "Reload Data"
        Me.comchart.UseVisualStyleBackColor = True
        '
        'gbysource
        '
        Me.gbysource.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gbysource.Controls.Add(Me.btnedsql)
        Me.gbysource.Controls.Add(Me.cmbdbs)
        Me.gbysource.Controls.Add(Me.txtnumvals)
        Me.gbysource.Controls.Add(Me.Label51)
        Me.gbysource.Controls.Add(Me.txtdatatime)
        Me.gbysource.Controls.Add(Me.Label2)
        Me.gbysource.Controls.Add(Me.Label1)
        Me.gbysource.Controls.Add(Me.txtsource)
        Me.gbysource.Controls.Add(Me.optsource2)
        Me.gbysource.Controls.Add(Me.optsource1)
        Me.gbysource.Location = New System.Drawing.Point(13, 17)
        Me.gbysource.Name = "gbysource"
        Me.gbysource.Size = New System.Drawing.Size(266, 216)
        Me.gbysource.TabIndex = 8
        Me.gbysource.TabStop = False
        Me.gbysource.Text = "Data comes from...."
        '
        'btnedsql
        '
        Me.btnedsql.Location = New System.Drawing.Point(219, 15)
        Me.btnedsql.Name = "btnedsql"
        Me.btnedsql.Size = New System.Drawing.Size(27, 20)
        Me.btnedsql.TabIndex = 10
        Me.btnedsql.Text = "..."
        Me.btnedsql.UseVisualStyleBackColor = True
        '
        'cmbdbs
        '
        Me.cmbdbs.FormattingEnabled = True
        Me.cmbdbs.Location = New System.Drawing.Point(81, 128)
        Me.cmbdbs.Name = "cmbdbs"
        Me.cmbdbs.Size = New System.Drawing.Size(166, 21)
        Me.cmbdbs.TabIndex = 9
        '
        'txtnumvals
        '
        Me.txtnumvals.Location = New System.Drawing.Point(81, 186)
        Me.txtnumvals.Name = "txtnumvals"
        Me.txtnumvals.ReadOnly = True
        Me.txtnumvals.Size = New System.Drawing.Size(67, 20)
        Me.txtnumvals.TabIndex = 8
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(6, 189)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(60, 13)
        Me.Label51.TabIndex = 7
        Me.Label51.Text = "# of values"
        '
        'txtdatatime
        '
        Me.txtdatatime.Location = New System.Drawing.Point(81, 158)
        Me.txtdatatime.Name = "txtdatatime"
        Me.txtdatatime.ReadOnly = True
        Me.txtdatatime.Size = New System.Drawing.Size(166, 20)
        Me.txtdatatime.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Data loaded"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 127)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Database"
        '
        'txtsource
        '
        Me.txtsource.Location = New System.Drawing.Point(6, 42)
        Me.txtsource.Multiline = True
        Me.txtsource.Name = "txtsource"
        Me.txtsource.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtsource.Size = New System.Drawing.Size(241, 77)
        Me.txtsource.TabIndex = 2
        '
        'optsource2
        '
        Me.optsource2.AutoSize = True
        Me.optsource2.Enabled = False
        Me.optsource2.Location = New System.Drawing.Point(111, 19)
        Me.optsource2.Name = "optsource2"
        Me.optsource2.Size = New System.Drawing.Size(53, 17)
        Me.optsource2.TabIndex = 1
        Me.optsource2.Text = "Query"
        Me.optsource2.UseVisualStyleBackColor = True
        '
        'optsource1
        '
        Me.optsource1.AutoSize = True
        Me.optsource1.Enabled = False
        Me.optsource1.Location = New System.Drawing.Point(6, 19)
        Me.optsource1.Name = "optsource1"
        Me.optsource1.Size = New System.Drawing.Size(70, 17)
        Me.optsource1.TabIndex = 0
        Me.optsource1.Text = "Data Grid"
        Me.optsource1.UseVisualStyleBackColor = True
        '
        'gpbData
        '
        Me.gpbData.Controls.Add(Me.btnvalgo)
        Me.gpbData.Controls.Add(Me.txtother)
        Me.gpbData.Controls.Add(Me.rbChartTop)
        Me.gpbData.Controls.Add(Me.Label4)
        Me.gpbData.Controls.Add(Me.txtDataNum)
        Me.gpbData.Controls.Add(Me.rbChartOnly)
        Me.gpbData.Controls.Add(Me.chkother)
        Me.gpbData.Controls.Add(Me.rbChartAll)
        Me.gpbData.Controls.Add(Me.Label3)
        Me.gpbData.Location = New System.Drawing.Point(13, 250)
        Me.gpbData.Name = "gpbData"
        Me.gpbData.Size = New System.Drawing.Size(266, 144)
        Me.gpbData.TabIndex = 21
        Me.gpbData.TabStop = False
        Me.gpbData.Text = "Number of values to chart..."
        '
        'btnvalgo
        '
        Me.btnvalgo.Location = New System.Drawing.Point(218, 47)
        Me.btnvalgo.Name = "btnvalgo"
        Me.btnvalgo.Size = New System.Drawing.Size(38, 20)
        Me.btnvalgo.TabIndex = 15
        Me.btnvalgo.Text = "Go"
        Me.btnvalgo.UseVisualStyleBackColor = True
        '
        'txtother
        '
        Me.txtother.Location = New System.Drawing.Point(156, 83)
        Me.txtother.Name = "txtother"
        Me.txtother.Size = New System.Drawing.Size(64, 20)
        Me.txtother.TabIndex = 14
        '
        'rbChartTop
        '
        Me.rbChartTop.AutoSize = True
        Me.rbChartTop.Location = New System.Drawing.Point(6, 62)
        Me.rbChartTop.Name = "rbChartTop"
        Me.rbChartTop.Size = New System.Drawing.Size(105, 17)
        Me.rbChartTop.TabIndex = 9
        Me.rbChartTop.TabStop = True
        Me.rbChartTop.Text = "Chart the highest"
        Me.rbChartTop.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(3, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(239, 27)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "You may wish to chart only a small number of values while you are designing your " & _
            "chart"
        '
        'txtDataNum
        '
        Me.txtDataNum.Location = New System.Drawing.Point(118, 48)
        Me.txtDataNum.Name = "txtDataNum"
        Me.txtDataNum.Size = New System.Drawing.Size(50, 20)
        Me.txtDataNum.TabIndex = 7
        '
        'rbChartOnly
        '
        Me.rbChartOnly.AutoSize = True
        Me.rbChartOnly.Location = New System.Drawing.Point(6, 39)
        Me.rbChartOnly.Name = "rbChartOnly"
        Me.rbChartOnly.Size = New System.Drawing.Size(87, 17)
        Me.rbChartOnly.TabIndex = 6
        Me.rbChartOnly.TabStop = True
        Me.rbChartOnly.Text = "Chart the first"
        Me.rbChartOnly.UseVisualStyleBackColor = True
        '
        'chkother
        '
        Me.chkother.AutoSize = True
        Me.chkother.Location = New System.Drawing.Point(7, 85)
        Me.chkother.Name = "chkother"
        Me.chkother.Size = New System.Drawing.Size(151, 17)
        Me.chkother.TabIndex = 13
        Me.chkother.Text = "Group remaining values as"
        Me.chkother.UseVisualStyleBackColor = True
        '
        'rbChartAll
        '
        Me.rbChartAll.AutoSize = True
        Me.rbChartAll.Location = New System.Drawing.Point(6, 16)
        Me.rbChartAll.Name = "rbChartAll"
        Me.rbChartAll.Size = New System.Drawing.Size(63, 17)
        Me.rbChartAll.TabIndex = 5
        Me.rbChartAll.TabStop = True
        Me.rbChartAll.Text = "Chart all"
        Me.rbChartAll.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(174, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "values"
        '
        'tp5
        '
        Me.tp5.Controls.Add(Me.gbyHeader)
        Me.tp5.Controls.Add(Me.GroupBox1)
        Me.tp5.Location = New System.Drawing.Point(4, 40)
        Me.tp5.Name = "tp5"
        Me.tp5.Padding = New System.Windows.Forms.Padding(3)
        Me.tp5.Size = New System.Drawing.Size(293, 631)
        Me.tp5.TabIndex = 4
        Me.tp5.Text = "Other"
        Me.tp5.ToolTipText = "Set miscellaneous other properties"
        Me.tp5.UseVisualStyleBackColor = True
        '
        'gbyHeader
        '
        Me.gbyHeader.BackColor = System.Drawing.Color.WhiteSmoke
        Me.gbyHeader.Controls.Add(Me.chklabauto)
        Me.gbyHeader.Controls.Add(Me.hsborient)
        Me.gbyHeader.Controls.Add(Me.Label33)
        Me.gbyHeader.Controls.Add(Me.chkLabelBord)
        Me.gbyHeader.Controls.Add(Me.btmlabelrem)
        Me.gbyHeader.Controls.Add(Me.btnaddF)
        Me.gbyHeader.Controls.Add(Me.btnaddH)
        Me.gbyHeader.Controls.Add(Me.lstlabel)
        Me.gbyHeader.Controls.Add(Me.Label49)
        Me.gbyHeader.Controls.Add(Me.hsbLabelHpos)
        Me.gbyHeader.Controls.Add(Me.Label48)
        Me.gbyHeader.Controls.Add(Me.hsbLabelVpos)
        Me.gbyHeader.Controls.Add(Me.txtChartLabel)
        Me.gbyHeader.Controls.Add(Me.Label30)
        Me.gbyHeader.Controls.Add(Me.btnLbelProp)
        Me.gbyHeader.Location = New System.Drawing.Point(10, 217)
        Me.gbyHeader.Name = "gbyHeader"
        Me.gbyHeader.Size = New System.Drawing.Size(260, 305)
        Me.gbyHeader.TabIndex = 11
        Me.gbyHeader.TabStop = False
        Me.gbyHeader.Text = "Header/Footer"
        '
        'chklabauto
        '
        Me.chklabauto.AutoSize = True
        Me.chklabauto.Location = New System.Drawing.Point(9, 266)
        Me.chklabauto.Name = "chklabauto"
        Me.chklabauto.Size = New System.Drawing.Size(177, 17)
        Me.chklabauto.TabIndex = 22
        Me.chklabauto.Text = "Have a system-generated footer"
        Me.chklabauto.UseVisualStyleBackColor = True
        '
        'hsborient
        '
        Me.hsborient.LargeChange = 45
        Me.hsborient.Location = New System.Drawing.Point(94, 228)
        Me.hsborient.Maximum = 404
        Me.hsborient.Name = "hsborient"
        Me.hsborient.Size = New System.Drawing.Size(153, 21)
        Me.hsborient.TabIndex = 21
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 228)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(58, 13)
        Me.Label33.TabIndex = 20
        Me.Label33.Text = "Orientation"
        '
        'chkLabelBord
        '
        Me.chkLabelBord.AutoSize = True
        Me.chkLabelBord.Location = New System.Drawing.Point(9, 139)
        Me.chkLabelBord.Name = "chkLabelBord"
        Me.chkLabelBord.Size = New System.Drawing.Size(57, 17)
        Me.chkLabelBord.TabIndex = 16
        Me.chkLabelBord.Text = "Border"
        Me.chkLabelBord.UseVisualStyleBackColor = True
        '
        'btmlabelrem
        '
        Me.btmlabelrem.Location = New System.Drawing.Point(170, 69)
        Me.btmlabelrem.Name = "btmlabelrem"
        Me.btmlabelrem.Size = New System.Drawing.Size(77, 19)
        Me.btmlabelrem.TabIndex = 15
        Me.btmlabelrem.Text = "Remove"
        Me.btmlabelrem.UseVisualStyleBackColor = True
        '
        'btnaddF
        '
        Me.btnaddF.Location = New System.Drawing.Point(170, 44)
        Me.btnaddF.Name = "btnaddF"
        Me.btnaddF.Size = New System.Drawing.Size(77, 19)
        Me.btnaddF.TabIndex = 14
        Me.btnaddF.Text = "Add Footer"
        Me.btnaddF.UseVisualStyleBackColor = True
        '
        'btnaddH
        '
        Me.btnaddH.Location = New System.Drawing.Point(170, 19)
        Me.btnaddH.Name = "btnaddH"
        Me.btnaddH.Size = New System.Drawing.Size(77, 19)
        Me.btnaddH.TabIndex = 13
        Me.btnaddH.Text = "Add Header"
        Me.btnaddH.UseVisualStyleBackColor = True
        '
        'lstlabel
        '
        Me.lstlabel.FormattingEnabled = True
        Me.lstlabel.Location = New System.Drawing.Point(9, 19)
        Me.lstlabel.Name = "lstlabel"
        Me.lstlabel.Size = New System.Drawing.Size(155, 69)
        Me.lstlabel.TabIndex = 12
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(6, 196)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(71, 13)
        Me.Label49.TabIndex = 11
        Me.Label49.Text = "Horiz Position"
        '
        'hsbLabelHpos
        '
        Me.hsbLabelHpos.Location = New System.Drawing.Point(94, 194)
        Me.hsbLabelHpos.Maximum = 109
        Me.hsbLabelHpos.Name = "hsbLabelHpos"
        Me.hsbLabelHpos.Size = New System.Drawing.Size(153, 21)
        Me.hsbLabelHpos.TabIndex = 10
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 166)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(82, 13)
        Me.Label48.TabIndex = 9
        Me.Label48.Text = "Vertical Position"
        '
        'hsbLabelVpos
        '
        Me.hsbLabelVpos.Location = New System.Drawing.Point(94, 163)
        Me.hsbLabelVpos.Maximum = 109
        Me.hsbLabelVpos.Name = "hsbLabelVpos"
        Me.hsbLabelVpos.Size = New System.Drawing.Size(153, 21)
        Me.hsbLabelVpos.TabIndex = 8
        '
        'txtChartLabel
        '
        Me.txtChartLabel.Location = New System.Drawing.Point(9, 111)
        Me.txtChartLabel.Name = "txtChartLabel"
        Me.txtChartLabel.Size = New System.Drawing.Size(155, 20)
        Me.txtChartLabel.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 95)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(28, 13)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "Text"
        '
        'btnLbelProp
        '
        Me.btnLbelProp.Location = New System.Drawing.Point(170, 110)
        Me.btnLbelProp.Name = "btnLbelProp"
        Me.btnLbelProp.Size = New System.Drawing.Size(44, 21)
        Me.btnLbelProp.TabIndex = 6
        Me.btnLbelProp.Text = "Style"
        Me.btnLbelProp.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.cmbLightScheme)
        Me.GroupBox1.Controls.Add(Me.btnwallbord)
        Me.GroupBox1.Controls.Add(Me.chkwallvis)
        Me.GroupBox1.Controls.Add(Me.lstback)
        Me.GroupBox1.Controls.Add(Me.comcback)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 205)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Chart areas..."
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(6, 119)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(241, 33)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "* For a 3D chart, colors may appear different due to the Lighting Scheme used"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 156)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(187, 13)
        Me.Label31.TabIndex = 13
        Me.Label31.Text = "Apply Lighting Scheme (3D chart only)"
        '
        'cmbLightScheme
        '
        Me.cmbLightScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLightScheme.FormattingEnabled = True
        Me.cmbLightScheme.Items.AddRange(New Object() {"None", "Soft Top Left", "Soft Frontal", "Soft Top Right", "Shiny Top Left", "Shiny Frontal", "Shiny Top Right", "Metallic Lustre", "Northern Lights"})
        Me.cmbLightScheme.Location = New System.Drawing.Point(9, 172)
        Me.cmbLightScheme.Name = "cmbLightScheme"
        Me.cmbLightScheme.Size = New System.Drawing.Size(155, 21)
        Me.cmbLightScheme.TabIndex = 12
        '
        'btnwallbord
        '
        Me.btnwallbord.Location = New System.Drawing.Point(177, 68)
        Me.btnwallbord.Name = "btnwallbord"
        Me.btnwallbord.Size = New System.Drawing.Size(70, 20)
        Me.btnwallbord.TabIndex = 11
        Me.btnwallbord.Text = "Border"
        Me.btnwallbord.UseVisualStyleBackColor = True
        '
        'chkwallvis
        '
        Me.chkwallvis.AutoSize = True
        Me.chkwallvis.Location = New System.Drawing.Point(177, 19)
        Me.chkwallvis.Name = "chkwallvis"
        Me.chkwallvis.Size = New System.Drawing.Size(62, 17)
        Me.chkwallvis.TabIndex = 10
        Me.chkwallvis.Text = "Visible?"
        Me.chkwallvis.UseVisualStyleBackColor = True
        '
        'lstback
        '
        Me.lstback.FormattingEnabled = True
        Me.lstback.Location = New System.Drawing.Point(9, 19)
        Me.lstback.Name = "lstback"
        Me.lstback.Size = New System.Drawing.Size(155, 95)
        Me.lstback.TabIndex = 9
        '
        'comcback
        '
        Me.comcback.Location = New System.Drawing.Point(177, 42)
        Me.comcback.Name = "comcback"
        Me.comcback.Size = New System.Drawing.Size(70, 20)
        Me.comcback.TabIndex = 1
        Me.comcback.Text = "Color*"
        Me.comcback.UseVisualStyleBackColor = True
        '
        'xct
        '
        Me.xct.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.xct.ButtonsConfig.Add(CType(7, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(8, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(9, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(10, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(11, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(12, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(13, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(14, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(15, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(16, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(17, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(18, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(19, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(22, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(20, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(23, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(21, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(24, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(25, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(26, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(28, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(29, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(30, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(31, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(32, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ButtonsConfig.Add(CType(34, Xceed.Chart.ChartToolbarButtons))
        Me.xct.ChartControl = Me.xc
        Me.xct.ChartSizeStep = 5!
        Me.xct.Dock = System.Windows.Forms.DockStyle.Top
        Me.xct.ElevationStep = 10!
        Me.xct.Location = New System.Drawing.Point(0, 0)
        Me.xct.Name = "xct"
        Me.xct.OffsetStep = 5!
        Me.xct.RotationStep = 10!
        Me.xct.Size = New System.Drawing.Size(569, 32)
        Me.xct.TabIndex = 3
        Me.xct.ZoomStep = 5!
        '
        'xc
        '
        Me.xc.BackColor = System.Drawing.SystemColors.Control
        Me.xc.Background = CType(resources.GetObject("xc.Background"), Xceed.Chart.Standard.Background)
        Me.xc.Charts = CType(resources.GetObject("xc.Charts"), Xceed.Chart.Core.ChartCollection)
        Me.xc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xc.InteractivityOperations = CType(resources.GetObject("xc.InteractivityOperations"), Xceed.Chart.Core.InteractivityOperationsCollection)
        Me.xc.Labels = CType(resources.GetObject("xc.Labels"), Xceed.Chart.Standard.ChartLabelCollection)
        Me.xc.Legends = CType(resources.GetObject("xc.Legends"), Xceed.Chart.Core.LegendCollection)
        Me.xc.Location = New System.Drawing.Point(0, 0)
        Me.xc.Name = "xc"
        Me.xc.Settings = CType(resources.GetObject("xc.Settings"), Xceed.Chart.Core.Settings)
        Me.xc.Size = New System.Drawing.Size(569, 675)
        Me.xc.TabIndex = 4
        Me.xc.Text = "ChartControl1"
        Me.xc.Watermarks = CType(resources.GetObject("xc.Watermarks"), Xceed.Chart.Standard.WatermarkCollection)
        '
        'lblmsg
        '
        Me.lblmsg.BackColor = System.Drawing.Color.White
        Me.lblmsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblmsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblmsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmsg.ForeColor = System.Drawing.Color.Blue
        Me.lblmsg.Location = New System.Drawing.Point(0, 0)
        Me.lblmsg.Name = "lblmsg"
        Me.lblmsg.Size = New System.Drawing.Size(569, 675)
        Me.lblmsg.TabIndex = 2
        Me.lblmsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblmsg.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.menview, Me.menchart, Me.menhelpt})
        Me.MainMenu1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(903, 24)
        Me.MainMenu1.TabIndex = 1
        Me.MainMenu1.Visible = False
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mendbs, Me.mensave, Me.ToolStripSeparator3, Me.menload, Me.menopenchart, Me.ToolStripSeparator4, Me.menscript, Me.ToolStripSeparator2, Me.SaveChartAsImageToolStripMenuItem, Me.menprint, Me.ToolStripSeparator1, Me.menclose})
        Me.menfile.MergeAction = System.Windows.Forms.MergeAction.Replace
        Me.menfile.MergeIndex = 1
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'mendbs
        '
        Me.mendbs.Name = "mendbs"
        Me.mendbs.Size = New System.Drawing.Size(217, 22)
        Me.mendbs.Text = "New Database Connection"
        '
        'mensave
        '
        Me.mensave.Name = "mensave"
        Me.mensave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mensave.Size = New System.Drawing.Size(217, 22)
        Me.mensave.Text = "Save Chart"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(214, 6)
        '
        'menload
        '
        Me.menload.Name = "menload"
        Me.menload.Size = New System.Drawing.Size(217, 22)
        Me.menload.Text = "Open Chart as template"
        '
        'menopenchart
        '
        Me.menopenchart.Name = "menopenchart"
        Me.menopenchart.Size = New System.Drawing.Size(217, 22)
        Me.menopenchart.Text = "Open Chart for viewing"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(214, 6)
        '
        'menscript
        '
        Me.menscript.Name = "menscript"
        Me.menscript.Size = New System.Drawing.Size(217, 22)
        Me.menscript.Text = "View Chart Script"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(214, 6)
        '
        'SaveChartAsImageToolStripMenuItem
        '
        Me.SaveChartAsImageToolStripMenuItem.Name = "SaveChartAsImageToolStripMenuItem"
        Me.SaveChartAsImageToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.SaveChartAsImageToolStripMenuItem.Size = New System.Drawing.Size(217, 22)
        Me.SaveChartAsImageToolStripMenuItem.Text = "Save Chart as Image"
        '
        'menprint
        '
        Me.menprint.Name = "menprint"
        Me.menprint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.menprint.Size = New System.Drawing.Size(217, 22)
        Me.menprint.Text = "Print"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(214, 6)
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(217, 22)
        Me.menclose.Text = "Close"
        '
        'menview
        '
        Me.menview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menpanel, Me.menToolbar, Me.mendata})
        Me.menview.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.menview.MergeIndex = 2
        Me.menview.Name = "menview"
        Me.menview.Size = New System.Drawing.Size(44, 20)
        Me.menview.Text = "&View"
        '
        'menpanel
        '
        Me.menpanel.Checked = True
        Me.menpanel.CheckOnClick = True
        Me.menpanel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.menpanel.Name = "menpanel"
        Me.menpanel.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.menpanel.Size = New System.Drawing.Size(208, 22)
        Me.menpanel.Text = "Design panel"
        '
        'menToolbar
        '
        Me.menToolbar.CheckOnClick = True
        Me.menToolbar.Name = "menToolbar"
        Me.menToolbar.Size = New System.Drawing.Size(208, 22)
        Me.menToolbar.Text = "Chart toolbar"
        '
        'mendata
        '
        Me.mendata.Name = "mendata"
        Me.mendata.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mendata.Size = New System.Drawing.Size(208, 22)
        Me.mendata.Text = "Show Data Values"
        '
        'menchart
        '
        Me.menchart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menlocked, Me.menref, Me.menced})
        Me.menchart.MergeAction = System.Windows.Forms.MergeAction.Insert
        Me.menchart.MergeIndex = 3
        Me.menchart.Name = "menchart"
        Me.menchart.Size = New System.Drawing.Size(48, 20)
        Me.menchart.Text = "&Chart"
        '
        'menlocked
        '
        Me.menlocked.CheckOnClick = True
        Me.menlocked.Name = "menlocked"
        Me.menlocked.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.menlocked.Size = New System.Drawing.Size(193, 22)
        Me.menlocked.Text = "Locked"
        '
        'menref
        '
        Me.menref.Name = "menref"
        Me.menref.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menref.Size = New System.Drawing.Size(193, 22)
        Me.menref.Text = "Refresh Data"
        '
        'menced
        '
        Me.menced.Name = "menced"
        Me.menced.Size = New System.Drawing.Size(193, 22)
        Me.menced.Text = "Advanced Chart Editor"
        '
        'menhelpt
        '
        Me.menhelpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhelp})
        Me.menhelpt.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.menhelpt.MergeIndex = 100
        Me.menhelpt.Name = "menhelpt"
        Me.menhelpt.Size = New System.Drawing.Size(44, 20)
        Me.menhelpt.Text = "&Help"
        '
        'menhelp
        '
        Me.menhelp.MergeAction = System.Windows.Forms.MergeAction.Replace
        Me.menhelp.Name = "menhelp"
        Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhelp.Size = New System.Drawing.Size(118, 22)
        Me.menhelp.Text = "H&elp"
        '
        'stat
        '
        Me.stat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statmsg})
        Me.stat.Location = New System.Drawing.Point(0, 724)
        Me.stat.Name = "stat"
        Me.stat.Size = New System.Drawing.Size(903, 22)
        Me.stat.TabIndex = 2
        Me.stat.Text = "StatusStrip1"
        '
        'statmsg
        '
        Me.statmsg.BackColor = System.Drawing.SystemColors.Control
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(888, 17)
        Me.statmsg.Spring = True
        Me.statmsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ts
        '
        Me.ts.BackColor = System.Drawing.SystemColors.Control
        Me.ts.ContextMenuStrip = Me.ConTS
        Me.ts.Location = New System.Drawing.Point(0, 24)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(903, 25)
        Me.ts.TabIndex = 3
        Me.ts.Text = "ToolStrip1"
        '
        'ConTS
        '
        Me.ConTS.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Customize})
        Me.ConTS.Name = "ConTS"
        Me.ConTS.Size = New System.Drawing.Size(131, 26)
        '
        'Customize
        '
        Me.Customize.Name = "Customize"
        Me.Customize.Size = New System.Drawing.Size(130, 22)
        Me.Customize.Text = "Customize"
        '
        'dbachart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(903, 746)
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.sc)
        Me.Controls.Add(Me.stat)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "dbachart"
        Me.Tag = "c"
        Me.Text = "dbachart"
        Me.sc.Panel1.ResumeLayout(False)
        Me.sc.Panel2.ResumeLayout(False)
        Me.sc.ResumeLayout(False)
        Me.tc.ResumeLayout(False)
        Me.tp1.ResumeLayout(False)
        Me.gbyLabel.ResumeLayout(False)
        Me.gbyLabel.PerformLayout()
        Me.gbyData.ResumeLayout(False)
        Me.gbyData.PerformLayout()
        Me.tp2.ResumeLayout(False)
        Me.tp2.PerformLayout()
        Me.gpbmult.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tp3.ResumeLayout(False)
        Me.pnlPie.ResumeLayout(False)
        Me.gpbPie.ResumeLayout(False)
        Me.gpbPie.PerformLayout()
        Me.gpbseries.ResumeLayout(False)
        Me.gpbseries.PerformLayout()
        Me.pnlArea.ResumeLayout(False)
        Me.gpbArea.ResumeLayout(False)
        Me.gpbArea.PerformLayout()
        Me.pnlPoint.ResumeLayout(False)
        Me.gpbPoint.ResumeLayout(False)
        Me.gpbPoint.PerformLayout()
        Me.gpbPointProp.ResumeLayout(False)
        Me.gpbPointProp.PerformLayout()
        Me.pnlLine.ResumeLayout(False)
        Me.gpbPoints.ResumeLayout(False)
        Me.gpbPoints.PerformLayout()
        Me.gpbLines.ResumeLayout(False)
        Me.gpbLines.PerformLayout()
        Me.PnlBar.ResumeLayout(False)
        Me.gpbBars.ResumeLayout(False)
        Me.gpbBars.PerformLayout()
        Me.tp6.ResumeLayout(False)
        Me.gbLabels.ResumeLayout(False)
        Me.gbLabels.PerformLayout()
        CType(Me.txtlabelNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp4.ResumeLayout(False)
        Me.tp4.PerformLayout()
        Me.gpbLegendLabels.ResumeLayout(False)
        Me.gpbLegendLayout.ResumeLayout(False)
        Me.gpbLegendLayout.PerformLayout()
        CType(Me.nudRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpbLegendTitles.ResumeLayout(False)
        Me.gpbLegendTitles.PerformLayout()
        Me.tp7.ResumeLayout(False)
        Me.gbyScaleDate.ResumeLayout(False)
        Me.gbyScaleDate.PerformLayout()
        CType(Me.txtMonthStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpbYAxis.ResumeLayout(False)
        Me.gpbYAxis.PerformLayout()
        Me.gpbAxesScaling.ResumeLayout(False)
        Me.gpbAxesScaling.PerformLayout()
        CType(Me.txtTickCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp8.ResumeLayout(False)
        Me.tp8.PerformLayout()
        Me.gpbExc.ResumeLayout(False)
        CType(Me.xgex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbysource.ResumeLayout(False)
        Me.gbysource.PerformLayout()
        Me.gpbData.ResumeLayout(False)
        Me.gpbData.PerformLayout()
        Me.tp5.ResumeLayout(False)
        Me.gbyHeader.ResumeLayout(False)
        Me.gbyHeader.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.stat.ResumeLayout(False)
        Me.stat.PerformLayout()
        Me.ConTS.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
