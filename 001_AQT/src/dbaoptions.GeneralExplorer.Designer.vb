Partial Class dbaoptions
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.
		'Do not modify it using the code editor.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbaoptions))
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(294, 13)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "The database you are currently signed onto identifies itself as"
        '
        'pict40
        '
        Me.pict40.AutoSize = True
        Me.pict40.BackColor = System.Drawing.Color.White
        Me.pict40.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pict40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pict40.Controls.Add(Me.chksavefilters)
        Me.pict40.Controls.Add(Me.gbcache)
        Me.pict40.Controls.Add(Me.Label84)
        Me.pict40.Controls.Add(Me.chkoradba)
        Me.pict40.Controls.Add(Me.chkfilter)
        Me.pict40.Controls.Add(Me.chksysnaming)
        Me.pict40.Controls.Add(Me.txtcache)
        Me.pict40.Controls.Add(Me.chkfav)
        Me.pict40.Controls.Add(Me.FramePlus4)
        Me.pict40.Controls.Add(Me.Label35)
        Me.pict40.Controls.Add(Me.Label16)
        Me.pict40.Cursor = System.Windows.Forms.Cursors.Default
        Me.pict40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pict40.Location = New System.Drawing.Point(5, 3)
        Me.pict40.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pict40.Name = "pict40"
        Me.pict40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pict40.Size = New System.Drawing.Size(529, 457)
        Me.pict40.TabIndex = 67
        Me.pict40.TabStop = True
        Me.pict40.Tag = "tabinfo"
        '
        'chksavefilters
        '
        Me.chksavefilters.AutoSize = True
        Me.chksavefilters.Location = New System.Drawing.Point(8, 241)
        Me.chksavefilters.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chksavefilters.Name = "chksavefilters"
        Me.chksavefilters.Size = New System.Drawing.Size(231, 17)
        Me.chksavefilters.TabIndex = 288
        Me.chksavefilters.Text = "Remember schema filters between sessions"
        Me.chksavefilters.UseVisualStyleBackColor = True
        '
        'gbcache
        '
        Me.gbcache.BackColor = System.Drawing.SystemColors.Control
        Me.gbcache.Controls.Add(Me.chkcacheO)
        Me.gbcache.Controls.Add(Me.Label91)
        Me.gbcache.Controls.Add(Me.txtcachenum)
        Me.gbcache.Controls.Add(Me.Label90)
        Me.gbcache.Controls.Add(Me.chkcache)
        Me.gbcache.ForeColor = System.Drawing.Color.Blue
        Me.gbcache.Location = New System.Drawing.Point(12, 281)
        Me.gbcache.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gbcache.Name = "gbcache"
        Me.gbcache.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gbcache.Size = New System.Drawing.Size(353, 129)
        Me.gbcache.TabIndex = 287
        Me.gbcache.TabStop = False
        Me.gbcache.Text = "Disk Cache"
        '
        'chkcacheO
        '
        Me.chkcacheO.AutoSize = True
        Me.chkcacheO.ForeColor = System.Drawing.Color.Black
        Me.chkcacheO.Location = New System.Drawing.Point(19, 42)
        Me.chkcacheO.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkcacheO.Name = "chkcacheO"
        Me.chkcacheO.Size = New System.Drawing.Size(157, 17)
        Me.chkcacheO.TabIndex = 288
        Me.chkcacheO.Text = "Use Disk Cache for Objects"
        Me.chkcacheO.UseVisualStyleBackColor = True
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.ForeColor = System.Drawing.Color.Blue
        Me.Label91.Location = New System.Drawing.Point(17, 91)
        Me.Label91.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(243, 13)
        Me.Label91.TabIndex = 287
        Me.Label91.Text = "See ""File Locations"" for location of the cache files"
        '
        'txtcachenum
        '
        Me.txtcachenum.Location = New System.Drawing.Point(200, 62)
        Me.txtcachenum.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtcachenum.Name = "txtcachenum"
        Me.txtcachenum.Size = New System.Drawing.Size(60, 20)
        Me.txtcachenum.TabIndex = 5
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.Location = New System.Drawing.Point(16, 65)
        Me.Label90.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(146, 13)
        Me.Label90.TabIndex = 4
        Me.Label90.Text = "Max cache files per database"
        '
        'chkcache
        '
        Me.chkcache.AutoSize = True
        Me.chkcache.ForeColor = System.Drawing.Color.Black
        Me.chkcache.Location = New System.Drawing.Point(19, 19)
        Me.chkcache.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkcache.Name = "chkcache"
        Me.chkcache.Size = New System.Drawing.Size(165, 17)
        Me.chkcache.TabIndex = 0
        Me.chkcache.Text = "Use Disk Cache for Schemas"
        Me.chkcache.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.ForeColor = System.Drawing.Color.Blue
        Me.Label84.Location = New System.Drawing.Point(28, 215)
        Me.Label84.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(336, 13)
        Me.Label84.TabIndex = 286
        Me.Label84.Text = "(you MUST have select authority on the DBA views to use this option)"
        '
        'chkoradba
        '
        Me.chkoradba.AutoSize = True
        Me.chkoradba.Location = New System.Drawing.Point(8, 195)
        Me.chkoradba.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkoradba.Name = "chkoradba"
        Me.chkoradba.Size = New System.Drawing.Size(188, 17)
        Me.chkoradba.TabIndex = 285
        Me.chkoradba.Text = "For Oracle, use DBA system views"
        Me.chkoradba.UseVisualStyleBackColor = True
        '
        'chkfilter
        '
        Me.chkfilter.AutoSize = True
        Me.chkfilter.Location = New System.Drawing.Point(8, 172)
        Me.chkfilter.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkfilter.Name = "chkfilter"
        Me.chkfilter.Size = New System.Drawing.Size(278, 17)
        Me.chkfilter.TabIndex = 284
        Me.chkfilter.Text = "Only show filtered objects when invoke a sub-window"
        Me.chkfilter.UseVisualStyleBackColor = True
        '
        'chksysnaming
        '
        Me.chksysnaming.AutoSize = True
        Me.chksysnaming.Location = New System.Drawing.Point(8, 149)
        Me.chksysnaming.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chksysnaming.Name = "chksysnaming"
        Me.chksysnaming.Size = New System.Drawing.Size(276, 17)
        Me.chksysnaming.TabIndex = 283
        Me.chksysnaming.Text = "For DB2 for iSeries, support *SYS naming convention"
        Me.chksysnaming.UseVisualStyleBackColor = True
        '
        'txtcache
        '
        Me.txtcache.AcceptsReturn = True
        Me.txtcache.BackColor = System.Drawing.SystemColors.Window
        Me.txtcache.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcache.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcache.Location = New System.Drawing.Point(10, 123)
        Me.txtcache.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtcache.MaxLength = 0
        Me.txtcache.Name = "txtcache"
        Me.txtcache.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcache.Size = New System.Drawing.Size(48, 20)
        Me.txtcache.TabIndex = 268
        '
        'chkfav
        '
        Me.chkfav.AutoSize = True
        Me.chkfav.BackColor = System.Drawing.Color.White
        Me.chkfav.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkfav.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkfav.Location = New System.Drawing.Point(11, 94)
        Me.chkfav.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkfav.Name = "chkfav"
        Me.chkfav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkfav.Size = New System.Drawing.Size(149, 17)
        Me.chkfav.TabIndex = 261
        Me.chkfav.Text = "Show Favorites on startup"
        Me.chkfav.UseVisualStyleBackColor = False
        '
        'FramePlus4
        '
        Me.FramePlus4.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus4.Controls.Add(Me._optcat_1)
        Me.FramePlus4.Controls.Add(Me._optcat_0)
        Me.FramePlus4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus4.Location = New System.Drawing.Point(8, 16)
        Me.FramePlus4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FramePlus4.Name = "FramePlus4"
        Me.FramePlus4.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FramePlus4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus4.Size = New System.Drawing.Size(186, 72)
        Me.FramePlus4.TabIndex = 131
        Me.FramePlus4.TabStop = False
        Me.FramePlus4.Text = "Get Table Information from"
        '
        '_optcat_1
        '
        Me._optcat_1.AutoSize = True
        Me._optcat_1.BackColor = System.Drawing.SystemColors.Control
        Me._optcat_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcat_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcat.SetIndex(Me._optcat_1, CType(1, Short))
        Me._optcat_1.Location = New System.Drawing.Point(16, 40)
        Me._optcat_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._optcat_1.Name = "_optcat_1"
        Me._optcat_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcat_1.Size = New System.Drawing.Size(101, 17)
        Me._optcat_1.TabIndex = 133
        Me._optcat_1.TabStop = True
        Me._optcat_1.Text = "ODBC functions"
        Me._optcat_1.UseVisualStyleBackColor = True
        '
        '_optcat_0
        '
        Me._optcat_0.AutoSize = True
        Me._optcat_0.BackColor = System.Drawing.SystemColors.Control
        Me._optcat_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcat_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcat.SetIndex(Me._optcat_0, CType(0, Short))
        Me._optcat_0.Location = New System.Drawing.Point(16, 16)
        Me._optcat_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._optcat_0.Name = "_optcat_0"
        Me._optcat_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcat_0.Size = New System.Drawing.Size(94, 17)
        Me._optcat_0.TabIndex = 132
        Me._optcat_0.TabStop = True
        Me._optcat_0.Text = "System Tables"
        Me._optcat_0.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(66, 126)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(240, 13)
        Me.Label35.TabIndex = 267
        Me.Label35.Text = "Number of items in History cache (0 for no cache)"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(207, 16)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(284, 95)
        Me.Label16.TabIndex = 68
        Me.Label16.Text = resources.GetString("Label16.Text")
        '
        'gbstyle
        '
        Me.gbstyle.BackColor = System.Drawing.SystemColors.Control
        Me.gbstyle.Controls.Add(Me.comstyle2)
        Me.gbstyle.Controls.Add(Me.Label32)
        Me.gbstyle.Controls.Add(Me.comstylel3)
        Me.gbstyle.Controls.Add(Me.cmbstyleXR)
        Me.gbstyle.Controls.Add(Me.Label18)
        Me.gbstyle.Controls.Add(Me.comstylel2)
        Me.gbstyle.Controls.Add(Me.cmbstyleX)
        Me.gbstyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbstyle.Location = New System.Drawing.Point(7, 10)
        Me.gbstyle.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gbstyle.Name = "gbstyle"
        Me.gbstyle.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gbstyle.Size = New System.Drawing.Size(413, 105)
        Me.gbstyle.TabIndex = 282
        Me.gbstyle.TabStop = False
        Me.gbstyle.Text = "Grid Styles"
        '
        'comstyle2
        '
        Me.comstyle2.BackColor = System.Drawing.SystemColors.Control
        Me.comstyle2.Cursor = System.Windows.Forms.Cursors.Default
        Me.comstyle2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comstyle2.Location = New System.Drawing.Point(8, 76)
        Me.comstyle2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comstyle2.Name = "comstyle2"
        Me.comstyle2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comstyle2.Size = New System.Drawing.Size(100, 20)
        Me.comstyle2.TabIndex = 273
        Me.comstyle2.Text = "Edit Grid Styles"
        Me.comstyle2.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 47)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(54, 13)
        Me.Label32.TabIndex = 274
        Me.Label32.Text = "Right Grid"
        '
        'comstylel3
        '
        Me.comstylel3.BackColor = System.Drawing.SystemColors.Control
        Me.comstylel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.comstylel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comstylel3.Location = New System.Drawing.Point(272, 45)
        Me.comstylel3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comstylel3.Name = "comstylel3"
        Me.comstylel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comstylel3.Size = New System.Drawing.Size(114, 23)
        Me.comstylel3.TabIndex = 276
        Me.comstylel3.Text = "Load from File"
        Me.comstylel3.UseVisualStyleBackColor = True
        '
        'cmbstyleXR
        '
        Me.cmbstyleXR.FormattingEnabled = True
        Me.cmbstyleXR.Location = New System.Drawing.Point(83, 45)
        Me.cmbstyleXR.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbstyleXR.Name = "cmbstyleXR"
        Me.cmbstyleXR.Size = New System.Drawing.Size(168, 21)
        Me.cmbstyleXR.TabIndex = 275
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 20)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(60, 13)
        Me.Label18.TabIndex = 270
        Me.Label18.Text = "Middle Grid"
        '
        'comstylel2
        '
        Me.comstylel2.BackColor = System.Drawing.SystemColors.Control
        Me.comstylel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.comstylel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comstylel2.Location = New System.Drawing.Point(272, 13)
        Me.comstylel2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comstylel2.Name = "comstylel2"
        Me.comstylel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comstylel2.Size = New System.Drawing.Size(114, 23)
        Me.comstylel2.TabIndex = 272
        Me.comstylel2.Text = "Load from File"
        Me.comstylel2.UseVisualStyleBackColor = True
        '
        'cmbstyleX
        '
        Me.cmbstyleX.FormattingEnabled = True
        Me.cmbstyleX.Location = New System.Drawing.Point(83, 13)
        Me.cmbstyleX.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbstyleX.Name = "cmbstyleX"
        Me.cmbstyleX.Size = New System.Drawing.Size(168, 21)
        Me.cmbstyleX.TabIndex = 271
        '
        'FramePlus7
        '
        Me.FramePlus7.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus7.Controls.Add(Me.txtdbscript)
        Me.FramePlus7.Controls.Add(Me.comheaderF)
        Me.FramePlus7.Controls.Add(Me.Label49)
        Me.FramePlus7.Controls.Add(Me.comdbdef)
        Me.FramePlus7.Controls.Add(Me.comheader)
        Me.FramePlus7.Controls.Add(Me.txtdbheight)
        Me.FramePlus7.Controls.Add(Me._comdbfont_2)
        Me.FramePlus7.Controls.Add(Me.txtheader)
        Me.FramePlus7.Controls.Add(Me.Label30)
        Me.FramePlus7.Controls.Add(Me.txtdbfsize)
        Me.FramePlus7.Controls.Add(Me.txtdbfont)
        Me.FramePlus7.Controls.Add(Me.Label40)
        Me.FramePlus7.Controls.Add(Me.Label39)
        Me.FramePlus7.Controls.Add(Me.Label38)
        Me.FramePlus7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus7.Location = New System.Drawing.Point(7, 132)
        Me.FramePlus7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FramePlus7.Name = "FramePlus7"
        Me.FramePlus7.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FramePlus7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus7.Size = New System.Drawing.Size(415, 177)
        Me.FramePlus7.TabIndex = 140
        Me.FramePlus7.TabStop = False
        Me.FramePlus7.Text = "Grid Options"
        '
        'txtdbscript
        '
        Me.txtdbscript.AcceptsReturn = True
        Me.txtdbscript.BackColor = System.Drawing.SystemColors.Window
        Me.txtdbscript.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdbscript.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdbscript.Location = New System.Drawing.Point(307, 78)
        Me.txtdbscript.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtdbscript.MaxLength = 0
        Me.txtdbscript.Name = "txtdbscript"
        Me.txtdbscript.ReadOnly = True
        Me.txtdbscript.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdbscript.Size = New System.Drawing.Size(33, 20)
        Me.txtdbscript.TabIndex = 282
        Me.txtdbscript.Visible = False
        '
        'comheaderF
        '
        Me.comheaderF.BackColor = System.Drawing.SystemColors.Control
        Me.comheaderF.Cursor = System.Windows.Forms.Cursors.Default
        Me.comheaderF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comheaderF.Location = New System.Drawing.Point(337, 12)
        Me.comheaderF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comheaderF.Name = "comheaderF"
        Me.comheaderF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comheaderF.Size = New System.Drawing.Size(49, 23)
        Me.comheaderF.TabIndex = 281
        Me.comheaderF.Text = "Fore"
        Me.comheaderF.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.ForeColor = System.Drawing.Color.Blue
        Me.Label49.Location = New System.Drawing.Point(7, 136)
        Me.Label49.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(402, 41)
        Me.Label49.TabIndex = 149
        Me.Label49.Text = "* The Font specified here will override the font in the Style. This Font will als" & _
            "o be used for the Object Tree."
        '
        'comdbdef
        '
        Me.comdbdef.BackColor = System.Drawing.SystemColors.Control
        Me.comdbdef.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdbdef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdbdef.Location = New System.Drawing.Point(8, 104)
        Me.comdbdef.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comdbdef.Name = "comdbdef"
        Me.comdbdef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdbdef.Size = New System.Drawing.Size(122, 23)
        Me.comdbdef.TabIndex = 148
        Me.comdbdef.Text = "Revert to defaults"
        Me.comdbdef.UseVisualStyleBackColor = True
        '
        'comheader
        '
        Me.comheader.BackColor = System.Drawing.SystemColors.Control
        Me.comheader.Cursor = System.Windows.Forms.Cursors.Default
        Me.comheader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comheader.Location = New System.Drawing.Point(272, 13)
        Me.comheader.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comheader.Name = "comheader"
        Me.comheader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comheader.Size = New System.Drawing.Size(49, 23)
        Me.comheader.TabIndex = 279
        Me.comheader.Text = "Back"
        Me.comheader.UseVisualStyleBackColor = True
        '
        'txtdbheight
        '
        Me.txtdbheight.AcceptsReturn = True
        Me.txtdbheight.BackColor = System.Drawing.SystemColors.Window
        Me.txtdbheight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdbheight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdbheight.Location = New System.Drawing.Point(84, 78)
        Me.txtdbheight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtdbheight.MaxLength = 0
        Me.txtdbheight.Name = "txtdbheight"
        Me.txtdbheight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdbheight.Size = New System.Drawing.Size(48, 20)
        Me.txtdbheight.TabIndex = 147
        '
        '_comdbfont_2
        '
        Me._comdbfont_2.BackColor = System.Drawing.SystemColors.Control
        Me._comdbfont_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comdbfont_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdbfont.SetIndex(Me._comdbfont_2, CType(2, Short))
        Me._comdbfont_2.Location = New System.Drawing.Point(358, 47)
        Me._comdbfont_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._comdbfont_2.Name = "_comdbfont_2"
        Me._comdbfont_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comdbfont_2.Size = New System.Drawing.Size(28, 19)
        Me._comdbfont_2.TabIndex = 145
        Me._comdbfont_2.Text = "..."
        Me._comdbfont_2.UseVisualStyleBackColor = True
        '
        'txtheader
        '
        Me.txtheader.AcceptsReturn = True
        Me.txtheader.BackColor = System.Drawing.SystemColors.Window
        Me.txtheader.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtheader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtheader.Location = New System.Drawing.Point(84, 12)
        Me.txtheader.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtheader.MaxLength = 0
        Me.txtheader.Name = "txtheader"
        Me.txtheader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtheader.Size = New System.Drawing.Size(172, 20)
        Me.txtheader.TabIndex = 278
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(7, 19)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(69, 13)
        Me.Label30.TabIndex = 277
        Me.Label30.Text = "Header Color"
        '
        'txtdbfsize
        '
        Me.txtdbfsize.AcceptsReturn = True
        Me.txtdbfsize.BackColor = System.Drawing.SystemColors.Window
        Me.txtdbfsize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdbfsize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdbfsize.Location = New System.Drawing.Point(307, 49)
        Me.txtdbfsize.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtdbfsize.MaxLength = 0
        Me.txtdbfsize.Name = "txtdbfsize"
        Me.txtdbfsize.ReadOnly = True
        Me.txtdbfsize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdbfsize.Size = New System.Drawing.Size(33, 20)
        Me.txtdbfsize.TabIndex = 144
        '
        'txtdbfont
        '
        Me.txtdbfont.AcceptsReturn = True
        Me.txtdbfont.BackColor = System.Drawing.SystemColors.Window
        Me.txtdbfont.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdbfont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdbfont.Location = New System.Drawing.Point(84, 45)
        Me.txtdbfont.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtdbfont.MaxLength = 0
        Me.txtdbfont.Name = "txtdbfont"
        Me.txtdbfont.ReadOnly = True
        Me.txtdbfont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdbfont.Size = New System.Drawing.Size(168, 20)
        Me.txtdbfont.TabIndex = 142
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(6, 78)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(63, 13)
        Me.Label40.TabIndex = 146
        Me.Label40.Text = "Row Height"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(270, 51)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(27, 13)
        Me.Label39.TabIndex = 143
        Me.Label39.Text = "Size"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.SystemColors.Control
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(6, 49)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(68, 16)
        Me.Label38.TabIndex = 141
        Me.Label38.Text = "Font Name*"
        '
        'pict30
        '
        Me.pict30.AutoSize = True
        Me.pict30.BackColor = System.Drawing.Color.White
        Me.pict30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pict30.Controls.Add(Me.chkrememberparms)
        Me.pict30.Controls.Add(Me.chkenabledl)
        Me.pict30.Controls.Add(Me.txtnumtabsearches)
        Me.pict30.Controls.Add(Me.Label94)
        Me.pict30.Controls.Add(Me.txteditorargs)
        Me.pict30.Controls.Add(Me.Label93)
        Me.pict30.Controls.Add(Me.chkencrypt)
        Me.pict30.Controls.Add(Me.GroupBox3)
        Me.pict30.Controls.Add(Me.chkrel)
        Me.pict30.Controls.Add(Me.chkqual)
        Me.pict30.Controls.Add(Me.ComEditor2)
        Me.pict30.Controls.Add(Me.comeditor)
        Me.pict30.Controls.Add(Me.txteditor)
        Me.pict30.Controls.Add(Me.Label48)
        Me.pict30.Controls.Add(Me.chkgridsel)
        Me.pict30.Controls.Add(Me.chksaveopt)
        Me.pict30.Controls.Add(Me.FramePlus14)
        Me.pict30.Controls.Add(Me.chkprompt)
        Me.pict30.Controls.Add(Me.chkclose)
        Me.pict30.Cursor = System.Windows.Forms.Cursors.Default
        Me.pict30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pict30.Location = New System.Drawing.Point(6, 5)
        Me.pict30.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pict30.Name = "pict30"
        Me.pict30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pict30.Size = New System.Drawing.Size(481, 512)
        Me.pict30.TabIndex = 9
        Me.pict30.TabStop = True
        Me.pict30.Tag = "gen"
        '
        'chkrememberparms
        '
        Me.chkrememberparms.AutoSize = True
        Me.chkrememberparms.BackColor = System.Drawing.Color.White
        Me.chkrememberparms.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkrememberparms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkrememberparms.Location = New System.Drawing.Point(7, 173)
        Me.chkrememberparms.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkrememberparms.Name = "chkrememberparms"
        Me.chkrememberparms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkrememberparms.Size = New System.Drawing.Size(218, 17)
        Me.chkrememberparms.TabIndex = 327
        Me.chkrememberparms.Text = "Remember user-parms between sessions"
        Me.chkrememberparms.UseVisualStyleBackColor = False
        '
        'chkenabledl
        '
        Me.chkenabledl.AutoSize = True
        Me.chkenabledl.Location = New System.Drawing.Point(8, 469)
        Me.chkenabledl.Name = "chkenabledl"
        Me.chkenabledl.Size = New System.Drawing.Size(285, 17)
        Me.chkenabledl.TabIndex = 326
        Me.chkenabledl.Text = "Enable interface to Document Locator by ColumbiaSoft"
        Me.chkenabledl.UseVisualStyleBackColor = True
        '
        'txtnumtabsearches
        '
        Me.txtnumtabsearches.BackColor = System.Drawing.SystemColors.Window
        Me.txtnumtabsearches.Location = New System.Drawing.Point(8, 324)
        Me.txtnumtabsearches.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtnumtabsearches.Name = "txtnumtabsearches"
        Me.txtnumtabsearches.Size = New System.Drawing.Size(45, 20)
        Me.txtnumtabsearches.TabIndex = 325
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(61, 327)
        Me.Label94.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(223, 13)
        Me.Label94.TabIndex = 324
        Me.Label94.Text = "Number of searches on Search Table window"
        '
        'txteditorargs
        '
        Me.txteditorargs.BackColor = System.Drawing.SystemColors.Window
        Me.txteditorargs.Location = New System.Drawing.Point(113, 222)
        Me.txteditorargs.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txteditorargs.Name = "txteditorargs"
        Me.txteditorargs.Size = New System.Drawing.Size(145, 20)
        Me.txteditorargs.TabIndex = 323
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(4, 223)
        Me.Label93.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(58, 13)
        Me.Label93.TabIndex = 322
        Me.Label93.Text = "Editor Args"
        '
        'chkencrypt
        '
        Me.chkencrypt.AutoSize = True
        Me.chkencrypt.Location = New System.Drawing.Point(8, 296)
        Me.chkencrypt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkencrypt.Name = "chkencrypt"
        Me.chkencrypt.Size = New System.Drawing.Size(192, 17)
        Me.chkencrypt.TabIndex = 321
        Me.chkencrypt.Text = "Use Alternate Password Encryption"
        Me.chkencrypt.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.chkservername)
        Me.GroupBox3.Controls.Add(Me.chkdbname)
        Me.GroupBox3.Controls.Add(Me.Label72)
        Me.GroupBox3.Controls.Add(Me.txtdbtitle)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(8, 359)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(442, 104)
        Me.GroupBox3.TabIndex = 320
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Database Identifier"
        '
        'chkservername
        '
        Me.chkservername.AutoSize = True
        Me.chkservername.BackColor = System.Drawing.Color.Transparent
        Me.chkservername.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkservername.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkservername.Location = New System.Drawing.Point(16, 21)
        Me.chkservername.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkservername.Name = "chkservername"
        Me.chkservername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkservername.Size = New System.Drawing.Size(238, 17)
        Me.chkservername.TabIndex = 309
        Me.chkservername.Text = "For Oracle, identify database by Server name"
        Me.chkservername.UseVisualStyleBackColor = False
        '
        'chkdbname
        '
        Me.chkdbname.AutoSize = True
        Me.chkdbname.BackColor = System.Drawing.Color.Transparent
        Me.chkdbname.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkdbname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdbname.Location = New System.Drawing.Point(16, 45)
        Me.chkdbname.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkdbname.Name = "chkdbname"
        Me.chkdbname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkdbname.Size = New System.Drawing.Size(228, 17)
        Me.chkdbname.TabIndex = 271
        Me.chkdbname.Text = "Show user name as part of database name"
        Me.chkdbname.UseVisualStyleBackColor = False
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(12, 68)
        Me.Label72.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(33, 13)
        Me.Label72.TabIndex = 317
        Me.Label72.Text = "Other"
        '
        'txtdbtitle
        '
        Me.txtdbtitle.Location = New System.Drawing.Point(55, 68)
        Me.txtdbtitle.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtdbtitle.Name = "txtdbtitle"
        Me.txtdbtitle.Size = New System.Drawing.Size(364, 20)
        Me.txtdbtitle.TabIndex = 318
        Me.txtdbtitle.WordWrap = False
        '
        'chkrel
        '
        Me.chkrel.AutoSize = True
        Me.chkrel.Location = New System.Drawing.Point(8, 274)
        Me.chkrel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkrel.Name = "chkrel"
        Me.chkrel.Size = New System.Drawing.Size(343, 17)
        Me.chkrel.TabIndex = 316
        Me.chkrel.Text = "Get Related Table information from User Defined Relationships only"
        Me.chkrel.UseVisualStyleBackColor = True
        '
        'chkqual
        '
        Me.chkqual.AutoSize = True
        Me.chkqual.Location = New System.Drawing.Point(8, 251)
        Me.chkqual.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkqual.Name = "chkqual"
        Me.chkqual.Size = New System.Drawing.Size(221, 17)
        Me.chkqual.TabIndex = 315
        Me.chkqual.Text = "Attempt to qualify unqualified table names"
        Me.chkqual.UseVisualStyleBackColor = True
        '
        'ComEditor2
        '
        Me.ComEditor2.Location = New System.Drawing.Point(397, 193)
        Me.ComEditor2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComEditor2.Name = "ComEditor2"
        Me.ComEditor2.Size = New System.Drawing.Size(61, 26)
        Me.ComEditor2.TabIndex = 314
        Me.ComEditor2.Text = "Default"
        Me.ComEditor2.UseVisualStyleBackColor = True
        '
        'comeditor
        '
        Me.comeditor.Location = New System.Drawing.Point(359, 196)
        Me.comeditor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.comeditor.Name = "comeditor"
        Me.comeditor.Size = New System.Drawing.Size(30, 19)
        Me.comeditor.TabIndex = 313
        Me.comeditor.Text = "..."
        Me.comeditor.UseVisualStyleBackColor = True
        '
        'txteditor
        '
        Me.txteditor.BackColor = System.Drawing.SystemColors.Window
        Me.txteditor.Location = New System.Drawing.Point(113, 196)
        Me.txteditor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txteditor.Name = "txteditor"
        Me.txteditor.ReadOnly = True
        Me.txteditor.Size = New System.Drawing.Size(238, 20)
        Me.txteditor.TabIndex = 312
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(5, 200)
        Me.Label48.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(75, 13)
        Me.Label48.TabIndex = 311
        Me.Label48.Text = "External Editor"
        '
        'chkgridsel
        '
        Me.chkgridsel.AutoSize = True
        Me.chkgridsel.BackColor = System.Drawing.Color.White
        Me.chkgridsel.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkgridsel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkgridsel.Location = New System.Drawing.Point(8, 105)
        Me.chkgridsel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkgridsel.Name = "chkgridsel"
        Me.chkgridsel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkgridsel.Size = New System.Drawing.Size(142, 17)
        Me.chkgridsel.TabIndex = 234
        Me.chkgridsel.Text = "Alternate Selection Color"
        Me.chkgridsel.UseVisualStyleBackColor = False
        '
        'chksaveopt
        '
        Me.chksaveopt.AutoSize = True
        Me.chksaveopt.Location = New System.Drawing.Point(277, 104)
        Me.chksaveopt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chksaveopt.Name = "chksaveopt"
        Me.chksaveopt.Size = New System.Drawing.Size(132, 17)
        Me.chksaveopt.TabIndex = 310
        Me.chksaveopt.Text = "Save session on close"
        Me.chksaveopt.UseVisualStyleBackColor = True
        Me.chksaveopt.Visible = False
        '
        'FramePlus14
        '
        Me.FramePlus14.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus14.Controls.Add(Me._opt_back_2)
        Me.FramePlus14.Controls.Add(Me._opt_back_1)
        Me.FramePlus14.Controls.Add(Me._opt_back_0)
        Me.FramePlus14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus14.Location = New System.Drawing.Point(8, 8)
        Me.FramePlus14.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FramePlus14.Name = "FramePlus14"
        Me.FramePlus14.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FramePlus14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus14.Size = New System.Drawing.Size(193, 91)
        Me.FramePlus14.TabIndex = 227
        Me.FramePlus14.TabStop = False
        Me.FramePlus14.Text = "Background Color"
        '
        '_opt_back_2
        '
        Me._opt_back_2.AutoSize = True
        Me._opt_back_2.BackColor = System.Drawing.SystemColors.Control
        Me._opt_back_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._opt_back_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_back.SetIndex(Me._opt_back_2, CType(2, Short))
        Me._opt_back_2.Location = New System.Drawing.Point(16, 64)
        Me._opt_back_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._opt_back_2.Name = "_opt_back_2"
        Me._opt_back_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opt_back_2.Size = New System.Drawing.Size(51, 17)
        Me._opt_back_2.TabIndex = 230
        Me._opt_back_2.TabStop = True
        Me._opt_back_2.Text = "Other"
        Me._opt_back_2.UseVisualStyleBackColor = True
        '
        '_opt_back_1
        '
        Me._opt_back_1.AutoSize = True
        Me._opt_back_1.BackColor = System.Drawing.SystemColors.Control
        Me._opt_back_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opt_back_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_back.SetIndex(Me._opt_back_1, CType(1, Short))
        Me._opt_back_1.Location = New System.Drawing.Point(16, 40)
        Me._opt_back_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._opt_back_1.Name = "_opt_back_1"
        Me._opt_back_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opt_back_1.Size = New System.Drawing.Size(78, 17)
        Me._opt_back_1.TabIndex = 229
        Me._opt_back_1.TabStop = True
        Me._opt_back_1.Text = "Boring grey"
        Me._opt_back_1.UseVisualStyleBackColor = True
        '
        '_opt_back_0
        '
        Me._opt_back_0.AutoSize = True
        Me._opt_back_0.BackColor = System.Drawing.SystemColors.Control
        Me._opt_back_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opt_back_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_back.SetIndex(Me._opt_back_0, CType(0, Short))
        Me._opt_back_0.Location = New System.Drawing.Point(16, 16)
        Me._opt_back_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._opt_back_0.Name = "_opt_back_0"
        Me._opt_back_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opt_back_0.Size = New System.Drawing.Size(113, 17)
        Me._opt_back_0.TabIndex = 228
        Me._opt_back_0.TabStop = True
        Me._opt_back_0.Text = "AQT pleasant blue"
        Me._opt_back_0.UseVisualStyleBackColor = True
        '
        'chkprompt
        '
        Me.chkprompt.AutoSize = True
        Me.chkprompt.BackColor = System.Drawing.Color.White
        Me.chkprompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkprompt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkprompt.Location = New System.Drawing.Point(8, 127)
        Me.chkprompt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkprompt.Name = "chkprompt"
        Me.chkprompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkprompt.Size = New System.Drawing.Size(153, 17)
        Me.chkprompt.TabIndex = 14
        Me.chkprompt.Text = "Prompt before closing AQT"
        Me.chkprompt.UseVisualStyleBackColor = False
        '
        'chkclose
        '
        Me.chkclose.AutoSize = True
        Me.chkclose.BackColor = System.Drawing.Color.White
        Me.chkclose.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkclose.Location = New System.Drawing.Point(4, 150)
        Me.chkclose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkclose.Name = "chkclose"
        Me.chkclose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkclose.Size = New System.Drawing.Size(215, 17)
        Me.chkclose.TabIndex = 13
        Me.chkclose.Text = "Close AQT when all windows are closed"
        Me.chkclose.UseVisualStyleBackColor = False
        '
        'FramePlus27
        '
        Me.FramePlus27.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus27.Controls.Add(Me._optbuttcap_1)
        Me.FramePlus27.Controls.Add(Me._optbuttcap_0)
        Me.FramePlus27.Controls.Add(Me._Label42_2)
        Me.FramePlus27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus27.Location = New System.Drawing.Point(13, 97)
        Me.FramePlus27.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FramePlus27.Name = "FramePlus27"
        Me.FramePlus27.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FramePlus27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus27.Size = New System.Drawing.Size(457, 84)
        Me.FramePlus27.TabIndex = 295
        Me.FramePlus27.TabStop = False
        Me.FramePlus27.Text = "Captions for Data Display buttons"
        '
        '_optbuttcap_1
        '
        Me._optbuttcap_1.AutoSize = True
        Me._optbuttcap_1.BackColor = System.Drawing.SystemColors.Control
        Me._optbuttcap_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optbuttcap_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optbuttcap.SetIndex(Me._optbuttcap_1, CType(1, Short))
        Me._optbuttcap_1.Location = New System.Drawing.Point(136, 52)
        Me._optbuttcap_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._optbuttcap_1.Name = "_optbuttcap_1"
        Me._optbuttcap_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optbuttcap_1.Size = New System.Drawing.Size(103, 17)
        Me._optbuttcap_1.TabIndex = 299
        Me._optbuttcap_1.TabStop = True
        Me._optbuttcap_1.Text = "Table name only"
        Me._optbuttcap_1.UseVisualStyleBackColor = True
        '
        '_optbuttcap_0
        '
        Me._optbuttcap_0.AutoSize = True
        Me._optbuttcap_0.BackColor = System.Drawing.SystemColors.Control
        Me._optbuttcap_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optbuttcap_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optbuttcap.SetIndex(Me._optbuttcap_0, CType(0, Short))
        Me._optbuttcap_0.Location = New System.Drawing.Point(136, 29)
        Me._optbuttcap_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me._optbuttcap_0.Name = "_optbuttcap_0"
        Me._optbuttcap_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optbuttcap_0.Size = New System.Drawing.Size(170, 17)
        Me._optbuttcap_0.TabIndex = 297
        Me._optbuttcap_0.TabStop = True
        Me._optbuttcap_0.Text = "Schema name plus table name"
        Me._optbuttcap_0.UseVisualStyleBackColor = True
        '
        '_Label42_2
        '
        Me._Label42_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label42_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label42_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.SetIndex(Me._Label42_2, CType(2, Short))
        Me._Label42_2.Location = New System.Drawing.Point(8, 32)
        Me._Label42_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._Label42_2.Name = "_Label42_2"
        Me._Label42_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label42_2.Size = New System.Drawing.Size(121, 19)
        Me._Label42_2.TabIndex = 298
        Me._Label42_2.Text = "Caption is formed from"
        '
        'txtcaplen
        '
        Me.txtcaplen.AcceptsReturn = True
        Me.txtcaplen.BackColor = System.Drawing.SystemColors.Window
        Me.txtcaplen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtcaplen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcaplen.Location = New System.Drawing.Point(211, 63)
        Me.txtcaplen.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtcaplen.MaxLength = 0
        Me.txtcaplen.Name = "txtcaplen"
        Me.txtcaplen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtcaplen.Size = New System.Drawing.Size(41, 20)
        Me.txtcaplen.TabIndex = 300
        '
        '_Label42_1
        '
        Me._Label42_1.BackColor = System.Drawing.Color.White
        Me._Label42_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label42_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label42.SetIndex(Me._Label42_1, CType(1, Short))
        Me._Label42_1.Location = New System.Drawing.Point(10, 66)
        Me._Label42_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._Label42_1.Name = "_Label42_1"
        Me._Label42_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    End Sub
#End Region
End Class
