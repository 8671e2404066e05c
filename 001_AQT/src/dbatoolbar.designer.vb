<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbatoolbar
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
	Public WithEvents comhelp As System.Windows.Forms.Button
	Public WithEvents _optcap_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optcap_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optcap_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optcap_0 As System.Windows.Forms.RadioButton
	Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	Public WithEvents comdef As System.Windows.Forms.Button
	Public WithEvents comcan As System.Windows.Forms.Button
	Public WithEvents comadd As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comhelp = New System.Windows.Forms.Button
        Me.FramePlus1 = New System.Windows.Forms.GroupBox
        Me._optcap_3 = New System.Windows.Forms.RadioButton
        Me._optcap_2 = New System.Windows.Forms.RadioButton
        Me._optcap_1 = New System.Windows.Forms.RadioButton
        Me._optcap_0 = New System.Windows.Forms.RadioButton
        Me.comdef = New System.Windows.Forms.Button
        Me.comcan = New System.Windows.Forms.Button
        Me.comadd = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optcap = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.xg = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.gbStyles = New System.Windows.Forms.GroupBox
        Me.rbOffice = New System.Windows.Forms.RadioButton
        Me.rbXP = New System.Windows.Forms.RadioButton
        Me.rbClassic = New System.Windows.Forms.RadioButton
        Me.comdown = New System.Windows.Forms.Button
        Me.comup = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.FramePlus1.SuspendLayout()
        CType(Me.optcap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbStyles.SuspendLayout()
        Me.SuspendLayout()
        '
        'comhelp
        '
        Me.comhelp.BackColor = System.Drawing.SystemColors.Control
        Me.comhelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.comhelp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.comhelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comhelp.Location = New System.Drawing.Point(440, 432)
        Me.comhelp.Name = "comhelp"
        Me.comhelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comhelp.Size = New System.Drawing.Size(97, 25)
        Me.comhelp.TabIndex = 14
        Me.comhelp.Text = "Help"
        Me.comhelp.UseVisualStyleBackColor = True
        '
        'FramePlus1
        '
        Me.FramePlus1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
        Me.FramePlus1.Controls.Add(Me._optcap_3)
        Me.FramePlus1.Controls.Add(Me._optcap_2)
        Me.FramePlus1.Controls.Add(Me._optcap_1)
        Me.FramePlus1.Controls.Add(Me._optcap_0)
        Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FramePlus1.Location = New System.Drawing.Point(466, 288)
        Me.FramePlus1.Name = "FramePlus1"
        Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FramePlus1.Size = New System.Drawing.Size(153, 121)
        Me.FramePlus1.TabIndex = 5
        Me.FramePlus1.TabStop = False
        Me.FramePlus1.Text = "Toolbar Style"
        '
        '_optcap_3
        '
        Me._optcap_3.BackColor = System.Drawing.SystemColors.Control
        Me._optcap_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcap_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcap.SetIndex(Me._optcap_3, CType(3, Short))
        Me._optcap_3.Location = New System.Drawing.Point(8, 72)
        Me._optcap_3.Name = "_optcap_3"
        Me._optcap_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcap_3.Size = New System.Drawing.Size(137, 17)
        Me._optcap_3.TabIndex = 10
        Me._optcap_3.TabStop = True
        Me._optcap_3.Text = "Images with text beside"
        Me._optcap_3.UseVisualStyleBackColor = True
        '
        '_optcap_2
        '
        Me._optcap_2.BackColor = System.Drawing.SystemColors.Control
        Me._optcap_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcap_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcap.SetIndex(Me._optcap_2, CType(2, Short))
        Me._optcap_2.Location = New System.Drawing.Point(8, 96)
        Me._optcap_2.Name = "_optcap_2"
        Me._optcap_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcap_2.Size = New System.Drawing.Size(97, 17)
        Me._optcap_2.TabIndex = 8
        Me._optcap_2.TabStop = True
        Me._optcap_2.Text = "Text only"
        Me._optcap_2.UseVisualStyleBackColor = True
        '
        '_optcap_1
        '
        Me._optcap_1.BackColor = System.Drawing.SystemColors.Control
        Me._optcap_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcap_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcap.SetIndex(Me._optcap_1, CType(1, Short))
        Me._optcap_1.Location = New System.Drawing.Point(8, 48)
        Me._optcap_1.Name = "_optcap_1"
        Me._optcap_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcap_1.Size = New System.Drawing.Size(137, 17)
        Me._optcap_1.TabIndex = 7
        Me._optcap_1.TabStop = True
        Me._optcap_1.Text = "Images with text below"
        Me._optcap_1.UseVisualStyleBackColor = True
        '
        '_optcap_0
        '
        Me._optcap_0.BackColor = System.Drawing.SystemColors.Control
        Me._optcap_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optcap_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optcap.SetIndex(Me._optcap_0, CType(0, Short))
        Me._optcap_0.Location = New System.Drawing.Point(8, 24)
        Me._optcap_0.Name = "_optcap_0"
        Me._optcap_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optcap_0.Size = New System.Drawing.Size(97, 17)
        Me._optcap_0.TabIndex = 6
        Me._optcap_0.TabStop = True
        Me._optcap_0.Text = "Images only"
        Me._optcap_0.UseVisualStyleBackColor = True
        '
        'comdef
        '
        Me.comdef.BackColor = System.Drawing.SystemColors.Control
        Me.comdef.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdef.Location = New System.Drawing.Point(152, 432)
        Me.comdef.Name = "comdef"
        Me.comdef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdef.Size = New System.Drawing.Size(97, 25)
        Me.comdef.TabIndex = 4
        Me.comdef.Text = "Revert to default"
        Me.comdef.UseVisualStyleBackColor = True
        '
        'comcan
        '
        Me.comcan.BackColor = System.Drawing.SystemColors.Control
        Me.comcan.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcan.Location = New System.Drawing.Point(296, 432)
        Me.comcan.Name = "comcan"
        Me.comcan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcan.Size = New System.Drawing.Size(97, 25)
        Me.comcan.TabIndex = 3
        Me.comcan.Text = "Cancel"
        Me.comcan.UseVisualStyleBackColor = True
        '
        'comadd
        '
        Me.comadd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comadd.BackColor = System.Drawing.SystemColors.Control
        Me.comadd.Cursor = System.Windows.Forms.Cursors.Default
        Me.comadd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comadd.Location = New System.Drawing.Point(466, 28)
        Me.comadd.Name = "comadd"
        Me.comadd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comadd.Size = New System.Drawing.Size(121, 25)
        Me.comadd.TabIndex = 2
        Me.comadd.Text = "Add separator"
        Me.comadd.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(16, 432)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(97, 25)
        Me.comok.TabIndex = 1
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(16, 412)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(513, 17)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Note: some menu items are context sensitive, so will only appear in particular ci" & _
            "rcumstances"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(463, 161)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(145, 33)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Note: this option applies to all windows"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(353, 17)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "You can change the order by dragging entries up and down"
        '
        'xg
        '
        Me.xg.DataRowTemplate = Me.dataRowTemplate1
        Me.xg.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.xg.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xg.Location = New System.Drawing.Point(19, 28)
        Me.xg.Name = "xg"
        Me.xg.Size = New System.Drawing.Size(430, 381)
        Me.xg.TabIndex = 15
        Me.xg.UIStyle = CType(2, Xceed.UI.UIStyle)
        Me.GroupByRow1.Visible = False
        Me.ColumnManagerRow1.AllowColumnReorder = False
        '
        'gbStyles
        '
        Me.gbStyles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbStyles.Controls.Add(Me.rbOffice)
        Me.gbStyles.Controls.Add(Me.rbXP)
        Me.gbStyles.Controls.Add(Me.rbClassic)
        Me.gbStyles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbStyles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbStyles.Location = New System.Drawing.Point(466, 67)
        Me.gbStyles.Name = "gbStyles"
        Me.gbStyles.Size = New System.Drawing.Size(153, 91)
        Me.gbStyles.TabIndex = 16
        Me.gbStyles.TabStop = False
        Me.gbStyles.Text = "Visual Styles"
        '
        'rbOffice
        '
        Me.rbOffice.AutoSize = True
        Me.rbOffice.Location = New System.Drawing.Point(13, 65)
        Me.rbOffice.Name = "rbOffice"
        Me.rbOffice.Size = New System.Drawing.Size(80, 17)
        Me.rbOffice.TabIndex = 2
        Me.rbOffice.TabStop = True
        Me.rbOffice.Text = "Office 2003"
        Me.rbOffice.UseVisualStyleBackColor = True
        '
        'rbXP
        '
        Me.rbXP.AutoSize = True
        Me.rbXP.Location = New System.Drawing.Point(13, 42)
        Me.rbXP.Name = "rbXP"
        Me.rbXP.Size = New System.Drawing.Size(39, 17)
        Me.rbXP.TabIndex = 1
        Me.rbXP.TabStop = True
        Me.rbXP.Text = "XP"
        Me.rbXP.UseVisualStyleBackColor = True
        '
        'rbClassic
        '
        Me.rbClassic.AutoSize = True
        Me.rbClassic.Location = New System.Drawing.Point(13, 19)
        Me.rbClassic.Name = "rbClassic"
        Me.rbClassic.Size = New System.Drawing.Size(58, 17)
        Me.rbClassic.TabIndex = 0
        Me.rbClassic.TabStop = True
        Me.rbClassic.Text = "Classic"
        Me.rbClassic.UseVisualStyleBackColor = True
        '
        'comdown
        '
        Me.comdown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comdown.Location = New System.Drawing.Point(466, 235)
        Me.comdown.Name = "comdown"
        Me.comdown.Size = New System.Drawing.Size(54, 22)
        Me.comdown.TabIndex = 18
        Me.comdown.Text = "Down"
        Me.comdown.UseVisualStyleBackColor = True
        '
        'comup
        '
        Me.comup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comup.Location = New System.Drawing.Point(466, 207)
        Me.comup.Name = "comup"
        Me.comup.Size = New System.Drawing.Size(54, 22)
        Me.comup.TabIndex = 17
        Me.comup.Text = "Up"
        Me.comup.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(536, 226)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Move Row"
        '
        'dbatoolbar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(627, 472)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.comdown)
        Me.Controls.Add(Me.comup)
        Me.Controls.Add(Me.gbStyles)
        Me.Controls.Add(Me.xg)
        Me.Controls.Add(Me.comhelp)
        Me.Controls.Add(Me.FramePlus1)
        Me.Controls.Add(Me.comdef)
        Me.Controls.Add(Me.comcan)
        Me.Controls.Add(Me.comadd)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbatoolbar"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customize Toolbar"
        Me.FramePlus1.ResumeLayout(False)
        CType(Me.optcap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbStyles.ResumeLayout(False)
        Me.gbStyles.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbStyles As System.Windows.Forms.GroupBox
    Friend WithEvents rbOffice As System.Windows.Forms.RadioButton
    Friend WithEvents rbXP As System.Windows.Forms.RadioButton
    Friend WithEvents rbClassic As System.Windows.Forms.RadioButton
    Friend WithEvents comdown As System.Windows.Forms.Button
    Friend WithEvents comup As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents xg As Xceed.Grid.GridControl
    Private WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Private WithEvents GroupByRow1 As Xceed.Grid.GroupByRow
    Private WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow

    Public WithEvents optcap As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray

#End Region
End Class
