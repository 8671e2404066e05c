<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbaexpl
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Form_Initialize_Renamed()
		AddHandler comex.Click, AddressOf comex_Click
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
	Public WithEvents _optsql_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optsql_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optsql_2 As System.Windows.Forms.RadioButton
	Public WithEvents comset As System.Windows.Forms.Button
	Public WithEvents frmsql As System.Windows.Forms.GroupBox
	Public WithEvents comex As System.Windows.Forms.Button
	Public WithEvents comadv As System.Windows.Forms.Button
	Public WithEvents cmbq As System.Windows.Forms.ComboBox
	Public dlgOpen As System.Windows.Forms.OpenFileDialog
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Public dlgFont As System.Windows.Forms.FontDialog
	Public dlgColor As System.Windows.Forms.ColorDialog
	Public dlgPrint As System.Windows.Forms.PrintDialog
	Public WithEvents txtsql As System.Windows.Forms.TextBox
	Public WithEvents comright As System.Windows.Forms.Button
	Public WithEvents comleft As System.Windows.Forms.Button
	Public WithEvents txtcost As System.Windows.Forms.TextBox
	Public WithEvents _comdelthis_1 As System.Windows.Forms.Button
	Public WithEvents _comdelthis_0 As System.Windows.Forms.Button
	Public WithEvents cmbexpl As System.Windows.Forms.ComboBox
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents comabort As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents lblq As System.Windows.Forms.Label
	Public WithEvents lblmsg As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents comdelthis As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents menpg As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents optsql As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents _menpg_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menpg_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menvd As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menv As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menhlp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnh As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmsql = New System.Windows.Forms.GroupBox
        Me._optsql_0 = New System.Windows.Forms.RadioButton
        Me._optsql_1 = New System.Windows.Forms.RadioButton
        Me._optsql_2 = New System.Windows.Forms.RadioButton
        Me.comset = New System.Windows.Forms.Button
        Me.comex = New System.Windows.Forms.Button
        Me.comadv = New System.Windows.Forms.Button
        Me.cmbq = New System.Windows.Forms.ComboBox
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.txtsql = New System.Windows.Forms.TextBox
        Me.comright = New System.Windows.Forms.Button
        Me.comleft = New System.Windows.Forms.Button
        Me.txtcost = New System.Windows.Forms.TextBox
        Me._comdelthis_1 = New System.Windows.Forms.Button
        Me._comdelthis_0 = New System.Windows.Forms.Button
        Me.cmbexpl = New System.Windows.Forms.ComboBox
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.comabort = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.lblq = New System.Windows.Forms.Label
        Me.lblmsg = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.comdelthis = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.menpg = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me._menpg_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._menpg_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.optsql = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem
        Me.menv = New System.Windows.Forms.ToolStripMenuItem
        Me.menvd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnh = New System.Windows.Forms.ToolStripMenuItem
        Me.menhlp = New System.Windows.Forms.ToolStripMenuItem
        Me.xgex = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.xgdet = New Xceed.Grid.GridControl
        Me.dataRowTemplate2 = New Xceed.Grid.DataRow
        Me.ColumnManagerRow2 = New Xceed.Grid.ColumnManagerRow
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.frmsql.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.comdelthis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.menpg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optsql, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        CType(Me.xgex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xgdet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmsql
        '
        Me.frmsql.BackColor = System.Drawing.SystemColors.Control
        Me.frmsql.Controls.Add(Me._optsql_0)
        Me.frmsql.Controls.Add(Me._optsql_1)
        Me.frmsql.Controls.Add(Me._optsql_2)
        Me.frmsql.Controls.Add(Me.comset)
        Me.frmsql.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmsql.Location = New System.Drawing.Point(2, 9)
        Me.frmsql.Name = "frmsql"
        Me.frmsql.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmsql.Size = New System.Drawing.Size(332, 41)
        Me.frmsql.TabIndex = 21
        Me.frmsql.TabStop = False
        Me.frmsql.Text = "Text"
        '
        '_optsql_0
        '
        Me._optsql_0.BackColor = System.Drawing.SystemColors.Control
        Me._optsql_0.Checked = True
        Me._optsql_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optsql_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optsql.SetIndex(Me._optsql_0, CType(0, Short))
        Me._optsql_0.Location = New System.Drawing.Point(8, 15)
        Me._optsql_0.Name = "_optsql_0"
        Me._optsql_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optsql_0.Size = New System.Drawing.Size(52, 21)
        Me._optsql_0.TabIndex = 25
        Me._optsql_0.TabStop = True
        Me._optsql_0.Text = "SQL"
        Me._optsql_0.UseVisualStyleBackColor = False
        '
        '_optsql_1
        '
        Me._optsql_1.BackColor = System.Drawing.SystemColors.Control
        Me._optsql_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optsql_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optsql.SetIndex(Me._optsql_1, CType(1, Short))
        Me._optsql_1.Location = New System.Drawing.Point(66, 15)
        Me._optsql_1.Name = "_optsql_1"
        Me._optsql_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optsql_1.Size = New System.Drawing.Size(97, 21)
        Me._optsql_1.TabIndex = 24
        Me._optsql_1.TabStop = True
        Me._optsql_1.Text = "Optimised SQL"
        Me._optsql_1.UseVisualStyleBackColor = False
        '
        '_optsql_2
        '
        Me._optsql_2.BackColor = System.Drawing.SystemColors.Control
        Me._optsql_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optsql_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optsql.SetIndex(Me._optsql_2, CType(2, Short))
        Me._optsql_2.Location = New System.Drawing.Point(170, 15)
        Me._optsql_2.Name = "_optsql_2"
        Me._optsql_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optsql_2.Size = New System.Drawing.Size(80, 21)
        Me._optsql_2.TabIndex = 23
        Me._optsql_2.TabStop = True
        Me._optsql_2.Text = "Comments"
        Me._optsql_2.UseVisualStyleBackColor = False
        '
        'comset
        '
        Me.comset.BackColor = System.Drawing.SystemColors.Control
        Me.comset.Cursor = System.Windows.Forms.Cursors.Default
        Me.comset.Enabled = False
        Me.comset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comset.Location = New System.Drawing.Point(256, 14)
        Me.comset.Name = "comset"
        Me.comset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comset.Size = New System.Drawing.Size(49, 22)
        Me.comset.TabIndex = 22
        Me.comset.Text = "Set"
        Me.comset.UseVisualStyleBackColor = True
        '
        'comex
        '
        Me.comex.BackColor = System.Drawing.SystemColors.Control
        Me.comex.Cursor = System.Windows.Forms.Cursors.Default
        Me.comex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comex.Location = New System.Drawing.Point(352, 65)
        Me.comex.Name = "comex"
        Me.comex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comex.Size = New System.Drawing.Size(145, 25)
        Me.comex.TabIndex = 19
        Me.comex.Text = "Run DB2 Explain Formatter"
        Me.comex.UseVisualStyleBackColor = True
        '
        'comadv
        '
        Me.comadv.BackColor = System.Drawing.SystemColors.Control
        Me.comadv.Cursor = System.Windows.Forms.Cursors.Default
        Me.comadv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comadv.Location = New System.Drawing.Point(184, 65)
        Me.comadv.Name = "comadv"
        Me.comadv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comadv.Size = New System.Drawing.Size(145, 25)
        Me.comadv.TabIndex = 18
        Me.comadv.Text = "Run DB2 Index Advisor"
        Me.comadv.UseVisualStyleBackColor = True
        '
        'cmbq
        '
        Me.cmbq.BackColor = System.Drawing.SystemColors.Window
        Me.cmbq.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbq.Location = New System.Drawing.Point(524, 22)
        Me.cmbq.Name = "cmbq"
        Me.cmbq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbq.Size = New System.Drawing.Size(177, 21)
        Me.cmbq.TabIndex = 15
        '
        'txtsql
        '
        Me.txtsql.AcceptsReturn = True
        Me.txtsql.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsql.BackColor = System.Drawing.SystemColors.Window
        Me.txtsql.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsql.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsql.Location = New System.Drawing.Point(8, 3)
        Me.txtsql.MaxLength = 0
        Me.txtsql.Multiline = True
        Me.txtsql.Name = "txtsql"
        Me.txtsql.ReadOnly = True
        Me.txtsql.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtsql.Size = New System.Drawing.Size(789, 130)
        Me.txtsql.TabIndex = 11
        '
        'comright
        '
        Me.comright.BackColor = System.Drawing.SystemColors.Control
        Me.comright.Cursor = System.Windows.Forms.Cursors.Default
        Me.comright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comright.Location = New System.Drawing.Point(288, 33)
        Me.comright.Name = "comright"
        Me.comright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comright.Size = New System.Drawing.Size(17, 21)
        Me.comright.TabIndex = 10
        Me.comright.Text = ">"
        Me.comright.UseVisualStyleBackColor = True
        '
        'comleft
        '
        Me.comleft.BackColor = System.Drawing.SystemColors.Control
        Me.comleft.Cursor = System.Windows.Forms.Cursors.Default
        Me.comleft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comleft.Location = New System.Drawing.Point(272, 33)
        Me.comleft.Name = "comleft"
        Me.comleft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comleft.Size = New System.Drawing.Size(17, 21)
        Me.comleft.TabIndex = 9
        Me.comleft.Text = "<"
        Me.comleft.UseVisualStyleBackColor = True
        '
        'txtcost
        '
        Me.txtcost.AcceptsReturn = True
        Me.txtcost.BackColor = System.Drawing.SystemColors.Window
        Me.txtcost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcost.Location = New System.Drawing.Point(48, 65)
        Me.txtcost.MaxLength = 0
        Me.txtcost.Name = "txtcost"
        Me.txtcost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcost.Size = New System.Drawing.Size(121, 20)
        Me.txtcost.TabIndex = 8
        '
        '_comdelthis_1
        '
        Me._comdelthis_1.BackColor = System.Drawing.SystemColors.Control
        Me._comdelthis_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comdelthis_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdelthis.SetIndex(Me._comdelthis_1, CType(1, Short))
        Me._comdelthis_1.Location = New System.Drawing.Point(440, 33)
        Me._comdelthis_1.Name = "_comdelthis_1"
        Me._comdelthis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comdelthis_1.Size = New System.Drawing.Size(145, 25)
        Me._comdelthis_1.TabIndex = 6
        Me._comdelthis_1.Text = "Delete all Plans except this"
        Me._comdelthis_1.UseVisualStyleBackColor = True
        '
        '_comdelthis_0
        '
        Me._comdelthis_0.BackColor = System.Drawing.SystemColors.Control
        Me._comdelthis_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comdelthis_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdelthis.SetIndex(Me._comdelthis_0, CType(0, Short))
        Me._comdelthis_0.Location = New System.Drawing.Point(320, 33)
        Me._comdelthis_0.Name = "_comdelthis_0"
        Me._comdelthis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comdelthis_0.Size = New System.Drawing.Size(105, 25)
        Me._comdelthis_0.TabIndex = 5
        Me._comdelthis_0.Text = "Delete this Plan"
        Me._comdelthis_0.UseVisualStyleBackColor = True
        '
        'cmbexpl
        '
        Me.cmbexpl.BackColor = System.Drawing.SystemColors.Window
        Me.cmbexpl.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbexpl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbexpl.Location = New System.Drawing.Point(48, 33)
        Me.cmbexpl.Name = "cmbexpl"
        Me.cmbexpl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbexpl.Size = New System.Drawing.Size(225, 21)
        Me.cmbexpl.TabIndex = 3
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 539)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(809, 22)
        Me.statmsg.TabIndex = 2
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comabort.Enabled = False
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(600, 33)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(49, 25)
        Me.comabort.TabIndex = 1
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(340, 21)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(73, 25)
        Me.comok.TabIndex = 0
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'lblq
        '
        Me.lblq.BackColor = System.Drawing.SystemColors.Control
        Me.lblq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblq.Location = New System.Drawing.Point(477, 25)
        Me.lblq.Name = "lblq"
        Me.lblq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblq.Size = New System.Drawing.Size(41, 17)
        Me.lblq.TabIndex = 16
        Me.lblq.Text = "Query"
        '
        'lblmsg
        '
        Me.lblmsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblmsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblmsg.Location = New System.Drawing.Point(176, 32)
        Me.lblmsg.Name = "lblmsg"
        Me.lblmsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblmsg.Size = New System.Drawing.Size(529, 33)
        Me.lblmsg.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(5, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(33, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Cost"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(33, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Plan"
        '
        'comdelthis
        '
        '
        'menpg
        '
        '
        '_menpg_0
        '
        Me.menpg.SetIndex(Me._menpg_0, CType(0, Short))
        Me._menpg_0.Name = "_menpg_0"
        Me._menpg_0.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me._menpg_0.Size = New System.Drawing.Size(165, 22)
        Me._menpg_0.Text = "Print &Grid"
        '
        '_menpg_1
        '
        Me.menpg.SetIndex(Me._menpg_1, CType(1, Short))
        Me._menpg_1.Name = "_menpg_1"
        Me._menpg_1.Size = New System.Drawing.Size(165, 22)
        Me._menpg_1.Text = "Print &Detail Grid"
        '
        'optsql
        '
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.menv, Me.mnh})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(809, 24)
        Me.MainMenu1.TabIndex = 22
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menpg_0, Me._menpg_1, Me.menclose})
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(165, 22)
        Me.menclose.Text = "&Close"
        '
        'menv
        '
        Me.menv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menvd})
        Me.menv.Name = "menv"
        Me.menv.Size = New System.Drawing.Size(44, 20)
        Me.menv.Text = "&View"
        '
        'menvd
        '
        Me.menvd.Name = "menvd"
        Me.menvd.Size = New System.Drawing.Size(129, 22)
        Me.menvd.Text = "Detail Grid"
        '
        'mnh
        '
        Me.mnh.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhlp})
        Me.mnh.Name = "mnh"
        Me.mnh.Size = New System.Drawing.Size(44, 20)
        Me.mnh.Text = "&Help"
        '
        'menhlp
        '
        Me.menhlp.Name = "menhlp"
        Me.menhlp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhlp.Size = New System.Drawing.Size(118, 22)
        Me.menhlp.Text = "H&elp"
        '
        'xgex
        '
        Me.xgex.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xgex.DataRowTemplate = Me.dataRowTemplate1
        Me.xgex.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgex.Location = New System.Drawing.Point(8, 3)
        Me.xgex.Name = "xgex"
        Me.xgex.Size = New System.Drawing.Size(453, 225)
        Me.xgex.TabIndex = 23
        '
        'ColumnManagerRow1
        '
        '
        'xgdet
        '
        Me.xgdet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgdet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xgdet.DataRowTemplate = Me.dataRowTemplate2
        Me.xgdet.FixedHeaderRows.Add(Me.ColumnManagerRow2)
        Me.xgdet.Location = New System.Drawing.Point(3, 0)
        Me.xgdet.Name = "xgdet"
        Me.xgdet.Size = New System.Drawing.Size(329, 228)
        Me.xgdet.TabIndex = 24
        '
        'ColumnManagerRow2
        '
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 104)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtsql)
        Me.SplitContainer1.Size = New System.Drawing.Size(809, 370)
        Me.SplitContainer1.SplitterDistance = 229
        Me.SplitContainer1.TabIndex = 25
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.xgex)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.xgdet)
        Me.SplitContainer2.Size = New System.Drawing.Size(809, 229)
        Me.SplitContainer2.SplitterDistance = 463
        Me.SplitContainer2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.cmbq)
        Me.Panel1.Controls.Add(Me.lblq)
        Me.Panel1.Controls.Add(Me.frmsql)
        Me.Panel1.Controls.Add(Me.comok)
        Me.Panel1.Location = New System.Drawing.Point(12, 476)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(787, 56)
        Me.Panel1.TabIndex = 26
        '
        'dbaexpl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comabort
        Me.ClientSize = New System.Drawing.Size(809, 561)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.comex)
        Me.Controls.Add(Me.comadv)
        Me.Controls.Add(Me.comright)
        Me.Controls.Add(Me.comleft)
        Me.Controls.Add(Me.txtcost)
        Me.Controls.Add(Me._comdelthis_1)
        Me.Controls.Add(Me._comdelthis_0)
        Me.Controls.Add(Me.cmbexpl)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.comabort)
        Me.Controls.Add(Me.lblmsg)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 42)
        Me.Name = "dbaexpl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Explain Plan"
        Me.frmsql.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.comdelthis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.menpg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optsql, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.xgex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xgdet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents xgex As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents xgdet As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate2 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow2 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
#End Region
End Class
