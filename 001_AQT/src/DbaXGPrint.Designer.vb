<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbaxgprint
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
        Me.btnprev = New System.Windows.Forms.Button
        Me.btnprint = New System.Windows.Forms.Button
        Me.btnclose = New System.Windows.Forms.Button
        Me.btnprinter = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtprinter = New System.Windows.Forms.TextBox
        Me.lblmax = New System.Windows.Forms.Label
        Me.chkland = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txttopage = New System.Windows.Forms.TextBox
        Me.txtfrompage = New System.Windows.Forms.TextBox
        Me.chkall = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnprev
        '
        Me.btnprev.Location = New System.Drawing.Point(15, 131)
        Me.btnprev.Name = "btnprev"
        Me.btnprev.Size = New System.Drawing.Size(94, 36)
        Me.btnprev.TabIndex = 0
        Me.btnprev.Text = "Print Preview"
        Me.btnprev.UseVisualStyleBackColor = True
        '
        'btnprint
        '
        Me.btnprint.Location = New System.Drawing.Point(146, 131)
        Me.btnprint.Name = "btnprint"
        Me.btnprint.Size = New System.Drawing.Size(94, 34)
        Me.btnprint.TabIndex = 1
        Me.btnprint.Text = "Print"
        Me.btnprint.UseVisualStyleBackColor = True
        '
        'btnclose
        '
        Me.btnclose.Location = New System.Drawing.Point(285, 131)
        Me.btnclose.Name = "btnclose"
        Me.btnclose.Size = New System.Drawing.Size(94, 34)
        Me.btnclose.TabIndex = 2
        Me.btnclose.Text = "Close"
        Me.btnclose.UseVisualStyleBackColor = True
        '
        'btnprinter
        '
        Me.btnprinter.Location = New System.Drawing.Point(295, 10)
        Me.btnprinter.Name = "btnprinter"
        Me.btnprinter.Size = New System.Drawing.Size(93, 23)
        Me.btnprinter.TabIndex = 3
        Me.btnprinter.Text = "Select Printer"
        Me.btnprinter.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Printer"
        '
        'txtprinter
        '
        Me.txtprinter.Location = New System.Drawing.Point(81, 12)
        Me.txtprinter.Name = "txtprinter"
        Me.txtprinter.ReadOnly = True
        Me.txtprinter.Size = New System.Drawing.Size(208, 20)
        Me.txtprinter.TabIndex = 5
        '
        'lblmax
        '
        Me.lblmax.AutoSize = True
        Me.lblmax.Location = New System.Drawing.Point(185, 77)
        Me.lblmax.Name = "lblmax"
        Me.lblmax.Size = New System.Drawing.Size(16, 13)
        Me.lblmax.TabIndex = 6
        Me.lblmax.Text = "to"
        '
        'chkland
        '
        Me.chkland.AutoSize = True
        Me.chkland.Location = New System.Drawing.Point(81, 44)
        Me.chkland.Name = "chkland"
        Me.chkland.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkland.Size = New System.Drawing.Size(15, 14)
        Me.chkland.TabIndex = 9
        Me.chkland.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Landscape"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Pages"
        '
        'txttopage
        '
        Me.txttopage.Location = New System.Drawing.Point(207, 74)
        Me.txttopage.Name = "txttopage"
        Me.txttopage.Size = New System.Drawing.Size(46, 20)
        Me.txttopage.TabIndex = 7
        '
        'txtfrompage
        '
        Me.txtfrompage.Location = New System.Drawing.Point(133, 74)
        Me.txtfrompage.Name = "txtfrompage"
        Me.txtfrompage.Size = New System.Drawing.Size(46, 20)
        Me.txtfrompage.TabIndex = 13
        '
        'chkall
        '
        Me.chkall.AutoSize = True
        Me.chkall.Location = New System.Drawing.Point(81, 76)
        Me.chkall.Name = "chkall"
        Me.chkall.Size = New System.Drawing.Size(37, 17)
        Me.chkall.TabIndex = 15
        Me.chkall.Text = "All"
        Me.chkall.UseVisualStyleBackColor = True
        '
        'dbaxgprint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 179)
        Me.Controls.Add(Me.chkall)
        Me.Controls.Add(Me.txtfrompage)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkland)
        Me.Controls.Add(Me.txttopage)
        Me.Controls.Add(Me.lblmax)
        Me.Controls.Add(Me.txtprinter)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnprinter)
        Me.Controls.Add(Me.btnclose)
        Me.Controls.Add(Me.btnprint)
        Me.Controls.Add(Me.btnprev)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "dbaxgprint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnprev As System.Windows.Forms.Button
    Friend WithEvents btnprint As System.Windows.Forms.Button
    Friend WithEvents btnclose As System.Windows.Forms.Button
    Friend WithEvents btnprinter As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtprinter As System.Windows.Forms.TextBox
    Friend WithEvents lblmax As System.Windows.Forms.Label
    Friend WithEvents chkland As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txttopage As System.Windows.Forms.TextBox
    Friend WithEvents txtfrompage As System.Windows.Forms.TextBox
    Friend WithEvents chkall As System.Windows.Forms.CheckBox
End Class
