<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbawin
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
	Public WithEvents _comalld_2 As System.Windows.Forms.Button
	Public WithEvents _comalld_1 As System.Windows.Forms.Button
	Public WithEvents _comalld_0 As System.Windows.Forms.Button
	Public WithEvents _opttile_0 As System.Windows.Forms.RadioButton
	Public WithEvents _opttile_1 As System.Windows.Forms.RadioButton
	Public WithEvents _opttile_2 As System.Windows.Forms.RadioButton
    Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
    Public WithEvents _comall_1 As System.Windows.Forms.Button
    Public WithEvents _comall_0 As System.Windows.Forms.Button
    Public WithEvents comcan As System.Windows.Forms.Button
    Public WithEvents comok As System.Windows.Forms.Button
    Public WithEvents lstwin As System.Windows.Forms.CheckedListBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._comalld_2 = New System.Windows.Forms.Button
        Me._comalld_1 = New System.Windows.Forms.Button
        Me._comalld_0 = New System.Windows.Forms.Button
        Me.FramePlus1 = New System.Windows.Forms.GroupBox
        Me._opttile_0 = New System.Windows.Forms.RadioButton
        Me._opttile_1 = New System.Windows.Forms.RadioButton
        Me._opttile_2 = New System.Windows.Forms.RadioButton
        Me._comall_1 = New System.Windows.Forms.Button
        Me._comall_0 = New System.Windows.Forms.Button
        Me.comcan = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.lstwin = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmbdbs = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.comseldataX = New System.Windows.Forms.Button
        Me.FramePlus1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_comalld_2
        '
        Me._comalld_2.BackColor = System.Drawing.SystemColors.Control
        Me._comalld_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comalld_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comalld_2.Location = New System.Drawing.Point(392, 160)
        Me._comalld_2.Name = "_comalld_2"
        Me._comalld_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comalld_2.Size = New System.Drawing.Size(110, 25)
        Me._comalld_2.TabIndex = 12
        Me._comalld_2.Text = "Select All Data"
        Me._comalld_2.UseVisualStyleBackColor = True
        '
        '_comalld_1
        '
        Me._comalld_1.BackColor = System.Drawing.SystemColors.Control
        Me._comalld_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comalld_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comalld_1.Location = New System.Drawing.Point(391, 129)
        Me._comalld_1.Name = "_comalld_1"
        Me._comalld_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comalld_1.Size = New System.Drawing.Size(111, 25)
        Me._comalld_1.TabIndex = 11
        Me._comalld_1.Text = "Select All SQL"
        Me._comalld_1.UseVisualStyleBackColor = True
        '
        '_comalld_0
        '
        Me._comalld_0.BackColor = System.Drawing.SystemColors.Control
        Me._comalld_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comalld_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comalld_0.Location = New System.Drawing.Point(392, 96)
        Me._comalld_0.Name = "_comalld_0"
        Me._comalld_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comalld_0.Size = New System.Drawing.Size(110, 25)
        Me._comalld_0.TabIndex = 10
        Me._comalld_0.Text = "Select All Dbs"
        Me._comalld_0.UseVisualStyleBackColor = True
        '
        'FramePlus1
        '
        Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus1.Controls.Add(Me._opttile_0)
        Me.FramePlus1.Controls.Add(Me._opttile_1)
        Me.FramePlus1.Controls.Add(Me._opttile_2)
        Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus1.Location = New System.Drawing.Point(394, 313)
        Me.FramePlus1.Name = "FramePlus1"
        Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus1.Size = New System.Drawing.Size(108, 83)
        Me.FramePlus1.TabIndex = 6
        Me.FramePlus1.TabStop = False
        Me.FramePlus1.Text = "Tile Mode"
        '
        '_opttile_0
        '
        Me._opttile_0.BackColor = System.Drawing.SystemColors.Control
        Me._opttile_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttile_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._opttile_0.Location = New System.Drawing.Point(6, 15)
        Me._opttile_0.Name = "_opttile_0"
        Me._opttile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttile_0.Size = New System.Drawing.Size(73, 17)
        Me._opttile_0.TabIndex = 9
        Me._opttile_0.TabStop = True
        Me._opttile_0.Text = "Cascade"
        Me._opttile_0.UseVisualStyleBackColor = False
        '
        '_opttile_1
        '
        Me._opttile_1.BackColor = System.Drawing.SystemColors.Control
        Me._opttile_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttile_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._opttile_1.Location = New System.Drawing.Point(6, 38)
        Me._opttile_1.Name = "_opttile_1"
        Me._opttile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttile_1.Size = New System.Drawing.Size(73, 17)
        Me._opttile_1.TabIndex = 8
        Me._opttile_1.TabStop = True
        Me._opttile_1.Text = "Horizontal"
        Me._opttile_1.UseVisualStyleBackColor = False
        '
        '_opttile_2
        '
        Me._opttile_2.BackColor = System.Drawing.SystemColors.Control
        Me._opttile_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttile_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._opttile_2.Location = New System.Drawing.Point(6, 61)
        Me._opttile_2.Name = "_opttile_2"
        Me._opttile_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttile_2.Size = New System.Drawing.Size(65, 17)
        Me._opttile_2.TabIndex = 7
        Me._opttile_2.TabStop = True
        Me._opttile_2.Text = "Vertical"
        Me._opttile_2.UseVisualStyleBackColor = False
        '
        '_comall_1
        '
        Me._comall_1.BackColor = System.Drawing.SystemColors.Control
        Me._comall_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comall_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comall_1.Location = New System.Drawing.Point(392, 64)
        Me._comall_1.Name = "_comall_1"
        Me._comall_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comall_1.Size = New System.Drawing.Size(110, 25)
        Me._comall_1.TabIndex = 5
        Me._comall_1.Text = "Select None"
        Me._comall_1.UseVisualStyleBackColor = True
        '
        '_comall_0
        '
        Me._comall_0.BackColor = System.Drawing.SystemColors.Control
        Me._comall_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comall_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._comall_0.Location = New System.Drawing.Point(392, 32)
        Me._comall_0.Name = "_comall_0"
        Me._comall_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comall_0.Size = New System.Drawing.Size(110, 25)
        Me._comall_0.TabIndex = 4
        Me._comall_0.Text = "Select All"
        Me._comall_0.UseVisualStyleBackColor = True
        '
        'comcan
        '
        Me.comcan.BackColor = System.Drawing.SystemColors.Control
        Me.comcan.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcan.Location = New System.Drawing.Point(242, 404)
        Me.comcan.Name = "comcan"
        Me.comcan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcan.Size = New System.Drawing.Size(97, 33)
        Me.comcan.TabIndex = 2
        Me.comcan.Text = "Cancel"
        Me.comcan.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(81, 404)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(97, 33)
        Me.comok.TabIndex = 1
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'lstwin
        '
        Me.lstwin.BackColor = System.Drawing.SystemColors.Window
        Me.lstwin.CheckOnClick = True
        Me.lstwin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstwin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstwin.Location = New System.Drawing.Point(24, 32)
        Me.lstwin.Name = "lstwin"
        Me.lstwin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstwin.Size = New System.Drawing.Size(361, 364)
        Me.lstwin.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(461, 17)
        Me.Label1.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(394, 227)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Select All QB"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmbdbs
        '
        Me.cmbdbs.FormattingEnabled = True
        Me.cmbdbs.Location = New System.Drawing.Point(392, 279)
        Me.cmbdbs.Name = "cmbdbs"
        Me.cmbdbs.Size = New System.Drawing.Size(110, 21)
        Me.cmbdbs.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(391, 262)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Select all for dbs"
        '
        'comseldataX
        '
        Me.comseldataX.BackColor = System.Drawing.SystemColors.Control
        Me.comseldataX.Cursor = System.Windows.Forms.Cursors.Default
        Me.comseldataX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comseldataX.Location = New System.Drawing.Point(394, 192)
        Me.comseldataX.Name = "comseldataX"
        Me.comseldataX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comseldataX.Size = New System.Drawing.Size(108, 25)
        Me.comseldataX.TabIndex = 16
        Me.comseldataX.Text = "All Data Except this"
        Me.comseldataX.UseVisualStyleBackColor = True
        '
        'dbawin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(525, 449)
        Me.Controls.Add(Me.comseldataX)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbdbs)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me._comalld_2)
        Me.Controls.Add(Me._comalld_1)
        Me.Controls.Add(Me._comalld_0)
        Me.Controls.Add(Me.FramePlus1)
        Me.Controls.Add(Me._comall_1)
        Me.Controls.Add(Me._comall_0)
        Me.Controls.Add(Me.comcan)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.lstwin)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbawin"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tile Selected Windows"
        Me.FramePlus1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbdbs As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents comseldataX As System.Windows.Forms.Button
#End Region 
End Class
