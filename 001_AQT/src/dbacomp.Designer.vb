<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbacomp
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Form_Initialize_Renamed()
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
	Public WithEvents _optby_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optby_1 As System.Windows.Forms.RadioButton
    Public WithEvents FramePlus2 As System.Windows.Forms.Panel
    Public WithEvents _txtfile_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtfile_1 As System.Windows.Forms.TextBox
    Public WithEvents _comsel_1 As System.Windows.Forms.Button
    Public WithEvents _cmbdbs_1 As System.Windows.Forms.ComboBox
    Public WithEvents txtdbs As System.Windows.Forms.TextBox
    Public WithEvents lblinfo1 As System.Windows.Forms.Label
    Public WithEvents lblinfo2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents _frmcomp_0 As System.Windows.Forms.Panel
    Public WithEvents comabort As System.Windows.Forms.Button
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public dlgOpen As System.Windows.Forms.OpenFileDialog
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Public WithEvents cmbdbs As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
	Public WithEvents comsel As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents frmcomp As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
    Public WithEvents optby As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtfile As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents menexit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mens As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menc As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mene As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menprintt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menprev As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mennext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._frmcomp_0 = New System.Windows.Forms.Panel
        Me.FramePlus2 = New System.Windows.Forms.Panel
        Me._optby_0 = New System.Windows.Forms.RadioButton
        Me._optby_1 = New System.Windows.Forms.RadioButton
        Me._txtfile_0 = New System.Windows.Forms.TextBox
        Me._txtfile_1 = New System.Windows.Forms.TextBox
        Me._comsel_1 = New System.Windows.Forms.Button
        Me._cmbdbs_1 = New System.Windows.Forms.ComboBox
        Me.txtdbs = New System.Windows.Forms.TextBox
        Me.lblinfo1 = New System.Windows.Forms.Label
        Me.lblinfo2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.comabort = New System.Windows.Forms.Button
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.cmbdbs = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.comsel = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.frmcomp = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.optby = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.txtfile = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menexit = New System.Windows.Forms.ToolStripMenuItem
        Me.mene = New System.Windows.Forms.ToolStripMenuItem
        Me.mens = New System.Windows.Forms.ToolStripMenuItem
        Me.menc = New System.Windows.Forms.ToolStripMenuItem
        Me.menprintt = New System.Windows.Forms.ToolStripMenuItem
        Me.menpd = New System.Windows.Forms.ToolStripMenuItem
        Me.menprev = New System.Windows.Forms.ToolStripMenuItem
        Me.mennext = New System.Windows.Forms.ToolStripMenuItem
        Me.menhelpt = New System.Windows.Forms.ToolStripMenuItem
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.xgcomp = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me._frmcomp_0.SuspendLayout()
        Me.FramePlus2.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.cmbdbs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frmcomp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optby, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        CType(Me.xgcomp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_frmcomp_0
        '
        Me._frmcomp_0.BackColor = System.Drawing.SystemColors.Control
        Me._frmcomp_0.Controls.Add(Me.FramePlus2)
        Me._frmcomp_0.Controls.Add(Me._txtfile_0)
        Me._frmcomp_0.Controls.Add(Me._txtfile_1)
        Me._frmcomp_0.Controls.Add(Me._comsel_1)
        Me._frmcomp_0.Controls.Add(Me._cmbdbs_1)
        Me._frmcomp_0.Controls.Add(Me.txtdbs)
        Me._frmcomp_0.Controls.Add(Me.lblinfo1)
        Me._frmcomp_0.Controls.Add(Me.lblinfo2)
        Me._frmcomp_0.Controls.Add(Me.Label1)
        Me._frmcomp_0.Controls.Add(Me.Label2)
        Me._frmcomp_0.Controls.Add(Me.Label3)
        Me._frmcomp_0.Controls.Add(Me.Label4)
        Me._frmcomp_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._frmcomp_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmcomp.SetIndex(Me._frmcomp_0, CType(0, Short))
        Me._frmcomp_0.Location = New System.Drawing.Point(8, 30)
        Me._frmcomp_0.Name = "_frmcomp_0"
        Me._frmcomp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frmcomp_0.Size = New System.Drawing.Size(740, 64)
        Me._frmcomp_0.TabIndex = 3
        '
        'FramePlus2
        '
        Me.FramePlus2.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus2.Controls.Add(Me._optby_0)
        Me.FramePlus2.Controls.Add(Me._optby_1)
        Me.FramePlus2.Cursor = System.Windows.Forms.Cursors.Default
        Me.FramePlus2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus2.Location = New System.Drawing.Point(572, 8)
        Me.FramePlus2.Name = "FramePlus2"
        Me.FramePlus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus2.Size = New System.Drawing.Size(141, 49)
        Me.FramePlus2.TabIndex = 13
        Me.FramePlus2.Text = "Compare by"
        '
        '_optby_0
        '
        Me._optby_0.BackColor = System.Drawing.SystemColors.Control
        Me._optby_0.Checked = True
        Me._optby_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optby_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optby.SetIndex(Me._optby_0, CType(0, Short))
        Me._optby_0.Location = New System.Drawing.Point(5, 4)
        Me._optby_0.Name = "_optby_0"
        Me._optby_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optby_0.Size = New System.Drawing.Size(130, 23)
        Me._optby_0.TabIndex = 15
        Me._optby_0.TabStop = True
        Me._optby_0.Text = "Column Number"
        Me._optby_0.UseVisualStyleBackColor = False
        '
        '_optby_1
        '
        Me._optby_1.BackColor = System.Drawing.SystemColors.Control
        Me._optby_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optby_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optby.SetIndex(Me._optby_1, CType(1, Short))
        Me._optby_1.Location = New System.Drawing.Point(5, 28)
        Me._optby_1.Name = "_optby_1"
        Me._optby_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optby_1.Size = New System.Drawing.Size(110, 18)
        Me._optby_1.TabIndex = 14
        Me._optby_1.TabStop = True
        Me._optby_1.Text = "Column Name"
        Me._optby_1.UseVisualStyleBackColor = False
        '
        '_txtfile_0
        '
        Me._txtfile_0.AcceptsReturn = True
        Me._txtfile_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtfile_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtfile_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfile.SetIndex(Me._txtfile_0, CType(0, Short))
        Me._txtfile_0.Location = New System.Drawing.Point(87, 8)
        Me._txtfile_0.MaxLength = 0
        Me._txtfile_0.Name = "_txtfile_0"
        Me._txtfile_0.ReadOnly = True
        Me._txtfile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtfile_0.Size = New System.Drawing.Size(209, 20)
        Me._txtfile_0.TabIndex = 8
        '
        '_txtfile_1
        '
        Me._txtfile_1.AcceptsReturn = True
        Me._txtfile_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtfile_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtfile_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtfile.SetIndex(Me._txtfile_1, CType(1, Short))
        Me._txtfile_1.Location = New System.Drawing.Point(87, 32)
        Me._txtfile_1.MaxLength = 0
        Me._txtfile_1.Name = "_txtfile_1"
        Me._txtfile_1.ReadOnly = True
        Me._txtfile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtfile_1.Size = New System.Drawing.Size(209, 20)
        Me._txtfile_1.TabIndex = 7
        '
        '_comsel_1
        '
        Me._comsel_1.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_1, CType(1, Short))
        Me._comsel_1.Location = New System.Drawing.Point(298, 32)
        Me._comsel_1.Name = "_comsel_1"
        Me._comsel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_1.Size = New System.Drawing.Size(25, 17)
        Me._comsel_1.TabIndex = 6
        Me._comsel_1.Text = "..."
        Me._comsel_1.UseVisualStyleBackColor = True
        '
        '_cmbdbs_1
        '
        Me._cmbdbs_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbdbs_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbdbs_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdbs.SetIndex(Me._cmbdbs_1, CType(1, Short))
        Me._cmbdbs_1.Location = New System.Drawing.Point(429, 32)
        Me._cmbdbs_1.Name = "_cmbdbs_1"
        Me._cmbdbs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbdbs_1.Size = New System.Drawing.Size(137, 21)
        Me._cmbdbs_1.TabIndex = 5
        '
        'txtdbs
        '
        Me.txtdbs.AcceptsReturn = True
        Me.txtdbs.BackColor = System.Drawing.SystemColors.Window
        Me.txtdbs.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdbs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdbs.Location = New System.Drawing.Point(429, 8)
        Me.txtdbs.MaxLength = 0
        Me.txtdbs.Name = "txtdbs"
        Me.txtdbs.ReadOnly = True
        Me.txtdbs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdbs.Size = New System.Drawing.Size(137, 20)
        Me.txtdbs.TabIndex = 4
        '
        'lblinfo1
        '
        Me.lblinfo1.BackColor = System.Drawing.Color.Transparent
        Me.lblinfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblinfo1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblinfo1.Location = New System.Drawing.Point(331, 8)
        Me.lblinfo1.Name = "lblinfo1"
        Me.lblinfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblinfo1.Size = New System.Drawing.Size(73, 17)
        Me.lblinfo1.TabIndex = 17
        '
        'lblinfo2
        '
        Me.lblinfo2.BackColor = System.Drawing.Color.Transparent
        Me.lblinfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblinfo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblinfo2.Location = New System.Drawing.Point(331, 32)
        Me.lblinfo2.Name = "lblinfo2"
        Me.lblinfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblinfo2.Size = New System.Drawing.Size(73, 17)
        Me.lblinfo2.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(15, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(66, 17)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Compare"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(15, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(66, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "To"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(413, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(17, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "in"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(413, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(17, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "in"
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(610, 32)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(65, 21)
        Me.comabort.TabIndex = 1
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = False
        Me.comabort.Visible = False
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 468)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(756, 22)
        Me.statmsg.TabIndex = 0
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menexit, Me.mene, Me.menprintt, Me.menprev, Me.mennext, Me.menhelpt})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(756, 24)
        Me.MainMenu1.TabIndex = 4
        '
        'menexit
        '
        Me.menexit.Name = "menexit"
        Me.menexit.Size = New System.Drawing.Size(48, 20)
        Me.menexit.Text = "&Close"
        '
        'mene
        '
        Me.mene.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mens, Me.menc})
        Me.mene.Name = "mene"
        Me.mene.Size = New System.Drawing.Size(39, 20)
        Me.mene.Text = "&Edit"
        '
        'mens
        '
        Me.mens.Name = "mens"
        Me.mens.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mens.Size = New System.Drawing.Size(172, 22)
        Me.mens.Text = "Select All"
        '
        'menc
        '
        Me.menc.Name = "menc"
        Me.menc.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.menc.Size = New System.Drawing.Size(172, 22)
        Me.menc.Text = "Copy Cells"
        '
        'menprintt
        '
        Me.menprintt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menpd})
        Me.menprintt.Name = "menprintt"
        Me.menprintt.Size = New System.Drawing.Size(44, 20)
        Me.menprintt.Text = "&Print"
        '
        'menpd
        '
        Me.menpd.Name = "menpd"
        Me.menpd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.menpd.Size = New System.Drawing.Size(167, 22)
        Me.menpd.Text = "Print &Data"
        '
        'menprev
        '
        Me.menprev.Name = "menprev"
        Me.menprev.Size = New System.Drawing.Size(42, 20)
        Me.menprev.Text = "P&rev"
        '
        'mennext
        '
        Me.mennext.Name = "mennext"
        Me.mennext.Size = New System.Drawing.Size(43, 20)
        Me.mennext.Text = "&Next"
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
        Me.menhelp.Text = "H&elp"
        '
        'xgcomp
        '
        Me.xgcomp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xgcomp.DataRowTemplate = Me.dataRowTemplate1
        Me.xgcomp.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.xgcomp.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xgcomp.Location = New System.Drawing.Point(9, 100)
        Me.xgcomp.Name = "xgcomp"
        Me.xgcomp.Size = New System.Drawing.Size(735, 349)
        Me.xgcomp.TabIndex = 5
        '
        'GroupByRow1
        '
        Me.GroupByRow1.Visible = False
        '
        'dbacomp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(756, 490)
        Me.Controls.Add(Me.xgcomp)
        Me.Controls.Add(Me._frmcomp_0)
        Me.Controls.Add(Me.comabort)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(271, 75)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "dbacomp"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me._frmcomp_0.ResumeLayout(False)
        Me._frmcomp_0.PerformLayout()
        Me.FramePlus2.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.cmbdbs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.frmcomp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optby, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.xgcomp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xgcomp As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
#End Region
End Class
