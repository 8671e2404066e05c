<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbacopy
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
	Public WithEvents _opttype_1 As System.Windows.Forms.RadioButton
	Public WithEvents _opttype_0 As System.Windows.Forms.RadioButton
	Public WithEvents frmmode As System.Windows.Forms.GroupBox
	Public WithEvents _opthead_1 As System.Windows.Forms.RadioButton
	Public WithEvents _opthead_0 As System.Windows.Forms.RadioButton
	Public WithEvents frmheader As System.Windows.Forms.GroupBox
	Public WithEvents chkquote As System.Windows.Forms.CheckBox
	Public WithEvents cmbcols As System.Windows.Forms.ComboBox
	Public WithEvents cmbrow As System.Windows.Forms.ComboBox
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents comcancel As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents opthead As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents opttype As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmmode = New System.Windows.Forms.GroupBox
        Me._opttype_1 = New System.Windows.Forms.RadioButton
        Me._opttype_0 = New System.Windows.Forms.RadioButton
        Me.frmheader = New System.Windows.Forms.GroupBox
        Me._opthead_1 = New System.Windows.Forms.RadioButton
        Me._opthead_0 = New System.Windows.Forms.RadioButton
        Me.chkquote = New System.Windows.Forms.CheckBox
        Me.cmbcols = New System.Windows.Forms.ComboBox
        Me.cmbrow = New System.Windows.Forms.ComboBox
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.statlab = New System.Windows.Forms.ToolStripStatusLabel
        Me.comcancel = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.opthead = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.opttype = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.chkhex00 = New System.Windows.Forms.CheckBox
        Me.chktrans = New System.Windows.Forms.CheckBox
        Me.frmmode.SuspendLayout()
        Me.frmheader.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.opthead, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.opttype, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmmode
        '
        Me.frmmode.BackColor = System.Drawing.SystemColors.Control
        Me.frmmode.Controls.Add(Me._opttype_1)
        Me.frmmode.Controls.Add(Me._opttype_0)
        Me.frmmode.ForeColor = System.Drawing.Color.Blue
        Me.frmmode.Location = New System.Drawing.Point(152, 72)
        Me.frmmode.Name = "frmmode"
        Me.frmmode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmmode.Size = New System.Drawing.Size(106, 57)
        Me.frmmode.TabIndex = 11
        Me.frmmode.TabStop = False
        Me.frmmode.Text = "Copy Mode"
        '
        '_opttype_1
        '
        Me._opttype_1.BackColor = System.Drawing.SystemColors.Control
        Me._opttype_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttype_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opttype.SetIndex(Me._opttype_1, CType(1, Short))
        Me._opttype_1.Location = New System.Drawing.Point(16, 32)
        Me._opttype_1.Name = "_opttype_1"
        Me._opttype_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttype_1.Size = New System.Drawing.Size(65, 17)
        Me._opttype_1.TabIndex = 13
        Me._opttype_1.TabStop = True
        Me._opttype_1.Text = "Append"
        Me._opttype_1.UseVisualStyleBackColor = False
        '
        '_opttype_0
        '
        Me._opttype_0.BackColor = System.Drawing.SystemColors.Control
        Me._opttype_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opttype_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opttype.SetIndex(Me._opttype_0, CType(0, Short))
        Me._opttype_0.Location = New System.Drawing.Point(16, 16)
        Me._opttype_0.Name = "_opttype_0"
        Me._opttype_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opttype_0.Size = New System.Drawing.Size(73, 17)
        Me._opttype_0.TabIndex = 12
        Me._opttype_0.TabStop = True
        Me._opttype_0.Text = "Replace"
        Me._opttype_0.UseVisualStyleBackColor = False
        '
        'frmheader
        '
        Me.frmheader.BackColor = System.Drawing.SystemColors.Control
        Me.frmheader.Controls.Add(Me._opthead_1)
        Me.frmheader.Controls.Add(Me._opthead_0)
        Me.frmheader.ForeColor = System.Drawing.Color.Blue
        Me.frmheader.Location = New System.Drawing.Point(8, 72)
        Me.frmheader.Name = "frmheader"
        Me.frmheader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmheader.Size = New System.Drawing.Size(114, 57)
        Me.frmheader.TabIndex = 8
        Me.frmheader.TabStop = False
        Me.frmheader.Text = "Include Header?"
        '
        '_opthead_1
        '
        Me._opthead_1.BackColor = System.Drawing.SystemColors.Control
        Me._opthead_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._opthead_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opthead.SetIndex(Me._opthead_1, CType(1, Short))
        Me._opthead_1.Location = New System.Drawing.Point(16, 32)
        Me._opthead_1.Name = "_opthead_1"
        Me._opthead_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opthead_1.Size = New System.Drawing.Size(49, 17)
        Me._opthead_1.TabIndex = 10
        Me._opthead_1.TabStop = True
        Me._opthead_1.Text = "Yes"
        Me._opthead_1.UseVisualStyleBackColor = False
        '
        '_opthead_0
        '
        Me._opthead_0.BackColor = System.Drawing.SystemColors.Control
        Me._opthead_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._opthead_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opthead.SetIndex(Me._opthead_0, CType(0, Short))
        Me._opthead_0.Location = New System.Drawing.Point(16, 16)
        Me._opthead_0.Name = "_opthead_0"
        Me._opthead_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._opthead_0.Size = New System.Drawing.Size(49, 17)
        Me._opthead_0.TabIndex = 9
        Me._opthead_0.TabStop = True
        Me._opthead_0.Text = "No"
        Me._opthead_0.UseVisualStyleBackColor = False
        '
        'chkquote
        '
        Me.chkquote.BackColor = System.Drawing.SystemColors.Control
        Me.chkquote.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkquote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkquote.Location = New System.Drawing.Point(8, 136)
        Me.chkquote.Name = "chkquote"
        Me.chkquote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkquote.Size = New System.Drawing.Size(145, 20)
        Me.chkquote.TabIndex = 7
        Me.chkquote.Text = "Enclose values in quotes"
        Me.chkquote.UseVisualStyleBackColor = False
        '
        'cmbcols
        '
        Me.cmbcols.BackColor = System.Drawing.SystemColors.Window
        Me.cmbcols.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbcols.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbcols.Location = New System.Drawing.Point(152, 16)
        Me.cmbcols.Name = "cmbcols"
        Me.cmbcols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbcols.Size = New System.Drawing.Size(97, 21)
        Me.cmbcols.TabIndex = 6
        '
        'cmbrow
        '
        Me.cmbrow.BackColor = System.Drawing.SystemColors.Window
        Me.cmbrow.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbrow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbrow.Location = New System.Drawing.Point(152, 40)
        Me.cmbrow.Name = "cmbrow"
        Me.cmbrow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbrow.Size = New System.Drawing.Size(97, 21)
        Me.cmbrow.TabIndex = 4
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statlab})
        Me.statmsg.Location = New System.Drawing.Point(0, 242)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(286, 22)
        Me.statmsg.TabIndex = 2
        Me.statmsg.Text = "ddd"
        '
        'statlab
        '
        Me.statlab.Name = "statlab"
        Me.statlab.Size = New System.Drawing.Size(271, 17)
        Me.statlab.Spring = True
        Me.statlab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'comcancel
        '
        Me.comcancel.BackColor = System.Drawing.SystemColors.Control
        Me.comcancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcancel.Location = New System.Drawing.Point(130, 203)
        Me.comcancel.Name = "comcancel"
        Me.comcancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcancel.Size = New System.Drawing.Size(73, 25)
        Me.comcancel.TabIndex = 1
        Me.comcancel.Text = "Cancel"
        Me.comcancel.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(40, 203)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(73, 25)
        Me.comok.TabIndex = 0
        Me.comok.Text = "Copy"
        Me.comok.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Delimit Columns with"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(97, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Delimit Rows with"
        '
        'chkhex00
        '
        Me.chkhex00.BackColor = System.Drawing.SystemColors.Control
        Me.chkhex00.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkhex00.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkhex00.Location = New System.Drawing.Point(8, 155)
        Me.chkhex00.Name = "chkhex00"
        Me.chkhex00.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkhex00.Size = New System.Drawing.Size(250, 20)
        Me.chkhex00.TabIndex = 12
        Me.chkhex00.Text = "Replace x'00' characters with spaces"
        Me.chkhex00.UseVisualStyleBackColor = False
        '
        'chktrans
        '
        Me.chktrans.BackColor = System.Drawing.SystemColors.Control
        Me.chktrans.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktrans.Location = New System.Drawing.Point(8, 176)
        Me.chktrans.Name = "chktrans"
        Me.chktrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktrans.Size = New System.Drawing.Size(250, 20)
        Me.chktrans.TabIndex = 13
        Me.chktrans.Text = "Transpose values"
        Me.chktrans.UseVisualStyleBackColor = False
        '
        'dbacopy
        '
        Me.AcceptButton = Me.comok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comcancel
        Me.ClientSize = New System.Drawing.Size(286, 264)
        Me.Controls.Add(Me.chktrans)
        Me.Controls.Add(Me.chkhex00)
        Me.Controls.Add(Me.frmmode)
        Me.Controls.Add(Me.frmheader)
        Me.Controls.Add(Me.chkquote)
        Me.Controls.Add(Me.cmbcols)
        Me.Controls.Add(Me.cmbrow)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.comcancel)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbacopy"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copy Options"
        Me.frmmode.ResumeLayout(False)
        Me.frmheader.ResumeLayout(False)
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.opthead, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.opttype, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents statlab As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents chkhex00 As System.Windows.Forms.CheckBox
    Public WithEvents chktrans As System.Windows.Forms.CheckBox
#End Region
End Class
