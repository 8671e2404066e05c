<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbatxtdetail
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
	Public WithEvents txtvalue As System.Windows.Forms.TextBox
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents comcan As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.txtvalue = New System.Windows.Forms.TextBox
		Me.comok = New System.Windows.Forms.Button
		Me.comcan = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'txtvalue
		'
		Me.txtvalue.AcceptsReturn = True
		Me.txtvalue.AcceptsTab = True
		Me.txtvalue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		  Or System.Windows.Forms.AnchorStyles.Left) _
		  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtvalue.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtvalue.Location = New System.Drawing.Point(8, 8)
		Me.txtvalue.MaxLength = 0
		Me.txtvalue.Multiline = True
		Me.txtvalue.Name = "txtvalue"
		Me.txtvalue.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txtvalue.Size = New System.Drawing.Size(496, 280)
		Me.txtvalue.TabIndex = 0
		Me.txtvalue.WordWrap = False
		'
		'comok
		'
		Me.comok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comok.Location = New System.Drawing.Point(352, 296)
		Me.comok.Name = "comok"
		Me.comok.Size = New System.Drawing.Size(73, 23)
		Me.comok.TabIndex = 1
		Me.comok.Text = "OK"
		Me.comok.UseVisualStyleBackColor = True
		'
		'comcan
		'
		Me.comcan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comcan.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.comcan.Location = New System.Drawing.Point(431, 296)
		Me.comcan.Name = "comcan"
		Me.comcan.Size = New System.Drawing.Size(73, 23)
		Me.comcan.TabIndex = 2
		Me.comcan.Text = "Cancel"
		Me.comcan.UseVisualStyleBackColor = True
		'
		'dbatxtdetail
		'
		Me.CancelButton = Me.comcan
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(512, 327)
		Me.Controls.Add(Me.txtvalue)
		Me.Controls.Add(Me.comok)
		Me.Controls.Add(Me.comcan)
		Me.MinimizeBox = False
		Me.Name = "dbatxtdetail"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Detail"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
