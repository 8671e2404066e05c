<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class dbawhere
#Region "Windows Form Designer generated code "
<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
	MyBase.New()
	'This call is required by the Windows Form Designer.
	InitializeComponent()
	Form_Initialize_Renamed()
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
Public WithEvents txtclause As System.Windows.Forms.TextBox
Public WithEvents _comvals_1 As System.Windows.Forms.Button
Public WithEvents chktdate As System.Windows.Forms.CheckBox
Public WithEvents comanother As System.Windows.Forms.Button
Public dlgOpen As System.Windows.Forms.OpenFileDialog
Public dlgSave As System.Windows.Forms.SaveFileDialog
Public dlgFont As System.Windows.Forms.FontDialog
Public dlgColor As System.Windows.Forms.ColorDialog
Public dlgPrint As System.Windows.Forms.PrintDialog
Public WithEvents chknot As System.Windows.Forms.CheckBox
Public WithEvents comref As System.Windows.Forms.Button
Public WithEvents chkquotes As System.Windows.Forms.CheckBox
Public WithEvents comdetailf As System.Windows.Forms.Button
Public WithEvents comdetailv As System.Windows.Forms.Button
Public WithEvents _comvals_2 As System.Windows.Forms.Button
Public WithEvents _comvals_0 As System.Windows.Forms.Button
Public WithEvents cmbop As System.Windows.Forms.ComboBox
Public WithEvents cmbfunc As System.Windows.Forms.ComboBox
Public WithEvents cmbtabs As System.Windows.Forms.ComboBox
Public WithEvents comabort As System.Windows.Forms.Button
Public WithEvents _stattab_Panel1 As System.Windows.Forms.ToolStripStatusLabel
Public WithEvents _stattab_Panel2 As System.Windows.Forms.ToolStripStatusLabel
Public WithEvents _stattab_Panel3 As System.Windows.Forms.ToolStripStatusLabel
Public WithEvents stattab As System.Windows.Forms.StatusStrip
Public WithEvents statmsg1 As System.Windows.Forms.ToolStripStatusLabel
Public WithEvents statmsg As System.Windows.Forms.StatusStrip
Public WithEvents comcancel As System.Windows.Forms.Button
Public WithEvents comok As System.Windows.Forms.Button
Public WithEvents Label2 As System.Windows.Forms.Label
Public WithEvents Label1 As System.Windows.Forms.Label
Public WithEvents comvals As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
Public WithEvents menclose As System.Windows.Forms.ToolStripMenuItem
Public WithEvents menprev As System.Windows.Forms.ToolStripMenuItem
Public WithEvents mennext As System.Windows.Forms.ToolStripMenuItem
Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
'NOTE: The following procedure is required by the Windows Form Designer
'It can be modified using the Windows Form Designer.
'Do not modify it using the code editor.
<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.comsubs = New System.Windows.Forms.Button
        Me._comvals_1 = New System.Windows.Forms.Button
        Me.comdetailv = New System.Windows.Forms.Button
        Me._comvals_2 = New System.Windows.Forms.Button
        Me._comvals_0 = New System.Windows.Forms.Button
        Me.comsdate = New System.Windows.Forms.Button
        Me.comin = New System.Windows.Forms.Button
        Me.txtclause = New System.Windows.Forms.TextBox
        Me.chktdate = New System.Windows.Forms.CheckBox
        Me.comanother = New System.Windows.Forms.Button
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.chknot = New System.Windows.Forms.CheckBox
        Me.comref = New System.Windows.Forms.Button
        Me.chkquotes = New System.Windows.Forms.CheckBox
        Me.comdetailf = New System.Windows.Forms.Button
        Me.cmbop = New System.Windows.Forms.ComboBox
        Me.cmbfunc = New System.Windows.Forms.ComboBox
        Me.cmbtabs = New System.Windows.Forms.ComboBox
        Me.comabort = New System.Windows.Forms.Button
        Me.stattab = New System.Windows.Forms.StatusStrip
        Me._stattab_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._stattab_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me._stattab_Panel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.statmsg = New System.Windows.Forms.StatusStrip
        Me.statmsg1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.comcancel = New System.Windows.Forms.Button
        Me.comok = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.comvals = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.menclose = New System.Windows.Forms.ToolStripMenuItem
        Me.menprev = New System.Windows.Forms.ToolStripMenuItem
        Me.mennext = New System.Windows.Forms.ToolStripMenuItem
        Me.menhelp = New System.Windows.Forms.ToolStripMenuItem
        Me.Label4 = New System.Windows.Forms.Label
        Me.comdetailv2 = New System.Windows.Forms.Button
        Me.cmbvalue2 = New System.Windows.Forms.ComboBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.cmbcols = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.optb = New System.Windows.Forms.GroupBox
        Me.optnull = New System.Windows.Forms.RadioButton
        Me.optbt = New System.Windows.Forms.RadioButton
        Me.optother = New System.Windows.Forms.RadioButton
        Me.optcontains = New System.Windows.Forms.RadioButton
        Me.optstarts = New System.Windows.Forms.RadioButton
        Me.optlt = New System.Windows.Forms.RadioButton
        Me.optgt = New System.Windows.Forms.RadioButton
        Me.optin = New System.Windows.Forms.RadioButton
        Me.opts = New System.Windows.Forms.RadioButton
        Me.pnlval = New System.Windows.Forms.Panel
        Me.lblmsg = New System.Windows.Forms.Label
        Me.cmbvalue = New System.Windows.Forms.ComboBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.chkqcols = New System.Windows.Forms.CheckBox
        Me.dataRowTemplate1 = New Xceed.Grid.DataRow
        Me.xg_cmr = New Xceed.Grid.ColumnManagerRow
        Me.chkhaving = New System.Windows.Forms.CheckBox
        Me.chknocol = New System.Windows.Forms.CheckBox
        Me.pnlcol = New System.Windows.Forms.GroupBox
        Me.pnlvalue = New System.Windows.Forms.GroupBox
        Me.stattab.SuspendLayout()
        Me.statmsg.SuspendLayout()
        CType(Me.comvals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.optb.SuspendLayout()
        Me.pnlval.SuspendLayout()
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xg_cmr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlcol.SuspendLayout()
        Me.pnlvalue.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'comsubs
        '
        Me.comsubs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comsubs.Location = New System.Drawing.Point(3, 34)
        Me.comsubs.Name = "comsubs"
        Me.comsubs.Size = New System.Drawing.Size(94, 25)
        Me.comsubs.TabIndex = 43
        Me.comsubs.Text = "Build SubSelect"
        Me.ToolTip1.SetToolTip(Me.comsubs, "Use this when you wish to compare to a column in another table")
        Me.comsubs.UseVisualStyleBackColor = True
        '
        '_comvals_1
        '
        Me._comvals_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._comvals_1.BackColor = System.Drawing.SystemColors.Control
        Me._comvals_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._comvals_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comvals_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comvals.SetIndex(Me._comvals_1, CType(1, Short))
        Me._comvals_1.Location = New System.Drawing.Point(133, 243)
        Me._comvals_1.Name = "_comvals_1"
        Me._comvals_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comvals_1.Size = New System.Drawing.Size(90, 25)
        Me._comvals_1.TabIndex = 1
        Me._comvals_1.TabStop = False
        Me._comvals_1.Text = "Extended Vals"
        Me.ToolTip1.SetToolTip(Me._comvals_1, "Extended dialog for getting column values")
        Me._comvals_1.UseVisualStyleBackColor = True
        '
        'comdetailv
        '
        Me.comdetailv.BackColor = System.Drawing.SystemColors.Control
        Me.comdetailv.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdetailv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comdetailv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdetailv.Location = New System.Drawing.Point(3, 3)
        Me.comdetailv.Name = "comdetailv"
        Me.comdetailv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdetailv.Size = New System.Drawing.Size(94, 25)
        Me.comdetailv.TabIndex = 15
        Me.comdetailv.TabStop = False
        Me.comdetailv.Text = "Edit Value"
        Me.ToolTip1.SetToolTip(Me.comdetailv, "Edit the column value")
        Me.comdetailv.UseVisualStyleBackColor = True
        '
        '_comvals_2
        '
        Me._comvals_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._comvals_2.BackColor = System.Drawing.SystemColors.Control
        Me._comvals_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._comvals_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comvals_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comvals.SetIndex(Me._comvals_2, CType(2, Short))
        Me._comvals_2.Location = New System.Drawing.Point(258, 243)
        Me._comvals_2.Name = "_comvals_2"
        Me._comvals_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comvals_2.Size = New System.Drawing.Size(85, 25)
        Me._comvals_2.TabIndex = 2
        Me._comvals_2.TabStop = False
        Me._comvals_2.Text = "Get Constants"
        Me.ToolTip1.SetToolTip(Me._comvals_2, "Get constant values for the column")
        Me._comvals_2.UseVisualStyleBackColor = True
        '
        '_comvals_0
        '
        Me._comvals_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._comvals_0.BackColor = System.Drawing.SystemColors.Control
        Me._comvals_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._comvals_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._comvals_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comvals.SetIndex(Me._comvals_0, CType(0, Short))
        Me._comvals_0.Location = New System.Drawing.Point(24, 243)
        Me._comvals_0.Name = "_comvals_0"
        Me._comvals_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._comvals_0.Size = New System.Drawing.Size(79, 25)
        Me._comvals_0.TabIndex = 0
        Me._comvals_0.TabStop = False
        Me._comvals_0.Text = "Get Values"
        Me.ToolTip1.SetToolTip(Me._comvals_0, "Get existing values of the column")
        Me._comvals_0.UseVisualStyleBackColor = True
        '
        'comsdate
        '
        Me.comsdate.BackColor = System.Drawing.SystemColors.Control
        Me.comsdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.comsdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comsdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comsdate.Location = New System.Drawing.Point(3, 98)
        Me.comsdate.Name = "comsdate"
        Me.comsdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comsdate.Size = New System.Drawing.Size(94, 25)
        Me.comsdate.TabIndex = 43
        Me.comsdate.TabStop = False
        Me.comsdate.Text = "Select Date"
        Me.ToolTip1.SetToolTip(Me.comsdate, "Select a Date, Time, Datetime or Timestamp value")
        Me.comsdate.UseVisualStyleBackColor = True
        '
        'comin
        '
        Me.comin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comin.Location = New System.Drawing.Point(3, 66)
        Me.comin.Name = "comin"
        Me.comin.Size = New System.Drawing.Size(94, 25)
        Me.comin.TabIndex = 41
        Me.comin.Text = "Build IN Clause"
        Me.ToolTip1.SetToolTip(Me.comin, "Use this to specify a list of values")
        Me.comin.UseVisualStyleBackColor = True
        '
        'txtclause
        '
        Me.txtclause.AcceptsReturn = True
        Me.txtclause.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtclause.BackColor = System.Drawing.SystemColors.Window
        Me.txtclause.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtclause.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtclause.Location = New System.Drawing.Point(8, 459)
        Me.txtclause.MaxLength = 0
        Me.txtclause.Multiline = True
        Me.txtclause.Name = "txtclause"
        Me.txtclause.ReadOnly = True
        Me.txtclause.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtclause.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtclause.Size = New System.Drawing.Size(630, 44)
        Me.txtclause.TabIndex = 5
        '
        'chktdate
        '
        Me.chktdate.BackColor = System.Drawing.SystemColors.Control
        Me.chktdate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chktdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chktdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chktdate.Location = New System.Drawing.Point(3, 153)
        Me.chktdate.Name = "chktdate"
        Me.chktdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chktdate.Size = New System.Drawing.Size(101, 23)
        Me.chktdate.TabIndex = 22
        Me.chktdate.TabStop = False
        Me.chktdate.Text = "Add TO_DATE"
        Me.chktdate.UseVisualStyleBackColor = True
        Me.chktdate.Visible = False
        '
        'comanother
        '
        Me.comanother.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comanother.BackColor = System.Drawing.SystemColors.Control
        Me.comanother.Cursor = System.Windows.Forms.Cursors.Default
        Me.comanother.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comanother.Location = New System.Drawing.Point(147, 512)
        Me.comanother.Name = "comanother"
        Me.comanother.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comanother.Size = New System.Drawing.Size(90, 25)
        Me.comanother.TabIndex = 7
        Me.comanother.Text = "Add and Close"
        Me.comanother.UseVisualStyleBackColor = True
        '
        'chknot
        '
        Me.chknot.BackColor = System.Drawing.SystemColors.Control
        Me.chknot.Cursor = System.Windows.Forms.Cursors.Default
        Me.chknot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chknot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chknot.Location = New System.Drawing.Point(11, 243)
        Me.chknot.Name = "chknot"
        Me.chknot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chknot.Size = New System.Drawing.Size(73, 17)
        Me.chknot.TabIndex = 19
        Me.chknot.TabStop = False
        Me.chknot.Text = "NOT"
        Me.chknot.UseVisualStyleBackColor = True
        '
        'comref
        '
        Me.comref.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comref.BackColor = System.Drawing.SystemColors.Control
        Me.comref.Cursor = System.Windows.Forms.Cursors.Default
        Me.comref.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comref.Location = New System.Drawing.Point(284, 512)
        Me.comref.Name = "comref"
        Me.comref.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comref.Size = New System.Drawing.Size(90, 25)
        Me.comref.TabIndex = 8
        Me.comref.Text = "Reload"
        Me.comref.UseVisualStyleBackColor = True
        '
        'chkquotes
        '
        Me.chkquotes.BackColor = System.Drawing.SystemColors.Control
        Me.chkquotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkquotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkquotes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkquotes.Location = New System.Drawing.Point(3, 129)
        Me.chkquotes.Name = "chkquotes"
        Me.chkquotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkquotes.Size = New System.Drawing.Size(84, 23)
        Me.chkquotes.TabIndex = 17
        Me.chkquotes.TabStop = False
        Me.chkquotes.Text = "Use quotes"
        Me.chkquotes.UseVisualStyleBackColor = True
        '
        'comdetailf
        '
        Me.comdetailf.BackColor = System.Drawing.SystemColors.Control
        Me.comdetailf.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdetailf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comdetailf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdetailf.Location = New System.Drawing.Point(409, 74)
        Me.comdetailf.Name = "comdetailf"
        Me.comdetailf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdetailf.Size = New System.Drawing.Size(24, 20)
        Me.comdetailf.TabIndex = 4
        Me.comdetailf.TabStop = False
        Me.comdetailf.Text = "..."
        Me.comdetailf.UseVisualStyleBackColor = True
        '
        'cmbop
        '
        Me.cmbop.BackColor = System.Drawing.SystemColors.Window
        Me.cmbop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbop.Location = New System.Drawing.Point(66, 201)
        Me.cmbop.Name = "cmbop"
        Me.cmbop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbop.Size = New System.Drawing.Size(92, 21)
        Me.cmbop.TabIndex = 4
        '
        'cmbfunc
        '
        Me.cmbfunc.BackColor = System.Drawing.SystemColors.Window
        Me.cmbfunc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbfunc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbfunc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbfunc.Location = New System.Drawing.Point(99, 73)
        Me.cmbfunc.Name = "cmbfunc"
        Me.cmbfunc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbfunc.Size = New System.Drawing.Size(304, 21)
        Me.cmbfunc.TabIndex = 3
        '
        'cmbtabs
        '
        Me.cmbtabs.BackColor = System.Drawing.SystemColors.Window
        Me.cmbtabs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbtabs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbtabs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbtabs.Location = New System.Drawing.Point(99, 19)
        Me.cmbtabs.MaxDropDownItems = 30
        Me.cmbtabs.Name = "cmbtabs"
        Me.cmbtabs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbtabs.Size = New System.Drawing.Size(304, 21)
        Me.cmbtabs.TabIndex = 1
        '
        'comabort
        '
        Me.comabort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comabort.BackColor = System.Drawing.SystemColors.Control
        Me.comabort.Cursor = System.Windows.Forms.Cursors.Default
        Me.comabort.Enabled = False
        Me.comabort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comabort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comabort.Location = New System.Drawing.Point(417, 512)
        Me.comabort.Name = "comabort"
        Me.comabort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comabort.Size = New System.Drawing.Size(90, 25)
        Me.comabort.TabIndex = 4
        Me.comabort.TabStop = False
        Me.comabort.Text = "Abort"
        Me.comabort.UseVisualStyleBackColor = True
        Me.comabort.Visible = False
        '
        'stattab
        '
        Me.stattab.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.stattab.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._stattab_Panel1, Me._stattab_Panel2, Me._stattab_Panel3})
        Me.stattab.Location = New System.Drawing.Point(0, 547)
        Me.stattab.Name = "stattab"
        Me.stattab.Size = New System.Drawing.Size(646, 22)
        Me.stattab.TabIndex = 3
        '
        '_stattab_Panel1
        '
        Me._stattab_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._stattab_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stattab_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._stattab_Panel1.Name = "_stattab_Panel1"
        Me._stattab_Panel1.Size = New System.Drawing.Size(4, 22)
        Me._stattab_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_stattab_Panel2
        '
        Me._stattab_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._stattab_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stattab_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._stattab_Panel2.Name = "_stattab_Panel2"
        Me._stattab_Panel2.Size = New System.Drawing.Size(4, 22)
        Me._stattab_Panel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_stattab_Panel3
        '
        Me._stattab_Panel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._stattab_Panel3.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._stattab_Panel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me._stattab_Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me._stattab_Panel3.Name = "_stattab_Panel3"
        Me._stattab_Panel3.Size = New System.Drawing.Size(623, 22)
        Me._stattab_Panel3.Spring = True
        Me._stattab_Panel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statmsg
        '
        Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statmsg1})
        Me.statmsg.Location = New System.Drawing.Point(0, 569)
        Me.statmsg.Name = "statmsg"
        Me.statmsg.Size = New System.Drawing.Size(646, 22)
        Me.statmsg.TabIndex = 2
        '
        'statmsg1
        '
        Me.statmsg1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.statmsg1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.statmsg1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.statmsg1.Margin = New System.Windows.Forms.Padding(0)
        Me.statmsg1.Name = "statmsg1"
        Me.statmsg1.Size = New System.Drawing.Size(631, 22)
        Me.statmsg1.Spring = True
        Me.statmsg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'comcancel
        '
        Me.comcancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comcancel.BackColor = System.Drawing.SystemColors.Control
        Me.comcancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comcancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.comcancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comcancel.Location = New System.Drawing.Point(545, 512)
        Me.comcancel.Name = "comcancel"
        Me.comcancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comcancel.Size = New System.Drawing.Size(90, 25)
        Me.comcancel.TabIndex = 9
        Me.comcancel.Text = "Close"
        Me.comcancel.UseVisualStyleBackColor = True
        '
        'comok
        '
        Me.comok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.comok.BackColor = System.Drawing.SystemColors.Control
        Me.comok.Cursor = System.Windows.Forms.Cursors.Default
        Me.comok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comok.Location = New System.Drawing.Point(8, 512)
        Me.comok.Name = "comok"
        Me.comok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comok.Size = New System.Drawing.Size(90, 25)
        Me.comok.TabIndex = 6
        Me.comok.Text = "OK"
        Me.comok.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(87, 18)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Column Function"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(87, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Table"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menclose, Me.menprev, Me.mennext, Me.menhelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(646, 24)
        Me.MainMenu1.TabIndex = 12
        '
        'menclose
        '
        Me.menclose.Name = "menclose"
        Me.menclose.Size = New System.Drawing.Size(48, 20)
        Me.menclose.Text = "&Close"
        '
        'menprev
        '
        Me.menprev.Name = "menprev"
        Me.menprev.Size = New System.Drawing.Size(80, 20)
        Me.menprev.Text = "&Prev Clause"
        '
        'mennext
        '
        Me.mennext.Name = "mennext"
        Me.mennext.Size = New System.Drawing.Size(81, 20)
        Me.mennext.Text = "&Next Clause"
        '
        'menhelp
        '
        Me.menhelp.Name = "menhelp"
        Me.menhelp.Size = New System.Drawing.Size(44, 20)
        Me.menhelp.Text = "&Help"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(21, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(37, 16)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "and"
        '
        'comdetailv2
        '
        Me.comdetailv2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.comdetailv2.BackColor = System.Drawing.SystemColors.Control
        Me.comdetailv2.Cursor = System.Windows.Forms.Cursors.Default
        Me.comdetailv2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comdetailv2.Location = New System.Drawing.Point(-250, 156)
        Me.comdetailv2.Name = "comdetailv2"
        Me.comdetailv2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comdetailv2.Size = New System.Drawing.Size(24, 21)
        Me.comdetailv2.TabIndex = 35
        Me.comdetailv2.TabStop = False
        Me.comdetailv2.Text = "..."
        Me.comdetailv2.UseVisualStyleBackColor = True
        '
        'cmbvalue2
        '
        Me.cmbvalue2.DropDownHeight = 300
        Me.cmbvalue2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbvalue2.IntegralHeight = False
        Me.cmbvalue2.Location = New System.Drawing.Point(24, 61)
        Me.cmbvalue2.Name = "cmbvalue2"
        Me.cmbvalue2.Size = New System.Drawing.Size(318, 21)
        Me.cmbvalue2.TabIndex = 43
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(3, 65)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(21, 13)
        Me.lbl2.TabIndex = 39
        Me.lbl2.Text = "=>"
        '
        'cmbcols
        '
        Me.cmbcols.BackColor = System.Drawing.SystemColors.Window
        Me.cmbcols.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbcols.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbcols.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbcols.Location = New System.Drawing.Point(99, 44)
        Me.cmbcols.MaxDropDownItems = 30
        Me.cmbcols.Name = "cmbcols"
        Me.cmbcols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbcols.Size = New System.Drawing.Size(304, 21)
        Me.cmbcols.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(6, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(55, 17)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Column"
        '
        'optb
        '
        Me.optb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optb.BackColor = System.Drawing.SystemColors.Control
        Me.optb.Controls.Add(Me.optnull)
        Me.optb.Controls.Add(Me.optbt)
        Me.optb.Controls.Add(Me.optother)
        Me.optb.Controls.Add(Me.optcontains)
        Me.optb.Controls.Add(Me.optstarts)
        Me.optb.Controls.Add(Me.optlt)
        Me.optb.Controls.Add(Me.optgt)
        Me.optb.Controls.Add(Me.cmbop)
        Me.optb.Controls.Add(Me.optin)
        Me.optb.Controls.Add(Me.opts)
        Me.optb.Controls.Add(Me.chknot)
        Me.optb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optb.Location = New System.Drawing.Point(8, 168)
        Me.optb.Name = "optb"
        Me.optb.Size = New System.Drawing.Size(165, 285)
        Me.optb.TabIndex = 39
        Me.optb.TabStop = False
        Me.optb.Text = "Where column ..."
        '
        'optnull
        '
        Me.optnull.AutoSize = True
        Me.optnull.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optnull.Location = New System.Drawing.Point(12, 179)
        Me.optnull.Name = "optnull"
        Me.optnull.Size = New System.Drawing.Size(63, 17)
        Me.optnull.TabIndex = 32
        Me.optnull.TabStop = True
        Me.optnull.Text = "is NULL"
        Me.optnull.UseVisualStyleBackColor = True
        '
        'optbt
        '
        Me.optbt.AutoSize = True
        Me.optbt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optbt.Location = New System.Drawing.Point(11, 133)
        Me.optbt.Name = "optbt"
        Me.optbt.Size = New System.Drawing.Size(130, 17)
        Me.optbt.TabIndex = 31
        Me.optbt.TabStop = True
        Me.optbt.Text = "is between two values"
        Me.optbt.UseVisualStyleBackColor = True
        '
        'optother
        '
        Me.optother.AutoSize = True
        Me.optother.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optother.Location = New System.Drawing.Point(11, 202)
        Me.optother.Name = "optother"
        Me.optother.Size = New System.Drawing.Size(49, 17)
        Me.optother.TabIndex = 24
        Me.optother.TabStop = True
        Me.optother.Text = "other"
        Me.optother.UseVisualStyleBackColor = True
        '
        'optcontains
        '
        Me.optcontains.AutoSize = True
        Me.optcontains.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optcontains.Location = New System.Drawing.Point(11, 111)
        Me.optcontains.Name = "optcontains"
        Me.optcontains.Size = New System.Drawing.Size(65, 17)
        Me.optcontains.TabIndex = 23
        Me.optcontains.TabStop = True
        Me.optcontains.Text = "contains"
        Me.optcontains.UseVisualStyleBackColor = True
        '
        'optstarts
        '
        Me.optstarts.AutoSize = True
        Me.optstarts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optstarts.Location = New System.Drawing.Point(12, 88)
        Me.optstarts.Name = "optstarts"
        Me.optstarts.Size = New System.Drawing.Size(72, 17)
        Me.optstarts.TabIndex = 22
        Me.optstarts.TabStop = True
        Me.optstarts.Text = "starts with"
        Me.optstarts.UseVisualStyleBackColor = True
        '
        'optlt
        '
        Me.optlt.AutoSize = True
        Me.optlt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optlt.Location = New System.Drawing.Point(11, 65)
        Me.optlt.Name = "optlt"
        Me.optlt.Size = New System.Drawing.Size(77, 17)
        Me.optlt.TabIndex = 21
        Me.optlt.TabStop = True
        Me.optlt.Text = "is less than"
        Me.optlt.UseVisualStyleBackColor = True
        '
        'optgt
        '
        Me.optgt.AutoSize = True
        Me.optgt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optgt.Location = New System.Drawing.Point(11, 42)
        Me.optgt.Name = "optgt"
        Me.optgt.Size = New System.Drawing.Size(92, 17)
        Me.optgt.TabIndex = 20
        Me.optgt.TabStop = True
        Me.optgt.Text = "is greater than"
        Me.optgt.UseVisualStyleBackColor = True
        '
        'optin
        '
        Me.optin.AutoSize = True
        Me.optin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optin.Location = New System.Drawing.Point(12, 156)
        Me.optin.Name = "optin"
        Me.optin.Size = New System.Drawing.Size(113, 17)
        Me.optin.TabIndex = 1
        Me.optin.TabStop = True
        Me.optin.Text = "is in a list of values"
        Me.optin.UseVisualStyleBackColor = True
        '
        'opts
        '
        Me.opts.AutoSize = True
        Me.opts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opts.Location = New System.Drawing.Point(11, 19)
        Me.opts.Name = "opts"
        Me.opts.Size = New System.Drawing.Size(56, 17)
        Me.opts.TabIndex = 0
        Me.opts.TabStop = True
        Me.opts.Text = "equals"
        Me.opts.UseVisualStyleBackColor = True
        '
        'pnlval
        '
        Me.pnlval.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlval.BackColor = System.Drawing.SystemColors.Control
        Me.pnlval.Controls.Add(Me.comsdate)
        Me.pnlval.Controls.Add(Me.chktdate)
        Me.pnlval.Controls.Add(Me.chkquotes)
        Me.pnlval.Controls.Add(Me.comdetailv2)
        Me.pnlval.Controls.Add(Me.comsubs)
        Me.pnlval.Controls.Add(Me.comin)
        Me.pnlval.Controls.Add(Me.comdetailv)
        Me.pnlval.Location = New System.Drawing.Point(351, 17)
        Me.pnlval.Name = "pnlval"
        Me.pnlval.Size = New System.Drawing.Size(102, 179)
        Me.pnlval.TabIndex = 38
        '
        'lblmsg
        '
        Me.lblmsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblmsg.BackColor = System.Drawing.Color.Yellow
        Me.lblmsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblmsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmsg.ForeColor = System.Drawing.Color.Blue
        Me.lblmsg.Location = New System.Drawing.Point(3, 271)
        Me.lblmsg.Name = "lblmsg"
        Me.lblmsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblmsg.Size = New System.Drawing.Size(456, 14)
        Me.lblmsg.TabIndex = 20
        Me.lblmsg.Text = "lblmsg"
        Me.lblmsg.Visible = False
        '
        'cmbvalue
        '
        Me.cmbvalue.DropDownHeight = 300
        Me.cmbvalue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbvalue.IntegralHeight = False
        Me.cmbvalue.Items.AddRange(New Object() {"Enter value here"})
        Me.cmbvalue.Location = New System.Drawing.Point(24, 18)
        Me.cmbvalue.Name = "cmbvalue"
        Me.cmbvalue.Size = New System.Drawing.Size(318, 21)
        Me.cmbvalue.TabIndex = 42
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.BackColor = System.Drawing.SystemColors.Control
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(3, 20)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(21, 13)
        Me.lbl1.TabIndex = 38
        Me.lbl1.Text = "=>"
        '
        'chkqcols
        '
        Me.chkqcols.AutoSize = True
        Me.chkqcols.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkqcols.Location = New System.Drawing.Point(411, 48)
        Me.chkqcols.Name = "chkqcols"
        Me.chkqcols.Size = New System.Drawing.Size(204, 17)
        Me.chkqcols.TabIndex = 40
        Me.chkqcols.Text = "Only show cols which are in the query"
        Me.chkqcols.UseVisualStyleBackColor = True
        '
        'chkhaving
        '
        Me.chkhaving.AutoSize = True
        Me.chkhaving.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkhaving.Location = New System.Drawing.Point(409, 21)
        Me.chkhaving.Name = "chkhaving"
        Me.chkhaving.Size = New System.Drawing.Size(143, 17)
        Me.chkhaving.TabIndex = 44
        Me.chkhaving.Text = "This is a HAVING clause"
        Me.chkhaving.UseVisualStyleBackColor = True
        '
        'chknocol
        '
        Me.chknocol.AutoSize = True
        Me.chknocol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chknocol.Location = New System.Drawing.Point(9, 104)
        Me.chknocol.Name = "chknocol"
        Me.chknocol.Size = New System.Drawing.Size(220, 17)
        Me.chknocol.TabIndex = 45
        Me.chknocol.Text = "Where Clause does not involve a column"
        Me.chknocol.UseVisualStyleBackColor = True
        '
        'pnlcol
        '
        Me.pnlcol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlcol.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlcol.Controls.Add(Me.Label1)
        Me.pnlcol.Controls.Add(Me.Label7)
        Me.pnlcol.Controls.Add(Me.chknocol)
        Me.pnlcol.Controls.Add(Me.chkhaving)
        Me.pnlcol.Controls.Add(Me.Label2)
        Me.pnlcol.Controls.Add(Me.chkqcols)
        Me.pnlcol.Controls.Add(Me.cmbtabs)
        Me.pnlcol.Controls.Add(Me.cmbcols)
        Me.pnlcol.Controls.Add(Me.cmbfunc)
        Me.pnlcol.Controls.Add(Me.comdetailf)
        Me.pnlcol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlcol.Location = New System.Drawing.Point(8, 30)
        Me.pnlcol.Name = "pnlcol"
        Me.pnlcol.Size = New System.Drawing.Size(630, 132)
        Me.pnlcol.TabIndex = 46
        Me.pnlcol.TabStop = False
        Me.pnlcol.Text = "Select the column you are comparing"
        '
        'pnlvalue
        '
        Me.pnlvalue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlvalue.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.pnlvalue.Controls.Add(Me.lbl2)
        Me.pnlvalue.Controls.Add(Me.cmbvalue2)
        Me.pnlvalue.Controls.Add(Me.Label4)
        Me.pnlvalue.Controls.Add(Me.lblmsg)
        Me.pnlvalue.Controls.Add(Me.pnlval)
        Me.pnlvalue.Controls.Add(Me.lbl1)
        Me.pnlvalue.Controls.Add(Me.cmbvalue)
        Me.pnlvalue.Controls.Add(Me._comvals_2)
        Me.pnlvalue.Controls.Add(Me._comvals_0)
        Me.pnlvalue.Controls.Add(Me._comvals_1)
        Me.pnlvalue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlvalue.Location = New System.Drawing.Point(179, 168)
        Me.pnlvalue.Name = "pnlvalue"
        Me.pnlvalue.Size = New System.Drawing.Size(459, 285)
        Me.pnlvalue.TabIndex = 47
        Me.pnlvalue.TabStop = False
        Me.pnlvalue.Text = "Column Value"
        '
        'dbawhere
        '
        Me.AcceptButton = Me.comok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.comcancel
        Me.ClientSize = New System.Drawing.Size(646, 591)
        Me.Controls.Add(Me.pnlvalue)
        Me.Controls.Add(Me.pnlcol)
        Me.Controls.Add(Me.optb)
        Me.Controls.Add(Me.txtclause)
        Me.Controls.Add(Me.comanother)
        Me.Controls.Add(Me.comref)
        Me.Controls.Add(Me.comabort)
        Me.Controls.Add(Me.stattab)
        Me.Controls.Add(Me.statmsg)
        Me.Controls.Add(Me.comcancel)
        Me.Controls.Add(Me.comok)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(568, -170)
        Me.MinimizeBox = False
        Me.Name = "dbawhere"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Build Where Clause"
        Me.stattab.ResumeLayout(False)
        Me.stattab.PerformLayout()
        Me.statmsg.ResumeLayout(False)
        Me.statmsg.PerformLayout()
        CType(Me.comvals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.optb.ResumeLayout(False)
        Me.optb.PerformLayout()
        Me.pnlval.ResumeLayout(False)
        CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xg_cmr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlcol.ResumeLayout(False)
        Me.pnlcol.PerformLayout()
        Me.pnlvalue.ResumeLayout(False)
        Me.pnlvalue.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents comdetailv2 As System.Windows.Forms.Button
    Public WithEvents cmbcols As System.Windows.Forms.ComboBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents optb As System.Windows.Forms.GroupBox
    Friend WithEvents optin As System.Windows.Forms.RadioButton
    Friend WithEvents opts As System.Windows.Forms.RadioButton
    Friend WithEvents chkqcols As System.Windows.Forms.CheckBox
    Friend WithEvents optgt As System.Windows.Forms.RadioButton
    Friend WithEvents optlt As System.Windows.Forms.RadioButton
    Friend WithEvents optother As System.Windows.Forms.RadioButton
    Friend WithEvents optcontains As System.Windows.Forms.RadioButton
    Friend WithEvents optstarts As System.Windows.Forms.RadioButton
    Friend WithEvents optbt As System.Windows.Forms.RadioButton
    Public WithEvents lblmsg As System.Windows.Forms.Label
    Friend WithEvents chkhaving As System.Windows.Forms.CheckBox
    Friend WithEvents optnull As System.Windows.Forms.RadioButton
    Friend WithEvents pnlval As System.Windows.Forms.Panel
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents chknocol As System.Windows.Forms.CheckBox
    Friend WithEvents cmbvalue As System.Windows.Forms.ComboBox
    Friend WithEvents cmbvalue2 As System.Windows.Forms.ComboBox
    Friend WithEvents comin As System.Windows.Forms.Button
    Friend WithEvents pnlcol As System.Windows.Forms.GroupBox
    Friend WithEvents comsubs As System.Windows.Forms.Button
    Public WithEvents comsdate As System.Windows.Forms.Button
    Friend WithEvents pnlvalue As System.Windows.Forms.GroupBox
    Private WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Private WithEvents xg_cmr As Xceed.Grid.ColumnManagerRow
#End Region 
End Class
