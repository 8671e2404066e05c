<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbaparameters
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
    Public WithEvents cmbind As System.Windows.Forms.ComboBox
    Public WithEvents chkparms As System.Windows.Forms.CheckBox
    Public WithEvents comhelp As System.Windows.Forms.Button
    Public WithEvents comcan As System.Windows.Forms.Button
    Public WithEvents comok As System.Windows.Forms.Button
    Public WithEvents fp As System.Windows.Forms.Panel
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents comdel As System.Windows.Forms.Button
    'Note: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbind = New System.Windows.Forms.ComboBox
        Me.chkparms = New System.Windows.Forms.CheckBox
        Me.fp = New System.Windows.Forms.Panel
        Me.comdel = New System.Windows.Forms.Button
        Me.comhelp = New System.Windows.Forms.Button
        Me.comcan = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.xg = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.InsertionRow1 = New Xceed.Grid.InsertionRow
        Me.fp.SuspendLayout()
        CType(Me.xg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InsertionRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbind
        '
        Me.cmbind.BackColor = System.Drawing.SystemColors.Window
        Me.cmbind.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbind.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbind.Location = New System.Drawing.Point(296, 8)
        Me.cmbind.Name = "cmbind"
        Me.cmbind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbind.Size = New System.Drawing.Size(41, 21)
        Me.cmbind.TabIndex = 6
        '
        'chkparms
        '
        Me.chkparms.BackColor = System.Drawing.SystemColors.Control
        Me.chkparms.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkparms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkparms.Location = New System.Drawing.Point(8, 8)
        Me.chkparms.Name = "chkparms"
        Me.chkparms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkparms.Size = New System.Drawing.Size(121, 17)
        Me.chkparms.TabIndex = 4
        Me.chkparms.Text = "Enable Parameters"
        Me.chkparms.UseVisualStyleBackColor = False
        '
        'fp
        '
        Me.fp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fp.BackColor = System.Drawing.SystemColors.Control
        Me.fp.Controls.Add(Me.comdel)
        Me.fp.Controls.Add(Me.comhelp)
        Me.fp.Controls.Add(Me.comcan)
        Me.fp.Controls.Add(Me.comok)
        Me.fp.Cursor = System.Windows.Forms.Cursors.Default
        Me.fp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fp.Location = New System.Drawing.Point(8, 344)
        Me.fp.Name = "fp"
        Me.fp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fp.Size = New System.Drawing.Size(465, 41)
        Me.fp.TabIndex = 1
        '
        'comdel
        '
        Me.comdel.BackColor = System.Drawing.SystemColors.Control
        Me.comdel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdel.Location = New System.Drawing.Point(137, 8)
        Me.comdel.Name = "comdel"
        Me.comdel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdel.Size = New System.Drawing.Size(65, 25)
        Me.comdel.TabIndex = 8
        Me.comdel.Text = "Delete"
        Me.comdel.UseVisualStyleBackColor = True
        '
        'comhelp
        '
        Me.comhelp.BackColor = System.Drawing.SystemColors.Control
        Me.comhelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.comhelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comhelp.Location = New System.Drawing.Point(264, 8)
        Me.comhelp.Name = "comhelp"
        Me.comhelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comhelp.Size = New System.Drawing.Size(65, 25)
        Me.comhelp.TabIndex = 7
        Me.comhelp.Text = "Help"
        Me.comhelp.UseVisualStyleBackColor = True
        '
        'comcan
        '
        Me.comcan.BackColor = System.Drawing.SystemColors.Control
        Me.comcan.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcan.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comcan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcan.Location = New System.Drawing.Point(400, 8)
        Me.comcan.Name = "comcan"
        Me.comcan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcan.Size = New System.Drawing.Size(65, 25)
        Me.comcan.TabIndex = 3
        Me.comcan.Text = "Cancel"
        Me.comcan.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(16, 8)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(65, 25)
        Me.comok.TabIndex = 2
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(152, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(137, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Indicate parameters with"
        '
        'xg
        '
        Me.xg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xg.DataRowTemplate = Me.dataRowTemplate1
        Me.xg.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xg.HeaderRows.Add(Me.InsertionRow1)
        Me.xg.Location = New System.Drawing.Point(8, 35)
        Me.xg.Name = "xg"
        Me.xg.Size = New System.Drawing.Size(465, 303)
        Me.xg.TabIndex = 7
        '
        'dbaparameters
        '
        Me.AcceptButton = Me.comok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.comcan
        Me.ClientSize = New System.Drawing.Size(497, 409)
        Me.Controls.Add(Me.xg)
        Me.Controls.Add(Me.cmbind)
        Me.Controls.Add(Me.chkparms)
        Me.Controls.Add(Me.fp)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "dbaparameters"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User-Defined Parameters"
        Me.fp.ResumeLayout(False)
        CType(Me.xg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InsertionRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents xg As Xceed.Grid.GridControl
    Private WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Private WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Private WithEvents InsertionRow1 As Xceed.Grid.InsertionRow
#End Region
End Class
