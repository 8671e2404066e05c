Partial Class dbaoptions
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        chkauds.BackColor = System.Drawing.Color.White
        chkauds.Cursor = System.Windows.Forms.Cursors.Default
        chkauds.ForeColor = System.Drawing.SystemColors.ControlText
        chkauds.Location = New System.Drawing.Point(8, 111)
        chkauds.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        chkauds.Name = "chkauds"
        chkauds.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkauds.Size = New System.Drawing.Size(139, 17)
        chkauds.TabIndex = 75
        chkauds.Text = "Audit Select Statements"
        chkauds.UseVisualStyleBackColor = False
        chkaudon.AutoSize = True
        chkaudon.BackColor = System.Drawing.Color.White
        chkaudon.Cursor = System.Windows.Forms.Cursors.Default
        chkaudon.ForeColor = System.Drawing.SystemColors.ControlText
        chkaudon.Location = New System.Drawing.Point(8, 7)
        chkaudon.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        chkaudon.Name = "chkaudon"
        chkaudon.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkaudon.Size = New System.Drawing.Size(100, 17)
        chkaudon.TabIndex = 74
        chkaudon.Text = "Enable Auditing"
        chkaudon.UseVisualStyleBackColor = False
        txtauddir.AcceptsReturn = True
        txtauddir.BackColor = System.Drawing.SystemColors.Window
        txtauddir.Cursor = System.Windows.Forms.Cursors.IBeam
        txtauddir.ForeColor = System.Drawing.SystemColors.WindowText
        txtauddir.Location = New System.Drawing.Point(111, 32)
        txtauddir.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        txtauddir.MaxLength = 0
        txtauddir.Name = "txtauddir"
        txtauddir.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtauddir.Size = New System.Drawing.Size(288, 20)
        txtauddir.TabIndex = 73
        comaud.BackColor = System.Drawing.SystemColors.Control
        comaud.Cursor = System.Windows.Forms.Cursors.Default
        comaud.ForeColor = System.Drawing.SystemColors.ControlText
        comaud.Location = New System.Drawing.Point(410, 32)
        comaud.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comaud.Name = "comaud"
        comaud.RightToLeft = System.Windows.Forms.RightToLeft.No
        comaud.Size = New System.Drawing.Size(68, 19)
        comaud.TabIndex = 72
        comaud.Text = "Select"
        comaud.UseVisualStyleBackColor = True
        txtaduf.AcceptsReturn = True
        txtaduf.BackColor = System.Drawing.SystemColors.Window
        txtaduf.Cursor = System.Windows.Forms.Cursors.IBeam
        txtaduf.ForeColor = System.Drawing.SystemColors.WindowText
        txtaduf.Location = New System.Drawing.Point(111, 58)
        txtaduf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        txtaduf.MaxLength = 0
        txtaduf.Name = "txtaduf"
        txtaduf.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtaduf.Size = New System.Drawing.Size(288, 20)
        txtaduf.TabIndex = 71
        comaudview.BackColor = System.Drawing.SystemColors.Control
        comaudview.Cursor = System.Windows.Forms.Cursors.Default
        comaudview.ForeColor = System.Drawing.SystemColors.ControlText
        comaudview.Location = New System.Drawing.Point(410, 58)
        comaudview.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comaudview.Name = "comaudview"
        comaudview.RightToLeft = System.Windows.Forms.RightToLeft.No
        comaudview.Size = New System.Drawing.Size(68, 20)
        comaudview.TabIndex = 70
        comaudview.Text = "Browse*"
        comaudview.UseVisualStyleBackColor = True
        _Label20_3.AutoSize = True
        _Label20_3.BackColor = System.Drawing.Color.White
        _Label20_3.Cursor = System.Windows.Forms.Cursors.Default
        _Label20_3.ForeColor = System.Drawing.SystemColors.ControlText
        Label20.SetIndex(_Label20_3, CType(3, Short))
        _Label20_3.Location = New System.Drawing.Point(8, 32)
        _Label20_3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        _Label20_3.Name = "_Label20_3"
        _Label20_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label20_3.Size = New System.Drawing.Size(76, 13)
        _Label20_3.TabIndex = 315
        _Label20_3.Text = "Audit Directory"
        _Label20_2.AutoSize = True
        _Label20_2.BackColor = System.Drawing.Color.White
        _Label20_2.Cursor = System.Windows.Forms.Cursors.Default
        _Label20_2.ForeColor = System.Drawing.SystemColors.ControlText
        Label20.SetIndex(_Label20_2, CType(2, Short))
        _Label20_2.Location = New System.Drawing.Point(8, 57)
        _Label20_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        _Label20_2.Name = "_Label20_2"
        _Label20_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label20_2.Size = New System.Drawing.Size(81, 13)
        _Label20_2.TabIndex = 314
        _Label20_2.Text = "Audit File Name"
        _Label20_1.AutoSize = True
        _Label20_1.BackColor = System.Drawing.Color.White
        _Label20_1.Cursor = System.Windows.Forms.Cursors.Default
        _Label20_1.ForeColor = System.Drawing.SystemColors.ControlText
        Label20.SetIndex(_Label20_1, CType(1, Short))
        _Label20_1.Location = New System.Drawing.Point(8, 184)
        _Label20_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        _Label20_1.Name = "_Label20_1"
        _Label20_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label20_1.Size = New System.Drawing.Size(108, 13)
        _Label20_1.TabIndex = 313
        _Label20_1.Text = "Maximum Row length"
        _Label20_0.AutoSize = True
        _Label20_0.BackColor = System.Drawing.Color.White
        _Label20_0.Cursor = System.Windows.Forms.Cursors.Default
        _Label20_0.ForeColor = System.Drawing.SystemColors.ControlText
        Label20.SetIndex(_Label20_0, CType(0, Short))
        _Label20_0.Location = New System.Drawing.Point(8, 161)
        _Label20_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        _Label20_0.Name = "_Label20_0"
        _Label20_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label20_0.Size = New System.Drawing.Size(118, 13)
        _Label20_0.TabIndex = 80
        _Label20_0.Text = "Maximum Rows to write"
        pict47.BackColor = System.Drawing.Color.White
        pict47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        pict47.Controls.Add(FramePlus9)
        pict47.Cursor = System.Windows.Forms.Cursors.Default
        pict47.ForeColor = System.Drawing.SystemColors.ControlText
        pict47.Location = New System.Drawing.Point(5, 3)
        pict47.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        pict47.Name = "pict47"
        pict47.RightToLeft = System.Windows.Forms.RightToLeft.No
        pict47.Size = New System.Drawing.Size(433, 313)
        pict47.TabIndex = 113
        pict47.TabStop = True
        pict47.Tag = "can"
        FramePlus9.BackColor = System.Drawing.SystemColors.Control
        FramePlus9.Controls.Add(_optcan_2)
        FramePlus9.Controls.Add(_optcan_1)
        FramePlus9.Controls.Add(_optcan_0)
        FramePlus9.ForeColor = System.Drawing.SystemColors.ControlText
        FramePlus9.Location = New System.Drawing.Point(8, 7)
        FramePlus9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        FramePlus9.Name = "FramePlus9"
        FramePlus9.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        FramePlus9.RightToLeft = System.Windows.Forms.RightToLeft.No
        FramePlus9.Size = New System.Drawing.Size(377, 122)
        FramePlus9.TabIndex = 154
        FramePlus9.TabStop = False
        FramePlus9.Text = "Cancel Mode"
        _optcan_2.AutoSize = True
        _optcan_2.BackColor = System.Drawing.SystemColors.Control
        _optcan_2.Cursor = System.Windows.Forms.Cursors.Default
        _optcan_2.ForeColor = System.Drawing.SystemColors.ControlText
        optcan.SetIndex(_optcan_2, CType(2, Short))
        _optcan_2.Location = New System.Drawing.Point(16, 71)
        _optcan_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        _optcan_2.Name = "_optcan_2"
        _optcan_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optcan_2.Size = New System.Drawing.Size(115, 17)
        _optcan_2.TabIndex = 157
        _optcan_2.TabStop = True
        _optcan_2.Text = "AQT's multi-tasking"
        _optcan_2.UseVisualStyleBackColor = True
        _optcan_1.AutoSize = True
        _optcan_1.BackColor = System.Drawing.SystemColors.Control
        _optcan_1.Cursor = System.Windows.Forms.Cursors.Default
        _optcan_1.ForeColor = System.Drawing.SystemColors.ControlText
        optcan.SetIndex(_optcan_1, CType(1, Short))
        _optcan_1.Location = New System.Drawing.Point(16, 47)
        _optcan_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        _optcan_1.Name = "_optcan_1"
        _optcan_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optcan_1.Size = New System.Drawing.Size(281, 17)
        _optcan_1.TabIndex = 156
        _optcan_1.TabStop = True
        _optcan_1.Text = "Use the Asynchronous capabilities of the ODBC Driver"
        _optcan_1.UseVisualStyleBackColor = True
        _optcan_0.AutoSize = True
        _optcan_0.BackColor = System.Drawing.SystemColors.Control
        _optcan_0.Cursor = System.Windows.Forms.Cursors.Default
        _optcan_0.ForeColor = System.Drawing.SystemColors.ControlText
        optcan.SetIndex(_optcan_0, CType(0, Short))
        _optcan_0.Location = New System.Drawing.Point(16, 24)
        _optcan_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        _optcan_0.Name = "_optcan_0"
        _optcan_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _optcan_0.Size = New System.Drawing.Size(51, 17)
        _optcan_0.TabIndex = 155
        _optcan_0.TabStop = True
        _optcan_0.Text = "None"
        _optcan_0.UseVisualStyleBackColor = True
        MainMenu1.BackColor = System.Drawing.SystemColors.Control
        MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {FileToolStripMenuItem, menhelpt})
        MainMenu1.Location = New System.Drawing.Point(0, 0)
        MainMenu1.Name = "MainMenu1"
        MainMenu1.Size = New System.Drawing.Size(856, 24)
        MainMenu1.TabIndex = 115
        FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {menimp, menexpoptV, menexp, menexpall, ts1, mennames, ts2, mensave, mendefault, CloseToolStripMenuItem})
        FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        FileToolStripMenuItem.Text = "File"
        menimp.Name = "menimp"
        menimp.Size = New System.Drawing.Size(222, 22)
        menimp.Text = "Import options"
        menexpoptV.Name = "menexpoptV"
        menexpoptV.Size = New System.Drawing.Size(222, 22)
        menexpoptV.Text = "View non-default options"
        menexp.Name = "menexp"
        menexp.Size = New System.Drawing.Size(222, 22)
        menexp.Text = "Export non-default options"
        menexpall.Name = "menexpall"
        menexpall.Size = New System.Drawing.Size(222, 22)
        menexpall.Text = "Export all options"
        ts1.Name = "ts1"
        ts1.Size = New System.Drawing.Size(219, 6)
        mennames.Name = "mennames"
        mennames.Size = New System.Drawing.Size(222, 22)
        mennames.Text = "Show internal option names"
        ts2.Name = "ts2"
        ts2.Size = New System.Drawing.Size(219, 6)
        mensave.Name = "mensave"
        mensave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        mensave.Size = New System.Drawing.Size(222, 22)
        mensave.Text = "Save options"
        mendefault.Name = "mendefault"
        mendefault.Size = New System.Drawing.Size(222, 22)
        mendefault.Text = "Reset to default"
        CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        CloseToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        CloseToolStripMenuItem.Text = "Close"
        menhelpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {menhelp})
        menhelpt.Name = "menhelpt"
        menhelpt.Size = New System.Drawing.Size(44, 20)
        menhelpt.Text = "&Help"
        menhelp.Name = "menhelp"
        menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        menhelp.Size = New System.Drawing.Size(118, 22)
        menhelp.Text = "H&elp"
        tc.Controls.Add(TabPage1)
        tc.Controls.Add(TabPage2)
        tc.Controls.Add(TabPage3)
        tc.Controls.Add(TabPage4)
        tc.Controls.Add(TabPage5)
        tc.Controls.Add(TabPage6)
        tc.Controls.Add(TabPage7)
        tc.Controls.Add(TabPage8)
        tc.Controls.Add(TabPage9)
        tc.Controls.Add(TabPage10)
        tc.Controls.Add(TabPage11)
        tc.Controls.Add(TabPage12)
        tc.Controls.Add(TabPage13)
        tc.Controls.Add(TabPage14)
        tc.Controls.Add(TabPage15)
        tc.Controls.Add(TabPage16)
        tc.Controls.Add(TabPage17)
        tc.Controls.Add(TabPage18)
        tc.Controls.Add(TabPage19)
        tc.Controls.Add(TabPage20)
        tc.Controls.Add(TabPage21)
        tc.Controls.Add(TabPage22)
        tc.Controls.Add(TabPage23)
        tc.Controls.Add(TabPage24)
        tc.Controls.Add(TabPage25)
        tc.Controls.Add(TabPage26)
        tc.Controls.Add(TabPage27)
        tc.Controls.Add(TabPage28)
        tc.Controls.Add(TabPage29)
        tc.Controls.Add(TabPage30)
        tc.Controls.Add(TabPage31)
        tc.Location = New System.Drawing.Point(221, 65)
        tc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        tc.Name = "tc"
        tc.SelectedIndex = 0
        tc.Size = New System.Drawing.Size(583, 570)
        tc.TabIndex = 116
        tc.Tag = "int"
        tc.Visible = False
        TabPage1.Controls.Add(pict30)
        TabPage1.Location = New System.Drawing.Point(4, 22)
        TabPage1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage1.Size = New System.Drawing.Size(575, 544)
        TabPage1.TabIndex = 0
        TabPage1.Text = "Gen"
        TabPage1.UseVisualStyleBackColor = True
        TabPage2.Controls.Add(pict37)
        TabPage2.Location = New System.Drawing.Point(4, 22)
        TabPage2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage2.Size = New System.Drawing.Size(575, 544)
        TabPage2.TabIndex = 1
        TabPage2.Text = "Windows"
        TabPage2.UseVisualStyleBackColor = True
        TabPage3.Controls.Add(pict40)
        TabPage3.Location = New System.Drawing.Point(4, 22)
        TabPage3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage3.Name = "TabPage3"
        TabPage3.Size = New System.Drawing.Size(575, 544)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Explorer"
        TabPage3.UseVisualStyleBackColor = True
        TabPage4.Controls.Add(pict45)
        TabPage4.Location = New System.Drawing.Point(4, 22)
        TabPage4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage4.Name = "TabPage4"
        TabPage4.Size = New System.Drawing.Size(575, 544)
        TabPage4.TabIndex = 3
        TabPage4.Text = "Unicode"
        TabPage4.UseVisualStyleBackColor = True
        TabPage5.Controls.Add(pict35)
        TabPage5.Location = New System.Drawing.Point(4, 22)
        TabPage5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage5.Name = "TabPage5"
        TabPage5.Size = New System.Drawing.Size(575, 544)
        TabPage5.TabIndex = 4
        TabPage5.Text = "RunSQL"
        TabPage5.UseVisualStyleBackColor = True
        TabPage6.Controls.Add(pict42)
        TabPage6.Location = New System.Drawing.Point(4, 22)
        TabPage6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage6.Name = "TabPage6"
        TabPage6.Size = New System.Drawing.Size(575, 544)
        TabPage6.TabIndex = 5
        TabPage6.Text = "Synt"
        TabPage6.UseVisualStyleBackColor = True
        TabPage7.Controls.Add(pict46)
        TabPage7.Location = New System.Drawing.Point(4, 22)
        TabPage7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage7.Name = "TabPage7"
        TabPage7.Size = New System.Drawing.Size(575, 544)
        TabPage7.TabIndex = 6
        TabPage7.Text = "Hist"
        TabPage7.UseVisualStyleBackColor = True
        TabPage8.Controls.Add(pict47)
        TabPage8.Location = New System.Drawing.Point(4, 22)
        TabPage8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage8.Name = "TabPage8"
        TabPage8.Size = New System.Drawing.Size(575, 544)
        TabPage8.TabIndex = 7
        TabPage8.Text = "Cancel"
        TabPage8.UseVisualStyleBackColor = True
        TabPage9.Controls.Add(pict31)
        TabPage9.Location = New System.Drawing.Point(4, 22)
        TabPage9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage9.Name = "TabPage9"
        TabPage9.Size = New System.Drawing.Size(575, 544)
        TabPage9.TabIndex = 8
        TabPage9.Text = "Tech"
        TabPage9.UseVisualStyleBackColor = True
        TabPage10.Location = New System.Drawing.Point(4, 22)
        TabPage10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage10.Name = "TabPage10"
        TabPage10.Size = New System.Drawing.Size(575, 544)
        TabPage10.TabIndex = 9
        TabPage10.Text = "Explain"
        TabPage10.UseVisualStyleBackColor = True
        TabPage11.Controls.Add(pict32)
        TabPage11.Location = New System.Drawing.Point(4, 22)
        TabPage11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage11.Name = "TabPage11"
        TabPage11.Size = New System.Drawing.Size(575, 544)
        TabPage11.TabIndex = 10
        TabPage11.Text = "Display"
        TabPage11.UseVisualStyleBackColor = True
        TabPage12.Controls.Add(pict36)
        TabPage12.Location = New System.Drawing.Point(4, 22)
        TabPage12.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage12.Name = "TabPage12"
        TabPage12.Size = New System.Drawing.Size(575, 544)
        TabPage12.TabIndex = 11
        TabPage12.Text = "Limits"
        TabPage12.UseVisualStyleBackColor = True
        TabPage13.Controls.Add(pict39)
        TabPage13.Location = New System.Drawing.Point(4, 22)
        TabPage13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage13.Name = "TabPage13"
        TabPage13.Size = New System.Drawing.Size(575, 544)
        TabPage13.TabIndex = 12
        TabPage13.Text = "Format"
        TabPage13.UseVisualStyleBackColor = True
        TabPage14.Controls.Add(pict38)
        TabPage14.Location = New System.Drawing.Point(4, 22)
        TabPage14.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage14.Name = "TabPage14"
        TabPage14.Size = New System.Drawing.Size(575, 544)
        TabPage14.TabIndex = 13
        TabPage14.Text = "LOB"
        TabPage14.UseVisualStyleBackColor = True
        TabPage15.Controls.Add(pict44)
        TabPage15.Location = New System.Drawing.Point(4, 22)
        TabPage15.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage15.Name = "TabPage15"
        TabPage15.Size = New System.Drawing.Size(575, 544)
        TabPage15.TabIndex = 14
        TabPage15.Text = "Editing"
        TabPage15.UseVisualStyleBackColor = True
        TabPage16.Controls.Add(pict41)
        TabPage16.Location = New System.Drawing.Point(4, 22)
        TabPage16.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage16.Name = "TabPage16"
        TabPage16.Size = New System.Drawing.Size(575, 544)
        TabPage16.TabIndex = 15
        TabPage16.Text = "Audit"
        TabPage16.UseVisualStyleBackColor = True
        TabPage17.Controls.Add(pict43)
        TabPage17.Location = New System.Drawing.Point(4, 22)
        TabPage17.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage17.Name = "TabPage17"
        TabPage17.Size = New System.Drawing.Size(575, 544)
        TabPage17.TabIndex = 16
        TabPage17.Text = "Rights"
        TabPage17.UseVisualStyleBackColor = True
        TabPage18.Controls.Add(pict48)
        TabPage18.Location = New System.Drawing.Point(4, 22)
        TabPage18.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage18.Name = "TabPage18"
        TabPage18.Size = New System.Drawing.Size(575, 544)
        TabPage18.TabIndex = 17
        TabPage18.Text = "Explain"
        TabPage18.UseVisualStyleBackColor = True
        TabPage19.Controls.Add(pict33)
        TabPage19.Location = New System.Drawing.Point(4, 22)
        TabPage19.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage19.Name = "TabPage19"
        TabPage19.Size = New System.Drawing.Size(575, 544)
        TabPage19.TabIndex = 18
        TabPage19.Text = "FileDir"
        TabPage19.UseVisualStyleBackColor = True
        TabPage20.Controls.Add(pict34)
        TabPage20.Location = New System.Drawing.Point(4, 22)
        TabPage20.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage20.Name = "TabPage20"
        TabPage20.Size = New System.Drawing.Size(575, 544)
        TabPage20.TabIndex = 19
        TabPage20.Text = "Config"
        TabPage20.UseVisualStyleBackColor = True
        TabPage21.Controls.Add(pict1393)
        TabPage21.Location = New System.Drawing.Point(4, 22)
        TabPage21.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage21.Name = "TabPage21"
        TabPage21.Size = New System.Drawing.Size(575, 544)
        TabPage21.TabIndex = 20
        TabPage21.Text = "Diag"
        TabPage21.UseVisualStyleBackColor = True
        pict1393.BackColor = System.Drawing.Color.White
        pict1393.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        pict1393.Controls.Add(GroupBox4)
        pict1393.Controls.Add(gp3)
        pict1393.Controls.Add(gpdbug)
        pict1393.Controls.Add(fptrace)
        pict1393.Location = New System.Drawing.Point(6, 12)
        pict1393.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        pict1393.Name = "pict1393"
        pict1393.Size = New System.Drawing.Size(489, 425)
        pict1393.TabIndex = 0
        pict1393.Tag = "diag"
        GroupBox4.BackColor = System.Drawing.SystemColors.Control
        GroupBox4.Controls.Add(btnass)
        GroupBox4.ForeColor = System.Drawing.Color.Black
        GroupBox4.Location = New System.Drawing.Point(13, 349)
        GroupBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        GroupBox4.Size = New System.Drawing.Size(456, 63)
        GroupBox4.TabIndex = 252
        GroupBox4.TabStop = False
        GroupBox4.Text = "Other"
        btnass.Location = New System.Drawing.Point(11, 25)
        btnass.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        btnass.Name = "btnass"
        btnass.Size = New System.Drawing.Size(108, 23)
        btnass.TabIndex = 250
        btnass.Text = "Show Assemblies"
        btnass.UseVisualStyleBackColor = True
        gp3.BackColor = System.Drawing.SystemColors.Control
        gp3.Controls.Add(Label56)
        gp3.Controls.Add(btnerrs)
        gp3.ForeColor = System.Drawing.Color.Black
        gp3.Location = New System.Drawing.Point(10, 266)
        gp3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        gp3.Name = "gp3"
        gp3.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        gp3.Size = New System.Drawing.Size(456, 63)
        gp3.TabIndex = 251
        gp3.TabStop = False
        gp3.Text = "System Errors"
        Label56.AutoSize = True
        Label56.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Label56.Location = New System.Drawing.Point(149, 31)
        Label56.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(270, 13)
        Label56.TabIndex = 251
        Label56.Text = "This option shows any errors that AQT has encountered"
        btnerrs.Location = New System.Drawing.Point(11, 25)
        btnerrs.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        btnerrs.Name = "btnerrs"
        btnerrs.Size = New System.Drawing.Size(112, 23)
        btnerrs.TabIndex = 250
        btnerrs.Text = "Show Errors"
        btnerrs.UseVisualStyleBackColor = True
        gpdbug.BackColor = System.Drawing.SystemColors.Control
        gpdbug.Controls.Add(btndebug)
        gpdbug.Controls.Add(txtdbug)
        gpdbug.Controls.Add(Label21)
        gpdbug.Controls.Add(chkdebug)
        gpdbug.Controls.Add(comtrace)
        gpdbug.Controls.Add(comdbugc)
        gpdbug.Location = New System.Drawing.Point(10, 11)
        gpdbug.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        gpdbug.Name = "gpdbug"
        gpdbug.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        gpdbug.Size = New System.Drawing.Size(456, 108)
        gpdbug.TabIndex = 249
        gpdbug.TabStop = False
        gpdbug.Text = "Debug Mode"
        btndebug.BackColor = System.Drawing.SystemColors.Control
        btndebug.Cursor = System.Windows.Forms.Cursors.Default
        btndebug.ForeColor = System.Drawing.SystemColors.ControlText
        btndebug.Location = New System.Drawing.Point(423, 43)
        btndebug.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        btndebug.Name = "btndebug"
        btndebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        btndebug.Size = New System.Drawing.Size(25, 19)
        btndebug.TabIndex = 254
        btndebug.Text = "..."
        btndebug.UseVisualStyleBackColor = True
        txtdbug.AcceptsReturn = True
        txtdbug.BackColor = System.Drawing.SystemColors.Window
        txtdbug.Cursor = System.Windows.Forms.Cursors.IBeam
        txtdbug.ForeColor = System.Drawing.SystemColors.WindowText
        txtdbug.Location = New System.Drawing.Point(78, 42)
        txtdbug.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        txtdbug.MaxLength = 0
        txtdbug.Name = "txtdbug"
        txtdbug.ReadOnly = True
        txtdbug.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtdbug.Size = New System.Drawing.Size(341, 20)
        txtdbug.TabIndex = 253
        Label21.BackColor = System.Drawing.SystemColors.Control
        Label21.Cursor = System.Windows.Forms.Cursors.Default
        Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Label21.Location = New System.Drawing.Point(8, 42)
        Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label21.Name = "Label21"
        Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label21.Size = New System.Drawing.Size(76, 18)
        Label21.TabIndex = 252
        Label21.Text = "Debug File"
        chkdebug.BackColor = System.Drawing.SystemColors.Control
        chkdebug.Cursor = System.Windows.Forms.Cursors.Default
        chkdebug.ForeColor = System.Drawing.SystemColors.ControlText
        chkdebug.Location = New System.Drawing.Point(18, 19)
        chkdebug.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        chkdebug.Name = "chkdebug"
        chkdebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkdebug.Size = New System.Drawing.Size(122, 18)
        chkdebug.TabIndex = 15
        chkdebug.Text = "Debug Mode"
        chkdebug.UseVisualStyleBackColor = False
        comtrace.BackColor = System.Drawing.SystemColors.Control
        comtrace.Cursor = System.Windows.Forms.Cursors.Default
        comtrace.ForeColor = System.Drawing.SystemColors.ControlText
        comtrace.Location = New System.Drawing.Point(78, 71)
        comtrace.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comtrace.Name = "comtrace"
        comtrace.RightToLeft = System.Windows.Forms.RightToLeft.No
        comtrace.Size = New System.Drawing.Size(113, 23)
        comtrace.TabIndex = 14
        comtrace.Text = "View Debug File"
        comtrace.UseVisualStyleBackColor = True
        comdbugc.BackColor = System.Drawing.SystemColors.Control
        comdbugc.Cursor = System.Windows.Forms.Cursors.Default
        comdbugc.ForeColor = System.Drawing.SystemColors.ControlText
        comdbugc.Location = New System.Drawing.Point(306, 71)
        comdbugc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comdbugc.Name = "comdbugc"
        comdbugc.RightToLeft = System.Windows.Forms.RightToLeft.No
        comdbugc.Size = New System.Drawing.Size(113, 23)
        comdbugc.TabIndex = 13
        comdbugc.Text = "Clear Debug File"
        comdbugc.UseVisualStyleBackColor = True
        fptrace.BackColor = System.Drawing.SystemColors.Control
        fptrace.Controls.Add(comtracclr)
        fptrace.Controls.Add(chkodbcon)
        fptrace.Controls.Add(comov)
        fptrace.Controls.Add(txtotrc)
        fptrace.Controls.Add(comotrcf)
        fptrace.Controls.Add(Label29)
        fptrace.ForeColor = System.Drawing.SystemColors.ControlText
        fptrace.Location = New System.Drawing.Point(10, 137)
        fptrace.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        fptrace.Name = "fptrace"
        fptrace.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        fptrace.RightToLeft = System.Windows.Forms.RightToLeft.No
        fptrace.Size = New System.Drawing.Size(456, 112)
        fptrace.TabIndex = 248
        fptrace.TabStop = False
        fptrace.Text = "ODBC Trace"
        comtracclr.BackColor = System.Drawing.SystemColors.Control
        comtracclr.Cursor = System.Windows.Forms.Cursors.Default
        comtracclr.ForeColor = System.Drawing.SystemColors.ControlText
        comtracclr.Location = New System.Drawing.Point(306, 75)
        comtracclr.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comtracclr.Name = "comtracclr"
        comtracclr.RightToLeft = System.Windows.Forms.RightToLeft.No
        comtracclr.Size = New System.Drawing.Size(113, 23)
        comtracclr.TabIndex = 253
        comtracclr.Text = "Clear Trace File"
        comtracclr.UseVisualStyleBackColor = True
        chkodbcon.AutoSize = True
        chkodbcon.Location = New System.Drawing.Point(11, 16)
        chkodbcon.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        chkodbcon.Name = "chkodbcon"
        chkodbcon.Size = New System.Drawing.Size(87, 17)
        chkodbcon.TabIndex = 252
        chkodbcon.Text = "ODBC Trace"
        chkodbcon.UseVisualStyleBackColor = True
        comov.BackColor = System.Drawing.SystemColors.Control
        comov.Cursor = System.Windows.Forms.Cursors.Default
        comov.ForeColor = System.Drawing.SystemColors.ControlText
        comov.Location = New System.Drawing.Point(78, 72)
        comov.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comov.Name = "comov"
        comov.RightToLeft = System.Windows.Forms.RightToLeft.No
        comov.Size = New System.Drawing.Size(103, 23)
        comov.TabIndex = 250
        comov.Text = "View Trace File"
        comov.UseVisualStyleBackColor = True
        txtotrc.AcceptsReturn = True
        txtotrc.BackColor = System.Drawing.SystemColors.Window
        txtotrc.Cursor = System.Windows.Forms.Cursors.IBeam
        txtotrc.ForeColor = System.Drawing.SystemColors.WindowText
        txtotrc.Location = New System.Drawing.Point(78, 37)
        txtotrc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        txtotrc.MaxLength = 0
        txtotrc.Name = "txtotrc"
        txtotrc.ReadOnly = True
        txtotrc.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtotrc.Size = New System.Drawing.Size(341, 20)
        txtotrc.TabIndex = 249
        comotrcf.BackColor = System.Drawing.SystemColors.Control
        comotrcf.Cursor = System.Windows.Forms.Cursors.Default
        comotrcf.ForeColor = System.Drawing.SystemColors.ControlText
        comotrcf.Location = New System.Drawing.Point(425, 38)
        comotrcf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comotrcf.Name = "comotrcf"
        comotrcf.RightToLeft = System.Windows.Forms.RightToLeft.No
        comotrcf.Size = New System.Drawing.Size(25, 19)
        comotrcf.TabIndex = 248
        comotrcf.Text = "..."
        comotrcf.UseVisualStyleBackColor = True
        Label29.BackColor = System.Drawing.SystemColors.Control
        Label29.Cursor = System.Windows.Forms.Cursors.Default
        Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Label29.Location = New System.Drawing.Point(6, 40)
        Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label29.Name = "Label29"
        Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label29.Size = New System.Drawing.Size(72, 18)
        Label29.TabIndex = 251
        Label29.Text = "Trace File"
        TabPage22.Controls.Add(pict1429)
        TabPage22.Location = New System.Drawing.Point(4, 22)
        TabPage22.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage22.Name = "TabPage22"
        TabPage22.Size = New System.Drawing.Size(575, 544)
        TabPage22.TabIndex = 21
        TabPage22.Text = "Prof"
        TabPage22.UseVisualStyleBackColor = True
        pict1429.BackColor = System.Drawing.Color.White
        pict1429.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        pict1429.Controls.Add(txtprof1)
        pict1429.Controls.Add(Label47)
        pict1429.Controls.Add(lblprof)
        pict1429.Controls.Add(pnlprofb)
        pict1429.Controls.Add(Label37)
        pict1429.Controls.Add(xgprof)
        pict1429.Location = New System.Drawing.Point(6, 3)
        pict1429.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        pict1429.Name = "pict1429"
        pict1429.Size = New System.Drawing.Size(499, 443)
        pict1429.TabIndex = 0
        pict1429.Tag = "prof"
        txtprof1.BackColor = System.Drawing.SystemColors.Window
        txtprof1.Location = New System.Drawing.Point(194, 345)
        txtprof1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        txtprof1.Name = "txtprof1"
        txtprof1.ReadOnly = True
        txtprof1.Size = New System.Drawing.Size(104, 20)
        txtprof1.TabIndex = 72
        Label47.AutoSize = True
        Label47.Location = New System.Drawing.Point(10, 348)
        Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(167, 13)
        Label47.TabIndex = 70
        Label47.Text = "Profile for your current database is"
        lblprof.AutoSize = True
        lblprof.ForeColor = System.Drawing.Color.Red
        lblprof.Location = New System.Drawing.Point(103, 370)
        lblprof.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblprof.Name = "lblprof"
        lblprof.Size = New System.Drawing.Size(244, 13)
        lblprof.TabIndex = 65
        lblprof.Text = "These options are locked and cannot be changed"
        lblprof.Visible = False
        pnlprofb.Controls.Add(comprofsave)
        pnlprofb.Controls.Add(comprofup)
        pnlprofb.Controls.Add(comprofdown)
        pnlprofb.Controls.Add(comprofreset)
        pnlprofb.Controls.Add(comprofdel)
        pnlprofb.Location = New System.Drawing.Point(4, 389)
        pnlprofb.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        pnlprofb.Name = "pnlprofb"
        pnlprofb.Size = New System.Drawing.Size(445, 38)
        pnlprofb.TabIndex = 69
        comprofsave.Enabled = False
        comprofsave.Location = New System.Drawing.Point(10, 4)
        comprofsave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comprofsave.Name = "comprofsave"
        comprofsave.Size = New System.Drawing.Size(72, 25)
        comprofsave.TabIndex = 62
        comprofsave.Text = "Save"
        comprofsave.UseVisualStyleBackColor = True
        comprofup.Location = New System.Drawing.Point(340, 4)
        comprofup.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comprofup.Name = "comprofup"
        comprofup.Size = New System.Drawing.Size(50, 25)
        comprofup.TabIndex = 67
        comprofup.Text = "Up"
        comprofup.UseVisualStyleBackColor = True
        comprofdown.Location = New System.Drawing.Point(395, 4)
        comprofdown.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comprofdown.Name = "comprofdown"
        comprofdown.Size = New System.Drawing.Size(50, 25)
        comprofdown.TabIndex = 68
        comprofdown.Text = "Down"
        comprofdown.UseVisualStyleBackColor = True
        comprofreset.Location = New System.Drawing.Point(188, 4)
        comprofreset.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comprofreset.Name = "comprofreset"
        comprofreset.Size = New System.Drawing.Size(72, 25)
        comprofreset.TabIndex = 63
        comprofreset.Text = "Reload"
        comprofreset.UseVisualStyleBackColor = True
        comprofdel.Location = New System.Drawing.Point(102, 4)
        comprofdel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        comprofdel.Name = "comprofdel"
        comprofdel.Size = New System.Drawing.Size(72, 25)
        comprofdel.TabIndex = 66
        comprofdel.Text = "Delete"
        comprofdel.UseVisualStyleBackColor = True
        Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label37.ForeColor = System.Drawing.Color.Blue
        Label37.Location = New System.Drawing.Point(10, 8)
        Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(448, 32)
        Label37.TabIndex = 64
        Label37.Text = "This feature provides the ability to have different options for different connect" & _
            "ions. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "See the Help for fuller details."
        xgprof.DataRowTemplate = drtp
        xgprof.FixedHeaderRows.Add(cmrP)
        xgprof.FixedFooterRows.Add(New Xceed.Grid.InsertionRow)
        xgprof.Location = New System.Drawing.Point(13, 45)
        xgprof.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        xgprof.Name = "xgprof"
        xgprof.Size = New System.Drawing.Size(469, 289)
        xgprof.TabIndex = 61
        TabPage23.Controls.Add(picc1429)
        TabPage23.Location = New System.Drawing.Point(4, 22)
        TabPage23.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        TabPage23.Name = "TabPage23"
        TabPage23.Size = New System.Drawing.Size(575, 544)
        TabPage23.TabIndex = 22
        TabPage23.Text = "Profopt"
        TabPage23.UseVisualStyleBackColor = True
        picc1429.BackColor = System.Drawing.Color.White
        picc1429.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        picc1429.Controls.Add(lblprofopt)
        picc1429.Controls.Add(pnlprofoptb)
        picc1429.Controls.Add(xgprofopt)
        picc1429.Controls.Add(Label46)
        picc1429.Controls.Add(cmbprof)
        picc1429.Location = New System.Drawing.Point(6, 3)
        picc1429.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        picc1429.Name = "picc1429"
        picc1429.Size = New System.Drawing.Size(499, 432)
        picc1429.TabIndex = 1
        picc1429.Tag = "profopt"
        lblprofopt.AutoSize = True
        lblprofopt.ForeColor = System.Drawing.Color.Red
        lblprofopt.Location = New System.Drawing.Point(124, 370)
        lblprofopt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblprofopt.Name = "lblprofopt"
        lblprofopt.Size = New System.Drawing.Size(0, 13)
        lblprofopt.TabIndex = 68
        lblprofopt.Visible = False
        pnlprofoptb.Controls.Add(comfont)
        pnlprofoptb.Controls.Add(comcolor)
        pnlprofoptb.Controls.Add(comporef)
        pnlprofoptb.Controls.Add(compodel)
        pnlprofoptb.Controls.Add(composave)
        pnlprofoptb.Location = New System.Drawing.Point(4, 386)
        pnlprofoptb.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        pnlprofoptb.Name = "pnlprofoptb"
        pnlprofoptb.Size = New System.Drawing.Size(473, 41)
        pnlprofoptb.TabIndex = 67
        comfont.Location = New System.Drawing.Point(282, 4)
    End Sub
#End Region
End Class
