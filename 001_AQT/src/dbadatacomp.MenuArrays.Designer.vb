Partial Class dbadatacomp
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents cominsert As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents compksel As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents comref As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents comsel As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents frmcomp As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents frmquery As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents frmtab As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblfilter As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents optcompfrom As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optcompto As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optgen As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents s As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
    Public WithEvents txtfilter As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtgenfile As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtpk As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtquery As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txttable As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents menopen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mengprint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mf As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensellall As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mennonmatch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mened As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menoptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menht As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menviewdata As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents xx As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _s_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_6 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_7 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_8 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_9 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _s_10 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents vd As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mencust As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menvas As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mengrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
#End Region 
End Class
