Partial Class dbaoptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Win Form Designer
    'It can be modified using the Win Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbaoptions))
        Me.comfont.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comfont.Name = "comfont"
        Me.comfont.Size = New System.Drawing.Size(84, 25)
        Me.comfont.TabIndex = 70
        Me.comfont.Text = "Select Font"
        Me.comfont.UseVisualStyleBackColor = True
        Me.comfont.Visible = False
        Me.comcolor.Location = New System.Drawing.Point(187, 4)
        Me.comcolor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comcolor.Name = "comcolor"
        Me.comcolor.Size = New System.Drawing.Size(87, 25)
        Me.comcolor.TabIndex = 69
        Me.comcolor.Text = "Select Color"
        Me.comcolor.UseVisualStyleBackColor = True
        Me.comcolor.Visible = False
        Me.comporef.Location = New System.Drawing.Point(374, 3)
        Me.comporef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comporef.Name = "comporef"
        Me.comporef.Size = New System.Drawing.Size(72, 25)
        Me.comporef.TabIndex = 68
        Me.comporef.Text = "Reload"
        Me.comporef.UseVisualStyleBackColor = True
        Me.compodel.Location = New System.Drawing.Point(100, 4)
        Me.compodel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.compodel.Name = "compodel"
        Me.compodel.Size = New System.Drawing.Size(75, 25)
        Me.compodel.TabIndex = 67
        Me.compodel.Text = "Delete"
        Me.compodel.UseVisualStyleBackColor = True
        Me.composave.Enabled = False
        Me.composave.Location = New System.Drawing.Point(10, 4)
        Me.composave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.composave.Name = "composave"
        Me.composave.Size = New System.Drawing.Size(72, 25)
        Me.composave.TabIndex = 63
        Me.composave.Text = "Save"
        Me.composave.UseVisualStyleBackColor = True
        Me.xgprofopt.DataRowTemplate = Me.drtO
        Me.xgprofopt.FixedHeaderRows.Add(Me.cmrO)
        Me.xgprofopt.FixedFooterRows.Add(New Xceed.Grid.InsertionRow)
        Me.xgprofopt.Location = New System.Drawing.Point(13, 37)
        Me.xgprofopt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.xgprofopt.Name = "xgprofopt"
        Me.xgprofopt.Size = New System.Drawing.Size(476, 323)
        Me.xgprofopt.TabIndex = 2
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(10, 12)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(36, 13)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "Profile"
        Me.cmbprof.FormattingEnabled = True
        Me.cmbprof.Location = New System.Drawing.Point(52, 10)
        Me.cmbprof.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbprof.Name = "cmbprof"
        Me.cmbprof.Size = New System.Drawing.Size(210, 21)
        Me.cmbprof.Sorted = True
        Me.cmbprof.TabIndex = 0
        Me.TabPage24.Controls.Add(Me.pict1426)
        Me.TabPage24.Location = New System.Drawing.Point(4, 22)
        Me.TabPage24.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage24.Size = New System.Drawing.Size(575, 544)
        Me.TabPage24.TabIndex = 23
        Me.TabPage24.Text = "Intellisense"
        Me.TabPage24.UseVisualStyleBackColor = True
        Me.pict1426.BackColor = System.Drawing.Color.White
        Me.pict1426.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pict1426.Controls.Add(Me.chkintkey)
        Me.pict1426.Controls.Add(Me.Label77)
        Me.pict1426.Controls.Add(Me.chkintvals)
        Me.pict1426.Controls.Add(Me._comsyned_0)
        Me.pict1426.Controls.Add(Me.Label50)
        Me.pict1426.Controls.Add(Me.txtintmax)
        Me.pict1426.Controls.Add(Me.chkintcol)
        Me.pict1426.Controls.Add(Me.chkinttab)
        Me.pict1426.Location = New System.Drawing.Point(13, 14)
        Me.pict1426.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pict1426.Name = "pict1426"
        Me.pict1426.Size = New System.Drawing.Size(465, 347)
        Me.pict1426.TabIndex = 0
        Me.pict1426.Tag = "int"
        Me.chkintkey.AutoSize = True
        Me.chkintkey.Location = New System.Drawing.Point(20, 84)
        Me.chkintkey.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkintkey.Name = "chkintkey"
        Me.chkintkey.Size = New System.Drawing.Size(203, 17)
        Me.chkintkey.TabIndex = 98
        Me.chkintkey.Text = "Show Keywords when Tab is pressed"
        Me.chkintkey.UseVisualStyleBackColor = True
        Me.Label77.ForeColor = System.Drawing.Color.Blue
        Me.Label77.Location = New System.Drawing.Point(17, 182)
        Me.Label77.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(391, 41)
        Me.Label77.TabIndex = 97
        Me.Label77.Text = "* Use this option with caution and only when you have small tables. See the Help."
        Me.chkintvals.AutoSize = True
        Me.chkintvals.Location = New System.Drawing.Point(20, 62)
        Me.chkintvals.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkintvals.Name = "chkintvals"
        Me.chkintvals.Size = New System.Drawing.Size(130, 17)
        Me.chkintvals.TabIndex = 96
        Me.chkintvals.Text = "Show Column Values*"
        Me.chkintvals.UseVisualStyleBackColor = True
        Me._comsyned_0.BackColor = System.Drawing.SystemColors.Control
        Me._comsyned_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsyned_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comsyned_0.Location = New System.Drawing.Point(18, 136)
        Me._comsyned_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._comsyned_0.Name = "_comsyned_0"
        Me._comsyned_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsyned_0.Size = New System.Drawing.Size(104, 25)
        Me._comsyned_0.TabIndex = 95
        Me._comsyned_0.Text = "Edit Keywords"
        Me._comsyned_0.UseVisualStyleBackColor = True
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(19, 110)
        Me.Label50.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(104, 13)
        Me.Label50.TabIndex = 3
        Me.Label50.Text = "Max dropdown items"
        Me.txtintmax.Location = New System.Drawing.Point(128, 110)
        Me.txtintmax.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtintmax.Name = "txtintmax"
        Me.txtintmax.Size = New System.Drawing.Size(66, 20)
        Me.txtintmax.TabIndex = 2
        Me.chkintcol.AutoSize = True
        Me.chkintcol.Location = New System.Drawing.Point(20, 39)
        Me.chkintcol.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkintcol.Name = "chkintcol"
        Me.chkintcol.Size = New System.Drawing.Size(146, 17)
        Me.chkintcol.TabIndex = 1
        Me.chkintcol.Text = "Show Columns dropdown"
        Me.chkintcol.UseVisualStyleBackColor = True
        Me.chkinttab.AutoSize = True
        Me.chkinttab.Location = New System.Drawing.Point(20, 16)
        Me.chkinttab.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkinttab.Name = "chkinttab"
        Me.chkinttab.Size = New System.Drawing.Size(138, 17)
        Me.chkinttab.TabIndex = 0
        Me.chkinttab.Text = "Show Tables dropdown"
        Me.chkinttab.UseVisualStyleBackColor = True
        Me.TabPage25.Controls.Add(Me.pict1394)
        Me.TabPage25.Location = New System.Drawing.Point(4, 22)
        Me.TabPage25.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Size = New System.Drawing.Size(575, 544)
        Me.TabPage25.TabIndex = 24
        Me.TabPage25.Tag = ""
        Me.TabPage25.Text = "WinList"
        Me.TabPage25.UseVisualStyleBackColor = True
        Me.pict1394.BackColor = System.Drawing.Color.White
        Me.pict1394.Controls.Add(Me.txtcaplen)
        Me.pict1394.Controls.Add(Me.GroupBox5)
        Me.pict1394.Controls.Add(Me.Label51)
        Me.pict1394.Controls.Add(Me.chkwingroup)
        Me.pict1394.Controls.Add(Me.FramePlus27)
        Me.pict1394.Controls.Add(Me._Label42_1)
        Me.pict1394.Controls.Add(Me._Label42_3)
        Me.pict1394.Location = New System.Drawing.Point(10, 14)
        Me.pict1394.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pict1394.Name = "pict1394"
        Me.pict1394.Size = New System.Drawing.Size(485, 327)
        Me.pict1394.TabIndex = 0
        Me.pict1394.Tag = "winlist"
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.chksqlcaption)
        Me.GroupBox5.Location = New System.Drawing.Point(13, 198)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox5.Size = New System.Drawing.Size(457, 65)
        Me.GroupBox5.TabIndex = 313
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Captions for SQL buttons"
        Me.chksqlcaption.AutoSize = True
        Me.chksqlcaption.Location = New System.Drawing.Point(11, 32)
        Me.chksqlcaption.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chksqlcaption.Name = "chksqlcaption"
        Me.chksqlcaption.Size = New System.Drawing.Size(226, 17)
        Me.chksqlcaption.TabIndex = 0
        Me.chksqlcaption.Text = "Caption is formed from table or query name"
        Me.chksqlcaption.UseVisualStyleBackColor = True
        Me.Label51.BackColor = System.Drawing.Color.White
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.ForeColor = System.Drawing.Color.Blue
        Me.Label51.Location = New System.Drawing.Point(10, 38)
        Me.Label51.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label51.Size = New System.Drawing.Size(425, 18)
        Me.Label51.TabIndex = 312
        Me.Label51.Text = "This option only comes into effect as you open new windows"
        Me.TabPage26.Controls.Add(Me.pict1392)
        Me.TabPage26.Location = New System.Drawing.Point(4, 22)
        Me.TabPage26.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage26.Size = New System.Drawing.Size(575, 544)
        Me.TabPage26.TabIndex = 25
        Me.TabPage26.Text = "ExpDisp"
        Me.TabPage26.UseVisualStyleBackColor = True
        Me.pict1392.BackColor = System.Drawing.Color.White
        Me.pict1392.Controls.Add(Me.gbstyle)
        Me.pict1392.Controls.Add(Me.FramePlus7)
        Me.pict1392.Location = New System.Drawing.Point(13, 12)
        Me.pict1392.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pict1392.Name = "pict1392"
        Me.pict1392.Size = New System.Drawing.Size(470, 383)
        Me.pict1392.TabIndex = 0
        Me.pict1392.Tag = "expdisp"
        Me.TabPage27.Controls.Add(Me.pict1427)
        Me.TabPage27.Location = New System.Drawing.Point(4, 22)
        Me.TabPage27.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage27.Name = "TabPage27"
        Me.TabPage27.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage27.Size = New System.Drawing.Size(575, 544)
        Me.TabPage27.TabIndex = 26
        Me.TabPage27.Text = "Assoc"
        Me.TabPage27.UseVisualStyleBackColor = True
        Me.pict1427.BackColor = System.Drawing.Color.White
        Me.pict1427.Controls.Add(Me.chkdefqry)
        Me.pict1427.Controls.Add(Me.chkassqry)
        Me.pict1427.Controls.Add(Me.Label100)
        Me.pict1427.Controls.Add(Me.btnassrem)
        Me.pict1427.Controls.Add(Me.chkdefxcf)
        Me.pict1427.Controls.Add(Me.chkassxcf)
        Me.pict1427.Controls.Add(Me.Label71)
        Me.pict1427.Controls.Add(Me.Label70)
        Me.pict1427.Controls.Add(Me.chkdefxls)
        Me.pict1427.Controls.Add(Me.chkdefdbf)
        Me.pict1427.Controls.Add(Me.chkdefmdb)
        Me.pict1427.Controls.Add(Me.chkdefddl)
        Me.pict1427.Controls.Add(Me.Label69)
        Me.pict1427.Controls.Add(Me.Label68)
        Me.pict1427.Controls.Add(Me.Label67)
        Me.pict1427.Controls.Add(Me.Label66)
        Me.pict1427.Controls.Add(Me.Label65)
        Me.pict1427.Controls.Add(Me.Label64)
        Me.pict1427.Controls.Add(Me.Label63)
        Me.pict1427.Controls.Add(Me.Label62)
        Me.pict1427.Controls.Add(Me.chkdefsql)
        Me.pict1427.Controls.Add(Me.btnassoc)
        Me.pict1427.Controls.Add(Me.chkassxl)
        Me.pict1427.Controls.Add(Me.chkassdbf)
        Me.pict1427.Controls.Add(Me.chkassddl)
        Me.pict1427.Controls.Add(Me.chkasssql)
        Me.pict1427.Controls.Add(Me.chkassacc)
        Me.pict1427.Location = New System.Drawing.Point(10, 13)
        Me.pict1427.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pict1427.Name = "pict1427"
        Me.pict1427.Size = New System.Drawing.Size(478, 448)
        Me.pict1427.TabIndex = 0
        Me.pict1427.Tag = "assoc"
        Me.chkdefqry.AutoSize = True
        Me.chkdefqry.Enabled = False
        Me.chkdefqry.Location = New System.Drawing.Point(395, 196)
        Me.chkdefqry.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdefqry.Name = "chkdefqry"
        Me.chkdefqry.Size = New System.Drawing.Size(15, 14)
        Me.chkdefqry.TabIndex = 26
        Me.chkdefqry.UseVisualStyleBackColor = True
        Me.chkassqry.AutoSize = True
        Me.chkassqry.Location = New System.Drawing.Point(295, 197)
        Me.chkassqry.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkassqry.Name = "chkassqry"
        Me.chkassqry.Size = New System.Drawing.Size(15, 14)
        Me.chkassqry.TabIndex = 25
        Me.chkassqry.UseVisualStyleBackColor = True
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(24, 197)
        Me.Label100.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(115, 13)
        Me.Label100.TabIndex = 24
        Me.Label100.Text = "QMF Query Files (*.qry)"
        Me.btnassrem.Location = New System.Drawing.Point(252, 234)
        Me.btnassrem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnassrem.Name = "btnassrem"
        Me.btnassrem.Size = New System.Drawing.Size(102, 28)
        Me.btnassrem.TabIndex = 23
        Me.btnassrem.Text = "Remove all"
        Me.btnassrem.UseVisualStyleBackColor = True
        Me.chkdefxcf.AutoSize = True
        Me.chkdefxcf.Enabled = False
        Me.chkdefxcf.Location = New System.Drawing.Point(395, 169)
        Me.chkdefxcf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdefxcf.Name = "chkdefxcf"
        Me.chkdefxcf.Size = New System.Drawing.Size(15, 14)
        Me.chkdefxcf.TabIndex = 22
        Me.chkdefxcf.UseVisualStyleBackColor = True
        Me.chkassxcf.AutoSize = True
        Me.chkassxcf.Location = New System.Drawing.Point(295, 168)
        Me.chkassxcf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkassxcf.Name = "chkassxcf"
        Me.chkassxcf.Size = New System.Drawing.Size(15, 14)
        Me.chkassxcf.TabIndex = 21
        Me.chkassxcf.UseVisualStyleBackColor = True
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(24, 169)
        Me.Label71.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(86, 13)
        Me.Label71.TabIndex = 20
        Me.Label71.Text = "Chart Files (*.xcf)"
        Me.Label70.ForeColor = System.Drawing.Color.Blue
        Me.Label70.Location = New System.Drawing.Point(24, 286)
        Me.Label70.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(431, 153)
        Me.Label70.TabIndex = 19
        Me.Label70.Text = resources.GetString("Label70.Text")
        Me.chkdefxls.AutoSize = True
        Me.chkdefxls.Enabled = False
        Me.chkdefxls.Location = New System.Drawing.Point(395, 142)
        Me.chkdefxls.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdefxls.Name = "chkdefxls"
        Me.chkdefxls.Size = New System.Drawing.Size(15, 14)
        Me.chkdefxls.TabIndex = 18
        Me.chkdefxls.UseVisualStyleBackColor = True
        Me.chkdefdbf.AutoSize = True
        Me.chkdefdbf.Enabled = False
        Me.chkdefdbf.Location = New System.Drawing.Point(395, 119)
        Me.chkdefdbf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdefdbf.Name = "chkdefdbf"
        Me.chkdefdbf.Size = New System.Drawing.Size(15, 14)
        Me.chkdefdbf.TabIndex = 17
        Me.chkdefdbf.UseVisualStyleBackColor = True
        Me.chkdefmdb.AutoSize = True
        Me.chkdefmdb.Enabled = False
        Me.chkdefmdb.Location = New System.Drawing.Point(395, 96)
        Me.chkdefmdb.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdefmdb.Name = "chkdefmdb"
        Me.chkdefmdb.Size = New System.Drawing.Size(15, 14)
        Me.chkdefmdb.TabIndex = 16
        Me.chkdefmdb.UseVisualStyleBackColor = True
        Me.chkdefddl.AutoSize = True
        Me.chkdefddl.Enabled = False
        Me.chkdefddl.Location = New System.Drawing.Point(395, 71)
        Me.chkdefddl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdefddl.Name = "chkdefddl"
        Me.chkdefddl.Size = New System.Drawing.Size(15, 14)
        Me.chkdefddl.TabIndex = 15
        Me.chkdefddl.UseVisualStyleBackColor = True
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.Blue
        Me.Label69.Location = New System.Drawing.Point(381, 18)
        Me.Label69.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(48, 13)
        Me.Label69.TabIndex = 14
        Me.Label69.Text = "Default"
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.Blue
        Me.Label68.Location = New System.Drawing.Point(258, 18)
        Me.Label68.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(96, 13)
        Me.Label68.TabIndex = 13
        Me.Label68.Text = "File Association"
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(24, 71)
        Me.Label67.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(83, 13)
        Me.Label67.TabIndex = 12
        Me.Label67.Text = "DDL Files (*.ddl)"
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(24, 96)
        Me.Label66.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(194, 13)
        Me.Label66.TabIndex = 11
        Me.Label66.Text = "MS Access Databases (*.mdb, *.accdb)"
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(24, 119)
        Me.Label65.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(95, 13)
        Me.Label65.TabIndex = 10
        Me.Label65.Text = "FoxPro Files (*.dbf)"
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(24, 142)
        Me.Label64.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(115, 13)
        Me.Label64.TabIndex = 9
        Me.Label64.Text = "Excel Files (*.xls, *.xlsx)"
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(24, 45)
        Me.Label63.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(81, 13)
        Me.Label63.TabIndex = 8
        Me.Label63.Text = "SQL Files (*.sql)"
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Blue
        Me.Label62.Location = New System.Drawing.Point(24, 18)
        Me.Label62.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(59, 13)
        Me.Label62.TabIndex = 7
        Me.Label62.Text = "File Type"
        Me.chkdefsql.AutoSize = True
        Me.chkdefsql.Enabled = False
        Me.chkdefsql.Location = New System.Drawing.Point(395, 45)
        Me.chkdefsql.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdefsql.Name = "chkdefsql"
        Me.chkdefsql.Size = New System.Drawing.Size(15, 14)
        Me.chkdefsql.TabIndex = 6
        Me.chkdefsql.UseVisualStyleBackColor = True
        Me.btnassoc.Location = New System.Drawing.Point(27, 234)
        Me.btnassoc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnassoc.Name = "btnassoc"
        Me.btnassoc.Size = New System.Drawing.Size(199, 28)
        Me.btnassoc.TabIndex = 5
        Me.btnassoc.Text = "Show existing File Assocation info"
        Me.btnassoc.UseVisualStyleBackColor = True
        Me.chkassxl.AutoSize = True
        Me.chkassxl.Location = New System.Drawing.Point(295, 142)
        Me.chkassxl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkassxl.Name = "chkassxl"
        Me.chkassxl.Size = New System.Drawing.Size(15, 14)
        Me.chkassxl.TabIndex = 4
        Me.chkassxl.UseVisualStyleBackColor = True
        Me.chkassdbf.AutoSize = True
        Me.chkassdbf.Location = New System.Drawing.Point(295, 118)
        Me.chkassdbf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkassdbf.Name = "chkassdbf"
        Me.chkassdbf.Size = New System.Drawing.Size(15, 14)
        Me.chkassdbf.TabIndex = 3
        Me.chkassdbf.UseVisualStyleBackColor = True
        Me.chkassddl.AutoSize = True
        Me.chkassddl.Location = New System.Drawing.Point(295, 70)
        Me.chkassddl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkassddl.Name = "chkassddl"
        Me.chkassddl.Size = New System.Drawing.Size(15, 14)
        Me.chkassddl.TabIndex = 2
        Me.chkassddl.UseVisualStyleBackColor = True
        Me.chkasssql.AutoSize = True
        Me.chkasssql.Location = New System.Drawing.Point(295, 45)
        Me.chkasssql.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkasssql.Name = "chkasssql"
        Me.chkasssql.Size = New System.Drawing.Size(15, 14)
        Me.chkasssql.TabIndex = 1
        Me.chkasssql.UseVisualStyleBackColor = True
        Me.chkassacc.AutoSize = True
        Me.chkassacc.Location = New System.Drawing.Point(295, 94)
        Me.chkassacc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkassacc.Name = "chkassacc"
        Me.chkassacc.Size = New System.Drawing.Size(15, 14)
        Me.chkassacc.TabIndex = 0
        Me.chkassacc.UseVisualStyleBackColor = True
        Me.TabPage28.Controls.Add(Me.pict1428)
        Me.TabPage28.Location = New System.Drawing.Point(4, 22)
        Me.TabPage28.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage28.Name = "TabPage28"
        Me.TabPage28.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage28.Size = New System.Drawing.Size(575, 544)
        Me.TabPage28.TabIndex = 27
        Me.TabPage28.Text = "Grid Appearance"
        Me.TabPage28.UseVisualStyleBackColor = True
        Me.pict1428.BackColor = System.Drawing.Color.White
        Me.pict1428.Controls.Add(Me.txtadjcolwidth)
        Me.pict1428.Controls.Add(Me.Label99)
        Me.pict1428.Controls.Add(Me.GroupBox1)
        Me.pict1428.Controls.Add(Me.chkfixedsplit)
        Me.pict1428.Controls.Add(Me.txtmaxcolwidth)
        Me.pict1428.Controls.Add(Me.txtmaxrowheight)
        Me.pict1428.Controls.Add(Me.txtminrowheight)
        Me.pict1428.Controls.Add(Me.chkdragsel)
        Me.pict1428.Controls.Add(Me.chkrowid)
        Me.pict1428.Controls.Add(Me.chkgrp)
        Me.pict1428.Controls.Add(Me.chkshowv)
        Me.pict1428.Controls.Add(Me._Label15_2)
        Me.pict1428.Controls.Add(Me._Label15_1)
        Me.pict1428.Controls.Add(Me._Label15_0)
        Me.pict1428.Location = New System.Drawing.Point(6, 6)
        Me.pict1428.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pict1428.Name = "pict1428"
        Me.pict1428.Size = New System.Drawing.Size(493, 394)
        Me.pict1428.TabIndex = 0
        Me.pict1428.Tag = "dispa"
        Me.txtadjcolwidth.AcceptsReturn = True
        Me.txtadjcolwidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtadjcolwidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtadjcolwidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtadjcolwidth.Location = New System.Drawing.Point(388, 134)
        Me.txtadjcolwidth.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtadjcolwidth.MaxLength = 0
        Me.txtadjcolwidth.Name = "txtadjcolwidth"
        Me.txtadjcolwidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtadjcolwidth.Size = New System.Drawing.Size(72, 20)
        Me.txtadjcolwidth.TabIndex = 333
        Me.Label99.AutoSize = True
        Me.Label99.BackColor = System.Drawing.Color.White
        Me.Label99.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label99.Location = New System.Drawing.Point(257, 138)
        Me.Label99.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label99.Name = "Label99"
        Me.Label99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label99.Size = New System.Drawing.Size(106, 13)
        Me.Label99.TabIndex = 332
        Me.Label99.Text = "Adjust column widths"
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.txtfontscript)
        Me.GroupBox1.Controls.Add(Me.txtfontS)
        Me.GroupBox1.Controls.Add(Me.btnfontdef)
        Me.GroupBox1.Controls.Add(Me.btnfont)
        Me.GroupBox1.Controls.Add(Me.txtfont)
        Me.GroupBox1.Controls.Add(Me.Label80)
        Me.GroupBox1.Controls.Add(Me.btndefh)
        Me.GroupBox1.Controls.Add(Me.txtcolorh)
        Me.GroupBox1.Controls.Add(Me.btncolorh)
        Me.GroupBox1.Controls.Add(Me.Label79)
        Me.GroupBox1.Controls.Add(Me.btncfdef)
        Me.GroupBox1.Controls.Add(Me.txtcolorf)
        Me.GroupBox1.Controls.Add(Me.btncfback)
        Me.GroupBox1.Controls.Add(Me.Label78)
        Me.GroupBox1.Controls.Add(Me.btnseldef)
        Me.GroupBox1.Controls.Add(Me.txtsel)
        Me.GroupBox1.Controls.Add(Me.btnselback)
        Me.GroupBox1.Controls.Add(Me.btnselfore)
        Me.GroupBox1.Controls.Add(Me.Label76)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.comstylef)
        Me.GroupBox1.Controls.Add(Me.cmbstyle)
        Me.GroupBox1.Controls.Add(Me.comstylee)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 191)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(451, 182)
        Me.GroupBox1.TabIndex = 331
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Grid Style"
        Me.txtfontscript.BackColor = System.Drawing.SystemColors.Window
        Me.txtfontscript.Location = New System.Drawing.Point(364, 78)
        Me.txtfontscript.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtfontscript.Name = "txtfontscript"
        Me.txtfontscript.ReadOnly = True
        Me.txtfontscript.Size = New System.Drawing.Size(35, 20)
        Me.txtfontscript.TabIndex = 337
        Me.txtfontscript.Visible = False
        Me.txtfontS.BackColor = System.Drawing.SystemColors.Window
        Me.txtfontS.Location = New System.Drawing.Point(201, 50)
        Me.txtfontS.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtfontS.Name = "txtfontS"
        Me.txtfontS.ReadOnly = True
        Me.txtfontS.Size = New System.Drawing.Size(35, 20)
        Me.txtfontS.TabIndex = 336
        Me.btnfontdef.Location = New System.Drawing.Point(296, 49)
        Me.btnfontdef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnfontdef.Name = "btnfontdef"
        Me.btnfontdef.Size = New System.Drawing.Size(60, 23)
        Me.btnfontdef.TabIndex = 335
        Me.btnfontdef.Text = "Default"
        Me.btnfontdef.UseVisualStyleBackColor = True
        Me.btnfont.Location = New System.Drawing.Point(257, 49)
        Me.btnfont.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnfont.Name = "btnfont"
        Me.btnfont.Size = New System.Drawing.Size(31, 20)
        Me.btnfont.TabIndex = 334
        Me.btnfont.Text = "..."
        Me.btnfont.UseVisualStyleBackColor = True
        Me.txtfont.BackColor = System.Drawing.SystemColors.Window
        Me.txtfont.Location = New System.Drawing.Point(66, 50)
        Me.txtfont.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtfont.Name = "txtfont"
        Me.txtfont.ReadOnly = True
        Me.txtfont.Size = New System.Drawing.Size(117, 20)
        Me.txtfont.TabIndex = 333
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(8, 53)
        Me.Label80.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(28, 13)
        Me.Label80.TabIndex = 332
        Me.Label80.Text = "Font"
        Me.btndefh.Location = New System.Drawing.Point(274, 110)
        Me.btndefh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btndefh.Name = "btndefh"
        Me.btndefh.Size = New System.Drawing.Size(60, 23)
        Me.btndefh.TabIndex = 331
        Me.btndefh.Text = "Default"
        Me.btndefh.UseVisualStyleBackColor = True
        Me.txtcolorh.Location = New System.Drawing.Point(216, 110)
        Me.txtcolorh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtcolorh.Name = "txtcolorh"
        Me.txtcolorh.Size = New System.Drawing.Size(52, 20)
        Me.txtcolorh.TabIndex = 330
        Me.txtcolorh.Text = "Sample"
        Me.btncolorh.Location = New System.Drawing.Point(160, 110)
        Me.btncolorh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btncolorh.Name = "btncolorh"
        Me.btncolorh.Size = New System.Drawing.Size(43, 23)
        Me.btncolorh.TabIndex = 329
        Me.btncolorh.Text = "Back"
        Me.btncolorh.UseVisualStyleBackColor = True
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(8, 112)
        Me.Label79.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(106, 13)
        Me.Label79.TabIndex = 328
        Me.Label79.Text = "Highlighted row color"
        Me.btncfdef.Location = New System.Drawing.Point(274, 140)
        Me.btncfdef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btncfdef.Name = "btncfdef"
        Me.btncfdef.Size = New System.Drawing.Size(60, 23)
        Me.btncfdef.TabIndex = 327
        Me.btncfdef.Text = "Default"
        Me.btncfdef.UseVisualStyleBackColor = True
        Me.txtcolorf.Location = New System.Drawing.Point(216, 140)
        Me.txtcolorf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtcolorf.Name = "txtcolorf"
        Me.txtcolorf.Size = New System.Drawing.Size(52, 20)
        Me.txtcolorf.TabIndex = 326
        Me.txtcolorf.Text = "Sample"
        Me.btncfback.Location = New System.Drawing.Point(160, 138)
        Me.btncfback.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btncfback.Name = "btncfback"
        Me.btncfback.Size = New System.Drawing.Size(43, 23)
        Me.btncfback.TabIndex = 325
        Me.btncfback.Text = "Back"
        Me.btncfback.UseVisualStyleBackColor = True
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(8, 143)
        Me.Label78.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(95, 13)
        Me.Label78.TabIndex = 323
        Me.Label78.Text = "Fixed-column color"
        Me.btnseldef.Location = New System.Drawing.Point(274, 78)
        Me.btnseldef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnseldef.Name = "btnseldef"
        Me.btnseldef.Size = New System.Drawing.Size(60, 23)
        Me.btnseldef.TabIndex = 322
        Me.btnseldef.Text = "Default"
        Me.btnseldef.UseVisualStyleBackColor = True
        Me.txtsel.Location = New System.Drawing.Point(216, 78)
        Me.txtsel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtsel.Name = "txtsel"
        Me.txtsel.Size = New System.Drawing.Size(52, 20)
        Me.txtsel.TabIndex = 320
        Me.txtsel.Text = "Sample"
        Me.btnselback.Location = New System.Drawing.Point(160, 78)
        Me.btnselback.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnselback.Name = "btnselback"
        Me.btnselback.Size = New System.Drawing.Size(43, 23)
        Me.btnselback.TabIndex = 319
        Me.btnselback.Text = "Back"
        Me.btnselback.UseVisualStyleBackColor = True
        Me.btnselfore.Location = New System.Drawing.Point(110, 79)
        Me.btnselfore.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnselfore.Name = "btnselfore"
        Me.btnselfore.Size = New System.Drawing.Size(43, 23)
        Me.btnselfore.TabIndex = 318
        Me.btnselfore.Text = "Fore"
        Me.btnselfore.UseVisualStyleBackColor = True
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(8, 83)
        Me.Label76.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(77, 13)
        Me.Label76.TabIndex = 317
        Me.Label76.Text = "Selection color"
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 18)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(30, 13)
        Me.Label17.TabIndex = 312
        Me.Label17.Text = "Style"
        Me.comstylef.Location = New System.Drawing.Point(232, 15)
        Me.comstylef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comstylef.Name = "comstylef"
        Me.comstylef.Size = New System.Drawing.Size(102, 23)
        Me.comstylef.TabIndex = 315
        Me.comstylef.Text = "Load from file"
        Me.comstylef.UseVisualStyleBackColor = True
        Me.cmbstyle.FormattingEnabled = True
        Me.cmbstyle.Location = New System.Drawing.Point(66, 17)
        Me.cmbstyle.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbstyle.Name = "cmbstyle"
        Me.cmbstyle.Size = New System.Drawing.Size(158, 21)
        Me.cmbstyle.TabIndex = 313
        Me.comstylee.Location = New System.Drawing.Point(343, 13)
        Me.comstylee.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comstylee.Name = "comstylee"
        Me.comstylee.Size = New System.Drawing.Size(82, 23)
        Me.comstylee.TabIndex = 314
        Me.comstylee.Text = "Edit Styles"
        Me.comstylee.UseVisualStyleBackColor = True
        Me.chkfixedsplit.AutoSize = True
        Me.chkfixedsplit.Location = New System.Drawing.Point(16, 84)
        Me.chkfixedsplit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkfixedsplit.Name = "chkfixedsplit"
        Me.chkfixedsplit.Size = New System.Drawing.Size(154, 17)
        Me.chkfixedsplit.TabIndex = 330
        Me.chkfixedsplit.Text = "Show Fixed-Column Splitter"
        Me.chkfixedsplit.UseVisualStyleBackColor = True
        Me.txtmaxcolwidth.AcceptsReturn = True
        Me.txtmaxcolwidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtmaxcolwidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmaxcolwidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmaxcolwidth.Location = New System.Drawing.Point(160, 139)
        Me.txtmaxcolwidth.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtmaxcolwidth.MaxLength = 0
        Me.txtmaxcolwidth.Name = "txtmaxcolwidth"
        Me.txtmaxcolwidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmaxcolwidth.Size = New System.Drawing.Size(72, 20)
        Me.txtmaxcolwidth.TabIndex = 326
        Me.txtmaxrowheight.AcceptsReturn = True
        Me.txtmaxrowheight.BackColor = System.Drawing.SystemColors.Window
        Me.txtmaxrowheight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmaxrowheight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmaxrowheight.Location = New System.Drawing.Point(388, 160)
        Me.txtmaxrowheight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtmaxrowheight.MaxLength = 0
        Me.txtmaxrowheight.Name = "txtmaxrowheight"
        Me.txtmaxrowheight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmaxrowheight.Size = New System.Drawing.Size(72, 20)
        Me.txtmaxrowheight.TabIndex = 325
        Me.txtminrowheight.AcceptsReturn = True
        Me.txtminrowheight.BackColor = System.Drawing.SystemColors.Window
        Me.txtminrowheight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtminrowheight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtminrowheight.Location = New System.Drawing.Point(160, 165)
        Me.txtminrowheight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtminrowheight.MaxLength = 0
        Me.txtminrowheight.Name = "txtminrowheight"
        Me.txtminrowheight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtminrowheight.Size = New System.Drawing.Size(72, 20)
        Me.txtminrowheight.TabIndex = 324
        Me.chkdragsel.AutoSize = True
        Me.chkdragsel.Location = New System.Drawing.Point(16, 109)
        Me.chkdragsel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdragsel.Name = "chkdragsel"
        Me.chkdragsel.Size = New System.Drawing.Size(114, 17)
        Me.chkdragsel.TabIndex = 321
        Me.chkdragsel.Text = "Enable drag-select"
        Me.chkdragsel.UseVisualStyleBackColor = True
        Me.chkrowid.AutoSize = True
        Me.chkrowid.BackColor = System.Drawing.Color.White
        Me.chkrowid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkrowid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkrowid.Location = New System.Drawing.Point(16, 15)
        Me.chkrowid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkrowid.Name = "chkrowid"
        Me.chkrowid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkrowid.Size = New System.Drawing.Size(123, 17)
        Me.chkrowid.TabIndex = 323
        Me.chkrowid.Text = "Show Row Numbers"
        Me.chkrowid.UseVisualStyleBackColor = False
        Me.chkgrp.AutoSize = True
        Me.chkgrp.BackColor = System.Drawing.Color.White
        Me.chkgrp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkgrp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkgrp.Location = New System.Drawing.Point(16, 38)
        Me.chkgrp.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkgrp.Name = "chkgrp"
        Me.chkgrp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkgrp.Size = New System.Drawing.Size(119, 17)
        Me.chkgrp.TabIndex = 322
        Me.chkgrp.Text = "Show Group-by box"
        Me.chkgrp.UseVisualStyleBackColor = False
        Me.chkshowv.AutoSize = True
        Me.chkshowv.BackColor = System.Drawing.Color.White
        Me.chkshowv.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkshowv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkshowv.Location = New System.Drawing.Point(16, 60)
        Me.chkshowv.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkshowv.Name = "chkshowv"
        Me.chkshowv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkshowv.Size = New System.Drawing.Size(123, 17)
        Me.chkshowv.TabIndex = 321
    End Sub

End Class
