<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbadatacompM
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
        Me.components = New System.ComponentModel.Container()
        Me.tc = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.chktabs = New System.Windows.Forms.CheckBox()
        Me.chkreset = New System.Windows.Forms.CheckBox()
        Me.btnsel2 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtdbs2 = New System.Windows.Forms.TextBox()
        Me.txtschema2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkshowsel = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtmask = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtfilter = New System.Windows.Forms.TextBox()
        Me.xg = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.cmr = New Xceed.Grid.ColumnManagerRow()
        Me.btnsel1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtdbs1 = New System.Windows.Forms.TextBox()
        Me.txtschema1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmbshowrpt = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbrunscript = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbshowscript = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbresync = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnselscript = New System.Windows.Forms.Button()
        Me.txtscript = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkusesinglefile = New System.Windows.Forms.CheckBox()
        Me.btngoto2 = New System.Windows.Forms.Button()
        Me.btnselfile = New System.Windows.Forms.Button()
        Me.txtreportfile = New System.Windows.Forms.TextBox()
        Me.xgopts = New Xceed.Grid.GridControl()
        Me.DataRow1 = New Xceed.Grid.DataRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.ss2 = New System.Windows.Forms.StatusStrip()
        Me.statcomp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss1 = New System.Windows.Forms.StatusStrip()
        Me.statmsg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sc = New System.Windows.Forms.SplitContainer()
        Me.btnscriptR = New System.Windows.Forms.Button()
        Me.btnscript = New System.Windows.Forms.Button()
        Me.btnreport = New System.Windows.Forms.Button()
        Me.lblresult = New System.Windows.Forms.Label()
        Me.btnreset = New System.Windows.Forms.Button()
        Me.btnpause = New System.Windows.Forms.Button()
        Me.btnabort = New System.Windows.Forms.Button()
        Me.btnclose = New System.Windows.Forms.Button()
        Me.btnrpt = New System.Windows.Forms.Button()
        Me.btncomp = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menopen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mensave = New System.Windows.Forms.ToolStripMenuItem()
        Me.menview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menviewI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mensel = New System.Windows.Forms.ToolStripMenuItem()
        Me.menselall = New System.Windows.Forms.ToolStripMenuItem()
        Me.menselnone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menretain = New System.Windows.Forms.ToolStripMenuItem()
        Me.menlast = New System.Windows.Forms.ToolStripMenuItem()
        Me.menviewT = New System.Windows.Forms.ToolStripMenuItem()
        Me.menscript = New System.Windows.Forms.ToolStripMenuItem()
        Me.menscriptU = New System.Windows.Forms.ToolStripMenuItem()
        Me.menscriptI = New System.Windows.Forms.ToolStripMenuItem()
        Me.menscriptD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mendiff = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelpt = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnvscript = New System.Windows.Forms.Button()
        Me.btnrscript = New System.Windows.Forms.Button()
        Me.cm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mengselall = New System.Windows.Forms.ToolStripMenuItem()
        Me.mengcopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.xgopts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ss2.SuspendLayout()
        Me.ss1.SuspendLayout()
        Me.sc.Panel1.SuspendLayout()
        Me.sc.Panel2.SuspendLayout()
        Me.sc.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.cm.SuspendLayout()
        Me.SuspendLayout()
        '
        'tc
        '
        Me.tc.Controls.Add(Me.TabPage1)
        Me.tc.Controls.Add(Me.TabPage2)
        Me.tc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tc.Location = New System.Drawing.Point(0, 0)
        Me.tc.Name = "tc"
        Me.tc.SelectedIndex = 0
        Me.tc.Size = New System.Drawing.Size(915, 400)
        Me.tc.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chktabs)
        Me.TabPage1.Controls.Add(Me.chkreset)
        Me.TabPage1.Controls.Add(Me.btnsel2)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtdbs2)
        Me.TabPage1.Controls.Add(Me.txtschema2)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.chkshowsel)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtmask)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtfilter)
        Me.TabPage1.Controls.Add(Me.xg)
        Me.TabPage1.Controls.Add(Me.btnsel1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtdbs1)
        Me.TabPage1.Controls.Add(Me.txtschema1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(907, 374)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tables"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chktabs
        '
        Me.chktabs.AutoSize = True
        Me.chktabs.Checked = True
        Me.chktabs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chktabs.Location = New System.Drawing.Point(722, 14)
        Me.chktabs.Name = "chktabs"
        Me.chktabs.Size = New System.Drawing.Size(125, 17)
        Me.chktabs.TabIndex = 53
        Me.chktabs.Text = "Compare Tables only"
        Me.chktabs.UseVisualStyleBackColor = True
        '
        'chkreset
        '
        Me.chkreset.AutoSize = True
        Me.chkreset.Location = New System.Drawing.Point(452, 70)
        Me.chkreset.Name = "chkreset"
        Me.chkreset.Size = New System.Drawing.Size(139, 17)
        Me.chkreset.TabIndex = 52
        Me.chkreset.Text = "Start with new Script file"
        Me.chkreset.UseVisualStyleBackColor = True
        '
        'btnsel2
        '
        Me.btnsel2.Location = New System.Drawing.Point(639, 37)
        Me.btnsel2.Name = "btnsel2"
        Me.btnsel2.Size = New System.Drawing.Size(45, 20)
        Me.btnsel2.TabIndex = 51
        Me.btnsel2.Text = "..."
        Me.btnsel2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "To tables in schema"
        '
        'txtdbs2
        '
        Me.txtdbs2.Location = New System.Drawing.Point(452, 37)
        Me.txtdbs2.Name = "txtdbs2"
        Me.txtdbs2.ReadOnly = True
        Me.txtdbs2.Size = New System.Drawing.Size(165, 20)
        Me.txtdbs2.TabIndex = 50
        Me.txtdbs2.TabStop = False
        '
        'txtschema2
        '
        Me.txtschema2.Location = New System.Drawing.Point(167, 37)
        Me.txtschema2.Name = "txtschema2"
        Me.txtschema2.ReadOnly = True
        Me.txtschema2.Size = New System.Drawing.Size(162, 20)
        Me.txtschema2.TabIndex = 48
        Me.txtschema2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(364, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "in database"
        '
        'chkshowsel
        '
        Me.chkshowsel.AutoSize = True
        Me.chkshowsel.Location = New System.Drawing.Point(265, 71)
        Me.chkshowsel.Name = "chkshowsel"
        Me.chkshowsel.Size = New System.Drawing.Size(149, 17)
        Me.chkshowsel.TabIndex = 46
        Me.chkshowsel.Text = "Only show selected tables"
        Me.chkshowsel.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "Match tables"
        '
        'txtmask
        '
        Me.txtmask.Location = New System.Drawing.Point(84, 67)
        Me.txtmask.Name = "txtmask"
        Me.txtmask.Size = New System.Drawing.Size(124, 20)
        Me.txtmask.TabIndex = 44
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(643, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Filter"
        '
        'txtfilter
        '
        Me.txtfilter.Location = New System.Drawing.Point(689, 67)
        Me.txtfilter.Name = "txtfilter"
        Me.txtfilter.Size = New System.Drawing.Size(111, 20)
        Me.txtfilter.TabIndex = 42
        '
        'xg
        '
        Me.xg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.xg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xg.ContextMenuStrip = Me.cm
        Me.xg.DataRowTemplate = Me.dataRowTemplate1
        Me.xg.FixedHeaderRows.Add(Me.cmr)
        Me.xg.Location = New System.Drawing.Point(9, 93)
        Me.xg.Name = "xg"
        Me.xg.ScrollBars = CType(0, Xceed.Grid.GridScrollBars)
        Me.xg.Size = New System.Drawing.Size(884, 275)
        Me.xg.TabIndex = 41
        '
        'btnsel1
        '
        Me.btnsel1.Location = New System.Drawing.Point(639, 11)
        Me.btnsel1.Name = "btnsel1"
        Me.btnsel1.Size = New System.Drawing.Size(45, 20)
        Me.btnsel1.TabIndex = 40
        Me.btnsel1.Text = "..."
        Me.btnsel1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Compare tables in schema"
        '
        'txtdbs1
        '
        Me.txtdbs1.Location = New System.Drawing.Point(452, 11)
        Me.txtdbs1.Name = "txtdbs1"
        Me.txtdbs1.ReadOnly = True
        Me.txtdbs1.Size = New System.Drawing.Size(165, 20)
        Me.txtdbs1.TabIndex = 39
        Me.txtdbs1.TabStop = False
        '
        'txtschema1
        '
        Me.txtschema1.Location = New System.Drawing.Point(167, 11)
        Me.txtschema1.Name = "txtschema1"
        Me.txtschema1.ReadOnly = True
        Me.txtschema1.Size = New System.Drawing.Size(162, 20)
        Me.txtschema1.TabIndex = 37
        Me.txtschema1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(364, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "in database"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmbshowrpt)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.cmbrunscript)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.cmbshowscript)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.cmbresync)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.btnselscript)
        Me.TabPage2.Controls.Add(Me.txtscript)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.chkusesinglefile)
        Me.TabPage2.Controls.Add(Me.btngoto2)
        Me.TabPage2.Controls.Add(Me.btnselfile)
        Me.TabPage2.Controls.Add(Me.txtreportfile)
        Me.TabPage2.Controls.Add(Me.xgopts)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(907, 374)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Options"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmbshowrpt
        '
        Me.cmbshowrpt.FormattingEnabled = True
        Me.cmbshowrpt.Items.AddRange(New Object() {"No", "Prompt", "Yes"})
        Me.cmbshowrpt.Location = New System.Drawing.Point(147, 87)
        Me.cmbshowrpt.Name = "cmbshowrpt"
        Me.cmbshowrpt.Size = New System.Drawing.Size(116, 21)
        Me.cmbshowrpt.TabIndex = 54
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 92)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 13)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "Show Report file"
        '
        'cmbrunscript
        '
        Me.cmbrunscript.FormattingEnabled = True
        Me.cmbrunscript.Items.AddRange(New Object() {"No", "Prompt", "Yes"})
        Me.cmbrunscript.Location = New System.Drawing.Point(147, 116)
        Me.cmbrunscript.Name = "cmbrunscript"
        Me.cmbrunscript.Size = New System.Drawing.Size(116, 21)
        Me.cmbrunscript.TabIndex = 52
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "Run Script file"
        '
        'cmbshowscript
        '
        Me.cmbshowscript.FormattingEnabled = True
        Me.cmbshowscript.Items.AddRange(New Object() {"No", "Prompt", "Yes"})
        Me.cmbshowscript.Location = New System.Drawing.Point(434, 92)
        Me.cmbshowscript.Name = "cmbshowscript"
        Me.cmbshowscript.Size = New System.Drawing.Size(116, 21)
        Me.cmbshowscript.TabIndex = 50
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(348, 95)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "Show Script file"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(561, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 48
        Me.Label10.Text = "Label10"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 47
        Me.Label9.Text = "Report File"
        '
        'cmbresync
        '
        Me.cmbresync.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbresync.FormattingEnabled = True
        Me.cmbresync.Location = New System.Drawing.Point(146, 38)
        Me.cmbresync.Name = "cmbresync"
        Me.cmbresync.Size = New System.Drawing.Size(403, 21)
        Me.cmbresync.TabIndex = 45
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 41)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "Generate Resync Script"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(607, 62)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 20)
        Me.Button2.TabIndex = 43
        Me.Button2.Text = "Goto dir"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnselscript
        '
        Me.btnselscript.Location = New System.Drawing.Point(556, 62)
        Me.btnselscript.Name = "btnselscript"
        Me.btnselscript.Size = New System.Drawing.Size(45, 20)
        Me.btnselscript.TabIndex = 42
        Me.btnselscript.Text = "..."
        Me.btnselscript.UseVisualStyleBackColor = True
        '
        'txtscript
        '
        Me.txtscript.Location = New System.Drawing.Point(146, 63)
        Me.txtscript.Name = "txtscript"
        Me.txtscript.Size = New System.Drawing.Size(404, 20)
        Me.txtscript.TabIndex = 41
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Script File"
        '
        'chkusesinglefile
        '
        Me.chkusesinglefile.AutoSize = True
        Me.chkusesinglefile.Location = New System.Drawing.Point(672, 64)
        Me.chkusesinglefile.Name = "chkusesinglefile"
        Me.chkusesinglefile.Size = New System.Drawing.Size(136, 17)
        Me.chkusesinglefile.TabIndex = 39
        Me.chkusesinglefile.Text = "Use a single Script file?"
        Me.chkusesinglefile.UseVisualStyleBackColor = True
        '
        'btngoto2
        '
        Me.btngoto2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btngoto2.Location = New System.Drawing.Point(607, 12)
        Me.btngoto2.Name = "btngoto2"
        Me.btngoto2.Size = New System.Drawing.Size(59, 20)
        Me.btngoto2.TabIndex = 38
        Me.btngoto2.Text = "Goto dir"
        Me.btngoto2.UseVisualStyleBackColor = True
        '
        'btnselfile
        '
        Me.btnselfile.Location = New System.Drawing.Point(556, 12)
        Me.btnselfile.Name = "btnselfile"
        Me.btnselfile.Size = New System.Drawing.Size(45, 20)
        Me.btnselfile.TabIndex = 37
        Me.btnselfile.Text = "..."
        Me.btnselfile.UseVisualStyleBackColor = True
        '
        'txtreportfile
        '
        Me.txtreportfile.Location = New System.Drawing.Point(146, 12)
        Me.txtreportfile.Name = "txtreportfile"
        Me.txtreportfile.ReadOnly = True
        Me.txtreportfile.Size = New System.Drawing.Size(404, 20)
        Me.txtreportfile.TabIndex = 36
        '
        'xgopts
        '
        Me.xgopts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.xgopts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xgopts.DataRowTemplate = Me.DataRow1
        Me.xgopts.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgopts.Location = New System.Drawing.Point(22, 145)
        Me.xgopts.Name = "xgopts"
        Me.xgopts.ScrollBars = CType(0, Xceed.Grid.GridScrollBars)
        Me.xgopts.Size = New System.Drawing.Size(863, 220)
        Me.xgopts.TabIndex = 34
        '
        'ss2
        '
        Me.ss2.BackColor = System.Drawing.SystemColors.Control
        Me.ss2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statcomp})
        Me.ss2.Location = New System.Drawing.Point(0, 612)
        Me.ss2.Name = "ss2"
        Me.ss2.Size = New System.Drawing.Size(939, 22)
        Me.ss2.TabIndex = 1
        '
        'statcomp
        '
        Me.statcomp.BackColor = System.Drawing.SystemColors.Control
        Me.statcomp.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Top
        Me.statcomp.Name = "statcomp"
        Me.statcomp.Size = New System.Drawing.Size(924, 17)
        Me.statcomp.Spring = True
        Me.statcomp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ss1
        '
        Me.ss1.BackColor = System.Drawing.SystemColors.Control
        Me.ss1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.ss1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statmsg})
        Me.ss1.Location = New System.Drawing.Point(0, 590)
        Me.ss1.Name = "ss1"
        Me.ss1.Size = New System.Drawing.Size(939, 22)
        Me.ss1.TabIndex = 2
        '
        'statmsg
        '
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(924, 17)
        Me.statmsg.Spring = True
        Me.statmsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sc
        '
        Me.sc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.sc.BackColor = System.Drawing.SystemColors.Control
        Me.sc.Location = New System.Drawing.Point(12, 36)
        Me.sc.Name = "sc"
        Me.sc.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'sc.Panel1
        '
        Me.sc.Panel1.Controls.Add(Me.tc)
        '
        'sc.Panel2
        '
        Me.sc.Panel2.Controls.Add(Me.btnscriptR)
        Me.sc.Panel2.Controls.Add(Me.btnscript)
        Me.sc.Panel2.Controls.Add(Me.btnreport)
        Me.sc.Panel2.Controls.Add(Me.lblresult)
        Me.sc.Size = New System.Drawing.Size(915, 502)
        Me.sc.SplitterDistance = 400
        Me.sc.TabIndex = 3
        '
        'btnscriptR
        '
        Me.btnscriptR.Location = New System.Drawing.Point(276, 62)
        Me.btnscriptR.Name = "btnscriptR"
        Me.btnscriptR.Size = New System.Drawing.Size(97, 22)
        Me.btnscriptR.TabIndex = 7
        Me.btnscriptR.Text = "Run Script File"
        Me.btnscriptR.UseVisualStyleBackColor = True
        Me.btnscriptR.Visible = False
        '
        'btnscript
        '
        Me.btnscript.Location = New System.Drawing.Point(162, 62)
        Me.btnscript.Name = "btnscript"
        Me.btnscript.Size = New System.Drawing.Size(97, 22)
        Me.btnscript.TabIndex = 2
        Me.btnscript.Text = "View Script File"
        Me.btnscript.UseVisualStyleBackColor = True
        Me.btnscript.Visible = False
        '
        'btnreport
        '
        Me.btnreport.Location = New System.Drawing.Point(15, 62)
        Me.btnreport.Name = "btnreport"
        Me.btnreport.Size = New System.Drawing.Size(128, 22)
        Me.btnreport.TabIndex = 1
        Me.btnreport.Text = "View Compare Report"
        Me.btnreport.UseVisualStyleBackColor = True
        '
        'lblresult
        '
        Me.lblresult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblresult.Location = New System.Drawing.Point(14, 10)
        Me.lblresult.Name = "lblresult"
        Me.lblresult.Size = New System.Drawing.Size(885, 39)
        Me.lblresult.TabIndex = 0
        Me.lblresult.Text = "Result"
        '
        'btnreset
        '
        Me.btnreset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnreset.BackColor = System.Drawing.SystemColors.Control
        Me.btnreset.Location = New System.Drawing.Point(229, 549)
        Me.btnreset.Name = "btnreset"
        Me.btnreset.Size = New System.Drawing.Size(88, 29)
        Me.btnreset.TabIndex = 26
        Me.btnreset.Text = "Reset"
        Me.btnreset.UseVisualStyleBackColor = False
        '
        'btnpause
        '
        Me.btnpause.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnpause.BackColor = System.Drawing.SystemColors.Control
        Me.btnpause.Location = New System.Drawing.Point(459, 549)
        Me.btnpause.Name = "btnpause"
        Me.btnpause.Size = New System.Drawing.Size(88, 29)
        Me.btnpause.TabIndex = 25
        Me.btnpause.Text = "Pause"
        Me.btnpause.UseVisualStyleBackColor = False
        Me.btnpause.Visible = False
        '
        'btnabort
        '
        Me.btnabort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnabort.BackColor = System.Drawing.SystemColors.Control
        Me.btnabort.Location = New System.Drawing.Point(342, 549)
        Me.btnabort.Name = "btnabort"
        Me.btnabort.Size = New System.Drawing.Size(88, 29)
        Me.btnabort.TabIndex = 24
        Me.btnabort.Text = "Abort"
        Me.btnabort.UseVisualStyleBackColor = False
        Me.btnabort.Visible = False
        '
        'btnclose
        '
        Me.btnclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnclose.BackColor = System.Drawing.SystemColors.Control
        Me.btnclose.Location = New System.Drawing.Point(812, 549)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(88, 29)
        Me.btnclose.TabIndex = 23
        Me.btnclose.Text = "Close"
        Me.btnclose.UseVisualStyleBackColor = False
        '
        'btnrpt
        '
        Me.btnrpt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnrpt.BackColor = System.Drawing.SystemColors.Control
        Me.btnrpt.Enabled = False
        Me.btnrpt.Location = New System.Drawing.Point(100, 549)
        Me.btnrpt.Name = "btnrpt"
        Me.btnrpt.Size = New System.Drawing.Size(99, 29)
        Me.btnrpt.TabIndex = 22
        Me.btnrpt.Text = "View Report File"
        Me.btnrpt.UseVisualStyleBackColor = False
        '
        'btncomp
        '
        Me.btncomp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btncomp.BackColor = System.Drawing.SystemColors.Control
        Me.btncomp.Location = New System.Drawing.Point(12, 549)
        Me.btncomp.Name = "btncomp"
        Me.btncomp.Size = New System.Drawing.Size(70, 29)
        Me.btncomp.TabIndex = 21
        Me.btncomp.Text = "Compare"
        Me.btncomp.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.mensel, Me.menviewT, Me.menhelpt})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(939, 24)
        Me.MenuStrip1.TabIndex = 27
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menopen, Me.mensave, Me.menview, Me.ToolStripSeparator1, Me.menviewI, Me.ToolStripSeparator2, Me.menclose})
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'menopen
        '
        Me.menopen.Name = "menopen"
        Me.menopen.Size = New System.Drawing.Size(243, 22)
        Me.menopen.Text = "&Open Compare Script"
        '
        'mensave
        '
        Me.mensave.Name = "mensave"
        Me.mensave.Size = New System.Drawing.Size(243, 22)
        Me.mensave.Text = "&Save Compare Script"
        '
        'menview
        '
        Me.menview.Name = "menview"
        Me.menview.Size = New System.Drawing.Size(243, 22)
        Me.menview.Text = "&View Compare Script"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(240, 6)
        '
        'menviewI
        '
        Me.menviewI.Name = "menviewI"
        Me.menviewI.Size = New System.Drawing.Size(243, 22)
        Me.menviewI.Text = "View &individual Compare scripts"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(240, 6)
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(243, 22)
        Me.menclose.Text = "&Close"
        '
        'mensel
        '
        Me.mensel.AccessibleName = ""
        Me.mensel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menselall, Me.menselnone, Me.ToolStripSeparator3, Me.menretain, Me.menlast})
        Me.mensel.Name = "mensel"
        Me.mensel.Size = New System.Drawing.Size(50, 20)
        Me.mensel.Text = "&Select"
        '
        'menselall
        '
        Me.menselall.Name = "menselall"
        Me.menselall.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.menselall.Size = New System.Drawing.Size(294, 22)
        Me.menselall.Text = "Select &All"
        '
        'menselnone
        '
        Me.menselnone.Name = "menselnone"
        Me.menselnone.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.menselnone.Size = New System.Drawing.Size(294, 22)
        Me.menselnone.Text = "Select &None"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(291, 6)
        '
        'menretain
        '
        Me.menretain.CheckOnClick = True
        Me.menretain.Name = "menretain"
        Me.menretain.Size = New System.Drawing.Size(294, 22)
        Me.menretain.Text = "&Retain selection after compare run"
        '
        'menlast
        '
        Me.menlast.Enabled = False
        Me.menlast.Name = "menlast"
        Me.menlast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.menlast.Size = New System.Drawing.Size(294, 22)
        Me.menlast.Text = "Select Tables used in last compare"
        '
        'menviewT
        '
        Me.menviewT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menscript, Me.menscriptU, Me.menscriptI, Me.menscriptD, Me.mendiff})
        Me.menviewT.Name = "menviewT"
        Me.menviewT.Size = New System.Drawing.Size(44, 20)
        Me.menviewT.Text = "&View"
        '
        'menscript
        '
        Me.menscript.Name = "menscript"
        Me.menscript.Size = New System.Drawing.Size(149, 22)
        Me.menscript.Text = "&Script File"
        '
        'menscriptU
        '
        Me.menscriptU.Name = "menscriptU"
        Me.menscriptU.Size = New System.Drawing.Size(149, 22)
        Me.menscriptU.Text = "&Update Script"
        '
        'menscriptI
        '
        Me.menscriptI.Name = "menscriptI"
        Me.menscriptI.Size = New System.Drawing.Size(149, 22)
        Me.menscriptI.Text = "&Insert Script"
        '
        'menscriptD
        '
        Me.menscriptD.Name = "menscriptD"
        Me.menscriptD.Size = New System.Drawing.Size(149, 22)
        Me.menscriptD.Text = "&Delete Script"
        '
        'mendiff
        '
        Me.mendiff.Name = "mendiff"
        Me.mendiff.Size = New System.Drawing.Size(149, 22)
        Me.mendiff.Text = "Difference &File"
        '
        'menhelpt
        '
        Me.menhelpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhelp})
        Me.menhelpt.Name = "menhelpt"
        Me.menhelpt.Size = New System.Drawing.Size(44, 20)
        Me.menhelpt.Text = "&Help"
        '
        'menhelp
        '
        Me.menhelp.Name = "menhelp"
        Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhelp.Size = New System.Drawing.Size(118, 22)
        Me.menhelp.Text = "&Help"
        '
        'btnvscript
        '
        Me.btnvscript.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnvscript.BackColor = System.Drawing.SystemColors.Control
        Me.btnvscript.Location = New System.Drawing.Point(579, 549)
        Me.btnvscript.Name = "btnvscript"
        Me.btnvscript.Size = New System.Drawing.Size(88, 29)
        Me.btnvscript.TabIndex = 28
        Me.btnvscript.Text = "View Script"
        Me.btnvscript.UseVisualStyleBackColor = False
        Me.btnvscript.Visible = False
        '
        'btnrscript
        '
        Me.btnrscript.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnrscript.BackColor = System.Drawing.SystemColors.Control
        Me.btnrscript.Location = New System.Drawing.Point(693, 549)
        Me.btnrscript.Name = "btnrscript"
        Me.btnrscript.Size = New System.Drawing.Size(88, 29)
        Me.btnrscript.TabIndex = 29
        Me.btnrscript.Text = "Run Script"
        Me.btnrscript.UseVisualStyleBackColor = False
        Me.btnrscript.Visible = False
        '
        'cm
        '
        Me.cm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mengselall, Me.mengcopy})
        Me.cm.Name = "cm"
        Me.cm.Size = New System.Drawing.Size(153, 70)
        '
        'mengselall
        '
        Me.mengselall.Name = "mengselall"
        Me.mengselall.Size = New System.Drawing.Size(152, 22)
        Me.mengselall.Text = "Select All"
        '
        'mengcopy
        '
        Me.mengcopy.Name = "mengcopy"
        Me.mengcopy.Size = New System.Drawing.Size(152, 22)
        Me.mengcopy.Text = "Copy"
        '
        'dbadatacompM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(939, 634)
        Me.Controls.Add(Me.btnrscript)
        Me.Controls.Add(Me.btnvscript)
        Me.Controls.Add(Me.btnreset)
        Me.Controls.Add(Me.btnpause)
        Me.Controls.Add(Me.btnabort)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnrpt)
        Me.Controls.Add(Me.btncomp)
        Me.Controls.Add(Me.sc)
        Me.Controls.Add(Me.ss1)
        Me.Controls.Add(Me.ss2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "dbadatacompM"
        Me.Text = "Compare all Tables in Schema"
        Me.tc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.xgopts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ss2.ResumeLayout(False)
        Me.ss2.PerformLayout()
        Me.ss1.ResumeLayout(False)
        Me.ss1.PerformLayout()
        Me.sc.Panel1.ResumeLayout(False)
        Me.sc.Panel2.ResumeLayout(False)
        Me.sc.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cm.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ss2 As System.Windows.Forms.StatusStrip
    Friend WithEvents ss1 As System.Windows.Forms.StatusStrip
    Friend WithEvents statcomp As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statmsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnsel1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtdbs1 As System.Windows.Forms.TextBox
    Friend WithEvents txtschema1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnsel2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtdbs2 As System.Windows.Forms.TextBox
    Friend WithEvents txtschema2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkshowsel As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtmask As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtfilter As System.Windows.Forms.TextBox
    Friend WithEvents sc As System.Windows.Forms.SplitContainer
    Friend WithEvents btnreset As System.Windows.Forms.Button
    Friend WithEvents btnpause As System.Windows.Forms.Button
    Friend WithEvents btnabort As System.Windows.Forms.Button
    Friend WithEvents btnclose As System.Windows.Forms.Button
    Friend WithEvents btnrpt As System.Windows.Forms.Button
    Friend WithEvents btncomp As System.Windows.Forms.Button
    Friend WithEvents btngoto2 As System.Windows.Forms.Button
    Friend WithEvents btnselfile As System.Windows.Forms.Button
    Friend WithEvents txtreportfile As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menopen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mensave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menviewI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mensel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menselall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menselnone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnreport As System.Windows.Forms.Button
    Friend WithEvents lblresult As System.Windows.Forms.Label
    Friend WithEvents btnscript As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnselscript As System.Windows.Forms.Button
    Friend WithEvents txtscript As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkusesinglefile As System.Windows.Forms.CheckBox
    Friend WithEvents cmbresync As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnvscript As System.Windows.Forms.Button
    Friend WithEvents btnrscript As System.Windows.Forms.Button
    Friend WithEvents btnscriptR As System.Windows.Forms.Button
    Friend WithEvents menviewT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menscript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menscriptU As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menscriptI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menscriptD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mendiff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkreset As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menretain As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents xg As Xceed.Grid.GridControl
    Private WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Private WithEvents cmr As Xceed.Grid.ColumnManagerRow
    Private WithEvents xgopts As Xceed.Grid.GridControl
    Private WithEvents DataRow1 As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chktabs As System.Windows.Forms.CheckBox
    Friend WithEvents menlast As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbshowrpt As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbrunscript As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbshowscript As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mengselall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mengcopy As System.Windows.Forms.ToolStripMenuItem

End Class
