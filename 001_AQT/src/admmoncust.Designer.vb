Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class admmoncust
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
	Public WithEvents comreload As System.Windows.Forms.Button
	Public WithEvents comrevert As System.Windows.Forms.Button
	Public WithEvents menclose As System.Windows.Forms.Button
	Public WithEvents comok As System.Windows.Forms.Button
	Public WithEvents txtsql As System.Windows.Forms.TextBox
	Public WithEvents lblcust As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents mensave As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menreload As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menrevert As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menc As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menh As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menht As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'Note: the following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comreload = New System.Windows.Forms.Button()
        Me.comrevert = New System.Windows.Forms.Button()
        Me.menclose = New System.Windows.Forms.Button()
        Me.comok = New System.Windows.Forms.Button()
        Me.txtsql = New System.Windows.Forms.TextBox()
        Me.lblcust = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.menfile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mensave = New System.Windows.Forms.ToolStripMenuItem()
        Me.menreload = New System.Windows.Forms.ToolStripMenuItem()
        Me.menrevert = New System.Windows.Forms.ToolStripMenuItem()
        Me.menc = New System.Windows.Forms.ToolStripMenuItem()
        Me.menht = New System.Windows.Forms.ToolStripMenuItem()
        Me.menh = New System.Windows.Forms.ToolStripMenuItem()
        Me.xg = New Xceed.Grid.GridControl()
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow()
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow()
        Me.InsertionRow1 = New Xceed.Grid.InsertionRow()
        Me.MainMenu1.SuspendLayout()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InsertionRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'comreload
        '
        Me.comreload.BackColor = System.Drawing.SystemColors.Control
        Me.comreload.Cursor = System.Windows.Forms.Cursors.Default
        Me.comreload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comreload.Location = New System.Drawing.Point(208, 520)
        Me.comreload.Name = "comreload"
        Me.comreload.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comreload.Size = New System.Drawing.Size(89, 25)
        Me.comreload.TabIndex = 7
        Me.comreload.Text = "Reload"
        Me.comreload.UseVisualStyleBackColor = True
        '
        'comrevert
        '
        Me.comrevert.BackColor = System.Drawing.SystemColors.Control
        Me.comrevert.Cursor = System.Windows.Forms.Cursors.Default
        Me.comrevert.Enabled = False
        Me.comrevert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comrevert.Location = New System.Drawing.Point(400, 520)
        Me.comrevert.Name = "comrevert"
        Me.comrevert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comrevert.Size = New System.Drawing.Size(113, 25)
        Me.comrevert.TabIndex = 6
        Me.comrevert.Text = "Revert to default"
        Me.comrevert.UseVisualStyleBackColor = True
        '
        'menclose
        '
        Me.menclose.BackColor = System.Drawing.SystemColors.Control
        Me.menclose.Cursor = System.Windows.Forms.Cursors.Default
        Me.menclose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.menclose.Location = New System.Drawing.Point(632, 520)
        Me.menclose.Name = "menclose"
        Me.menclose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.menclose.Size = New System.Drawing.Size(89, 25)
        Me.menclose.TabIndex = 2
        Me.menclose.Text = "Close"
        Me.menclose.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(8, 520)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(89, 25)
        Me.comok.TabIndex = 1
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'txtsql
        '
        Me.txtsql.AcceptsReturn = True
        Me.txtsql.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsql.BackColor = System.Drawing.SystemColors.Window
        Me.txtsql.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsql.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsql.Location = New System.Drawing.Point(8, 392)
        Me.txtsql.MaxLength = 0
        Me.txtsql.Multiline = True
        Me.txtsql.Name = "txtsql"
        Me.txtsql.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtsql.Size = New System.Drawing.Size(713, 113)
        Me.txtsql.TabIndex = 0
        Me.txtsql.Text = "txtsql"
        '
        'lblcust
        '
        Me.lblcust.BackColor = System.Drawing.SystemColors.Control
        Me.lblcust.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcust.ForeColor = System.Drawing.Color.Blue
        Me.lblcust.Location = New System.Drawing.Point(496, 31)
        Me.lblcust.Name = "lblcust"
        Me.lblcust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblcust.Size = New System.Drawing.Size(225, 17)
        Me.lblcust.TabIndex = 8
        Me.lblcust.Text = "This is a customised entry"
        Me.lblcust.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblcust.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 372)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(161, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Query"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(209, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Columns in the display"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfile, Me.menht})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(733, 24)
        Me.MainMenu1.TabIndex = 9
        '
        'menfile
        '
        Me.menfile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensave, Me.menreload, Me.menrevert, Me.menc})
        Me.menfile.Name = "menfile"
        Me.menfile.Size = New System.Drawing.Size(35, 20)
        Me.menfile.Text = "&File"
        '
        'mensave
        '
        Me.mensave.Name = "mensave"
        Me.mensave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mensave.Size = New System.Drawing.Size(168, 22)
        Me.mensave.Text = "&Save"
        '
        'menreload
        '
        Me.menreload.Name = "menreload"
        Me.menreload.Size = New System.Drawing.Size(168, 22)
        Me.menreload.Text = "Reload"
        '
        'menrevert
        '
        Me.menrevert.Name = "menrevert"
        Me.menrevert.Size = New System.Drawing.Size(168, 22)
        Me.menrevert.Text = "Revert to &default"
        '
        'menc
        '
        Me.menc.Name = "menc"
        Me.menc.Size = New System.Drawing.Size(168, 22)
        Me.menc.Text = "&Close"
        '
        'menht
        '
        Me.menht.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menh})
        Me.menht.Name = "menht"
        Me.menht.Size = New System.Drawing.Size(40, 20)
        Me.menht.Text = "&Help"
        '
        'menh
        '
        Me.menh.Name = "menh"
        Me.menh.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.menh.Size = New System.Drawing.Size(125, 22)
        Me.menh.Text = "&Help"
        '
        'xg
        '
        Me.xg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xg.DataRowTemplate = Me.dataRowTemplate1
        Me.xg.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xg.FixedHeaderRows.Add(Me.InsertionRow1)
        Me.xg.Location = New System.Drawing.Point(11, 53)
        Me.xg.Name = "xg"
        Me.xg.SingleClickEdit = True
        Me.xg.Size = New System.Drawing.Size(710, 333)
        Me.xg.TabIndex = 10
        '
        'ColumnManagerRow1
        '
        Me.ColumnManagerRow1.AllowColumnReorder = False
        Me.ColumnManagerRow1.AllowSort = False
        '
        'admmoncust
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(733, 557)
        Me.Controls.Add(Me.xg)
        Me.Controls.Add(Me.comreload)
        Me.Controls.Add(Me.comrevert)
        Me.Controls.Add(Me.menclose)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.txtsql)
        Me.Controls.Add(Me.lblcust)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 49)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "admmoncust"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InsertionRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xg As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents InsertionRow1 As Xceed.Grid.InsertionRow
#End Region
End Class
