<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbap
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
    Public WithEvents _optwho_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optwho_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optwho_2 As System.Windows.Forms.RadioButton
	Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	Public dlgOpen As System.Windows.Forms.OpenFileDialog
	Public dlgSave As System.Windows.Forms.SaveFileDialog
	Public dlgFont As System.Windows.Forms.FontDialog
	Public dlgColor As System.Windows.Forms.ColorDialog
	Public dlgPrint As System.Windows.Forms.PrintDialog
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents txtdec As System.Windows.Forms.TextBox
	Public WithEvents mencopy As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents txtepass As System.Windows.Forms.TextBox
	Public WithEvents txtpass As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents lclepwd As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents optwho As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.FramePlus1 = New System.Windows.Forms.GroupBox
        Me._optwho_0 = New System.Windows.Forms.RadioButton
        Me._optwho_1 = New System.Windows.Forms.RadioButton
        Me._optwho_2 = New System.Windows.Forms.RadioButton
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.txtdec = New System.Windows.Forms.TextBox
        Me.mencopy = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.txtepass = New System.Windows.Forms.TextBox
        Me.txtpass = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lclepwd = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optwho = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FramePlus1.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.optwho, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FramePlus1
        '
        Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus1.Controls.Add(Me._optwho_0)
        Me.FramePlus1.Controls.Add(Me._optwho_1)
        Me.FramePlus1.Controls.Add(Me._optwho_2)
        Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus1.Location = New System.Drawing.Point(8, 156)
        Me.FramePlus1.Name = "FramePlus1"
        Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus1.Size = New System.Drawing.Size(193, 94)
        Me.FramePlus1.TabIndex = 11
        Me.FramePlus1.TabStop = False
        Me.FramePlus1.Text = "Who can use this password?"
        '
        '_optwho_0
        '
        Me._optwho_0.BackColor = System.Drawing.SystemColors.Control
        Me._optwho_0.Checked = True
        Me._optwho_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optwho_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optwho.SetIndex(Me._optwho_0, CType(0, Short))
        Me._optwho_0.Location = New System.Drawing.Point(8, 36)
        Me._optwho_0.Name = "_optwho_0"
        Me._optwho_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optwho_0.Size = New System.Drawing.Size(81, 17)
        Me._optwho_0.TabIndex = 14
        Me._optwho_0.TabStop = True
        Me._optwho_0.Text = "Anyone"
        Me._optwho_0.UseVisualStyleBackColor = False
        '
        '_optwho_1
        '
        Me._optwho_1.BackColor = System.Drawing.SystemColors.Control
        Me._optwho_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optwho_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optwho.SetIndex(Me._optwho_1, CType(1, Short))
        Me._optwho_1.Location = New System.Drawing.Point(8, 52)
        Me._optwho_1.Name = "_optwho_1"
        Me._optwho_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optwho_1.Size = New System.Drawing.Size(153, 17)
        Me._optwho_1.TabIndex = 13
        Me._optwho_1.TabStop = True
        Me._optwho_1.Text = "Anyone using this machine"
        Me._optwho_1.UseVisualStyleBackColor = False
        '
        '_optwho_2
        '
        Me._optwho_2.BackColor = System.Drawing.SystemColors.Control
        Me._optwho_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optwho_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optwho.SetIndex(Me._optwho_2, CType(2, Short))
        Me._optwho_2.Location = New System.Drawing.Point(8, 68)
        Me._optwho_2.Name = "_optwho_2"
        Me._optwho_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optwho_2.Size = New System.Drawing.Size(81, 17)
        Me._optwho_2.TabIndex = 12
        Me._optwho_2.TabStop = True
        Me._optwho_2.Text = "Only myself"
        Me._optwho_2.UseVisualStyleBackColor = False
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 303)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(482, 22)
        Me.statmsg.TabIndex = 8
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'txtdec
        '
        Me.txtdec.AcceptsReturn = True
        Me.txtdec.BackColor = System.Drawing.SystemColors.Window
        Me.txtdec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdec.Location = New System.Drawing.Point(137, 124)
        Me.txtdec.MaxLength = 0
        Me.txtdec.Name = "txtdec"
        Me.txtdec.ReadOnly = True
        Me.txtdec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdec.Size = New System.Drawing.Size(121, 20)
        Me.txtdec.TabIndex = 6
        '
        'mencopy
        '
        Me.mencopy.BackColor = System.Drawing.SystemColors.Control
        Me.mencopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.mencopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.mencopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.mencopy.Location = New System.Drawing.Point(417, 98)
        Me.mencopy.Name = "mencopy"
        Me.mencopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mencopy.Size = New System.Drawing.Size(45, 24)
        Me.mencopy.TabIndex = 5
        Me.mencopy.Text = "Copy"
        Me.mencopy.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(216, 260)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(73, 25)
        Me.comok.TabIndex = 4
        Me.comok.Text = "Close"
        Me.comok.UseVisualStyleBackColor = True
        '
        'txtepass
        '
        Me.txtepass.AcceptsReturn = True
        Me.txtepass.BackColor = System.Drawing.SystemColors.Window
        Me.txtepass.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtepass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtepass.Location = New System.Drawing.Point(137, 100)
        Me.txtepass.MaxLength = 0
        Me.txtepass.Name = "txtepass"
        Me.txtepass.ReadOnly = True
        Me.txtepass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtepass.Size = New System.Drawing.Size(273, 20)
        Me.txtepass.TabIndex = 3
        '
        'txtpass
        '
        Me.txtpass.AcceptsReturn = True
        Me.txtpass.BackColor = System.Drawing.SystemColors.Window
        Me.txtpass.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtpass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtpass.Location = New System.Drawing.Point(137, 76)
        Me.txtpass.MaxLength = 0
        Me.txtpass.Name = "txtpass"
        Me.txtpass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtpass.Size = New System.Drawing.Size(113, 20)
        Me.txtpass.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(265, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(185, 37)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "(this should be the same as Password)"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(425, 33)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "This window is used to generate an Encrypted Password. An Encrypted Password is u" & _
            "sed by the Batch Scripting component. See Help for more details."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Decrypt Check"
        '
        'lclepwd
        '
        Me.lclepwd.BackColor = System.Drawing.SystemColors.Control
        Me.lclepwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lclepwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lclepwd.Location = New System.Drawing.Point(8, 100)
        Me.lclepwd.Name = "lclepwd"
        Me.lclepwd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lclepwd.Size = New System.Drawing.Size(123, 17)
        Me.lclepwd.TabIndex = 2
        Me.lclepwd.Text = "Encrypted Password"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Password"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(482, 24)
        Me.MainMenu1.TabIndex = 12
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.CloseToolStripMenuItem.Text = "&Close"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'dbap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comok
        Me.ClientSize = New System.Drawing.Size(482, 325)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.FramePlus1)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.txtdec)
        Me.Controls.Add(Me.mencopy)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.txtepass)
        Me.Controls.Add(Me.txtpass)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lclepwd)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 41)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbap"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate Encrypted Password"
        Me.FramePlus1.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.optwho, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
