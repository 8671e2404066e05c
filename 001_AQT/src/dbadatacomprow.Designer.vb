<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbadatacomprow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.xg = New Xceed.Grid.GridControl
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnprevD = New System.Windows.Forms.Button
        Me.btnnextD = New System.Windows.Forms.Button
        Me.btnsho = New System.Windows.Forms.Button
        Me.btnresync = New System.Windows.Forms.Button
        Me.btnprev = New System.Windows.Forms.Button
        Me.btnnext = New System.Windows.Forms.Button
        Me.btnok = New System.Windows.Forms.Button
        Me.ss = New System.Windows.Forms.StatusStrip
        Me.statmsg = New System.Windows.Forms.ToolStripStatusLabel
        CType(Me.xg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ss.SuspendLayout()
        Me.SuspendLayout()
        '
        'xg
        '
        Me.xg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.xg.DataRowTemplate = Me.dataRowTemplate1
        Me.xg.FixedHeaderRows.Add(Me.ColumnManagerRow1)
        Me.xg.Location = New System.Drawing.Point(15, 11)
        Me.xg.Name = "xg"
        Me.xg.Size = New System.Drawing.Size(592, 337)
        Me.xg.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnprevD)
        Me.Panel1.Controls.Add(Me.btnnextD)
        Me.Panel1.Controls.Add(Me.btnsho)
        Me.Panel1.Controls.Add(Me.btnresync)
        Me.Panel1.Controls.Add(Me.btnprev)
        Me.Panel1.Controls.Add(Me.btnnext)
        Me.Panel1.Controls.Add(Me.btnok)
        Me.Panel1.Location = New System.Drawing.Point(15, 356)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(592, 38)
        Me.Panel1.TabIndex = 1
        '
        'btnprevD
        '
        Me.btnprevD.Location = New System.Drawing.Point(65, 4)
        Me.btnprevD.Name = "btnprevD"
        Me.btnprevD.Size = New System.Drawing.Size(70, 33)
        Me.btnprevD.TabIndex = 6
        Me.btnprevD.Text = "Prev Diff"
        Me.btnprevD.UseVisualStyleBackColor = True
        '
        'btnnextD
        '
        Me.btnnextD.Location = New System.Drawing.Point(259, 4)
        Me.btnnextD.Name = "btnnextD"
        Me.btnnextD.Size = New System.Drawing.Size(64, 33)
        Me.btnnextD.TabIndex = 5
        Me.btnnextD.Text = "Next Diff"
        Me.btnnextD.UseVisualStyleBackColor = True
        '
        'btnsho
        '
        Me.btnsho.Location = New System.Drawing.Point(366, 4)
        Me.btnsho.Name = "btnsho"
        Me.btnsho.Size = New System.Drawing.Size(106, 33)
        Me.btnsho.TabIndex = 4
        Me.btnsho.Text = "Show Resync SQL"
        Me.btnsho.UseVisualStyleBackColor = True
        '
        'btnresync
        '
        Me.btnresync.Location = New System.Drawing.Point(478, 4)
        Me.btnresync.Name = "btnresync"
        Me.btnresync.Size = New System.Drawing.Size(111, 33)
        Me.btnresync.TabIndex = 3
        Me.btnresync.Text = "Run Resync SQL"
        Me.btnresync.UseVisualStyleBackColor = True
        '
        'btnprev
        '
        Me.btnprev.Location = New System.Drawing.Point(141, 4)
        Me.btnprev.Name = "btnprev"
        Me.btnprev.Size = New System.Drawing.Size(53, 33)
        Me.btnprev.TabIndex = 2
        Me.btnprev.Text = "Prev"
        Me.btnprev.UseVisualStyleBackColor = True
        '
        'btnnext
        '
        Me.btnnext.Location = New System.Drawing.Point(200, 4)
        Me.btnnext.Name = "btnnext"
        Me.btnnext.Size = New System.Drawing.Size(53, 33)
        Me.btnnext.TabIndex = 1
        Me.btnnext.Text = "Next"
        Me.btnnext.UseVisualStyleBackColor = True
        '
        'btnok
        '
        Me.btnok.Location = New System.Drawing.Point(6, 4)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(53, 33)
        Me.btnok.TabIndex = 0
        Me.btnok.Text = "OK"
        Me.btnok.UseVisualStyleBackColor = True
        '
        'ss
        '
        Me.ss.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statmsg})
        Me.ss.Location = New System.Drawing.Point(0, 401)
        Me.ss.Name = "ss"
        Me.ss.Size = New System.Drawing.Size(619, 22)
        Me.ss.TabIndex = 2
        Me.ss.Text = "StatusStrip1"
        '
        'statmsg
        '
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(604, 17)
        Me.statmsg.Spring = True
        Me.statmsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dbadatacomprow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 423)
        Me.Controls.Add(Me.ss)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.xg)
        Me.Name = "dbadatacomprow"
        Me.Text = "Compare Row"
        CType(Me.xg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ss.ResumeLayout(False)
        Me.ss.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xg As Xceed.Grid.GridControl
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents btnsho As System.Windows.Forms.Button
    Friend WithEvents btnresync As System.Windows.Forms.Button
    Friend WithEvents btnprev As System.Windows.Forms.Button
    Friend WithEvents btnnext As System.Windows.Forms.Button
    Friend WithEvents ss As System.Windows.Forms.StatusStrip
    Friend WithEvents statmsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnprevD As System.Windows.Forms.Button
    Friend WithEvents btnnextD As System.Windows.Forms.Button
End Class
