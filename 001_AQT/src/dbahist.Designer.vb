<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbahist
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
	Public WithEvents lvhist As System.Windows.Forms.ListView
	Public WithEvents text1 As System.Windows.Forms.TextBox
	Public WithEvents comret As System.Windows.Forms.Button
	Public WithEvents comexit As System.Windows.Forms.Button
	Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
	Public WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menopen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menpurge As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lvhist = New System.Windows.Forms.ListView
		Me.text1 = New System.Windows.Forms.TextBox
		Me.comret = New System.Windows.Forms.Button
		Me.comexit = New System.Windows.Forms.Button
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
		Me.menfile = New System.Windows.Forms.ToolStripMenuItem
		Me.menopen = New System.Windows.Forms.ToolStripMenuItem
		Me.menpurge = New System.Windows.Forms.ToolStripMenuItem
		Me.menclose = New System.Windows.Forms.ToolStripMenuItem
		Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
		Me.MenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Size = New System.Drawing.Size(680, 24)
		Me.MenuStrip1.TabIndex = 4
		'
		'menfile
		'
		Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menopen, Me.menpurge, Me.menclose})
		Me.menfile.Name = "menfile"
		Me.menfile.Text = "&File"
		'
		'menopen
		'
		Me.menopen.Name = "menopen"
		Me.menopen.Text = "&Open History File"
		'
		'menpurge
		'
		Me.menpurge.Name = "menpurge"
		Me.menpurge.Text = "&Purge History File"
		'
		'menclose
		'
		Me.menclose.Name = "menclose"
		Me.menclose.Text = "&Close"
		'
		'lvhist
		'
		Me.lvhist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		  Or System.Windows.Forms.AnchorStyles.Left) _
		  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lvhist.FullRowSelect = True
		Me.lvhist.HideSelection = False
		Me.lvhist.Location = New System.Drawing.Point(8, 32)
		Me.lvhist.MultiSelect = False
		Me.lvhist.Name = "lvhist"
		Me.lvhist.Size = New System.Drawing.Size(664, 270)
		Me.lvhist.TabIndex = 0
		Me.lvhist.UseCompatibleStateImageBehavior = False
		Me.lvhist.View = System.Windows.Forms.View.Details
		'
		'text1
		'
		Me.text1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
		  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.text1.Location = New System.Drawing.Point(8, 308)
		Me.text1.Multiline = True
		Me.text1.Name = "text1"
		Me.text1.ReadOnly = True
		Me.text1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.text1.Size = New System.Drawing.Size(664, 90)
		Me.text1.TabIndex = 1
		'
		'comret
		'
		Me.comret.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comret.Location = New System.Drawing.Point(480, 406)
		Me.comret.Name = "comret"
		Me.comret.Size = New System.Drawing.Size(113, 23)
		Me.comret.TabIndex = 2
		Me.comret.Text = "Copy to SQL Window"
		Me.comret.UseVisualStyleBackColor = True
		'
		'comexit
		'
		Me.comexit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comexit.Location = New System.Drawing.Point(599, 406)
		Me.comexit.Name = "comexit"
		Me.comexit.Size = New System.Drawing.Size(73, 23)
		Me.comexit.TabIndex = 3
		Me.comexit.Text = "Close"
		Me.comexit.UseVisualStyleBackColor = True
		'
		'dbahist
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(680, 437)
		Me.Controls.Add(Me.lvhist)
		Me.Controls.Add(Me.text1)
		Me.Controls.Add(Me.comret)
		Me.Controls.Add(Me.comexit)
		Me.Controls.Add(Me.MenuStrip1)
		Me.MainMenuStrip = Me.MenuStrip1
		Me.Name = "dbahist"
		Me.ShowInTaskbar = False
		Me.Text = "SQL History"
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
