<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbavals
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
    Public WithEvents _opts_0 As System.Windows.Forms.RadioButton
    Public WithEvents _opts_1 As System.Windows.Forms.RadioButton
    Public WithEvents _opts_2 As System.Windows.Forms.RadioButton
    Public WithEvents _opts_3 As System.Windows.Forms.RadioButton
    Public WithEvents _opts_4 As System.Windows.Forms.RadioButton
    Public WithEvents chktdate As System.Windows.Forms.CheckBox
    Public WithEvents txtval1 As System.Windows.Forms.TextBox
    Public WithEvents txtval2 As System.Windows.Forms.TextBox
    Public WithEvents txtwhere As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents frame1 As System.Windows.Forms.GroupBox
    Public WithEvents txtvals As System.Windows.Forms.TextBox
    Public WithEvents comcan As System.Windows.Forms.Button
    Public WithEvents comok As System.Windows.Forms.Button
    Public WithEvents comtab As System.Windows.Forms.Button
    Public WithEvents txtdbs As System.Windows.Forms.TextBox
    Public WithEvents txttab As System.Windows.Forms.TextBox
    Public WithEvents cmbcol As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents opts As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.frame1 = New System.Windows.Forms.GroupBox
        Me._opts_0 = New System.Windows.Forms.RadioButton
        Me._opts_1 = New System.Windows.Forms.RadioButton
        Me._opts_2 = New System.Windows.Forms.RadioButton
        Me._opts_3 = New System.Windows.Forms.RadioButton
        Me._opts_4 = New System.Windows.Forms.RadioButton
        Me.chktdate = New System.Windows.Forms.CheckBox
        Me.txtval1 = New System.Windows.Forms.TextBox
        Me.txtval2 = New System.Windows.Forms.TextBox
        Me.txtwhere = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtvals = New System.Windows.Forms.TextBox
        Me.comcan = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.FramePlus1 = New System.Windows.Forms.GroupBox
        Me.comtab = New System.Windows.Forms.Button
        Me.txtdbs = New System.Windows.Forms.TextBox
        Me.txttab = New System.Windows.Forms.TextBox
        Me.cmbcol = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.opts = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.frame1.SuspendLayout()
        Me.FramePlus1.SuspendLayout()
        CType(Me.opts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statmsg.SuspendLayout()
        Me.SuspendLayout()
        '
        'frame1
        '
        Me.frame1.BackColor = System.Drawing.SystemColors.Control
        Me.frame1.Controls.Add(Me._opts_0)
        Me.frame1.Controls.Add(Me._opts_1)
        Me.frame1.Controls.Add(Me._opts_2)
        Me.frame1.Controls.Add(Me._opts_3)
        Me.frame1.Controls.Add(Me._opts_4)
        Me.frame1.Controls.Add(Me.chktdate)
        Me.frame1.Controls.Add(Me.txtval1)
        Me.frame1.Controls.Add(Me.txtval2)
        Me.frame1.Controls.Add(Me.txtwhere)
        Me.frame1.Controls.Add(Me.Label4)
        Me.frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frame1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.frame1.Location = New System.Drawing.Point(8, 112)
        Me.frame1.Name = "frame1"
        Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame1.Size = New System.Drawing.Size(353, 185)
        Me.frame1.TabIndex = 13
        Me.frame1.TabStop = False
        Me.frame1.Text = "Get"
        '
        '_opts_0
        '
        Me._opts_0.BackColor = System.Drawing.SystemColors.Control
        Me._opts_0.Checked = True
        Me._opts_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opts_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opts_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opts.SetIndex(Me._opts_0, CType(0, Short))
        Me._opts_0.Location = New System.Drawing.Point(16, 16)
        Me._opts_0.Name = "_opts_0"
        Me._opts_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opts_0.Size = New System.Drawing.Size(105, 17)
        Me._opts_0.TabIndex = 20
        Me._opts_0.TabStop = True
        Me._opts_0.Text = "All Values"
        Me._opts_0.UseVisualStyleBackColor = False
        '
        '_opts_1
        '
        Me._opts_1.BackColor = System.Drawing.SystemColors.Control
        Me._opts_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opts_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opts_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opts.SetIndex(Me._opts_1, CType(1, Short))
        Me._opts_1.Location = New System.Drawing.Point(16, 64)
        Me._opts_1.Name = "_opts_1"
        Me._opts_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opts_1.Size = New System.Drawing.Size(121, 17)
        Me._opts_1.TabIndex = 19
        Me._opts_1.TabStop = True
        Me._opts_1.Text = "starts with"
        Me._opts_1.UseVisualStyleBackColor = False
        '
        '_opts_2
        '
        Me._opts_2.BackColor = System.Drawing.SystemColors.Control
        Me._opts_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._opts_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opts_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opts.SetIndex(Me._opts_2, CType(2, Short))
        Me._opts_2.Location = New System.Drawing.Point(16, 88)
        Me._opts_2.Name = "_opts_2"
        Me._opts_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opts_2.Size = New System.Drawing.Size(137, 17)
        Me._opts_2.TabIndex = 18
        Me._opts_2.TabStop = True
        Me._opts_2.Text = "contains"
        Me._opts_2.UseVisualStyleBackColor = False
        '
        '_opts_3
        '
        Me._opts_3.BackColor = System.Drawing.SystemColors.Control
        Me._opts_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._opts_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opts_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opts.SetIndex(Me._opts_3, CType(3, Short))
        Me._opts_3.Location = New System.Drawing.Point(16, 112)
        Me._opts_3.Name = "_opts_3"
        Me._opts_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opts_3.Size = New System.Drawing.Size(121, 17)
        Me._opts_3.TabIndex = 17
        Me._opts_3.TabStop = True
        Me._opts_3.Text = "is between"
        Me._opts_3.UseVisualStyleBackColor = False
        '
        '_opts_4
        '
        Me._opts_4.BackColor = System.Drawing.SystemColors.Control
        Me._opts_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._opts_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._opts_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opts.SetIndex(Me._opts_4, CType(4, Short))
        Me._opts_4.Location = New System.Drawing.Point(16, 40)
        Me._opts_4.Name = "_opts_4"
        Me._opts_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opts_4.Size = New System.Drawing.Size(121, 17)
        Me._opts_4.TabIndex = 16
        Me._opts_4.TabStop = True
        Me._opts_4.Text = "is greater than"
        Me._opts_4.UseVisualStyleBackColor = False
        '
        'chktdate
        '
        Me.chktdate.BackColor = System.Drawing.SystemColors.Control
        Me.chktdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktdate.Location = New System.Drawing.Point(248, 64)
        Me.chktdate.Name = "chktdate"
        Me.chktdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktdate.Size = New System.Drawing.Size(97, 17)
        Me.chktdate.TabIndex = 15
        Me.chktdate.Text = "Add TO_DATE"
        Me.chktdate.UseVisualStyleBackColor = False
        '
        'txtval1
        '
        Me.txtval1.AcceptsReturn = True
        Me.txtval1.BackColor = System.Drawing.SystemColors.Window
        Me.txtval1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtval1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtval1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtval1.HideSelection = False
        Me.txtval1.Location = New System.Drawing.Point(176, 40)
        Me.txtval1.MaxLength = 0
        Me.txtval1.Name = "txtval1"
        Me.txtval1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtval1.Size = New System.Drawing.Size(161, 20)
        Me.txtval1.TabIndex = 14
        '
        'txtval2
        '
        Me.txtval2.AcceptsReturn = True
        Me.txtval2.BackColor = System.Drawing.SystemColors.Window
        Me.txtval2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtval2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtval2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtval2.Location = New System.Drawing.Point(176, 88)
        Me.txtval2.MaxLength = 0
        Me.txtval2.Name = "txtval2"
        Me.txtval2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtval2.Size = New System.Drawing.Size(161, 20)
        Me.txtval2.TabIndex = 21
        Me.txtval2.Visible = False
        '
        'txtwhere
        '
        Me.txtwhere.AcceptsReturn = True
        Me.txtwhere.BackColor = System.Drawing.SystemColors.Window
        Me.txtwhere.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtwhere.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtwhere.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtwhere.Location = New System.Drawing.Point(16, 136)
        Me.txtwhere.MaxLength = 0
        Me.txtwhere.Multiline = True
        Me.txtwhere.Name = "txtwhere"
        Me.txtwhere.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtwhere.Size = New System.Drawing.Size(321, 41)
        Me.txtwhere.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(176, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(25, 17)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "and"
        Me.Label4.Visible = False
        '
        'txtvals
        '
        Me.txtvals.AcceptsReturn = True
        Me.txtvals.BackColor = System.Drawing.SystemColors.Window
        Me.txtvals.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtvals.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtvals.Location = New System.Drawing.Point(128, 304)
        Me.txtvals.MaxLength = 0
        Me.txtvals.Name = "txtvals"
        Me.txtvals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtvals.Size = New System.Drawing.Size(65, 20)
        Me.txtvals.TabIndex = 3
        '
        'comcan
        '
        Me.comcan.BackColor = System.Drawing.SystemColors.Control
        Me.comcan.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcan.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comcan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcan.Location = New System.Drawing.Point(192, 336)
        Me.comcan.Name = "comcan"
        Me.comcan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcan.Size = New System.Drawing.Size(65, 25)
        Me.comcan.TabIndex = 1
        Me.comcan.Text = "Cancel"
        Me.comcan.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(72, 336)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(65, 25)
        Me.comok.TabIndex = 0
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'FramePlus1
        '
        Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus1.Controls.Add(Me.comtab)
        Me.FramePlus1.Controls.Add(Me.txtdbs)
        Me.FramePlus1.Controls.Add(Me.txttab)
        Me.FramePlus1.Controls.Add(Me.cmbcol)
        Me.FramePlus1.Controls.Add(Me.Label1)
        Me.FramePlus1.Controls.Add(Me.Label2)
        Me.FramePlus1.Controls.Add(Me.Label3)
        Me.FramePlus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.FramePlus1.Location = New System.Drawing.Point(8, 8)
        Me.FramePlus1.Name = "FramePlus1"
        Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus1.Size = New System.Drawing.Size(353, 97)
        Me.FramePlus1.TabIndex = 5
        Me.FramePlus1.TabStop = False
        Me.FramePlus1.Text = "Get Values of"
        '
        'comtab
        '
        Me.comtab.BackColor = System.Drawing.SystemColors.Control
        Me.comtab.Cursor = System.Windows.Forms.Cursors.Default
        Me.comtab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comtab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comtab.Location = New System.Drawing.Point(320, 40)
        Me.comtab.Name = "comtab"
        Me.comtab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comtab.Size = New System.Drawing.Size(25, 19)
        Me.comtab.TabIndex = 9
        Me.comtab.Text = "..."
        Me.comtab.UseVisualStyleBackColor = True
        '
        'txtdbs
        '
        Me.txtdbs.AcceptsReturn = True
        Me.txtdbs.BackColor = System.Drawing.SystemColors.Window
        Me.txtdbs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdbs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdbs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdbs.Location = New System.Drawing.Point(80, 64)
        Me.txtdbs.MaxLength = 0
        Me.txtdbs.Name = "txtdbs"
        Me.txtdbs.ReadOnly = True
        Me.txtdbs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdbs.Size = New System.Drawing.Size(225, 20)
        Me.txtdbs.TabIndex = 8
        '
        'txttab
        '
        Me.txttab.AcceptsReturn = True
        Me.txttab.BackColor = System.Drawing.SystemColors.Window
        Me.txttab.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txttab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttab.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txttab.Location = New System.Drawing.Point(80, 40)
        Me.txttab.MaxLength = 0
        Me.txttab.Name = "txttab"
        Me.txttab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txttab.Size = New System.Drawing.Size(225, 20)
        Me.txttab.TabIndex = 6
        '
        'cmbcol
        '
        Me.cmbcol.BackColor = System.Drawing.SystemColors.Window
        Me.cmbcol.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbcol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbcol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbcol.Location = New System.Drawing.Point(80, 16)
        Me.cmbcol.Name = "cmbcol"
        Me.cmbcol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbcol.Size = New System.Drawing.Size(225, 21)
        Me.cmbcol.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Column"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "in Table"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(57, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "in Database"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 304)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(113, 17)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Maximum Values to get"
        '
        'opts
        '
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(96, 22)
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 365)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(382, 22)
        Me.statmsg.TabIndex = 4
        '
        'dbavals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(382, 387)
        Me.Controls.Add(Me.frame1)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.txtvals)
        Me.Controls.Add(Me.comcan)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.FramePlus1)
        Me.Controls.Add(Me.Label5)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbavals"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Extended Get Values"
        Me.frame1.ResumeLayout(False)
        Me.frame1.PerformLayout()
        Me.FramePlus1.ResumeLayout(False)
        Me.FramePlus1.PerformLayout()
        CType(Me.opts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
#End Region 
End Class
