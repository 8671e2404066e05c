<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbavercheck
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents comreg As System.Windows.Forms.Button
    Public WithEvents comok As System.Windows.Forms.Button
    Public WithEvents compurch As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblexp As System.Windows.Forms.Label
    Public WithEvents pic As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.comreg = New System.Windows.Forms.Button
        Me.pic = New System.Windows.Forms.Panel
        Me.comok = New System.Windows.Forms.Button
        Me.compurch = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblexp = New System.Windows.Forms.Label
        Me.pic.SuspendLayout()
        Me.SuspendLayout()
        '
        'comreg
        '
        Me.comreg.BackColor = System.Drawing.SystemColors.Control
        Me.comreg.Cursor = System.Windows.Forms.Cursors.Default
        Me.comreg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comreg.Location = New System.Drawing.Point(472, 96)
        Me.comreg.Name = "comreg"
        Me.comreg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comreg.Size = New System.Drawing.Size(81, 25)
        Me.comreg.TabIndex = 6
        Me.comreg.Text = "Register"
        Me.comreg.UseVisualStyleBackColor = True
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.SystemColors.Control
        Me.pic.Controls.Add(Me.comok)
        Me.pic.Controls.Add(Me.compurch)
        Me.pic.Controls.Add(Me.Label5)
        Me.pic.Controls.Add(Me.Label3)
        Me.pic.Controls.Add(Me.Label4)
        Me.pic.Controls.Add(Me.Label2)
        Me.pic.Controls.Add(Me.Label1)
        Me.pic.Controls.Add(Me.lblexp)
        Me.pic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pic.Location = New System.Drawing.Point(0, 0)
        Me.pic.Name = "pic"
        Me.pic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pic.Size = New System.Drawing.Size(560, 319)
        Me.pic.TabIndex = 0
        Me.pic.TabStop = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(472, 264)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(81, 25)
        Me.comok.TabIndex = 2
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'compurch
        '
        Me.compurch.BackColor = System.Drawing.SystemColors.Control
        Me.compurch.Cursor = System.Windows.Forms.Cursors.Default
        Me.compurch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.compurch.Location = New System.Drawing.Point(471, 52)
        Me.compurch.Name = "compurch"
        Me.compurch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.compurch.Size = New System.Drawing.Size(81, 25)
        Me.compurch.TabIndex = 1
        Me.compurch.Text = "Purchase"
        Me.compurch.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(352, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(74, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Version 10"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(144, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(305, 70)
        Me.Label3.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(144, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(265, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "You are not licensed to run this release"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(144, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(305, 89)
        Me.Label2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(144, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(209, 25)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Advanced Query Tool"
        '
        'lblexp
        '
        Me.lblexp.BackColor = System.Drawing.Color.Yellow
        Me.lblexp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblexp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblexp.Location = New System.Drawing.Point(144, 290)
        Me.lblexp.Name = "lblexp"
        Me.lblexp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblexp.Size = New System.Drawing.Size(313, 20)
        Me.lblexp.TabIndex = 3
        Me.lblexp.Text = "Your trial period has expired. AQT will run in Evaluation mode."
        Me.lblexp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dbavercheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(560, 319)
        Me.Controls.Add(Me.comreg)
        Me.Controls.Add(Me.pic)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbavercheck"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AQT Version 10"
        Me.pic.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
