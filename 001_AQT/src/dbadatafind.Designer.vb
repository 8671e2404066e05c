<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbadatafind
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
	Public WithEvents _optsearch_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optsearch_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optsearch_2 As System.Windows.Forms.RadioButton
	Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	Public WithEvents txtsearch As System.Windows.Forms.TextBox
	Public WithEvents comshowall As System.Windows.Forms.Button
	Public WithEvents comcancel As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents txtsearch2 As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents optsearch As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FramePlus1 = New System.Windows.Forms.GroupBox
        Me._optsearch_0 = New System.Windows.Forms.RadioButton
        Me._optsearch_1 = New System.Windows.Forms.RadioButton
        Me._optsearch_2 = New System.Windows.Forms.RadioButton
        Me.txtsearch = New System.Windows.Forms.TextBox
        Me.comshowall = New System.Windows.Forms.Button
        Me.comcancel = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.txtsearch2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optsearch = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.FramePlus1.SuspendLayout()
        CType(Me.optsearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FramePlus1
        '
        Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus1.Controls.Add(Me._optsearch_0)
        Me.FramePlus1.Controls.Add(Me._optsearch_1)
        Me.FramePlus1.Controls.Add(Me._optsearch_2)
        Me.FramePlus1.ForeColor = System.Drawing.Color.Blue
        Me.FramePlus1.Location = New System.Drawing.Point(8, 96)
        Me.FramePlus1.Name = "FramePlus1"
        Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus1.Size = New System.Drawing.Size(361, 89)
        Me.FramePlus1.TabIndex = 7
        Me.FramePlus1.TabStop = False
        Me.FramePlus1.Text = "Search Type"
        '
        '_optsearch_0
        '
        Me._optsearch_0.BackColor = System.Drawing.SystemColors.Control
        Me._optsearch_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optsearch_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optsearch.SetIndex(Me._optsearch_0, CType(0, Short))
        Me._optsearch_0.Location = New System.Drawing.Point(8, 16)
        Me._optsearch_0.Name = "_optsearch_0"
        Me._optsearch_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optsearch_0.Size = New System.Drawing.Size(285, 18)
        Me._optsearch_0.TabIndex = 10
        Me._optsearch_0.TabStop = True
        Me._optsearch_0.Text = "Standard (stop on first cell that matches)"
        Me._optsearch_0.UseVisualStyleBackColor = False
        '
        '_optsearch_1
        '
        Me._optsearch_1.BackColor = System.Drawing.SystemColors.Control
        Me._optsearch_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optsearch_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optsearch.SetIndex(Me._optsearch_1, CType(1, Short))
        Me._optsearch_1.Location = New System.Drawing.Point(8, 40)
        Me._optsearch_1.Name = "_optsearch_1"
        Me._optsearch_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optsearch_1.Size = New System.Drawing.Size(347, 18)
        Me._optsearch_1.TabIndex = 9
        Me._optsearch_1.TabStop = True
        Me._optsearch_1.Text = "Hide the rows that do not match (can be slow for large tables)"
        Me._optsearch_1.UseVisualStyleBackColor = False
        '
        '_optsearch_2
        '
        Me._optsearch_2.BackColor = System.Drawing.SystemColors.Control
        Me._optsearch_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optsearch_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optsearch.SetIndex(Me._optsearch_2, CType(2, Short))
        Me._optsearch_2.Location = New System.Drawing.Point(8, 64)
        Me._optsearch_2.Name = "_optsearch_2"
        Me._optsearch_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optsearch_2.Size = New System.Drawing.Size(276, 19)
        Me._optsearch_2.TabIndex = 8
        Me._optsearch_2.TabStop = True
        Me._optsearch_2.Text = "Highlight the cells that match"
        Me._optsearch_2.UseVisualStyleBackColor = False
        '
        'txtsearch
        '
        Me.txtsearch.AcceptsReturn = True
        Me.txtsearch.BackColor = System.Drawing.SystemColors.Window
        Me.txtsearch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsearch.Location = New System.Drawing.Point(8, 24)
        Me.txtsearch.MaxLength = 0
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsearch.Size = New System.Drawing.Size(266, 20)
        Me.txtsearch.TabIndex = 5
        '
        'comshowall
        '
        Me.comshowall.BackColor = System.Drawing.SystemColors.Control
        Me.comshowall.Cursor = System.Windows.Forms.Cursors.Default
        Me.comshowall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comshowall.Location = New System.Drawing.Point(280, 70)
        Me.comshowall.Name = "comshowall"
        Me.comshowall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comshowall.Size = New System.Drawing.Size(89, 25)
        Me.comshowall.TabIndex = 3
        Me.comshowall.Text = "UnHide all rows"
        Me.comshowall.UseVisualStyleBackColor = True
        '
        'comcancel
        '
        Me.comcancel.BackColor = System.Drawing.SystemColors.Control
        Me.comcancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcancel.Location = New System.Drawing.Point(280, 39)
        Me.comcancel.Name = "comcancel"
        Me.comcancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcancel.Size = New System.Drawing.Size(89, 25)
        Me.comcancel.TabIndex = 2
        Me.comcancel.Text = "Cancel"
        Me.comcancel.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(280, 8)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(89, 25)
        Me.comok.TabIndex = 1
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'txtsearch2
        '
        Me.txtsearch2.AcceptsReturn = True
        Me.txtsearch2.BackColor = System.Drawing.SystemColors.Window
        Me.txtsearch2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsearch2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsearch2.Location = New System.Drawing.Point(8, 64)
        Me.txtsearch2.MaxLength = 0
        Me.txtsearch2.Name = "txtsearch2"
        Me.txtsearch2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsearch2.Size = New System.Drawing.Size(266, 20)
        Me.txtsearch2.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(8, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(361, 33)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "This will search the data grid for a particular string. It will not re-query the " & _
            "database"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "and also contain"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(201, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Find rows that contain"
        '
        'dbadatafind
        '
        Me.AcceptButton = Me.comok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comcancel
        Me.ClientSize = New System.Drawing.Size(385, 228)
        Me.Controls.Add(Me.FramePlus1)
        Me.Controls.Add(Me.txtsearch)
        Me.Controls.Add(Me.comshowall)
        Me.Controls.Add(Me.comcancel)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.txtsearch2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbadatafind"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Find String"
        Me.FramePlus1.ResumeLayout(False)
        CType(Me.optsearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
