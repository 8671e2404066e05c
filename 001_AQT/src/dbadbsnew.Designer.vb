<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbadbsnew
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
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lstdrivers As System.Windows.Forms.ListBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents txtdsn As System.Windows.Forms.TextBox
	Public WithEvents optuser As System.Windows.Forms.RadioButton
	Public WithEvents optsys As System.Windows.Forms.RadioButton
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents comcan As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.Label1 = New System.Windows.Forms.Label
		Me.lstdrivers = New System.Windows.Forms.ListBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtdsn = New System.Windows.Forms.TextBox
		Me.optuser = New System.Windows.Forms.RadioButton
		Me.optsys = New System.Windows.Forms.RadioButton
		Me.comok = New System.Windows.Forms.Button
		Me.comcan = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Name = "Label1"
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Size = New System.Drawing.Size(384, 16)
		Me.Label1.Text = "Select the ODBC driver for the new data source:"
		'
		'lstdrivers
		'
		Me.lstdrivers.Name = "lstdrivers"
		Me.lstdrivers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstdrivers.Location = New System.Drawing.Point(8, 28)
		Me.lstdrivers.Size = New System.Drawing.Size(384, 186)
		Me.lstdrivers.Sorted = True
		Me.lstdrivers.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.Name = "Label2"
		Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label2.Location = New System.Drawing.Point(8, 226)
		Me.Label2.Size = New System.Drawing.Size(120, 16)
		Me.Label2.Text = "Data source name:"
		'
		'txtdsn
		'
		Me.txtdsn.Name = "txtdsn"
		Me.txtdsn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtdsn.Location = New System.Drawing.Point(132, 223)
		Me.txtdsn.Size = New System.Drawing.Size(260, 20)
		Me.txtdsn.TabIndex = 1
		'
		'optuser
		'
		Me.optuser.Name = "optuser"
		Me.optuser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.optuser.Location = New System.Drawing.Point(8, 252)
		Me.optuser.Size = New System.Drawing.Size(120, 20)
		Me.optuser.Text = "User data source"
		Me.optuser.Checked = True
		Me.optuser.TabIndex = 2
		'
		'optsys
		'
		Me.optsys.Name = "optsys"
		Me.optsys.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.optsys.Location = New System.Drawing.Point(132, 252)
		Me.optsys.Size = New System.Drawing.Size(140, 20)
		Me.optsys.Text = "System data source"
		Me.optsys.TabIndex = 3
		'
		'comok
		'
		Me.comok.Name = "comok"
		Me.comok.Location = New System.Drawing.Point(240, 298)
		Me.comok.Size = New System.Drawing.Size(73, 23)
		Me.comok.Text = "Create"
		Me.comok.UseVisualStyleBackColor = True
		Me.comok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comok.TabIndex = 4
		'
		'comcan
		'
		Me.comcan.Name = "comcan"
		Me.comcan.Location = New System.Drawing.Point(319, 298)
		Me.comcan.Size = New System.Drawing.Size(73, 23)
		Me.comcan.Text = "Cancel"
		Me.comcan.UseVisualStyleBackColor = True
		Me.comcan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comcan.TabIndex = 5
		Me.comcan.DialogResult = System.Windows.Forms.DialogResult.Cancel
		'
		'dbadbsnew
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(400, 330)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lstdrivers)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txtdsn)
		Me.Controls.Add(Me.optuser)
		Me.Controls.Add(Me.optsys)
		Me.Controls.Add(Me.comok)
		Me.Controls.Add(Me.comcan)
		Me.AcceptButton = Me.comok
		Me.CancelButton = Me.comcan
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Name = "dbadbsnew"
		Me.Text = "Create a New Data Source"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
