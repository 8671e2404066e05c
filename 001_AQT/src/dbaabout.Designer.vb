<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbaabout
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
	Public WithEvents comreg As System.Windows.Forms.Button
	Public WithEvents comlic As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdSysInfo As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lbldate As System.Windows.Forms.Label
	Public WithEvents lblTitle As System.Windows.Forms.Label
	Public WithEvents lblDisclaimer As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.comreg = New System.Windows.Forms.Button
		Me.comlic = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdSysInfo = New System.Windows.Forms.Button
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lbldate = New System.Windows.Forms.Label
		Me.lblTitle = New System.Windows.Forms.Label
		Me.lblDisclaimer = New System.Windows.Forms.Label
		Me.lblversion = New System.Windows.Forms.TextBox
		Me.lblfile = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		'
		'comreg
		'
		Me.comreg.BackColor = System.Drawing.SystemColors.Control
		Me.comreg.Cursor = System.Windows.Forms.Cursors.Default
		Me.comreg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!)
		Me.comreg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comreg.Location = New System.Drawing.Point(464, 56)
		Me.comreg.Name = "comreg"
		Me.comreg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comreg.Size = New System.Drawing.Size(120, 25)
		Me.comreg.TabIndex = 15
		Me.comreg.Text = "Registration Details"
		Me.comreg.UseVisualStyleBackColor = True
		'
		'comlic
		'
		Me.comlic.BackColor = System.Drawing.SystemColors.Control
		Me.comlic.Cursor = System.Windows.Forms.Cursors.Default
		Me.comlic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!)
		Me.comlic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comlic.Location = New System.Drawing.Point(464, 96)
		Me.comlic.Name = "comlic"
		Me.comlic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comlic.Size = New System.Drawing.Size(120, 25)
		Me.comlic.TabIndex = 8
		Me.comlic.Text = "Licensing Agreement"
		Me.comlic.UseVisualStyleBackColor = True
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!)
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(464, 264)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(120, 23)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'cmdSysInfo
		'
		Me.cmdSysInfo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSysInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSysInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!)
		Me.cmdSysInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSysInfo.Location = New System.Drawing.Point(464, 136)
		Me.cmdSysInfo.Name = "cmdSysInfo"
		Me.cmdSysInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSysInfo.Size = New System.Drawing.Size(120, 23)
		Me.cmdSysInfo.TabIndex = 1
		Me.cmdSysInfo.Text = "&System Info..."
		Me.cmdSysInfo.UseVisualStyleBackColor = True
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
		Me.Label7.Location = New System.Drawing.Point(132, 56)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(315, 16)
		Me.Label7.TabIndex = 14
		Me.Label7.Text = "The simple and fast cross-platform database query tool"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(140, 215)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(281, 17)
		Me.Label6.TabIndex = 13
		Me.Label6.Text = "by Zalvitra Associates Ltd. All rights reserved."
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(140, 199)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(158, 17)
		Me.Label5.TabIndex = 12
		Me.Label5.Text = "Copyright 1999-2017"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(140, 160)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(105, 17)
		Me.Label3.TabIndex = 11
		Me.Label3.Text = "Executable Date:"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(140, 120)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(81, 17)
		Me.Label2.TabIndex = 10
		Me.Label2.Text = "Executable:"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(112, 288)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(377, 33)
		Me.Label4.TabIndex = 9
		Me.Label4.Text = "This is an OEM version of AQT which has a number of features disabled"
		Me.Label4.Visible = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(140, 88)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(57, 17)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "Version:"
		'
		'lbldate
		'
		Me.lbldate.BackColor = System.Drawing.Color.Transparent
		Me.lbldate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbldate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbldate.Location = New System.Drawing.Point(244, 160)
		Me.lbldate.Name = "lbldate"
		Me.lbldate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbldate.Size = New System.Drawing.Size(203, 15)
		Me.lbldate.TabIndex = 6
		'
		'lblTitle
		'
		Me.lblTitle.BackColor = System.Drawing.Color.Transparent
		Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitle.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
		Me.lblTitle.Location = New System.Drawing.Point(132, 24)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitle.Size = New System.Drawing.Size(283, 32)
		Me.lblTitle.TabIndex = 3
		Me.lblTitle.Text = "Advanced Query Tool"
		'
		'lblDisclaimer
		'
		Me.lblDisclaimer.BackColor = System.Drawing.Color.Transparent
		Me.lblDisclaimer.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDisclaimer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDisclaimer.ForeColor = System.Drawing.Color.Black
		Me.lblDisclaimer.Location = New System.Drawing.Point(140, 232)
		Me.lblDisclaimer.Name = "lblDisclaimer"
		Me.lblDisclaimer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDisclaimer.Size = New System.Drawing.Size(273, 53)
		Me.lblDisclaimer.TabIndex = 2
		Me.lblDisclaimer.Text = "This program, the design and concept are copyright property of Zalvitra Associates" & _
		" Limited, P.O. Box 100, Sampleton, Exampleland (www.zalvitra.example)."
		'
		'lblversion
		'
		Me.lblversion.BackColor = System.Drawing.SystemColors.Control
		Me.lblversion.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblversion.Location = New System.Drawing.Point(230, 89)
		Me.lblversion.Name = "lblversion"
		Me.lblversion.ReadOnly = True
		Me.lblversion.Size = New System.Drawing.Size(217, 13)
		Me.lblversion.TabIndex = 16
		Me.lblversion.TabStop = False
		'
		'lblfile
		'
		Me.lblfile.BackColor = System.Drawing.SystemColors.Control
		Me.lblfile.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblfile.Location = New System.Drawing.Point(230, 120)
		Me.lblfile.Multiline = True
		Me.lblfile.Name = "lblfile"
		Me.lblfile.ReadOnly = True
		Me.lblfile.Size = New System.Drawing.Size(208, 37)
		Me.lblfile.TabIndex = 17
		Me.lblfile.TabStop = False
		'
		'dbaabout
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdOK
		Me.ClientSize = New System.Drawing.Size(593, 319)
		Me.Controls.Add(Me.lblfile)
		Me.Controls.Add(Me.lblversion)
		Me.Controls.Add(Me.comreg)
		Me.Controls.Add(Me.comlic)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdSysInfo)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lbldate)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.lblDisclaimer)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(156, 119)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dbaabout"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "About AQT"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblversion As System.Windows.Forms.TextBox
	Friend WithEvents lblfile As System.Windows.Forms.TextBox
#End Region
End Class
