<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class dbashare
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents compayonline As System.Windows.Forms.Button
    Public dlgOpen As System.Windows.Forms.OpenFileDialog
    Public dlgSave As System.Windows.Forms.SaveFileDialog
    Public dlgFont As System.Windows.Forms.FontDialog
    Public dlgColor As System.Windows.Forms.ColorDialog
    Public dlgPrint As System.Windows.Forms.PrintDialog
    Public WithEvents comok As System.Windows.Forms.Button
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public WithEvents comvisit As System.Windows.Forms.Button
    Public WithEvents comcontact As System.Windows.Forms.Button
    Public WithEvents comregkey As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lbldays As System.Windows.Forms.Label
    Public WithEvents lblcap2 As System.Windows.Forms.Label
    Public WithEvents lblcap As System.Windows.Forms.Label
    Public WithEvents lbllimit As System.Windows.Forms.Label
    Public WithEvents lbllic As System.Windows.Forms.Label
    Public WithEvents lbleval As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblmsg As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents pic As System.Windows.Forms.Panel
    Public WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comvisit = New System.Windows.Forms.Button()
        Me.comcontact = New System.Windows.Forms.Button()
        Me.compayonline = New System.Windows.Forms.Button()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgFont = New System.Windows.Forms.FontDialog()
        Me.dlgColor = New System.Windows.Forms.ColorDialog()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        Me.comintro = New System.Windows.Forms.Button()
        Me.comok = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.statmsg = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.comregkey = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.pic = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbldays = New System.Windows.Forms.Label()
        Me.lblcap2 = New System.Windows.Forms.Label()
        Me.lblcap = New System.Windows.Forms.Label()
        Me.lbllimit = New System.Windows.Forms.Label()
        Me.lbllic = New System.Windows.Forms.Label()
        Me.lbleval = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblmsg = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.statmsg.SuspendLayout()
        Me.pic.SuspendLayout()
        Me.SuspendLayout()
        '
        'comvisit
        '
        Me.comvisit.BackColor = System.Drawing.SystemColors.Control
        Me.comvisit.Cursor = System.Windows.Forms.Cursors.Default
        Me.comvisit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comvisit.Location = New System.Drawing.Point(633, 231)
        Me.comvisit.Name = "comvisit"
        Me.comvisit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comvisit.Size = New System.Drawing.Size(136, 25)
        Me.comvisit.TabIndex = 4
        Me.comvisit.Text = "Visit AQT Website"
        Me.ToolTip1.SetToolTip(Me.comvisit, "Come and visit us!")
        Me.comvisit.UseVisualStyleBackColor = True
        '
        'comcontact
        '
        Me.comcontact.BackColor = System.Drawing.SystemColors.Control
        Me.comcontact.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcontact.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcontact.Location = New System.Drawing.Point(633, 200)
        Me.comcontact.Name = "comcontact"
        Me.comcontact.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcontact.Size = New System.Drawing.Size(136, 25)
        Me.comcontact.TabIndex = 3
        Me.comcontact.Text = "Contact us"
        Me.ToolTip1.SetToolTip(Me.comcontact, "We would really appreciate your comments")
        Me.comcontact.UseVisualStyleBackColor = True
        '
        'compayonline
        '
        Me.compayonline.BackColor = System.Drawing.SystemColors.Control
        Me.compayonline.Cursor = System.Windows.Forms.Cursors.Default
        Me.compayonline.ForeColor = System.Drawing.SystemColors.ControlText
        Me.compayonline.Location = New System.Drawing.Point(633, 136)
        Me.compayonline.Name = "compayonline"
        Me.compayonline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.compayonline.Size = New System.Drawing.Size(136, 25)
        Me.compayonline.TabIndex = 2
        Me.compayonline.Text = "Purchase a License"
        Me.compayonline.UseVisualStyleBackColor = True
        '
        'comintro
        '
        Me.comintro.BackColor = System.Drawing.SystemColors.Control
        Me.comintro.Cursor = System.Windows.Forms.Cursors.Default
        Me.comintro.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comintro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.comintro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comintro.Location = New System.Drawing.Point(633, 72)
        Me.comintro.Name = "comintro"
        Me.comintro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comintro.Size = New System.Drawing.Size(136, 25)
        Me.comintro.TabIndex = 8
        Me.comintro.Text = "Introduction to AQT"
        Me.comintro.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(635, 345)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(136, 25)
        Me.comok.TabIndex = 6
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'statmsg
        '
        Me.statmsg.BackColor = System.Drawing.SystemColors.Control
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.statmsg.Location = New System.Drawing.Point(0, 393)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(776, 22)
        Me.statmsg.TabIndex = 5
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'comregkey
        '
        Me.comregkey.BackColor = System.Drawing.SystemColors.Control
        Me.comregkey.Cursor = System.Windows.Forms.Cursors.Default
        Me.comregkey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comregkey.Location = New System.Drawing.Point(633, 168)
        Me.comregkey.Name = "comregkey"
        Me.comregkey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comregkey.Size = New System.Drawing.Size(136, 25)
        Me.comregkey.TabIndex = 1
        Me.comregkey.Text = "Enter Registration Key"
        Me.comregkey.UseVisualStyleBackColor = True
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(633, 104)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(136, 25)
        Me.Command2.TabIndex = 0
        Me.Command2.Text = "View License Agreement"
        Me.Command2.UseVisualStyleBackColor = True
        '
        'pic
        '
        Me.pic.AutoSize = True
        Me.pic.BackColor = System.Drawing.SystemColors.Control
        Me.pic.Controls.Add(Me.Label6)
        Me.pic.Controls.Add(Me.Label5)
        Me.pic.Controls.Add(Me.comok)
        Me.pic.Controls.Add(Me.lbldays)
        Me.pic.Controls.Add(Me.comvisit)
        Me.pic.Controls.Add(Me.lblcap2)
        Me.pic.Controls.Add(Me.lblcap)
        Me.pic.Controls.Add(Me.lbllimit)
        Me.pic.Controls.Add(Me.lbllic)
        Me.pic.Controls.Add(Me.lbleval)
        Me.pic.Controls.Add(Me.Label1)
        Me.pic.Controls.Add(Me.Label3)
        Me.pic.Controls.Add(Me.lblmsg)
        Me.pic.Controls.Add(Me.Label4)
        Me.pic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pic.Location = New System.Drawing.Point(0, 0)
        Me.pic.Name = "pic"
        Me.pic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pic.Size = New System.Drawing.Size(776, 408)
        Me.pic.TabIndex = 9
        Me.pic.TabStop = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(633, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(136, 17)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "EVALUATION"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(317, 349)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(241, 17)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "And now it's time to try it out....."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label5.Visible = False
        '
        'lbldays
        '
        Me.lbldays.BackColor = System.Drawing.Color.Transparent
        Me.lbldays.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbldays.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldays.ForeColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbldays.Location = New System.Drawing.Point(636, 20)
        Me.lbldays.Name = "lbldays"
        Me.lbldays.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbldays.Size = New System.Drawing.Size(133, 17)
        Me.lbldays.TabIndex = 19
        Me.lbldays.Text = "day"
        Me.lbldays.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblcap2
        '
        Me.lblcap2.BackColor = System.Drawing.Color.Transparent
        Me.lblcap2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcap2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblcap2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.lblcap2.Location = New System.Drawing.Point(160, 48)
        Me.lblcap2.Name = "lblcap2"
        Me.lblcap2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblcap2.Size = New System.Drawing.Size(441, 17)
        Me.lblcap2.TabIndex = 18
        Me.lblcap2.Text = "Congratulations - you've just discovered an invaluable productivity tool"
        '
        'lblcap
        '
        Me.lblcap.BackColor = System.Drawing.Color.Transparent
        Me.lblcap.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblcap.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcap.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.lblcap.Location = New System.Drawing.Point(151, 4)
        Me.lblcap.Name = "lblcap"
        Me.lblcap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblcap.Size = New System.Drawing.Size(400, 33)
        Me.lblcap.TabIndex = 17
        Me.lblcap.Text = "Welcome to Advanced Query Tool"
        Me.lblcap.Visible = False
        '
        'lbllimit
        '
        Me.lbllimit.BackColor = System.Drawing.Color.Transparent
        Me.lbllimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbllimit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbllimit.Location = New System.Drawing.Point(160, 186)
        Me.lbllimit.Name = "lbllimit"
        Me.lbllimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbllimit.Size = New System.Drawing.Size(278, 134)
        Me.lbllimit.TabIndex = 16
        '
        'lbllic
        '
        Me.lbllic.BackColor = System.Drawing.Color.Transparent
        Me.lbllic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbllic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbllic.Location = New System.Drawing.Point(442, 96)
        Me.lbllic.Name = "lbllic"
        Me.lbllic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbllic.Size = New System.Drawing.Size(177, 224)
        Me.lbllic.TabIndex = 15
        '
        'lbleval
        '
        Me.lbleval.BackColor = System.Drawing.Color.Transparent
        Me.lbleval.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbleval.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbleval.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbleval.Location = New System.Drawing.Point(160, 96)
        Me.lbleval.Name = "lbleval"
        Me.lbleval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbleval.Size = New System.Drawing.Size(278, 64)
        Me.lbleval.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(441, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(153, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "License"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(160, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(161, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Evaluation Limitations"
        '
        'lblmsg
        '
        Me.lblmsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblmsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmsg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(2, Byte), Integer), CType(CType(74, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.lblmsg.Location = New System.Drawing.Point(160, 320)
        Me.lblmsg.Name = "lblmsg"
        Me.lblmsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblmsg.Size = New System.Drawing.Size(463, 44)
        Me.lblmsg.TabIndex = 11
        Me.lblmsg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(160, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(161, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "30-Day Evaluation"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(481, 289)
        Me.Label2.TabIndex = 7
        '
        'dbashare
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(776, 415)
        Me.Controls.Add(Me.compayonline)
        Me.Controls.Add(Me.comintro)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.comcontact)
        Me.Controls.Add(Me.comregkey)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbashare"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome"
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        Me.pic.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents comintro As System.Windows.Forms.Button
End Class
