Partial Class dbamdi
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Try
            Me.components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dbamdi))
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
            Me.dlgSave = New System.Windows.Forms.SaveFileDialog
            Me.dlgFont = New System.Windows.Forms.FontDialog
            Me.dlgColor = New System.Windows.Forms.ColorDialog
            Me.dlgPrint = New System.Windows.Forms.PrintDialog
            Me.menalign = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
            Me._menalign_0 = New System.Windows.Forms.ToolStripMenuItem
            Me._menalign_1 = New System.Windows.Forms.ToolStripMenuItem
            Me.menalignn = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
            Me._menalignn_0 = New System.Windows.Forms.ToolStripMenuItem
            Me._menalignn_1 = New System.Windows.Forms.ToolStripMenuItem
            Me._menalignn_2 = New System.Windows.Forms.ToolStripMenuItem
            Me.menstate = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
            Me._menstate_0 = New System.Windows.Forms.ToolStripMenuItem
            Me._menstate_1 = New System.Windows.Forms.ToolStripMenuItem
            Me._menstate_2 = New System.Windows.Forms.ToolStripMenuItem
            Me.mentit = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
            Me._mentit_0 = New System.Windows.Forms.ToolStripMenuItem
            Me._men_tit_1 = New System.Windows.Forms.ToolStripMenuItem
            Me.MainMenu1 = New System.Windows.Forms.MenuStrip
            Me.menfilet = New System.Windows.Forms.ToolStripMenuItem
            Me.menconnect = New System.Windows.Forms.ToolStripMenuItem
            Me.mensess = New System.Windows.Forms.ToolStripMenuItem
            Me.ts3 = New System.Windows.Forms.ToolStripSeparator
            Me.menexitaqt = New System.Windows.Forms.ToolStripMenuItem
            Me.menopt = New System.Windows.Forms.ToolStripMenuItem
            Me.menwint = New System.Windows.Forms.ToolStripMenuItem
            Me.mencas = New System.Windows.Forms.ToolStripMenuItem
            Me.menth = New System.Windows.Forms.ToolStripMenuItem
            Me.mentv = New System.Windows.Forms.ToolStripMenuItem
            Me.menst = New System.Windows.Forms.ToolStripMenuItem
            Me.menselclose = New System.Windows.Forms.ToolStripMenuItem
            Me.tss3 = New System.Windows.Forms.ToolStripSeparator
            Me.menrepos = New System.Windows.Forms.ToolStripMenuItem
            Me.mengoto = New System.Windows.Forms.ToolStripMenuItem
            Me.menhelpt = New System.Windows.Forms.ToolStripMenuItem
            Me.menqs = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
            Me.menwn = New System.Windows.Forms.ToolStripMenuItem
            Me.menhelp = New System.Windows.Forms.ToolStripMenuItem
            Me.x1 = New System.Windows.Forms.ToolStripSeparator
            Me.mnereg = New System.Windows.Forms.ToolStripMenuItem
            Me.x3 = New System.Windows.Forms.ToolStripSeparator
            Me.mengotow = New System.Windows.Forms.ToolStripMenuItem
            Me.menforum = New System.Windows.Forms.ToolStripMenuItem
            Me.menemail = New System.Windows.Forms.ToolStripMenuItem
            Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
            Me.menab = New System.Windows.Forms.ToolStripMenuItem
            Me.menup = New System.Windows.Forms.ToolStripMenuItem
            Me.menwin = New System.Windows.Forms.ToolStripMenuItem
            Me.menoptx = New System.Windows.Forms.ToolStripMenuItem
            Me.menmoreopt = New System.Windows.Forms.ToolStripMenuItem
            Me.ss = New System.Windows.Forms.ToolStripSeparator
            Me.menalign2 = New System.Windows.Forms.ToolStripMenuItem
            Me.menalign3 = New System.Windows.Forms.ToolStripMenuItem
            Me.x4 = New System.Windows.Forms.ToolStripSeparator
            Me.menbutD = New System.Windows.Forms.ToolStripSeparator
            Me.menbut = New System.Windows.Forms.ToolStripMenuItem
            Me.menrt = New System.Windows.Forms.ToolStripSeparator
            Me.mena = New System.Windows.Forms.ToolStripMenuItem
            Me.x7 = New System.Windows.Forms.ToolStripSeparator
            Me.mentiles = New System.Windows.Forms.ToolStripMenuItem
            Me.menclose = New System.Windows.Forms.ToolStripMenuItem
            Me.mensbc = New System.Windows.Forms.ToolStripSeparator
            Me.menrename = New System.Windows.Forms.ToolStripMenuItem
            Me.menxbc = New System.Windows.Forms.ToolStripSeparator
            Me.menbutclose = New System.Windows.Forms.ToolStripMenuItem
            Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
            Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
            Me.hlp = New System.Windows.Forms.HelpProvider
            Me.imagetab = New System.Windows.Forms.ImageList(Me.components)
            Me.ts = New System.Windows.Forms.ToolStrip
            Me.menopt1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.imglAQT = New System.Windows.Forms.ImageList(Me.components)
            Me.psd = New System.Windows.Forms.PageSetupDialog
            Me.imagedbs = New System.Windows.Forms.ImageList(Me.components)
            CType(Me.menalign, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.menalignn, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.menstate, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.mentit, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.MainMenu1.SuspendLayout()
            Me.menopt1.SuspendLayout()
            Me.SuspendLayout()
            '
            'ToolTip1
            '
            Me.ToolTip1.IsBalloon = True
            '
            'menalign
            '
            Me.menalign.SetIndex(Me._menalign_0, CType(0, Short))
            Me._menalign_0.Name = "_menalign_0"
            Me._menalign_0.Size = New System.Drawing.Size(212, 22)
            Me._menalign_0.Text = "Top of Window"
            Me.menalign.SetIndex(Me._menalign_1, CType(1, Short))
            Me._menalign_1.Name = "_menalign_1"
            Me._menalign_1.Size = New System.Drawing.Size(212, 22)
            Me._menalign_1.Text = "Bottom of Window"
            '
            'menalignn
            '
            Me.menalignn.SetIndex(Me._menalignn_0, CType(0, Short))
            Me._menalignn_0.Name = "_menalignn_0"
            Me._menalignn_0.Size = New System.Drawing.Size(151, 22)
            Me._menalignn_0.Text = "Cascade"
            Me.menalignn.SetIndex(Me._menalignn_1, CType(1, Short))
            Me._menalignn_1.Name = "_menalignn_1"
            Me._menalignn_1.Size = New System.Drawing.Size(151, 22)
            Me._menalignn_1.Text = "Tile Horizontal"
            Me.menalignn.SetIndex(Me._menalignn_2, CType(2, Short))
            Me._menalignn_2.Name = "_menalignn_2"
            Me._menalignn_2.Size = New System.Drawing.Size(151, 22)
            Me._menalignn_2.Text = "Tile Vertical"
            '
            'menstate
            '
            Me._menstate_0.Enabled = False
            Me.menstate.SetIndex(Me._menstate_0, CType(0, Short))
            Me._menstate_0.Name = "_menstate_0"
            Me._menstate_0.Size = New System.Drawing.Size(152, 22)
            Me._menstate_0.Text = "Restore"
            Me.menstate.SetIndex(Me._menstate_1, CType(1, Short))
            Me._menstate_1.Name = "_menstate_1"
            Me._menstate_1.Size = New System.Drawing.Size(152, 22)
            Me._menstate_1.Text = "Minimize"
            Me.menstate.SetIndex(Me._menstate_2, CType(2, Short))
            Me._menstate_2.Name = "_menstate_2"
            Me._menstate_2.Size = New System.Drawing.Size(152, 22)
            Me._menstate_2.Text = "Maximize"
            '
            'mentit
            '
            Me.mentit.SetIndex(Me._mentit_0, CType(0, Short))
            Me._mentit_0.Name = "_mentit_0"
            Me._mentit_0.Size = New System.Drawing.Size(212, 22)
            Me._mentit_0.Text = "Text Below"
            Me.mentit.SetIndex(Me._men_tit_1, CType(1, Short))
            Me._men_tit_1.Name = "_men_tit_1"
            Me._men_tit_1.Size = New System.Drawing.Size(212, 22)
            Me._men_tit_1.Text = "Text Beside"
            '
            'MainMenu1
            '
            Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menfilet, Me.menopt, Me.menwint, Me.menhelpt})
            Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
            Me.MainMenu1.MdiWindowListItem = Me.menwint
            Me.MainMenu1.Name = "MainMenu1"
            Me.MainMenu1.Size = New System.Drawing.Size(831, 24)
            Me.MainMenu1.TabIndex = 3
            '
            'menfilet
            '
            Me.menfilet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menconnect, Me.mensess, Me.ts3, Me.menexitaqt})
            Me.menfilet.MergeIndex = 1
            Me.menfilet.Name = "menfilet"
            Me.menfilet.Size = New System.Drawing.Size(37, 20)
            Me.menfilet.Text = "&File"
            '
            'menconnect
            '
            Me.menconnect.MergeAction = System.Windows.Forms.MergeAction.Insert
            Me.menconnect.MergeIndex = 1
            Me.menconnect.Name = "menconnect"
            Me.menconnect.Size = New System.Drawing.Size(219, 22)
            Me.menconnect.Text = "&Open Database Connection"
            '
            'mensess
            '
            Me.mensess.MergeAction = System.Windows.Forms.MergeAction.Insert
            Me.mensess.MergeIndex = 99
            Me.mensess.Name = "mensess"
            Me.mensess.Size = New System.Drawing.Size(219, 22)
            Me.mensess.Text = "Open Session"
            Me.mensess.Visible = False
            '
            'ts3
            '
            Me.ts3.MergeAction = System.Windows.Forms.MergeAction.Insert
            Me.ts3.MergeIndex = 98
            Me.ts3.Name = "ts3"
            Me.ts3.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
            Me.ts3.Size = New System.Drawing.Size(216, 6)
            Me.ts3.Visible = False
            '
            'menexitaqt
            '
            Me.menexitaqt.MergeAction = System.Windows.Forms.MergeAction.Insert
            Me.menexitaqt.MergeIndex = 100
            Me.menexitaqt.Name = "menexitaqt"
            Me.menexitaqt.Size = New System.Drawing.Size(219, 22)
            Me.menexitaqt.Text = "E&xit AQT"
            '
            'menopt
            '
            Me.menopt.MergeIndex = 98
            Me.menopt.Name = "menopt"
            Me.menopt.Size = New System.Drawing.Size(61, 20)
            Me.menopt.Text = "&Options"
            '
            'menwint
            '
            Me.menwint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mencas, Me.menth, Me.mentv, Me.menst, Me.menselclose, Me.tss3, Me.menrepos, Me.mengoto})
            Me.menwint.MergeIndex = 99
            Me.menwint.Name = "menwint"
            Me.menwint.Size = New System.Drawing.Size(63, 20)
            Me.menwint.Text = "Window"
            '
            'mencas
            '
            Me.mencas.Name = "mencas"
            Me.mencas.Size = New System.Drawing.Size(182, 22)
            Me.mencas.Text = "&Cascade"
            '
            'menth
            '
            Me.menth.Name = "menth"
            Me.menth.Size = New System.Drawing.Size(182, 22)
            Me.menth.Text = "Tile &Horizontal"
            '
            'mentv
            '
            Me.mentv.Name = "mentv"
            Me.mentv.Size = New System.Drawing.Size(182, 22)
            Me.mentv.Text = "Tile &Vertical"
            '
            'menst
            '
            Me.menst.Name = "menst"
            Me.menst.Size = New System.Drawing.Size(182, 22)
            Me.menst.Text = "&Selective Tile"
            '
            'menselclose
            '
            Me.menselclose.Name = "menselclose"
            Me.menselclose.Size = New System.Drawing.Size(182, 22)
            Me.menselclose.Text = "Selective Close"
            '
            'tss3
            '
            Me.tss3.Name = "tss3"
            Me.tss3.Size = New System.Drawing.Size(179, 6)
            '
            'menrepos
            '
            Me.menrepos.Name = "menrepos"
            Me.menrepos.Size = New System.Drawing.Size(182, 22)
            Me.menrepos.Text = "Reposition Windows"
            '
            'mengoto
            '
            Me.mengoto.Name = "mengoto"
            Me.mengoto.Size = New System.Drawing.Size(182, 22)
            Me.mengoto.Text = "Go to SQL window"
            '
            'menhelpt
            '
            Me.menhelpt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menqs, Me.ToolStripSeparator1, Me.menwn, Me.menhelp, Me.x1, Me.mnereg, Me.x3, Me.mengotow, Me.menforum, Me.menemail, Me.ToolStripSeparator2, Me.menab, Me.menup})
            Me.menhelpt.MergeIndex = 100
            Me.menhelpt.Name = "menhelpt"
            Me.menhelpt.Size = New System.Drawing.Size(44, 20)
            Me.menhelpt.Text = "&Help"
            '
            'menqs
            '
            Me.menqs.Name = "menqs"
            Me.menqs.Size = New System.Drawing.Size(203, 22)
            Me.menqs.Text = "&Quick Start"
            '
            'ToolStripSeparator1
            '
            Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
            Me.ToolStripSeparator1.Size = New System.Drawing.Size(200, 6)
            '
            'menwn
            '
            Me.menwn.Name = "menwn"
            Me.menwn.Size = New System.Drawing.Size(203, 22)
            Me.menwn.Text = "What's &New"
            '
            'menhelp
            '
            Me.menhelp.Name = "menhelp"
            Me.menhelp.ShortcutKeys = System.Windows.Forms.Keys.F1
            Me.menhelp.Size = New System.Drawing.Size(203, 22)
            Me.menhelp.Text = "H&elp"
            '
            'x1
            '
            Me.x1.Name = "x1"
            Me.x1.Size = New System.Drawing.Size(200, 6)
            '
            'mnereg
            '
            Me.mnereg.Name = "mnereg"
            Me.mnereg.Size = New System.Drawing.Size(203, 22)
            Me.mnereg.Text = "How to Pay and Register"
            '
            'x3
            '
            Me.x3.Name = "x3"
            Me.x3.Size = New System.Drawing.Size(200, 6)
            '
            'mengotow
            '
            Me.mengotow.Name = "mengotow"
            Me.mengotow.Size = New System.Drawing.Size(203, 22)
            Me.mengotow.Text = "Goto &Web Site"
            '
            'menforum
            '
            Me.menforum.Name = "menforum"
            Me.menforum.Size = New System.Drawing.Size(203, 22)
            Me.menforum.Text = "Goto AQT &Forum"
            '
            'menemail
            '
            Me.menemail.Name = "menemail"
            Me.menemail.Size = New System.Drawing.Size(203, 22)
            Me.menemail.Text = "Send us an &Email"
            '
            'ToolStripSeparator2
            '
            Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
            Me.ToolStripSeparator2.Size = New System.Drawing.Size(200, 6)
            '
            'menab
            '
            Me.menab.Name = "menab"
            Me.menab.Size = New System.Drawing.Size(203, 22)
            Me.menab.Text = "&About"
            '
            'menup
            '
            Me.menup.Name = "menup"
            Me.menup.Size = New System.Drawing.Size(203, 22)
            Me.menup.Text = "Check for &Updates"
            '
            'menwin
            '
            Me.menwin.Name = "menwin"
            Me.menwin.Size = New System.Drawing.Size(212, 22)
            Me.menwin.Text = "Show Window-List Button"
            '
            'menoptx
            '
            Me.menoptx.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menwin, Me.menmoreopt, Me.ss, Me._menalign_0, Me._menalign_1, Me.menalign2, Me.menalign3, Me.x4, Me._mentit_0, Me._men_tit_1, Me.menbutD, Me.menbut})
            Me.menoptx.Name = "menoptx"
            Me.menoptx.Size = New System.Drawing.Size(152, 22)
            Me.menoptx.Text = "Options"
            '
            'menmoreopt
            '
            Me.menmoreopt.Name = "menmoreopt"
            Me.menmoreopt.Size = New System.Drawing.Size(212, 22)
            Me.menmoreopt.Text = "More options..."
            '
            'ss
            '
            Me.ss.Name = "ss"
            Me.ss.Size = New System.Drawing.Size(209, 6)
            '
            'menalign2
            '
            Me.menalign2.Name = "menalign2"
            Me.menalign2.Size = New System.Drawing.Size(212, 22)
            Me.menalign2.Text = "Left of Window"
            '
            'menalign3
            '
            Me.menalign3.Name = "menalign3"
            Me.menalign3.Size = New System.Drawing.Size(212, 22)
            Me.menalign3.Text = "Right of Window"
            '
            'x4
            '
            Me.x4.Name = "x4"
            Me.x4.Size = New System.Drawing.Size(209, 6)
            '
            'menbutD
            '
            Me.menbutD.Name = "menbutD"
            Me.menbutD.Size = New System.Drawing.Size(209, 6)
            '
            'menbut
            '
            Me.menbut.CheckOnClick = True
            Me.menbut.Name = "menbut"
            Me.menbut.Size = New System.Drawing.Size(212, 22)
            Me.menbut.Text = "Show Close button"
            '
            'menrt
            '
            Me.menrt.Name = "menrt"
            Me.menrt.Size = New System.Drawing.Size(149, 6)
            '
            'mena
            '
            Me.mena.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._menalignn_0, Me._menalignn_1, Me._menalignn_2})
            Me.mena.Name = "mena"
            Me.mena.Size = New System.Drawing.Size(152, 22)
            Me.mena.Text = "Arrange"
            '
            'x7
            '
            Me.x7.Name = "x7"
            Me.x7.Size = New System.Drawing.Size(149, 6)
            '
            'mentiles
            '
            Me.mentiles.Name = "mentiles"
            Me.mentiles.Size = New System.Drawing.Size(152, 22)
            Me.mentiles.Text = "Selective Tile"
            '
            'menclose
            '
            Me.menclose.Name = "menclose"
            Me.menclose.Size = New System.Drawing.Size(152, 22)
            Me.menclose.Text = "Selective Close"
            '
            'mensbc
            '
            Me.mensbc.Name = "mensbc"
            Me.mensbc.Size = New System.Drawing.Size(149, 6)
            '
            'menrename
            '
            Me.menrename.Name = "menrename"
            Me.menrename.Size = New System.Drawing.Size(152, 22)
            Me.menrename.Text = "Rename"
            '
            'menxbc
            '
            Me.menxbc.Name = "menxbc"
            Me.menxbc.Size = New System.Drawing.Size(149, 6)
            '
            'menbutclose
            '
            Me.menbutclose.Name = "menbutclose"
            Me.menbutclose.Size = New System.Drawing.Size(152, 22)
            Me.menbutclose.Text = "Close"
            '
            'OpenFileDialog1
            '
            Me.OpenFileDialog1.FileName = "OpenFileDialog1"
            '
            'imagetab
            '
            Me.imagetab.ImageStream = CType(resources.GetObject("imagetab.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.imagetab.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
            Me.imagetab.Images.SetKeyName(0, "table")
            Me.imagetab.Images.SetKeyName(1, "view")
            Me.imagetab.Images.SetKeyName(2, "synonym")
            Me.imagetab.Images.SetKeyName(3, "package")
            Me.imagetab.Images.SetKeyName(4, "usero")
            Me.imagetab.Images.SetKeyName(5, "role")
            Me.imagetab.Images.SetKeyName(6, "index")
            Me.imagetab.Images.SetKeyName(7, "tablespace")
            Me.imagetab.Images.SetKeyName(8, "sql procedure")
            Me.imagetab.Images.SetKeyName(9, "trigger")
            Me.imagetab.Images.SetKeyName(10, "plan")
            Me.imagetab.Images.SetKeyName(11, "sql function")
            Me.imagetab.Images.SetKeyName(12, "object")
            Me.imagetab.Images.SetKeyName(13, "unknown")
            Me.imagetab.Images.SetKeyName(14, "default")
            Me.imagetab.Images.SetKeyName(15, "domain")
            Me.imagetab.Images.SetKeyName(16, "tabview")
            Me.imagetab.Images.SetKeyName(17, "login")
            Me.imagetab.Images.SetKeyName(18, "open")
            Me.imagetab.Images.SetKeyName(19, "bufferpool")
            Me.imagetab.Images.SetKeyName(20, "")
            Me.imagetab.Images.SetKeyName(21, "")
            Me.imagetab.Images.SetKeyName(22, "")
            Me.imagetab.Images.SetKeyName(23, "node")
            Me.imagetab.Images.SetKeyName(24, "groupo")
            Me.imagetab.Images.SetKeyName(25, "database")
            Me.imagetab.Images.SetKeyName(26, "sequence")
            Me.imagetab.Images.SetKeyName(27, "datalink")
            Me.imagetab.Images.SetKeyName(28, "nodegroup")
            Me.imagetab.Images.SetKeyName(29, "snapshot")
            Me.imagetab.Images.SetKeyName(30, "dimension")
            Me.imagetab.Images.SetKeyName(31, "server")
            Me.imagetab.Images.SetKeyName(32, "fav")
            Me.imagetab.Images.SetKeyName(33, "ok")
            Me.imagetab.Images.SetKeyName(34, "cancel")
            Me.imagetab.Images.SetKeyName(35, "tab2")
            Me.imagetab.Images.SetKeyName(36, "tab1")
            Me.imagetab.Images.SetKeyName(37, "point")
            Me.imagetab.Images.SetKeyName(38, "zero")
            Me.imagetab.Images.SetKeyName(39, "run")
            Me.imagetab.Images.SetKeyName(40, "user")
            Me.imagetab.Images.SetKeyName(41, "group")
            Me.imagetab.Images.SetKeyName(42, "squery")
            Me.imagetab.Images.SetKeyName(43, "grd")
            Me.imagetab.Images.SetKeyName(44, "reconn")
            Me.imagetab.Images.SetKeyName(45, "gridmid")
            Me.imagetab.Images.SetKeyName(46, "sql")
            Me.imagetab.Images.SetKeyName(47, "column")
            Me.imagetab.Images.SetKeyName(48, "type")
            Me.imagetab.Images.SetKeyName(49, "trashu")
            Me.imagetab.Images.SetKeyName(50, "trashd")
            Me.imagetab.Images.SetKeyName(51, "closed")
            Me.imagetab.Images.SetKeyName(52, "summary table")
            Me.imagetab.Images.SetKeyName(53, "function")
            Me.imagetab.Images.SetKeyName(54, "physical")
            Me.imagetab.Images.SetKeyName(55, "logical")
            Me.imagetab.Images.SetKeyName(56, "xcf")
            Me.imagetab.Images.SetKeyName(57, "procedure")
            Me.imagetab.Images.SetKeyName(58, "dbslist")
            Me.imagetab.Images.SetKeyName(59, "storage group")
            Me.imagetab.Images.SetKeyName(60, "alias")
            Me.imagetab.Images.SetKeyName(61, "aux table")
            Me.imagetab.Images.SetKeyName(62, "temp table")
            Me.imagetab.Images.SetKeyName(63, "blank")
            Me.imagetab.Images.SetKeyName(64, "char")
            Me.imagetab.Images.SetKeyName(65, "numeric")
            Me.imagetab.Images.SetKeyName(66, "bool")
            Me.imagetab.Images.SetKeyName(67, "system table")
            Me.imagetab.Images.SetKeyName(68, "partitioning index")
            Me.imagetab.Images.SetKeyName(69, "schema")
            Me.imagetab.Images.SetKeyName(70, "script")
            Me.imagetab.Images.SetKeyName(71, "xml")
            Me.imagetab.Images.SetKeyName(72, "job")
            Me.imagetab.Images.SetKeyName(73, "calendar")
            Me.imagetab.Images.SetKeyName(74, "program")
            Me.imagetab.Images.SetKeyName(75, "nickname")
            Me.imagetab.Images.SetKeyName(76, "module")
            Me.imagetab.Images.SetKeyName(77, "plsql")
            Me.imagetab.Images.SetKeyName(78, "variable")
            '
            'ts
            '
            Me.ts.AllowItemReorder = True
            Me.ts.ContextMenuStrip = Me.menopt1
            Me.ts.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.ts.Location = New System.Drawing.Point(0, 422)
            Me.ts.Name = "ts"
            Me.ts.Size = New System.Drawing.Size(831, 25)
            Me.ts.TabIndex = 16
            '
            'menopt1
            '
            Me.menopt1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menoptx, Me.menrt, Me.mena, Me.x7, Me.mentiles, Me.menclose, Me.mensbc, Me.menrename, Me._menstate_0, Me._menstate_1, Me._menstate_2, Me.menxbc, Me.menbutclose})
            Me.menopt1.Name = "ContextMenuStrip1"
            Me.menopt1.Size = New System.Drawing.Size(153, 226)
            '
            'imglAQT
            '
            Me.imglAQT.ImageStream = CType(resources.GetObject("imglAQT.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.imglAQT.TransparentColor = System.Drawing.Color.Transparent
            Me.imglAQT.Images.SetKeyName(0, "")
            Me.imglAQT.Images.SetKeyName(1, "collapse")
            Me.imglAQT.Images.SetKeyName(2, "comment")
            Me.imglAQT.Images.SetKeyName(3, "compare")
            Me.imglAQT.Images.SetKeyName(4, "conn")
            Me.imglAQT.Images.SetKeyName(5, "copy")
            Me.imglAQT.Images.SetKeyName(6, "distinct")
            Me.imglAQT.Images.SetKeyName(7, "datacomp")
            Me.imglAQT.Images.SetKeyName(8, "ddl")
            Me.imglAQT.Images.SetKeyName(9, "display")
            Me.imglAQT.Images.SetKeyName(10, "down")
            Me.imglAQT.Images.SetKeyName(11, "dupcol")
            Me.imglAQT.Images.SetKeyName(12, "edit")
            Me.imglAQT.Images.SetKeyName(13, "editfile")
            Me.imglAQT.Images.SetKeyName(14, "expand")
            Me.imglAQT.Images.SetKeyName(15, "explorer")
            Me.imglAQT.Images.SetKeyName(16, "export")
            Me.imglAQT.Images.SetKeyName(17, "find")
            Me.imglAQT.Images.SetKeyName(18, "gridmid")
            Me.imglAQT.Images.SetKeyName(19, "gridright")
            Me.imglAQT.Images.SetKeyName(20, "help")
            Me.imglAQT.Images.SetKeyName(21, "hex")
            Me.imglAQT.Images.SetKeyName(22, "info")
            Me.imglAQT.Images.SetKeyName(23, "left")
            Me.imglAQT.Images.SetKeyName(24, "load")
            Me.imglAQT.Images.SetKeyName(25, "newtab")
            Me.imglAQT.Images.SetKeyName(26, "nonprop")
            Me.imglAQT.Images.SetKeyName(27, "nowrap")
            Me.imglAQT.Images.SetKeyName(28, "paste")
            Me.imglAQT.Images.SetKeyName(29, "prop")
            Me.imglAQT.Images.SetKeyName(30, "query")
            Me.imglAQT.Images.SetKeyName(31, "quote")
            Me.imglAQT.Images.SetKeyName(32, "redo")
            Me.imglAQT.Images.SetKeyName(33, "refresh")
            Me.imglAQT.Images.SetKeyName(34, "rename")
            Me.imglAQT.Images.SetKeyName(35, "reset")
            Me.imglAQT.Images.SetKeyName(36, "rowdel")
            Me.imglAQT.Images.SetKeyName(37, "rowdisp")
            Me.imglAQT.Images.SetKeyName(38, "rowdup")
            Me.imglAQT.Images.SetKeyName(39, "rownew")
            Me.imglAQT.Images.SetKeyName(40, "search")
            Me.imglAQT.Images.SetKeyName(41, "text")
            Me.imglAQT.Images.SetKeyName(42, "twocolor")
            Me.imglAQT.Images.SetKeyName(43, "uncomment")
            Me.imglAQT.Images.SetKeyName(44, "undo")
            Me.imglAQT.Images.SetKeyName(45, "up")
            Me.imglAQT.Images.SetKeyName(46, "varwidth")
            Me.imglAQT.Images.SetKeyName(47, "viewg")
            Me.imglAQT.Images.SetKeyName(48, "viewl")
            Me.imglAQT.Images.SetKeyName(49, "wrap")
            Me.imglAQT.Images.SetKeyName(50, "dbs")
            Me.imglAQT.Images.SetKeyName(51, "table")
            Me.imglAQT.Images.SetKeyName(52, "bufferpool")
            Me.imglAQT.Images.SetKeyName(53, "dblink")
            Me.imglAQT.Images.SetKeyName(54, "default")
            Me.imglAQT.Images.SetKeyName(55, "domain")
            Me.imglAQT.Images.SetKeyName(56, "index")
            Me.imglAQT.Images.SetKeyName(57, "login")
            Me.imglAQT.Images.SetKeyName(58, "node")
            Me.imglAQT.Images.SetKeyName(59, "nodegroup")
            Me.imglAQT.Images.SetKeyName(60, "package")
            Me.imglAQT.Images.SetKeyName(61, "plan")
            Me.imglAQT.Images.SetKeyName(62, "sequence")
            Me.imglAQT.Images.SetKeyName(63, "snapshot")
            Me.imglAQT.Images.SetKeyName(64, "synonym")
            Me.imglAQT.Images.SetKeyName(65, "trigger")
            Me.imglAQT.Images.SetKeyName(66, "view")
            Me.imglAQT.Images.SetKeyName(67, "function")
            Me.imglAQT.Images.SetKeyName(68, "tileh")
            Me.imglAQT.Images.SetKeyName(69, "tilev")
            Me.imglAQT.Images.SetKeyName(70, "cascade")
            Me.imglAQT.Images.SetKeyName(71, "grant")
            Me.imglAQT.Images.SetKeyName(72, "newtabs")
            Me.imglAQT.Images.SetKeyName(73, "ucase")
            Me.imglAQT.Images.SetKeyName(74, "lcase")
            Me.imglAQT.Images.SetKeyName(75, "next")
            Me.imglAQT.Images.SetKeyName(76, "first")
            Me.imglAQT.Images.SetKeyName(77, "last")
            Me.imglAQT.Images.SetKeyName(78, "analcol")
            Me.imglAQT.Images.SetKeyName(79, "tablespace")
            Me.imglAQT.Images.SetKeyName(80, "procedure")
            Me.imglAQT.Images.SetKeyName(81, "object")
            Me.imglAQT.Images.SetKeyName(82, "assistant")
            Me.imglAQT.Images.SetKeyName(83, "more")
            Me.imglAQT.Images.SetKeyName(84, "closequery")
            Me.imglAQT.Images.SetKeyName(85, "getvals")
            Me.imglAQT.Images.SetKeyName(86, "right")
            Me.imglAQT.Images.SetKeyName(87, "dirup")
            Me.imglAQT.Images.SetKeyName(88, "dirnew")
            Me.imglAQT.Images.SetKeyName(89, "home")
            Me.imglAQT.Images.SetKeyName(90, "homeset")
            Me.imglAQT.Images.SetKeyName(91, "iconview")
            Me.imglAQT.Images.SetKeyName(92, "listview")
            Me.imglAQT.Images.SetKeyName(93, "fav")
            Me.imglAQT.Images.SetKeyName(94, "anal")
            Me.imglAQT.Images.SetKeyName(95, "sql")
            Me.imglAQT.Images.SetKeyName(96, "favadd")
            Me.imglAQT.Images.SetKeyName(97, "favorg")
            Me.imglAQT.Images.SetKeyName(98, "dbslist")
            Me.imglAQT.Images.SetKeyName(99, "findnext")
            Me.imglAQT.Images.SetKeyName(100, "brak")
            Me.imglAQT.Images.SetKeyName(101, "braksel")
            Me.imglAQT.Images.SetKeyName(102, "replace")
            Me.imglAQT.Images.SetKeyName(103, "format")
            Me.imglAQT.Images.SetKeyName(104, "unformat")
            Me.imglAQT.Images.SetKeyName(105, "unfind")
            Me.imglAQT.Images.SetKeyName(106, "rownum")
            Me.imglAQT.Images.SetKeyName(107, "logical")
            Me.imglAQT.Images.SetKeyName(108, "physical")
            Me.imglAQT.Images.SetKeyName(109, "unknown")
            Me.imglAQT.Images.SetKeyName(110, "tabview")
            Me.imglAQT.Images.SetKeyName(111, "sqla")
            Me.imglAQT.Images.SetKeyName(112, "alias")
            Me.imglAQT.Images.SetKeyName(113, "role")
            Me.imglAQT.Images.SetKeyName(114, "book")
            Me.imglAQT.Images.SetKeyName(115, "booknext")
            Me.imglAQT.Images.SetKeyName(116, "bookprev")
            Me.imglAQT.Images.SetKeyName(117, "commb")
            Me.imglAQT.Images.SetKeyName(118, "uncommb")
            Me.imglAQT.Images.SetKeyName(119, "reconn")
            Me.imglAQT.Images.SetKeyName(120, "column")
            Me.imglAQT.Images.SetKeyName(121, "type")
            Me.imglAQT.Images.SetKeyName(122, "system table")
            Me.imglAQT.Images.SetKeyName(123, "datalink")
            Me.imglAQT.Images.SetKeyName(124, "db2")
            Me.imglAQT.Images.SetKeyName(125, "selcurrent")
            Me.imglAQT.Images.SetKeyName(126, "favaddm")
            Me.imglAQT.Images.SetKeyName(127, "favdel")
            Me.imglAQT.Images.SetKeyName(128, "link")
            Me.imglAQT.Images.SetKeyName(129, "formgrid")
            Me.imglAQT.Images.SetKeyName(130, "oradbms")
            Me.imglAQT.Images.SetKeyName(131, "layout")
            Me.imglAQT.Images.SetKeyName(132, "dimension")
            Me.imglAQT.Images.SetKeyName(133, "groupbar")
            Me.imglAQT.Images.SetKeyName(134, "pivot")
            Me.imglAQT.Images.SetKeyName(135, "nickname")
            Me.imglAQT.Images.SetKeyName(136, "server")
            Me.imglAQT.Images.SetKeyName(137, "grd")
            Me.imglAQT.Images.SetKeyName(138, "squery")
            Me.imglAQT.Images.SetKeyName(139, "totals")
            Me.imglAQT.Images.SetKeyName(140, "sort")
            Me.imglAQT.Images.SetKeyName(141, "sysmon")
            Me.imglAQT.Images.SetKeyName(142, "appl")
            Me.imglAQT.Images.SetKeyName(143, "closed")
            Me.imglAQT.Images.SetKeyName(144, "open")
            Me.imglAQT.Images.SetKeyName(145, "cut")
            Me.imglAQT.Images.SetKeyName(146, "save")
            Me.imglAQT.Images.SetKeyName(147, "fontbig")
            Me.imglAQT.Images.SetKeyName(148, "fontsmall")
            Me.imglAQT.Images.SetKeyName(149, "config")
            Me.imglAQT.Images.SetKeyName(150, "stop")
            Me.imglAQT.Images.SetKeyName(151, "run")
            Me.imglAQT.Images.SetKeyName(152, "security")
            Me.imglAQT.Images.SetKeyName(153, "group")
            Me.imglAQT.Images.SetKeyName(154, "user")
            Me.imglAQT.Images.SetKeyName(155, "key")
            Me.imglAQT.Images.SetKeyName(156, "tools")
            Me.imglAQT.Images.SetKeyName(157, "print")
            Me.imglAQT.Images.SetKeyName(158, "OK")
            Me.imglAQT.Images.SetKeyName(159, "back")
            Me.imglAQT.Images.SetKeyName(160, "forward")
            Me.imglAQT.Images.SetKeyName(161, "lock")
            Me.imglAQT.Images.SetKeyName(162, "cancel")
            Me.imglAQT.Images.SetKeyName(163, "other")
            Me.imglAQT.Images.SetKeyName(164, "editfilen")
            Me.imglAQT.Images.SetKeyName(165, "history")
            Me.imglAQT.Images.SetKeyName(166, "goto")
            Me.imglAQT.Images.SetKeyName(167, "notok")
            Me.imglAQT.Images.SetKeyName(168, "zero")
            Me.imglAQT.Images.SetKeyName(169, "Normal")
            Me.imglAQT.Images.SetKeyName(170, "updown")
            Me.imglAQT.Images.SetKeyName(171, "rowupd")
            Me.imglAQT.Images.SetKeyName(172, "abort")
            Me.imglAQT.Images.SetKeyName(173, "pause")
            Me.imglAQT.Images.SetKeyName(174, "trashD")
            Me.imglAQT.Images.SetKeyName(175, "charttype")
            Me.imglAQT.Images.SetKeyName(176, "chartbar")
            Me.imglAQT.Images.SetKeyName(177, "chart3d")
            Me.imglAQT.Images.SetKeyName(178, "chartHor")
            Me.imglAQT.Images.SetKeyName(179, "chartPoint")
            Me.imglAQT.Images.SetKeyName(180, "chartPie")
            Me.imglAQT.Images.SetKeyName(181, "chartArea")
            Me.imglAQT.Images.SetKeyName(182, "chartLine")
            Me.imglAQT.Images.SetKeyName(183, "chart")
            Me.imglAQT.Images.SetKeyName(184, "alter")
            Me.imglAQT.Images.SetKeyName(185, "summary")
            Me.imglAQT.Images.SetKeyName(186, "chartlock")
            Me.imglAQT.Images.SetKeyName(187, "chartrefresh")
            Me.imglAQT.Images.SetKeyName(188, "close")
            Me.imglAQT.Images.SetKeyName(189, "storage group")
            Me.imglAQT.Images.SetKeyName(190, "cascade")
            Me.imglAQT.Images.SetKeyName(191, "saveas")
            Me.imglAQT.Images.SetKeyName(192, "subtotals")
            Me.imglAQT.Images.SetKeyName(193, "sum")
            Me.imglAQT.Images.SetKeyName(194, "objsearch")
            Me.imglAQT.Images.SetKeyName(195, "schema")
            Me.imglAQT.Images.SetKeyName(196, "script")
            Me.imglAQT.Images.SetKeyName(197, "xml")
            Me.imglAQT.Images.SetKeyName(198, "xmlatt")
            Me.imglAQT.Images.SetKeyName(199, "xmlelement")
            Me.imglAQT.Images.SetKeyName(200, "notcomp")
            Me.imglAQT.Images.SetKeyName(201, "colsplit")
            Me.imglAQT.Images.SetKeyName(202, "collapseA")
            Me.imglAQT.Images.SetKeyName(203, "expandA")
            Me.imglAQT.Images.SetKeyName(204, "aqt")
            Me.imglAQT.Images.SetKeyName(205, "job")
            Me.imglAQT.Images.SetKeyName(206, "jobS")
            Me.imglAQT.Images.SetKeyName(207, "jobP")
            Me.imglAQT.Images.SetKeyName(208, "module")
            Me.imglAQT.Images.SetKeyName(209, "plsql")
            Me.imglAQT.Images.SetKeyName(210, "cellhigh")
            '
            'imagedbs
            '
            Me.imagedbs.ImageStream = CType(resources.GetObject("imagedbs.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.imagedbs.TransparentColor = System.Drawing.Color.Transparent
            Me.imagedbs.Images.SetKeyName(0, "access")
            Me.imagedbs.Images.SetKeyName(1, "db2")
            Me.imagedbs.Images.SetKeyName(2, "oracle")
            Me.imagedbs.Images.SetKeyName(3, "excel")
            Me.imagedbs.Images.SetKeyName(4, "informix")
            Me.imagedbs.Images.SetKeyName(5, "mysql")
            Me.imagedbs.Images.SetKeyName(6, "sqllite")
            Me.imagedbs.Images.SetKeyName(7, "teradata")
            Me.imagedbs.Images.SetKeyName(8, "netezza")
            Me.imagedbs.Images.SetKeyName(9, "other")
            Me.imagedbs.Images.SetKeyName(10, "filedsn")
            Me.imagedbs.Images.SetKeyName(11, "direct")
            Me.imagedbs.Images.SetKeyName(12, "sqlserver")
            Me.imagedbs.Images.SetKeyName(13, "postgres")
            Me.imagedbs.Images.SetKeyName(14, "sybase")
            '
            'dbamdi
            '
            Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
            Me.ClientSize = New System.Drawing.Size(831, 447)
            Me.Controls.Add(Me.ts)
            Me.Controls.Add(Me.MainMenu1)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.HelpButton = True
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.IsMdiContainer = True
            Me.Location = New System.Drawing.Point(11, 183)
            Me.MainMenuStrip = Me.MainMenu1
            Me.Name = "dbamdi"
            Me.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
            CType(Me.menalign, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.menalignn, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.menstate, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.mentit, System.ComponentModel.ISupportInitialize).EndInit()
            Me.MainMenu1.ResumeLayout(False)
            Me.MainMenu1.PerformLayout()
            Me.menopt1.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        Catch e As Exception

            MsgBox("dbamdi.Initialize " & e.Message)

        End Try

    End Sub

End Class
