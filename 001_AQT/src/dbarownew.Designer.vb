Partial Friend Class dbarownew
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents menpaste As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menselall As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents xx As System.Windows.Forms.ToolStripSeparator
	Public WithEvents menextend As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menent As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menresize As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _menvals_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menvals_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menvals_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mendate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menfile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x9 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menquotes As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menstype As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menpk As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mensetkey As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents p As System.Windows.Forms.ToolStripSeparator
	Public WithEvents _meninc_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _meninc_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menrunx As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menrun As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents meneditm As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menprintd As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menprintt As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menfirst As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents comprev As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents comnext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menlast As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mengoto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menreload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menrowt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _menmode_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menmode_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menmode_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menmode_3 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _menmode_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menmodet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencol As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menbegin As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mencom As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menroll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentran As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menoptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentbcust As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
#End Region
End Class
