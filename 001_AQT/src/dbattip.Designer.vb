<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbattip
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
	Public WithEvents lblmsg As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.lblmsg = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'lblmsg
		'
		Me.lblmsg.Name = "lblmsg"
		Me.lblmsg.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lblmsg.BackColor = System.Drawing.SystemColors.Info
		Me.lblmsg.ForeColor = System.Drawing.SystemColors.InfoText
		Me.lblmsg.Padding = New System.Windows.Forms.Padding(4)
		'
		'dbattip
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(140, 47)
		Me.Controls.Add(Me.lblmsg)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Location = New System.Drawing.Point(0, 0)
		Me.TopMost = True
		Me.Name = "dbattip"
		Me.Text = "Helper"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
