<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbarunproc
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents comcancel As System.Windows.Forms.Button
    Public WithEvents comdef As System.Windows.Forms.Button
    Public WithEvents comsql As System.Windows.Forms.Button
    Public WithEvents comrun As System.Windows.Forms.Button
    Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents frame1 As System.Windows.Forms.Panel
    Public WithEvents lstproc As System.Windows.Forms.ComboBox
    Public WithEvents comgo As System.Windows.Forms.Button
    Public WithEvents txtfilter As System.Windows.Forms.TextBox
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public dlgOpen As System.Windows.Forms.OpenFileDialog
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
	Public WithEvents lblc As System.Windows.Forms.Label
	Public WithEvents label2 As System.Windows.Forms.Label
	Public WithEvents label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frame1 = New System.Windows.Forms.Panel()
        Me.btnview = New System.Windows.Forms.Button()
        Me.btnEditParm = New System.Windows.Forms.Button()
        Me.comcancel = New System.Windows.Forms.Button()
        Me.comdef = New System.Windows.Forms.Button()
        Me.comsql = New System.Windows.Forms.Button()
        Me.comrun = New System.Windows.Forms.Button()
        Me.comabort = New System.Windows.Forms.Button()
        Me.lstproc = New System.Windows.Forms.ComboBox()
        Me.comgo = New System.Windows.Forms.Button()
        Me.txtfilter = New System.Windows.Forms.TextBox()
        Me.statmsg = New System.Windows.Forms.StatusStrip()
        Me.statlabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        Me.lblc = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.xgParms = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menprnt = New System.Windows.Forms.ToolStripMenuItem()
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhist = New System.Windows.Forms.ToolStripMenuItem()
        Me.mr = New System.Windows.Forms.ToolStripMenuItem()
        Me.menpname = New System.Windows.Forms.ToolStripMenuItem()
        Me.mr2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mentran = New System.Windows.Forms.ToolStripMenuItem()
        Me.mentrans = New System.Windows.Forms.ToolStripMenuItem()
        Me.mentransc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mentransr = New System.Windows.Forms.ToolStripMenuItem()
        Me.menh = New System.Windows.Forms.ToolStripMenuItem()
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.frame1.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.xgParms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frame1
        '
        Me.frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frame1.BackColor = System.Drawing.Color.Transparent
        Me.frame1.Controls.Add(Me.btnview)
        Me.frame1.Controls.Add(Me.btnEditParm)
        Me.frame1.Controls.Add(Me.comcancel)
        Me.frame1.Controls.Add(Me.comdef)
        Me.frame1.Controls.Add(Me.comsql)
        Me.frame1.Controls.Add(Me.comrun)
        Me.frame1.Controls.Add(Me.comabort)
        Me.frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frame1.Location = New System.Drawing.Point(8, 260)
        Me.frame1.Name = "frame1"
        Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frame1.Size = New System.Drawing.Size(715, 33)
        Me.frame1.TabIndex = 8
        '
        'btnview
        '
        Me.btnview.BackColor = System.Drawing.SystemColors.Control
        Me.btnview.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnview.Location = New System.Drawing.Point(415, 0)
        Me.btnview.Name = "btnview"
        Me.btnview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnview.Size = New System.Drawing.Size(76, 25)
        Me.btnview.TabIndex = 15
        Me.btnview.Text = "View parm"
        Me.btnview.UseVisualStyleBackColor = True
        '
        'btnEditParm
        '
        Me.btnEditParm.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditParm.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnEditParm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditParm.Location = New System.Drawing.Point(333, 0)
        Me.btnEditParm.Name = "btnEditParm"
        Me.btnEditParm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnEditParm.Size = New System.Drawing.Size(76, 25)
        Me.btnEditParm.TabIndex = 14
        Me.btnEditParm.Text = "Edit parm"
        Me.btnEditParm.UseVisualStyleBackColor = True
        '
        'comcancel
        '
        Me.comcancel.BackColor = System.Drawing.SystemColors.Control
        Me.comcancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcancel.Location = New System.Drawing.Point(631, 0)
        Me.comcancel.Name = "comcancel"
        Me.comcancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcancel.Size = New System.Drawing.Size(81, 25)
        Me.comcancel.TabIndex = 13
        Me.comcancel.Text = "Close"
        Me.comcancel.UseVisualStyleBackColor = True
        '
        'comdef
        '
        Me.comdef.BackColor = System.Drawing.SystemColors.Control
        Me.comdef.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdef.Location = New System.Drawing.Point(174, 0)
        Me.comdef.Name = "comdef"
        Me.comdef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdef.Size = New System.Drawing.Size(153, 25)
        Me.comdef.TabIndex = 12
        Me.comdef.Text = "Set parms to default values"
        Me.comdef.UseVisualStyleBackColor = True
        '
        'comsql
        '
        Me.comsql.BackColor = System.Drawing.SystemColors.Control
        Me.comsql.Cursor = System.Windows.Forms.Cursors.Default
        Me.comsql.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsql.Location = New System.Drawing.Point(502, 0)
        Me.comsql.Name = "comsql"
        Me.comsql.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comsql.Size = New System.Drawing.Size(123, 25)
        Me.comsql.TabIndex = 11
        Me.comsql.Text = "Copy to SQL Window"
        Me.comsql.UseVisualStyleBackColor = True
        '
        'comrun
        '
        Me.comrun.BackColor = System.Drawing.SystemColors.Control
        Me.comrun.Cursor = System.Windows.Forms.Cursors.Default
        Me.comrun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comrun.Location = New System.Drawing.Point(0, 0)
        Me.comrun.Name = "comrun"
        Me.comrun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comrun.Size = New System.Drawing.Size(81, 25)
        Me.comrun.TabIndex = 10
        Me.comrun.Text = "Run"
        Me.comrun.UseVisualStyleBackColor = True
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.Enabled = False
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(87, 0)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(81, 25)
        Me.comabort.TabIndex = 9
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'lstproc
        '
        Me.lstproc.BackColor = System.Drawing.SystemColors.Window
        Me.lstproc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstproc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstproc.Location = New System.Drawing.Point(75, 33)
        Me.lstproc.Name = "lstproc"
        Me.lstproc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstproc.Size = New System.Drawing.Size(217, 21)
        Me.lstproc.TabIndex = 5
        '
        'comgo
        '
        Me.comgo.BackColor = System.Drawing.SystemColors.Control
        Me.comgo.Cursor = System.Windows.Forms.Cursors.Default
        Me.comgo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comgo.Location = New System.Drawing.Point(573, 33)
        Me.comgo.Name = "comgo"
        Me.comgo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comgo.Size = New System.Drawing.Size(33, 20)
        Me.comgo.TabIndex = 4
        Me.comgo.Text = "Go"
        Me.comgo.UseVisualStyleBackColor = True
        '
        'txtfilter
        '
        Me.txtfilter.AcceptsReturn = True
        Me.txtfilter.BackColor = System.Drawing.SystemColors.Window
        Me.txtfilter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtfilter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfilter.Location = New System.Drawing.Point(494, 33)
        Me.txtfilter.MaxLength = 0
        Me.txtfilter.Name = "txtfilter"
        Me.txtfilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtfilter.Size = New System.Drawing.Size(73, 20)
        Me.txtfilter.TabIndex = 3
        Me.txtfilter.TabStop = False
        '
        'statmsg
        '
        Me.statmsg.BackColor = System.Drawing.SystemColors.Control
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statlabel})
        Me.statmsg.Location = New System.Drawing.Point(0, 299)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(723, 22)
        Me.statmsg.TabIndex = 0
        '
        'statlabel
        '
        Me.statlabel.Name = "statlabel"
        Me.statlabel.Size = New System.Drawing.Size(708, 17)
        Me.statlabel.Spring = True
        Me.statlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblc
        '
        Me.lblc.BackColor = System.Drawing.Color.Transparent
        Me.lblc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblc.Location = New System.Drawing.Point(298, 35)
        Me.lblc.Name = "lblc"
        Me.lblc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblc.Size = New System.Drawing.Size(143, 17)
        Me.lblc.TabIndex = 6
        '
        'label2
        '
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label2.Location = New System.Drawing.Point(460, 36)
        Me.label2.Name = "label2"
        Me.label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label2.Size = New System.Drawing.Size(39, 19)
        Me.label2.TabIndex = 2
        Me.label2.Text = "Filter"
        '
        'label1
        '
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label1.Location = New System.Drawing.Point(12, 35)
        Me.label1.Name = "label1"
        Me.label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label1.Size = New System.Drawing.Size(67, 16)
        Me.label1.TabIndex = 1
        Me.label1.Text = "Procedure"
        '
        'xgParms
        '
        Me.xgParms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.xgParms.DataRowTemplate = Me.dataRowTemplate1
        Me.xgParms.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgParms.Location = New System.Drawing.Point(8, 66)
        Me.xgParms.Name = "xgParms"
        Me.xgParms.SingleClickEdit = True
        Me.xgParms.Size = New System.Drawing.Size(602, 192)
        Me.xgParms.TabIndex = 10
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.menhist, Me.mr, Me.mentran, Me.menh})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(723, 24)
        Me.MenuStrip1.TabIndex = 36
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menprnt, Me.menclose})
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(37, 20)
        Me.menfile.Text = "&File"
        '
        'menprnt
        '
        Me.menprnt.Name = "menprnt"
        Me.menprnt.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.menprnt.Size = New System.Drawing.Size(140, 22)
        Me.menprnt.Text = "&Print"
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(140, 22)
        Me.menclose.Text = "&Close"
        '
        'menhist
        '
        Me.menhist.Name = "menhist"
        Me.menhist.Size = New System.Drawing.Size(57, 20)
        Me.menhist.Text = "&History"
        '
        'mr
        '
        Me.mr.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menpname, Me.mr2})
        Me.mr.Name = "mr"
        Me.mr.Size = New System.Drawing.Size(73, 20)
        Me.mr.Text = "&Procedure"
        '
        'menpname
        '
        Me.menpname.Name = "menpname"
        Me.menpname.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.menpname.Size = New System.Drawing.Size(234, 22)
        Me.menpname.Text = "Enter Procedure &name"
        '
        'mr2
        '
        Me.mr2.Name = "mr2"
        Me.mr2.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mr2.Size = New System.Drawing.Size(234, 22)
        Me.mr2.Text = "&Run"
        '
        'mentran
        '
        Me.mentran.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mentrans, Me.mentransc, Me.mentransr})
        Me.mentran.Name = "mentran"
        Me.mentran.Size = New System.Drawing.Size(81, 20)
        Me.mentran.Text = "&Transaction"
        '
        'mentrans
        '
        Me.mentrans.Name = "mentrans"
        Me.mentrans.Size = New System.Drawing.Size(136, 22)
        Me.mentrans.Text = "&Begin Trans"
        '
        'mentransc
        '
        Me.mentransc.Name = "mentransc"
        Me.mentransc.Size = New System.Drawing.Size(136, 22)
        Me.mentransc.Text = "&Commit"
        '
        'mentransr
        '
        Me.mentransr.Name = "mentransr"
        Me.mentransr.Size = New System.Drawing.Size(136, 22)
        Me.mentransr.Text = "&Rollback"
        '
        'menh
        '
        Me.menh.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menhelp})
        Me.menh.Name = "menh"
        Me.menh.Size = New System.Drawing.Size(44, 20)
        Me.menh.Text = "&Help"
        '
        'menhelp
        '
        Me.menhelp.Name = "menhelp"
        Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menhelp.Size = New System.Drawing.Size(118, 22)
        Me.menhelp.Text = "H&elp"
        '
        'dbarunproc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(723, 321)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.xgParms)
        Me.Controls.Add(Me.frame1)
        Me.Controls.Add(Me.lstproc)
        Me.Controls.Add(Me.comgo)
        Me.Controls.Add(Me.txtfilter)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.lblc)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "dbarunproc"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Run Procedure"
        Me.frame1.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.xgParms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents statlabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents menhist As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mr As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpname As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mr2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentran As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentrans As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentransc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentransr As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menprnt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnEditParm As System.Windows.Forms.Button
    Private WithEvents xgParms As Xceed.Grid.GridControl
    Private WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Public WithEvents btnview As System.Windows.Forms.Button
#End Region
End Class
