Partial Class dbaoptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Me._Label42_1.Size = New System.Drawing.Size(190, 18)
		Me._Label42_1.TabIndex = 296
		Me._Label42_1.Text = "Maximum characters in button caption"
		Me.chkwingroup.AutoSize = True
		Me.chkwingroup.Location = New System.Drawing.Point(13, 19)
		Me.chkwingroup.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkwingroup.Name = "chkwingroup"
		Me.chkwingroup.Size = New System.Drawing.Size(328, 17)
		Me.chkwingroup.TabIndex = 311
		Me.chkwingroup.Text = "Group Data Display and Chart windows with their parent window"
		Me.chkwingroup.UseVisualStyleBackColor = True
		Me._Label42_3.AutoSize = True
		Me._Label42_3.BackColor = System.Drawing.Color.White
		Me._Label42_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label42_3.ForeColor = System.Drawing.Color.Blue
		Me.Label42.SetIndex(Me._Label42_3, CType(3, Short))
		Me._Label42_3.Location = New System.Drawing.Point(10, 276)
		Me._Label42_3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me._Label42_3.Name = "_Label42_3"
		Me._Label42_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label42_3.Size = New System.Drawing.Size(233, 13)
		Me._Label42_3.TabIndex = 301
		Me._Label42_3.Text = "For more options, right-click the Window-List bar"
		Me.pict44.BackColor = System.Drawing.Color.White
		Me.pict44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pict44.Controls.Add(Me.chkedcheck)
		Me.pict44.Controls.Add(Me.FramePlus24)
		Me.pict44.Controls.Add(Me.FramePlus23)
		Me.pict44.Controls.Add(Me.chkedel)
		Me.pict44.Cursor = System.Windows.Forms.Cursors.Default
		Me.pict44.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pict44.Location = New System.Drawing.Point(5, 3)
		Me.pict44.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.pict44.Name = "pict44"
		Me.pict44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pict44.Size = New System.Drawing.Size(402, 313)
		Me.pict44.TabIndex = 7
		Me.pict44.TabStop = True
		Me.pict44.Tag = "edit"
		Me.chkedcheck.AutoSize = True
		Me.chkedcheck.BackColor = System.Drawing.Color.White
		Me.chkedcheck.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkedcheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkedcheck.Location = New System.Drawing.Point(8, 224)
		Me.chkedcheck.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkedcheck.Name = "chkedcheck"
		Me.chkedcheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkedcheck.Size = New System.Drawing.Size(247, 17)
		Me.chkedcheck.TabIndex = 306
		Me.chkedcheck.Text = "Check row is unique before updating / deleting"
		Me.chkedcheck.UseVisualStyleBackColor = False
		Me.FramePlus24.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus24.Controls.Add(Me._optenline_1)
		Me.FramePlus24.Controls.Add(Me._optenline_0)
		Me.FramePlus24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus24.Location = New System.Drawing.Point(8, 111)
		Me.FramePlus24.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus24.Name = "FramePlus24"
		Me.FramePlus24.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus24.Size = New System.Drawing.Size(161, 72)
		Me.FramePlus24.TabIndex = 237
		Me.FramePlus24.TabStop = False
		Me.FramePlus24.Text = "New Row Position"
		Me._optenline_1.AutoSize = True
		Me._optenline_1.BackColor = System.Drawing.SystemColors.Control
		Me._optenline_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optenline_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optenline.SetIndex(Me._optenline_1, CType(1, Short))
		Me._optenline_1.Location = New System.Drawing.Point(16, 43)
		Me._optenline_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._optenline_1.Name = "_optenline_1"
		Me._optenline_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optenline_1.Size = New System.Drawing.Size(58, 17)
		Me._optenline_1.TabIndex = 239
		Me._optenline_1.TabStop = True
		Me._optenline_1.Text = "Bottom"
		Me._optenline_1.UseVisualStyleBackColor = True
		Me._optenline_0.AutoSize = True
		Me._optenline_0.BackColor = System.Drawing.SystemColors.Control
		Me._optenline_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optenline_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optenline.SetIndex(Me._optenline_0, CType(0, Short))
		Me._optenline_0.Location = New System.Drawing.Point(16, 18)
		Me._optenline_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._optenline_0.Name = "_optenline_0"
		Me._optenline_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optenline_0.Size = New System.Drawing.Size(44, 17)
		Me._optenline_0.TabIndex = 238
		Me._optenline_0.TabStop = True
		Me._optenline_0.Text = "Top"
		Me._optenline_0.UseVisualStyleBackColor = True
		Me.FramePlus23.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus23.Controls.Add(Me._chkepupd_2)
		Me.FramePlus23.Controls.Add(Me._chkepupd_1)
		Me.FramePlus23.Controls.Add(Me._chkepupd_0)
		Me.FramePlus23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus23.Location = New System.Drawing.Point(8, 7)
		Me.FramePlus23.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus23.Name = "FramePlus23"
		Me.FramePlus23.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus23.Size = New System.Drawing.Size(161, 89)
		Me.FramePlus23.TabIndex = 235
		Me.FramePlus23.TabStop = False
		Me.FramePlus23.Text = "Prompt on"
		Me._chkepupd_2.AutoSize = True
		Me._chkepupd_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkepupd_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkepupd_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkepupd.SetIndex(Me._chkepupd_2, CType(2, Short))
		Me._chkepupd_2.Location = New System.Drawing.Point(16, 64)
		Me._chkepupd_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._chkepupd_2.Name = "_chkepupd_2"
		Me._chkepupd_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkepupd_2.Size = New System.Drawing.Size(52, 17)
		Me._chkepupd_2.TabIndex = 278
		Me._chkepupd_2.Text = "Insert"
		Me._chkepupd_2.UseVisualStyleBackColor = True
		Me._chkepupd_1.AutoSize = True
		Me._chkepupd_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkepupd_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkepupd_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkepupd.SetIndex(Me._chkepupd_1, CType(1, Short))
		Me._chkepupd_1.Location = New System.Drawing.Point(16, 40)
		Me._chkepupd_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._chkepupd_1.Name = "_chkepupd_1"
		Me._chkepupd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkepupd_1.Size = New System.Drawing.Size(57, 17)
		Me._chkepupd_1.TabIndex = 277
		Me._chkepupd_1.Text = "Delete"
		Me._chkepupd_1.UseVisualStyleBackColor = True
		Me._chkepupd_0.AutoSize = True
		Me._chkepupd_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkepupd_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkepupd_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkepupd.SetIndex(Me._chkepupd_0, CType(0, Short))
		Me._chkepupd_0.Location = New System.Drawing.Point(16, 16)
		Me._chkepupd_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._chkepupd_0.Name = "_chkepupd_0"
		Me._chkepupd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkepupd_0.Size = New System.Drawing.Size(61, 17)
		Me._chkepupd_0.TabIndex = 236
		Me._chkepupd_0.Text = "Update"
		Me._chkepupd_0.UseVisualStyleBackColor = True
		Me.chkedel.AutoSize = True
		Me.chkedel.BackColor = System.Drawing.Color.White
		Me.chkedel.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkedel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkedel.Location = New System.Drawing.Point(8, 201)
		Me.chkedel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkedel.Name = "chkedel"
		Me.chkedel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkedel.Size = New System.Drawing.Size(165, 17)
		Me.chkedel.TabIndex = 8
		Me.chkedel.Text = "Delete Row with Delete Key?"
		Me.chkedel.UseVisualStyleBackColor = False
		Me.pict43.AutoSize = True
		Me.pict43.BackColor = System.Drawing.Color.White
		Me.pict43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pict43.Controls.Add(Me.chkmon)
		Me.pict43.Controls.Add(Me._comallowc_5)
		Me.pict43.Controls.Add(Me._comallowc_4)
		Me.pict43.Controls.Add(Me.chkodbc)
		Me.pict43.Controls.Add(Me.fpdriver)
		Me.pict43.Controls.Add(Me.chkallows)
		Me.pict43.Controls.Add(Me._comallowc_0)
		Me.pict43.Controls.Add(Me.chkdrivers)
		Me.pict43.Controls.Add(Me._comallowc_1)
		Me.pict43.Controls.Add(Me.chkadmin)
		Me.pict43.Controls.Add(Me._comallowc_2)
		Me.pict43.Controls.Add(Me.chksavepw)
		Me.pict43.Controls.Add(Me._comallowc_3)
		Me.pict43.Controls.Add(Me.fpfixed)
		Me.pict43.Cursor = System.Windows.Forms.Cursors.Default
		Me.pict43.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pict43.Location = New System.Drawing.Point(5, 2)
		Me.pict43.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.pict43.Name = "pict43"
		Me.pict43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pict43.Size = New System.Drawing.Size(534, 426)
		Me.pict43.TabIndex = 96
		Me.pict43.TabStop = True
		Me.pict43.Tag = "user"
		Me.chkmon.AutoSize = True
		Me.chkmon.BackColor = System.Drawing.Color.White
		Me.chkmon.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkmon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkmon.Location = New System.Drawing.Point(8, 138)
		Me.chkmon.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkmon.Name = "chkmon"
		Me.chkmon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkmon.Size = New System.Drawing.Size(123, 17)
		Me.chkmon.TabIndex = 324
		Me.chkmon.Text = "Hide System Monitor"
		Me.chkmon.UseVisualStyleBackColor = False
		Me._comallowc_5.BackColor = System.Drawing.SystemColors.Control
		Me._comallowc_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._comallowc_5.Enabled = False
		Me._comallowc_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comallowc.SetIndex(Me._comallowc_5, CType(5, Short))
		Me._comallowc_5.Location = New System.Drawing.Point(375, 141)
		Me._comallowc_5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._comallowc_5.Name = "_comallowc_5"
		Me._comallowc_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._comallowc_5.Size = New System.Drawing.Size(120, 22)
		Me._comallowc_5.TabIndex = 323
		Me._comallowc_5.Text = "Lock this setting"
		Me._comallowc_5.UseVisualStyleBackColor = True
		Me._comallowc_4.BackColor = System.Drawing.SystemColors.Control
		Me._comallowc_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._comallowc_4.Enabled = False
		Me._comallowc_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comallowc.SetIndex(Me._comallowc_4, CType(4, Short))
		Me._comallowc_4.Location = New System.Drawing.Point(376, 113)
		Me._comallowc_4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._comallowc_4.Name = "_comallowc_4"
		Me._comallowc_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._comallowc_4.Size = New System.Drawing.Size(120, 22)
		Me._comallowc_4.TabIndex = 308
		Me._comallowc_4.Text = "Lock this setting"
		Me._comallowc_4.UseVisualStyleBackColor = True
		Me.chkodbc.AutoSize = True
		Me.chkodbc.BackColor = System.Drawing.Color.White
		Me.chkodbc.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkodbc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkodbc.Location = New System.Drawing.Point(8, 112)
		Me.chkodbc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkodbc.Name = "chkodbc"
		Me.chkodbc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkodbc.Size = New System.Drawing.Size(249, 17)
		Me.chkodbc.TabIndex = 307
		Me.chkodbc.Text = "Hide ODBC Admin functions on Signon window"
		Me.chkodbc.UseVisualStyleBackColor = False
		Me.fpdriver.BackColor = System.Drawing.SystemColors.Control
		Me.fpdriver.Controls.Add(Me.lstdriver)
		Me.fpdriver.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fpdriver.Location = New System.Drawing.Point(4, 209)
		Me.fpdriver.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.fpdriver.Name = "fpdriver"
		Me.fpdriver.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.fpdriver.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fpdriver.Size = New System.Drawing.Size(433, 193)
		Me.fpdriver.TabIndex = 184
		Me.fpdriver.TabStop = False
		Me.fpdriver.Text = "Allowed Databases"
		Me.lstdriver.BackColor = System.Drawing.SystemColors.Window
		Me.lstdriver.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstdriver.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstdriver.Location = New System.Drawing.Point(16, 16)
		Me.lstdriver.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.lstdriver.Name = "lstdriver"
		Me.lstdriver.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstdriver.Size = New System.Drawing.Size(408, 154)
		Me.lstdriver.TabIndex = 185
		Me.chkallows.AutoSize = True
		Me.chkallows.BackColor = System.Drawing.Color.White
		Me.chkallows.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkallows.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkallows.Location = New System.Drawing.Point(8, 7)
		Me.chkallows.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkallows.Name = "chkallows"
		Me.chkallows.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkallows.Size = New System.Drawing.Size(274, 17)
		Me.chkallows.TabIndex = 104
		Me.chkallows.Text = "Read Only mode (only Select statements can be run)"
		Me.chkallows.UseVisualStyleBackColor = False
		Me._comallowc_0.BackColor = System.Drawing.SystemColors.Control
		Me._comallowc_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._comallowc_0.Enabled = False
		Me._comallowc_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comallowc.SetIndex(Me._comallowc_0, CType(0, Short))
		Me._comallowc_0.Location = New System.Drawing.Point(375, 7)
		Me._comallowc_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._comallowc_0.Name = "_comallowc_0"
		Me._comallowc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._comallowc_0.Size = New System.Drawing.Size(120, 22)
		Me._comallowc_0.TabIndex = 103
		Me._comallowc_0.Text = "Lock this setting"
		Me._comallowc_0.UseVisualStyleBackColor = True
		Me.chkdrivers.AutoSize = True
		Me.chkdrivers.BackColor = System.Drawing.Color.White
		Me.chkdrivers.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkdrivers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkdrivers.Location = New System.Drawing.Point(8, 34)
		Me.chkdrivers.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkdrivers.Name = "chkdrivers"
		Me.chkdrivers.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkdrivers.Size = New System.Drawing.Size(200, 17)
		Me.chkdrivers.TabIndex = 102
		Me.chkdrivers.Text = "Only allow signon to some databases"
		Me.chkdrivers.UseVisualStyleBackColor = False
		Me._comallowc_1.BackColor = System.Drawing.SystemColors.Control
		Me._comallowc_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._comallowc_1.Enabled = False
		Me._comallowc_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comallowc.SetIndex(Me._comallowc_1, CType(1, Short))
		Me._comallowc_1.Location = New System.Drawing.Point(375, 34)
		Me._comallowc_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._comallowc_1.Name = "_comallowc_1"
		Me._comallowc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._comallowc_1.Size = New System.Drawing.Size(120, 22)
		Me._comallowc_1.TabIndex = 101
		Me._comallowc_1.Text = "Lock this setting"
		Me._comallowc_1.UseVisualStyleBackColor = True
		Me.chkadmin.AutoSize = True
		Me.chkadmin.BackColor = System.Drawing.Color.White
		Me.chkadmin.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkadmin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkadmin.Location = New System.Drawing.Point(8, 61)
		Me.chkadmin.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkadmin.Name = "chkadmin"
		Me.chkadmin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkadmin.Size = New System.Drawing.Size(155, 17)
		Me.chkadmin.TabIndex = 100
		Me.chkadmin.Text = "Hide the Admin Component"
		Me.chkadmin.UseVisualStyleBackColor = False
		Me._comallowc_2.BackColor = System.Drawing.SystemColors.Control
		Me._comallowc_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._comallowc_2.Enabled = False
		Me._comallowc_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comallowc.SetIndex(Me._comallowc_2, CType(2, Short))
		Me._comallowc_2.Location = New System.Drawing.Point(376, 61)
		Me._comallowc_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._comallowc_2.Name = "_comallowc_2"
		Me._comallowc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._comallowc_2.Size = New System.Drawing.Size(120, 22)
		Me._comallowc_2.TabIndex = 99
		Me._comallowc_2.Text = "Lock this setting"
		Me._comallowc_2.UseVisualStyleBackColor = True
		Me.chksavepw.AutoSize = True
		Me.chksavepw.BackColor = System.Drawing.Color.White
		Me.chksavepw.Cursor = System.Windows.Forms.Cursors.Default
		Me.chksavepw.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chksavepw.Location = New System.Drawing.Point(8, 86)
		Me.chksavepw.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chksavepw.Name = "chksavepw"
		Me.chksavepw.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chksavepw.Size = New System.Drawing.Size(228, 17)
		Me.chksavepw.TabIndex = 98
		Me.chksavepw.Text = "Disable Save Password on Signon window"
		Me.chksavepw.UseVisualStyleBackColor = False
		Me._comallowc_3.BackColor = System.Drawing.SystemColors.Control
		Me._comallowc_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._comallowc_3.Enabled = False
		Me._comallowc_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comallowc.SetIndex(Me._comallowc_3, CType(3, Short))
		Me._comallowc_3.Location = New System.Drawing.Point(376, 88)
		Me._comallowc_3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._comallowc_3.Name = "_comallowc_3"
		Me._comallowc_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._comallowc_3.Size = New System.Drawing.Size(120, 22)
		Me._comallowc_3.TabIndex = 97
		Me._comallowc_3.Text = "Lock this setting"
		Me._comallowc_3.UseVisualStyleBackColor = True
		Me.fpfixed.BackColor = System.Drawing.SystemColors.Control
		Me.fpfixed.Controls.Add(Me.txtfixed)
		Me.fpfixed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fpfixed.Location = New System.Drawing.Point(8, 175)
		Me.fpfixed.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.fpfixed.Name = "fpfixed"
		Me.fpfixed.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.fpfixed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fpfixed.Size = New System.Drawing.Size(361, 169)
		Me.fpfixed.TabIndex = 304
		Me.fpfixed.TabStop = False
		Me.fpfixed.Text = "Fixed Options"
		Me.txtfixed.AcceptsReturn = True
		Me.txtfixed.BackColor = System.Drawing.SystemColors.Window
		Me.txtfixed.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtfixed.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtfixed.Location = New System.Drawing.Point(16, 24)
		Me.txtfixed.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtfixed.MaxLength = 0
		Me.txtfixed.Multiline = True
		Me.txtfixed.Name = "txtfixed"
		Me.txtfixed.ReadOnly = True
		Me.txtfixed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtfixed.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtfixed.Size = New System.Drawing.Size(329, 128)
		Me.txtfixed.TabIndex = 305
		Me.pict31.BackColor = System.Drawing.Color.White
		Me.pict31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pict31.Controls.Add(Me.chkteradatatop)
		Me.pict31.Controls.Add(Me.Label92)
		Me.pict31.Controls.Add(Me.chkteradatasample)
		Me.pict31.Controls.Add(Me.txtcult)
		Me.pict31.Controls.Add(Me.Label83)
		Me.pict31.Controls.Add(Me.Label82)
		Me.pict31.Controls.Add(Me.cmbrecon)
		Me.pict31.Controls.Add(Me.Label81)
		Me.pict31.Controls.Add(Me.Label75)
		Me.pict31.Controls.Add(Me.Label74)
		Me.pict31.Controls.Add(Me.txttimeout)
		Me.pict31.Controls.Add(Me.Label73)
		Me.pict31.Controls.Add(Me.chkcomquery)
		Me.pict31.Controls.Add(Me.chkquote)
		Me.pict31.Controls.Add(Me.chkparms)
		Me.pict31.Controls.Add(Me.chkoracrlf)
		Me.pict31.Controls.Add(Me.chkpostlimit)
		Me.pict31.Controls.Add(Me.chkfetch)
		Me.pict31.Controls.Add(Me.chkferr)
		Me.pict31.Controls.Add(Me.chkrowcount)
		Me.pict31.Controls.Add(Me.chkdefprep)
		Me.pict31.Controls.Add(Me.txtdisc)
		Me.pict31.Controls.Add(Me.chkautocommit)
		Me.pict31.Controls.Add(Me.chklock)
		Me.pict31.Controls.Add(Me._Label23_3)
		Me.pict31.Controls.Add(Me._Label23_2)
		Me.pict31.Cursor = System.Windows.Forms.Cursors.Default
		Me.pict31.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pict31.Location = New System.Drawing.Point(5, 3)
		Me.pict31.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.pict31.Name = "pict31"
		Me.pict31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pict31.Size = New System.Drawing.Size(520, 504)
		Me.pict31.TabIndex = 19
		Me.pict31.TabStop = True
		Me.pict31.Tag = "stmt"
		Me.chkteradatatop.AutoSize = True
		Me.chkteradatatop.BackColor = System.Drawing.Color.White
		Me.chkteradatatop.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkteradatatop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkteradatatop.Location = New System.Drawing.Point(8, 266)
		Me.chkteradatatop.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkteradatatop.Name = "chkteradatatop"
		Me.chkteradatatop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkteradatatop.Size = New System.Drawing.Size(178, 17)
		Me.chkteradatatop.TabIndex = 339
		Me.chkteradatatop.Text = "For Teradata, add TOP x clause"
		Me.chkteradatatop.UseVisualStyleBackColor = False
		Me.Label92.AutoSize = True
		Me.Label92.BackColor = System.Drawing.Color.White
		Me.Label92.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label92.ForeColor = System.Drawing.Color.Blue
		Me.Label92.Location = New System.Drawing.Point(5, 460)
		Me.Label92.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label92.Name = "Label92"
		Me.Label92.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label92.Size = New System.Drawing.Size(226, 13)
		Me.Label92.TabIndex = 338
		Me.Label92.Text = "Click on Advanced for other Technical options"
		Me.chkteradatasample.AutoSize = True
		Me.chkteradatasample.BackColor = System.Drawing.Color.White
		Me.chkteradatasample.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkteradatasample.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkteradatasample.Location = New System.Drawing.Point(8, 243)
		Me.chkteradatasample.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkteradatasample.Name = "chkteradatasample"
		Me.chkteradatasample.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkteradatasample.Size = New System.Drawing.Size(199, 17)
		Me.chkteradatasample.TabIndex = 337
		Me.chkteradatasample.Text = "For Teradata, add SAMPLE x clause"
		Me.chkteradatasample.UseVisualStyleBackColor = False
		Me.txtcult.AcceptsReturn = True
		Me.txtcult.BackColor = System.Drawing.SystemColors.Window
		Me.txtcult.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtcult.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtcult.Location = New System.Drawing.Point(109, 363)
		Me.txtcult.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtcult.MaxLength = 0
		Me.txtcult.Name = "txtcult"
		Me.txtcult.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtcult.Size = New System.Drawing.Size(48, 20)
		Me.txtcult.TabIndex = 336
		Me.Label83.AutoSize = True
		Me.Label83.Location = New System.Drawing.Point(5, 363)
		Me.Label83.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label83.Name = "Label83"
		Me.Label83.Size = New System.Drawing.Size(39, 13)
		Me.Label83.TabIndex = 335
		Me.Label83.Text = "Locale"
		Me.Label82.AutoSize = True
		Me.Label82.BackColor = System.Drawing.Color.White
		Me.Label82.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label82.ForeColor = System.Drawing.Color.Blue
		Me.Label82.Location = New System.Drawing.Point(229, 416)
		Me.Label82.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label82.Name = "Label82"
		Me.Label82.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label82.Size = New System.Drawing.Size(112, 13)
		Me.Label82.TabIndex = 334
		Me.Label82.Text = "See Help for more info"
		Me.cmbrecon.Items.AddRange(New Object(){"No", "Prompt to Reconnect", "Reconnect without prompting"})
		Me.cmbrecon.Location = New System.Drawing.Point(232, 392)
		Me.cmbrecon.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmbrecon.Name = "cmbrecon"
		Me.cmbrecon.Size = New System.Drawing.Size(202, 21)
		Me.cmbrecon.TabIndex = 333
		Me.Label81.AutoSize = True
		Me.Label81.Location = New System.Drawing.Point(4, 395)
		Me.Label81.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label81.Name = "Label81"
		Me.Label81.Size = New System.Drawing.Size(197, 13)
		Me.Label81.TabIndex = 332
		Me.Label81.Text = "Auto-Reconnect when connection fails?"
		Me.Label75.AutoSize = True
		Me.Label75.BackColor = System.Drawing.Color.White
		Me.Label75.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label75.ForeColor = System.Drawing.Color.Blue
		Me.Label75.Location = New System.Drawing.Point(118, 76)
		Me.Label75.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label75.Name = "Label75"
		Me.Label75.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label75.Size = New System.Drawing.Size(289, 13)
		Me.Label75.TabIndex = 331
		Me.Label75.Text = "This only comes into effect next time you start a Transaction"
		Me.Label74.AutoSize = True
		Me.Label74.BackColor = System.Drawing.Color.White
		Me.Label74.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label74.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label74.Location = New System.Drawing.Point(164, 336)
		Me.Label74.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label74.Name = "Label74"
		Me.Label74.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label74.Size = New System.Drawing.Size(129, 13)
		Me.Label74.TabIndex = 330
		Me.Label74.Text = "seconds (0 for no timeout)"
		Me.txttimeout.AcceptsReturn = True
		Me.txttimeout.BackColor = System.Drawing.SystemColors.Window
		Me.txttimeout.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txttimeout.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txttimeout.Location = New System.Drawing.Point(109, 334)
		Me.txttimeout.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txttimeout.MaxLength = 0
		Me.txttimeout.Name = "txttimeout"
		Me.txttimeout.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txttimeout.Size = New System.Drawing.Size(48, 20)
		Me.txttimeout.TabIndex = 329
		Me.Label73.AutoSize = True
		Me.Label73.Location = New System.Drawing.Point(5, 337)
		Me.Label73.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label73.Name = "Label73"
		Me.Label73.Size = New System.Drawing.Size(76, 13)
		Me.Label73.TabIndex = 328
		Me.Label73.Text = "Query Timeout"
		Me.chkcomquery.AutoSize = True
		Me.chkcomquery.BackColor = System.Drawing.Color.White
		Me.chkcomquery.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkcomquery.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkcomquery.Location = New System.Drawing.Point(8, 100)
		Me.chkcomquery.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkcomquery.Name = "chkcomquery"
		Me.chkcomquery.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkcomquery.Size = New System.Drawing.Size(140, 17)
		Me.chkcomquery.TabIndex = 327
		Me.chkcomquery.Text = "Commit after each query"
		Me.chkcomquery.UseVisualStyleBackColor = False
		Me.chkquote.AutoSize = True
		Me.chkquote.BackColor = System.Drawing.Color.White
		Me.chkquote.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkquote.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkquote.Location = New System.Drawing.Point(8, 145)
		Me.chkquote.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkquote.Name = "chkquote"
		Me.chkquote.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkquote.Size = New System.Drawing.Size(209, 17)
		Me.chkquote.TabIndex = 326
		Me.chkquote.Text = "Always Quote table and column names"
		Me.chkquote.UseVisualStyleBackColor = False
		Me.chkparms.AutoSize = True
		Me.chkparms.BackColor = System.Drawing.Color.White
		Me.chkparms.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkparms.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkparms.Location = New System.Drawing.Point(8, 50)
		Me.chkparms.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkparms.Name = "chkparms"
		Me.chkparms.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkparms.Size = New System.Drawing.Size(101, 17)
		Me.chkparms.TabIndex = 325
		Me.chkparms.Text = "Use Parameters"
		Me.chkparms.UseVisualStyleBackColor = False
		Me.chkoracrlf.AutoSize = True
		Me.chkoracrlf.BackColor = System.Drawing.Color.White
		Me.chkoracrlf.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkoracrlf.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkoracrlf.Location = New System.Drawing.Point(8, 313)
		Me.chkoracrlf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkoracrlf.Name = "chkoracrlf"
		Me.chkoracrlf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkoracrlf.Size = New System.Drawing.Size(183, 17)
		Me.chkoracrlf.TabIndex = 318
		Me.chkoracrlf.Text = "For Oracle, replace CRLF with LF"
		Me.chkoracrlf.UseVisualStyleBackColor = False
		Me.chkpostlimit.AutoSize = True
		Me.chkpostlimit.BackColor = System.Drawing.Color.White
		Me.chkpostlimit.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkpostlimit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkpostlimit.Location = New System.Drawing.Point(8, 217)
		Me.chkpostlimit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkpostlimit.Name = "chkpostlimit"
		Me.chkpostlimit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkpostlimit.Size = New System.Drawing.Size(257, 17)
		Me.chkpostlimit.TabIndex = 302
		Me.chkpostlimit.Text = "For PostgreSQL and MySQL, add LIMIT x clause"
		Me.chkpostlimit.UseVisualStyleBackColor = False
		Me.chkfetch.AutoSize = True
		Me.chkfetch.BackColor = System.Drawing.Color.White
		Me.chkfetch.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkfetch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkfetch.Location = New System.Drawing.Point(8, 172)
		Me.chkfetch.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkfetch.Name = "chkfetch"
		Me.chkfetch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkfetch.Size = New System.Drawing.Size(240, 17)
		Me.chkfetch.TabIndex = 29
		Me.chkfetch.Text = "For DB2, add FETCH FIRST x ROWS clause"
		Me.chkfetch.UseVisualStyleBackColor = False
		Me.chkferr.AutoSize = True
		Me.chkferr.BackColor = System.Drawing.Color.White
		Me.chkferr.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkferr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkferr.Location = New System.Drawing.Point(8, 122)
		Me.chkferr.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkferr.Name = "chkferr"
		Me.chkferr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkferr.Size = New System.Drawing.Size(134, 17)
		Me.chkferr.TabIndex = 28
		Me.chkferr.Text = "Continue on fetch error"
		Me.chkferr.UseVisualStyleBackColor = False
		Me.chkrowcount.AutoSize = True
		Me.chkrowcount.BackColor = System.Drawing.Color.White
		Me.chkrowcount.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkrowcount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkrowcount.Location = New System.Drawing.Point(8, 195)
		Me.chkrowcount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkrowcount.Name = "chkrowcount"
		Me.chkrowcount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkrowcount.Size = New System.Drawing.Size(273, 17)
		Me.chkrowcount.TabIndex = 27
		Me.chkrowcount.Text = "For Sybase and SQL Server, use SET ROWCOUNT"
		Me.chkrowcount.UseVisualStyleBackColor = False
		Me.chkdefprep.AutoSize = True
		Me.chkdefprep.BackColor = System.Drawing.Color.White
		Me.chkdefprep.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkdefprep.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkdefprep.Location = New System.Drawing.Point(8, 289)
		Me.chkdefprep.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkdefprep.Name = "chkdefprep"
		Me.chkdefprep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkdefprep.Size = New System.Drawing.Size(129, 17)
		Me.chkdefprep.TabIndex = 26
		Me.chkdefprep.Text = "Use Deferred Prepare"
		Me.chkdefprep.UseVisualStyleBackColor = False
		Me.txtdisc.AcceptsReturn = True
		Me.txtdisc.BackColor = System.Drawing.SystemColors.Window
		Me.txtdisc.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtdisc.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtdisc.Location = New System.Drawing.Point(180, 29)
		Me.txtdisc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtdisc.MaxLength = 0
		Me.txtdisc.Name = "txtdisc"
		Me.txtdisc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtdisc.Size = New System.Drawing.Size(41, 20)
		Me.txtdisc.TabIndex = 25
		Me.chkautocommit.AutoSize = True
		Me.chkautocommit.BackColor = System.Drawing.Color.White
		Me.chkautocommit.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkautocommit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkautocommit.Location = New System.Drawing.Point(8, 76)
		Me.chkautocommit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkautocommit.Name = "chkautocommit"
		Me.chkautocommit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkautocommit.Size = New System.Drawing.Size(85, 17)
		Me.chkautocommit.TabIndex = 24
		Me.chkautocommit.Text = "Auto Commit"
		Me.chkautocommit.UseVisualStyleBackColor = False
		Me.chklock.AutoSize = True
		Me.chklock.BackColor = System.Drawing.Color.White
		Me.chklock.Cursor = System.Windows.Forms.Cursors.Default
		Me.chklock.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chklock.Location = New System.Drawing.Point(8, 7)
		Me.chklock.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chklock.Name = "chklock"
		Me.chklock.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chklock.Size = New System.Drawing.Size(117, 17)
		Me.chklock.TabIndex = 22
		Me.chklock.Text = "Uncommitted Read"
		Me.chklock.UseVisualStyleBackColor = False
		Me._Label23_3.AutoSize = True
		Me._Label23_3.BackColor = System.Drawing.Color.White
		Me._Label23_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label23_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label23.SetIndex(Me._Label23_3, CType(3, Short))
		Me._Label23_3.Location = New System.Drawing.Point(229, 32)
		Me._Label23_3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me._Label23_3.Name = "_Label23_3"
		Me._Label23_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label23_3.Size = New System.Drawing.Size(143, 13)
		Me._Label23_3.TabIndex = 322
		Me._Label23_3.Text = "minutes (0 for no disconnect)"
		Me._Label23_2.AutoSize = True
		Me._Label23_2.BackColor = System.Drawing.Color.White
		Me._Label23_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label23_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label23.SetIndex(Me._Label23_2, CType(2, Short))
		Me._Label23_2.Location = New System.Drawing.Point(5, 31)
		Me._Label23_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me._Label23_2.Name = "_Label23_2"
		Me._Label23_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label23_2.Size = New System.Drawing.Size(153, 13)
		Me._Label23_2.TabIndex = 321
		Me._Label23_2.Text = "Disconnect if idle for more than"
		Me.pict35.BackColor = System.Drawing.Color.White
		Me.pict35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pict35.Controls.Add(Me.FramePlus26)
		Me.pict35.Controls.Add(Me.fpsafe)
		Me.pict35.Controls.Add(Me.FramePlus3)
		Me.pict35.Controls.Add(Me.FramePlus2)
		Me.pict35.Controls.Add(Me.FramePlus1)
		Me.pict35.Cursor = System.Windows.Forms.Cursors.Default
		Me.pict35.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pict35.Location = New System.Drawing.Point(6, 3)
		Me.pict35.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.pict35.Name = "pict35"
		Me.pict35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pict35.Size = New System.Drawing.Size(498, 538)
		Me.pict35.TabIndex = 57
		Me.pict35.TabStop = True
		Me.pict35.Tag = "sql"
		Me.FramePlus26.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus26.Controls.Add(Me.chkalwayssave)
		Me.FramePlus26.Controls.Add(Me.Label45)
		Me.FramePlus26.Controls.Add(Me.txtsqlrecent)
		Me.FramePlus26.Controls.Add(Me.chkshowsaved)
		Me.FramePlus26.Controls.Add(Me.chkautosave)
		Me.FramePlus26.Controls.Add(Me.chkdialog)
		Me.FramePlus26.Controls.Add(Me.chkquery)
		Me.FramePlus26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus26.Location = New System.Drawing.Point(16, 219)
		Me.FramePlus26.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus26.Name = "FramePlus26"
		Me.FramePlus26.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus26.Size = New System.Drawing.Size(451, 86)
		Me.FramePlus26.TabIndex = 262
		Me.FramePlus26.TabStop = False
		Me.FramePlus26.Text = "Saving Queries"
		Me.chkalwayssave.AutoSize = True
		Me.chkalwayssave.Location = New System.Drawing.Point(256, 63)
		Me.chkalwayssave.Name = "chkalwayssave"
		Me.chkalwayssave.Size = New System.Drawing.Size(134, 17)
		Me.chkalwayssave.TabIndex = 320
		Me.chkalwayssave.Text = "Always prompt to Save"
		Me.chkalwayssave.UseVisualStyleBackColor = True
		Me.Label45.AutoSize = True
		Me.Label45.Location = New System.Drawing.Point(54, 64)
		Me.Label45.Name = "Label45"
		Me.Label45.Size = New System.Drawing.Size(193, 13)
		Me.Label45.TabIndex = 319
		Me.Label45.Text = "Number of entries in Recent Queries list"
		Me.txtsqlrecent.AcceptsReturn = True
		Me.txtsqlrecent.BackColor = System.Drawing.SystemColors.Window
		Me.txtsqlrecent.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtsqlrecent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtsqlrecent.Location = New System.Drawing.Point(6, 61)
		Me.txtsqlrecent.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtsqlrecent.MaxLength = 0
		Me.txtsqlrecent.Name = "txtsqlrecent"
		Me.txtsqlrecent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtsqlrecent.Size = New System.Drawing.Size(41, 20)
		Me.txtsqlrecent.TabIndex = 318
		Me.txtsqlrecent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.chkshowsaved.AutoSize = True
		Me.chkshowsaved.BackColor = System.Drawing.SystemColors.Control
		Me.chkshowsaved.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkshowsaved.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkshowsaved.Location = New System.Drawing.Point(254, 38)
		Me.chkshowsaved.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkshowsaved.Name = "chkshowsaved"
		Me.chkshowsaved.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkshowsaved.Size = New System.Drawing.Size(132, 17)
		Me.chkshowsaved.TabIndex = 266
		Me.chkshowsaved.Text = "Show Saved message"
		Me.chkshowsaved.UseVisualStyleBackColor = True
		Me.chkautosave.AutoSize = True
		Me.chkautosave.BackColor = System.Drawing.SystemColors.Control
		Me.chkautosave.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkautosave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkautosave.Location = New System.Drawing.Point(254, 15)
		Me.chkautosave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkautosave.Name = "chkautosave"
		Me.chkautosave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkautosave.Size = New System.Drawing.Size(71, 17)
		Me.chkautosave.TabIndex = 265
		Me.chkautosave.Text = "Autosave"
		Me.chkautosave.UseVisualStyleBackColor = True
		Me.chkdialog.AutoSize = True
		Me.chkdialog.BackColor = System.Drawing.SystemColors.Control
		Me.chkdialog.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkdialog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkdialog.Location = New System.Drawing.Point(8, 38)
		Me.chkdialog.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkdialog.Name = "chkdialog"
		Me.chkdialog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkdialog.Size = New System.Drawing.Size(222, 17)
		Me.chkdialog.TabIndex = 264
		Me.chkdialog.Text = "Use standard Windows open/save dialog"
		Me.chkdialog.UseVisualStyleBackColor = True
		Me.chkquery.AutoSize = True
		Me.chkquery.BackColor = System.Drawing.SystemColors.Control
		Me.chkquery.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkquery.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkquery.Location = New System.Drawing.Point(8, 18)
		Me.chkquery.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkquery.Name = "chkquery"
		Me.chkquery.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkquery.Size = New System.Drawing.Size(130, 17)
		Me.chkquery.TabIndex = 263
		Me.chkquery.Text = "Prompt to Save Query"
		Me.chkquery.UseVisualStyleBackColor = True
		Me.fpsafe.BackColor = System.Drawing.SystemColors.Control
		Me.fpsafe.Controls.Add(Me.chksafer)
		Me.fpsafe.Controls.Add(Me.chksafe)
		Me.fpsafe.Controls.Add(Me._optsafeo_0)
		Me.fpsafe.Controls.Add(Me._optsafeo_1)
		Me.fpsafe.Controls.Add(Me.txtsafe)
		Me.fpsafe.Controls.Add(Me.Label12)
		Me.fpsafe.Controls.Add(Me.Label11)
		Me.fpsafe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fpsafe.Location = New System.Drawing.Point(14, 132)
		Me.fpsafe.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.fpsafe.Name = "fpsafe"
		Me.fpsafe.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.fpsafe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fpsafe.Size = New System.Drawing.Size(451, 81)
	End Sub
#End Region 
End Class
