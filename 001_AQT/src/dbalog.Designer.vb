<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbalog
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
	Public WithEvents comhalt As System.Windows.Forms.Button
	Public WithEvents compause As System.Windows.Forms.Button
	Public WithEvents comrun As System.Windows.Forms.Button
	Public WithEvents comexit As System.Windows.Forms.Button
	Public WithEvents comskip As System.Windows.Forms.Button
	Public WithEvents comret As System.Windows.Forms.Button
	Public WithEvents mencomm As System.Windows.Forms.Button
	Public WithEvents menroll As System.Windows.Forms.Button
	Public WithEvents fp As System.Windows.Forms.Panel
	Public WithEvents chkparms As System.Windows.Forms.CheckBox
	Public WithEvents FramePlus5 As System.Windows.Forms.GroupBox
	Public WithEvents chksyntax As System.Windows.Forms.CheckBox
	Public WithEvents FramePlus4 As System.Windows.Forms.GroupBox
	Public WithEvents txtstart As System.Windows.Forms.TextBox
	Public WithEvents VScroll1 As System.Windows.Forms.VScrollBar
	Public WithEvents FramePlus3 As System.Windows.Forms.GroupBox
	Public WithEvents comall As System.Windows.Forms.Button
	Public WithEvents comnone As System.Windows.Forms.Button
	Public WithEvents FramePlus2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdMore As System.Windows.Forms.Button
	Public WithEvents _optstop_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optstop_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optstop_2 As System.Windows.Forms.RadioButton
	Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	Public WithEvents _optcommit_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optcommit_1 As System.Windows.Forms.RadioButton
	Public WithEvents frame1 As System.Windows.Forms.GroupBox
	Public WithEvents lblerr As System.Windows.Forms.TextBox
	Public dlgOpen As System.Windows.Forms.OpenFileDialog
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Public dlgFont As System.Windows.Forms.FontDialog
	Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public WithEvents txtsql As System.Windows.Forms.TextBox
    Public WithEvents lblmode As System.Windows.Forms.Label
    Public WithEvents menscript As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents menshow As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents optcommit As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optstop As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents mensellall As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencop As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents s4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _menscript_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menscript_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menblank As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents s3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menrunsql As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menedit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menshow_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menshow_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menshow_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menshow_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menshow_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents s2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menstate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menrows As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menerrcodes As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents s1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menvar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mened As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.fp = New System.Windows.Forms.Panel()
        Me.comhalt = New System.Windows.Forms.Button()
        Me.compause = New System.Windows.Forms.Button()
        Me.comrun = New System.Windows.Forms.Button()
        Me.comexit = New System.Windows.Forms.Button()
        Me.comskip = New System.Windows.Forms.Button()
        Me.comret = New System.Windows.Forms.Button()
        Me.mencomm = New System.Windows.Forms.Button()
        Me.menroll = New System.Windows.Forms.Button()
        Me.FramePlus5 = New System.Windows.Forms.GroupBox()
        Me.chkparms = New System.Windows.Forms.CheckBox()
        Me.FramePlus4 = New System.Windows.Forms.GroupBox()
        Me.chksyntax = New System.Windows.Forms.CheckBox()
        Me.FramePlus3 = New System.Windows.Forms.GroupBox()
        Me.txtstart = New System.Windows.Forms.TextBox()
        Me.VScroll1 = New System.Windows.Forms.VScrollBar()
        Me.FramePlus2 = New System.Windows.Forms.GroupBox()
        Me.comall = New System.Windows.Forms.Button()
        Me.comnone = New System.Windows.Forms.Button()
        Me.FramePlus1 = New System.Windows.Forms.GroupBox()
        Me.cmdMore = New System.Windows.Forms.Button()
        Me._optstop_0 = New System.Windows.Forms.RadioButton()
        Me._optstop_1 = New System.Windows.Forms.RadioButton()
        Me._optstop_2 = New System.Windows.Forms.RadioButton()
        Me.frame1 = New System.Windows.Forms.GroupBox()
        Me._optcommit_0 = New System.Windows.Forms.RadioButton()
        Me._optcommit_1 = New System.Windows.Forms.RadioButton()
        Me.lblerr = New System.Windows.Forms.TextBox()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        Me.statmsg = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txtsql = New System.Windows.Forms.TextBox()
        Me.lblmode = New System.Windows.Forms.Label()
        Me.menscript = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._menscript_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menscript_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.menshow = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._menshow_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menshow_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menshow_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menshow_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me._menshow_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.optcommit = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optstop = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menprint = New System.Windows.Forms.ToolStripMenuItem()
        Me.menexit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menedit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mensellall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mencop = New System.Windows.Forms.ToolStripMenuItem()
        Me.s4 = New System.Windows.Forms.ToolStripSeparator()
        Me.menblank = New System.Windows.Forms.ToolStripMenuItem()
        Me.s3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menrcomm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menrunsql = New System.Windows.Forms.ToolStripMenuItem()
        Me.mv = New System.Windows.Forms.ToolStripMenuItem()
        Me.s2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menstate = New System.Windows.Forms.ToolStripMenuItem()
        Me.menrows = New System.Windows.Forms.ToolStripMenuItem()
        Me.x = New System.Windows.Forms.ToolStripSeparator()
        Me.menerrcodes = New System.Windows.Forms.ToolStripMenuItem()
        Me.s1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menvar = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mened = New System.Windows.Forms.ToolStripMenuItem()
        Me.mencopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.xgLog = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.fp.SuspendLayout()
        Me.FramePlus5.SuspendLayout()
        Me.FramePlus4.SuspendLayout()
        Me.FramePlus3.SuspendLayout()
        Me.FramePlus2.SuspendLayout()
        Me.FramePlus1.SuspendLayout()
        Me.frame1.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.menscript, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.menshow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optcommit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optstop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        CType(Me.xgLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fp
        '
        Me.fp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fp.BackColor = System.Drawing.Color.Transparent
        Me.fp.Controls.Add(Me.comhalt)
        Me.fp.Controls.Add(Me.compause)
        Me.fp.Controls.Add(Me.comrun)
        Me.fp.Controls.Add(Me.comexit)
        Me.fp.Controls.Add(Me.comskip)
        Me.fp.Controls.Add(Me.comret)
        Me.fp.Controls.Add(Me.mencomm)
        Me.fp.Controls.Add(Me.menroll)
        Me.fp.Cursor = System.Windows.Forms.Cursors.Default
        Me.fp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fp.Location = New System.Drawing.Point(8, 452)
        Me.fp.Name = "fp"
        Me.fp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fp.Size = New System.Drawing.Size(830, 41)
        Me.fp.TabIndex = 22
        '
        'comhalt
        '
        Me.comhalt.BackColor = System.Drawing.SystemColors.Control
        Me.comhalt.Cursor = System.Windows.Forms.Cursors.Default
        Me.comhalt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comhalt.Enabled = False
        Me.comhalt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comhalt.Location = New System.Drawing.Point(584, 8)
        Me.comhalt.Name = "comhalt"
        Me.comhalt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comhalt.Size = New System.Drawing.Size(81, 25)
        Me.comhalt.TabIndex = 30
        Me.comhalt.Text = "Abort"
        Me.comhalt.UseVisualStyleBackColor = True
        '
        'compause
        '
        Me.compause.BackColor = System.Drawing.SystemColors.Control
        Me.compause.Cursor = System.Windows.Forms.Cursors.Default
        Me.compause.Enabled = False
        Me.compause.ForeColor = System.Drawing.SystemColors.ControlText
        Me.compause.Location = New System.Drawing.Point(680, 8)
        Me.compause.Name = "compause"
        Me.compause.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.compause.Size = New System.Drawing.Size(81, 25)
        Me.compause.TabIndex = 29
        Me.compause.Text = "Pause"
        Me.compause.UseVisualStyleBackColor = True
        '
        'comrun
        '
        Me.comrun.BackColor = System.Drawing.SystemColors.Control
        Me.comrun.Cursor = System.Windows.Forms.Cursors.Default
        Me.comrun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comrun.Location = New System.Drawing.Point(0, 8)
        Me.comrun.Name = "comrun"
        Me.comrun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comrun.Size = New System.Drawing.Size(81, 25)
        Me.comrun.TabIndex = 28
        Me.comrun.Text = "Run"
        Me.comrun.UseVisualStyleBackColor = True
        '
        'comexit
        '
        Me.comexit.BackColor = System.Drawing.SystemColors.Control
        Me.comexit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comexit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comexit.Location = New System.Drawing.Point(192, 8)
        Me.comexit.Name = "comexit"
        Me.comexit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comexit.Size = New System.Drawing.Size(81, 25)
        Me.comexit.TabIndex = 27
        Me.comexit.Text = "Close"
        Me.comexit.UseVisualStyleBackColor = True
        '
        'comskip
        '
        Me.comskip.BackColor = System.Drawing.SystemColors.Control
        Me.comskip.Cursor = System.Windows.Forms.Cursors.Default
        Me.comskip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comskip.Location = New System.Drawing.Point(96, 8)
        Me.comskip.Name = "comskip"
        Me.comskip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comskip.Size = New System.Drawing.Size(81, 25)
        Me.comskip.TabIndex = 26
        Me.comskip.Text = "Skip"
        Me.comskip.UseVisualStyleBackColor = True
        Me.comskip.Visible = False
        '
        'comret
        '
        Me.comret.BackColor = System.Drawing.SystemColors.Control
        Me.comret.Cursor = System.Windows.Forms.Cursors.Default
        Me.comret.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comret.Location = New System.Drawing.Point(296, 8)
        Me.comret.Name = "comret"
        Me.comret.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comret.Size = New System.Drawing.Size(81, 25)
        Me.comret.TabIndex = 25
        Me.comret.Text = "Retry"
        Me.comret.UseVisualStyleBackColor = True
        Me.comret.Visible = False
        '
        'mencomm
        '
        Me.mencomm.BackColor = System.Drawing.SystemColors.Control
        Me.mencomm.Cursor = System.Windows.Forms.Cursors.Default
        Me.mencomm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mencomm.Location = New System.Drawing.Point(392, 8)
        Me.mencomm.Name = "mencomm"
        Me.mencomm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mencomm.Size = New System.Drawing.Size(81, 25)
        Me.mencomm.TabIndex = 24
        Me.mencomm.Text = "Commit"
        Me.mencomm.UseVisualStyleBackColor = True
        Me.mencomm.Visible = False
        '
        'menroll
        '
        Me.menroll.BackColor = System.Drawing.SystemColors.Control
        Me.menroll.Cursor = System.Windows.Forms.Cursors.Default
        Me.menroll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.menroll.Location = New System.Drawing.Point(488, 8)
        Me.menroll.Name = "menroll"
        Me.menroll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.menroll.Size = New System.Drawing.Size(81, 25)
        Me.menroll.TabIndex = 23
        Me.menroll.Text = "Rollback"
        Me.menroll.UseVisualStyleBackColor = True
        Me.menroll.Visible = False
        '
        'FramePlus5
        '
        Me.FramePlus5.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus5.Controls.Add(Me.chkparms)
        Me.FramePlus5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FramePlus5.Location = New System.Drawing.Point(737, 31)
        Me.FramePlus5.Name = "FramePlus5"
        Me.FramePlus5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus5.Size = New System.Drawing.Size(105, 41)
        Me.FramePlus5.TabIndex = 20
        Me.FramePlus5.TabStop = False
        Me.FramePlus5.Text = "Parameters"
        '
        'chkparms
        '
        Me.chkparms.BackColor = System.Drawing.SystemColors.Control
        Me.chkparms.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkparms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkparms.Location = New System.Drawing.Point(7, 16)
        Me.chkparms.Name = "chkparms"
        Me.chkparms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkparms.Size = New System.Drawing.Size(97, 17)
        Me.chkparms.TabIndex = 21
        Me.chkparms.Text = "Always Prompt"
        Me.chkparms.UseVisualStyleBackColor = False
        '
        'FramePlus4
        '
        Me.FramePlus4.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus4.Controls.Add(Me.chksyntax)
        Me.FramePlus4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FramePlus4.Location = New System.Drawing.Point(634, 31)
        Me.FramePlus4.Name = "FramePlus4"
        Me.FramePlus4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus4.Size = New System.Drawing.Size(97, 41)
        Me.FramePlus4.TabIndex = 18
        Me.FramePlus4.TabStop = False
        Me.FramePlus4.Text = "Check Syntax"
        '
        'chksyntax
        '
        Me.chksyntax.BackColor = System.Drawing.SystemColors.Control
        Me.chksyntax.Cursor = System.Windows.Forms.Cursors.Default
        Me.chksyntax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chksyntax.Location = New System.Drawing.Point(16, 16)
        Me.chksyntax.Name = "chksyntax"
        Me.chksyntax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chksyntax.Size = New System.Drawing.Size(55, 17)
        Me.chksyntax.TabIndex = 19
        Me.chksyntax.Text = "Yes"
        Me.chksyntax.UseVisualStyleBackColor = False
        '
        'FramePlus3
        '
        Me.FramePlus3.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus3.Controls.Add(Me.txtstart)
        Me.FramePlus3.Controls.Add(Me.VScroll1)
        Me.FramePlus3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FramePlus3.Location = New System.Drawing.Point(526, 31)
        Me.FramePlus3.Name = "FramePlus3"
        Me.FramePlus3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus3.Size = New System.Drawing.Size(102, 41)
        Me.FramePlus3.TabIndex = 15
        Me.FramePlus3.TabStop = False
        Me.FramePlus3.Text = "Start from Stmt"
        '
        'txtstart
        '
        Me.txtstart.AcceptsReturn = True
        Me.txtstart.BackColor = System.Drawing.SystemColors.Window
        Me.txtstart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtstart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtstart.Location = New System.Drawing.Point(16, 16)
        Me.txtstart.MaxLength = 0
        Me.txtstart.Name = "txtstart"
        Me.txtstart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtstart.Size = New System.Drawing.Size(47, 20)
        Me.txtstart.TabIndex = 17
        Me.txtstart.Text = "1"
        '
        'VScroll1
        '
        Me.VScroll1.Cursor = System.Windows.Forms.Cursors.Default
        Me.VScroll1.LargeChange = 1
        Me.VScroll1.Location = New System.Drawing.Point(68, 16)
        Me.VScroll1.Maximum = 1
        Me.VScroll1.Minimum = 1
        Me.VScroll1.Name = "VScroll1"
        Me.VScroll1.Size = New System.Drawing.Size(17, 20)
        Me.VScroll1.TabIndex = 16
        Me.VScroll1.TabStop = True
        Me.VScroll1.Value = 1
        '
        'FramePlus2
        '
        Me.FramePlus2.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus2.Controls.Add(Me.comall)
        Me.FramePlus2.Controls.Add(Me.comnone)
        Me.FramePlus2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FramePlus2.Location = New System.Drawing.Point(406, 31)
        Me.FramePlus2.Name = "FramePlus2"
        Me.FramePlus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus2.Size = New System.Drawing.Size(105, 41)
        Me.FramePlus2.TabIndex = 12
        Me.FramePlus2.TabStop = False
        Me.FramePlus2.Text = "Select"
        '
        'comall
        '
        Me.comall.BackColor = System.Drawing.SystemColors.Control
        Me.comall.Cursor = System.Windows.Forms.Cursors.Default
        Me.comall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comall.Location = New System.Drawing.Point(8, 16)
        Me.comall.Name = "comall"
        Me.comall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comall.Size = New System.Drawing.Size(40, 20)
        Me.comall.TabIndex = 14
        Me.comall.Text = "All"
        Me.comall.UseVisualStyleBackColor = True
        '
        'comnone
        '
        Me.comnone.BackColor = System.Drawing.SystemColors.Control
        Me.comnone.Cursor = System.Windows.Forms.Cursors.Default
        Me.comnone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comnone.Location = New System.Drawing.Point(56, 16)
        Me.comnone.Name = "comnone"
        Me.comnone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comnone.Size = New System.Drawing.Size(41, 19)
        Me.comnone.TabIndex = 13
        Me.comnone.Text = "None"
        Me.comnone.UseVisualStyleBackColor = True
        '
        'FramePlus1
        '
        Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus1.Controls.Add(Me.cmdMore)
        Me.FramePlus1.Controls.Add(Me._optstop_0)
        Me.FramePlus1.Controls.Add(Me._optstop_1)
        Me.FramePlus1.Controls.Add(Me._optstop_2)
        Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FramePlus1.Location = New System.Drawing.Point(119, 31)
        Me.FramePlus1.Name = "FramePlus1"
        Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus1.Size = New System.Drawing.Size(281, 41)
        Me.FramePlus1.TabIndex = 8
        Me.FramePlus1.TabStop = False
        Me.FramePlus1.Text = "Stop On Error?"
        '
        'cmdMore
        '
        Me.cmdMore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMore.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMore.Location = New System.Drawing.Point(234, 13)
        Me.cmdMore.Name = "cmdMore"
        Me.cmdMore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMore.Size = New System.Drawing.Size(40, 20)
        Me.cmdMore.TabIndex = 33
        Me.cmdMore.Text = "More"
        Me.cmdMore.UseVisualStyleBackColor = True
        '
        '_optstop_0
        '
        Me._optstop_0.BackColor = System.Drawing.SystemColors.Control
        Me._optstop_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optstop_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optstop.SetIndex(Me._optstop_0, CType(0, Short))
        Me._optstop_0.Location = New System.Drawing.Point(8, 16)
        Me._optstop_0.Name = "_optstop_0"
        Me._optstop_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optstop_0.Size = New System.Drawing.Size(49, 17)
        Me._optstop_0.TabIndex = 11
        Me._optstop_0.TabStop = True
        Me._optstop_0.Text = "Yes"
        Me._optstop_0.UseVisualStyleBackColor = False
        '
        '_optstop_1
        '
        Me._optstop_1.BackColor = System.Drawing.SystemColors.Control
        Me._optstop_1.Checked = True
        Me._optstop_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optstop_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optstop.SetIndex(Me._optstop_1, CType(1, Short))
        Me._optstop_1.Location = New System.Drawing.Point(59, 16)
        Me._optstop_1.Name = "_optstop_1"
        Me._optstop_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optstop_1.Size = New System.Drawing.Size(131, 17)
        Me._optstop_1.TabIndex = 10
        Me._optstop_1.TabStop = True
        Me._optstop_1.Text = "Ignore errors on Drops"
        Me._optstop_1.UseVisualStyleBackColor = False
        '
        '_optstop_2
        '
        Me._optstop_2.BackColor = System.Drawing.SystemColors.Control
        Me._optstop_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optstop_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optstop.SetIndex(Me._optstop_2, CType(2, Short))
        Me._optstop_2.Location = New System.Drawing.Point(192, 16)
        Me._optstop_2.Name = "_optstop_2"
        Me._optstop_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optstop_2.Size = New System.Drawing.Size(44, 17)
        Me._optstop_2.TabIndex = 9
        Me._optstop_2.TabStop = True
        Me._optstop_2.Text = "No"
        Me._optstop_2.UseVisualStyleBackColor = False
        '
        'frame1
        '
        Me.frame1.BackColor = System.Drawing.SystemColors.Control
        Me.frame1.Controls.Add(Me._optcommit_0)
        Me.frame1.Controls.Add(Me._optcommit_1)
        Me.frame1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.frame1.Location = New System.Drawing.Point(9, 31)
        Me.frame1.Name = "frame1"
        Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame1.Size = New System.Drawing.Size(104, 41)
        Me.frame1.TabIndex = 5
        Me.frame1.TabStop = False
        Me.frame1.Text = "Auto Commit"
        '
        '_optcommit_0
        '
        Me._optcommit_0.BackColor = System.Drawing.SystemColors.Control
        Me._optcommit_0.Checked = True
        Me._optcommit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcommit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcommit.SetIndex(Me._optcommit_0, CType(0, Short))
        Me._optcommit_0.Location = New System.Drawing.Point(8, 16)
        Me._optcommit_0.Name = "_optcommit_0"
        Me._optcommit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcommit_0.Size = New System.Drawing.Size(44, 19)
        Me._optcommit_0.TabIndex = 7
        Me._optcommit_0.TabStop = True
        Me._optcommit_0.Text = "On"
        Me._optcommit_0.UseVisualStyleBackColor = False
        '
        '_optcommit_1
        '
        Me._optcommit_1.BackColor = System.Drawing.SystemColors.Control
        Me._optcommit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcommit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcommit.SetIndex(Me._optcommit_1, CType(1, Short))
        Me._optcommit_1.Location = New System.Drawing.Point(52, 16)
        Me._optcommit_1.Name = "_optcommit_1"
        Me._optcommit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcommit_1.Size = New System.Drawing.Size(42, 19)
        Me._optcommit_1.TabIndex = 6
        Me._optcommit_1.TabStop = True
        Me._optcommit_1.Text = "Off"
        Me._optcommit_1.UseVisualStyleBackColor = False
        '
        'lblerr
        '
        Me.lblerr.AcceptsReturn = True
        Me.lblerr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblerr.BackColor = System.Drawing.SystemColors.Control
        Me.lblerr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lblerr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblerr.Location = New System.Drawing.Point(8, 380)
        Me.lblerr.MaxLength = 0
        Me.lblerr.Multiline = True
        Me.lblerr.Name = "lblerr"
        Me.lblerr.ReadOnly = True
        Me.lblerr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblerr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblerr.Size = New System.Drawing.Size(830, 41)
        Me.lblerr.TabIndex = 3
        '
        'statmsg
        '
        Me.statmsg.BackColor = System.Drawing.SystemColors.Control
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 510)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(843, 22)
        Me.statmsg.TabIndex = 1
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'txtsql
        '
        Me.txtsql.AcceptsReturn = True
        Me.txtsql.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsql.BackColor = System.Drawing.SystemColors.Window
        Me.txtsql.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsql.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsql.Location = New System.Drawing.Point(8, 300)
        Me.txtsql.MaxLength = 0
        Me.txtsql.Multiline = True
        Me.txtsql.Name = "txtsql"
        Me.txtsql.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtsql.Size = New System.Drawing.Size(830, 73)
        Me.txtsql.TabIndex = 4
        '
        'lblmode
        '
        Me.lblmode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblmode.BackColor = System.Drawing.Color.Cyan
        Me.lblmode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmode.ForeColor = System.Drawing.Color.Black
        Me.lblmode.Location = New System.Drawing.Point(8, 428)
        Me.lblmode.Name = "lblmode"
        Me.lblmode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblmode.Size = New System.Drawing.Size(830, 25)
        Me.lblmode.TabIndex = 0
        '
        '_menscript_0
        '
        Me.menscript.SetIndex(Me._menscript_0, CType(0, Short))
        Me._menscript_0.Name = "_menscript_0"
        Me._menscript_0.Size = New System.Drawing.Size(359, 22)
        Me._menscript_0.Text = "Copy script back to Run SQL &window"
        '
        '_menscript_1
        '
        Me.menscript.SetIndex(Me._menscript_1, CType(1, Short))
        Me._menscript_1.Name = "_menscript_1"
        Me._menscript_1.Size = New System.Drawing.Size(359, 22)
        Me._menscript_1.Text = "Copy script to &file"
        '
        '_menshow_0
        '
        Me.menshow.SetIndex(Me._menshow_0, CType(0, Short))
        Me._menshow_0.Name = "_menshow_0"
        Me._menshow_0.Size = New System.Drawing.Size(315, 22)
        Me._menshow_0.Text = "Show all"
        '
        '_menshow_1
        '
        Me.menshow.SetIndex(Me._menshow_1, CType(1, Short))
        Me._menshow_1.Name = "_menshow_1"
        Me._menshow_1.Size = New System.Drawing.Size(315, 22)
        Me._menshow_1.Text = "Show statments that failed"
        '
        '_menshow_2
        '
        Me.menshow.SetIndex(Me._menshow_2, CType(2, Short))
        Me._menshow_2.Name = "_menshow_2"
        Me._menshow_2.Size = New System.Drawing.Size(315, 22)
        Me._menshow_2.Text = "Show statements that succeeded"
        '
        '_menshow_3
        '
        Me.menshow.SetIndex(Me._menshow_3, CType(3, Short))
        Me._menshow_3.Name = "_menshow_3"
        Me._menshow_3.Size = New System.Drawing.Size(315, 22)
        Me._menshow_3.Text = "Show statements that have not yet run"
        '
        '_menshow_4
        '
        Me.menshow.SetIndex(Me._menshow_4, CType(4, Short))
        Me._menshow_4.Name = "_menshow_4"
        Me._menshow_4.Size = New System.Drawing.Size(315, 22)
        Me._menshow_4.Text = "Show statements that have affected zero rows"
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.SystemColors.Control
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.menedit, Me.mv, Me.menhelpt, Me.mened})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(843, 24)
        Me.MainMenu1.TabIndex = 33
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menprint, Me.menexit})
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'menprint
        '
        Me.menprint.Name = "menprint"
        Me.menprint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.menprint.Size = New System.Drawing.Size(167, 22)
        Me.menprint.Text = "Print Data"
        '
        'menexit
        '
        Me.menexit.Name = "menexit"
        Me.menexit.Size = New System.Drawing.Size(167, 22)
        Me.menexit.Text = "Close"
        '
        'menedit
        '
        Me.menedit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensellall, Me.mencop, Me.s4, Me._menscript_0, Me._menscript_1, Me.menblank, Me.s3, Me.menrcomm, Me.ToolStripSeparator1, Me.menrunsql})
        Me.menedit.Name = "menedit"
        Me.menedit.Size = New System.Drawing.Size(39, 20)
        Me.menedit.Text = "&Edit"
        '
        'mensellall
        '
        Me.mensellall.Name = "mensellall"
        Me.mensellall.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mensellall.Size = New System.Drawing.Size(359, 22)
        Me.mensellall.Text = "Select All"
        '
        'mencop
        '
        Me.mencop.Name = "mencop"
        Me.mencop.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mencop.Size = New System.Drawing.Size(359, 22)
        Me.mencop.Text = "&Copy Cells"
        '
        's4
        '
        Me.s4.Name = "s4"
        Me.s4.Size = New System.Drawing.Size(356, 6)
        '
        'menblank
        '
        Me.menblank.Name = "menblank"
        Me.menblank.Size = New System.Drawing.Size(359, 22)
        Me.menblank.Text = "When copying, include &blank line between statements"
        '
        's3
        '
        Me.s3.Name = "s3"
        Me.s3.Size = New System.Drawing.Size(356, 6)
        '
        'menrcomm
        '
        Me.menrcomm.Name = "menrcomm"
        Me.menrcomm.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.menrcomm.Size = New System.Drawing.Size(359, 22)
        Me.menrcomm.Text = "R&emove Comments from SQL"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(356, 6)
        '
        'menrunsql
        '
        Me.menrunsql.Name = "menrunsql"
        Me.menrunsql.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menrunsql.Size = New System.Drawing.Size(359, 22)
        Me.menrunsql.Text = "&Run SQL"
        '
        'mv
        '
        Me.mv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menshow_0, Me._menshow_1, Me._menshow_2, Me._menshow_3, Me._menshow_4, Me.s2, Me.menstate, Me.menrows, Me.x, Me.menerrcodes, Me.s1, Me.menvar})
        Me.mv.Name = "mv"
        Me.mv.Size = New System.Drawing.Size(44, 20)
        Me.mv.Text = "&View"
        '
        's2
        '
        Me.s2.Name = "s2"
        Me.s2.Size = New System.Drawing.Size(312, 6)
        '
        'menstate
        '
        Me.menstate.Name = "menstate"
        Me.menstate.Size = New System.Drawing.Size(315, 22)
        Me.menstate.Text = "Show SQLState"
        '
        'menrows
        '
        Me.menrows.Name = "menrows"
        Me.menrows.Size = New System.Drawing.Size(315, 22)
        Me.menrows.Text = "Show Number of Rows"
        '
        'x
        '
        Me.x.Name = "x"
        Me.x.Size = New System.Drawing.Size(312, 6)
        '
        'menerrcodes
        '
        Me.menerrcodes.Name = "menerrcodes"
        Me.menerrcodes.Size = New System.Drawing.Size(315, 22)
        Me.menerrcodes.Text = "Error code filter"
        '
        's1
        '
        Me.s1.Name = "s1"
        Me.s1.Size = New System.Drawing.Size(312, 6)
        '
        'menvar
        '
        Me.menvar.Name = "menvar"
        Me.menvar.Size = New System.Drawing.Size(315, 22)
        Me.menvar.Text = "Variable Row Height"
        '
        'menhelpt
        '
        Me.menhelpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhelp})
        Me.menhelpt.Name = "menhelpt"
        Me.menhelpt.Size = New System.Drawing.Size(44, 20)
        Me.menhelpt.Text = "&Help"
        '
        'menhelp
        '
        Me.menhelp.Name = "menhelp"
        Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhelp.Size = New System.Drawing.Size(118, 22)
        Me.menhelp.Text = "H&elp"
        '
        'mened
        '
        Me.mened.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mencopy})
        Me.mened.Name = "mened"
        Me.mened.Size = New System.Drawing.Size(39, 20)
        Me.mened.Text = "Edit"
        Me.mened.Visible = False
        '
        'mencopy
        '
        Me.mencopy.Name = "mencopy"
        Me.mencopy.Size = New System.Drawing.Size(130, 22)
        Me.mencopy.Text = "Copy Cells"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(360, 211)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker1.TabIndex = 34
        Me.DateTimePicker1.Visible = False
        '
        'xgLog
        '
        Me.xgLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgLog.DataRowTemplate = Me.dataRowTemplate1
        Me.xgLog.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.xgLog.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgLog.Location = New System.Drawing.Point(9, 77)
        Me.xgLog.Name = "xgLog"
        Me.xgLog.Size = New System.Drawing.Size(829, 209)
        Me.xgLog.TabIndex = 35
        Me.xgLog.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
        '
        'GroupByRow1
        '
        Me.GroupByRow1.Visible = False
        '
        'dbalog
        '
        Me.AcceptButton = Me.comret
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comhalt
        Me.ClientSize = New System.Drawing.Size(843, 532)
        Me.Controls.Add(Me.lblerr)
        Me.Controls.Add(Me.txtsql)
        Me.Controls.Add(Me.xgLog)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.fp)
        Me.Controls.Add(Me.FramePlus5)
        Me.Controls.Add(Me.FramePlus4)
        Me.Controls.Add(Me.FramePlus3)
        Me.Controls.Add(Me.FramePlus2)
        Me.Controls.Add(Me.FramePlus1)
        Me.Controls.Add(Me.frame1)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.lblmode)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(11, 38)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "dbalog"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Run"
        Me.fp.ResumeLayout(False)
        Me.FramePlus5.ResumeLayout(False)
        Me.FramePlus4.ResumeLayout(False)
        Me.FramePlus3.ResumeLayout(False)
        Me.FramePlus3.PerformLayout()
        Me.FramePlus2.ResumeLayout(False)
        Me.FramePlus1.ResumeLayout(False)
        Me.frame1.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.menscript, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.menshow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optcommit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optstop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.xgLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents xgLog As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menprint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menexit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menrcomm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
#End Region 
End Class
