<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbarowcol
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
	Public WithEvents lstvals As System.Windows.Forms.ListBox
	Public WithEvents comex As System.Windows.Forms.Button
	Public WithEvents comabort As System.Windows.Forms.Button
	Public WithEvents comvals As System.Windows.Forms.Button
	Public WithEvents comreturn As System.Windows.Forms.Button
	Public WithEvents _statcol_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _statcol_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _statcol_Panel3 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents statcol As System.Windows.Forms.StatusStrip
	Public WithEvents _statmsg_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents txtvalue As System.Windows.Forms.TextBox
	Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mencut As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mencopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menpaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menedit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menreload As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lstvals = New System.Windows.Forms.ListBox
		Me.comex = New System.Windows.Forms.Button
		Me.comabort = New System.Windows.Forms.Button
		Me.comvals = New System.Windows.Forms.Button
		Me.comreturn = New System.Windows.Forms.Button
		Me.statcol = New System.Windows.Forms.StatusStrip
		Me._statcol_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me._statcol_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
		Me._statcol_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
		Me.statmsg = New System.Windows.Forms.StatusStrip
		Me._statmsg_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
		Me.txtvalue = New System.Windows.Forms.TextBox
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.menclose = New System.Windows.Forms.ToolStripMenuItem
		Me.menedit = New System.Windows.Forms.ToolStripMenuItem
		Me.menSelectAll = New System.Windows.Forms.ToolStripMenuItem
		Me.mencut = New System.Windows.Forms.ToolStripMenuItem
		Me.mencopy = New System.Windows.Forms.ToolStripMenuItem
		Me.menpaste = New System.Windows.Forms.ToolStripMenuItem
		Me.menFind = New System.Windows.Forms.ToolStripMenuItem
		Me.menFindNext = New System.Windows.Forms.ToolStripMenuItem
		Me.menreload = New System.Windows.Forms.ToolStripMenuItem
		Me.ts = New System.Windows.Forms.ToolStrip
		Me.statcol.SuspendLayout()
		Me.statmsg.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.SuspendLayout()
		Me.lstvals.BackColor = System.Drawing.SystemColors.Window
		Me.lstvals.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstvals.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstvals.Location = New System.Drawing.Point(463, 64)
		Me.lstvals.Name = "lstvals"
		Me.lstvals.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstvals.Size = New System.Drawing.Size(201, 251)
		Me.lstvals.TabIndex = 3
		Me.comex.BackColor = System.Drawing.SystemColors.Control
		Me.comex.Cursor = System.Windows.Forms.Cursors.Default
		Me.comex.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comex.Location = New System.Drawing.Point(551, 331)
		Me.comex.Name = "comex"
		Me.comex.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comex.Size = New System.Drawing.Size(113, 25)
		Me.comex.TabIndex = 6
		Me.comex.Text = "Extended Get Vals"
		Me.comex.UseVisualStyleBackColor = True
		Me.comabort.BackColor = System.Drawing.SystemColors.Control
		Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
		Me.comabort.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.comabort.Enabled = False
		Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comabort.Location = New System.Drawing.Point(408, 6)
		Me.comabort.Name = "comabort"
		Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comabort.Size = New System.Drawing.Size(41, 17)
		Me.comabort.TabIndex = 1
		Me.comabort.TabStop = False
		Me.comabort.Text = "Abort"
		Me.comabort.UseVisualStyleBackColor = False
		Me.comabort.Visible = False
		Me.comvals.BackColor = System.Drawing.SystemColors.Control
		Me.comvals.Cursor = System.Windows.Forms.Cursors.Default
		Me.comvals.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comvals.Location = New System.Drawing.Point(463, 331)
		Me.comvals.Name = "comvals"
		Me.comvals.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comvals.Size = New System.Drawing.Size(81, 25)
		Me.comvals.TabIndex = 5
		Me.comvals.Text = "Get Values"
		Me.comvals.UseVisualStyleBackColor = True
		Me.comreturn.BackColor = System.Drawing.SystemColors.Control
		Me.comreturn.Cursor = System.Windows.Forms.Cursors.Default
		Me.comreturn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comreturn.Location = New System.Drawing.Point(216, 328)
		Me.comreturn.Name = "comreturn"
		Me.comreturn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comreturn.Size = New System.Drawing.Size(121, 33)
		Me.comreturn.TabIndex = 4
		Me.comreturn.Text = "Return"
		Me.comreturn.UseVisualStyleBackColor = True
		Me.statcol.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._statcol_Panel1, Me._statcol_Panel2, Me._statcol_Panel3})
		Me.statcol.Location = New System.Drawing.Point(0, 369)
		Me.statcol.Name = "statcol"
		Me.statcol.Size = New System.Drawing.Size(677, 22)
		Me.statcol.TabIndex = 8
		Me._statcol_Panel1.AutoSize = False
		Me._statcol_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._statcol_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._statcol_Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me._statcol_Panel1.Name = "_statcol_Panel1"
		Me._statcol_Panel1.Size = New System.Drawing.Size(147, 22)
		Me._statcol_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._statcol_Panel2.AutoSize = False
		Me._statcol_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._statcol_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._statcol_Panel2.Margin = New System.Windows.Forms.Padding(0)
		Me._statcol_Panel2.Name = "_statcol_Panel2"
		Me._statcol_Panel2.Size = New System.Drawing.Size(121, 22)
		Me._statcol_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me._statcol_Panel3.AutoSize = False
		Me._statcol_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
					Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
		Me._statcol_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._statcol_Panel3.Margin = New System.Windows.Forms.Padding(0)
		Me._statcol_Panel3.Name = "_statcol_Panel3"
		Me._statcol_Panel3.Size = New System.Drawing.Size(394, 22)
		Me._statcol_Panel3.Spring = True
		Me._statcol_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._statmsg_Panel1})
		Me.statmsg.Location = New System.Drawing.Point(0, 391)
		Me.statmsg.Name = "statmsg"
		Me.statmsg.Size = New System.Drawing.Size(677, 22)
		Me.statmsg.TabIndex = 7
		Me._statmsg_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me._statmsg_Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me._statmsg_Panel1.Name = "_statmsg_Panel1"
		Me._statmsg_Panel1.Size = New System.Drawing.Size(0, 0)
		Me._statmsg_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.txtvalue.AcceptsReturn = True
		Me.txtvalue.BackColor = System.Drawing.SystemColors.Window
		Me.txtvalue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtvalue.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtvalue.Location = New System.Drawing.Point(8, 64)
		Me.txtvalue.MaxLength = 0
		Me.txtvalue.Multiline = True
		Me.txtvalue.Name = "txtvalue"
		Me.txtvalue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtvalue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtvalue.Size = New System.Drawing.Size(449, 252)
		Me.txtvalue.TabIndex = 2
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menclose, Me.menedit, Me.menreload})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(677, 24)
		Me.MainMenu1.TabIndex = 9
		Me.menclose.Name = "menclose"
		Me.menclose.Size = New System.Drawing.Size(45, 20)
		Me.menclose.Text = "&Close"
		Me.menedit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menSelectAll, Me.mencut, Me.mencopy, Me.menpaste, Me.menFind, Me.menFindNext})
		Me.menedit.Name = "menedit"
		Me.menedit.Size = New System.Drawing.Size(37, 20)
		Me.menedit.Text = "&Edit"
		Me.menSelectAll.Name = "menSelectAll"
		Me.menSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
		Me.menSelectAll.Size = New System.Drawing.Size(167, 22)
		Me.menSelectAll.Text = "&Select All"
		Me.mencut.Name = "mencut"
		Me.mencut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
		Me.mencut.Size = New System.Drawing.Size(167, 22)
		Me.mencut.Text = "&Cut"
		Me.mencopy.Name = "mencopy"
		Me.mencopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
		Me.mencopy.Size = New System.Drawing.Size(167, 22)
		Me.mencopy.Text = "&Copy"
		Me.menpaste.Name = "menpaste"
		Me.menpaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
		Me.menpaste.Size = New System.Drawing.Size(167, 22)
		Me.menpaste.Text = "&Paste"
		Me.menFind.Name = "menFind"
		Me.menFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
		Me.menFind.Size = New System.Drawing.Size(167, 22)
		Me.menFind.Text = "&Find"
		Me.menFindNext.Enabled = False
		Me.menFindNext.Name = "menFindNext"
		Me.menFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
		Me.menFindNext.Size = New System.Drawing.Size(167, 22)
		Me.menFindNext.Text = "Find &Next"
		Me.menreload.Name = "menreload"
		Me.menreload.Size = New System.Drawing.Size(52, 20)
		Me.menreload.Text = "&Reload"
		Me.ts.Location = New System.Drawing.Point(0, 24)
		Me.ts.Name = "ts"
		Me.ts.Size = New System.Drawing.Size(677, 25)
		Me.ts.TabIndex = 10
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.comabort
		Me.ClientSize = New System.Drawing.Size(677, 413)
		Me.Controls.Add(Me.ts)
		Me.Controls.Add(Me.lstvals)
		Me.Controls.Add(Me.comex)
		Me.Controls.Add(Me.comabort)
		Me.Controls.Add(Me.comvals)
		Me.Controls.Add(Me.comreturn)
		Me.Controls.Add(Me.statcol)
		Me.Controls.Add(Me.statmsg)
		Me.Controls.Add(Me.txtvalue)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.Location = New System.Drawing.Point(4, 39)
		Me.MainMenuStrip = Me.MainMenu1
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dbarowcol"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.statcol.ResumeLayout(False)
		Me.statcol.PerformLayout()
		Me.statmsg.ResumeLayout(False)
		Me.statmsg.PerformLayout()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ts As System.Windows.Forms.ToolStrip
	Friend WithEvents menSelectAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menFind As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents menFindNext As System.Windows.Forms.ToolStripMenuItem
#End Region 
End Class
