<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbaddl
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
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents _optschema_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optschema_1 As System.Windows.Forms.RadioButton
	Public WithEvents txtschema As System.Windows.Forms.TextBox
	Public WithEvents FramePlus6 As System.Windows.Forms.GroupBox
	Public WithEvents _optto_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optto_1 As System.Windows.Forms.RadioButton
	Public WithEvents txtfname As System.Windows.Forms.TextBox
	Public WithEvents comsel As System.Windows.Forms.Button
	Public WithEvents FramePlus5 As System.Windows.Forms.GroupBox
	Public WithEvents _optdtype_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optdtype_1 As System.Windows.Forms.RadioButton
	Public WithEvents frame6 As System.Windows.Forms.GroupBox
	Public WithEvents _opttabview_0 As System.Windows.Forms.RadioButton
	Public WithEvents _opttabview_1 As System.Windows.Forms.RadioButton
	Public WithEvents frame3 As System.Windows.Forms.GroupBox
	Public WithEvents chkdef As System.Windows.Forms.CheckBox
	Public WithEvents chkccomm As System.Windows.Forms.CheckBox
	Public WithEvents chktcomm As System.Windows.Forms.CheckBox
	Public WithEvents FramePlus2 As System.Windows.Forms.GroupBox
	Public WithEvents _opttab_0 As System.Windows.Forms.RadioButton
	Public WithEvents _opttab_1 As System.Windows.Forms.RadioButton
	Public WithEvents frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmbdbs As System.Windows.Forms.ComboBox
	Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents comclear As System.Windows.Forms.Button
	Public WithEvents comselall As System.Windows.Forms.Button
	Public WithEvents comgen As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents optdtype As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optschema As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents opttab As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents opttabview As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optto As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents xgSel As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.FramePlus6 = New System.Windows.Forms.GroupBox
        Me._optschema_0 = New System.Windows.Forms.RadioButton
        Me._optschema_1 = New System.Windows.Forms.RadioButton
        Me.txtschema = New System.Windows.Forms.TextBox
        Me.FramePlus5 = New System.Windows.Forms.GroupBox
        Me._optto_0 = New System.Windows.Forms.RadioButton
        Me._optto_1 = New System.Windows.Forms.RadioButton
        Me.txtfname = New System.Windows.Forms.TextBox
        Me.comsel = New System.Windows.Forms.Button
        Me.frame6 = New System.Windows.Forms.GroupBox
        Me._optdtype_0 = New System.Windows.Forms.RadioButton
        Me._optdtype_1 = New System.Windows.Forms.RadioButton
        Me.frame3 = New System.Windows.Forms.GroupBox
        Me._opttabview_0 = New System.Windows.Forms.RadioButton
        Me._opttabview_1 = New System.Windows.Forms.RadioButton
        Me.FramePlus2 = New System.Windows.Forms.GroupBox
        Me.chkdef = New System.Windows.Forms.CheckBox
        Me.chkccomm = New System.Windows.Forms.CheckBox
        Me.chktcomm = New System.Windows.Forms.CheckBox
        Me.frame1 = New System.Windows.Forms.GroupBox
        Me._opttab_0 = New System.Windows.Forms.RadioButton
        Me._opttab_1 = New System.Windows.Forms.RadioButton
        Me.cmbdbs = New System.Windows.Forms.ComboBox
        Me.comabort = New System.Windows.Forms.Button
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.comclear = New System.Windows.Forms.Button
        Me.comselall = New System.Windows.Forms.Button
        Me.comgen = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optdtype = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optschema = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.opttab = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.opttabview = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optto = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem
        Me.menhelpt = New System.Windows.Forms.ToolStripMenuItem
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.xgSel = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.FramePlus6.SuspendLayout()
        Me.FramePlus5.SuspendLayout()
        Me.frame6.SuspendLayout()
        Me.frame3.SuspendLayout()
        Me.FramePlus2.SuspendLayout()
        Me.frame1.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.optdtype, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optschema, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opttab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opttabview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        CType(Me.xgSel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FramePlus6
        '
        Me.FramePlus6.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus6.Controls.Add(Me._optschema_0)
        Me.FramePlus6.Controls.Add(Me._optschema_1)
        Me.FramePlus6.Controls.Add(Me.txtschema)
        Me.FramePlus6.ForeColor = System.Drawing.Color.Blue
        Me.FramePlus6.Location = New System.Drawing.Point(12, 406)
        Me.FramePlus6.Name = "FramePlus6"
        Me.FramePlus6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus6.Size = New System.Drawing.Size(225, 57)
        Me.FramePlus6.TabIndex = 27
        Me.FramePlus6.TabStop = False
        Me.FramePlus6.Text = "Include Schema Name?"
        '
        '_optschema_0
        '
        Me._optschema_0.BackColor = System.Drawing.SystemColors.Control
        Me._optschema_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optschema_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optschema.SetIndex(Me._optschema_0, CType(0, Short))
        Me._optschema_0.Location = New System.Drawing.Point(8, 16)
        Me._optschema_0.Name = "_optschema_0"
        Me._optschema_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optschema_0.Size = New System.Drawing.Size(49, 17)
        Me._optschema_0.TabIndex = 30
        Me._optschema_0.TabStop = True
        Me._optschema_0.Text = "Yes"
        Me._optschema_0.UseVisualStyleBackColor = False
        '
        '_optschema_1
        '
        Me._optschema_1.BackColor = System.Drawing.SystemColors.Control
        Me._optschema_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optschema_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optschema.SetIndex(Me._optschema_1, CType(1, Short))
        Me._optschema_1.Location = New System.Drawing.Point(8, 32)
        Me._optschema_1.Name = "_optschema_1"
        Me._optschema_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optschema_1.Size = New System.Drawing.Size(49, 17)
        Me._optschema_1.TabIndex = 29
        Me._optschema_1.TabStop = True
        Me._optschema_1.Text = "No"
        Me._optschema_1.UseVisualStyleBackColor = False
        '
        'txtschema
        '
        Me.txtschema.AcceptsReturn = True
        Me.txtschema.BackColor = System.Drawing.SystemColors.Window
        Me.txtschema.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtschema.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtschema.Location = New System.Drawing.Point(64, 16)
        Me.txtschema.MaxLength = 0
        Me.txtschema.Name = "txtschema"
        Me.txtschema.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtschema.Size = New System.Drawing.Size(153, 20)
        Me.txtschema.TabIndex = 28
        '
        'FramePlus5
        '
        Me.FramePlus5.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus5.Controls.Add(Me._optto_0)
        Me.FramePlus5.Controls.Add(Me._optto_1)
        Me.FramePlus5.Controls.Add(Me.txtfname)
        Me.FramePlus5.Controls.Add(Me.comsel)
        Me.FramePlus5.ForeColor = System.Drawing.Color.Blue
        Me.FramePlus5.Location = New System.Drawing.Point(12, 310)
        Me.FramePlus5.Name = "FramePlus5"
        Me.FramePlus5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus5.Size = New System.Drawing.Size(225, 89)
        Me.FramePlus5.TabIndex = 22
        Me.FramePlus5.TabStop = False
        Me.FramePlus5.Text = "Output DDL to"
        '
        '_optto_0
        '
        Me._optto_0.BackColor = System.Drawing.SystemColors.Control
        Me._optto_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optto_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optto.SetIndex(Me._optto_0, CType(0, Short))
        Me._optto_0.Location = New System.Drawing.Point(16, 16)
        Me._optto_0.Name = "_optto_0"
        Me._optto_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optto_0.Size = New System.Drawing.Size(65, 17)
        Me._optto_0.TabIndex = 26
        Me._optto_0.TabStop = True
        Me._optto_0.Text = "Window"
        Me._optto_0.UseVisualStyleBackColor = False
        '
        '_optto_1
        '
        Me._optto_1.BackColor = System.Drawing.SystemColors.Control
        Me._optto_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optto_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optto.SetIndex(Me._optto_1, CType(1, Short))
        Me._optto_1.Location = New System.Drawing.Point(96, 16)
        Me._optto_1.Name = "_optto_1"
        Me._optto_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optto_1.Size = New System.Drawing.Size(41, 17)
        Me._optto_1.TabIndex = 25
        Me._optto_1.TabStop = True
        Me._optto_1.Text = "File"
        Me._optto_1.UseVisualStyleBackColor = False
        '
        'txtfname
        '
        Me.txtfname.AcceptsReturn = True
        Me.txtfname.BackColor = System.Drawing.SystemColors.Window
        Me.txtfname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtfname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfname.Location = New System.Drawing.Point(8, 46)
        Me.txtfname.MaxLength = 0
        Me.txtfname.Multiline = True
        Me.txtfname.Name = "txtfname"
        Me.txtfname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtfname.Size = New System.Drawing.Size(209, 35)
        Me.txtfname.TabIndex = 24
        '
        'comsel
        '
        Me.comsel.BackColor = System.Drawing.SystemColors.Control
        Me.comsel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comsel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.Location = New System.Drawing.Point(168, 16)
        Me.comsel.Name = "comsel"
        Me.comsel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comsel.Size = New System.Drawing.Size(49, 27)
        Me.comsel.TabIndex = 23
        Me.comsel.Text = "Select"
        Me.comsel.UseVisualStyleBackColor = True
        '
        'frame6
        '
        Me.frame6.BackColor = System.Drawing.SystemColors.Control
        Me.frame6.Controls.Add(Me._optdtype_0)
        Me.frame6.Controls.Add(Me._optdtype_1)
        Me.frame6.ForeColor = System.Drawing.Color.Blue
        Me.frame6.Location = New System.Drawing.Point(12, 254)
        Me.frame6.Name = "frame6"
        Me.frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame6.Size = New System.Drawing.Size(225, 49)
        Me.frame6.TabIndex = 19
        Me.frame6.TabStop = False
        Me.frame6.Text = "Native or User-Defined Data Types?"
        '
        '_optdtype_0
        '
        Me._optdtype_0.BackColor = System.Drawing.SystemColors.Control
        Me._optdtype_0.Checked = True
        Me._optdtype_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optdtype_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optdtype.SetIndex(Me._optdtype_0, CType(0, Short))
        Me._optdtype_0.Location = New System.Drawing.Point(8, 16)
        Me._optdtype_0.Name = "_optdtype_0"
        Me._optdtype_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optdtype_0.Size = New System.Drawing.Size(65, 17)
        Me._optdtype_0.TabIndex = 21
        Me._optdtype_0.TabStop = True
        Me._optdtype_0.Text = "Native"
        Me._optdtype_0.UseVisualStyleBackColor = False
        '
        '_optdtype_1
        '
        Me._optdtype_1.BackColor = System.Drawing.SystemColors.Control
        Me._optdtype_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optdtype_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optdtype.SetIndex(Me._optdtype_1, CType(1, Short))
        Me._optdtype_1.Location = New System.Drawing.Point(80, 16)
        Me._optdtype_1.Name = "_optdtype_1"
        Me._optdtype_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optdtype_1.Size = New System.Drawing.Size(89, 17)
        Me._optdtype_1.TabIndex = 20
        Me._optdtype_1.Text = "User-Defined"
        Me._optdtype_1.UseVisualStyleBackColor = False
        '
        'frame3
        '
        Me.frame3.BackColor = System.Drawing.SystemColors.Control
        Me.frame3.Controls.Add(Me._opttabview_0)
        Me.frame3.Controls.Add(Me._opttabview_1)
        Me.frame3.ForeColor = System.Drawing.Color.Blue
        Me.frame3.Location = New System.Drawing.Point(12, 192)
        Me.frame3.Name = "frame3"
        Me.frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame3.Size = New System.Drawing.Size(169, 57)
        Me.frame3.TabIndex = 16
        Me.frame3.TabStop = False
        Me.frame3.Text = "Generate Views as Tables?"
        '
        '_opttabview_0
        '
        Me._opttabview_0.BackColor = System.Drawing.SystemColors.Control
        Me._opttabview_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttabview_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opttabview.SetIndex(Me._opttabview_0, CType(0, Short))
        Me._opttabview_0.Location = New System.Drawing.Point(16, 24)
        Me._opttabview_0.Name = "_opttabview_0"
        Me._opttabview_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttabview_0.Size = New System.Drawing.Size(49, 27)
        Me._opttabview_0.TabIndex = 18
        Me._opttabview_0.TabStop = True
        Me._opttabview_0.Text = "Yes"
        Me._opttabview_0.UseVisualStyleBackColor = False
        '
        '_opttabview_1
        '
        Me._opttabview_1.BackColor = System.Drawing.SystemColors.Control
        Me._opttabview_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttabview_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opttabview.SetIndex(Me._opttabview_1, CType(1, Short))
        Me._opttabview_1.Location = New System.Drawing.Point(69, 24)
        Me._opttabview_1.Name = "_opttabview_1"
        Me._opttabview_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttabview_1.Size = New System.Drawing.Size(57, 27)
        Me._opttabview_1.TabIndex = 17
        Me._opttabview_1.TabStop = True
        Me._opttabview_1.Text = "No"
        Me._opttabview_1.UseVisualStyleBackColor = False
        '
        'FramePlus2
        '
        Me.FramePlus2.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus2.Controls.Add(Me.chkdef)
        Me.FramePlus2.Controls.Add(Me.chkccomm)
        Me.FramePlus2.Controls.Add(Me.chktcomm)
        Me.FramePlus2.ForeColor = System.Drawing.Color.Blue
        Me.FramePlus2.Location = New System.Drawing.Point(12, 88)
        Me.FramePlus2.Name = "FramePlus2"
        Me.FramePlus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus2.Size = New System.Drawing.Size(169, 98)
        Me.FramePlus2.TabIndex = 12
        Me.FramePlus2.TabStop = False
        Me.FramePlus2.Text = "Options"
        '
        'chkdef
        '
        Me.chkdef.BackColor = System.Drawing.SystemColors.Control
        Me.chkdef.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkdef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.Location = New System.Drawing.Point(16, 48)
        Me.chkdef.Name = "chkdef"
        Me.chkdef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkdef.Size = New System.Drawing.Size(121, 25)
        Me.chkdef.TabIndex = 15
        Me.chkdef.Text = "Default Values"
        Me.chkdef.UseVisualStyleBackColor = False
        '
        'chkccomm
        '
        Me.chkccomm.BackColor = System.Drawing.SystemColors.Control
        Me.chkccomm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkccomm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkccomm.Location = New System.Drawing.Point(16, 72)
        Me.chkccomm.Name = "chkccomm"
        Me.chkccomm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkccomm.Size = New System.Drawing.Size(121, 25)
        Me.chkccomm.TabIndex = 14
        Me.chkccomm.Text = "Column Comments"
        Me.chkccomm.UseVisualStyleBackColor = False
        '
        'chktcomm
        '
        Me.chktcomm.BackColor = System.Drawing.SystemColors.Control
        Me.chktcomm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktcomm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktcomm.Location = New System.Drawing.Point(16, 24)
        Me.chktcomm.Name = "chktcomm"
        Me.chktcomm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktcomm.Size = New System.Drawing.Size(121, 25)
        Me.chktcomm.TabIndex = 13
        Me.chktcomm.Text = "Table Comments"
        Me.chktcomm.UseVisualStyleBackColor = False
        '
        'frame1
        '
        Me.frame1.BackColor = System.Drawing.SystemColors.Control
        Me.frame1.Controls.Add(Me._opttab_0)
        Me.frame1.Controls.Add(Me._opttab_1)
        Me.frame1.ForeColor = System.Drawing.Color.Blue
        Me.frame1.Location = New System.Drawing.Point(12, 40)
        Me.frame1.Name = "frame1"
        Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame1.Size = New System.Drawing.Size(169, 42)
        Me.frame1.TabIndex = 9
        Me.frame1.TabStop = False
        Me.frame1.Text = "Generate DDL for"
        '
        '_opttab_0
        '
        Me._opttab_0.BackColor = System.Drawing.SystemColors.Control
        Me._opttab_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttab_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opttab.SetIndex(Me._opttab_0, CType(0, Short))
        Me._opttab_0.Location = New System.Drawing.Point(8, 16)
        Me._opttab_0.Name = "_opttab_0"
        Me._opttab_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttab_0.Size = New System.Drawing.Size(57, 17)
        Me._opttab_0.TabIndex = 11
        Me._opttab_0.TabStop = True
        Me._opttab_0.Text = "Tables"
        Me._opttab_0.UseVisualStyleBackColor = False
        '
        '_opttab_1
        '
        Me._opttab_1.BackColor = System.Drawing.SystemColors.Control
        Me._opttab_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttab_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opttab.SetIndex(Me._opttab_1, CType(1, Short))
        Me._opttab_1.Location = New System.Drawing.Point(80, 16)
        Me._opttab_1.Name = "_opttab_1"
        Me._opttab_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttab_1.Size = New System.Drawing.Size(57, 17)
        Me._opttab_1.TabIndex = 10
        Me._opttab_1.TabStop = True
        Me._opttab_1.Text = "Views"
        Me._opttab_1.UseVisualStyleBackColor = False
        '
        'cmbdbs
        '
        Me.cmbdbs.BackColor = System.Drawing.SystemColors.Window
        Me.cmbdbs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbdbs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdbs.Location = New System.Drawing.Point(100, 478)
        Me.cmbdbs.Name = "cmbdbs"
        Me.cmbdbs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbdbs.Size = New System.Drawing.Size(137, 21)
        Me.cmbdbs.TabIndex = 8
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(592, 480)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(49, 21)
        Me.comabort.TabIndex = 5
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        Me.comabort.Visible = False
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 514)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(707, 22)
        Me.statmsg.TabIndex = 4
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'comclear
        '
        Me.comclear.BackColor = System.Drawing.SystemColors.Control
        Me.comclear.Cursor = System.Windows.Forms.Cursors.Default
        Me.comclear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comclear.Location = New System.Drawing.Point(488, 416)
        Me.comclear.Name = "comclear"
        Me.comclear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comclear.Size = New System.Drawing.Size(90, 25)
        Me.comclear.TabIndex = 3
        Me.comclear.Text = "Select None"
        Me.comclear.UseVisualStyleBackColor = True
        '
        'comselall
        '
        Me.comselall.BackColor = System.Drawing.SystemColors.Control
        Me.comselall.Cursor = System.Windows.Forms.Cursors.Default
        Me.comselall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comselall.Location = New System.Drawing.Point(288, 416)
        Me.comselall.Name = "comselall"
        Me.comselall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comselall.Size = New System.Drawing.Size(90, 25)
        Me.comselall.TabIndex = 2
        Me.comselall.Text = "Select All"
        Me.comselall.UseVisualStyleBackColor = True
        '
        'comgen
        '
        Me.comgen.BackColor = System.Drawing.SystemColors.Control
        Me.comgen.Cursor = System.Windows.Forms.Cursors.Default
        Me.comgen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comgen.Location = New System.Drawing.Point(357, 458)
        Me.comgen.Name = "comgen"
        Me.comgen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comgen.Size = New System.Drawing.Size(153, 41)
        Me.comgen.TabIndex = 0
        Me.comgen.Text = "Generate"
        Me.comgen.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 478)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Target Database"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(245, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(265, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select the Objects you wish to generate DDL for"
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.SystemColors.Control
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menclose, Me.menhelpt})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(707, 24)
        Me.MainMenu1.TabIndex = 28
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(45, 20)
        Me.menclose.Text = "&Close"
        '
        'menhelpt
        '
        Me.menhelpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhelp})
        Me.menhelpt.Name = "menhelpt"
        Me.menhelpt.Size = New System.Drawing.Size(40, 20)
        Me.menhelpt.Text = "&Help"
        '
        'menhelp
        '
        Me.menhelp.Name = "menhelp"
        Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhelp.Size = New System.Drawing.Size(125, 22)
        Me.menhelp.Text = "H&elp"
        '
        'xgSel
        '
        Me.xgSel.DataRowTemplate = Me.dataRowTemplate1
        Me.xgSel.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.xgSel.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgSel.Location = New System.Drawing.Point(248, 44)
        Me.xgSel.Name = "xgSel"
        Me.xgSel.Size = New System.Drawing.Size(447, 365)
        Me.xgSel.TabIndex = 29
        Me.GroupByRow1.Visible = False
        '
        'dbaddl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comabort
        Me.ClientSize = New System.Drawing.Size(707, 536)
        Me.Controls.Add(Me.xgSel)
        Me.Controls.Add(Me.FramePlus6)
        Me.Controls.Add(Me.FramePlus5)
        Me.Controls.Add(Me.frame6)
        Me.Controls.Add(Me.frame3)
        Me.Controls.Add(Me.FramePlus2)
        Me.Controls.Add(Me.frame1)
        Me.Controls.Add(Me.cmbdbs)
        Me.Controls.Add(Me.comabort)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.comclear)
        Me.Controls.Add(Me.comselall)
        Me.Controls.Add(Me.comgen)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(10, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbaddl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Simple DDL Generator"
        Me.FramePlus6.ResumeLayout(False)
        Me.FramePlus6.PerformLayout()
        Me.FramePlus5.ResumeLayout(False)
        Me.FramePlus5.PerformLayout()
        Me.frame6.ResumeLayout(False)
        Me.frame3.ResumeLayout(False)
        Me.FramePlus2.ResumeLayout(False)
        Me.frame1.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.optdtype, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optschema, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opttab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opttabview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.xgSel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
