<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbalic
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
	Public WithEvents rtblic As System.Windows.Forms.RichTextBox
	Public WithEvents comok As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.rtblic = New System.Windows.Forms.RichTextBox
		Me.comok = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'rtblic
		'
		Me.rtblic.Name = "rtblic"
		Me.rtblic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.rtblic.Location = New System.Drawing.Point(8, 8)
		Me.rtblic.Size = New System.Drawing.Size(544, 372)
		Me.rtblic.ReadOnly = True
		Me.rtblic.BackColor = System.Drawing.SystemColors.Window
		Me.rtblic.TabIndex = 0
		'
		'comok
		'
		Me.comok.Name = "comok"
		Me.comok.Location = New System.Drawing.Point(479, 388)
		Me.comok.Size = New System.Drawing.Size(73, 23)
		Me.comok.Text = "OK"
		Me.comok.UseVisualStyleBackColor = True
		Me.comok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.comok.TabIndex = 1
		'
		'dbalic
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(560, 420)
		Me.Controls.Add(Me.rtblic)
		Me.Controls.Add(Me.comok)
		Me.AcceptButton = Me.comok
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Name = "dbalic"
		Me.Text = "AQT Licensing Agreement"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
