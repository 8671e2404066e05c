<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbajoin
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
	Public WithEvents optshowto_same As System.Windows.Forms.RadioButton
	Public WithEvents optshowto_all As System.Windows.Forms.RadioButton
	Public WithEvents frame1 As System.Windows.Forms.GroupBox
	Public WithEvents comhelpjoin As System.Windows.Forms.Button
	Public WithEvents optjtype_0 As System.Windows.Forms.RadioButton
	Public WithEvents optjtype_1 As System.Windows.Forms.RadioButton
	Public WithEvents optjtype_2 As System.Windows.Forms.RadioButton
	Public WithEvents optjtype_3 As System.Windows.Forms.RadioButton
	Public WithEvents frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmblfunc As System.Windows.Forms.ComboBox
	Public WithEvents cmbrfunc As System.Windows.Forms.ComboBox
	Public WithEvents cmbop As System.Windows.Forms.ComboBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents frame4 As System.Windows.Forms.GroupBox
	Public WithEvents optshowfrom_all As System.Windows.Forms.RadioButton
	Public WithEvents optshowfrom_same As System.Windows.Forms.RadioButton
	Public WithEvents frame3 As System.Windows.Forms.GroupBox
	Public WithEvents comauto As System.Windows.Forms.Button
	Public WithEvents comudj As System.Windows.Forms.Button
	Public WithEvents comdelete As System.Windows.Forms.Button
	Public WithEvents comanother As System.Windows.Forms.Button
	Public WithEvents comcancel As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents _statcol_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _statcol_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _statcol_Panel3 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents statcol As System.Windows.Forms.StatusStrip
	Public WithEvents lsttabto As System.Windows.Forms.ListBox
	Public WithEvents cmbtotab As System.Windows.Forms.ComboBox
	Public WithEvents lsttabfrom As System.Windows.Forms.ListBox
	Public WithEvents cmbfromtab As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents label1 As System.Windows.Forms.Label
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents xgjoin As Xceed.Grid.GridControl
	Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
	Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
	Friend WithEvents comup As System.Windows.Forms.Button
	Friend WithEvents comdown As System.Windows.Forms.Button
	Friend WithEvents i1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents i2 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents i3 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.comauto = New System.Windows.Forms.Button()
		Me.comudj = New System.Windows.Forms.Button()
		Me.frame1 = New System.Windows.Forms.GroupBox()
		Me.optshowto_same = New System.Windows.Forms.RadioButton()
		Me.optshowto_all = New System.Windows.Forms.RadioButton()
		Me.frame2 = New System.Windows.Forms.GroupBox()
		Me.comhelpjoin = New System.Windows.Forms.Button()
		Me.optjtype_0 = New System.Windows.Forms.RadioButton()
		Me.optjtype_1 = New System.Windows.Forms.RadioButton()
		Me.optjtype_2 = New System.Windows.Forms.RadioButton()
		Me.optjtype_3 = New System.Windows.Forms.RadioButton()
		Me.frame4 = New System.Windows.Forms.GroupBox()
		Me.cmblfunc = New System.Windows.Forms.ComboBox()
		Me.cmbrfunc = New System.Windows.Forms.ComboBox()
		Me.cmbop = New System.Windows.Forms.ComboBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.frame3 = New System.Windows.Forms.GroupBox()
		Me.optshowfrom_all = New System.Windows.Forms.RadioButton()
		Me.optshowfrom_same = New System.Windows.Forms.RadioButton()
		Me.comdelete = New System.Windows.Forms.Button()
		Me.comanother = New System.Windows.Forms.Button()
		Me.comcancel = New System.Windows.Forms.Button()
		Me.comok = New System.Windows.Forms.Button()
		Me.statcol = New System.Windows.Forms.StatusStrip()
		Me.i1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.i2 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.i3 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._statcol_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._statcol_Panel2 = New System.Windows.Forms.ToolStripStatusLabel()
		Me._statcol_Panel3 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.lsttabto = New System.Windows.Forms.ListBox()
		Me.cmbtotab = New System.Windows.Forms.ComboBox()
		Me.lsttabfrom = New System.Windows.Forms.ListBox()
		Me.cmbfromtab = New System.Windows.Forms.ComboBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.label1 = New System.Windows.Forms.Label()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.xgjoin = New Xceed.Grid.GridControl()
		Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
		Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
		Me.comup = New System.Windows.Forms.Button()
		Me.comdown = New System.Windows.Forms.Button()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.frame1.SuspendLayout()
		Me.frame2.SuspendLayout()
		Me.frame4.SuspendLayout()
		Me.frame3.SuspendLayout()
		Me.statcol.SuspendLayout()
		CType(Me.xgjoin, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'comauto
		'
		Me.comauto.BackColor = System.Drawing.SystemColors.Control
		Me.comauto.Cursor = System.Windows.Forms.Cursors.Default
		Me.comauto.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comauto.Location = New System.Drawing.Point(304, 464)
		Me.comauto.Name = "comauto"
		Me.comauto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comauto.Size = New System.Drawing.Size(65, 25)
		Me.comauto.TabIndex = 12
		Me.comauto.Text = "Auto Join"
		Me.ToolTip1.SetToolTip(Me.comauto, "Automatically build join based on columns of same name")
		Me.comauto.UseVisualStyleBackColor = True
		'
		'comudj
		'
		Me.comudj.BackColor = System.Drawing.SystemColors.Control
		Me.comudj.Cursor = System.Windows.Forms.Cursors.Default
		Me.comudj.Enabled = False
		Me.comudj.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comudj.Location = New System.Drawing.Point(392, 464)
		Me.comudj.Name = "comudj"
		Me.comudj.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comudj.Size = New System.Drawing.Size(97, 25)
		Me.comudj.TabIndex = 11
		Me.comudj.Text = "Remember Join"
		Me.ToolTip1.SetToolTip(Me.comudj, "Save this join as a User-Defined Relationship")
		Me.comudj.UseVisualStyleBackColor = True
		'
		'frame1
		'
		Me.frame1.BackColor = System.Drawing.SystemColors.Control
		Me.frame1.Controls.Add(Me.optshowto_same)
		Me.frame1.Controls.Add(Me.optshowto_all)
		Me.frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frame1.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.frame1.Location = New System.Drawing.Point(576, 448)
		Me.frame1.Name = "frame1"
		Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame1.Size = New System.Drawing.Size(147, 41)
		Me.frame1.TabIndex = 30
		Me.frame1.TabStop = False
		Me.frame1.Text = "Show cols"
		'
		'optshowto_same
		'
		Me.optshowto_same.BackColor = System.Drawing.SystemColors.Control
		Me.optshowto_same.Cursor = System.Windows.Forms.Cursors.Default
		Me.optshowto_same.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optshowto_same.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optshowto_same.Location = New System.Drawing.Point(60, 16)
		Me.optshowto_same.Name = "optshowto_same"
		Me.optshowto_same.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optshowto_same.Size = New System.Drawing.Size(81, 17)
		Me.optshowto_same.TabIndex = 32
		Me.optshowto_same.TabStop = True
		Me.optshowto_same.Text = "Same type"
		Me.optshowto_same.UseVisualStyleBackColor = False
		'
		'optshowto_all
		'
		Me.optshowto_all.BackColor = System.Drawing.SystemColors.Control
		Me.optshowto_all.Checked = True
		Me.optshowto_all.Cursor = System.Windows.Forms.Cursors.Default
		Me.optshowto_all.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optshowto_all.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optshowto_all.Location = New System.Drawing.Point(8, 16)
		Me.optshowto_all.Name = "optshowto_all"
		Me.optshowto_all.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optshowto_all.Size = New System.Drawing.Size(41, 17)
		Me.optshowto_all.TabIndex = 31
		Me.optshowto_all.TabStop = True
		Me.optshowto_all.Text = "All"
		Me.optshowto_all.UseVisualStyleBackColor = False
		'
		'frame2
		'
		Me.frame2.BackColor = System.Drawing.SystemColors.Control
		Me.frame2.Controls.Add(Me.comhelpjoin)
		Me.frame2.Controls.Add(Me.optjtype_0)
		Me.frame2.Controls.Add(Me.optjtype_1)
		Me.frame2.Controls.Add(Me.optjtype_2)
		Me.frame2.Controls.Add(Me.optjtype_3)
		Me.frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frame2.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.frame2.Location = New System.Drawing.Point(216, 278)
		Me.frame2.Name = "frame2"
		Me.frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame2.Size = New System.Drawing.Size(345, 67)
		Me.frame2.TabIndex = 24
		Me.frame2.TabStop = False
		Me.frame2.Text = "Join Type"
		'
		'comhelpjoin
		'
		Me.comhelpjoin.BackColor = System.Drawing.SystemColors.Control
		Me.comhelpjoin.Cursor = System.Windows.Forms.Cursors.Default
		Me.comhelpjoin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.comhelpjoin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comhelpjoin.Location = New System.Drawing.Point(224, 18)
		Me.comhelpjoin.Name = "comhelpjoin"
		Me.comhelpjoin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comhelpjoin.Size = New System.Drawing.Size(89, 37)
		Me.comhelpjoin.TabIndex = 29
		Me.comhelpjoin.Text = "Please explain these!"
		Me.comhelpjoin.UseVisualStyleBackColor = True
		'
		'optjtype_0
		'
		Me.optjtype_0.BackColor = System.Drawing.SystemColors.Control
		Me.optjtype_0.Checked = True
		Me.optjtype_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.optjtype_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optjtype_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optjtype_0.Location = New System.Drawing.Point(16, 16)
		Me.optjtype_0.Name = "optjtype_0"
		Me.optjtype_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optjtype_0.Size = New System.Drawing.Size(57, 25)
		Me.optjtype_0.TabIndex = 28
		Me.optjtype_0.TabStop = True
		Me.optjtype_0.Text = "Inner"
		Me.optjtype_0.UseVisualStyleBackColor = False
		'
		'optjtype_1
		'
		Me.optjtype_1.BackColor = System.Drawing.SystemColors.Control
		Me.optjtype_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.optjtype_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optjtype_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optjtype_1.Location = New System.Drawing.Point(16, 40)
		Me.optjtype_1.Name = "optjtype_1"
		Me.optjtype_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optjtype_1.Size = New System.Drawing.Size(89, 25)
		Me.optjtype_1.TabIndex = 27
		Me.optjtype_1.TabStop = True
		Me.optjtype_1.Text = "Left Outer"
		Me.optjtype_1.UseVisualStyleBackColor = False
		'
		'optjtype_2
		'
		Me.optjtype_2.BackColor = System.Drawing.SystemColors.Control
		Me.optjtype_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.optjtype_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optjtype_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optjtype_2.Location = New System.Drawing.Point(120, 16)
		Me.optjtype_2.Name = "optjtype_2"
		Me.optjtype_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optjtype_2.Size = New System.Drawing.Size(89, 25)
		Me.optjtype_2.TabIndex = 26
		Me.optjtype_2.TabStop = True
		Me.optjtype_2.Text = "Right Outer"
		Me.optjtype_2.UseVisualStyleBackColor = False
		'
		'optjtype_3
		'
		Me.optjtype_3.BackColor = System.Drawing.SystemColors.Control
		Me.optjtype_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.optjtype_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optjtype_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optjtype_3.Location = New System.Drawing.Point(120, 40)
		Me.optjtype_3.Name = "optjtype_3"
		Me.optjtype_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optjtype_3.Size = New System.Drawing.Size(89, 25)
		Me.optjtype_3.TabIndex = 25
		Me.optjtype_3.TabStop = True
		Me.optjtype_3.Text = "Full Outer"
		Me.optjtype_3.UseVisualStyleBackColor = False
		'
		'frame4
		'
		Me.frame4.BackColor = System.Drawing.SystemColors.Control
		Me.frame4.Controls.Add(Me.Label3)
		Me.frame4.Controls.Add(Me.cmblfunc)
		Me.frame4.Controls.Add(Me.cmbrfunc)
		Me.frame4.Controls.Add(Me.cmbop)
		Me.frame4.Controls.Add(Me.Label5)
		Me.frame4.Controls.Add(Me.Label6)
		Me.frame4.Controls.Add(Me.Label7)
		Me.frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frame4.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.frame4.Location = New System.Drawing.Point(216, 358)
		Me.frame4.Name = "frame4"
		Me.frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame4.Size = New System.Drawing.Size(345, 84)
		Me.frame4.TabIndex = 17
		Me.frame4.TabStop = False
		Me.frame4.Text = "Join Expression"
		'
		'cmblfunc
		'
		Me.cmblfunc.BackColor = System.Drawing.SystemColors.Window
		Me.cmblfunc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmblfunc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmblfunc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmblfunc.Location = New System.Drawing.Point(8, 40)
		Me.cmblfunc.Name = "cmblfunc"
		Me.cmblfunc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmblfunc.Size = New System.Drawing.Size(121, 21)
		Me.cmblfunc.TabIndex = 20
		'
		'cmbrfunc
		'
		Me.cmbrfunc.BackColor = System.Drawing.SystemColors.Window
		Me.cmbrfunc.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbrfunc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbrfunc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbrfunc.Location = New System.Drawing.Point(216, 40)
		Me.cmbrfunc.Name = "cmbrfunc"
		Me.cmbrfunc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbrfunc.Size = New System.Drawing.Size(121, 21)
		Me.cmbrfunc.TabIndex = 19
		'
		'cmbop
		'
		Me.cmbop.BackColor = System.Drawing.SystemColors.Window
		Me.cmbop.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbop.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbop.Location = New System.Drawing.Point(136, 40)
		Me.cmbop.Name = "cmbop"
		Me.cmbop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbop.Size = New System.Drawing.Size(73, 21)
		Me.cmbop.TabIndex = 18
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 24)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(121, 17)
		Me.Label5.TabIndex = 23
		Me.Label5.Text = "Column Function"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(216, 24)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(89, 17)
		Me.Label6.TabIndex = 22
		Me.Label6.Text = "Column Function"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(136, 24)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(73, 17)
		Me.Label7.TabIndex = 21
		Me.Label7.Text = "Join Operator"
		'
		'frame3
		'
		Me.frame3.BackColor = System.Drawing.SystemColors.Control
		Me.frame3.Controls.Add(Me.optshowfrom_all)
		Me.frame3.Controls.Add(Me.optshowfrom_same)
		Me.frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frame3.ForeColor = System.Drawing.SystemColors.ActiveCaption
		Me.frame3.Location = New System.Drawing.Point(8, 448)
		Me.frame3.Name = "frame3"
		Me.frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame3.Size = New System.Drawing.Size(156, 41)
		Me.frame3.TabIndex = 14
		Me.frame3.TabStop = False
		Me.frame3.Text = "Show cols"
		'
		'optshowfrom_all
		'
		Me.optshowfrom_all.BackColor = System.Drawing.SystemColors.Control
		Me.optshowfrom_all.Checked = True
		Me.optshowfrom_all.Cursor = System.Windows.Forms.Cursors.Default
		Me.optshowfrom_all.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optshowfrom_all.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optshowfrom_all.Location = New System.Drawing.Point(8, 16)
		Me.optshowfrom_all.Name = "optshowfrom_all"
		Me.optshowfrom_all.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optshowfrom_all.Size = New System.Drawing.Size(45, 17)
		Me.optshowfrom_all.TabIndex = 16
		Me.optshowfrom_all.TabStop = True
		Me.optshowfrom_all.Text = "All"
		Me.optshowfrom_all.UseVisualStyleBackColor = False
		'
		'optshowfrom_same
		'
		Me.optshowfrom_same.BackColor = System.Drawing.SystemColors.Control
		Me.optshowfrom_same.Cursor = System.Windows.Forms.Cursors.Default
		Me.optshowfrom_same.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optshowfrom_same.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optshowfrom_same.Location = New System.Drawing.Point(69, 16)
		Me.optshowfrom_same.Name = "optshowfrom_same"
		Me.optshowfrom_same.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optshowfrom_same.Size = New System.Drawing.Size(81, 17)
		Me.optshowfrom_same.TabIndex = 15
		Me.optshowfrom_same.TabStop = True
		Me.optshowfrom_same.Text = "Same type"
		Me.optshowfrom_same.UseVisualStyleBackColor = False
		'
		'comdelete
		'
		Me.comdelete.BackColor = System.Drawing.SystemColors.Control
		Me.comdelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdelete.Location = New System.Drawing.Point(313, 236)
		Me.comdelete.Name = "comdelete"
		Me.comdelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdelete.Size = New System.Drawing.Size(81, 29)
		Me.comdelete.TabIndex = 10
		Me.comdelete.Text = "Delete entry"
		Me.comdelete.UseVisualStyleBackColor = True
		'
		'comanother
		'
		Me.comanother.BackColor = System.Drawing.SystemColors.Control
		Me.comanother.Cursor = System.Windows.Forms.Cursors.Default
		Me.comanother.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comanother.Location = New System.Drawing.Point(216, 236)
		Me.comanother.Name = "comanother"
		Me.comanother.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comanother.Size = New System.Drawing.Size(87, 28)
		Me.comanother.TabIndex = 9
		Me.comanother.Text = "Another entry"
		Me.comanother.UseVisualStyleBackColor = True
		'
		'comcancel
		'
		Me.comcancel.BackColor = System.Drawing.SystemColors.Control
		Me.comcancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.comcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.comcancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comcancel.Location = New System.Drawing.Point(512, 464)
		Me.comcancel.Name = "comcancel"
		Me.comcancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comcancel.Size = New System.Drawing.Size(49, 25)
		Me.comcancel.TabIndex = 8
		Me.comcancel.Text = "Cancel"
		Me.comcancel.UseVisualStyleBackColor = True
		'
		'comok
		'
		Me.comok.BackColor = System.Drawing.SystemColors.Control
		Me.comok.Cursor = System.Windows.Forms.Cursors.Default
		Me.comok.Enabled = False
		Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comok.Location = New System.Drawing.Point(216, 464)
		Me.comok.Name = "comok"
		Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comok.Size = New System.Drawing.Size(65, 25)
		Me.comok.TabIndex = 7
		Me.comok.Text = "OK"
		Me.comok.UseVisualStyleBackColor = True
		'
		'statcol
		'
		Me.statcol.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.i1, Me.i2, Me.i3})
		Me.statcol.Location = New System.Drawing.Point(0, 0)
		Me.statcol.Name = "statcol"
		Me.statcol.Size = New System.Drawing.Size(200, 22)
		Me.statcol.TabIndex = 0
		'
		'i1
		'
		Me.i1.Name = "i1"
		Me.i1.Size = New System.Drawing.Size(111, 17)
		Me.i1.Text = "ToolStripStatusLabel2"
		Me.i1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'i2
		'
		Me.i2.Name = "i2"
		Me.i2.Size = New System.Drawing.Size(111, 13)
		Me.i2.Text = "ToolStripStatusLabel3"
		Me.i2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'i3
		'
		Me.i3.Name = "i3"
		Me.i3.Size = New System.Drawing.Size(111, 13)
		Me.i3.Spring = True
		Me.i3.Text = "ToolStripStatusLabel4"
		Me.i3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_statcol_Panel1
		'
		Me._statcol_Panel1.AutoSize = False
		Me._statcol_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._statcol_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._statcol_Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me._statcol_Panel1.Name = "_statcol_Panel1"
		Me._statcol_Panel1.Size = New System.Drawing.Size(134, 22)
		Me._statcol_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_statcol_Panel2
		'
		Me._statcol_Panel2.AutoSize = False
		Me._statcol_Panel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._statcol_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._statcol_Panel2.Margin = New System.Windows.Forms.Padding(0)
		Me._statcol_Panel2.Name = "_statcol_Panel2"
		Me._statcol_Panel2.Size = New System.Drawing.Size(134, 22)
		Me._statcol_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_statcol_Panel3
		'
		Me._statcol_Panel3.AutoSize = False
		Me._statcol_Panel3.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
		Me._statcol_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._statcol_Panel3.Margin = New System.Windows.Forms.Padding(0)
		Me._statcol_Panel3.Name = "_statcol_Panel3"
		Me._statcol_Panel3.Size = New System.Drawing.Size(505, 17)
		Me._statcol_Panel3.Spring = True
		Me._statcol_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lsttabto
		'
		Me.lsttabto.BackColor = System.Drawing.SystemColors.Window
		Me.lsttabto.Cursor = System.Windows.Forms.Cursors.Default
		Me.lsttabto.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsttabto.Location = New System.Drawing.Point(576, 50)
		Me.lsttabto.Name = "lsttabto"
		Me.lsttabto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lsttabto.Size = New System.Drawing.Size(193, 394)
		Me.lsttabto.TabIndex = 3
		'
		'cmbtotab
		'
		Me.cmbtotab.BackColor = System.Drawing.SystemColors.Window
		Me.cmbtotab.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbtotab.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbtotab.Location = New System.Drawing.Point(576, 25)
		Me.cmbtotab.Name = "cmbtotab"
		Me.cmbtotab.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbtotab.Size = New System.Drawing.Size(193, 21)
		Me.cmbtotab.TabIndex = 2
		'
		'lsttabfrom
		'
		Me.lsttabfrom.BackColor = System.Drawing.SystemColors.Window
		Me.lsttabfrom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lsttabfrom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lsttabfrom.Location = New System.Drawing.Point(8, 50)
		Me.lsttabfrom.Name = "lsttabfrom"
		Me.lsttabfrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lsttabfrom.Size = New System.Drawing.Size(193, 394)
		Me.lsttabfrom.TabIndex = 1
		'
		'cmbfromtab
		'
		Me.cmbfromtab.BackColor = System.Drawing.SystemColors.Window
		Me.cmbfromtab.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbfromtab.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbfromtab.Location = New System.Drawing.Point(8, 25)
		Me.cmbfromtab.Name = "cmbfromtab"
		Me.cmbfromtab.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbfromtab.Size = New System.Drawing.Size(193, 21)
		Me.cmbfromtab.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(576, 8)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(105, 17)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "To Table"
		'
		'label1
		'
		Me.label1.BackColor = System.Drawing.SystemColors.Control
		Me.label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.label1.Location = New System.Drawing.Point(8, 8)
		Me.label1.Name = "label1"
		Me.label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.label1.Size = New System.Drawing.Size(105, 17)
		Me.label1.TabIndex = 4
		Me.label1.Text = "From Table"
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(111, 13)
		Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
		'
		'xgjoin
		'
		Me.xgjoin.DataRowTemplate = Me.dataRowTemplate1
		Me.xgjoin.HeaderRows.Add(Me.ColumnManagerRow1)
		Me.xgjoin.Location = New System.Drawing.Point(216, 25)
		Me.xgjoin.Name = "xgjoin"
		Me.xgjoin.Size = New System.Drawing.Size(345, 203)
		Me.xgjoin.TabIndex = 31
		'
		'comup
		'
		Me.comup.Location = New System.Drawing.Point(407, 237)
		Me.comup.Name = "comup"
		Me.comup.Size = New System.Drawing.Size(64, 28)
		Me.comup.TabIndex = 32
		Me.comup.Text = "Move Up"
		Me.comup.UseVisualStyleBackColor = True
		'
		'comdown
		'
		Me.comdown.Location = New System.Drawing.Point(487, 237)
		Me.comdown.Name = "comdown"
		Me.comdown.Size = New System.Drawing.Size(74, 28)
		Me.comdown.TabIndex = 33
		Me.comdown.Text = "Move Down"
		Me.comdown.UseVisualStyleBackColor = True
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.Black
		Me.Label3.Location = New System.Drawing.Point(5, 64)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(236, 13)
		Me.Label3.TabIndex = 24
		Me.Label3.Text = "This can also be used to set a column to a value"
		'
		'dbajoin
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.comcancel
		Me.ClientSize = New System.Drawing.Size(778, 501)
		Me.Controls.Add(Me.comdown)
		Me.Controls.Add(Me.comup)
		Me.Controls.Add(Me.xgjoin)
		Me.Controls.Add(Me.frame1)
		Me.Controls.Add(Me.frame2)
		Me.Controls.Add(Me.frame4)
		Me.Controls.Add(Me.frame3)
		Me.Controls.Add(Me.comauto)
		Me.Controls.Add(Me.comudj)
		Me.Controls.Add(Me.comdelete)
		Me.Controls.Add(Me.comanother)
		Me.Controls.Add(Me.comcancel)
		Me.Controls.Add(Me.comok)
		Me.Controls.Add(Me.lsttabto)
		Me.Controls.Add(Me.cmbtotab)
		Me.Controls.Add(Me.lsttabfrom)
		Me.Controls.Add(Me.cmbfromtab)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(-104, -68)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dbajoin"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Modify Join"
		Me.frame1.ResumeLayout(False)
		Me.frame2.ResumeLayout(False)
		Me.frame4.ResumeLayout(False)
		Me.frame4.PerformLayout()
		Me.frame3.ResumeLayout(False)
		Me.statcol.ResumeLayout(False)
		Me.statcol.PerformLayout()
		CType(Me.xgjoin, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
