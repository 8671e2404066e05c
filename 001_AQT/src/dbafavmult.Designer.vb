<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbafavmult
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents txtfilter As System.Windows.Forms.TextBox
	Public WithEvents comrun As System.Windows.Forms.Button
	Public WithEvents cmbfolder As System.Windows.Forms.ComboBox
	Public WithEvents comcan As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents frame1 As System.Windows.Forms.Panel
	Public WithEvents lblcaption As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents mensel As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mensel_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mensel_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mens As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.statmsg = New System.Windows.Forms.StatusStrip
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me.txtfilter = New System.Windows.Forms.TextBox
		Me.frame1 = New System.Windows.Forms.Panel
		Me.comrun = New System.Windows.Forms.Button
		Me.cmbfolder = New System.Windows.Forms.ComboBox
		Me.comcan = New System.Windows.Forms.Button
		Me.comok = New System.Windows.Forms.Button
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblcaption = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.mensel = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
		Me._mensel_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mensel_1 = New System.Windows.Forms.ToolStripMenuItem
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.menclose = New System.Windows.Forms.ToolStripMenuItem
		Me.mens = New System.Windows.Forms.ToolStripMenuItem
		Me.xg = New Xceed.Grid.GridControl
		Me.dataRowTemplate1 = New Xceed.Grid.DataRow
		Me.GroupByRow1 = New Xceed.Grid.GroupByRow
		Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
		Me.statmsg.SuspendLayout()
		Me.frame1.SuspendLayout()
		CType(Me.mensel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainMenu1.SuspendLayout()
		CType(Me.xg, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'statmsg
		'
		Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
		Me.statmsg.Location = New System.Drawing.Point(0, 438)
		Me.statmsg.Name = "statmsg"
		Me.statmsg.Size = New System.Drawing.Size(710, 22)
		Me.statmsg.TabIndex = 9
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
		'
		'txtfilter
		'
		Me.txtfilter.AcceptsReturn = True
		Me.txtfilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtfilter.BackColor = System.Drawing.SystemColors.Window
		Me.txtfilter.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtfilter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtfilter.Location = New System.Drawing.Point(575, 34)
		Me.txtfilter.MaxLength = 0
		Me.txtfilter.Name = "txtfilter"
		Me.txtfilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtfilter.Size = New System.Drawing.Size(113, 20)
		Me.txtfilter.TabIndex = 7
		'
		'frame1
		'
		Me.frame1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.frame1.BackColor = System.Drawing.SystemColors.Control
		Me.frame1.Controls.Add(Me.comrun)
		Me.frame1.Controls.Add(Me.cmbfolder)
		Me.frame1.Controls.Add(Me.comcan)
		Me.frame1.Controls.Add(Me.comok)
		Me.frame1.Controls.Add(Me.Label3)
		Me.frame1.Controls.Add(Me.Label1)
		Me.frame1.Cursor = System.Windows.Forms.Cursors.Default
		Me.frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frame1.Location = New System.Drawing.Point(8, 354)
		Me.frame1.Name = "frame1"
		Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame1.Size = New System.Drawing.Size(489, 73)
		Me.frame1.TabIndex = 1
		'
		'comrun
		'
		Me.comrun.BackColor = System.Drawing.SystemColors.Control
		Me.comrun.Cursor = System.Windows.Forms.Cursors.Default
		Me.comrun.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comrun.Location = New System.Drawing.Point(312, 8)
		Me.comrun.Name = "comrun"
		Me.comrun.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comrun.Size = New System.Drawing.Size(57, 21)
		Me.comrun.TabIndex = 10
		Me.comrun.Text = "New"
		Me.comrun.UseVisualStyleBackColor = True
		'
		'cmbfolder
		'
		Me.cmbfolder.BackColor = System.Drawing.SystemColors.Window
		Me.cmbfolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbfolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbfolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbfolder.Location = New System.Drawing.Point(136, 8)
		Me.cmbfolder.Name = "cmbfolder"
		Me.cmbfolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbfolder.Size = New System.Drawing.Size(161, 21)
		Me.cmbfolder.TabIndex = 5
		'
		'comcan
		'
		Me.comcan.BackColor = System.Drawing.SystemColors.Control
		Me.comcan.Cursor = System.Windows.Forms.Cursors.Default
		Me.comcan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comcan.Location = New System.Drawing.Point(424, 40)
		Me.comcan.Name = "comcan"
		Me.comcan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comcan.Size = New System.Drawing.Size(65, 25)
		Me.comcan.TabIndex = 3
		Me.comcan.Text = "Close"
		Me.comcan.UseVisualStyleBackColor = True
		'
		'comok
		'
		Me.comok.BackColor = System.Drawing.SystemColors.Control
		Me.comok.Cursor = System.Windows.Forms.Cursors.Default
		Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comok.Location = New System.Drawing.Point(0, 40)
		Me.comok.Name = "comok"
		Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comok.Size = New System.Drawing.Size(97, 25)
		Me.comok.TabIndex = 2
		Me.comok.Text = "Add to Favorites"
		Me.comok.UseVisualStyleBackColor = True
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(136, 32)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(161, 17)
		Me.Label3.TabIndex = 11
		Me.Label3.Text = "Note: db is the root folder"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(0, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(129, 17)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "Create in Favorites folder"
		'
		'lblcaption
		'
		Me.lblcaption.BackColor = System.Drawing.SystemColors.Control
		Me.lblcaption.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblcaption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblcaption.Location = New System.Drawing.Point(8, 34)
		Me.lblcaption.Name = "lblcaption"
		Me.lblcaption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblcaption.Size = New System.Drawing.Size(305, 17)
		Me.lblcaption.TabIndex = 8
		Me.lblcaption.Text = "Label3"
		'
		'Label2
		'
		Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(536, 34)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(33, 17)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Filter"
		'
		'_mensel_0
		'
		Me.mensel.SetIndex(Me._mensel_0, CType(0, Short))
		Me._mensel_0.Name = "_mensel_0"
		Me._mensel_0.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
		Me._mensel_0.Size = New System.Drawing.Size(181, 22)
		Me._mensel_0.Text = "Select &All"
		'
		'_mensel_1
		'
		Me.mensel.SetIndex(Me._mensel_1, CType(1, Short))
		Me._mensel_1.Name = "_mensel_1"
		Me._mensel_1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
		Me._mensel_1.Size = New System.Drawing.Size(181, 22)
		Me._mensel_1.Text = "Select &None"
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menclose, Me.mens})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(710, 24)
		Me.MainMenu1.TabIndex = 10
		'
		'menclose
		'
		Me.menclose.Name = "menclose"
		Me.menclose.Size = New System.Drawing.Size(45, 20)
		Me.menclose.Text = "&Close"
		'
		'mens
		'
		Me.mens.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mensel_0, Me._mensel_1})
		Me.mens.Name = "mens"
		Me.mens.Size = New System.Drawing.Size(48, 20)
		Me.mens.Text = "&Select"
		'
		'xg
		'
		Me.xg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
		Me.xg.DataRowTemplate = Me.dataRowTemplate1
		Me.xg.FixedHeaderRows.Add(Me.GroupByRow1)
		Me.xg.FixedHeaderRows.Add(Me.ColumnManagerRow1)
		Me.xg.Location = New System.Drawing.Point(8, 60)
		Me.xg.Name = "xg"
		Me.xg.Size = New System.Drawing.Size(684, 288)
		Me.xg.TabIndex = 11
		'
		'GroupByRow1
		'
		Me.GroupByRow1.Visible = False
		'
		'ColumnManagerRow1
		'
		Me.ColumnManagerRow1.AllowColumnReorder = False
		'
		'dbafavmult
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 13)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(710, 460)
		Me.Controls.Add(Me.xg)
		Me.Controls.Add(Me.statmsg)
		Me.Controls.Add(Me.txtfilter)
		Me.Controls.Add(Me.frame1)
		Me.Controls.Add(Me.lblcaption)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(11, 37)
		Me.Name = "dbafavmult"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Add Multiple Favorites"
		Me.statmsg.ResumeLayout(False)
		Me.statmsg.PerformLayout()
		Me.frame1.ResumeLayout(False)
		CType(Me.mensel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		CType(Me.xg, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents xg As Xceed.Grid.GridControl
	Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
	Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
	Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
#End Region
End Class
