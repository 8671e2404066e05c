Partial Class dbasql
    Inherits System.Windows.Forms.Form

    Public WithEvents mencom As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menroll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentrans As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menparms As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menparmr As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mentt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mendbs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
