Partial Class dbaoptions
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbaoptions))
		Me.fpsafe.TabIndex = 117
		Me.fpsafe.TabStop = False
		Me.fpsafe.Text = "Safe Update Mode"
		Me.chksafer.AutoSize = True
		Me.chksafer.BackColor = System.Drawing.SystemColors.Control
		Me.chksafer.Cursor = System.Windows.Forms.Cursors.Default
		Me.chksafer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chksafer.Location = New System.Drawing.Point(238, 16)
		Me.chksafer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chksafer.Name = "chksafer"
		Me.chksafer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chksafer.Size = New System.Drawing.Size(164, 17)
		Me.chksafer.TabIndex = 317
		Me.chksafer.Text = "Remember between sessions"
		Me.chksafer.UseVisualStyleBackColor = True
		Me.chksafe.AutoSize = True
		Me.chksafe.BackColor = System.Drawing.SystemColors.Control
		Me.chksafe.Cursor = System.Windows.Forms.Cursors.Default
		Me.chksafe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chksafe.Location = New System.Drawing.Point(8, 19)
		Me.chksafe.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chksafe.Name = "chksafe"
		Me.chksafe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chksafe.Size = New System.Drawing.Size(116, 17)
		Me.chksafe.TabIndex = 316
		Me.chksafe.Text = "Safe Update Mode"
		Me.chksafe.UseVisualStyleBackColor = True
		Me._optsafeo_0.AutoSize = True
		Me._optsafeo_0.BackColor = System.Drawing.SystemColors.Control
		Me._optsafeo_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optsafeo_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optsafeo.SetIndex(Me._optsafeo_0, CType(0, Short))
		Me._optsafeo_0.Location = New System.Drawing.Point(238, 57)
		Me._optsafeo_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._optsafeo_0.Name = "_optsafeo_0"
		Me._optsafeo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optsafeo_0.Size = New System.Drawing.Size(105, 17)
		Me._optsafeo_0.TabIndex = 122
		Me._optsafeo_0.TabStop = True
		Me._optsafeo_0.Text = "Prompt for action"
		Me._optsafeo_0.UseVisualStyleBackColor = True
		Me._optsafeo_1.AutoSize = True
		Me._optsafeo_1.BackColor = System.Drawing.SystemColors.Control
		Me._optsafeo_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optsafeo_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optsafeo.SetIndex(Me._optsafeo_1, CType(1, Short))
		Me._optsafeo_1.Location = New System.Drawing.Point(238, 39)
		Me._optsafeo_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._optsafeo_1.Name = "_optsafeo_1"
		Me._optsafeo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optsafeo_1.Size = New System.Drawing.Size(106, 17)
		Me._optsafeo_1.TabIndex = 121
		Me._optsafeo_1.TabStop = True
		Me._optsafeo_1.Text = "Rollback change"
		Me._optsafeo_1.UseVisualStyleBackColor = True
		Me.txtsafe.AcceptsReturn = True
		Me.txtsafe.BackColor = System.Drawing.SystemColors.Window
		Me.txtsafe.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtsafe.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtsafe.Location = New System.Drawing.Point(101, 45)
		Me.txtsafe.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtsafe.MaxLength = 0
		Me.txtsafe.Name = "txtsafe"
		Me.txtsafe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtsafe.Size = New System.Drawing.Size(41, 20)
		Me.txtsafe.TabIndex = 119
		Me.txtsafe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label12.AutoSize = True
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(148, 47)
		Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(74, 13)
		Me.Label12.TabIndex = 120
		Me.Label12.Text = "rows changed"
		Me.Label11.AutoSize = True
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(8, 47)
		Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(86, 13)
		Me.Label11.TabIndex = 118
		Me.Label11.Text = "When more than"
		Me.FramePlus3.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus3.Controls.Add(Me.chkparsesql)
		Me.FramePlus3.Controls.Add(Me.chkcomm2)
		Me.FramePlus3.Controls.Add(Me.chksqlerr)
		Me.FramePlus3.Controls.Add(Me.chkdisplaybutt)
		Me.FramePlus3.Controls.Add(Me.chkcomm)
		Me.FramePlus3.Controls.Add(Me.chktran)
		Me.FramePlus3.Controls.Add(Me._chkmorerows_0)
		Me.FramePlus3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus3.Location = New System.Drawing.Point(16, 400)
		Me.FramePlus3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus3.Name = "FramePlus3"
		Me.FramePlus3.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus3.Size = New System.Drawing.Size(451, 133)
		Me.FramePlus3.TabIndex = 127
		Me.FramePlus3.TabStop = False
		Me.FramePlus3.Text = "Misc"
		Me.chkparsesql.AutoSize = True
		Me.chkparsesql.Location = New System.Drawing.Point(16, 79)
		Me.chkparsesql.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkparsesql.Name = "chkparsesql"
		Me.chkparsesql.Size = New System.Drawing.Size(174, 17)
		Me.chkparsesql.TabIndex = 307
		Me.chkparsesql.Text = "Parse SQL when query opened"
		Me.chkparsesql.UseVisualStyleBackColor = True
		Me.chkcomm2.AutoSize = True
		Me.chkcomm2.Enabled = False
		Me.chkcomm2.Location = New System.Drawing.Point(254, 35)
		Me.chkcomm2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkcomm2.Name = "chkcomm2"
		Me.chkcomm2.Size = New System.Drawing.Size(200, 17)
		Me.chkcomm2.TabIndex = 306
		Me.chkcomm2.Text = "Retain comments before start of SQL"
		Me.chkcomm2.UseVisualStyleBackColor = True
		Me.chksqlerr.AutoSize = True
		Me.chksqlerr.BackColor = System.Drawing.SystemColors.Control
		Me.chksqlerr.Cursor = System.Windows.Forms.Cursors.Default
		Me.chksqlerr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chksqlerr.Location = New System.Drawing.Point(254, 58)
		Me.chksqlerr.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chksqlerr.Name = "chksqlerr"
		Me.chksqlerr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chksqlerr.Size = New System.Drawing.Size(180, 17)
		Me.chksqlerr.TabIndex = 305
		Me.chksqlerr.Text = "Show popup box when SQL fails"
		Me.chksqlerr.UseVisualStyleBackColor = True
		Me.chkdisplaybutt.AutoSize = True
		Me.chkdisplaybutt.BackColor = System.Drawing.SystemColors.Control
		Me.chkdisplaybutt.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkdisplaybutt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkdisplaybutt.Location = New System.Drawing.Point(16, 102)
		Me.chkdisplaybutt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkdisplaybutt.Name = "chkdisplaybutt"
		Me.chkdisplaybutt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkdisplaybutt.Size = New System.Drawing.Size(275, 17)
		Me.chkdisplaybutt.TabIndex = 304
		Me.chkdisplaybutt.Text = "Show ""Copy to Data Display window"" button on tabs"
		Me.chkdisplaybutt.UseVisualStyleBackColor = True
		Me.chkcomm.AutoSize = True
		Me.chkcomm.BackColor = System.Drawing.SystemColors.Control
		Me.chkcomm.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkcomm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkcomm.Location = New System.Drawing.Point(16, 59)
		Me.chkcomm.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkcomm.Name = "chkcomm"
		Me.chkcomm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkcomm.Size = New System.Drawing.Size(164, 17)
		Me.chkcomm.TabIndex = 303
		Me.chkcomm.Text = "Remove comments from SQL"
		Me.chkcomm.UseVisualStyleBackColor = True
		Me.chktran.AutoSize = True
		Me.chktran.BackColor = System.Drawing.SystemColors.Control
		Me.chktran.Cursor = System.Windows.Forms.Cursors.Default
		Me.chktran.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chktran.Location = New System.Drawing.Point(16, 39)
		Me.chktran.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chktran.Name = "chktran"
		Me.chktran.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chktran.Size = New System.Drawing.Size(183, 17)
		Me.chktran.TabIndex = 130
		Me.chktran.Text = "Prompt when in transaction mode"
		Me.chktran.UseVisualStyleBackColor = True
		Me._chkmorerows_0.AutoSize = True
		Me._chkmorerows_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkmorerows_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkmorerows_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkmorerows.SetIndex(Me._chkmorerows_0, CType(0, Short))
		Me._chkmorerows_0.Location = New System.Drawing.Point(16, 19)
		Me._chkmorerows_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._chkmorerows_0.Name = "_chkmorerows_0"
		Me._chkmorerows_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkmorerows_0.Size = New System.Drawing.Size(235, 17)
		Me._chkmorerows_0.TabIndex = 128
		Me._chkmorerows_0.Text = "Enable ""Get more rows"" and Pause features"
		Me._chkmorerows_0.UseVisualStyleBackColor = True
		Me.FramePlus2.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus2.Controls.Add(Me.Label55)
		Me.FramePlus2.Controls.Add(Me.chkmultb)
		Me.FramePlus2.Controls.Add(Me._chkmult_0)
		Me.FramePlus2.Controls.Add(Me._chkmult_1)
		Me.FramePlus2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus2.Location = New System.Drawing.Point(16, 311)
		Me.FramePlus2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus2.Name = "FramePlus2"
		Me.FramePlus2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus2.Size = New System.Drawing.Size(451, 83)
		Me.FramePlus2.TabIndex = 123
		Me.FramePlus2.TabStop = False
		Me.FramePlus2.Text = "Multiple Result Sets"
		Me.Label55.AutoSize = True
		Me.Label55.ForeColor = System.Drawing.Color.Blue
		Me.Label55.Location = New System.Drawing.Point(13, 61)
		Me.Label55.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label55.Name = "Label55"
		Me.Label55.Size = New System.Drawing.Size(423, 13)
		Me.Label55.TabIndex = 127
		Me.Label55.Text = "These options will be ignored if Display Options > ""Use Correct Data Types.."" is" & _
		" selected"
		Me.chkmultb.AutoSize = True
		Me.chkmultb.BackColor = System.Drawing.SystemColors.Control
		Me.chkmultb.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkmultb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkmultb.Location = New System.Drawing.Point(248, 18)
		Me.chkmultb.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkmultb.Name = "chkmultb"
		Me.chkmultb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkmultb.Size = New System.Drawing.Size(195, 17)
		Me.chkmultb.TabIndex = 126
		Me.chkmultb.Text = "Include a blank line between results"
		Me.chkmultb.UseVisualStyleBackColor = True
		Me._chkmult_0.AutoSize = True
		Me._chkmult_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkmult_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkmult_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkmult.SetIndex(Me._chkmult_0, CType(0, Short))
		Me._chkmult_0.Location = New System.Drawing.Point(16, 17)
		Me._chkmult_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._chkmult_0.Name = "_chkmult_0"
		Me._chkmult_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkmult_0.Size = New System.Drawing.Size(226, 17)
		Me._chkmult_0.TabIndex = 125
		Me._chkmult_0.Text = "Display multiple result-sets in same window"
		Me._chkmult_0.UseVisualStyleBackColor = True
		Me._chkmult_1.AutoSize = True
		Me._chkmult_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkmult_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkmult_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkmult.SetIndex(Me._chkmult_1, CType(1, Short))
		Me._chkmult_1.Location = New System.Drawing.Point(16, 38)
		Me._chkmult_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me._chkmult_1.Name = "_chkmult_1"
		Me._chkmult_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkmult_1.Size = New System.Drawing.Size(213, 17)
		Me._chkmult_1.TabIndex = 124
		Me._chkmult_1.Text = "Display multiple queries in same window"
		Me._chkmult_1.UseVisualStyleBackColor = True
		Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus1.Controls.Add(Me.cmbdelim)
		Me.FramePlus1.Controls.Add(Me.lbldelim)
		Me.FramePlus1.Controls.Add(Me.Label14)
		Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus1.Location = New System.Drawing.Point(16, 7)
		Me.FramePlus1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus1.Name = "FramePlus1"
		Me.FramePlus1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus1.Size = New System.Drawing.Size(449, 119)
		Me.FramePlus1.TabIndex = 115
		Me.FramePlus1.TabStop = False
		Me.FramePlus1.Text = "Statement Delimiter"
		Me.cmbdelim.BackColor = System.Drawing.SystemColors.Window
		Me.cmbdelim.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbdelim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
		Me.cmbdelim.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbdelim.Location = New System.Drawing.Point(16, 16)
		Me.cmbdelim.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmbdelim.Name = "cmbdelim"
		Me.cmbdelim.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbdelim.Size = New System.Drawing.Size(105, 102)
		Me.cmbdelim.TabIndex = 116
		Me.lbldelim.BackColor = System.Drawing.SystemColors.Control
		Me.lbldelim.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbldelim.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbldelim.Location = New System.Drawing.Point(136, 47)
		Me.lbldelim.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lbldelim.Name = "lbldelim"
		Me.lbldelim.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbldelim.Size = New System.Drawing.Size(315, 48)
		Me.lbldelim.TabIndex = 259
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(136, 16)
		Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(248, 32)
		Me.Label14.TabIndex = 258
		Me.Label14.Text = "Select a Statement Delimiter from this list, or enter a value."
		Me.pict33.BackColor = System.Drawing.Color.White
		Me.pict33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pict33.Controls.Add(Me.comdefdir6)
		Me.pict33.Controls.Add(Me.comdirc6)
		Me.pict33.Controls.Add(Me.txtcachedir)
		Me.pict33.Controls.Add(Me.lblcachedir)
		Me.pict33.Controls.Add(Me.Label89)
		Me.pict33.Controls.Add(Me.btngotostyle)
		Me.pict33.Controls.Add(Me.comdefdir5)
		Me.pict33.Controls.Add(Me.comdirc5)
		Me.pict33.Controls.Add(Me.txtstyledir)
		Me.pict33.Controls.Add(Me.Label88)
		Me.pict33.Controls.Add(Me.btngotolayout)
		Me.pict33.Controls.Add(Me.comdefdir4)
		Me.pict33.Controls.Add(Me.comdirc4)
		Me.pict33.Controls.Add(Me.txtlayoutdir)
		Me.pict33.Controls.Add(Me.Label85)
		Me.pict33.Controls.Add(Me.Label86)
		Me.pict33.Controls.Add(Me.btngohist)
		Me.pict33.Controls.Add(Me.btngosaved)
		Me.pict33.Controls.Add(Me.btngodef)
		Me.pict33.Controls.Add(Me.comdefdir3)
		Me.pict33.Controls.Add(Me.comdirc3)
		Me.pict33.Controls.Add(Me.txthistdir)
		Me.pict33.Controls.Add(Me.comdefdir2)
		Me.pict33.Controls.Add(Me.comdefdir1)
		Me.pict33.Controls.Add(Me.comdirc2)
		Me.pict33.Controls.Add(Me.comdirc1)
		Me.pict33.Controls.Add(Me.comdefdir0)
		Me.pict33.Controls.Add(Me.comdirc0)
		Me.pict33.Controls.Add(Me.txtquerydir)
		Me.pict33.Controls.Add(Me.txtcfgdir)
		Me.pict33.Controls.Add(Me.txtdefdir)
		Me.pict33.Controls.Add(Me._Label2_1)
		Me.pict33.Controls.Add(Me._Label2_0)
		Me.pict33.Controls.Add(Me.Label1)
		Me.pict33.Controls.Add(Me.Label7)
		Me.pict33.Controls.Add(Me.Label13)
		Me.pict33.Cursor = System.Windows.Forms.Cursors.Default
		Me.pict33.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pict33.Location = New System.Drawing.Point(5, 3)
		Me.pict33.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.pict33.Name = "pict33"
		Me.pict33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pict33.Size = New System.Drawing.Size(568, 455)
		Me.pict33.TabIndex = 46
		Me.pict33.TabStop = True
		Me.pict33.Tag = "loc"
		Me.comdefdir6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdefdir6.BackColor = System.Drawing.SystemColors.Control
		Me.comdefdir6.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdefdir6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdefdir6.Location = New System.Drawing.Point(452, 397)
		Me.comdefdir6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdefdir6.Name = "comdefdir6"
		Me.comdefdir6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdefdir6.Size = New System.Drawing.Size(50, 25)
		Me.comdefdir6.TabIndex = 313
		Me.comdefdir6.Text = "Default"
		Me.comdefdir6.UseVisualStyleBackColor = True
		Me.comdirc6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdirc6.BackColor = System.Drawing.SystemColors.Control
		Me.comdirc6.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdirc6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdirc6.Location = New System.Drawing.Point(386, 397)
		Me.comdirc6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdirc6.Name = "comdirc6"
		Me.comdirc6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdirc6.Size = New System.Drawing.Size(60, 25)
		Me.comdirc6.TabIndex = 312
		Me.comdirc6.Text = "Change"
		Me.comdirc6.UseVisualStyleBackColor = True
		Me.txtcachedir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtcachedir.Location = New System.Drawing.Point(8, 397)
		Me.txtcachedir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtcachedir.Name = "txtcachedir"
		Me.txtcachedir.Size = New System.Drawing.Size(372, 20)
		Me.txtcachedir.TabIndex = 310
		Me.lblcachedir.AutoSize = True
		Me.lblcachedir.ForeColor = System.Drawing.Color.Blue
		Me.lblcachedir.Location = New System.Drawing.Point(8, 383)
		Me.lblcachedir.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblcachedir.Name = "lblcachedir"
		Me.lblcachedir.Size = New System.Drawing.Size(275, 13)
		Me.lblcachedir.TabIndex = 309
		Me.lblcachedir.Text = "Directory for Disk Cache (see Database Explorer options)"
		Me.Label89.AutoSize = True
		Me.Label89.BackColor = System.Drawing.Color.White
		Me.Label89.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label89.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label89.Location = New System.Drawing.Point(11, 352)
		Me.Label89.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label89.Name = "Label89"
		Me.Label89.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label89.Size = New System.Drawing.Size(216, 13)
		Me.Label89.TabIndex = 308
		Me.Label89.Text = "A blank value means the AQT style directory"
		Me.btngotostyle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btngotostyle.Location = New System.Drawing.Point(506, 330)
		Me.btngotostyle.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btngotostyle.Name = "btngotostyle"
		Me.btngotostyle.Size = New System.Drawing.Size(49, 25)
		Me.btngotostyle.TabIndex = 307
		Me.btngotostyle.Text = "Go to"
		Me.btngotostyle.UseVisualStyleBackColor = True
		Me.comdefdir5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdefdir5.BackColor = System.Drawing.SystemColors.Control
		Me.comdefdir5.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdefdir5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdefdir5.Location = New System.Drawing.Point(452, 330)
		Me.comdefdir5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdefdir5.Name = "comdefdir5"
		Me.comdefdir5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdefdir5.Size = New System.Drawing.Size(50, 25)
		Me.comdefdir5.TabIndex = 306
		Me.comdefdir5.Text = "Default"
		Me.comdefdir5.UseVisualStyleBackColor = True
		Me.comdirc5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdirc5.BackColor = System.Drawing.SystemColors.Control
		Me.comdirc5.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdirc5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdirc5.Location = New System.Drawing.Point(386, 328)
		Me.comdirc5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdirc5.Name = "comdirc5"
		Me.comdirc5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdirc5.Size = New System.Drawing.Size(60, 25)
		Me.comdirc5.TabIndex = 305
		Me.comdirc5.Text = "Change"
		Me.comdirc5.UseVisualStyleBackColor = True
		Me.txtstyledir.AcceptsReturn = True
		Me.txtstyledir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtstyledir.BackColor = System.Drawing.SystemColors.Window
		Me.txtstyledir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtstyledir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtstyledir.Location = New System.Drawing.Point(8, 330)
		Me.txtstyledir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtstyledir.MaxLength = 0
		Me.txtstyledir.Name = "txtstyledir"
		Me.txtstyledir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtstyledir.Size = New System.Drawing.Size(372, 20)
		Me.txtstyledir.TabIndex = 304
		Me.Label88.BackColor = System.Drawing.Color.White
		Me.Label88.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label88.ForeColor = System.Drawing.Color.Blue
		Me.Label88.Location = New System.Drawing.Point(8, 310)
		Me.Label88.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label88.Name = "Label88"
		Me.Label88.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label88.Size = New System.Drawing.Size(221, 16)
		Me.Label88.TabIndex = 303
		Me.Label88.Text = "Location of Report Styles"
		Me.btngotolayout.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btngotolayout.Location = New System.Drawing.Point(506, 255)
		Me.btngotolayout.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btngotolayout.Name = "btngotolayout"
		Me.btngotolayout.Size = New System.Drawing.Size(49, 25)
		Me.btngotolayout.TabIndex = 302
		Me.btngotolayout.Text = "Go to"
		Me.btngotolayout.UseVisualStyleBackColor = True
		Me.comdefdir4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdefdir4.BackColor = System.Drawing.SystemColors.Control
		Me.comdefdir4.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdefdir4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdefdir4.Location = New System.Drawing.Point(452, 255)
		Me.comdefdir4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdefdir4.Name = "comdefdir4"
		Me.comdefdir4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdefdir4.Size = New System.Drawing.Size(50, 25)
		Me.comdefdir4.TabIndex = 301
		Me.comdefdir4.Text = "Default"
		Me.comdefdir4.UseVisualStyleBackColor = True
		Me.comdirc4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdirc4.BackColor = System.Drawing.SystemColors.Control
		Me.comdirc4.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdirc4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdirc4.Location = New System.Drawing.Point(386, 255)
		Me.comdirc4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdirc4.Name = "comdirc4"
		Me.comdirc4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdirc4.Size = New System.Drawing.Size(60, 25)
		Me.comdirc4.TabIndex = 300
		Me.comdirc4.Text = "Change"
		Me.comdirc4.UseVisualStyleBackColor = True
		Me.txtlayoutdir.AcceptsReturn = True
		Me.txtlayoutdir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtlayoutdir.BackColor = System.Drawing.SystemColors.Window
		Me.txtlayoutdir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtlayoutdir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtlayoutdir.Location = New System.Drawing.Point(7, 257)
		Me.txtlayoutdir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtlayoutdir.MaxLength = 0
		Me.txtlayoutdir.Name = "txtlayoutdir"
		Me.txtlayoutdir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtlayoutdir.Size = New System.Drawing.Size(372, 20)
		Me.txtlayoutdir.TabIndex = 299
		Me.Label85.BackColor = System.Drawing.Color.White
		Me.Label85.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label85.ForeColor = System.Drawing.Color.Blue
		Me.Label85.Location = New System.Drawing.Point(8, 239)
		Me.Label85.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label85.Name = "Label85"
		Me.Label85.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label85.Size = New System.Drawing.Size(221, 16)
		Me.Label85.TabIndex = 298
		Me.Label85.Text = "Location of Layout Files"
		Me.Label86.AutoSize = True
		Me.Label86.BackColor = System.Drawing.Color.Transparent
		Me.Label86.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label86.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label86.Location = New System.Drawing.Point(11, 279)
		Me.Label86.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label86.Name = "Label86"
		Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label86.Size = New System.Drawing.Size(208, 13)
		Me.Label86.TabIndex = 297
		Me.Label86.Text = "A blank value means the Queries Directory"
		Me.btngohist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btngohist.Location = New System.Drawing.Point(506, 187)
		Me.btngohist.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btngohist.Name = "btngohist"
		Me.btngohist.Size = New System.Drawing.Size(49, 25)
		Me.btngohist.TabIndex = 296
		Me.btngohist.Text = "Go to"
		Me.btngohist.UseVisualStyleBackColor = True
		Me.btngosaved.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btngosaved.Location = New System.Drawing.Point(506, 130)
		Me.btngosaved.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btngosaved.Name = "btngosaved"
		Me.btngosaved.Size = New System.Drawing.Size(49, 25)
		Me.btngosaved.TabIndex = 295
		Me.btngosaved.Text = "Go to"
		Me.btngosaved.UseVisualStyleBackColor = True
		Me.btngodef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btngodef.Location = New System.Drawing.Point(506, 23)
		Me.btngodef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.btngodef.Name = "btngodef"
		Me.btngodef.Size = New System.Drawing.Size(49, 25)
		Me.btngodef.TabIndex = 294
		Me.btngodef.Text = "Go to"
		Me.btngodef.UseVisualStyleBackColor = True
		Me.comdefdir3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdefdir3.BackColor = System.Drawing.SystemColors.Control
		Me.comdefdir3.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdefdir3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdefdir3.Location = New System.Drawing.Point(451, 187)
		Me.comdefdir3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdefdir3.Name = "comdefdir3"
		Me.comdefdir3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdefdir3.Size = New System.Drawing.Size(50, 25)
		Me.comdefdir3.TabIndex = 293
		Me.comdefdir3.Text = "Default"
		Me.comdefdir3.UseVisualStyleBackColor = True
		Me.comdirc3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdirc3.BackColor = System.Drawing.SystemColors.Control
		Me.comdirc3.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdirc3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdirc3.Location = New System.Drawing.Point(386, 185)
		Me.comdirc3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdirc3.Name = "comdirc3"
		Me.comdirc3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdirc3.Size = New System.Drawing.Size(60, 25)
		Me.comdirc3.TabIndex = 292
		Me.comdirc3.Text = "Change"
		Me.comdirc3.UseVisualStyleBackColor = True
		Me.txthistdir.AcceptsReturn = True
		Me.txthistdir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txthistdir.BackColor = System.Drawing.SystemColors.Window
		Me.txthistdir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txthistdir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txthistdir.Location = New System.Drawing.Point(8, 185)
		Me.txthistdir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txthistdir.MaxLength = 0
		Me.txthistdir.Name = "txthistdir"
		Me.txthistdir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txthistdir.Size = New System.Drawing.Size(372, 20)
		Me.txthistdir.TabIndex = 291
		Me.comdefdir2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdefdir2.BackColor = System.Drawing.SystemColors.Control
		Me.comdefdir2.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdefdir2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdefdir2.Location = New System.Drawing.Point(451, 130)
		Me.comdefdir2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdefdir2.Name = "comdefdir2"
		Me.comdefdir2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdefdir2.Size = New System.Drawing.Size(50, 25)
		Me.comdefdir2.TabIndex = 286
		Me.comdefdir2.Text = "Default"
		Me.comdefdir2.UseVisualStyleBackColor = True
		Me.comdefdir1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdefdir1.BackColor = System.Drawing.SystemColors.Control
		Me.comdefdir1.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdefdir1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdefdir1.Location = New System.Drawing.Point(451, 78)
		Me.comdefdir1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdefdir1.Name = "comdefdir1"
		Me.comdefdir1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdefdir1.Size = New System.Drawing.Size(50, 25)
		Me.comdefdir1.TabIndex = 285
		Me.comdefdir1.Text = "Default"
		Me.comdefdir1.UseVisualStyleBackColor = True
		Me.comdirc2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdirc2.BackColor = System.Drawing.SystemColors.Control
		Me.comdirc2.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdirc2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdirc2.Location = New System.Drawing.Point(383, 130)
		Me.comdirc2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdirc2.Name = "comdirc2"
		Me.comdirc2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdirc2.Size = New System.Drawing.Size(60, 25)
		Me.comdirc2.TabIndex = 284
		Me.comdirc2.Text = "Change"
		Me.comdirc2.UseVisualStyleBackColor = True
		Me.comdirc1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdirc1.BackColor = System.Drawing.SystemColors.Control
		Me.comdirc1.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdirc1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdirc1.Location = New System.Drawing.Point(386, 78)
		Me.comdirc1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdirc1.Name = "comdirc1"
		Me.comdirc1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdirc1.Size = New System.Drawing.Size(56, 25)
		Me.comdirc1.TabIndex = 283
		Me.comdirc1.Text = "Change"
		Me.comdirc1.UseVisualStyleBackColor = True
		Me.comdefdir0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdefdir0.BackColor = System.Drawing.SystemColors.Control
		Me.comdefdir0.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdefdir0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdefdir0.Location = New System.Drawing.Point(451, 23)
		Me.comdefdir0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdefdir0.Name = "comdefdir0"
		Me.comdefdir0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdefdir0.Size = New System.Drawing.Size(50, 25)
		Me.comdefdir0.TabIndex = 282
		Me.comdefdir0.Text = "Default"
		Me.comdefdir0.UseVisualStyleBackColor = True
		Me.comdirc0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comdirc0.BackColor = System.Drawing.SystemColors.Control
		Me.comdirc0.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdirc0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdirc0.Location = New System.Drawing.Point(386, 23)
		Me.comdirc0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.comdirc0.Name = "comdirc0"
		Me.comdirc0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdirc0.Size = New System.Drawing.Size(64, 25)
		Me.comdirc0.TabIndex = 281
		Me.comdirc0.Text = "Change"
		Me.comdirc0.UseVisualStyleBackColor = True
		Me.txtquerydir.AcceptsReturn = True
		Me.txtquerydir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtquerydir.BackColor = System.Drawing.SystemColors.Window
		Me.txtquerydir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtquerydir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtquerydir.Location = New System.Drawing.Point(8, 131)
		Me.txtquerydir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtquerydir.MaxLength = 0
		Me.txtquerydir.Name = "txtquerydir"
		Me.txtquerydir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtquerydir.Size = New System.Drawing.Size(372, 20)
		Me.txtquerydir.TabIndex = 280
		Me.txtcfgdir.AcceptsReturn = True
		Me.txtcfgdir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtcfgdir.BackColor = System.Drawing.SystemColors.Window
		Me.txtcfgdir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtcfgdir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtcfgdir.Location = New System.Drawing.Point(8, 78)
		Me.txtcfgdir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtcfgdir.MaxLength = 0
		Me.txtcfgdir.Name = "txtcfgdir"
		Me.txtcfgdir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtcfgdir.Size = New System.Drawing.Size(372, 20)
		Me.txtcfgdir.TabIndex = 279
		Me.txtdefdir.AcceptsReturn = True
		Me.txtdefdir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtdefdir.BackColor = System.Drawing.SystemColors.Window
		Me.txtdefdir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtdefdir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtdefdir.Location = New System.Drawing.Point(8, 24)
		Me.txtdefdir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtdefdir.MaxLength = 0
		Me.txtdefdir.Name = "txtdefdir"
		Me.txtdefdir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtdefdir.Size = New System.Drawing.Size(372, 20)
		Me.txtdefdir.TabIndex = 47
		Me._Label2_1.BackColor = System.Drawing.Color.White
		Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_1.ForeColor = System.Drawing.Color.Blue
		Me.Label2.SetIndex(Me._Label2_1, CType(1, Short))
		Me._Label2_1.Location = New System.Drawing.Point(8, 166)
		Me._Label2_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me._Label2_1.Name = "_Label2_1"
		Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_1.Size = New System.Drawing.Size(221, 16)
		Me._Label2_1.TabIndex = 290
		Me._Label2_1.Text = "Location of History Files"
		Me._Label2_0.BackColor = System.Drawing.Color.White
		Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_0.ForeColor = System.Drawing.Color.Blue
		Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
		Me._Label2_0.Location = New System.Drawing.Point(11, 111)
		Me._Label2_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me._Label2_0.Name = "_Label2_0"
		Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_0.Size = New System.Drawing.Size(244, 16)
		Me._Label2_0.TabIndex = 50
		Me._Label2_0.Text = "Location of Saved Queries "
		Me.Label1.BackColor = System.Drawing.Color.White
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.Color.Blue
		Me.Label1.Location = New System.Drawing.Point(8, 58)
		Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(209, 16)
		Me.Label1.TabIndex = 49
		Me.Label1.Text = "Location of Config files"
		Me.Label7.BackColor = System.Drawing.Color.White
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.Color.Blue
		Me.Label7.Location = New System.Drawing.Point(8, 7)
		Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(272, 18)
		Me.Label7.TabIndex = 48
		Me.Label7.Text = "Default Directory for files created by AQT"
		Me.Label13.AutoSize = True
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(11, 208)
		Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(206, 13)
		Me.Label13.TabIndex = 51
		Me.Label13.Text = "A blank value means the Default Directory"
		Me.pict41.AutoSize = True
		Me.pict41.BackColor = System.Drawing.Color.White
		Me.pict41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pict41.Controls.Add(Me.Label52)
		Me.pict41.Controls.Add(Me.chkaudd)
		Me.pict41.Controls.Add(Me.chkaudq)
		Me.pict41.Controls.Add(Me.txtaudrow)
		Me.pict41.Controls.Add(Me.txtaudcols)
		Me.pict41.Controls.Add(Me.chkauds)
		Me.pict41.Controls.Add(Me.chkaudon)
		Me.pict41.Controls.Add(Me.txtauddir)
		Me.pict41.Controls.Add(Me.comaud)
		Me.pict41.Controls.Add(Me.txtaduf)
		Me.pict41.Controls.Add(Me.comaudview)
		Me.pict41.Controls.Add(Me._Label20_3)
		Me.pict41.Controls.Add(Me._Label20_2)
		Me.pict41.Controls.Add(Me._Label20_1)
		Me.pict41.Controls.Add(Me._Label20_0)
		Me.pict41.Cursor = System.Windows.Forms.Cursors.Default
		Me.pict41.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pict41.Location = New System.Drawing.Point(6, 3)
		Me.pict41.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.pict41.Name = "pict41"
		Me.pict41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pict41.Size = New System.Drawing.Size(499, 337)
		Me.pict41.TabIndex = 69
		Me.pict41.TabStop = True
		Me.pict41.Tag = "aud"
		Me.Label52.ForeColor = System.Drawing.Color.Blue
		Me.Label52.Location = New System.Drawing.Point(8, 227)
		Me.Label52.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label52.Name = "Label52"
		Me.Label52.Size = New System.Drawing.Size(451, 66)
		Me.Label52.TabIndex = 316
		Me.Label52.Text = resources.GetString("Label52.Text")
		Me.chkaudd.AutoSize = True
		Me.chkaudd.BackColor = System.Drawing.Color.White
		Me.chkaudd.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkaudd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkaudd.Location = New System.Drawing.Point(8, 88)
		Me.chkaudd.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkaudd.Name = "chkaudd"
		Me.chkaudd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkaudd.Size = New System.Drawing.Size(349, 17)
		Me.chkaudd.TabIndex = 79
		Me.chkaudd.Text = "Separate Audit Files each day? (code yyyymmdd as part of file name)"
		Me.chkaudd.UseVisualStyleBackColor = False
		Me.chkaudq.AutoSize = True
		Me.chkaudq.BackColor = System.Drawing.Color.White
		Me.chkaudq.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkaudq.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkaudq.Location = New System.Drawing.Point(8, 136)
		Me.chkaudq.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.chkaudq.Name = "chkaudq"
		Me.chkaudq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkaudq.Size = New System.Drawing.Size(119, 17)
		Me.chkaudq.TabIndex = 78
		Me.chkaudq.Text = "Audit Query Results"
		Me.chkaudq.UseVisualStyleBackColor = False
		Me.txtaudrow.AcceptsReturn = True
		Me.txtaudrow.BackColor = System.Drawing.SystemColors.Window
		Me.txtaudrow.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtaudrow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtaudrow.Location = New System.Drawing.Point(154, 157)
		Me.txtaudrow.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtaudrow.MaxLength = 0
		Me.txtaudrow.Name = "txtaudrow"
		Me.txtaudrow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtaudrow.Size = New System.Drawing.Size(113, 20)
		Me.txtaudrow.TabIndex = 77
		Me.txtaudcols.AcceptsReturn = True
		Me.txtaudcols.BackColor = System.Drawing.SystemColors.Window
		Me.txtaudcols.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtaudcols.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtaudcols.Location = New System.Drawing.Point(154, 181)
		Me.txtaudcols.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtaudcols.MaxLength = 0
		Me.txtaudcols.Name = "txtaudcols"
		Me.txtaudcols.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtaudcols.Size = New System.Drawing.Size(113, 20)
		Me.txtaudcols.TabIndex = 76
		Me.chkauds.AutoSize = True
	End Sub
#End Region 
End Class
