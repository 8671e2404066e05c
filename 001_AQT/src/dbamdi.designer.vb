Partial Class dbamdi
    Inherits System.Windows.Forms.Form

    Public WithEvents _menstate_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents menxbc As System.Windows.Forms.ToolStripSeparator
    Public WithEvents menbutclose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
End Class
