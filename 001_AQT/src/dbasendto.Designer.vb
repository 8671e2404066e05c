<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbasendto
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._chkdef_9 = New System.Windows.Forms.CheckBox
        Me._chkdef_8 = New System.Windows.Forms.CheckBox
        Me._chkdef_7 = New System.Windows.Forms.CheckBox
        Me._chkdef_6 = New System.Windows.Forms.CheckBox
        Me._chkdef_5 = New System.Windows.Forms.CheckBox
        Me._chkdef_4 = New System.Windows.Forms.CheckBox
        Me._chkdef_3 = New System.Windows.Forms.CheckBox
        Me._chkdef_2 = New System.Windows.Forms.CheckBox
        Me._chkdef_1 = New System.Windows.Forms.CheckBox
        Me._chkdef_0 = New System.Windows.Forms.CheckBox
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.comcan = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me._comsel_9 = New System.Windows.Forms.Button
        Me._comsel_8 = New System.Windows.Forms.Button
        Me._comsel_7 = New System.Windows.Forms.Button
        Me._comsel_6 = New System.Windows.Forms.Button
        Me._comsel_5 = New System.Windows.Forms.Button
        Me._comsel_4 = New System.Windows.Forms.Button
        Me._comsel_3 = New System.Windows.Forms.Button
        Me._comsel_2 = New System.Windows.Forms.Button
        Me._comsel_1 = New System.Windows.Forms.Button
        Me._txtprog_9 = New System.Windows.Forms.TextBox
        Me._txtprog_8 = New System.Windows.Forms.TextBox
        Me._txtprog_7 = New System.Windows.Forms.TextBox
        Me._txtprog_6 = New System.Windows.Forms.TextBox
        Me._txtprog_5 = New System.Windows.Forms.TextBox
        Me._txtprog_4 = New System.Windows.Forms.TextBox
        Me._txtprog_3 = New System.Windows.Forms.TextBox
        Me._txtprog_2 = New System.Windows.Forms.TextBox
        Me._txtprog_1 = New System.Windows.Forms.TextBox
        Me._txtftype_9 = New System.Windows.Forms.TextBox
        Me._txtftype_8 = New System.Windows.Forms.TextBox
        Me._txtftype_7 = New System.Windows.Forms.TextBox
        Me._txtftype_6 = New System.Windows.Forms.TextBox
        Me._txtftype_5 = New System.Windows.Forms.TextBox
        Me._txtftype_4 = New System.Windows.Forms.TextBox
        Me._txtftype_3 = New System.Windows.Forms.TextBox
        Me._txtftype_2 = New System.Windows.Forms.TextBox
        Me._txtftype_1 = New System.Windows.Forms.TextBox
        Me._txtdesc_9 = New System.Windows.Forms.TextBox
        Me._txtdesc_8 = New System.Windows.Forms.TextBox
        Me._txtdesc_7 = New System.Windows.Forms.TextBox
        Me._txtdesc_6 = New System.Windows.Forms.TextBox
        Me._txtdesc_5 = New System.Windows.Forms.TextBox
        Me._txtdesc_4 = New System.Windows.Forms.TextBox
        Me._txtdesc_3 = New System.Windows.Forms.TextBox
        Me._txtdesc_2 = New System.Windows.Forms.TextBox
        Me._txtdesc_1 = New System.Windows.Forms.TextBox
        Me._comsel_0 = New System.Windows.Forms.Button
        Me._txtprog_0 = New System.Windows.Forms.TextBox
        Me._txtftype_0 = New System.Windows.Forms.TextBox
        Me._txtdesc_0 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkdef = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.comsel = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.txtdesc = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtftype = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtprog = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.chkdef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtftype, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtprog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_chkdef_9
        '
        Me._chkdef_9.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_9, CType(9, Short))
        Me._chkdef_9.Location = New System.Drawing.Point(168, 240)
        Me._chkdef_9.Name = "_chkdef_9"
        Me._chkdef_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_9.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_9.TabIndex = 56
        Me._chkdef_9.Text = "f"
        Me._chkdef_9.UseCompatibleTextRendering = True
        Me._chkdef_9.UseVisualStyleBackColor = True
        '
        '_chkdef_8
        '
        Me._chkdef_8.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_8, CType(8, Short))
        Me._chkdef_8.Location = New System.Drawing.Point(168, 216)
        Me._chkdef_8.Name = "_chkdef_8"
        Me._chkdef_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_8.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_8.TabIndex = 55
        Me._chkdef_8.Text = "f"
        Me._chkdef_8.UseCompatibleTextRendering = True
        Me._chkdef_8.UseVisualStyleBackColor = True
        '
        '_chkdef_7
        '
        Me._chkdef_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_7, CType(7, Short))
        Me._chkdef_7.Location = New System.Drawing.Point(168, 192)
        Me._chkdef_7.Name = "_chkdef_7"
        Me._chkdef_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_7.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_7.TabIndex = 54
        Me._chkdef_7.Text = "f"
        Me._chkdef_7.UseCompatibleTextRendering = True
        Me._chkdef_7.UseVisualStyleBackColor = True
        '
        '_chkdef_6
        '
        Me._chkdef_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_6, CType(6, Short))
        Me._chkdef_6.Location = New System.Drawing.Point(168, 168)
        Me._chkdef_6.Name = "_chkdef_6"
        Me._chkdef_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_6.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_6.TabIndex = 53
        Me._chkdef_6.Text = "f"
        Me._chkdef_6.UseCompatibleTextRendering = True
        Me._chkdef_6.UseVisualStyleBackColor = True
        '
        '_chkdef_5
        '
        Me._chkdef_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_5, CType(5, Short))
        Me._chkdef_5.Location = New System.Drawing.Point(168, 144)
        Me._chkdef_5.Name = "_chkdef_5"
        Me._chkdef_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_5.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_5.TabIndex = 52
        Me._chkdef_5.Text = "f"
        Me._chkdef_5.UseCompatibleTextRendering = True
        Me._chkdef_5.UseVisualStyleBackColor = True
        '
        '_chkdef_4
        '
        Me._chkdef_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_4, CType(4, Short))
        Me._chkdef_4.Location = New System.Drawing.Point(168, 120)
        Me._chkdef_4.Name = "_chkdef_4"
        Me._chkdef_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_4.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_4.TabIndex = 51
        Me._chkdef_4.Text = "f"
        Me._chkdef_4.UseCompatibleTextRendering = True
        Me._chkdef_4.UseVisualStyleBackColor = True
        '
        '_chkdef_3
        '
        Me._chkdef_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_3, CType(3, Short))
        Me._chkdef_3.Location = New System.Drawing.Point(168, 96)
        Me._chkdef_3.Name = "_chkdef_3"
        Me._chkdef_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_3.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_3.TabIndex = 50
        Me._chkdef_3.Text = "f"
        Me._chkdef_3.UseCompatibleTextRendering = True
        Me._chkdef_3.UseVisualStyleBackColor = True
        '
        '_chkdef_2
        '
        Me._chkdef_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_2, CType(2, Short))
        Me._chkdef_2.Location = New System.Drawing.Point(168, 72)
        Me._chkdef_2.Name = "_chkdef_2"
        Me._chkdef_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_2.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_2.TabIndex = 49
        Me._chkdef_2.Text = "f"
        Me._chkdef_2.UseCompatibleTextRendering = True
        Me._chkdef_2.UseVisualStyleBackColor = True
        '
        '_chkdef_1
        '
        Me._chkdef_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_1, CType(1, Short))
        Me._chkdef_1.Location = New System.Drawing.Point(168, 48)
        Me._chkdef_1.Name = "_chkdef_1"
        Me._chkdef_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_1.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_1.TabIndex = 48
        Me._chkdef_1.Text = "Check1"
        Me._chkdef_1.UseVisualStyleBackColor = True
        '
        '_chkdef_0
        '
        Me._chkdef_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkdef_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkdef_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdef.SetIndex(Me._chkdef_0, CType(0, Short))
        Me._chkdef_0.Location = New System.Drawing.Point(168, 24)
        Me._chkdef_0.Name = "_chkdef_0"
        Me._chkdef_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkdef_0.Size = New System.Drawing.Size(17, 17)
        Me._chkdef_0.TabIndex = 47
        Me._chkdef_0.Text = "Check1"
        Me._chkdef_0.UseVisualStyleBackColor = True
        '
        'comcan
        '
        Me.comcan.BackColor = System.Drawing.SystemColors.Control
        Me.comcan.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcan.Location = New System.Drawing.Point(264, 368)
        Me.comcan.Name = "comcan"
        Me.comcan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcan.Size = New System.Drawing.Size(89, 25)
        Me.comcan.TabIndex = 45
        Me.comcan.Text = "Cancel"
        Me.comcan.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(96, 368)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(89, 25)
        Me.comok.TabIndex = 44
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        '_comsel_9
        '
        Me._comsel_9.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_9, CType(9, Short))
        Me._comsel_9.Location = New System.Drawing.Point(480, 240)
        Me._comsel_9.Name = "_comsel_9"
        Me._comsel_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_9.Size = New System.Drawing.Size(49, 19)
        Me._comsel_9.TabIndex = 43
        Me._comsel_9.Text = "Select"
        Me._comsel_9.UseVisualStyleBackColor = True
        '
        '_comsel_8
        '
        Me._comsel_8.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_8, CType(8, Short))
        Me._comsel_8.Location = New System.Drawing.Point(480, 216)
        Me._comsel_8.Name = "_comsel_8"
        Me._comsel_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_8.Size = New System.Drawing.Size(49, 19)
        Me._comsel_8.TabIndex = 42
        Me._comsel_8.Text = "Select"
        Me._comsel_8.UseVisualStyleBackColor = True
        '
        '_comsel_7
        '
        Me._comsel_7.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_7, CType(7, Short))
        Me._comsel_7.Location = New System.Drawing.Point(480, 192)
        Me._comsel_7.Name = "_comsel_7"
        Me._comsel_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_7.Size = New System.Drawing.Size(49, 19)
        Me._comsel_7.TabIndex = 41
        Me._comsel_7.Text = "Select"
        Me._comsel_7.UseVisualStyleBackColor = True
        '
        '_comsel_6
        '
        Me._comsel_6.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_6, CType(6, Short))
        Me._comsel_6.Location = New System.Drawing.Point(480, 168)
        Me._comsel_6.Name = "_comsel_6"
        Me._comsel_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_6.Size = New System.Drawing.Size(49, 19)
        Me._comsel_6.TabIndex = 40
        Me._comsel_6.Text = "Select"
        Me._comsel_6.UseVisualStyleBackColor = True
        '
        '_comsel_5
        '
        Me._comsel_5.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_5, CType(5, Short))
        Me._comsel_5.Location = New System.Drawing.Point(480, 144)
        Me._comsel_5.Name = "_comsel_5"
        Me._comsel_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_5.Size = New System.Drawing.Size(49, 19)
        Me._comsel_5.TabIndex = 39
        Me._comsel_5.Text = "Select"
        Me._comsel_5.UseVisualStyleBackColor = True
        '
        '_comsel_4
        '
        Me._comsel_4.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_4, CType(4, Short))
        Me._comsel_4.Location = New System.Drawing.Point(480, 120)
        Me._comsel_4.Name = "_comsel_4"
        Me._comsel_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_4.Size = New System.Drawing.Size(49, 19)
        Me._comsel_4.TabIndex = 38
        Me._comsel_4.Text = "Select"
        Me._comsel_4.UseVisualStyleBackColor = True
        '
        '_comsel_3
        '
        Me._comsel_3.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_3, CType(3, Short))
        Me._comsel_3.Location = New System.Drawing.Point(480, 96)
        Me._comsel_3.Name = "_comsel_3"
        Me._comsel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_3.Size = New System.Drawing.Size(49, 19)
        Me._comsel_3.TabIndex = 37
        Me._comsel_3.Text = "Select"
        Me._comsel_3.UseVisualStyleBackColor = True
        '
        '_comsel_2
        '
        Me._comsel_2.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_2, CType(2, Short))
        Me._comsel_2.Location = New System.Drawing.Point(480, 72)
        Me._comsel_2.Name = "_comsel_2"
        Me._comsel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_2.Size = New System.Drawing.Size(49, 19)
        Me._comsel_2.TabIndex = 36
        Me._comsel_2.Text = "Select"
        Me._comsel_2.UseVisualStyleBackColor = True
        '
        '_comsel_1
        '
        Me._comsel_1.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_1, CType(1, Short))
        Me._comsel_1.Location = New System.Drawing.Point(480, 48)
        Me._comsel_1.Name = "_comsel_1"
        Me._comsel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_1.Size = New System.Drawing.Size(49, 19)
        Me._comsel_1.TabIndex = 35
        Me._comsel_1.Text = "Select"
        Me._comsel_1.UseVisualStyleBackColor = True
        '
        '_txtprog_9
        '
        Me._txtprog_9.AcceptsReturn = True
        Me._txtprog_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_9, CType(9, Short))
        Me._txtprog_9.Location = New System.Drawing.Point(208, 240)
        Me._txtprog_9.MaxLength = 0
        Me._txtprog_9.Name = "_txtprog_9"
        Me._txtprog_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_9.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_9.TabIndex = 29
        '
        '_txtprog_8
        '
        Me._txtprog_8.AcceptsReturn = True
        Me._txtprog_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_8, CType(8, Short))
        Me._txtprog_8.Location = New System.Drawing.Point(208, 216)
        Me._txtprog_8.MaxLength = 0
        Me._txtprog_8.Name = "_txtprog_8"
        Me._txtprog_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_8.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_8.TabIndex = 26
        '
        '_txtprog_7
        '
        Me._txtprog_7.AcceptsReturn = True
        Me._txtprog_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_7, CType(7, Short))
        Me._txtprog_7.Location = New System.Drawing.Point(208, 192)
        Me._txtprog_7.MaxLength = 0
        Me._txtprog_7.Name = "_txtprog_7"
        Me._txtprog_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_7.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_7.TabIndex = 23
        '
        '_txtprog_6
        '
        Me._txtprog_6.AcceptsReturn = True
        Me._txtprog_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_6, CType(6, Short))
        Me._txtprog_6.Location = New System.Drawing.Point(208, 168)
        Me._txtprog_6.MaxLength = 0
        Me._txtprog_6.Name = "_txtprog_6"
        Me._txtprog_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_6.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_6.TabIndex = 20
        '
        '_txtprog_5
        '
        Me._txtprog_5.AcceptsReturn = True
        Me._txtprog_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_5, CType(5, Short))
        Me._txtprog_5.Location = New System.Drawing.Point(208, 144)
        Me._txtprog_5.MaxLength = 0
        Me._txtprog_5.Name = "_txtprog_5"
        Me._txtprog_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_5.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_5.TabIndex = 17
        '
        '_txtprog_4
        '
        Me._txtprog_4.AcceptsReturn = True
        Me._txtprog_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_4, CType(4, Short))
        Me._txtprog_4.Location = New System.Drawing.Point(208, 120)
        Me._txtprog_4.MaxLength = 0
        Me._txtprog_4.Name = "_txtprog_4"
        Me._txtprog_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_4.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_4.TabIndex = 14
        '
        '_txtprog_3
        '
        Me._txtprog_3.AcceptsReturn = True
        Me._txtprog_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_3, CType(3, Short))
        Me._txtprog_3.Location = New System.Drawing.Point(208, 96)
        Me._txtprog_3.MaxLength = 0
        Me._txtprog_3.Name = "_txtprog_3"
        Me._txtprog_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_3.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_3.TabIndex = 11
        '
        '_txtprog_2
        '
        Me._txtprog_2.AcceptsReturn = True
        Me._txtprog_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_2, CType(2, Short))
        Me._txtprog_2.Location = New System.Drawing.Point(208, 72)
        Me._txtprog_2.MaxLength = 0
        Me._txtprog_2.Name = "_txtprog_2"
        Me._txtprog_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_2.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_2.TabIndex = 8
        '
        '_txtprog_1
        '
        Me._txtprog_1.AcceptsReturn = True
        Me._txtprog_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_1, CType(1, Short))
        Me._txtprog_1.Location = New System.Drawing.Point(208, 48)
        Me._txtprog_1.MaxLength = 0
        Me._txtprog_1.Name = "_txtprog_1"
        Me._txtprog_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_1.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_1.TabIndex = 5
        '
        '_txtftype_9
        '
        Me._txtftype_9.AcceptsReturn = True
        Me._txtftype_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_9, CType(9, Short))
        Me._txtftype_9.Location = New System.Drawing.Point(88, 240)
        Me._txtftype_9.MaxLength = 0
        Me._txtftype_9.Name = "_txtftype_9"
        Me._txtftype_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_9.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_9.TabIndex = 28
        '
        '_txtftype_8
        '
        Me._txtftype_8.AcceptsReturn = True
        Me._txtftype_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_8, CType(8, Short))
        Me._txtftype_8.Location = New System.Drawing.Point(88, 216)
        Me._txtftype_8.MaxLength = 0
        Me._txtftype_8.Name = "_txtftype_8"
        Me._txtftype_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_8.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_8.TabIndex = 25
        '
        '_txtftype_7
        '
        Me._txtftype_7.AcceptsReturn = True
        Me._txtftype_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_7, CType(7, Short))
        Me._txtftype_7.Location = New System.Drawing.Point(88, 192)
        Me._txtftype_7.MaxLength = 0
        Me._txtftype_7.Name = "_txtftype_7"
        Me._txtftype_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_7.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_7.TabIndex = 22
        '
        '_txtftype_6
        '
        Me._txtftype_6.AcceptsReturn = True
        Me._txtftype_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_6, CType(6, Short))
        Me._txtftype_6.Location = New System.Drawing.Point(88, 168)
        Me._txtftype_6.MaxLength = 0
        Me._txtftype_6.Name = "_txtftype_6"
        Me._txtftype_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_6.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_6.TabIndex = 19
        '
        '_txtftype_5
        '
        Me._txtftype_5.AcceptsReturn = True
        Me._txtftype_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_5, CType(5, Short))
        Me._txtftype_5.Location = New System.Drawing.Point(88, 144)
        Me._txtftype_5.MaxLength = 0
        Me._txtftype_5.Name = "_txtftype_5"
        Me._txtftype_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_5.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_5.TabIndex = 16
        '
        '_txtftype_4
        '
        Me._txtftype_4.AcceptsReturn = True
        Me._txtftype_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_4, CType(4, Short))
        Me._txtftype_4.Location = New System.Drawing.Point(88, 120)
        Me._txtftype_4.MaxLength = 0
        Me._txtftype_4.Name = "_txtftype_4"
        Me._txtftype_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_4.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_4.TabIndex = 13
        '
        '_txtftype_3
        '
        Me._txtftype_3.AcceptsReturn = True
        Me._txtftype_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_3, CType(3, Short))
        Me._txtftype_3.Location = New System.Drawing.Point(88, 96)
        Me._txtftype_3.MaxLength = 0
        Me._txtftype_3.Name = "_txtftype_3"
        Me._txtftype_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_3.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_3.TabIndex = 10
        '
        '_txtftype_2
        '
        Me._txtftype_2.AcceptsReturn = True
        Me._txtftype_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_2, CType(2, Short))
        Me._txtftype_2.Location = New System.Drawing.Point(88, 72)
        Me._txtftype_2.MaxLength = 0
        Me._txtftype_2.Name = "_txtftype_2"
        Me._txtftype_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_2.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_2.TabIndex = 7
        '
        '_txtftype_1
        '
        Me._txtftype_1.AcceptsReturn = True
        Me._txtftype_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_1, CType(1, Short))
        Me._txtftype_1.Location = New System.Drawing.Point(88, 48)
        Me._txtftype_1.MaxLength = 0
        Me._txtftype_1.Name = "_txtftype_1"
        Me._txtftype_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_1.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_1.TabIndex = 4
        '
        '_txtdesc_9
        '
        Me._txtdesc_9.AcceptsReturn = True
        Me._txtdesc_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_9, CType(9, Short))
        Me._txtdesc_9.Location = New System.Drawing.Point(8, 240)
        Me._txtdesc_9.MaxLength = 0
        Me._txtdesc_9.Name = "_txtdesc_9"
        Me._txtdesc_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_9.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_9.TabIndex = 27
        '
        '_txtdesc_8
        '
        Me._txtdesc_8.AcceptsReturn = True
        Me._txtdesc_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_8, CType(8, Short))
        Me._txtdesc_8.Location = New System.Drawing.Point(8, 216)
        Me._txtdesc_8.MaxLength = 0
        Me._txtdesc_8.Name = "_txtdesc_8"
        Me._txtdesc_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_8.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_8.TabIndex = 24
        '
        '_txtdesc_7
        '
        Me._txtdesc_7.AcceptsReturn = True
        Me._txtdesc_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_7, CType(7, Short))
        Me._txtdesc_7.Location = New System.Drawing.Point(8, 192)
        Me._txtdesc_7.MaxLength = 0
        Me._txtdesc_7.Name = "_txtdesc_7"
        Me._txtdesc_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_7.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_7.TabIndex = 21
        '
        '_txtdesc_6
        '
        Me._txtdesc_6.AcceptsReturn = True
        Me._txtdesc_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_6, CType(6, Short))
        Me._txtdesc_6.Location = New System.Drawing.Point(8, 168)
        Me._txtdesc_6.MaxLength = 0
        Me._txtdesc_6.Name = "_txtdesc_6"
        Me._txtdesc_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_6.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_6.TabIndex = 18
        '
        '_txtdesc_5
        '
        Me._txtdesc_5.AcceptsReturn = True
        Me._txtdesc_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_5, CType(5, Short))
        Me._txtdesc_5.Location = New System.Drawing.Point(8, 144)
        Me._txtdesc_5.MaxLength = 0
        Me._txtdesc_5.Name = "_txtdesc_5"
        Me._txtdesc_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_5.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_5.TabIndex = 15
        '
        '_txtdesc_4
        '
        Me._txtdesc_4.AcceptsReturn = True
        Me._txtdesc_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_4, CType(4, Short))
        Me._txtdesc_4.Location = New System.Drawing.Point(8, 120)
        Me._txtdesc_4.MaxLength = 0
        Me._txtdesc_4.Name = "_txtdesc_4"
        Me._txtdesc_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_4.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_4.TabIndex = 12
        '
        '_txtdesc_3
        '
        Me._txtdesc_3.AcceptsReturn = True
        Me._txtdesc_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_3, CType(3, Short))
        Me._txtdesc_3.Location = New System.Drawing.Point(8, 96)
        Me._txtdesc_3.MaxLength = 0
        Me._txtdesc_3.Name = "_txtdesc_3"
        Me._txtdesc_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_3.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_3.TabIndex = 9
        '
        '_txtdesc_2
        '
        Me._txtdesc_2.AcceptsReturn = True
        Me._txtdesc_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_2, CType(2, Short))
        Me._txtdesc_2.Location = New System.Drawing.Point(8, 72)
        Me._txtdesc_2.MaxLength = 0
        Me._txtdesc_2.Name = "_txtdesc_2"
        Me._txtdesc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_2.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_2.TabIndex = 6
        '
        '_txtdesc_1
        '
        Me._txtdesc_1.AcceptsReturn = True
        Me._txtdesc_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_1, CType(1, Short))
        Me._txtdesc_1.Location = New System.Drawing.Point(8, 48)
        Me._txtdesc_1.MaxLength = 0
        Me._txtdesc_1.Name = "_txtdesc_1"
        Me._txtdesc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_1.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_1.TabIndex = 3
        '
        '_comsel_0
        '
        Me._comsel_0.BackColor = System.Drawing.SystemColors.Control
        Me._comsel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comsel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.SetIndex(Me._comsel_0, CType(0, Short))
        Me._comsel_0.Location = New System.Drawing.Point(480, 24)
        Me._comsel_0.Name = "_comsel_0"
        Me._comsel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comsel_0.Size = New System.Drawing.Size(49, 19)
        Me._comsel_0.TabIndex = 34
        Me._comsel_0.Text = "Select"
        Me._comsel_0.UseVisualStyleBackColor = True
        '
        '_txtprog_0
        '
        Me._txtprog_0.AcceptsReturn = True
        Me._txtprog_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtprog_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtprog_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtprog.SetIndex(Me._txtprog_0, CType(0, Short))
        Me._txtprog_0.Location = New System.Drawing.Point(208, 24)
        Me._txtprog_0.MaxLength = 0
        Me._txtprog_0.Name = "_txtprog_0"
        Me._txtprog_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtprog_0.Size = New System.Drawing.Size(257, 19)
        Me._txtprog_0.TabIndex = 2
        '
        '_txtftype_0
        '
        Me._txtftype_0.AcceptsReturn = True
        Me._txtftype_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtftype_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtftype_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtftype.SetIndex(Me._txtftype_0, CType(0, Short))
        Me._txtftype_0.Location = New System.Drawing.Point(88, 24)
        Me._txtftype_0.MaxLength = 0
        Me._txtftype_0.Name = "_txtftype_0"
        Me._txtftype_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtftype_0.Size = New System.Drawing.Size(57, 19)
        Me._txtftype_0.TabIndex = 1
        '
        '_txtdesc_0
        '
        Me._txtdesc_0.AcceptsReturn = True
        Me._txtdesc_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtdesc_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtdesc_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdesc.SetIndex(Me._txtdesc_0, CType(0, Short))
        Me._txtdesc_0.Location = New System.Drawing.Point(8, 24)
        Me._txtdesc_0.MaxLength = 0
        Me._txtdesc_0.Name = "_txtdesc_0"
        Me._txtdesc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtdesc_0.Size = New System.Drawing.Size(65, 19)
        Me._txtdesc_0.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(160, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(41, 17)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "Default"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 264)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(521, 89)
        Me.Label4.TabIndex = 33
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(208, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(121, 17)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "View with Program"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(88, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "File Type"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Description"
        '
        'dbasendto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(540, 405)
        Me.Controls.Add(Me._chkdef_9)
        Me.Controls.Add(Me._chkdef_8)
        Me.Controls.Add(Me._chkdef_7)
        Me.Controls.Add(Me._chkdef_6)
        Me.Controls.Add(Me._chkdef_5)
        Me.Controls.Add(Me._chkdef_4)
        Me.Controls.Add(Me._chkdef_3)
        Me.Controls.Add(Me._chkdef_2)
        Me.Controls.Add(Me._chkdef_1)
        Me.Controls.Add(Me._chkdef_0)
        Me.Controls.Add(Me.comcan)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me._comsel_9)
        Me.Controls.Add(Me._comsel_8)
        Me.Controls.Add(Me._comsel_7)
        Me.Controls.Add(Me._comsel_6)
        Me.Controls.Add(Me._comsel_5)
        Me.Controls.Add(Me._comsel_4)
        Me.Controls.Add(Me._comsel_3)
        Me.Controls.Add(Me._comsel_2)
        Me.Controls.Add(Me._comsel_1)
        Me.Controls.Add(Me._txtprog_9)
        Me.Controls.Add(Me._txtprog_8)
        Me.Controls.Add(Me._txtprog_7)
        Me.Controls.Add(Me._txtprog_6)
        Me.Controls.Add(Me._txtprog_5)
        Me.Controls.Add(Me._txtprog_4)
        Me.Controls.Add(Me._txtprog_3)
        Me.Controls.Add(Me._txtprog_2)
        Me.Controls.Add(Me._txtprog_1)
        Me.Controls.Add(Me._txtftype_9)
        Me.Controls.Add(Me._txtftype_8)
        Me.Controls.Add(Me._txtftype_7)
        Me.Controls.Add(Me._txtftype_6)
        Me.Controls.Add(Me._txtftype_5)
        Me.Controls.Add(Me._txtftype_4)
        Me.Controls.Add(Me._txtftype_3)
        Me.Controls.Add(Me._txtftype_2)
        Me.Controls.Add(Me._txtftype_1)
        Me.Controls.Add(Me._txtdesc_9)
        Me.Controls.Add(Me._txtdesc_8)
        Me.Controls.Add(Me._txtdesc_7)
        Me.Controls.Add(Me._txtdesc_6)
        Me.Controls.Add(Me._txtdesc_5)
        Me.Controls.Add(Me._txtdesc_4)
        Me.Controls.Add(Me._txtdesc_3)
        Me.Controls.Add(Me._txtdesc_2)
        Me.Controls.Add(Me._txtdesc_1)
        Me.Controls.Add(Me._comsel_0)
        Me.Controls.Add(Me._txtprog_0)
        Me.Controls.Add(Me._txtftype_0)
        Me.Controls.Add(Me._txtdesc_0)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbasendto"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customize View As"
        CType(Me.chkdef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.comsel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtftype, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtprog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents _chkdef_9 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_8 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_7 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_6 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkdef_0 As System.Windows.Forms.CheckBox
	Public dlgOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents comcan As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents _comsel_9 As System.Windows.Forms.Button
	Public WithEvents _comsel_8 As System.Windows.Forms.Button
	Public WithEvents _comsel_7 As System.Windows.Forms.Button
	Public WithEvents _comsel_6 As System.Windows.Forms.Button
	Public WithEvents _comsel_5 As System.Windows.Forms.Button
	Public WithEvents _comsel_4 As System.Windows.Forms.Button
	Public WithEvents _comsel_3 As System.Windows.Forms.Button
	Public WithEvents _comsel_2 As System.Windows.Forms.Button
	Public WithEvents _comsel_1 As System.Windows.Forms.Button
	Public WithEvents _txtprog_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtprog_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtprog_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtprog_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtprog_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtprog_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtprog_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtprog_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtprog_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_1 As System.Windows.Forms.TextBox
	Public WithEvents _comsel_0 As System.Windows.Forms.Button
	Public WithEvents _txtprog_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtftype_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtdesc_0 As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents chkdef As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents comsel As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents txtdesc As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtftype As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtprog As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region
End Class
