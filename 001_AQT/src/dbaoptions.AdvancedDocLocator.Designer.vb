Partial Class dbaoptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        '
        'chkshowv
        '
        Me.chkshowv.Text = "Variable Row Height"
        Me.chkshowv.UseVisualStyleBackColor = False
        '
        '_Label15_2
        '
        Me._Label15_2.AutoSize = True
        Me._Label15_2.BackColor = System.Drawing.Color.White
        Me._Label15_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label15_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label15_2.Location = New System.Drawing.Point(255, 163)
        Me._Label15_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._Label15_2.Name = "_Label15_2"
        Me._Label15_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label15_2.Size = New System.Drawing.Size(103, 13)
        Me._Label15_2.TabIndex = 329
        Me._Label15_2.Text = "Maximum row height"
        '
        '_Label15_1
        '
        Me._Label15_1.AutoSize = True
        Me._Label15_1.BackColor = System.Drawing.Color.White
        Me._Label15_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label15_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label15_1.Location = New System.Drawing.Point(12, 167)
        Me._Label15_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._Label15_1.Name = "_Label15_1"
        Me._Label15_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label15_1.Size = New System.Drawing.Size(100, 13)
        Me._Label15_1.TabIndex = 328
        Me._Label15_1.Text = "Minimum row height"
        '
        '_Label15_0
        '
        Me._Label15_0.AutoSize = True
        Me._Label15_0.BackColor = System.Drawing.Color.White
        Me._Label15_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label15_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label15_0.Location = New System.Drawing.Point(13, 141)
        Me._Label15_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._Label15_0.Name = "_Label15_0"
        Me._Label15_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label15_0.Size = New System.Drawing.Size(116, 13)
        Me._Label15_0.TabIndex = 327
        Me._Label15_0.Text = "Maximum column width"
        '
        'TabPage29
        '
        Me.TabPage29.Controls.Add(Me.pict1517)
        Me.TabPage29.Location = New System.Drawing.Point(4, 22)
        Me.TabPage29.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage29.Name = "TabPage29"
        Me.TabPage29.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage29.Size = New System.Drawing.Size(575, 544)
        Me.TabPage29.TabIndex = 28
        Me.TabPage29.Text = "Advanced"
        Me.TabPage29.UseVisualStyleBackColor = True
        '
        'pict1517
        '
        Me.pict1517.BackColor = System.Drawing.Color.White
        Me.pict1517.Controls.Add(Me.chkmultresult)
        Me.pict1517.Controls.Add(Me.chknoparms)
        Me.pict1517.Controls.Add(Me.chkbindts)
        Me.pict1517.Controls.Add(Me.chkuint)
        Me.pict1517.Controls.Add(Me.chkmultenab)
        Me.pict1517.Controls.Add(Me.Label6)
        Me.pict1517.Controls.Add(Me.chkgetall)
        Me.pict1517.Controls.Add(Me.chkexecdirect)
        Me.pict1517.Controls.Add(Me.chknative)
        Me.pict1517.Location = New System.Drawing.Point(12, 10)
        Me.pict1517.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pict1517.Name = "pict1517"
        Me.pict1517.Size = New System.Drawing.Size(517, 318)
        Me.pict1517.TabIndex = 0
        Me.pict1517.Tag = "techadv"
        '
        'chkmultresult
        '
        Me.chkmultresult.AutoSize = True
        Me.chkmultresult.BackColor = System.Drawing.Color.White
        Me.chkmultresult.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkmultresult.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkmultresult.Location = New System.Drawing.Point(191, 150)
        Me.chkmultresult.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkmultresult.Name = "chkmultresult"
        Me.chkmultresult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkmultresult.Size = New System.Drawing.Size(271, 17)
        Me.chkmultresult.TabIndex = 251
        Me.chkmultresult.Text = "Allow multiple result-sets for Sybase and SQL Server"
        Me.chkmultresult.UseVisualStyleBackColor = False
        '
        'chknoparms
        '
        Me.chknoparms.AutoSize = True
        Me.chknoparms.Location = New System.Drawing.Point(10, 197)
        Me.chknoparms.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chknoparms.Name = "chknoparms"
        Me.chknoparms.Size = New System.Drawing.Size(343, 17)
        Me.chknoparms.TabIndex = 250
        Me.chknoparms.Text = "Use brackets when running a Stored Procedure with no parameters"
        Me.chknoparms.UseVisualStyleBackColor = True
        '
        'chkbindts
        '
        Me.chkbindts.AutoSize = True
        Me.chkbindts.BackColor = System.Drawing.Color.White
        Me.chkbindts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkbindts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkbindts.Location = New System.Drawing.Point(10, 102)
        Me.chkbindts.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkbindts.Name = "chkbindts"
        Me.chkbindts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkbindts.Size = New System.Drawing.Size(168, 17)
        Me.chkbindts.TabIndex = 249
        Me.chkbindts.Text = "Bind Timestamp cols to strings"
        Me.chkbindts.UseVisualStyleBackColor = False
        '
        'chkuint
        '
        Me.chkuint.AutoSize = True
        Me.chkuint.Location = New System.Drawing.Point(10, 173)
        Me.chkuint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkuint.Name = "chkuint"
        Me.chkuint.Size = New System.Drawing.Size(149, 17)
        Me.chkuint.TabIndex = 248
        Me.chkuint.Text = "Support unsigned integers"
        Me.chkuint.UseVisualStyleBackColor = True
        '
        'chkmultenab
        '
        Me.chkmultenab.AutoSize = True
        Me.chkmultenab.Location = New System.Drawing.Point(10, 150)
        Me.chkmultenab.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkmultenab.Name = "chkmultenab"
        Me.chkmultenab.Size = New System.Drawing.Size(147, 17)
        Me.chkmultenab.TabIndex = 247
        Me.chkmultenab.Text = "Enable multiple result-sets"
        Me.chkmultenab.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(5, 10)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(490, 32)
        Me.Label6.TabIndex = 246
        Me.Label6.Text = "Only use these options on advice from Zalvitra technical support. They can be usef" & _
            "ul if you are having trouble displaying some data."
        '
        'chkgetall
        '
        Me.chkgetall.AutoSize = True
        Me.chkgetall.BackColor = System.Drawing.Color.White
        Me.chkgetall.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkgetall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkgetall.Location = New System.Drawing.Point(10, 125)
        Me.chkgetall.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkgetall.Name = "chkgetall"
        Me.chkgetall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkgetall.Size = New System.Drawing.Size(101, 17)
        Me.chkgetall.TabIndex = 244
        Me.chkgetall.Text = "Use GetData all"
        Me.chkgetall.UseVisualStyleBackColor = False
        '
        'chkexecdirect
        '
        Me.chkexecdirect.AutoSize = True
        Me.chkexecdirect.BackColor = System.Drawing.Color.White
        Me.chkexecdirect.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkexecdirect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkexecdirect.Location = New System.Drawing.Point(10, 49)
        Me.chkexecdirect.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkexecdirect.Name = "chkexecdirect"
        Me.chkexecdirect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkexecdirect.Size = New System.Drawing.Size(121, 17)
        Me.chkexecdirect.TabIndex = 245
        Me.chkexecdirect.Text = "Use SQLExecDirect"
        Me.chkexecdirect.UseVisualStyleBackColor = False
        '
        'chknative
        '
        Me.chknative.AutoSize = True
        Me.chknative.BackColor = System.Drawing.Color.White
        Me.chknative.Cursor = System.Windows.Forms.Cursors.Default
        Me.chknative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chknative.Location = New System.Drawing.Point(10, 77)
        Me.chknative.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chknative.Name = "chknative"
        Me.chknative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chknative.Size = New System.Drawing.Size(127, 17)
        Me.chknative.TabIndex = 243
        Me.chknative.Text = "Bind all cols to strings"
        Me.chknative.UseVisualStyleBackColor = False
        '
        'TabPage30
        '
        Me.TabPage30.Controls.Add(Me.pict1611)
        Me.TabPage30.Location = New System.Drawing.Point(4, 22)
        Me.TabPage30.Name = "TabPage30"
        Me.TabPage30.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage30.Size = New System.Drawing.Size(575, 544)
        Me.TabPage30.TabIndex = 29
        Me.TabPage30.Text = "Row Update"
        Me.TabPage30.UseVisualStyleBackColor = True
        '
        'pict1611
        '
        Me.pict1611.Controls.Add(Me.chkfks)
        Me.pict1611.Location = New System.Drawing.Point(11, 6)
        Me.pict1611.Name = "pict1611"
        Me.pict1611.Size = New System.Drawing.Size(433, 277)
        Me.pict1611.TabIndex = 2
        Me.pict1611.Tag = "rowupdate"
        '
        'chkfks
        '
        Me.chkfks.AutoSize = True
        Me.chkfks.Location = New System.Drawing.Point(10, 16)
        Me.chkfks.Name = "chkfks"
        Me.chkfks.Size = New System.Drawing.Size(165, 17)
        Me.chkfks.TabIndex = 1
        Me.chkfks.Text = "Get Values from Foreign Keys"
        Me.chkfks.UseVisualStyleBackColor = True
        '
        'TabPage31
        '
        Me.TabPage31.Controls.Add(Me.pict1807)
        Me.TabPage31.Location = New System.Drawing.Point(4, 22)
        Me.TabPage31.Name = "TabPage31"
        Me.TabPage31.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage31.Size = New System.Drawing.Size(575, 544)
        Me.TabPage31.TabIndex = 30
        Me.TabPage31.Text = "DL"
        Me.TabPage31.UseVisualStyleBackColor = True
        '
        'pict1807
        '
        Me.pict1807.Controls.Add(Me.chkdlbox)
        Me.pict1807.Controls.Add(Me.chkldlprompt)
        Me.pict1807.Controls.Add(Me.comdldef)
        Me.pict1807.Controls.Add(Me.txtdlmode)
        Me.pict1807.Controls.Add(Me.Label98)
        Me.pict1807.Controls.Add(Me.btndldir)
        Me.pict1807.Controls.Add(Me.Label97)
        Me.pict1807.Controls.Add(Me.txtdldir)
        Me.pict1807.Controls.Add(Me.Label96)
        Me.pict1807.Controls.Add(Me.txtdlprof)
        Me.pict1807.Controls.Add(Me.Label95)
        Me.pict1807.Location = New System.Drawing.Point(25, 26)
        Me.pict1807.Name = "pict1807"
        Me.pict1807.Size = New System.Drawing.Size(521, 288)
        Me.pict1807.TabIndex = 0
        Me.pict1807.Tag = "dl"
        '
        'chkdlbox
        '
        Me.chkdlbox.AutoSize = True
        Me.chkdlbox.Location = New System.Drawing.Point(19, 76)
        Me.chkdlbox.Name = "chkdlbox"
        Me.chkdlbox.Size = New System.Drawing.Size(147, 17)
        Me.chkdlbox.TabIndex = 11
        Me.chkdlbox.Text = "Show import progress box"
        Me.chkdlbox.UseVisualStyleBackColor = True
        '
        'chkldlprompt
        '
        Me.chkldlprompt.AutoSize = True
        Me.chkldlprompt.Location = New System.Drawing.Point(19, 101)
        Me.chkldlprompt.Name = "chkldlprompt"
        Me.chkldlprompt.Size = New System.Drawing.Size(152, 17)
        Me.chkldlprompt.TabIndex = 10
        Me.chkldlprompt.Text = "Prompt when files imported"
        Me.chkldlprompt.UseVisualStyleBackColor = True
        '
        'comdldef
        '
        Me.comdldef.Location = New System.Drawing.Point(449, 126)
        Me.comdldef.Name = "comdldef"
        Me.comdldef.Size = New System.Drawing.Size(56, 22)
        Me.comdldef.TabIndex = 9
        Me.comdldef.Text = "Default"
        Me.comdldef.UseVisualStyleBackColor = True
        '
        'txtdlmode
        '
        Me.txtdlmode.Location = New System.Drawing.Point(147, 49)
        Me.txtdlmode.Name = "txtdlmode"
        Me.txtdlmode.Size = New System.Drawing.Size(123, 20)
        Me.txtdlmode.TabIndex = 8
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(17, 52)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(124, 13)
        Me.Label98.TabIndex = 7
        Me.Label98.Text = "Default existing-file mode"
        '
        'btndldir
        '
        Me.btndldir.Location = New System.Drawing.Point(404, 126)
        Me.btndldir.Name = "btndldir"
        Me.btndldir.Size = New System.Drawing.Size(39, 22)
        Me.btndldir.TabIndex = 6
        Me.btndldir.Text = "..."
        Me.btndldir.UseVisualStyleBackColor = True
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(156, 151)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(228, 13)
        Me.Label97.TabIndex = 5
        Me.Label97.Text = "(if blank, will go to the Saved Queries directory)"
        '
        'txtdldir
        '
        Me.txtdldir.Location = New System.Drawing.Point(147, 128)
        Me.txtdldir.Name = "txtdldir"
        Me.txtdldir.Size = New System.Drawing.Size(251, 20)
        Me.txtdldir.TabIndex = 4
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(17, 131)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(78, 13)
        Me.Label96.TabIndex = 3
        Me.Label96.Text = "Local Directory"
        '
        'txtdlprof
        '
        Me.txtdlprof.Location = New System.Drawing.Point(147, 21)
        Me.txtdlprof.Name = "txtdlprof"
        Me.txtdlprof.Size = New System.Drawing.Size(251, 20)
        Me.txtdlprof.TabIndex = 1
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(17, 21)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(67, 13)
        Me.Label95.TabIndex = 0
        Me.Label95.Text = "Profile Name"
        '
        'dbaoptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(856, 683)
        Me.Controls.Add(Me.comsave)
        Me.Controls.Add(Me.tc)
        Me.Controls.Add(Me.lblcaption)
        Me.Controls.Add(Me.comhelp)
        Me.Controls.Add(Me.Comdef)
        Me.Controls.Add(Me.comcancel)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.tvopt)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(10, 45)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbaoptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.pict36.ResumeLayout(False)
        Me.fpcols.ResumeLayout(False)
        Me.fprows.ResumeLayout(False)
        Me.pict42.ResumeLayout(False)
        Me.pict42.PerformLayout()
        Me.FramePlus15.ResumeLayout(False)
        Me.FramePlus15.PerformLayout()
        Me.pict48.ResumeLayout(False)
        Me.pict48.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.FramePlus8.ResumeLayout(False)
        Me.FramePlus8.PerformLayout()
        Me.pict39.ResumeLayout(False)
        Me.pict39.PerformLayout()
        Me.FramePlus20.ResumeLayout(False)
        Me.FramePlus20.PerformLayout()
        Me.FramePlus19.ResumeLayout(False)
        Me.FramePlus19.PerformLayout()
        Me.FramePlus18.ResumeLayout(False)
        Me.FramePlus18.PerformLayout()
        Me.FramePlus17.ResumeLayout(False)
        Me.FramePlus17.PerformLayout()
        Me.FramePlus16.ResumeLayout(False)
        Me.pict46.ResumeLayout(False)
        Me.FramePlus12.ResumeLayout(False)
        Me.FramePlus12.PerformLayout()
        Me.FramePlus10.ResumeLayout(False)
        Me.FramePlus10.PerformLayout()
        Me.FramePlus11.ResumeLayout(False)
        Me.FramePlus11.PerformLayout()
        Me.pict32.ResumeLayout(False)
        Me.pict32.PerformLayout()
        Me.pict45.ResumeLayout(False)
        Me.pict45.PerformLayout()
        Me.FramePlus13.ResumeLayout(False)
        Me.FramePlus13.PerformLayout()
        Me.pict38.ResumeLayout(False)
        Me.pict38.PerformLayout()
        Me.fplobs.ResumeLayout(False)
        Me.fplobs.PerformLayout()
        Me.pict37.ResumeLayout(False)
        Me.pict37.PerformLayout()
        Me.pict34.ResumeLayout(False)
        Me.pict34.PerformLayout()
        CType(Me.xgconfig, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pict40.ResumeLayout(False)
        Me.pict40.PerformLayout()
        Me.gbcache.ResumeLayout(False)
        Me.gbcache.PerformLayout()
        Me.FramePlus4.ResumeLayout(False)
        Me.FramePlus4.PerformLayout()
        Me.gbstyle.ResumeLayout(False)
        Me.gbstyle.PerformLayout()
        Me.FramePlus7.ResumeLayout(False)
        Me.FramePlus7.PerformLayout()
        Me.pict30.ResumeLayout(False)
        Me.pict30.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.FramePlus14.ResumeLayout(False)
        Me.FramePlus14.PerformLayout()
        Me.FramePlus27.ResumeLayout(False)
        Me.FramePlus27.PerformLayout()
        Me.pict44.ResumeLayout(False)
        Me.pict44.PerformLayout()
        Me.FramePlus24.ResumeLayout(False)
        Me.FramePlus24.PerformLayout()
        Me.FramePlus23.ResumeLayout(False)
        Me.FramePlus23.PerformLayout()
        Me.pict43.ResumeLayout(False)
        Me.pict43.PerformLayout()
        Me.fpdriver.ResumeLayout(False)
        Me.fpfixed.ResumeLayout(False)
        Me.fpfixed.PerformLayout()
        Me.pict31.ResumeLayout(False)
        Me.pict31.PerformLayout()
        Me.pict35.ResumeLayout(False)
        Me.FramePlus26.ResumeLayout(False)
        Me.FramePlus26.PerformLayout()
        Me.fpsafe.ResumeLayout(False)
        Me.fpsafe.PerformLayout()
        Me.FramePlus3.ResumeLayout(False)
        Me.FramePlus3.PerformLayout()
        Me.FramePlus2.ResumeLayout(False)
        Me.FramePlus2.PerformLayout()
        Me.FramePlus1.ResumeLayout(False)
        Me.pict33.ResumeLayout(False)
        Me.pict33.PerformLayout()
        Me.pict41.ResumeLayout(False)
        Me.pict41.PerformLayout()
        Me.pict47.ResumeLayout(False)
        Me.FramePlus9.ResumeLayout(False)
        Me.FramePlus9.PerformLayout()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkblobs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkepupd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkhistsql, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chklay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkmorerows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkmult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkwin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comallowc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comdbfont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comfav, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comsyned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comsyntc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opt_back, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opt_bin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opt_num, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opt_quotenames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optbuttcap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optcan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optcat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optenline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optgcol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optparm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optsafeo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdateformat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttimeformat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.tc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage16.PerformLayout()
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage20.ResumeLayout(False)
        Me.TabPage21.ResumeLayout(False)
        Me.pict1393.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.gp3.ResumeLayout(False)
        Me.gp3.PerformLayout()
        Me.gpdbug.ResumeLayout(False)
        Me.gpdbug.PerformLayout()
        Me.fptrace.ResumeLayout(False)
        Me.fptrace.PerformLayout()
        Me.TabPage22.ResumeLayout(False)
        Me.pict1429.ResumeLayout(False)
        Me.pict1429.PerformLayout()
        Me.pnlprofb.ResumeLayout(False)
        CType(Me.xgprof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drtp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmrP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage23.ResumeLayout(False)
        Me.picc1429.ResumeLayout(False)
        Me.picc1429.PerformLayout()
        Me.pnlprofoptb.ResumeLayout(False)
        CType(Me.xgprofopt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.drtO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmrO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage24.ResumeLayout(False)
        Me.pict1426.ResumeLayout(False)
        Me.pict1426.PerformLayout()
        Me.TabPage25.ResumeLayout(False)
        Me.pict1394.ResumeLayout(False)
        Me.pict1394.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage26.ResumeLayout(False)
        Me.pict1392.ResumeLayout(False)
        Me.TabPage27.ResumeLayout(False)
        Me.pict1427.ResumeLayout(False)
        Me.pict1427.PerformLayout()
        Me.TabPage28.ResumeLayout(False)
        Me.pict1428.ResumeLayout(False)
        Me.pict1428.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage29.ResumeLayout(False)
        Me.pict1517.ResumeLayout(False)
        Me.pict1517.PerformLayout()
        Me.TabPage30.ResumeLayout(False)
        Me.pict1611.ResumeLayout(False)
        Me.pict1611.PerformLayout()
        Me.TabPage31.ResumeLayout(False)
        Me.pict1807.ResumeLayout(False)
        Me.pict1807.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
