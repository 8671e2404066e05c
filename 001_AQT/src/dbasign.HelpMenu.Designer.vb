Partial Class dbasign
    Inherits System.Windows.Forms.Form

    Public WithEvents menhelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menreg As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents x As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menhom As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menforum As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menemail As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelp2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menabout As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menupd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menhelpt As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
