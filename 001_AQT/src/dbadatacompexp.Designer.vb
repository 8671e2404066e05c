<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dbadatacompexp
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtfname = New System.Windows.Forms.TextBox
        Me.txtsheet = New System.Windows.Forms.TextBox
        Me.cmbformat = New System.Windows.Forms.ComboBox
        Me.chknew = New System.Windows.Forms.CheckBox
        Me.btnok = New System.Windows.Forms.Button
        Me.btncan = New System.Windows.Forms.Button
        Me.btnsel = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select File"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Worksheet"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Excel File Format"
        '
        'txtfname
        '
        Me.txtfname.Location = New System.Drawing.Point(133, 25)
        Me.txtfname.Name = "txtfname"
        Me.txtfname.Size = New System.Drawing.Size(305, 20)
        Me.txtfname.TabIndex = 3
        '
        'txtsheet
        '
        Me.txtsheet.Location = New System.Drawing.Point(133, 56)
        Me.txtsheet.Name = "txtsheet"
        Me.txtsheet.Size = New System.Drawing.Size(181, 20)
        Me.txtsheet.TabIndex = 4
        '
        'cmbformat
        '
        Me.cmbformat.FormattingEnabled = True
        Me.cmbformat.Location = New System.Drawing.Point(132, 105)
        Me.cmbformat.Name = "cmbformat"
        Me.cmbformat.Size = New System.Drawing.Size(182, 21)
        Me.cmbformat.TabIndex = 5
        '
        'chknew
        '
        Me.chknew.AutoSize = True
        Me.chknew.Location = New System.Drawing.Point(12, 82)
        Me.chknew.Name = "chknew"
        Me.chknew.Size = New System.Drawing.Size(150, 17)
        Me.chknew.TabIndex = 6
        Me.chknew.Text = "Create New Sheet if exists"
        Me.chknew.UseVisualStyleBackColor = True
        '
        'btnok
        '
        Me.btnok.Location = New System.Drawing.Point(12, 201)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(114, 31)
        Me.btnok.TabIndex = 7
        Me.btnok.Text = "OK"
        Me.btnok.UseVisualStyleBackColor = True
        '
        'btncan
        '
        Me.btncan.Location = New System.Drawing.Point(373, 201)
        Me.btncan.Name = "btncan"
        Me.btncan.Size = New System.Drawing.Size(114, 31)
        Me.btncan.TabIndex = 8
        Me.btncan.Text = "Cancel"
        Me.btncan.UseVisualStyleBackColor = True
        '
        'btnsel
        '
        Me.btnsel.Location = New System.Drawing.Point(450, 23)
        Me.btnsel.Name = "btnsel"
        Me.btnsel.Size = New System.Drawing.Size(37, 25)
        Me.btnsel.TabIndex = 9
        Me.btnsel.Text = "..."
        Me.btnsel.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(13, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(324, 48)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "For both File and Worksheet you can specify:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<schema> this will be replaced " & _
            "with the schema name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<tname>   this will be replaced with the table name"
        '
        'dbadatacompexp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(495, 242)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnsel)
        Me.Controls.Add(Me.btncan)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.chknew)
        Me.Controls.Add(Me.cmbformat)
        Me.Controls.Add(Me.txtsheet)
        Me.Controls.Add(Me.txtfname)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dbadatacompexp"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtfname As System.Windows.Forms.TextBox
    Friend WithEvents txtsheet As System.Windows.Forms.TextBox
    Friend WithEvents cmbformat As System.Windows.Forms.ComboBox
    Friend WithEvents chknew As System.Windows.Forms.CheckBox
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents btncan As System.Windows.Forms.Button
    Friend WithEvents btnsel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
