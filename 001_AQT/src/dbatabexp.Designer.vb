<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbatabexp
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
	Public WithEvents comabort As System.Windows.Forms.Button
	Public WithEvents statmsg As System.Windows.Forms.StatusStrip
	Public WithEvents chkprev As System.Windows.Forms.CheckBox
	Public WithEvents comsel As System.Windows.Forms.Button
	Public WithEvents comcan As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents chkdel As System.Windows.Forms.CheckBox
	Public WithEvents chkdrop As System.Windows.Forms.CheckBox
	Public WithEvents chknew As System.Windows.Forms.CheckBox
	Public WithEvents txtspace As System.Windows.Forms.TextBox
	Public WithEvents cmbdbs As System.Windows.Forms.ComboBox
	Public WithEvents txttable As System.Windows.Forms.TextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menviewc As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menview As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comabort = New System.Windows.Forms.Button
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.tsl1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.chkprev = New System.Windows.Forms.CheckBox
        Me.comsel = New System.Windows.Forms.Button
        Me.comcan = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.chkdel = New System.Windows.Forms.CheckBox
        Me.chkdrop = New System.Windows.Forms.CheckBox
        Me.chknew = New System.Windows.Forms.CheckBox
        Me.txtspace = New System.Windows.Forms.TextBox
        Me.cmbdbs = New System.Windows.Forms.ComboBox
        Me.txttable = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem
        Me.menview = New System.Windows.Forms.ToolStripMenuItem
        Me.menviewc = New System.Windows.Forms.ToolStripMenuItem
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtdbname = New System.Windows.Forms.TextBox
        Me.statmsg.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'comabort
        '
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comabort.Enabled = False
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(193, 313)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(81, 33)
        Me.comabort.TabIndex = 16
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsl1})
        Me.statmsg.Location = New System.Drawing.Point(0, 358)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(485, 22)
        Me.statmsg.TabIndex = 15
        '
        'tsl1
        '
        Me.tsl1.Name = "tsl1"
        Me.tsl1.Size = New System.Drawing.Size(470, 17)
        Me.tsl1.Spring = True
        Me.tsl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkprev
        '
        Me.chkprev.BackColor = System.Drawing.SystemColors.Control
        Me.chkprev.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkprev.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkprev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkprev.Location = New System.Drawing.Point(12, 196)
        Me.chkprev.Name = "chkprev"
        Me.chkprev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkprev.Size = New System.Drawing.Size(145, 17)
        Me.chkprev.TabIndex = 14
        Me.chkprev.Text = "Review create table stmt"
        Me.chkprev.UseVisualStyleBackColor = True
        '
        'comsel
        '
        Me.comsel.BackColor = System.Drawing.SystemColors.Control
        Me.comsel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comsel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsel.Location = New System.Drawing.Point(390, 37)
        Me.comsel.Name = "comsel"
        Me.comsel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comsel.Size = New System.Drawing.Size(33, 19)
        Me.comsel.TabIndex = 13
        Me.comsel.Text = "..."
        Me.comsel.UseVisualStyleBackColor = True
        '
        'comcan
        '
        Me.comcan.BackColor = System.Drawing.SystemColors.Control
        Me.comcan.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcan.Location = New System.Drawing.Point(390, 313)
        Me.comcan.Name = "comcan"
        Me.comcan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcan.Size = New System.Drawing.Size(81, 33)
        Me.comcan.TabIndex = 10
        Me.comcan.Text = "Close"
        Me.comcan.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(12, 313)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(81, 33)
        Me.comok.TabIndex = 9
        Me.comok.Text = "Run"
        Me.comok.UseVisualStyleBackColor = True
        '
        'chkdel
        '
        Me.chkdel.BackColor = System.Drawing.SystemColors.Control
        Me.chkdel.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkdel.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkdel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdel.Location = New System.Drawing.Point(12, 219)
        Me.chkdel.Name = "chkdel"
        Me.chkdel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkdel.Size = New System.Drawing.Size(145, 17)
        Me.chkdel.TabIndex = 8
        Me.chkdel.Text = "Delete contents of table"
        Me.chkdel.UseVisualStyleBackColor = True
        '
        'chkdrop
        '
        Me.chkdrop.BackColor = System.Drawing.SystemColors.Control
        Me.chkdrop.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkdrop.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkdrop.Enabled = False
        Me.chkdrop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkdrop.Location = New System.Drawing.Point(12, 173)
        Me.chkdrop.Name = "chkdrop"
        Me.chkdrop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkdrop.Size = New System.Drawing.Size(145, 17)
        Me.chkdrop.TabIndex = 7
        Me.chkdrop.Text = "Drop table before creating"
        Me.chkdrop.UseVisualStyleBackColor = True
        '
        'chknew
        '
        Me.chknew.BackColor = System.Drawing.SystemColors.Control
        Me.chknew.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chknew.Cursor = System.Windows.Forms.Cursors.Default
        Me.chknew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chknew.Location = New System.Drawing.Point(12, 150)
        Me.chknew.Name = "chknew"
        Me.chknew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chknew.Size = New System.Drawing.Size(145, 17)
        Me.chknew.TabIndex = 6
        Me.chknew.Text = "Create new table"
        Me.chknew.UseVisualStyleBackColor = True
        '
        'txtspace
        '
        Me.txtspace.AcceptsReturn = True
        Me.txtspace.BackColor = System.Drawing.SystemColors.Window
        Me.txtspace.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtspace.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtspace.Location = New System.Drawing.Point(140, 91)
        Me.txtspace.MaxLength = 0
        Me.txtspace.Name = "txtspace"
        Me.txtspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtspace.Size = New System.Drawing.Size(153, 20)
        Me.txtspace.TabIndex = 5
        '
        'cmbdbs
        '
        Me.cmbdbs.BackColor = System.Drawing.SystemColors.Window
        Me.cmbdbs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbdbs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbdbs.Location = New System.Drawing.Point(140, 64)
        Me.cmbdbs.Name = "cmbdbs"
        Me.cmbdbs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbdbs.Size = New System.Drawing.Size(153, 21)
        Me.cmbdbs.TabIndex = 3
        '
        'txttable
        '
        Me.txttable.AcceptsReturn = True
        Me.txttable.BackColor = System.Drawing.SystemColors.Control
        Me.txttable.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txttable.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txttable.Location = New System.Drawing.Point(140, 37)
        Me.txttable.MaxLength = 0
        Me.txttable.Name = "txttable"
        Me.txttable.ReadOnly = True
        Me.txttable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txttable.Size = New System.Drawing.Size(241, 20)
        Me.txttable.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(12, 284)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(459, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Because you are not licensed for the Extended Edition, you can export a max of 10" & _
            "0 rows"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(341, 251)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(66, 17)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "click here"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(12, 251)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(353, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "This function runs the AQT Data Loader. For fuller options on running this, "
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(12, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(89, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tablespace"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "in Database"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(41, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Table"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menclose, Me.menview})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(485, 24)
        Me.MainMenu1.TabIndex = 18
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(48, 20)
        Me.menclose.Text = "Close"
        '
        'menview
        '
        Me.menview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menviewc})
        Me.menview.Name = "menview"
        Me.menview.Size = New System.Drawing.Size(44, 20)
        Me.menview.Text = "View"
        '
        'menviewc
        '
        Me.menviewc.Name = "menviewc"
        Me.menviewc.Size = New System.Drawing.Size(200, 22)
        Me.menviewc.Text = "Show control statement"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(12, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(89, 17)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "DB2 z/OS DB"
        '
        'txtdbname
        '
        Me.txtdbname.AcceptsReturn = True
        Me.txtdbname.BackColor = System.Drawing.SystemColors.Window
        Me.txtdbname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdbname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdbname.Location = New System.Drawing.Point(140, 117)
        Me.txtdbname.MaxLength = 0
        Me.txtdbname.Name = "txtdbname"
        Me.txtdbname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdbname.Size = New System.Drawing.Size(119, 20)
        Me.txtdbname.TabIndex = 20
        '
        'dbatabexp
        '
        Me.AcceptButton = Me.comok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comabort
        Me.ClientSize = New System.Drawing.Size(485, 380)
        Me.Controls.Add(Me.txtdbname)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.comabort)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.chkprev)
        Me.Controls.Add(Me.comsel)
        Me.Controls.Add(Me.comcan)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.chkdel)
        Me.Controls.Add(Me.chkdrop)
        Me.Controls.Add(Me.chknew)
        Me.Controls.Add(Me.txtspace)
        Me.Controls.Add(Me.cmbdbs)
        Me.Controls.Add(Me.txttable)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(-156, 153)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbatabexp"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export data to Table"
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tsl1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtdbname As System.Windows.Forms.TextBox
#End Region
End Class
