<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class dbadate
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
	Public WithEvents txtfrac As System.Windows.Forms.TextBox
	Public WithEvents chkfrac As System.Windows.Forms.CheckBox
	Public WithEvents fpfrac As System.Windows.Forms.GroupBox
	Public WithEvents chktime As System.Windows.Forms.CheckBox
	Public WithEvents fptime As System.Windows.Forms.GroupBox
	Public WithEvents chkdate As System.Windows.Forms.CheckBox
	Public WithEvents fpdate As System.Windows.Forms.GroupBox
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents comexit As System.Windows.Forms.Button
	Public WithEvents FramePlus1 As System.Windows.Forms.Panel
	Public WithEvents txtdate As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fpfrac = New System.Windows.Forms.GroupBox
		Me.txtfrac = New System.Windows.Forms.TextBox
		Me.chkfrac = New System.Windows.Forms.CheckBox
		Me.fptime = New System.Windows.Forms.GroupBox
		Me.dtp = New System.Windows.Forms.DateTimePicker
		Me.chktime = New System.Windows.Forms.CheckBox
		Me.fpdate = New System.Windows.Forms.GroupBox
		Me.mc = New System.Windows.Forms.MonthCalendar
		Me.chkdate = New System.Windows.Forms.CheckBox
		Me.FramePlus1 = New System.Windows.Forms.Panel
		Me.comok = New System.Windows.Forms.Button
		Me.comexit = New System.Windows.Forms.Button
		Me.txtdate = New System.Windows.Forms.TextBox
		Me.fpfrac.SuspendLayout()
		Me.fptime.SuspendLayout()
		Me.fpdate.SuspendLayout()
		Me.FramePlus1.SuspendLayout()
		Me.SuspendLayout()
		'
		'fpfrac
		'
		Me.fpfrac.BackColor = System.Drawing.SystemColors.Control
		Me.fpfrac.Controls.Add(Me.txtfrac)
		Me.fpfrac.Controls.Add(Me.chkfrac)
		Me.fpfrac.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fpfrac.Location = New System.Drawing.Point(8, 213)
		Me.fpfrac.Name = "fpfrac"
		Me.fpfrac.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fpfrac.Size = New System.Drawing.Size(285, 32)
		Me.fpfrac.TabIndex = 9
		Me.fpfrac.TabStop = False
		'
		'txtfrac
		'
		Me.txtfrac.AcceptsReturn = True
		Me.txtfrac.BackColor = System.Drawing.SystemColors.Window
		Me.txtfrac.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtfrac.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtfrac.Location = New System.Drawing.Point(72, 10)
		Me.txtfrac.MaxLength = 0
		Me.txtfrac.Name = "txtfrac"
		Me.txtfrac.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtfrac.Size = New System.Drawing.Size(65, 20)
		Me.txtfrac.TabIndex = 11
		'
		'chkfrac
		'
		Me.chkfrac.BackColor = System.Drawing.SystemColors.Control
		Me.chkfrac.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkfrac.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkfrac.Location = New System.Drawing.Point(6, 14)
		Me.chkfrac.Name = "chkfrac"
		Me.chkfrac.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkfrac.Size = New System.Drawing.Size(73, 17)
		Me.chkfrac.TabIndex = 10
		Me.chkfrac.Text = "Fraction"
		Me.chkfrac.UseVisualStyleBackColor = False
		'
		'fptime
		'
		Me.fptime.BackColor = System.Drawing.SystemColors.Control
		Me.fptime.Controls.Add(Me.dtp)
		Me.fptime.Controls.Add(Me.chktime)
		Me.fptime.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fptime.Location = New System.Drawing.Point(8, 180)
		Me.fptime.Name = "fptime"
		Me.fptime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fptime.Size = New System.Drawing.Size(285, 33)
		Me.fptime.TabIndex = 7
		Me.fptime.TabStop = False
		'
		'dtp
		'
		Me.dtp.Format = System.Windows.Forms.DateTimePickerFormat.Time
		Me.dtp.Location = New System.Drawing.Point(72, 11)
		Me.dtp.Name = "dtp"
		Me.dtp.ShowUpDown = True
		Me.dtp.Size = New System.Drawing.Size(200, 20)
		Me.dtp.TabIndex = 10
		'
		'chktime
		'
		Me.chktime.BackColor = System.Drawing.SystemColors.Control
		Me.chktime.Cursor = System.Windows.Forms.Cursors.Default
		Me.chktime.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chktime.Location = New System.Drawing.Point(8, 14)
		Me.chktime.Name = "chktime"
		Me.chktime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chktime.Size = New System.Drawing.Size(57, 17)
		Me.chktime.TabIndex = 8
		Me.chktime.Text = "Time"
		Me.chktime.UseVisualStyleBackColor = False
		'
		'fpdate
		'
		Me.fpdate.BackColor = System.Drawing.SystemColors.Control
		Me.fpdate.Controls.Add(Me.mc)
		Me.fpdate.Controls.Add(Me.chkdate)
		Me.fpdate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fpdate.Location = New System.Drawing.Point(8, 8)
		Me.fpdate.Name = "fpdate"
		Me.fpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fpdate.Size = New System.Drawing.Size(285, 169)
		Me.fpdate.TabIndex = 4
		Me.fpdate.TabStop = False
		'
		'mc
		'
		Me.mc.Location = New System.Drawing.Point(72, 10)
		Me.mc.Name = "mc"
		Me.mc.TabIndex = 11
		'
		'chkdate
		'
		Me.chkdate.BackColor = System.Drawing.SystemColors.Control
		Me.chkdate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkdate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkdate.Location = New System.Drawing.Point(8, 16)
		Me.chkdate.Name = "chkdate"
		Me.chkdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkdate.Size = New System.Drawing.Size(57, 17)
		Me.chkdate.TabIndex = 5
		Me.chkdate.Text = "Date"
		Me.chkdate.UseVisualStyleBackColor = False
		'
		'FramePlus1
		'
		Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus1.Controls.Add(Me.comok)
		Me.FramePlus1.Controls.Add(Me.comexit)
		Me.FramePlus1.Cursor = System.Windows.Forms.Cursors.Default
		Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus1.Location = New System.Drawing.Point(40, 276)
		Me.FramePlus1.Name = "FramePlus1"
		Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus1.Size = New System.Drawing.Size(185, 41)
		Me.FramePlus1.TabIndex = 1
		'
		'comok
		'
		Me.comok.BackColor = System.Drawing.SystemColors.Control
		Me.comok.Cursor = System.Windows.Forms.Cursors.Default
		Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comok.Location = New System.Drawing.Point(0, 12)
		Me.comok.Name = "comok"
		Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comok.Size = New System.Drawing.Size(73, 25)
		Me.comok.TabIndex = 3
		Me.comok.Text = "OK"
		Me.comok.UseVisualStyleBackColor = True
		'
		'comexit
		'
		Me.comexit.BackColor = System.Drawing.SystemColors.Control
		Me.comexit.Cursor = System.Windows.Forms.Cursors.Default
		Me.comexit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.comexit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comexit.Location = New System.Drawing.Point(104, 12)
		Me.comexit.Name = "comexit"
		Me.comexit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comexit.Size = New System.Drawing.Size(73, 25)
		Me.comexit.TabIndex = 2
		Me.comexit.Text = "Close"
		Me.comexit.UseVisualStyleBackColor = True
		'
		'txtdate
		'
		Me.txtdate.AcceptsReturn = True
		Me.txtdate.BackColor = System.Drawing.SystemColors.Menu
		Me.txtdate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtdate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtdate.Location = New System.Drawing.Point(8, 248)
		Me.txtdate.MaxLength = 0
		Me.txtdate.Name = "txtdate"
		Me.txtdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtdate.Size = New System.Drawing.Size(285, 20)
		Me.txtdate.TabIndex = 0
		'
		'dbadate
		'
		Me.AcceptButton = Me.comok
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.comexit
		Me.ClientSize = New System.Drawing.Size(302, 323)
		Me.Controls.Add(Me.fpfrac)
		Me.Controls.Add(Me.fptime)
		Me.Controls.Add(Me.fpdate)
		Me.Controls.Add(Me.FramePlus1)
		Me.Controls.Add(Me.txtdate)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "dbadate"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Select Date"
		Me.fpfrac.ResumeLayout(False)
		Me.fpfrac.PerformLayout()
		Me.fptime.ResumeLayout(False)
		Me.fpdate.ResumeLayout(False)
		Me.FramePlus1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents dtp As System.Windows.Forms.DateTimePicker
	Friend WithEvents mc As System.Windows.Forms.MonthCalendar
#End Region 
End Class
