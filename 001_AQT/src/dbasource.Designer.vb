Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbasource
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
	Public WithEvents _optrepeat_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optrepeat_1 As System.Windows.Forms.RadioButton
	Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	Public WithEvents menclose As System.Windows.Forms.Button
	Public WithEvents comabort As System.Windows.Forms.Button
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents cmbname As System.Windows.Forms.ComboBox
	Public WithEvents comgen As System.Windows.Forms.Button
	Public WithEvents txtsource As System.Windows.Forms.TextBox
	Public WithEvents _optdelim_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optdelim_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optdelim_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optdelim_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optdelim_4 As System.Windows.Forms.RadioButton
	Public WithEvents FramePlus2 As System.Windows.Forms.GroupBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents optdelim As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optrepeat As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents menexit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mensave As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menret As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mengen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menfontp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menfontd As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents xx As System.Windows.Forms.ToolStripSeparator
	Public WithEvents menfontbig As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menfontdec As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menfontt As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.FramePlus1 = New System.Windows.Forms.GroupBox
		Me._optrepeat_0 = New System.Windows.Forms.RadioButton
		Me._optrepeat_1 = New System.Windows.Forms.RadioButton
		Me.menclose = New System.Windows.Forms.Button
		Me.comabort = New System.Windows.Forms.Button
		Me.statmsg = New System.Windows.Forms.StatusStrip
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me.cmbname = New System.Windows.Forms.ComboBox
		Me.comgen = New System.Windows.Forms.Button
		Me.txtsource = New System.Windows.Forms.TextBox
		Me.FramePlus2 = New System.Windows.Forms.GroupBox
		Me._optdelim_0 = New System.Windows.Forms.RadioButton
		Me._optdelim_1 = New System.Windows.Forms.RadioButton
		Me._optdelim_2 = New System.Windows.Forms.RadioButton
		Me._optdelim_3 = New System.Windows.Forms.RadioButton
		Me._optdelim_4 = New System.Windows.Forms.RadioButton
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.optdelim = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optrepeat = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.menexit = New System.Windows.Forms.ToolStripMenuItem
		Me.mensave = New System.Windows.Forms.ToolStripMenuItem
		Me.menret = New System.Windows.Forms.ToolStripMenuItem
		Me.mengen = New System.Windows.Forms.ToolStripMenuItem
		Me.menfontt = New System.Windows.Forms.ToolStripMenuItem
		Me.menfontp = New System.Windows.Forms.ToolStripMenuItem
		Me.menfontd = New System.Windows.Forms.ToolStripMenuItem
		Me.xx = New System.Windows.Forms.ToolStripSeparator
		Me.menfontbig = New System.Windows.Forms.ToolStripMenuItem
		Me.menfontdec = New System.Windows.Forms.ToolStripMenuItem
		Me.menhelpt = New System.Windows.Forms.ToolStripMenuItem
		Me.menhelp = New System.Windows.Forms.ToolStripMenuItem
		Me.FramePlus1.SuspendLayout()
		Me.statmsg.SuspendLayout()
		Me.FramePlus2.SuspendLayout()
		CType(Me.optdelim, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optrepeat, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		'
		'FramePlus1
		'
		Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus1.Controls.Add(Me._optrepeat_0)
		Me.FramePlus1.Controls.Add(Me._optrepeat_1)
		Me.FramePlus1.ForeColor = System.Drawing.Color.Blue
		Me.FramePlus1.Location = New System.Drawing.Point(280, 236)
		Me.FramePlus1.Name = "FramePlus1"
		Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus1.Size = New System.Drawing.Size(153, 66)
		Me.FramePlus1.TabIndex = 9
		Me.FramePlus1.TabStop = False
		Me.FramePlus1.Text = "Repeat what...."
		'
		'_optrepeat_0
		'
		Me._optrepeat_0.BackColor = System.Drawing.SystemColors.Control
		Me._optrepeat_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optrepeat_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optrepeat.SetIndex(Me._optrepeat_0, CType(0, Short))
		Me._optrepeat_0.Location = New System.Drawing.Point(8, 21)
		Me._optrepeat_0.Name = "_optrepeat_0"
		Me._optrepeat_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optrepeat_0.Size = New System.Drawing.Size(73, 17)
		Me._optrepeat_0.TabIndex = 11
		Me._optrepeat_0.TabStop = True
		Me._optrepeat_0.Text = "Line only"
		Me._optrepeat_0.UseVisualStyleBackColor = False
		'
		'_optrepeat_1
		'
		Me._optrepeat_1.BackColor = System.Drawing.SystemColors.Control
		Me._optrepeat_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optrepeat_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optrepeat.SetIndex(Me._optrepeat_1, CType(1, Short))
		Me._optrepeat_1.Location = New System.Drawing.Point(8, 45)
		Me._optrepeat_1.Name = "_optrepeat_1"
		Me._optrepeat_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optrepeat_1.Size = New System.Drawing.Size(81, 17)
		Me._optrepeat_1.TabIndex = 10
		Me._optrepeat_1.TabStop = True
		Me._optrepeat_1.Text = "Entire Text"
		Me._optrepeat_1.UseVisualStyleBackColor = False
		'
		'menclose
		'
		Me.menclose.BackColor = System.Drawing.SystemColors.Control
		Me.menclose.Cursor = System.Windows.Forms.Cursors.Default
		Me.menclose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.menclose.Location = New System.Drawing.Point(280, 348)
		Me.menclose.Name = "menclose"
		Me.menclose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.menclose.Size = New System.Drawing.Size(81, 33)
		Me.menclose.TabIndex = 8
		Me.menclose.Text = "Close"
		Me.menclose.UseVisualStyleBackColor = True
		'
		'comabort
		'
		Me.comabort.BackColor = System.Drawing.SystemColors.Control
		Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
		Me.comabort.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.comabort.Enabled = False
		Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comabort.Location = New System.Drawing.Point(152, 348)
		Me.comabort.Name = "comabort"
		Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comabort.Size = New System.Drawing.Size(81, 33)
		Me.comabort.TabIndex = 7
		Me.comabort.Text = "Abort"
		Me.comabort.UseVisualStyleBackColor = True
		'
		'statmsg
		'
		Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
		Me.statmsg.Location = New System.Drawing.Point(0, 396)
		Me.statmsg.Name = "statmsg"
		Me.statmsg.Size = New System.Drawing.Size(661, 22)
		Me.statmsg.TabIndex = 6
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
		'
		'cmbname
		'
		Me.cmbname.BackColor = System.Drawing.SystemColors.Window
		Me.cmbname.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbname.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbname.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbname.Location = New System.Drawing.Point(64, 244)
		Me.cmbname.Name = "cmbname"
		Me.cmbname.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbname.Size = New System.Drawing.Size(153, 21)
		Me.cmbname.TabIndex = 4
		'
		'comgen
		'
		Me.comgen.BackColor = System.Drawing.SystemColors.Control
		Me.comgen.Cursor = System.Windows.Forms.Cursors.Default
		Me.comgen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comgen.Location = New System.Drawing.Point(24, 348)
		Me.comgen.Name = "comgen"
		Me.comgen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comgen.Size = New System.Drawing.Size(81, 33)
		Me.comgen.TabIndex = 1
		Me.comgen.Text = "Generate"
		Me.comgen.UseVisualStyleBackColor = True
		'
		'txtsource
		'
		Me.txtsource.AcceptsReturn = True
		Me.txtsource.BackColor = System.Drawing.SystemColors.Window
		Me.txtsource.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtsource.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtsource.Location = New System.Drawing.Point(15, 44)
		Me.txtsource.MaxLength = 0
		Me.txtsource.Multiline = True
		Me.txtsource.Name = "txtsource"
		Me.txtsource.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtsource.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtsource.Size = New System.Drawing.Size(634, 153)
		Me.txtsource.TabIndex = 0
		Me.txtsource.WordWrap = False
		'
		'FramePlus2
		'
		Me.FramePlus2.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus2.Controls.Add(Me._optdelim_0)
		Me.FramePlus2.Controls.Add(Me._optdelim_1)
		Me.FramePlus2.Controls.Add(Me._optdelim_2)
		Me.FramePlus2.Controls.Add(Me._optdelim_3)
		Me.FramePlus2.Controls.Add(Me._optdelim_4)
		Me.FramePlus2.ForeColor = System.Drawing.Color.Blue
		Me.FramePlus2.Location = New System.Drawing.Point(448, 236)
		Me.FramePlus2.Name = "FramePlus2"
		Me.FramePlus2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus2.Size = New System.Drawing.Size(201, 145)
		Me.FramePlus2.TabIndex = 12
		Me.FramePlus2.TabStop = False
		Me.FramePlus2.Text = "Delimit Generated Names with...."
		'
		'_optdelim_0
		'
		Me._optdelim_0.BackColor = System.Drawing.SystemColors.Control
		Me._optdelim_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optdelim_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optdelim.SetIndex(Me._optdelim_0, CType(0, Short))
		Me._optdelim_0.Location = New System.Drawing.Point(16, 17)
		Me._optdelim_0.Name = "_optdelim_0"
		Me._optdelim_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optdelim_0.Size = New System.Drawing.Size(73, 25)
		Me._optdelim_0.TabIndex = 17
		Me._optdelim_0.TabStop = True
		Me._optdelim_0.Text = "newline"
		Me._optdelim_0.UseVisualStyleBackColor = False
		'
		'_optdelim_1
		'
		Me._optdelim_1.BackColor = System.Drawing.SystemColors.Control
		Me._optdelim_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optdelim_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optdelim.SetIndex(Me._optdelim_1, CType(1, Short))
		Me._optdelim_1.Location = New System.Drawing.Point(16, 41)
		Me._optdelim_1.Name = "_optdelim_1"
		Me._optdelim_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optdelim_1.Size = New System.Drawing.Size(121, 25)
		Me._optdelim_1.TabIndex = 16
		Me._optdelim_1.TabStop = True
		Me._optdelim_1.Text = "comma plus newline"
		Me._optdelim_1.UseVisualStyleBackColor = False
		'
		'_optdelim_2
		'
		Me._optdelim_2.BackColor = System.Drawing.SystemColors.Control
		Me._optdelim_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optdelim_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optdelim.SetIndex(Me._optdelim_2, CType(2, Short))
		Me._optdelim_2.Location = New System.Drawing.Point(16, 65)
		Me._optdelim_2.Name = "_optdelim_2"
		Me._optdelim_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optdelim_2.Size = New System.Drawing.Size(73, 25)
		Me._optdelim_2.TabIndex = 15
		Me._optdelim_2.TabStop = True
		Me._optdelim_2.Text = "comma"
		Me._optdelim_2.UseVisualStyleBackColor = False
		'
		'_optdelim_3
		'
		Me._optdelim_3.BackColor = System.Drawing.SystemColors.Control
		Me._optdelim_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optdelim_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optdelim.SetIndex(Me._optdelim_3, CType(3, Short))
		Me._optdelim_3.Location = New System.Drawing.Point(16, 89)
		Me._optdelim_3.Name = "_optdelim_3"
		Me._optdelim_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optdelim_3.Size = New System.Drawing.Size(73, 25)
		Me._optdelim_3.TabIndex = 14
		Me._optdelim_3.TabStop = True
		Me._optdelim_3.Text = "tab"
		Me._optdelim_3.UseVisualStyleBackColor = False
		'
		'_optdelim_4
		'
		Me._optdelim_4.BackColor = System.Drawing.SystemColors.Control
		Me._optdelim_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._optdelim_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optdelim.SetIndex(Me._optdelim_4, CType(4, Short))
		Me._optdelim_4.Location = New System.Drawing.Point(16, 113)
		Me._optdelim_4.Name = "_optdelim_4"
		Me._optdelim_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optdelim_4.Size = New System.Drawing.Size(73, 25)
		Me._optdelim_4.TabIndex = 13
		Me._optdelim_4.TabStop = True
		Me._optdelim_4.Text = "none"
		Me._optdelim_4.UseVisualStyleBackColor = False
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(12, 244)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(49, 17)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Examples"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.Blue
		Me.Label2.Location = New System.Drawing.Point(12, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(409, 17)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Use Help for information on how to use this feature"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(12, 216)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(401, 17)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Use $1 for Schema, $2 for Table, $3 for Column, $4 for Type etc"
		'
		'MainMenu1
		'
		Me.MainMenu1.BackColor = System.Drawing.SystemColors.Control
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menexit, Me.mensave, Me.menret, Me.mengen, Me.menfontt, Me.menhelpt})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(661, 24)
		Me.MainMenu1.TabIndex = 13
		'
		'menexit
		'
		Me.menexit.Name = "menexit"
		Me.menexit.Size = New System.Drawing.Size(48, 20)
		Me.menexit.Text = "&Close"
		'
		'mensave
		'
		Me.mensave.Name = "mensave"
		Me.mensave.Size = New System.Drawing.Size(43, 20)
		Me.mensave.Text = "&Save"
		'
		'menret
		'
		Me.menret.Name = "menret"
		Me.menret.Size = New System.Drawing.Size(61, 20)
		Me.menret.Text = "&Retrieve"
		'
		'mengen
		'
		Me.mengen.Name = "mengen"
		Me.mengen.Size = New System.Drawing.Size(99, 20)
		Me.mengen.Text = "&Generate to file"
		'
		'menfontt
		'
		Me.menfontt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfontp, Me.menfontd, Me.xx, Me.menfontbig, Me.menfontdec})
		Me.menfontt.Name = "menfontt"
		Me.menfontt.Size = New System.Drawing.Size(43, 20)
		Me.menfontt.Text = "&Font"
		'
		'menfontp
		'
		Me.menfontp.Name = "menfontp"
		Me.menfontp.Size = New System.Drawing.Size(193, 22)
		Me.menfontp.Text = "Non &Proportional Font"
		'
		'menfontd
		'
		Me.menfontd.Name = "menfontd"
		Me.menfontd.Size = New System.Drawing.Size(193, 22)
		Me.menfontd.Text = "&Normal Font"
		'
		'xx
		'
		Me.xx.Name = "xx"
		Me.xx.Size = New System.Drawing.Size(190, 6)
		'
		'menfontbig
		'
		Me.menfontbig.Name = "menfontbig"
		Me.menfontbig.Size = New System.Drawing.Size(193, 22)
		Me.menfontbig.Text = "&Increase Font Size"
		'
		'menfontdec
		'
		Me.menfontdec.Name = "menfontdec"
		Me.menfontdec.Size = New System.Drawing.Size(193, 22)
		Me.menfontdec.Text = "&Decrease Font Size"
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
		Me.menhelp.Size = New System.Drawing.Size(121, 22)
		Me.menhelp.Text = "H&elp "
		'
		'dbasource
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.comabort
		Me.ClientSize = New System.Drawing.Size(661, 418)
		Me.Controls.Add(Me.FramePlus1)
		Me.Controls.Add(Me.menclose)
		Me.Controls.Add(Me.comabort)
		Me.Controls.Add(Me.statmsg)
		Me.Controls.Add(Me.cmbname)
		Me.Controls.Add(Me.comgen)
		Me.Controls.Add(Me.txtsource)
		Me.Controls.Add(Me.FramePlus2)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 41)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dbasource"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Generate Text"
		Me.FramePlus1.ResumeLayout(False)
		Me.statmsg.ResumeLayout(False)
		Me.statmsg.PerformLayout()
		Me.FramePlus2.ResumeLayout(False)
		CType(Me.optdelim, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.optrepeat, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
#End Region 
End Class
