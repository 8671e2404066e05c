<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbalogcode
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
	Public WithEvents txtcodes As System.Windows.Forms.TextBox
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents comcan As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtcodes = New System.Windows.Forms.TextBox
		Me.comok = New System.Windows.Forms.Button
		Me.comcan = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Name = "Label1"
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Size = New System.Drawing.Size(344, 44)
		Me.Label1.Text = "Errors with these codes (SQLState or native code), separated by commas, do not stop a script:"
		'
		'txtcodes
		'
		Me.txtcodes.Name = "txtcodes"
		Me.txtcodes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtcodes.Location = New System.Drawing.Point(8, 56)
		Me.txtcodes.Size = New System.Drawing.Size(344, 20)
		Me.txtcodes.TabIndex = 0
		'
		'comok
		'
		Me.comok.Name = "comok"
		Me.comok.Location = New System.Drawing.Point(200, 112)
		Me.comok.Size = New System.Drawing.Size(73, 23)
		Me.comok.Text = "OK"
		Me.comok.UseVisualStyleBackColor = True
		Me.comok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comok.TabIndex = 1
		'
		'comcan
		'
		Me.comcan.Name = "comcan"
		Me.comcan.Location = New System.Drawing.Point(279, 112)
		Me.comcan.Size = New System.Drawing.Size(73, 23)
		Me.comcan.Text = "Cancel"
		Me.comcan.UseVisualStyleBackColor = True
		Me.comcan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comcan.TabIndex = 2
		Me.comcan.DialogResult = System.Windows.Forms.DialogResult.Cancel
		'
		'dbalogcode
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(360, 150)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtcodes)
		Me.Controls.Add(Me.comok)
		Me.Controls.Add(Me.comcan)
		Me.AcceptButton = Me.comok
		Me.CancelButton = Me.comcan
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Name = "dbalogcode"
		Me.Text = "Error Code Filter"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
