Friend Partial Class admconfig
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.xgact = New Xceed.Grid.GridControl
		Me.xgact_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow1 = New Xceed.Grid.ColumnManagerRow
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.statmsg = New System.Windows.Forms.StatusStrip
		Me.tsl = New System.Windows.Forms.ToolStripStatusLabel
		Me.ss = New System.Windows.Forms.TabControl
		Me._ss_TabPage0 = New System.Windows.Forms.TabPage
		Me.cmbotype = New System.Windows.Forms.ComboBox
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
		Me.xginfo = New Xceed.Grid.GridControl
		Me.xginfo_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow2 = New Xceed.Grid.ColumnManagerRow
		Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
		Me.xgcols = New Xceed.Grid.GridControl
		Me.xgcols_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow8 = New Xceed.Grid.ColumnManagerRow
		Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
		Me.xgqueries = New Xceed.Grid.GridControl
		Me.xgqueries_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow9 = New Xceed.Grid.ColumnManagerRow
		Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
		Me.xgsql = New Xceed.Grid.GridControl
		Me.xgsql_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow10 = New Xceed.Grid.ColumnManagerRow
		Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage
		Me.xgsect = New Xceed.Grid.GridControl
		Me.xgsect_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow11 = New Xceed.Grid.ColumnManagerRow
		Me._SSTab1_TabPage5 = New System.Windows.Forms.TabPage
		Me.xgsub = New Xceed.Grid.GridControl
		Me.xgsub_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow12 = New Xceed.Grid.ColumnManagerRow
		Me._SSTab1_TabPage6 = New System.Windows.Forms.TabPage
		Me.xgrel = New Xceed.Grid.GridControl
		Me.xgrel_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow13 = New Xceed.Grid.ColumnManagerRow
		Me._SSTab1_TabPage7 = New System.Windows.Forms.TabPage
		Me.xgmon = New Xceed.Grid.GridControl
		Me.xgmon_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow7 = New Xceed.Grid.ColumnManagerRow
		Me._SSTab1_TabPage8 = New System.Windows.Forms.TabPage
		Me.xgparm = New Xceed.Grid.GridControl
		Me.dataRowTemplate1 = New Xceed.Grid.DataRow
		Me.ColumnManagerRow6 = New Xceed.Grid.ColumnManagerRow
		Me._ss_TabPage1 = New System.Windows.Forms.TabPage
		Me.xgquery = New Xceed.Grid.GridControl
		Me.xgquery_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow3 = New Xceed.Grid.ColumnManagerRow
		Me.txtquery = New System.Windows.Forms.TextBox
		Me._ss_TabPage2 = New System.Windows.Forms.TabPage
		Me.xgsquery = New Xceed.Grid.GridControl
		Me.xgsquery_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow4 = New Xceed.Grid.ColumnManagerRow
		Me.txtsquery = New System.Windows.Forms.TextBox
		Me._ss_TabPage3 = New System.Windows.Forms.TabPage
		Me.xgddl = New Xceed.Grid.GridControl
		Me.xgddl_drt = New Xceed.Grid.DataRow
		Me.ColumnManagerRow5 = New Xceed.Grid.ColumnManagerRow
		Me.txtddl = New System.Windows.Forms.TextBox
		Me.dlgSave = New System.Windows.Forms.SaveFileDialog
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.menexit = New System.Windows.Forms.ToolStripMenuItem
		Me.menf = New System.Windows.Forms.ToolStripMenuItem
		Me.mensaveas = New System.Windows.Forms.ToolStripMenuItem
		Me.menreload = New System.Windows.Forms.ToolStripMenuItem
		Me.mengen = New System.Windows.Forms.ToolStripMenuItem
		Me.mencopy = New System.Windows.Forms.ToolStripMenuItem
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.comdown = New System.Windows.Forms.Button
		Me.comup = New System.Windows.Forms.Button
		Me.comdel = New System.Windows.Forms.Button
		Me.comadd = New System.Windows.Forms.Button
		CType(Me.xgact, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgact_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.statmsg.SuspendLayout()
		Me.ss.SuspendLayout()
		Me._ss_TabPage0.SuspendLayout()
		Me.SSTab1.SuspendLayout()
		Me._SSTab1_TabPage0.SuspendLayout()
		CType(Me.xginfo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xginfo_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage1.SuspendLayout()
		CType(Me.xgcols, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgcols_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow8, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage2.SuspendLayout()
		CType(Me.xgqueries, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgqueries_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow9, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage3.SuspendLayout()
		CType(Me.xgsql, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgsql_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow10, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage4.SuspendLayout()
		CType(Me.xgsect, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgsect_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow11, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage5.SuspendLayout()
		CType(Me.xgsub, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgsub_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow12, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage6.SuspendLayout()
		CType(Me.xgrel, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgrel_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow13, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage7.SuspendLayout()
		CType(Me.xgmon, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgmon_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow7, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage8.SuspendLayout()
		CType(Me.xgparm, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow6, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._ss_TabPage1.SuspendLayout()
		CType(Me.xgquery, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgquery_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._ss_TabPage2.SuspendLayout()
		CType(Me.xgsquery, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgsquery_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow4, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._ss_TabPage3.SuspendLayout()
		CType(Me.xgddl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.xgddl_drt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ColumnManagerRow5, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainMenu1.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'xgact
		'
		Me.xgact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgact.DataRowTemplate = Me.xgact_drt
		Me.xgact.FixedHeaderRows.Add(Me.ColumnManagerRow1)
		Me.xgact.Location = New System.Drawing.Point(154, 3)
		Me.xgact.Name = "xgact"
		Me.xgact.Size = New System.Drawing.Size(559, 210)
		Me.xgact.TabIndex = 7
		'
		'statmsg
		'
		Me.statmsg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsl})
		Me.statmsg.Location = New System.Drawing.Point(0, 562)
		Me.statmsg.Name = "statmsg"
		Me.statmsg.Size = New System.Drawing.Size(758, 22)
		Me.statmsg.TabIndex = 2
		'
		'tsl
		'
		Me.tsl.Name = "tsl"
		Me.tsl.Size = New System.Drawing.Size(743, 17)
		Me.tsl.Spring = True
		Me.tsl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ss
		'
		Me.ss.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ss.Controls.Add(Me._ss_TabPage0)
		Me.ss.Controls.Add(Me._ss_TabPage1)
		Me.ss.Controls.Add(Me._ss_TabPage2)
		Me.ss.Controls.Add(Me._ss_TabPage3)
		Me.ss.ItemSize = New System.Drawing.Size(42, 18)
		Me.ss.Location = New System.Drawing.Point(12, 38)
		Me.ss.Name = "ss"
		Me.ss.SelectedIndex = 0
		Me.ss.Size = New System.Drawing.Size(734, 477)
		Me.ss.TabIndex = 0
		'
		'_ss_TabPage0
		'
		Me._ss_TabPage0.Controls.Add(Me.xgact)
		Me._ss_TabPage0.Controls.Add(Me.cmbotype)
		Me._ss_TabPage0.Controls.Add(Me.SSTab1)
		Me._ss_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._ss_TabPage0.Name = "_ss_TabPage0"
		Me._ss_TabPage0.Size = New System.Drawing.Size(726, 451)
		Me._ss_TabPage0.TabIndex = 0
		Me._ss_TabPage0.Text = "Actions"
		'
		'cmbotype
		'
		Me.cmbotype.BackColor = System.Drawing.SystemColors.Window
		Me.cmbotype.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbotype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
		Me.cmbotype.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbotype.Location = New System.Drawing.Point(9, 3)
		Me.cmbotype.Name = "cmbotype"
		Me.cmbotype.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbotype.Size = New System.Drawing.Size(137, 207)
		Me.cmbotype.TabIndex = 3
		'
		'SSTab1
		'
		Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage4)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage5)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage6)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage7)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage8)
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(9, 216)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 2
		Me.SSTab1.Size = New System.Drawing.Size(721, 232)
		Me.SSTab1.TabIndex = 6
		'
		'_SSTab1_TabPage0
		'
		Me._SSTab1_TabPage0.Controls.Add(Me.xginfo)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Entry Info"
		'
		'xginfo
		'
		Me.xginfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xginfo.DataRowTemplate = Me.xginfo_drt
		Me.xginfo.FixedHeaderRows.Add(Me.ColumnManagerRow2)
		Me.xginfo.Location = New System.Drawing.Point(5, 6)
		Me.xginfo.Name = "xginfo"
		Me.xginfo.Size = New System.Drawing.Size(695, 197)
		Me.xginfo.TabIndex = 9
		'
		'_SSTab1_TabPage1
		'
		Me._SSTab1_TabPage1.Controls.Add(Me.xgcols)
		Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
		Me._SSTab1_TabPage1.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage1.TabIndex = 1
		Me._SSTab1_TabPage1.Text = "Parameters"
		'
		'xgcols
		'
		Me.xgcols.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgcols.DataRowTemplate = Me.xgcols_drt
		Me.xgcols.FixedHeaderRows.Add(Me.ColumnManagerRow8)
		Me.xgcols.Location = New System.Drawing.Point(9, 3)
		Me.xgcols.Name = "xgcols"
		Me.xgcols.Size = New System.Drawing.Size(691, 186)
		Me.xgcols.TabIndex = 8
		'
		'_SSTab1_TabPage2
		'
		Me._SSTab1_TabPage2.Controls.Add(Me.xgqueries)
		Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
		Me._SSTab1_TabPage2.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage2.TabIndex = 2
		Me._SSTab1_TabPage2.Text = "Queries"
		'
		'xgqueries
		'
		Me.xgqueries.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgqueries.DataRowTemplate = Me.xgqueries_drt
		Me.xgqueries.FixedHeaderRows.Add(Me.ColumnManagerRow9)
		Me.xgqueries.Location = New System.Drawing.Point(7, 10)
		Me.xgqueries.Name = "xgqueries"
		Me.xgqueries.Size = New System.Drawing.Size(692, 184)
		Me.xgqueries.TabIndex = 0
		'
		'_SSTab1_TabPage3
		'
		Me._SSTab1_TabPage3.Controls.Add(Me.xgsql)
		Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
		Me._SSTab1_TabPage3.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage3.TabIndex = 3
		Me._SSTab1_TabPage3.Text = "SQL"
		'
		'xgsql
		'
		Me.xgsql.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgsql.DataRowTemplate = Me.xgsql_drt
		Me.xgsql.FixedHeaderRows.Add(Me.ColumnManagerRow10)
		Me.xgsql.Location = New System.Drawing.Point(3, 3)
		Me.xgsql.Name = "xgsql"
		Me.xgsql.Size = New System.Drawing.Size(697, 200)
		Me.xgsql.TabIndex = 0
		'
		'_SSTab1_TabPage4
		'
		Me._SSTab1_TabPage4.Controls.Add(Me.xgsect)
		Me._SSTab1_TabPage4.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
		Me._SSTab1_TabPage4.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage4.TabIndex = 4
		Me._SSTab1_TabPage4.Text = "Sections"
		'
		'xgsect
		'
		Me.xgsect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgsect.DataRowTemplate = Me.xgsect_drt
		Me.xgsect.FixedHeaderRows.Add(Me.ColumnManagerRow11)
		Me.xgsect.Location = New System.Drawing.Point(12, 11)
		Me.xgsect.Name = "xgsect"
		Me.xgsect.Size = New System.Drawing.Size(687, 180)
		Me.xgsect.TabIndex = 0
		'
		'_SSTab1_TabPage5
		'
		Me._SSTab1_TabPage5.Controls.Add(Me.xgsub)
		Me._SSTab1_TabPage5.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage5.Name = "_SSTab1_TabPage5"
		Me._SSTab1_TabPage5.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage5.TabIndex = 5
		Me._SSTab1_TabPage5.Text = "SubObjects"
		'
		'xgsub
		'
		Me.xgsub.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgsub.DataRowTemplate = Me.xgsub_drt
		Me.xgsub.FixedHeaderRows.Add(Me.ColumnManagerRow12)
		Me.xgsub.Location = New System.Drawing.Point(12, 3)
		Me.xgsub.Name = "xgsub"
		Me.xgsub.Size = New System.Drawing.Size(687, 200)
		Me.xgsub.TabIndex = 0
		'
		'_SSTab1_TabPage6
		'
		Me._SSTab1_TabPage6.Controls.Add(Me.xgrel)
		Me._SSTab1_TabPage6.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage6.Name = "_SSTab1_TabPage6"
		Me._SSTab1_TabPage6.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage6.TabIndex = 6
		Me._SSTab1_TabPage6.Text = "Related Objects"
		'
		'xgrel
		'
		Me.xgrel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgrel.DataRowTemplate = Me.xgrel_drt
		Me.xgrel.FixedHeaderRows.Add(Me.ColumnManagerRow13)
		Me.xgrel.Location = New System.Drawing.Point(3, 3)
		Me.xgrel.Name = "xgrel"
		Me.xgrel.Size = New System.Drawing.Size(696, 193)
		Me.xgrel.TabIndex = 0
		CType(Me.ColumnManagerRow13, Xceed.Grid.Row).Height = 17
		'
		'_SSTab1_TabPage7
		'
		Me._SSTab1_TabPage7.Controls.Add(Me.xgmon)
		Me._SSTab1_TabPage7.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage7.Name = "_SSTab1_TabPage7"
		Me._SSTab1_TabPage7.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage7.TabIndex = 7
		Me._SSTab1_TabPage7.Text = "Monitor"
		'
		'xgmon
		'
		Me.xgmon.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgmon.DataRowTemplate = Me.xgmon_drt
		Me.xgmon.FixedHeaderRows.Add(Me.ColumnManagerRow7)
		Me.xgmon.Location = New System.Drawing.Point(6, 9)
		Me.xgmon.Name = "xgmon"
		Me.xgmon.Size = New System.Drawing.Size(693, 184)
		Me.xgmon.TabIndex = 0
		'
		'_SSTab1_TabPage8
		'
		Me._SSTab1_TabPage8.Controls.Add(Me.xgparm)
		Me._SSTab1_TabPage8.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage8.Name = "_SSTab1_TabPage8"
		Me._SSTab1_TabPage8.Size = New System.Drawing.Size(713, 206)
		Me._SSTab1_TabPage8.TabIndex = 8
		Me._SSTab1_TabPage8.Text = "All Parms"
		'
		'xgparm
		'
		Me.xgparm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgparm.DataRowTemplate = Me.dataRowTemplate1
		Me.xgparm.FixedHeaderRows.Add(Me.ColumnManagerRow6)
		Me.xgparm.Location = New System.Drawing.Point(10, 3)
		Me.xgparm.Name = "xgparm"
		Me.xgparm.Size = New System.Drawing.Size(689, 200)
		Me.xgparm.TabIndex = 0
		'
		'_ss_TabPage1
		'
		Me._ss_TabPage1.Controls.Add(Me.xgquery)
		Me._ss_TabPage1.Controls.Add(Me.txtquery)
		Me._ss_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._ss_TabPage1.Name = "_ss_TabPage1"
		Me._ss_TabPage1.Size = New System.Drawing.Size(726, 451)
		Me._ss_TabPage1.TabIndex = 1
		Me._ss_TabPage1.Text = "Queries"
		'
		'xgquery
		'
		Me.xgquery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgquery.DataRowTemplate = Me.xgquery_drt
		Me.xgquery.FixedHeaderRows.Add(Me.ColumnManagerRow3)
		Me.xgquery.Location = New System.Drawing.Point(8, 3)
		Me.xgquery.Name = "xgquery"
		Me.xgquery.Size = New System.Drawing.Size(717, 354)
		Me.xgquery.TabIndex = 6
		'
		'txtquery
		'
		Me.txtquery.AcceptsReturn = True
		Me.txtquery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtquery.BackColor = System.Drawing.SystemColors.Window
		Me.txtquery.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtquery.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtquery.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtquery.Location = New System.Drawing.Point(9, 368)
		Me.txtquery.MaxLength = 0
		Me.txtquery.Multiline = True
		Me.txtquery.Name = "txtquery"
		Me.txtquery.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtquery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtquery.Size = New System.Drawing.Size(721, 72)
		Me.txtquery.TabIndex = 5
		'
		'_ss_TabPage2
		'
		Me._ss_TabPage2.Controls.Add(Me.xgsquery)
		Me._ss_TabPage2.Controls.Add(Me.txtsquery)
		Me._ss_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._ss_TabPage2.Name = "_ss_TabPage2"
		Me._ss_TabPage2.Size = New System.Drawing.Size(726, 451)
		Me._ss_TabPage2.TabIndex = 2
		Me._ss_TabPage2.Text = "System Queries"
		'
		'xgsquery
		'
		Me.xgsquery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgsquery.DataRowTemplate = Me.xgsquery_drt
		Me.xgsquery.FixedHeaderRows.Add(Me.ColumnManagerRow4)
		Me.xgsquery.Location = New System.Drawing.Point(9, 7)
		Me.xgsquery.Name = "xgsquery"
		Me.xgsquery.Size = New System.Drawing.Size(707, 354)
		Me.xgsquery.TabIndex = 18
		'
		'txtsquery
		'
		Me.txtsquery.AcceptsReturn = True
		Me.txtsquery.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtsquery.BackColor = System.Drawing.SystemColors.Window
		Me.txtsquery.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtsquery.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtsquery.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtsquery.Location = New System.Drawing.Point(9, 371)
		Me.txtsquery.MaxLength = 0
		Me.txtsquery.Multiline = True
		Me.txtsquery.Name = "txtsquery"
		Me.txtsquery.ReadOnly = True
		Me.txtsquery.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtsquery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtsquery.Size = New System.Drawing.Size(721, 65)
		Me.txtsquery.TabIndex = 17
		'
		'_ss_TabPage3
		'
		Me._ss_TabPage3.Controls.Add(Me.xgddl)
		Me._ss_TabPage3.Controls.Add(Me.txtddl)
		Me._ss_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._ss_TabPage3.Name = "_ss_TabPage3"
		Me._ss_TabPage3.Size = New System.Drawing.Size(726, 451)
		Me._ss_TabPage3.TabIndex = 3
		Me._ss_TabPage3.Text = "DDL"
		'
		'xgddl
		'
		Me.xgddl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.xgddl.DataRowTemplate = Me.xgddl_drt
		Me.xgddl.FixedHeaderRows.Add(Me.ColumnManagerRow5)
		Me.xgddl.Location = New System.Drawing.Point(8, 4)
		Me.xgddl.Name = "xgddl"
		Me.xgddl.Size = New System.Drawing.Size(702, 287)
		Me.xgddl.TabIndex = 16
		'
		'txtddl
		'
		Me.txtddl.AcceptsReturn = True
		Me.txtddl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtddl.BackColor = System.Drawing.SystemColors.Window
		Me.txtddl.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtddl.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtddl.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtddl.Location = New System.Drawing.Point(9, 302)
		Me.txtddl.MaxLength = 0
		Me.txtddl.Multiline = True
		Me.txtddl.Name = "txtddl"
		Me.txtddl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtddl.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtddl.Size = New System.Drawing.Size(702, 137)
		Me.txtddl.TabIndex = 15
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menexit, Me.menf, Me.mengen, Me.mencopy})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(758, 24)
		Me.MainMenu1.TabIndex = 3
		'
		'menexit
		'
		Me.menexit.Name = "menexit"
		Me.menexit.Size = New System.Drawing.Size(48, 20)
		Me.menexit.Text = "&Close"
		'
		'menf
		'
		Me.menf.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mensaveas, Me.menreload})
		Me.menf.Name = "menf"
		Me.menf.Size = New System.Drawing.Size(37, 20)
		Me.menf.Text = "&File"
		'
		'mensaveas
		'
		Me.mensaveas.Name = "mensaveas"
		Me.mensaveas.Size = New System.Drawing.Size(170, 22)
		Me.mensaveas.Text = "&Save as"
		'
		'menreload
		'
		Me.menreload.Name = "menreload"
		Me.menreload.Size = New System.Drawing.Size(170, 22)
		Me.menreload.Text = "Reload Config File"
		'
		'mengen
		'
		Me.mengen.Name = "mengen"
		Me.mengen.Size = New System.Drawing.Size(43, 20)
		Me.mengen.Text = "&Save"
		'
		'mencopy
		'
		Me.mencopy.Name = "mencopy"
		Me.mencopy.Size = New System.Drawing.Size(106, 20)
		Me.mencopy.Text = "Copy entry from"
		'
		'Panel1
		'
		Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Panel1.Controls.Add(Me.comdown)
		Me.Panel1.Controls.Add(Me.comup)
		Me.Panel1.Controls.Add(Me.comdel)
		Me.Panel1.Controls.Add(Me.comadd)
		Me.Panel1.Enabled = False
		Me.Panel1.Location = New System.Drawing.Point(13, 525)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(733, 34)
		Me.Panel1.TabIndex = 4
		'
		'comdown
		'
		Me.comdown.Location = New System.Drawing.Point(444, 6)
		Me.comdown.Name = "comdown"
		Me.comdown.Size = New System.Drawing.Size(67, 28)
		Me.comdown.TabIndex = 3
		Me.comdown.Text = "Down"
		Me.comdown.UseVisualStyleBackColor = True
		'
		'comup
		'
		Me.comup.Location = New System.Drawing.Point(371, 6)
		Me.comup.Name = "comup"
		Me.comup.Size = New System.Drawing.Size(67, 28)
		Me.comup.TabIndex = 2
		Me.comup.Text = "Up"
		Me.comup.UseVisualStyleBackColor = True
		'
		'comdel
		'
		Me.comdel.Location = New System.Drawing.Point(168, 4)
		Me.comdel.Name = "comdel"
		Me.comdel.Size = New System.Drawing.Size(130, 28)
		Me.comdel.TabIndex = 1
		Me.comdel.Text = "Delete row from grid"
		Me.comdel.UseVisualStyleBackColor = True
		'
		'comadd
		'
		Me.comadd.Location = New System.Drawing.Point(6, 5)
		Me.comadd.Name = "comadd"
		Me.comadd.Size = New System.Drawing.Size(137, 28)
		Me.comadd.TabIndex = 0
		Me.comadd.Text = "Add Row to grid"
		Me.comadd.UseVisualStyleBackColor = True
		'
		'admconfig
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(758, 584)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.statmsg)
		Me.Controls.Add(Me.ss)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(4, 42)
		Me.Name = "admconfig"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Administration Configuration"
		CType(Me.xgact, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgact_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.statmsg.ResumeLayout(False)
		Me.statmsg.PerformLayout()
		Me.ss.ResumeLayout(False)
		Me._ss_TabPage0.ResumeLayout(False)
		Me.SSTab1.ResumeLayout(False)
		Me._SSTab1_TabPage0.ResumeLayout(False)
		CType(Me.xginfo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xginfo_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow2, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage1.ResumeLayout(False)
		CType(Me.xgcols, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgcols_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow8, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage2.ResumeLayout(False)
		CType(Me.xgqueries, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgqueries_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow9, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage3.ResumeLayout(False)
		CType(Me.xgsql, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgsql_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow10, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage4.ResumeLayout(False)
		CType(Me.xgsect, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgsect_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow11, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage5.ResumeLayout(False)
		CType(Me.xgsub, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgsub_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow12, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage6.ResumeLayout(False)
		CType(Me.xgrel, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgrel_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow13, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage7.ResumeLayout(False)
		CType(Me.xgmon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgmon_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow7, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage8.ResumeLayout(False)
		CType(Me.xgparm, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dataRowTemplate1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow6, System.ComponentModel.ISupportInitialize).EndInit()
		Me._ss_TabPage1.ResumeLayout(False)
		Me._ss_TabPage1.PerformLayout()
		CType(Me.xgquery, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgquery_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow3, System.ComponentModel.ISupportInitialize).EndInit()
		Me._ss_TabPage2.ResumeLayout(False)
		Me._ss_TabPage2.PerformLayout()
		CType(Me.xgsquery, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgsquery_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow4, System.ComponentModel.ISupportInitialize).EndInit()
		Me._ss_TabPage3.ResumeLayout(False)
		Me._ss_TabPage3.PerformLayout()
		CType(Me.xgddl, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.xgddl_drt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ColumnManagerRow5, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
