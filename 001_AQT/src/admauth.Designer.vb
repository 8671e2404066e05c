Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class admauth
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
 		MyBase.New()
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
    Public WithEvents txtauth As System.Windows.Forms.TextBox
    Public WithEvents frmauth As System.Windows.Forms.GroupBox
    Public WithEvents _optgen_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optgen_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optgen_2 As System.Windows.Forms.RadioButton
    Public WithEvents _comshow_0 As System.Windows.Forms.Button
    Public WithEvents _comshow_1 As System.Windows.Forms.Button
    Public WithEvents _comshow_2 As System.Windows.Forms.Button
    Public WithEvents _comgrant_0 As System.Windows.Forms.Button
    Public WithEvents _comgrant_1 As System.Windows.Forms.Button
    Public WithEvents _comgrant_2 As System.Windows.Forms.Button
    Public WithEvents comclear As System.Windows.Forms.Button
	Public WithEvents comabort As System.Windows.Forms.Button
	Public WithEvents comref As System.Windows.Forms.Button
	Public WithEvents comprev As System.Windows.Forms.Button
	Public WithEvents comexit As System.Windows.Forms.Button
	Public WithEvents comrun As System.Windows.Forms.Button
	Public WithEvents comreset As System.Windows.Forms.Button
	Public WithEvents frame1 As System.Windows.Forms.Panel
    Public WithEvents txtfilter As System.Windows.Forms.TextBox
    Public WithEvents comsel As System.Windows.Forms.Button
    Public WithEvents txtauthname As System.Windows.Forms.TextBox
    Public dlgOpen As System.Windows.Forms.OpenFileDialog
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menprev As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menrun As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents a As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _menviewg_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menviewg_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mens As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mentrans_0 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mentrans_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mentrans_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents ment As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menh As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menht As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents xg As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents InsertionRow1 As Xceed.Grid.InsertionRow
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents conY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents conG As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents comall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents menselt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mensel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menselc As System.Windows.Forms.ToolStripMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmauth = New System.Windows.Forms.GroupBox
        Me.txtauth = New System.Windows.Forms.TextBox
        Me._optgen_0 = New System.Windows.Forms.RadioButton
        Me._optgen_1 = New System.Windows.Forms.RadioButton
        Me._optgen_2 = New System.Windows.Forms.RadioButton
        Me._comshow_0 = New System.Windows.Forms.Button
        Me._comshow_1 = New System.Windows.Forms.Button
        Me._comshow_2 = New System.Windows.Forms.Button
        Me._comgrant_0 = New System.Windows.Forms.Button
        Me._comgrant_1 = New System.Windows.Forms.Button
        Me._comgrant_2 = New System.Windows.Forms.Button
        Me.frame1 = New System.Windows.Forms.Panel
        Me.comclear = New System.Windows.Forms.Button
        Me.comabort = New System.Windows.Forms.Button
        Me.comref = New System.Windows.Forms.Button
        Me.comprev = New System.Windows.Forms.Button
        Me.comexit = New System.Windows.Forms.Button
        Me.comrun = New System.Windows.Forms.Button
        Me.comreset = New System.Windows.Forms.Button
        Me.txtfilter = New System.Windows.Forms.TextBox
        Me.comsel = New System.Windows.Forms.Button
        Me.txtauthname = New System.Windows.Forms.TextBox
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me._mentrans_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mentrans_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mentrans_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._menviewg_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._menviewg_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem
        Me.menselt = New System.Windows.Forms.ToolStripMenuItem
        Me.mensel = New System.Windows.Forms.ToolStripMenuItem
        Me.menselc = New System.Windows.Forms.ToolStripMenuItem
        Me.mens = New System.Windows.Forms.ToolStripMenuItem
        Me.menprev = New System.Windows.Forms.ToolStripMenuItem
        Me.menrun = New System.Windows.Forms.ToolStripMenuItem
        Me.a = New System.Windows.Forms.ToolStripSeparator
        Me.ment = New System.Windows.Forms.ToolStripMenuItem
        Me.menht = New System.Windows.Forms.ToolStripMenuItem
        Me.menh = New System.Windows.Forms.ToolStripMenuItem
        Me.xg = New Xceed.Grid.GridControl
        Me.cm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.comall = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.conY = New System.Windows.Forms.ToolStripMenuItem
        Me.conG = New System.Windows.Forms.ToolStripMenuItem
        Me.conN = New System.Windows.Forms.ToolStripMenuItem
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.InsertionRow1 = New Xceed.Grid.InsertionRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.gb2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.frmauth.SuspendLayout()
        Me.frame1.SuspendLayout()
        Me.statmsg.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cm.SuspendLayout()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InsertionRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmauth
        '
        Me.frmauth.BackColor = System.Drawing.SystemColors.Control
        Me.frmauth.Controls.Add(Me.txtauth)
        Me.frmauth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmauth.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.frmauth.Location = New System.Drawing.Point(3, 306)
        Me.frmauth.Name = "frmauth"
        Me.frmauth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmauth.Size = New System.Drawing.Size(104, 41)
        Me.frmauth.TabIndex = 26
        Me.frmauth.TabStop = False
        Me.frmauth.Text = "SQLID"
        '
        'txtauth
        '
        Me.txtauth.AcceptsReturn = True
        Me.txtauth.BackColor = System.Drawing.SystemColors.Window
        Me.txtauth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtauth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtauth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtauth.Location = New System.Drawing.Point(8, 16)
        Me.txtauth.MaxLength = 0
        Me.txtauth.Name = "txtauth"
        Me.txtauth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtauth.Size = New System.Drawing.Size(90, 20)
        Me.txtauth.TabIndex = 27
        '
        '_optgen_0
        '
        Me._optgen_0.AutoSize = True
        Me._optgen_0.BackColor = System.Drawing.SystemColors.Control
        Me._optgen_0.Checked = True
        Me._optgen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optgen_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optgen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optgen_0.Location = New System.Drawing.Point(6, 19)
        Me._optgen_0.Name = "_optgen_0"
        Me._optgen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optgen_0.Size = New System.Drawing.Size(67, 17)
        Me._optgen_0.TabIndex = 25
        Me._optgen_0.TabStop = True
        Me._optgen_0.Text = "Changes"
        Me._optgen_0.UseVisualStyleBackColor = False
        '
        '_optgen_1
        '
        Me._optgen_1.AutoSize = True
        Me._optgen_1.BackColor = System.Drawing.SystemColors.Control
        Me._optgen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optgen_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optgen_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optgen_1.Location = New System.Drawing.Point(6, 39)
        Me._optgen_1.Name = "_optgen_1"
        Me._optgen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optgen_1.Size = New System.Drawing.Size(64, 17)
        Me._optgen_1.TabIndex = 24
        Me._optgen_1.TabStop = True
        Me._optgen_1.Text = "Grant all"
        Me._optgen_1.UseVisualStyleBackColor = False
        '
        '_optgen_2
        '
        Me._optgen_2.AutoSize = True
        Me._optgen_2.BackColor = System.Drawing.SystemColors.Control
        Me._optgen_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optgen_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optgen_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optgen_2.Location = New System.Drawing.Point(6, 61)
        Me._optgen_2.Name = "_optgen_2"
        Me._optgen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optgen_2.Size = New System.Drawing.Size(76, 17)
        Me._optgen_2.TabIndex = 23
        Me._optgen_2.TabStop = True
        Me._optgen_2.Text = "Revoke all"
        Me._optgen_2.UseVisualStyleBackColor = False
        '
        '_comshow_0
        '
        Me._comshow_0.BackColor = System.Drawing.SystemColors.Control
        Me._comshow_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comshow_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comshow_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comshow_0.Location = New System.Drawing.Point(13, 17)
        Me._comshow_0.Name = "_comshow_0"
        Me._comshow_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comshow_0.Size = New System.Drawing.Size(81, 25)
        Me._comshow_0.TabIndex = 21
        Me._comshow_0.Text = "Users"
        Me._comshow_0.UseVisualStyleBackColor = True
        '
        '_comshow_1
        '
        Me._comshow_1.BackColor = System.Drawing.SystemColors.Control
        Me._comshow_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comshow_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comshow_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comshow_1.Location = New System.Drawing.Point(13, 46)
        Me._comshow_1.Name = "_comshow_1"
        Me._comshow_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comshow_1.Size = New System.Drawing.Size(81, 25)
        Me._comshow_1.TabIndex = 20
        Me._comshow_1.Text = "Groups"
        Me._comshow_1.UseVisualStyleBackColor = True
        '
        '_comshow_2
        '
        Me._comshow_2.BackColor = System.Drawing.SystemColors.Control
        Me._comshow_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comshow_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comshow_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comshow_2.Location = New System.Drawing.Point(12, 76)
        Me._comshow_2.Name = "_comshow_2"
        Me._comshow_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comshow_2.Size = New System.Drawing.Size(81, 24)
        Me._comshow_2.TabIndex = 19
        Me._comshow_2.Text = "Roles"
        Me._comshow_2.UseVisualStyleBackColor = True
        '
        '_comgrant_0
        '
        Me._comgrant_0.BackColor = System.Drawing.SystemColors.Control
        Me._comgrant_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comgrant_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comgrant_0.Location = New System.Drawing.Point(3, 9)
        Me._comgrant_0.Name = "_comgrant_0"
        Me._comgrant_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comgrant_0.Size = New System.Drawing.Size(104, 25)
        Me._comgrant_0.TabIndex = 17
        Me._comgrant_0.Text = "Grant access"
        Me._comgrant_0.UseVisualStyleBackColor = True
        '
        '_comgrant_1
        '
        Me._comgrant_1.BackColor = System.Drawing.SystemColors.Control
        Me._comgrant_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comgrant_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comgrant_1.Location = New System.Drawing.Point(3, 39)
        Me._comgrant_1.Name = "_comgrant_1"
        Me._comgrant_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comgrant_1.Size = New System.Drawing.Size(104, 25)
        Me._comgrant_1.TabIndex = 16
        Me._comgrant_1.Text = "Grantable access"
        Me._comgrant_1.UseVisualStyleBackColor = True
        '
        '_comgrant_2
        '
        Me._comgrant_2.BackColor = System.Drawing.SystemColors.Control
        Me._comgrant_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comgrant_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comgrant_2.Location = New System.Drawing.Point(3, 69)
        Me._comgrant_2.Name = "_comgrant_2"
        Me._comgrant_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comgrant_2.Size = New System.Drawing.Size(104, 25)
        Me._comgrant_2.TabIndex = 15
        Me._comgrant_2.Text = "Revoke access"
        Me._comgrant_2.UseVisualStyleBackColor = True
        '
        'frame1
        '
        Me.frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frame1.BackColor = System.Drawing.Color.Transparent
        Me.frame1.Controls.Add(Me.comclear)
        Me.frame1.Controls.Add(Me.comabort)
        Me.frame1.Controls.Add(Me.comref)
        Me.frame1.Controls.Add(Me.comprev)
        Me.frame1.Controls.Add(Me.comexit)
        Me.frame1.Controls.Add(Me.comrun)
        Me.frame1.Controls.Add(Me.comreset)
        Me.frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame1.Location = New System.Drawing.Point(8, 417)
        Me.frame1.Name = "frame1"
        Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame1.Size = New System.Drawing.Size(604, 36)
        Me.frame1.TabIndex = 7
        '
        'comclear
        '
        Me.comclear.BackColor = System.Drawing.SystemColors.Control
        Me.comclear.Cursor = System.Windows.Forms.Cursors.Default
        Me.comclear.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comclear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comclear.Location = New System.Drawing.Point(264, 5)
        Me.comclear.Name = "comclear"
        Me.comclear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comclear.Size = New System.Drawing.Size(65, 25)
        Me.comclear.TabIndex = 28
        Me.comclear.Text = "Clear"
        Me.comclear.UseVisualStyleBackColor = True
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.Enabled = False
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(440, 5)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(65, 25)
        Me.comabort.TabIndex = 13
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'comref
        '
        Me.comref.BackColor = System.Drawing.SystemColors.Control
        Me.comref.Cursor = System.Windows.Forms.Cursors.Default
        Me.comref.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comref.Location = New System.Drawing.Point(352, 5)
        Me.comref.Name = "comref"
        Me.comref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comref.Size = New System.Drawing.Size(65, 25)
        Me.comref.TabIndex = 12
        Me.comref.Text = "Refresh"
        Me.comref.UseVisualStyleBackColor = True
        '
        'comprev
        '
        Me.comprev.BackColor = System.Drawing.SystemColors.Control
        Me.comprev.Cursor = System.Windows.Forms.Cursors.Default
        Me.comprev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comprev.Location = New System.Drawing.Point(88, 5)
        Me.comprev.Name = "comprev"
        Me.comprev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comprev.Size = New System.Drawing.Size(65, 25)
        Me.comprev.TabIndex = 11
        Me.comprev.Text = "Preview"
        Me.comprev.UseVisualStyleBackColor = True
        '
        'comexit
        '
        Me.comexit.BackColor = System.Drawing.SystemColors.Control
        Me.comexit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comexit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comexit.Location = New System.Drawing.Point(528, 5)
        Me.comexit.Name = "comexit"
        Me.comexit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comexit.Size = New System.Drawing.Size(65, 25)
        Me.comexit.TabIndex = 10
        Me.comexit.Text = "Close"
        Me.comexit.UseVisualStyleBackColor = True
        '
        'comrun
        '
        Me.comrun.BackColor = System.Drawing.SystemColors.Control
        Me.comrun.Cursor = System.Windows.Forms.Cursors.Default
        Me.comrun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comrun.Location = New System.Drawing.Point(0, 5)
        Me.comrun.Name = "comrun"
        Me.comrun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comrun.Size = New System.Drawing.Size(65, 25)
        Me.comrun.TabIndex = 9
        Me.comrun.Text = "Run"
        Me.comrun.UseVisualStyleBackColor = True
        '
        'comreset
        '
        Me.comreset.BackColor = System.Drawing.SystemColors.Control
        Me.comreset.Cursor = System.Windows.Forms.Cursors.Default
        Me.comreset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comreset.Location = New System.Drawing.Point(176, 5)
        Me.comreset.Name = "comreset"
        Me.comreset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comreset.Size = New System.Drawing.Size(65, 25)
        Me.comreset.TabIndex = 8
        Me.comreset.Text = "Reset"
        Me.comreset.UseVisualStyleBackColor = True
        '
        'txtfilter
        '
        Me.txtfilter.AcceptsReturn = True
        Me.txtfilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtfilter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtfilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfilter.Location = New System.Drawing.Point(446, 31)
        Me.txtfilter.MaxLength = 0
        Me.txtfilter.Name = "txtfilter"
        Me.txtfilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtfilter.Size = New System.Drawing.Size(73, 20)
        Me.txtfilter.TabIndex = 6
        '
        'comsel
        '
        Me.comsel.BackColor = System.Drawing.SystemColors.Control
        Me.comsel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comsel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.Location = New System.Drawing.Point(601, 29)
        Me.comsel.Name = "comsel"
        Me.comsel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comsel.Size = New System.Drawing.Size(33, 17)
        Me.comsel.TabIndex = 4
        Me.comsel.Text = "..."
        Me.comsel.UseVisualStyleBackColor = True
        Me.comsel.Visible = False
        '
        'txtauthname
        '
        Me.txtauthname.AcceptsReturn = True
        Me.txtauthname.BackColor = System.Drawing.SystemColors.Window
        Me.txtauthname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtauthname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtauthname.Location = New System.Drawing.Point(104, 31)
        Me.txtauthname.MaxLength = 0
        Me.txtauthname.Name = "txtauthname"
        Me.txtauthname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtauthname.Size = New System.Drawing.Size(297, 20)
        Me.txtauthname.TabIndex = 3
        '
        'statmsg
        '
        Me.statmsg.BackColor = System.Drawing.SystemColors.Control
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 464)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(682, 22)
        Me.statmsg.TabIndex = 1
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(667, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(418, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(33, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Filter"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(9, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "g"
        '
        '_mentrans_0
        '
        Me._mentrans_0.Name = "_mentrans_0"
        Me._mentrans_0.Size = New System.Drawing.Size(170, 22)
        Me._mentrans_0.Text = "&Begin Transaction"
        '
        '_mentrans_1
        '
        Me._mentrans_1.Enabled = False
        Me._mentrans_1.Name = "_mentrans_1"
        Me._mentrans_1.Size = New System.Drawing.Size(170, 22)
        Me._mentrans_1.Text = "&Commit"
        '
        '_mentrans_2
        '
        Me._mentrans_2.Enabled = False
        Me._mentrans_2.Name = "_mentrans_2"
        Me._mentrans_2.Size = New System.Drawing.Size(170, 22)
        Me._mentrans_2.Text = "&Rollback"
        '
        '_menviewg_0
        '
        Me._menviewg_0.Name = "_menviewg_0"
        Me._menviewg_0.Size = New System.Drawing.Size(261, 22)
        Me._menviewg_0.Text = "View / edit skeleton SQL for &Grants"
        '
        '_menviewg_1
        '
        Me._menviewg_1.Name = "_menviewg_1"
        Me._menviewg_1.Size = New System.Drawing.Size(261, 22)
        Me._menviewg_1.Text = "View / edit skeleton SQL for Re&vokes"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menclose, Me.menselt, Me.mens, Me.ment, Me.menht})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(682, 24)
        Me.MainMenu1.TabIndex = 15
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(45, 20)
        Me.menclose.Text = "&Close"
        '
        'menselt
        '
        Me.menselt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensel, Me.menselc})
        Me.menselt.Name = "menselt"
        Me.menselt.Size = New System.Drawing.Size(48, 20)
        Me.menselt.Text = "Select"
        '
        'mensel
        '
        Me.mensel.Name = "mensel"
        Me.mensel.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mensel.Size = New System.Drawing.Size(239, 22)
        Me.mensel.Text = "Select All"
        '
        'menselc
        '
        Me.menselc.Name = "menselc"
        Me.menselc.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.menselc.Size = New System.Drawing.Size(239, 22)
        Me.menselc.Text = "Select Selected Columns"
        '
        'mens
        '
        Me.mens.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menprev, Me.menrun, Me.a, Me._menviewg_0, Me._menviewg_1})
        Me.mens.Name = "mens"
        Me.mens.Size = New System.Drawing.Size(46, 20)
        Me.mens.Text = "&Script"
        '
        'menprev
        '
        Me.menprev.Name = "menprev"
        Me.menprev.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.menprev.Size = New System.Drawing.Size(261, 22)
        Me.menprev.Text = "&Preview"
        '
        'menrun
        '
        Me.menrun.Name = "menrun"
        Me.menrun.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.menrun.Size = New System.Drawing.Size(261, 22)
        Me.menrun.Text = "&Run"
        '
        'a
        '
        Me.a.Name = "a"
        Me.a.Size = New System.Drawing.Size(258, 6)
        '
        'ment
        '
        Me.ment.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mentrans_0, Me._mentrans_1, Me._mentrans_2})
        Me.ment.Name = "ment"
        Me.ment.Size = New System.Drawing.Size(75, 20)
        Me.ment.Text = "&Transaction"
        '
        'menht
        '
        Me.menht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menh})
        Me.menht.Name = "menht"
        Me.menht.Size = New System.Drawing.Size(40, 20)
        Me.menht.Text = "&Help"
        '
        'menh
        '
        Me.menh.Name = "menh"
        Me.menh.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menh.Size = New System.Drawing.Size(125, 22)
        Me.menh.Text = "H&elp"
        '
        'xg
        '
        Me.xg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.xg.ContextMenuStrip = Me.cm
        Me.xg.DataRowTemplate = Me.dataRowTemplate1
        Me.xg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xg.FixedFooterRows.Add(Me.InsertionRow1)
        Me.xg.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xg.Location = New System.Drawing.Point(0, 0)
        Me.xg.Name = "xg"
        Me.xg.SingleClickEdit = True
        Me.xg.Size = New System.Drawing.Size(538, 348)
        Me.xg.TabIndex = 16
        '
        'cm
        '
        Me.cm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.comall, Me.ToolStripSeparator1, Me.conY, Me.conG, Me.conN})
        Me.cm.Name = "cm"
        Me.cm.Size = New System.Drawing.Size(128, 98)
        '
        'comall
        '
        Me.comall.Name = "comall"
        Me.comall.Size = New System.Drawing.Size(127, 22)
        Me.comall.Text = "Select all"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(124, 6)
        '
        'conY
        '
        Me.conY.Name = "conY"
        Me.conY.Size = New System.Drawing.Size(127, 22)
        Me.conY.Text = "Y"
        '
        'conG
        '
        Me.conG.Name = "conG"
        Me.conG.Size = New System.Drawing.Size(127, 22)
        Me.conG.Text = "G"
        '
        'conN
        '
        Me.conN.Name = "conN"
        Me.conN.Size = New System.Drawing.Size(127, 22)
        Me.conN.Text = "N"
        '
        'dataRowTemplate1
        '
        Me.dataRowTemplate1.ShowFixedColumnSplitter = Xceed.Grid.ShowFixedColumnSplitter.None
        Me.dataRowTemplate1.VerticalAlignment = Xceed.Grid.VerticalAlignment.Center
        '
        'InsertionRow1
        '
        Me.InsertionRow1.Trimming = System.Drawing.StringTrimming.Word
        Me.InsertionRow1.VerticalAlignment = Xceed.Grid.VerticalAlignment.Center
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.Height = 17
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.xg)
        Me.Panel1.Location = New System.Drawing.Point(8, 60)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(540, 350)
        Me.Panel1.TabIndex = 17
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.gb2)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.frmauth)
        Me.Panel2.Controls.Add(Me._comgrant_0)
        Me.Panel2.Controls.Add(Me._comgrant_1)
        Me.Panel2.Controls.Add(Me._comgrant_2)
        Me.Panel2.Location = New System.Drawing.Point(563, 52)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(112, 350)
        Me.Panel2.TabIndex = 18
        '
        'gb2
        '
        Me.gb2.BackColor = System.Drawing.SystemColors.Control
        Me.gb2.Controls.Add(Me._optgen_2)
        Me.gb2.Controls.Add(Me._optgen_1)
        Me.gb2.Controls.Add(Me._optgen_0)
        Me.gb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb2.ForeColor = System.Drawing.Color.Blue
        Me.gb2.Location = New System.Drawing.Point(3, 216)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(104, 84)
        Me.gb2.TabIndex = 19
        Me.gb2.TabStop = False
        Me.gb2.Text = "Generate"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me._comshow_2)
        Me.GroupBox1.Controls.Add(Me._comshow_1)
        Me.GroupBox1.Controls.Add(Me._comshow_0)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(3, 102)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(104, 108)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Add to grid"
        '
        'admauth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.comclear
        Me.ClientSize = New System.Drawing.Size(682, 486)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.frame1)
        Me.Controls.Add(Me.txtfilter)
        Me.Controls.Add(Me.comsel)
        Me.Controls.Add(Me.txtauthname)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 50)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "admauth"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form1"
        Me.frmauth.ResumeLayout(False)
        Me.frmauth.PerformLayout()
        Me.frame1.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cm.ResumeLayout(False)
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InsertionRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
