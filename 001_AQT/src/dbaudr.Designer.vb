<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbaudr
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
	Public WithEvents comedit As System.Windows.Forms.Button
	Public WithEvents comadd As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents comcancel As System.Windows.Forms.Button
	Public WithEvents comdelete As System.Windows.Forms.Button
	Public WithEvents comhelp As System.Windows.Forms.Button
	Public WithEvents frame1 As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frame1 = New System.Windows.Forms.Panel
		Me.comedit = New System.Windows.Forms.Button
		Me.comadd = New System.Windows.Forms.Button
		Me.comok = New System.Windows.Forms.Button
		Me.comcancel = New System.Windows.Forms.Button
		Me.comdelete = New System.Windows.Forms.Button
		Me.comhelp = New System.Windows.Forms.Button
		Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
		Me.dlgSave = New System.Windows.Forms.SaveFileDialog
		Me.dlgFont = New System.Windows.Forms.FontDialog
		Me.dlgColor = New System.Windows.Forms.ColorDialog
		Me.dlgPrint = New System.Windows.Forms.PrintDialog
		Me.lblmsg = New System.Windows.Forms.Label
		Me.xgJoins = New Xceed.Grid.GridControl
		Me.dataRowTemplate1 = New Xceed.Grid.DataRow
		Me.GroupByRow1 = New Xceed.Grid.GroupByRow
		Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
		Me.frame1.SuspendLayout()
		CType(Me.xgJoins, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'frame1
		'
		Me.frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.frame1.BackColor = System.Drawing.SystemColors.Control
		Me.frame1.Controls.Add(Me.comedit)
		Me.frame1.Controls.Add(Me.comadd)
		Me.frame1.Controls.Add(Me.comok)
		Me.frame1.Controls.Add(Me.comcancel)
		Me.frame1.Controls.Add(Me.comdelete)
		Me.frame1.Controls.Add(Me.comhelp)
		Me.frame1.Cursor = System.Windows.Forms.Cursors.Default
		Me.frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frame1.Location = New System.Drawing.Point(16, 432)
		Me.frame1.Name = "frame1"
		Me.frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frame1.Size = New System.Drawing.Size(753, 41)
		Me.frame1.TabIndex = 2
		'
		'comedit
		'
		Me.comedit.BackColor = System.Drawing.SystemColors.Control
		Me.comedit.Cursor = System.Windows.Forms.Cursors.Default
		Me.comedit.Enabled = False
		Me.comedit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comedit.Location = New System.Drawing.Point(272, 8)
		Me.comedit.Name = "comedit"
		Me.comedit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comedit.Size = New System.Drawing.Size(73, 25)
		Me.comedit.TabIndex = 8
		Me.comedit.Text = "Edit"
		Me.comedit.UseVisualStyleBackColor = True
		'
		'comadd
		'
		Me.comadd.BackColor = System.Drawing.SystemColors.Control
		Me.comadd.Cursor = System.Windows.Forms.Cursors.Default
		Me.comadd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comadd.Location = New System.Drawing.Point(136, 8)
		Me.comadd.Name = "comadd"
		Me.comadd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comadd.Size = New System.Drawing.Size(73, 25)
		Me.comadd.TabIndex = 7
		Me.comadd.Text = "Add New"
		Me.comadd.UseVisualStyleBackColor = True
		'
		'comok
		'
		Me.comok.BackColor = System.Drawing.SystemColors.Control
		Me.comok.Cursor = System.Windows.Forms.Cursors.Default
		Me.comok.Enabled = False
		Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comok.Location = New System.Drawing.Point(0, 8)
		Me.comok.Name = "comok"
		Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comok.Size = New System.Drawing.Size(73, 25)
		Me.comok.TabIndex = 6
		Me.comok.Text = "Save"
		Me.comok.UseVisualStyleBackColor = True
		'
		'comcancel
		'
		Me.comcancel.BackColor = System.Drawing.SystemColors.Control
		Me.comcancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.comcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.comcancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comcancel.Location = New System.Drawing.Point(677, 8)
		Me.comcancel.Name = "comcancel"
		Me.comcancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comcancel.Size = New System.Drawing.Size(68, 25)
		Me.comcancel.TabIndex = 5
		Me.comcancel.Text = "Close"
		Me.comcancel.UseVisualStyleBackColor = True
		'
		'comdelete
		'
		Me.comdelete.BackColor = System.Drawing.SystemColors.Control
		Me.comdelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.comdelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comdelete.Location = New System.Drawing.Point(408, 8)
		Me.comdelete.Name = "comdelete"
		Me.comdelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comdelete.Size = New System.Drawing.Size(73, 25)
		Me.comdelete.TabIndex = 4
		Me.comdelete.Text = "Delete"
		Me.comdelete.UseVisualStyleBackColor = True
		'
		'comhelp
		'
		Me.comhelp.BackColor = System.Drawing.SystemColors.Control
		Me.comhelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.comhelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.comhelp.Location = New System.Drawing.Point(552, 8)
		Me.comhelp.Name = "comhelp"
		Me.comhelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comhelp.Size = New System.Drawing.Size(73, 25)
		Me.comhelp.TabIndex = 3
		Me.comhelp.Text = "Help"
		Me.comhelp.UseVisualStyleBackColor = True
		'
		'lblmsg
		'
		Me.lblmsg.BackColor = System.Drawing.SystemColors.Control
		Me.lblmsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblmsg.ForeColor = System.Drawing.Color.Blue
		Me.lblmsg.Location = New System.Drawing.Point(16, 8)
		Me.lblmsg.Name = "lblmsg"
		Me.lblmsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblmsg.Size = New System.Drawing.Size(745, 41)
		Me.lblmsg.TabIndex = 0
		'
		'xgJoins
		'
		Me.xgJoins.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		Or System.Windows.Forms.AnchorStyles.Left) _
		Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgJoins.DataRowTemplate = Me.dataRowTemplate1
		Me.xgJoins.FixedHeaderRows.Add(Me.GroupByRow1)
		Me.xgJoins.FixedHeaderRows.Add(Me.ColumnManagerRow1)
		Me.xgJoins.Location = New System.Drawing.Point(12, 67)
		Me.xgJoins.Name = "xgJoins"
		Me.xgJoins.Size = New System.Drawing.Size(757, 359)
		Me.xgJoins.TabIndex = 3
		Me.GroupByRow1.Visible = False
		'
		'dbaudr
		'
		Me.AcceptButton = Me.comok
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.comcancel
		Me.ClientSize = New System.Drawing.Size(775, 477)
		Me.Controls.Add(Me.lblmsg)
		Me.Controls.Add(Me.xgJoins)
		Me.Controls.Add(Me.frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "dbaudr"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "User Defined Relationships"
		Me.frame1.ResumeLayout(False)
		CType(Me.xgJoins, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public dlgOpen As System.Windows.Forms.OpenFileDialog
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Public dlgFont As System.Windows.Forms.FontDialog
	Public dlgColor As System.Windows.Forms.ColorDialog
	Public dlgPrint As System.Windows.Forms.PrintDialog
	Public WithEvents lblmsg As System.Windows.Forms.Label
	Friend WithEvents xgJoins As Xceed.Grid.GridControl
	Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
	Friend WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
	Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
#End Region 
End Class
