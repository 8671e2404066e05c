<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbacomplist
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Form_Initialize_Renamed()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents _optout_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optout_1 As System.Windows.Forms.RadioButton
	Public WithEvents txtfile As System.Windows.Forms.TextBox
	Public WithEvents comselfile As System.Windows.Forms.Button
	Public WithEvents comview As System.Windows.Forms.Button
	Public WithEvents _optfopt_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optfopt_1 As System.Windows.Forms.RadioButton
	Public WithEvents frmfile As System.Windows.Forms.GroupBox
	Public WithEvents _opts_1 As System.Windows.Forms.RadioButton
	Public WithEvents _opts_0 As System.Windows.Forms.RadioButton
	Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	Public WithEvents _optcomp_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optwhat_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optwhat_1 As System.Windows.Forms.RadioButton
	Public WithEvents frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cmbdbs As System.Windows.Forms.ComboBox
	Public WithEvents _txts_1 As System.Windows.Forms.TextBox
	Public WithEvents comsel As System.Windows.Forms.Button
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents frmto As System.Windows.Forms.GroupBox
	Public WithEvents _txtd_0 As System.Windows.Forms.TextBox
	Public WithEvents _txts_0 As System.Windows.Forms.TextBox
	Public WithEvents txtfilter As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents frmfrom As System.Windows.Forms.GroupBox
	Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents _Comok_0 As System.Windows.Forms.Button
    Public WithEvents comdoit As System.Windows.Forms.Button
    Public WithEvents _SSTab_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents lblwarn As System.Windows.Forms.Label
    Public WithEvents _Comok_1 As System.Windows.Forms.Button
    Public WithEvents comthis As System.Windows.Forms.Button
    Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents _SSTab_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab As System.Windows.Forms.TabControl
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public WithEvents Comok As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents optcomp As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optfopt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optout As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents opts As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optwhat As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtd As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txts As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents menexit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensa As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mene As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mengen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ment As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menht As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SSTab = New System.Windows.Forms.TabControl
        Me._SSTab_TabPage0 = New System.Windows.Forms.TabPage
        Me.frmfile = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me._optout_1 = New System.Windows.Forms.RadioButton
        Me._optout_0 = New System.Windows.Forms.RadioButton
        Me.txtfile = New System.Windows.Forms.TextBox
        Me.comselfile = New System.Windows.Forms.Button
        Me.comview = New System.Windows.Forms.Button
        Me._optfopt_0 = New System.Windows.Forms.RadioButton
        Me._optfopt_1 = New System.Windows.Forms.RadioButton
        Me.FramePlus1 = New System.Windows.Forms.GroupBox
        Me._opts_1 = New System.Windows.Forms.RadioButton
        Me._opts_0 = New System.Windows.Forms.RadioButton
        Me.frame3 = New System.Windows.Forms.GroupBox
        Me.frmwhat = New System.Windows.Forms.GroupBox
        Me._optcomp_1 = New System.Windows.Forms.RadioButton
        Me._optcomp_0 = New System.Windows.Forms.RadioButton
        Me._optwhat_0 = New System.Windows.Forms.RadioButton
        Me._optwhat_1 = New System.Windows.Forms.RadioButton
        Me.frmto = New System.Windows.Forms.GroupBox
        Me.cmbdbs = New System.Windows.Forms.ComboBox
        Me._txts_1 = New System.Windows.Forms.TextBox
        Me.comsel = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.frmfrom = New System.Windows.Forms.GroupBox
        Me._txtd_0 = New System.Windows.Forms.TextBox
        Me._txts_0 = New System.Windows.Forms.TextBox
        Me.txtfilter = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me._Comok_0 = New System.Windows.Forms.Button
        Me.comdoit = New System.Windows.Forms.Button
        Me._SSTab_TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.xgcomp = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.lblwarn = New System.Windows.Forms.Label
        Me._Comok_1 = New System.Windows.Forms.Button
        Me.comthis = New System.Windows.Forms.Button
        Me.comabort = New System.Windows.Forms.Button
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Comok = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.optcomp = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optfopt = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optout = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.opts = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optwhat = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.txtd = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txts = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menexit = New System.Windows.Forms.ToolStripMenuItem
        Me.mene = New System.Windows.Forms.ToolStripMenuItem
        Me.mensa = New System.Windows.Forms.ToolStripMenuItem
        Me.menec = New System.Windows.Forms.ToolStripMenuItem
        Me.menpt = New System.Windows.Forms.ToolStripMenuItem
        Me.menpd = New System.Windows.Forms.ToolStripMenuItem
        Me.ment = New System.Windows.Forms.ToolStripMenuItem
        Me.mengen = New System.Windows.Forms.ToolStripMenuItem
        Me.menht = New System.Windows.Forms.ToolStripMenuItem
        Me.menh = New System.Windows.Forms.ToolStripMenuItem
        Me.SSTab.SuspendLayout()
        Me._SSTab_TabPage0.SuspendLayout()
        Me.frmfile.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.FramePlus1.SuspendLayout()
        Me.frame3.SuspendLayout()
        Me.frmwhat.SuspendLayout()
        Me.frmto.SuspendLayout()
        Me.frmfrom.SuspendLayout()
        Me._SSTab_TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.xgcomp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statmsg.SuspendLayout()
        CType(Me.Comok, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optcomp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optfopt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optwhat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab
        '
        Me.SSTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSTab.Controls.Add(Me._SSTab_TabPage0)
        Me.SSTab.Controls.Add(Me._SSTab_TabPage1)
        Me.SSTab.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab.Location = New System.Drawing.Point(12, 27)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 1
        Me.SSTab.Size = New System.Drawing.Size(560, 509)
        Me.SSTab.TabIndex = 1
        '
        '_SSTab_TabPage0
        '
        Me._SSTab_TabPage0.Controls.Add(Me.frmfile)
        Me._SSTab_TabPage0.Controls.Add(Me.FramePlus1)
        Me._SSTab_TabPage0.Controls.Add(Me.frame3)
        Me._SSTab_TabPage0.Controls.Add(Me.frmto)
        Me._SSTab_TabPage0.Controls.Add(Me.frmfrom)
        Me._SSTab_TabPage0.Controls.Add(Me._Comok_0)
        Me._SSTab_TabPage0.Controls.Add(Me.comdoit)
        Me._SSTab_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage0.Name = "_SSTab_TabPage0"
        Me._SSTab_TabPage0.Size = New System.Drawing.Size(556, 487)
        Me._SSTab_TabPage0.TabIndex = 0
        Me._SSTab_TabPage0.Text = "Options"
        '
        'frmfile
        '
        Me.frmfile.BackColor = System.Drawing.SystemColors.Control
        Me.frmfile.Controls.Add(Me.GroupBox1)
        Me.frmfile.Controls.Add(Me.txtfile)
        Me.frmfile.Controls.Add(Me.comselfile)
        Me.frmfile.Controls.Add(Me.comview)
        Me.frmfile.Controls.Add(Me._optfopt_0)
        Me.frmfile.Controls.Add(Me._optfopt_1)
        Me.frmfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmfile.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.frmfile.Location = New System.Drawing.Point(176, 272)
        Me.frmfile.Name = "frmfile"
        Me.frmfile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmfile.Size = New System.Drawing.Size(377, 141)
        Me.frmfile.TabIndex = 31
        Me.frmfile.TabStop = False
        Me.frmfile.Text = "Output results to"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me._optout_1)
        Me.GroupBox1.Controls.Add(Me._optout_0)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(16, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(140, 63)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        '
        '_optout_1
        '
        Me._optout_1.BackColor = System.Drawing.SystemColors.Control
        Me._optout_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optout_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optout_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optout.SetIndex(Me._optout_1, CType(1, Short))
        Me._optout_1.Location = New System.Drawing.Point(6, 39)
        Me._optout_1.Name = "_optout_1"
        Me._optout_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optout_1.Size = New System.Drawing.Size(41, 17)
        Me._optout_1.TabIndex = 38
        Me._optout_1.TabStop = True
        Me._optout_1.Text = "File"
        Me._optout_1.UseVisualStyleBackColor = False
        '
        '_optout_0
        '
        Me._optout_0.BackColor = System.Drawing.SystemColors.Control
        Me._optout_0.Checked = True
        Me._optout_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optout_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optout_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optout.SetIndex(Me._optout_0, CType(0, Short))
        Me._optout_0.Location = New System.Drawing.Point(6, 10)
        Me._optout_0.Name = "_optout_0"
        Me._optout_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optout_0.Size = New System.Drawing.Size(89, 25)
        Me._optout_0.TabIndex = 39
        Me._optout_0.TabStop = True
        Me._optout_0.Text = "Result-grid"
        Me._optout_0.UseVisualStyleBackColor = False
        '
        'txtfile
        '
        Me.txtfile.AcceptsReturn = True
        Me.txtfile.BackColor = System.Drawing.SystemColors.Window
        Me.txtfile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfile.Location = New System.Drawing.Point(16, 91)
        Me.txtfile.MaxLength = 0
        Me.txtfile.Name = "txtfile"
        Me.txtfile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtfile.Size = New System.Drawing.Size(273, 20)
        Me.txtfile.TabIndex = 36
        '
        'comselfile
        '
        Me.comselfile.BackColor = System.Drawing.SystemColors.Control
        Me.comselfile.Cursor = System.Windows.Forms.Cursors.Default
        Me.comselfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comselfile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comselfile.Location = New System.Drawing.Point(296, 91)
        Me.comselfile.Name = "comselfile"
        Me.comselfile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comselfile.Size = New System.Drawing.Size(25, 19)
        Me.comselfile.TabIndex = 35
        Me.comselfile.Text = "..."
        Me.comselfile.UseVisualStyleBackColor = True
        '
        'comview
        '
        Me.comview.BackColor = System.Drawing.SystemColors.Control
        Me.comview.Cursor = System.Windows.Forms.Cursors.Default
        Me.comview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comview.Location = New System.Drawing.Point(328, 91)
        Me.comview.Name = "comview"
        Me.comview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comview.Size = New System.Drawing.Size(41, 19)
        Me.comview.TabIndex = 34
        Me.comview.Text = "View"
        Me.comview.UseVisualStyleBackColor = True
        '
        '_optfopt_0
        '
        Me._optfopt_0.BackColor = System.Drawing.SystemColors.Control
        Me._optfopt_0.Checked = True
        Me._optfopt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optfopt_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optfopt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optfopt.SetIndex(Me._optfopt_0, CType(0, Short))
        Me._optfopt_0.Location = New System.Drawing.Point(16, 115)
        Me._optfopt_0.Name = "_optfopt_0"
        Me._optfopt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optfopt_0.Size = New System.Drawing.Size(65, 17)
        Me._optfopt_0.TabIndex = 33
        Me._optfopt_0.TabStop = True
        Me._optfopt_0.Text = "Replace"
        Me._optfopt_0.UseVisualStyleBackColor = False
        '
        '_optfopt_1
        '
        Me._optfopt_1.BackColor = System.Drawing.SystemColors.Control
        Me._optfopt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optfopt_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optfopt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optfopt.SetIndex(Me._optfopt_1, CType(1, Short))
        Me._optfopt_1.Location = New System.Drawing.Point(88, 115)
        Me._optfopt_1.Name = "_optfopt_1"
        Me._optfopt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optfopt_1.Size = New System.Drawing.Size(65, 17)
        Me._optfopt_1.TabIndex = 32
        Me._optfopt_1.TabStop = True
        Me._optfopt_1.Text = "Append"
        Me._optfopt_1.UseVisualStyleBackColor = False
        '
        'FramePlus1
        '
        Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus1.Controls.Add(Me._opts_1)
        Me.FramePlus1.Controls.Add(Me._opts_0)
        Me.FramePlus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FramePlus1.Location = New System.Drawing.Point(16, 272)
        Me.FramePlus1.Name = "FramePlus1"
        Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus1.Size = New System.Drawing.Size(137, 73)
        Me.FramePlus1.TabIndex = 28
        Me.FramePlus1.TabStop = False
        Me.FramePlus1.Text = "Report on"
        '
        '_opts_1
        '
        Me._opts_1.BackColor = System.Drawing.SystemColors.Control
        Me._opts_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opts_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opts_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opts.SetIndex(Me._opts_1, CType(1, Short))
        Me._opts_1.Location = New System.Drawing.Point(8, 48)
        Me._opts_1.Name = "_opts_1"
        Me._opts_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opts_1.Size = New System.Drawing.Size(121, 19)
        Me._opts_1.TabIndex = 30
        Me._opts_1.TabStop = True
        Me._opts_1.Text = "Only those different"
        Me._opts_1.UseVisualStyleBackColor = False
        '
        '_opts_0
        '
        Me._opts_0.BackColor = System.Drawing.SystemColors.Control
        Me._opts_0.Checked = True
        Me._opts_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opts_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opts_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opts.SetIndex(Me._opts_0, CType(0, Short))
        Me._opts_0.Location = New System.Drawing.Point(8, 24)
        Me._opts_0.Name = "_opts_0"
        Me._opts_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opts_0.Size = New System.Drawing.Size(89, 18)
        Me._opts_0.TabIndex = 29
        Me._opts_0.TabStop = True
        Me._opts_0.Text = "All Tables"
        Me._opts_0.UseVisualStyleBackColor = False
        '
        'frame3
        '
        Me.frame3.BackColor = System.Drawing.SystemColors.Control
        Me.frame3.Controls.Add(Me.frmwhat)
        Me.frame3.Controls.Add(Me._optwhat_0)
        Me.frame3.Controls.Add(Me._optwhat_1)
        Me.frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frame3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.frame3.Location = New System.Drawing.Point(16, 184)
        Me.frame3.Name = "frame3"
        Me.frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame3.Size = New System.Drawing.Size(537, 81)
        Me.frame3.TabIndex = 22
        Me.frame3.TabStop = False
        Me.frame3.Text = "Compare Method"
        '
        'frmwhat
        '
        Me.frmwhat.Controls.Add(Me._optcomp_1)
        Me.frmwhat.Controls.Add(Me._optcomp_0)
        Me.frmwhat.Location = New System.Drawing.Point(360, 14)
        Me.frmwhat.Name = "frmwhat"
        Me.frmwhat.Size = New System.Drawing.Size(169, 61)
        Me.frmwhat.TabIndex = 26
        Me.frmwhat.TabStop = False
        Me.frmwhat.Text = "Compare column detail by"
        '
        '_optcomp_1
        '
        Me._optcomp_1.BackColor = System.Drawing.SystemColors.Control
        Me._optcomp_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcomp_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optcomp_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optcomp_1.Location = New System.Drawing.Point(10, 39)
        Me._optcomp_1.Name = "_optcomp_1"
        Me._optcomp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcomp_1.Size = New System.Drawing.Size(97, 17)
        Me._optcomp_1.TabIndex = 26
        Me._optcomp_1.TabStop = True
        Me._optcomp_1.Text = "Column Name"
        Me._optcomp_1.UseVisualStyleBackColor = False
        '
        '_optcomp_0
        '
        Me._optcomp_0.BackColor = System.Drawing.SystemColors.Control
        Me._optcomp_0.Checked = True
        Me._optcomp_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcomp_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optcomp_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcomp.SetIndex(Me._optcomp_0, CType(0, Short))
        Me._optcomp_0.Location = New System.Drawing.Point(11, 18)
        Me._optcomp_0.Name = "_optcomp_0"
        Me._optcomp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcomp_0.Size = New System.Drawing.Size(131, 17)
        Me._optcomp_0.TabIndex = 27
        Me._optcomp_0.TabStop = True
        Me._optcomp_0.Text = "Column Number"
        Me._optcomp_0.UseVisualStyleBackColor = False
        '
        '_optwhat_0
        '
        Me._optwhat_0.BackColor = System.Drawing.SystemColors.Control
        Me._optwhat_0.Checked = True
        Me._optwhat_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optwhat_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optwhat_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optwhat.SetIndex(Me._optwhat_0, CType(0, Short))
        Me._optwhat_0.Location = New System.Drawing.Point(8, 16)
        Me._optwhat_0.Name = "_optwhat_0"
        Me._optwhat_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optwhat_0.Size = New System.Drawing.Size(281, 25)
        Me._optwhat_0.TabIndex = 24
        Me._optwhat_0.TabStop = True
        Me._optwhat_0.Text = "Fast (Table Names and, if available, Column Counts)"
        Me._optwhat_0.UseVisualStyleBackColor = False
        '
        '_optwhat_1
        '
        Me._optwhat_1.BackColor = System.Drawing.SystemColors.Control
        Me._optwhat_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optwhat_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optwhat_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optwhat.SetIndex(Me._optwhat_1, CType(1, Short))
        Me._optwhat_1.Location = New System.Drawing.Point(8, 40)
        Me._optwhat_1.Name = "_optwhat_1"
        Me._optwhat_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optwhat_1.Size = New System.Drawing.Size(201, 25)
        Me._optwhat_1.TabIndex = 23
        Me._optwhat_1.TabStop = True
        Me._optwhat_1.Text = "Full (Column Detail)"
        Me._optwhat_1.UseVisualStyleBackColor = False
        '
        'frmto
        '
        Me.frmto.BackColor = System.Drawing.SystemColors.Control
        Me.frmto.Controls.Add(Me.cmbdbs)
        Me.frmto.Controls.Add(Me._txts_1)
        Me.frmto.Controls.Add(Me.comsel)
        Me.frmto.Controls.Add(Me.Label4)
        Me.frmto.Controls.Add(Me.Label3)
        Me.frmto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmto.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.frmto.Location = New System.Drawing.Point(16, 120)
        Me.frmto.Name = "frmto"
        Me.frmto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmto.Size = New System.Drawing.Size(537, 49)
        Me.frmto.TabIndex = 16
        Me.frmto.TabStop = False
        Me.frmto.Text = "To"
        '
        'cmbdbs
        '
        Me.cmbdbs.BackColor = System.Drawing.SystemColors.Window
        Me.cmbdbs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbdbs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbdbs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdbs.Location = New System.Drawing.Point(344, 16)
        Me.cmbdbs.Name = "cmbdbs"
        Me.cmbdbs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbdbs.Size = New System.Drawing.Size(169, 21)
        Me.cmbdbs.TabIndex = 19
        '
        '_txts_1
        '
        Me._txts_1.AcceptsReturn = True
        Me._txts_1.BackColor = System.Drawing.SystemColors.Window
        Me._txts_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txts_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txts_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txts.SetIndex(Me._txts_1, CType(1, Short))
        Me._txts_1.Location = New System.Drawing.Point(79, 13)
        Me._txts_1.MaxLength = 0
        Me._txts_1.Name = "_txts_1"
        Me._txts_1.ReadOnly = True
        Me._txts_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txts_1.Size = New System.Drawing.Size(157, 20)
        Me._txts_1.TabIndex = 18
        '
        'comsel
        '
        Me.comsel.BackColor = System.Drawing.SystemColors.Control
        Me.comsel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comsel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comsel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.Location = New System.Drawing.Point(242, 14)
        Me.comsel.Name = "comsel"
        Me.comsel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comsel.Size = New System.Drawing.Size(25, 19)
        Me.comsel.TabIndex = 17
        Me.comsel.Text = "..."
        Me.comsel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(72, 17)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "In Schema"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(281, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(59, 17)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Database"
        '
        'frmfrom
        '
        Me.frmfrom.BackColor = System.Drawing.SystemColors.Control
        Me.frmfrom.Controls.Add(Me._txtd_0)
        Me.frmfrom.Controls.Add(Me._txts_0)
        Me.frmfrom.Controls.Add(Me.txtfilter)
        Me.frmfrom.Controls.Add(Me.Label2)
        Me.frmfrom.Controls.Add(Me.Label1)
        Me.frmfrom.Controls.Add(Me.Label5)
        Me.frmfrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmfrom.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.frmfrom.Location = New System.Drawing.Point(16, 15)
        Me.frmfrom.Name = "frmfrom"
        Me.frmfrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmfrom.Size = New System.Drawing.Size(537, 81)
        Me.frmfrom.TabIndex = 9
        Me.frmfrom.TabStop = False
        Me.frmfrom.Text = "Compare Definition of"
        '
        '_txtd_0
        '
        Me._txtd_0.AcceptsReturn = True
        Me._txtd_0.BackColor = System.Drawing.SystemColors.Control
        Me._txtd_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtd_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtd_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtd.SetIndex(Me._txtd_0, CType(0, Short))
        Me._txtd_0.Location = New System.Drawing.Point(344, 21)
        Me._txtd_0.MaxLength = 0
        Me._txtd_0.Name = "_txtd_0"
        Me._txtd_0.ReadOnly = True
        Me._txtd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtd_0.Size = New System.Drawing.Size(169, 20)
        Me._txtd_0.TabIndex = 12
        '
        '_txts_0
        '
        Me._txts_0.AcceptsReturn = True
        Me._txts_0.BackColor = System.Drawing.SystemColors.Control
        Me._txts_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txts_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txts_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txts.SetIndex(Me._txts_0, CType(0, Short))
        Me._txts_0.Location = New System.Drawing.Point(79, 24)
        Me._txts_0.MaxLength = 0
        Me._txts_0.Name = "_txts_0"
        Me._txts_0.ReadOnly = True
        Me._txts_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txts_0.Size = New System.Drawing.Size(157, 20)
        Me._txts_0.TabIndex = 11
        '
        'txtfilter
        '
        Me.txtfilter.AcceptsReturn = True
        Me.txtfilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtfilter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtfilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtfilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfilter.Location = New System.Drawing.Point(79, 48)
        Me.txtfilter.MaxLength = 0
        Me.txtfilter.Name = "txtfilter"
        Me.txtfilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtfilter.Size = New System.Drawing.Size(89, 20)
        Me.txtfilter.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(72, 17)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "In Schema"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(281, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(66, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Database"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(49, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Filter"
        '
        '_Comok_0
        '
        Me._Comok_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._Comok_0.BackColor = System.Drawing.SystemColors.Control
        Me._Comok_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Comok_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Comok.SetIndex(Me._Comok_0, CType(0, Short))
        Me._Comok_0.Location = New System.Drawing.Point(488, 448)
        Me._Comok_0.Name = "_Comok_0"
        Me._Comok_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Comok_0.Size = New System.Drawing.Size(57, 25)
        Me._Comok_0.TabIndex = 3
        Me._Comok_0.Text = "Close"
        Me._Comok_0.UseVisualStyleBackColor = True
        '
        'comdoit
        '
        Me.comdoit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comdoit.BackColor = System.Drawing.SystemColors.Control
        Me.comdoit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdoit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdoit.Location = New System.Drawing.Point(16, 448)
        Me.comdoit.Name = "comdoit"
        Me.comdoit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdoit.Size = New System.Drawing.Size(97, 25)
        Me.comdoit.TabIndex = 2
        Me.comdoit.Text = "Do Compare"
        Me.comdoit.UseVisualStyleBackColor = True
        '
        '_SSTab_TabPage1
        '
        Me._SSTab_TabPage1.Controls.Add(Me.Panel1)
        Me._SSTab_TabPage1.Controls.Add(Me.lblwarn)
        Me._SSTab_TabPage1.Controls.Add(Me._Comok_1)
        Me._SSTab_TabPage1.Controls.Add(Me.comthis)
        Me._SSTab_TabPage1.Controls.Add(Me.comabort)
        Me._SSTab_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_TabPage1.Name = "_SSTab_TabPage1"
        Me._SSTab_TabPage1.Size = New System.Drawing.Size(552, 483)
        Me._SSTab_TabPage1.TabIndex = 1
        Me._SSTab_TabPage1.Text = "Results"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.xgcomp)
        Me.Panel1.Location = New System.Drawing.Point(11, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(532, 411)
        Me.Panel1.TabIndex = 10
        '
        'xgcomp
        '
        Me.xgcomp.DataRowTemplate = Me.dataRowTemplate1
        Me.xgcomp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xgcomp.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.xgcomp.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgcomp.Location = New System.Drawing.Point(0, 0)
        Me.xgcomp.Name = "xgcomp"
        Me.xgcomp.Size = New System.Drawing.Size(530, 409)
        Me.xgcomp.TabIndex = 9
        Me.dataRowTemplate1.Visible = True
        Me.GroupByRow1.Visible = False
        '
        'lblwarn
        '
        Me.lblwarn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblwarn.BackColor = System.Drawing.Color.Transparent
        Me.lblwarn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblwarn.ForeColor = System.Drawing.Color.Red
        Me.lblwarn.Location = New System.Drawing.Point(8, 406)
        Me.lblwarn.Name = "lblwarn"
        Me.lblwarn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblwarn.Size = New System.Drawing.Size(535, 21)
        Me.lblwarn.TabIndex = 7
        '
        '_Comok_1
        '
        Me._Comok_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._Comok_1.BackColor = System.Drawing.SystemColors.Control
        Me._Comok_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Comok_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Comok.SetIndex(Me._Comok_1, CType(1, Short))
        Me._Comok_1.Location = New System.Drawing.Point(470, 440)
        Me._Comok_1.Name = "_Comok_1"
        Me._Comok_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Comok_1.Size = New System.Drawing.Size(73, 25)
        Me._Comok_1.TabIndex = 4
        Me._Comok_1.Text = "Close"
        Me._Comok_1.UseCompatibleTextRendering = True
        Me._Comok_1.UseVisualStyleBackColor = True
        '
        'comthis
        '
        Me.comthis.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comthis.BackColor = System.Drawing.SystemColors.Control
        Me.comthis.Cursor = System.Windows.Forms.Cursors.Default
        Me.comthis.Enabled = False
        Me.comthis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comthis.Location = New System.Drawing.Point(11, 440)
        Me.comthis.Name = "comthis"
        Me.comthis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comthis.Size = New System.Drawing.Size(124, 25)
        Me.comthis.TabIndex = 5
        Me.comthis.Text = "Compare Columns"
        Me.comthis.UseCompatibleTextRendering = True
        Me.comthis.UseVisualStyleBackColor = True
        '
        'comabort
        '
        Me.comabort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(252, 440)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(73, 25)
        Me.comabort.TabIndex = 6
        Me.comabort.Text = "Abort"
        Me.comabort.UseCompatibleTextRendering = True
        Me.comabort.UseVisualStyleBackColor = True
        '
        'statmsg
        '
        Me.statmsg.BackColor = System.Drawing.SystemColors.Control
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 553)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(583, 22)
        Me.statmsg.TabIndex = 0
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menexit, Me.mene, Me.menpt, Me.ment, Me.menht})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(583, 24)
        Me.MainMenu1.TabIndex = 2
        '
        'menexit
        '
        Me.menexit.Name = "menexit"
        Me.menexit.Size = New System.Drawing.Size(37, 20)
        Me.menexit.Text = "&Exit"
        '
        'mene
        '
        Me.mene.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensa, Me.menec})
        Me.mene.Enabled = False
        Me.mene.Name = "mene"
        Me.mene.Size = New System.Drawing.Size(37, 20)
        Me.mene.Text = "&Edit"
        '
        'mensa
        '
        Me.mensa.Name = "mensa"
        Me.mensa.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mensa.Size = New System.Drawing.Size(174, 22)
        Me.mensa.Text = "&Select All"
        '
        'menec
        '
        Me.menec.Name = "menec"
        Me.menec.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.menec.Size = New System.Drawing.Size(174, 22)
        Me.menec.Text = "&Copy Cells"
        '
        'menpt
        '
        Me.menpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menpd})
        Me.menpt.Enabled = False
        Me.menpt.Name = "menpt"
        Me.menpt.Size = New System.Drawing.Size(41, 20)
        Me.menpt.Text = "&Print"
        '
        'menpd
        '
        Me.menpd.Name = "menpd"
        Me.menpd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.menpd.Size = New System.Drawing.Size(171, 22)
        Me.menpd.Text = "Print &Data"
        '
        'ment
        '
        Me.ment.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mengen})
        Me.ment.Name = "ment"
        Me.ment.Size = New System.Drawing.Size(44, 20)
        Me.ment.Text = "&Tools"
        '
        'mengen
        '
        Me.mengen.Name = "mengen"
        Me.mengen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mengen.Size = New System.Drawing.Size(289, 22)
        Me.mengen.Text = "&Generate Batch Control statement"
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
        'dbacomplist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(583, 575)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(11, 57)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "dbacomplist"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Compare Tables in Schema"
        Me.SSTab.ResumeLayout(False)
        Me._SSTab_TabPage0.ResumeLayout(False)
        Me.frmfile.ResumeLayout(False)
        Me.frmfile.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.FramePlus1.ResumeLayout(False)
        Me.frame3.ResumeLayout(False)
        Me.frmwhat.ResumeLayout(False)
        Me.frmto.ResumeLayout(False)
        Me.frmto.PerformLayout()
        Me.frmfrom.ResumeLayout(False)
        Me.frmfrom.PerformLayout()
        Me._SSTab_TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.xgcomp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.Comok, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optcomp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optfopt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optwhat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents frmwhat As System.Windows.Forms.GroupBox
    Public WithEvents _optcomp_1 As System.Windows.Forms.RadioButton
    Friend WithEvents xgcomp As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
#End Region 
End Class
