<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbaguitab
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
	Public tt As System.Windows.Forms.ToolTip
    Public WithEvents menselall As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menselnone As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbaguitab))
        Me.tt = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menselall = New System.Windows.Forms.ToolStripMenuItem
        Me.menselnone = New System.Windows.Forms.ToolStripMenuItem
        Me.mensort = New System.Windows.Forms.ToolStripMenuItem
        Me.mensortc = New System.Windows.Forms.ToolStripMenuItem
        Me.mensortn = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.MainMenu1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tt
        '
        Me.tt.AutoPopDelay = 5000
        Me.tt.InitialDelay = 200
        Me.tt.ReshowDelay = 100
        Me.tt.ShowAlways = True
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menselall, Me.menselnone, Me.mensort})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(326, 24)
        Me.MainMenu1.TabIndex = 2
        '
        'menselall
        '
        Me.menselall.Name = "menselall"
        Me.menselall.Padding = New System.Windows.Forms.Padding(0)
        Me.menselall.Size = New System.Drawing.Size(51, 20)
        Me.menselall.Text = "&All Cols"
        '
        'menselnone
        '
        Me.menselnone.Name = "menselnone"
        Me.menselnone.Padding = New System.Windows.Forms.Padding(0)
        Me.menselnone.Size = New System.Drawing.Size(53, 20)
        Me.menselnone.Text = "&No Cols"
        '
        'mensort
        '
        Me.mensort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensortc, Me.mensortn})
        Me.mensort.Name = "mensort"
        Me.mensort.Padding = New System.Windows.Forms.Padding(0)
        Me.mensort.Size = New System.Drawing.Size(32, 20)
        Me.mensort.Text = "&Sort"
        '
        'mensortc
        '
        Me.mensortc.Name = "mensortc"
        Me.mensortc.Size = New System.Drawing.Size(180, 22)
        Me.mensortc.Text = "by &Column Number"
        '
        'mensortn
        '
        Me.mensortn.Name = "mensortn"
        Me.mensortn.Size = New System.Drawing.Size(180, 22)
        Me.mensortn.Text = "by &Name"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(326, 288)
        Me.Panel1.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(326, 233)
        Me.Panel2.TabIndex = 0
        '
        'dbaguitab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(326, 312)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 42)
        Me.MainMenuStrip = Me.MainMenu1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbaguitab"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "x"
        Me.Text = "Child"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mensort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents mensortc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mensortn As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
