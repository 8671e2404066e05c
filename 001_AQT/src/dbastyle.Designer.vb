<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbastyle
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.comsave = New System.Windows.Forms.Button
        Me.comcan = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbstyle = New System.Windows.Forms.ComboBox
        Me.comsel = New System.Windows.Forms.Button
        Me.xg = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.gbr = New Xceed.Grid.GroupByRow
        Me.cmr = New Xceed.Grid.ColumnManagerRow
        Me.cd = New System.Windows.Forms.ColorDialog
        Me.pnl = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkrv = New System.Windows.Forms.CheckBox
        Me.comrowsel2 = New System.Windows.Forms.Button
        Me.txtrowsel2 = New System.Windows.Forms.TextBox
        Me.chkgrdr = New System.Windows.Forms.CheckBox
        Me.comrowsel = New System.Windows.Forms.Button
        Me.txtrowsel = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkbv = New System.Windows.Forms.CheckBox
        Me.chkgradb = New System.Windows.Forms.CheckBox
        Me.comback2 = New System.Windows.Forms.Button
        Me.txtback2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.comback = New System.Windows.Forms.Button
        Me.comline = New System.Windows.Forms.Button
        Me.txtback = New System.Windows.Forms.TextBox
        Me.txtline = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.comif = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.comgf = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.comib = New System.Windows.Forms.Button
        Me.txtib = New System.Windows.Forms.TextBox
        Me.comcolor2 = New System.Windows.Forms.Button
        Me.txtcolor2 = New System.Windows.Forms.TextBox
        Me.comgb = New System.Windows.Forms.Button
        Me.comrf2 = New System.Windows.Forms.Button
        Me.txtgb = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtcolor1 = New System.Windows.Forms.TextBox
        Me.comcolor1 = New System.Windows.Forms.Button
        Me.chktwo = New System.Windows.Forms.CheckBox
        Me.comrf = New System.Windows.Forms.Button
        Me.comfont = New System.Windows.Forms.Button
        Me.txtfonts = New System.Windows.Forms.TextBox
        Me.txtfont = New System.Windows.Forms.TextBox
        Me.label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkhead = New System.Windows.Forms.CheckBox
        Me.txthead = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkhv = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtheadg = New System.Windows.Forms.TextBox
        Me.chkgradh = New System.Windows.Forms.CheckBox
        Me.comhf = New System.Windows.Forms.Button
        Me.comhb = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtheadb = New System.Windows.Forms.TextBox
        Me.fd = New System.Windows.Forms.FontDialog
        Me.comsaveas = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        CType(Me.xg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'comsave
        '
        Me.comsave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comsave.Location = New System.Drawing.Point(12, 559)
        Me.comsave.Name = "comsave"
        Me.comsave.Size = New System.Drawing.Size(87, 27)
        Me.comsave.TabIndex = 0
        Me.comsave.Text = "Save"
        Me.comsave.UseVisualStyleBackColor = True
        '
        'comcan
        '
        Me.comcan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comcan.Location = New System.Drawing.Point(525, 559)
        Me.comcan.Name = "comcan"
        Me.comcan.Size = New System.Drawing.Size(87, 27)
        Me.comcan.TabIndex = 1
        Me.comcan.Text = "Close"
        Me.comcan.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Style"
        '
        'cmbstyle
        '
        Me.cmbstyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstyle.FormattingEnabled = True
        Me.cmbstyle.Location = New System.Drawing.Point(45, 14)
        Me.cmbstyle.Name = "cmbstyle"
        Me.cmbstyle.Size = New System.Drawing.Size(422, 21)
        Me.cmbstyle.TabIndex = 3
        '
        'comsel
        '
        Me.comsel.Location = New System.Drawing.Point(473, 13)
        Me.comsel.Name = "comsel"
        Me.comsel.Size = New System.Drawing.Size(63, 22)
        Me.comsel.TabIndex = 4
        Me.comsel.Text = "Load"
        Me.comsel.UseVisualStyleBackColor = True
        '
        'xg
        '
        Me.xg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xg.DataRowTemplate = Me.dataRowTemplate1
        Me.xg.FixedHeaderRows.Add(Me.gbr)
        Me.xg.FixedHeaderRows.Add(Me.cmr)
        Me.xg.Location = New System.Drawing.Point(12, 429)
        Me.xg.Name = "xg"
        Me.xg.RowSelectorPane.Width = 30
        Me.xg.Size = New System.Drawing.Size(605, 124)
        Me.xg.TabIndex = 26
        Me.xg.Trimming = System.Drawing.StringTrimming.Word
        Me.xg.VerticalAlignment = CType(3, Xceed.Grid.VerticalAlignment)
        '
        'gbr
        '
        Me.gbr.Visible = False
        '
        'cmr
        '
        Me.cmr.Height = 17
        Me.cmr.ShowFixedColumnSplitter = CType(0, Xceed.Grid.ShowFixedColumnSplitter)
        '
        'cd
        '
        '
        'pnl
        '
        Me.pnl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl.AutoScroll = True
        Me.pnl.BackColor = System.Drawing.SystemColors.Control
        Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl.Controls.Add(Me.GroupBox3)
        Me.pnl.Controls.Add(Me.GroupBox1)
        Me.pnl.Controls.Add(Me.comfont)
        Me.pnl.Controls.Add(Me.txtfonts)
        Me.pnl.Controls.Add(Me.txtfont)
        Me.pnl.Controls.Add(Me.label2)
        Me.pnl.Controls.Add(Me.GroupBox2)
        Me.pnl.Location = New System.Drawing.Point(12, 54)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(605, 369)
        Me.pnl.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkrv)
        Me.GroupBox3.Controls.Add(Me.comrowsel2)
        Me.GroupBox3.Controls.Add(Me.txtrowsel2)
        Me.GroupBox3.Controls.Add(Me.chkgrdr)
        Me.GroupBox3.Controls.Add(Me.comrowsel)
        Me.GroupBox3.Controls.Add(Me.txtrowsel)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.chkbv)
        Me.GroupBox3.Controls.Add(Me.chkgradb)
        Me.GroupBox3.Controls.Add(Me.comback2)
        Me.GroupBox3.Controls.Add(Me.txtback2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.comback)
        Me.GroupBox3.Controls.Add(Me.comline)
        Me.GroupBox3.Controls.Add(Me.txtback)
        Me.GroupBox3.Controls.Add(Me.txtline)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 269)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(509, 90)
        Me.GroupBox3.TabIndex = 33
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Grid"
        '
        'chkrv
        '
        Me.chkrv.AutoSize = True
        Me.chkrv.Location = New System.Drawing.Point(434, 66)
        Me.chkrv.Name = "chkrv"
        Me.chkrv.Size = New System.Drawing.Size(61, 17)
        Me.chkrv.TabIndex = 41
        Me.chkrv.Text = "Vertical"
        Me.chkrv.UseVisualStyleBackColor = True
        '
        'comrowsel2
        '
        Me.comrowsel2.Location = New System.Drawing.Point(389, 64)
        Me.comrowsel2.Name = "comrowsel2"
        Me.comrowsel2.Size = New System.Drawing.Size(30, 20)
        Me.comrowsel2.TabIndex = 40
        Me.comrowsel2.Text = "..."
        Me.comrowsel2.UseVisualStyleBackColor = True
        '
        'txtrowsel2
        '
        Me.txtrowsel2.Location = New System.Drawing.Point(327, 64)
        Me.txtrowsel2.Name = "txtrowsel2"
        Me.txtrowsel2.Size = New System.Drawing.Size(56, 20)
        Me.txtrowsel2.TabIndex = 39
        '
        'chkgrdr
        '
        Me.chkgrdr.AutoSize = True
        Me.chkgrdr.Location = New System.Drawing.Point(255, 66)
        Me.chkgrdr.Name = "chkgrdr"
        Me.chkgrdr.Size = New System.Drawing.Size(66, 17)
        Me.chkgrdr.TabIndex = 38
        Me.chkgrdr.Text = "Gradient"
        Me.chkgrdr.UseVisualStyleBackColor = True
        '
        'comrowsel
        '
        Me.comrowsel.Location = New System.Drawing.Point(171, 65)
        Me.comrowsel.Name = "comrowsel"
        Me.comrowsel.Size = New System.Drawing.Size(30, 20)
        Me.comrowsel.TabIndex = 37
        Me.comrowsel.Text = "..."
        Me.comrowsel.UseVisualStyleBackColor = True
        '
        'txtrowsel
        '
        Me.txtrowsel.Location = New System.Drawing.Point(109, 64)
        Me.txtrowsel.Name = "txtrowsel"
        Me.txtrowsel.Size = New System.Drawing.Size(56, 20)
        Me.txtrowsel.TabIndex = 36
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(95, 13)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Row selector color"
        '
        'chkbv
        '
        Me.chkbv.AutoSize = True
        Me.chkbv.Location = New System.Drawing.Point(434, 15)
        Me.chkbv.Name = "chkbv"
        Me.chkbv.Size = New System.Drawing.Size(61, 17)
        Me.chkbv.TabIndex = 34
        Me.chkbv.Text = "Vertical"
        Me.chkbv.UseVisualStyleBackColor = True
        '
        'chkgradb
        '
        Me.chkgradb.AutoSize = True
        Me.chkgradb.Location = New System.Drawing.Point(255, 15)
        Me.chkgradb.Name = "chkgradb"
        Me.chkgradb.Size = New System.Drawing.Size(66, 17)
        Me.chkgradb.TabIndex = 33
        Me.chkgradb.Text = "Gradient"
        Me.chkgradb.UseVisualStyleBackColor = True
        '
        'comback2
        '
        Me.comback2.Location = New System.Drawing.Point(389, 13)
        Me.comback2.Name = "comback2"
        Me.comback2.Size = New System.Drawing.Size(30, 20)
        Me.comback2.TabIndex = 32
        Me.comback2.Text = "..."
        Me.comback2.UseVisualStyleBackColor = True
        '
        'txtback2
        '
        Me.txtback2.Location = New System.Drawing.Point(327, 12)
        Me.txtback2.Name = "txtback2"
        Me.txtback2.Size = New System.Drawing.Size(56, 20)
        Me.txtback2.TabIndex = 31
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Gridline color"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(91, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Background color"
        '
        'comback
        '
        Me.comback.Location = New System.Drawing.Point(171, 13)
        Me.comback.Name = "comback"
        Me.comback.Size = New System.Drawing.Size(30, 20)
        Me.comback.TabIndex = 29
        Me.comback.Text = "..."
        Me.comback.UseVisualStyleBackColor = True
        '
        'comline
        '
        Me.comline.Location = New System.Drawing.Point(171, 39)
        Me.comline.Name = "comline"
        Me.comline.Size = New System.Drawing.Size(30, 20)
        Me.comline.TabIndex = 26
        Me.comline.Text = "..."
        Me.comline.UseVisualStyleBackColor = True
        '
        'txtback
        '
        Me.txtback.Location = New System.Drawing.Point(109, 12)
        Me.txtback.Name = "txtback"
        Me.txtback.Size = New System.Drawing.Size(56, 20)
        Me.txtback.TabIndex = 28
        '
        'txtline
        '
        Me.txtline.Location = New System.Drawing.Point(109, 38)
        Me.txtline.Name = "txtline"
        Me.txtline.Size = New System.Drawing.Size(56, 20)
        Me.txtline.TabIndex = 25
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.comif)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.comgf)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.comib)
        Me.GroupBox1.Controls.Add(Me.txtib)
        Me.GroupBox1.Controls.Add(Me.comcolor2)
        Me.GroupBox1.Controls.Add(Me.txtcolor2)
        Me.GroupBox1.Controls.Add(Me.comgb)
        Me.GroupBox1.Controls.Add(Me.comrf2)
        Me.GroupBox1.Controls.Add(Me.txtgb)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtcolor1)
        Me.GroupBox1.Controls.Add(Me.comcolor1)
        Me.GroupBox1.Controls.Add(Me.chktwo)
        Me.GroupBox1.Controls.Add(Me.comrf)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(505, 136)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Rows"
        '
        'comif
        '
        Me.comif.Location = New System.Drawing.Point(171, 94)
        Me.comif.Name = "comif"
        Me.comif.Size = New System.Drawing.Size(73, 20)
        Me.comif.TabIndex = 34
        Me.comif.Text = "Text color"
        Me.comif.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 97)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Insertion Row"
        '
        'comgf
        '
        Me.comgf.Location = New System.Drawing.Point(171, 67)
        Me.comgf.Name = "comgf"
        Me.comgf.Size = New System.Drawing.Size(73, 20)
        Me.comgf.TabIndex = 33
        Me.comgf.Text = "Text color"
        Me.comgf.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Group Heading"
        '
        'comib
        '
        Me.comib.Location = New System.Drawing.Point(250, 94)
        Me.comib.Name = "comib"
        Me.comib.Size = New System.Drawing.Size(73, 20)
        Me.comib.TabIndex = 30
        Me.comib.Text = "Back color"
        Me.comib.UseVisualStyleBackColor = True
        '
        'txtib
        '
        Me.txtib.Location = New System.Drawing.Point(109, 93)
        Me.txtib.Name = "txtib"
        Me.txtib.Size = New System.Drawing.Size(56, 20)
        Me.txtib.TabIndex = 31
        Me.txtib.Text = "Sample"
        '
        'comcolor2
        '
        Me.comcolor2.Location = New System.Drawing.Point(171, 40)
        Me.comcolor2.Name = "comcolor2"
        Me.comcolor2.Size = New System.Drawing.Size(73, 20)
        Me.comcolor2.TabIndex = 9
        Me.comcolor2.Text = "Text color"
        Me.comcolor2.UseVisualStyleBackColor = True
        '
        'txtcolor2
        '
        Me.txtcolor2.Location = New System.Drawing.Point(109, 41)
        Me.txtcolor2.Name = "txtcolor2"
        Me.txtcolor2.Size = New System.Drawing.Size(56, 20)
        Me.txtcolor2.TabIndex = 8
        Me.txtcolor2.Text = "Sample"
        '
        'comgb
        '
        Me.comgb.Location = New System.Drawing.Point(248, 67)
        Me.comgb.Name = "comgb"
        Me.comgb.Size = New System.Drawing.Size(73, 20)
        Me.comgb.TabIndex = 30
        Me.comgb.Text = "Back color"
        Me.comgb.UseVisualStyleBackColor = True
        '
        'comrf2
        '
        Me.comrf2.Location = New System.Drawing.Point(248, 41)
        Me.comrf2.Name = "comrf2"
        Me.comrf2.Size = New System.Drawing.Size(73, 20)
        Me.comrf2.TabIndex = 21
        Me.comrf2.Text = "Back color"
        Me.comrf2.UseVisualStyleBackColor = True
        '
        'txtgb
        '
        Me.txtgb.Location = New System.Drawing.Point(109, 68)
        Me.txtgb.Name = "txtgb"
        Me.txtgb.Size = New System.Drawing.Size(56, 20)
        Me.txtgb.TabIndex = 29
        Me.txtgb.Text = "Sample"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "2nd row color"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Row color"
        '
        'txtcolor1
        '
        Me.txtcolor1.Location = New System.Drawing.Point(109, 15)
        Me.txtcolor1.Name = "txtcolor1"
        Me.txtcolor1.Size = New System.Drawing.Size(56, 20)
        Me.txtcolor1.TabIndex = 7
        Me.txtcolor1.Text = "Sample"
        '
        'comcolor1
        '
        Me.comcolor1.Location = New System.Drawing.Point(171, 14)
        Me.comcolor1.Name = "comcolor1"
        Me.comcolor1.Size = New System.Drawing.Size(73, 20)
        Me.comcolor1.TabIndex = 10
        Me.comcolor1.Text = "Text color"
        Me.comcolor1.UseVisualStyleBackColor = False
        '
        'chktwo
        '
        Me.chktwo.AutoSize = True
        Me.chktwo.Location = New System.Drawing.Point(328, 43)
        Me.chktwo.Name = "chktwo"
        Me.chktwo.Size = New System.Drawing.Size(114, 17)
        Me.chktwo.TabIndex = 6
        Me.chktwo.Text = "Two-color display?"
        Me.chktwo.UseVisualStyleBackColor = True
        '
        'comrf
        '
        Me.comrf.Location = New System.Drawing.Point(248, 14)
        Me.comrf.Name = "comrf"
        Me.comrf.Size = New System.Drawing.Size(73, 20)
        Me.comrf.TabIndex = 20
        Me.comrf.Text = "Back color"
        Me.comrf.UseVisualStyleBackColor = True
        '
        'comfont
        '
        Me.comfont.Location = New System.Drawing.Point(373, 11)
        Me.comfont.Name = "comfont"
        Me.comfont.Size = New System.Drawing.Size(30, 20)
        Me.comfont.TabIndex = 3
        Me.comfont.Text = "..."
        Me.comfont.UseVisualStyleBackColor = True
        '
        'txtfonts
        '
        Me.txtfonts.Location = New System.Drawing.Point(326, 12)
        Me.txtfonts.Name = "txtfonts"
        Me.txtfonts.Size = New System.Drawing.Size(38, 20)
        Me.txtfonts.TabIndex = 2
        '
        'txtfont
        '
        Me.txtfont.Location = New System.Drawing.Point(137, 12)
        Me.txtfont.Name = "txtfont"
        Me.txtfont.Size = New System.Drawing.Size(183, 20)
        Me.txtfont.TabIndex = 1
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 15)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(28, 13)
        Me.label2.TabIndex = 0
        Me.label2.Text = "Font"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkhead)
        Me.GroupBox2.Controls.Add(Me.txthead)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.chkhv)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.txtheadg)
        Me.GroupBox2.Controls.Add(Me.chkgradh)
        Me.GroupBox2.Controls.Add(Me.comhf)
        Me.GroupBox2.Controls.Add(Me.comhb)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtheadb)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 180)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(505, 74)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Header"
        '
        'chkhead
        '
        Me.chkhead.AutoSize = True
        Me.chkhead.Location = New System.Drawing.Point(256, 23)
        Me.chkhead.Name = "chkhead"
        Me.chkhead.Size = New System.Drawing.Size(67, 17)
        Me.chkhead.TabIndex = 40
        Me.chkhead.Text = "Bold text"
        Me.chkhead.UseVisualStyleBackColor = True
        '
        'txthead
        '
        Me.txthead.Location = New System.Drawing.Point(109, 49)
        Me.txthead.Name = "txthead"
        Me.txthead.Size = New System.Drawing.Size(56, 20)
        Me.txthead.TabIndex = 39
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 51)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 13)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Background color"
        '
        'chkhv
        '
        Me.chkhv.AutoSize = True
        Me.chkhv.Location = New System.Drawing.Point(434, 51)
        Me.chkhv.Name = "chkhv"
        Me.chkhv.Size = New System.Drawing.Size(61, 17)
        Me.chkhv.TabIndex = 37
        Me.chkhv.Text = "Vertical"
        Me.chkhv.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(389, 48)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 20)
        Me.Button1.TabIndex = 36
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtheadg
        '
        Me.txtheadg.Location = New System.Drawing.Point(327, 48)
        Me.txtheadg.Name = "txtheadg"
        Me.txtheadg.Size = New System.Drawing.Size(56, 20)
        Me.txtheadg.TabIndex = 35
        '
        'chkgradh
        '
        Me.chkgradh.AutoSize = True
        Me.chkgradh.Location = New System.Drawing.Point(255, 51)
        Me.chkgradh.Name = "chkgradh"
        Me.chkgradh.Size = New System.Drawing.Size(66, 17)
        Me.chkgradh.TabIndex = 34
        Me.chkgradh.Text = "Gradient"
        Me.chkgradh.UseVisualStyleBackColor = True
        '
        'comhf
        '
        Me.comhf.Location = New System.Drawing.Point(171, 21)
        Me.comhf.Name = "comhf"
        Me.comhf.Size = New System.Drawing.Size(73, 20)
        Me.comhf.TabIndex = 22
        Me.comhf.Text = "Text color"
        Me.comhf.UseVisualStyleBackColor = True
        '
        'comhb
        '
        Me.comhb.Location = New System.Drawing.Point(171, 49)
        Me.comhb.Name = "comhb"
        Me.comhb.Size = New System.Drawing.Size(73, 20)
        Me.comhb.TabIndex = 23
        Me.comhb.Text = "Back color"
        Me.comhb.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Header"
        '
        'txtheadb
        '
        Me.txtheadb.Location = New System.Drawing.Point(109, 22)
        Me.txtheadb.Name = "txtheadb"
        Me.txtheadb.Size = New System.Drawing.Size(56, 20)
        Me.txtheadb.TabIndex = 19
        Me.txtheadb.Text = "Sample"
        '
        'comsaveas
        '
        Me.comsaveas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comsaveas.Location = New System.Drawing.Point(152, 559)
        Me.comsaveas.Name = "comsaveas"
        Me.comsaveas.Size = New System.Drawing.Size(87, 27)
        Me.comsaveas.TabIndex = 29
        Me.comsaveas.Text = "Save as"
        Me.comsaveas.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(12, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(528, 13)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "This is an inbuilt style that cannot be amended.  Click on ""Save as"" to save as a" & _
            " user-style."
        Me.Label11.Visible = False
        '
        'dbastyle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(624, 598)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.comsaveas)
        Me.Controls.Add(Me.xg)
        Me.Controls.Add(Me.comsel)
        Me.Controls.Add(Me.cmbstyle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.comcan)
        Me.Controls.Add(Me.comsave)
        Me.Name = "dbastyle"
        Me.Text = "Customize Grid Style"
        CType(Me.xg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents comsave As System.Windows.Forms.Button
    Friend WithEvents comcan As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbstyle As System.Windows.Forms.ComboBox
    Friend WithEvents comsel As System.Windows.Forms.Button
    Friend WithEvents xg As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents gbr As Xceed.Grid.GroupByRow
    Friend WithEvents cmr As Xceed.Grid.ColumnManagerRow
    Friend WithEvents cd As System.Windows.Forms.ColorDialog
    Friend WithEvents fd As System.Windows.Forms.FontDialog
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents comline As System.Windows.Forms.Button
    Friend WithEvents txtline As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents comhb As System.Windows.Forms.Button
    Friend WithEvents comhf As System.Windows.Forms.Button
    Friend WithEvents comrf2 As System.Windows.Forms.Button
    Friend WithEvents comrf As System.Windows.Forms.Button
    Friend WithEvents txtheadb As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents comcolor1 As System.Windows.Forms.Button
    Friend WithEvents comcolor2 As System.Windows.Forms.Button
    Friend WithEvents txtcolor2 As System.Windows.Forms.TextBox
    Friend WithEvents txtcolor1 As System.Windows.Forms.TextBox
    Friend WithEvents chktwo As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents comfont As System.Windows.Forms.Button
    Friend WithEvents txtfonts As System.Windows.Forms.TextBox
    Friend WithEvents txtfont As System.Windows.Forms.TextBox
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents comsaveas As System.Windows.Forms.Button
    Friend WithEvents comback As System.Windows.Forms.Button
    Friend WithEvents txtback As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents comback2 As System.Windows.Forms.Button
    Friend WithEvents txtback2 As System.Windows.Forms.TextBox
    Friend WithEvents chkgradb As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtheadg As System.Windows.Forms.TextBox
    Friend WithEvents chkgradh As System.Windows.Forms.CheckBox
    Friend WithEvents chkbv As System.Windows.Forms.CheckBox
    Friend WithEvents chkhv As System.Windows.Forms.CheckBox
    Friend WithEvents comrowsel As System.Windows.Forms.Button
    Friend WithEvents txtrowsel As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtib As System.Windows.Forms.TextBox
    Friend WithEvents comib As System.Windows.Forms.Button
    Friend WithEvents comgb As System.Windows.Forms.Button
    Friend WithEvents txtgb As System.Windows.Forms.TextBox
    Friend WithEvents comif As System.Windows.Forms.Button
    Friend WithEvents comgf As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkrv As System.Windows.Forms.CheckBox
    Friend WithEvents comrowsel2 As System.Windows.Forms.Button
    Friend WithEvents txtrowsel2 As System.Windows.Forms.TextBox
    Friend WithEvents chkgrdr As System.Windows.Forms.CheckBox
    Friend WithEvents txthead As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkhead As System.Windows.Forms.CheckBox
End Class
