<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbaoraout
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
	Public WithEvents ts As System.Windows.Forms.ToolStrip
	Public WithEvents tsget As System.Windows.Forms.ToolStripButton
	Public WithEvents tsclear As System.Windows.Forms.ToolStripButton
	Public WithEvents tsenable As System.Windows.Forms.ToolStripButton
	Public WithEvents txtout As System.Windows.Forms.TextBox
	Public WithEvents ss As System.Windows.Forms.StatusStrip
	Public WithEvents statmsg As System.Windows.Forms.ToolStripStatusLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ts = New System.Windows.Forms.ToolStrip
		Me.tsget = New System.Windows.Forms.ToolStripButton
		Me.tsclear = New System.Windows.Forms.ToolStripButton
		Me.tsenable = New System.Windows.Forms.ToolStripButton
		Me.txtout = New System.Windows.Forms.TextBox
		Me.ss = New System.Windows.Forms.StatusStrip
		Me.statmsg = New System.Windows.Forms.ToolStripStatusLabel
		Me.SuspendLayout()
		'
		'ts
		'
		Me.ts.Name = "ts"
		Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsget, Me.tsclear, Me.tsenable})
		Me.ts.TabIndex = 1
		'
		'tsget
		'
		Me.tsget.Name = "tsget"
		Me.tsget.Text = "Get Output"
		Me.tsget.ToolTipText = "Get the lines written by DBMS_OUTPUT"
		'
		'tsclear
		'
		Me.tsclear.Name = "tsclear"
		Me.tsclear.Text = "Clear"
		'
		'tsenable
		'
		Me.tsenable.Name = "tsenable"
		Me.tsenable.Text = "Enable Output"
		Me.tsenable.ToolTipText = "Enable DBMS_OUTPUT for this connection"
		'
		'txtout
		'
		Me.txtout.Name = "txtout"
		Me.txtout.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtout.Font = New System.Drawing.Font("Courier New", 9.0!)
		Me.txtout.Multiline = True
		Me.txtout.ReadOnly = True
		Me.txtout.BackColor = System.Drawing.SystemColors.Window
		Me.txtout.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtout.WordWrap = False
		Me.txtout.MaxLength = 0
		Me.txtout.TabIndex = 0
		'
		'ss
		'
		Me.ss.Name = "ss"
		Me.ss.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statmsg})
		Me.ss.TabIndex = 2
		'
		'statmsg
		'
		Me.statmsg.Name = "statmsg"
		Me.statmsg.Spring = True
		Me.statmsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'dbaoraout
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(600, 400)
		Me.Controls.Add(Me.txtout)
		Me.Controls.Add(Me.ts)
		Me.Controls.Add(Me.ss)

		Me.Name = "dbaoraout"
		Me.Text = "Oracle DBMS Output"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
