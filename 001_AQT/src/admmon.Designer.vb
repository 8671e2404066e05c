Partial Friend Class admmon
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents mentwo As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menvarh As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents x As System.Windows.Forms.ToolStripSeparator
	Public WithEvents menright As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menbot As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menview As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mencust_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mencust_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mencust_2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mencustt As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents menopt As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
#End Region 
End Class
