Partial Friend Class admcompare
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents comfsel As System.Windows.Forms.Button
	Public WithEvents comview As System.Windows.Forms.Button
	Public WithEvents chkrptdiffs As System.Windows.Forms.CheckBox
    Public WithEvents chkrptd As System.Windows.Forms.CheckBox
    Public WithEvents chkrpts As System.Windows.Forms.CheckBox
    Public WithEvents fprptGB As System.Windows.Forms.GroupBox
    Public WithEvents chkcols As System.Windows.Forms.CheckBox
    Public WithEvents chkcase As System.Windows.Forms.CheckBox
    Public WithEvents FramePlus3 As System.Windows.Forms.GroupBox
    Public WithEvents tbopts As System.Windows.Forms.TabPage
	Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents lbltit As System.Windows.Forms.Label
    Public WithEvents tbresults As System.Windows.Forms.TabPage
    Public WithEvents ss As System.Windows.Forms.TabControl
    Public WithEvents statmsg As System.Windows.Forms.StatusStrip
    Public WithEvents comsel As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents optcomp As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtobj As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtschema As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menprint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menselall As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencopy As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mened As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menht As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

#End Region 
End Class
